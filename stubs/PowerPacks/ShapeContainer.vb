' Stand-in for Microsoft.VisualBasic.PowerPacks.ShapeContainer and ShapeCollection, written from
' the program's own calls because the PowerPacks library is not to be had here.
' Under Mono every child control is a window of its own that hides and swallows clicks over its
' whole area, so the container keeps itself hidden and draws and hit-tests its shapes through its
' Parent's Paint and mouse events. Two containers stacked on one form therefore both work.
Namespace Microsoft.VisualBasic.PowerPacks

    Public Class ShapeContainer
        Inherits Control

        Private ReadOnly mShapes As ShapeCollection
        Private mHost As Control

        ' Raised for every click inside the container, with the pointer in container coordinates.
        Public Shadows Event Click As MouseEventHandler

        Public Sub New()
            mShapes = New ShapeCollection(Me)
            Visible = False
        End Sub

        Public ReadOnly Property Shapes As ShapeCollection
            Get
                Return mShapes
            End Get
        End Property

        Protected Overrides Sub SetVisibleCore(ByVal value As Boolean)
            MyBase.SetVisibleCore(False)
        End Sub

        Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
            If mHost IsNot Nothing Then
                RemoveHandler mHost.Paint, AddressOf HostPaint
                RemoveHandler mHost.MouseClick, AddressOf HostClick
                RemoveHandler mHost.MouseDoubleClick, AddressOf HostDoubleClick
                mHost.Invalidate()
            End If
            mHost = Parent
            If mHost IsNot Nothing Then
                AddHandler mHost.Paint, AddressOf HostPaint
                AddHandler mHost.MouseClick, AddressOf HostClick
                AddHandler mHost.MouseDoubleClick, AddressOf HostDoubleClick
                mHost.Invalidate()
            End If
            MyBase.OnParentChanged(e)
        End Sub

        Friend Sub Redraw()
            If mHost IsNot Nothing Then mHost.Invalidate()
        End Sub

        Private Sub HostPaint(ByVal sender As Object, ByVal e As PaintEventArgs)
            Dim state As Drawing2D.GraphicsState = e.Graphics.Save()
            e.Graphics.TranslateTransform(Left, Top)
            For Each s As Shape In mShapes
                s.Draw(e.Graphics)
            Next
            e.Graphics.Restore(state)
        End Sub

        Private Sub HostClick(ByVal sender As Object, ByVal e As MouseEventArgs)
            Dim p As New Point(e.X - Left, e.Y - Top)
            If Not ClientRectangle.Contains(p) Then Exit Sub
            Dim hit As Shape = ShapeAt(p)
            If hit IsNot Nothing Then hit.RaiseClick(False)
            RaiseEvent Click(Me, New MouseEventArgs(e.Button, e.Clicks, p.X, p.Y, e.Delta))
        End Sub

        Private Sub HostDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs)
            Dim hit As Shape = ShapeAt(New Point(e.X - Left, e.Y - Top))
            If hit IsNot Nothing Then hit.RaiseClick(True)
        End Sub

        ' The last shape in the list is drawn on top, so it is tried first.
        Private Function ShapeAt(ByVal p As Point) As Shape
            If Not ClientRectangle.Contains(p) Then Return Nothing
            For idx As Integer = mShapes.Count - 1 To 0 Step -1
                If mShapes(idx).HitTest(p) Then Return mShapes(idx)
            Next
            Return Nothing
        End Function
    End Class

    Public Class ShapeCollection
        Inherits System.Collections.ObjectModel.Collection(Of Shape)

        Private ReadOnly mOwner As ShapeContainer

        Friend Sub New(ByVal owner As ShapeContainer)
            mOwner = owner
        End Sub

        Public Sub AddRange(ByVal shapes As Shape())
            For Each s As Shape In shapes
                Add(s)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Shape)
            MyBase.InsertItem(index, item)
            item.mParent = mOwner
            mOwner.Redraw()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Me(index).mParent = Nothing
            MyBase.RemoveItem(index)
            mOwner.Redraw()
        End Sub
    End Class

End Namespace
