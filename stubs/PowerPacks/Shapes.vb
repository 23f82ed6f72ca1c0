' Stand-in for the PowerPacks shapes (Shape, SimpleShape, OvalShape, RectangleShape, LineShape),
' written from the program's own calls because the PowerPacks library is not to be had here.
' A shape is drawn and clicked by the ShapeContainer that holds it, in that container's
' coordinates; every setter asks the container to draw again.
Imports System.Drawing.Drawing2D

Namespace Microsoft.VisualBasic.PowerPacks

    Public Enum BackStyle
        Transparent = 0
        Opaque = 1
    End Enum

    Public Enum FillStyle
        Transparent = 0
        Solid = 1
    End Enum

    Public MustInherit Class Shape
        Inherits System.ComponentModel.Component

        Friend mParent As ShapeContainer
        Private mBorderColor As Color = Color.Black
        Private mBorderWidth As Integer = 1

        ''' <summary>
        ''' Only Click and DoubleClick are raised here, while the library's Shape also raises mouse,
        ''' key and focus events.
        ''' </summary>
        Public Event Click As EventHandler
        Public Event DoubleClick As EventHandler

        Public Property Name As String

        Public Property BorderColor As Color
            Get
                Return mBorderColor
            End Get
            Set(ByVal value As Color)
                mBorderColor = value
                Redraw()
            End Set
        End Property

        Public Property BorderWidth As Integer
            Get
                Return mBorderWidth
            End Get
            Set(ByVal value As Integer)
                mBorderWidth = value
                Redraw()
            End Set
        End Property

        ' Moves the shape to the end of its container's list, which is drawn last.
        Public Sub BringToFront()
            Dim owner As ShapeContainer = mParent
            If owner Is Nothing Then Exit Sub
            owner.Shapes.Remove(Me)
            owner.Shapes.Add(Me)
        End Sub

        Protected Sub Redraw()
            If mParent IsNot Nothing Then mParent.Redraw()
        End Sub

        Friend MustOverride Sub Draw(ByVal g As Graphics)

        Friend MustOverride Function HitTest(ByVal p As Point) As Boolean

        Friend Sub RaiseClick(ByVal twice As Boolean)
            If twice Then
                RaiseEvent DoubleClick(Me, EventArgs.Empty)
            Else
                RaiseEvent Click(Me, EventArgs.Empty)
            End If
        End Sub

        ' A disposed shape leaves its container.
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso mParent IsNot Nothing Then mParent.Shapes.Remove(Me)
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public MustInherit Class SimpleShape
        Inherits Shape

        Private mBounds As New Rectangle(0, 0, 75, 75)
        Private mBackColor As Color = SystemColors.Control
        Private mBackStyle As BackStyle = BackStyle.Transparent
        Private mFillColor As Color = Color.White
        Private mFillStyle As FillStyle = FillStyle.Transparent

        Public Property Location As Point
            Get
                Return mBounds.Location
            End Get
            Set(ByVal value As Point)
                mBounds.Location = value
                Redraw()
            End Set
        End Property

        Public Property Size As Size
            Get
                Return mBounds.Size
            End Get
            Set(ByVal value As Size)
                mBounds.Size = value
                Redraw()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return mBounds.Width
            End Get
            Set(ByVal value As Integer)
                mBounds.Width = value
                Redraw()
            End Set
        End Property

        Public Property Height As Integer
            Get
                Return mBounds.Height
            End Get
            Set(ByVal value As Integer)
                mBounds.Height = value
                Redraw()
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return mBackColor
            End Get
            Set(ByVal value As Color)
                mBackColor = value
                Redraw()
            End Set
        End Property

        Public Property BackStyle As BackStyle
            Get
                Return mBackStyle
            End Get
            Set(ByVal value As BackStyle)
                mBackStyle = value
                Redraw()
            End Set
        End Property

        Public Property FillColor As Color
            Get
                Return mFillColor
            End Get
            Set(ByVal value As Color)
                mFillColor = value
                Redraw()
            End Set
        End Property

        Public Property FillStyle As FillStyle
            Get
                Return mFillStyle
            End Get
            Set(ByVal value As FillStyle)
                mFillStyle = value
                Redraw()
            End Set
        End Property

        ' The outline of the shape; Width and Height count the border's pixels too.
        Protected MustOverride Function Outline() As GraphicsPath

        Protected Function InnerBounds() As Rectangle
            Return New Rectangle(mBounds.X, mBounds.Y, mBounds.Width - 1, mBounds.Height - 1)
        End Function

        Friend Overrides Sub Draw(ByVal g As Graphics)
            Using path As GraphicsPath = Outline()
                If mBackStyle = BackStyle.Opaque Then
                    Using b As New SolidBrush(mBackColor)
                        g.FillPath(b, path)
                    End Using
                End If
                If mFillStyle = FillStyle.Solid Then
                    Using b As New SolidBrush(mFillColor)
                        g.FillPath(b, path)
                    End Using
                End If
                If BorderWidth > 0 Then
                    Using p As New Pen(BorderColor, BorderWidth)
                        g.DrawPath(p, path)
                    End Using
                End If
            End Using
        End Sub

        Friend Overrides Function HitTest(ByVal p As Point) As Boolean
            Using path As GraphicsPath = Outline()
                Return path.IsVisible(p)
            End Using
        End Function
    End Class

    ' The drive's I/O indicators: filled white (the program's inactive state) until told otherwise.
    Public Class OvalShape
        Inherits SimpleShape

        Public Sub New()
            ' Ovals start with a solid fill here, while the library's shapes default to a
            ' transparent fill.
            FillStyle = FillStyle.Solid
        End Sub

        Protected Overrides Function Outline() As GraphicsPath
            Dim path As New GraphicsPath()
            path.AddEllipse(InnerBounds())
            Return path
        End Function
    End Class

    Public Class RectangleShape
        Inherits SimpleShape

        Public Sub New()
        End Sub

        ' Adds the new rectangle to the given container.
        Public Sub New(ByVal parent As ShapeContainer)
            parent.Shapes.Add(Me)
        End Sub

        Protected Overrides Function Outline() As GraphicsPath
            Dim path As New GraphicsPath()
            path.AddRectangle(InnerBounds())
            Return path
        End Function
    End Class

    Public Class LineShape
        Inherits Shape

        Private mX1, mY1, mX2, mY2 As Integer

        Public Property X1 As Integer
            Get
                Return mX1
            End Get
            Set(ByVal value As Integer)
                mX1 = value
                Redraw()
            End Set
        End Property

        Public Property Y1 As Integer
            Get
                Return mY1
            End Get
            Set(ByVal value As Integer)
                mY1 = value
                Redraw()
            End Set
        End Property

        Public Property X2 As Integer
            Get
                Return mX2
            End Get
            Set(ByVal value As Integer)
                mX2 = value
                Redraw()
            End Set
        End Property

        Public Property Y2 As Integer
            Get
                Return mY2
            End Get
            Set(ByVal value As Integer)
                mY2 = value
                Redraw()
            End Set
        End Property

        Friend Overrides Sub Draw(ByVal g As Graphics)
            Using p As New Pen(BorderColor, BorderWidth)
                g.DrawLine(p, mX1, mY1, mX2, mY2)
            End Using
        End Sub

        ' No caller clicks a line.
        Friend Overrides Function HitTest(ByVal p As Point) As Boolean
            ' A line never takes a click here, while the library's LineShape raises Click when the
            ' pointer is on it.
            Return False
        End Function
    End Class

End Namespace
