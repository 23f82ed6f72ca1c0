' Implements the File, Edit and Command menu handlers of the main form: clipboard edits of the
' command list, new/open/save/append/recover of program files, printing, part-number conversion,
' restart with drive reconnection, and a single-level undo/redo. Every edit goes through the
' shared gProgram, with gCopy as the clipboard and gUndoProgram as the one saved snapshot. Each
' change to the program is followed by UpdateListView so that lvProgram matches gProgram again.
' Handlers that change the program copy it into gUndoProgram and set gUndoState first, and the
' Edit menu's enabled items are worked out from gUndoState each time the menu opens. File handlers
' first ask whether to save or continue, and any Cancel or No exits before the current program is
' cleared.
Imports System.IO
Imports System.Drawing.Image
Imports System.Security.Permissions
Imports Microsoft.Win32
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Threading
Imports IDEA_GUI.Globals
Imports System.Drawing.Printing

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    'cuts selected commands from program
    'deletes command from previous location
    Private Sub Cut()
        ' Cut snapshots gProgram for undo, but only after it has filled the clipboard, so a failed
        ' clipboard fill leaves both the program and the undo state untouched.
        Try
            'verify that a command has been selected, if not exit
            If (gSelectedListViewIndex = -1) Then
                MessageBox.Show("You must select a program item first.")
                Exit Sub
            End If
            ' The clipboard is emptied first, so it holds only this cut and does not add to an
            ' earlier cut or copy.
            gCopy.ClearProgram()
            'add selected programs to selection list

            For i As Integer = 0 To lvProgram.SelectedIndices.Count - 1
                ' Passing -1 to InsertActionAfter is used to append each selected command to gCopy
                ' in selection order.
                gCopy.InsertActionAfter(-1, gProgram.GetCommandAtIndex(lvProgram.SelectedIndices(i)))
            Next
            Dim count As Integer
            ' When several rows are selected, rows are removed by their list-view positions,
            ' because lvProgram is not refreshed until the loop ends.
            If (lvProgram.SelectedItems.Count > 1) Then
                gProgram.CopyProgram(gUndoProgram)
                gUndoState = UNDO_STATE.UNDO
                ' Each earlier removal moves later commands up by one, so the count of removals so
                ' far is subtracted from the original index. This relies on SelectedIndices being
                ' in ascending order. For example, rows 2, 5 and 7 are removed at 2, then 5-1=4,
                ' then 7-2=5.
                For count = 0 To (lvProgram.SelectedItems.Count - 1)
                    gProgram.RemoveAction(lvProgram.SelectedIndices(count) - count)
                Next count
                UpdateListView()
            Else
                'remove selected programs
                gProgram.CopyProgram(gUndoProgram)
                gUndoState = UNDO_STATE.UNDO
                ' With one row selected, the index stored in gSelectedListViewIndex is used rather
                ' than SelectedIndices.
                gProgram.RemoveAction(gSelectedListViewIndex)
                UpdateListView()
            End If
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to cut a program item.", "Program List Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'copies selected commands
    'does not delete any commands
    Private Sub Copy()
        Try
            ' Copy does not change gProgram, so it takes no undo snapshot and leaves gUndoState as
            ' it is.
            gCopy.ClearProgram()
            'add selected programs to selection list
            For i As Integer = 0 To lvProgram.SelectedIndices.Count - 1
                gCopy.InsertActionAfter(-1, gProgram.GetCommandAtIndex(lvProgram.SelectedIndices(i)))
            Next
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to copy.", "Program List Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'pastes commands at current listview index
    'does not delete pasted commands
    Private Sub Paste()
        Try
            ' index is an Object that holds either the first selected row or -1, and it is used as
            ' an integer below.
            Dim index As Object
            Dim count As Integer
            ' Pasting goes before the first selected row. With no selection, -1 is passed on each
            ' insert.
            If (lvProgram.SelectedIndices.Count > 0) Then
                index = lvProgram.SelectedIndices(0)
            Else
                index = -1
            End If
            ' The selection is cleared before the list is rebuilt, so no old row indices stay
            ' selected over the shifted commands.
            lvProgram.SelectedIndices.Clear()
            ' The undo snapshot is taken before any insert, so a single Undo removes the whole
            ' paste.
            gProgram.CopyProgram(gUndoProgram)
            gUndoState = UNDO_STATE.UNDO
            For count = 0 To gCopy.GetListSize() - 1
                gProgram.InsertActionBefore(index, gCopy.GetCommandAtIndex(count))
                ' index is moved past each inserted command so the clipboard order is kept. For
                ' example, with row 3 selected and clipboard A, B, A goes to 3, B to 4, and the
                ' old row 3 ends up at 5. At -1 the index is left unchanged.
                If (index > -1) Then
                    index += 1
                End If
            Next count
            UpdateListView()
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to paste.", "Program List Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#Region "Event Handlers"

    ''' <summary>
    ''' The toolbar Paste button runs the same Paste routine as the Edit menu.
    ''' </summary>
    Private Sub btnPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste.Click
        Paste()
    End Sub

    'clear program
    Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
        Dim answer As Integer
        Try
            ' The save prompt is shown only when the program is larger than 16 bytes and has not
            ' been marked saved.
            If (gProgram.ProgramSizeInBytes > 16 And gProgramSaved = False) Then
                answer = MessageBox.Show("The Program had been changed. Do you wish to save first?", "Program Has Changed!", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                ' Saving writes the program name into the program's name command first, so the
                ' name is stored in the file that EncryptProgram writes.
                If answer = DialogResult.Yes Then
                    SaveFileDialog1.Filter = "Text files (*.txt)|*.txt|All files|*.*"
                    Dim fname As String
                    If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                        fname = SaveFileDialog1.FileName
                        SaveFileDialog1.InitialDirectory = SaveFileDialog1.FileName
                        gProgram.ProgramCommand.CreateProgramCommand(tbProgramName.Text, 0, 0)
                        gProgram.EncryptProgram(fname)
                        MessageBox.Show("Program has been saved press OK to open new file.", "Program Saved", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        ' Cancelling the save dialog cancels New too, so the unsaved program stays
                        ' in place.
                        Exit Sub
                    End If
                ElseIf answer = DialogResult.Cancel Then
                    Exit Sub
                End If
            End If
            ' When a drive is attached, a separate warning covers a program that has not been
            ' downloaded. Answering No keeps the current program.
            If gDriveAttached = True Then
                If gProgramDownloaded = False And gProgram.ProgramSizeInBytes > 16 Then
                    answer = MessageBox.Show("The Program has not been downloaded. Do you want to continue?", "Program Has Changed", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If answer = DialogResult.No Then
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to save the file.", "File Save Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Any failure in the prompts exits before the clear below, so the current program is
            ' never discarded after an error.
            Exit Sub
        End Try
        Try
            ' Undo is turned off because the snapshot belongs to the program being discarded, and
            ' restoring it into a new program would mix two programs.
            gUndoState = UNDO_STATE.NONE
            gProgram.ClearProgram()
            ' The name box is emptied along with the program, so a later save does not reuse the
            ' old name.
            tbProgramName.Text = ""
            UpdateListView()
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to open a new program.", "New Program Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'open program
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        Dim answer As Integer
        Try
            ' The save and download prompts here are the same as in New, with the same exit rules
            ' before anything is cleared.
            If (gProgram.ProgramSizeInBytes > 16 And gProgramSaved = False) Then
                answer = MessageBox.Show("The Program has been changed. Do you wish to save first?", "Program Has Changed!", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If answer = DialogResult.Yes Then
                    SaveFileDialog1.Filter = "Text files (*.txt)|*.txt|All files|*.*"
                    Dim fname As String
                    If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                        fname = SaveFileDialog1.FileName
                        SaveFileDialog1.InitialDirectory = SaveFileDialog1.FileName
                        gProgram.ProgramCommand.CreateProgramCommand(tbProgramName.Text, 0, 0)
                        gProgram.EncryptProgram(fname)
                        MessageBox.Show("Program has been saved press OK to open new file.", "Program Saved", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        Exit Sub
                    End If
                ElseIf answer = DialogResult.Cancel Then
                    Exit Sub
                End If
            End If
            If gDriveAttached = True Then
                If (gProgramDownloaded = False And gProgram.ProgramSizeInBytes > 16) Then
                    answer = MessageBox.Show("The Program has not been downloaded. Do you want to continue?", "Program Has Changed", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If answer = DialogResult.No Then
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to save the file.", "File Save Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Try
            ' The program is cleared before the dialog opens, so cancelling the dialog leaves an
            ' empty program. The undo snapshot belongs to the program it replaces.
            gUndoState = UNDO_STATE.NONE
            gProgram.ClearProgram()
            OpenFileDialog1.Filter = "Text files (*.txt)|*.txt|All files|*.*"
            ' The last chosen file path is reused as the dialog's starting location for the next
            ' open.
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                Dim strFile As String = OpenFileDialog1.FileName
                OpenFileDialog1.InitialDirectory = OpenFileDialog1.FileName
                gProgram.DecryptProgram(strFile)
                ' The displayed name is taken from the name command read from the file, which is
                ' the reverse of how a save writes it.
                tbProgramName.Text = gProgram.ProgramCommand.ProgramName
            End If
            UpdateListView()
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to open the file.", "File Open Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'Save File
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        Try
            SaveFileDialog1.Filter = "Text files (*.txt)|*.txt|All files|*.*"
            ' The dialog is pre-filled with the program name, so characters that are not allowed
            ' in file names can make it throw before it opens.
            SaveFileDialog1.FileName = tbProgramName.Text
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                Dim fname As String = SaveFileDialog1.FileName
                gProgram.ProgramCommand.CreateProgramCommand(tbProgramName.Text, 0, 0)
                SaveFileDialog1.InitialDirectory = SaveFileDialog1.FileName
                gProgram.EncryptProgram(fname)
            End If
        Catch ex As Exception
            ' That failure is recognised by text in the exception message. The dialog is then
            ' shown again with an empty name. Any other failure is logged and reported.
            If ex.Message.Contains("is not a valid file name.") Then
                SaveFileDialog1.FileName = ""
                If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                    Dim fname As String = SaveFileDialog1.FileName
                    SaveFileDialog1.InitialDirectory = SaveFileDialog1.FileName
                    ' On the retry path, the name command is built after the dialog closes, in a
                    ' different order from the main path. Both happen before EncryptProgram writes
                    ' the file.
                    gProgram.ProgramCommand.CreateProgramCommand(tbProgramName.Text, 0, 0)
                    gProgram.EncryptProgram(fname)
                End If
            Else
                gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
                MessageBox.Show("An error occurred when attempting to save the file.", "File Save Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Sub

    'open and append file to current program
    Private Sub AddFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddFileToolStripMenuItem.Click
        Try
            OpenFileDialog1.Filter = "Text files (*.txt)|*.txt|All files|*.*"
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                Dim strFile As String = OpenFileDialog1.FileName
                OpenFileDialog1.InitialDirectory = OpenFileDialog1.FileName
                ' DecryptAdd loads the chosen file onto the current program instead of replacing
                ' it. No undo snapshot is taken, and the list is refreshed even when the dialog is
                ' cancelled.
                gProgram.DecryptAdd(strFile)
            End If
            UpdateListView()
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to open the file.", "File Open Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub RecoverAutosaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecoverAutosaveToolStripMenuItem.Click
        ' The program is cleared before loading, so recovery replaces rather than appends. The
        ' file is read from autosave.sav in the user's local application data folder.
        gProgram.ClearProgram()
        gProgram.DecryptProgram(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\autosave.sav")
        ' As in Open, the name box is refreshed from the name command stored in the loaded file.
        tbProgramName.Text = gProgram.ProgramCommand.ProgramName
        UpdateListView()
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        Dim MyPrintDialog As New PrintDialog
        Try
            MyPrintDialog.Document = PrintDocument1

            If MyPrintDialog.ShowDialog() = DialogResult.OK Then
                ' page is a form-level counter that is reset before each print job, so a new job
                ' does not carry on from the last one.
                page = 0
                PrintDocument1.Print()
            End If
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred attempting to print.", "Print Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub EnableCommandStringsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnableCommandStringsToolStripMenuItem.Click
        ' gViewString is the flag these two items toggle. Each handler hides itself and shows the
        ' other, so only one of the pair is visible at a time.
        gViewString = True
        DisabelCommandStringsToolStripMenuItem.Visible = True
        EnableCommandStringsToolStripMenuItem.Visible = False
    End Sub

    Private Sub DisabelCommandStringsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisabelCommandStringsToolStripMenuItem.Click
        gViewString = False
        DisabelCommandStringsToolStripMenuItem.Visible = False
        EnableCommandStringsToolStripMenuItem.Visible = True
    End Sub

    ''' <summary>
    ''' Asks for the stepper part number (or the BLDC motor parameters) and carries the program and the last
    ''' values over to the new resolution.
    ''' </summary>
    Private Sub UpdatePartNumber()
        Try
            ' In BLDC mode the motor dialog is shown with no conversion of commands. Only the
            ' stepper branch rescales existing values.
            If BLDCmode Then
                Dim motorForm As New FormChangePartNumberBLDC
                motorForm.ShowDialog(Me)
            Else
                Dim partNumberForm As New FormChangePartNumber
                ' The dialog is given the edit group box height through rgsSize before it opens.
                partNumberForm.rgsSize = gbEdit.Height
                partNumberForm.ShowDialog(Me)
                ' Each command in the program is passed the dialog's Conversion, so positions and
                ' speeds carry over to the new part's resolution.
                For i As Integer = 0 To gProgram.GetListSize() - 1
                    gProgram.GetCommandAtIndex(i).Convert(partNumberForm.Conversion)
                Next
                ' The last-value commands kept for the entry forms are converted with the same
                ' factor, so later defaults match the converted program.
                For Each lastValues As cCommand In New cCommand() {gExtendLV, gRetractLV, gMoveToLV, gContinuousMoveLV, gSetPositionLV, gProgrammableStopLV, gImmediateStopLV, gIntOnPosLV, gEncoderConfigLV}
                    lastValues.Convert(partNumberForm.Conversion)
                Next
            End If
            ' Both branches then rebuild the program's part-number command from gPartNumber and
            ' gUnitsText, and refresh the jog button labels from gExtendText and gRetractText.
            gProgram.PartNumberCommand.CreatePartNumber(gPartNumber, gUnitsText)
            btnExtend.Text = gExtendText
            btnRetract.Text = gRetractText
            btnExtendImm.Text = gExtendText
            btnRetractImm.Text = gRetractText
            UpdateListView()
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when changing the part number.", "Part Number Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SetPartNumberToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetPartNumberToolStripMenuItem.Click
        UpdatePartNumber()
    End Sub

    'handles restart option from Command menu
    Private Sub RestartToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestartToolStripMenuItem.Click
        Dim startupForm As New FormSetStartupProgram
        Dim result As Integer
        Try
            ' The save prompt here also needs RealtimeToolStripMenuItem to be visible. Answering
            ' No marks the program as saved so the prompt is not asked again.
            If gProgramSaved = False And gProgram.ProgramSizeInBytes > 16 And RealtimeToolStripMenuItem.Visible = True Then
                result = MessageBox.Show("The program has not been saved. Would you like to save before exiting?", "Startup Program Not Selected", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If result = DialogResult.Yes Then
                    Try
                        SaveFileDialog1.Filter = "Text files (*.txt)|*.txt|All files|*.*"
                        SaveFileDialog1.FileName = tbProgramName.Text
                        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                            Dim fname As String = SaveFileDialog1.FileName
                            SaveFileDialog1.InitialDirectory = SaveFileDialog1.FileName
                            gProgram.ProgramCommand.CreateProgramCommand(tbProgramName.Text, 0, 0)
                            gProgram.EncryptProgram(fname)
                        End If
                    Catch ex As Exception
                        gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
                        MessageBox.Show("An error occurred when attempting to save the file.", "File Save Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                ElseIf result = DialogResult.Cancel Then
                    Exit Sub
                Else
                    gProgramSaved = True
                End If
            End If
            If gDriveAttached = True Then
                ' With a drive attached, the user can pick a startup program before restarting.
                ' Cancel stops the restart.
                If cUtilities.StartupProgramExists() = False Then
                    result = MessageBox.Show("A startup program has not been selected, do you wish to select one now?", "Startup Program Not Selected", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    If result = DialogResult.Yes Then
                        startupForm.ShowDialog()
                    ElseIf result = DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If
                ' gClosing is set before the abort is sent and communications close, and runTimer
                ' is stopped between the two, so timer polling does not run against a closed port.
                gClosing = True
                gCommManager.SendAbort()
                runTimer.Enabled = False
                gCommManager.CloseCommunications()
                ' Both branches call Application.Restart, which begins shutting down the running
                ' application and starting a new instance.
                Windows.Forms.Application.Restart()
            Else
                Windows.Forms.Application.Restart()
            End If
        Catch io_ex As IDEA_Exception
            gLog.WriteToEventLog(io_ex.Message, io_ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to restart.", "Restart Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to restart.", "Restart Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' Reached only when the first block finishes without Exit Sub. It repeats the startup
        ' sequence: drive detection, communications setup, defaults, and list-view columns.
        Try
            Dim arySerialPorts() As String = Nothing
            Dim drives() As String = Nothing
            Dim allDrives(,) As String = Nothing
            Me.Refresh()

            ' FindDrives returns a two-dimensional array. A Length of 0 means no drive was found,
            ' and the form goes into offline mode after asking for a part number.
            allDrives = gCommManager.FindDrives()

            If allDrives.Length = 0 Then
                Dim FormPartNumber As New FormChangePartNumber
                FormPartNumber.rgsSize = gbEdit.Height
                FormPartNumber.ShowDialog(Me)

                Me.Refresh()

                DisableRealtime()
            Else
                Dim formconfig As New FormConfigGUI
                formconfig.aryDrive = allDrives
                formconfig.rgsSize = gbEdit.Height
                formconfig.ShowDialog(Me)
                ' The chosen drive is read from the config form after ShowDialog returns and is
                ' used as the communications target.
                Dim tempDrive As String = formconfig.chosenDrive

                Me.Refresh()
                'Initialize communications

                Try
                    gCommManager.InitializeCommunications(tempDrive)
                Catch ex As Exception
                    ' A port that cannot be opened is only reported, and the code goes on to
                    ' enable realtime mode anyway.
                    MsgBox("Unable to open the communications port")
                End Try

                Dim i As Integer
                ' The thirteen entries of gResponseArray, 0 to 12, are blanked so that stale drive
                ' replies are not used.
                For i = 0 To 12
                    gResponseArray(i) = ""
                Next i

                EnableRealtime()
                ' While connected, the File open/save/new/add/recover items and the whole Edit
                ' menu are disabled, so the program cannot be replaced or edited.
                AddFileToolStripMenuItem.Enabled = False
                OpenToolStripMenuItem.Enabled = False
                SaveToolStripMenuItem.Enabled = False
                NewToolStripMenuItem.Enabled = False
                RecoverAutosaveToolStripMenuItem.Enabled = False
                EditToolStripMenuItem.Enabled = False
                AddTOCToMenu()
                AddTOCToCombobox()
                ' The mode is set to STOP_MODE and an abort is sent before runTimer starts, so
                ' polling begins with the drive stopped.
                gMode = MODE.STOP_MODE
                gCommManager.SendAbort()
                runTimer.Enabled = True
            End If

            ' Every last-value command is reset to its stored default for its command type, so no
            ' values from the earlier session carry over.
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

            gProgram.PartNumberCommand.CreatePartNumber(gPartNumber, gUnitsText)

            ' Columns.Add appends each time it is called, so this builds the Action, Label,
            ' Description and Comment columns with fixed widths.
            lvProgram.Columns.Add("Action", 50, HorizontalAlignment.Left)
            lvProgram.Columns.Add("Label", 75, HorizontalAlignment.Left)
            lvProgram.Columns.Add("Description", 150, HorizontalAlignment.Left)
            lvProgram.Columns.Add("Comment", 225, HorizontalAlignment.Left)
            ' The selection index is reset to -1 before the list is rebuilt, matching the Cut
            ' check for no selection.
            gSelectedListViewIndex = -1
            UpdateListView()
            autoSaveTimer.Enabled = True

        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to start the IDEA drive interface program.", "Program Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' If the startup sequence fails, the error is logged and reported and the form is
            ' closed.
            Me.Close()
        End Try
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

#Region "gEditOptions"
    'handles dropdown event before displaying gEditOptions menu
    Private Sub EditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripMenuItem.DropDownOpening
        ' This runs on DropDownOpening rather than Click, so the state is read each time the menu
        ' opens. NONE disables both items. UNDO enables only Undo. REDO enables only Redo.
        Select Case gUndoState
            Case UNDO_STATE.NONE
                UndoToolStripMenuItem.Enabled = False
                RedoToolStripMenuItem.Enabled = False
                Exit Select
            Case UNDO_STATE.UNDO
                UndoToolStripMenuItem.Enabled = True
                RedoToolStripMenuItem.Enabled = False
                Exit Select
            Case UNDO_STATE.REDO
                UndoToolStripMenuItem.Enabled = False
                RedoToolStripMenuItem.Enabled = True
                Exit Select

        End Select
    End Sub

    'handles undo event to revert program to previous state
    Private Sub UndoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoToolStripMenuItem.Click
        Try
            ' The swap goes through a temporary program, because copying gUndoProgram straight
            ' into gProgram would overwrite the state that Redo needs.
            Dim cTempProgram As New cProgram

            gProgram.CopyProgram(cTempProgram)
            gUndoProgram.CopyProgram(gProgram)
            cTempProgram.CopyProgram(gUndoProgram)
            ' After the swap, gUndoProgram holds the state just undone, so only Redo is allowed
            ' next. Calling the DropDownOpening handler updates the menu items at once.
            gUndoState = UNDO_STATE.REDO
            UpdateListView()
            EditToolStripMenuItem_Click(sender, e)
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to undo.", "Program List Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'handles redo event to restore undone command to program
    Private Sub RedoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RedoToolStripMenuItem.Click
        Try
            Dim cTempProgram As New cProgram

            ' Redo repeats the same three-way swap. Because of this, Undo and Redo take turns over
            ' the same two programs, with one level only.
            gProgram.CopyProgram(cTempProgram)
            gUndoProgram.CopyProgram(gProgram)
            cTempProgram.CopyProgram(gUndoProgram)
            ' Setting gUndoState back to UNDO lets the user switch between the two states as many
            ' times as they like, until an edit takes a new snapshot.
            gUndoState = UNDO_STATE.UNDO
            UpdateListView()
            EditToolStripMenuItem_Click(sender, e)
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to redo.", "Program List Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem.Click
        ' The Edit menu's Cut, Copy and Paste items call the same routines as the toolbar, so
        ' their behaviour and undo snapshots are the same.
        Cut()
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        Copy()
    End Sub

    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        Paste()
    End Sub

#End Region

#End Region
End Class
