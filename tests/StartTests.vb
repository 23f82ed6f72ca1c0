''' <summary>
''' FormMain from its start: the start-up dialogs are answered as a user would, from a timer that runs
''' inside their modal loops, offline and against the stand-in drive (stubs/drive) on a pseudo-terminal.
''' </summary>
Public Class StartTests
    Implements IDisposable

    Private Const PART_NUMBER As String = "1748-<12.5M20"
    Private mDrive As TestDrive
    Private mMain As FormMain
    Private mAnswerer As Timer
    Private mExit As Boolean
    Private ReadOnly mOpened As New List(Of Type)

    Public Sub New()
        BLDCmode = False
        gClosing = False
        gDriveAttached = False
        gProgram = New cProgram
        Environment.SetEnvironmentVariable("IDEA_GUI_PORTS", "")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mAnswerer.Dispose()
        mMain.Dispose()
        gCommManager.CloseCommunications()
        If mDrive IsNot Nothing Then mDrive.Dispose()
    End Sub

    ' Answers each dialog that opens over FormMain; message boxes are closed.
    Private Sub Answer(ByVal dialog As Form)
        mOpened.Add(dialog.GetType())
        Select Case True
            Case TypeOf dialog Is FormDriveTypeSelect
                If mExit Then CType(dialog, FormDriveTypeSelect).btnExit.PerformClick() Else CType(dialog, FormDriveTypeSelect).btnStepper.PerformClick()
            Case TypeOf dialog Is FormChangePartNumber
                CType(dialog, FormChangePartNumber).cbPartNumbers.Text = PART_NUMBER
                CType(dialog, FormChangePartNumber).btnOK.PerformClick()
            Case TypeOf dialog Is FormConfigGUI
                CType(dialog, FormConfigGUI).cbPartNumbers.Text = PART_NUMBER
                CType(dialog, FormConfigGUI).btnOK.PerformClick()
            Case Else
                dialog.Close()
        End Select
    End Sub

    ' Runs the message loop until the condition holds (or 20 s pass).
    Private Shared Sub Pump(ByVal done As Func(Of Boolean))
        Dim deadline As DateTime = DateTime.Now.AddSeconds(20)
        While Not done() AndAlso DateTime.Now < deadline
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ' Shows FormMain with a timer that answers every dialog opening over it; Mono raises Shown, and so
    ' opens the start-up dialogs, inside Show.
    Private Sub StartMain(Optional ByVal started As Func(Of Boolean) = Nothing)
        mMain = New FormMain
        mAnswerer = New Timer With {.Interval = 100}
        AddHandler mAnswerer.Tick, Sub()
                                       For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                           If f IsNot mMain AndAlso f.Visible Then Answer(f)
                                       Next
                                   End Sub
        mAnswerer.Start()
        mMain.Show()
        Pump(If(started, Function() mMain.autoSaveTimer.Enabled))
    End Sub

    <Fact>
    Public Sub WithNoDriveTheStartLeadsThroughThePartNumberToTheProgramView()
        StartMain()
        Assert.Equal(PART_NUMBER.ToUpper, gPartNumber)
        Assert.True(mMain.pnlProgram.Visible)
        Assert.False(mMain.pnlImmediate.Visible)
        ' offline the Realtime item stays in view, disabled, so that Exit still offers to save the program
        Assert.True(mMain.RealtimeToolStripMenuItem.Visible)
        Assert.False(mMain.RealtimeToolStripMenuItem.Enabled)
        Assert.False(mMain.DriveToolStripMenuItem.Enabled)
        Assert.Contains("(Program Mode)", mMain.Text)
    End Sub

    <Fact>
    Public Sub ExitInTheDriveTypeDialogEndsTheStart()
        mExit = True
        StartMain(Function() Not mMain.Visible)
        Assert.False(mMain.Visible)
        Assert.Equal({GetType(FormDriveTypeSelect)}, mOpened)
        Assert.False(mMain.autoSaveTimer.Enabled)
    End Sub

    <Fact>
    Public Sub WithTheDriveTheStartLeadsToTheRealtimeViewWithItsPrograms()
        ' The drive holds one program, a long wait, before the program starts.
        mDrive = New TestDrive
        Dim loader As New cCommManager
        loader.InitializeCommunications(mDrive.Link)
        Dim wait As New cCommand
        wait.CreateWaitCommandFromForm("5", "", "")
        gProgram.InsertActionAfter(-1, wait)
        gProgram.ProgramCommand.CreateProgramCommand("DEMO", 0, 1)
        Assert.True(loader.SendProgram())
        loader.CloseCommunications()
        gProgram = New cProgram
        Environment.SetEnvironmentVariable("IDEA_GUI_PORTS", mDrive.Link)

        StartMain()
        Assert.True(gDriveAttached)
        Assert.Equal(75, gPages)          ' a 2600 mA drive
        Assert.True(mMain.pnlImmediate.Visible)
        Assert.Equal("DEMO", mMain.ProgramsToolStripMenuItem.DropDownItems(0).Text.Trim)

        ' The view switch shows the program editor.
        mMain.ProgramToolStripMenuItem.PerformClick()
        Assert.True(mMain.pnlProgram.Visible)
        Assert.True(mMain.RealtimeToolStripMenuItem.Visible)

        ' A runTimer tick shows the output the drive reports as active.
        gCommManager.ToggleOutput(2, DRIVE_OUTPUT_VALUES.ACTIVE)
        Pump(Function() mMain.outOval2.FillColor <> Color.White)
        Assert.NotEqual(Color.White, mMain.outOval2.FillColor)
        Assert.Equal(Color.White, mMain.outOval1.FillColor)

        ' The Programs menu item runs its program on the drive.
        gProgramDownloaded = True
        mMain.ProgramsToolStripMenuItem.DropDownItems(0).PerformClick()
        Assert.Equal(MODE.RUN_MODE, gMode)
        Assert.True(gCommManager.DriveExecuting())

        ' The download refuses a program without a name.
        mMain.tbProgramName.Text = ""
        mMain.btnDownload.PerformClick()
        Assert.Equal(Color.LightSalmon, mMain.tbProgramName.BackColor)
        Assert.Single(gCommManager.GetTOC())
    End Sub

End Class
