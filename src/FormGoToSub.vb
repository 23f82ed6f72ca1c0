''' <summary>
''' Go To Subroutine step dialog: the Go To dialog with the command type changed.
''' </summary>
Public Class FormGoToSub

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        mCommandType = COMMAND_TYPE.GOTO_SUB
    End Sub

End Class
