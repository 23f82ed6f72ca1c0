''' <summary>
''' Adds (NEW_ITEM) or edits (EDIT_ITEM) a Wait step. The time is entered and stored in seconds;
''' BuildWait sends it in milliseconds.
''' </summary>
Public Class FormWait

    Public EntryMode As ENTRY_MODE                  ' data entry mode state variable
    Dim origColor As Color                          ' enables background color to be reset after error
    Dim errColor As Color                           ' set color of background upon error
    Dim enterButton As BUTTON                       ' the button btnOK and the Enter key stand for

    Private Sub FormWait_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CenterToParent()
        Try
            Me.Icon = gFormIcon
            origColor = tbLabel.BackColor
            errColor = Color.LightSalmon

            Dim cmd As cCommand = StartEntry(EntryMode, gWaitLV, btnOK, btnCancel, tbLabel, tbComment, enterButton)
            tbWaitTime.Text = cmd.DelayTime
            Me.ToolTip1.SetToolTip(tbWaitTime, New cValidator().WaitTimeRange)
        Catch ex As Exception
            Me.Close()
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("Unable to configure the form.", "Error in FormWait", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Function validateForm() As Boolean
        Dim validation As New cValidator
        Dim error_in_data As Boolean = False

        Try
            tbWaitTime.BackColor = origColor
            tbLabel.BackColor = origColor
            tbComment.BackColor = origColor

            CheckField(validation.validateWaitTime(tbWaitTime.Text), tbWaitTime, errColor, error_in_data)
            CheckLabelAndComment(tbLabel, tbComment, enterButton, errColor, error_in_data)
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("An error occurred during validation, please verify all fields and resubmit.", "Error in FormWait", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        Return Not error_in_data
    End Function

    ' An invalid field keeps the dialog open; SaveStep inserts or replaces the step.
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim cmd As cCommand

        Try
            If validateForm() = False Then Exit Sub

            cmd = New cCommand
            cmd.CreateWaitCommandFromForm(tbWaitTime.Text, tbLabel.Text, tbComment.Text)
            SaveStep(cmd, EntryMode)
            If EntryMode <> ENTRY_MODE.EDIT_ITEM Then gWaitLV.CreateWaitCommandFromForm(tbWaitTime.Text, "", "")
            Me.Close()
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to save the program step.", "Error in FormWait", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub FormWait_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = vbCr Then
            btnOK_Click(sender, e)
            e.Handled = True
        End If
    End Sub
End Class
