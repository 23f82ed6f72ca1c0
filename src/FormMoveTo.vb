''' <summary>
''' Move To step dialog: the Extend dialog with the first field taken as an absolute position.
''' </summary>
Public Class FormMoveTo

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        mCommandType = COMMAND_TYPE.MOVETO
    End Sub

End Class
