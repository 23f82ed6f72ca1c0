''' <summary>
''' Lets the user pick a drive type: any of the four buttons stores its Tag in DriveSelected and
''' closes the dialog.
''' </summary>
Public Class FormDriveTypeSelect

    Public DriveSelected As String = "EXIT"   ' STEPPER, BLDC, BRUSH or EXIT, as FormMain reads it

    Private Sub FormDriveTypeSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = gFormIcon
    End Sub

    Private Sub DriveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStepper.Click, btnBLDC.Click, btnBrush.Click, btnExit.Click
        ' Closing by the title bar leaves EXIT.
        DriveSelected = CType(sender, System.Windows.Forms.Button).Tag
        Me.Close()
    End Sub

End Class
