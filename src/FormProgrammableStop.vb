Option Explicit On
Imports IDEA_GUI.cUtilities

''' <summary>
''' Programmable stop step dialog: stops the motor with a deceleration ramp.
''' </summary>
Public Class FormProgrammableStop

    ''' <summary>
    ''' Taken from tbDecelRate on Load; validateForm paints every top-level TextBox back to this
    ''' before rechecking, so a field the user has corrected loses its error highlight.
    ''' </summary>
    Dim origColor As Color                          ' enables background color to be reset after error
    Dim errColor As Color                           ' set color of background upon error
    Dim validation As New cValidator                ' class for form validation
    Public EntryMode As ENTRY_MODE                  ' data entry mode state variable
    ''' <summary>
    ''' Filled by StartEntry on Load and later handed to CheckLabelAndComment, so both calls share
    ''' this value for the life of the form.
    ''' </summary>
    Dim enterButton As BUTTON                       ' the button validateLabel is told about

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub FormProgrammableStop_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CenterToParent()
        Try
            origColor = tbDecelRate.BackColor
            errColor = Color.LightSalmon
            Me.Icon = gFormIcon

            Dim perTime As String = "/sec"
            ' Only a BLDC drive in RPM units gets per-minute labels: perTime "/min" makes the
            ' decel units gUnitsText & "/min/min", while every other case gives "/sec" and
            ' "/sec/sec".
            If BLDCmode And gUnitsFlag = UNITS.RPM Then perTime = "/min"
            lblEndSpeedUnits.Text = gUnitsText & perTime
            lblDecelRateUnits.Text = gUnitsText & perTime & perTime
            ' Both lists must be filled before LoadValues runs, because it only selects an index
            ' lower than the item count; with empty lists the stored selections would be skipped.
            FormExtend.FillStepModeList(cmbStepMode)
            FormExtend.FillBoostList(cmbDecelBoost)

            If BLDCmode = True Then
                ' BLDC stops ramp to rest with no step mode, boost or delay.
                lblStepMode.Visible = False
                cmbStepMode.Visible = False
                lblEndSpeed.Visible = False
                tbEndSpeed.Visible = False
                lblEndSpeedUnits.Visible = False
                lblDecelBoost.Visible = False
                cmbDecelBoost.Visible = False
                Label4.Visible = False
                tbDelayTime.Visible = False
                lblDelayTimeUnits.Visible = False
            End If

            ' The command StartEntry returns seeds the fields, and this must come before the
            ' tooltips because the end speed hint reads the step mode that LoadValues selects.
            LoadValues(StartEntry(EntryMode, gProgrammableStopLV, btnOK, btnCancel, tbLabel, tbComment, enterButton))

            ' Setup mouse-over hints.
            Me.ToolTip1.SetToolTip(tbEndSpeed, validation.GetMinSpeedRange(StepModeIndex()))
            Me.ToolTip1.SetToolTip(tbDecelRate, validation.DecelRange)
            Me.ToolTip1.SetToolTip(tbHoldCurrent, validation.CurrentRange)
            Me.ToolTip1.SetToolTip(tbDelayTime, validation.DelayTimeRange)
            If BLDCmode Then
                ' The decel current hint follows the same BLDC split as the decel current check in
                ' validateForm.
                Me.ToolTip1.SetToolTip(tbDecelCurrent, validation.RampCurrentRange)
            Else
                Me.ToolTip1.SetToolTip(tbDecelCurrent, validation.CurrentRange)
            End If
        Catch ex As Exception
            ' A failure while configuring closes the dialog rather than leaving it half set up,
            ' then logs the error and reports it.
            Me.Close()
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("Unable to configure the form.", "Error in FormProgrammableStop", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub FormProgrammableStop_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Enter goes through btnOK_Click, so it validates and saves exactly like a click; Handled
        ' keeps the key from being processed further.
        If e.KeyChar = vbCr Then 'accept form (click the action button) when the "Enter" key is pressed
            btnOK_Click(sender, e)
            e.Handled = True
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            If validateForm() = False Then Exit Sub

            ' Execute mode sends the stop to the drive at once and keeps the dialog open for
            ' another run; every other mode saves a step with its label and comment and closes.
            Select Case EntryMode
                Case ENTRY_MODE.EXECUTE_ITEM
                    Dim cmd As New cCommand
                    BuildCommand(cmd, "", "")
                    gCommManager.ExecuteCommand(cmd.GetCommand())
                    ' gProgrammableStopLV, the command StartEntry received on Load, is rebuilt
                    ' from the entered values with a blank label and comment.
                    BuildCommand(gProgrammableStopLV, "", "")
                Case Else
                    Dim cmd As New cCommand
                    BuildCommand(cmd, tbLabel.Text, tbComment.Text)
                    SaveStep(cmd, EntryMode)
                    ' Editing an existing step leaves gProgrammableStopLV as it was; new entries
                    ' overwrite it.
                    If EntryMode <> ENTRY_MODE.EDIT_ITEM Then BuildCommand(gProgrammableStopLV, "", "")
                    Me.Close()
            End Select
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred while saving the stop.", "Error in FormProgrammableStop", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function StepModeIndex() As Integer
        ' SelectedIndex is -1 when nothing is picked; both that case and BLDC mode, whose combo is
        ' hidden, give step mode 0.
        If BLDCmode Or cmbStepMode.SelectedIndex < 0 Then Return 0
        Return cmbStepMode.SelectedIndex
    End Function

    Private Sub BuildCommand(ByVal cmd As cCommand, ByVal label As String, ByVal comment As String)
        Dim endSpeed As String = tbEndSpeed.Text
        Dim boost As Integer = cmbDecelBoost.SelectedIndex
        ' The same rule applies to boost: BLDC mode or no selection (-1) sends index 0.
        If BLDCmode Or boost < 0 Then boost = 0
        ' BLDC stops always command an end speed of "0" whatever the hidden text box holds.
        If BLDCmode Then endSpeed = "0"
        cmd.CreateProgrammableStopCommandFromForm(StepModeIndex(), endSpeed, tbDecelRate.Text, tbDecelCurrent.Text, tbHoldCurrent.Text, tbDelayTime.Text, boost, label, comment)
    End Sub

    Private Sub LoadValues(ByVal command As cCommand)
        Try
            ' One step mode value, taken from the stored index through InvertStepSizeValue, drives
            ' both conversions, so end speed and decel rate are converted with the same step mode.
            Dim stepMode As Integer = InvertStepSizeValue(command.StepModeIndex)
            tbEndSpeed.Text = ConvertStepRatePerSecondToSpeed(command.EndSpeed, stepMode).ToString
            tbDecelRate.Text = ConvertStepRatePerSecondToRate(command.DecelRate, stepMode).ToString
            tbDecelCurrent.Text = command.DecelCurrent
            tbHoldCurrent.Text = command.HoldCurrent
            tbDelayTime.Text = command.DelayTime
            ' An index beyond the end of the list is skipped, leaving the combo's prior selection
            ' in place.
            If command.StepModeIndex < cmbStepMode.Items.Count Then cmbStepMode.SelectedIndex = command.StepModeIndex
            If command.DecelBoostIndex < cmbDecelBoost.Items.Count Then cmbDecelBoost.SelectedIndex = command.DecelBoostIndex
        Catch ex As Exception
            ' A load error is only logged; fields already set keep their values and the dialog
            ' stays open.
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
        End Try
    End Sub

    Private Function validateForm() As Boolean
        Try
            Dim error_in_data As Boolean = False

            ' Only direct children of the form are reset here.
            For Each c As Control In Me.Controls
                If TypeOf c Is TextBox Then c.BackColor = origColor
            Next c

            ' Every check runs, so all bad fields can be marked in one pass; error_in_data is
            ' handed to each check and its final value sets the result.
            CheckField(validation.validateDecelRate(tbDecelRate.Text), tbDecelRate, errColor, error_in_data)
            CheckField(validation.validateHoldCurrent(tbHoldCurrent.Text), tbHoldCurrent, errColor, error_in_data)
            ' In BLDC mode only decel rate, hold current, decel current and label/comment are
            ' checked; the hidden end speed and delay fields are not.
            If BLDCmode Then
                CheckField(validation.validateBLDCrampCurrent(tbDecelCurrent.Text), tbDecelCurrent, errColor, error_in_data)
            Else
                ' A stop has no run speed; the end speed is held below the fixed ceiling
                ' validateProgrammableStop uses.
                CheckField(validation.validateEndSpeed(tbEndSpeed.Text, StepModeIndex(), "60000"), tbEndSpeed, errColor, error_in_data)
                ' The stepper decel current is held to the run current rule.
                CheckField(validation.validateRunCurrent(tbDecelCurrent.Text), tbDecelCurrent, errColor, error_in_data)
                CheckField(validation.validateDelayTime(tbDelayTime.Text), tbDelayTime, errColor, error_in_data)
            End If
            CheckLabelAndComment(tbLabel, tbComment, enterButton, errColor, error_in_data)

            Return Not error_in_data
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            ' Any exception counts as a failed validation, so btnOK_Click exits without saving.
            MessageBox.Show("An error occurred during validation, please verify all fields and resubmit.", "Error in FormProgrammableStop", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

End Class
