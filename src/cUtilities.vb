' Unit conversions between what the user types (gUnitsFlag units) and what commands keep and the drive takes:
' stepper distances in 64th steps and speeds as step rates at the chosen step mode (index i = 2^i microsteps
' per full step), BLDC distances and speeds in encoder counts; currents in amps (mA on the wire), delays in
' seconds (ms on the wire).
Public Module cUtilities

    ' Text the user left empty, or that isn't a number, counts as 0.
    Private Function ToDouble(ByVal value As String) As Double
        Dim result As Double
        If Double.TryParse(value, result) Then Return result
        Return 0
    End Function

    Public Function ExamineBit(ByVal value As Integer, ByVal bit As BIT_POS) As Boolean
        Return (value And (1 << bit)) <> 0
    End Function

    ' Microsteps per full step for a step-mode index: 1, 2, 4 ... 64.
    Public Function InvertStepSizeValue(ByVal stepModeIndex As Integer) As Integer
        If stepModeIndex < 0 Or stepModeIndex > 6 Then
            Throw New IDEA_Exception("Invalid step mode - " & stepModeIndex & "  ", "Exception in cUtilities::InvertStepSizeValue():")
        End If
        Return 1 << stepModeIndex
    End Function

    ' The step-mode index of the microsteps per full step the drive reports.
    Public Function GetStepModeIndex(ByVal fieldText As String) As Integer
        For i As Integer = 0 To 6
            If fieldText.Trim = InvertStepSizeValue(i).ToString Then Return i
        Next
        Throw New IDEA_Exception("Invalid step mode - " & fieldText & "  ", "Exception in cUtilities::GetStepModeIndex():")
    End Function

    ' The size of one microstep in full steps.
    Public Function ConvertStepModeIndexToDouble(ByVal stepModeIndex As Integer) As Double
        Return 1 / InvertStepSizeValue(stepModeIndex)
    End Function

    Public Function ConvertDistanceTo64thSteps(ByVal distance As String) As Double
        If BLDCmode Then Return Math.Round(ToDouble(distance) / gResolution)
        Return Math.Round(ToDouble(distance) * 64 / gResolution)
    End Function

    Public Function Convert64thStepsToDistance(ByVal steps64 As String) As Double
        If BLDCmode Then Return ToDouble(steps64) * gResolution
        Return ToDouble(steps64) * gResolution / 64
    End Function

    Public Function ConvertPositionTo64thSteps(ByVal pos As String) As Long
        If BLDCmode Then Return CLng(Fix(ToDouble(pos) / gResolution))
        Return CLng(Fix(ToDouble(pos) * 64 / gResolution))
    End Function

    Public Function ConvertPositionToRounded64thSteps(ByVal pos As String) As Long
        Return CLng(ConvertDistanceTo64thSteps(pos))
    End Function

    ' User units per step at the step mode (per count for BLDC); perMinute applies to RPM.
    Private Function UnitsPerStep(ByVal stepsPerFullStep As Integer, ByVal perMinute As Double) As Double
        If BLDCmode Then
            If gUnitsFlag = UNITS.RPM Then Return gResolution * perMinute
            Return gResolution
        End If
        Return gResolution / stepsPerFullStep
    End Function

    Public Function ConvertSpeedToStepRatePerSecond(ByVal speed As String, ByVal stepModeIndex As Integer) As Double
        Return Math.Round(ToDouble(speed) / UnitsPerStep(InvertStepSizeValue(stepModeIndex), 60))
    End Function

    Public Function ConvertRateToStepRatePerSecond(ByVal rate As String, ByVal stepModeIndex As Integer) As Double
        Return Math.Round(ToDouble(rate) / UnitsPerStep(InvertStepSizeValue(stepModeIndex), 3600))
    End Function

    Public Function ConvertStepRatePerSecondToSpeed(ByVal rate As String, ByVal stepsPerFullStep As Integer) As Double
        Return ToDouble(rate) * UnitsPerStep(stepsPerFullStep, 60)
    End Function

    Public Function ConvertStepRatePerSecondToRate(ByVal rate As String, ByVal stepsPerFullStep As Integer) As Double
        Return ToDouble(rate) * UnitsPerStep(stepsPerFullStep, 3600)
    End Function

    Public Function ConvertRunHoldCurrentToMilliamps(ByVal current As String) As Integer
        Return CInt(ToDouble(current) * 1000)
    End Function

    Public Function ConvertMilliampsToRunHoldCurrent(ByVal mA As String) As Double
        Return ToDouble(mA) / 1000
    End Function

    ' Boost index 1 keeps the current as it is; 0 boosts it by the part's factor, up to the drive's limit.
    Public Function ConvertAccelDecelCurrentToMilliamps(ByVal current As String, ByVal boostIndex As Integer) As Integer
        If boostIndex = 1 Then Return ConvertRunHoldCurrentToMilliamps(current)
        Return CInt(Math.Min(ToDouble(current) * gBoostVal, gDriveMaxBoost) * 1000)
    End Function

    Public Function ConvertDelayToMilliSec(ByVal delay As String) As Integer
        Return CInt(ToDouble(delay) * 1000)
    End Function

    Public Function ConvertMilliSecToDelay(ByVal ms As String) As Double
        Return ToDouble(ms) / 1000
    End Function

    ' An integer field read back from the drive.
    Public Function ConvertStringToInt(ByVal s As String) As Integer
        Dim result As Integer
        If Integer.TryParse(s.Trim, result) Then Return result
        Throw New IDEA_Exception("Invalid number - " & s & "  ", "Exception in cUtilities::ConvertStringToInt():")
    End Function

    ' A destination address read back from the drive: a decimal byte offset inside the drive's program memory.
    Public Function CheckDestinationAddress(ByVal address As String) As String
        Dim value As Integer
        If Not Integer.TryParse(address.Trim, value) OrElse value < 0 OrElse value >= gPages * 1024 Then
            Throw New IDEA_Exception("Invalid destination address - " & address & "  ", "Exception in cUtilities::CheckDestinationAddress():")
        End If
        Return value.ToString
    End Function

    Public Function CheckNumJumps(ByVal n As String) As String
        Dim value As Integer
        If Not Integer.TryParse(n.Trim, value) OrElse value < 0 OrElse value > 65535 Then
            Throw New IDEA_Exception("Invalid number of jumps - " & n & "  ", "Exception in cUtilities::CheckNumJumps():")
        End If
        Return value.ToString
    End Function

    ' True when the drive has a startup program; False also when the drive cannot be asked.
    Public Function StartupProgramExists() As Boolean
        Try
            Return gCommManager.GetCurrentStartupProgram() <> ""
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' True when the drive has a password, that is when it refuses the blank one.
    Public Function PasswordIsSet() As Boolean
        Return gCommManager.CheckPassword(Space(10)) = "NO"
    End Function

End Module
