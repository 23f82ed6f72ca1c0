Imports System.Globalization
Imports System.IO

Partial Public Class FormOscilliscope
    Inherits System.Windows.Forms.Form

    ' The data log's channels in the order the drive sends them (mask index 7 to 0).
    Dim LogChannels() As String = {"Torque Current", "Actual Velocity", "Commanded Position", "Actual Position", "Commanded Velocity", "Drive Voltage", "Phase rms Voltage", "Reserved"}
    Dim LogData As New List(Of Double())            ' the samples of the run: time in seconds, then the logged channels in chart units

    ''' <summary>
    ''' One 250 ms tick of the run: reads a sample of the drive's data log ("t_ms,v…", one value per
    ''' logged channel) and adds the values of Ch1 and Ch2 to their series. Position and velocity
    ''' error are commanded minus actual. After Iteration ticks the run ends.
    ''' </summary>
    Private Sub IntervalTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles IntervalTimer.Tick
        Try
            Dim cmdLog As New cCommand
            cmdLog.CreateGetDataLogCommand()
            gCommManager.SendCommand(cmdLog.GetCommand())
            Dim fields() As String = gCommManager.ReadResponse(RESPONSE.GET_DATA_LOG, "#" & vbCr, 500).Split(","c)

            Dim selected() As Boolean = {SEL_tCurrent, SEL_aVelocity, SEL_cPosition, SEL_aPosition, SEL_cVelocity, SEL_dVoltage, SEL_pRMSvolt, SEL_reserved}
            Dim values As New Dictionary(Of String, Double)
            Dim row As New List(Of Double) From {Double.Parse(fields(0), CultureInfo.InvariantCulture) / 1000}
            Dim f As Integer = 1
            For i As Integer = 0 To 7
                If selected(i) Then
                    Dim v As Double
                    Select Case i
                        Case 0, 5, 6        ' mA and mV
                            v = Double.Parse(fields(f), CultureInfo.InvariantCulture) / 1000
                        Case 1, 4           ' position units per second
                            v = ConvertStepRatePerSecondToSpeed(fields(f), 64)
                        Case 2, 3           ' position units
                            v = Convert64thStepsToDistance(fields(f))
                        Case Else
                            v = Double.Parse(fields(f), CultureInfo.InvariantCulture)
                    End Select
                    values(LogChannels(i)) = v
                    row.Add(v)
                    f += 1
                End If
            Next
            If SEL_cPosition And SEL_aPosition Then values("Position Error") = values("Commanded Position") - values("Actual Position")
            If SEL_cVelocity And SEL_aVelocity Then values("Velocity Error") = values("Commanded Velocity") - values("Actual Velocity")
            LogData.Add(row.ToArray())

            For Each ch As String In New String() {Ch1, Ch2}
                If values.ContainsKey(ch) Then Chart1.Series.FindByName(ch).Points.AddXY(row(0), values(ch))
            Next
        Catch ex As Exception
            EndRun()
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("Unable to read the data log from the drive.", "Error in Scope", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Iteration -= 1
        If Iteration <= 0 Then EndRun()
    End Sub

    ''' <summary>
    ''' Stops the sampling, gives the Execute button back and has StopTimer end the logging run.
    ''' </summary>
    Private Sub EndRun()
        IntervalTimer.Stop()
        btnExecute.Text = "Scope It !"
        btnExecute.Enabled = True
        StopTimer.Start()
    End Sub

    ''' <summary>
    ''' The end of the logging run: the drive stops logging (no channel selected).
    ''' </summary>
    Private Sub StopTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles StopTimer.Tick
        StopTimer.Stop()
        Try
            Dim cmdStop As New cCommand
            cmdStop.CreateEnableDataLoggingCommandFromForm("00000000")
            gCommManager.SendCommand(cmdStop.GetCommand())
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
        End Try
    End Sub

    Private Sub bt_EStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_EStop.Click
        gCommManager.SendAbort()
        EndRun()
    End Sub

    Private Sub bt_AdjustGains_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_AdjustGains.Click
        Try
            Dim gForm As New FormAdvancedGainSettings
            gForm.ShowDialog()
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when opening the gain adjustment form", "Window Display Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the samples of the last run as comma-separated text: a header line, then one line per
    ''' sample with the time in seconds and the logged channels in the units the chart shows.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            Dim selected() As Boolean = {SEL_tCurrent, SEL_aVelocity, SEL_cPosition, SEL_aPosition, SEL_cVelocity, SEL_dVoltage, SEL_pRMSvolt, SEL_reserved}
            Dim units() As String = {"Amps", lblSpeedUnits.Text.Trim, lblDistanceUnits.Text, lblDistanceUnits.Text, lblSpeedUnits.Text.Trim, "Volts", "Volts", ""}
            Dim header As String = "Time [ seconds ]"
            For i As Integer = 0 To 7
                If selected(i) Then header &= "," & LogChannels(i) & If(units(i) = "", "", " [ " & units(i) & " ]")
            Next

            SaveFileDialog1.Title = "Save Data Log"
            SaveFileDialog1.Filter = "CSV (*.csv)|*.csv"
            SaveFileDialog1.FilterIndex = 1
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                Using sw As New StreamWriter(SaveFileDialog1.FileName)
                    sw.WriteLine(header)
                    For Each row As Double() In LogData
                        sw.WriteLine(String.Join(",", row.Select(Function(v) v.ToString(CultureInfo.InvariantCulture))))
                    Next
                End Using
                MessageBox.Show("The data log has been saved.", "Save Data Log", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("Unable to save the data log.", "Error Saving Data Log", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try
            Me.PrintForm1.DocumentName = "IDEA GUI Scope"
            Me.PrintForm1.Print()
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("Unable to print the form.", "Print Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
