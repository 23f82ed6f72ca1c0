' Turns a cCommand's stored fields into the forms the rest of the program needs: display text for
' a command list, the command string to send, the command's size and internal address offsets, a
' validity check, unit conversion, and a few creator and builder pairs. Every branch keys off
' mCommandType. The table gCmdInfo supplies per-type data: column 0 is read as description text,
' column 1 as the command text prefix and column 2 as a size value. A Create method sets
' mCommandType and mDescription, plus any arguments, and GetCommand later dispatches on that type
' to the matching private Build function, so the Create call has to come first. GetCommandSize and
' GetRelativeAddresses share the same overhead rule for labels and comments, counting ten comment
' characters per line.
Imports System.Math

Partial Public Class cCommand

#Region "Get Descriptions of commands"

    ''' <summary>
    ''' Builds the three display columns for one command: the label, the description followed by a
    ''' type-specific argument text, and the comment. Numeric arguments are converted from stored
    ''' counts into user units through gResolution and gUnitsText, so the shown value changes
    ''' whenever those globals change, even though the command itself does not.
    ''' </summary>
    Public Function GetActionItems() As String()
        ' An upper bound of 2 gives three slots, indexes 0 through 2.
        Dim actionItems(2) As String

        Try
            actionItems(0) = mLabel
            Dim args As String
            Select Case mCommandType
                Case COMMAND_TYPE.ABORT
                    args = ""
                Case COMMAND_TYPE.CONTINUOUS_MOVE
                    If Not BLDCmode Then
                        ' In stepper mode the speed is scaled by the step-mode factor as well as
                        ' the resolution. For example, speed "200" with gResolution 0.01 and a
                        ' factor of 2 shows as "4 units/sec".
                        args = CDbl(mSpeed) * gResolution * cUtilities.ConvertStepModeIndexToDouble(mStepModeIndex) & " " & gUnitsText & "/sec"
                    Else
                        ' In BLDC mode with RPM units the per-second value is multiplied by 60 and
                        ' labelled per minute. For example, speed 50 at resolution 0.1 shows "300
                        ' .../min".
                        If gUnitsFlag = IDEA_GUI.UNITS.RPM Then
                            args = (CDbl(mSpeed) * gResolution) * 60 & " " & gUnitsText & "/min"
                        Else
                            args = (CDbl(mSpeed) * gResolution) & " " & gUnitsText & "/sec"
                        End If
                    End If
                Case COMMAND_TYPE.EXTEND
                    If Not BLDCmode Then
                        ' Outside BLDC mode distances are divided by 64 before display. For
                        ' example, mDistance "640" with gResolution 0.01 gives 640 * 0.01 / 64 =
                        ' 0.1.
                        args = CDbl(mDistance) * gResolution / 64 & " " & gUnitsText
                    Else
                        args = CDbl(mDistance) * gResolution & " " & gUnitsText
                    End If
                Case COMMAND_TYPE.FINISH
                    args = ""
                Case COMMAND_TYPE.GOTO_CMD
                    args = mDestinationLabel
                Case COMMAND_TYPE.GOTO_IF
                    args = mDestinationLabel
                Case COMMAND_TYPE.GOTO_SUB
                    args = mDestinationLabel
                Case COMMAND_TYPE.IMMEDIATE_STOP
                    args = ""
                Case COMMAND_TYPE.INT_ON_POS
                    ' A priority index of 5 makes the column show the word "Off" instead of a
                    ' position.
                    If mIntOnPosPriorityIndex <> 5 Then 'off
                        If Not BLDCmode Then
                            args = CDbl(mPosition) * gResolution / 64 & " " & gUnitsText
                        Else
                            args = CDbl(mPosition) * gResolution & " " & gUnitsText
                        End If
                    Else
                        args = "Off"
                    End If
                Case COMMAND_TYPE.INPUT_CONFIG
                    ' Input configuration, like SET_OUTPUTS below, shows the stored abbreviation
                    ' rather than any computed value.
                    args = mAbbreviation
                Case COMMAND_TYPE.ENCODER_CONFIG
                    If mEncoderEnabled Then
                        args = "Enabled"
                    Else
                        args = "Disabled"
                    End If
                Case COMMAND_TYPE.JUMP_N_TIMES

                    args = mDestinationLabel

                Case COMMAND_TYPE.MOVETO
                    If Not BLDCmode Then
                        args = CDbl(mPosition) * gResolution / 64 & " " & gUnitsText
                    Else
                        args = CDbl(mPosition) * gResolution & " " & gUnitsText
                    End If
                Case COMMAND_TYPE.PROGRAMMABLE_STOP
                    args = ""
                Case COMMAND_TYPE.RESET_CMD
                    args = ""
                Case COMMAND_TYPE.RETRACT
                    If Not BLDCmode Then
                        args = CDbl(mDistance) * gResolution / 64 & " " & gUnitsText
                    Else
                        args = CDbl(mDistance) * gResolution & " " & gUnitsText
                    End If
                Case COMMAND_TYPE.RETURN_CMD
                    args = ""
                Case COMMAND_TYPE.RETURN_TO
                    args = mDestinationLabel
                Case COMMAND_TYPE.SET_OUTPUTS
                    args = mAbbreviation
                Case COMMAND_TYPE.SET_POSITION
                    If Not BLDCmode Then
                        args = CDbl(mPosition) * gResolution / 64 & " " & gUnitsText
                    Else
                        args = CDbl(mPosition) * gResolution & " " & gUnitsText
                    End If
                Case COMMAND_TYPE.WAIT
                    ' The delay is shown as stored, with no resolution scaling.
                    args = mDelayTime & " sec"
                ' Any type not listed, such as LABEL or COMMENT, gets an empty argument text.
                Case Else
                    args = ""
            End Select

            ' The space is always inserted, so a command with no arguments ends its description
            ' with a trailing blank.
            actionItems(1) = mDescription & " " & args
            actionItems(2) = mComment
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try

        Return actionItems
    End Function

#End Region

#Region "Get Command String"

    ''' <summary>
    ''' Returns the command text for the current mCommandType by dispatching to the matching Build
    ''' function. Each builder shown here starts from gCmdInfo column 1 and ends with a carriage
    ''' return.
    ''' </summary>
    Public Function GetCommand() As String
        Dim cmd As String = ""

        Try
            Select Case mCommandType
                Case COMMAND_TYPE.GET_TOC
                    cmd = BuildTOC()
                Case COMMAND_TYPE.GET_STARTUP
                    cmd = BuildGetStartupProg()
                Case COMMAND_TYPE.SET_STARTUP
                    cmd = BuildSetStartupProg()
                Case COMMAND_TYPE.RESET_PASS
                    cmd = BuildResetPassword()
                Case COMMAND_TYPE.CHECK_PASS
                    cmd = BuildCheckPassword()
                Case COMMAND_TYPE.SET_PASS
                    cmd = BuildSetPassword()
                Case COMMAND_TYPE.REMOVE_PASS
                    cmd = BuildRemovePassword()
                Case COMMAND_TYPE.READ_IO
                    cmd = BuildReadIOStatus()
                Case COMMAND_TYPE.INPUT_CONFIG
                    cmd = BuildInputConfig()
                ' Labels and comments build no text, so GetCommand returns an empty string for
                ' them.
                Case COMMAND_TYPE.LABEL, COMMAND_TYPE.COMMENT 'Do nothing
                ' EXTEND and RETRACT share one builder, so any difference between them has to come
                ' from the fields BuildIndex reads.
                Case COMMAND_TYPE.EXTEND, COMMAND_TYPE.RETRACT
                    cmd = BuildIndex()
                Case COMMAND_TYPE.MOVETO
                    cmd = BuildMoveTo()
                Case COMMAND_TYPE.CONTINUOUS_MOVE
                    cmd = BuildContinuousMove()
                Case COMMAND_TYPE.JUMP_N_TIMES
                    cmd = BuildJumpNTimes()
                Case COMMAND_TYPE.PROGRAMMABLE_STOP
                    cmd = BuildProgrammableStop()
                Case COMMAND_TYPE.IMMEDIATE_STOP
                    cmd = BuildImmediateStop()
                Case COMMAND_TYPE.GOTO_CMD
                    cmd = BuildGoTo()
                Case COMMAND_TYPE.GOTO_IF
                    cmd = BuildGoToIf()
                Case COMMAND_TYPE.RETURN_CMD
                    cmd = BuildReturn()
                Case COMMAND_TYPE.RETURN_TO
                    cmd = BuildReturnTo()
                Case COMMAND_TYPE.GOTO_SUB
                    cmd = BuildGoToSub()
                Case COMMAND_TYPE.WAIT
                    cmd = BuildWait()
                Case COMMAND_TYPE.FINISH
                    cmd = BuildFinish()
                Case COMMAND_TYPE.ABORT
                    cmd = BuildAbort()
                Case COMMAND_TYPE.RESET_CMD
                    cmd = BuildReset()
                Case COMMAND_TYPE.SET_POSITION
                    cmd = BuildSetPosition()
                Case COMMAND_TYPE.INT_ON_POS
                    cmd = BuildIntOnPosition()
                Case COMMAND_TYPE.SET_OUTPUTS
                    cmd = BuildSetOutputs()
                Case COMMAND_TYPE.RUN_TO_LABEL
                    cmd = BuildRunToLabel()
                Case COMMAND_TYPE.PROGRAM
                    cmd = BuildProgramCommand()
                Case COMMAND_TYPE.RECALL_PROG
                    cmd = BuildRecallProgram()
                Case COMMAND_TYPE.DELETE_PROG
                    cmd = BuildDeleteProgram()
                Case COMMAND_TYPE.RUN_PROG
                    cmd = BuildRunProgram()
                Case COMMAND_TYPE.SINGLE_STEP
                    cmd = BuildSingleStep()
                Case COMMAND_TYPE.START_DEBUG
                    cmd = BuildStartDebug()
                Case COMMAND_TYPE.READ_ERROR
                    cmd = BuildReadError()
                Case COMMAND_TYPE.GET_POS
                    cmd = BuildGetPosition()
                Case COMMAND_TYPE.PART_NUM
                    cmd = BuildPartNumber()
                Case COMMAND_TYPE.DRIVE_EXEC
                    cmd = BuildDriveExecuting()
                Case COMMAND_TYPE.ENCODER_CONFIG
                    cmd = BuildEncoderConfig()
                Case COMMAND_TYPE.READ_VERSION
                    cmd = BuildReadVersion()
                Case COMMAND_TYPE.DRIVE_DEBUGGING
                    cmd = BuildDriveDebugging()
                Case COMMAND_TYPE.GET_ENCODER_CONFIG
                    cmd = BuildGetEncoderConfiguration()
                Case COMMAND_TYPE.NOOP
                    cmd = BuildNoOp()
                Case COMMAND_TYPE.SET_INPUTS
                    cmd = BuildSetInputs()
                Case COMMAND_TYPE.GET_OVERRIDE
                    cmd = BuildGetOverride()
                Case COMMAND_TYPE.INPUT_OVERRIDE
                    cmd = BuildOverrideInputs()
                Case COMMAND_TYPE.UPDATE_FIRMWARE
                    cmd = BuildUpdateFirmware()
                Case COMMAND_TYPE.READ_DRIVE_CURRENT
                    cmd = BuildReadDriveCurrent()
                Case COMMAND_TYPE.READ_NAME
                    cmd = BuildReadName()
                Case COMMAND_TYPE.SET_NAME
                    cmd = BuildSetName()
                Case COMMAND_TYPE.SET_PROFILE
                    cmd = BuildProfileSelect()
                Case COMMAND_TYPE.GET_FEEDBACKCONFIG
                    cmd = BuildGetFeedbackConfig()
                Case COMMAND_TYPE.SET_FEEDBACKCONFIG
                    cmd = BuildSetFeedbackConfig()
                Case COMMAND_TYPE.GET_MOTOR_PARAMETERS
                    cmd = BuildGetMotorParameters()
                Case COMMAND_TYPE.SET_MOTOR_PARAMETERS
                    cmd = BuildSetMotorParameters()
                Case COMMAND_TYPE.GET_CONTROL_GAIN
                    cmd = BuildGetControlGain()
                Case COMMAND_TYPE.SET_CONTROL_GAIN
                    cmd = BuildSetControlGain()
                Case COMMAND_TYPE.GET_PROFILE
                    cmd = BuildGetProfile()
                Case COMMAND_TYPE.ENABLE_DATA_LOGGING
                    cmd = BuildEnableDataLogging()
                Case COMMAND_TYPE.GET_DATA_LOG
                    cmd = BuildGetDataLog()

                Case Else
                    ' An unknown type raises an IDEA_Exception. The first Catch below rethrows it
                    ' as is instead of wrapping it a second time.
                    Throw New IDEA_Exception(CStr(mCommandType) & " is not a valid command type.", "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "():")
            End Select

            Return cmd
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function

#End Region

#Region "Get Command Size"

    ''' <summary>
    ''' Sums the size units one command occupies: label overhead if a label exists, one comment-line
    ''' overhead for each started group of ten comment characters, and the command's own size from
    ''' gCmdInfo column 2.
    ''' </summary>
    Public Function GetCommandSize() As Integer
        Dim cmdSize As Integer = 0
        Try
            'Get overhead for string
            If mLabel.Length <> 0 Then cmdSize = cmdSize + gCmdInfo(COMMAND_TYPE.LABEL, 2)

            'If there is a comment, add the overhead and calculate the total number of lines the comment will take
            If mComment.Length <> 0 Then
                Dim lineCnt As Integer
                ' VB's / operator divides as floating point, so the ceiling counts a partial line
                ' as a whole one. For example, a 23-character comment gives Ceiling(2.3) = 3
                ' lines, while exactly 20 characters gives 2.
                lineCnt = Math.Ceiling(mComment.Length / 10)
                cmdSize = cmdSize + (lineCnt * gCmdInfo(COMMAND_TYPE.COMMENT, 2))
            End If

            'Now add the size of the command
            cmdSize = cmdSize + gCmdInfo(mCommandType, 2)

            Return cmdSize
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function

#End Region

#Region "Get Relative Address"

    ''' <summary>
    ''' Lists the running offsets of the pieces that precede the command proper, using the same
    ''' label and comment rules as GetCommandSize. The last entry is therefore the offset at which
    ''' the command itself starts, which equals GetCommandSize minus the command's own gCmdInfo
    ''' size.
    ''' </summary>
    Public Function GetRelativeAddresses() As ArrayList
        'Get overhead for string
        Dim relativeAddresses As New ArrayList
        Dim address As Integer = 0
        Try
            ' The first entry is always 0, so a command with no label and no comment yields a list
            ' holding only 0.
            relativeAddresses.Add(0)
            If mLabel.Length <> 0 Then
                address = address + gCmdInfo(COMMAND_TYPE.LABEL, 2)
                relativeAddresses.Add(address)
            End If

            'If there is a comment, add the overhead and calculate the total number of lines the comment will take
            If mComment.Length <> 0 Then
                ' For example, with label size L, comment-line size C and a 15-character comment,
                ' the result is 0, L, L+C and L+2C.
                Dim numLines As Integer = Math.Ceiling(mComment.Length / 10)
                Dim i As Integer
                For i = 0 To numLines - 1
                    address = address + gCmdInfo(COMMAND_TYPE.COMMENT, 2)
                    relativeAddresses.Add(address)
                Next
            End If

            'there is no need to add the command address, since this is invalid

            Return relativeAddresses

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function

#End Region

#Region "Validate Commands"

    ''' <summary>
    ''' Returns True for most types without checking anything. EXTEND, RETRACT, MOVETO,
    ''' CONTINUOUS_MOVE and both stop types instead pass their own motion fields to cValidator,
    ''' which decides the result.
    ''' </summary>
    Public Function ValidateCommand() As Boolean
        Dim cval As New cValidator

        Try
            Select Case mCommandType
                Case COMMAND_TYPE.GET_TOC
                    Return True
                Case COMMAND_TYPE.GET_STARTUP
                    Return True
                Case COMMAND_TYPE.SET_STARTUP
                    Return True
                Case COMMAND_TYPE.RESET_PASS
                    Return True
                Case COMMAND_TYPE.CHECK_PASS
                    Return True
                Case COMMAND_TYPE.SET_PASS
                    Return True
                Case COMMAND_TYPE.REMOVE_PASS
                    Return True
                Case COMMAND_TYPE.READ_IO
                    Return True
                Case COMMAND_TYPE.INPUT_CONFIG
                    Return True
                Case COMMAND_TYPE.LABEL, COMMAND_TYPE.COMMENT
                    Return True 'Do nothing
                Case COMMAND_TYPE.EXTEND, COMMAND_TYPE.RETRACT
                    ' Index moves are validated on distance, while MOVETO below passes mPosition
                    ' in the same slot. Both also pass the speed, current, delay and ramp fields.
                    Return cval.validateIndex(mLabel, mComment, mDistance, mSpeed, mStepModeIndex, mRunCurrent, _
                                                    mHoldCurrent, mDelayTime, mAccelRate, mDecelRate, mStartSpeed, mEndSpeed)
                Case COMMAND_TYPE.MOVETO
                    Return cval.validateMoveTo(mLabel, mComment, mPosition, mSpeed, mStepModeIndex, mRunCurrent, _
                                                 mHoldCurrent, mDelayTime, mAccelRate, mDecelRate, mStartSpeed, mEndSpeed)
                Case COMMAND_TYPE.CONTINUOUS_MOVE
                    Return cval.validateContinuousMove(mLabel, mComment, mSpeed, mStepModeIndex, mRunCurrent, _
                                                            mHoldCurrent, mDelayTime, mAccelRate, mDecelRate, mStartSpeed, mEndSpeed)
                Case COMMAND_TYPE.JUMP_N_TIMES
                    Return True
                Case COMMAND_TYPE.PROGRAMMABLE_STOP
                    Return cval.validateProgrammableStop(mLabel, mComment, mStepModeIndex, mDecelCurrent, mHoldCurrent, mDelayTime, mDecelRate, mEndSpeed)
                Case COMMAND_TYPE.IMMEDIATE_STOP
                    Return cval.validateImmidiateStop(mLabel, mComment, mDecelCurrent, mHoldCurrent, mDelayTime)
                Case COMMAND_TYPE.GOTO_CMD
                    Return True
                Case COMMAND_TYPE.GOTO_IF
                    Return True
                Case COMMAND_TYPE.RETURN_CMD
                    Return True
                Case COMMAND_TYPE.RETURN_TO
                    Return True
                Case COMMAND_TYPE.GOTO_SUB
                    Return True
                Case COMMAND_TYPE.WAIT
                    Return True
                Case COMMAND_TYPE.FINISH
                    Return True
                Case COMMAND_TYPE.ABORT
                    Return True
                Case COMMAND_TYPE.RESET_CMD
                    Return True
                Case COMMAND_TYPE.SET_POSITION
                    Return True
                Case COMMAND_TYPE.INT_ON_POS
                    Return True
                Case COMMAND_TYPE.SET_OUTPUTS
                    Return True
                Case COMMAND_TYPE.RUN_TO_LABEL
                    Return True
                Case COMMAND_TYPE.PROGRAM
                    Return True
                Case COMMAND_TYPE.RECALL_PROG
                    Return True
                Case COMMAND_TYPE.DELETE_PROG
                    Return True
                Case COMMAND_TYPE.RUN_PROG
                    Return True
                Case COMMAND_TYPE.SINGLE_STEP
                    Return True
                Case COMMAND_TYPE.START_DEBUG
                    Return True
                Case COMMAND_TYPE.READ_ERROR
                    Return True
                Case COMMAND_TYPE.GET_POS
                    Return True
                Case COMMAND_TYPE.PART_NUM
                    Return True
                Case COMMAND_TYPE.DRIVE_EXEC
                    Return True
                Case COMMAND_TYPE.ENCODER_CONFIG
                    Return True
                Case COMMAND_TYPE.READ_VERSION
                    Return True
                Case COMMAND_TYPE.DRIVE_DEBUGGING
                    Return True
                Case COMMAND_TYPE.GET_ENCODER_CONFIG
                    Return True
                Case COMMAND_TYPE.NOOP
                    Return True
                Case COMMAND_TYPE.SET_INPUTS
                    Return True
                Case COMMAND_TYPE.GET_OVERRIDE
                    Return True
                Case COMMAND_TYPE.INPUT_OVERRIDE
                    Return True
                Case COMMAND_TYPE.UPDATE_FIRMWARE
                    Return True
                Case COMMAND_TYPE.READ_DRIVE_CURRENT
                    Return True
                Case COMMAND_TYPE.READ_NAME
                    Return True
                Case COMMAND_TYPE.SET_NAME
                    Return True
                Case COMMAND_TYPE.GET_MOTOR_PARAMETERS
                    Return True
                Case COMMAND_TYPE.SET_MOTOR_PARAMETERS
                    Return True

                Case Else
                    Throw New IDEA_Exception(CStr(mCommandType) & " is not a valid command type.", "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "():")
            End Select

        Catch ex As Exception
            ' Every exception in this method lands here, including the Case Else throw. The user
            ' sees a message box and the function ends without a Return, so it yields False.
            MessageBox.Show("An error occurred when attempting to validate the command.", "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

#End Region

#Region "Convert Units"
    ''' <summary>
    ''' Rescales the stored numeric strings of motion commands by the given factor, rounding down,
    ''' and writes the results back as strings. There is no Try block here, so exceptions reach the
    ''' caller unwrapped.
    ''' </summary>
    Public Sub Convert(ByVal conversion As Double)
        ' div sets the position grid used outside BLDC mode: converted distances and positions are
        ' snapped down to multiples of 64 / div.
        Dim div As Integer = cUtilities.InvertStepSizeValue(mStepModeIndex)
        Dim temp As Double

        Select Case mCommandType
            Case COMMAND_TYPE.CONTINUOUS_MOVE
                ' A field that does not parse as a Double is left untouched rather than cleared or
                ' zeroed.
                If Double.TryParse(mSpeed, temp) Then
                    mSpeed = (Math.Floor(temp * conversion)).ToString
                End If
                If Double.TryParse(mStartSpeed, temp) Then
                    mStartSpeed = (Math.Floor(temp * conversion)).ToString
                End If
                If Double.TryParse(mEndSpeed, temp) Then
                    mEndSpeed = (Math.Floor(temp * conversion)).ToString
                End If
                ' The ramp rates are read and written through the DecelRate and AccelRate
                ' properties, unlike the other fields, which are accessed directly.
                If Double.TryParse(DecelRate, temp) Then
                    DecelRate = (Math.Floor(temp * conversion)).ToString
                End If
                If Double.TryParse(AccelRate, temp) Then
                    AccelRate = (Math.Floor(temp * conversion)).ToString
                End If
            Case COMMAND_TYPE.ENCODER_CONFIG
                ' Encoder configuration ignores the conversion factor and simply copies the
                ' current global motor resolution.
                mMotorRes = gMotorRes
            Case COMMAND_TYPE.EXTEND, COMMAND_TYPE.RETRACT
                If Double.TryParse(mDistance, temp) Then
                    If Not BLDCmode Then
                        ' For example, with div 4 the grid is 16: 100.7 / 16 floors to 6, which
                        ' gives 96. In BLDC mode the same value would become 100.
                        mDistance = (Math.Floor(temp * conversion / (64 / div)) * (64 / div)).ToString
                    Else
                        mDistance = (Math.Floor(temp * conversion)).ToString
                    End If
                End If
                If Double.TryParse(mSpeed, temp) Then
                    mSpeed = (Math.Floor(temp * conversion)).ToString
                End If
                If Double.TryParse(mStartSpeed, temp) Then
                    mStartSpeed = (Math.Floor(temp * conversion)).ToString
                End If
                If Double.TryParse(mEndSpeed, temp) Then
                    mEndSpeed = (Math.Floor(temp * conversion)).ToString
                End If
                If Double.TryParse(DecelRate, temp) Then
                    DecelRate = (Math.Floor(temp * conversion)).ToString
                End If
                If Double.TryParse(AccelRate, temp) Then
                    AccelRate = (Math.Floor(temp * conversion)).ToString
                End If
            Case COMMAND_TYPE.INT_ON_POS
                If Double.TryParse(mPosition, temp) Then
                    ' Interrupt positions are floored but, unlike MOVETO and SET_POSITION, never
                    ' snapped to the 64 / div grid, even outside BLDC mode.
                    mPosition = (Math.Floor(temp * conversion)).ToString
                End If
            Case COMMAND_TYPE.MOVETO
                If Double.TryParse(mPosition, temp) Then
                    If Not BLDCmode Then
                        mPosition = (Math.Floor(temp * conversion / (64 / div)) * (64 / div)).ToString
                    Else
                        mPosition = (Math.Floor(temp * conversion)).ToString
                    End If
                End If
                If Double.TryParse(mSpeed, temp) Then
                    mSpeed = (Math.Floor(temp * conversion)).ToString
                End If
                If Double.TryParse(mStartSpeed, temp) Then
                    mStartSpeed = (Math.Floor(temp * conversion)).ToString
                End If
                If Double.TryParse(mEndSpeed, temp) Then
                    mEndSpeed = (Math.Floor(temp * conversion)).ToString
                End If
                If Double.TryParse(DecelRate, temp) Then
                    DecelRate = (Math.Floor(temp * conversion)).ToString
                End If
                If Double.TryParse(AccelRate, temp) Then
                    AccelRate = (Math.Floor(temp * conversion)).ToString
                End If
            Case COMMAND_TYPE.PROGRAMMABLE_STOP
                ' A programmable stop carries only an end speed and a decel rate among the scaled
                ' fields, so those two are all that change.
                If Double.TryParse(mEndSpeed, temp) Then
                    mEndSpeed = (Math.Floor(temp * conversion)).ToString
                End If
                If Double.TryParse(DecelRate, temp) Then
                    DecelRate = (Math.Floor(temp * conversion)).ToString
                End If
            Case COMMAND_TYPE.SET_POSITION
                If Double.TryParse(mPosition, temp) Then
                    If Not BLDCmode Then
                        mPosition = (Math.Floor(temp * conversion / (64 / div)) * (64 / div)).ToString
                    Else
                        mPosition = (Math.Floor(temp * conversion)).ToString
                    End If
                End If
        End Select
    End Sub

#End Region

#Region "Creators"

    ''' <summary>
    ''' Prepares this instance as a table-of-contents request. Only the type and description are
    ''' set, because BuildTOC needs nothing else.
    ''' </summary>
    Public Sub CreateGetTOC()
        Try
            mCommandType = COMMAND_TYPE.GET_TOC
            mDescription = gCmdInfo(COMMAND_TYPE.GET_TOC, 0)
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub

    ''' <summary>
    ''' The request is just the gCmdInfo prefix followed by a carriage return, with no arguments.
    ''' </summary>
    Private Function BuildTOC() As String
        Dim cmd As String = ""
        Try
            cmd = gCmdInfo(COMMAND_TYPE.GET_TOC, 1)
            cmd = cmd & ControlChars.Cr
            Return cmd
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function

    ''' <summary>
    ''' Stores the file size and checksum that BuildUpdateFirmware will later append to the command
    ''' text. The values are kept as given, with no range checking.
    ''' </summary>
    Public Sub CreateUpdateFirmware(ByVal size As Integer, ByVal checksum As Integer)
        Try
            mFileSize = size
            mCommandType = COMMAND_TYPE.UPDATE_FIRMWARE
            mDescription = gCmdInfo(COMMAND_TYPE.UPDATE_FIRMWARE, 0)
            mChecksum = checksum
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub

    Private Function BuildUpdateFirmware() As String
        Dim cmd As String = ""
        Try
            cmd = gCmdInfo(COMMAND_TYPE.UPDATE_FIRMWARE, 1)
            ' Each argument is followed by a comma, including the last one. For example, size 1024
            ' and checksum 77 produce the prefix followed by "1024,77," and a carriage return.
            cmd = cmd & mFileSize.ToString & ","
            cmd = cmd & mChecksum.ToString & ","
            cmd = cmd & ControlChars.Cr
            Return cmd
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function

    ''' <summary>
    ''' Prepares this instance as a query for the startup program. Like CreateGetTOC, it sets only
    ''' the type and description.
    ''' </summary>
    Public Sub CreateGetStartupProg()
        Try
            mCommandType = COMMAND_TYPE.GET_STARTUP
            mDescription = gCmdInfo(COMMAND_TYPE.GET_STARTUP, 0)
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the startup-program query from its gCmdInfo prefix and a carriage return, with no
    ''' arguments.
    ''' </summary>
    Private Function BuildGetStartupProg() As String
        Dim cmd As String = ""
        Try
            cmd = gCmdInfo(COMMAND_TYPE.GET_STARTUP, 1)
            cmd = cmd & ControlChars.Cr
            Return cmd
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function

#End Region

End Class
