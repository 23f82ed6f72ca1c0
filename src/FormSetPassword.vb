''' <summary>
''' Lets the user set, change or remove a password through a dialog. Load enables the old-password
''' box and the Remove Password checkbox only when cUtilities reports a password is already set.
''' btnOK_Click later reads that Enabled state to decide whether to verify the old password through
''' gCommManager. Pressing Enter runs the same OK path as clicking the button. OK checks the old
''' password, then the matching confirmation, then the alphanumeric rule, stopping at the first
''' failure; only then does it store gPassword and ask gCommManager to remove the old password and
''' set the new one, or ten spaces when removing.
''' </summary>
Public Class FormSetPassword

    Private Sub FormSetPassword_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter is routed to the OK handler, and marking it handled keeps the key from being
        ' processed further.
        If e.KeyChar = vbCr Then
            btnOK_Click(sender, e)
            e.Handled = True
        End If
    End Sub

    Private Sub FormSetPassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Icon = gFormIcon
            Me.lblInstructions2.Text = _
                "Your Password must be 10 or less characters in length. It must have a minimum of 1 alphanumeric character."
            ' Disabling the old-password box here is what makes btnOK_Click skip the old-password
            ' check when no password exists yet.
            If Not cUtilities.PasswordIsSet() Then
                Me.lblInstructions.Text = "Please enter a new password."
                Me.tbOldPassword.Enabled = False
                Me.cbRemovePassword.Enabled = False
            Else
                Me.lblInstructions.Text = "Please enter a new password or select Remove Password."
            End If
            'setup pasword tooltips
            Me.ToolTip1.SetToolTip(Me.tbConfirmPassword, "10 Characters Max")
            Me.ToolTip1.SetToolTip(Me.tbNewPassword, "10 Characters Max")
            Me.ToolTip1.SetToolTip(Me.tbOldPassword, "10 Characters Max")
        Catch ex As Exception
            Me.Close()
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("Unable to configure the form.", "Error in FormSetPassword", MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' CheckPassword returns a string; only "NO" counts as a wrong password, so any other
            ' reply lets the change go ahead.
            If Me.tbOldPassword.Enabled Then
                Dim ok As String = gCommManager.CheckPassword(Me.tbOldPassword.Text)
                If ok = "NO" Then
                    MessageBox.Show("The old password is not correct." + vbCrLf + "Please Try Again", _
                                    "Incorrect Password", MessageBoxButtons.OK, _
                                    MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            ' This comparison runs even when Remove Password is checked, using whatever text the
            ' disabled boxes still hold.
            If Me.tbNewPassword.Text <> Me.tbConfirmPassword.Text Then
                MessageBox.Show("The new passwords do not match." + vbCrLf + "Please Try Again", _
                                "Incorrect Password", MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Like with "*[A-Za-z0-9]*" needs at least one ASCII letter or digit anywhere, so
            ' "!!a" passes while "!!!" or an empty box fails; the rule is skipped when removing.
            If Not cbRemovePassword.Checked And Not Me.tbNewPassword.Text Like "*[A-Za-z0-9]*" Then
                MessageBox.Show("The new password must have a minimum of 1 alphanumeric character." + vbCrLf + "Please Try Again", _
                                "Incorrect Password", MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Padded with trailing spaces to 10 characters, e.g. "abc" becomes "abc" plus seven
            ' spaces. This is assigned only once the checks above have passed.
            gPassword = Me.tbNewPassword.Text.PadRight(10)
            gCommManager.RemovePassword(Me.tbOldPassword.Text)
            If cbRemovePassword.Checked Then
                ' Ten spaces are the same width as a padded password, matching what an empty entry
                ' becomes after PadRight(10).
                gCommManager.SetPassword("          ")
            Else
                gCommManager.SetPassword(Me.tbNewPassword.Text)
            End If

            Me.Close()
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("An error occurred while attempting to set new password.", _
                            "Error in FormSetPassword", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub cbRemovePassword_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbRemovePassword.CheckedChanged
        ' While removal is chosen, the new-password boxes are locked so no new password can be
        ' typed.
        If cbRemovePassword.Checked = True Then
            Me.tbNewPassword.Enabled = False
            Me.tbConfirmPassword.Enabled = False
        Else
            Me.tbNewPassword.Enabled = True
            Me.tbConfirmPassword.Enabled = True
        End If
    End Sub

End Class
