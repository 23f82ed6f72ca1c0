''' <summary>
''' Adds (NEW_ITEM) or edits (EDIT_ITEM) a Reset step, which carries only a label and a
''' comment.
''' </summary>
Public Class FormReset

    Public EntryMode As ENTRY_MODE                  ' data entry mode state variable
    Dim origColor As Color                          ' enables background color to be reset after error
    Dim errColor As Color                           ' set color of background upon error
    Dim enterButton As BUTTON                       ' the button btnOK and the Enter key stand for

    Private Sub FormReset_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CenterToParent()
        Try
            Me.Icon = gFormIcon
            origColor = tbLabel.BackColor
            errColor = Color.LightSalmon

            If EntryMode = ENTRY_MODE.EDIT_ITEM Then
                Dim cmd As cCommand = gProgram.GetCommandAtIndex(gSelectedListViewIndex)
                tbLabel.Text = cmd.Label
                tbComment.Text = cmd.Comment
                btnOK.Text = "Update"
                enterButton = BUTTON.UPDATE
            Else
                btnOK.Text = "Insert"
                enterButton = BUTTON.INSERT_AFTER
            End If
        Catch ex As Exception
            Me.Close()
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("Unable to configure the form.", "Error in FormReset", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Function validateForm() As Boolean
        Dim validation As New cValidator
        Dim error_in_data As Boolean = False

        Try
            tbLabel.BackColor = origColor
            tbComment.BackColor = origColor

            If Not validation.validateLabel(tbLabel.Text, enterButton) Then
                tbLabel.BackColor = errColor
                error_in_data = True
            End If
            If Not validation.validateComment(tbComment.Text) Then
                tbComment.BackColor = errColor
                error_in_data = True
            End If
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("An error occurred during validation, please verify all fields and resubmit.", "Error in FormReset", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        Return Not error_in_data
    End Function

    ''' <summary>
    ''' Insert adds the step after the selected one (-1 appends); Update replaces the selected step
    ''' where it stands. Both take the undo copy first. An invalid field keeps the dialog open.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim cmd As cCommand

        Try
            If validateForm() = False Then Exit Sub

            gProgram.CopyProgram(gUndoProgram)
            gUndoState = UNDO_STATE.UNDO
            cmd = New cCommand
            cmd.CreateResetCommandFromForm(tbLabel.Text, tbComment.Text)
            If EntryMode = ENTRY_MODE.EDIT_ITEM Then
                gProgram.RemoveAction(gSelectedListViewIndex)
                gProgram.InsertActionBefore(gSelectedListViewIndex, cmd)
            Else
                gProgram.InsertActionAfter(gSelectedListViewIndex, cmd)
            End If
            Me.Close()
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to save the program step.", "Error in FormReset", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub FormReset_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = vbCr Then
            btnOK_Click(sender, e)
            e.Handled = True
        End If
    End Sub
End Class
