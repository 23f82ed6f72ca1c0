Imports System.Threading
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class FormOscilliscope
    Inherits Form

    ''' <summary>
    ''' Sets up the chart for the one or two signals chosen, enables logging on all eight channels,
    ''' sends the test move to the drive and starts the 250 ms sampling timer. ComboBox2 drives the
    ''' blue primary axis and ComboBox3 drives the red secondary axis.
    ''' </summary>
    Private Sub btnExecute_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExecute.Click

        ' One command object builds all three commands. GetCommand is read right after each Create
        ' call, before the next Create call replaces the command.
        Dim cmdExec As New cCommand
        ' Holds each command string from GetCommand until it goes to gCommManager.ExecuteCommand.
        ' The same variable carries the position command, the logging enable and the index move,
        ' in that order.
        Dim strExecCmd As String
        ' Receives a copy of LogSelection before either Select Case runs, so each case can splice
        ' its single "1" into an unchanged eight-character string.
        Dim Select_mask As String

        ' Start acquiring data
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' initialize datapoints
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        TimerIntervals = 0
        ' dataCnt is increased once for each logged channel further down, so it has to start at
        ' zero on every run. This method only ever sets the SEL_ flags to True.
        dataCnt = 0
        ' Ch1 and Ch2 name the channels that IntervalTimer_Tick plots, one per Y axis. On each
        ' tick it looks up each name in its dictionary of sample values and adds a point to the
        ' series found by that name. The combo cases below set them only when a signal is chosen.
        Ch1 = ""
        ' Cleared for the same reason as Ch1. The ComboBox3 block sets it again only when a second
        ' signal is chosen, and the combined chart titles there read Ch1, which is set first.
        Ch2 = ""

        ' The counters and channel names are reset before validation. A rejected click therefore
        ' still leaves them cleared, but it does not touch the chart.
        If validateForm() = False Then
            ' A rejected form returns before any command reaches the drive. The button keeps its
            ' text and stays enabled, and LogData still holds the previous run's samples for
            ' cmdSave_Click.
            Exit Sub
        End If

        ' The series are cleared only after validation passes, so a rejected click leaves the
        ' previous trace on screen. Every run rebuilds its series from scratch below.
        Chart1.Series.Clear()
        ' cmdSave_Click writes every row of LogData, and IntervalTimer_Tick appends one row per
        ' successful tick. Clearing it here means a saved file holds only the samples of the run
        ' that starts now.
        LogData.Clear()

        ' EndRun restores the text "Scope It !" and re-enables the button when the tick budget
        ' runs out, when a data log read fails, or when bt_EStop_Click is pressed.
        btnExecute.Text = "Collecting Data"
        ' The button is disabled before any command goes out, so it cannot start another run while
        ' samples are being collected.
        btnExecute.Enabled = False

        ' This is the first command sent in the run, ahead of the logging enable and the index
        ' move.
        cmdExec.CreateSetPositionCommandFromForm("0", "", "")  'ENSURE LEGACY CONTROLS ARE SET
        ' GetCommand returns the string built by the Create call just above. It must be read now,
        ' because cmdExec is reused and the next Create call replaces its command.
        strExecCmd = cmdExec.GetCommand()
        ' ExecuteCommand sends all three commands of this run. The data log reads in
        ' IntervalTimer_Tick use SendCommand and ReadResponse instead.
        gCommManager.ExecuteCommand(strExecCmd)

        ' IntervalTimer_Tick plots each point at the drive's first log field divided by 1000, so a
        ' sample stamped 750 plots at 0.75 seconds. Starting the axis from zero keeps the origin
        ' at 0 s rather than at the first sample's time.
        Chart1.ChartAreas("ChartArea1").AxisX.IsStartedFromZero = True

        ' Snapshot of the mask before either selection is applied. Each case below rebuilds
        ' LogSelection from this copy, so a ComboBox3 case replaces the ComboBox2 result instead
        ' of adding to it.
        Select_mask = LogSelection

        ' SelectedItem is compared to these literals, so each combo item's text must match a case
        ' exactly. No selection, or any other text, falls through to Case Else.
        Select Case ComboBox2.SelectedItem

            ' Each case label is also used as the series name and as the key of
            ' IntervalTimer_Tick's value dictionary, which is filled from LogChannels. "Torque
            ' Current" must therefore be spelled identically in all three places, or its points
            ' are never added.
            Case "Torque Current"

                ' Sets character 7 to "1" and keeps the first seven characters of the snapshot;
                ' "00000000" becomes "00000001". Select_mask must be at least 8 characters long,
                ' or Substring throws.
                LogSelection = Select_mask.Substring(0, 7) + "1"
                ' Every ComboBox2 case colours its axis title blue to match its blue series, and
                ' every ComboBox3 case uses red. This lets the reader tell which trace belongs to
                ' which Y axis.
                Chart1.ChartAreas("ChartArea1").AxisY.Title = "Torque Current [ Amps ]"
                Chart1.ChartAreas("ChartArea1").AxisY.TitleForeColor = System.Drawing.Color.Blue
                ' IntervalTimer_Tick divides the torque current field by 1000 before storing it
                ' under this name. A logged 1500 therefore plots as 1.5, in the Amps named in the
                ' axis title.
                Ch1 = "Torque Current"
                ' This single-signal title stands only when ComboBox3 adds nothing. A ComboBox3
                ' case below overwrites it with a combined title that names both signals.
                Chart1.Titles("Title1").Text = "Motor Torque Current"
                ' The series name is the key that FindByName uses in the following lines, so the
                ' two strings must stay identical.
                Chart1.Series.Add("Torque Current")
                ' Each property is set through FindByName with the same literal used in the Add
                ' call. FindByName returns Nothing for a name it does not hold, so renaming the
                ' series in only some places makes these property assignments throw.
                Chart1.Series.FindByName("Torque Current").ChartType = Charting.SeriesChartType.Line
                Chart1.Series.FindByName("Torque Current").Color = System.Drawing.Color.Blue
                ' BorderWidth sets the thickness of a Line series in pixels. Both blocks use 2 for
                ' every signal, so the primary and secondary traces differ only in colour.
                Chart1.Series.FindByName("Torque Current").BorderWidth = 2
                ' Primary binds this series to AxisY, whose title and colour were set above. The
                ' ComboBox3 cases bind their series to Secondary, which is AxisY2.
                Chart1.Series.FindByName("Torque Current").YAxisType = Charting.AxisType.Primary

            Case "Actual Velocity"

                ' Writes "1" at character 6 and keeps the other seven characters of the snapshot,
                ' so "00000000" becomes "00000010". The cases below apply the same splice to their
                ' own positions.
                LogSelection = Select_mask.Substring(0, 6) + "1" + Select_mask.Substring(7, 1)

                ' RPM and RPS have fixed labels. Any other unit flag uses gUnitsText per second.
                If gUnitsFlag = UNITS.RPM Then
                    Chart1.ChartAreas("ChartArea1").AxisY.Title = "Velocity [ RPM ]"
                ElseIf gUnitsFlag = UNITS.RPS Then
                    Chart1.ChartAreas("ChartArea1").AxisY.Title = "Velocity [ rps ]"
                Else
                    ' For example, a gUnitsText of "in" gives the title "Velocity [ in/sec ]".
                    Chart1.ChartAreas("ChartArea1").AxisY.Title = "Velocity [ " + gUnitsText + "/sec ]"
                End If

                Chart1.ChartAreas("ChartArea1").AxisY.TitleForeColor = System.Drawing.Color.Blue
                ' With all eight channels logged, actual velocity is fields(2) of each sample,
                ' after the time and the torque current. IntervalTimer_Tick plots it on this axis
                ' only because Ch1 holds this exact name.
                Ch1 = "Actual Velocity"
                Chart1.Titles("Title1").Text = "Motor Actual Velocity"
                Chart1.Series.Add("Actual Velocity")
                Chart1.Series.FindByName("Actual Velocity").ChartType = Charting.SeriesChartType.Line
                Chart1.Series.FindByName("Actual Velocity").Color = System.Drawing.Color.Blue
                Chart1.Series.FindByName("Actual Velocity").BorderWidth = 2
                Chart1.Series.FindByName("Actual Velocity").YAxisType = Charting.AxisType.Primary

            Case "Commanded Position"

                ' Character 5 is set, so "00000000" becomes "00000100".
                LogSelection = Select_mask.Substring(0, 5) + "1" + Select_mask.Substring(6, 2)

                ' Both revolution-based unit flags label position in revs. Only the user-defined
                ' unit uses gUnitsText, with no "/sec".
                If gUnitsFlag = UNITS.RPM Then
                    ' Position values reach the chart through Convert64thStepsToDistance in
                    ' IntervalTimer_Tick. Both the RPM and the RPS flag label that distance in
                    ' revs.
                    Chart1.ChartAreas("ChartArea1").AxisY.Title = "Position [ revs ]"
                ElseIf gUnitsFlag = UNITS.RPS Then
                    Chart1.ChartAreas("ChartArea1").AxisY.Title = "Position [ revs ]"
                Else
                    Chart1.ChartAreas("ChartArea1").AxisY.Title = "Position [ " + gUnitsText + " ]"
                End If


                Chart1.ChartAreas("ChartArea1").AxisY.TitleForeColor = System.Drawing.Color.Blue
                ' With all channels logged, commanded position is fields(3) of each sample, after
                ' the time, the torque current and the actual velocity.
                Ch1 = "Commanded Position"
                Chart1.Titles("Title1").Text = "Motor Commanded Position"
                Chart1.Series.Add("Commanded Position")
                Chart1.Series.FindByName("Commanded Position").ChartType = Charting.SeriesChartType.Line
                Chart1.Series.FindByName("Commanded Position").Color = System.Drawing.Color.Blue
                Chart1.Series.FindByName("Commanded Position").BorderWidth = 2
                Chart1.Series.FindByName("Commanded Position").YAxisType = Charting.AxisType.Primary

            Case "Actual Position"

                ' Character 4 is set, so "00000000" becomes "00001000".
                LogSelection = Select_mask.Substring(0, 4) + "1" + Select_mask.Substring(5, 3)

                If gUnitsFlag = UNITS.RPM Then
                    Chart1.ChartAreas("ChartArea1").AxisY.Title = "Position [ revs ]"
                ElseIf gUnitsFlag = UNITS.RPS Then
                    Chart1.ChartAreas("ChartArea1").AxisY.Title = "Position [ revs ]"
                Else
                    Chart1.ChartAreas("ChartArea1").AxisY.Title = "Position [ " + gUnitsText + " ]"
                End If

                Chart1.ChartAreas("ChartArea1").AxisY.TitleForeColor = System.Drawing.Color.Blue
                ' Actual position is fields(4) when all channels are logged. When Position Error
                ' is chosen, IntervalTimer_Tick subtracts this value from the commanded position.
                Ch1 = "Actual Position"
                Chart1.Titles("Title1").Text = "Motor Actual Position"
                Chart1.Series.Add("Actual Position")
                Chart1.Series.FindByName("Actual Position").ChartType = Charting.SeriesChartType.Line
                Chart1.Series.FindByName("Actual Position").Color = System.Drawing.Color.Blue
                Chart1.Series.FindByName("Actual Position").BorderWidth = 2
                Chart1.Series.FindByName("Actual Position").YAxisType = Charting.AxisType.Primary

            Case "Commanded Velocity"

                ' Character 3 is set, so "00000000" becomes "00010000".
                LogSelection = Select_mask.Substring(0, 3) + "1" + Select_mask.Substring(4, 4)

                If gUnitsFlag = UNITS.RPM Then
                    Chart1.ChartAreas("ChartArea1").AxisY.Title = "Velocity [ RPM ]"
                ElseIf gUnitsFlag = UNITS.RPS Then
                    Chart1.ChartAreas("ChartArea1").AxisY.Title = "Velocity [ rps ]"
                Else
                    Chart1.ChartAreas("ChartArea1").AxisY.Title = "Velocity [ " + gUnitsText + "/sec ]"
                End If

                Chart1.ChartAreas("ChartArea1").AxisY.TitleForeColor = System.Drawing.Color.Blue
                ' Commanded velocity is fields(5) when all channels are logged. It goes through
                ' the same speed conversion with 64 as actual velocity, so both come out in the
                ' same units.
                Ch1 = "Commanded Velocity"
                Chart1.Titles("Title1").Text = "Motor Velocity"
                Chart1.Series.Add("Commanded Velocity")
                Chart1.Series.FindByName("Commanded Velocity").ChartType = Charting.SeriesChartType.Line
                Chart1.Series.FindByName("Commanded Velocity").Color = System.Drawing.Color.Blue
                Chart1.Series.FindByName("Commanded Velocity").BorderWidth = 2
                Chart1.Series.FindByName("Commanded Velocity").YAxisType = Charting.AxisType.Primary

            Case "Drive Voltage"

                ' Character 2 is set, so "00000000" becomes "00100000".
                LogSelection = Select_mask.Substring(0, 2) + "1" + Select_mask.Substring(3, 5)

                ' IntervalTimer_Tick divides drive voltage by 1000, so a logged 24000 plots as 24
                ' on this Volts axis.
                Chart1.ChartAreas("ChartArea1").AxisY.Title = "Drive Voltage [ Volts ]"
                Chart1.ChartAreas("ChartArea1").AxisY.TitleForeColor = System.Drawing.Color.Blue
                Ch1 = "Drive Voltage"
                Chart1.Titles("Title1").Text = "Drive Voltage"
                Chart1.Series.Add("Drive Voltage")
                Chart1.Series.FindByName("Drive Voltage").ChartType = Charting.SeriesChartType.Line
                Chart1.Series.FindByName("Drive Voltage").Color = System.Drawing.Color.Blue
                Chart1.Series.FindByName("Drive Voltage").BorderWidth = 2
                Chart1.Series.FindByName("Drive Voltage").YAxisType = Charting.AxisType.Primary

            Case "Phase rms Voltage"

                ' Character 1 is set, so "00000000" becomes "01000000".
                LogSelection = Select_mask.Substring(0, 1) + "1" + Select_mask.Substring(2, 6)

                Chart1.ChartAreas("ChartArea1").AxisY.Title = "Phase rms Voltage [ Volts ]"
                Chart1.ChartAreas("ChartArea1").AxisY.TitleForeColor = System.Drawing.Color.Blue
                ' Phase rms voltage is scaled like drive voltage and torque current, by dividing
                ' by 1000 in IntervalTimer_Tick.
                Ch1 = "Phase rms Voltage"
                Chart1.Titles("Title1").Text = "Motor Phase rms Voltage"
                Chart1.Series.Add("Phase rms Voltage")
                Chart1.Series.FindByName("Phase rms Voltage").ChartType = Charting.SeriesChartType.Line
                Chart1.Series.FindByName("Phase rms Voltage").Color = System.Drawing.Color.Blue
                Chart1.Series.FindByName("Phase rms Voltage").BorderWidth = 2
                Chart1.Series.FindByName("Phase rms Voltage").YAxisType = Charting.AxisType.Primary

            Case "Reserved"

                ' Character 0, the leftmost, is set, so "00000000" becomes "10000000".
                LogSelection = "1" + Select_mask.Substring(1, 7)

                ' IntervalTimer_Tick plots the reserved channel exactly as parsed, with no
                ' scaling, so its axis title carries no unit.
                Chart1.ChartAreas("ChartArea1").AxisY.Title = "Reserved"
                Chart1.ChartAreas("ChartArea1").AxisY.TitleForeColor = System.Drawing.Color.Blue
                Ch1 = "Reserved"
                Chart1.Titles("Title1").Text = "Reserved"
                Chart1.Series.Add("Reserved")
                Chart1.Series.FindByName("Reserved").ChartType = Charting.SeriesChartType.Line
                Chart1.Series.FindByName("Reserved").Color = System.Drawing.Color.Blue
                Chart1.Series.FindByName("Reserved").BorderWidth = 2
                Chart1.Series.FindByName("Reserved").YAxisType = Charting.AxisType.Primary

            ' The two error signals have no position in the mask, so choosing them leaves
            ' LogSelection as it was.
            Case "Velocity Error"

                ' IntervalTimer_Tick stores "Velocity Error" as commanded velocity minus actual
                ' velocity, and only on ticks where both flags are set. The all-channels mask set
                ' further down sets both flags. For example, a commanded 10 and an actual 9.5 plot
                ' as 0.5.
                If gUnitsFlag = UNITS.RPM Then
                    Chart1.ChartAreas("ChartArea1").AxisY.Title = "Velocity Error [ RPM ]"
                ElseIf gUnitsFlag = UNITS.RPS Then
                    Chart1.ChartAreas("ChartArea1").AxisY.Title = "Velocity Error [ rps ]"
                Else
                    Chart1.ChartAreas("ChartArea1").AxisY.Title = "Velocity Error [ " + gUnitsText + "/sec ]"
                End If


                Chart1.ChartAreas("ChartArea1").AxisY.TitleForeColor = System.Drawing.Color.Blue
                ' Ch1 here matches the key that IntervalTimer_Tick adds for the derived error, not
                ' a LogChannels entry.
                Ch1 = "Velocity Error"
                Chart1.Titles("Title1").Text = "Velocity Error"
                Chart1.Series.Add("Velocity Error")
                Chart1.Series.FindByName("Velocity Error").ChartType = Charting.SeriesChartType.Line
                Chart1.Series.FindByName("Velocity Error").Color = System.Drawing.Color.Blue
                Chart1.Series.FindByName("Velocity Error").BorderWidth = 2
                Chart1.Series.FindByName("Velocity Error").YAxisType = Charting.AxisType.Primary

            Case "Position Error"

                ' Position error is commanded position minus actual position, taken after both are
                ' converted to distance. A commanded 2.0 and an actual 1.75 therefore plot as
                ' 0.25.
                If gUnitsFlag = UNITS.RPM Then
                    Chart1.ChartAreas("ChartArea1").AxisY.Title = "Position Error [ Revs ]"
                ElseIf gUnitsFlag = UNITS.RPS Then
                    Chart1.ChartAreas("ChartArea1").AxisY.Title = "Position Error [ Revs ]"
                Else
                    Chart1.ChartAreas("ChartArea1").AxisY.Title = "Position Error [ " + gUnitsText + " ]"
                End If

                Chart1.ChartAreas("ChartArea1").AxisY.TitleForeColor = System.Drawing.Color.Blue
                ' The derived errors are added to the tick's value dictionary but never to a
                ' LogData row. cmdSave_Click therefore writes the two positions but no error
                ' column.
                Ch1 = "Position Error"
                Chart1.Titles("Title1").Text = "Position Error"
                Chart1.Series.Add("Position Error")
                Chart1.Series.FindByName("Position Error").ChartType = Charting.SeriesChartType.Line
                Chart1.Series.FindByName("Position Error").Color = System.Drawing.Color.Blue
                Chart1.Series.FindByName("Position Error").BorderWidth = 2
                Chart1.Series.FindByName("Position Error").YAxisType = Charting.AxisType.Primary

            ' No series is added here, so after the Clear above the primary axis has nothing to
            ' draw.
            Case Else

                ' With Ch1 cleared, IntervalTimer_Tick adds nothing to the primary axis. Each
                ' ComboBox3 title chain below then falls through to its single-signal text.
                Ch1 = ""
                Chart1.ChartAreas("ChartArea1").AxisY.Title = ""
                Chart1.Titles("Title1").Text = ""

        End Select

        ' This block runs after ComboBox2's, so Ch1 is already known when the combined titles are
        ' chosen. Each of its cases binds its series to AxisY2 in red.
        Select Case ComboBox3.SelectedItem

            Case "Torque Current"

                ' Auto shows the secondary axis only while a series is bound to it. The series
                ' added at the end of this case is set to the Secondary axis type.
                Chart1.ChartAreas("ChartArea1").AxisY2.Enabled = DataVisualization.Charting.AxisEnabled.Auto
                ' This is the same splice as the ComboBox2 torque current case, made from the same
                ' snapshot. Whichever block sets it, "00000000" becomes "00000001".
                LogSelection = Select_mask.Substring(0, 7) + "1"
                Chart1.ChartAreas("ChartArea1").AxisY2.Title = "Torque Current [ Amps ]"
                Chart1.ChartAreas("ChartArea1").AxisY2.TitleForeColor = System.Drawing.Color.Red
                Ch2 = "Torque Current"
                ' The combined title depends on Ch1, so the ComboBox2 selection must be processed
                ' before this one. When Ch1 is empty, the title names only the second signal.
                If Ch1 = "Actual Velocity" Then
                    Chart1.Titles("Title1").Text = "Motor Actual Velocity & Torque Current"
                ElseIf Ch1 = "Commanded Position" Then
                    Chart1.Titles("Title1").Text = "Motor Commanded Position & Torque Current"
                ElseIf Ch1 = "Actual Position" Then
                    Chart1.Titles("Title1").Text = "Motor Actual Position & Torque Current"
                ElseIf Ch1 = "Commanded Velocity" Then
                    Chart1.Titles("Title1").Text = "Motor Commanded Velocity & Torque Current"
                ElseIf Ch1 = "Drive Voltage" Then
                    Chart1.Titles("Title1").Text = "Drive Voltage & Torque Current"
                ElseIf Ch1 = "Phase rms Voltage" Then
                    Chart1.Titles("Title1").Text = "Motor Phase rms Voltage & Torque Current"
                ElseIf Ch1 = "Reserved" Then
                    Chart1.Titles("Title1").Text = "Reserved & Torque Current"
                ElseIf Ch1 = "Velocity Error" Then
                    Chart1.Titles("Title1").Text = "Velocity Error & Torque Current"
                ElseIf Ch1 = "Position Error" Then
                    Chart1.Titles("Title1").Text = "Position Error & Torque Current"
                Else
                    Chart1.Titles("Title1").Text = "Motor Torque Current"
                End If
                ' Series names must be unique within the chart, and Series.Add throws on a
                ' duplicate. This Add depends on ComboBox2 not having already added a series with
                ' the same name.
                Chart1.Series.Add("Torque Current")
                Chart1.Series.FindByName("Torque Current").ChartType = Charting.SeriesChartType.Line
                Chart1.Series.FindByName("Torque Current").Color = System.Drawing.Color.Red
                Chart1.Series.FindByName("Torque Current").BorderWidth = 2
                ' Secondary puts this series on AxisY2. Because the case set that axis to Auto at
                ' its top, the axis appears now that a series is bound to it.
                Chart1.Series.FindByName("Torque Current").YAxisType = Charting.AxisType.Secondary

            Case "Actual Velocity"

                Chart1.ChartAreas("ChartArea1").AxisY2.Enabled = DataVisualization.Charting.AxisEnabled.Auto
                LogSelection = Select_mask.Substring(0, 2) + "1" + Select_mask.Substring(3, 1)

                If gUnitsFlag = UNITS.RPM Then
                    ' The RPM and RPS titles follow the same rule as the primary velocity title,
                    ' written to AxisY2 instead.
                    Chart1.ChartAreas("ChartArea1").AxisY2.Title = "Velocity [ RPM ]"
                ElseIf gUnitsFlag = UNITS.RPS Then
                    Chart1.ChartAreas("ChartArea1").AxisY2.Title = "Velocity [ rps ]"
                Else
                    Chart1.ChartAreas("ChartArea1").AxisY2.Title = "Velocity [ " + gUnitsText + "/sec ]"
                End If

                Chart1.ChartAreas("ChartArea1").AxisY2.TitleForeColor = System.Drawing.Color.Red
                ' On each tick, IntervalTimer_Tick adds a point to the series named by Ch1 first
                ' and then to the one named by Ch2. Both points use the same time value from one
                ' sample row, so the two traces line up in time.
                Ch2 = "Actual Velocity"
                If Ch1 = "Torque Current" Then
                    Chart1.Titles("Title1").Text = "Motor Torque Current & Actual Velocity"
                ElseIf Ch1 = "Commanded Position" Then
                    Chart1.Titles("Title1").Text = "Motor Commanded Position & Actual Velocity"
                ElseIf Ch1 = "Actual Position" Then
                    Chart1.Titles("Title1").Text = "Motor Actual Position & Actual Velocity"
                ElseIf Ch1 = "Commanded Velocity" Then
                    Chart1.Titles("Title1").Text = "Motor Commanded Velocity & Actual Velocity"
                ElseIf Ch1 = "Drive Voltage" Then
                    Chart1.Titles("Title1").Text = "Drive Voltage & Actual Velocity"
                ElseIf Ch1 = "Phase rms Voltage" Then
                    Chart1.Titles("Title1").Text = "Motor Phase rms Voltage & Actual Velocity"
                ElseIf Ch1 = "Reserved" Then
                    Chart1.Titles("Title1").Text = "Reserved & Actual Velocity"
                ElseIf Ch1 = "Velocity Error" Then
                    Chart1.Titles("Title1").Text = "Velocity Error & Actual Velocity"
                ElseIf Ch1 = "Position Error" Then
                    Chart1.Titles("Title1").Text = "Position Error & Actual Velocity"
                Else
                    Chart1.Titles("Title1").Text = "Actual Velocity"
                End If
                Chart1.Series.Add("Actual Velocity")
                Chart1.Series.FindByName("Actual Velocity").ChartType = Charting.SeriesChartType.Line
                Chart1.Series.FindByName("Actual Velocity").Color = System.Drawing.Color.Red
                Chart1.Series.FindByName("Actual Velocity").BorderWidth = 2
                Chart1.Series.FindByName("Actual Velocity").YAxisType = Charting.AxisType.Secondary

            Case "Commanded Position"

                Chart1.ChartAreas("ChartArea1").AxisY2.Enabled = DataVisualization.Charting.AxisEnabled.Auto
                LogSelection = "1" + Select_mask.Substring(1, 3)

                If gUnitsFlag = UNITS.RPM Then
                    Chart1.ChartAreas("ChartArea1").AxisY2.Title = "Position [ Revs ]"
                ElseIf gUnitsFlag = UNITS.RPS Then
                    Chart1.ChartAreas("ChartArea1").AxisY2.Title = "Position [ Revs ]"
                Else
                    Chart1.ChartAreas("ChartArea1").AxisY2.Title = "Position [ " + gUnitsText + " ]"
                End If

                Chart1.ChartAreas("ChartArea1").AxisY2.TitleForeColor = System.Drawing.Color.Red
                Ch2 = "Commanded Position"
                If Ch1 = "Torque Current" Then
                    Chart1.Titles("Title1").Text = "Motor Torque Current & Commanded Position"
                ElseIf Ch1 = "Actual Velocity" Then
                    Chart1.Titles("Title1").Text = "Motor Actual Velocity & Commanded Position"
                ElseIf Ch1 = "Actual Position" Then
                    Chart1.Titles("Title1").Text = "Motor Actual Position & Commanded Position"
                ElseIf Ch1 = "Commanded Velocity" Then
                    Chart1.Titles("Title1").Text = "Motor Commanded Velocity & Commanded Position"
                ElseIf Ch1 = "Drive Voltage" Then
                    Chart1.Titles("Title1").Text = "Drive Voltage & Commanded Position"
                ElseIf Ch1 = "Phase rms Voltage" Then
                    Chart1.Titles("Title1").Text = "Motor Phase rms Voltage & Commanded Position"
                ElseIf Ch1 = "Reserved" Then
                    Chart1.Titles("Title1").Text = "Reserved & Commanded Position"
                ElseIf Ch1 = "Velocity Error" Then
                    Chart1.Titles("Title1").Text = "Velocity Error & Commanded Position"
                ElseIf Ch1 = "Position Error" Then
                    Chart1.Titles("Title1").Text = "Position Error & Commanded Position"
                Else
                    Chart1.Titles("Title1").Text = "Commanded Position"
                End If
                Chart1.Series.Add("Commanded Position")
                Chart1.Series.FindByName("Commanded Position").ChartType = Charting.SeriesChartType.Line
                Chart1.Series.FindByName("Commanded Position").Color = System.Drawing.Color.Red
                Chart1.Series.FindByName("Commanded Position").BorderWidth = 2
                Chart1.Series.FindByName("Commanded Position").YAxisType = Charting.AxisType.Secondary

            Case "Actual Position"

                Chart1.ChartAreas("ChartArea1").AxisY2.Enabled = DataVisualization.Charting.AxisEnabled.Auto
                LogSelection = Select_mask.Substring(0, 1) + "1" + Select_mask.Substring(2, 2)

                If gUnitsFlag = UNITS.RPM Then
                    Chart1.ChartAreas("ChartArea1").AxisY2.Title = "Position [ Revs ]"
                ElseIf gUnitsFlag = UNITS.RPS Then
                    Chart1.ChartAreas("ChartArea1").AxisY2.Title = "Position [ Revs ]"
                Else
                    Chart1.ChartAreas("ChartArea1").AxisY2.Title = "Position [ " + gUnitsText + " ]"
                End If

                Chart1.ChartAreas("ChartArea1").AxisY2.TitleForeColor = System.Drawing.Color.Red
                Ch2 = "Actual Position"
                If Ch1 = "Torque Current" Then
                    Chart1.Titles("Title1").Text = "Motor Torque Current & Actual Position"
                ElseIf Ch1 = "Actual Velocity" Then
                    Chart1.Titles("Title1").Text = "Motor Actual Velocity & Actual Position"
                ElseIf Ch1 = "Commanded Position" Then
                    Chart1.Titles("Title1").Text = "Motor Commanded Position & Actual Position"
                ElseIf Ch1 = "Commanded Velocity" Then
                    Chart1.Titles("Title1").Text = "Motor Commanded Velocity & Actual Position"
                ElseIf Ch1 = "Drive Voltage" Then
                    Chart1.Titles("Title1").Text = "Drive Voltage & Actual Position"
                ElseIf Ch1 = "Phase rms Voltage" Then
                    Chart1.Titles("Title1").Text = "Motor Phase rms Voltage & Actual Position"
                ElseIf Ch1 = "Reserved" Then
                    Chart1.Titles("Title1").Text = "Reserved & Actual Position"
                ElseIf Ch1 = "Velocity Error" Then
                    Chart1.Titles("Title1").Text = "Velocity Error & Actual Position"
                ElseIf Ch1 = "Position Error" Then
                    Chart1.Titles("Title1").Text = "Position Error & Actual Position"
                Else
                    Chart1.Titles("Title1").Text = "Actual Position"
                End If
                Chart1.Series.Add("Actual Position")
                Chart1.Series.FindByName("Actual Position").ChartType = Charting.SeriesChartType.Line
                Chart1.Series.FindByName("Actual Position").Color = System.Drawing.Color.Red
                Chart1.Series.FindByName("Actual Position").BorderWidth = 2
                Chart1.Series.FindByName("Actual Position").YAxisType = Charting.AxisType.Secondary

            Case "Commanded Velocity"

                Chart1.ChartAreas("ChartArea1").AxisY2.Enabled = DataVisualization.Charting.AxisEnabled.Auto
                If gUnitsFlag = UNITS.RPM Then
                    Chart1.ChartAreas("ChartArea1").AxisY2.Title = "Velocity [ RPM ]"
                ElseIf gUnitsFlag = UNITS.RPS Then
                    Chart1.ChartAreas("ChartArea1").AxisY2.Title = "Velocity [ rps ]"
                Else
                    Chart1.ChartAreas("ChartArea1").AxisY2.Title = "Velocity [ " + gUnitsText + "/sec ]"
                End If

                Chart1.ChartAreas("ChartArea1").AxisY2.TitleForeColor = System.Drawing.Color.Red
                Ch2 = "Commanded Velocity"
                If Ch1 = "Torque Current" Then
                    Chart1.Titles("Title1").Text = "Motor Torque Current & Commanded Velocity"
                ElseIf Ch1 = "Actual Velocity" Then
                    Chart1.Titles("Title1").Text = "Motor Actual Velocity & Commanded Velocity"
                ElseIf Ch1 = "Commanded Position" Then
                    Chart1.Titles("Title1").Text = "Motor Commanded Position & Commanded Velocity"
                ElseIf Ch1 = "Actual Position" Then
                    Chart1.Titles("Title1").Text = "Motor Actual Position & Commanded Velocity"
                ElseIf Ch1 = "Drive Voltage" Then
                    Chart1.Titles("Title1").Text = "Drive Voltage & Commanded Velocity"
                ElseIf Ch1 = "Phase rms Voltage" Then
                    Chart1.Titles("Title1").Text = "Motor Phase rms Voltage & Commanded Velocity"
                ElseIf Ch1 = "Reserved" Then
                    Chart1.Titles("Title1").Text = "Reserved & Commanded Velocity"
                ElseIf Ch1 = "Velocity Error" Then
                    Chart1.Titles("Title1").Text = "Velocity Error & Commanded Velocity"
                ElseIf Ch1 = "Position Error" Then
                    Chart1.Titles("Title1").Text = "Position Error & Commanded Velocity"
                Else
                    Chart1.Titles("Title1").Text = "Commanded Velocity"
                End If
                Chart1.Series.Add("Commanded Velocity")
                Chart1.Series.FindByName("Commanded Velocity").ChartType = Charting.SeriesChartType.Line
                Chart1.Series.FindByName("Commanded Velocity").Color = System.Drawing.Color.Red
                Chart1.Series.FindByName("Commanded Velocity").BorderWidth = 2
                Chart1.Series.FindByName("Commanded Velocity").YAxisType = Charting.AxisType.Secondary

            Case "Drive Voltage"

                Chart1.ChartAreas("ChartArea1").AxisY2.Enabled = DataVisualization.Charting.AxisEnabled.Auto
                ' When ComboBox2 shows Phase rms Voltage, both axes read Volts. Each axis still
                ' scales to its own series, so equal heights on the two sides need not mean equal
                ' values.
                Chart1.ChartAreas("ChartArea1").AxisY2.Title = "Drive Voltage [ Volts ]"
                Chart1.ChartAreas("ChartArea1").AxisY2.TitleForeColor = System.Drawing.Color.Red
                Ch2 = "Drive Voltage"
                If Ch1 = "Torque Current" Then
                    Chart1.Titles("Title1").Text = "Motor Torque Current & Drive Voltage"
                ElseIf Ch1 = "Actual Velocity" Then
                    Chart1.Titles("Title1").Text = "Motor Actual Velocity & Drive Voltage"
                ElseIf Ch1 = "Commanded Position" Then
                    Chart1.Titles("Title1").Text = "Motor Commanded Position & Drive Voltage"
                ElseIf Ch1 = "Actual Position" Then
                    Chart1.Titles("Title1").Text = "Motor Actual Position & Drive Voltage"
                ElseIf Ch1 = "Commanded Velocity" Then
                    Chart1.Titles("Title1").Text = "Motor Commanded Velocity & Drive Voltage"
                ElseIf Ch1 = "Phase rms Voltage" Then
                    Chart1.Titles("Title1").Text = "Motor Phase rms Voltage & Drive Voltage"
                ElseIf Ch1 = "Reserved" Then
                    Chart1.Titles("Title1").Text = "Reserved & Drive Voltage"
                ElseIf Ch1 = "Velocity Error" Then
                    Chart1.Titles("Title1").Text = "Velocity Error & Drive Voltage"
                ElseIf Ch1 = "Position Error" Then
                    Chart1.Titles("Title1").Text = "Position Error & Drive Voltage"
                Else
                    Chart1.Titles("Title1").Text = "Drive Voltage"
                End If
                Chart1.Series.Add("Drive Voltage")
                Chart1.Series.FindByName("Drive Voltage").ChartType = Charting.SeriesChartType.Line
                Chart1.Series.FindByName("Drive Voltage").Color = System.Drawing.Color.Red
                Chart1.Series.FindByName("Drive Voltage").BorderWidth = 2
                Chart1.Series.FindByName("Drive Voltage").YAxisType = Charting.AxisType.Secondary

            Case "Phase rms Voltage"

                Chart1.ChartAreas("ChartArea1").AxisY2.Enabled = DataVisualization.Charting.AxisEnabled.Auto
                Chart1.ChartAreas("ChartArea1").AxisY2.Title = "Phase rms Voltage [ Volts ]"
                Chart1.ChartAreas("ChartArea1").AxisY2.TitleForeColor = System.Drawing.Color.Red
                Ch2 = "Phase rms Voltage"
                If Ch1 = "Torque Current" Then
                    Chart1.Titles("Title1").Text = "Motor Torque Current & Phase rms Voltage"
                ElseIf Ch1 = "Actual Velocity" Then
                    Chart1.Titles("Title1").Text = "Motor Actual Velocity & Phase rms Voltage"
                ElseIf Ch1 = "Commanded Position" Then
                    Chart1.Titles("Title1").Text = "Motor Commanded Position & Phase rms Voltage"
                ElseIf Ch1 = "Actual Position" Then
                    Chart1.Titles("Title1").Text = "Motor Actual Position & Phase rms Voltage"
                ElseIf Ch1 = "Commanded Velocity" Then
                    Chart1.Titles("Title1").Text = "Motor Commanded Velocity & Phase rms Voltage"
                ElseIf Ch1 = "Drive Voltage" Then
                    Chart1.Titles("Title1").Text = "Drive Voltage & Motor Phase rms Voltage"
                ElseIf Ch1 = "Reserved" Then
                    Chart1.Titles("Title1").Text = "Reserved & Motor Phase rms Voltage"
                ElseIf Ch1 = "Velocity Error" Then
                    Chart1.Titles("Title1").Text = "Velocity Error & Phase rms Voltage"
                ElseIf Ch1 = "Position Error" Then
                    Chart1.Titles("Title1").Text = "Position Error & Phase rms Voltage"
                Else
                    Chart1.Titles("Title1").Text = "Motor Phase rms Voltage"
                End If
                Chart1.Series.Add("Phase rms Voltage")
                Chart1.Series.FindByName("Phase rms Voltage").ChartType = Charting.SeriesChartType.Line
                Chart1.Series.FindByName("Phase rms Voltage").Color = System.Drawing.Color.Red
                Chart1.Series.FindByName("Phase rms Voltage").BorderWidth = 2
                Chart1.Series.FindByName("Phase rms Voltage").YAxisType = Charting.AxisType.Secondary

            Case "Reserved"

                Chart1.ChartAreas("ChartArea1").AxisY2.Enabled = DataVisualization.Charting.AxisEnabled.Auto
                ' The reserved channel has no unit to show, so the secondary title is just its
                ' name, as on the primary axis.
                Chart1.ChartAreas("ChartArea1").AxisY2.Title = "Reserved"
                Chart1.ChartAreas("ChartArea1").AxisY2.TitleForeColor = System.Drawing.Color.Red
                Ch2 = "Reserved"
                If Ch1 = "Torque Current" Then
                    Chart1.Titles("Title1").Text = "Motor Torque Current & Reserved"
                ElseIf Ch1 = "Actual Velocity" Then
                    Chart1.Titles("Title1").Text = "Motor Actual Velocity & Reserved"
                ElseIf Ch1 = "Commanded Position" Then
                    Chart1.Titles("Title1").Text = "Motor Commanded Position & Reserved"
                ElseIf Ch1 = "Actual Position" Then
                    Chart1.Titles("Title1").Text = "Motor Actual Position & Reserved"
                ElseIf Ch1 = "Commanded Velocity" Then
                    Chart1.Titles("Title1").Text = "Motor Commanded Velocity & Reserved"
                ElseIf Ch1 = "Drive Voltage" Then
                    Chart1.Titles("Title1").Text = "Drive Voltage & Reserved"
                ElseIf Ch1 = "Phase rms Voltage" Then
                    Chart1.Titles("Title1").Text = "Motor Phase rms Voltage & Reserved"
                ElseIf Ch1 = "Velocity Error" Then
                    Chart1.Titles("Title1").Text = "Velocity Error & Reserved"
                ElseIf Ch1 = "Position Error" Then
                    Chart1.Titles("Title1").Text = "Position Error & Reserved"
                Else
                    Chart1.Titles("Title1").Text = "Reserved"
                End If
                Chart1.Series.Add("Reserved")
                Chart1.Series.FindByName("Reserved").ChartType = Charting.SeriesChartType.Line
                Chart1.Series.FindByName("Reserved").Color = System.Drawing.Color.Red
                Chart1.Series.FindByName("Reserved").BorderWidth = 2
                Chart1.Series.FindByName("Reserved").YAxisType = Charting.AxisType.Secondary

            Case "Velocity Error"

                If gUnitsFlag = UNITS.RPM Then
                    Chart1.ChartAreas("ChartArea1").AxisY2.Title = "Velocity Error [ RPM ]"
                ElseIf gUnitsFlag = UNITS.RPS Then
                    Chart1.ChartAreas("ChartArea1").AxisY2.Title = "Velocity Error [ rps ]"
                Else
                    ' With a user-defined unit, the title reads, for example, "Velocity Error [
                    ' in/sec ]", the same unit as the two velocities the error is computed from.
                    Chart1.ChartAreas("ChartArea1").AxisY2.Title = "Velocity Error [ " + gUnitsText + "/sec ]"
                End If

                Chart1.ChartAreas("ChartArea1").AxisY2.Enabled = DataVisualization.Charting.AxisEnabled.Auto
                Chart1.ChartAreas("ChartArea1").AxisY2.TitleForeColor = System.Drawing.Color.Red
                ' A point is added under this derived name only on ticks where IntervalTimer_Tick
                ' could form the difference. The fixed mask set below makes that every successful
                ' tick.
                Ch2 = "Velocity Error"
                If Ch1 = "Torque Current" Then
                    Chart1.Titles("Title1").Text = "Motor Torque Current & Velocity Error"
                ElseIf Ch1 = "Actual Velocity" Then
                    Chart1.Titles("Title1").Text = "Motor Actual Velocity & Velocity Error"
                ElseIf Ch1 = "Commanded Position" Then
                    Chart1.Titles("Title1").Text = "Motor Commanded Position & Velocity Error"
                ElseIf Ch1 = "Actual Position" Then
                    Chart1.Titles("Title1").Text = "Motor Actual Position & Velocity Error"
                ElseIf Ch1 = "Commanded Velocity" Then
                    Chart1.Titles("Title1").Text = "Motor Commanded Velocity & Velocity Error"
                ElseIf Ch1 = "Drive Voltage" Then
                    Chart1.Titles("Title1").Text = "Drive Voltage & Velocity Error"
                ElseIf Ch1 = "Phase rms Voltage" Then
                    Chart1.Titles("Title1").Text = "Motor Phase rms Voltage & Velocity Error"
                ElseIf Ch1 = "Reserved" Then
                    Chart1.Titles("Title1").Text = "Reserved & Velocity Error"
                ElseIf Ch1 = "Position Error" Then
                    Chart1.Titles("Title1").Text = "Position Error & Velocity Error"
                Else
                    Chart1.Titles("Title1").Text = "Velocity Error"
                End If
                Chart1.Series.Add("Velocity Error")
                Chart1.Series.FindByName("Velocity Error").ChartType = Charting.SeriesChartType.Line
                Chart1.Series.FindByName("Velocity Error").Color = System.Drawing.Color.Red
                Chart1.Series.FindByName("Velocity Error").BorderWidth = 2
                Chart1.Series.FindByName("Velocity Error").YAxisType = Charting.AxisType.Secondary

            Case "Position Error"

                If gUnitsFlag = UNITS.RPM Then
                    Chart1.ChartAreas("ChartArea1").AxisY2.Title = "Position Error [ Revs ]"
                ElseIf gUnitsFlag = UNITS.RPS Then
                    Chart1.ChartAreas("ChartArea1").AxisY2.Title = "Position Error [ Revs ]"
                Else
                    ' A distance title with no "/sec", because the error is the difference of two
                    ' converted positions.
                    Chart1.ChartAreas("ChartArea1").AxisY2.Title = "Position Error [ " + gUnitsText + " ]"
                End If

                Chart1.ChartAreas("ChartArea1").AxisY2.TitleForeColor = System.Drawing.Color.Red
                Chart1.ChartAreas("ChartArea1").AxisY2.Enabled = DataVisualization.Charting.AxisEnabled.Auto
                Ch2 = "Position Error"
                If Ch1 = "Torque Current" Then
                    Chart1.Titles("Title1").Text = "Motor Torque Current & Position Error"
                ElseIf Ch1 = "Actual Velocity" Then
                    Chart1.Titles("Title1").Text = "Motor Actual Velocity & Position Error"
                ElseIf Ch1 = "Commanded Position" Then
                    Chart1.Titles("Title1").Text = "Motor Commanded Position & Position Error"
                ElseIf Ch1 = "Actual Position" Then
                    Chart1.Titles("Title1").Text = "Motor Actual Position & Position Error"
                ElseIf Ch1 = "Commanded Velocity" Then
                    Chart1.Titles("Title1").Text = "Motor Commanded Velocity & Position Error"
                ElseIf Ch1 = "Drive Voltage" Then
                    Chart1.Titles("Title1").Text = "Drive Voltage & Position Error"
                ElseIf Ch1 = "Phase rms Voltage" Then
                    Chart1.Titles("Title1").Text = "Motor Phase rms Voltage & Position Error"
                ElseIf Ch1 = "Reserved" Then
                    Chart1.Titles("Title1").Text = "Reserved & Position Error"
                ElseIf Ch1 = "Velocity Error" Then
                    Chart1.Titles("Title1").Text = "Velocity Error & Position Error"
                Else
                    Chart1.Titles("Title1").Text = "Position Error"
                End If
                Chart1.Series.Add("Position Error")
                Chart1.Series.FindByName("Position Error").ChartType = Charting.SeriesChartType.Line
                Chart1.Series.FindByName("Position Error").Color = System.Drawing.Color.Red
                Chart1.Series.FindByName("Position Error").BorderWidth = 2
                Chart1.Series.FindByName("Position Error").YAxisType = Charting.AxisType.Secondary

            Case Else

                ' With no second signal chosen, the secondary axis is turned off explicitly rather
                ' than left on Auto.
                Chart1.ChartAreas("ChartArea1").AxisY2.Enabled = DataVisualization.Charting.AxisEnabled.False
                ' With Ch2 cleared, IntervalTimer_Tick adds only the Ch1 point on each tick.
                Ch2 = ""

        End Select


        'Direct logging is hardcoded to log all channels
        LogSelection = "11111111"

        ' LogSelection is always "11111111" at this point, so every SEL_ flag below is set and
        ' dataCnt ends at 8. Character 7, the rightmost, is torque current and character 0 is
        ' reserved; the ComboBox2 cases above put their "1" at these same positions.
        If LogSelection.Substring(7, 1) = "1" Then
            dataCnt += 1
            ' The SEL_ flags outlive this method. IntervalTimer_Tick and cmdSave_Click both read
            ' them in this order, torque current first, to match response fields to channels and
            ' to build the CSV header columns.
            SEL_tCurrent = True
        End If
        If LogSelection.Substring(6, 1) = "1" Then
            dataCnt += 1
            ' In IntervalTimer_Tick each set flag consumes the next comma field, so with all eight
            ' set each response must hold nine fields: the time and eight values. A shorter
            ' response makes fields(f) throw, and the tick's Catch ends the run.
            SEL_aVelocity = True
        End If
        If LogSelection.Substring(5, 1) = "1" Then
            dataCnt += 1
            ' Together with SEL_aPosition, this lets IntervalTimer_Tick compute Position Error on
            ' each tick.
            SEL_cPosition = True
        End If
        If LogSelection.Substring(4, 1) = "1" Then
            dataCnt += 1
            SEL_aPosition = True
        End If
        If LogSelection.Substring(3, 1) = "1" Then
            dataCnt += 1
            ' Together with SEL_aVelocity, this lets IntervalTimer_Tick compute Velocity Error on
            ' each tick.
            SEL_cVelocity = True
        End If
        If LogSelection.Substring(2, 1) = "1" Then
            dataCnt += 1
            SEL_dVoltage = True
        End If
        If LogSelection.Substring(1, 1) = "1" Then
            dataCnt += 1
            SEL_pRMSvolt = True
        End If
        If LogSelection.Substring(0, 1) = "1" Then
            dataCnt += 1
            SEL_reserved = True
        End If

        ' Logging is enabled before the index command is sent at the end of this method, so the
        ' drive is already logging when the move begins.
        cmdExec.CreateEnableDataLoggingCommandFromForm(LogSelection)
        ' The mask reaches the drive as the string "11111111". StopTimer_Tick later passes
        ' "00000000" to the same Create method to end the logging.
        strExecCmd = cmdExec.GetCommand()
        gCommManager.ExecuteCommand(strExecCmd)

        If CDbl(tbDistance.Text) < 0 Then
        End If
        Chart1.ChartAreas("ChartArea1").AxisX.IsStartedFromZero = True
        ' The X axis is 10% longer than the move time, so the end of the move is not drawn on the
        ' chart edge. For example, a time of 2 gives an axis maximum of 2.2. CDbl throws if
        ' lblTime does not hold a number in the current culture.
        Chart1.ChartAreas("ChartArea1").AxisX.Maximum = CDbl(lblTime.Text) * 1.1

        ' Enable the interval timer
        IntervalTimer.Interval = 250
        ' Iteration is the run's tick budget. IntervalTimer_Tick lowers it by one after each
        ' successful read and calls EndRun when it reaches 0 or less, which stops the timer and
        ' starts StopTimer.
        Iteration = 0
        ' The timer ticks every 0.25 s, so the move time in seconds divided by 0.25 gives the
        ' number of ticks to sample. For example, 1.3 s gives 5.2 ticks.
        Dim IterationD As Double = CDbl(lblTime.Text) / 0.25
        ' For a move time of 2, IterationD is exactly 8, Iteration stores 8 and the check below
        ' leaves it, so the run takes 8 reads spanning 2 s.
        Iteration = IterationD
        ' When Iteration holds whole numbers, the conversion above rounds to the nearest one, so
        ' this raises a rounded-down count by one and a partial last tick is still sampled. For
        ' example, 5.2 is stored as 5 and raised to 6, while 5.6 is stored as 6 and left alone.
        If IterationD > Iteration Then
            Iteration += 1
        End If
        ' A move time under half a tick, or exactly 0, would give zero ticks; at least one sample
        ' is always taken.
        If Iteration = 0 Then
            Iteration = 1
        End If

        ' The form's text fields are passed through as strings, and the fixed 0 and "0" arguments
        ' fill the slots this screen does not set.
        cmdExec.CreateIndexCommandFromForm(tbDistance.Text, tbSpeed.Text, 0, "0", "0", tbAccelRate.Text, tbDecelRate.Text, 0, 0, tbRunCurrent.Text, tbHoldCurrent.Text, tbDelayTime.Text, "", "", COMMAND_TYPE.EXTEND, tbAcceli.Text, tbDeceli.Text)
        ' This reads the index move, the last of the three commands built on cmdExec in this run.
        ' The distance, speed, rate and current fields pass through as the form's raw text.
        strExecCmd = cmdExec.GetCommand()

        ' The move is sent last, after logging is enabled and the chart is ready. Once
        ' IntervalTimer starts, the run ends through EndRun: when the tick budget is spent, when a
        ' read fails, or from bt_EStop_Click, which first sends an abort.
        gCommManager.ExecuteCommand(strExecCmd)
        ' The timer starts only after the move command has been handed to gCommManager, and
        ' Iteration is already set to the number of ticks for this run.
        IntervalTimer.Start()

    End Sub


End Class
