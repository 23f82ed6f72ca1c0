' Only brushless or brushed drives were found: the same choice as FormDriveTypeSelect, without the stepper.
Public Class FormDriveModeSelect
    Inherits FormDriveTypeSelect

    Public Sub New()
        MyBase.New()
        btnStepper.Visible = False
        Text = "Drive Mode"
    End Sub

End Class
