''' <summary>
''' Dialog for choosing the communications mode; frmMain must be set before it is shown, since Load
''' and both buttons use it.
''' </summary>
Public Class FormCommunications
    Public frmMain As FormMain
    ''' <summary>
    ''' Holds runTimer.Enabled as it was when the dialog opened; only Cancel puts it back.
    ''' </summary>
    Dim timerState As Boolean

    Private Sub FormCommunications_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '-- set the form icon
        Me.Icon = Globals.gFormIcon

        '-- check if we are using a bldc drive
        If Globals.BLDCmode = True Then
            '-- center single drive radio button
            Me.Panel1.Location = Me.GroupBox3.Location
            ' Order matters: Panel1 takes GroupBox3's old spot before GroupBox3 moves up,
            ' otherwise both would end at the same place.
            Me.GroupBox3.Location = Me.GroupBox1.Location
            '-- hide the addressed drive radio button
            Me.GroupBox1.Visible = False
            ' Shortens the form to close the gap left by the hidden GroupBox1.
            Me.Height = 267
        End If

        Try
            '-- turn off the realtime values updating
            timerState = frmMain.runTimer.Enabled
            ' The timer stays off after OK unless the frmMain calls below turn updates back on.
            frmMain.runTimer.Enabled = False

            '-- choose a true option dependent upon the gCommMode
            '   and put any existing drive number in a text box
            Select Case Globals.gCommMode
                ' Any gCommMode not listed leaves no button selected, and OK then falls to the
                ' simple mode branch.
                Case COMM_MODE.INDI : rbSimple.Select()
                Case COMM_MODE.ADDRESSED : rbSingle.Select()
                Case COMM_MODE.BROADCAST : rbParty.Select()
                Case COMM_MODE.OFFLINE : rbOffline.Select()
            End Select

            '-- set the single drive text box to the last used value
            If Globals.gDriveName.StartsWith("#") Then
                ' Strips the "#" that OK adds, e.g. "#007" shows as "007", which TryParse later
                ' reads as 7.
                Me.tbSingle.Text = Globals.gDriveName.Substring(1)
            Else
                Me.tbSingle.Text = Globals.gDriveName
            End If

            '-- set tooltips
            ToolTip1.SetToolTip(rbParty, "Brodacasts commands to all attached drives")
            ToolTip1.SetToolTip(rbSimple, "Normal operation with a single drive")
            ToolTip1.SetToolTip(rbSingle, "Two way communication with a specific drive")
            ToolTip1.SetToolTip(rbOffline, "No communication with drives")

        Catch ex As Exception
            Globals.gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occured while trying to load the form", _
                "Error in FormCommunications", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        '-- set the realtime timer updating back to its original value
        frmMain.runTimer.Enabled = timerState
        '-- bye bye
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            '-- determine & set the desired communications mode
            If rbOffline.Checked Then
                '-- 0 = simple, 1 = single, 2 = party, 4 = no communication
                Globals.gCommMode = COMM_MODE.OFFLINE
                ' Returns before any drive search, so no port is opened in offline mode.
                Globals.gDriveName = ""
                '-- Set a default of 5.5 amps for the Max current
                Globals.gDriveMaxCurrent = 5.5
                '-- disable realtime updating of variables
                frmMain.DisableRealtime()

                '-- bye bye
                Me.Close()
                Return
            End If

            ' gCommMode still holds the previous mode here, so the port search runs only when
            ' leaving offline; otherwise the open connection is reused.
            If Globals.gCommMode = COMM_MODE.OFFLINE Then
                '-- search the ports for attached drives
                Dim aryFoundDrives(,), aryPrimDrives(,), arySecDrives(,) As String
                aryFoundDrives = Nothing
                aryFoundDrives = Globals.gCommManager.FindDrives()

                '-- if no drives are found let the user retry or cancel
                While aryFoundDrives.Length = 0

                    If MsgBox("No Drives Found", _
                        MsgBoxStyle.RetryCancel, "No Drives Found") = MsgBoxResult.Cancel Then
                        '-- default to no communiCATION
                        Globals.gCommMode = COMM_MODE.OFFLINE
                        Globals.gDriveName = ""
                        '-- Set a default of 5.5 amps for the Max current
                        Globals.gDriveMaxCurrent = 5.5
                        '-- disable realtime updating of variables
                        frmMain.DisableRealtime()

                        '-- bye bye
                        Me.Close()
                        Return
                    End If
                    aryFoundDrives = Globals.gCommManager.FindDrives()

                End While
                '-- make two dynamic arrays
                Dim alPrimDrives As New ArrayList
                Dim alSecDrives As New ArrayList
                ' -- get the number of loop locations in aryFoundDrives
                ' -- and sort drives into primaries and secondaries
                For i As Integer = 0 To UBound(aryFoundDrives)
                    ' Entries marked "*" in column 0 go to the BLDC list; the marker is removed
                    ' when copied.
                    If aryFoundDrives(i, 0).Contains("*") Then
                        alPrimDrives.Add(i)
                    Else
                        alSecDrives.Add(i)
                    End If
                Next

                ' With no entries the bound is -1, giving an empty array whose Length is 0, which
                ' the checks below rely on.
                ReDim aryPrimDrives(alPrimDrives.Count - 1, 1)
                ReDim arySecDrives(alSecDrives.Count - 1, 1)
                For i As Integer = 0 To alPrimDrives.Count - 1
                    aryPrimDrives(i, 0) = aryFoundDrives(CInt(alPrimDrives(i)), 0).Remove(0, 1)
                    aryPrimDrives(i, 1) = aryFoundDrives(CInt(alPrimDrives(i)), 1)
                Next

                For i As Integer = 0 To alSecDrives.Count - 1
                    arySecDrives(i, 0) = aryFoundDrives(CInt(alSecDrives(i)), 0)
                    arySecDrives(i, 1) = aryFoundDrives(CInt(alSecDrives(i)), 1)
                Next

                ' Only when both kinds are found does the user pick; DriveSelected sets the
                ' BLDC and brush flags as FormMain reads it.
                If arySecDrives.Length > 0 And aryPrimDrives.Length > 0 Then
                    '-- give the user the choice
                    Dim frmDriveType As New FormDriveTypeSelect
                    frmDriveType.ShowDialog(Me)
                    Globals.BLDCmode = frmDriveType.DriveSelected = "BLDC" Or frmDriveType.DriveSelected = "BRUSH"
                    Globals.BLDCmodeBRUSH = frmDriveType.DriveSelected = "BRUSH"
                ElseIf arySecDrives.Length > 0 Then
                    Globals.BLDCmode = False
                ElseIf aryPrimDrives.Length > 0 Then
                    Globals.BLDCmode = True
                End If

                '-- determine the appropriate drive and give the user choices if more
                '   than one drive
                Dim frmDrive As New FormChooseDrive
                If Not Globals.BLDCmode Then
                    frmDrive.aryDrive = arySecDrives
                Else
                    frmDrive.aryDrive = aryPrimDrives
                End If
                frmDrive.ShowDialog(Me)
                ' The chosen entry is used as the port name.
                Dim port As String = frmDrive.chosenDrive
                Me.Refresh()
                '-- indicate to all the system that the drive is present
                Globals.gDriveAttached = True

                '-- Open the communications port
                Try
                    Globals.gCommManager.InitializeCommunications(port)
                Catch ex As Exception
                    ' The dialog stays open, still offline, for another try or Cancel.
                    MsgBox("Unable to open the communications port")
                    Globals.gDriveAttached = False
                    Return
                End Try

                '-- clear the global response array
                For i As Integer = 0 To 12
                    ' gResponseArray must hold at least 13 entries.
                    Globals.gResponseArray(i) = ""
                Next

            End If

            '-- process the dialog selections
            If rbSingle.Checked = True Then
                Dim number As Integer
                Dim isdigit As Boolean = True
                'Data check to ensure a number was entered
                If Integer.TryParse(tbSingle.Text, number) Then
                    ' Addresses run 0 to 255; anything else or non-numeric text is rejected.
                    If number < 0 Or number > 255 Then
                        isdigit = False
                    End If
                Else
                    isdigit = False
                End If
                '-- set the drive to respond to a specific drive
                If isdigit = True Then
                    Globals.gCommMode = COMM_MODE.ADDRESSED
                    ' Zero-padded to three digits, e.g. 7 becomes "#007".
                    Globals.gDriveName = "#" & number.ToString.PadLeft(3, "0"c)
                    '-- enable realtime updating of variables
                    frmMain.EnableRealtime()
                    '-- update the toc on the menu and the combobox
                    '   setting drive max current as well
                    frmMain.AddTOCToMenu()
                    frmMain.AddTOCToCombobox()
                    Dim maxCurrent As Integer
                    maxCurrent = Globals.gCommManager.ReadDriveCurrent()
                    ' A reading of 3850 gives 75 pages; any other reading gives 85.
                    Select Case maxCurrent
                        Case 3850
                            Globals.gPages = 75
                        Case Else
                            Globals.gPages = 85
                    End Select
                    ' The reading is divided by 1000 to get amps, e.g. 3850 becomes 3.85, matching
                    ' the 5.5 default used offline.
                    Globals.gDriveMaxCurrent = maxCurrent / 1000
                    '-- enable the heartbeat and pagechange timers
                    frmMain.Enable_Updates()

                    '-- bye bye
                    Me.Close()
                    Return
                Else
                    MessageBox.Show("Please enter a drive designation between 0 and 255", _
                        "Incorrect drive designation", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' The dialog stays open for correction; gCommMode is not yet changed, so a
                    ' retry from offline repeats the drive search.
                    Return
                End If
            ElseIf rbParty.Checked = True Then
                '-- set the drive to respond to any incoming command
                '   whether intended for him or not!
                Globals.gCommMode = COMM_MODE.BROADCAST
                Globals.gDriveName = ""
                '-- enable realtime updating of variables
                frmMain.EnableRealtime()
                '-- disable the polling timers
                frmMain.Disable_Updates()
                '-- set maximum amperage at 5.5 for we don't know the channel
                Globals.gDriveMaxCurrent = 5.5
            Else
                '-- in case there is just one drive on the network but is not
                '   ID'd, default to him
                Globals.gCommMode = COMM_MODE.INDI
                ' Also reached when no radio button is checked.
                Globals.gDriveName = ""
                '-- enable realtime updating of variables
                frmMain.EnableRealtime()
                '-- enable the polling timers
                frmMain.Enable_Updates()
                '-- update the toc on the menu and the combobox
                '   setting drive max current as well
                frmMain.AddTOCToMenu()
                frmMain.AddTOCToCombobox()
                Dim maxCurrent As Integer
                maxCurrent = Globals.gCommManager.ReadDriveCurrent()
                Select Case maxCurrent
                    Case 3850
                        Globals.gPages = 75
                    Case Else
                        Globals.gPages = 85
                End Select
                Globals.gDriveMaxCurrent = maxCurrent / 1000
            End If

            Me.Close()

        Catch ex As Exception
            Globals.gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occured while trying to set the communications mode", _
                "Error in FormCommunications", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The buttons sit in different group boxes, so Windows Forms only keeps them exclusive within
    ''' each box; these handlers clear the ones in other boxes.
    ''' </summary>
    Private Sub rbSimple_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSimple.CheckedChanged
        '-- if a radio button is clicked make sure the others aint!
        If rbSimple.Checked = True Then
            rbSingle.Checked = False
            rbParty.Checked = False
            rbOffline.Checked = False
        End If
    End Sub

    Private Sub rbSingle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSingle.CheckedChanged
        '-- if a radio button is clicked make sure the others aint!
        If rbSingle.Checked = True Then
            rbSimple.Checked = False
            rbOffline.Checked = False
        End If
    End Sub

    Private Sub rbParty_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbParty.CheckedChanged
        '-- if a radio button is clicked make sure the others aint!
        If rbParty.Checked = True Then
            rbSimple.Checked = False
            rbOffline.Checked = False
        End If
    End Sub

    Private Sub rbOffline_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbOffline.CheckedChanged
        '-- if a radio button is clicked make sure the others aint!
        If rbOffline.Checked = True Then
            rbSingle.Checked = False
            rbParty.Checked = False
            rbSimple.Checked = False
        End If
    End Sub

End Class
