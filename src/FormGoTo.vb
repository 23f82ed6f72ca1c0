''' <summary>
''' Adds (NEW_ITEM) or edits (EDIT_ITEM) a Go To step. The destination is picked from the labels
''' the program holds; the step stores the label and cProgram resolves its address. FormGoToSub
''' and FormReturnTo reuse its layout and code: they only set mCommandType (and their Name and Text).
''' </summary>
Public Class FormGoTo

    Public EntryMode As ENTRY_MODE                  ' data entry mode state variable
    Dim origColor As Color                          ' enables background color to be reset after error
    Dim errColor As Color                           ' set color of background upon error
    Dim enterButton As BUTTON                       ' the button btnOK and the Enter key stand for
    Protected mCommandType As COMMAND_TYPE = COMMAND_TYPE.GOTO_CMD

    Private Sub FormGoTo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CenterToParent()
        Try
            Me.Icon = gFormIcon
            origColor = tbLabel.BackColor
            errColor = Color.LightSalmon

            Dim cmd As cCommand = StartEntry(EntryMode, LastValues(), btnOK, btnCancel, tbLabel, tbComment, enterButton)
            FillDestinationLabels(cmbDestinationLabel, cmd.DestinationLabel, EntryMode = ENTRY_MODE.EDIT_ITEM)
        Catch ex As Exception
            Me.Close()
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("Unable to configure the form.", "Error in " & Me.Name, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Function validateForm() As Boolean
        Dim validation As New cValidator
        Dim error_in_data As Boolean = False

        Try
            cmbDestinationLabel.BackColor = origColor
            tbLabel.BackColor = origColor
            tbComment.BackColor = origColor

            CheckField(validation.validateDestinationLabel(cmbDestinationLabel.Text), cmbDestinationLabel, errColor, error_in_data)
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
            BuildCommand(cmd, tbLabel.Text, tbComment.Text)
            SaveStep(cmd, EntryMode)
            If EntryMode <> ENTRY_MODE.EDIT_ITEM Then BuildCommand(LastValues(), "", "")
            Me.Close()
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to save the program step.", "Error in " & Me.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'Description: the last-values command of this kind of jump
    Private Function LastValues() As cCommand
        Select Case mCommandType
            Case COMMAND_TYPE.GOTO_SUB : Return gGoToSubLV
            Case COMMAND_TYPE.RETURN_TO : Return gReturnToLV
            Case Else : Return gGoToLV
        End Select
    End Function

    'Description: builds the jump from the form entries into the passed in command
    Private Sub BuildCommand(ByVal cmd As cCommand, ByVal label As String, ByVal comment As String)
        Select Case mCommandType
            Case COMMAND_TYPE.GOTO_SUB : cmd.CreateGoToSubCommandFromForm(cmbDestinationLabel.Text, label, comment)
            Case COMMAND_TYPE.RETURN_TO : cmd.CreateReturnToCommandFromForm(cmbDestinationLabel.Text, label, comment)
            Case Else : cmd.CreateGoToCommandFromForm(cmbDestinationLabel.Text, label, comment)
        End Select
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub FormGoTo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = vbCr Then
            btnOK_Click(sender, e)
            e.Handled = True
        End If
    End Sub
End Class
