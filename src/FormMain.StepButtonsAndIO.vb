' Handles the main form's menu items and buttons for firmware update, communication settings,
' motion profile selection, tuning and scope dialogs, and the buttons that open one dialog per
' step type. Step dialogs opened in NEW_ITEM mode add a step to the program being edited, and the
' list view is refreshed afterwards. The matching "Imm" buttons open the same dialogs in
' EXECUTE_ITEM mode and do not refresh the list. The Digital Inputs/Outputs region maps clicks on
' the indicator ovals to toggle requests sent through gCommManager. Failures are mostly logged
' through gLog and reported in a message box rather than passed on.
Imports System.IO
Imports System.Security.Cryptography

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks the drive's firmware version and picks an image by the drive current it reports, then
    ''' asks the user twice before sending anything. After that it aborts any running motion, loads
    ''' the image, sends an update header with the image length and byte sum, and hands the bytes to
    ''' FormUpdateFirmware. When the dialog closes it rebuilds the program menu and combo box, since
    ''' the update erases the drive's programs.
    ''' </summary>
    Private Sub UpdateFirmwareToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateFirmwareToolStripMenuItem.Click
        ' Holds the whole firmware image in memory so its length and checksum are known before the
        ' update command goes out.
        Dim mem As New MemoryStream
        Dim desprovider As New DESCryptoServiceProvider
        Dim fileCommand As cCommand
        Dim driveCurrent As Integer
        Dim retString As String
        Dim firmwareFile As String
        ' Plain sum of every byte value in the image, with no carry limit, so a two-byte file of
        ' 0x01 and 0xFF gives 1 + 255 = 256.
        Dim checkSum As Integer = 0
        Dim firmStream As FileStream = Nothing

        fileCommand = New cCommand

        Try
            Dim version As Double = gCommManager.ReadFirmwareVersion

            ' Drives reporting a version below 1.0 are rejected before any prompt, and nothing is
            ' sent to them.
            If version < 1.0 Then
                MessageBox.Show("Drive Does not support updating." & Chr(13) & _
                "Cannot update firmware", "Incompatible Device", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return

            End If
            ' The reported drive current is the only key for choosing the image file. Each known
            ' value maps to one .bin file in the application directory.
            driveCurrent = gCommManager.ReadDriveCurrent

            Select Case driveCurrent
                Case 2600
                    firmwareFile = My.Application.Info.DirectoryPath & "\pcm4826_GUI.bin"
                Case 600
                    firmwareFile = My.Application.Info.DirectoryPath & "\pcm4806_GUI.bin"
                Case 3850
                    firmwareFile = My.Application.Info.DirectoryPath & "\PCM7539_GUI.bin"
                Case 5000
                    firmwareFile = My.Application.Info.DirectoryPath & "\PBL4850_GUI.bin"
                ' Any other current value ends the method here. Because of this, the later
                ' confirmation Select Case only ever sees the four listed values and always
                ' assigns retString.
                Case Else
                    MessageBox.Show("No firmware available for device." & Chr(13) & _
                    "Cannot update firmware", "Incompatible Device", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
            End Select

            ' The dialog result is kept in a string and compared with vbNo. A No answer returns
            ' before any command reaches the drive.
            retString = MessageBox.Show("Updating firmware will erase all programs on the drive." & vbCrLf & _
            "Be sure to save all progams to your computer before proceeding." & vbCrLf & _
            vbCrLf & _
            "Proceed?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

            If retString = vbNo Then
                Return
            End If

            ' The second confirmation quotes the installed version, formatted to two decimals, and
            ' the replacement version shown for that drive current.
            Select Case driveCurrent
                Case 2600
                    retString = MessageBox.Show("This will replace firmware version " & version.ToString("0.00") & " with " & " version 2.04 Proceed?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                Case 600
                    retString = MessageBox.Show("This will replace firmware version " & version.ToString("0.00") & " with " & " version 2.04 Proceed?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                Case 3850
                    retString = MessageBox.Show("This will replace firmware version " & version.ToString("0.00") & " with " & " version 2.04 Proceed?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                Case 5000
                    retString = MessageBox.Show("This will replace firmware version " & version.ToString("0.00") & " with " & " version 3.23 Proceed?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            End Select

            ' These Returns and the earlier ones all run before runTimer is disabled, so skipping
            ' the re-enable after the Try leaves the timer as it was.
            If retString = vbNo Then
                Return
            End If

            ' Stops any motion on the drive before the update begins.
            gCommManager.SendAbort()

            ' Pauses the periodic polling timer so it does not talk to the drive while the image
            ' is transferred. It is turned back on after the Try, on both success and failure.
            runTimer.Enabled = False

            firmStream = New FileStream(firmwareFile, FileMode.Open, FileAccess.Read)
            mem.Position = 0
            ' Reads the file one byte at a time. ReadByte returns -1 at end of file, which ends
            ' the loop, so an empty file gives length 0 and checksum 0.
            Dim b As Integer = firmStream.ReadByte
            Dim bArray() As Byte

            Do While b <> -1
                ' A one-element buffer is rebuilt for each byte so that each Write copies exactly
                ' that byte.
                ReDim bArray(0)
                bArray(0) = b

                mem.Write(bArray, 0, 1)
                checkSum += b
                b = firmStream.ReadByte
            Loop

            ' The header command tells the drive how many bytes to expect and what their sum
            ' should be. It must be sent before the data transfer that FormUpdateFirmware
            ' performs.
            fileCommand.CreateUpdateFirmware(mem.Length, checkSum)
            gCommManager.SendCommand(fileCommand.GetCommand)

            ' Rewinds the stream after it was filled so that the update dialog reads from the
            ' first byte.
            mem.Position = 0

            ' Waits 2.5 seconds after the header before starting the transfer.
            Threading.Thread.Sleep(2500)
            ' Passes the last byte index (length minus one) together with the stream.
            Dim fUpdate As New FormUpdateFirmware(mem.Length - 1, mem)
            fUpdate.ShowDialog()

            firmStream.Close()
            mem.Close()

            ' Waits 2 seconds after the transfer before querying the drive again. The program list
            ' in the menu and the combo box is then rebuilt from what the drive now holds.
            Threading.Thread.Sleep(2000)
            RemoveTOCFromMenu()
            AddTOCToMenu()

            AddTOCToCombobox()

        Catch ex As Exception
            ' Closes the file if it was opened. Any failure in this block, including a missing
            ' firmware file, ends in the generic update error message.
            If firmStream IsNot Nothing Then firmStream.Close()
            MessageBox.Show("An error occurred when attempting to update the firmware.", "Update Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        runTimer.Enabled = True

    End Sub

    ''' <summary>
    ''' Remembers BLDCmode before the communications dialog, which gets a reference to this form,
    ''' and refreshes the part number only if the dialog changed the mode.
    ''' </summary>
    Private Sub CommModeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommModeToolStripMenuItem.Click
        Dim oldBLDCmode As Boolean

        oldBLDCmode = BLDCmode

        Try
            Dim commForm As New FormCommunications
            commForm.frmMain = Me
            commForm.ShowDialog()

            If oldBLDCmode <> BLDCmode Then
                UpdatePartNumber()
            End If
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when opening the communications form", "Window Display Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Each "Imm" handler opens its step dialog in EXECUTE_ITEM mode, so the entry is run on the
    ''' drive directly. No UpdateListView call follows, because the program is left unchanged.
    ''' </summary>
    Private Sub btnExtendImm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExtendImm.Click
        Dim extForm As New FormExtend
        extForm.EntryMode = ENTRY_MODE.EXECUTE_ITEM

        extForm.ShowDialog()
    End Sub

    Private Sub btnRetractImm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRetractImm.Click
        Dim retForm As New FormRetract
        retForm.EntryMode = ENTRY_MODE.EXECUTE_ITEM

        retForm.ShowDialog()
    End Sub

    Private Sub btnMoveToImm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveToImm.Click
        Dim mvForm As New FormMoveTo
        mvForm.EntryMode = ENTRY_MODE.EXECUTE_ITEM

        mvForm.ShowDialog()
    End Sub

    Private Sub btnGoAtSpeedImm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGoAtSpeedImm.Click
        Dim gsForm As New FormContinuousMove
        gsForm.EntryMode = ENTRY_MODE.EXECUTE_ITEM

        gsForm.ShowDialog()
    End Sub

    Private Sub btnSetOutputsImm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetOutputsImm.Click
        Dim soForm As New FormSetOutputs
        soForm.EntryMode = ENTRY_MODE.EXECUTE_ITEM

        soForm.ShowDialog()
    End Sub

    Private Sub btnSetPositionImm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetPositionImm.Click
        Dim spForm As New FormSetPosition
        spForm.EntryMode = ENTRY_MODE.EXECUTE_ITEM

        spForm.ShowDialog()
    End Sub

    Private Sub btnStopImm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopImm.Click
        Dim pForm As New FormProgrammableStop
        pForm.EntryMode = ENTRY_MODE.EXECUTE_ITEM

        pForm.ShowDialog()
    End Sub

    Private Sub btnEStopImm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEStopImm.Click
        Dim eForm As New FormImmediateStop
        eForm.EntryMode = ENTRY_MODE.EXECUTE_ITEM

        eForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Sends the reset command only after a Yes answer. Both arguments of
    ''' CreateResetCommandFromForm are empty strings here.
    ''' </summary>
    Private Sub btnResetImm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetImm.Click
        Dim result As Integer
        Dim fileCommand As cCommand
        Try
            result = MsgBox("Are you sure you want to reset the IDEA drive? " & vbCrLf & vbCrLf & "Press YES if you wish to continue", MsgBoxStyle.YesNo)

            If result = vbYes Then
                fileCommand = New cCommand
                fileCommand.CreateResetCommandFromForm("", "")
                gCommManager.SendCommand(fileCommand.GetCommand)

            End If
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when attempting to reset the drive.", "Reset Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The entry mode follows the visible panel: with the immediate panel shown, the encoder entry
    ''' is executed, and otherwise it is added as a new step.
    ''' </summary>
    Private Sub EncoderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EncoderToolStripMenuItem.Click
        Dim eForm As New FormEncoder
        If pnlImmediate.Visible = True Then
            eForm.EntryMode = ENTRY_MODE.EXECUTE_ITEM
        Else
            eForm.EntryMode = ENTRY_MODE.NEW_ITEM
        End If

        eForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Each program-step handler opens its dialog in NEW_ITEM mode and then calls UpdateListView,
    ''' so a step added by the dialog appears in the list at once. The refresh runs however the
    ''' dialog was closed.
    ''' </summary>
    Private Sub btnComment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComment.Click
        Dim cForm As New FormComment
        cForm.EntryMode = ENTRY_MODE.NEW_ITEM

        cForm.ShowDialog()
        UpdateListView()
    End Sub

    ''' <summary>
    ''' Opens the input configuration dialog without setting an entry mode. Errors are logged and
    ''' shown instead of being passed on.
    ''' </summary>
    Private Sub InterruptConfigToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim icForm As New FormInputConfig
            icForm.ShowDialog()
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred when opening the input configuration form", "Window Display Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the BLDC encoder dialog or the standard one from BLDCmode, and runs the entry
    ''' directly in both cases.
    ''' </summary>
    Private Sub btnEncoderImm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEncoderImm.Click
        If BLDCmode = False Then
            Dim encodForm As New FormEncoder
            encodForm.EntryMode = ENTRY_MODE.EXECUTE_ITEM

            encodForm.ShowDialog()
        Else
            Dim ebForm As New FormEncoderBLDC
            ebForm.EntryMode = ENTRY_MODE.EXECUTE_ITEM

            ebForm.ShowDialog()
        End If

    End Sub

    Private Sub btnExtend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExtend.Click
        Dim extForm As New FormExtend
        extForm.EntryMode = ENTRY_MODE.NEW_ITEM

        extForm.ShowDialog()
        UpdateListView()
    End Sub

    Private Sub btnRetract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRetract.Click
        Dim retForm As New FormRetract
        retForm.EntryMode = ENTRY_MODE.NEW_ITEM

        retForm.ShowDialog()
        UpdateListView()
    End Sub

    Private Sub btnMoveTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveTo.Click
        Dim mvForm As New FormMoveTo
        mvForm.EntryMode = ENTRY_MODE.NEW_ITEM

        mvForm.ShowDialog()
        UpdateListView()
    End Sub

    Private Sub btnGoAtSpeed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGoAtSpeed.Click
        Dim gsForm As New FormContinuousMove
        gsForm.EntryMode = ENTRY_MODE.NEW_ITEM

        gsForm.ShowDialog()
        UpdateListView()
    End Sub

    Private Sub btnSetPosition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetPosition.Click
        Dim spForm As New FormSetPosition
        spForm.EntryMode = ENTRY_MODE.NEW_ITEM

        spForm.ShowDialog()
        UpdateListView()
    End Sub

    Private Sub btnSetOutputs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetOutputs.Click
        Dim soForm As New FormSetOutputs
        soForm.EntryMode = ENTRY_MODE.NEW_ITEM

        soForm.ShowDialog()
        UpdateListView()
    End Sub

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        Dim pForm As New FormProgrammableStop
        pForm.EntryMode = ENTRY_MODE.NEW_ITEM

        pForm.ShowDialog()
        UpdateListView()
    End Sub

    Private Sub btnEStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEStop.Click

        Dim eForm As New FormImmediateStop
        eForm.EntryMode = ENTRY_MODE.NEW_ITEM

        eForm.ShowDialog()
        UpdateListView()
    End Sub

    Private Sub btnJumpNTimes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJumpNTimes.Click
        Dim lpForm As New FormJumpNTimes
        lpForm.EntryMode = ENTRY_MODE.NEW_ITEM

        lpForm.ShowDialog()
        UpdateListView()
    End Sub

    Private Sub btnGoTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGoTo.Click
        Dim gtForm As New FormGoTo
        gtForm.EntryMode = ENTRY_MODE.NEW_ITEM

        gtForm.ShowDialog()
        UpdateListView()
    End Sub

    Private Sub btnGoToIf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGoToIf.Click
        Dim gtForm As New FormGoToIf
        gtForm.EntryMode = ENTRY_MODE.NEW_ITEM

        gtForm.ShowDialog()
        UpdateListView()
    End Sub

    Private Sub btnGoToSub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGoToSub.Click
        Dim gtForm As New FormGoToSub
        gtForm.EntryMode = ENTRY_MODE.NEW_ITEM

        gtForm.ShowDialog()
        UpdateListView()
    End Sub

    Private Sub btnReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturn.Click
        Dim rForm As New FormReturn
        rForm.EntryMode = ENTRY_MODE.NEW_ITEM

        rForm.ShowDialog()
        UpdateListView()
    End Sub

    Private Sub btnReturnTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturnTo.Click
        Dim rForm As New FormReturnTo
        rForm.EntryMode = ENTRY_MODE.NEW_ITEM

        rForm.ShowDialog()
        UpdateListView()
    End Sub

    Private Sub btnFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinish.Click
        Dim fForm As New FormFinish
        fForm.EntryMode = ENTRY_MODE.NEW_ITEM

        fForm.ShowDialog()
        UpdateListView()
    End Sub

    Private Sub btnWait_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWait.Click
        Dim wForm As New FormWait
        wForm.EntryMode = ENTRY_MODE.NEW_ITEM

        wForm.ShowDialog()
        UpdateListView()
    End Sub

    Private Sub btnAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbort.Click
        Dim aForm As New FormAbort
        aForm.EntryMode = ENTRY_MODE.NEW_ITEM

        aForm.ShowDialog()
        UpdateListView()
    End Sub

    Private Sub btnIntOnPos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIntOnPos.Click
        Dim iForm As New FormIntOnPosition
        iForm.EntryMode = ENTRY_MODE.NEW_ITEM

        iForm.ShowDialog()
        UpdateListView()
    End Sub

    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        Dim rForm As New FormReset
        rForm.EntryMode = ENTRY_MODE.NEW_ITEM

        rForm.ShowDialog()
        UpdateListView()
    End Sub

    ''' <summary>
    ''' Same NEW_ITEM pattern as the other step buttons, but wrapped so that a failure while
    ''' building or showing the input configuration dialog is logged.
    ''' </summary>
    Private Sub btnInputInt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputInt.Click
        Try
            Dim iForm As New FormInputConfig
            iForm.EntryMode = ENTRY_MODE.NEW_ITEM

            iForm.ShowDialog()
            UpdateListView()
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)

            MessageBox.Show("An error occurred when opening the input configuration form", "Window Display Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub DriveSettingsToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DriveSettingsToolStripMenuItem4.Click

        Try
            Dim mtrForm As New FormChangePartNumberBLDC
            mtrForm.ShowDialog()
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)

            MessageBox.Show("An error occurred when opening the hall cell configuration form", "Window Display Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ConfigMotorFeedbackToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigMotorFeedbackToolStripMenuItem.Click
        Try
            Dim fbForm As New FormFeedbackConfig
            fbForm.ShowDialog()
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)

            MessageBox.Show("An error occurred when opening the hall cell configuration form", "Window Display Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Swaps which profile menu item is visible, so only the other choice is offered. It then
    ''' records trapezoidal as gProfileType = False and sends profile code 0 to the drive.
    ''' </summary>
    Private Sub TrapezoidalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrapezoidalToolStripMenuItem.Click
        SCurveToolStripMenuItem.Visible = True
        TrapezoidalToolStripMenuItem.Visible = False
        ' The menu state and gProfileType are changed before the send, so they stay switched even
        ' when the command fails.
        gProfileType = False

        Try
            Dim moveProfileCommand As New cCommand
            moveProfileCommand.CreateProfileSelectCommand(0)

            gCommManager.SendCommand(moveProfileCommand.GetCommand)
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occured while trying to send the command", "Error in Move Profile Select", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the trapezoidal handler: S-curve is gProfileType = True and profile code 1.
    ''' </summary>
    Private Sub SCurveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SCurveToolStripMenuItem.Click
        TrapezoidalToolStripMenuItem.Visible = True
        SCurveToolStripMenuItem.Visible = False
        gProfileType = True

        Try
            Dim moveProfileCommand As New cCommand
            moveProfileCommand.CreateProfileSelectCommand(1)

            gCommManager.SendCommand(moveProfileCommand.GetCommand)
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)

            MessageBox.Show("An error occured while trying to send the command", "Error in Move Profile Select", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Stops polling while the gain dialog is open. The timer is restarted both after the dialog
    ''' closes and in the error path.
    ''' </summary>
    Private Sub AdjustGainToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdjustGainToolStripMenuItem.Click
        Try
            runTimer.Stop()
            Dim gForm As New FormAdvancedGainSettings
            gForm.ShowDialog()
            runTimer.Start()

        Catch ex As Exception
            runTimer.Start()
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)

            MessageBox.Show("An error occurred when opening the gain adjustment form", "Window Display Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Disables the polling timer for as long as the oscilloscope dialog is open.
    ''' </summary>
    Private Sub btScopeIt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btScopeIt.Click
        runTimer.Enabled = False
        Dim fScope As New FormOscilliscope
        fScope.ShowDialog()
        runTimer.Enabled = True

    End Sub

    ''' <summary>
    ''' Adds an encoder step through the BLDC or standard encoder dialog, chosen by BLDCmode, and
    ''' then refreshes the list in either branch.
    ''' </summary>
    Private Sub btnEncoder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEncoder.Click
        Try
            Dim encodForm As FormEncoder
            If BLDCmode = False Then
                encodForm = New FormEncoder
                encodForm.EntryMode = ENTRY_MODE.NEW_ITEM

                encodForm.ShowDialog()

                UpdateListView()
            Else
                Dim ebForm As New FormEncoderBLDC
                ebForm.EntryMode = ENTRY_MODE.NEW_ITEM

                ebForm.ShowDialog()

                UpdateListView()

            End If

        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)

            MessageBox.Show("An error occurred when opening the input configuration form", "Window Display Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Splits a part number string at its first scale letter (m, u, n or p). A leading '&lt;' or
    ''' '&gt;' selects metric or imperial units. The number after that prefix is scaled by the
    ''' letter, and the text after the letter is read as an integer and multiplied by ten. Example:
    ''' "&lt;25u40" gives the scale letter 'u' at index 3, the parts "&lt;25" and "40", metric
    ''' units, 25 / 1,000,000 = 0.000025, and 40 * 10 = 400.
    ''' </summary>
    Private Sub ParseBLDCpartNumber(ByVal prt As String)
        Dim partNumberArray(2) As String
        Dim scaleLetter As Char
        Dim units As String = ""
        Dim tmpInt As Integer


        Dim tempPN As String = prt
        Dim findSpot As Integer = 0
        Dim tmpDbl As Double
        Dim charArray() As Char = {"m"c, "u"c, "n"c, "p"c}

        ' If none of the four letters occurs, IndexOfAny returns -1 and the Substring call that
        ' follows throws. The string must therefore contain a scale letter.
        findSpot = tempPN.IndexOfAny(charArray)

        scaleLetter = CChar(tempPN.Substring(findSpot, 1))

        ' Split cuts at every occurrence of the letter, so only the text between the first and
        ' second occurrence reaches partNumberArray(1).
        partNumberArray = tempPN.Split(scaleLetter)

        ' First() throws on an empty first part, which happens when the string starts with the
        ' scale letter. A prefix other than '<' or '>' leaves units empty.
        Select Case partNumberArray(0).First()
            Case "<"c
                units = "metric"
            Case ">"c
                units = "imperial"
        End Select

        tmpDbl = 0.0#
        ' Skips the one-character prefix. The rest must parse as a Double, or Parse throws.
        tmpDbl = Double.Parse(partNumberArray(0).Substring(1))


        ' Each letter divides by a further power of 1000, from 10^3 for m up to 10^12 for p.
        Select Case scaleLetter
            Case "m"c
                tmpDbl /= 1000
            Case "u"c
                tmpDbl /= 1000000
            Case "n"c
                tmpDbl /= 1000000000
            Case "p"c
                tmpDbl /= 1000000000000
        End Select


        ' CInt throws if the text after the letter is not numeric, for example when the string
        ' ends with the scale letter.
        tmpInt = CInt(partNumberArray(1))
        tmpInt = tmpInt * 10

    End Sub

#Region "Digital Inputs/Outputs"

    ''' <summary>
    ''' A white oval is taken to mean the output is off, so a click requests ACTIVE, and any other
    ''' fill requests INACTIVE. The oval's colour is not changed here, and the same logic is used
    ''' for outputs 1 to 4.
    ''' </summary>
    Private Sub outOval1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles outOval1.Click
        Dim val As Integer

        Try

            If outOval1.FillColor = Color.White Then
                val = DRIVE_OUTPUT_VALUES.ACTIVE

            Else
                val = DRIVE_OUTPUT_VALUES.INACTIVE

            End If

            ' The first argument is the output channel number, which matches the oval number.
            gCommManager.ToggleOutput(1, val)

        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)

            MessageBox.Show("Unable to toggle the output", "Toggle Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub outOval2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles outOval2.Click
        Dim val As Integer

        Try

            If outOval2.FillColor = Color.White Then
                val = DRIVE_OUTPUT_VALUES.ACTIVE

            Else
                val = DRIVE_OUTPUT_VALUES.INACTIVE

            End If

            gCommManager.ToggleOutput(2, val)

        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)

            MessageBox.Show("Unable to toggle the output", "Toggle Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub outOval3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles outOval3.Click
        Dim val As Integer

        Try

            If outOval3.FillColor = Color.White Then
                val = DRIVE_OUTPUT_VALUES.ACTIVE

            Else
                val = DRIVE_OUTPUT_VALUES.INACTIVE

            End If

            gCommManager.ToggleOutput(3, val)

        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)

            MessageBox.Show("Unable to toggle the output", "Toggle Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub outOval4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles outOval4.Click
        Dim val As Integer

        Try

            If outOval4.FillColor = Color.White Then
                val = DRIVE_OUTPUT_VALUES.ACTIVE

            Else
                val = DRIVE_OUTPUT_VALUES.INACTIVE

            End If

            gCommManager.ToggleOutput(4, val)

        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)

            MessageBox.Show("Unable to toggle the output", "Toggle Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Turns an input interrupt setting into its display text. Any value other than FALLING, RISING
    ''' or BOTH is shown as "GPIO".
    ''' </summary>
    Private Function ReadInputConfig(ByVal config As Integer) As String
        Select Case (config)
            Case INPUT_INTERRUPT.FALLING
                Return "Falling"
            Case INPUT_INTERRUPT.RISING
                Return "Rising"
            Case INPUT_INTERRUPT.BOTH
                Return "Both"
            Case Else
                Return "GPIO"

        End Select
    End Function

    ''' <summary>
    ''' Works like the output ovals but forces a drive input: a white oval requests ACTIVE, and any
    ''' other colour requests INACTIVE, for inputs 1 to 4.
    ''' </summary>
    Private Sub inpOval1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inpOval1.Click
        Dim val As Integer

        Try

            If inpOval1.FillColor = Color.White Then
                val = DRIVE_INPUT_VALUES.ACTIVE

            Else
                val = DRIVE_INPUT_VALUES.INACTIVE

            End If

            ' The first argument is the input channel number, which matches the oval number.
            gCommManager.ToggleInput(1, val)

        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)

            MessageBox.Show("Unable to toggle the output", "Toggle Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub inpOval2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inpOval2.Click
        Dim val As Integer

        Try

            If inpOval2.FillColor = Color.White Then
                val = DRIVE_INPUT_VALUES.ACTIVE

            Else
                val = DRIVE_INPUT_VALUES.INACTIVE

            End If

            gCommManager.ToggleInput(2, val)

        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)

            MessageBox.Show("Unable to toggle the output", "Toggle Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub inpOval3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inpOval3.Click
        Dim val As Integer

        Try

            If inpOval3.FillColor = Color.White Then
                val = DRIVE_INPUT_VALUES.ACTIVE

            Else
                val = DRIVE_INPUT_VALUES.INACTIVE

            End If

            gCommManager.ToggleInput(3, val)

        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)

            MessageBox.Show("Unable to toggle the output", "Toggle Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub inpOval4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inpOval4.Click
        Dim val As Integer

        Try

            If inpOval4.FillColor = Color.White Then
                val = DRIVE_INPUT_VALUES.ACTIVE

            Else
                val = DRIVE_INPUT_VALUES.INACTIVE

            End If

            gCommManager.ToggleInput(4, val)

        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)

            MessageBox.Show("Unable to toggle the output", "Toggle Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' A double click on input ovals 1 and 2 runs the same toggle logic as a single click.
    ''' </summary>
    Private Sub inpOval1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles inpOval1.DoubleClick
        inpOval1_Click(sender, e)
    End Sub
    Private Sub inpOval2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inpOval2.DoubleClick
        inpOval2_Click(sender, e)
    End Sub

#End Region
End Class
