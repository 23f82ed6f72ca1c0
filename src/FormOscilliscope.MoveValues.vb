Option Explicit On
Imports IDEA_GUI.cUtilities

Partial Public Class FormOscilliscope
    Inherits System.Windows.Forms.Form


    'Description: loads original values of a form entry and places values in text boxes for the current form
    '
    'Calls: tbDistance.Text, tbSpeed.Text, tbRunCurrent.Text, tbHoldCurrent.Text, tbDelayTime.Text,
    '       tbAccelRate.Text, tbDecelRate.Text, tbAcceli.Text, tbDeceli.Text, ComboBox2.Text, ComboBox3.Text
    '       cCommand.YaxisPlot, cCommand.Y2axisPlot, cCommand.StepModeIndex, cCommand.Distance, cCommand.Speed,
    '       cCommand.RunCurrent, cCommand.HoldCurrent, cCommand.DelayTime, cCommand.AccelRate, cCommand.DecelRate, cCommand.mAccelI,
    '       cCommand.mDecelI
    '       cUtilities.InvertStepSizeValue, cUtilities.ConvertStepRatePerSecondToSpeed, cUtilities.ConvertStepRatePerSecondToRate, cUtilities.Convert64thStepsToDistance
    '
    'Called by: FormRunUpdated_Load, btnOK_Click
    Private Sub LoadValues(ByRef command As cCommand)
        Try
            ' First pass: the item chosen for one axis is removed from the other combo so both
            ' axes cannot show the same plot.
            If command.YaxisPlot = "" Then
                ComboBox2.SelectedItem = "None"
            Else
                ComboBox2.SelectedItem = command.YaxisPlot
                ComboBox3.Items.Remove(command.YaxisPlot)
            End If

            If command.Y2axisPlot = "" Then
                ComboBox3.SelectedItem = "None"
            Else
                ComboBox3.SelectedItem = command.Y2axisPlot
                ComboBox2.Items.Remove(command.Y2axisPlot)
            End If

            ' The speed and rate conversions below depend on this inverted step mode. SaveValues
            ' always stores StepModeIndex as 0.
            Dim stepMode As Integer = InvertStepSizeValue(command.StepModeIndex)

            ' Each Text assignment raises TextChanged and so runs DataChanged while loading.
            If command.Distance <> "" Then tbDistance.Text = Convert64thStepsToDistance(command.Distance).ToString Else tbDistance.Text = ""
            If command.Speed <> "" Then tbSpeed.Text = ConvertStepRatePerSecondToSpeed(command.Speed, stepMode).ToString Else tbSpeed.Text = ""
            tbRunCurrent.Text = command.RunCurrent
            tbHoldCurrent.Text = command.HoldCurrent
            tbDelayTime.Text = command.DelayTime
            tbAccelRate.Text = ConvertStepRatePerSecondToRate(command.AccelRate, stepMode).ToString
            tbDecelRate.Text = ConvertStepRatePerSecondToRate(command.DecelRate, stepMode).ToString
            tbAcceli.Text = command.mAccelI
            tbDeceli.Text = command.mDecelI

            ' The selections are applied again after both removals. A removal can clear a combo's
            ' current selection when the removed item was the selected one.
            If command.YaxisPlot = "" Then
                ComboBox2.SelectedItem = "None"
            Else
                ComboBox2.SelectedItem = command.YaxisPlot
            End If

            If command.Y2axisPlot = "" Then
                ComboBox3.SelectedItem = "None"
            Else
                ComboBox3.SelectedItem = command.Y2axisPlot
            End If

        Catch ex As Exception
            ' A load failure is only logged. The text boxes are cleared, but the combo selections
            ' are left as they were.
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            'do not show error to user
            tbDistance.Text = ""
            tbSpeed.Text = ""
            tbRunCurrent.Text = ""
            tbHoldCurrent.Text = ""
            tbDelayTime.Text = ""
            tbAccelRate.Text = ""
            tbDecelRate.Text = ""
            tbAcceli.Text = ""
            tbDeceli.Text = ""

        End Try
    End Sub

    'Description: sets values of global commands if values have been changed. 
    '
    'Calls: tbDistance.Text, tbSpeed.Text, tbRunCurrent.Text, tbHoldCurrent.Text, tbDelayTime.Text,
    '       tbAccelRate.Text, tbDecelRate.Text, tbAcceli.Text, tbDeceli.Text
    '       cCommand(), cCommand.GetCommand, gExtendLV
    '       validation.validateDistance, validation.validateSpeed, validation.validateRunCurrent, validation.validateHoldCurrent,
    '       validation.validateDelayTime, validation.validateAccelRate, validation.validateDecelRate, validation.validateBLDCrampCurrent
    'Affects: gExtendLV
    Private Sub DataChanged()

        Dim error_in_data = False

        Dim accelRate As String
        ' A zero rate, however written ("0", "0.0"), is replaced by 1 only for this time
        ' estimate; the command and SaveValues still receive the text.
        If Val(tbAccelRate.Text) = 0 Then
            Dim s As String = tbSpeed.Text
            accelRate = "1" ' "" prevents problems with default acceleration times
        Else
            accelRate = tbAccelRate.Text
        End If

        Dim decelRate As String
        Dim speed As String
        If Val(tbDecelRate.Text) = 0 Then
            speed = tbSpeed.Text
            decelRate = "1" ' "" prevents problems with default deceleration times
        Else
            decelRate = tbDecelRate.Text
        End If

        ' Only the fields the time estimate needs are checked first, so the time and average
        ' labels update even while the current or delay fields are invalid.
        If Not validation.validateDistance(tbDistance.Text) Then error_in_data = True
        If Not validation.validateSpeed(tbSpeed.Text, 0) Then error_in_data = True
        If Not validation.validateAccelRate(tbAccelRate.Text) Then error_in_data = True
        If Not validation.validateDecelRate(tbDecelRate.Text) Then error_in_data = True
        If Not error_in_data Then
            Dim accel_distance, run_distance, decel_distance, total_time As Double
            Dim accel_time As Double
            Dim run_time As Double
            Dim decel_time As Double

            'calculate time from distance velocity and acceleration/deceleration
            Dim dist As Double = Math.Abs(Double.Parse(tbDistance.Text)) 'nm
            Dim accel As Double 'nm/s^2
            Dim decel As Double 'nm/s^2
            Dim vel As Double 'nm/s
            ' Double locals start at 0, so the profile always starts and ends at rest unless the
            ' zero-rate branch below changes these.
            Dim startSpeed As Double 'nm/s
            Dim endSpeed As Double 'nm/s

            vel = Double.Parse(tbSpeed.Text)
            accel = Double.Parse(accelRate)
            decel = Double.Parse(decelRate)

            If accel = 0 Then
                accel_time = 0
            Else
                ' Example with no triangle correction: distance 100, speed 10, both rates 5. Each
                ' ramp takes 2 s over 10 units, the run is 80 units in 8 s, the total is 12 s and
                ' the average is about 8.33.
                accel_time = Math.Abs((vel - startSpeed) / accel)
            End If

            If decel = 0 Then
                decel_time = 0
            Else
                decel_time = Math.Abs((vel - endSpeed) / decel)
            End If

            accel_distance = (startSpeed + vel) / 2 * accel_time
            decel_distance = (vel + endSpeed) / 2 * decel_time
            run_distance = dist - (accel_distance + decel_distance)

            run_time = run_distance / vel

            ' When the ramps alone cover more than the distance, the peak speed is never reached.
            ' The distance is split between ramps in proportion to their lengths, and the peak is
            ' recomputed. Example: distance 10, speed 10, rates 5 and 5 give ramps of 10 each;
            ' accel share 5, peak sqrt(50) about 7.07, each ramp about 1.41 s, total about 2.83 s.
            If run_time < 0 Then 'correct for case where final speed is never reached i.e. should have been triangle profile
                run_time = 0
                accel_distance = dist * accel_distance / (accel_distance + decel_distance)

                run_distance = dist - accel_distance
                vel = Math.Sqrt(startSpeed ^ 2 + 2 * accel * accel_distance)

                ' A zero rate means no ramp on that side, so that side's speed is set to the
                ' peak, its ramp time becomes 0 and its share of the distance is run at the peak.
                If Val(tbAccelRate.Text) = 0 Then startSpeed = vel : run_time = accel_distance / vel
                If Val(tbDecelRate.Text) = 0 Then endSpeed = vel : run_time += run_distance / vel

                accel_time = Math.Abs((vel - startSpeed) / accel)
                decel_time = Math.Abs((vel - endSpeed) / decel)
            End If

            total_time = accel_time + run_time + decel_time


            If gUnitsFlag = UNITS.RPM Then
                ' In RPM units the time is scaled by 60 before display; for example 0.5 is shown
                ' as 30.
                lblTime.Text = Math.Round(total_time * 60, 3).ToString
            Else
                lblTime.Text = Math.Round(total_time, 3).ToString
            End If

            ' The average speed is not rounded, unlike the time.
            lblAverage.Text = (dist / total_time).ToString


            If Not validation.validateHoldCurrent(tbHoldCurrent.Text) Then error_in_data = True
            If Not validation.validateRunCurrent(tbRunCurrent.Text) Then error_in_data = True
            If Not validation.validateDelayTime(tbDelayTime.Text) Then error_in_data = True
            ' The ramp currents are checked here only in BLDC mode; validateForm checks them in
            ' every mode.
            If BLDCmode Then
                If Not validation.validateBLDCrampCurrent(tbAcceli.Text) Then error_in_data = True
                If Not validation.validateBLDCrampCurrent(tbDeceli.Text) Then error_in_data = True
            End If

            If Not error_in_data Then
                Dim cmd As New cCommand


                ' The raw rate texts are passed, not the substituted values, and the start and end
                ' speeds are fixed at "0".
                cmd.CreateIndexCommandFromForm(tbDistance.Text, tbSpeed.Text, 0, "0", "0", tbAccelRate.Text, tbDecelRate.Text, 0, 0, tbRunCurrent.Text, tbHoldCurrent.Text, tbDelayTime.Text, "", "", COMMAND_TYPE.EXTEND, tbAcceli.Text, tbDeceli.Text)

                Dim s As String = cmd.GetCommand
                s = s.Substring(0, s.Length - 2)
                ' This runs on every keystroke once all checks pass, so gExtendLV always holds the
                ' last fully valid entry.
                SaveValues(gExtendLV)
            End If
        End If

    End Sub

    'Description: validates form entries
    '
    'Calls: Me.Controls.GetEnumerator, tbLabel.Name, tbComment.Name, tbDistance.BackColor, tbSpeed.BackColor, tbRunCurrent.BackColor, tbHoldCurrent.BackColor, tbDelayTime.BackColor,
    '       tbAccelRate.BackColor, tbDecelRate.BackColor, tbAcceli.BackColor, tbDeceli.BackColor
    '       validation.validateDistance, validation.validateSpeed, validation.validateRunCurrent, validation.validateHoldCurrent,
    '       validation.validateDelayTime, validation.validateAccelRate, validation.validateDecelRate, validation.validateBLDCrampCurrent
    'Called by: btnPlot_Click
    Private Function validateForm() As Boolean
        Try
            Dim error_in_data As Boolean = False 'initialize Boolean value for error in data validation

            Dim stepSize As String
            stepSize = 0
            Dim stepMode As String
            stepMode = 0
            'change background color of all TextBox.Enabled controls to the original color
            For Each c In Me.Controls
                If (TypeOf c Is TextBox) Then
                    If c.Name = "tbLabel" Or c.Name = "tbComment" Then
                        If c.Enabled = True Then
                            c.BackColor = origColor
                        End If
                    Else
                        c.BackColor = origColor
                    End If
                End If
            Next c

            'validate user entered input on the form 
            If Not validation.validateDistance(tbDistance.Text) Then
                tbDistance.BackColor = errColor
                error_in_data = True
            End If

            If Not validation.validateSpeed(tbSpeed.Text, 0) Then
                tbSpeed.BackColor = errColor
                error_in_data = True
            End If

            If Not validation.validateRunCurrent(tbRunCurrent.Text) Then
                tbRunCurrent.BackColor = errColor
                error_in_data = True
            End If

            If Not validation.validateHoldCurrent(tbHoldCurrent.Text) Then
                tbHoldCurrent.BackColor = errColor
                error_in_data = True
            End If

            If Not validation.validateDelayTime(tbDelayTime.Text) Then
                tbDelayTime.BackColor = errColor
                error_in_data = True
            End If

            If Not validation.validateAccelRate(tbAccelRate.Text) Then
                tbAccelRate.BackColor = errColor
                error_in_data = True
            End If

            If Not validation.validateDecelRate(tbDecelRate.Text) Then
                tbDecelRate.BackColor = errColor
                error_in_data = True
            End If

            If Not validation.validateBLDCrampCurrent(tbAcceli.Text) Then
                tbAcceli.BackColor = errColor
                error_in_data = True
            End If

            If Not validation.validateBLDCrampCurrent(tbDeceli.Text) Then
                tbDeceli.BackColor = errColor
                error_in_data = True
            End If

            If error_in_data = True Then 'there is an error in data then return 'false' 
                Return False
            End If

        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("An error occurred during validation, please verify all fields and resubmit.", "Error in FormExtend", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Any exception during validation counts as a failed validation.
            Return False
        End Try

        Return True
    End Function

    'Description: saves the values of the entries in the forms textboxes in the passed in command
    '
    'Calls: cCommand.Distance, cCommand.Speed
    '       cUtilities.ConvertSpeedToStepRatePerSecond, cUtilities.ConvertDistanceTo64thSteps, cUtilities.ConvertRateToStepRatePerSecond
    'Called by: DataChanged
    Private Sub SaveValues(ByRef command As cCommand)
        Try
            ' Fields are assigned in order. If a conversion throws, the fields before it already
            ' hold the new values and the later ones keep their old values.
            command.Distance = (cUtilities.ConvertDistanceTo64thSteps(tbDistance.Text)).ToString
            command.Speed = cUtilities.ConvertSpeedToStepRatePerSecond(tbSpeed.Text, 0).ToString
            command.RunCurrent = tbRunCurrent.Text
            command.HoldCurrent = tbHoldCurrent.Text
            command.DelayTime = tbDelayTime.Text
            ' All conversions here use step mode 0, so LoadValues reads these values back with
            ' index 0.
            command.StepModeIndex = 0
            command.AccelRate = (ConvertRateToStepRatePerSecond(tbAccelRate.Text, 0)).ToString
            command.DecelRate = (ConvertRateToStepRatePerSecond(tbDecelRate.Text, 0)).ToString
            command.StartSpeed = ConvertSpeedToStepRatePerSecond("0", 0).ToString
            command.EndSpeed = ConvertSpeedToStepRatePerSecond("0", 0).ToString

            command.AccelBoostIndex = 0
            command.DecelBoostIndex = 0
            command.mAccelI = tbAcceli.Text
            command.mDecelI = tbDeceli.Text

            ' None is kept as no plot, as LoadValues reads it.
            command.YaxisPlot = If(ComboBox2.SelectedItem = "None", "", ComboBox2.SelectedItem)
            command.Y2axisPlot = If(ComboBox3.SelectedItem = "None", "", ComboBox3.SelectedItem)

        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            ' do nothing, leave gCommand values as they are
        End Try
    End Sub

    'Description: tells the plotter what type of plot is being used, exits this form and opens plot form
    '
    'Calls: gPlotData, gPlotData.Distance, gPlotData.Speed, gPlotData.AccelRate, gPlotData.DecelRate,
    '       gPlotData.PlotType, gPlotData.Direction, gPlotData.setStartSpeed, gPlotData.setEndSpeed, gPlotData.setStepMode, gPlotData.Plot       
    'Called by: user interaction
    Private Sub btnPlot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlot.Click
        Try
            ' The pressed button is recorded before validation, so it is set even when the form is
            ' invalid.
            mButtonPressed = BUTTON.PLOT
            If validateForm() = True Then 'validate form input
                ' A new plot object replaces the previous one on every click.
                gPlotData = New cPlotData
                gPlotData.PlotType = cPlotData.PLOT_TYPE.EXTEND
                gPlotData.Direction = cPlotData.MOVEMENT_DIRECTION.EXTEND

                gPlotData.Distance = Double.Parse(tbDistance.Text)
                gPlotData.Speed = Double.Parse(tbSpeed.Text)
                gPlotData.setStartSpeed = 0
                gPlotData.setEndSpeed = 0
                ' The plot receives the entered rates unchanged, so a zero rate is not replaced by
                ' 1 as it is in the time estimate.
                gPlotData.AccelRate = Double.Parse(tbAccelRate.Text)
                gPlotData.DecelRate = Double.Parse(tbDecelRate.Text)
                gPlotData.setStepMode = 0
                gPlotData.Plot()


            End If
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("An unknown error occurred.  Unable to render plot.", "Error in FormExtend", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub tbDistance_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDistance.TextChanged
        DataChanged()
    End Sub

    Private Sub tbSpeed_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSpeed.TextChanged
        DataChanged()
    End Sub

    Private Sub tbRunCurrent_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbRunCurrent.TextChanged
        DataChanged()
    End Sub

    Private Sub tbHoldCurrent_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbHoldCurrent.TextChanged
        DataChanged()
    End Sub

    Private Sub tbDelayTime_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDelayTime.TextChanged
        DataChanged()
    End Sub

    Private Sub tbAccelRate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbAccelRate.TextChanged
        DataChanged()
    End Sub

    Private Sub tbDecelRate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDecelRate.TextChanged
        DataChanged()
    End Sub

    Private Sub tbAcceli_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbAcceli.TextChanged
        DataChanged()
    End Sub

    Private Sub tbDeceli_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDeceli.TextChanged
        DataChanged()
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs)
        DataChanged()
    End Sub
End Class
