' Part numbers set the units the conversions and validators read; cPlotData draws the move into FormPlot.
Public Class PartNumberTests
    Implements IDisposable

    Public Sub New()
        BLDCmode = False
        BLDCmodeBRUSH = False
        gDriveMaxCurrent = 5.5
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each form As FormPlot In System.Windows.Forms.Application.OpenForms.OfType(Of FormPlot)().ToList()
            form.Close()
        Next
    End Sub

    <Fact>
    Public Sub StepperPartNumbersSetTheUnitsTheStepFormsConvertWith()
        Dim validator As New cValidator
        ' 0.25 in lead, default 200 steps/rev, NEMA 23 at 24 V, shown in inches.
        Assert.True(New cPartNumber().ParsePartNumber("2324->250M", "inches", 0))
        Assert.Equal(UNITS.ENGLISH, gUnitsFlag)
        Assert.Equal(51200, ConvertDistanceTo64thSteps("1"))           ' 800 full steps per inch
        Assert.Equal("0 or 0.625 to 62.5", validator.AccelRange)       ' 500 to 50000 full steps/s²

        ' As the user changes it: 12.5 mm lead, 200 steps/rev (20 x 10), NEMA 17 at 48 V, in lower case.
        Using form As New FormChangePartNumber
            form.Show()
            form.Controls.Find("cbPartNumbers", True)(0).Text = "1748-<12.5m20"
            CType(form.Controls.Find("cmbUnits", True)(0), System.Windows.Forms.ComboBox).SelectedIndex = 1
            CType(form.Controls.Find("btnOK", True)(0), System.Windows.Forms.Button).PerformClick()
            Assert.Equal(0.00125 / (0.0625 / 25.4), form.Conversion, 9)   ' program steps scale to the new lead
        End Using
        Assert.Equal(UNITS.METRIC, gUnitsFlag)
        Assert.Equal("mm", gUnitsText)
        Assert.Equal(12800, ConvertDistanceTo64thSteps("12.5"))        ' one turn = 200 full steps
        Assert.True(validator.validateRunCurrent("1.04"))             ' 100 W / 2 / 48 V = 1.042 A
        Assert.False(validator.validateRunCurrent("1.05"))
    End Sub

    <Fact>
    Public Sub UnreadablePartNumberThrowsAndLeavesTheUnits()
        Assert.True(New cPartNumber().ParsePartNumber("1748-<12.5M20", "steps", 0))
        Dim ex As IDEA_Exception = Assert.Throws(Of IDEA_Exception)(Function() New cPartNumber().ParsePartNumber("1948-<12.5M20", "inches", 0))
        Assert.Contains("1948-<12.5M20", ex.Message)
        Assert.Equal(UNITS.STEPS, gUnitsFlag)
        Assert.Equal(1, gResolution)
    End Sub

    <Fact>
    Public Sub BldcMotorWithEncoderSetsCountsAndSpeedLimit()
        BLDCmode = True
        ' 5 mm screw shown in inches, 1000 CPR, 48 V, Ke 0.05 V/rad/s, 2 ohm.
        Assert.True(New cPartNumber().ParseBLDC("5", "48", "0.05", "2", "millimeters", "inches", "1000", "4"))
        Assert.Equal(5 / 25.4 / 1000, gResolution, 12)
        Assert.Equal(1000, ConvertDistanceTo64thSteps((5 / 25.4).ToString))   ' one screw turn in counts
        Assert.Equal(48 / 0.05 / (2 * Math.PI), gMaxSpeed_rps, 9)
        Assert.Equal("<5M100", gPartNumber)
        Assert.Equal("0 to " & Math.Round(5 / 25.4 * 48 / 0.05 / (2 * Math.PI), 2), New cValidator().GetSpeedRange(0))
    End Sub

    <Fact>
    Public Sub BldcHallCommutationCountsSixStatesPerPolePair()
        BLDCmode = True
        Assert.True(New cPartNumber().ParseBLDC("0", "24", "0.1", "1", "", "RPM", "0", "8"))
        Assert.Equal(24, gCPR)
        Assert.Equal(1 / 24, gResolution, 12)
        Assert.Equal(30, ConvertSpeedToStepRatePerSecond("75", 0))   ' 75 rev/min = 1.25 rev/s = 30 counts/s
        Assert.Throws(Of IDEA_Exception)(Function() New cPartNumber().ParseBLDC("0", "60", "0.1", "1", "", "RPM", "0", "8"))
        ' the tops of KeConstantRange and PoleCountRange: Ke 1.1 V/rad/s, a two-pole motor
        Assert.True(New cPartNumber().ParseBLDC("0", "24", "1.1", "1", "", "RPM", "0", "8"))
        Assert.True(New cPartNumber().ParseBLDC("0", "24", "0.1", "1", "", "RPM", "0", "2"))
        Assert.Equal(6, gCPR)
    End Sub

    <Fact>
    Public Sub PlotOfAMoveThatReachesItsSpeedIsATrapezoidInFormPlot()
        gUnitsFlag = UNITS.ENGLISH
        gUnitsText = "in"
        Dim plot As cPlotData = NewPlot(100, 10)
        ' 2 s ramps over 10 in each, 80 in at 10 in/s: 12 s.
        Assert.Equal({0.0, 2, 10, 12}, plot.Xcoords.ToArray())
        Assert.Equal({0.0, 10, 10, 0}, plot.Ycoords.ToArray())
        Assert.Equal(5, plot.TrueAccel)
        Dim form As FormPlot = System.Windows.Forms.Application.OpenForms.OfType(Of FormPlot)().Single()
        Assert.Equal("Extend Plot", form.Text)
        Assert.Equal("12", form.Controls.Find("lblTotalTime", True)(0).Text)
        ' The velocity line is drawn in CornflowerBlue.
        Dim chart As System.Windows.Forms.Control = form.Controls.Find("Chart1", True)(0)
        Using bmp As New System.Drawing.Bitmap(chart.Width, chart.Height)
            chart.DrawToBitmap(bmp, New System.Drawing.Rectangle(0, 0, chart.Width, chart.Height))
            Dim blue As Integer = System.Drawing.Color.CornflowerBlue.ToArgb()
            Assert.Contains(blue, From x In Enumerable.Range(0, bmp.Width) From y In Enumerable.Range(0, bmp.Height) Select bmp.GetPixel(x, y).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub PlotOfAShortMoveIsATriangleBelowItsSpeed()
        gUnitsFlag = UNITS.RPM      ' speeds per minute: times come out in minutes, plotted in seconds
        Dim plot As cPlotData = NewPlot(10, 10)
        ' Ramps of 10 each would need 20: the peak is sqrt(50) after sqrt(2) min each way.
        Assert.Equal(3, plot.Coordinates.Count)
        Assert.Equal(Math.Sqrt(50), CType(plot.Coordinates(1), cPoint).Y, 9)
        Assert.Equal(2 * Math.Sqrt(2) * 60, plot.TotalTime, 9)
        Assert.Equal(5, plot.TrueDecel, 9)
    End Sub

    ' As FormOscilliscope's plot button sets it, with both rates 5.
    Private Shared Function NewPlot(ByVal distance As Double, ByVal speed As Double) As cPlotData
        gPlotData = New cPlotData
        gPlotData.PlotType = cPlotData.PLOT_TYPE.EXTEND
        gPlotData.Direction = cPlotData.MOVEMENT_DIRECTION.EXTEND
        gPlotData.Distance = distance
        gPlotData.Speed = speed
        gPlotData.setStartSpeed = 0
        gPlotData.setEndSpeed = 0
        gPlotData.AccelRate = 5
        gPlotData.DecelRate = 5
        gPlotData.setStepMode = 0
        gPlotData.Plot()
        Return gPlotData
    End Function

End Class
