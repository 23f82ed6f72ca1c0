''' <summary>
''' Finish step dialog: the Abort dialog with the command type changed.
''' </summary>
Public Class FormFinish

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        mCommandType = COMMAND_TYPE.FINISH
    End Sub

End Class
