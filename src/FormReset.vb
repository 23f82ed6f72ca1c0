''' <summary>
''' Reset step dialog: the Abort dialog with the command type changed.
''' </summary>
Public Class FormReset

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        mCommandType = COMMAND_TYPE.RESET_CMD
    End Sub

End Class
