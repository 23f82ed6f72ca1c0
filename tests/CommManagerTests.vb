''' <summary>
''' cCommManager against the stand-in drive (stubs/drive) on a pseudo-terminal. Each test starts its
''' own drive, linked at a path under /tmp. The test process needs LD_PRELOAD of stubs/libptyshim.so
''' for SerialPort.Open to work on a pseudo-terminal under Mono.
''' </summary>
Public Class CommManagerTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance starts its own drive and manager, and Dispose releases both, so no port
    ''' or drive process is shared between tests.
    ''' </summary>
    Private ReadOnly mDrive As New TestDrive
    Private ReadOnly mLink As String = mDrive.Link
    Private ReadOnly mComm As New cCommManager

    Public Sub New()
        ' FindDrives is expected to report this link path as its first row, as
        ' FindDrivesFindsTheDriveAndItsCurrent checks.
        Environment.SetEnvironmentVariable("IDEA_GUI_PORTS", mLink)
        ' The globals are shared by every test, so each instance resets them before its test runs.
        gDriveName = ""
        gCommMode = COMM_MODE.INDI
        gPages = 85
        gProgram = New cProgram
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The manager's port is closed before the drive behind it is disposed.
        mComm.CloseCommunications()
        mDrive.Dispose()
    End Sub

    Private Function Ask(ByVal cmd As cCommand, ByVal slot As RESPONSE) As String
        ' Ask writes the command, then reads the reply for the given response slot, passing the
        ' same terminator and 500 argument that MenuTests uses for its direct reads.
        mComm.SendCommand(cmd.GetCommand())
        Return mComm.ReadResponse(slot, "#" & vbCr, 500)
    End Function

    Private Sub Download(ByVal name As String, ParamArray steps() As cCommand)
        gProgram = New cProgram
        For Each s As cCommand In steps
            ' Inserting after -1 leaves the steps in the order given, which the assertions on
            ' indexes 0 and 3 rely on.
            gProgram.InsertActionAfter(-1, s)
        Next
        ' The size is whole kilobytes rounded up: "/" divides as Double, so 1500 bytes gives
        ' Ceiling(1.46) = 2.
        gProgram.ProgramCommand.CreateProgramCommand(name, 0, CInt(Math.Ceiling(gProgram.ProgramSizeInBytes / 1024)))
        Assert.True(mComm.SendProgram())
    End Sub

    <Fact>
    Public Sub FindDrivesFindsTheDriveAndItsCurrent()
        Dim drives(,) As String = mComm.FindDrives()
        Assert.Equal(mLink, drives(0, 0))
        Assert.Equal(2600, Double.Parse(drives(0, 1)))
    End Sub

    <Fact>
    Public Sub ProgramGoesToTheDriveAndComesBack()
        mComm.InitializeCommunications(mLink)
        Dim wait As New cCommand
        wait.CreateWaitCommandFromForm("1.5", "LOOP", "first step")
        Dim outputs As New cCommand
        outputs.CreateSetOutputsCommandFromForm(DRIVE_OUTPUT_VALUES.ACTIVE, 0, 0, DRIVE_OUTPUT_VALUES.INACTIVE, "", "")
        Dim jump As New cCommand
        jump.CreateGoToCommandFromForm("LOOP", "", "")
        Dim stopWithoutBoost As New cCommand
        ' The decelerating boost is left off here, and the retrieved step must report
        ' DecelBoostIndex 1.
        stopWithoutBoost.CreateProgrammableStopCommandFromForm(0, "0", "10", "1", "0.5", "0", 1, "", "")
        Download("PROG1", wait, outputs, jump, stopWithoutBoost)

        Dim toc() As String = mComm.GetTOC()
        ' The drive lists the name padded with spaces to ten characters, followed by two numeric
        ' fields.
        Assert.Equal({"PROG1     ,1,1"}, toc)

        ' The sent command strings are captured before gProgram is replaced, because
        ' RetrieveProgram fills the global program.
        Dim sent As List(Of String) = Enumerable.Range(0, 4).Select(Function(i) gProgram.GetCommandAtIndex(i).GetCommand()).ToList()
        gProgram = New cProgram
        mComm.RetrieveProgram("PROG1     ", "")
        Assert.Equal(4, gProgram.GetListSize())
        Assert.Equal(sent, Enumerable.Range(0, 4).Select(Function(i) gProgram.GetCommandAtIndex(i).GetCommand()).ToList())
        Assert.Equal("LOOP", gProgram.GetCommandAtIndex(0).Label)
        Assert.Equal(1, gProgram.GetCommandAtIndex(3).DecelBoostIndex)   ' Off
    End Sub

    <Fact>
    Public Sub PasswordIsCheckedSetAndRemoved()
        mComm.InitializeCommunications(mLink)
        mComm.SetPassword("secret")
        Assert.Equal("NO", mComm.CheckPassword("wrong"))
        Assert.Equal("YES", mComm.CheckPassword("secret"))
        ' A wrong password must throw and leave the password in place, since the correct one still
        ' removes it on the next line.
        Assert.Throws(Of IDEA_Exception)(Sub() mComm.RemovePassword("wrong"))
        mComm.RemovePassword("secret")
        ' With no password set, the drive answers YES to any password.
        Assert.Equal("YES", mComm.CheckPassword("anything"))
    End Sub

    <Fact>
    Public Sub StartupProgramIsSetAndReadBack()
        mComm.InitializeCommunications(mLink)
        Dim finish As New cCommand
        finish.CreateFinishCommandFromForm("", "")
        Download("BOOT", finish)
        ' No startup program is set until one is chosen, and the name is read back padded to ten
        ' characters.
        Assert.Equal("", mComm.GetCurrentStartupProgram())
        mComm.SetCurrentStartupProgram("BOOT")
        Assert.Equal("BOOT      ", mComm.GetCurrentStartupProgram())
    End Sub

    <Fact>
    Public Sub ToggledOutputShowsInTheIOReply()
        mComm.InitializeCommunications(mLink)
        mComm.ToggleOutput(3, DRIVE_OUTPUT_VALUES.ACTIVE)
        Dim io As New cCommand
        io.CreateReadIOStatus()
        Assert.Equal("4", Ask(io, RESPONSE.READ_IO).Split(","c)(1))
    End Sub

    <Fact>
    Public Sub ImmediateExtendMovesThePosition()
        mComm.InitializeCommunications(mLink)
        Dim extend As New cCommand
        extend.CreateIndexCommandFromForm("1", "10", 0, "0", "0", "100", "100", 0, 0, "1", "0.5", "0", "", "", COMMAND_TYPE.EXTEND, "", "")
        mComm.ExecuteCommand(extend.GetCommand())
        ' The pause gives the drive time to move before the position is read; the test only
        ' requires that the position is no longer 0.
        Threading.Thread.Sleep(300)
        Dim pos As New cCommand
        pos.CreateGetPosition()
        Assert.NotEqual(0L, CLng(Ask(pos, RESPONSE.GET_POS).Split(","c)(0)))
    End Sub

    <Fact>
    Public Sub FirmwareBytesMatchTheAnnouncedChecksum()
        mComm.InitializeCommunications(mLink)
        Dim finish As New cCommand
        finish.CreateFinishCommandFromForm("", "")
        Download("OLD", finish)
        ' The 3000 bytes cycle through 1 to 251 and never reach zero: i = 250 gives 251 and i =
        ' 251 gives 1. Their sum is announced as the checksum.
        Dim image() As Byte = Enumerable.Range(0, 3000).Select(Function(i) CByte(i Mod 251 + 1)).ToArray()
        Dim update As New cCommand
        update.CreateUpdateFirmware(image.Length, image.Sum(Function(b) CInt(b)))
        mComm.SendCommand(update.GetCommand())
        ' The bytes go through the progress window, as FormMain sends them. The user tries to close
        ' it as it opens and answers No to stopping the update.
        gCommManager = mComm
        Using window As New FormUpdateFirmware(image.Length - 1, New MemoryStream(image)), user As New Timer With {.Interval = 20}
            ' Load queues a Close, so the window is asked to close as soon as it opens.
            AddHandler window.Load, Sub() window.BeginInvoke(New Action(AddressOf window.Close))
            AddHandler user.Tick, Sub()
                                      For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                          ' Mono's message box form is recognised by its private
                                          ' msgbox_text field, and answering No lets the transfer
                                          ' go on.
                                          If f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) IsNot Nothing Then f.DialogResult = DialogResult.No
                                      Next
                                  End Sub
            user.Start()
            window.ShowDialog()
        End Using
        ' The pause gives the drive time to finish before its error code is read; "0" means the
        ' image was accepted.
        Threading.Thread.Sleep(200)
        Dim readError As New cCommand
        readError.CreateReadError()
        Assert.Equal("0", Ask(readError, RESPONSE.READ_ERROR))
        Assert.Empty(mComm.GetTOC())   ' an accepted image erases the programs
    End Sub

    <Fact>
    Public Sub WithNoDriveTOCFailsAndAbortIsQuiet()
        mComm.InitializeCommunications(mLink)
        mDrive.Stop()
        ' With the drive stopped, GetTOC throws IndexOutOfRangeException, and SendAbort must still
        ' return without throwing.
        Assert.Throws(Of IndexOutOfRangeException)(Function() mComm.GetTOC())
        mComm.SendAbort()
    End Sub

End Class
