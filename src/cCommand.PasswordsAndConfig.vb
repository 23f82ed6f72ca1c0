' Records and serializes device text commands for a startup program, password operations, an I/O
' status read, four-input configuration, encoder configuration and index moves. Each Create method
' fills shared fields of the object, such as mCommandType, mDescription, mPassword or the
' per-input values. The matching Build function later reads those fields and produces a command
' string that ends in a carriage return. Input and encoder settings can also be rebuilt from
' stored program lines, so their Build and FromProgramData methods mirror each other. BuildLabel
' and BuildComment supply the optional lines that come before configuration commands.
Imports Microsoft.VisualBasic
Imports System
Imports System.Windows.Forms

Partial Public Class cCommand


#Region "Internal Variables"

#End Region

#Region "Commands"
    ''' <summary>
    ''' Only records the command kind, its description from column 0 of gCmdInfo and the program
    ''' name. No text is produced until BuildSetStartupProg runs, and the name is not checked or
    ''' trimmed here.
    ''' </summary>
    Public Sub CreateSetStartupProg(ByVal programName As String)
        Try
            mCommandType = COMMAND_TYPE.SET_STARTUP
            mDescription = gCmdInfo(COMMAND_TYPE.SET_STARTUP, 0)
            mProgramName = programName

        Catch ex As IDEA_Exception
            ' An IDEA_Exception is rethrown as it is, so errors already wrapped further down keep
            ' their context instead of gaining a second layer.
            Throw ex
        Catch ex As Exception
            ' Any other exception is wrapped with its message, the inner exception and the current
            ' method name taken by reflection, giving context such as "Exception in
            ' cCommand::CreateSetStartupProg(): ". Every method in this file uses this same pair
            ' of handlers.
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub
    ''' <summary>
    ''' Builds column 1 of gCmdInfo, then the program name padded with spaces to 10 characters, then
    ''' a carriage return. PadRight never shortens, so a 12-character name is sent whole, while
    ''' "RUN1" becomes "RUN1" plus six spaces.
    ''' </summary>
    Private Function BuildSetStartupProg() As String
        Dim s As String = ""
        Try
            s = gCmdInfo(COMMAND_TYPE.SET_STARTUP, 1)
            s = s & mProgramName.PadRight(10, Chr(32))
            s = s & Chr(13)
            Return s
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function

    ''' <summary>
    ''' Takes no argument and leaves mPassword untouched, since the reset command carries no data.
    ''' </summary>
    Public Sub CreateResetPassword()
        Try
            mCommandType = COMMAND_TYPE.RESET_PASS
            mDescription = gCmdInfo(COMMAND_TYPE.RESET_PASS, 0)
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub
    ''' <summary>
    ''' The reset command is just the gCmdInfo prefix and a carriage return.
    ''' </summary>
    Private Function BuildResetPassword() As String
        Dim s As String = ""
        Try
            s = gCmdInfo(COMMAND_TYPE.RESET_PASS, 1)
            s = s & Chr(13)
            Return s
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function

    ''' <summary>
    ''' mPassword is shared by the check, set and remove commands, so whichever of these Create
    ''' methods ran last decides what the next password Build sends.
    ''' </summary>
    Public Sub CreateCheckPassword(ByVal password As String)
        Try
            mCommandType = COMMAND_TYPE.CHECK_PASS
            mDescription = gCmdInfo(COMMAND_TYPE.CHECK_PASS, 0)
            mPassword = password

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same fixed-width layout as the other password commands: prefix, password padded
    ''' right to 10 characters with spaces, then a carriage return. A longer password is not cut.
    ''' </summary>
    Private Function BuildCheckPassword() As String
        Dim s As String = ""
        Try
            s = gCmdInfo(COMMAND_TYPE.CHECK_PASS, 1)
            s = s & mPassword.PadRight(10, Chr(32))
            s = s & Chr(13)
            Return s
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function

    ''' <summary>
    ''' Stores the new password for BuildSetPassword exactly as passed, without length or character
    ''' checks.
    ''' </summary>
    Public Sub CreateSetPassword(ByVal password As String)
        Try
            mCommandType = COMMAND_TYPE.SET_PASS
            mDescription = gCmdInfo(COMMAND_TYPE.SET_PASS, 0)
            mPassword = password

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub
    ''' <summary>
    ''' Only the gCmdInfo prefix tells this output apart from BuildCheckPassword and
    ''' BuildRemovePassword, since all three format mPassword the same way.
    ''' </summary>
    Private Function BuildSetPassword() As String
        Dim s As String = ""
        Try
            s = gCmdInfo(COMMAND_TYPE.SET_PASS, 1)
            s = s & mPassword.PadRight(10, Chr(32))
            s = s & Chr(13)
            Return s
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function

    ''' <summary>
    ''' The remove command still carries a password, kept in the shared mPassword field.
    ''' </summary>
    Public Sub CreateRemovePassword(ByVal password As String)
        Try
            mCommandType = COMMAND_TYPE.REMOVE_PASS
            mDescription = gCmdInfo(COMMAND_TYPE.REMOVE_PASS, 0)
            mPassword = password

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub
    ''' <summary>
    ''' A password of "abc" yields the remove prefix, then "abc" followed by seven spaces, then
    ''' Chr(13).
    ''' </summary>
    Private Function BuildRemovePassword() As String
        Dim s As String = ""
        Try
            s = gCmdInfo(COMMAND_TYPE.REMOVE_PASS, 1)
            s = s & mPassword.PadRight(10, Chr(32))
            s = s & Chr(13)
            Return s
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function

    ''' <summary>
    ''' A query command with no parameters, so only the type and description are recorded.
    ''' </summary>
    Public Sub CreateReadIOStatus()
        Try
            mCommandType = COMMAND_TYPE.READ_IO
            mDescription = gCmdInfo(COMMAND_TYPE.READ_IO, 0)
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub
    ''' <summary>
    ''' Prefix plus carriage return, like the reset command.
    ''' </summary>
    Private Function BuildReadIOStatus() As String
        Dim s As String = ""
        Try
            s = gCmdInfo(COMMAND_TYPE.READ_IO, 1)
            s = s & Chr(13)
            Return s
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function

    ''' <summary>
    ''' Copies the form values for the four inputs into the per-input fields and derives a short
    ''' summary. Input addresses are not assigned here, so mInput1Address to mInput4Address keep
    ''' whatever they held when BuildInputConfig later writes them.
    ''' </summary>
    Public Sub CreateInputConfigCommandFromForm(ByVal plabel As String, ByVal pcomment As String, ByVal pType1 As Integer, ByVal pType2 As Integer, ByVal pType3 As Integer, ByVal pType4 As Integer, ByVal pLabel1 As String, ByVal pLabel2 As String, ByVal pLabel3 As String, ByVal pLabel4 As String, ByVal pTrigger1 As Integer, ByVal pTrigger2 As Integer, ByVal pTrigger3 As Integer, ByVal pTrigger4 As Integer, ByVal pPriority1 As Integer, ByVal pPriority2 As Integer, ByVal pPriority3 As Integer, ByVal pPriority4 As Integer)
        Try
            mCommandType = COMMAND_TYPE.INPUT_CONFIG
            mDescription = gCmdInfo(COMMAND_TYPE.INPUT_CONFIG, 0)
            mLabel = plabel
            mComment = pcomment
            mInput1Type = pType1
            mInput2Type = pType2
            mInput3Type = pType3
            mInput4Type = pType4
            mInput1Label = pLabel1
            mInput2Label = pLabel2
            mInput3Label = pLabel3
            mInput4Label = pLabel4
            mInput1Trigger = pTrigger1
            mInput2Trigger = pTrigger2
            mInput3Trigger = pTrigger3
            mInput4Trigger = pTrigger4
            mInput1Priority = pPriority1
            mInput2Priority = pPriority2
            mInput3Priority = pPriority3
            mInput4Priority = pPriority4
            ' The summary lists the four inputs in order: "INT" for type 1 and "GP" for any other
            ' value, separated by ", " with no trailing separator. Types 1, 0, 0, 1 give "INT, GP,
            ' GP, INT".
            mAbbreviation = ""
            If pType1 = 1 Then
                mAbbreviation = mAbbreviation & "INT, "
            Else
                mAbbreviation = mAbbreviation & "GP, "
            End If
            If pType2 = 1 Then
                mAbbreviation = mAbbreviation & "INT, "
            Else
                mAbbreviation = mAbbreviation & "GP, "
            End If
            If pType3 = 1 Then
                mAbbreviation = mAbbreviation & "INT, "
            Else
                mAbbreviation = mAbbreviation & "GP, "
            End If
            If pType4 = 1 Then
                mAbbreviation = mAbbreviation & "INT"
            Else
                mAbbreviation = mAbbreviation & "GP"
            End If

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds an input configuration from the lines of a stored program, sorting each line by its
    ''' first character. A label line replaces mLabel, and comment lines are appended to mComment so
    ''' a comment split over several lines is joined again. The input config line is kept whole for
    ''' parsing, and any other leading character raises an IDEA_Exception. An empty line fails
    ''' inside Substring and is wrapped.
    ''' </summary>
    Public Sub CreateInputConfigCommandFromProgramData(ByVal pAction() As String)
        Dim s() As String
        Dim pstr As String = ""
        Dim i As Integer

        Try
            For Each stmp As String In pAction
                If stmp.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.LABEL, 1) Then
                    mLabel = stmp.Substring(1, stmp.Length - 1)
                ElseIf stmp.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.COMMENT, 1) Then
                    mComment = mComment & stmp.Substring(1, stmp.Length - 1)
                ElseIf stmp.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.INPUT_CONFIG, 1) Then
                    ' The whole line, prefix included, is kept. If several config lines appear,
                    ' the last one wins.
                    pstr = stmp.Substring(0, stmp.Length)
                Else
                    ' unknown command
                    pstr = stmp.Substring(0, stmp.Length)
                    Throw New IDEA_Exception("Invalid Index Command - " & pstr & "  ", "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "():")
                End If
            Next
            ' When no config line was present, pstr is still empty, Split returns a single
            ' element, and the count check below rejects it.
            s = pstr.Split(","c)
            ' BuildInputConfig writes twelve values, each followed by a comma, so a valid line
            ' splits into 13 parts: four trigger codes, four addresses, four priorities and
            ' whatever follows the final comma.
            If s.Length <> 13 Then
                Throw New IDEA_Exception("Invalid Input Config Command - " & pstr & "  ", "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "():")
            End If
            ' The first part still begins with the one-character command prefix, which is removed
            ' before the number is read.
            s(0) = s(0).Substring(1, s(0).Length - 1)
            i = ConvertStringToInt(s(0))
            ' A trigger code of 0 marks the input as unused, with type 0 and address, trigger and
            ' priority cleared. A nonzero code means type 1 with the trigger set to the code minus
            ' one, undoing the plus one written by BuildInputConfig. For example, a code of 3
            ' gives trigger 2.
            If i = 0 Then
                mInput1Type = 0
                mInput1Address = ""
                mInput1Trigger = 0
                mInput1Priority = 0
            Else
                mInput1Type = 1
                mInput1Address = CheckDestinationAddress(s(4))
                mInput1Trigger = i - 1
                mInput1Priority = ConvertStringToInt(s(8))
            End If
            ' Inputs 2 to 4 repeat the pattern of input 1, which reads its address from part 4 and
            ' its priority from part 8. Input n takes its trigger code from part n-1, its address
            ' from part n+3 and its priority from part n+7.
            i = ConvertStringToInt(s(1))
            If i = 0 Then
                mInput2Type = 0
                mInput2Address = ""
                mInput2Trigger = 0
                mInput2Priority = 0
            Else
                mInput2Type = 1
                mInput2Address = CheckDestinationAddress(s(5))
                mInput2Trigger = i - 1
                mInput2Priority = ConvertStringToInt(s(9))
            End If
            i = ConvertStringToInt(s(2))
            If i = 0 Then
                mInput3Type = 0
                mInput3Address = ""
                mInput3Trigger = 0
                mInput3Priority = 0
            Else
                mInput3Type = 1
                mInput3Address = CheckDestinationAddress(s(6))
                mInput3Trigger = i - 1
                mInput3Priority = ConvertStringToInt(s(10))
            End If
            i = ConvertStringToInt(s(3))
            If i = 0 Then
                mInput4Type = 0
                mInput4Address = ""
                mInput4Trigger = 0
                mInput4Priority = 0
            Else
                mInput4Type = 1
                mInput4Address = CheckDestinationAddress(s(7))
                mInput4Trigger = i - 1
                mInput4Priority = ConvertStringToInt(s(11))
            End If

            ' Type and description are set only after every field has parsed, so a line that fails
            ' validation leaves mCommandType unchanged. Labels, comments and earlier inputs may
            ' already have been overwritten by then.
            mCommandType = COMMAND_TYPE.INPUT_CONFIG
            mDescription = gCmdInfo(COMMAND_TYPE.INPUT_CONFIG, 0)
            ' Follows the same summary rule as the form path, here based on the parsed types,
            ' which this method only sets to 0 or 1.
            mAbbreviation = ""
            If mInput1Type = 1 Then
                mAbbreviation = mAbbreviation & "INT, "
            Else
                mAbbreviation = mAbbreviation & "GP, "
            End If
            If mInput2Type = 1 Then
                mAbbreviation = mAbbreviation & "INT, "
            Else
                mAbbreviation = mAbbreviation & "GP, "
            End If
            If mInput3Type = 1 Then
                mAbbreviation = mAbbreviation & "INT, "
            Else
                mAbbreviation = mAbbreviation & "GP, "
            End If
            If mInput4Type = 1 Then
                mAbbreviation = mAbbreviation & "INT"
            Else
                mAbbreviation = mAbbreviation & "GP"
            End If

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub

    ''' <summary>
    ''' Emits the optional label and comment lines, then the config prefix and twelve
    ''' comma-terminated values (trigger codes, addresses, priorities), then a carriage return. An
    ''' unused input is written as 0 and a used one as trigger plus one, so trigger 0 still yields a
    ''' nonzero code. Input 1 with trigger 0, address "X" and priority 5, plus three unused inputs
    ''' with empty addresses and priority 0, give "1,0,0,0,X,,,,5,0,0,0,".
    ''' </summary>
    Private Function BuildInputConfig() As String
        Dim s As String = ""
        Try
            s = BuildLabel()
            s = s & BuildComment() ' text until a CR or 10 characters, whichever comes first
            s = s & gCmdInfo(COMMAND_TYPE.INPUT_CONFIG, 1)
            If (mInput1Type = 0) Then
                s = s & "0,"
            Else
                s = s & (mInput1Trigger + 1).ToString & ","
            End If
            If (mInput2Type = 0) Then
                s = s & "0,"
            Else
                s = s & (mInput2Trigger + 1).ToString & ","
            End If
            If (mInput3Type = 0) Then
                s = s & "0,"
            Else
                s = s & (mInput3Trigger + 1).ToString & ","
            End If
            If (mInput4Type = 0) Then
                s = s & "0,"
            Else
                s = s & (mInput4Trigger + 1).ToString & ","
            End If
            ' Addresses are written as stored, without padding, so an empty address leaves two
            ' adjacent commas.
            s = s & mInput1Address & ","
            s = s & mInput2Address & ","
            s = s & mInput3Address & ","
            s = s & mInput4Address & ","
            s = s & mInput1Priority.ToString & ","
            s = s & mInput2Priority.ToString & ","
            s = s & mInput3Priority.ToString & ","
            s = s & mInput4Priority.ToString & ","
            s = s & Chr(13)
            Return s
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function

    ''' <summary>
    ''' Stores encoder settings from the form and converts the dead band into the unit that
    ''' BuildEncoderConfig writes. The destination goes into mDestinationLabel, while
    ''' BuildEncoderConfig writes mDestinationAddress, which this method does not set.
    ''' </summary>
    Public Sub CreateEncoderConfigCommandFromForm(ByVal pLabel As String, ByVal pComment As String, ByVal pDeadBand As String, ByVal pStallHunts As String, ByVal pDeadBandEnabled As Boolean, ByVal pStallEnabled As Boolean, ByVal pEncoderEnabled As Boolean, ByVal pResolution As String, ByVal pMotorRes As Integer, ByVal pEncoderPriority As Integer, ByVal pDestination As String)

        Try
            mLabel = pLabel
            mComment = pComment
            mCommandType = COMMAND_TYPE.ENCODER_CONFIG
            mDescription = gCmdInfo(COMMAND_TYPE.ENCODER_CONFIG, 0)
            mDeadBandEnabled = pDeadBandEnabled
            mStallEnabled = pStallEnabled
            mEncoderEnabled = pEncoderEnabled
            mResolution = pResolution
            mEncoderPriority = pEncoderPriority
            mDestinationLabel = pDestination
            mMotorRes = pMotorRes
            ' The dead band is kept only when both it and the encoder are enabled and text was
            ' entered; otherwise "0" is stored. It is scaled by 64 over gResolution and rounded to
            ' a whole number, so 2 with a gResolution of 128 gives 1, and Math.Round sends a
            ' midpoint such as 2.5 to the even value 2. Non-numeric text makes Double.Parse throw,
            ' and the outer handler wraps that.
            If pDeadBandEnabled And pEncoderEnabled And pDeadBand <> "" Then
                mDeadBand = Math.Round(64.0 * Double.Parse(pDeadBand) / gResolution, 0).ToString
            Else
                mDeadBand = "0"
            End If
            ' Stall hunts are kept only when both stall detection and the encoder are enabled.
            ' mInterruptEnabled is only ever set to True here, so a priority of 10 or more leaves
            ' it as it was.
            If pStallEnabled And pEncoderEnabled Then
                mStallHunts = pStallHunts
                If pEncoderPriority < 10 Then
                    mInterruptEnabled = True
                End If
            Else
                mStallHunts = "0"
            End If

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds encoder settings from stored program lines, using the same label, comment and
    ''' prefix sorting as the input config parser.
    ''' </summary>
    Public Sub CreateEncoderConfigCommandFromProgramData(ByVal pAction() As String)
        Dim s() As String
        Dim pstr As String = ""

        Try
            For Each stmp As String In pAction
                If stmp.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.LABEL, 1) Then
                    mLabel = stmp.Substring(1, stmp.Length - 1)
                ElseIf stmp.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.COMMENT, 1) Then
                    mComment = mComment & stmp.Substring(1, stmp.Length - 1)
                ElseIf stmp.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.ENCODER_CONFIG, 1) Then
                    pstr = stmp.Substring(0, stmp.Length)
                Else
                    ' unknown command
                    pstr = stmp.Substring(0, stmp.Length)
                    Throw New IDEA_Exception("Invalid Index Command - " & pstr & "  ", "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "():")
                End If
            Next
            s = pstr.Split(","c)
            ' BuildEncoderConfig writes six comma-terminated values, so a valid line splits into 7
            ' parts: dead band, stall hunts, destination, priority, resolution, motor resolution
            ' and the remainder after the last comma.
            If s.Length <> 7 Then
                Throw New IDEA_Exception("Invalid Encoder Config Command - " & pstr & "  ", "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "():")
            End If
            s(0) = s(0).Substring(1, s(0).Length - 1)
            ' Numbers pass through ConvertStringToInt and back to text, and the enabled flags are
            ' derived from them. A nonzero dead band or hunt count turns that feature on, and the
            ' encoder counts as enabled if either one is on.
            mDeadBand = CStr(ConvertStringToInt(s(0)))
            If CDbl(mDeadBand) <> 0 Then
                mDeadBandEnabled = True
            Else
                mDeadBandEnabled = False
            End If
            mStallHunts = CStr(ConvertStringToInt(s(1)))
            If CDbl(mStallHunts) <> 0 Then
                mStallEnabled = True
            Else
                mStallEnabled = False
            End If
            If mStallEnabled Or mDeadBandEnabled Then
                mEncoderEnabled = True
            Else
                mEncoderEnabled = False
            End If
            ' A destination of "0" is stored as empty, so BuildEncoderConfig then writes an empty
            ' field between commas.
            mDestinationAddress = CheckDestinationAddress(s(2))
            If mDestinationAddress = "0" Then
                mDestinationAddress = ""
            End If
            ' A priority below 10 enables the interrupt. A value of 10 or more matches what
            ' BuildEncoderConfig writes when interrupts are off, so it disables the interrupt and
            ' resets the priority to 0.
            mEncoderPriority = ConvertStringToInt(s(3))
            If mEncoderPriority < 10 Then
                mInterruptEnabled = True
            Else
                mInterruptEnabled = False
                mEncoderPriority = 0
            End If
            ' The resolution stays as raw text and is written back unchanged when the encoder is
            ' enabled.
            mResolution = s(4)
            mMotorRes = ConvertStringToInt(s(5))

            mCommandType = COMMAND_TYPE.ENCODER_CONFIG
            mDescription = gCmdInfo(COMMAND_TYPE.ENCODER_CONFIG, 0)
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub

    ''' <summary>
    ''' Writes dead band, hunt count, destination, priority, resolution and motor resolution after
    ''' the label and comment lines. Each encoder value is zeroed unless its feature and the encoder
    ''' are both enabled, and a disabled interrupt is written as priority 10, which the parser reads
    ''' back as disabled. With the encoder off, interrupts off and motor resolution 200, the values
    ''' read "0,0," then the destination, then ",10,0,200,".
    ''' </summary>
    Private Function BuildEncoderConfig() As String
        Dim db As Integer, px As String, hr As Integer
        Dim s As String = ""

        Try
            If mDeadBandEnabled = True And mEncoderEnabled = True Then
                ' CInt raises an exception on text that is not numeric, and the outer handler
                ' wraps it.
                db = CInt(mDeadBand)
            Else
                db = 0
            End If
            If mEncoderEnabled = True Then
                px = mResolution
            Else
                px = "0"
            End If
            If mStallEnabled = True And mEncoderEnabled = True Then
                hr = CInt(mStallHunts)
            Else
                hr = 0
            End If
            s = BuildLabel()
            s = s & BuildComment() ' text until a CR or 10 characters, whichever comes first
            s = s & gCmdInfo(COMMAND_TYPE.ENCODER_CONFIG, 1)
            s = s & db.ToString & ","
            s = s & CStr(hr) & ","
            s = s & mDestinationAddress & ","
            If mInterruptEnabled = True Then
                s = s & mEncoderPriority.ToString & ","
            Else
                s = s & "10,"
            End If
            s = s & px & ","
            s = s & mMotorRes.ToString & ","
            s = s & Chr(13)
            Return s
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function

    ''' <summary>
    ''' Returns an empty string when there is no label, so no label line is sent. Otherwise it gives
    ''' the label prefix, the label padded to 10 characters, a carriage return and gDriveName, so
    ''' the following line starts with gDriveName. "HOME" gives the prefix, "HOME" plus six spaces,
    ''' Chr(13), then gDriveName.
    ''' </summary>
    Private Function BuildLabel() As String
        Dim s As String = ""
        Try
            If mLabel <> "" Then
                s = gCmdInfo(COMMAND_TYPE.LABEL, 1)
                s = s & mLabel.PadRight(10, Chr(32))
                s = s & Chr(13) & gDriveName
            End If
            Return s
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function

    ''' <summary>
    ''' Splits mComment into at most three prefixed comment lines, each followed by a carriage
    ''' return and gDriveName, and returns an empty string for an empty comment. Text longer than 10
    ''' is cut into 10-character chunks, and the final remainder is padded. A 25-character comment
    ''' gives lines of 10, 10, and 5 plus five spaces; a 20-character one gives two lines. A
    ''' 35-character comment loses its last 5 characters, because the loop ends after three chunks.
    ''' </summary>
    Private Function BuildComment() As String
        Dim x As Integer, s As String = "", stmp As String = "", sLeftOver As String = ""
        Try
            ' comment commands can include up to 30 characters such as a name
            If mComment.Length <> 0 Then
                sLeftOver = mComment
                For x = 0 To 2
                    If sLeftOver.Length > 10 Then
                        stmp = sLeftOver.Substring(0, 10)
                        sLeftOver = sLeftOver.Remove(0, 10)
                        s = s & gCmdInfo(COMMAND_TYPE.COMMENT, 1) & stmp & Chr(13) & gDriveName
                    Else
                        s = s & gCmdInfo(COMMAND_TYPE.COMMENT, 1) & sLeftOver.PadRight(10, Chr(32))
                        s = s & Chr(13) & gDriveName
                        ' return value is the command in s
                        Exit For
                    End If
                Next
            End If
            Return s
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function

    ''' <summary>
    ''' Converts form values for an index move into step-based text fields. The command type comes
    ''' from the caller, so one method serves several command kinds. The step-size value d is
    ''' computed before the Try block, so an exception from InvertStepSizeValue propagates without
    ''' the IDEA_Exception wrapping.
    ''' </summary>
    Public Sub CreateIndexCommandFromForm(ByVal pDistance As String, ByVal pSpeed As String, ByVal pStepModeIndex As Integer, ByVal pStartSpeed As String, ByVal pEndSpeed As String, ByVal pAccelRate As String, ByVal pDecelRate As String, ByVal pAccelBoostIndex As Integer, ByVal pDecelBoostIndex As Integer, ByVal pRunCurrent As String, ByVal pHoldCurrent As String, ByVal pDelay As String, ByVal pLabel As String, ByVal pComment As String, ByVal pCommand As COMMAND_TYPE, ByVal pAccel As String, ByVal pDecel As String)
        Dim d As Integer
        d = InvertStepSizeValue(pStepModeIndex)
        Try
            mCommandType = pCommand
            mDescription = gCmdInfo(pCommand, 0)
            ' An empty distance stays empty. Outside BLDCmode the distance in 64th steps is
            ' floored to a multiple of 64 divided by d: with d of 8 the multiple is 8, so 100
            ' becomes 96 and -100 becomes -104. In BLDCmode the converted value is kept as it is.
            If pDistance = "" Then
                mDistance = ""
            ElseIf BLDCmode = False Then
                ' distance must be multiple of step size
                mDistance = (Math.Floor(ConvertDistanceTo64thSteps(pDistance) / (64.0 / d)) * (64.0 / d)).ToString
            Else
                mDistance = ConvertDistanceTo64thSteps(pDistance).ToString
            End If
            ' Only the run speed may be empty. Start and end speeds and both rates are converted
            ' unconditionally, using the same step mode index.
            If pSpeed = "" Then
                mSpeed = ""
            Else
                mSpeed = ConvertSpeedToStepRatePerSecond(pSpeed, pStepModeIndex).ToString
            End If
            mRunCurrent = pRunCurrent
            mHoldCurrent = pHoldCurrent
            mDelayTime = pDelay
            mStepModeIndex = pStepModeIndex
            mAccelRate = ConvertRateToStepRatePerSecond(pAccelRate, pStepModeIndex).ToString
            mDecelRate = ConvertRateToStepRatePerSecond(pDecelRate, pStepModeIndex).ToString
            mStartSpeed = ConvertSpeedToStepRatePerSecond(pStartSpeed, pStepModeIndex).ToString
            mEndSpeed = ConvertSpeedToStepRatePerSecond(pEndSpeed, pStepModeIndex).ToString
            mAccelBoostIndex = pAccelBoostIndex
            mDecelBoostIndex = pDecelBoostIndex
            mLabel = pLabel
            mComment = pComment
            ' mAccelI and mDecelI keep the raw accel and decel text alongside the converted rates
            ' above.
            mAccelI = pAccel
            mDecelI = pDecel
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub

#End Region



End Class
