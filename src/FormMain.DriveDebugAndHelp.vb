Imports System.IO
Imports System.Drawing.Printing

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

#Region "Drive menu"

    ''' <summary>
    ''' Rebuilds the Programs menu and the program combobox from the drive's table of contents, after a
    ''' dialog has changed what the drive holds.
    ''' </summary>
    Private Sub RefreshTOC()
        Try
            RemoveTOCFromMenu()
            AddTOCToMenu()
            AddTOCToCombobox()
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("Error - Unable to read IDEA drive TOC", "Drive Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SetStartupProgramToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetStartupProgramToolStripMenuItem1.Click
        Dim startupForm As New FormSetStartupProgram
        startupForm.ShowDialog()
        ' The startup program is the bold entry of the Programs menu.
        RefreshTOC()
    End Sub

    Private Sub RemoveProgramFromDriveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveProgramFromDriveToolStripMenuItem.Click
        Dim removeForm As New FormRemoveProgram
        removeForm.ShowDialog()
        RefreshTOC()
    End Sub

    Private Sub SimuateInputsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimuateInputsToolStripMenuItem.Click
        SetInputOverride(1)
    End Sub

    Private Sub StopSimulatingInputsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopSimulatingInputsToolStripMenuItem.Click
        SetInputOverride(0)
    End Sub

    ''' <summary>
    ''' Turns the drive's input override on (1) or off (0). While it is on, the drive sees the inputs the
    ''' input indicators set instead of its real ones. Only the menu item that changes the state is shown.
    ''' </summary>
    Private Sub SetInputOverride(ByVal override As Integer)
        Dim overrideCommand As New cCommand
        Try
            overrideCommand.CreateOverrideInputsCommand(override)
            gCommManager.ExecuteCommand(overrideCommand.GetCommand())
            SimuateInputsToolStripMenuItem.Visible = (override = 0)
            StopSimulatingInputsToolStripMenuItem.Visible = (override = 1)
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to set the input simulation.", "Drive Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clicking an input indicator also turns the override on (cCommManager.ToggleInput). The two
    ''' simulation items therefore follow the state the drive reports each time the Drive menu opens.
    ''' A drive in broadcast mode sends no replies, so the items are left as they are.
    ''' </summary>
    Private Sub DriveToolStripMenuItem_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DriveToolStripMenuItem.DropDownOpening
        Dim overrideCommand As New cCommand
        If Not gDriveAttached Or gCommMode = COMM_MODE.BROADCAST Then Exit Sub
        Try
            overrideCommand.CreateGetOverrideCommand()
            gCommManager.SendCommand(overrideCommand.GetCommand())
            Dim simulating As Boolean = gCommManager.ReadResponse(RESPONSE.GET_OVERRIDE, "#" & vbCr, 500).Trim() = "1"
            SimuateInputsToolStripMenuItem.Visible = Not simulating
            StopSimulatingInputsToolStripMenuItem.Visible = simulating
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
        End Try
    End Sub

    Private Sub DriveNameMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DriveNameMenuItem.Click
        Dim nameForm As New FormSetDriveName
        nameForm.ShowDialog()
    End Sub

    Private Sub SetPasswordToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetPasswordToolStripMenuItem.Click
        Dim passwordForm As New FormSetPassword
        passwordForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Resetting the password makes the drive erase everything it holds: the password, the programs and
    ''' the startup choice, and FormErasePassword shows it restoring its defaults. Polling stops meanwhile.
    ''' </summary>
    Private Sub ResetPasswordToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetPasswordToolStripMenuItem.Click
        Dim resetCommand As New cCommand
        Dim eraseForm As New FormErasePassword
        Dim wasPolling As Boolean = runTimer.Enabled
        Try
            If MessageBox.Show("Resetting the password will erase all programs on the drive." & vbCrLf & _
                "Be sure to save all programs to your computer before proceeding." & vbCrLf & vbCrLf & _
                "Proceed?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                Exit Sub
            End If

            runTimer.Enabled = False
            resetCommand.CreateResetPassword()
            gCommManager.SendCommand(resetCommand.GetCommand())
            eraseForm.ShowDialog()
            gPassword = ""
            RefreshTOC()
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to reset the password.", "Drive Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        runTimer.Enabled = wasPolling
    End Sub

    Private Sub FirmwareVersionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirmwareVersionToolStripMenuItem.Click
        Try
            MessageBox.Show("Firmware version " & gCommManager.ReadFirmwareVersion().ToString("0.00"), "Firmware Version", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("Unable to read the firmware version from the drive.", "Drive Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Debugging"

    Private Sub btnStartDebug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartDebug.Click
        Dim debugCommand As New cCommand
        If cmbProgramToRun.Text = "" Then
            MessageBox.Show("You must select a program to debug first.")
            Exit Sub
        End If
        debugCommand.CreateStartDebug(cmbProgramToRun.Text, gPassword)
        SendDebugCommand(debugCommand, debugCommand.Description & " " & cmbProgramToRun.Text.Trim())
    End Sub

    Private Sub btnSingleStep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSingleStep.Click
        Dim debugCommand As New cCommand
        debugCommand.CreateSingleStep()
        SendDebugCommand(debugCommand, debugCommand.Description)
    End Sub

    Private Sub btnRunToLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunToLabel.Click
        Dim debugCommand As New cCommand
        debugCommand.CreateRunToLabel(tbRunLabel.Text)
        SendDebugCommand(debugCommand, debugCommand.Description & " " & tbRunLabel.Text)
    End Sub

    ''' <summary>
    ''' Sends a debugging command and adds one line to tbDebug with what the drive answers: that it
    ''' refused the command (with the error code it reports), or the position, the outputs (1 = active,
    ''' outputs 1 to 4) and whether the drive is still in debug mode, so each step shows what it did.
    ''' </summary>
    Private Sub SendDebugCommand(ByVal debugCommand As cCommand, ByVal title As String)
        Dim query As New cCommand
        Try
            Try
                gCommManager.ExecuteCommand(debugCommand.GetCommand())
            Catch ex As IDEA_Exception
                query.CreateReadError()
                gCommManager.SendCommand(query.GetCommand())
                tbDebug.AppendText(title & ": refused by the drive (error " & gCommManager.ReadResponse(RESPONSE.READ_ERROR, "#" & vbCr, 500) & ")" & vbCrLf)
                Exit Sub
            End Try

            query.CreateGetPosition()
            gCommManager.SendCommand(query.GetCommand())
            Dim pos() As String = gCommManager.ReadResponse(RESPONSE.GET_POS, "#" & vbCr, 500).Split(","c)
            query.CreateReadIOStatus()
            gCommManager.SendCommand(query.GetCommand())
            Dim outputs As Integer = CInt(gCommManager.ReadResponse(RESPONSE.READ_IO, "#" & vbCr, 500).Split(","c)(1))
            Dim outputText As String = ""
            For n As Integer = 0 To 3
                outputText &= If(ExamineBit(outputs, n), "1", "0")
            Next
            query.CreateDriveDebugging()
            gResponseArray(RESPONSE.DRIVE_DEBUGGING) = ""
            gCommManager.SendCommand(query.GetCommand())
            tbDebug.AppendText(title & ": position " & Math.Round(Convert64thStepsToDistance(pos(0)), 4).ToString & " " & gUnitsText & _
                ", outputs " & outputText & If(gCommManager.DriveDebugging(), ", debugging", ", program ended") & vbCrLf)
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to debug the program.", "Debug Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClearDebug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearDebug.Click
        tbDebug.Clear()
    End Sub

    Private Sub btnSaveDebug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveDebug.Click
        Try
            SaveFileDialog1.Filter = "Text files (*.txt)|*.txt|All files|*.*"
            SaveFileDialog1.FileName = ""
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                File.WriteAllText(SaveFileDialog1.FileName, tbDebug.Text)
            End If
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to save the file.", "File Save Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Plot, autosave and print"

    ''' <summary>
    ''' Plots the velocity profile of the selected move step (Extend, Retract, Move To or Go At Speed) in
    ''' the units its dialog shows. A Move To is plotted over the distance to its position from 0.
    ''' </summary>
    Private Sub btnPlot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlot.Click
        Try
            If gSelectedListViewIndex = -1 Then
                MessageBox.Show("You must select a program item first.")
                Exit Sub
            End If
            Dim cmd As cCommand = gProgram.GetCommandAtIndex(gSelectedListViewIndex)
            Dim stepMode As Integer = InvertStepSizeValue(cmd.StepModeIndex)
            gPlotData = New cPlotData
            gPlotData.Distance = Convert64thStepsToDistance(cmd.Distance)
            Select Case cmd.CommandType
                Case COMMAND_TYPE.EXTEND
                    gPlotData.PlotType = cPlotData.PLOT_TYPE.EXTEND
                    gPlotData.Direction = cPlotData.MOVEMENT_DIRECTION.EXTEND
                Case COMMAND_TYPE.RETRACT
                    gPlotData.PlotType = cPlotData.PLOT_TYPE.RETRACT
                    gPlotData.Direction = cPlotData.MOVEMENT_DIRECTION.RETRACT
                Case COMMAND_TYPE.MOVETO
                    gPlotData.PlotType = cPlotData.PLOT_TYPE.MOVE_TO
                    gPlotData.Distance = Convert64thStepsToDistance(cmd.Position)
                Case COMMAND_TYPE.CONTINUOUS_MOVE
                    gPlotData.PlotType = cPlotData.PLOT_TYPE.CONTINUOUS_MOVE
                    gPlotData.Direction = If(cmd.DirectionIndex = 1, cPlotData.MOVEMENT_DIRECTION.RETRACT, cPlotData.MOVEMENT_DIRECTION.EXTEND)
                Case Else
                    MessageBox.Show("Only a move can be plotted.")
                    Exit Sub
            End Select
            gPlotData.Speed = ConvertStepRatePerSecondToSpeed(cmd.Speed, stepMode)
            gPlotData.setStartSpeed = ConvertStepRatePerSecondToSpeed(cmd.StartSpeed, stepMode)
            gPlotData.setEndSpeed = ConvertStepRatePerSecondToSpeed(cmd.EndSpeed, stepMode)
            gPlotData.AccelRate = ConvertStepRatePerSecondToRate(cmd.AccelRate, stepMode)
            gPlotData.DecelRate = ConvertStepRatePerSecondToRate(cmd.DecelRate, stepMode)
            gPlotData.setStepMode = cmd.StepModeIndex
            gPlotData.Plot()
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An unknown error occurred.  Unable to render plot.", "Plot Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Every minute: writes the program, as File > Save would, to the file Recover Autosave reads. An
    ''' empty program is not written, so it does not replace the last autosave. The autosave is not the
    ''' user's save, so the program keeps counting as saved or unsaved as before.
    ''' </summary>
    Private Sub autoSaveTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles autoSaveTimer.Tick
        Dim saved As Boolean = gProgramSaved
        Try
            If gProgram.ProgramSizeInBytes > 16 Then
                Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData))
                gProgram.ProgramCommand.CreateProgramCommand(tbProgramName.Text, 0, 0)
                gProgram.EncryptProgram(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\autosave.sav")
            End If
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
        End Try
        gProgramSaved = saved
    End Sub

    ''' <summary>
    ''' One page of the program listing: the program name, part number and page number, then as many steps
    ''' as fit, with the columns of the program list (step number, label, description, comment). page
    ''' counts the pages already printed; Print sets it to 0 first.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Using listFont As New Font(FontFamily.GenericMonospace, 9), columns As New StringFormat
            Dim lineHeight As Single = listFont.GetHeight(e.Graphics)
            Dim y As Single = e.MarginBounds.Top
            ' a heading line and a blank line, then the steps
            Dim stepsPerPage As Integer = Math.Max(1, CInt(Math.Floor(e.MarginBounds.Height / lineHeight)) - 2)
            Dim first As Integer = page * stepsPerPage
            columns.SetTabStops(0, New Single() {50, 100, 250})

            e.Graphics.DrawString(tbProgramName.Text & vbTab & vbTab & gPartNumber & vbTab & "Page " & (page + 1).ToString, listFont, Brushes.Black, e.MarginBounds.Left, y, columns)
            y += 2 * lineHeight
            For index As Integer = first To Math.Min(first + stepsPerPage, gProgram.GetListSize()) - 1
                Dim items() As String = gProgram.GetCommandAtIndex(index).GetActionItems()
                e.Graphics.DrawString(index.ToString & vbTab & items(0) & vbTab & items(1) & vbTab & items(2), listFont, Brushes.Black, e.MarginBounds.Left, y, columns)
                y += lineHeight
            Next

            page += 1
            e.HasMorePages = page * stepsPerPage < gProgram.GetListSize()
        End Using
    End Sub

#End Region

#Region "Help menu"

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        With My.Application.Info
            MessageBox.Show(.Title & vbCrLf & "Version " & .Version.ToString & vbCrLf & vbCrLf & .Description & vbCrLf & .Copyright, _
                            "About " & .Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End With
    End Sub

    ''' <summary>
    ''' Opens the manual of the clicked item, a PDF in the program's folder, with the program the system
    ''' opens PDF files with.
    ''' </summary>
    Private Sub ManualToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            UsersManualToolStripMenuItem.Click, CommManualToolStripMenuItem.Click, EncoderReadableToolStripMenuItem.Click, _
            PCM4806XToolStripMenuItem.Click, PCM4826XToolStripMenuItem.Click, PCM7539XToolStripMenuItem.Click, _
            ACM4806XToolStripMenuItem.Click, ACM4826XToolStripMenuItem.Click, ACM7539XToolStripMenuItem.Click, _
            ToolStripMenuItem6.Click, RS485ToolStripMenuItem.Click, USBToolStripMenuItem.Click, RS485ToolStripMenuItem1.Click
        Dim manual As String
        If sender Is UsersManualToolStripMenuItem Then
            manual = "Users Manual"
        ElseIf sender Is CommManualToolStripMenuItem Then
            manual = "Communications Manual"
        ElseIf sender Is EncoderReadableToolStripMenuItem Then
            ' the same item names the BLDC drive's manual in BLDC mode
            manual = If(BLDCmode, "BLDC IDEA Drive Hardware Manual", "IDEA Drive Hardware Manual")
        ElseIf sender Is ToolStripMenuItem6 Then
            manual = "Integrated RS232 Hardware Manual"
        ElseIf sender Is RS485ToolStripMenuItem Then
            manual = "Integrated RS485 Hardware Manual"
        ElseIf sender Is USBToolStripMenuItem Then
            manual = "Integrated USB Hardware Manual"
        ElseIf sender Is RS485ToolStripMenuItem1 Then
            manual = "Integrated RS485 Encoder Hardware Manual"
        Else
            ' the non-encoder readable drives: the item's text is the model, e.g. PCM4826X
            manual = CType(sender, ToolStripMenuItem).Text & " Hardware Manual"
        End If

        Try
            Process.Start(My.Application.Info.DirectoryPath & "\" & manual & ".pdf")
        Catch ex As System.ComponentModel.Win32Exception When ex.NativeErrorCode = 2
            ' ERROR_FILE_NOT_FOUND
            MessageBox.Show("Unable to find " & manual & ".")
        Catch ex As System.ComponentModel.Win32Exception When ex.NativeErrorCode = 1155
            ' ERROR_NO_ASSOCIATION
            MessageBox.Show("You must have Adobe Acrobat Reader installed on your machine to view this file.")
        Catch ex As Exception
            MessageBox.Show("Unable to display " & manual & ".")
        End Try
    End Sub

#End Region

End Class
