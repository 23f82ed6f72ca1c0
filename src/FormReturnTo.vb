''' <summary>
''' Return To step dialog: the Go To dialog with the command type changed.
''' </summary>
Public Class FormReturnTo

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        mCommandType = COMMAND_TYPE.RETURN_TO
    End Sub

End Class
