''' <summary>
''' Collects a part number, measurement unit, drive and communication mode, and publishes the
''' results to shared globals and public fields for the owning form. The caller must fill aryDrive
''' before the form loads, because Load builds the drive list from it and closes the form if it
''' cannot. OK validates the entries, derives the drive current and page count, moves the chosen
''' part number to the front of the recent list and sets the comm mode. Cancel marks offline and
''' closes the owner as well. Every close, including a failed load, saves the recent list and unit
''' index to settings.
''' </summary>
Public Class FormConfigGUI
    Public chosenDrive As String
    ''' <summary>
    ''' Two columns per row: column 0 is the name shown in cmbDrives, column 1 is the current read
    ''' by btnOK_Click, so a combo index equals a row index.
    ''' </summary>
    Public aryDrive(,) As String
    Public commMode As Integer = 0
    Public rgsSize As Integer

    Private pnValidator As New cPartNumber

    Private Sub FormConfigGUI_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Settings.PartNumbers = gPartNumbers
        My.Settings.Units = cmbUnits.SelectedIndex
    End Sub

    Private Sub FormConfigGUI_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter runs the same validation as the OK button.
        If e.KeyChar = vbCr Then
            btnOK_Click(sender, e)
            e.Handled = True
        End If
    End Sub

    Private Sub FormConfigGUI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = gFormIcon

        Try

            ' Any failure here, such as an unset setting, is swallowed and leaves the part number
            ' list empty.
            gPartNumbers = My.Settings.PartNumbers
            cbPartNumbers.Items.Clear()
            If gPartNumbers.Count > 0 Then
                For i = 0 To gPartNumbers.Count - 1
                    cbPartNumbers.Items.Add(gPartNumbers(i))
                Next
                cbPartNumbers.SelectedIndex = 0
            End If
        Catch ex As Exception
        End Try

        cbCommMode.SelectedIndex = 0
        Try
            ' The row count is Length / 2, which matches the row count only because the array has
            ' exactly two columns.
            For i As Integer = 0 To (aryDrive.Length / 2) - 1
                cmbDrives.Items.Add(aryDrive(i, 0))
                cmbDrives.SelectedIndex = 0
            Next
            ' Index 0 is selected first so a unit is set even before the saved index is applied;
            ' an out-of-range saved index throws and lands in the Catch, which closes the form.
            cmbUnits.SelectedIndex = 0
            cmbUnits.SelectedIndex = My.Settings.Units
        Catch ex As Exception
            ' Close is requested first, yet the log entry and message below still run.
            Me.Close()
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("Unable to configure the form.", "Configuration Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try

            Dim validPN As Boolean
            Dim tempCol As New Specialized.StringCollection

            If cbPartNumbers.Text.Trim = "" Then
                MsgBox("Error - Part Number is blank.")
                Exit Sub
            End If

            If cmbUnits.Text <> "inches" And cmbUnits.Text <> "millimeters" And cmbUnits.Text <> "steps" Then
                MessageBox.Show("Error - Measurement Unit must be selected.")
                Exit Sub
            End If


            chosenDrive = cmbDrives.Text
            ' Column 1 is the drive's current in mA, divided by 1000 before the page check, so 2600
            ' gives 2.6 and 75 pages. Any other value gives 85.
            gDriveMaxCurrent = Double.Parse(aryDrive(cmbDrives.SelectedIndex, 1)) / 1000.0

            ' Only an exact 2.6 matches, so a current such as 2.5 falls to 85 pages.
            Select Case gDriveMaxCurrent
                Case 2.6
                    gPages = 75
                Case Else
                    gPages = 85
            End Select
            ' A part number it rejects leaves the form open; an IDEA_Exception it throws is shown
            ' by the first Catch.
            validPN = pnValidator.ParsePartNumber(cbPartNumbers.Text.Trim, cmbUnits.Text, rgsSize)
            If Not validPN Then Exit Sub
            cbPartNumbers.Text = cbPartNumbers.Text.ToUpper
            tempCol.Add(cbPartNumbers.Text)
            ' Builds the recent list: the entered number first, then the first four items that
            ' differ from it. A removed match shifts later items down, so i is stepped back to
            ' recheck that slot. With items A,B,C,D,E and entry C, the list becomes C,A,B,D,E.
            For i = 0 To 3
                If cbPartNumbers.Items.Count > i Then
                    If cbPartNumbers.Items(i).ToString <> cbPartNumbers.Text Then
                        tempCol.Add(cbPartNumbers.Items(i))
                    Else
                        cbPartNumbers.Items.RemoveAt(i)
                        i = i - 1
                    End If
                End If
            Next

            ' Cleared only after every check has passed, so a rejected entry keeps the previous
            ' list.
            gPartNumbers.Clear()
            For i = 0 To tempCol.Count - 1
                gPartNumbers.Add(tempCol(i))
            Next
            Select Case cbCommMode.SelectedIndex
                Case 0  ' Single
                    gCommMode = COMM_MODE.INDI
                    commMode = COMM_MODE.INDI
                    gDriveName = ""
                Case 1  ' Addressed
                    Dim canParse As Boolean = True
                    Dim number As Integer
                    If Integer.TryParse(tbAddress.Text, number) Then
                        ' Rejects numbers outside 0 to 255 as well as text that is not a number.
                        If number < 0 Or number > 255 Then
                            canParse = False
                        End If
                    Else
                        canParse = False
                    End If

                    If canParse Then
                        gCommMode = COMM_MODE.ADDRESSED
                        commMode = COMM_MODE.ADDRESSED
                        ' Pads to three digits, so address 7 becomes "#007".
                        gDriveName = "#" & number.ToString.PadLeft(3, "0"c)
                    Else
                        MessageBox.Show("Please enter a drive designation between 0 and 255", "Incorrect drive designation", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                Case 2  ' Broadcast
                    gCommMode = COMM_MODE.BROADCAST
                    commMode = COMM_MODE.BROADCAST
                    gDriveName = ""
                Case 3  ' Offline
                    gCommMode = COMM_MODE.OFFLINE
                    commMode = COMM_MODE.OFFLINE
                    gDriveName = ""
            End Select

            Me.Close()
        Catch ex As IDEA_Exception
            MessageBox.Show(ex.Message, "Part Number Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            MessageBox.Show("An error occurred while attempting to validate the part number.", "Part Number Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Offline tells the caller no connection was configured before the owner is closed too.
        commMode = COMM_MODE.OFFLINE
        Me.Close()
        Me.Owner.Close()
    End Sub

    Private Sub cbCommMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCommMode.SelectedIndexChanged
        ' The address box is shown only in Addressed mode, the only mode that reads it.
        If cbCommMode.SelectedIndex = 1 Then    ' Addressed
            lblAddress.Visible = True
            tbAddress.Visible = True
        Else
            lblAddress.Visible = False
            tbAddress.Visible = False
        End If
    End Sub
End Class
