' Manages the drive's stored programs and the locally edited program from the main form. The
' drive's table of contents fills the Programs menu and the run combobox. Picking a name from
' either one starts that program, and a combobox selection also retrieves that program into
' gProgram for editing in lvProgram. The handlers share gProgram, gCommManager,
' gSelectedListViewIndex (-1 means no item is selected) and the downloading flag. While that flag
' is set, cmbProgramToRun_SelectedIndexChanged ignores changes the code makes itself. After a
' download, the menu and combobox are rebuilt before the new name is selected, so that name is
' already in the list when it is chosen.
Imports System.Math
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

#Region "Refresh and Add/Remove Program List from menu and combobox"
    

#Region "Context Menu Events"
    ''' <summary>
    ''' A double click on an oval does the same as a single click by reusing that oval's Click
    ''' handler, as the handlers below do for the other ovals.
    ''' </summary>
    Private Sub inpOval3_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inpOval3.DoubleClick
        inpOval3_Click(sender, e)
    End Sub

    Private Sub inpOval4_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inpOval4.DoubleClick
        inpOval4_Click(sender, e)
    End Sub
    Private Sub outOval1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles outOval1.DoubleClick
        outOval1_Click(sender, e)
    End Sub

    Private Sub outOval2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles outOval2.DoubleClick
        outOval2_Click(sender, e)
    End Sub

    Private Sub outOval3_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles outOval3.DoubleClick
        outOval3_Click(sender, e)
    End Sub

    Private Sub outOval4_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles outOval4.DoubleClick
        outOval4_Click(sender, e)
    End Sub

#End Region

    Private Sub DisplayTableOfContentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisplayTableOfContentsToolStripMenuItem1.Click
        ' The dialog is modal, so RefreshTOC runs only after the user closes it.
        Dim toc As New FormShowTOC()

        toc.ShowDialog()
        ' programs removed in the dialog leave the Programs menu and the combobox
        RefreshTOC()

    End Sub

    ''' <summary>
    ''' Removes the program entries that AddTOCToMenu added, using the keys it gave them. Keys P0
    ''' through P&lt;numProgramsAddedToMenu&gt; are removed, and RemoveByKey does nothing for a key
    ''' that is not there. The count is then reset to zero so the next AddTOCToMenu starts from an
    ''' empty tally.
    ''' </summary>
    Private Sub RemoveTOCFromMenu()

        Dim ndx As Integer = 0
        Dim removeKey As String
        For ndx = 0 To numProgramsAddedToMenu
            removeKey = "P" & ndx.ToString()
            ProgramsToolStripMenuItem.DropDownItems.RemoveByKey(removeKey)

        Next
        numProgramsAddedToMenu = 0

    End Sub

    ''' <summary>
    ''' Rebuilds the Programs menu from the drive's table of contents. Each entry is split on commas
    ''' and only the first field, the program name, is shown. Each item is keyed "P" plus its
    ''' position, so three entries get P0, P1 and P2 and leave numProgramsAddedToMenu at 3. That is
    ''' the key scheme RemoveTOCFromMenu relies on.
    ''' </summary>
    Public Sub AddTOCToMenu()
        Dim toc() As String = Nothing
        Dim results() As String = Nothing

        ' The whole drop-down is cleared first, so calling this twice does not duplicate entries.
        ProgramsToolStripMenuItem.DropDownItems.Clear()

        toc = gCommManager.GetTOC()

        Dim item As String
        ' The name of the drive's startup program is compared with each entry's first field, and
        ' the matching item is drawn in bold.
        Dim boldTOC As String = gCommManager.GetCurrentStartupProgram()
        Dim ndx As Integer = 0
        Dim mi As System.Windows.Forms.ToolStripMenuItem
        For Each item In toc

            results = item.Split(","c)
            ' Every item routes to ProgramMenuItem_Click, which reads the item's Text to know
            ' which program to run.
            mi = New ToolStripMenuItem(results(0), Nothing, New System.EventHandler(AddressOf ProgramMenuItem_Click), "P" & ndx.ToString())
            If results(0) = boldTOC Then
                mi.Font = New Font(mi.Font, FontStyle.Bold)
            End If
            ProgramsToolStripMenuItem.DropDownItems.Add(mi)

            ndx = ndx + 1
        Next
        numProgramsAddedToMenu = ndx
    End Sub

    ''' <summary>
    ''' Fills the run combobox with the first comma-separated field of each table of contents entry.
    ''' These are the same names the Programs menu shows.
    ''' </summary>
    Public Sub AddTOCToCombobox()

        Dim toc() As String = Nothing
        Dim results() As String = Nothing
        Dim item As String

        toc = gCommManager.GetTOC()

        ' Clearing first keeps the combobox in step with the drive, so a program that no longer
        ' exists on the drive is not left in the list.
        cmbProgramToRun.Items.Clear()

        For Each item In toc
            results = item.Split(","c)
            cmbProgramToRun.Items.Add(results(0))
        Next

    End Sub
#End Region

#Region "Program Running and Debugging"
    Private Sub btnStopProgram_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopProgram.Click

        Dim stillRunning As Boolean
        Dim driveStatusCommand As cCommand
        Dim driveDebuggingCommand As cCommand

        Try
            ' The abort is sent before any status query in every mode.
            gCommManager.SendAbort()

            ' In broadcast mode the abort is sent without a status check. The start button and timer
            ' are left unchanged.
            If gCommMode = COMM_MODE.BROADCAST Then
                Exit Sub
            End If

            ' In direct mode the drive is asked whether it is still executing and whether it is
            ' still debugging. Each response slot is emptied before its query goes out, so the
            ' answers read below can only come from these queries.
            driveStatusCommand = New cCommand()
            driveStatusCommand.CreateDriveExecuting()
            gResponseArray(RESPONSE.DRIVE_EXEC) = "" 'Clear the response array 
            gCommManager.SendCommand(driveStatusCommand.GetCommand())

            driveDebuggingCommand = New cCommand()
            driveDebuggingCommand.CreateDriveDebugging()
            gResponseArray(RESPONSE.DRIVE_DEBUGGING) = "" 'Clear the response array 
            gCommManager.SendCommand(driveDebuggingCommand.GetCommand())

            ' The mode becomes STOP_MODE even if the check below finds the drive still running.
            gMode = MODE.STOP_MODE

            ' The program counts as stopped only if both answers are False. If either is True, the
            ' user is warned and the start button and timer are left as they were.
            stillRunning = gCommManager.DriveExecuting()
            stillRunning = stillRunning Or gCommManager.DriveDebugging
            If stillRunning = True Then
                MessageBox.Show("Drive did not stop executing.")
                Exit Sub
            End If


            btnStartProgram.Enabled = True
            ToolStripStatusLabel1.Text = "Ready..."
            ' Re-enables the run timer that btnDownload_Click turns off during a download.
            runTimer.Enabled = True
        Catch ex As Exception
            'Log the current exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to stop the program.", "Run Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Starts the program named in the combobox and sets run mode only once the drive confirms it
    ''' is executing.
    ''' </summary>
    Private Sub btnStartProgram_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartProgram.Click

        Dim driveExecutingFlag As Boolean = True
        Dim driveExecutingCommand As cCommand

        Try
            If cmbProgramToRun.Text = "" Then
                MessageBox.Show("You must select a program to run first.")
                Exit Sub
            End If

            ' The user may run an undownloaded program after confirming, and then the drive runs
            ' whatever copy it already holds under that name.
            If gProgramDownloaded = False Then
                Dim response As DialogResult = MessageBox.Show("The Program has not been downloaded. Continue?", "Program Has Changed!", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If response = Windows.Forms.DialogResult.No Then Exit Sub
            End If

            ' Aborting first stops anything already running before the selected program is
            ' started.
            gCommManager.SendAbort()
            gCommManager.RunProgram(cmbProgramToRun.Text)
            driveExecutingCommand = New cCommand()
            driveExecutingCommand.CreateDriveExecuting()
            ' The execution query follows the run request, with its response slot cleared, so the
            ' flag reflects the drive's state after the start.
            gResponseArray(RESPONSE.DRIVE_EXEC) = "" 'Clear the response array
            gCommManager.SendCommand(driveExecutingCommand.GetCommand())
            driveExecutingFlag = gCommManager.DriveExecuting()

            If driveExecutingFlag = True Then
                gMode = MODE.RUN_MODE
                ToolStripStatusLabel1.Text = "Program Running"
                btnStartProgram.Enabled = False
            Else
                'For some reason the program ran and ended very quickly
                MessageBox.Show("Debug: Asked if executing too quickly")
                ' If the drive is not executing by the time it is asked, an abort is sent again
                ' and the mode, status text and start button are left unchanged.
                gCommManager.SendAbort()
            End If
        Catch ex As Exception
            'Log the current exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to run the program.", "Run Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Reading, Modifying, and  Downloading the Program"
    'the program name goes to the drive padded to 10 characters, so it must be 1 to 10 characters long
    Private Function validateForm() As Boolean
        ' The empty test uses the trimmed text but the length test uses the raw text. So "   "
        ' fails as empty, "MIXER" passes, and an 11-character name fails.
        If tbProgramName.Text.Trim = "" Or tbProgramName.Text.Length > 10 Then
            tbProgramName.BackColor = errColor
            MessageBox.Show("Enter a program name of 1 to 10 characters.", "Program Name", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        tbProgramName.BackColor = origColor
        Return True
    End Function

    'runs the program chosen from the Programs menu, as the start button runs the one chosen in the combobox
    Private Sub ProgramMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Setting the combobox text with downloading True makes the SelectedIndexChanged handler
        ' return at once. No save prompt, password check or program retrieval happens; the text
        ' only names the program for btnStartProgram_Click.
        downloading = True
        cmbProgramToRun.Text = CType(sender, ToolStripMenuItem).Text
        downloading = False
        btnStartProgram_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Validates the name, sends gProgram to the drive under that name, and then refreshes the
    ''' program lists. If the drive's startup program has the same name, it is set as the startup
    ''' program again after the send.
    ''' </summary>
    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click

        Dim numPages As Integer
        Dim startupProgramName As String

        Dim restoreStartup As Boolean = False

        Try
            If Not validateForm() Then Exit Sub

            startupProgramName = gCommManager.GetCurrentStartupProgram()

            ' The page count rounds up to whole 1024-byte pages. For example, 1500 bytes gives
            ' Ceiling(1.46) = 2 pages and 1024 bytes gives 1 page.
            numPages = CInt(Math.Ceiling(gProgram.ProgramSizeInBytes / 1024))

            ' The program header command is rebuilt with the current name and page count before
            ' sending.
            gProgram.ProgramCommand.CreateProgramCommand(tbProgramName.Text, 0, numPages)

            ' The run timer is off and any running program is aborted before the transfer starts.
            runTimer.Enabled = False
            gCommManager.SendAbort()
            ' The drive returns names padded to 10 characters, so "PUMP" is compared as "PUMP"
            ' followed by six spaces. That is why a restoreStartup match needs PadRight(10).
            If startupProgramName = tbProgramName.Text.PadRight(10) Then restoreStartup = True


            If gCommManager.SendProgram() = False Then Exit Sub

            If restoreStartup Then
                gCommManager.SetCurrentStartupProgram(startupProgramName)
            End If

            runTimer.Enabled = True
            ' The menu and combobox are rebuilt so the newly downloaded name appears in both
            ' before it is selected below.
            RemoveTOCFromMenu()
            AddTOCToMenu()
            AddTOCToCombobox()

            'Now make this the active program and get a list of the actions
            downloading = True
            ' The padded name is selected while downloading is True, so the handler does not
            ' retrieve from the drive the program that was just sent.
            cmbProgramToRun.Text = tbProgramName.Text.PadRight(10)
            downloading = False
            LabelsOfprograms.Clear()


        Catch ex As Exception
            'Log the current exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to download the program.", "Download Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#End Region

    ''' <summary>
    ''' Opens the edit dialog that matches the type of the command at gSelectedListViewIndex, then
    ''' refreshes the list. For example, a GOTO_IF command opens FormGoToIf. Every dialog is opened
    ''' in EDIT_ITEM mode and shown modally, so UpdateListView runs only after it closes.
    ''' </summary>
    Private Sub ShowEditFormAndUpdate()

        'Show the add/edit form for the selected item
        Try


            'Get the index for the item to be edited
            Dim cmd As cCommand
            Dim cmdType As COMMAND_TYPE

            ' The caller must set gSelectedListViewIndex to a valid index first; both
            ' btnViewEdit_Click and lvProgram_DoubleClick reject -1.
            cmd = gProgram.GetCommandAtIndex(gSelectedListViewIndex)
            cmdType = cmd.CommandType
            Select Case cmdType
                Case COMMAND_TYPE.EXTEND
                    Dim myForm As New FormExtend()
                    myForm.EntryMode = ENTRY_MODE.EDIT_ITEM
                    myForm.ShowDialog()
                Case COMMAND_TYPE.RETRACT
                    Dim myForm As New FormRetract()
                    myForm.EntryMode = ENTRY_MODE.EDIT_ITEM
                    myForm.ShowDialog()
                Case COMMAND_TYPE.MOVETO
                    Dim myForm As New FormMoveTo()
                    myForm.EntryMode = ENTRY_MODE.EDIT_ITEM
                    myForm.ShowDialog()
                Case COMMAND_TYPE.CONTINUOUS_MOVE
                    Dim myForm As New FormContinuousMove()
                    myForm.EntryMode = ENTRY_MODE.EDIT_ITEM
                    myForm.ShowDialog()
                Case COMMAND_TYPE.SET_POSITION
                    Dim myForm As New FormSetPosition()
                    myForm.EntryMode = ENTRY_MODE.EDIT_ITEM
                    myForm.ShowDialog()
                Case COMMAND_TYPE.SET_OUTPUTS
                    Dim myForm As New FormSetOutputs()
                    myForm.EntryMode = ENTRY_MODE.EDIT_ITEM
                    myForm.ShowDialog()
                Case COMMAND_TYPE.PROGRAMMABLE_STOP
                    Dim myForm As New FormProgrammableStop()
                    myForm.EntryMode = ENTRY_MODE.EDIT_ITEM
                    myForm.ShowDialog()
                Case COMMAND_TYPE.IMMEDIATE_STOP
                    Dim myForm As New FormImmediateStop()
                    myForm.EntryMode = ENTRY_MODE.EDIT_ITEM
                    myForm.ShowDialog()
                Case COMMAND_TYPE.JUMP_N_TIMES
                    Dim myForm As New FormJumpNTimes()
                    myForm.EntryMode = ENTRY_MODE.EDIT_ITEM
                    myForm.ShowDialog()
                Case COMMAND_TYPE.GOTO_CMD
                    Dim myForm As New FormGoTo()
                    myForm.EntryMode = ENTRY_MODE.EDIT_ITEM
                    myForm.ShowDialog()
                Case COMMAND_TYPE.GOTO_IF
                    Dim myForm As New FormGoToIf()
                    myForm.EntryMode = ENTRY_MODE.EDIT_ITEM
                    myForm.ShowDialog()
                Case COMMAND_TYPE.GOTO_SUB
                    Dim myForm As New FormGoToSub()
                    myForm.EntryMode = ENTRY_MODE.EDIT_ITEM
                    myForm.ShowDialog()
                Case COMMAND_TYPE.RETURN_CMD
                    Dim myForm As New FormReturn()
                    myForm.EntryMode = ENTRY_MODE.EDIT_ITEM
                    myForm.ShowDialog()
                Case COMMAND_TYPE.RETURN_TO
                    Dim myForm As New FormReturnTo()
                    myForm.EntryMode = ENTRY_MODE.EDIT_ITEM
                    myForm.ShowDialog()
                Case COMMAND_TYPE.FINISH
                    Dim myForm As New FormFinish()
                    myForm.EntryMode = ENTRY_MODE.EDIT_ITEM
                    myForm.ShowDialog()
                Case COMMAND_TYPE.WAIT
                    Dim myForm As New FormWait()
                    myForm.EntryMode = ENTRY_MODE.EDIT_ITEM
                    myForm.ShowDialog()
                Case COMMAND_TYPE.ABORT
                    Dim myForm As New FormAbort()
                    myForm.EntryMode = ENTRY_MODE.EDIT_ITEM
                    myForm.ShowDialog()
                Case COMMAND_TYPE.INT_ON_POS
                    Dim myForm As New FormIntOnPosition()
                    myForm.EntryMode = ENTRY_MODE.EDIT_ITEM
                    myForm.ShowDialog()
                Case COMMAND_TYPE.RESET_CMD
                    Dim myForm As New FormReset()
                    myForm.EntryMode = ENTRY_MODE.EDIT_ITEM
                    myForm.ShowDialog()
                Case COMMAND_TYPE.NOOP
                    Dim myForm As New FormComment()
                    myForm.EntryMode = ENTRY_MODE.EDIT_ITEM
                    myForm.ShowDialog()
                Case COMMAND_TYPE.INPUT_CONFIG
                    Dim myForm As New FormInputConfig()
                    myForm.EntryMode = ENTRY_MODE.EDIT_ITEM
                    myForm.ShowDialog()
                Case COMMAND_TYPE.ENCODER_CONFIG
                    Dim myForm As New FormEncoder()
                    myForm.EntryMode = ENTRY_MODE.EDIT_ITEM
                    myForm.ShowDialog()
                ' A type with no case opens no dialog, but the list is still rebuilt below.
                Case Else
                    'Unknown or unimplemented action in current program version
            End Select

            'refresh the list view
            UpdateListView()
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to display the form", "Display Form Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "List View Actions"
    ''' <summary>
    ''' Rebuilds lvProgram from gProgram. Each row holds the command's index and the three action
    ''' texts from GetActionItems, and the scroll position is kept where possible. Afterwards
    ''' gSelectedListViewIndex is -1, so any edit or remove needs a new selection.
    ''' </summary>
    Private Sub UpdateListView()
        Dim listArray() As String
        Dim lvitem As ListViewItem
        Dim lvArray(3) As String

        Dim numPages As Integer
        Dim lastIndex As Integer
        Dim topVal As Integer
        

        Try
            If lvProgram.Items.Count > 0 Then
                ' The index of the first visible row is saved before Clear, so the view does not
                ' jump back to the top after an edit.
                topVal = lvProgram.TopItem.Index()
            Else
                topVal = 0
            End If

            lvProgram.Items.Clear()

            lastIndex = gProgram.GetListSize() - 1
            For index As Integer = 0 To lastIndex
                ' The first column holds the command's index in gProgram. The selection handlers
                ' read that column to find the command.
                lvArray(0) = index.ToString()
                listArray = gProgram.GetCommandAtIndex(index).GetActionItems()
                lvArray(1) = listArray(0)
                lvArray(2) = listArray(1)
                lvArray(3) = listArray(2)
                lvitem = New ListViewItem(lvArray)
                lvProgram.Items.Add(lvitem)
            Next

            'Make sure the listview is NOT checked
            For Each lvitem In lvProgram.Items
                lvitem.Checked = False
            Next

            ' Clearing the rows drops the selection, so the stored index is reset to match.
            gSelectedListViewIndex = -1

            numPages = CInt(Math.Ceiling(gProgram.ProgramSizeInBytes / 1024))

            ' Shows the size and page count using the same rounding as the download. For example,
            ' 2100 bytes is shown as "2100 bytes / 3 pages".
            lblLength.Text = gProgram.ProgramSizeInBytes().ToString() + " bytes / " + numPages.ToString() + " pages"

            ' The saved top row is restored only if it still exists. If the program shrank from 40
            ' rows to 30 and the top row was 35, the view stays at the top.
            If lvProgram.Items.Count > topVal Then
                lvProgram.TopItem = lvProgram.Items(topVal)
            End If


        Catch ex As Exception
            'Log the current exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to update the program listing", "Program List Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the program chosen in the combobox from the drive into gProgram. Before that it may
    ''' offer to save unsaved edits and warn about undownloaded ones, and it checks the drive
    ''' password.
    ''' </summary>
    Private Sub cmbProgramToRun_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProgramToRun.SelectedIndexChanged

        Dim commandString, answerString As String

        Dim getPasswordForm As New FormGetPassword()

        ' Changes the code makes itself, while downloading is set, are ignored here.
        If downloading = True Then
            Exit Sub
        End If


        Try
            If cmbProgramToRun.SelectedIndex = -1 Then
                Exit Sub
            End If

            ' Only programs larger than 16 bytes that are not saved get the save prompt. The
            ' YesNoCancel result is kept as a number in commandString and compared with the
            ' DialogResult values.
            If gProgram.ProgramSizeInBytes > 16 And gProgramSaved = False Then
                commandString = CInt(MessageBox.Show("The program has been changed. Do you wish to save first?", "Program Has Changed!", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question))
                If commandString = DialogResult.Yes Then
                    SaveFileDialog1.Filter = "Text files (*.txt)|*.txt|All files|*.*"
                    If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                        commandString = SaveFileDialog1.FileName
                        SaveFileDialog1.InitialDirectory = SaveFileDialog1.FileName

                        ' The header command is refreshed with the name field before the program
                        ' is written to the chosen file.
                        gProgram.ProgramCommand.CreateProgramCommand(tbProgramName.Text, 0, 0)

                        gProgram.EncryptProgram(commandString)

                        MessageBox.Show("Program has been saved press OK to open new file.", "Program Saved", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        ' Closing the save dialog without choosing a file leaves the current
                        ' program loaded and skips the retrieve.
                        Exit Sub
                    End If
                ElseIf commandString = DialogResult.Cancel Then
                    Exit Sub
                End If
            End If

            ' gProgramDownloaded = 0 is the False case. This warning appears only when a drive is
            ' attached.
            If gDriveAttached = True AndAlso (gProgramDownloaded = 0 And gProgram.ProgramSizeInBytes > 16) Then
                commandString = CInt(MessageBox.Show("The Program has not been downloaded. Do you wish to Continue?", "Program Has Changed", MessageBoxButtons.YesNo, MessageBoxIcon.Question))
                If commandString = DialogResult.No Then
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            'Log the current exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to save the file.", "File Save Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Try
            ' Undo is cleared because the snapshot belongs to the program that is about to be
            ' replaced.
            gUndoState = UNDO_STATE.NONE
            answerString = ""
            ' The stored password is tried first, and the user is asked only if the drive answers
            ' "NO". A password that the drive accepts is kept in gPassword for later retrievals,
            ' while a second rejection stops before anything is retrieved.
            If gCommManager.CheckPassword(gPassword) = "NO" Then
                getPasswordForm.ShowDialog()
                answerString = getPasswordForm.Password
                If gCommManager.CheckPassword(answerString) = "NO" Then
                    MessageBox.Show("Incorrect Password", "Incorrect Passswordd", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                gPassword = answerString
            End If

            gCommManager.RetrieveProgram(cmbProgramToRun.Text, gPassword)
            ' The name field is refilled from the retrieved program's header, so a later download
            ' or save uses that name.
            tbProgramName.Text = gProgram.ProgramCommand.ProgramName

            UpdateListView()
        Catch ex As Exception
            'Log the current exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to retrieve the program from the drive.", "Drive Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Selects every row by index; this sets the selection only and does not change
    ''' gSelectedListViewIndex directly.
    ''' </summary>
    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        

        lvProgram.SelectedIndices.Clear()
        For index As Integer = 0 To lvProgram.Items.Count - 1
            lvProgram.SelectedIndices.Add(index)
        Next

    End Sub


    ''' <summary>
    ''' Double-clicking a row opens its edit dialog. It does nothing while the program panel is
    ''' hidden.
    ''' </summary>
    Private Sub lvProgram_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvProgram.DoubleClick

        Dim SelectedProgramItems As ListView.SelectedListViewItemCollection

        'Don't allow for running program to have this item clicked on
        If pnlProgram.Visible = False Then
            Exit Sub
        End If

        Try
            SelectedProgramItems = CType(sender, ListView).SelectedItems()

            If SelectedProgramItems.Count = 0 Then gSelectedListViewIndex = -1

            If SelectedProgramItems.Count > 0 Then
                ' With several rows selected, only the first selected row's index is used.
                gSelectedListViewIndex = Convert.ToInt32(SelectedProgramItems.Item(0).SubItems(0).Text)
            End If

            If gSelectedListViewIndex = -1 Then
                MessageBox.Show("You must select a program item first.")
                Exit Sub
            End If

            ShowEditFormAndUpdate()
        Catch ex As Exception
            'Log the current exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when selecting a program item.", "Program List Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The Delete key and, below, Backspace both go through btnRemove_Click, so they get the same
    ''' confirmation and undo snapshot.
    ''' </summary>
    Private Sub lvProgram_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvProgram.KeyDown
        If e.KeyCode = Keys.Delete Then
            btnRemove_Click(sender, e)
        End If
    End Sub
    Private Sub lvProgram_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lvProgram.KeyPress
        If e.KeyChar = vbBack Then
            btnRemove_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Keeps gSelectedListViewIndex in step with the list selection, using the index in the first
    ''' column. It is -1 when nothing is selected.
    ''' </summary>
    Private Sub lvProgram_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvProgram.SelectedIndexChanged
        Dim SelectedProgramItems As ListView.SelectedListViewItemCollection


        Try
            SelectedProgramItems = CType(sender, ListView).SelectedItems()

            If SelectedProgramItems.Count = 0 Then gSelectedListViewIndex = -1

            If SelectedProgramItems.Count > 0 Then
                gSelectedListViewIndex = Convert.ToInt32(SelectedProgramItems.Item(0).SubItems(0).Text)
            End If

        Catch ex As Exception
            'Log the current exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when selecting a program item.", "Program List Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Removes the selected commands after confirmation. gProgram is first copied into gUndoProgram
    ''' and the undo state is set, so each removal can be undone.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim response As Integer

        Try
            'Double check this with an Are you sure prompt
            If gSelectedListViewIndex = -1 Then
                MessageBox.Show("You must select a program item first.")
                Exit Sub
            End If


            If lvProgram.SelectedItems.Count > 1 Then

                response = MessageBox.Show("Are you sure you wish to remove these items?" + vbCrLf + vbCrLf + _
                    "Press YES if you wish to continue", "Remove Items?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If response = vbYes Then


                    ' The snapshot is taken once, before any removal, so one undo restores every
                    ' item removed in this batch.
                    gProgram.CopyProgram(gUndoProgram)
                    gUndoState = UNDO_STATE.UNDO
                    ' SelectedIndices still holds the indices from before any removal, in
                    ' ascending order, and each removal shifts the later commands down by one.
                    ' Subtracting the loop count corrects for that: selecting 2, 5 and 7 removes
                    ' 2, then 5-1=4, then 7-2=5.
                    For index As Integer = 0 To lvProgram.SelectedItems.Count - 1
                        gProgram.RemoveAction(lvProgram.SelectedIndices(index) - index)
                    Next

                    'refresh the list
                    UpdateListView()

                End If

            Else
                response = MessageBox.Show("Are you sure you wish to remove this item?" + vbCrLf + vbCrLf + _
                    "Press YES if you wish to continue", "Remove Item?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If response = vbYes Then

                    gProgram.CopyProgram(gUndoProgram)
                    gUndoState = UNDO_STATE.UNDO
                    ' With one row selected, the index comes from gSelectedListViewIndex rather
                    ' than from SelectedIndices.
                    gProgram.RemoveAction(gSelectedListViewIndex)

                    'refresh the list
                    UpdateListView()

                End If

            End If

        Catch ex As Exception
            'Log the current exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to remove a program item.", "Program List Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears gProgram to start a new program, after the same save and undownloaded checks the
    ''' combobox handler makes.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim fname As String
        Dim resp As Integer

        Try
            ' Here the YesNoCancel result is stored as an Integer and compared with vbYes and
            ' vbCancel.
            If gProgram.ProgramSizeInBytes > 16 And gProgramSaved = False Then
                resp = MessageBox.Show("The Program had been changed. Do you wish to save first?", "Program Has Changed!", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If resp = vbYes Then
                    SaveFileDialog1.Filter = "Text files (*.txt)|*.txt|All files|*.*"
                    If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                        fname = SaveFileDialog1.FileName
                        SaveFileDialog1.InitialDirectory = SaveFileDialog1.FileName

                        gProgram.ProgramCommand.CreateProgramCommand(tbProgramName.Text, 0, 0)

                        gProgram.EncryptProgram(fname)

                        MessageBox.Show("Program has been saved press OK to open new file.", "Program Saved", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        Exit Sub
                    End If

                ElseIf resp = vbCancel Then
                    Exit Sub
                End If
            End If


            If gDriveAttached = True AndAlso (gProgramDownloaded = 0 And gProgram.ProgramSizeInBytes > 16) Then
                resp = MessageBox.Show("The Program has not been downloaded. Do you want to continue?", "Program Has Changed", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If resp = vbNo Then
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            'Log the current exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to save the file.", "File Save Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Try
            gUndoState = UNDO_STATE.NONE
            ' Undo is cleared before the program is emptied, so the old program cannot be restored
            ' into the new one.
            gProgram.ClearProgram()
            tbProgramName.Text = ""
            UpdateListView()
        Catch ex As Exception
            'Log the current exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to open a new program.", "New Program Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the edit dialog for the current selection, which needs gSelectedListViewIndex to be
    ''' set.
    ''' </summary>
    Private Sub btnViewEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewEdit.Click
        Try
            'Show the Form
            If gSelectedListViewIndex = -1 Then
                MessageBox.Show("You must select a program item first.")
                Exit Sub
            End If

            ShowEditFormAndUpdate()

        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to display the form", "Display Form Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Copying is handled entirely by Copy.
    ''' </summary>
    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        Copy()
    End Sub

#End Region


End Class
