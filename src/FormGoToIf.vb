''' <summary>
''' Adds (NEW_ITEM) or edits (EDIT_ITEM) a Go To If step: the label to branch to (picked from the
''' labels the program holds) and the level each input and output must have. Every level combo
''' reads as cCommand.BuildGoToIf does: index 0 = X (don't care), 1 = Low, 2 = High.
''' </summary>
Public Class FormGoToIf

    Public EntryMode As ENTRY_MODE                  ' data entry mode state variable
    Dim origColor As Color                          ' enables background color to be reset after error
    Dim errColor As Color                           ' set color of background upon error
    Dim enterButton As BUTTON                       ' the button btnOK and the Enter key stand for

    Private Sub FormGoToIf_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CenterToParent()
        Try
            Me.Icon = gFormIcon
            origColor = tbLabel.BackColor
            errColor = Color.LightSalmon

            Dim cmd As cCommand = StartEntry(EntryMode, gGoToIfLV, btnOK, btnCancel, tbLabel, tbComment, enterButton)
            LoadValues(cmd, EntryMode = ENTRY_MODE.EDIT_ITEM)
        Catch ex As Exception
            Me.Close()
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("Unable to configure the form.", "Error in FormGoToIf", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub LoadValues(ByVal command As cCommand, ByVal pKeepMissing As Boolean)
        FillDestinationLabels(cmbDestinationLabel, command.DestinationLabel, pKeepMissing)
        cmbIn1.SelectedIndex = command.Input1Index
        cmbIn2.SelectedIndex = command.Input2Index
        cmbIn3.SelectedIndex = command.Input3Index
        cmbIn4.SelectedIndex = command.Input4Index
        cmbOut1.SelectedIndex = command.Output1Index
        cmbOut2.SelectedIndex = command.Output2Index
        cmbOut3.SelectedIndex = command.Output3Index
        cmbOut4.SelectedIndex = command.Output4Index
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
            MessageBox.Show("An error occurred during validation, please verify all fields and resubmit.", "Error in FormGoToIf", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        Return Not error_in_data
    End Function

    Private Sub FillCommand(ByVal cmd As cCommand, ByVal pLabel As String, ByVal pComment As String)
        cmd.CreateGoToIfCommandFromForm(cmbDestinationLabel.Text, cmbIn1.SelectedIndex, cmbIn2.SelectedIndex, cmbIn3.SelectedIndex, cmbIn4.SelectedIndex, _
                                        cmbOut1.SelectedIndex, cmbOut2.SelectedIndex, cmbOut3.SelectedIndex, cmbOut4.SelectedIndex, pLabel, pComment)
    End Sub

    ' An invalid field keeps the dialog open; SaveStep inserts or replaces the step.
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim cmd As cCommand

        Try
            If validateForm() = False Then Exit Sub

            cmd = New cCommand
            FillCommand(cmd, tbLabel.Text, tbComment.Text)
            SaveStep(cmd, EntryMode)
            If EntryMode <> ENTRY_MODE.EDIT_ITEM Then FillCommand(gGoToIfLV, "", "")
            Me.Close()
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to save the program step.", "Error in FormGoToIf", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub FormGoToIf_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = vbCr Then
            btnOK_Click(sender, e)
            e.Handled = True
        End If
    End Sub
End Class
