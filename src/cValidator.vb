' Range-checks user-entered motion, current, timing and motor parameters, and builds matching
' human-readable range strings for display. Each *Range property and Get*Range function builds its
' text from the same globals that the paired validate function compares against: BLDCmode,
' BLDCmodeBRUSH, gUnitsFlag, gResolution, gCPR, gMaxSpeed_rps, gWatts, gVoltage and the drive
' limits. Nothing is cached, so results follow whatever those globals hold at call time, and a
' changed bound normally belongs in both the text and the check. Single-field validators parse
' text and return False on a parse failure or any exception; only validateComment, validateLabel
' and validateProgramName show a message box. The composite validators for indexed moves,
' continuous moves, move-to and stops run every field check without stopping at the first failure,
' and convert speeds and rates with the step-mode helpers first.
Option Explicit On

Public Class cValidator
    ''' <summary>
    ''' Lower bound for distance and position checks; the upper bound below is its mirror. Stepper
    ''' mode scales both by gResolution / 64 and BLDC mode by gResolution alone. They are Doubles,
    ''' so the products are floating point and do not overflow.
    ''' </summary>
    Const minNumOf64thSteps As Double = 9223370000000000000.0 * -1
    Const maxNumOf64thSteps As Double = 9223370000000000000.0
    ''' <summary>
    ''' Speed bounds before scaling. In stepper mode the ceiling is maxSpeedCount * gResolution and
    ''' the lowest nonzero speed is minSpeedCount * gResolution * the step-mode factor. With
    ''' gResolution 1 and a factor of 1, the accepted speeds are 0, or 50 to 25000.
    ''' </summary>
    Const maxSpeedCount As Double = 25000.0
    Const minSpeedCount As Double = 50


    'Properties
    ReadOnly Property AccelRange() As String
        Get
            If BLDCmode = False Then

                ' 0 is shown separately because validateAccelRate accepts 0 or anything from 500 *
                ' gResolution up to gAccelRatePN * gResolution. With gResolution 2 the lower
                ' figure reads 1000.
                Return "0 or " & (500 * gResolution).ToString & " to " & (gAccelRatePN * gResolution).ToString

            Else
                Dim AccelMax As Double

                ' The BLDC maximum is ten times the top speed in counts (gMaxSpeed_rps *
                ' gResolution * gCPR), multiplied by 3600 for RPM units. Example: gMaxSpeed_rps
                ' 50, gResolution 1 and gCPR 2000 give 1000000, or 3600000000 in RPM.
                ' validateAccelRate computes the same figure without rounding it.
                If gUnitsFlag = UNITS.RPM Then
                    AccelMax = gMaxSpeed_rps * 10 * (gResolution * gCPR) * 3600
                Else
                    AccelMax = gMaxSpeed_rps * 10 * (gResolution * gCPR)
                End If

                ' The "> 0" wording matches validateAccelRate, which rejects exactly zero in BLDC
                ' mode. The rounding to 2 places affects only the displayed text.
                Return "Acceleration > 0 to " & Math.Round(AccelMax, 2).ToString

            End If

        End Get
    End Property

    ''' <summary>
    ''' Mirrors AccelRange, with gDecelRatePN as the stepper ceiling. validateDecelRate applies the
    ''' same bounds and writes the RPM factor as 60 * 60.
    ''' </summary>
    ReadOnly Property DecelRange() As String
        Get
            If BLDCmode = False Then

                Return "0 or " & (500 * gResolution).ToString & " to " & (gDecelRatePN * gResolution).ToString

            Else
                Dim DecelMax As Double

                If gUnitsFlag = UNITS.RPM Then
                    DecelMax = gMaxSpeed_rps * 10 * (gResolution * gCPR) * 3600
                Else
                    DecelMax = gMaxSpeed_rps * 10 * (gResolution * gCPR)
                End If

                Return "Deceleration > 0 to " & Math.Round(DecelMax, 2).ToString

            End If
            End Get
    End Property

    ReadOnly Property DistanceRange() As String
        Get
            ' Must stay in step with validateDistance, which computes the same pair of bounds.
            ' Example: gResolution 2 in stepper mode gives about plus or minus 2.88E+17.
            ' Double.ToString prints values this large in exponent form.
            If BLDCmode = False Then

                Return (minNumOf64thSteps * gResolution / 64).ToString & " to " & (maxNumOf64thSteps * gResolution / 64).ToString

            Else

                Return (minNumOf64thSteps * gResolution).ToString & " to " & (maxNumOf64thSteps * gResolution).ToString

            End If
        End Get
    End Property

    ReadOnly Property ResolutionRange() As String
        Get
            ' Text only. validateResolution also refuses 0 when BLDCmodeBRUSH is set.
            If BLDCmode = False Then

                Return "0 to 100000 cycles per revolution"

            Else

                Return "0 for hall cell commutation" & vbLf & "or 128 to 100,000 cycles per revolution"

            End If
        End Get
    End Property

    ReadOnly Property PositionRange() As String
        Get
            ' Same bounds as DistanceRange. validatePosition narrows the BLDC bounds by a further
            ' factor of 60 when units are RPM.
            If BLDCmode = False Then

                Return (minNumOf64thSteps * gResolution / 64).ToString & " to " & (maxNumOf64thSteps * gResolution / 64).ToString

            Else

                Return (minNumOf64thSteps * gResolution).ToString & " to " & (maxNumOf64thSteps * gResolution).ToString

            End If
        End Get
    End Property

    ReadOnly Property CurrentRange() As String
        Get
            ' The upper limit is the power-derived current gWatts / 2 / gVoltage, rounded to 3
            ' places and capped by gDriveMaxCurrent. Example: gWatts 100 and gVoltage 24 give
            ' 2.083. With gDriveMaxCurrent 3 the limit is 2.083; with 2 it is 2. The value does
            ' not change with BLDCmode.
            Return "0 to " & Math.Min(Math.Round(gWatts / 2 / gVoltage, 3), gDriveMaxCurrent)
        End Get
    End Property

    ReadOnly Property DecelCurrentRange() As String
        Get
            ' Same formula as CurrentRange, with gWatts scaled by gBoostVal and the cap taken from
            ' gDriveMaxBoost. validateDecelCurrent uses the identical bound.
            Return "0 to " & Math.Min(Math.Round((gWatts * gBoostVal) / 2 / gVoltage, 3), gDriveMaxBoost)
        End Get
    End Property

    ReadOnly Property DelayTimeRange() As String
        Get
            ' Fixed text matching the 0.01 and 0.3 bounds in validateDelayTime; edit both
            ' together.
            Return "0.01 to 0.30"
        End Get
    End Property

    ReadOnly Property WaitTimeRange() As String
        Get
            ' Fixed text matching the 0.001 and 65 bounds in validateWaitTime.
            Return "0.001 to 65"
        End Get
    End Property

    ReadOnly Property NumJumpsRange() As String
        Get
            ' Fixed text matching validateNumJumps.
            Return "1 to 65535"
        End Get
    End Property

    ReadOnly Property DeadBandRange() As String
        Get
            ' Example: gResolution 64 gives "8 to 65535". The same expressions bound
            ' validateDeadBand.
            Return (0.125 * gResolution).ToString & " to " & (65535 * gResolution / 64).ToString
        End Get
    End Property

    ReadOnly Property AttemptsRange() As String
        Get
            ' Fixed text matching the 1 and 255 bounds in validateAttempts.
            Return "1 to 255"
        End Get
    End Property

    ReadOnly Property RampCurrentRange() As String
        Get
            ' Uses gBLdcBoostVal in the power formula. validateBLDCrampCurrent checks against a
            ' fixed 6.5 instead.
            Return "0 to " & Math.Min(Math.Round((gWatts * gBLdcBoostVal) / 2 / gVoltage, 3), gDriveMaxBoost)
        End Get
    End Property

    ReadOnly Property LeadRange(ByVal tUnits As UNITS) As String
        Get
            ' Units not listed here, such as STEPS, leave the Select without a Return, so the
            ' property yields Nothing.
            Select Case tUnits
                Case UNITS.ENGLISH
                    Return "Between 0 to 4.18 Inches"
                Case UNITS.METRIC
                    Return "Between 0 to 106 millimeters"
                Case UNITS.RPS
                    Return "Zero Only"
                Case UNITS.RPM
                    Return "Zero Only"
            End Select
        End Get
    End Property

    ReadOnly Property OpVoltageRange() As String
        Get
            ' Matches validateOperatingVoltage, where both 12 and 48 pass.
            Return "12 to 48 Vdc"
        End Get
    End Property

    ReadOnly Property KeConstantRange() As String
        Get
            Return "Between 0.001 to 1.1 V/rad/s"
        End Get
    End Property

    ReadOnly Property ResistanceRange() As String
        Get
            Return "Between 0.2 to 100 Ohms"
        End Get
    End Property

    ReadOnly Property InductanceRange() As String
        Get
            Return "Between 0.1 to 100 mH"
        End Get
    End Property

    ReadOnly Property PoleCountRange() As String
        Get
            Return "1 (brushed motor only), 2, 4, 6, 8, 10 Pole"
        End Get
    End Property

    ReadOnly Property ControlGainRange() As String
        Get
            ' validateControlGain accepts 1 to 1000 inclusive.
            Return "1...1000"
        End Get
    End Property

    ''' <summary>
    ''' Backtick is the only forbidden character, and the message box is shown from here, so callers
    ''' need not report it. The function is declared without As, so the result is an Object holding
    ''' a Boolean. There is no Try here, so a Nothing comment makes Contains throw to the caller.
    ''' </summary>
    Public Function validateComment(ByVal comment As String)
        If comment.Contains("`") Then
            MsgBox("Comments Cannot Contain the ` character", MsgBoxStyle.Exclamation, "Invalid Character")
            Return False
        Else
            Return True
        End If
    End Function

    Public Function validateLabel(ByVal newLabel As String, ByVal btnPressed As BUTTON) As Boolean
        Try
            ' PLOT skips every check. UPDATE with an unchanged label returns True at once, so
            ' re-saving an existing label never triggers the backtick message. The composite
            ' validators pass INSERT_AFTER, which goes straight to the backtick check.
            If btnPressed = BUTTON.PLOT Then
                Return True
            ElseIf btnPressed = BUTTON.UPDATE Then
                ' Looks up the selected program row through gProgram and gSelectedListViewIndex.
                ' If that lookup throws, the Catch returns False.
                If newLabel = gProgram.GetCommandAtIndex(gSelectedListViewIndex).Label Then
                    Return True
                End If
            End If

            If newLabel.Contains("`") Then

                MsgBox("Labels Cannot Contain the ` character", MsgBoxStyle.Exclamation, "Invalid Character")
                Return False

            Else
                Return True
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function validateDistance(ByVal pDistance As String) As Boolean
        Dim distance As Double


        Try
            ' Double.TryParse follows the current culture, so the accepted decimal separator
            ' depends on the user's locale. Every listed unit uses the same bounds; a units value
            ' outside the list falls through to False.
            If Double.TryParse(pDistance, distance) Then
                Select Case gUnitsFlag
                    Case UNITS.METRIC, UNITS.ENGLISH, UNITS.STEPS, UNITS.RPS, UNITS.RPM

                        Dim maxdistance, mindistance As Double
                        If BLDCmode = False Then
                            mindistance = minNumOf64thSteps * gResolution / 64
                            maxdistance = maxNumOf64thSteps * gResolution / 64
                        Else
                            mindistance = minNumOf64thSteps * gResolution
                            maxdistance = maxNumOf64thSteps * gResolution
                        End If

                        ' Both ends are inclusive. In stepper mode with gResolution 64 the bounds
                        ' equal the two constants exactly.
                        If (distance >= mindistance) And (distance <= maxdistance) Then
                            Return True
                        End If


                End Select
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function validatePosition(ByVal pPosition As String) As Boolean
        Dim Position As Double


        Try
            If Double.TryParse(pPosition, Position) Then
                Select Case gUnitsFlag
                    Case UNITS.METRIC, UNITS.ENGLISH, UNITS.STEPS, UNITS.RPS, UNITS.RPM

                        Dim highLim, lowLim As Double
                        If BLDCmode = False Then
                            lowLim = minNumOf64thSteps * gResolution / 64
                            highLim = maxNumOf64thSteps * gResolution / 64
                        Else
                            ' In BLDC mode with RPM units the bounds are scaled by gResolution /
                            ' 60 rather than gResolution, so they are 60 times narrower than for
                            ' the other units.
                            If gUnitsFlag = UNITS.RPM Then
                                lowLim = minNumOf64thSteps * (gResolution / 60)
                                highLim = maxNumOf64thSteps * (gResolution / 60)
                            Else
                                lowLim = minNumOf64thSteps * gResolution
                                highLim = maxNumOf64thSteps * gResolution
                            End If
                        End If

                        If (Position >= lowLim) And (Position <= highLim) Then
                            Return True
                        End If


                End Select
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function


    Public Function GetSpeedRange(ByVal pStepModeIndex As Integer) As String

        ' Stepper example: with gResolution 1 and a step-mode factor of 2 from
        ' ConvertStepModeIndexToDouble, the text reads "0 or 100 to 25000". The minimum scales
        ' with the step-mode factor but the maximum does not.
        If BLDCmode = False Then
            Dim lSPS As Double = ConvertStepModeIndexToDouble(pStepModeIndex)
            Return "0 or " & (minSpeedCount * gResolution * lSPS).ToString & " to " & (maxSpeedCount * gResolution).ToString

        Else
            ' The BLDC ceiling is the top speed in counts, gMaxSpeed_rps * gResolution * gCPR,
            ' times 60 for RPM. Zero is allowed and there is no nonzero minimum, matching
            ' validateSpeed.
            If gUnitsFlag = UNITS.RPM Then
                Return "0 to " & Math.Round(gMaxSpeed_rps * (gResolution * gCPR) * 60, 2).ToString
            Else
                Return "0 to " & Math.Round(gMaxSpeed_rps * (gResolution * gCPR), 2).ToString
            End If
        End If

    End Function
    ''' <summary>
    ''' The composite validators pass in a run speed already converted by
    ''' ConvertStepRatePerSecondToSpeed. The bounds repeat GetSpeedRange, but the comparison uses
    ''' the unrounded values.
    ''' </summary>
    Public Function validateSpeed(ByVal pSpeed As String, ByVal pStepModeIndex As Integer) As Boolean
        Dim minSpeed, maxSpeed, currentSpeed As Double


        Try
            ' This call sits inside the Try, so an exception from ConvertStepModeIndexToDouble
            ' makes the result False.
            Dim lSPS As Double = ConvertStepModeIndexToDouble(pStepModeIndex)


            If Double.TryParse(pSpeed, currentSpeed) Then
                Select Case gUnitsFlag
                    Case UNITS.METRIC, UNITS.ENGLISH, UNITS.STEPS, UNITS.RPS, UNITS.RPM
                        If BLDCmode = False Then
                            minSpeed = minSpeedCount * gResolution * lSPS
                            maxSpeed = maxSpeedCount * gResolution

                            ' Zero is a separate accepted value below the minimum. Example with
                            ' min 50 and max 25000: 0 and 50 pass, while 30 and 25001 fail.
                            If ((currentSpeed >= minSpeed Or currentSpeed = 0) And currentSpeed <= maxSpeed) Then
                                Return True
                            End If

                        Else
                            minSpeed = 0
                            If gUnitsFlag = UNITS.RPM Then
                                maxSpeed = gMaxSpeed_rps * (gResolution * gCPR) * 60
                            Else
                                maxSpeed = gMaxSpeed_rps * (gResolution * gCPR)
                            End If


                            ' Negative speeds fail here because minSpeed is 0.
                            If currentSpeed >= minSpeed And currentSpeed <= maxSpeed Then
                                Return True
                            End If

                        End If


                End Select
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same magnitudes as GetSpeedRange, but shown as signed because validateConstantSpeed accepts
    ''' either direction. The BLDC text shows only the magnitude, rounded to 3 places.
    ''' </summary>
    Public Function GetConstantSpeedRange(ByVal pStepModeIndex As Integer) As String

        If BLDCmode = False Then
            Dim lSPS As Double = ConvertStepModeIndexToDouble(pStepModeIndex)
            Return "0 or +/-" & (minSpeedCount * gResolution * lSPS).ToString & " to " & (maxSpeedCount * gResolution).ToString

        Else
            If gUnitsFlag = UNITS.RPM Then
                Return " +/- " & Math.Round(gMaxSpeed_rps * (gResolution * gCPR) * 60, 3).ToString
            Else
                Return " +/- " & Math.Round((gMaxSpeed_rps * (gResolution * gCPR)), 3).ToString
            End If
        End If

    End Function
    Public Function validateConstantSpeed(ByVal pSpeed As String, ByVal pStepModeIndex As Integer) As Boolean
        Dim minSpeed, maxSpeed, currentSpeed As Double


        Try
            Dim lSPS As Double = ConvertStepModeIndexToDouble(pStepModeIndex)


            If Double.TryParse(pSpeed, currentSpeed) Then
                Select Case gUnitsFlag
                    Case UNITS.METRIC, UNITS.ENGLISH, UNITS.STEPS, UNITS.RPS, UNITS.RPM
                        If BLDCmode = False Then
                            minSpeed = minSpeedCount * gResolution * lSPS
                            maxSpeed = maxSpeedCount * gResolution
                        Else
                            minSpeed = 0
                            If gUnitsFlag = UNITS.RPM Then
                                maxSpeed = gMaxSpeed_rps * (gResolution * gCPR) * 60
                            Else
                                maxSpeed = gMaxSpeed_rps * (gResolution * gCPR)
                            End If
                        End If

                        ' First the magnitude must not exceed maxSpeed in either direction; then a
                        ' nonzero value must be at least minSpeed in magnitude. Example with min
                        ' 50 and max 25000: -60 and 0 pass, while -30, 30 and -25001 fail. In BLDC
                        ' mode minSpeed is 0, so every value within plus or minus maxSpeed passes.
                        If currentSpeed >= -maxSpeed And currentSpeed <= maxSpeed Then
                            If ((currentSpeed = 0) Or (currentSpeed >= minSpeed Or currentSpeed <= -minSpeed)) Then
                                Return True
                            End If
                        End If


                End Select
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function validateRunCurrent(ByVal pRunCurrent As String) As Boolean
        Dim minCurrent, maxCurrent, currentCurrent As Double

        Try
            If Double.TryParse(pRunCurrent, currentCurrent) Then
                Select Case gUnitsFlag
                    Case UNITS.METRIC, UNITS.ENGLISH, UNITS.STEPS, UNITS.RPS, UNITS.RPM
                        If BLDCmode = False Then
                            minCurrent = 0
                            ' This is the same expression CurrentRange shows. Rounding to 3 places
                            ' happens before the comparison, so with a power limit of 2.08333 an
                            ' entry of 2.0834 is rejected and 2.083 is accepted.
                            maxCurrent = Math.Min(Math.Round(gWatts / 2 / gVoltage, 3), gDriveMaxCurrent)

                            If currentCurrent >= minCurrent And currentCurrent <= maxCurrent Then
                                Return True
                            End If
                        Else
                            minCurrent = 0
                            ' BLDC mode uses a fixed ceiling of 5.65, regardless of gWatts,
                            ' gVoltage or gDriveMaxCurrent.
                            maxCurrent = 5.65
                            If currentCurrent >= minCurrent And currentCurrent <= maxCurrent Then
                                Return True
                            End If
                        End If
                End Select
            End If
            Return False

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Identical bounds to validateRunCurrent, including the fixed 5.65 BLDC ceiling. A change to
    ''' one normally belongs in both.
    ''' </summary>
    Public Function validateHoldCurrent(ByVal pHoldCurrent As String) As Boolean
        Dim minCurrent, maxCurrent, currentCurrent As Double
        Try
            If Double.TryParse(pHoldCurrent, currentCurrent) Then
                Select Case gUnitsFlag
                    Case UNITS.METRIC, UNITS.ENGLISH, UNITS.STEPS, UNITS.RPS, UNITS.RPM
                        If BLDCmode = False Then
                            minCurrent = 0
                            maxCurrent = Math.Min(Math.Round(gWatts / 2 / gVoltage, 3), gDriveMaxCurrent)

                            If currentCurrent >= minCurrent And currentCurrent <= maxCurrent Then
                                Return True
                            End If
                        Else
                            minCurrent = 0
                            maxCurrent = 5.65
                            If currentCurrent >= minCurrent And currentCurrent <= maxCurrent Then
                                Return True
                            End If
                        End If
                End Select
            End If
            Return False

        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function validateDecelCurrent(ByVal pDecelCurrent As String) As Boolean
        Dim minCurrent, maxCurrent, currentCurrent As Double

        Try
            If Double.TryParse(pDecelCurrent, currentCurrent) Then
                Select Case gUnitsFlag
                    ' Only METRIC, ENGLISH and STEPS are listed, so with RPS or RPM units every
                    ' entry returns False. BLDCmode is not consulted.
                    Case UNITS.METRIC, UNITS.ENGLISH, UNITS.STEPS
                        minCurrent = 0
                        maxCurrent = Math.Min(Math.Round((gWatts * gBoostVal) / 2 / gVoltage, 3), gDriveMaxBoost)

                        If currentCurrent >= minCurrent And currentCurrent <= maxCurrent Then
                            Return True
                        End If

                End Select
            End If
            Return False

        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function validateDelayTime(ByVal pDelayTime As String) As Boolean
        Dim minDelay, maxDelay, currentDelay As Double

        Try
            If Double.TryParse(pDelayTime, currentDelay) Then
                Select Case gUnitsFlag
                    Case UNITS.METRIC, UNITS.ENGLISH, UNITS.STEPS, UNITS.RPS, UNITS.RPM
                        minDelay = 0.01  'Based on epc+ min step time for delay
                        maxDelay = 0.3  'To prevent comm pauses during longer delays beyond this value.  Also, why do you need that long of a delay...?

                        ' Inclusive range: 0.01 and 0.3 pass, while 0.009 and 0.31 fail.
                        If currentDelay >= minDelay And currentDelay <= maxDelay Then
                            Return True
                        End If
                End Select
            End If
            Return False

        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function validateWaitTime(ByVal pDelayTime As String) As Boolean
        Dim minDelay, maxDelay, currentDelay As Double

        Try
            If Double.TryParse(pDelayTime, currentDelay) Then
                Select Case gUnitsFlag
                    Case UNITS.METRIC, UNITS.ENGLISH, UNITS.STEPS, UNITS.RPS, UNITS.RPM
                        minDelay = 0.001  'Min default step time for delay
                        maxDelay = 65  'Max wait time

                        ' Inclusive range: 0.001 and 65 pass. 0 fails, so a wait cannot be zero.
                        If currentDelay >= minDelay And currentDelay <= maxDelay Then
                            Return True
                        End If
                End Select
            End If
            Return False

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The composite validators pass in a rate already converted by ConvertStepRatePerSecondToRate.
    ''' </summary>
    Public Function validateAccelRate(ByVal pAccelRate As String) As Boolean
        Dim minRate, maxRate, currentRate As Double

        Try
            If Double.TryParse(pAccelRate, currentRate) Then
                Select Case gUnitsFlag
                    Case UNITS.METRIC, UNITS.ENGLISH, UNITS.STEPS, UNITS.RPS, UNITS.RPM
                        If BLDCmode = False Then
                            minRate = 500 * gResolution
                            maxRate = gAccelRatePN * gResolution
                            ' Example with gResolution 1 and gAccelRatePN 10000: 0, 500 and 10000
                            ' pass, while 499 and 10001 fail.
                            If (currentRate >= minRate Or currentRate = 0) And currentRate <= maxRate Then
                                Return True
                            End If
                        Else
                            minRate = 0
                            If gUnitsFlag = UNITS.RPM Then
                                maxRate = gMaxSpeed_rps * 10 * (gResolution * gCPR) * 3600
                            Else
                                maxRate = gMaxSpeed_rps * 10 * (gResolution * gCPR)
                            End If

                            ' Strictly greater than zero, so BLDC mode rejects 0 while the stepper
                            ' branch above accepts it.
                            If currentRate > minRate And currentRate <= maxRate Then
                                Return True
                            End If

                        End If
                End Select
            End If
            Return False

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Mirror of validateAccelRate using gDecelRatePN. Here 60 * 60 gives the same 3600 factor used
    ''' by AccelRange.
    ''' </summary>
    Public Function validateDecelRate(ByVal pDecelRate As String) As Boolean
        Dim minRate, maxRate, currentRate As Double

        Try
            If Double.TryParse(pDecelRate, currentRate) Then
                Select Case gUnitsFlag
                    Case UNITS.METRIC, UNITS.ENGLISH, UNITS.STEPS, UNITS.RPS, UNITS.RPM
                        If BLDCmode = False Then
                            minRate = 500 * gResolution
                            maxRate = gDecelRatePN * gResolution
                            If (currentRate >= minRate Or currentRate = 0) And currentRate <= maxRate Then
                                Return True
                            End If
                        Else
                            minRate = 0
                            If gUnitsFlag = UNITS.RPM Then
                                maxRate = gMaxSpeed_rps * 10 * (gResolution * gCPR) * 60 * 60
                            Else
                                maxRate = gMaxSpeed_rps * 10 * (gResolution * gCPR)
                            End If

                            If currentRate > minRate And currentRate <= maxRate Then
                                Return True
                            End If

                        End If
                End Select
            End If
            Return False

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Text for the start and end ramp speeds. The bounds match validateStartSpeed and
    ''' validateEndSpeed, which also cap the value at the run speed. The step-mode factor plays no
    ''' part in the result.
    ''' </summary>
    Public Function GetMinSpeedRange(ByVal pStepModeIndex As Integer) As String
        Dim lSPS As Double = ConvertStepModeIndexToDouble(pStepModeIndex)
        Return "0 to " & (maxSpeedCount * gResolution).ToString
    End Function
    Public Function validateStartSpeed(ByVal pStartSpeed As String, ByVal pStepModeIndex As Integer, ByVal pSpeed As String) As Boolean
        Dim minStartSpeed, maxStartSpeed, currentStartSpeed, currentSpeed As Double

        Try
            Dim lSPS As Double = ConvertStepModeIndexToDouble(pStepModeIndex)


            ' And, not AndAlso, runs both parses, and both must succeed. The start speed must lie
            ' between 0 and maxSpeedCount * gResolution and must not exceed the run speed. Example
            ' with gResolution 1: start 300 with run speed 200 fails, and start 200 passes.
            If Double.TryParse(pStartSpeed, currentStartSpeed) And Double.TryParse(pSpeed, currentSpeed) Then
                Select Case gUnitsFlag
                    Case UNITS.METRIC, UNITS.ENGLISH, UNITS.STEPS, UNITS.RPS, UNITS.RPM
                        minStartSpeed = 0
                        maxStartSpeed = maxSpeedCount * gResolution

                        If currentStartSpeed >= minStartSpeed And currentStartSpeed <= maxStartSpeed And currentStartSpeed <= currentSpeed Then
                            Return True
                        End If

                End Select
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function validateEndSpeed(ByVal pEndSpeed As String, ByVal pStepModeIndex As Integer, ByVal pSpeed As String) As Boolean
        Dim minEndSpeed, maxEndSpeed, currentEndSpeed, currentSpeed As Double

        Try
            Dim lSPS As Double = ConvertStepModeIndexToDouble(pStepModeIndex)


            If Double.TryParse(pEndSpeed, currentEndSpeed) And Double.TryParse(pSpeed, currentSpeed) Then
                Select Case gUnitsFlag
                    Case UNITS.METRIC, UNITS.ENGLISH, UNITS.STEPS, UNITS.RPS, UNITS.RPM
                        minEndSpeed = 0
                        maxEndSpeed = maxSpeedCount * gResolution

                        ' Same rule as validateStartSpeed, applied to the end speed. A value equal
                        ' to the run speed passes, which is the case the composite validators
                        ' create when they substitute the run speed for a zero deceleration.
                        If currentEndSpeed >= minEndSpeed And currentEndSpeed <= maxEndSpeed And currentEndSpeed <= currentSpeed Then
                            Return True
                        End If

                End Select
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function validateDestinationLabel(ByVal pDestLabel As String) As Boolean
        Try
            ' Any text that is not all whitespace passes. A Nothing argument throws inside the Try
            ' and returns False.
            If pDestLabel.Trim() <> "" Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Edits the caller's TextBox. The trim happens before any check, so it sticks even when the
    ''' name is rejected. Truncation comes only after the comma check, so a comma anywhere in the
    ''' trimmed text is rejected. Example: "  ABCDEFGHIJKL " becomes "ABCDEFGHIJ" and the result is
    ''' True.
    ''' </summary>
    Public Function validateProgramName(ByRef ProgName As TextBox) As Boolean

        Try
            'Strip off leading and trailing whitespace
            ProgName.Text = ProgName.Text.Trim
            If ProgName.Text = "" Then
                MsgBox("Program Names can not be empty, or consist of only spaces", MsgBoxStyle.Exclamation, "Invalid Name")
                Return False
            ElseIf ProgName.Text.Contains(",") Then
                MsgBox("Program Names Cannot Contain the , character", MsgBoxStyle.Exclamation, "Invalid Character")
                Return False
            End If
            'Truncating to max length of 10
            If ProgName.Text.Length > 10 Then
                ProgName.Text = ProgName.Text.Substring(0, 10)
            End If
            Return True

        Catch
            Return False
        End Try

    End Function


    Public Function validateStartPage(ByVal pStartPage As String) As Boolean
        Dim minPage As Integer = 1
        Dim maxPage As Integer = 85
        Dim currentPage As Integer

        Try
            ' Whole numbers 1 through 85 only. Integer.TryParse with its default styles rejects
            ' text such as "4.0" and values beyond the Integer range.
            If Integer.TryParse(pStartPage, currentPage) Then
                If currentPage >= minPage And currentPage <= maxPage Then
                    Return True
                End If
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function validateNumJumps(ByVal pNumJumps As String) As Boolean

        Dim minNumJumps As Integer = 1
        Dim maxNumJumps As Integer = 65535
        Dim currentNumJumps As Integer

        Try
            ' Whole numbers only; 1 through 65535 inclusive are accepted.
            If Integer.TryParse(pNumJumps, currentNumJumps) Then
                If currentNumJumps >= minNumJumps And currentNumJumps <= maxNumJumps Then
                    Return True
                End If
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function validateDeadBand(ByVal pDeadBand As String) As Boolean
        Dim minBand, maxBand As Double     'These two variables will still hold the max deadBand
        Dim currentBand As Double


        Try
            If Double.TryParse(pDeadBand, currentBand) Then
                ' These bounds repeat DeadBandRange; with gResolution 64 they are 8 to 65535
                ' inclusive. gUnitsFlag is not consulted here, unlike most validators.
                minBand = 0.125 * gResolution
                maxBand = 65535 * gResolution / 64
                If currentBand >= minBand And currentBand <= maxBand Then
                    Return True
                End If
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function validateResolution(ByVal pResolution As String) As Boolean
        Dim minRes, maxRes As Double
        Dim currentRes As Double

        Try
            If Double.TryParse(pResolution, currentRes) Then
                If BLDCmode = False Then
                    minRes = 0
                    maxRes = 100000
                Else
                    minRes = 128
                    maxRes = 100000
                End If

                ' Zero passes this test in both modes even though the BLDC range starts at 128, so
                ' BLDC accepts 0 or 128 to 100000 and rejects, say, 64. Brushed mode
                ' (BLDCmodeBRUSH) then turns a 0 into False. Values such as 128.5 pass, since the
                ' text is parsed as a Double.
                If currentRes = 0 Or (currentRes >= minRes And currentRes <= maxRes) Then
                    If BLDCmodeBRUSH = True Then
                        If currentRes = 0 Then
                            Return False
                        Else
                            Return True
                        End If
                    Else
                        Return True
                    End If

                End If
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function validateAttempts(ByVal pAttempts As String, ByVal enabled As Boolean) As Boolean
        Dim minAttempts, maxAttempts, currentAttempts As Integer

        Try
            ' When the attempts field is disabled the text is ignored entirely, even if it is
            ' empty or not a number.
            If Not enabled Then
                Return True
            End If
            If Integer.TryParse(pAttempts, currentAttempts) Then
                minAttempts = 1
                maxAttempts = 255

                If currentAttempts >= minAttempts And currentAttempts <= maxAttempts Then
                    Return True
                End If
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    'The function below will be used to determine whether an index can be added to the end of the program, or inserted at the current location
    Public Function validateIndex(ByVal pLabel As String, ByVal pComment As String, ByVal pDistance As String, ByVal pSpeed As String, ByVal pStepMode As Integer, ByVal pRunCurrent As String, _
                                    ByVal pHoldCurrent As String, ByVal pDelay As String, ByVal pAccel As String, _
                                    ByVal pDecel As String, ByVal pStartSpeed As String, ByVal pEndSpeed As String) As Boolean

        Dim cachedEndSpeed As String
        ' Every check below runs even after a failure, so each check that reports through a
        ' message box (label and comment) gets its chance to do so. The result is False if any
        ' check failed.
        Dim InvalidEntryFound As Boolean = False
        Dim cachedStartSpeed As String

        'if the ramp speeds are zero then set it to the final speed 
        If pAccel = "0" Then cachedStartSpeed = pSpeed Else cachedStartSpeed = pStartSpeed
        ' The comparison is against the exact text "0", so "0.0" or " 0" keeps the entered start
        ' or end speed. After a substitution, the start or end check compares the run speed with
        ' itself and passes.
        If pDecel = "0" Then cachedEndSpeed = pSpeed Else cachedEndSpeed = pEndSpeed

        ' INSERT_AFTER sends validateLabel straight to the backtick check and skips the
        ' unchanged-label shortcut used for UPDATE.
        If validateLabel(pLabel, BUTTON.INSERT_AFTER) = False Then InvalidEntryFound = True 'remember we exoects a return value from this label - as we are using it as a ByVal during inserts
        If validateComment(pComment) = False Then InvalidEntryFound = True
        If validateDistance(pDistance) = False Then InvalidEntryFound = True
        ' The speed, accel and decel texts are converted with InvertStepSizeValue(pStepMode)
        ' before the range checks. pStepMode itself goes to validateSpeed unconverted, where it
        ' supplies the step-mode factor for the minimum.
        If validateSpeed(ConvertStepRatePerSecondToSpeed(pSpeed, InvertStepSizeValue(pStepMode)), pStepMode) = False Then InvalidEntryFound = True
        If validateRunCurrent(pRunCurrent) = False Then InvalidEntryFound = True
        If validateHoldCurrent(pHoldCurrent) = False Then InvalidEntryFound = True
        If validateDelayTime(pDelay) = False Then InvalidEntryFound = True
        If validateAccelRate(ConvertStepRatePerSecondToRate(pAccel, InvertStepSizeValue(pStepMode))) = False Then InvalidEntryFound = True
        If validateDecelRate(ConvertStepRatePerSecondToRate(pDecel, InvertStepSizeValue(pStepMode))) = False Then InvalidEntryFound = True
        'above we have already validated the End speed is within correct values
        'here we validate that the end speed is within the ramp speeds
        If validateStartSpeed(ConvertStepRatePerSecondToSpeed(cachedStartSpeed, InvertStepSizeValue(pStepMode)), pStepMode, ConvertStepRatePerSecondToSpeed(pSpeed, InvertStepSizeValue(pStepMode))) = False Then InvalidEntryFound = True
        ' The run speed is converted again for each comparison, so the start and end speeds are
        ' compared with it in the same converted units.
        If validateEndSpeed(ConvertStepRatePerSecondToSpeed(cachedEndSpeed, InvertStepSizeValue(pStepMode)), pStepMode, ConvertStepRatePerSecondToSpeed(pSpeed, InvertStepSizeValue(pStepMode))) = False Then InvalidEntryFound = True

        If InvalidEntryFound = True Then Return False Else Return True

    End Function


    ''' <summary>
    ''' Same sequence as validateIndex, without the distance check.
    ''' </summary>
    Public Function validateContinuousMove(ByVal pLabel As String, ByVal pComment As String, ByVal pSpeed As String, ByVal pStepMode As Integer, ByVal pRunCurrent As String, _
                                    ByVal pHoldCurrent As String, ByVal pDelay As String, ByVal pAccel As String, _
                                    ByVal pDecel As String, ByVal pStartSpeed As String, ByVal pEndSpeed As String) As Boolean

        Dim cachedEndSpeed, cachedStartSpeed As String
        Dim InvalidEntryFound As Boolean

        'if the ramp speeds are zero then set it to the final speed 
        If pAccel = "0" Then cachedStartSpeed = pSpeed Else cachedStartSpeed = pStartSpeed
        If pDecel = "0" Then cachedEndSpeed = pSpeed Else cachedEndSpeed = pEndSpeed

        InvalidEntryFound = False
        If validateLabel(pLabel, BUTTON.INSERT_AFTER) = False Then InvalidEntryFound = True
        If validateComment(pComment) = False Then InvalidEntryFound = True
        If validateSpeed(ConvertStepRatePerSecondToSpeed(pSpeed, InvertStepSizeValue(pStepMode)), pStepMode) = False Then InvalidEntryFound = True
        If validateRunCurrent(pRunCurrent) = False Then InvalidEntryFound = True
        If validateHoldCurrent(pHoldCurrent) = False Then InvalidEntryFound = True
        If validateDelayTime(pDelay) = False Then InvalidEntryFound = True
        If validateAccelRate(ConvertStepRatePerSecondToRate(pAccel, InvertStepSizeValue(pStepMode))) = False Then InvalidEntryFound = True
        If validateDecelRate(ConvertStepRatePerSecondToRate(pDecel, InvertStepSizeValue(pStepMode))) = False Then InvalidEntryFound = True
        'above we have already validated the End speed is within correct values
        'here we validate that the end speed is within the ramp speeds
        If validateStartSpeed(ConvertStepRatePerSecondToSpeed(cachedStartSpeed, InvertStepSizeValue(pStepMode)), pStepMode, ConvertStepRatePerSecondToSpeed(pSpeed, InvertStepSizeValue(pStepMode))) = False Then InvalidEntryFound = True
        If validateEndSpeed(ConvertStepRatePerSecondToSpeed(cachedEndSpeed, InvertStepSizeValue(pStepMode)), pStepMode, ConvertStepRatePerSecondToSpeed(pSpeed, InvertStepSizeValue(pStepMode))) = False Then InvalidEntryFound = True
        If InvalidEntryFound = True Then Return False Else Return True

    End Function

    ''' <summary>
    ''' Same sequence as validateIndex, with validatePosition in place of validateDistance. In BLDC
    ''' mode with RPM units the narrower position bounds apply.
    ''' </summary>
    Public Function validateMoveTo(ByVal pLabel As String, ByVal pComment As String, ByVal pPosition As String, ByVal pSpeed As String, ByVal pStepMode As Integer, ByVal pRunCurrent As String, _
                                    ByVal pHoldCurrent As String, ByVal pDelay As String, ByVal pAccel As String, _
                                    ByVal pDecel As String, ByVal pStartSpeed As String, ByVal pEndSpeed As String) As Boolean

        Dim cachedEndSpeed, cachedStartSpeed As String
        Dim InvalidEntryFound As Boolean


        'if the ramp speeds are zero then set it to the final speed 
        If pAccel = "0" Then cachedStartSpeed = pSpeed Else cachedStartSpeed = pStartSpeed
        If pDecel = "0" Then cachedEndSpeed = pSpeed Else cachedEndSpeed = pEndSpeed

        InvalidEntryFound = False
        If validateLabel(pLabel, BUTTON.INSERT_AFTER) = False Then InvalidEntryFound = True
        If validateComment(pComment) = False Then InvalidEntryFound = True
        If validatePosition(pPosition) = False Then InvalidEntryFound = True
        If validateSpeed(ConvertStepRatePerSecondToSpeed(pSpeed, InvertStepSizeValue(pStepMode)), pStepMode) = False Then InvalidEntryFound = True
        If validateRunCurrent(pRunCurrent) = False Then InvalidEntryFound = True
        If validateHoldCurrent(pHoldCurrent) = False Then InvalidEntryFound = True
        If validateDelayTime(pDelay) = False Then InvalidEntryFound = True
        If validateAccelRate(ConvertStepRatePerSecondToRate(pAccel, InvertStepSizeValue(pStepMode))) = False Then InvalidEntryFound = True
        If validateDecelRate(ConvertStepRatePerSecondToRate(pDecel, InvertStepSizeValue(pStepMode))) = False Then InvalidEntryFound = True
        'above we have already validated the End speed is within correct values
        'here we validate that the end speed is within the ramp speeds
        If validateStartSpeed(ConvertStepRatePerSecondToSpeed(cachedStartSpeed, InvertStepSizeValue(pStepMode)), pStepMode, ConvertStepRatePerSecondToSpeed(pSpeed, InvertStepSizeValue(pStepMode))) = False Then InvalidEntryFound = True
        If validateEndSpeed(ConvertStepRatePerSecondToSpeed(cachedEndSpeed, InvertStepSizeValue(pStepMode)), pStepMode, ConvertStepRatePerSecondToSpeed(pSpeed, InvertStepSizeValue(pStepMode))) = False Then InvalidEntryFound = True
        If InvalidEntryFound = True Then Return False Else Return True

    End Function


    Public Function validateProgrammableStop(ByVal pLabel As String, ByVal pComment As String, ByVal pStepMode As Integer, ByVal pDecelCurrent As String, _
                                    ByVal pHoldCurrent As String, ByVal pDelay As String, _
                                    ByVal pDecel As String, ByVal pEndSpeed As String) As Boolean

        Dim InvalidEntryFound As Boolean = False
        If validateLabel(pLabel, BUTTON.INSERT_AFTER) = False Then InvalidEntryFound = True
        If validateComment(pComment) = False Then InvalidEntryFound = True
        ' The deceleration current is checked with the run-current bounds of validateRunCurrent:
        ' power-derived in stepper mode, 5.65 in BLDC mode.
        If validateRunCurrent(pDecelCurrent) = False Then InvalidEntryFound = True
        If validateHoldCurrent(pHoldCurrent) = False Then InvalidEntryFound = True
        If validateDelayTime(pDelay) = False Then InvalidEntryFound = True
        If validateDecelRate(ConvertStepRatePerSecondToRate(pDecel, InvertStepSizeValue(pStepMode))) = False Then InvalidEntryFound = True
        ' There is no run speed here, so the end speed is capped against the fixed text "60000"
        ' after the same conversion. No acceleration or start speed is involved.
        If validateEndSpeed(ConvertStepRatePerSecondToSpeed(pEndSpeed, InvertStepSizeValue(pStepMode)), pStepMode, "60000") = False Then InvalidEntryFound = True
        If InvalidEntryFound = True Then Return False Else Return True

    End Function

    'The function below will be used to determine whether an index can be added to the end of the program, or inserted at the current location
    Public Function validateImmidiateStop(ByVal pLabel As String, ByVal pComment As String, ByVal pDecelCurrent As String, ByVal pHoldCurrent As String, ByVal pDelay As String) As Boolean

        ' Only label, comment, current and delay are checked, since there is no speed or rate. As
        ' in validateProgrammableStop, the current uses the run-current bounds.
        Dim InvalidEntryFound As Boolean = False
        If validateLabel(pLabel, BUTTON.INSERT_AFTER) = False Then InvalidEntryFound = True
        If validateComment(pComment) = False Then InvalidEntryFound = True
        If validateRunCurrent(pDecelCurrent) = False Then InvalidEntryFound = True
        If validateHoldCurrent(pHoldCurrent) = False Then InvalidEntryFound = True
        If validateDelayTime(pDelay) = False Then InvalidEntryFound = True
        If InvalidEntryFound = True Then Return False Else Return True

    End Function

    Public Function validateBLDCrampCurrent(ByVal pRampCurrent As String) As Boolean
        Dim minCurrent, maxCurrent, currentCurrent As Double

        Try
            If Double.TryParse(pRampCurrent, currentCurrent) Then
                Select Case gUnitsFlag
                    Case UNITS.METRIC, UNITS.ENGLISH, UNITS.STEPS, UNITS.RPS, UNITS.RPM

                        minCurrent = 0
                        ' Fixed ceiling of 65 / 10 = 6.5, inclusive. gBLdcBoostVal and the power
                        ' formula shown by RampCurrentRange play no part here.
                        maxCurrent = 65 / 10

                        If currentCurrent >= minCurrent And currentCurrent <= maxCurrent Then
                            Return True
                        End If
                End Select
            End If
            Return False

        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function validateLead(ByVal pLead As String, ByVal tUnits As UNITS)
        Dim currentLead As Double
        Dim minLead, maxLead As Double

        Try
            If Double.TryParse(pLead, currentLead) Then
                ' ENGLISH and METRIC exclude 0 but include the top value: 4.18 inches or 106
                ' millimeters. RPS and RPM accept any number that parses, and STEPS and other
                ' units fall through to False. The function is declared without As, so the Boolean
                ' comes back boxed in an Object.
                Select Case tUnits
                    Case UNITS.ENGLISH
                        minLead = 0
                        maxLead = 4.18
                        If currentLead > minLead And currentLead <= maxLead Then
                            Return True
                        End If
                    Case UNITS.METRIC
                        minLead = 0
                        maxLead = 106
                        If currentLead > minLead And currentLead <= maxLead Then
                            Return True
                        End If
                    Case UNITS.RPS
                        Return True
                    Case UNITS.RPM
                        Return True
                End Select
            End If

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function validateOperatingVoltage(ByVal pVoltage As String)
        Dim currentVoltage As Double
        Dim minV, maxV As Double

        Try
            If Double.TryParse(pVoltage, currentVoltage) Then
                minV = 12
                maxV = 48
                ' Both 12 and 48 pass.
                If currentVoltage >= minV And currentVoltage <= maxV Then
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function validateKeConstant(ByVal pKeConstant As String)
        Dim currentKe As Double
        Dim minKe, maxKe As Double

        Try
            If Double.TryParse(pKeConstant, currentKe) Then
                minKe = 0
                maxKe = 1.1
                ' 0 is rejected and 1.1 accepted, the top of KeConstantRange.
                If currentKe > minKe And currentKe <= maxKe Then
                    Return True
                End If
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function validateResistance(ByVal pResistance As String)
        Dim currentR As Double
        Dim minR, maxR As Double

        Try
            If Double.TryParse(pResistance, currentR) Then
                minR = 0.2
                maxR = 100
                ' Inclusive range: 0.2 and 100 pass, while 0.19 fails.
                If currentR >= minR And currentR <= maxR Then
                    Return True
                End If
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function validateInductance(ByVal pInductance As String)
        Dim currentL As Double
        Dim minL, maxL As Double

        Try
            If Double.TryParse(pInductance, currentL) Then
                minL = 0.1
                maxL = 100
                ' Inclusive range: 0.1 and 100 pass, while 0.09 fails.
                If currentL >= minL And currentL <= maxL Then
                    Return True
                End If
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function validatePoleCount(ByVal pPoleCount As String)
        Dim currentPoleCount As Double

        Try
            ' Parsed as a Double, so "4.0" counts as 4. Brushed mode accepts only 1; otherwise
            ' only 2, 4, 6, 8 or 10 is accepted.
            If Double.TryParse(pPoleCount, currentPoleCount) Then
                ' BLDCmodeBRUSH alone decides which set applies; BLDCmode is not read.
                If BLDCmodeBRUSH = True Then
                    If currentPoleCount = 1 Then
                        Return True
                    End If
                Else
                    If currentPoleCount = 2 Or currentPoleCount = 4 Or currentPoleCount = 6 Or _
                   currentPoleCount = 8 Or currentPoleCount = 10 Then
                        Return True
                    End If
                End If
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function validateControlGain(ByVal pControlGain As String)
        Dim currentCG As Double
        Dim minCG, maxCG As Double

        Try
            If Double.TryParse(pControlGain, currentCG) Then
                minCG = 1
                maxCG = 1000
                ' Values such as 2.5 pass because the text is parsed as a Double. Both 1 and 1000
                ' are included.
                If currentCG >= minCG And currentCG <= maxCG Then
                    Return True
                End If
            End If
            Return False
        Catch ex As Exception
            Return False

        End Try
    End Function

End Class
