Imports System.Reflection
Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' FormOscilliscope ("Scope It") in BLDC mode against the stand-in drive (a 5000 mA drive is
''' brushless) on a pseudo-terminal: 1 rev = 4000 counts, units rev and rev/s.
''' </summary>
Public Class ScopeTests
    Implements IDisposable

    ''' <summary>
    ''' Field initializers run in declaration order before the constructor body, so the 5000 mA
    ''' drive process is already up when mLink copies its path.
    ''' </summary>
    Private ReadOnly mDrive As New TestDrive(5000)
    Private ReadOnly mLink As String = mDrive.Link
    Private ReadOnly mForm As FormOscilliscope

    ''' <summary>
    ''' xUnit builds a new instance per test, so each test gets its own drive, link and form. A
    ''' resolution of 1/4000 makes one count 1/4000 rev, so 8000 counts read back as 2 rev.
    ''' </summary>
    Public Sub New()
        gDriveName = ""
        gCommMode = COMM_MODE.INDI
        BLDCmode = True
        gUnitsFlag = UNITS.RPS
        gUnitsText = "rev"
        gCPR = 4000
        gResolution = 1 / 4000
        gCommManager = New cCommManager
        gCommManager.InitializeCommunications(mLink)
        gExtendLV = LoadDefaults(COMMAND_TYPE.EXTEND)
        mForm = New FormOscilliscope
        mForm.Show()
    End Sub

    ''' <summary>
    ''' Teardown order is the form first, then the port, then the drive process and its link.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        mForm.Close()
        gCommManager.CloseCommunications()
        mDrive.Dispose()
    End Sub

    Private Function Ctl(Of T As Control)(ByVal name As String) As T
        Return CType(mForm.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' Runs the message loop so the form's timers and handlers fire. It stops at the deadline or
    ''' once done returns True; with no done it always waits the full time, and done is not called
    ''' after the deadline.
    ''' </summary>
    Private Shared Sub Pump(ByVal ms As Integer, Optional ByVal done As Func(Of Boolean) = Nothing)
        Dim until As DateTime = DateTime.Now.AddMilliseconds(ms)
        While DateTime.Now < until AndAlso (done Is Nothing OrElse Not done())
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ' Scope It with the given distance (rev) at 2 rev/s, 10 rev/s² ramps, charting Actual Position.
    Private Sub ScopeIt(ByVal distance As String)
        Ctl(Of ComboBox)("ComboBox2").SelectedItem = "Actual Position"
        Ctl(Of ComboBox)("ComboBox3").SelectedItem = "None"
        ' Zip pairs each box with the value at the same position: the distance, 2 rev/s, 10 and 10
        ' rev/s², run and hold currents of 1 and 0.5, 1 and 1 for the two current fields, and a
        ' delay of 0.1.
        For Each box In {"tbDistance", "tbSpeed", "tbAccelRate", "tbDecelRate", "tbRunCurrent", "tbHoldCurrent", "tbAcceli", "tbDeceli", "tbDelayTime"}.Zip({distance, "2", "10", "10", "1", "0.5", "1", "1", "0.1"}, Function(b, v) Tuple.Create(b, v))
            Ctl(Of TextBox)(box.Item1).Text = box.Item2
        Next
        Ctl(Of System.Windows.Forms.Button)("btnExecute").PerformClick()
        ' Execute stays disabled while the move and sampling run, and the tests wait for it to
        ' come back on.
        Assert.False(Ctl(Of System.Windows.Forms.Button)("btnExecute").Enabled)
    End Sub

    ''' <summary>
    ''' Walks depth-first, yielding each control and then all of its descendants, so controls nested
    ''' inside a dialog's panels are reached.
    ''' </summary>
    Friend Shared Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>
    ''' Field 0 of the reply is the position in counts and field 2 is the velocity.
    ''' </summary>
    Private Function Position() As String()
        Dim cmd As New cCommand
        cmd.CreateGetPosition()
        gCommManager.SendCommand(cmd.GetCommand())
        Return gCommManager.ReadResponse(RESPONSE.GET_POS, "#" & vbCr, 500).Split(","c)
    End Function

    <Fact>
    Public Sub ScopeItChartsTheDriveLogOfTheSelectedChannel()
        ScopeIt("2")     ' 1.2 s: 5 ticks of 250 ms
        Dim execute = Ctl(Of System.Windows.Forms.Button)("btnExecute")
        ' Waits up to 5 s for Execute to be re-enabled, which marks the end of the run.
        Pump(5000, Function() execute.Enabled)
        Assert.Equal("Scope It !", execute.Text)

        Dim points As DataPointCollection = Ctl(Of Chart)("Chart1").Series.FindByName("Actual Position").Points
        ' The chart's values are read from the collection's non-public YValues list by reflection.
        Dim ys = CType(GetType(DataPointCollection).GetField("YValues", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(points), List(Of Double))
        Assert.Equal(5, ys.Count)
        Assert.True(ys(0) < ys(4))
        Assert.InRange(ys(4), 1.8, 2.0)      ' 8000 counts = 2 rev at the end of the move
    End Sub

    <Fact>
    Public Sub AxesComeBackOnReopen()
        ScopeIt("0.5")
        Pump(5000, Function() Ctl(Of System.Windows.Forms.Button)("btnExecute").Enabled)
        ' Actual Position on the first axis, None on the second, as ScopeIt left them
        Using reopened As New FormOscilliscope
            reopened.Show()
            ' A fresh instance shows None on the second axis as the earlier form left it, so the
            ' choice carries over between instances.
            Dim second As ComboBox = CType(reopened.Controls.Find("ComboBox3", True)(0), ComboBox)
            Assert.Equal("None", second.SelectedItem)
            Assert.Contains("None", CType(reopened.Controls.Find("ComboBox2", True)(0), ComboBox).Items.Cast(Of String)())
        End Using
    End Sub

    <Fact>
    Public Sub EStopStopsTheMoveAndTheSampling()
        ScopeIt("20")    ' 10 s
        Pump(700)
        Ctl(Of System.Windows.Forms.Button)("bt_EStop").PerformClick()
        Assert.True(Ctl(Of System.Windows.Forms.Button)("btnExecute").Enabled)
        Dim stopped() As String = Position()
        Pump(300)
        Assert.Equal("0", stopped(2))                 ' velocity
        ' 20000 counts is 5 rev, a quarter of the 20 rev move, so the reading must lie past the
        ' start and well short of the end.
        Assert.InRange(CLng(stopped(0)), 1, 20000)
        ' A second reading 300 ms later that matches the first shows the drive stayed where it
        ' stopped.
        Assert.Equal(stopped(0), Position()(0))
    End Sub

    <Fact>
    Public Sub SaveWritesTheLoggedSamples()
        ScopeIt("2")
        Pump(5000, Function() Ctl(Of System.Windows.Forms.Button)("btnExecute").Enabled)
        Dim file As String = "/tmp/idea-scope-" & Guid.NewGuid().ToString("N") & ".csv"
        ' The user enters the file name in the save dialog, then confirms the message that follows.
        Dim user As New Timer With {.Interval = 500}
        AddHandler user.Tick, Sub()
                                  ' Each tick handles only the first open form other than mForm.
                                  ' It fills the empty combo box with the path and presses Save,
                                  ' with or without its & mnemonic, or OK.
                                  For Each f As Form In Application.OpenForms
                                      If f Is mForm Then Continue For
                                      For Each c As Control In AllControls(f)
                                          If TypeOf c Is ComboBox AndAlso c.Text = "" Then c.Text = file
                                      Next
                                      For Each c As Control In AllControls(f)
                                          If TypeOf c Is System.Windows.Forms.Button AndAlso (c.Text.Replace("&", "") = "Save" OrElse c.Text = "OK") Then CType(c, System.Windows.Forms.Button).PerformClick() : Exit For
                                      Next
                                      Exit For
                                  Next
                              End Sub
        user.Start()
        Ctl(Of System.Windows.Forms.Button)("cmdSave").PerformClick()
        user.Stop()

        Dim lines() As String = IO.File.ReadAllLines(file)
        IO.File.Delete(file)
        Assert.Equal("Time [ seconds ],Torque Current [ Amps ],Actual Velocity [ rev/sec ],Commanded Position [ rev ],Actual Position [ rev ],Commanded Velocity [ rev/sec ],Drive Voltage [ Volts ],Phase rms Voltage [ Volts ],Reserved", lines(0))
        ' The file has one header line and then one line per sample, the 5 ticks of the 2 rev run.
        ' Column 3 is commanded position and column 6 is drive voltage.
        Assert.Equal(6, lines.Length)
        Dim last() As String = lines(5).Split(","c)
        Assert.Equal(2.0, Double.Parse(last(3), Globalization.CultureInfo.InvariantCulture))   ' commanded position
        Assert.Equal(48.0, Double.Parse(last(6), Globalization.CultureInfo.InvariantCulture))  ' drive voltage
    End Sub

End Class
