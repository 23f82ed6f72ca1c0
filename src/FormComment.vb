''' <summary>
''' Comment (no-op) step dialog: the Abort dialog with the command type changed.
''' </summary>
Public Class FormComment

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        mCommandType = COMMAND_TYPE.NOOP
    End Sub

End Class
