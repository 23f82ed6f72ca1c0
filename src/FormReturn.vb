''' <summary>
''' Return step dialog: the Abort dialog with the command type changed.
''' </summary>
Public Class FormReturn

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        mCommandType = COMMAND_TYPE.RETURN_CMD
    End Sub

End Class
