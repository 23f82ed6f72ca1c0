' Stand-in for the Chart control of System.Windows.Forms.DataVisualization.Charting, written from
' the program's own calls because Mono's assembly of that name is a stub that throws and no working
' one is to be had here. It draws its first chart area's line series, title and legend with
' ZedGraph, with the secondary series against a second Y axis.
Imports ZedGraph

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Class Chart
        Inherits Control
        Implements Global.System.ComponentModel.ISupportInitialize

        Public ReadOnly Property ChartAreas As NamedCollection(Of ChartArea)
        Public ReadOnly Property Legends As NamedCollection(Of Legend)
        Public ReadOnly Property Titles As NamedCollection(Of Title)
        Public ReadOnly Property Series As SeriesCollection

        Public Sub New()
            ChartAreas = New NamedCollection(Of ChartArea)(Me)
            Legends = New NamedCollection(Of Legend)(Me)
            Titles = New NamedCollection(Of Title)(Me)
            Series = New SeriesCollection(Me)
            BackColor = Color.White
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        Public Sub BeginInit() Implements Global.System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements Global.System.ComponentModel.ISupportInitialize.EndInit
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If ChartAreas.Count = 0 OrElse Width < 20 OrElse Height < 20 Then Exit Sub
            Dim area As ChartArea = ChartAreas(0)
            Dim pane As New GraphPane(New RectangleF(0, 0, Width, Height), "", "", "")
            pane.IsFontsScaled = False
            pane.Border.IsVisible = False

            pane.Title.IsVisible = Titles.Count > 0
            If Titles.Count > 0 Then
                pane.Title.Text = Titles(0).Text
                If Titles(0).BackColor <> Color.Empty Then pane.Title.FontSpec.Fill = New Fill(Titles(0).BackColor)
                If Titles(0).Font IsNot Nothing Then
                    pane.Title.FontSpec.Family = Titles(0).Font.FontFamily.Name
                    pane.Title.FontSpec.Size = Titles(0).Font.SizeInPoints
                End If
            End If

            Dim secondaryUsed As Boolean = False
            ' Every series is drawn in this one area whatever its ChartArea and Legend properties
            ' name, while the library's Chart places each series in the area it names and lists it
            ' in the legend it names.
            For Each s As Series In Series
                Dim curve As LineItem = pane.AddCurve(s.Name, s.Points.XValues.ToArray(), s.Points.YValues.ToArray(), s.Color, SymbolType.None)
                curve.Line.Width = s.BorderWidth
                curve.Label.IsVisible = s.IsVisibleInLegend
                curve.IsY2Axis = (s.YAxisType = AxisType.Secondary)
                secondaryUsed = secondaryUsed OrElse curve.IsY2Axis
            Next

            SetAxis(pane.XAxis, area.AxisX, True)
            SetAxis(pane.YAxis, area.AxisY, True)
            SetAxis(pane.X2Axis, area.AxisX2, False)
            SetAxis(pane.Y2Axis, area.AxisY2, secondaryUsed)

            Dim lg As Legend = If(Legends.Count > 0, Legends(0), Nothing)
            pane.Legend.IsVisible = lg IsNot Nothing AndAlso lg.Enabled
            If pane.Legend.IsVisible Then
                pane.Legend.Position = {LegendPos.Top, LegendPos.Right, LegendPos.Bottom, LegendPos.Left}(lg.Docking)
                pane.Legend.IsReverse = (lg.LegendItemOrder = LegendItemOrder.ReversedSeriesOrder)
                If lg.BackColor <> Color.Empty Then pane.Legend.Fill = New Fill(lg.BackColor)
            End If

            pane.AxisChange(e.Graphics)
            ' An axis started from zero takes in zero when its chosen range lies above or below it.
            Dim again As Boolean = False
            For Each pair As Tuple(Of ZedGraph.Axis, Axis) In {Tuple.Create(Of ZedGraph.Axis, Axis)(pane.XAxis, area.AxisX), Tuple.Create(Of ZedGraph.Axis, Axis)(pane.YAxis, area.AxisY), Tuple.Create(Of ZedGraph.Axis, Axis)(pane.Y2Axis, area.AxisY2)}
                If pair.Item2.IsStartedFromZero AndAlso Not pair.Item2.IsLogarithmic Then
                    If pair.Item1.Scale.Min > 0 AndAlso Double.IsNaN(pair.Item2.Minimum) Then pair.Item1.Scale.Min = 0 : again = True
                    If pair.Item1.Scale.Max < 0 AndAlso Double.IsNaN(pair.Item2.Maximum) Then pair.Item1.Scale.Max = 0 : again = True
                End If
            Next
            If again Then pane.AxisChange(e.Graphics)
            pane.Draw(e.Graphics)
        End Sub

        ' Copies one axis's settings; an axis left on Auto is shown when usedByDefault.
        Private Shared Sub SetAxis(ByVal target As ZedGraph.Axis, ByVal source As Axis, ByVal usedByDefault As Boolean)
            target.IsVisible = source.Enabled = AxisEnabled.True OrElse (source.Enabled = AxisEnabled.Auto AndAlso usedByDefault)
            target.Title.Text = source.Title
            target.Title.FontSpec.FontColor = source.TitleForeColor
            target.Title.FontSpec.Size = 11
            target.Title.FontSpec.IsBold = False
            target.Scale.FontSpec.Size = 10
            target.MajorGrid.IsVisible = usedByDefault
            target.MajorGrid.IsZeroLine = False
            target.Type = If(source.IsLogarithmic, ZedGraph.AxisType.Log, ZedGraph.AxisType.Linear)
            If Not Double.IsNaN(source.Minimum) Then target.Scale.Min = source.Minimum
            If Not Double.IsNaN(source.Maximum) Then target.Scale.Max = source.Maximum
            ' IntervalOffset, on the axis or its LabelStyle, and IsLabelAutoFit are never read
            ' here, while the library's Chart shifts labels by the offset and fits label fonts to
            ' the space.
            If source.LabelStyle.Interval > 0 Then target.Scale.MajorStep = source.LabelStyle.Interval
        End Sub
    End Class

End Namespace
