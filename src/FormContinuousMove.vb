''' <summary>
''' Continuous move step dialog (extends or retracts until another command stops it): the Extend
''' dialog with a direction choice in place of the distance.
''' </summary>
Public Class FormContinuousMove

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        mCommandType = COMMAND_TYPE.CONTINUOUS_MOVE
    End Sub

End Class
