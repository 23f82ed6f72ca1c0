Option Explicit On

''' <summary>
''' Immediate stop step dialog: stops the motor on the current step.
''' </summary>
Public Class FormImmediateStop

    Dim origColor As Color                          ' enables background color to be reset after error
    Dim errColor As Color                           ' set color of background upon error
    ''' <summary>
    ''' One validator serves both the range hints set in Load and the checks in validateForm, so a
    ''' hint and its check come from the same object.
    ''' </summary>
    Dim validation As New cValidator                ' class for form validation
    Public EntryMode As ENTRY_MODE                  ' data entry mode state variable
    ''' <summary>
    ''' Passed to StartEntry in Load and again to CheckLabelAndComment, so the label check knows
    ''' which action button the dialog uses.
    ''' </summary>
    Dim enterButton As BUTTON                       ' the button validateLabel is told about

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub FormImmediateStop_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CenterToParent()
        Try
            ' The normal background is read from tbDecelCurrent before any check can colour it,
            ' and validateForm restores every top-level text box to it.
            origColor = tbDecelCurrent.BackColor
            errColor = Color.LightSalmon
            Me.Icon = gFormIcon

            ' In BLDC mode the delay time is hidden, and validateForm skips its check in that
            ' mode, so a value the user cannot see never blocks the step.
            If BLDCmode = True Then
                Label4.Visible = False
                tbDelayTime.Visible = False
                lblDelayTimeUnits.Visible = False
            End If

            ' StartEntry gets the mode and the last-values command gImmediateStopLV, and the
            ' command it returns fills the three fields.
            LoadValues(StartEntry(EntryMode, gImmediateStopLV, btnOK, btnCancel, tbLabel, tbComment, enterButton))

            ' Setup mouse-over hints.
            Me.ToolTip1.SetToolTip(tbHoldCurrent, validation.CurrentRange)
            Me.ToolTip1.SetToolTip(tbDelayTime, validation.DelayTimeRange)
            ' The decel current hint follows the same mode choice as validateForm: ramp current
            ' range in BLDC mode, run current range otherwise.
            If BLDCmode Then
                Me.ToolTip1.SetToolTip(tbDecelCurrent, validation.RampCurrentRange)
            Else
                Me.ToolTip1.SetToolTip(tbDecelCurrent, validation.CurrentRange)
            End If
        Catch ex As Exception
            ' The form is closed before the error is logged and shown, so a failed setup never
            ' leaves a half-filled dialog open.
            Me.Close()
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("Unable to configure the form.", "Error in FormImmediateStop", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub FormImmediateStop_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = vbCr Then 'accept form (click the action button) when the "Enter" key is pressed
            ' Enter goes through the same validation as the button, and the key is marked handled
            ' even when validation fails.
            btnOK_Click(sender, e)
            e.Handled = True
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            If validateForm() = False Then Exit Sub

            ' EXECUTE_ITEM sends the stop at once without label or comment and leaves the dialog
            ' open for another try, while every other mode saves a program step and closes.
            Select Case EntryMode
                Case ENTRY_MODE.EXECUTE_ITEM
                    Dim cmd As New cCommand
                    cmd.CreateImmediateStopCommandFromForm(tbDecelCurrent.Text, tbHoldCurrent.Text, tbDelayTime.Text, "", "")
                    gCommManager.ExecuteCommand(cmd.GetCommand())
                    ' The executed values become the defaults for the next time this dialog opens.
                    gImmediateStopLV.CreateImmediateStopCommandFromForm(tbDecelCurrent.Text, tbHoldCurrent.Text, tbDelayTime.Text, "", "")
                Case Else
                    Dim cmd As New cCommand
                    cmd.CreateImmediateStopCommandFromForm(tbDecelCurrent.Text, tbHoldCurrent.Text, tbDelayTime.Text, tbLabel.Text, tbComment.Text)
                    SaveStep(cmd, EntryMode)
                    ' A new or inserted step updates the defaults with empty label and comment; an
                    ' edit leaves them unchanged.
                    If EntryMode <> ENTRY_MODE.EDIT_ITEM Then gImmediateStopLV.CreateImmediateStopCommandFromForm(tbDecelCurrent.Text, tbHoldCurrent.Text, tbDelayTime.Text, "", "")
                    Me.Close()
            End Select
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred while saving the stop.", "Error in FormImmediateStop", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub LoadValues(ByVal command As cCommand)
        ' The stored texts are shown unchanged.
        tbDecelCurrent.Text = command.DecelCurrent
        tbHoldCurrent.Text = command.HoldCurrent
        tbDelayTime.Text = command.DelayTime
    End Sub

    Private Function validateForm() As Boolean
        Try
            Dim error_in_data As Boolean = False

            ' Only the form's direct children are visited, so only text boxes placed straight on
            ' the form lose an earlier error colour.
            For Each c As Control In Me.Controls
                If TypeOf c Is TextBox Then c.BackColor = origColor
            Next c

            ' The checks run one after another without stopping at the first failure, so every bad
            ' field is coloured in one pass.
            CheckField(validation.validateHoldCurrent(tbHoldCurrent.Text), tbHoldCurrent, errColor, error_in_data)
            If BLDCmode Then
                CheckField(validation.validateBLDCrampCurrent(tbDecelCurrent.Text), tbDecelCurrent, errColor, error_in_data)
            Else
                ' Outside BLDC mode the decel current must lie in the run current range, and the
                ' delay time is checked as well.
                CheckField(validation.validateRunCurrent(tbDecelCurrent.Text), tbDecelCurrent, errColor, error_in_data)
                CheckField(validation.validateDelayTime(tbDelayTime.Text), tbDelayTime, errColor, error_in_data)
            End If
            CheckLabelAndComment(tbLabel, tbComment, enterButton, errColor, error_in_data)

            Return Not error_in_data
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("An error occurred during validation, please verify all fields and resubmit.", "Error in FormImmediateStop", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Any exception counts as invalid, so btnOK_Click leaves the dialog open.
            Return False
        End Try
    End Function

End Class
