' The base layer as cCommand, cValidator and FormMain use it: the command table, the conversions and the program model.
Public Class BaseLayerTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this constructor resets the shared globals
    ''' before every test: stepper mode, English units, 0.001 in per full step, a 5.5 A drive limit,
    ''' and a fresh empty program and undo program.
    ''' </summary>
    Public Sub New()
        BLDCmode = False
        gUnitsFlag = UNITS.ENGLISH
        gResolution = 0.001
        gDriveMaxCurrent = 5.5
        gProgram = New cProgram
        gUndoProgram = New cProgram
    End Sub

    ''' <summary>
    ''' Builds an EXTEND index move from form strings; only the label varies, so tests can give a
    ''' step a jump target.
    ''' </summary>
    Private Shared Function Extend(ByVal label As String) As cCommand
        Dim cmd As New cCommand
        cmd.CreateIndexCommandFromForm("1.5", "2", 1, "0.1", "0.1", "10", "10", 1, 1, "1.2", "0.5", "0.1", label, "", COMMAND_TYPE.EXTEND, "", "")
        Return cmd
    End Function

    ''' <summary>
    ''' The trailing underscore is needed because GoTo is a reserved word in Visual Basic; the
    ''' command names its destination by label.
    ''' </summary>
    Private Shared Function GoTo_(ByVal destination As String) As cCommand
        Dim cmd As New cCommand
        cmd.CreateGoToCommandFromForm(destination, "", "")
        Return cmd
    End Function

    <Fact>
    Public Sub ExtendAndGoToIfBuildTheirWireLines()
        Dim line As String = Extend("").GetCommand()
        ' 1.5 in at 0.001 in/step = 1500 full steps = 96000 64ths; 2 in/s at half steps = 4000 steps/s.
        Assert.StartsWith("X96000,4000,200,200,20000,20000,1200,500,1200,1200,100,2,", line)
        ' Each wire line ends in a carriage return, which is where a drive's line reader splits
        ' requests.
        Assert.EndsWith(vbCr, line)

        Dim goToIf As New cCommand
        goToIf.CreateGoToIfCommandFromForm("TOP", 1, 0, 0, 0, 0, 0, 0, 2, "", "")
        ' The destination address is set by hand, so the expected line pins it at 16.
        goToIf.DestinationAddress = "16"
        Assert.Equal("B16,32785," & vbCr, goToIf.GetCommand())

        ' A continuous move from the form with its speed left empty is written at speed 0.
        Dim continuous As New cCommand
        continuous.CreateContinuousMoveCommandFromForm(0, "", 1, "0.1", "0.1", "10", "10", 1, 1, "1.2", "0.5", "0.1", "", "", COMMAND_TYPE.CONTINUOUS_MOVE, "", "")
        ' The expected prefix is the table's mnemonic for CONTINUOUS_MOVE followed by the speed 0.
        Assert.StartsWith(gCmdInfo(COMMAND_TYPE.CONTINUOUS_MOVE, 1) & "0,", continuous.GetCommand())
    End Sub

    <Fact>
    Public Sub ProgramFileComesBackTheSameAndAddAppends()
        gProgram.InsertActionAfter(-1, Extend("TOP"))
        gProgram.InsertActionAfter(0, GoTo_("TOP"))
        gProgram.ProgramCommand.CreateProgramCommand("DEMO", 0, 0)
        Dim path As String = IO.Path.GetTempFileName()
        ' Saving sets gProgramSaved, and the label TOP must not appear as plain text in the saved
        ' file.
        gProgram.EncryptProgram(path)
        Assert.True(gProgramSaved)
        Assert.DoesNotContain("TOP", File.ReadAllText(path))

        Dim loaded As New cProgram
        ' Loading restores the program name, both steps and the same wire line, and the GoTo still
        ' refers to its target by the label TOP.
        loaded.DecryptProgram(path)
        Assert.Equal("DEMO", loaded.ProgramCommand.ProgramName)
        Assert.Equal(2, loaded.GetListSize())
        Assert.Equal(gProgram.GetCommandAtIndex(0).GetCommand(), loaded.GetCommandAtIndex(0).GetCommand())
        Assert.Equal("TOP", loaded.GetCommandAtIndex(1).DestinationLabel)

        ' DecryptAdd appends the file's two steps after the two already loaded, giving 4, so index
        ' 3 is the appended GoTo.
        loaded.DecryptAdd(path)
        Assert.Equal(4, loaded.GetListSize())
        Assert.Equal(COMMAND_TYPE.GOTO_CMD, loaded.GetCommandAtIndex(3).CommandType)
    End Sub

    <Fact>
    Public Sub JumpFollowsItsLabelWhenAStepIsInsertedBefore()
        gProgram.InsertActionAfter(-1, Extend("TOP"))
        gProgram.InsertActionAfter(0, GoTo_("TOP"))
        ' The first step sits at address 16, so the GoTo aimed at TOP resolves to 16.
        Assert.Equal("16", gProgram.GetCommandAtIndex(1).DestinationAddress)
        gProgram.InsertActionBefore(0, Extend(""))
        Dim jump As cCommand = gProgram.GetCommandAtIndex(2)
        ' After the insert, TOP moves down by one EXTEND's size from the table, and the GoTo's
        ' address follows it.
        Assert.Equal((16 + CInt(gCmdInfo(COMMAND_TYPE.EXTEND, 2))).ToString, jump.DestinationAddress)
        ' The expected total is 16 + 72 + 11 + 3 = 102 bytes.
        Assert.Equal(16 + 2 * 36 + 11 + 3, gProgram.ProgramSizeInBytes())
    End Sub

    <Fact>
    Public Sub AFileThatIsNotAProgramIsRefused()
        Dim path As String = IO.Path.GetTempFileName()
        File.WriteAllText(path, "<Program><cCommand/></Program>")
        gProgram.InsertActionAfter(-1, Extend(""))
        ' XML that is not a valid program is refused with IDEA_Exception, and the program already
        ' in memory keeps its one step.
        Assert.Throws(Of IDEA_Exception)(Sub() gProgram.DecryptProgram(path))
        Assert.Equal(1, gProgram.GetListSize())
    End Sub

    <Fact>
    Public Sub UndoCopyIsNotChangedByLaterEdits()
        gProgram.InsertActionAfter(-1, Extend("A"))
        gProgram.CopyProgram(gUndoProgram)
        gProgram.GetCommandAtIndex(0).Label = "B"
        ' Neither renaming the label nor removing the step reaches the undo copy, and after these
        ' edits gProgramSaved is false.
        gProgram.RemoveAction(0)
        Assert.Equal(1, gUndoProgram.GetListSize())
        Assert.Equal("A", gUndoProgram.GetCommandAtIndex(0).Label)
        Assert.False(gProgramSaved)
    End Sub

    <Fact>
    Public Sub ConversionsAndTheirInversesAgree()
        ' Stepper: inches at step mode 3 (8 microsteps per full step).
        Dim rate As Double = ConvertSpeedToStepRatePerSecond("2.5", 3)
        ' 2.5 in at 0.001 in per full step is 2500 full steps; at 8 microsteps each, that is 20000
        ' steps/s.
        Assert.Equal(20000, rate)
        ' InvertStepSizeValue turns step mode 3 back into the factor for the inverse conversion;
        ' the comparison is to 6 decimal places.
        Assert.Equal(2.5, ConvertStepRatePerSecondToSpeed(rate.ToString, InvertStepSizeValue(3)), 6)
        Assert.Equal(3, GetStepModeIndex("8"))
        Assert.Equal(0.75, Convert64thStepsToDistance(ConvertDistanceTo64thSteps("0.75").ToString), 6)
        Assert.Equal(1.25, ConvertMilliampsToRunHoldCurrent(ConvertRunHoldCurrentToMilliamps("1.25").ToString))
        Assert.Equal(0.05, ConvertMilliSecToDelay(ConvertDelayToMilliSec("0.05").ToString))
        ' BLDC in RPM: speeds per minute, rates per minute squared.
        BLDCmode = True
        gUnitsFlag = UNITS.RPM
        gResolution = 1 / 4000
        ' At 1/4000 rev per count, 60 RPM is 1 rev/s, which is 4000 counts/s.
        Assert.Equal(4000, ConvertSpeedToStepRatePerSecond("60", 0))
        Assert.Equal(60, ConvertStepRatePerSecondToSpeed("4000", 1), 6)
        Assert.Equal(3600, ConvertStepRatePerSecondToRate(ConvertRateToStepRatePerSecond("3600", 0).ToString, 1), 6)
        ' What the forms leave empty is 0.
        Assert.Equal(0, ConvertRateToStepRatePerSecond("", 0))
        Assert.Equal(0, ConvertRunHoldCurrentToMilliamps(""))
        ' If an assertion above fails, this line is not reached, but the constructor of the next
        ' test resets BLDCmode anyway.
        BLDCmode = False
    End Sub

    <Fact>
    Public Sub DriveFieldsOutsideTheirRulesAreRefused()
        ' Step mode is given as a microstep count such as "8", so "3" is refused.
        Assert.Throws(Of IDEA_Exception)(Function() GetStepModeIndex("3"))
        Assert.Throws(Of IDEA_Exception)(Function() CheckNumJumps("70000"))
        Assert.Throws(Of IDEA_Exception)(Function() CheckDestinationAddress("x1"))
        ' A leading space is trimmed from a destination address, while a non-digit such as in "x1"
        ' is refused.
        Assert.Equal("0", CheckDestinationAddress(" 0"))
        ' Boost index 0 raises the current by the part's factor, up to the drive's limit.
        gBoostVal = 1.5
        gDriveMaxBoost = 2
        ' 1.2 A × 1.5 = 1800 mA; in the next line, 2 A × 1.5 = 3 A is capped at the 2 A limit,
        ' giving 2000 mA. The constructor does not reset gBoostVal or gDriveMaxBoost, so these
        ' values stay set for later tests.
        Assert.Equal(1800, ConvertAccelDecelCurrentToMilliamps("1.2", 0))
        Assert.Equal(2000, ConvertAccelDecelCurrentToMilliamps("2", 0))
    End Sub

    <Fact>
    Public Sub ValidatorRefusesAJumpCountOutOfRange()
        Dim validator As New cValidator
        ' Unlike CheckNumJumps, the validator reports a bad count with False instead of throwing.
        Assert.True(validator.validateNumJumps("10"))
        Assert.False(validator.validateNumJumps("-1"))
    End Sub

End Class
