''' <summary>
''' One motion plot. The step form sets the move in the units the user typed (per minute for RPM),
''' Plot() computes the velocity-time profile and opens FormPlot, which reads it from gPlotData.
''' </summary>
Public Class cPlotData

    Public Enum PLOT_TYPE
        EXTEND
        RETRACT
        CONTINUOUS_MOVE
        MOVE_TO
    End Enum

    Public Enum MOVEMENT_DIRECTION
        EXTEND
        RETRACT
    End Enum

    'inputs
    Public PlotType As PLOT_TYPE
    Public Direction As MOVEMENT_DIRECTION
    Public Distance As Double
    Public Speed As Double
    Public AccelRate As Double      '0 = no ramp, the speed changes at once
    Public DecelRate As Double
    Public setStartSpeed As Double
    Public setEndSpeed As Double
    Public setStepMode As Integer    'step mode of the move; the profile stays in user units

    'outputs: points are (time in s, speed in user units)
    Public Coordinates As New ArrayList
    Public Xcoords As New List(Of Double)
    Public Ycoords As New List(Of Double)
    Public accelCount As Integer     'points of the first (ramp-up) segment
    Public TotalTime As Double
    Public TrueAccel As Double       'speed change / ramp time; not finite when a ramp takes no time
    Public TrueDecel As Double

    ''' <summary>
    ''' Trapezoid: ramp from the start speed to Speed, run, ramp to the end speed. When the ramps
    ''' alone are longer than Distance the peak is lowered until they fit (triangle). A continuous
    ''' move has no distance: it ramps up and holds the speed as long again (at least 1 time unit).
    ''' </summary>
    Public Sub Plot()
        Try
            Dim v As Double = Math.Abs(Speed)
            Dim s0 As Double = Math.Abs(setStartSpeed)
            Dim s1 As Double = Math.Abs(setEndSpeed)
            Dim dist As Double = Math.Abs(Distance)
            Dim accel As Double = Math.Abs(AccelRate)
            Dim decel As Double = Math.Abs(DecelRate)

            Dim runTime As Double
            If PlotType = PLOT_TYPE.CONTINUOUS_MOVE Then
                s1 = v
                runTime = Math.Max(RampTime(s0, v, accel), 1)
            Else
                Dim rampDist As Double = (s0 + v) / 2 * RampTime(s0, v, accel) + (v + s1) / 2 * RampTime(s1, v, decel)
                If rampDist > dist Then
                    ' peak where (v² - s0²) / 2a + (v² - s1²) / 2d = dist; a side with rate 0 drops out
                    Dim ia As Double = If(accel = 0, 0, 1 / accel)
                    Dim id As Double = If(decel = 0, 0, 1 / decel)
                    v = Math.Sqrt((2 * dist + s0 * s0 * ia + s1 * s1 * id) / (ia + id))
                    runTime = 0
                Else
                    runTime = (dist - rampDist) / v
                End If
            End If
            Dim accelTime As Double = RampTime(s0, v, accel)
            Dim decelTime As Double = RampTime(s1, v, decel)

            ' RPM speeds are per minute, so the times come out in minutes; the axis is in seconds
            Dim toSec As Double = If(gUnitsFlag = UNITS.RPM, 60, 1)
            Coordinates.Clear()
            Xcoords.Clear()
            Ycoords.Clear()
            AddPoint(0, s0)
            AddPoint(accelTime * toSec, v)
            accelCount = 2
            If runTime > 0 Then AddPoint((accelTime + runTime) * toSec, v)
            If PlotType <> PLOT_TYPE.CONTINUOUS_MOVE Then AddPoint((accelTime + runTime + decelTime) * toSec, s1)

            TotalTime = CType(Coordinates(Coordinates.Count - 1), cPoint).X
            TrueAccel = (v - s0) / accelTime
            TrueDecel = (v - s1) / decelTime

            Dim frm As New FormPlot
            frm.Show()
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cPlotData::" & Reflection.MethodBase.GetCurrentMethod().Name & "():")
        End Try
    End Sub

    ' Time to change between two speeds at a rate; a rate of 0 changes at once.
    Private Shared Function RampTime(ByVal fromSpeed As Double, ByVal toSpeed As Double, ByVal rate As Double) As Double
        If rate = 0 Then Return 0
        Return Math.Abs(toSpeed - fromSpeed) / rate
    End Function

    Private Sub AddPoint(ByVal x As Double, ByVal y As Double)
        Coordinates.Add(New cPoint(x, y))
        Xcoords.Add(x)
        Ycoords.Add(y)
    End Sub

End Class
