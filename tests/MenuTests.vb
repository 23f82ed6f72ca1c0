Imports System.Drawing.Printing
Imports System.Reflection

''' <summary>
''' FormMain's Drive, debugging, autosave, print and Help handlers, run through the menu items,
''' buttons and components as the user reaches them, against the stand-in drive (stubs/drive) on a
''' pseudo-terminal (the test process needs LD_PRELOAD of stubs/libptyshim.so). The dialogs they open are
''' answered as they appear; message boxes are Mono's own forms, whose text is read from them.
''' </summary>
Public Class MenuTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own drive and an unshown main form; mMessages collects the text
    ''' of every message box answered during the test.
    ''' </summary>
    Private ReadOnly mDrive As New TestDrive
    Private ReadOnly mLink As String = mDrive.Link
    Private ReadOnly mMain As New FormMain
    Private ReadOnly mMessages As New List(Of String)

    Public Sub New()
        BLDCmode = False
        gDriveName = ""
        gCommMode = COMM_MODE.INDI
        gPassword = ""
        gProgram = New cProgram
        ' what FormMain's start does with a drive: Load, then the port, then the realtime view
        Invoke(mMain, "FormMain_Load", mMain, EventArgs.Empty)
        gCommManager.InitializeCommunications(mLink)
        gDriveAttached = True
        ' The drive is marked attached before the realtime view is enabled.
        mMain.EnableRealtime()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The port is closed and the attached flag cleared before the form and then the drive are
        ' disposed.
        gCommManager.CloseCommunications()
        gDriveAttached = False
        mMain.Dispose()
        mDrive.Dispose()
    End Sub

    Private Shared Function Invoke(ByVal target As Object, ByVal method As String, ParamArray args() As Object) As Object
        ' The lookup is by name only across public and non-public instance methods, so an
        ' overloaded name makes GetMethod throw.
        Return target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(target, args)
    End Function

    Private Shared Function Find(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        ' The search goes through all nested controls and takes the first match; a missing name
        ' throws IndexOutOfRangeException.
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    Private Function Item(ByVal name As String) As ToolStripMenuItem
        Return Item(Find(Of MenuStrip)(mMain, "MenuStrip1").Items, name)
    End Function

    Private Shared Function Item(ByVal items As ToolStripItemCollection, ByVal name As String) As ToolStripMenuItem
        For Each i As ToolStripItem In items
            ' The search is depth-first. An item whose name matches but is not a ToolStripMenuItem
            ' gives Nothing, so the search goes on through the rest.
            Dim found As ToolStripMenuItem = If(i.Name = name, TryCast(i, ToolStripMenuItem), If(TypeOf i Is ToolStripMenuItem, Item(CType(i, ToolStripMenuItem).DropDownItems, name), Nothing))
            If found IsNot Nothing Then Return found
        Next
        ' Nothing here makes a caller's PerformClick throw a NullReferenceException, so a renamed
        ' item fails the test.
        Return Nothing
    End Function

    ''' <summary>
    ''' Runs action while answer is called once for each dialog that opens. Message boxes are answered
    ''' Yes after their text is kept in mMessages. The dialogs are disposed afterwards: one left to the
    ''' finalizer with a message box it owned crashes Mono at the end of the run.
    ''' </summary>
    Private Sub WithDialogs(ByVal answer As Action(Of Form), ByVal action As Action)
        ' seen makes each form get exactly one answer, however many ticks see it open.
        Dim seen As New HashSet(Of Form)
        Using poll As New Timer With {.Interval = 50}
            AddHandler poll.Tick,
                Sub()
                    For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        ' Only visible forms are answered, so the never-shown main form is
                        ' skipped. BeginInvoke runs the answer on the UI loop after the tick
                        ' returns.
                        If f.Visible AndAlso seen.Add(f) Then f.BeginInvoke(New Action(Sub() Respond(f, answer)))
                    Next
                End Sub
            poll.Start()
            ' The modal dialogs opened by action run their own message loops, and those loops keep
            ' the poll timer ticking.
            action()
        End Using
        ' The disposal happens after the timer is disposed, so no tick can answer a form being
        ' disposed.
        For Each f As Form In seen
            f.Dispose()
        Next
    End Sub

    Private Sub Respond(ByVal f As Form, ByVal answer As Action(Of Form))
        Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If text Is Nothing Then
            answer(f)
        Else
            mMessages.Add(CStr(text.GetValue(f)))
            ' Every message box is answered Yes, so the tests follow each handler's Yes branch.
            f.DialogResult = DialogResult.Yes
        End If
    End Sub

    Private Shared Sub Download(ByVal name As String, ParamArray steps() As cCommand)
        gProgram = New cProgram
        For Each s As cCommand In steps
            gProgram.InsertActionAfter(-1, s)
        Next
        ' Unlike CommManagerTests.Download, the size argument is fixed at 1.
        gProgram.ProgramCommand.CreateProgramCommand(name, 0, 1)
        Assert.True(gCommManager.SendProgram())
        ' The downloaded program is dropped locally, so each test starts from an empty gProgram
        ' and reads programs only from the drive.
        gProgram = New cProgram
    End Sub

    Private Shared Function Output(ByVal n As Integer) As cCommand
        ' Indexes 1 to 4 map to the four outputs and index 0 is unused; every output except n
        ' stays 0.
        Dim o(4) As Integer
        o(n) = DRIVE_OUTPUT_VALUES.ACTIVE
        Dim cmd As New cCommand
        cmd.CreateSetOutputsCommandFromForm(o(1), o(2), o(3), o(4), "", "")
        Return cmd
    End Function

    <Fact>
    Public Sub TableOfContentsShowsTheDrivesPrograms()
        Download("PROG1", Output(1))
        Download("PROG2", Output(2))
        Dim listed As New List(Of String)
        WithDialogs(Sub(f)
                        For Each row As ListViewItem In Find(Of ListView)(f, "lvTOC").Items
                            listed.Add(row.Text)
                        Next
                        Find(Of System.Windows.Forms.Button)(f, "btnClose").PerformClick()
                    End Sub,
                    Sub() Item("DisplayTableOfContentsToolStripMenuItem1").PerformClick())
        ' The dialog lists names padded to ten characters, in download order.
        Assert.Equal({"PROG1     ", "PROG2     "}, listed)
    End Sub

    <Fact>
    Public Sub RemovedProgramLeavesTheDriveAndTheProgramList()
        Download("PROG1", Output(1))
        Download("PROG2", Output(2))
        WithDialogs(Sub(f)
                        ' The combo box holds padded names, so the item is selected with its
                        ' padding.
                        Find(Of ComboBox)(f, "cmbProgramToRemove").SelectedItem = "PROG1     "
                        Find(Of System.Windows.Forms.Button)(f, "btnOK").PerformClick()
                    End Sub,
                    Sub() Item("RemoveProgramFromDriveToolStripMenuItem").PerformClick())
        Assert.Equal({"PROG2     ,2,2"}, gCommManager.GetTOC())
        ' Removing the program also updates the main window's program list.
        Assert.Equal({"PROG2     "}, Find(Of ComboBox)(mMain, "cmbProgramToRun").Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub DriveNameSetIsReadBack()
        WithDialogs(Sub(f)
                        Find(Of TextBox)(f, "tbNew").Text = "7"
                        Find(Of System.Windows.Forms.Button)(f, "btnOK").PerformClick()
                    End Sub,
                    Sub() Item("DriveNameMenuItem").PerformClick())
        Assert.Equal(7, gCommManager.ReadName())
    End Sub

    <Fact>
    Public Sub PasswordSetIsAskedForOnRetrieveAndResetErasesItWithThePrograms()
        Download("PROG1", Output(1))
        ' an empty password, and passwords that do not match, are refused and change nothing
        For Each entry As String() In {New String() {"", ""}, New String() {"secret", "secreT"}}
            WithDialogs(Sub(f)
                            Find(Of TextBox)(f, "tbNewPassword").Text = entry(0)
                            Find(Of TextBox)(f, "tbConfirmPassword").Text = entry(1)
                            Find(Of System.Windows.Forms.Button)(f, "btnOK").PerformClick()
                            ' A refused OK leaves the dialog open, so Cancel closes it.
                            Find(Of System.Windows.Forms.Button)(f, "btnCancel").PerformClick()
                        End Sub,
                        Sub() Item("SetPasswordToolStripMenuItem").PerformClick())
            Assert.Equal("", gPassword)
        Next
        Assert.Contains(mMessages, Function(m) m.StartsWith("The new password must have a minimum of 1 alphanumeric character."))
        ' The drive still has no password, so an empty one is accepted.
        Assert.Equal("YES", gCommManager.CheckPassword(""))
        WithDialogs(Sub(f)
                        Find(Of TextBox)(f, "tbNewPassword").Text = "secret"
                        Find(Of TextBox)(f, "tbConfirmPassword").Text = "secret"
                        Find(Of System.Windows.Forms.Button)(f, "btnOK").PerformClick()
                    End Sub,
                    Sub() Item("SetPasswordToolStripMenuItem").PerformClick())

        ' a new session does not know the password: choosing the program asks for it
        gPassword = ""
        mMain.AddTOCToCombobox()
        Dim asked As Boolean
        WithDialogs(Sub(f)
                        asked = TypeOf f Is FormGetPassword
                        Find(Of TextBox)(f, "tbPassword").Text = "secret"
                        Find(Of System.Windows.Forms.Button)(f, "btnOK").PerformClick()
                    End Sub,
                    Sub() Find(Of ComboBox)(mMain, "cmbProgramToRun").SelectedIndex = 0)
        Assert.True(asked)
        Assert.Equal(1, gProgram.GetListSize())
        Assert.Equal("PROG1", Find(Of TextBox)(mMain, "tbProgramName").Text)

        ' The empty answer leaves other dialogs alone; only message boxes get their Yes.
        WithDialogs(Sub(f)
                    End Sub,
                    Sub() Item("ResetPasswordToolStripMenuItem").PerformClick())
        Assert.Equal("", gPassword)
        Assert.Equal("YES", gCommManager.CheckPassword(""))
        ' Resetting erases the drive's programs as well as its password, and the main list
        ' follows.
        Assert.Empty(gCommManager.GetTOC())
        Assert.Empty(Find(Of ComboBox)(mMain, "cmbProgramToRun").Items)
    End Sub

    <Fact>
    Public Sub StartupProgramIsTheOneChosenAndStaysWhenNoneIsPicked()
        Download("PROG1", Output(1))
        ' Pick 1 selects PROG1, as the assertion shows; -1 leaves the selection as the dialog
        ' opened it.
        For Each pick As Integer In {1, -1}
            WithDialogs(Sub(f)
                            If pick >= 0 Then Find(Of ComboBox)(f, "cmbSetStartupProgram").SelectedIndex = pick
                            Find(Of System.Windows.Forms.Button)(f, "btnSelect").PerformClick()
                            ' Cancel is clicked only if Select left the dialog open.
                            If f.Visible Then Find(Of System.Windows.Forms.Button)(f, "btnCancel").PerformClick()
                        End Sub,
                        Sub() Item("SetStartupProgramToolStripMenuItem1").PerformClick())
            Assert.Equal("PROG1", gCommManager.GetCurrentStartupProgram().Trim())
        Next
    End Sub

    <Fact>
    Public Sub OfflineIsChosenInTheCommunicationsDialogAfterSimple()
        WithDialogs(Sub(f)
                        ' Simple is clicked before Offline, so the change of choice is what is
                        ' tested.
                        Find(Of RadioButton)(f, "rbSimple").PerformClick()
                        Find(Of RadioButton)(f, "rbOffline").PerformClick()
                        Find(Of System.Windows.Forms.Button)(f, "btnOK").PerformClick()
                    End Sub,
                    Sub() Item("CommModeToolStripMenuItem").PerformClick())
        Assert.Equal(Of Integer)(COMM_MODE.OFFLINE, gCommMode)
        Assert.False(mMain.DriveToolStripMenuItem.Enabled)   ' the program view, offline
    End Sub

    ' Mono's file dialog: the name is typed into its empty combo box and Save clicked, or Cancel is clicked.
    Private Shared Sub FileDialog(ByVal f As Form, ByVal file As String)
        ' The file name goes into the first combo box whose text is empty.
        If file IsNot Nothing Then ScopeTests.AllControls(f).OfType(Of ComboBox)().First(Function(c) c.Text = "").Text = file
        ' Buttons are matched by caption with the "&" mnemonic marker removed.
        ScopeTests.AllControls(f).OfType(Of System.Windows.Forms.Button)().First(Function(b) b.Text.Replace("&", "") = If(file Is Nothing, "Cancel", "Save")).PerformClick()
    End Sub

    <Fact>
    Public Sub AnUnsavedProgramStaysWhenItsSaveIsCancelledOrFails()
        Download("PROG1", Output(1))
        mMain.AddTOCToCombobox()
        ' These two steps exist only locally; a lost save would discard them.
        gProgram.InsertActionAfter(-1, Output(2))
        gProgram.InsertActionAfter(-1, Output(3))
        ' loading from the drive: Yes to saving first, then Cancel in the save dialog
        WithDialogs(Sub(f) FileDialog(f, Nothing), Sub() Find(Of ComboBox)(mMain, "cmbProgramToRun").SelectedIndex = 0)
        Assert.Equal(2, gProgram.GetListSize())
        ' New: Yes to saving first, to a file on a full disk (a link to /dev/full)
        Dim full As String = "/tmp/idea-full-" & Guid.NewGuid().ToString("N") & ".txt"
        ' Writes to /dev/full fail because the device reports no space, so saving through the link
        ' fails.
        Process.Start("ln", "-s /dev/full " & full).WaitForExit()
        WithDialogs(Sub(f) FileDialog(f, full), Sub() Item("NewToolStripMenuItem").PerformClick())
        ' Only the symbolic link is deleted.
        File.Delete(full)
        Assert.Contains("An error occurred when attempting to save the file.", mMessages)
        ' After the failed save, New must keep the unsaved program and never report it as saved.
        Assert.Equal(2, gProgram.GetListSize())
        Assert.DoesNotContain(mMessages, Function(m) m.StartsWith("Program has been saved"))
    End Sub

    <Fact>
    Public Sub FeedbackConfigurationAsksForASpacingTheDriveDoesNotReport()
        Dim unknown As New cCommand
        ' 12345 is a spacing the dialog does not offer; it is written to the drive before the
        ' dialog opens.
        unknown.CreateSetFeedbackConfigCommand(12345, 0, 0, 0)
        gCommManager.SendCommand(unknown.GetCommand())
        WithDialogs(Sub(f)
                        ' OK with nothing selected brings up a message; if the dialog stays open,
                        ' Cancel closes it without writing.
                        Find(Of System.Windows.Forms.Button)(f, "btnOK").PerformClick()
                        If f.Visible Then Find(Of System.Windows.Forms.Button)(f, "btnCancel").PerformClick()
                    End Sub,
                    Sub() Item("ConfigMotorFeedbackToolStripMenuItem").PerformClick())
        Assert.Contains("Please select a configuration and direction", mMessages)
        ' The drive still holds the spacing sent above.
        Assert.StartsWith("12345,", gCommManager.ReadFeedbackConfig())
    End Sub

    <Fact>
    Public Sub SingleStepRunsTheNextStepAndTheDebugBoxShowsIt()
        Download("PROG1", Output(1), Output(2))
        mMain.AddTOCToCombobox()
        Find(Of ComboBox)(mMain, "cmbProgramToRun").SelectedIndex = 0
        ' the window is not shown, so its buttons are clicked through their Click event
        Invoke(Find(Of System.Windows.Forms.Button)(mMain, "btnSingleStep"), "OnClick", EventArgs.Empty)
        ' The first single step came before debugging started and was refused. After this, the
        ' next single step runs the first output step.
        Invoke(Find(Of System.Windows.Forms.Button)(mMain, "btnStartDebug"), "OnClick", EventArgs.Empty)
        Invoke(Find(Of System.Windows.Forms.Button)(mMain, "btnSingleStep"), "OnClick", EventArgs.Empty)

        Dim io As New cCommand
        io.CreateReadIOStatus()
        gCommManager.SendCommand(io.GetCommand())
        ' The drive's reply must show the output set by that single step.
        Assert.Equal("1", gCommManager.ReadResponse(RESPONSE.READ_IO, "#" & vbCr, 500).Split(","c)(1))
        Dim lines() As String = Find(Of TextBox)(mMain, "tbDebug").Lines
        Assert.Contains("refused by the drive (error 7)", lines(0))   ' not in debug mode yet
        Assert.Contains("outputs 0000, debugging", lines(1))
        Assert.Contains("outputs 1000, debugging", lines(2))
    End Sub

    <Fact>
    Public Sub PlotShowsTheSelectedMoveInTheUnitsItWasEntered()
        ' inches at 0.001 in per full step, whatever part number an earlier test left
        gUnitsFlag = UNITS.ENGLISH
        gUnitsText = "in"
        gResolution = 0.001
        Dim extend As New cCommand
        ' The move is 3 at speed 10, so the plot data must hold those same values.
        extend.CreateIndexCommandFromForm("3", "10", 2, "0", "0", "100", "100", 0, 0, "1", "0.5", "0", "", "", COMMAND_TYPE.EXTEND, "", "")
        gProgram.InsertActionAfter(-1, extend)
        gSelectedListViewIndex = 0
        Invoke(Find(Of System.Windows.Forms.Button)(mMain, "btnPlot"), "OnClick", EventArgs.Empty)
        ' Single fails if no plot window, or more than one, is open.
        Dim plot As Form = Application.OpenForms.OfType(Of FormPlot)().Single()
        plot.Close()
        ' The last argument is the precision: equality to six decimal places.
        Assert.Equal(3.0, gPlotData.Distance, 6)
        Assert.Equal(10.0, gPlotData.Speed, 6)
    End Sub

    <Fact>
    Public Sub AutosaveTickWritesWhatRecoverAutosaveReadsBack()
        Dim dataHome As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        ' The per-user data folder is redirected to a fresh temporary directory so the autosave
        ' never touches real user data.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", dataHome)
        Try
            Dim wait As New cCommand
            wait.CreateWaitCommandFromForm("1.5", "LOOP", "first step")
            gProgram.InsertActionAfter(-1, wait)
            gProgram.InsertActionAfter(-1, Output(3))
            Dim steps As String() = {gProgram.GetCommandAtIndex(0).GetCommand(), gProgram.GetCommandAtIndex(1).GetCommand()}

            ' The timer is reached through its private property, and its tick is raised directly.
            Dim timer As Object = mMain.GetType().GetProperty("autoSaveTimer", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(mMain)
            Invoke(timer, "OnTick", EventArgs.Empty)
            ' An autosave must not mark the program as saved.
            Assert.False(gProgramSaved)

            ' The program is cleared so the recovered steps can only come from the autosave.
            gProgram.ClearProgram()
            Item("RecoverAutosaveToolStripMenuItem").PerformClick()
            Assert.Equal(steps, {gProgram.GetCommandAtIndex(0).GetCommand(), gProgram.GetCommandAtIndex(1).GetCommand()})
        Finally
            ' The variable and directory are restored even when an assertion fails.
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", Nothing)
            If Directory.Exists(dataHome) Then Directory.Delete(dataHome, True)
        End Try
    End Sub

    ''' <summary>
    ''' Mono prints nothing without an installed printer, so the pages are drawn as PrintDocument1 asks
    ''' its PrintPage handler for them (Letter, one-inch margins, 100 dpi) and the lines of text on them are
    ''' counted: the heading on each page, then one line per step.
    ''' </summary>
    <Fact>
    Public Sub PrintedListingHoldsEveryStepPageByPage()
        ' Ninety steps are more than one page holds, so page breaks are exercised.
        For i As Integer = 1 To 90
            Dim wait As New cCommand
            wait.CreateWaitCommandFromForm("1", "", "")
            gProgram.InsertActionAfter(-1, wait)
        Next
        Dim document As Object = mMain.GetType().GetProperty("PrintDocument1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(mMain)
        Dim pages As Integer = 0, stepLines As Integer = 0
        Dim args As PrintPageEventArgs
        Do
            ' 850 by 1100 pixels is Letter at 100 dpi, and the margin rectangle leaves one inch,
            ' or 100 pixels, on every side.
            Using sheet As New Bitmap(850, 1100), g As Graphics = Graphics.FromImage(sheet)
                g.Clear(Color.White)
                args = New PrintPageEventArgs(g, New Rectangle(100, 100, 650, 900), New Rectangle(0, 0, 850, 1100), Nothing)
                Invoke(document, "OnPrintPage", args)
                pages += 1
                ' One band per page is the heading, so only the rest are counted as steps.
                stepLines += TextLines(sheet) - 1
            End Using
        Loop While args.HasMorePages And pages < 10
        Assert.True(pages > 1)
        Assert.Equal(90, stepLines)
    End Sub

    ' Bands of rows holding dark pixels.
    Private Shared Function TextLines(ByVal sheet As Bitmap) As Integer
        Dim lines As Integer = 0, inLine As Boolean = False
        For y As Integer = 0 To sheet.Height - 1
            Dim ink As Boolean = False
            For x As Integer = 0 To sheet.Width - 1
                ' A pixel with brightness below 0.5 counts as ink, and the first one found ends
                ' the scan of that row.
                If sheet.GetPixel(x, y).GetBrightness() < 0.5 Then ink = True : Exit For
            Next
            ' A band is counted where ink starts after a clear row: clear, ink, ink, clear, ink
            ' gives 2.
            If ink And Not inLine Then lines += 1
            inLine = ink
        Next
        Return lines
    End Function

    <Fact>
    Public Sub ManualItemsFindTheirFilesBesideTheProgram()
        ' Each of the seven Help items is clicked, and its message boxes are answered Yes and
        ' recorded.
        For Each name As String In {"UsersManualToolStripMenuItem", "CommManualToolStripMenuItem", "EncoderReadableToolStripMenuItem",
                                    "PCM4806XToolStripMenuItem", "ACM7539XToolStripMenuItem", "ToolStripMenuItem6", "RS485ToolStripMenuItem1"}
            WithDialogs(Sub(f)
                        End Sub,
                        Sub() Item(name).PerformClick())
        Next
        ' no viewer opens PDF files here, so each item ends in "Unable to display" (or nothing, with a viewer)
        Assert.DoesNotContain(mMessages, Function(m) m.StartsWith("Unable to find"))
    End Sub

End Class
