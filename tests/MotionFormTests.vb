''' <summary>
''' The step dialogs that also run immediately, opened as FormMain opens them (EntryMode,
''' then shown) and driven through their own fields and action button. A stepper in full-step units:
''' one step is 64 sixty-fourths. The immediate tests use the stand-in drive (stubs/drive) on a
''' pseudo-terminal, so the test process needs LD_PRELOAD of stubs/libptyshim.so.
''' </summary>
Public Class MotionFormTests

    ''' <summary>
    ''' xUnit makes a new instance for each test, so these globals are reset every time. Step units
    ''' at resolution 1 make a typed distance convert to sixty-fourths by ×64 alone.
    ''' </summary>
    Public Sub New()
        BLDCmode = False
        gUnitsFlag = UNITS.STEPS
        gUnitsText = "steps"
        gResolution = 1
        gProgram = New cProgram
        gUndoProgram = New cProgram
        gExtendLV = LoadDefaults(COMMAND_TYPE.EXTEND)
        gMoveToLV = LoadDefaults(COMMAND_TYPE.MOVETO)
        gSetOutputsLV = LoadDefaults(COMMAND_TYPE.SET_OUTPUTS)
    End Sub

    ''' <summary>
    ''' Searches nested controls too and takes the first match by name. A missing name fails with an
    ''' index error, and a control of another type fails the cast.
    ''' </summary>
    Private Shared Function Field(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Sub Click(ByVal f As Form)
        Field(Of System.Windows.Forms.Button)(f, "btnOK").PerformClick()
    End Sub

    ' Starts the stand-in drive and connects gCommManager to it.
    Private Shared Function ConnectDrive() As TestDrive
        Dim drive As New TestDrive
        ' Each caller pairs this with Disconnect in a Finally, so the drive process ends even when
        ' an assertion fails.
        gDriveName = ""
        gCommMode = COMM_MODE.INDI
        gCommManager = New cCommManager
        gCommManager.InitializeCommunications(drive.Link)
        Return drive
    End Function

    Private Shared Sub Disconnect(ByVal drive As TestDrive)
        ' The port is closed first because the drive's Dispose kills its process and deletes the
        ' link the port is open on.
        gCommManager.CloseCommunications()
        drive.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the raw reply for the given slot, read up to the "#" and carriage-return terminator;
    ''' callers split it on commas.
    ''' </summary>
    Private Shared Function Ask(ByVal cmd As cCommand, ByVal slot As RESPONSE) As String
        gCommManager.SendCommand(cmd.GetCommand())
        Return gCommManager.ReadResponse(slot, "#" & vbCr, 500)
    End Function

    <Fact>
    Public Sub NewExtendAndMoveToGoAfterTheSelectedStepAndUpdateChangesItInPlace()
        Dim wait As New cCommand
        wait.CreateWaitCommandFromForm("1", "", "")
        gProgram.InsertActionAfter(-1, wait)
        gProgram.InsertActionAfter(-1, wait)

        ' Inserting after index 0 puts EXTEND at 1. Selecting 1 then puts MOVETO at 2, which
        ' pushes the second WAIT to 3.
        gSelectedListViewIndex = 0
        Dim ext As New FormExtend
        ext.EntryMode = ENTRY_MODE.NEW_ITEM
        ext.Show()
        Field(Of TextBox)(ext, "tbDistance").Text = "1000"
        Field(Of TextBox)(ext, "tbLabel").Text = "OUT"
        Click(ext)
        Assert.False(ext.Visible)

        gSelectedListViewIndex = 1
        Dim mv As New FormMoveTo
        mv.EntryMode = ENTRY_MODE.NEW_ITEM
        mv.Show()
        Field(Of TextBox)(mv, "tbDistance").Text = "500"
        Click(mv)

        Dim types = Enumerable.Range(0, gProgram.GetListSize()).Select(Function(i) gProgram.GetCommandAtIndex(i).CommandType.ToString)
        Assert.Equal("WAIT EXTEND MOVETO WAIT", String.Join(" ", types))
        ' 1000 steps × 64 = 64000, and 500 × 64 = 32000.
        Assert.Equal("64000", gProgram.GetCommandAtIndex(1).Distance)
        Assert.Equal("OUT", gProgram.GetCommandAtIndex(1).Label)
        Assert.Equal("32000", gProgram.GetCommandAtIndex(2).Position)

        gSelectedListViewIndex = 1
        Dim edit As New FormExtend
        edit.EntryMode = ENTRY_MODE.EDIT_ITEM
        edit.Show()
        Assert.Equal("1000", Field(Of TextBox)(edit, "tbDistance").Text)
        Field(Of TextBox)(edit, "tbDistance").Text = "250"
        Click(edit)

        ' The edit replaces in place: the list still has four items, 250 × 64 = 16000 is the new
        ' distance, the label is kept, and the undo copy still holds 64000.
        Assert.Equal(4, gProgram.GetListSize())
        Assert.Equal(COMMAND_TYPE.EXTEND, gProgram.GetCommandAtIndex(1).CommandType)
        Assert.Equal("16000", gProgram.GetCommandAtIndex(1).Distance)
        Assert.Equal("OUT", gProgram.GetCommandAtIndex(1).Label)
        Assert.Equal("64000", gUndoProgram.GetCommandAtIndex(1).Distance)
    End Sub

    <Fact>
    Public Sub ABadValueKeepsTheDialogOpenWithTheFieldMarkedAndAddsNothing()
        gSelectedListViewIndex = -1
        Dim ext As New FormExtend
        ext.EntryMode = ENTRY_MODE.NEW_ITEM
        ext.Show()
        Field(Of TextBox)(ext, "tbSpeed").Text = "fast"
        Click(ext)

        Assert.True(ext.Visible)
        Assert.Equal(Color.LightSalmon, Field(Of TextBox)(ext, "tbSpeed").BackColor)
        Assert.NotEqual(Color.LightSalmon, Field(Of TextBox)(ext, "tbDistance").BackColor)
        Assert.Equal(0, gProgram.GetListSize())
        ' The rejected click left the dialog open, so it is closed here.
        ext.Close()
    End Sub

    <Fact>
    Public Sub AnExtendExecutedImmediatelyMovesTheDrive()
        Dim drive As TestDrive = ConnectDrive()
        Try
            Dim ext As New FormExtend
            ' Execute mode runs the move on the drive and adds nothing to gProgram, as the last
            ' assertion checks.
            ext.EntryMode = ENTRY_MODE.EXECUTE_ITEM
            ext.Show()
            Field(Of TextBox)(ext, "tbDistance").Text = "20"
            Click(ext)
            ext.Close()

            ' The drive moves at the dialog's speed; 20 steps take well under 3 s.
            Dim pos As New cCommand
            pos.CreateGetPosition()
            Dim position As Long
            ' Up to 30 polls 100 ms apart, about 3 s, until the position reads 20 × 64 = 1280.
            For i As Integer = 1 To 30
                Threading.Thread.Sleep(100)
                position = CLng(Ask(pos, RESPONSE.GET_POS).Split(","c)(0))
                If position = 20 * 64L Then Exit For
            Next
            Assert.Equal(20 * 64L, position)
            Assert.Equal(0, gProgram.GetListSize())
        Finally
            Disconnect(drive)
        End Try
    End Sub

    <Fact>
    Public Sub SetOutputsLevelsGiveTheOutputByteTheDriveApplies()
        Dim drive As TestDrive = ConnectDrive()
        Try
            Dim so As New FormSetOutputs
            so.EntryMode = ENTRY_MODE.EXECUTE_ITEM
            so.Show()
            Dim io As New cCommand
            io.CreateReadIOStatus()
            ' Combo items: X (unchanged), High, Low.
            Dim levels As Integer()() = {New Integer() {1, 1, 2, 2}, New Integer() {0, 2, 1, 0}}
            Dim expected As String() = {"3", "5"}
            ' Taking output n as bit n−1, run 0 sets outputs 1 and 2 High and 3 and 4 Low, giving
            ' 1 + 2 = 3. Run 1 keeps outputs 1 and 4, sets 2 Low and 3 High, giving 1 + 4 = 5, so
            ' run 1 relies on the levels run 0 left.
            For run As Integer = 0 To 1
                For n As Integer = 1 To 4
                    Field(Of ComboBox)(so, "cmbOut" & n).SelectedIndex = levels(run)(n - 1)
                Next
                Click(so)
                Assert.Equal(expected(run), Ask(io, RESPONSE.READ_IO).Split(","c)(1))
            Next
            so.Close()
        Finally
            Disconnect(drive)
        End Try
    End Sub

End Class
