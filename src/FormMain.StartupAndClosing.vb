Imports System.Threading
Imports System.Text
Imports System.IO
Imports System.Drawing.Printing

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    Private Sub FormMain_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

        Dim lvWidth As Integer
        Dim aryDrive(,) As String
        Dim aryBLDCDrives(,) As String
        Dim aryStepperDrives(,) As String
        Dim aryNonFoundDrives() As String
        Dim aryDriveSettings() As String
        Dim chosenDrive As String
        Dim I As Integer
        Dim matchfound As Boolean = False
        Dim driveSettings As String = Nothing
        Dim lvCaptionWidth As Integer
        Dim lvCommentWidth As Integer
        Dim lvActionWidth As Integer
        Dim lvLabelWidth As Integer
        Dim aryNonBLDCDrives As ArrayList
        Dim aryBLDCDrivesArraylist As ArrayList
        Dim j As Integer
        Dim counterNonBLDC As Integer
        Dim counterBLDC As Integer
        Dim TFBN As Integer
        Dim partNumberForm As FormChangePartNumber
        Dim bldcConfigForm As FormConfigGUIbldc
        Dim driveType As String
        Dim FormSelectType As FormDriveTypeSelect
        Dim FormDrive As FormConfigGUI
        Dim errString As String
        Dim formDriveMode As FormDriveModeSelect
        Dim formMode As String
        Dim frmDrive As FormConfigGUI
        Dim lvThirdColumnWidth As Integer
        Dim index As Integer
        Dim frmDriveBLDC As FormConfigGUIbldc
        Dim command As cCommand
        Dim counter As Integer
        Dim profileValue As String
        Dim readProfileType As Double

        Try
            aryDriveSettings = Nothing
            aryNonFoundDrives = Nothing
            aryDrive = Nothing

            ' This repaints the form before FindDrives blocks the UI thread.
            Me.Refresh()
            aryDrive = gCommManager.FindDrives
            aryBLDCDrivesArraylist = New ArrayList
            aryNonBLDCDrives = New ArrayList

            'seperate the array and store it in two separate arrays (non bldc or brush, and BLDC or brush)
            'if the first bit (first column of the array) begins with an '*' then it is a BLDC and brush
            For j = 0 To UBound(aryDrive)
                ' Only the indexes are collected here, so both lists point back into aryDrive
                ' rather than holding copies of the rows.
                If aryDrive(j, 0).Contains("*") Then
                    aryBLDCDrivesArraylist.Add(j)
                Else
                    aryNonBLDCDrives.Add(j)
                End If
            Next

            ' When one list is empty, Count - 1 is -1, which gives a zero-length array. The Length
            ' tests further down rely on this to tell which kinds of drive were found.
            ReDim aryBLDCDrives(aryBLDCDrivesArraylist.Count - 1, 1)
            ReDim aryStepperDrives(aryNonBLDCDrives.Count - 1, 1)

            'need to strip the '*' off of the BLDC or Brush so they can't manually enter so they know it is for BLDC or Brush.
            For counterBLDC = 0 To aryBLDCDrivesArraylist.Count - 1
                ' Remove(0, 1) drops the first character, so the '*' must be the leading character
                ' of the drive name. The test above only checks that a '*' appears somewhere in
                ' the name.
                aryBLDCDrives(counterBLDC, 0) = aryDrive(aryBLDCDrivesArraylist(counterBLDC), 0).Remove(0, 1)
                aryBLDCDrives(counterBLDC, 1) = aryDrive(aryBLDCDrivesArraylist(counterBLDC), 1)
            Next

            For counterNonBLDC = 0 To aryNonBLDCDrives.Count - 1
                aryStepperDrives(counterNonBLDC, 0) = aryDrive(aryNonBLDCDrives(counterNonBLDC), 0)
                aryStepperDrives(counterNonBLDC, 1) = aryDrive(aryNonBLDCDrives(counterNonBLDC), 1)
            Next

            'see if any drives are found
            If aryDrive.Length = 0 Then ' function will return zero length array if there are no drives found.
                'else here if we have 0 drives
                'If it cannot find a drive, ask the user if they want to enter into programming mode or look for the device again

                FormSelectType = New FormDriveTypeSelect
                FormSelectType.ShowDialog(Me)

                ' DriveSelected is compared case-sensitively against BLDC, BRUSH, STEPPER and
                ' EXIT. Any other value leaves BLDCmode as it was.
                driveType = FormSelectType.DriveSelected

                Select Case driveType
                    Case "BLDC"
                        'BLDCmode allows the drive to know if it will read non-encoder, and read encoder readable commands, because the BLDC does not have 
                        BLDCmode = True

                    Case "BRUSH"
                        ' BRUSH sets both flags; this code never sets BLDCmodeBRUSH back to False.
                        BLDCmode = True
                        BLDCmodeBRUSH = True
                    Case "STEPPER"
                        BLDCmode = False

                    Case "EXIT"
                        Me.Close()
                        Exit Sub
                End Select


                'set Gcommand mode to enter programming mode for the program mode button.
                gCommMode = COMM_MODE.OFFLINE

                ' In program mode with no drive found, a stepper asks for a part number, while a
                ' BLDC or brush drive goes to the BLDC configuration dialog.
                If BLDCmode = False Then
                    'if the drive is not bldc, ask for a part number
                    'if the drive is bldc, don't bother asking, make them choose the drive
                    partNumberForm = New FormChangePartNumber
                    partNumberForm.rgsSize = gbEdit.Height
                    partNumberForm.ShowDialog(Me)

                    Me.Refresh()
                    Me.Text = "Lanvidor Zalmezo IDEA Drive Interface Program (Program Mode)"
                Else
                    'Call the function for GUI config
                    bldcConfigForm = New FormConfigGUIbldc
                    bldcConfigForm.ShowDialog(Me)

                    ' For BLDC and brush, the manual entry is relabelled and the stepper-only menu
                    ' items are hidden.
                    EncoderReadableToolStripMenuItem.Text = "BLDC IDEA Drive Hardware Manual"

                    Me.Refresh()

                    NonEncoderReadableXToolStripMenuItem.Visible = False
                    IntegratedToolStripMenuItem.Visible = False
                End If

                DisableRealtime()

            Else

                ' The user is asked for the drive type only when both kinds were found. With only
                ' one kind, the type follows from which list is non-empty.
                If (aryStepperDrives.Length > 0) And aryBLDCDrives.Length > 0 Then
                    FormSelectType = New FormDriveTypeSelect
                    FormSelectType.ShowDialog(Me)

                    driveType = FormSelectType.DriveSelected

                    Select Case driveType
                        Case "BLDC"
                            'BLDCmode allows the drive to know if it will read non-encoder, and read encoder readable commands, because the BLDC does not have 
                            BLDCmode = True
                        Case "BRUSH"
                            BLDCmode = True
                            BLDCmodeBRUSH = True
                        Case "STEPPER"
                            BLDCmode = False
                        Case "EXIT"
                            Me.Close()
                            Exit Sub
                    End Select
                ElseIf aryStepperDrives.Length > 0 Then
                    ' Only non-'*' drives were found, so stepper handling is chosen without asking
                    ' the user.
                    BLDCmode = False
                ElseIf aryBLDCDrives.Length > 0 Then
                    ' Only '*' drives were found. The mode dialog then decides between BLDC and
                    ' brush, and there is no stepper option.
                    BLDCmode = True
                    'Msgbox should be including Brush or BLDC here.
                    formDriveMode = New FormDriveModeSelect
                    formDriveMode.ShowDialog(Me)

                    formMode = formDriveMode.DriveSelected

                    Select Case formMode
                        Case "BLDC"
                            'BLDCmode allows the drive to know if it will read non-encoder, and read encoder readable commands, because the BLDC does not have 
                            BLDCmode = True

                        Case "BRUSH"
                            BLDCmode = True
                            BLDCmodeBRUSH = True

                        Case "EXIT"
                            Me.Close()
                            Exit Sub
                    End Select
                End If

                ' Reaching this point with BLDCmode False means stepper. That happens either
                ' because of the user's choice or because only non-'*' drives were found.
                If BLDCmode = False Then
                    'Call the function for GUI config
                    FormDrive = New FormConfigGUI
                    FormDrive.aryDrive = aryStepperDrives
                    FormDrive.rgsSize = gbEdit.Height
                    FormDrive.Height = GroupBox3.Height
                    FormDrive.ShowDialog(Me)
                    chosenDrive = FormDrive.chosenDrive

                    'We need to test the mode in FormDrive, and enter the appropriate program.

                    If FormDrive.commMode = COMM_MODE.OFFLINE Then
                        'Set Program Mode
                        'GOTO Program Mode
                        DisableRealtime()
                        Me.Text = "Lanvidor Zalmezo IDEA Drive Interface Program (Program Mode)"
                        gCommMode = COMM_MODE.OFFLINE

                        'If a drive is found, and the user wants to interact with the drive, start the reading loop
                    Else

                        Me.Refresh()
                        gDriveAttached = True
                        Try
                            ' A failure here is only reported. The realtime setup below still
                            ' runs, and gDriveAttached is already True.
                            gCommManager.InitializeCommunications(chosenDrive)
                        Catch ex As Exception
                            MsgBox("Unable to open the communications port")
                        End Try


                        ' This clears entries 0 through 12, so gResponseArray must hold at least
                        ' 13 entries.
                        For index = 0 To 12
                            gResponseArray(index) = ""
                        Next
                        ' While in realtime mode, the file and edit menus stay disabled so the
                        ' program cannot be changed.
                        AddFileToolStripMenuItem.Enabled = False
                        OpenToolStripMenuItem.Enabled = False
                        SaveToolStripMenuItem.Enabled = False
                        NewToolStripMenuItem.Enabled = False
                        RecoverAutosaveToolStripMenuItem.Enabled = False

                        EditToolStripMenuItem.Enabled = False
                        Me.Text = "Lanvidor Zalmezo IDEA Drive Interface Program (Realtime Mode)"

                        ' commMode 2 enables realtime with updates turned off. Any other mode
                        ' apart from 4 also loads the table of contents and starts runTimer.
                        If FormDrive.commMode = COMM_MODE.BROADCAST Then
                            EnableRealtime()
                            Disable_Updates()
                        Else
                            EnableRealtime()
                            'if the file is selected, and is okay, add them to the table of contents
                            AddTOCToMenu()
                            AddTOCToCombobox()
                            runTimer.Enabled = True
                        End If
                        ' The drive starts in stop mode, and an abort is sent after setup so no
                        ' motion carries over.
                        gMode = MODE.STOP_MODE
                        gCommManager.SendAbort()
                    End If

                Else

                    'set text for bldc only 
                    EncoderReadableToolStripMenuItem.Text = "BLDC IDEA Drive Hardware Manual"
                    'hide items only for non-bldc
                    NonEncoderReadableXToolStripMenuItem.Visible = False
                    IntegratedToolStripMenuItem.Visible = False

                    'show the current and speed fields (was previously unchecked)
                    lblCounterError.Visible = True
                    Label7.Visible = True
                    lblSpeed.Visible = True
                    Label9.Visible = True
                    lblSpeedError.Visible = True
                    Label10.Visible = True
                    ' Encoder buttons are hidden for BLDC and brush drives, and the current and
                    ' speed fields are shown instead.
                    btnEncoderImm.Visible = False
                    btnEncoder.Visible = False

                    'Call the function for GUI config
                    frmDriveBLDC = New FormConfigGUIbldc
                    frmDriveBLDC.aryDrive = aryBLDCDrives
                    frmDriveBLDC.ShowDialog(Me)
                    chosenDrive = frmDriveBLDC.chosenDrive

                    'We need to test the mode in FormDrive, and enter the appropriate program.

                    If frmDriveBLDC.commMode = COMM_MODE.OFFLINE Then
                        'Set Program Mode
                        'GOTO Program Mode
                        DisableRealtime()
                        Me.Text = "Lanvidor Zalmezo BLDC IDEA Drive Interface Program (Program Mode)"
                        gCommMode = COMM_MODE.OFFLINE

                        'If a drive is found, and the user wants to interact with the drive, start the reading loop
                    Else

                        Me.Refresh()
                        gDriveAttached = True

                        ' Added to clear out array
                        For index = 0 To 12
                            gResponseArray(index) = ""
                        Next
                        AddFileToolStripMenuItem.Enabled = False
                        OpenToolStripMenuItem.Enabled = False
                        SaveToolStripMenuItem.Enabled = False
                        NewToolStripMenuItem.Enabled = False
                        RecoverAutosaveToolStripMenuItem.Enabled = False

                        EditToolStripMenuItem.Enabled = False
                        Me.Text = "Lanvidor Zalmezo BLDC IDEA Drive Interface Program (Realtime Mode)"

                        If frmDriveBLDC.commMode = COMM_MODE.BROADCAST Then
                            EnableRealtime()
                            Disable_Updates()
                        Else
                            EnableRealtime()
                            'if the file is selected, and is okay, add them to the table of contents
                            AddTOCToMenu()
                            AddTOCToCombobox()
                            runTimer.Enabled = True
                        End If
                        gMode = MODE.STOP_MODE
                        gCommManager.SendAbort()

                        command = New cCommand

                        command.CreateGetProfile()
                        gCommManager.SendCommand(command.GetCommand)
                        Try
                            ' The reply must end with "#" followed by a carriage return. If
                            ' reading fails or the reply is not numeric, CDbl throws and the Catch
                            ' falls back to S-curve.
                            profileValue = gCommManager.ReadResponse(RESPONSE.GET_PROFILE, "#" & vbCr, 500)
                            readProfileType = CDbl(profileValue)
                            ' A profile of 0 shows the S-curve item and sets gProfileType False. A
                            ' profile of 1 shows the trapezoidal item and sets it True. Any other
                            ' number leaves both menu items and gProfileType unchanged.
                            If CDbl(profileValue) = 0 Then
                                SCurveToolStripMenuItem.Visible = True
                                TrapezoidalToolStripMenuItem.Visible = False
                                gProfileType = False
                            ElseIf CDbl(profileValue) = 1 Then
                                TrapezoidalToolStripMenuItem.Visible = True
                                SCurveToolStripMenuItem.Visible = False
                                gProfileType = True
                            End If
                        Catch ex As Exception
                            MsgBox("Temporary message, unable to retrieve profile type", MsgBoxStyle.Information)
                            SCurveToolStripMenuItem.Visible = True
                            TrapezoidalToolStripMenuItem.Visible = False
                            gProfileType = False
                        End Try

                    End If
                End If
            End If

            If BLDCmode = False Then
                ' Boost is 1.3 times the maximum current, rounded to 3 places. For example, 2.0
                ' gives 2.6 and 1.75 gives 2.275. BLDC and brush drives get no margin above the
                ' maximum current.
                gDriveMaxBoost = Math.Round(gDriveMaxCurrent * 1.3, 3)
                ' Drive settings are offered only for BLDC and brush drives.
                DriveSettingsToolStripMenuItem4.Visible = False
            Else
                gDriveMaxBoost = gDriveMaxCurrent
            End If

            'after finding the program mode, repaint the listview box
            'the listview is repainted everytime something changes (command added, edited, etc).
            'this used to just be updated once on program start (can't remember how...probably just set the names of the commands,
            'but now that the label has administrative functions (see how the IDEA EMM writes a move, all on the label), the table gets repainted all the time
            'it is recommended that whenever working on the program that work only with the strings be disabled
            '(get rid of string build functions that recreate the strings from the values in the table during runtime).
            gExtendLV = LoadDefaults(COMMAND_TYPE.EXTEND)
            gRetractLV = LoadDefaults(COMMAND_TYPE.RETRACT)
            gMoveToLV = LoadDefaults(COMMAND_TYPE.MOVETO)
            gContinuousMoveLV = LoadDefaults(COMMAND_TYPE.CONTINUOUS_MOVE)
            gSetPositionLV = LoadDefaults(COMMAND_TYPE.SET_POSITION)
            gSetOutputsLV = LoadDefaults(COMMAND_TYPE.SET_OUTPUTS)
            gProgrammableStopLV = LoadDefaults(COMMAND_TYPE.PROGRAMMABLE_STOP)
            gImmediateStopLV = LoadDefaults(COMMAND_TYPE.IMMEDIATE_STOP)
            gJumpNTimesLV = LoadDefaults(COMMAND_TYPE.JUMP_N_TIMES)
            gGoToLV = LoadDefaults(COMMAND_TYPE.GOTO_CMD)
            gGoToIfLV = LoadDefaults(COMMAND_TYPE.GOTO_IF)
            gGoToSubLV = LoadDefaults(COMMAND_TYPE.GOTO_SUB)
            gReturnLV = LoadDefaults(COMMAND_TYPE.RETURN_CMD)
            gReturnToLV = LoadDefaults(COMMAND_TYPE.RETURN_TO)
            gWaitLV = LoadDefaults(COMMAND_TYPE.WAIT)
            gFinishLV = LoadDefaults(COMMAND_TYPE.FINISH)
            gIntOnPosLV = LoadDefaults(COMMAND_TYPE.INT_ON_POS)
            gEncoderConfigLV = LoadDefaults(COMMAND_TYPE.ENCODER_CONFIG)
            gInputConfigLV = LoadDefaults(COMMAND_TYPE.INPUT_CONFIG)

            'update the labels first before working with the program (if in realtime mode)
            btnExtend.Text = gExtendText
            btnRetract.Text = gRetractText
            btnExtendImm.Text = gExtendText
            btnRetractImm.Text = gRetractText

            ' gPartNumber and gUnitsText are read only after the dialogs above have had a chance
            ' to set them.
            gProgram.PartNumberCommand.CreatePartNumber(gPartNumber, gUnitsText)

            ' Assigning Double to Integer rounds to the nearest value. For a width of 520 this
            ' gives Comment 200, Label 79 (from 78.8) and Action 52. Description gets 520 - 52 -
            ' 79 - 200 minus the Y position of btnExtendImm, which is 169 when that Y is 20.
            lvCommentWidth = lvProgram.Size.Width / 2.6
            lvLabelWidth = lvProgram.Size.Width / 6.6
            lvActionWidth = lvProgram.Size.Width / 10
            lvThirdColumnWidth = lvProgram.Size.Width - lvActionWidth - lvLabelWidth - lvCommentWidth - btnExtendImm.Location.Y

            lvProgram.Columns.Add("Action", lvActionWidth, HorizontalAlignment.Left)
            lvProgram.Columns.Add("Label", lvLabelWidth, HorizontalAlignment.Left)
            lvProgram.Columns.Add("Description", lvThirdColumnWidth, HorizontalAlignment.Left)
            lvProgram.Columns.Add("Comment", lvCommentWidth, HorizontalAlignment.Left)

            ' -1 means no row is selected before the first UpdateListView.
            gSelectedListViewIndex = -1
            UpdateListView()
            ' Autosave starts only after setup has finished.
            autoSaveTimer.Enabled = True

        Catch Err As Exception
            ' Only an index error is treated as a communications failure. Any other error goes to
            ' the Else branch and closes the form.
            If TypeOf Err Is IndexOutOfRangeException Then
                MessageBox.Show("Communications failure, check Communications", "Comm Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                gExtendLV = LoadDefaults(COMMAND_TYPE.EXTEND)
                gRetractLV = LoadDefaults(COMMAND_TYPE.RETRACT)
                gMoveToLV = LoadDefaults(COMMAND_TYPE.MOVETO)
                gContinuousMoveLV = LoadDefaults(COMMAND_TYPE.CONTINUOUS_MOVE)
                gSetPositionLV = LoadDefaults(COMMAND_TYPE.SET_POSITION)
                gSetOutputsLV = LoadDefaults(COMMAND_TYPE.SET_OUTPUTS)
                gProgrammableStopLV = LoadDefaults(COMMAND_TYPE.PROGRAMMABLE_STOP)
                gImmediateStopLV = LoadDefaults(COMMAND_TYPE.IMMEDIATE_STOP)
                gJumpNTimesLV = LoadDefaults(COMMAND_TYPE.JUMP_N_TIMES)
                gGoToLV = LoadDefaults(COMMAND_TYPE.GOTO_CMD)
                gGoToIfLV = LoadDefaults(COMMAND_TYPE.GOTO_IF)
                gGoToSubLV = LoadDefaults(COMMAND_TYPE.GOTO_SUB)
                gReturnLV = LoadDefaults(COMMAND_TYPE.RETURN_CMD)
                gReturnToLV = LoadDefaults(COMMAND_TYPE.RETURN_TO)
                gWaitLV = LoadDefaults(COMMAND_TYPE.WAIT)
                gFinishLV = LoadDefaults(COMMAND_TYPE.FINISH)
                gIntOnPosLV = LoadDefaults(COMMAND_TYPE.INT_ON_POS)
                gEncoderConfigLV = LoadDefaults(COMMAND_TYPE.ENCODER_CONFIG)
                gInputConfigLV = LoadDefaults(COMMAND_TYPE.INPUT_CONFIG)

                gProgram.PartNumberCommand.CreatePartNumber(gPartNumber, gUnitsText)

                lvCommentWidth = lvProgram.Size.Width / 2.6
                lvLabelWidth = lvProgram.Size.Width / 6.6
                lvActionWidth = lvProgram.Size.Width / 10
                lvThirdColumnWidth = lvProgram.Size.Width - lvActionWidth - lvLabelWidth - lvCommentWidth - btnExtendImm.Location.Y

                lvProgram.Columns.Add("Action", lvActionWidth, HorizontalAlignment.Left)
                lvProgram.Columns.Add("Label", lvLabelWidth, HorizontalAlignment.Left)
                lvProgram.Columns.Add("Description", lvThirdColumnWidth, HorizontalAlignment.Left)
                lvProgram.Columns.Add("Comment", lvCommentWidth, HorizontalAlignment.Left)

                gSelectedListViewIndex = -1
                UpdateListView()
                If BLDCmode = False Then
                    gDriveMaxBoost = Math.Round(gDriveMaxCurrent * 1.3, 3)
                Else
                    gDriveMaxBoost = gDriveMaxCurrent
                End If
                autoSaveTimer.Enabled = True

                ' This handler repeats the normal setup (defaults, part number, columns, boost,
                ' autosave) and then ends with DisableRealtime, so the user is left in
                ' program-editing mode with no realtime controls.
                DisableRealtime() 'This causes it to have nothing enabled, which is the way we want it to be.
            Else
                ' Any other startup error is logged as a warning, and the form closes.
                gLog.WriteToEventLog(Err.Message, Err.StackTrace.ToString, EventLogEntryType.Warning)
                MessageBox.Show("An error occurred when attempting to start the IDEA drive interface program.", "Program Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
            End If
        End Try

    End Sub

    Private Sub FormMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim SSelection As Integer
        Dim saveFilePath As String
        Dim startupForm As FormSetStartupProgram

        startupForm = New FormSetStartupProgram

        Try
            'check to see if the program needs to be saved
            'later on we can check to see if the program can be saved down (to the drive), but we can't get that information
            If gProgramSaved = False And gProgram.ProgramSizeInBytes > 16 And RealtimeToolStripMenuItem.Visible = True Then
                SSelection = MessageBox.Show("The program has not been saved. Would you like to save before exiting?", "Program not saved", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If SSelection = DialogResult.Yes Then
                    Try
                        SaveFileDialog1.Filter = "Text files (*.txt)|*.txt|All files|*.*"
                        SaveFileDialog1.FileName = tbProgramName.Text
                        ' If the user cancels this dialog, closing goes on without saving and
                        ' without asking again.
                        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            'program is being set to save as so should make a new files

                            saveFilePath = SaveFileDialog1.FileName 'we are now saving it in the new file

                            SaveFileDialog1.InitialDirectory = SaveFileDialog1.FileName
                            ' The program name from tbProgramName is written into the program
                            ' before it is saved to the chosen file.
                            gProgram.ProgramCommand.CreateProgramCommand(tbProgramName.Text, 0, 0)
                            gProgram.EncryptProgram(saveFilePath)

                        End If
                    Catch Err As Exception
                        gLog.WriteToEventLog(Err.Message, Err.StackTrace.ToString, EventLogEntryType.Warning)
                        MessageBox.Show("An error occurred when attempting to save the file.", "File Save Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                ElseIf SSelection = DialogResult.Cancel Then
                    ' Setting Cancel keeps the form open. Every later step checks e.Cancel, so
                    ' none of them run.
                    e.Cancel = True
                End If
            End If

            If gDriveAttached = True Then

                'check to see if the program is downloaded, or if the user want's to cancel (so they don't lose the program)
                If gProgramDownloaded = False And gProgram.ProgramSizeInBytes > 16 And e.Cancel = False Then
                    SSelection = MessageBox.Show("The Program has not been downloaded. Continue?", "Program Has Changed", _
                                                 MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If SSelection = DialogResult.No Then
                        'This is clicked if the user does not want to download the program to the drive
                        e.Cancel = True
                        ' Exit Sub leaves the communications open, which matches the form staying
                        ' open.
                        Exit Sub
                    End If
                End If

                If StartupProgramExists() = False And e.Cancel = False Then
                    SSelection = MessageBox.Show("A startup program has not been selected, do you wish to select one now?", "Startup Program Not Selected", _
                                                 MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    If SSelection = DialogResult.Yes Then
                        ' The form closes after this dialog whether or not a startup program was
                        ' actually chosen.
                        startupForm.ShowDialog()
                    ElseIf SSelection = DialogResult.Cancel Then
                        e.Cancel = True
                    End If

                End If

                ' gClosing is set and runTimer is stopped before the communications are closed.
                If e.Cancel = False Then
                    gClosing = True
                    runTimer.Enabled = False

                    gCommManager.CloseCommunications()

                End If

            End If
        Catch Ex As IDEA_Exception
        Catch Err As Exception
        End Try

    End Sub


End Class
