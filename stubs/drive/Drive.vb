' Stand-in drive (not part of the product): the state of a motion drive and its answers to the
' serial protocol, computed from what it has been sent (nothing canned). Replies are
' payload & "#" & CR; Nothing means no reply (line addressed to another drive).
Imports System.Globalization
Imports System.Text

Public Class Drive

    Private Const ACK As String = ""
    Private Const REJECT As String = "?"
    Private ReadOnly inv As CultureInfo = CultureInfo.InvariantCulture
    Private ReadOnly clock As Stopwatch = Stopwatch.StartNew()
    Public ReadOnly Gate As New Object

    ' Identity and storage
    Public Current As Integer = 2600
    Public Pages As Integer = 85
    Private mName As Integer = 0
    Private mPassword As String = ""
    Private mUnlocked As Boolean
    Private ReadOnly mPrograms As New Dictionary(Of String, List(Of String))   ' key = name10
    Private mStartup As String = ""
    Private mError As Integer

    ' I/O
    Private mOutputs As Integer
    Public PhysicalInputs As Integer
    Private mSimInputs As Integer
    Private mOverride As Boolean
    Private mInputCfg As String() = {"0", "0", "0", "0", "", "", "", "", "0", "0", "0", "0"}
    Private mEncoderCfg As String() = {"0", "0", "", "10", "4000", "0"}

    ' Settings
    Private mMotor As String() = {"1200", "350", "8", "140"}
    Private mGains As String() = {"200", "50", "10", "50", "0", "0", "100"}
    Private mFeedback As String() = {"213087", "0", "0", "0"}
    Private mProfile As Integer
    Private mLogMask As String = ""
    Private mLogStart As Double

    ' Motion: positions in distance-field units, velocities per second
    Private Enum MotionMode
        Idle
        ToTarget
        Velocity
        Stopping
    End Enum
    Private mMode As MotionMode = MotionMode.Idle
    Private mPos, mVel, mActualPos, mTarget, mSpeed, mAccel, mDecel As Double
    Private Const LAG As Double = 0.05   ' s, the BLDC position loop's lag
    Private mRunI, mHoldI As Integer, mAccI As Integer, mDecI As Integer
    Private mPhaseCurrent As Integer
    Private mLastTick As Double

    ' Program execution / debug
    Private mRunning, mDebugging As Boolean
    Private mRecs As List(Of String)
    Private mPc As Integer
    Private ReadOnly mCallStack As New Stack(Of Integer)
    Private ReadOnly mJumpCounts As New Dictionary(Of Integer, Integer)
    Private mWaitUntil As Double
    Private mWaitMotion As Boolean
    Private mDelayAfterMotion As Double
    Private mExecUntil As Double
    Private mRunToLabel As String

    ' Download / firmware
    Private mDownload As List(Of String)
    Private mDownloadName As String
    Private mLastLine As Double
    Public FirmwareRemaining As Integer
    Private mFirmwareSum As Long
    Private mFirmwareExpected As Long

    Private ReadOnly Property Now As Double
        Get
            Return clock.Elapsed.TotalSeconds
        End Get
    End Property

    Private ReadOnly Property Bldc As Boolean
        Get
            Return Current = 5000
        End Get
    End Property

    Private Shared Function Num(s As String) As Double
        Dim d As Double
        Double.TryParse(s.Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, d)
        Return d
    End Function

    Private Function Fail(code As Integer) As String
        mError = code
        Return REJECT
    End Function

    Private Shared Function Pad10(s As String) As String
        Return s.TrimEnd().PadRight(10)
    End Function

    ' ---------------------------------------------------------------------------------------
    ' Firmware bytes arrive raw after the YB line.
    Public Sub FirmwareByte(b As Byte)
        SyncLock Gate
            mFirmwareSum += b
            FirmwareRemaining -= 1
            If FirmwareRemaining = 0 Then
                If mFirmwareSum = mFirmwareExpected Then
                    mPrograms.Clear()
                    mStartup = ""
                    mError = 0
                Else
                    mError = 8
                End If
            End If
        End SyncLock
    End Sub

    ''' <summary>One request line (CR removed); returns the reply payload or Nothing for no reply.</summary>
    Public Function HandleLine(line As String) As String
        SyncLock Gate
            Tick()
            If line.StartsWith("#") AndAlso line.Length >= 4 Then
                Dim addr As Integer
                If Not Integer.TryParse(line.Substring(1, 3), addr) Then Return Nothing
                If addr <> mName Then Return Nothing
                line = line.Substring(4)
            End If
            mLastLine = Now
            If mDownload IsNot Nothing Then
                Dim r As String = DownloadLine(line)
                If r IsNot Nothing Then Return r
            End If
            If line = "" Then Return ACK
            Dim mn As String = ""
            Dim row As Integer = RowOf(line, mn)
            If row < 0 Then Return Fail(1)
            Dim args As String = line.Substring(mn.Length)
            Dim f As String() = args.Split(","c)
            If Sizes(row) > 0 AndAlso Not FieldsOk(row, args) Then Return Fail(2)
            Return Execute(row, args, f)
        End SyncLock
    End Function

    ' Parts after Split(",") that each stored command has (its fields end with a comma).
    Private Shared Function FieldsOk(row As Integer, args As String) As Boolean
        Dim n As Integer = args.Split(","c).Length
        Select Case Mnemonics(row)
            Case "X", "M", "I" : Return n = 13
            Case "V" : Return n = 12
            Case "S" : Return n = 8
            Case "H", "N" : Return n = 4
            Case "J", "B" : Return n = 3
            Case "G", "T", "U", "W", "P", "O" : Return n = 2
            Case "E" : Return n = 7 OrElse n = 6
            Case "R", "F", "A", "Z", "K" : Return args = ""
            Case Else : Return True
        End Select
    End Function

    Private Function DownloadLine(line As String) As String
        If line = "" Then
            Dim replaced As List(Of String) = Nothing
            If mPrograms.TryGetValue(mDownloadName, replaced) AndAlso mStartup = mDownloadName Then mStartup = ""
            mPrograms(mDownloadName) = mDownload
            mDownload = Nothing
            Return ACK
        End If
        Dim mn As String = ""
        Dim row As Integer = RowOf(line, mn)
        If row >= 0 AndAlso (mn.Length = 1 OrElse mn = Mnemonics(COMMAND_TYPE.PART_NUM)) Then
            If Sizes(row) > 0 AndAlso mn.Length = 1 AndAlso Not FieldsOk(row, line.Substring(1)) Then
                mDownload = Nothing
                Return Fail(6)
            End If
            mDownload.Add(line)
            Return ACK
        End If
        mDownload = Nothing   ' any other line ends the download; the line is then executed
        Return Nothing
    End Function

    Private Function PasswordOk(pw As String) As Boolean
        Return mPassword = "" OrElse mUnlocked OrElse pw.TrimEnd() = mPassword
    End Function

    Private Function Execute(row As Integer, args As String, f As String()) As String
        Select Case Mnemonics(row)
            ' ---- queries
            Case "QT"
                Dim sb As New StringBuilder
                For Each kv In mPrograms.OrderBy(Function(p) StartOf(p.Value))
                    sb.Append(kv.Key & "," & StartOf(kv.Value) & "," & (StartOf(kv.Value) + PagesOf(kv.Value) - 1) & vbLf)
                Next
                Return sb.ToString()
            Case "QS" : Return mStartup
            Case "QK"
                If mPassword = "" OrElse args.TrimEnd() = mPassword Then
                    mUnlocked = True
                    Return "YES"
                End If
                Return "NO"
            Case "QI"
                Return InputsNow() & "," & mOutputs & "," & String.Join(",", mInputCfg.Take(4))
            Case "QR"
                Dim e As Integer = mError
                mError = 0
                Return e.ToString()
            Case "QP"
                Dim err As Double = If(Bldc, mPos - mActualPos, 0)
                Return CLng(Math.Round(mPos)) & "," & CLng(Math.Round(err)) & "," & CLng(Math.Round(mVel)) & "," & CLng(Math.Round(mVel - ActualVelocity()))
            Case "QX" : Return If(mRunning OrElse Now < mExecUntil, "1", "0")
            Case "QB" : Return If(mDebugging, "1", "0")
            Case "QV" : Return If(Bldc, "3.23", "2.04")
            Case "QE" : Return mEncoderCfg(0) & "," & mEncoderCfg(1) & "," & mEncoderCfg(4) & "," & mEncoderCfg(5) & "," & mEncoderCfg(3) & "," & mEncoderCfg(2)
            Case "QO" : Return If(mOverride, "1", "0")
            Case "QA" : Return Current.ToString()
            Case "QN" : Return mName.ToString("000")
            Case "QF" : Return String.Join(",", mFeedback) & "," & HallState()
            Case "QM" : Return String.Join(",", mMotor)
            Case "QG" : Return String.Join(",", mGains)
            Case "QC" : Return mProfile.ToString()
            Case "QL" : Return If(mLogMask.Contains("1"), LogSample(), Fail(2))
            Case "QU"
                If f.Length < 2 Then Return Fail(2)
                Dim prog As List(Of String) = Nothing
                If Not mPrograms.TryGetValue(Pad10(f(1)), prog) Then Return Fail(3)
                If Not PasswordOk(f(0)) Then Return Fail(4)
                Return String.Join("", prog.Select(Function(r) r & vbLf))
            ' ---- settings and admin
            Case "YS"
                If args.Trim() = "" Then
                    mStartup = ""
                ElseIf mPrograms.ContainsKey(Pad10(args)) Then
                    mStartup = Pad10(args)
                Else
                    Return Fail(3)
                End If
            Case "YR"
                Threading.Thread.Sleep(1500)
                mPassword = "" : mPrograms.Clear() : mStartup = ""
            Case "YW"
                If mPassword <> "" Then Return Fail(4)
                mPassword = args.TrimEnd()
                mUnlocked = False
            Case "YU"
                If mPassword <> "" AndAlso args.TrimEnd() <> mPassword Then Return Fail(4)
                mPassword = ""
            Case "YP"
                If f.Length < 3 Then Return Fail(2)
                If mRunning Then Return Fail(7)
                Dim name As String = Pad10(f(0)), start As Integer = CInt(Num(f(1))), n As Integer = CInt(Num(f(2)))
                If name.Trim() = "" OrElse start < 1 OrElse n < 1 OrElse start + n - 1 > Pages Then Return Fail(5)
                For Each kv In mPrograms
                    If kv.Key <> name AndAlso start <= StartOf(kv.Value) + PagesOf(kv.Value) - 1 AndAlso StartOf(kv.Value) <= start + n - 1 Then Return Fail(5)
                Next
                mDownload = New List(Of String) From {Mnemonics(row) & args}
                mDownloadName = name
            Case "YD"
                Dim name As String = Pad10(f(0))
                If Not mPrograms.Remove(name) Then Return Fail(3)
                If mStartup = name Then mStartup = ""
            Case "YE"
                If Not StartProgram(Pad10(f(0))) Then Return Fail(3)
                mExecUntil = Now + 0.2
            Case "DS"
                If f.Length < 2 Then Return Fail(2)
                If Not PasswordOk(f(0)) Then Return Fail(4)
                If Not StartProgram(Pad10(f(1))) Then Return Fail(3)
                mRunning = False
                mDebugging = True
            Case "DN"
                If Not mDebugging Then Return Fail(7)
                RunSteps(1)
            Case "DL"
                If Not mDebugging Then Return Fail(7)
                mRunToLabel = args.TrimEnd()
                mRunning = True
            Case "YT"   ' part number outside a download: nothing to keep
            Case "YI" : mSimInputs = ApplyBits(mSimInputs, CInt(Num(args)))
            Case "YO" : mOverride = Num(args) <> 0
            Case "YB"
                If f.Length < 2 Then Return Fail(2)
                FirmwareRemaining = CInt(Num(f(0)))
                mFirmwareExpected = CLng(Num(f(1)))
                mFirmwareSum = 0
            Case "YN"
                Dim n As Integer = CInt(Num(args))
                If n < 0 OrElse n > 255 Then Return Fail(2)
                mName = n
            Case "YC" : mProfile = If(Num(args) <> 0, 1, 0)
            Case "YF" : If f.Length <> 4 Then Return Fail(2) Else mFeedback = f
            Case "YM" : If f.Length <> 4 Then Return Fail(2) Else mMotor = f
            Case "YG" : If f.Length <> 7 Then Return Fail(2) Else mGains = f
            Case "YL"
                If args.Length <> 8 OrElse args.Trim("01".ToCharArray()) <> "" Then Return Fail(2)
                mLogMask = args
                mLogStart = Now
            ' ---- program steps sent on their own act at once
            Case "A"
                StopMotion()
                EndProgram()
                mDebugging = False
            Case "Z"
                ResetDrive()
            Case "L", "C", "G", "B", "R", "T", "U", "J", "F", "K", "W"
            Case Else
                DoStep(Mnemonics(row), f)
        End Select
        Return ACK
    End Function

    ' ---------------------------------------------------------------------------------------
    ' Programs

    Private Function StartOf(prog As List(Of String)) As Integer
        Return CInt(Num(prog(0).Substring(2).Split(","c)(1)))
    End Function

    Private Function PagesOf(prog As List(Of String)) As Integer
        Return CInt(Num(prog(0).Substring(2).Split(","c)(2)))
    End Function

    Private Function StartProgram(name As String) As Boolean
        Dim prog As List(Of String) = Nothing
        If Not mPrograms.TryGetValue(name, prog) Then Return False
        mRecs = prog.Where(Function(r) Not r.StartsWith(Mnemonics(COMMAND_TYPE.PROGRAM)) AndAlso Not r.StartsWith(Mnemonics(COMMAND_TYPE.PART_NUM))).ToList()
        mPc = 0
        mCallStack.Clear()
        mJumpCounts.Clear()
        mWaitUntil = 0
        mWaitMotion = False
        mRunToLabel = Nothing
        mRunning = True
        Return True
    End Function

    Private Sub EndProgram()
        mRunning = False
        mExecUntil = 0
        mRunToLabel = Nothing
    End Sub

    Private Sub ResetDrive()
        StopMotion()
        EndProgram()
        mDebugging = False
        mOutputs = 0
        If mStartup <> "" Then StartProgram(mStartup)
    End Sub

    ' Record index of a byte address (sizes from the shared table; the header takes the PROGRAM row's).
    Private Function IndexOfAddress(address As Integer) As Integer
        Dim offset As Integer = Sizes(COMMAND_TYPE.PROGRAM)
        For i As Integer = 0 To mRecs.Count - 1
            If offset >= address Then Return i
            Dim mn As String = ""
            Dim row As Integer = RowOf(mRecs(i), mn)
            offset += If(row >= 0, Sizes(row), 0)
        Next
        Return mRecs.Count
    End Function

    ' Executes up to maxSteps steps of the loaded program, stopping at waits.
    Private Sub RunSteps(maxSteps As Integer)
        Dim done As Integer = 0
        Do While mRecs IsNot Nothing AndAlso done < maxSteps
            If mWaitMotion Then
                If mMode <> MotionMode.Idle Then Exit Do
                mWaitMotion = False
                mWaitUntil = Now + mDelayAfterMotion
            End If
            If Now < mWaitUntil Then Exit Do
            ' labels and comments carry no action
            Do While mPc < mRecs.Count AndAlso (mRecs(mPc).StartsWith(Mnemonics(COMMAND_TYPE.LABEL)) OrElse mRecs(mPc).StartsWith(Mnemonics(COMMAND_TYPE.COMMENT)))
                If mRunToLabel IsNot Nothing AndAlso mRecs(mPc).StartsWith(Mnemonics(COMMAND_TYPE.LABEL)) AndAlso mRecs(mPc).Substring(1).TrimEnd() = mRunToLabel Then
                    mRunToLabel = Nothing
                    mRunning = False
                    mPc += 1
                    Exit Sub
                End If
                mPc += 1
            Loop
            If mPc >= mRecs.Count Then
                EndProgram()
                mDebugging = False
                Exit Do
            End If
            Dim rec As String = mRecs(mPc)
            Dim mn As String = rec.Substring(0, 1)
            Dim f As String() = rec.Substring(1).Split(","c)
            mPc += 1
            Select Case mn
                Case "G" : mPc = IndexOfAddress(CInt(Num(f(0))))
                Case "U"
                    mCallStack.Push(mPc)
                    mPc = IndexOfAddress(CInt(Num(f(0))))
                Case "R"
                    If mCallStack.Count = 0 Then mPc = mRecs.Count Else mPc = mCallStack.Pop()
                Case "T"
                    If mCallStack.Count > 0 Then mCallStack.Pop()
                    mPc = IndexOfAddress(CInt(Num(f(0))))
                Case "J"
                    Dim left As Integer
                    If Not mJumpCounts.TryGetValue(mPc - 1, left) Then left = CInt(Num(f(1)))
                    If left > 0 Then
                        mJumpCounts(mPc - 1) = left - 1
                        mPc = IndexOfAddress(CInt(Num(f(0))))
                    Else
                        mJumpCounts.Remove(mPc - 1)
                    End If
                Case "B"
                    If ConditionTrue(CInt(Num(f(1)))) Then mPc = IndexOfAddress(CInt(Num(f(0))))
                Case "A"
                    StopMotion()
                    EndProgram()
                    mDebugging = False
                    Exit Do
                Case "Z"
                    ResetDrive()
                    Exit Do
                Case "F"
                    mWaitMotion = True
                    mDelayAfterMotion = 0
                Case "W" : mWaitUntil = Now + Num(f(0)) / 1000
                Case Else : DoStep(mn, f)
            End Select
            done += 1
        Loop
    End Sub

    ' A motion/IO step, immediate or from a program.
    Private Sub DoStep(mn As String, f As String())
        Select Case mn
            Case "X", "M"
                SetMove(f, 1)
                mTarget = If(mn = "X", mPos + Num(f(0)), Num(f(0)))
                mMode = MotionMode.ToTarget
                mWaitMotion = True
                mDelayAfterMotion = Num(f(10)) / 1000
            Case "V"
                SetMove(f, 0)
                mSpeed = Num(f(0)) * StepScale(f(10))
                mMode = MotionMode.Velocity
                mWaitUntil = Now + Num(f(9)) / 1000
            Case "S"
                mDecel = Num(f(0)) * StepScale(f(6))
                mDecI = CInt(Num(f(2))) : mHoldI = CInt(Num(f(4)))
                mMode = If(mMode = MotionMode.Idle, MotionMode.Idle, MotionMode.Stopping)
                mWaitMotion = True
                mDelayAfterMotion = Num(f(5)) / 1000
            Case "H"
                StopMotion()
                mDecI = CInt(Num(f(0))) : mHoldI = CInt(Num(f(1)))
                mWaitUntil = Now + Num(f(2)) / 1000
            Case "P"
                mPos = Num(f(0)) : mActualPos = mPos : mTarget = mPos
            Case "O" : mOutputs = ApplyBits(mOutputs, CInt(Num(f(0))))
            Case "I" : mInputCfg = f.Take(12).ToArray()
            Case "E" : mEncoderCfg = f.Take(6).ToArray()
            Case "N", "K"   ' interrupt on position is kept as configuration only
        End Select
    End Sub

    ' Fields from index `first`: speed,start,end,accel,decel,run,hold,acc,dec,delay,stepdiv.
    Private Sub SetMove(f As String(), first As Integer)
        Dim scale As Double = StepScale(f(first + 10))
        mSpeed = Math.Abs(Num(f(first)) * scale)
        mAccel = Num(f(first + 3)) * scale
        mDecel = Num(f(first + 4)) * scale
        mRunI = CInt(Num(f(first + 5))) : mHoldI = CInt(Num(f(first + 6)))
        mAccI = CInt(Num(f(first + 7))) : mDecI = CInt(Num(f(first + 8)))
    End Sub

    Private Function StepScale(stepDiv As String) As Double
        Dim d As Double = Num(stepDiv)
        Return If(Bldc OrElse d <= 0, 1, 64 / d)
    End Function

    Private Sub StopMotion()
        mMode = MotionMode.Idle
        mVel = 0
        mTarget = mPos
        mWaitMotion = False
    End Sub

    Private Shared Function ApplyBits(old As Integer, value As Integer) As Integer
        For n As Integer = 0 To 3
            If (value And (16 << n)) <> 0 Then old = (old And Not (1 << n)) Or (value And (1 << n))
        Next
        Return old
    End Function

    Private Function InputsNow() As Integer
        Return If(mOverride, mSimInputs, PhysicalInputs)
    End Function

    Private Function ConditionTrue(cond As Integer) As Boolean
        For n As Integer = 0 To 3
            If (cond And (16 << n)) <> 0 AndAlso ((InputsNow() >> n) And 1) = ((cond >> n) And 1) Then Return False
            If (cond And (4096 << n)) <> 0 AndAlso ((mOutputs >> n) And 1) = ((cond >> (8 + n)) And 1) Then Return False
        Next
        Return True
    End Function

    Private Function HallState() As Integer
        Dim res As Double = Num(mEncoderCfg(4)), poles As Double = Num(mMotor(2))
        If res <= 0 Then res = 4000
        Dim x As Double = mActualPos * (poles / 2) / res
        Dim sector As Integer = CInt(Math.Floor(6 * (x - Math.Floor(x)))) Mod 6
        Dim seq As Integer() = If(mFeedback(0).Trim() = "215642", {0, 1, 3, 7, 6, 4}, {1, 3, 2, 6, 4, 5})
        If mFeedback(1).Trim() = "1" Then sector = 5 - sector
        Dim h As Integer = seq(sector)
        If mFeedback(3).Trim() = "1" Then h = h Xor 7
        Return h
    End Function

    Private Function LogSample() As String
        ' mask index 7 .. 0: torque current, actual velocity, commanded position, actual position,
        ' commanded velocity, drive voltage, phase rms voltage, reserved
        Dim chan As Double() = {0, Math.Abs(mVel) * 10, 48000, mVel, mActualPos, mPos, ActualVelocity(), mPhaseCurrent}
        Dim sb As New StringBuilder(CLng((Now - mLogStart) * 1000).ToString())
        For i As Integer = 7 To 0 Step -1
            If mLogMask(i) = "1"c Then sb.Append("," & CLng(Math.Round(chan(i))).ToString())
        Next
        Return sb.ToString()
    End Function

    ' The actual position follows the commanded one with a first-order lag, so its velocity is the gap over the lag.
    Private Function ActualVelocity() As Double
        Return If(Bldc, (mPos - mActualPos) / LAG, mVel)
    End Function

    ' ---------------------------------------------------------------------------------------
    ' Time: motion integration, program stepping, download time-out.
    Public Sub Tick()
        SyncLock Gate
            Dim t As Double = Now
            Dim dt As Double = t - mLastTick
            mLastTick = t
            If mDownload IsNot Nothing AndAlso t - mLastLine > 10 Then mDownload = Nothing
            Dim oldSpeed As Double = Math.Abs(mVel)
            Select Case mMode
                Case MotionMode.ToTarget
                    Dim remaining As Double = mTarget - mPos
                    If mSpeed <= 0 OrElse Math.Abs(remaining) < 0.000001 Then
                        mPos = mTarget : mVel = 0 : mMode = MotionMode.Idle
                    Else
                        Dim allowed As Double = If(mDecel > 0, Math.Sqrt(2 * mDecel * Math.Abs(remaining)), mSpeed)
                        Approach(Math.Sign(remaining) * Math.Min(mSpeed, Math.Max(allowed, mDecel * dt)), dt)
                        mPos += mVel * dt
                        If Math.Sign(mTarget - mPos) <> Math.Sign(remaining) Then mPos = mTarget : mVel = 0 : mMode = MotionMode.Idle
                    End If
                Case MotionMode.Velocity
                    Approach(mSpeed, dt)
                    mPos += mVel * dt
                Case MotionMode.Stopping
                    Approach(0, dt)
                    mPos += mVel * dt
                    If mVel = 0 Then mMode = MotionMode.Idle
            End Select
            mActualPos = If(Bldc, mActualPos + (mPos - mActualPos) * Math.Min(1, dt / LAG), mPos)
            If mMode = MotionMode.Idle Then
                mPhaseCurrent = mHoldI
            ElseIf Math.Abs(mVel) > oldSpeed Then
                mPhaseCurrent = mAccI
            ElseIf Math.Abs(mVel) < oldSpeed Then
                mPhaseCurrent = mDecI
            Else
                mPhaseCurrent = mRunI
            End If
            If mRunning Then RunSteps(100)
        End SyncLock
    End Sub

    ' Velocity towards v at the accel rate when speeding up, decel rate when slowing; rate 0 = at once.
    Private Sub Approach(v As Double, dt As Double)
        Dim rate As Double = If(Math.Abs(v) > Math.Abs(mVel) AndAlso Math.Sign(v) <> -Math.Sign(mVel), mAccel, mDecel)
        If rate <= 0 OrElse Math.Abs(v - mVel) <= rate * dt Then
            mVel = v
        Else
            mVel += Math.Sign(v - mVel) * rate * dt
        End If
    End Sub

End Class
