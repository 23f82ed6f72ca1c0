Public Class FormChangePartNumberBLDC

    Private pnValidator As New cPartNumber()  'part number validator object
    Private validator As New cValidator()     'validator object that will validate fields
    Private origColor As Drawing.Color        'regular BackColor for a textbox on the form
    Private errColor As Drawing.Color         'backcolor for invalid data
    Private unitString As String = ""         'depicts the current leadscrew unit
    Private cmd As cCommand

    'On close, implement the settings files
    Private Sub FormChangePartNumberBLDC_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Copies the globals into My.Settings without calling Save; this form writes them to disk
        ' only in SaveSettingsData.
        My.Settings.BldcMotors = gBldcMotors
        My.Settings.BldcConfig = gBldcConfig
    End Sub

    ''' <summary>
    ''' KeyPreview is set in the designer, so Enter reaches the form before the focused control;
    ''' Handled stops it going further.
    ''' </summary>
    Private Sub FormChangePartNumberBLDC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        'Handle enter key
        If e.KeyChar = Chr(Keys.Enter) Then
            'just call the OK_Button code
            OK_Button_Click(sender, e)

            'indicate that we handled the Enter key
            e.Handled = True
        End If

    End Sub

    Private Sub FormChangePartNumberBLDC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cmd As New cCommand
        Dim data() As String = Nothing

        'Center the form to the parent
        Me.CenterToParent()

        'Disable the control box
        Me.ControlBox = False

        'Set the original and error colors
        origColor = System.Drawing.Color.White
        errColor = System.Drawing.Color.LightSalmon

        'Set backColors
        cbPartLead.BackColor = origColor
        cPartCount.BackColor = origColor
        cbPartVoltage.BackColor = origColor
        cbPartVconstant.BackColor = origColor
        cbPartResistance.BackColor = origColor
        cbPartInductance.BackColor = origColor
        cbPartPoleCount.BackColor = origColor

        'setup the tooltips
        ToolTip1.SetToolTip(cbPartVoltage, validator.OpVoltageRange)
        ToolTip1.SetToolTip(cbPartVconstant, validator.KeConstantRange)
        ToolTip1.SetToolTip(cbPartResistance, validator.ResistanceRange)
        ToolTip1.SetToolTip(cPartCount, validator.ResolutionRange)
        ToolTip1.SetToolTip(cbPartInductance, validator.InductanceRange)
        ToolTip1.SetToolTip(cbPartPoleCount, validator.PoleCountRange)
        ToolTip1.SetToolTip(ScrewUnits, "Native units of leadscrew")

        'Load the last settings into the form
        Try
            'Load the last configuration
            gBldcMotors = My.Settings.BldcMotors
            cbMotorNames.Items.Clear()

            If (gBldcMotors.Count > 0) Then
                For i = 0 To gBldcMotors.Count - 1
                    cbMotorNames.Items.Add(gBldcMotors.Item(i))
                Next i
                ' Setting the index fires cbMotorNames_SelectedIndexChanged, which fills the
                ' fields from My.Settings before the code below fills them again.
                cbMotorNames.SelectedIndex = 0
            End If
            gBldcConfig = My.Settings.BldcConfig
            Dim index As Integer = cbMotorNames.SelectedIndex

            'Collect the values from this combo box selection
            If (gBldcMotors.Count > 0) Then
                ' Field order is fixed by SaveSettingsData: unit index, lead, screw unit index,
                ' voltage, Ke, resistance, inductance, pole count, encoder CPR. A comma inside any
                ' text field shifts every later field.
                Dim Values() As String = gBldcConfig.Item(index).Split(",")
                ' Relies on implicit string-to-Integer conversion. A malformed entry throws into
                ' the empty Catch, leaving only the fields filled so far.
                cmbUnits.SelectedIndex = Values(0)
                cbPartLead.Text = Values(1)
                ScrewUnits.SelectedIndex = Values(2)
                cbPartVoltage.Text = Values(3)
                cbPartVconstant.Text = Values(4)
                cbPartResistance.Text = Values(5)
                cbPartInductance.Text = Values(6)
                cbPartPoleCount.Text = Values(7)
                cPartCount.Text = Values(8)
            End If
        Catch ex As Exception

        End Try

        ' Runs after the saved configuration is loaded, so the separately saved Units index
        ' overrides Values(0). Setting SelectedIndex also fires cmbUnits_SelectedIndexChanged.
        cmbUnits.SelectedIndex = My.Settings.Units

        Dim selUnits As UNITS
        Select Case cmbUnits.SelectedIndex
            Case 0
                selUnits = UNITS.ENGLISH
                unitString = "inches"
            Case 1
                selUnits = UNITS.METRIC
                unitString = "millimeters"
            Case 2
                selUnits = UNITS.RPS
                unitString = "RPS"
            Case 3
                selUnits = UNITS.RPM
                unitString = "RPM"
        End Select

        'Initialize poleCount in brush motors
        If (BLDCmode And BLDCmodeBRUSH) Then
            'We are setting pole count to 1 for brush motors and disabling the pole count textbox in the gui.
            cbPartPoleCount.Text = 1
            cbPartPoleCount.Enabled = False
        End If

        'Validate the data in the form
        ValidateForm()

        Try
            'Retrieve the motor parameters and configuration parameters from the controller

            Dim retMotorData() As String
            If (gCommMode = COMM_MODE.INDI) Then
                Dim encoderConfig As String = gCommManager.GetEncoderConfiguration

                ' Field 2 of the encoder configuration reply is the resolution. A parse failure
                ' drops to the Catch, which falls back to cmd.Resolution.
                data = encoderConfig.Split(",")
                cmd.Resolution = Integer.Parse(data(2))
                cPartCount.Text = Integer.Parse(data(2))

                'retrieve the rest of the motor parameters that stored in NVRAM
                cmd.CreateGetMotorParameters()
                gCommManager.ExecuteCommand(cmd.GetCommand)
                Dim ret As String = gCommManager.ReadResponse(RESPONSE.GET_MOTOR_PARAMETERS, "#" & vbCr, 500)
                retMotorData = ret.Split(",")
                ' The controller holds these values in thousandths, so 2500 read back shows as
                ' 2.5. The OK handler multiplies by 1000 before writing.
                cbPartResistance.Text = retMotorData(0) / 1000
                cbPartInductance.Text = retMotorData(1) / 1000
                cbPartPoleCount.Text = CInt((retMotorData(2)))
                cbPartVconstant.Text = retMotorData(3) / 1000
            End If

        Catch

            'Default to application defaults
            If cmd.Resolution <> "" Then
                ' Reached when the controller read or any reply field fails; fields already filled
                ' from the reply keep their values.
                cPartCount.Text = cmd.Resolution
            End If

        End Try

    End Sub

    ' Saves data to settings file and re-loads
    Private Overloads Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Dim bRet As Boolean   'Bool to indicate return success

        Try
            Dim gvPartNumber As New Specialized.StringCollection

            'Make sure the form is not blank
            If cbPartLead.Text.Trim = "" Or
             cbPartVoltage.Text.Trim = "" Or
             cbPartResistance.Text.Trim = "" Or
             cbPartVconstant.Text.Trim = "" Or
             cPartCount.Text = "" Or
             cbPartInductance.Text = "" Or
             cbPartPoleCount.Text = "" Then
                MsgBox("Error - Motor values are blank.")
                Exit Sub
            ElseIf cmbUnits.Text <> "inches" And cmbUnits.Text <> "millimeters" And cmbUnits.Text <> "revolutions (per second)" And cmbUnits.Text <> "revolutions (per minute)" Then
                MessageBox.Show("Error - Measurement Unit must be selected.")
                Exit Sub
            ElseIf cmbUnits.SelectedIndex = 0 Or cmbUnits.SelectedIndex = 1 Then
                If ScrewUnits.Text <> "inches" And ScrewUnits.Text <> "millimeters" Then
                    MessageBox.Show("Error - Measurement Unit must be selected.")
                    Exit Sub
                End If
            End If
            ' cbMotorNames is editable. The typed name becomes the key of the saved configuration,
            ' and a configuration with the same name is replaced.
            If cbMotorNames.Text = "" Then
                MessageBox.Show("Please create a name for the following motor configuration")
                Exit Sub
            End If

            'Validate that the entered values are correct for this part number to be created
            bRet = pnValidator.ParseBLDC(cbPartLead.Text.Trim,
                                         cbPartVoltage.Text.Trim,
                                         cbPartVconstant.Text.Trim,
                                         cbPartResistance.Text.Trim,
                                         ScrewUnits.Text,
                                         unitString,
                                         cPartCount.Text,
                                         cbPartPoleCount.Text)

            ' A False result leaves without saving anything or writing to the controller.
            If bRet = False Then

                'Part number was not valid
                Exit Sub

            End If

            ' Now save BLDC Drive settings
            BldcDriveSettings = cbPartVoltage.Text.Trim &
            "," & cbPartVconstant.Text.Trim &
            "," & cbPartResistance.Text.Trim &
            "," & cbPartInductance.Text.Trim &
            "," & cbPartPoleCount.Text.Trim

            ' Save data to parent GUI settings file
            SaveSettingsData()

            ' if we are in indirect communication, we need to program the motor 
            ' parameters into NVRAM
            If (gCommMode = COMM_MODE.INDI) Then

                ' Save MotorParameters 
                Dim cmd As New cCommand
                Dim commandString As String
                Dim cPartResistance As Integer
                Dim cPartInductance As Integer
                Dim cPartPoleCount As Integer
                Dim cPartVconstant As Integer

                ' Converts to thousandths for the controller, e.g. 2.5 becomes 2500. CInt rounds
                ' away anything past the third decimal.
                cPartResistance = CInt(Me.cbPartResistance.Text * 1000)
                cPartInductance = CInt(Me.cbPartInductance.Text * 1000)
                cPartPoleCount = CInt(Me.cbPartPoleCount.Text)
                cPartVconstant = CInt(Me.cbPartVconstant.Text * 1000)

                cmd.CreateSetMotorParameters(cPartResistance, _
                                        cPartInductance, _
                                        cPartPoleCount, _
                                        cPartVconstant)
                commandString = cmd.GetCommand
                gCommManager.ExecuteCommand(commandString)
                ' now save the encoder resolution


                'here we are setting all the parameters we want to currently have enabled.
                'Usually all disabled by default
                cmd.EncoderEnabled = True
                cmd.StallEnabled = False
                cmd.DeadBandEnabled = False
                cmd.CreateEncoderConfigCommandFromForm("", "", "0", "0", cmd.DeadBandEnabled, cmd.StallEnabled, cmd.EncoderEnabled,
                                                       cPartCount.Text, 0, 10, "0")
                commandString = cmd.GetCommand
                ' remove last ","
                commandString = commandString.Substring(0, commandString.Length - 1)
                Dim fields() As String = commandString.Split(",")
                ' Rebuilds the command from its first six fields with field 2 forced to 0. For
                ' example "a,b,c,d,e,f,g" becomes "a,b,0,d,e,f".
                commandString = fields(0) & "," & fields(1) & ",0," & fields(3) & "," & fields(4) & "," &
                                        fields(5)
                gCommManager.ExecuteCommand(commandString)

            End If


            'Save any settings in the user files
            SaveSettingsData()

            'close the form
            Me.Close()

        Catch ex As IDEA_Exception

            'Display appropriate error message
            MessageBox.Show(ex.Message, "Part Number Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Catch

            MessageBox.Show("An error occurred while attempting to validate the part number.", "Part Number Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        'close the form and do nothing
        Me.Close()
    End Sub

    'Save the latest configuration data that was entered by the user
    Private Sub SaveSettingsData()
        Dim valueset As String = ""
        ' Must keep the field order read back in Load, cbMotorNames_SelectedIndexChanged and
        ' cmbUnits_SelectedIndexChanged.
        valueset = cmbUnits.SelectedIndex.ToString & "," & cbPartLead.Text & "," & ScrewUnits.SelectedIndex.ToString & "," & cbPartVoltage.Text & "," & cbPartVconstant.Text & "," & cbPartResistance.Text & "," & cbPartInductance.Text & "," & cbPartPoleCount.Text & "," & cPartCount.Text
        Dim nam As String = cbMotorNames.Text

        'Save new values
        If (gBldcMotors.Contains(nam)) Then
            'Get index of duplicate
            Dim index As Integer
            index = gBldcMotors.IndexOf(nam)

            'Delete the duplicate from the old positon
            gBldcMotors.RemoveAt(index)

            'Insert new-dupe and move to index 0
            gBldcMotors.Insert(0, nam)
            ' gBldcConfig must stay index-aligned with gBldcMotors. The same index is removed from
            ' both lists, and both get the new entry at position 0.
            gBldcConfig.RemoveAt(index)
            gBldcConfig.Insert(0, valueset)
        Else
            gBldcMotors.Insert(0, nam)
            gBldcConfig.Insert(0, valueset)
        End If

        'Check to see if their are greater than 5 items in the collection
        If gBldcMotors.Count > 5 Then
            gBldcMotors.RemoveAt(gBldcMotors.Count - 1)
            gBldcConfig.RemoveAt(gBldcConfig.Count - 1)
        End If

        'write to new settings file
        My.Settings.BldcMotors = gBldcMotors
        My.Settings.BldcConfig = gBldcConfig
        My.Settings.Units = cmbUnits.SelectedIndex
        My.Settings.Save()      'persist the data to the file
    End Sub

    'Validate the form and change text color for all fields that fail
    Private Function ValidateForm() As Boolean


        Dim hasError As Boolean = False
        Dim selUnits As UNITS
        Try
            'change the textbox mask to reflect the new select direct entry units
            'as well as the lead screw units
            Select Case cmbUnits.SelectedIndex
                Case 0
                    selUnits = UNITS.ENGLISH
                    unitString = "inches"
                Case 1
                    selUnits = UNITS.METRIC
                    unitString = "millimeters"
                Case 2
                    selUnits = UNITS.RPS
                    unitString = "RPS"
                Case 3
                    selUnits = UNITS.RPM
                    unitString = "RPM"
            End Select


            'Setup the tooltips
            Select Case ScrewUnits.SelectedIndex
                Case 0
                    ToolTip1.SetToolTip(cbPartLead, validator.LeadRange(UNITS.ENGLISH))
                Case 1
                    ToolTip1.SetToolTip(cbPartLead, validator.LeadRange(UNITS.METRIC))
            End Select


            ' Resets every combo box on the form, which this method never marks as errors.
            For Each ctrl In Me.Controls
                If TypeOf (ctrl) Is ComboBox Then
                    ctrl.BackColor = origColor
                End If
            Next

            cbPartLead.BackColor = origColor
            cPartCount.BackColor = origColor
            cbPartVoltage.BackColor = origColor
            cbPartVconstant.BackColor = origColor
            cbPartResistance.BackColor = origColor
            cbPartInductance.BackColor = origColor
            cbPartPoleCount.BackColor = origColor


            'Only validate non-blank fields
            If cbPartLead.Text <> "" Then
                If validator.validateLead(cbPartLead.Text, If(selUnits = UNITS.RPS Or selUnits = UNITS.RPM, selUnits, If(ScrewUnits.SelectedIndex = 1, UNITS.METRIC, UNITS.ENGLISH))) = False Then
                    cbPartLead.BackColor = errColor
                    hasError = True
                End If
            End If
            If cbPartVoltage.Text <> "" Then
                If validator.validateOperatingVoltage(cbPartVoltage.Text) = False Then
                    cbPartVoltage.BackColor = errColor
                    hasError = True
                End If
            End If
            If cbPartVconstant.Text <> "" Then
                If validator.validateKeConstant(cbPartVconstant.Text) = False Then
                    cbPartVconstant.BackColor = errColor
                    hasError = True
                End If
            End If
            If cbPartResistance.Text <> "" Then
                If validator.validateResistance(cbPartResistance.Text) = False Then
                    cbPartResistance.BackColor = errColor
                    hasError = True
                End If
            End If
            If cbPartInductance.Text <> "" Then
                If validator.validateInductance(cbPartInductance.Text) = False Then
                    cbPartInductance.BackColor = errColor
                    hasError = True
                End If
            End If
            If cbPartPoleCount.Text <> "" Then
                If validator.validatePoleCount(cbPartPoleCount.Text) = False Then
                    cbPartPoleCount.BackColor = errColor
                    hasError = True
                End If
            End If
            If cPartCount.Text <> "" Then
                'The entered resolution does not exactly match with one of the ranged resolutions
                If validator.validateResolution(cPartCount.Text) = False Then
                    cPartCount.BackColor = errColor
                    hasError = True
                End If
            End If

            If (hasError) Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception

            'There is an error in the DLL file.
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            MessageBox.Show("An error occurred during validation, please verify all fields and resubmit.", "Error in FormExtend", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try

    End Function
    Private Sub cbMotorNames_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMotorNames.SelectedIndexChanged
        Dim count As Integer = cbMotorNames.SelectedIndex
        gBldcConfig = My.Settings.BldcConfig
        Dim index As Integer = cbMotorNames.SelectedIndex
        ' A name typed into the box selects no saved configuration (index -1).
        If (gBldcMotors.Count > 0) And index > -1 Then
            Dim Values() As String = gBldcConfig.Item(index).Split(",")
            cmbUnits.SelectedIndex = Values(0)
            cbPartLead.Text = Values(1)
            ScrewUnits.SelectedIndex = Values(2)
            cbPartVoltage.Text = Values(3)
            cbPartVconstant.Text = Values(4)
            cbPartResistance.Text = Values(5)
            cbPartInductance.Text = Values(6)
            cbPartPoleCount.Text = Values(7)
            cPartCount.Text = Values(8)
        End If
    End Sub
    Private Sub cmbUnits_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUnits.SelectedIndexChanged

        'change the textbox mask to reflect the new select direct entry units
        'as well as the lead screw units
        If cmbUnits.SelectedIndex = 2 Or cmbUnits.SelectedIndex = 3 Then
            ScrewUnits.Visible = False
            cbPartLead.Visible = False
            Label5.Visible = False
            cbPartLead.Text = 0
        Else
            ' Only when returning from rotational units: the lead was zeroed, so it and the screw
            ' unit are restored from the selected saved configuration.
            If Not ScrewUnits.Visible Then
                ScrewUnits.Visible = True
                cbPartLead.Visible = True
                Label5.Visible = True
                gBldcConfig = My.Settings.BldcConfig
                Dim index As Integer = cbMotorNames.SelectedIndex
                'Collect the values from this combo box selection
                If (gBldcMotors.Count > 0) AndAlso index >= 0 Then
                    Dim Values() As String = gBldcConfig.Item(index).Split(",")
                    cbPartLead.Text = Values(1)
                    ScrewUnits.SelectedIndex = Values(2)
                End If
            End If
        End If
        ValidateForm()
    End Sub

    Private Sub cbPartLead_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbPartLead.Leave

        Dim pLead As Double

        'Validate that the field is numeric, if so show the lead screw units
        If Double.TryParse(cbPartLead.Text, pLead) Then
            'is the value 0?
            If cbPartLead.Text = 0 Then
            Else
                If Not ScrewUnits.Visible Then
                    ScrewUnits.Visible = True
                End If
            End If
        End If

        ValidateForm()

    End Sub

    Private Sub ScrewUnits_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ScrewUnits.SelectedIndexChanged
        ValidateForm()


    End Sub

    Private Sub cbPartVoltage_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbPartVoltage.Leave
        ValidateForm()

    End Sub

    Private Sub cbPartVconstant_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbPartVconstant.Leave
        ValidateForm()

    End Sub

    Private Sub cbPartResistance_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbPartResistance.Leave
        ValidateForm()

    End Sub

    Private Sub cbPartInductance_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbPartInductance.Leave
        ValidateForm()

    End Sub

    Private Sub cbPartPoleCount_TextChanged(sender As Object, e As EventArgs) Handles cbPartPoleCount.Leave
        ValidateForm()
    End Sub

    Private Sub cPartCount_TextChanged(sender As Object, e As EventArgs) Handles cPartCount.Leave
        ValidateForm()
    End Sub

End Class
