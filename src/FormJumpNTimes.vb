''' <summary>
''' Adds (NEW_ITEM) or edits (EDIT_ITEM) a Jump N Times step: the destination, picked from the
''' labels the program holds (cProgram resolves its address), and the number of jumps.
''' </summary>
Public Class FormJumpNTimes

    Public EntryMode As ENTRY_MODE                  ' data entry mode state variable
    Dim origColor As Color                          ' enables background color to be reset after error
    Dim errColor As Color                           ' set color of background upon error
    Dim enterButton As BUTTON                       ' the button btnOK and the Enter key stand for

    Private Sub FormJumpNTimes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CenterToParent()
        Try
            Me.Icon = gFormIcon
            origColor = tbLabel.BackColor
            errColor = Color.LightSalmon

            ' StartEntry gets the mode and gJumpNTimesLV and returns the command used to prefill
            ' the fields.
            Dim cmd As cCommand = StartEntry(EntryMode, gJumpNTimesLV, btnOK, btnCancel, tbLabel, tbComment, enterButton)
            ' Only an edited step keeps a destination whose labelled step is gone. A new step's
            ' remembered label that no longer exists is left unselected, so validation then
            ' rejects the empty choice.
            FillDestinationLabels(cmbDestinationLabel, cmd.DestinationLabel, EntryMode = ENTRY_MODE.EDIT_ITEM)
            ' The jump count is shown as stored; its range appears only in the hint and in
            ' validateForm.
            tbNumJumps.Text = cmd.NumJumps
            Me.ToolTip1.SetToolTip(tbNumJumps, New cValidator().NumJumpsRange)
        Catch ex As Exception
            Me.Close()
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("Unable to configure the form.", "Error in FormJumpNTimes", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Function validateForm() As Boolean
        Dim validation As New cValidator
        Dim error_in_data As Boolean = False

        Try
            cmbDestinationLabel.BackColor = origColor
            tbNumJumps.BackColor = origColor
            tbLabel.BackColor = origColor
            tbComment.BackColor = origColor

            ' The combo's text is checked rather than its selection, so a typed label must pass
            ' too.
            CheckField(validation.validateDestinationLabel(cmbDestinationLabel.Text), cmbDestinationLabel, errColor, error_in_data)
            CheckField(validation.validateNumJumps(tbNumJumps.Text), tbNumJumps, errColor, error_in_data)
            CheckLabelAndComment(tbLabel, tbComment, enterButton, errColor, error_in_data)
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("An error occurred during validation, please verify all fields and resubmit.", "Error in FormJumpNTimes", MessageBoxButtons.OK, MessageBoxIcon.Error)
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
            ' The step stores the destination label itself; cProgram later resolves it to an
            ' address.
            cmd.CreateJumpNTimesCommandFromForm(cmbDestinationLabel.Text, tbNumJumps.Text, tbLabel.Text, tbComment.Text)
            SaveStep(cmd, EntryMode)
            ' For a new step the destination and count are kept, with empty label and comment, as
            ' the next dialog's defaults; an edit leaves them unchanged.
            If EntryMode <> ENTRY_MODE.EDIT_ITEM Then gJumpNTimesLV.CreateJumpNTimesCommandFromForm(cmbDestinationLabel.Text, tbNumJumps.Text, "", "")
            ' The dialog closes only after SaveStep succeeds; an exception leaves it open with the
            ' user's entries.
            Me.Close()
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to save the program step.", "Error in FormJumpNTimes", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub FormJumpNTimes_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = vbCr Then
            ' Enter runs the same validation and save as the OK button.
            btnOK_Click(sender, e)
            e.Handled = True
        End If
    End Sub
End Class
