' A point of a plotted profile: X is the time, Y the velocity.
Public Class cPoint
    Public X As Double
    Public Y As Double

    Public Sub New(ByVal x As Double, ByVal y As Double)
        Me.X = x
        Me.Y = y
    End Sub
End Class
