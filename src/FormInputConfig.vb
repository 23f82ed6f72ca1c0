''' <summary>
''' Adds (NEW_ITEM) or edits (EDIT_ITEM) an Input Configuration step. Each of the four inputs is
''' general purpose (type 0) or an interrupt (type 1); an interrupt input has a trigger (0 Falling,
''' 1 Rising, 2 Both; BuildInputConfig sends it + 1), the label it branches to (picked from the
''' labels the program holds) and a priority. Trigger, label and priority are used only for an
''' interrupt input.
''' </summary>
Public Class FormInputConfig

    Public EntryMode As ENTRY_MODE                  ' data entry mode state variable
    Dim origColor As Color                          ' enables background color to be reset after error
    Dim errColor As Color                           ' set color of background upon error
    Dim enterButton As BUTTON                       ' the button btnOK and the Enter key stand for
    Const TYPE_INTERRUPT As Integer = 1             ' cmbTypeN index of "Interrupt"
    ' The controls of inputs 1 to 4, by input
    Dim cmbTypes(), cmbTriggers(), cmbDestLabels(), cmbPriorities() As ComboBox

    Private Sub FormInputConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CenterToParent()
        Try
            Me.Icon = gFormIcon
            origColor = tbLabel.BackColor
            errColor = Color.LightSalmon
            cmbTypes = New ComboBox() {cmbType1, cmbType2, cmbType3, cmbType4}
            cmbTriggers = New ComboBox() {cmbTrigger1, cmbTrigger2, cmbTrigger3, cmbTrigger4}
            cmbDestLabels = New ComboBox() {cmbDestLabel1, cmbDestLabel2, cmbDestLabel3, cmbDestLabel4}
            cmbPriorities = New ComboBox() {cmbPriority1, cmbPriority2, cmbPriority3, cmbPriority4}

            Dim cmd As cCommand = StartEntry(EntryMode, gInputConfigLV, btnOK, btnCancel, tbLabel, tbComment, enterButton)
            LoadValues(cmd, EntryMode = ENTRY_MODE.EDIT_ITEM)
        Catch ex As Exception
            Me.Close()
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("Unable to configure the form.", "Error in FormInputConfig", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub LoadValues(ByVal command As cCommand, ByVal pKeepMissing As Boolean)
        Dim types() As Integer = {command.Input1Type, command.Input2Type, command.Input3Type, command.Input4Type}
        Dim triggers() As Integer = {command.Input1Trigger, command.Input2Trigger, command.Input3Trigger, command.Input4Trigger}
        Dim labels() As String = {command.Input1Label, command.Input2Label, command.Input3Label, command.Input4Label}
        Dim priorities() As Integer = {command.Input1Priority, command.Input2Priority, command.Input3Priority, command.Input4Priority}

        For i As Integer = 0 To 3
            cmbTriggers(i).SelectedIndex = triggers(i)
            FillDestinationLabels(cmbDestLabels(i), labels(i), pKeepMissing And types(i) = TYPE_INTERRUPT)
            cmbPriorities(i).SelectedIndex = priorities(i)
            ' Set last: its change handler enables the input's other fields.
            cmbTypes(i).SelectedIndex = types(i)
        Next
    End Sub

    Private Sub cmbType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cmbType1.SelectedIndexChanged, cmbType2.SelectedIndexChanged, cmbType3.SelectedIndexChanged, cmbType4.SelectedIndexChanged
        If cmbTypes Is Nothing Then Exit Sub
        For i As Integer = 0 To 3
            Dim isInterrupt As Boolean = (cmbTypes(i).SelectedIndex = TYPE_INTERRUPT)
            cmbTriggers(i).Enabled = isInterrupt
            cmbDestLabels(i).Enabled = isInterrupt
            cmbPriorities(i).Enabled = isInterrupt
        Next
    End Sub

    Private Function validateForm() As Boolean
        Dim validation As New cValidator
        Dim error_in_data As Boolean = False

        Try
            tbLabel.BackColor = origColor
            tbComment.BackColor = origColor
            For i As Integer = 0 To 3
                cmbDestLabels(i).BackColor = origColor
                If cmbTypes(i).SelectedIndex = TYPE_INTERRUPT AndAlso Not validation.validateDestinationLabel(cmbDestLabels(i).Text) Then
                    cmbDestLabels(i).BackColor = errColor
                    error_in_data = True
                End If
            Next
            CheckLabelAndComment(tbLabel, tbComment, enterButton, errColor, error_in_data)
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("An error occurred during validation, please verify all fields and resubmit.", "Error in FormInputConfig", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        Return Not error_in_data
    End Function

    ''' <summary>
    ''' A general-purpose input carries no destination, so no label is left for cProgram to resolve.
    ''' </summary>
    Private Function DestLabel(ByVal i As Integer) As String
        If cmbTypes(i).SelectedIndex = TYPE_INTERRUPT Then Return cmbDestLabels(i).Text
        Return ""
    End Function

    Private Sub FillCommand(ByVal cmd As cCommand, ByVal pLabel As String, ByVal pComment As String)
        cmd.CreateInputConfigCommandFromForm(pLabel, pComment, _
            cmbType1.SelectedIndex, cmbType2.SelectedIndex, cmbType3.SelectedIndex, cmbType4.SelectedIndex, _
            DestLabel(0), DestLabel(1), DestLabel(2), DestLabel(3), _
            cmbTrigger1.SelectedIndex, cmbTrigger2.SelectedIndex, cmbTrigger3.SelectedIndex, cmbTrigger4.SelectedIndex, _
            cmbPriority1.SelectedIndex, cmbPriority2.SelectedIndex, cmbPriority3.SelectedIndex, cmbPriority4.SelectedIndex)
    End Sub

    ' An invalid field keeps the dialog open; SaveStep inserts or replaces the step.
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim cmd As cCommand

        Try
            If validateForm() = False Then Exit Sub

            cmd = New cCommand
            FillCommand(cmd, tbLabel.Text, tbComment.Text)
            SaveStep(cmd, EntryMode)
            If EntryMode <> ENTRY_MODE.EDIT_ITEM Then FillCommand(gInputConfigLV, "", "")
            Me.Close()
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to save the program step.", "Error in FormInputConfig", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub FormInputConfig_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = vbCr Then
            btnOK_Click(sender, e)
            e.Handled = True
        End If
    End Sub
End Class
