''' <summary>
''' Adds (NEW_ITEM) or edits (EDIT_ITEM) an Abort step, which carries only a label and a
''' comment. FormFinish, FormReset, FormReturn and FormComment reuse its layout and code: they
''' only set mCommandType (and their Name and Text).
''' </summary>
Public Class FormAbort

    Public EntryMode As ENTRY_MODE                  ' data entry mode state variable
    Dim origColor As Color                          ' enables background color to be reset after error
    Dim errColor As Color                           ' set color of background upon error
    Dim enterButton As BUTTON                       ' the button btnOK and the Enter key stand for
    Protected mCommandType As COMMAND_TYPE = COMMAND_TYPE.ABORT

    Private Sub FormAbort_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CenterToParent()
        Try
            Me.Icon = gFormIcon
            origColor = tbLabel.BackColor
            errColor = Color.LightSalmon

            StartEntry(EntryMode, Nothing, btnOK, btnCancel, tbLabel, tbComment, enterButton)
        Catch ex As Exception
            Me.Close()
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("Unable to configure the form.", "Error in " & Me.Name, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Function validateForm() As Boolean
        Dim error_in_data As Boolean = False

        Try
            tbLabel.BackColor = origColor
            tbComment.BackColor = origColor

            CheckLabelAndComment(tbLabel, tbComment, enterButton, errColor, error_in_data)
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("An error occurred during validation, please verify all fields and resubmit.", "Error in " & Me.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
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
            Select Case mCommandType
                Case COMMAND_TYPE.FINISH : cmd.CreateFinishCommandFromForm(tbLabel.Text, tbComment.Text)
                Case COMMAND_TYPE.RESET_CMD : cmd.CreateResetCommandFromForm(tbLabel.Text, tbComment.Text)
                Case COMMAND_TYPE.RETURN_CMD : cmd.CreateReturnCommandFromForm(tbLabel.Text, tbComment.Text)
                Case COMMAND_TYPE.NOOP : cmd.CreateNoOpCommandFromForm(tbLabel.Text, tbComment.Text)
                Case Else : cmd.CreateAbortCommandFromForm(tbLabel.Text, tbComment.Text)
            End Select
            SaveStep(cmd, EntryMode)
            Me.Close()
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to save the program step.", "Error in " & Me.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub FormAbort_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = vbCr Then
            btnOK_Click(sender, e)
            e.Handled = True
        End If
    End Sub
End Class
