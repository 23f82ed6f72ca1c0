' The program list. It is rebuilt on every change, so it paints double-buffered to keep from flickering.
Public Class myListView
    Inherits System.Windows.Forms.ListView

    Public Sub New()
        MyBase.New()
        Me.DoubleBuffered = True
    End Sub

End Class
