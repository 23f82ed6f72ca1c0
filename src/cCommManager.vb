Imports System.IO.Ports
Imports System.Text

''' <summary>
''' The serial link to the drive. Every line is built by cCommand from gCmdInfo; the manager puts
''' gDriveName in front, writes it, and reads one reply ("payload#" CR) per CR-terminated line.
''' A reply of "?" is the drive refusing the line. Query replies are kept in gResponseArray, in the
''' slot of the RESPONSE member named like the query's COMMAND_TYPE. Replies are read by polling,
''' since SerialPort.DataReceived is never raised under Mono.
''' </summary>
Public Class cCommManager

    Private Const REPLY_END As String = "#" & vbCr
    Private Const LINE_TIMEOUT As Integer = 500
    Private Const DOWNLOAD_TIMEOUT As Integer = 1000
    Private Const PROBE_TIMEOUT As Integer = 300
    Private Const ERASE_TIMEOUT As Integer = 3000

    Private mPort As SerialPort
    Private ReadOnly mLock As New Object
    Private mPending As String = ""
    Private ReadOnly mArrived(63) As Boolean
    ' The last password the drive accepted from CheckPassword or SetPassword.
    Private mLastGoodPassword As String

#Region "Port"

    Private Shared Function OpenPort(ByVal portName As String) As SerialPort
        Dim port As New SerialPort(portName, 9600, Parity.None, 8, StopBits.One)
        port.Handshake = Handshake.None
        port.DtrEnable = False
        port.RtsEnable = False
        port.ReadTimeout = 50
        port.WriteTimeout = 1000
        port.Encoding = Encoding.GetEncoding(28591)
        port.Open()
        port.DiscardInBuffer()
        port.DiscardOutBuffer()
        Return port
    End Function

    ''' <summary>
    ''' Column 0 is the port name, with "*" in front for a brushless drive (current 5000 mA); column 1
    ''' is the drive's current rating in mA. The ports listed by the system are probed, and before
    ''' them the ";"-separated names in the IDEA_GUI_PORTS environment variable (Mono lists no
    ''' pseudo-terminal).
    ''' </summary>
    Public Function FindDrives() As String(,)
        Dim found As New List(Of String())
        SyncLock mLock
            CloseCommunications()
            Dim names As New List(Of String)
            Dim extra As String = Environment.GetEnvironmentVariable("IDEA_GUI_PORTS")
            If extra <> "" Then names.AddRange(extra.Split(";"c))
            Try
                Dim listed() As String = SerialPort.GetPortNames()
                Array.Sort(listed)
                names.AddRange(listed)
            Catch ex As Exception
                gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            End Try
            Dim cmd As New cCommand
            cmd.CreateReadDriveCurrent()
            For Each name As String In names.Select(Function(n) n.Trim()).Where(Function(n) n <> "").Distinct()
                Try
                    mPort = OpenPort(name)
                    mPending = ""
                    mPort.Write(cmd.GetCommand())
                    Dim current As Integer
                    If Integer.TryParse(ReadReply(REPLY_END, PROBE_TIMEOUT), current) AndAlso current > 0 Then
                        found.Add(New String() {If(current = 5000, "*", "") & name, current.ToString()})
                    End If
                Catch ex As Exception
                    ' not a drive, or the port cannot be opened
                End Try
                CloseCommunications()
            Next
        End SyncLock
        Dim result(found.Count - 1, 1) As String
        For i As Integer = 0 To found.Count - 1
            result(i, 0) = found(i)(0)
            result(i, 1) = found(i)(1)
        Next
        Return result
    End Function

    Public Sub InitializeCommunications(ByVal portName As String)
        SyncLock mLock
            CloseCommunications()
            Try
                mPort = OpenPort(portName)
                mPending = ""
                Array.Clear(mArrived, 0, mArrived.Length)
            Catch ex As Exception
                CloseCommunications()
                Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommManager::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
            End Try
        End SyncLock
    End Sub

    Public Sub CloseCommunications()
        SyncLock mLock
            If mPort Is Nothing Then Exit Sub
            Try
                If mPort.IsOpen Then
                    mPort.BaseStream.Flush()
                    ' let a just-written line leave before the port goes
                    Threading.Thread.Sleep(50)
                    mPort.Close()
                End If
                mPort.Dispose()
            Catch ex As Exception
                gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            End Try
            mPort = Nothing
        End SyncLock
    End Sub

#End Region

#Region "Lines and replies"

    ' Reads until the terminator; returns what came before it. Throws IDEA_Exception on time-out.
    Private Function ReadReply(ByVal terminator As String, ByVal timeoutMs As Integer) As String
        Dim deadline As DateTime = DateTime.Now.AddMilliseconds(timeoutMs)
        Dim buf(255) As Byte
        Do
            Dim at As Integer = mPending.IndexOf(terminator, StringComparison.Ordinal)
            If at >= 0 Then
                Dim payload As String = mPending.Substring(0, at)
                mPending = mPending.Substring(at + terminator.Length)
                Return payload
            End If
            If DateTime.Now > deadline Then
                Throw New IDEA_Exception("No reply from the drive", New TimeoutException(), "Exception in cCommManager::ReadReply(): ")
            End If
            Try
                Dim n As Integer = mPort.Read(buf, 0, buf.Length)
                mPending &= mPort.Encoding.GetString(buf, 0, n)
            Catch ex As TimeoutException
            End Try
        Loop
    End Function

    ' The gCmdInfo row whose command text starts the line (the longest such text), or -1.
    Private Shared Function RowOfLine(ByVal line As String) As Integer
        Dim best As Integer = -1
        For row As Integer = 0 To gCmdInfo.GetUpperBound(0)
            Dim text As String = gCmdInfo(row, 1)
            If text <> "" AndAlso line.StartsWith(text, StringComparison.Ordinal) AndAlso (best < 0 OrElse text.Length > gCmdInfo(best, 1).Length) Then best = row
        Next
        Return best
    End Function

    ' The reply slot of a query line, or -1 for a line that only gets an acknowledgement.
    Private Shared Function SlotOfLine(ByVal line As String) As Integer
        Dim row As Integer = RowOfLine(line)
        Dim slot As RESPONSE
        If row >= 0 AndAlso [Enum].TryParse([Enum].GetName(GetType(COMMAND_TYPE), row), slot) Then Return slot
        Return -1
    End Function

    ''' <summary>
    ''' Writes the command (gDriveName in front, CR at the end) and reads one reply per line; query
    ''' replies are stored in their slots. Returns the last payload. Throws IDEA_Exception when the
    ''' port is closed, a reply does not come, or the drive refuses a line.
    ''' </summary>
    Private Function Transact(ByVal command As String, ByVal timeoutMs As Integer) As String
        Dim where As String = "Exception in cCommManager::Transact(): "
        If mPort Is Nothing OrElse Not mPort.IsOpen Then Throw New IDEA_Exception("Communications port is not open", where)
        If Not command.EndsWith(vbCr) Then command &= vbCr
        If gDriveName <> "" AndAlso Not command.StartsWith(gDriveName) Then command = gDriveName & command
        mPort.DiscardInBuffer()
        mPending = ""
        mPort.Write(command)
        If gCommMode = COMM_MODE.BROADCAST Then Return ""
        Dim payload As String = ""
        Dim lines() As String = command.Split(ControlChars.Cr)
        For i As Integer = 0 To lines.Length - 2
            Dim line As String = lines(i)
            If gDriveName <> "" AndAlso line.StartsWith(gDriveName) Then line = line.Substring(gDriveName.Length)
            ' the password reset erases the drive before it answers
            payload = ReadReply(REPLY_END, If(RowOfLine(line) = COMMAND_TYPE.RESET_PASS, ERASE_TIMEOUT, timeoutMs))
            If payload = "?" Then Throw New IDEA_Exception("The drive refused " & line, where)
            Dim slot As Integer = SlotOfLine(line)
            If slot >= 0 Then
                gResponseArray(slot) = payload
                mArrived(slot) = True
            End If
        Next
        Return payload
    End Function

    ' Sends a query built by cCommand and returns its reply (taken from its slot).
    Private Function Query(ByVal cmd As cCommand) As String
        Dim line As String = cmd.GetCommand()
        Dim payload As String = Transact(line, LINE_TIMEOUT)
        If gCommMode = COMM_MODE.BROADCAST Then Throw New IDEA_Exception("No replies in party mode", "Exception in cCommManager::Query(): ")
        Dim slot As Integer = SlotOfLine(line)
        If slot >= 0 Then mArrived(slot) = False
        Return payload
    End Function

    ''' <summary>Sends a command; a closed port, a missing reply or a refusal is logged, not thrown.</summary>
    Public Sub SendCommand(ByVal command As String)
        SyncLock mLock
            Try
                Transact(command, LINE_TIMEOUT)
            Catch ex As Exception
                gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
            End Try
        End SyncLock
    End Sub

    ''' <summary>Sends a command and throws IDEA_Exception when the drive does not accept it.</summary>
    Public Sub ExecuteCommand(ByVal command As String)
        SyncLock mLock
            Transact(command, LINE_TIMEOUT)
        End SyncLock
    End Sub

    Public Sub SendAbort()
        Try
            Dim cmd As New cCommand
            cmd.CreateAbortCommandFromForm("", "")
            SendCommand(cmd.GetCommand())
        Catch ex As Exception
            gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
        End Try
    End Sub

    ''' <summary>One raw byte (firmware image); no prefix, no CR, no reply.</summary>
    Public Sub SendByte(ByVal value As Byte)
        SyncLock mLock
            If mPort Is Nothing OrElse Not mPort.IsOpen Then Throw New IDEA_Exception("Communications port is not open", "Exception in cCommManager::SendByte(): ")
            mPort.Write(New Byte() {value}, 0, 1)
        End SyncLock
    End Sub

    ''' <summary>
    ''' The reply of the given type: the one already received for it, else the next one read from
    ''' the port up to the terminator. Throws IDEA_Exception on time-out.
    ''' </summary>
    Public Function ReadResponse(ByVal type As RESPONSE, ByVal terminator As String, ByVal timeoutMs As Integer) As String
        SyncLock mLock
            If mArrived(type) Then
                mArrived(type) = False
                Return gResponseArray(type)
            End If
            If mPort Is Nothing OrElse Not mPort.IsOpen Then Throw New IDEA_Exception("Communications port is not open", "Exception in cCommManager::ReadResponse(): ")
            gResponseArray(type) = ReadReply(terminator, timeoutMs)
            Return gResponseArray(type)
        End SyncLock
    End Function

#End Region

#Region "Queries"

    ''' <summary>
    ''' Entries "name,start page,end page". Any failure throws a plain IndexOutOfRangeException, which
    ''' the start-up code reports as a communications failure.
    ''' </summary>
    Public Function GetTOC() As String()
        Dim payload As String
        SyncLock mLock
            Try
                Dim cmd As New cCommand
                cmd.CreateGetTOC()
                payload = Query(cmd)
            Catch ex As Exception
                gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
                Throw New IndexOutOfRangeException()
            End Try
        End SyncLock
        Return payload.Split(New Char() {ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>The startup program's 10-character name, or "" for none. Fails like GetTOC.</summary>
    Public Function GetCurrentStartupProgram() As String
        Dim payload As String
        SyncLock mLock
            Try
                Dim cmd As New cCommand
                cmd.CreateGetStartupProg()
                payload = Query(cmd)
            Catch ex As Exception
                gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
                Throw New IndexOutOfRangeException()
            End Try
        End SyncLock
        If payload.Trim() = "" Then Return ""
        Return payload
    End Function

    Public Sub SetCurrentStartupProgram(ByVal programName As String)
        Dim cmd As New cCommand
        cmd.CreateSetStartupProg(programName)
        ExecuteCommand(cmd.GetCommand())
    End Sub

    ''' <summary>"YES" when the drive takes the password (or has none), else "NO".</summary>
    Public Function CheckPassword(ByVal password As String) As String
        SyncLock mLock
            Dim cmd As New cCommand
            cmd.CreateCheckPassword(password)
            Dim answer As String = Query(cmd).Trim()
            If answer = "YES" Then mLastGoodPassword = password.PadRight(10)
            Return answer
        End SyncLock
    End Function

    Public Sub SetPassword(ByVal password As String)
        SyncLock mLock
            Dim cmd As New cCommand
            cmd.CreateSetPassword(password)
            ExecuteCommand(cmd.GetCommand())
            mLastGoodPassword = password.PadRight(10)
        End SyncLock
    End Sub

    Public Sub RemovePassword(ByVal password As String)
        Dim cmd As New cCommand
        cmd.CreateRemovePassword(password)
        ExecuteCommand(cmd.GetCommand())
    End Sub

    ''' <summary>The drive's current rating in mA.</summary>
    Public Function ReadDriveCurrent() As Integer
        Dim cmd As New cCommand
        cmd.CreateReadDriveCurrent()
        SyncLock mLock
            Return Integer.Parse(Query(cmd).Trim())
        End SyncLock
    End Function

    Public Function ReadFirmwareVersion() As Double
        Dim cmd As New cCommand
        cmd.CreateReadVersion()
        SyncLock mLock
            Return Double.Parse(Query(cmd).Trim(), Globalization.CultureInfo.InvariantCulture)
        End SyncLock
    End Function

    Public Function ReadName() As Integer
        Dim cmd As New cCommand
        cmd.CreateReadName()
        SyncLock mLock
            Return Integer.Parse(Query(cmd).Trim())
        End SyncLock
    End Function

    ''' <summary>Kps,Kis,Kds,Kpp,Kip,Kdp,Kpff.</summary>
    Public Function ReadControlGain() As String
        Dim cmd As New cCommand
        cmd.CreateGetControlGain()
        SyncLock mLock
            Return Query(cmd)
        End SyncLock
    End Function

    ''' <summary>Hall config, hall direction, encoder direction, complement, hall state; "" on any failure.</summary>
    Public Function ReadFeedbackConfig() As String
        SyncLock mLock
            Try
                Dim cmd As New cCommand
                cmd.CreateGetFeedbackConfiguraiton()
                Return Query(cmd)
            Catch ex As Exception
                gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
                Return ""
            End Try
        End SyncLock
    End Function

    ''' <summary>Dead band, stall hunts, resolution, motor resolution, priority, destination.</summary>
    Public Function GetEncoderConfiguration() As String
        Dim cmd As New cCommand
        cmd.CreateGetEncoderConfiguration()
        SyncLock mLock
            Return Query(cmd)
        End SyncLock
    End Function

    ''' <summary>True while a stored program runs: the DRIVE_EXEC reply already received, else asked now.</summary>
    Public Function DriveExecuting() As Boolean
        Dim cmd As New cCommand
        cmd.CreateDriveExecuting()
        Return StatusFlag(RESPONSE.DRIVE_EXEC, cmd)
    End Function

    ''' <summary>True while the drive is in debug mode (DRIVE_DEBUGGING reply, as DriveExecuting).</summary>
    Public Function DriveDebugging() As Boolean
        Dim cmd As New cCommand
        cmd.CreateDriveDebugging()
        Return StatusFlag(RESPONSE.DRIVE_DEBUGGING, cmd)
    End Function

    Private Function StatusFlag(ByVal slot As RESPONSE, ByVal cmd As cCommand) As Boolean
        SyncLock mLock
            Dim payload As String
            If mArrived(slot) Then
                mArrived(slot) = False
                payload = gResponseArray(slot)
            Else
                payload = Query(cmd)
            End If
            Return payload.Trim() = "1"
        End SyncLock
    End Function

#End Region

#Region "Actions"

    ''' <summary>Output 1..4 to DRIVE_OUTPUT_VALUES.ACTIVE or INACTIVE; the others are left as they are.</summary>
    Public Sub ToggleOutput(ByVal output As Integer, ByVal value As Integer)
        Dim outputs(4) As Integer
        outputs(output) = value
        Dim cmd As New cCommand
        cmd.CreateSetOutputsCommandFromForm(outputs(1), outputs(2), outputs(3), outputs(4), "", "")
        ExecuteCommand(cmd.GetCommand())
    End Sub

    ''' <summary>Simulated input 1..4 to DRIVE_INPUT_VALUES.ACTIVE or INACTIVE (simulation is switched on).</summary>
    Public Sub ToggleInput(ByVal input As Integer, ByVal value As Integer)
        Dim inputs(4) As Integer
        inputs(input) = value
        Dim overrideCmd As New cCommand
        overrideCmd.CreateOverrideInputsCommand(1)
        Dim cmd As New cCommand
        cmd.CreateSetInputsCommand(inputs(1), inputs(2), inputs(3), inputs(4))
        SyncLock mLock
            ExecuteCommand(overrideCmd.GetCommand())
            ExecuteCommand(cmd.GetCommand())
        End SyncLock
    End Sub

    Public Sub RunProgram(ByVal programName As String)
        Dim cmd As New cCommand
        cmd.CreateRunProgram(programName)
        ExecuteCommand(cmd.GetCommand())
    End Sub

#End Region

#Region "Programs"

    ''' <summary>
    ''' Puts gProgram on the drive: first free run of ProgramCommand.NumPages pages (pages of a
    ''' program with the same name count as free, it is replaced), then the header, part number and
    ''' steps line by line, then an empty line that makes the drive keep it. False after a message
    ''' when it could not be done.
    ''' </summary>
    Public Function SendProgram() As Boolean
        SyncLock mLock
            Try
                Dim name As String = gProgram.ProgramCommand.ProgramName
                Dim numPages As Integer = gProgram.ProgramCommand.NumPages
                Dim used(gPages) As Boolean
                For Each entry As String In GetTOC()
                    Dim f() As String = entry.Split(","c)
                    If f(0).Trim() <> name.Trim() Then
                        For p As Integer = CInt(f(1)) To Math.Min(CInt(f(2)), gPages)
                            used(p) = True
                        Next
                    End If
                Next
                Dim start As Integer = 0
                For s As Integer = 1 To gPages - numPages + 1
                    If Not Enumerable.Range(s, numPages).Any(Function(p) used(p)) Then
                        start = s
                        Exit For
                    End If
                Next
                If start = 0 Then
                    MessageBox.Show("Not enough free pages on the drive", "Drive Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
                gProgram.ProgramCommand.CreateProgramCommand(name, start, numPages)
                gProgram.ResolveAddresses()

                Try
                    Transact(gProgram.ProgramCommand.GetCommand(), DOWNLOAD_TIMEOUT)
                    Transact(gProgram.PartNumberCommand.GetCommand(), DOWNLOAD_TIMEOUT)
                    For i As Integer = 0 To gProgram.GetListSize() - 1
                        Dim line As String = gProgram.GetCommandAtIndex(i).GetCommand()
                        If line <> "" Then Transact(line, DOWNLOAD_TIMEOUT)
                    Next
                    Transact("", DOWNLOAD_TIMEOUT)
                Catch ex As Exception
                    gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
                    Dim code As String = "unknown"
                    Try
                        ' a query line also makes the drive drop the unfinished download
                        Dim errorCmd As New cCommand
                        errorCmd.CreateReadError()
                        code = Query(errorCmd)
                    Catch
                    End Try
                    MessageBox.Show("The drive did not accept the program (error " & code & ").", "Drive Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End Try
                gProgramDownloaded = True
                Return True
            Catch ex As Exception
                gLog.WriteToEventLog(ex.Message, ex.StackTrace.ToString, EventLogEntryType.Warning)
                MessageBox.Show("An error occurred when attempting to send the program to the drive.", "Drive Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Loads the named program from the drive into gProgram. When the drive refuses the password
    ''' given, the last one it accepted is tried once.
    ''' </summary>
    Public Sub RetrieveProgram(ByVal programName As String, ByVal password As String)
        SyncLock mLock
            Dim payload As String
            Dim cmd As New cCommand
            cmd.CreateRecallProgram(password, programName)
            Try
                payload = Query(cmd)
            Catch ex As IDEA_Exception When mLastGoodPassword IsNot Nothing AndAlso mLastGoodPassword <> password.PadRight(10)
                cmd.CreateRecallProgram(mLastGoodPassword, programName)
                payload = Query(cmd)
            End Try

            Dim records() As String = payload.Split(New Char() {ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            Dim header() As String = records(0).Substring(gCmdInfo(COMMAND_TYPE.PROGRAM, 1).Length).Split(","c)
            gProgram.ProgramCommand.CreateProgramCommand(header(0).TrimEnd(), CInt(header(1)), CInt(header(2)))
            Dim partNumber As String = records(1).Substring(gCmdInfo(COMMAND_TYPE.PART_NUM, 1).Length)
            gProgram.PartNumberCommand.CreatePartNumber(partNumber.Substring(0, partNumber.LastIndexOf(","c)).TrimEnd(), gUnitsText)
            gProgram.ClearProgram()

            Dim stepRecords As New List(Of String)
            For r As Integer = 2 To records.Length - 1
                stepRecords.Add(records(r))
                Dim row As Integer = RowOfLine(records(r))
                If row = COMMAND_TYPE.LABEL OrElse row = COMMAND_TYPE.COMMENT Then Continue For
                Dim stepCmd As New cCommand
                Dim action() As String = stepRecords.ToArray()
                stepRecords.Clear()
                Select Case row
                    Case COMMAND_TYPE.EXTEND, COMMAND_TYPE.RETRACT, COMMAND_TYPE.INDEX : stepCmd.CreateIndexCommandFromProgramData(action)
                    Case COMMAND_TYPE.MOVETO : stepCmd.CreateMoveToCommandFromProgramData(action)
                    Case COMMAND_TYPE.CONTINUOUS_MOVE : stepCmd.CreateContinuousMoveCommandFromProgramData(action)
                    Case COMMAND_TYPE.JUMP_N_TIMES : stepCmd.CreateJumpNTimesCommandFromProgramData(action)
                    Case COMMAND_TYPE.PROGRAMMABLE_STOP : stepCmd.CreateProgrammableStopCommandFromProgramData(action)
                    Case COMMAND_TYPE.IMMEDIATE_STOP : stepCmd.CreateImmediateStopCommandFromProgramData(action)
                    Case COMMAND_TYPE.GOTO_CMD : stepCmd.CreateGoToCommandFromProgramData(action)
                    Case COMMAND_TYPE.GOTO_IF : stepCmd.CreateGoToIfCommandFromProgramData(action)
                    Case COMMAND_TYPE.RETURN_CMD : stepCmd.CreateReturnCommandFromProgramData(action)
                    Case COMMAND_TYPE.RETURN_TO : stepCmd.CreateReturnToCommandFromProgramData(action)
                    Case COMMAND_TYPE.GOTO_SUB : stepCmd.CreateGoToSubCommandFromProgramData(action)
                    Case COMMAND_TYPE.WAIT : stepCmd.CreateWaitCommandFromProgramData(action)
                    Case COMMAND_TYPE.FINISH : stepCmd.CreateFinishCommandFromProgramData(action)
                    Case COMMAND_TYPE.ABORT : stepCmd.CreateAbortCommandFromProgramData(action)
                    Case COMMAND_TYPE.RESET_CMD : stepCmd.CreateResetCommandFromProgramData(action)
                    Case COMMAND_TYPE.SET_POSITION : stepCmd.CreateSetPositionCommandFromProgramData(action)
                    Case COMMAND_TYPE.INT_ON_POS : stepCmd.CreateIntOnPositionCommandFromProgramData(action)
                    Case COMMAND_TYPE.SET_OUTPUTS : stepCmd.CreateSetOutputsCommandFromProgramData(action)
                    Case COMMAND_TYPE.INPUT_CONFIG : stepCmd.CreateInputConfigCommandFromProgramData(action)
                    Case COMMAND_TYPE.ENCODER_CONFIG : stepCmd.CreateEncoderConfigCommandFromProgramData(action)
                    Case COMMAND_TYPE.NOOP : stepCmd.CreateNoOpCommandFromProgramData(action)
                    Case Else
                        Throw New IDEA_Exception("Unknown record in the program: " & records(r), "Exception in cCommManager::RetrieveProgram(): ")
                End Select
                gProgram.InsertActionAfter(-1, stepCmd)
            Next
            ' The drive keeps addresses, not labels: name the labels they point at.
            gProgram.ResolveLabels()
            gProgramDownloaded = True
        End SyncLock
    End Sub

#End Region

End Class
