' Stand-in for the parts of System.Windows.Forms.DataVisualization.Charting that the program sets
' (chart areas, axes, legends, titles, series and their points), written from the program's own
' calls because Mono's assembly of that name is a stub that throws and no working one is to be had
' here. Chart.vb draws them.
Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum AxisEnabled
        Auto
        [True]
        [False]
    End Enum

    Public Enum AxisType
        Primary
        Secondary
    End Enum

    ''' <summary>
    ''' Line is the only chart type here, while the library's enum has many types and Line is not
    ''' its first member.
    ''' </summary>
    Public Enum SeriesChartType
        Line
    End Enum

    Public Enum AreaAlignmentOrientations
        None
        All
    End Enum

    Public Enum GradientStyle
        None
        Center
        VerticalCenter
    End Enum

    Public Enum Docking
        Top
        Right
        Bottom
        Left
    End Enum

    Public Enum LegendItemOrder
        Auto
        ReversedSeriesOrder
    End Enum

    Public Enum TextOrientation
        Auto
        Horizontal
    End Enum

    ' An element the chart finds by its Name.
    Public MustInherit Class ChartNamedElement
        Public Property Name As String = ""
        Friend mChart As Chart
    End Class

    Public Class NamedCollection(Of T As ChartNamedElement)
        Inherits ObjectModel.Collection(Of T)

        Private ReadOnly mChart As Chart

        Friend Sub New(ByVal chart As Chart)
            mChart = chart
        End Sub

        ' Throws when no element has the name, as the callers expect.
        Default Public Overloads ReadOnly Property Item(ByVal name As String) As T
            Get
                Dim found As T = FindByName(name)
                If found Is Nothing Then Throw New ArgumentException("No chart element named '" & name & "'.")
                Return found
            End Get
        End Property

        Public Function FindByName(ByVal name As String) As T
            For Each element As T In Me
                If element.Name = name Then Return element
            Next
            Return Nothing
        End Function

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As T)
            If FindByName(item.Name) IsNot Nothing Then Throw New ArgumentException("A chart element named '" & item.Name & "' already exists.")
            MyBase.InsertItem(index, item)
            item.mChart = mChart
            mChart.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            mChart.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            mChart.Invalidate()
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits NamedCollection(Of Series)

        Friend Sub New(ByVal chart As Chart)
            MyBase.New(chart)
        End Sub

        Public Overloads Function Add(ByVal name As String) As Series
            Dim s As New Series With {.Name = name}
            Add(s)
            Return s
        End Function
    End Class

    Public Class LabelStyle
        ' 0 lets the chart choose the step between labels.
        Public Property Interval As Double
        Public Property IntervalOffset As Double
    End Class

    Public Class Axis
        Public Property Enabled As AxisEnabled = AxisEnabled.Auto
        ' NaN lets the chart choose the end from the data.
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        Public Property IsStartedFromZero As Boolean = True
        Public Property IsLogarithmic As Boolean
        Public Property IntervalOffset As Double
        Public Property Title As String = ""
        Public Property TitleForeColor As Color = Color.Black
        Public Property IsLabelAutoFit As Boolean = True
        Public ReadOnly Property LabelStyle As New LabelStyle()

        ' The drawn scale always ends on round values, so there is nothing left to do here.
        Public Sub RoundAxisValues()
        End Sub
    End Class

    Public Class ChartArea
        Inherits ChartNamedElement
        ''' <summary>
        ''' Stored but never read when drawing, while the library's Chart lines this area up with
        ''' the one named by its AlignWithChartArea.
        ''' </summary>
        Public Property AlignmentOrientation As AreaAlignmentOrientations
        Public ReadOnly Property AxisX As New Axis()
        Public ReadOnly Property AxisY As New Axis()
        Public ReadOnly Property AxisX2 As New Axis()
        Public ReadOnly Property AxisY2 As New Axis()
    End Class

    Public Class Legend
        Inherits ChartNamedElement
        Public Property Enabled As Boolean = True
        ''' <summary>
        ''' Alignment, BackGradientStyle and IsTextAutoFit are kept but never read when drawing,
        ''' while the library's Legend applies all three.
        ''' </summary>
        Public Property Alignment As StringAlignment = StringAlignment.Near
        Public Property BackColor As Color = Color.Empty
        Public Property BackGradientStyle As GradientStyle
        Public Property Docking As Docking = Docking.Right
        Public Property IsTextAutoFit As Boolean = True
        Public Property LegendItemOrder As LegendItemOrder
    End Class

    Public Class Title
        Inherits ChartNamedElement
        Public Property Text As String = ""
        Public Property BackColor As Color = Color.Empty
        Public Property BackGradientStyle As GradientStyle
        Public Property Font As Font
        Public Property TextOrientation As TextOrientation
    End Class

    Public Class Series
        Inherits ChartNamedElement
        Public Property ChartArea As String = ""
        Public Property Legend As String = ""
        Public Property ChartType As SeriesChartType = SeriesChartType.Line
        ''' <summary>
        ''' An uncoloured series is steel blue here, while the library's Series defaults to
        ''' Color.Empty and takes its colour from the chart's palette.
        ''' </summary>
        Public Property Color As Color = Color.SteelBlue
        Public Property BorderWidth As Integer = 1
        Public Property IsVisibleInLegend As Boolean = True
        Public Property YAxisType As AxisType = AxisType.Primary
        Public ReadOnly Property Points As DataPointCollection

        Public Sub New()
            Points = New DataPointCollection(Me)
        End Sub
    End Class

    Public Class DataPointCollection
        Private ReadOnly mSeries As Series
        Friend ReadOnly XValues As New List(Of Double)
        Friend ReadOnly YValues As New List(Of Double)

        Friend Sub New(ByVal series As Series)
            mSeries = series
        End Sub

        ' Adds a point and has the chart drawn again; returns the point's index.
        Public Function AddXY(ByVal xValue As Double, ByVal yValue As Double) As Integer
            XValues.Add(xValue)
            YValues.Add(yValue)
            If mSeries.mChart IsNot Nothing Then mSeries.mChart.Invalidate()
            Return XValues.Count - 1
        End Function
    End Class

End Namespace
