' Collects a brushless or brushed motor's electrical and leadscrew parameters, checks them,
' remembers up to five named configurations in application settings, and can push the motor and
' encoder settings to a connected drive. Load recalls the saved lists into the shared globals
' gBldcMotors and gBldcConfig, fills the drive list from aryDrive and validates once. Each
' field-leave or unit change re-runs ValidateForm, which colours bad fields. OK validates again,
' parses a part number, saves the configuration, sets the global communication mode and, when
' online, opens the port and sends two commands.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Diagnostics
Public Class FormConfigGUIbldc

    ''' <summary>
    ''' Text of the drive picked in cmbDrives when OK is pressed; passed to
    ''' InitializeCommunications.
    ''' </summary>
    Public chosenDrive As String
    ''' <summary>
    ''' Two-column table that must be set before Load when not offline: column 0 is the drive name
    ''' shown in cmbDrives, column 1 its maximum current in milliamps, read as text.
    ''' </summary>
    Public aryDrive(,) As String
    ''' <summary>
    ''' Mode chosen by OK (INDI or OFFLINE), or OFFLINE after Cancel.
    ''' </summary>
    Public commMode As Integer = 0
    ''' <summary>
    ''' Supplies both the range strings shown as tooltips and the per-field checks used by
    ''' ValidateForm.
    ''' </summary>
    Public validator As New cValidator
    Private origColor As Color
    Private errColor As Color
    ''' <summary>
    ''' Unit name passed to ParseBLDC; rewritten by Load and by every ValidateForm call from
    ''' cmbUnits' index.
    ''' </summary>
    Private unitString As String = ""



    ''' <summary>
    ''' Assigning here only updates the in-memory settings; the explicit Save call is in
    ''' SaveSettingsData.
    ''' </summary>
    Private Sub FormConfigGUIbldc_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing


        My.Settings.BldcMotors = gBldcMotors
        My.Settings.BldcConfig = gBldcConfig

    End Sub

   

    ''' <summary>
    ''' Enter acts like pressing OK, and marking it handled stops the key from being processed
    ''' further.
    ''' </summary>
    Private Sub FormConfigBUIbldc_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = vbCr Then
            btnOK_Click(sender, e)
            e.Handled = True
        End If

    End Sub
    Private Sub FormConfigGUI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Hiding the control box leaves OK and Cancel as the ways to close the dialog.
        Icon = gFormIcon
        ControlBox = False

        origColor = Color.White
        errColor = Color.LightSalmon

        cbPartLead.BackColor = origColor
        cPartCount.BackColor = origColor
        cbPartVoltage.BackColor = origColor
        cbPartVconstant.BackColor = origColor
        cbPartResistance.BackColor = origColor
        cbPartInductance.BackColor = origColor
        cbPartPoleCount.BackColor = origColor

        ToolTip1.SetToolTip(Me.cbPartVoltage, validator.OpVoltageRange)
        ToolTip1.SetToolTip(Me.cbPartVconstant, validator.KeConstantRange)
        ToolTip1.SetToolTip(Me.cbPartResistance, validator.ResistanceRange)
        ToolTip1.SetToolTip(Me.cPartCount, validator.ResolutionRange)
        ToolTip1.SetToolTip(Me.cbPartInductance, validator.InductanceRange)
        ToolTip1.SetToolTip(Me.cbPartPoleCount, validator.PoleCountRange)
        ToolTip1.SetToolTip(Me.ScrewUnits, "Native units of leadscrew")

        'Checks for last motor configurations
        Try
            ' Loads the saved motor names; selecting index 0 raises
            ' cbMotorNames_SelectedIndexChanged, which also fills the fields.
            gBldcMotors = My.Settings.BldcMotors
            Me.cbMotorNames.Items.Clear()
            If gBldcMotors.Count > 0 Then
                For Count = 0 To gBldcMotors.Count - 1
                    Me.cbMotorNames.Items.Add(gBldcMotors.Item(Count))
                Next
                Me.cbMotorNames.SelectedIndex = 0

            End If

            ' gBldcConfig is a list parallel to gBldcMotors: entry i is the comma-separated
            ' configuration for name i, in the field order written by SaveSettingsData.
            gBldcConfig = My.Settings.BldcConfig

            Dim mc As Integer = Me.cbMotorNames.SelectedIndex()

            If gBldcMotors.Count > 0 Then
                Dim motorparam() As String

                ' Fields 0 and 2 are combo indices, the rest are text; for example
                ' "0,5,1,24,3.5,1.2,2.1,8,1000" gives inches, lead 5, screw units index 1, and so
                ' on.
                motorparam = gBldcConfig.Item(mc).Split(",")
                Me.cmbUnits.SelectedIndex = motorparam(0)
                Me.cbPartLead.Text = motorparam(1)
                Me.ScrewUnits.SelectedIndex = motorparam(2)
                Me.cbPartVoltage.Text = motorparam(3)
                Me.cbPartVconstant.Text = motorparam(4)
                Me.cbPartResistance.Text = motorparam(5)
                Me.cbPartInductance.Text = motorparam(6)
                Me.cbPartPoleCount.Text = motorparam(7)
                Me.cPartCount.Text = motorparam(8)
            End If
        Catch ex As Exception

        End Try

        ' The last saved measurement unit overrides the one just recalled from the motor's
        ' configuration.
        Me.cmbUnits.SelectedIndex = My.Settings.Units
        Dim selectedUnits As UNITS
        Select Case Me.cmbUnits.SelectedIndex
            Case 0
                selectedUnits = UNITS.ENGLISH
                unitString = "inches"
            Case 1
                selectedUnits = UNITS.METRIC
                unitString = "millimeters"
            Case 2
                selectedUnits = UNITS.RPS
                unitString = "RPS"
            Case 3
                selectedUnits = UNITS.RPM
                unitString = "RPM"
        End Select
        'populates available drives
        Try
            ' Offline mode hides drive selection. Setting cbCommMode to 1 first makes its handler
            ' show the address box, so the address controls are hidden afterwards.
            If gCommMode = COMM_MODE.OFFLINE Then
                Me.cmbDrives.Visible = False
                Me.cbCommMode.SelectedIndex = 1
                Me.cbCommMode.Visible = False
                Me.tbAddress.Visible = False
                Me.lblAddress.Visible = False
                Me.Label2.Visible = False
                Me.Label1.Visible = False
            Else
                ' aryDrive has two columns, so Length / 2 is its row count: a 3-by-2 array has
                ' Length 6 and gives rows 0 to 2.
                For i As Integer = 0 To (aryDrive.Length / 2) - 1
                    cmbDrives.Items.Add(aryDrive(i, 0))
                    Me.cmbDrives.SelectedIndex = 0
                Next
                Me.cbCommMode.SelectedIndex = 0
            End If
            ' When the brushed-motor bit is set in BLDCmode, the pole count is forced to 1 and
            ' locked.
            If (BLDCmode And BLDCmodeBRUSH) Then
                Me.cbPartPoleCount.Text = 1
                Me.cbPartPoleCount.Enabled = False
            End If
            ValidateForm()
        Catch ex1 As Exception
            ' Any failure here, such as aryDrive not being set, closes the dialog and logs the
            ' error.
            Me.Close()
            gLog.WriteToEventLog(ex1.Message, ex1.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("Unable to configure the form.", "Configuration Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim pn As New cPartNumber
        Dim bPartNumber As Boolean
        Dim CommandString As String


        Try
            ' Blank fields pass ValidateForm, so emptiness is checked separately below.
            If ValidateForm() Then

           
            If Me.cbPartLead.Text.Trim = "" Or Me.cbPartVoltage.Text.Trim = "" Or Me.cbPartResistance.Text.Trim = "" Or Me.cbPartVconstant.Text.Trim = "" Or Me.cPartCount.Text = "" Or Me.cbPartInductance.Text = "" Or Me.cbPartPoleCount.Text = "" Then
                MsgBox("Error - Motor values are blank.")
                Exit Sub
            End If

            ' The first check compares the displayed texts, so renaming a cmbUnits entry means
            ' updating these strings. Indices 0 and 1 are linear units and also need a screw unit.
            If Me.cmbUnits.Text <> "inches" And Me.cmbUnits.Text <> "millimeters" And Me.cmbUnits.Text <> "revolutions (per second)" And Me.cmbUnits.Text <> "revolutions (per minute)" Then
                MessageBox.Show("Error - Measurement Unit must be selected.")
                Exit Sub
            ElseIf Me.cmbUnits.SelectedIndex = 0 Or Me.cmbUnits.SelectedIndex = 1 Then
                If Me.ScrewUnits.Text <> "inches" And Me.ScrewUnits.Text <> "millimeters" Then

                    MessageBox.Show("Error - Measurement Unit must be selected.")
                    Exit Sub


                End If
            End If

            If Me.cbMotorNames.Text = "" Then

                MessageBox.Show("Please create a name for the following motor configuration")
                Exit Sub
            End If
            chosenDrive = Me.cmbDrives.Text

            If (gCommMode <> COMM_MODE.OFFLINE) Then
                ' The drive's milliamp text is turned into amps, e.g. "2600" becomes 2.6.
                gDriveMaxCurrent = Double.Parse(aryDrive(Me.cmbDrives.SelectedIndex, 1)) / 1000
            Else
                gDriveMaxCurrent = 5.0
            End If

            ' gPages is 75 only for a 2600 mA drive (2.6 A). Every other value, including the
            ' offline 5.0, gives 85.
            Select Case gDriveMaxCurrent
                Case 2.6
                    gPages = 75
                Case Else
                    gPages = 85
            End Select

  


            'check that all part number numbers were populated
            bPartNumber = pn.ParseBLDC(Me.cbPartLead.Text.Trim, cbPartVoltage.Text.Trim, cbPartVconstant.Text.Trim, cbPartResistance.Text.Trim, ScrewUnits.Text, unitString, cPartCount.Text, cbPartPoleCount.Text)

            If bPartNumber = False Then
                Exit Sub
            Else

                ' Stored as voltage, Ke constant, resistance, inductance and pole count, in that
                ' order.
                BldcDriveSettings = (cbPartVoltage.Text.Trim & "," & cbPartVconstant.Text.Trim & "," & cbPartResistance.Text.Trim & "," & cbPartInductance.Text.Trim & "," & cbPartPoleCount.Text.Trim)
            End If
            
                'keep track of the last configurations
                SaveSettingsData()
                ' Index 0 means a drive is attached and 1 means offline; this is the same mapping
                ' Load uses when it forces index 1.
                Select Case cbCommMode.SelectedIndex
                    'Drive exists and parameters are uploaded from the drive
                    Case 0
                        gCommMode = COMM_MODE.INDI
                        commMode = COMM_MODE.INDI
                        gDriveName = ""
                    Case 1
                        gCommMode = COMM_MODE.OFFLINE
                        commMode = COMM_MODE.OFFLINE
                        gDriveName = ""
                End Select

                ' Online only: open the port to the chosen drive, then send the motor-parameter
                ' command followed by the encoder-configuration command.
                If commMode <> COMM_MODE.OFFLINE Then
                gDriveAttached = True
                    Try
                        gCommManager.InitializeCommunications(chosenDrive)
                    Catch ex As Exception
                        ' The dialog stays open for another try or Cancel; nothing is sent.
                        MsgBox("Unable to open the communications port")
                        gDriveAttached = False
                        Exit Sub
                End Try
                Dim packet As New cCommand
                Dim drivename As String = cmbDrives.SelectedItem
                ' The text is scaled by 1000 and rounded to an integer, e.g. resistance "1.25"
                ' becomes 1250; Ke and inductance use the same scale.
                Dim setres As Integer = CInt(Me.cbPartResistance.Text * 1000)
                Dim setinductance As Integer = CInt(Me.cbPartInductance.Text * 1000)
                ' The pole count text converts implicitly to an integer, so it must already be a
                ' whole number.
                Dim setpolecount As Integer = Me.cbPartPoleCount.Text
                Dim setKe As Integer = CInt(Me.cbPartVconstant.Text * 1000)
                packet.CreateSetMotorParameters(setres, setinductance, setpolecount, setKe)
                CommandString = packet.GetCommand
                gCommManager.ExecuteCommand(CommandString)
                packet.EncoderEnabled = True
                packet.StallEnabled = False
                packet.DeadBandEnabled = False
                ' The encoder is enabled with stall detection and deadband off; the count from
                ' cPartCount is passed as the resolution argument.
                packet.CreateEncoderConfigCommandFromForm("", "", "0", "0", packet.DeadBandEnabled, packet.StallEnabled, packet.EncoderEnabled, Me.cPartCount.Text, 0, 10, "0")
                CommandString = packet.GetCommand
                'remove the last comma and resolitution made different to avoid error
                CommandString = CommandString.Substring(0, CommandString.Length - 1)

                'Adding another value into spi reference 3, 0 value
                Dim pairs() As String

                pairs = CommandString.Split(",")
                ' Keeps fields 0, 1, 3, 4 and 5 and puts 0 in field 2; for example "A,B,C,D,E,F,"
                ' becomes "A,B,C,D,E,F" and then "A,B,0,D,E,F".
                CommandString = (pairs(0) & "," & pairs(1)) + ",0," & pairs(3) & "," & pairs(4) & "," & pairs(5)

                gCommManager.ExecuteCommand(CommandString)


            End If

            ' The dialog closes only after a successful save and, when online, after both commands
            ' are sent.
            Me.Close()
        Else
            MessageBox.Show("Error - Input values out of range.")


        End If
    Catch ex1 As IDEA_Exception

        ' Part-number problems raised as IDEA_Exception show their own message; any other error
        ' gets the generic text below.
        MessageBox.Show(ex1.Message, "Part Number Error", MessageBoxButtons.OK, MessageBoxIcon.Error)


    Catch ex As Exception

        MessageBox.Show("An error occurred while attempting to validate the part number.", "Part Number Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Try
    End Sub

   

    ''' <summary>
    ''' Cancel leaves the mode offline and also closes the owning form, so this dialog must be shown
    ''' with an owner.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        commMode = COMM_MODE.OFFLINE
        Me.Close()
        Me.Owner.Close()

    End Sub

    ''' <summary>
    ''' The address box appears only for index 1, the offline choice.
    ''' </summary>
    Private Sub cbCommMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCommMode.SelectedIndexChanged
        If Me.cbCommMode.SelectedIndex = 1 Then
            Me.lblAddress.Visible = True
            Me.tbAddress.Visible = True
        Else
            Me.lblAddress.Visible = False
            Me.tbAddress.Visible = False
        End If
    End Sub

    Private Sub cmbDrives_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDrives.SelectedIndexChanged
        Dim selecteddrive As String = cmbDrives.SelectedItem
        Dim pages() As String = Nothing
        Dim paramname As String = ""

        Try

        Catch ex2 As Exception
            gLog.WriteToEventLog(ex2.Message, ex2.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred while reading motor parameters from the drive.", "Error in FormExtend", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Keeps a most-recently-used list of at most five motors: the saved name moves to the front
    ''' with its new configuration. For example, names [A, B, C] saved as B become [B, A, C]; a new
    ''' name D goes to the front, and a sixth entry drops the last one.
    ''' </summary>
    Private Sub SaveSettingsData()
        Dim configuration As String = ""
        Dim existingname As String
        Dim pos As Integer

        ' Field order must match the indices read back in Load and
        ' cbMotorNames_SelectedIndexChanged: units index, lead, screw units index, voltage, Ke,
        ' resistance, inductance, pole count, count.
        configuration = CStr(Me.cmbUnits.SelectedIndex) & "," & (Me.cbPartLead.Text) & "," & CStr(Me.ScrewUnits.SelectedIndex) & "," & (Me.cbPartVoltage.Text & "," & (Me.cbPartVconstant.Text & "," & (Me.cbPartResistance.Text & "," & (Me.cbPartInductance.Text & "," & (Me.cbPartPoleCount.Text & "," & (Me.cPartCount.Text))))))

        existingname = Me.cbMotorNames.Text

        ' Removing and inserting at the same position in both lists keeps names and configurations
        ' paired.
        If gBldcMotors.Contains(existingname) Then
            pos = gBldcMotors.IndexOf(existingname)

            gBldcMotors.RemoveAt(pos)
            gBldcMotors.Insert(0, existingname)
            gBldcConfig.RemoveAt(pos)
            gBldcConfig.Insert(0, configuration)

        Else

            gBldcMotors.Insert(0, existingname)


            gBldcConfig.Insert(0, configuration)


        End If
        If gBldcMotors.Count > 5 Then
            gBldcMotors.RemoveAt(gBldcMotors.Count - 1)
            gBldcConfig.RemoveAt(gBldcConfig.Count - 1)
        End If

        My.Settings.BldcMotors = gBldcMotors
        My.Settings.BldcConfig = gBldcConfig

        My.Settings.Units = cmbUnits.SelectedIndex
        ' Persists the lists and the measurement unit so that the next Load recalls them.
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' This procedure loops through all the text boxes and indicates any invalid values.
    ''' </summary>
    ''' <remarks></remarks>
    Private Function ValidateForm() As Boolean

        ' Resets every combo box to the normal colour, then checks each non-blank field and
        ' colours each failing one. It returns False if any field fails or if an exception occurs,
        ' since the function's return value then stays at its default.
        Dim FoundError As Boolean = False
        Dim c1 As Control
        Try
            Dim unitType As UNITS
            Select Case Me.cmbUnits.SelectedIndex
                Case 0
                    unitType = UNITS.ENGLISH
                    unitString = "inches"
                Case 1
                    unitType = UNITS.METRIC
                    unitString = "millimeters"
                Case 2
                    unitType = UNITS.RPS
                    unitString = "RPS"
                Case 3
                    unitType = UNITS.RPM
                    unitString = "RPM"
            End Select

            'update tooltips with new validator
            Select Case ScrewUnits.SelectedIndex
                Case 0
                    ToolTip1.SetToolTip(Me.cbPartLead, validator.LeadRange(UNITS.ENGLISH))
                Case 1
                    ToolTip1.SetToolTip(Me.cbPartLead, validator.LeadRange(UNITS.METRIC))
            End Select

            For Each c1 In Controls
                If TypeOf c1 Is ComboBox Then
                    CType(c1, ComboBox).BackColor = origColor
                End If
            Next
            Me.cbPartLead.BackColor = origColor
            Me.cPartCount.BackColor = origColor
            Me.cbPartVoltage.BackColor = origColor
            Me.cbPartVconstant.BackColor = origColor
            Me.cbPartResistance.BackColor = origColor
            Me.cbPartInductance.BackColor = origColor
            Me.cbPartPoleCount.BackColor = origColor

            If Me.cbPartLead.Text <> "" Then
                ' Rotary units pass RPS or RPM straight through; otherwise screw units index 1
                ' validates as metric and anything else as English.
                If validator.validateLead(Me.cbPartLead.Text, If(unitType = UNITS.RPS Or unitType = UNITS.RPM, unitType, If(ScrewUnits.SelectedIndex = 1, UNITS.METRIC, UNITS.ENGLISH))) = False Then
                    Me.cbPartLead.BackColor = errColor
                    FoundError = True
                End If
            End If

            If Me.cbPartVoltage.Text <> "" Then
                If validator.validateOperatingVoltage(Me.cbPartVoltage.Text) = False Then
                    Me.cbPartVoltage.BackColor = errColor
                    FoundError = True
                End If
            End If

            If Me.cbPartVconstant.Text <> "" Then
                If validator.validateKeConstant(Me.cbPartVconstant.Text) = False Then
                    Me.cbPartVconstant.BackColor = errColor
                    FoundError = True
                End If
            End If

            If Me.cbPartResistance.Text <> "" Then
                If validator.validateResistance(Me.cbPartResistance.Text) = False Then
                    Me.cbPartResistance.BackColor = errColor
                    FoundError = True
                End If
            End If

            If Me.cbPartInductance.Text <> "" Then
                If validator.validateInductance(Me.cbPartInductance.Text) = False Then
                    Me.cbPartInductance.BackColor = errColor
                    FoundError = True
                End If
            End If

            If Me.cbPartPoleCount.Text <> "" Then
                If validator.validatePoleCount(Me.cbPartPoleCount.Text) = False Then
                    Me.cbPartPoleCount.BackColor = errColor
                    FoundError = True
                End If
            End If

            If Me.cPartCount.Text <> "" Then
                If validator.validateResolution(Me.cPartCount.Text) = False Then
                    Me.cPartCount.BackColor = errColor
                    FoundError = True
                End If
            End If


            If FoundError = True Then
                ValidateForm = False
            Else
                ValidateForm = True
            End If
        Catch ex1 As Exception

            gLog.WriteToEventLog(ex1.Message, ex1.StackTrace.ToString(), EventLogEntryType.Warning)
            MessageBox.Show("An error occurred during validation, please verify all fields and resubmit.", "Error in FormExtend", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return ValidateForm

    End Function

    ''' <summary>
    ''' A non-zero numeric lead makes the screw-unit selector visible again, then the form is
    ''' revalidated.
    ''' </summary>
    Private Sub cbPartLead_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim d As Double
        If Double.TryParse(Me.cbPartLead.Text, d) = True Then
            If Me.cbPartLead.Text <> 0 Then
                If Me.ScrewUnits.Visible = False Then
                    Me.ScrewUnits.Visible = True
                End If
            End If
        End If

        ValidateForm()

    End Sub

    Private Sub cmbUnits_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUnits.SelectedIndexChanged
        ' Indices 2 and 3 are rotary units, which have no leadscrew, so lead is hidden and set to
        ' 0.
        If cmbUnits.SelectedIndex = 2 Or cmbUnits.SelectedIndex = 3 Then
            Me.ScrewUnits.Visible = False
            Me.cbPartLead.Visible = False
            Me.Label5.Visible = False
            Me.cbPartLead.Text = 0
        Else
            ' On returning from a rotary unit, the lead and screw unit are restored from the saved
            ' configuration of the selected motor.
            If Me.ScrewUnits.Visible = False Then

                Me.ScrewUnits.Visible = True
                Me.cbPartLead.Visible = True
                Me.Label5.Visible = True
                gBldcConfig = My.Settings.BldcConfig
                Dim mc As Integer = Me.cbMotorNames.SelectedIndex()

                ' A newly typed name has no recalled configuration (index -1).
                If gBldcMotors.Count > 0 And mc > -1 Then
                    Dim motorparam() As String

                    motorparam = gBldcConfig.Item(mc).Split(",")
                    Me.cbPartLead.Text = motorparam(1)
                    Me.ScrewUnits.SelectedIndex = motorparam(2)
                End If

            End If


        End If
        ValidateForm()
    End Sub


    ''' <summary>
    ''' These handlers are wired to Leave, so validation runs when focus leaves a field rather than
    ''' on every keystroke.
    ''' </summary>
    Private Sub cPartCount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cPartCount.Leave
        ValidateForm()
    End Sub

    Private Sub ScrewUnits_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScrewUnits.SelectedIndexChanged
        ValidateForm()
    End Sub


    ''' <summary>
    ''' Reloads the saved lists and copies all nine stored fields of the chosen motor into the
    ''' controls. Setting cmbUnits and ScrewUnits here raises their own handlers, which revalidate.
    ''' </summary>
    Private Sub cbMotorNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMotorNames.SelectedIndexChanged
        Dim indx As Integer = Me.cbMotorNames.SelectedIndex()

        gBldcConfig = My.Settings.BldcConfig
        Dim mc As Integer = Me.cbMotorNames.SelectedIndex()

        If gBldcMotors.Count > 0 Then
            Dim motorparam() As String

            motorparam = gBldcConfig.Item(mc).Split(",")
            Me.cmbUnits.SelectedIndex = motorparam(0)
            Me.cbPartLead.Text = motorparam(1)
            Me.ScrewUnits.SelectedIndex = motorparam(2)
            Me.cbPartVoltage.Text = motorparam(3)
            Me.cbPartVconstant.Text = motorparam(4)
            Me.cbPartResistance.Text = motorparam(5)
            Me.cbPartInductance.Text = motorparam(6)
            Me.cbPartPoleCount.Text = motorparam(7)
            Me.cPartCount.Text = motorparam(8)
        End If


    End Sub

    Private Sub cbPartLead_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbPartLead.Leave
        ValidateForm()
    End Sub

    Private Sub btHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btHelp.Click
        'opens the guide
        Try
            ' Opens the guide beside the executable through the shell's file association.
            Dim procGuide As Process = System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\Motor Setup Guide.pdf")

        Catch ex As Exception
            ' The error is classified by exact message text, so any other wording, such as a
            ' localized one, gets the generic message.
            If ex.Message = "The system cannot find the file specified" Then
                MessageBox.Show("Unable to find Motor Setup Guide.")
            ElseIf ex.Message = "No application is associated with the specified file for this operation" Then
                MessageBox.Show("You must have Adobe Acrobat Reader installed on your machine to view this file.")
            Else
                MessageBox.Show("Unable to display Motor Setup Guide.")
            End If

        End Try
    End Sub

    ''' <summary>
    ''' Same Leave-triggered revalidation for each remaining motor field.
    ''' </summary>
    Private Sub cbPartInductance_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbPartInductance.Leave
        ValidateForm()
    End Sub

    Private Sub cbPartResistance_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbPartResistance.Leave
        ValidateForm()
    End Sub

    Private Sub cbPartVconstant_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbPartVconstant.Leave
        ValidateForm()
    End Sub

    Private Sub cbPartVoltage_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbPartVoltage.Leave
        ValidateForm()
    End Sub

    Private Sub cbPartPoleCount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbPartPoleCount.Leave
        ValidateForm()
    End Sub
End Class
