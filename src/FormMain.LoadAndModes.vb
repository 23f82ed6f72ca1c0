' Sets up the main form at load and switches it between a realtime view of an attached drive and a
' program editor. FormMain_Load installs the global exception handlers, builds the program list
' view in code, lines up the I/O indicators and readouts against designer labels, sets the
' tooltips and starts in the realtime panel layout. EnableRealtime and DisableRealtime, and the
' two menu click handlers, flip which panels are visible and which menu item offers the other
' view. runTimer, switched by Enable_Updates and Disable_Updates, polls the drive for I/O,
' position and run state, but only while gDriveAttached is set and gClosing is not.
' DisableRealtime both stops that timer and clears gDriveAttached.
Imports System.Drawing
Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    Private Sub FormMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Error handling stuff
        Dim domain As AppDomain
        domain = AppDomain.CurrentDomain
        ' Both handlers are registered at the start of Load, so the rest of startup already runs
        ' with them in place: one for the whole AppDomain and one for exceptions on the Windows
        ' Forms UI thread.
        AddHandler domain.UnhandledException, AddressOf ExceptionHandler
        AddHandler Application.ThreadException, AddressOf ThreadHandler

        'Weird stuff to make the listViewer work
        lvProgram = New myListView
        lvProgram.FullRowSelect = True
        lvProgram.GridLines = True
        lvProgram.HeaderStyle = ColumnHeaderStyle.Nonclickable
        lvProgram.HideSelection = False
        ' The list view takes its position from other controls, not fixed numbers: its X from
        ' GroupBox9 and its Y from pnlProgram2.
        lvProgram.Location = New System.Drawing.Point(GroupBox9.Location.X, pnlProgram2.Location.Y)
        lvProgram.Name = "lvProgram"
        ' The width is the X of pnlDebug minus the status label's height, which serves as a
        ' margin. The height is the debug box plus six run-label heights: with tbDebug 200 high
        ' and tbRunLabel 20, that gives 200 + 120 = 320.
        lvProgram.Size = New System.Drawing.Size(pnlDebug.Location.X - ToolStripStatusLabel1.Size.Height, tbDebug.Size.Height + 6 * tbRunLabel.Height)
        lvProgram.TabIndex = 7
        lvProgram.UseCompatibleStateImageBehavior = False
        lvProgram.View = View.Details
        ' The list view is added to the form's own Controls collection, not to a panel, so showing
        ' or hiding the panels does not show or hide it.
        Controls.Add(lvProgram)

        PictureBox1.BackColor = MenuStrip1.BackColor
        PictureBox1.Image = ImageList1.Images(0)

        'Initialize text colors
        origColor = tbProgramName.BackColor
        errColor = Color.LightSalmon

        'Set the form icon
        gFormIcon = Me.Icon
        ' The scope button stays hidden until EnableRealtime shows it, which it does only in BLDC
        ' mode.
        btScopeIt.Visible = False

        'Create the comm manager
        gCommManager = New cCommManager

        'Set up the pannels
        pnlImmediate.Visible = True
        pnlProgram.Visible = False
        pnlProgram2.Visible = False
        pnlDebug.Visible = True
        ProgramToolStripMenuItem.Visible = True
        RealtimeToolStripMenuItem.Visible = False

        'Unhit the undo button
        gUndoState = UNDO_STATE.NONE

        'Add useful information.
        ToolTip1.SetToolTip(tbRunLabel, "Debugger runs until" & Chr(13) & "this label is found")
        ToolTip1.SetToolTip(tbProgramName, "10 Character max")


        ToolTip1.SetToolTip(btnAbort, "Stops the motor with holding current" & Chr(13) & "and ends program execution")
        ToolTip1.SetToolTip(btnNew, "Removes all commands from the program")
        ToolTip1.SetToolTip(btnClearDebug, "Empties the debug output")
        ToolTip1.SetToolTip(btnComment, "Adds a line that performs no action," & Chr(13) & "but allows a label and comment")
        ToolTip1.SetToolTip(btnCopy, "Copies a section of the" & Chr(13) & "program for future pasting")
        ToolTip1.SetToolTip(btnDownload, "Downloads the program to the drive")
        ToolTip1.SetToolTip(btnEncoder, "Configure encoder settings" & Chr(13) & "for position feedback")
        ToolTip1.SetToolTip(btnEStop, "Stops the motor on" & Chr(13) & "the current step")
        ToolTip1.SetToolTip(btnEStopImm, "Stops the motor" & Chr(13) & "on the current step")
        ToolTip1.SetToolTip(btnExtend, "Extends the actuator" & Chr(13) & "a specified distance")
        ToolTip1.SetToolTip(btnExtendImm, "Extends the actuator" & Chr(13) & "a specified distance")
        ToolTip1.SetToolTip(btnFinish, "Prevents execution of the" & Chr(13) & "next command until the actuator" & Chr(13) & "has come to a stop")
        ToolTip1.SetToolTip(btnGoAtSpeed, "Extends or retracts the actuator" & Chr(13) & "until another command stops it")
        ToolTip1.SetToolTip(btnGoAtSpeedImm, "Extends or retracts the actuator" & Chr(13) & "until another command stops it")
        ToolTip1.SetToolTip(btnGoTo, "Branches the program to the specified label")
        ToolTip1.SetToolTip(btnGoToIf, "Branches the program to the specified label," & Chr(13) & "if the input conditions are met")
        ToolTip1.SetToolTip(btnGoToSub, "Branches the program to the specified label" & Chr(13) & "and can be returned to the calling location")
        ToolTip1.SetToolTip(btnInputInt, "Sets an interrupt to trigger" & Chr(13) & "from a specified input")
        ToolTip1.SetToolTip(btnIntOnPos, "Sets an interrupt to trigger" & Chr(13) & "on a specified position")
        ToolTip1.SetToolTip(btnJumpNTimes, "Branches the program to the" & Chr(13) & "specified label a specified" & Chr(13) & "number of times")
        ToolTip1.SetToolTip(btnMoveTo, "Moves the actuator" & Chr(13) & "to the specified position")
        ToolTip1.SetToolTip(btnMoveToImm, "Moves the actuator" & Chr(13) & "to the specified position")
        ToolTip1.SetToolTip(btnPaste, "Inserts the copied" & Chr(13) & "commands into the program")
        ToolTip1.SetToolTip(btnPlot, "Shows a graphical representation of a move")
        ToolTip1.SetToolTip(btnRemove, "Removes a command from the program")
        ToolTip1.SetToolTip(btnReset, "Simulates a power off/on sequence")
        ToolTip1.SetToolTip(btnResetImm, "Simulates a power off/on sequence")
        ToolTip1.SetToolTip(btnRetract, "Retracts the actuator" & Chr(13) & "a specified distance")
        ToolTip1.SetToolTip(btnRetractImm, "Retracts the actuator" & Chr(13) & "a specified distance")
        ToolTip1.SetToolTip(btnReturn, "Branches from a subroutine" & Chr(13) & "back to the command that was next" & Chr(13) & "in execution before the" & Chr(13) & "subroutine was called")
        ToolTip1.SetToolTip(btnReturnTo, "Branches from a subroutine" & Chr(13) & "to the command with the specified label")
        ToolTip1.SetToolTip(btnRunToLabel, "Causes the drive to execute" & Chr(13) & "the program until the" & Chr(13) & "specified label is reached")
        ToolTip1.SetToolTip(btnSetOutputs, "Sets the outputs")
        ToolTip1.SetToolTip(btnSetOutputsImm, "Sets the outputs")
        ToolTip1.SetToolTip(btnSetPosition, "Sets the internal position of the drive")
        ToolTip1.SetToolTip(btnSetPositionImm, "Sets the internal position of the drive")
        ToolTip1.SetToolTip(btnSingleStep, "Executes the next line in the program")
        ToolTip1.SetToolTip(btnStartDebug, "Enters debug mode")
        ToolTip1.SetToolTip(btnStartProgram, "Runs the selected program")
        ToolTip1.SetToolTip(btnStop, "Stops the motor with a deceleration ramp")
        ToolTip1.SetToolTip(btnStopImm, "Stops the motor with" & Chr(13) & "a deceleration ramp")
        ToolTip1.SetToolTip(btnStopProgram, "Stops the motor with holding" & Chr(13) & "current and ends program execution")
        ToolTip1.SetToolTip(btnViewEdit, "Opens the update dialog for a command")
        ToolTip1.SetToolTip(btnWait, "Prevents execution of the" & Chr(13) & "next command in the program" & Chr(13) & "for the specified time")

        'Set up the inputs

        'Configure click location of inputs
        'Circles
        inpOval1.Location = New System.Drawing.Point(lblIO1.Location.X, lblInputs.Location.Y - inpOval1.Height)
        inpOval2.Location = New System.Drawing.Point(lblIO2.Location.X, lblInputs.Location.Y - inpOval1.Height)
        inpOval3.Location = New System.Drawing.Point(lblIO3.Location.X, lblInputs.Location.Y - inpOval1.Height)
        inpOval4.Location = New System.Drawing.Point(lblIO4.Location.X, lblInputs.Location.Y - inpOval1.Height)
        'Outputs
        outOval1.Location = New System.Drawing.Point(inpOval1.Location.X, Label11.Location.Y - Label11.Height)
        outOval2.Location = New System.Drawing.Point(inpOval2.Location.X, Label11.Location.Y - Label11.Height)
        outOval3.Location = New System.Drawing.Point(inpOval3.Location.X, Label11.Location.Y - Label11.Height)
        outOval4.Location = New System.Drawing.Point(inpOval4.Location.X, Label11.Location.Y - Label11.Height)
        'Counter
        lblCounter.Location = New System.Drawing.Point(Label7.Location.X + Label7.Width, Label3.Location.Y)
        'Counter error
        lblCounterError.Location = New System.Drawing.Point(Label7.Location.X + Label7.Width, Label7.Location.Y)
        'Speed
        lblSpeed.Location = New System.Drawing.Point(Label7.Location.X + Label7.Width, Label9.Location.Y)
        'SpeedError
        lblSpeedError.Location = New System.Drawing.Point(Label7.Location.X + Label7.Width, Label10.Location.Y)

        'Put a spacer by the icon thing
        PictureBox1.Size = New System.Drawing.Size(162, 22)
        ' The 162-wide picture box is placed 170 from the form's right edge, which leaves an
        ' 8-pixel gap. This is worked out once at load, so it does not follow a later resize.
        PictureBox1.Location = New System.Drawing.Point(Size.Width - 170, 0)

        'Set the initial open/save locations
        SaveFileDialog1.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        OpenFileDialog1.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        ' Command-string viewing starts off, so only the menu item that turns it on is shown.
        ' Exactly one item of the pair is visible at a time.
        gViewString = False
        DisabelCommandStringsToolStripMenuItem.Visible = False
        EnableCommandStringsToolStripMenuItem.Visible = True

    End Sub

    ''' <summary>
    ''' The realtime view, with a drive attached: the immediate and debug panels, the I/O and run groups and
    ''' the drive menus. The Program menu item switches to the program editor.
    ''' </summary>
    Public Sub EnableRealtime()
        ' The timer and gDriveAttached are left alone here. Live updates need a separate
        ' Enable_Updates call with the drive attached.
        pnlImmediate.Visible = True
        pnlDebug.Visible = True
        pnlProgram.Visible = False
        pnlProgram2.Visible = False
        ProgramToolStripMenuItem.Visible = True
        RealtimeToolStripMenuItem.Visible = False
        RealtimeToolStripMenuItem.Enabled = True
        gbIO.Enabled = True
        gbRun.Enabled = True
        DriveToolStripMenuItem.Enabled = True
        ProgramsToolStripMenuItem.Enabled = True
        btnDownload.Enabled = True
        btScopeIt.Visible = BLDCmode
    End Sub

    ''' <summary>
    ''' The program editor with no drive: nothing that talks to the drive is enabled, and the Realtime item
    ''' stays visible but disabled, as there is no realtime view without a drive.
    ''' </summary>
    Public Sub DisableRealtime()
        ' Stopping the timer and clearing gDriveAttached together means that, even if
        ' Enable_Updates is called later, runTimer_Tick still exits at its guard.
        runTimer.Enabled = False
        gDriveAttached = False
        pnlImmediate.Visible = False
        pnlDebug.Visible = False
        pnlProgram.Visible = True
        pnlProgram2.Visible = True
        ProgramToolStripMenuItem.Visible = False
        RealtimeToolStripMenuItem.Visible = True
        RealtimeToolStripMenuItem.Enabled = False
        gbIO.Enabled = False
        gbRun.Enabled = False
        DriveToolStripMenuItem.Enabled = False
        ProgramsToolStripMenuItem.Enabled = False
        btnDownload.Enabled = False
        btScopeIt.Visible = False
        FileToolStripMenuItem.Enabled = True
        NewToolStripMenuItem.Enabled = True
        OpenToolStripMenuItem.Enabled = True
        SaveToolStripMenuItem.Enabled = True
        AddFileToolStripMenuItem.Enabled = True
        RecoverAutosaveToolStripMenuItem.Enabled = True
        EditToolStripMenuItem.Enabled = True
    End Sub

    Public Sub Enable_Updates()
        ' Turning the timer on is not enough for polling: runTimer_Tick returns at once unless
        ' gDriveAttached is set and gClosing is not.
        runTimer.Enabled = True
    End Sub

    Public Sub Disable_Updates()
        runTimer.Enabled = False
    End Sub

    'switches from the realtime view to the program editor; the drive stays attached
    Private Sub ProgramToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgramToolStripMenuItem.Click
        ' Unlike DisableRealtime, this leaves the timer, gDriveAttached, the I/O and run groups
        ' and the drive menus as they are, so polling goes on behind the editor.
        pnlImmediate.Visible = False
        pnlDebug.Visible = False
        pnlProgram.Visible = True
        pnlProgram2.Visible = True
        ProgramToolStripMenuItem.Visible = False
        RealtimeToolStripMenuItem.Visible = True
        NewToolStripMenuItem.Enabled = True
        OpenToolStripMenuItem.Enabled = True
        SaveToolStripMenuItem.Enabled = True
        AddFileToolStripMenuItem.Enabled = True
        RecoverAutosaveToolStripMenuItem.Enabled = True
        EditToolStripMenuItem.Enabled = True
    End Sub

    'switches back from the program editor to the realtime view, where the program cannot be changed
    Private Sub RealtimeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RealtimeToolStripMenuItem.Click
        EnableRealtime()
        ' EnableRealtime does not touch these items, so disabling them afterwards keeps the
        ' editor's file and edit commands off while the realtime view is shown.
        ' ProgramToolStripMenuItem_Click turns them back on.
        NewToolStripMenuItem.Enabled = False
        OpenToolStripMenuItem.Enabled = False
        SaveToolStripMenuItem.Enabled = False
        AddFileToolStripMenuItem.Enabled = False
        RecoverAutosaveToolStripMenuItem.Enabled = False
        EditToolStripMenuItem.Enabled = False
    End Sub

    ''' <summary>
    ''' The live status: inputs and outputs (white = inactive), the position and, for BLDC, the position and
    ''' speed errors; a running program that has ended gives the start button back.
    ''' </summary>
    Private Sub runTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles runTimer.Tick
        ' Guard: once the form is closing or no drive is attached, a tick sends nothing.
        If gClosing Or Not gDriveAttached Then Exit Sub
        ' One cCommand object is refilled for each request in this tick.
        Dim command As New cCommand
        Try
            command.CreateReadIOStatus()
            gCommManager.SendCommand(command.GetCommand())
            ' The reply is read up to "#" plus a carriage return, with a 500 limit, and split on
            ' commas. Field 0 drives the input ovals and field 1 the output ovals.
            Dim io() As String = gCommManager.ReadResponse(RESPONSE.READ_IO, "#" & vbCr, 500).Split(","c)
            Dim inputs() As Microsoft.VisualBasic.PowerPacks.OvalShape = {inpOval1, inpOval2, inpOval3, inpOval4}
            Dim outputs() As Microsoft.VisualBasic.PowerPacks.OvalShape = {outOval1, outOval2, outOval3, outOval4}
            For n As Integer = 0 To 3
                ' For n from 0 to 3, ExamineBit on the field with bit index n picks Lime when true
                ' and White otherwise.
                inputs(n).FillColor = If(ExamineBit(CInt(io(0)), n), Color.Lime, Color.White)
                outputs(n).FillColor = If(ExamineBit(CInt(io(1)), n), Color.Lime, Color.White)
            Next

            command.CreateGetPosition()
            gCommManager.SendCommand(command.GetCommand())
            Dim pos() As String = gCommManager.ReadResponse(RESPONSE.GET_POS, "#" & vbCr, 500).Split(","c)
            ' Field 0 is converted from 64th steps to distance, rounded to 4 places and given the
            ' unit text.
            lblCounter.Text = Math.Round(Convert64thStepsToDistance(pos(0)), 4).ToString & " " & gUnitsText
            ' Fields 1 to 3 are read only in BLDC mode. There, a reply with fewer than four fields
            ' raises an index error, which the Catch below logs.
            If BLDCmode Then
                lblCounterError.Text = Math.Round(Convert64thStepsToDistance(pos(1)), 4).ToString
                lblSpeed.Text = Math.Round(ConvertStepRatePerSecondToSpeed(pos(2), 1), 2).ToString
                lblSpeedError.Text = Math.Round(ConvertStepRatePerSecondToSpeed(pos(3), 1), 2).ToString
            End If

            ' When the form thinks a program is running but the drive reports it is no longer
            ' executing, the mode returns to stop and the start button comes back.
            If gMode = MODE.RUN_MODE AndAlso Not gCommManager.DriveExecuting() Then
                gMode = MODE.STOP_MODE
                btnStartProgram.Enabled = True
                ToolStripStatusLabel1.Text = "Ready..."
            End If
        Catch ex As Exception
            ' Any failure in this tick, such as a timeout, a bad number or a short reply, is
            ' logged as a warning and the tick ends. Indicators updated before the failure keep
            ' their new values, and the next tick tries again from the start.
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString(), EventLogEntryType.Warning)
        End Try
    End Sub

End Class
