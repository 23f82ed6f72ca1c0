' The flow and configuration step dialogs as FormMain opens them: NEW_ITEM inserts after
' gSelectedListViewIndex, EDIT_ITEM changes the selected step. Shown modeless so the test can click.
Public Class FlowFormTests

    Public Sub New()
        ' The globals the step dialogs read are reset, including the default list views each
        ' dialog starts from.
        BLDCmode = False
        gUnitsFlag = UNITS.ENGLISH
        gResolution = 0.001
        gProgram = New cProgram
        gUndoProgram = New cProgram
        gSelectedListViewIndex = -1
        gJumpNTimesLV = LoadDefaults(COMMAND_TYPE.JUMP_N_TIMES)
        gGoToLV = LoadDefaults(COMMAND_TYPE.GOTO_CMD)
        gWaitLV = LoadDefaults(COMMAND_TYPE.WAIT)
        gInputConfigLV = LoadDefaults(COMMAND_TYPE.INPUT_CONFIG)
    End Sub

    Private Shared Function Opened(ByVal f As Form) As Form
        f.Show()
        ' DoEvents lets the form's Load run before the test reads or sets its controls.
        Application.DoEvents()
        Return f
    End Function

    Private Shared Sub Click(ByVal f As Form)
        CType(f.Controls("btnOK"), System.Windows.Forms.Button).PerformClick()
    End Sub

    ' A labelled no-op step added through FormComment.
    Private Shared Sub AddLabel(ByVal label As String)
        ' With gSelectedListViewIndex at -1 the new comment step goes to the start of the list.
        Dim f As Form = Opened(New FormComment With {.EntryMode = ENTRY_MODE.NEW_ITEM})
        f.Controls("tbLabel").Text = label
        Click(f)
    End Sub

    <Fact>
    Public Sub GoToStillReachesItsLabelAfterAStepIsInsertedBeforeIt()
        AddLabel("TOP")
        ' Selecting index 0 makes the GoTo go in after the label, giving TOP then GOTO.
        gSelectedListViewIndex = 0
        Dim f As Form = Opened(New FormGoTo With {.EntryMode = ENTRY_MODE.NEW_ITEM})
        Dim destinations As ComboBox = CType(f.Controls("cmbDestinationLabel"), ComboBox)
        ' The label added above is the only destination the dialog offers.
        Assert.Equal(New Object() {"TOP"}, destinations.Items.Cast(Of Object).ToArray())
        destinations.SelectedIndex = 0
        Click(f)
        ' A valid OK hides the dialog, adds one step and leaves undo available.
        Assert.False(f.Visible)
        Assert.Equal(2, gProgram.GetListSize())
        Assert.Equal(UNDO_STATE.UNDO, gUndoState)

        Dim wait As New cCommand
        wait.CreateWaitCommandFromForm("1", "", "")
        ' The wait goes in before the label, so the GoTo moves to index 2 and must have had its
        ' address recomputed.
        gProgram.InsertActionBefore(0, wait)
        Dim jump As cCommand = gProgram.GetCommandAtIndex(2)
        ' The expected address is the gCmdInfo(PROGRAM, 2) value plus the size of the inserted
        ' wait, which moves the label along by exactly that many bytes.
        Dim labelAddress As Integer = CInt(gCmdInfo(COMMAND_TYPE.PROGRAM, 2)) + gProgram.GetCommandAtIndex(0).GetCommandSize()
        Assert.Equal(COMMAND_TYPE.GOTO_CMD, jump.CommandType)
        Assert.Equal("TOP", jump.DestinationLabel)
        Assert.Equal(labelAddress.ToString, jump.DestinationAddress)
    End Sub

    <Fact>
    Public Sub JumpCountTheValidatorRefusesAddsNothing()
        AddLabel("LOOP")
        Dim f As Form = Opened(New FormJumpNTimes With {.EntryMode = ENTRY_MODE.NEW_ITEM})
        CType(f.Controls("cmbDestinationLabel"), ComboBox).SelectedIndex = 0
        ' 70000 is refused: the dialog stays open, marks the field LightSalmon and adds nothing.
        f.Controls("tbNumJumps").Text = "70000"
        Click(f)
        Assert.True(f.Visible)
        Assert.Equal(Drawing.Color.LightSalmon, f.Controls("tbNumJumps").BackColor)
        Assert.Equal(1, gProgram.GetListSize())
        f.Close()
    End Sub

    <Fact>
    Public Sub WaitTimeAndInputTriggerComeBackTheSameThroughUpdate()
        AddLabel("INT")
        gSelectedListViewIndex = 0
        Dim f As Form = Opened(New FormWait With {.EntryMode = ENTRY_MODE.NEW_ITEM})
        f.Controls("tbWaitTime").Text = "2.5"
        Click(f)
        ' Index 1 is the wait just added after the label, and it is reopened for editing.
        gSelectedListViewIndex = 1
        f = Opened(New FormWait With {.EntryMode = ENTRY_MODE.EDIT_ITEM})
        Assert.Equal("2.5", f.Controls("tbWaitTime").Text)
        Click(f)
        ' Passing through edit and OK must keep the delay text unchanged.
        Assert.Equal("2.5", gProgram.GetCommandAtIndex(1).DelayTime)

        f = Opened(New FormInputConfig With {.EntryMode = ENTRY_MODE.NEW_ITEM})
        CType(f.Controls("cmbType2"), ComboBox).SelectedIndex = 1
        CType(f.Controls("cmbTrigger2"), ComboBox).SelectedIndex = 2
        CType(f.Controls("cmbDestLabel2"), ComboBox).SelectedIndex = 0
        Click(f)
        ' The input configuration was added after index 1, so it sits at 2, and index 2 is
        ' selected for the edit below.
        gSelectedListViewIndex = 2
        Dim line As String = gProgram.GetCommandAtIndex(2).GetCommand()
        ' Input 2 is an interrupt on both edges: trigger index 2 goes out as 3.
        Assert.StartsWith(gCmdInfo(COMMAND_TYPE.INPUT_CONFIG, 1) & "0,3,0,0,", line)
        f = Opened(New FormInputConfig With {.EntryMode = ENTRY_MODE.EDIT_ITEM})
        Assert.Equal(2, CType(f.Controls("cmbTrigger2"), ComboBox).SelectedIndex)
        Click(f)
        ' Editing without changes must reproduce exactly the same command line.
        Assert.Equal(line, gProgram.GetCommandAtIndex(2).GetCommand())
    End Sub

End Class
