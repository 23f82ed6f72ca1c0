''' <summary>
''' Reads the stepper part number (ParsePartNumber) or the BLDC motor values (ParseBLDC) and sets
''' the unit and limit globals that the conversions, validators and forms read. Nothing else
''' writes them. The part-number grammar is written down in README.md ("Part numbers").
''' </summary>
Public Class cPartNumber

    ''' <summary>
    ''' Per NEMA frame size: the power figure gWatts (the current limit is gWatts / 2 / gVoltage)
    ''' and the highest accel/decel rate in full steps/s².
    ''' </summary>
    Private Shared ReadOnly frames As New Dictionary(Of String, Double()) From {
        {"11", {40, 200000}}, {"14", {60, 150000}}, {"17", {100, 100000}}, {"23", {200, 50000}}, {"34", {300, 25000}}}

    ''' <summary>
    ''' Stepper part number "FFVV-&lt;lead&gt;" or "FFVV-RAIL" (see README). Case does not matter.
    ''' Returns False when the user leaves the rail dialog without a resolution; the globals are
    ''' then unchanged. A number that cannot be read throws IDEA_Exception.
    ''' </summary>
    Public Function ParsePartNumber(ByVal partNumber As String, ByVal unitsText As String, ByVal rgsSize As Integer) As Boolean
        Dim location As String = "Exception in cPartNumber::" & Reflection.MethodBase.GetCurrentMethod().Name & "():"
        Try
            Dim pn As String = partNumber.Trim.ToUpper
            Dim m As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(pn, "^(\d\d)(\d\d)-(?:(RAIL)|([<>])(\d+(?:\.\d+)?)([MUNP])(\d+)?)$")
            If Not m.Success OrElse Not frames.ContainsKey(m.Groups(1).Value) OrElse CInt(m.Groups(2).Value) < 12 OrElse CInt(m.Groups(2).Value) > 75 Then
                Throw New IDEA_Exception("Part number " & partNumber & " cannot be read. Enter frame size (11, 14, 17, 23 or 34) and supply voltage (12 to 75), " &
                                         "then the lead or RAIL, for example 1748-<12.5M20 (12.5 mm lead, 200 steps/rev), 2324->250M or 1748-RAIL.", location)
            End If

            Dim units As UNITS
            Dim unitLabel As String
            Select Case unitsText
                Case "inches" : units = UNITS.ENGLISH : unitLabel = "in"
                Case "millimeters" : units = UNITS.METRIC : unitLabel = "mm"
                Case "steps" : units = UNITS.STEPS : unitLabel = "steps"
                Case Else : Throw New IDEA_Exception("Select inches, millimeters or steps as the measurement unit.", location)
            End Select

            ' native = length per full step in the part's own unit: mm when metric, else inches
            Dim metric As Boolean, native As Double, flipped As Boolean = False, motorRes As Integer = 200
            If m.Groups(3).Success Then
                Using rgs As New FormRGS
                    rgs.Label2.Text = m.Groups(1).Value & m.Groups(2).Value
                    rgs.ShowDialog()
                    ' The dialog has no Cancel; closing it without a valid resolution leaves 0.
                    If rgs.resolution <= 0 Then Return False
                    metric = (rgs.units = UNITS.METRIC)
                    native = If(metric, Math.Round(rgs.resolution * 25.4, 6), rgs.resolution)
                    flipped = rgs.flipped
                End Using
            Else
                Dim scale As Double
                Select Case m.Groups(6).Value
                    Case "M" : scale = 0.001
                    Case "U" : scale = 0.000001
                    Case "N" : scale = 0.000000001
                    Case Else : scale = 0.000000000001
                End Select
                If m.Groups(7).Success Then motorRes = CInt(m.Groups(7).Value) * 10
                metric = (m.Groups(4).Value = "<")
                ' "<" gives the lead in metres (shown per mm), ">" in inches
                native = Double.Parse(m.Groups(5).Value, Globalization.CultureInfo.InvariantCulture) * scale * If(metric, 1000, 1) / motorRes
                If native <= 0 Or Double.IsInfinity(native) Then
                    Throw New IDEA_Exception("Part number " & partNumber & " has a zero lead or zero steps per revolution.", location)
                End If
            End If

            Dim frame() As Double = frames(m.Groups(1).Value)
            gEnglishResolution = If(metric, native / 25.4, native)
            Select Case units
                Case UNITS.ENGLISH : gResolution = gEnglishResolution
                Case UNITS.METRIC : gResolution = If(metric, native, native * 25.4)
                Case Else : gResolution = 1
            End Select
            gUnitsFlag = units
            gUnitsText = unitLabel
            gPartNumber = pn
            gVoltage = CInt(m.Groups(2).Value)
            gWatts = frame(0)
            gAccelRatePN = frame(1)
            gDecelRatePN = frame(1)
            gBoostVal = 1.3     ' the same boost ratio as gDriveMaxBoost = gDriveMaxCurrent * 1.3
            gMotorRes = motorRes
            ' A flipped rail moves the carriage the other way, so the captions swap.
            gExtendText = If(flipped, "Retract", "Extend")
            gRetractText = If(flipped, "Extend", "Retract")
            Return True
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, location)
        End Try
    End Function

    ''' <summary>
    ''' BLDC/brushed motor from the values of the motor dialog. unitsText is "inches",
    ''' "millimeters", "RPS" or "RPM"; screwUnits ("inches"/"millimeters") is the lead's own unit.
    ''' cpr "0" means hall commutation: 6 hall states per pole pair, i.e. 3 * poles counts per rev.
    ''' A value outside the cValidator ranges throws IDEA_Exception naming the range.
    ''' </summary>
    Public Function ParseBLDC(ByVal lead As String, ByVal voltage As String, ByVal ke As String, ByVal resistance As String, ByVal screwUnits As String, ByVal unitsText As String, ByVal cpr As String, ByVal poles As String) As Boolean
        Dim location As String = "Exception in cPartNumber::" & Reflection.MethodBase.GetCurrentMethod().Name & "():"
        Try
            Dim v As New cValidator
            Dim units As UNITS
            Select Case unitsText
                Case "inches" : units = UNITS.ENGLISH
                Case "millimeters" : units = UNITS.METRIC
                Case "RPS" : units = UNITS.RPS
                Case "RPM" : units = UNITS.RPM
                Case Else : Throw New IDEA_Exception("Select a measurement unit.", location)
            End Select
            Dim linear As Boolean = (units = UNITS.ENGLISH Or units = UNITS.METRIC)
            Dim screwMetric As Boolean = (screwUnits = "millimeters")
            If linear And Not screwMetric And screwUnits <> "inches" Then
                Throw New IDEA_Exception("Select the native units of the leadscrew.", location)
            End If

            If linear AndAlso Not v.validateLead(lead, If(screwMetric, UNITS.METRIC, UNITS.ENGLISH)) Then
                Throw New IDEA_Exception("Lead " & lead & " is out of range: " & v.LeadRange(If(screwMetric, UNITS.METRIC, UNITS.ENGLISH)) & ".", location)
            ElseIf Not v.validateOperatingVoltage(voltage) Then
                Throw New IDEA_Exception("Operating voltage " & voltage & " is out of range: " & v.OpVoltageRange & ".", location)
            ElseIf Not v.validateKeConstant(ke) Then
                Throw New IDEA_Exception("Voltage constant " & ke & " is out of range: " & v.KeConstantRange & ".", location)
            ElseIf Not v.validateResistance(resistance) Then
                Throw New IDEA_Exception("Motor resistance " & resistance & " is out of range: " & v.ResistanceRange & ".", location)
            ElseIf Not v.validatePoleCount(poles) Then
                Throw New IDEA_Exception("Pole count " & poles & " is not valid: " & v.PoleCountRange & ".", location)
            ElseIf Not v.validateResolution(cpr) Then
                Throw New IDEA_Exception("Encoder CPR " & cpr & " is out of range: " & v.ResolutionRange.Replace(vbLf, " ") & ".", location)
            End If

            Dim volts As Double = CDbl(voltage)
            Dim counts As Double = CDbl(cpr)
            If counts = 0 Then counts = 3 * CDbl(poles)

            ' units per encoder count: lead (converted to the display unit) / counts, or revs / counts
            Dim perRev As Double = 1
            If linear Then
                perRev = CDbl(lead)
                If screwMetric And units = UNITS.ENGLISH Then perRev /= 25.4
                If Not screwMetric And units = UNITS.METRIC Then perRev *= 25.4
            End If
            gResolution = perRev / counts
            gCPR = counts
            gUnitsFlag = units
            gUnitsText = If(units = UNITS.ENGLISH, "in", If(units = UNITS.METRIC, "mm", "revs"))
            gVoltage = volts
            ' no-load speed: Ke is in V/rad/s
            gMaxSpeed_rps = volts / CDbl(ke) / (2 * Math.PI)
            ' gWatts / 2 / gVoltage = stall current V / R; capped by the drive limits where read
            gWatts = 2 * volts * volts / CDbl(resistance)
            gBLdcBoostVal = 1
            ' Marker, lead in milli-units with the scale letter, CPR / 10: the layout FormMain's
            ' ParseBLDCpartNumber reads. "<" metric lead, ">" inch lead, "R" revolution units.
            gPartNumber = If(Not linear, "R0", If(screwMetric, "<" & CDbl(lead), ">" & CDbl(lead) * 1000)) & "M" & Math.Round(CDbl(cpr) / 10)
            gExtendText = If(linear, "Extend", "Forward")
            gRetractText = If(linear, "Retract", "Reverse")
            Return True
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, location)
        End Try
    End Function

End Class
