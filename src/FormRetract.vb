''' <summary>
''' Retract step dialog: the Extend dialog with the command type changed. BuildIndex writes the
''' distance negated for a retract, so it is entered positive here too.
''' </summary>
Public Class FormRetract

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        mCommandType = COMMAND_TYPE.RETRACT
    End Sub

End Class
