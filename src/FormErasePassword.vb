''' <summary>
''' Fills a progress bar one step per timer tick and closes the form when the bar reaches 150.
''' </summary>
Public Class FormErasePassword


    Private Sub EraseTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EraseTimer.Tick
        pbEraseDrive.PerformStep()
        ' Stops the timer before closing; 150 equals the Maximum set on load.
        If pbEraseDrive.Value = 150 Then
            EraseTimer.Enabled = False
            Me.Close()
        End If
    End Sub

    Private Sub FormErasePassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = gFormIcon
        ' With a range of 0 to 150 and a step of 1, the form closes after 150 ticks.
        pbEraseDrive.Maximum = 150
        pbEraseDrive.Minimum = 0
        pbEraseDrive.Step = 1
        pbEraseDrive.Style = ProgressBarStyle.Continuous
        pbEraseDrive.Value = 0
        pbEraseDrive.Visible = True
        EraseTimer.Enabled = True
    End Sub
End Class
