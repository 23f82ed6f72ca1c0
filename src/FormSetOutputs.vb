Option Explicit On

''' <summary>
''' Set outputs step dialog. Each combo index is the level BuildSetOutputs sends: 0 = X (left
''' unchanged), 1 = high, 2 = low.
''' </summary>
Public Class FormSetOutputs

    ''' <summary>
    ''' Taken from tbLabel on Load; validateForm restores the label and comment boxes to it before
    ''' rechecking.
    ''' </summary>
    Dim origColor As Color                          ' enables background color to be reset after error
    Dim errColor As Color                           ' set color of background upon error
    Public EntryMode As ENTRY_MODE                  ' data entry mode state variable
    Dim enterButton As BUTTON                       ' the button validateLabel is told about

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub FormSetOutputs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CenterToParent()
        Try
            origColor = tbLabel.BackColor
            errColor = Color.LightSalmon
            Me.Icon = gFormIcon

            ' The command StartEntry returns sets the four output combos before the hints are
            ' added.
            LoadValues(StartEntry(EntryMode, gSetOutputsLV, btnOK, btnCancel, tbLabel, tbComment, enterButton))

            For Each cmb As ComboBox In New ComboBox() {cmbOut1, cmbOut2, cmbOut3, cmbOut4}
                Me.ToolTip1.SetToolTip(cmb, "X leaves the output unchanged")
            Next
        Catch ex As Exception
            Me.Close()
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("Unable to configure the form.", "Error in FormSetOutputs", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub FormSetOutputs_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = vbCr Then 'accept form (click the action button) when the "Enter" key is pressed
            btnOK_Click(sender, e)
            e.Handled = True
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            If validateForm() = False Then Exit Sub

            Select Case EntryMode
                ' Execute mode sends the outputs to the drive immediately and leaves the dialog
                ' open; other modes save the step and close.
                Case ENTRY_MODE.EXECUTE_ITEM
                    Dim cmd As New cCommand
                    BuildCommand(cmd, "", "")
                    gCommManager.ExecuteCommand(cmd.GetCommand())
                    BuildCommand(gSetOutputsLV, "", "")
                Case Else
                    Dim cmd As New cCommand
                    BuildCommand(cmd, tbLabel.Text, tbComment.Text)
                    SaveStep(cmd, EntryMode)
                    ' gSetOutputsLV, the command passed to StartEntry on Load, takes the new
                    ' levels unless an existing step was being edited.
                    If EntryMode <> ENTRY_MODE.EDIT_ITEM Then BuildCommand(gSetOutputsLV, "", "")
                    Me.Close()
            End Select
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred while saving the outputs.", "Error in FormSetOutputs", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BuildCommand(ByVal cmd As cCommand, ByVal label As String, ByVal comment As String)
        ' Math.Max turns an empty selection (-1) into 0, so an unset output is sent as X; for
        ' example, cmbOut3 at -1 with the others at 1 sends high, high, X, high.
        cmd.CreateSetOutputsCommandFromForm(Math.Max(cmbOut1.SelectedIndex, 0), Math.Max(cmbOut2.SelectedIndex, 0), Math.Max(cmbOut3.SelectedIndex, 0), Math.Max(cmbOut4.SelectedIndex, 0), label, comment)
    End Sub

    Private Sub LoadValues(ByVal command As cCommand)
        ' Each stored index becomes the selection as it is, so its meaning rests on the combo's
        ' item order: 0 is X, 1 is high, 2 is low.
        cmbOut1.SelectedIndex = command.Output1Index
        cmbOut2.SelectedIndex = command.Output2Index
        cmbOut3.SelectedIndex = command.Output3Index
        cmbOut4.SelectedIndex = command.Output4Index
    End Sub

    Private Function validateForm() As Boolean
        Dim error_in_data As Boolean = False

        ' Only label and comment can fail, since any combo value is a valid level.
        tbLabel.BackColor = origColor
        tbComment.BackColor = origColor
        CheckLabelAndComment(tbLabel, tbComment, enterButton, errColor, error_in_data)

        Return Not error_in_data
    End Function

End Class
