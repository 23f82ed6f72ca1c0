Option Explicit On
Imports IDEA_GUI.cUtilities

''' <summary>
''' Extend step dialog. FormRetract, FormMoveTo and FormContinuousMove reuse its layout and code:
''' they only set mCommandType and relabel the first field (Position for a move-to, a direction
''' choice for a continuous move).
''' </summary>
Public Class FormExtend

    Dim origColor As Color                          ' enables background color to be reset after error
    Dim errColor As Color                           ' set color of background upon error
    Dim validation As New cValidator                ' class for form validation
    Public EntryMode As ENTRY_MODE                  ' data entry mode state variable
    Dim enterButton As BUTTON                       ' the button validateLabel is told about
    Protected mCommandType As COMMAND_TYPE = COMMAND_TYPE.EXTEND

#Region "Form actions"
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub FormExtend_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CenterToParent()
        Try
            origColor = tbSpeed.BackColor
            errColor = Color.LightSalmon
            Me.Icon = gFormIcon

            ' Speeds are per minute only for a BLDC drive set to RPM, as in FormOscilliscope.
            Dim perTime As String = "/sec"
            If BLDCmode And gUnitsFlag = UNITS.RPM Then perTime = "/min"
            lblDistanceUnits.Text = gUnitsText
            lblSpeedUnits.Text = gUnitsText & perTime
            lblStartSpeedUnits.Text = gUnitsText & perTime
            lblEndSpeedUnits.Text = gUnitsText & perTime
            lblAccelRateUnits.Text = gUnitsText & perTime & perTime
            lblDecelRateUnits.Text = gUnitsText & perTime & perTime
            cmbDirection.Items.AddRange(New Object() {gExtendText, gRetractText})
            FillStepModeList(cmbStepMode)
            FillBoostList(cmbAccelBoost)
            FillBoostList(cmbDecelBoost)

            If BLDCmode = True Then
                ' BLDC moves have no step mode, boost or delay; the start and end speed fields
                ' become the accel and decel currents.
                lblStepMode.Visible = False
                cmbStepMode.Visible = False
                lblAccelBoost.Visible = False
                cmbAccelBoost.Visible = False
                lblDecelBoost.Visible = False
                cmbDecelBoost.Visible = False
                Label4.Visible = False
                tbDelayTime.Visible = False
                lblDelayTimeUnits.Visible = False
                tbStartSpeed.Visible = False
                tbEndSpeed.Visible = False
                tbAcceli.Visible = True
                tbDeceli.Visible = True
                lblStartSpeedUnits.Text = "Arms"
                lblEndSpeedUnits.Text = "Arms"
                Label11.Text = "Accel Current"
                Label12.Text = "Decel Current"
            End If

            LoadValues(StartEntry(EntryMode, LastValues(), btnOK, btnCancel, tbLabel, tbComment, enterButton))

            ' Setup mouse-over hints.
            Me.ToolTip1.SetToolTip(tbDistance, validation.DistanceRange)
            If mCommandType = COMMAND_TYPE.MOVETO Then Me.ToolTip1.SetToolTip(tbDistance, validation.PositionRange)
            Me.ToolTip1.SetToolTip(tbSpeed, validation.GetSpeedRange(StepModeIndex()))
            Me.ToolTip1.SetToolTip(tbStartSpeed, validation.GetMinSpeedRange(StepModeIndex()))
            Me.ToolTip1.SetToolTip(tbEndSpeed, validation.GetMinSpeedRange(StepModeIndex()))
            Me.ToolTip1.SetToolTip(tbAccelRate, validation.AccelRange)
            Me.ToolTip1.SetToolTip(tbDecelRate, validation.DecelRange)
            Me.ToolTip1.SetToolTip(tbRunCurrent, validation.CurrentRange)
            Me.ToolTip1.SetToolTip(tbHoldCurrent, validation.CurrentRange)
            Me.ToolTip1.SetToolTip(tbDelayTime, validation.DelayTimeRange)
            Me.ToolTip1.SetToolTip(tbAcceli, validation.RampCurrentRange)
            Me.ToolTip1.SetToolTip(tbDeceli, validation.RampCurrentRange)
        Catch ex As Exception
            Me.Close()
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("Unable to configure the form.", "Error in " & Me.Name, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub FormExtend_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = vbCr Then 'accept form (click the action button) when the "Enter" key is pressed
            btnOK_Click(sender, e)
            e.Handled = True
        End If
    End Sub

    'Description: inserts the step after the selected one, updates the selected step, or sends
    '             the move to the drive, depending on EntryMode
    'Called by: user interaction, Enter key
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            If validateForm() = False Then Exit Sub

            Select Case EntryMode
                Case ENTRY_MODE.EXECUTE_ITEM
                    Dim cmd As New cCommand
                    BuildCommand(cmd, "", "")
                    gCommManager.ExecuteCommand(cmd.GetCommand())
                    BuildCommand(LastValues(), "", "")
                Case Else
                    Dim cmd As New cCommand
                    BuildCommand(cmd, tbLabel.Text, tbComment.Text)
                    SaveStep(cmd, EntryMode)
                    If EntryMode <> ENTRY_MODE.EDIT_ITEM Then BuildCommand(LastValues(), "", "")
                    Me.Close()
            End Select
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred while saving the move.", "Error in " & Me.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

    'Description: lists the step modes in index order, named by the microsteps per full step
    'Called by: FormExtend_Load, FormProgrammableStop_Load
    Friend Shared Sub FillStepModeList(ByVal cmb As ComboBox)
        Dim div As Integer
        For i As Integer = 0 To 6
            div = InvertStepSizeValue(i)
            If div = 1 Then cmb.Items.Add("Full") Else cmb.Items.Add("1/" & div.ToString)
        Next
    End Sub

    'Description: lists the accel/decel current choices in the index order of
    '             cUtilities.ConvertAccelDecelCurrentToMilliamps
    Friend Shared Sub FillBoostList(ByVal cmb As ComboBox)
        cmb.Items.AddRange(New Object() {"On", "Off"})
    End Sub

    'Description: the last-values command of this kind of move
    Private Function LastValues() As cCommand
        Select Case mCommandType
            Case COMMAND_TYPE.RETRACT : Return gRetractLV
            Case COMMAND_TYPE.MOVETO : Return gMoveToLV
            Case COMMAND_TYPE.CONTINUOUS_MOVE : Return gContinuousMoveLV
            Case Else : Return gExtendLV
        End Select
    End Function

    Private Function StepModeIndex() As Integer
        If BLDCmode Or cmbStepMode.SelectedIndex < 0 Then Return 0
        Return cmbStepMode.SelectedIndex
    End Function

    ' In BLDC mode the start and end speeds are 0, as FormOscilliscope sends them.
    Private Function StartSpeedText() As String
        If BLDCmode Then Return "0" Else Return tbStartSpeed.Text
    End Function

    Private Function EndSpeedText() As String
        If BLDCmode Then Return "0" Else Return tbEndSpeed.Text
    End Function

    Private Function BoostIndex(ByVal cmb As ComboBox) As Integer
        If BLDCmode Or cmb.SelectedIndex < 0 Then Return 0
        Return cmb.SelectedIndex
    End Function

    'Description: builds the move from the form entries into the passed in command
    Private Sub BuildCommand(ByVal cmd As cCommand, ByVal label As String, ByVal comment As String)
        Select Case mCommandType
            Case COMMAND_TYPE.MOVETO
                cmd.CreateMoveToCommandFromForm(tbDistance.Text, tbSpeed.Text, StepModeIndex(), StartSpeedText(), EndSpeedText(), tbAccelRate.Text, tbDecelRate.Text, BoostIndex(cmbAccelBoost), BoostIndex(cmbDecelBoost), tbRunCurrent.Text, tbHoldCurrent.Text, tbDelayTime.Text, label, comment, COMMAND_TYPE.MOVETO, tbAcceli.Text, tbDeceli.Text)
            Case COMMAND_TYPE.CONTINUOUS_MOVE
                cmd.CreateContinuousMoveCommandFromForm(cmbDirection.SelectedIndex, tbSpeed.Text, StepModeIndex(), StartSpeedText(), EndSpeedText(), tbAccelRate.Text, tbDecelRate.Text, BoostIndex(cmbAccelBoost), BoostIndex(cmbDecelBoost), tbRunCurrent.Text, tbHoldCurrent.Text, tbDelayTime.Text, label, comment, COMMAND_TYPE.CONTINUOUS_MOVE, tbAcceli.Text, tbDeceli.Text)
            Case Else
                cmd.CreateIndexCommandFromForm(tbDistance.Text, tbSpeed.Text, StepModeIndex(), StartSpeedText(), EndSpeedText(), tbAccelRate.Text, tbDecelRate.Text, BoostIndex(cmbAccelBoost), BoostIndex(cmbDecelBoost), tbRunCurrent.Text, tbHoldCurrent.Text, tbDelayTime.Text, label, comment, mCommandType, tbAcceli.Text, tbDeceli.Text)
        End Select
    End Sub

    'Description: places the values of a move command in the text boxes, in the units of the form
    Private Sub LoadValues(ByVal command As cCommand)
        Try
            Dim stepMode As Integer = InvertStepSizeValue(command.StepModeIndex)
            Dim dist As String = command.Distance
            If mCommandType = COMMAND_TYPE.MOVETO Then dist = command.Position

            If dist <> "" Then tbDistance.Text = Convert64thStepsToDistance(dist).ToString Else tbDistance.Text = ""
            If command.Speed <> "" Then tbSpeed.Text = ConvertStepRatePerSecondToSpeed(command.Speed, stepMode).ToString Else tbSpeed.Text = ""
            tbStartSpeed.Text = ConvertStepRatePerSecondToSpeed(command.StartSpeed, stepMode).ToString
            tbEndSpeed.Text = ConvertStepRatePerSecondToSpeed(command.EndSpeed, stepMode).ToString
            tbAccelRate.Text = ConvertStepRatePerSecondToRate(command.AccelRate, stepMode).ToString
            tbDecelRate.Text = ConvertStepRatePerSecondToRate(command.DecelRate, stepMode).ToString
            tbRunCurrent.Text = command.RunCurrent
            tbHoldCurrent.Text = command.HoldCurrent
            tbDelayTime.Text = command.DelayTime
            tbAcceli.Text = command.mAccelI
            tbDeceli.Text = command.mDecelI
            If command.StepModeIndex < cmbStepMode.Items.Count Then cmbStepMode.SelectedIndex = command.StepModeIndex
            If command.AccelBoostIndex < cmbAccelBoost.Items.Count Then cmbAccelBoost.SelectedIndex = command.AccelBoostIndex
            If command.DecelBoostIndex < cmbDecelBoost.Items.Count Then cmbDecelBoost.SelectedIndex = command.DecelBoostIndex
            If command.DirectionIndex < cmbDirection.Items.Count Then cmbDirection.SelectedIndex = command.DirectionIndex
        Catch ex As Exception
            ' A load failure is only logged; the fields stay empty for the user to fill in.
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
        End Try
    End Sub

    'Description: validates form entries, marking each field that is out of range
    'Called by: btnOK_Click
    Private Function validateForm() As Boolean
        Try
            Dim error_in_data As Boolean = False
            Dim stepMode As Integer = StepModeIndex()

            For Each c As Control In Me.Controls
                If TypeOf c Is TextBox Then c.BackColor = origColor
            Next c

            If mCommandType <> COMMAND_TYPE.CONTINUOUS_MOVE Then
                If mCommandType = COMMAND_TYPE.MOVETO Then
                    CheckField(validation.validatePosition(tbDistance.Text), tbDistance, errColor, error_in_data)
                Else
                    CheckField(validation.validateDistance(tbDistance.Text), tbDistance, errColor, error_in_data)
                End If
            End If
            CheckField(validation.validateSpeed(tbSpeed.Text, stepMode), tbSpeed, errColor, error_in_data)
            CheckField(validation.validateAccelRate(tbAccelRate.Text), tbAccelRate, errColor, error_in_data)
            CheckField(validation.validateDecelRate(tbDecelRate.Text), tbDecelRate, errColor, error_in_data)
            CheckField(validation.validateRunCurrent(tbRunCurrent.Text), tbRunCurrent, errColor, error_in_data)
            CheckField(validation.validateHoldCurrent(tbHoldCurrent.Text), tbHoldCurrent, errColor, error_in_data)
            If BLDCmode Then
                CheckField(validation.validateBLDCrampCurrent(tbAcceli.Text), tbAcceli, errColor, error_in_data)
                CheckField(validation.validateBLDCrampCurrent(tbDeceli.Text), tbDeceli, errColor, error_in_data)
            Else
                CheckField(validation.validateStartSpeed(tbStartSpeed.Text, stepMode, tbSpeed.Text), tbStartSpeed, errColor, error_in_data)
                CheckField(validation.validateEndSpeed(tbEndSpeed.Text, stepMode, tbSpeed.Text), tbEndSpeed, errColor, error_in_data)
                CheckField(validation.validateDelayTime(tbDelayTime.Text), tbDelayTime, errColor, error_in_data)
            End If
            CheckLabelAndComment(tbLabel, tbComment, enterButton, errColor, error_in_data)

            Return Not error_in_data
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("An error occurred during validation, please verify all fields and resubmit.", "Error in " & Me.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

End Class
