' Converts stop, jump and return commands between values entered on a form, comma-separated
' program text read back in, and the program text written out. For each command type, a
' CreateXFromForm setter copies its arguments straight into the shared m-fields. A
' CreateXFromProgramData parser fills the same fields from split text, and a private BuildX turns
' those fields back into text. Parsers and builders agree on field order and on the single
' identifier character in column 1 of Globals.gCmdInfo, while column 0 supplies the description.
' Currents and delays sit in the fields as converted values and are turned back into milliamps and
' milliseconds only when building. Every method rethrows IDEA_Exception unchanged and wraps any
' other exception in one naming the method.
Partial Public Class cCommand

    ''' <summary>
    ''' Parses one programmable stop from its text pieces, each classified by its first character.
    ''' Label pieces overwrite mLabel, comment pieces are appended to whatever mComment already
    ''' holds, and the piece starting with the stop identifier becomes the command. If several
    ''' identifier pieces appear, the last one wins. Any other first character throws, and an empty
    ''' piece makes Substring(0, 1) throw, which the final Catch wraps.
    ''' </summary>
    Public Sub CreateProgrammableStopCommandFromProgramData(ByVal pAction() As String)
        Dim strProgrammableStopParameters() As String
        ' Starts at 1, the Off index; only unequal decel and boost current fields change it to 0.
        Dim intDecelBoostIndex As Integer = 1
        Dim holdCurrent As Double
        Dim decelCurrent As Double
        Dim delay As Double
        Dim stepMode As Integer
        ' Stays empty when no piece carries the identifier; splitting it then yields one piece,
        ' which the length check rejects.
        Dim strCommand As String = ""
        Try
            For Each action As String In pAction
                'Find out what the next part of string is
                If action.Substring(0, 1) = Globals.gCmdInfo(COMMAND_TYPE.LABEL, 1) Then
                    mLabel = action.Substring(1, action.Length - 1)
                ElseIf action.Substring(0, 1) = Globals.gCmdInfo(COMMAND_TYPE.COMMENT, 1) Then
                    mComment = mComment & action.Substring(1, action.Length - 1)
                ElseIf action.Substring(0, 1) = Globals.gCmdInfo(COMMAND_TYPE.PROGRAMMABLE_STOP, 1) Then
                    strCommand = action.Substring(0, action.Length)
                Else
                    strCommand = action.Substring(0, action.Length)
                    ' The assignment before throwing puts the offending piece into the message.
                    Throw New IDEA_Exception("Invalid Programmable Stop Command - " & strCommand & "  ", "Exception in cCommand::" & Reflection.MethodBase.GetCurrentMethod().Name & "():")
                End If
            Next

            'split the string up
            strProgrammableStopParameters = strCommand.Split(",")

            'make sure we got the 7 parameters we need
            If strProgrammableStopParameters.Length <> 8 Then
                ' BuildProgrammableStop writes seven values, each followed by a comma, so its text
                ' splits into eight pieces: decel rate (with the identifier), end speed, decel
                ' current, boost current, hold current, delay, step mode, and whatever follows the
                ' last comma. The count of 7 in the comment above is the values, not the pieces.
                Throw New IDEA_Exception("Invalid Programmable Stop Command - " & strCommand & "  ", "Exception in cCommand::" & Reflection.MethodBase.GetCurrentMethod().Name & "():")
            End If

            'remove the deceleration command identifier
            strProgrammableStopParameters(0) = strProgrammableStopParameters(0).Substring(1, strProgrammableStopParameters(0).Length - 1)

            'convert decel current from milliamps to % FS
            decelCurrent = cUtilities.ConvertMilliampsToRunHoldCurrent(strProgrammableStopParameters(2))

            'convert hold current from milliamps to % FS
            holdCurrent = cUtilities.ConvertMilliampsToRunHoldCurrent(strProgrammableStopParameters(4))

            'convert delay to seconds
            delay = cUtilities.ConvertMilliSecToDelay(strProgrammableStopParameters(5))

            'get the step size index
            stepMode = cUtilities.GetStepModeIndex(strProgrammableStopParameters(6))

            'Check to see if deceleration boost is enabled (index 0, On); equal currents mean Off (1)
            If strProgrammableStopParameters(2) <> strProgrammableStopParameters(3) Then
                ' The two current fields are compared as raw text, so "500" and "500" keep index 1
                ' (Off) while "500" and "750" give 0 (On); text differing only in formatting, such
                ' as "0500" against "500", also counts as On.
                intDecelBoostIndex = 0
            End If

            'now put object together
            mCommandType = COMMAND_TYPE.PROGRAMMABLE_STOP
            ' Column 0 of gCmdInfo is the description; column 1, used in the loop and in the
            ' builder, is the identifier character.
            mDescription = Globals.gCmdInfo(COMMAND_TYPE.PROGRAMMABLE_STOP, 0)
            ' End speed and decel rate are kept as the raw text pieces, unconverted, and
            ' BuildProgrammableStop writes them back unchanged; piece 0 has already lost its
            ' identifier character.
            mEndSpeed = strProgrammableStopParameters(1)
            mDecelRate = strProgrammableStopParameters(0)
            ' Converted values are held as strings; BuildProgrammableStop converts them back to
            ' milliamps and milliseconds.
            mDecelCurrent = decelCurrent.ToString()
            mDecelBoostIndex = intDecelBoostIndex
            mHoldCurrent = holdCurrent.ToString()
            mDelayTime = delay.ToString()
            ' The step mode is stored as the index from GetStepModeIndex, and
            ' BuildProgrammableStop turns it back with InvertStepSizeValue. mDecelI, set next from
            ' the boost piece (3) rather than piece 2, is what BuildProgrammableStop writes as the
            ' fourth value in BLDC mode.
            mStepModeIndex = stepMode

            'set the decel current
            mDecelI = cUtilities.ConvertMilliampsToRunHoldCurrent(strProgrammableStopParameters(3)).ToString()
        Catch ex As IDEA_Exception
            ' IDEA_Exception raised above, including the validation errors, passes through
            ' unchanged. Anything else, such as an empty piece or a failed conversion, is wrapped
            ' below with the method name.
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Sub
    ''' <summary>
    ''' Writes a programmable stop as BuildLabel and BuildComment text, then the identifier and
    ''' seven comma-terminated values in the order CreateProgrammableStopCommandFromProgramData
    ''' reads them, ending with a carriage return.
    ''' </summary>
    Private Function BuildProgrammableStop() As String
        Dim strRet As String
        Dim intMilliamps As Integer
        Dim intMillisec As Integer
        Dim intStepModeValue As Integer

        Try
            strRet = BuildLabel()
            strRet = strRet & BuildComment()
            strRet = strRet & Globals.gCmdInfo(COMMAND_TYPE.PROGRAMMABLE_STOP, 1)
            strRet = strRet & mDecelRate & ","
            strRet = strRet & mEndSpeed & ","

            'assembling decel value
            intMilliamps = cUtilities.ConvertRunHoldCurrentToMilliamps(mDecelCurrent)
            ' The decel current goes through the run/hold conversion, the inverse of the
            ' ConvertMilliampsToRunHoldCurrent the parser applies to piece 2.
            strRet = strRet & intMilliamps.ToString & ","

            ' The fourth value, which the parser reads as the boost current, depends on the mode.
            ' Outside BLDC mode it comes from mDecelCurrent and mDecelBoostIndex. In BLDC mode it
            ' comes from mDecelI with index 1, whatever mDecelBoostIndex holds.
            If (Not Globals.BLDCmode) Then
                'decel boost
                intMilliamps = cUtilities.ConvertAccelDecelCurrentToMilliamps(mDecelCurrent, mDecelBoostIndex)
                strRet = strRet & intMilliamps.ToString & ","
            Else
                intMilliamps = cUtilities.ConvertAccelDecelCurrentToMilliamps(mDecelI, 1)
                strRet = strRet & intMilliamps.ToString & ","
            End If

            'assembling hold current value
            intMilliamps = cUtilities.ConvertRunHoldCurrentToMilliamps(mHoldCurrent)
            strRet = strRet & intMilliamps.ToString & ","

            'assembling delay
            intMillisec = cUtilities.ConvertDelayToMilliSec(mDelayTime)
            ' Milliseconds here pair with the parser's ConvertMilliSecToDelay on piece 5.
            strRet = strRet & intMillisec.ToString & ","

            'assemble step mode
            intStepModeValue = cUtilities.InvertStepSizeValue(mStepModeIndex)
            ' The comma after the step mode produces the eighth piece the parser counts.
            strRet = strRet & intStepModeValue.ToString & ","

            'assemble and return final string
            strRet = strRet & vbCr

            ' Only reached when nothing threw; on failure the function leaves through one of the
            ' Throw statements.
            BuildProgrammableStop = strRet
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Function
    ''' <summary>
    ''' Stores the form values as given, with no conversion or check. mDecelI gets the same decel
    ''' current, so BuildImmediateStop writes the same value in either mode. Label and comment
    ''' replace any earlier values, whereas the parsers append comments.
    ''' </summary>
    Public Sub CreateImmediateStopCommandFromForm(ByVal pDecelCurrent As String, ByVal pHoldCurrent As String, ByVal pDelay As String, _
                               ByVal pLabel As String, ByVal pComment As String)

        Try
            mCommandType = COMMAND_TYPE.IMMEDIATE_STOP
            mDescription = Globals.gCmdInfo(COMMAND_TYPE.IMMEDIATE_STOP, 0)
            mDelayTime = pDelay
            mDecelCurrent = pDecelCurrent
            mHoldCurrent = pHoldCurrent
            mLabel = pLabel
            mComment = pComment

            mDecelI = pDecelCurrent
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Sub
    ''' <summary>
    ''' Parses one immediate stop. Pieces are classified as in the programmable stop parser: label
    ''' overwrites, comment appends, the last identifier piece wins, and any other first character
    ''' or an empty piece throws.
    ''' </summary>
    Public Sub CreateImmediateStopCommandFromProgramData(ByVal pAction() As String)
        Dim strImmediateStopParameters() As String
        Dim decelCurrent As Double
        Dim holdCurrent As Double
        Dim delay As Double
        Dim strCommand As String

        Try
            strCommand = ""
            For Each action As String In pAction
                'Find out what the next part of string is
                If action.Substring(0, 1) = Globals.gCmdInfo(COMMAND_TYPE.LABEL, 1) Then
                    mLabel = action.Substring(1, action.Length - 1)
                ElseIf action.Substring(0, 1) = Globals.gCmdInfo(COMMAND_TYPE.COMMENT, 1) Then
                    mComment = mComment & action.Substring(1, action.Length - 1)
                ElseIf action.Substring(0, 1) = Globals.gCmdInfo(COMMAND_TYPE.IMMEDIATE_STOP, 1) Then
                    strCommand = action.Substring(0, action.Length)
                Else
                    strCommand = action.Substring(0, action.Length)
                    Throw New IDEA_Exception("Invalid Immediate Stop Command - " & strCommand & "  ", "Exception in cCommand::" & Reflection.MethodBase.GetCurrentMethod().Name & "():")
                End If
            Next

            'split the string up
            strImmediateStopParameters = strCommand.Split(",")

            'make sure we got the 4 parameters we need
            If strImmediateStopParameters.Length <> 4 Then
                ' BuildImmediateStop writes three comma-terminated values, giving four pieces:
                ' decel current (with the identifier), hold current, delay, and the remainder
                ' after the last comma. Text with no identifier piece splits to one piece and
                ' fails here.
                Throw New IDEA_Exception("Invalid Immediate Stop Command - " & strCommand & "  ", "Exception in cCommand::" & Reflection.MethodBase.GetCurrentMethod().Name & "():")
            End If

            'remove the immediate stop command identifier
            strImmediateStopParameters(0) = strImmediateStopParameters(0).Substring(1, strImmediateStopParameters(0).Length - 1)

            'convert decel current from milliamps to % FS
            decelCurrent = cUtilities.ConvertMilliampsToRunHoldCurrent(strImmediateStopParameters(0))

            'convert hold current from milliamps to % FS
            holdCurrent = cUtilities.ConvertMilliampsToRunHoldCurrent(strImmediateStopParameters(1))

            'convert delay to seconds
            delay = cUtilities.ConvertMilliSecToDelay(strImmediateStopParameters(2))

            'now put object together
            mCommandType = COMMAND_TYPE.IMMEDIATE_STOP
            mDescription = Globals.gCmdInfo(COMMAND_TYPE.IMMEDIATE_STOP, 0)
            mDecelCurrent = decelCurrent.ToString()
            mHoldCurrent = holdCurrent.ToString()
            mDelayTime = delay.ToString()

            ' mDecelI mirrors mDecelCurrent, so both branches of BuildImmediateStop read the same
            ' value after parsing.
            mDecelI = mDecelCurrent
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Sub
    ''' <summary>
    ''' Writes an immediate stop as label and comment text, the identifier, then decel current, hold
    ''' current and delay, each followed by a comma, and a carriage return.
    ''' </summary>
    Private Function BuildImmediateStop() As String
        Dim strRet As String
        Dim intMilliamps As Integer
        Dim intMillisec As Integer

        Try
            strRet = BuildLabel()
            strRet = strRet & BuildComment()
            strRet = strRet & Globals.gCmdInfo(COMMAND_TYPE.IMMEDIATE_STOP, 1)

            'assembling decel value
            If (Not Globals.BLDCmode) Then
                intMilliamps = cUtilities.ConvertAccelDecelCurrentToMilliamps(mDecelCurrent, 1)
                strRet = strRet & intMilliamps.ToString & ","
            Else
                intMilliamps = cUtilities.ConvertAccelDecelCurrentToMilliamps(mDecelI, 1)
                strRet = strRet & intMilliamps.ToString & ","
            End If

            'assembling idle value
            intMilliamps = cUtilities.ConvertRunHoldCurrentToMilliamps(mHoldCurrent)
            strRet = strRet & intMilliamps.ToString & ","

            'assembling delay
            intMillisec = cUtilities.ConvertDelayToMilliSec(mDelayTime)
            strRet = strRet & intMillisec.ToString & ","

            'assemble and return final string
            strRet = strRet & vbCr

            BuildImmediateStop = strRet
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Function
    ''' <summary>
    ''' Stores the jump target only as mDestinationLabel; BuildGoTo writes mDestinationAddress,
    ''' which this method leaves as it was.
    ''' </summary>
    Public Sub CreateGoToCommandFromForm(ByVal pJumpLabel As String, ByVal pLabel As String, ByVal pComment As String)
        Try
            mCommandType = COMMAND_TYPE.GOTO_CMD
            mDescription = Globals.gCmdInfo(COMMAND_TYPE.GOTO_CMD, 0)
            mDestinationLabel = pJumpLabel
            mLabel = pLabel
            mComment = pComment
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Sub
    ''' <summary>
    ''' Parses a goto whose only value is the destination address. Label and comment pieces are
    ''' handled as in the other parsers, with comments appended.
    ''' </summary>
    Public Sub CreateGoToCommandFromProgramData(ByVal pAction() As String)
        Dim strParameters() As String
        Dim strCommand As String = ""

        Try
            'Find out what the next part of string is
            For Each action As String In pAction
                'Find out what the next part of string is
                If action.Substring(0, 1) = Globals.gCmdInfo(COMMAND_TYPE.LABEL, 1) Then
                    mLabel = action.Substring(1, action.Length - 1)
                ElseIf action.Substring(0, 1) = Globals.gCmdInfo(COMMAND_TYPE.COMMENT, 1) Then
                    mComment = mComment & action.Substring(1, action.Length - 1)
                ElseIf action.Substring(0, 1) = Globals.gCmdInfo(COMMAND_TYPE.GOTO_CMD, 1) Then
                    strCommand = action.Substring(0, action.Length)
                Else
                    strCommand = action.Substring(0, action.Length)
                    Throw New IDEA_Exception("Invalid GoTo Command - " & strCommand & "  ", "Exception in cCommand::" & Reflection.MethodBase.GetCurrentMethod().Name & "():")
                End If
            Next

            'split the string up
            strParameters = strCommand.Split(",")

            'make sure we got the 1 parameters we need
            If strParameters.Length <> 2 Then
                ' Two pieces are expected: the address with its identifier, and the remainder
                ' after BuildGoTo's trailing comma. An identifier with no comma gives one piece
                ' and is rejected.
                Throw New IDEA_Exception("Invalid GoTo Command - " & strCommand & "  ", "Exception in cCommand::" & Reflection.MethodBase.GetCurrentMethod().Name & "():")
            End If

            'remove the goto command identifier
            strParameters(0) = strParameters(0).Substring(1, strParameters(0).Length - 1)

            'make sure command is in the correct radix
            mDestinationAddress = cUtilities.CheckDestinationAddress(strParameters(0))

            ' Type and description are set only once parsing succeeds, but label and comment
            ' changes made in the loop stay in place if a later step throws.
            mCommandType = COMMAND_TYPE.GOTO_CMD
            mDescription = Globals.gCmdInfo(COMMAND_TYPE.GOTO_CMD, 0)
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Sub
    ''' <summary>
    ''' Produces identifier, address, comma and carriage return, the two-piece shape
    ''' CreateGoToCommandFromProgramData checks.
    ''' </summary>
    Private Function BuildGoTo() As String
        Dim strRet As String

        Try
            strRet = BuildLabel()
            strRet = strRet & BuildComment()
            strRet = strRet & Globals.gCmdInfo(COMMAND_TYPE.GOTO_CMD, 1)
            strRet = strRet & mDestinationAddress & ","

            'assemble and return final string
            strRet = strRet & vbCr

            BuildGoTo = strRet
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Function
    ''' <summary>
    ''' Stores the destination label and four input and four output indexes as given. BuildGoToIf
    ''' encodes 1 as low, 2 as high, and any other value, including 0, as don't care.
    ''' </summary>
    Public Sub CreateGoToIfCommandFromForm(ByVal pDestinationLabel As String, ByVal pIn1 As Integer, ByVal pIn2 As Integer, ByVal pIn3 As Integer, ByVal pIn4 As Integer, _
                             ByVal pOut1 As Integer, ByVal pOut2 As Integer, ByVal pOut3 As Integer, ByVal pOut4 As Integer, _
                             ByVal pLabel As String, ByVal pComment As String)

        'set structure members
        Try
            mCommandType = COMMAND_TYPE.GOTO_IF
            mDescription = Globals.gCmdInfo(COMMAND_TYPE.GOTO_IF, 0)
            mDestinationLabel = pDestinationLabel
            mInput1Index = pIn1
            mInput2Index = pIn2
            mInput3Index = pIn3
            mInput4Index = pIn4
            mOutput1Index = pOut1
            mOutput2Index = pOut2
            mOutput3Index = pOut3
            mOutput4Index = pOut4
            mLabel = pLabel
            mComment = pComment
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Sub
    ''' <summary>
    ''' Parses a conditional goto carrying a destination address and a 16-bit condition number, then
    ''' decodes the number into the eight pin indexes. Label and comment pieces are handled as in
    ''' the other parsers.
    ''' </summary>
    Public Sub CreateGoToIfCommandFromProgramData(ByVal pAction() As String)
        Dim strParameters() As String
        Dim strCommand As String = ""
        Dim bitwiseConditions As Integer

        Try
            'Find out what the next part of string is
            For Each action As String In pAction
                'Find out what the next part of string is
                If action.Substring(0, 1) = Globals.gCmdInfo(COMMAND_TYPE.LABEL, 1) Then
                    mLabel = action.Substring(1, action.Length - 1)
                ElseIf action.Substring(0, 1) = Globals.gCmdInfo(COMMAND_TYPE.COMMENT, 1) Then
                    mComment = mComment & action.Substring(1, action.Length - 1)
                ElseIf action.Substring(0, 1) = Globals.gCmdInfo(COMMAND_TYPE.GOTO_IF, 1) Then
                    strCommand = action.Substring(0, action.Length)
                Else
                    strCommand = action.Substring(0, action.Length)
                    Throw New IDEA_Exception("Invalid GoTo If Command - " & strCommand & "  ", "Exception in cCommand::" & Reflection.MethodBase.GetCurrentMethod().Name & "():")
                End If
            Next

            'split the string up
            strParameters = strCommand.Split(",")

            'make sure we got the 3 parameters we need
            If strParameters.Length <> 3 Then
                ' Three pieces are expected: the address with its identifier, the condition
                ' number, and the remainder after the trailing comma.
                Throw New IDEA_Exception("Invalid GoTo If Command - " & strCommand & "  ", "Exception in cCommand::" & Reflection.MethodBase.GetCurrentMethod().Name & "():")
            End If

            'remove the goto if command identifier
            strParameters(0) = strParameters(0).Substring(1, strParameters(0).Length - 1)

            'make sure command is in the correct radix
            mDestinationAddress = cUtilities.CheckDestinationAddress(strParameters(0))

            'convert condition variable
            bitwiseConditions = cUtilities.ConvertStringToInt(strParameters(1))

            'first set each I/O pin as don't care
            mInput1Index = 0
            mInput2Index = 0
            mInput3Index = 0
            mInput4Index = 0
            mOutput1Index = 0
            mOutput2Index = 0
            mOutput3Index = 0
            mOutput4Index = 0


            'set the inputs
            If (cUtilities.ExamineBit(bitwiseConditions, BIT_POS.SEVEN)) Then
                ' All eight indexes are first cleared, so a pin whose enable bit is clear ends as
                ' 0 rather than keeping an earlier value. Each pin uses two bits: input n has
                ' enable bit n+3 and level bit n-1, and output n has bits n+11 and n+7. Enable
                ' with level set gives 1 (low), enable alone gives 2 (high), and a clear enable
                ' bit leaves 0 whatever the level bit holds.
                If (cUtilities.ExamineBit(bitwiseConditions, BIT_POS.THREE)) Then
                    mInput4Index = 1 'Low
                Else
                    mInput4Index = 2 'High
                End If
            End If

            If (cUtilities.ExamineBit(bitwiseConditions, BIT_POS.SIX)) Then
                If (cUtilities.ExamineBit(bitwiseConditions, BIT_POS.TWO)) Then
                    mInput3Index = 1 'Low
                Else
                    mInput3Index = 2 'High
                End If
            End If

            If (cUtilities.ExamineBit(bitwiseConditions, BIT_POS.FIVE)) Then
                If (cUtilities.ExamineBit(bitwiseConditions, BIT_POS.ONE)) Then
                    mInput2Index = 1 'Low
                Else
                    mInput2Index = 2 'High
                End If
            End If

            If (cUtilities.ExamineBit(bitwiseConditions, BIT_POS.FOUR)) Then
                If (cUtilities.ExamineBit(bitwiseConditions, BIT_POS.ZERO)) Then
                    mInput1Index = 1 'Low
                Else
                    mInput1Index = 2 'High
                End If
            End If

            'set the outputs
            If (cUtilities.ExamineBit(bitwiseConditions, BIT_POS.FIFTEEN)) Then
                ' Worked example: 8209 = 8192 + 16 + 1 has bits 13, 4 and 0 set. Bit 4 with bit 0
                ' gives mInput1Index 1 (low), bit 13 without bit 9 gives mOutput2Index 2 (high),
                ' and the other six indexes stay 0.
                If (cUtilities.ExamineBit(bitwiseConditions, BIT_POS.ELEVEN)) Then
                    mOutput4Index = 1 'Low
                Else
                    mOutput4Index = 2 'High
                End If
            End If

            If (cUtilities.ExamineBit(bitwiseConditions, BIT_POS.FOURTEEN)) Then
                If (cUtilities.ExamineBit(bitwiseConditions, BIT_POS.TEN)) Then
                    mOutput3Index = 1 'Low
                Else
                    mOutput3Index = 2 'High
                End If
            End If

            If (cUtilities.ExamineBit(bitwiseConditions, BIT_POS.THIRTEEN)) Then
                If (cUtilities.ExamineBit(bitwiseConditions, BIT_POS.NINE)) Then
                    mOutput2Index = 1 'Low
                Else
                    mOutput2Index = 2 'High
                End If
            End If

            If (cUtilities.ExamineBit(bitwiseConditions, BIT_POS.TWELVE)) Then
                If (cUtilities.ExamineBit(bitwiseConditions, BIT_POS.EIGHT)) Then
                    mOutput1Index = 1 'Low
                Else
                    mOutput1Index = 2 'High
                End If
            End If

            ' Type and description are set only after decoding succeeds; a failed
            ' ConvertStringToInt leaves them unchanged.
            mCommandType = COMMAND_TYPE.GOTO_IF
            mDescription = Globals.gCmdInfo(COMMAND_TYPE.GOTO_IF, 0)
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Sub
    ''' <summary>
    ''' Writes a conditional goto as identifier, address and the condition number built from the
    ''' eight indexes, each value comma-terminated, then a carriage return. This is the inverse of
    ''' the decoding in CreateGoToIfCommandFromProgramData.
    ''' </summary>
    Private Function BuildGoToIf() As String
        Dim strRet As String
        Dim intConditionNumber As Integer

        Try
            strRet = BuildLabel()
            strRet = strRet & BuildComment()
            strRet = strRet & Globals.gCmdInfo(COMMAND_TYPE.GOTO_IF, 1)
            strRet = strRet & mDestinationAddress & ","

            'first step, build the 16 bit number

            intConditionNumber = 0
            '-----INPUTS-----
            If (mInput1Index = 2) Then '0 = x, 1 = low, 2 = high
                ' For each pin, high adds only the enable bit and low adds the enable and level
                ' bits. Since no two pins share a bit, the additions act as a bitwise OR. Input 1
                ' low (17) with output 2 high (8192) gives 8209, which the parser decodes back to
                ' the same indexes.
                intConditionNumber += 16  ' =  (2 ^ Bit_Pos.FOUR)
            ElseIf (mInput1Index = 1) Then
                intConditionNumber += 17  ' =  (2 ^ Bit_Pos.FOUR) + (2 ^ Bit_Pos.ZERO)
            End If

            If (mInput2Index = 2) Then 'high
                intConditionNumber += 32  ' =  (2 ^ Bit_Pos.FIVE)
            ElseIf (mInput2Index = 1) Then 'low
                intConditionNumber += 34  ' =  (2 ^ Bit_Pos.FIVE) + (2 ^ Bit_Pos.ONE)
            End If

            If (mInput3Index = 2) Then '0 = x, 1 = low, 2 = high
                intConditionNumber += 64  '=  (2 ^ Bit_Pos.SIX)
            ElseIf (mInput3Index = 1) Then
                intConditionNumber += 68  '=  (2 ^ Bit_Pos.SIX) + (2 ^ Bit_Pos.TWO)
            End If

            If (mInput4Index = 2) Then '0 = x, 1 = low, 2 = high
                intConditionNumber += 128  '=  (2 ^ Bit_Pos.SEVEN)
            ElseIf (mInput4Index = 1) Then
                intConditionNumber += 136  '=  (2 ^ Bit_Pos.SEVEN) + (2 ^ Bit_Pos.THREE)
            End If

            '-----OUTPUTS-----
            If (mOutput1Index = 2) Then '0 = x, 1 = low, 2 = high
                ' Outputs occupy the upper byte. Every pin set low sums to 255 + 65280 = 65535,
                ' the largest possible value, which still fits in 16 bits.
                intConditionNumber += 4096  '=  (2 ^ Bit_Pos.TWELVE)
            ElseIf (mOutput1Index = 1) Then
                intConditionNumber += 4352  '=  (2 ^ Bit_Pos.TWELVE) + (2 ^ Bit_Pos.EIGHT)
            End If

            If (mOutput2Index = 2) Then '0 = x, 1 = low, 2 = high
                intConditionNumber += 8192  '=  (2 ^ Bit_Pos.THIRTEEN)
            ElseIf (mOutput2Index = 1) Then
                intConditionNumber += 8704  '=  (2 ^ Bit_Pos.THIRTEEN) + (2 ^ Bit_Pos.NINE)
            End If

            If (mOutput3Index = 2) Then '0 = x, 1 = low, 2 = high
                intConditionNumber += 16384 '=  (2 ^ Bit_Pos.FOURTEEN)
            ElseIf (mOutput3Index = 1) Then
                intConditionNumber += 17408 '=  (2 ^ Bit_Pos.FOURTEEN) + (2 ^ Bit_Pos.TEN)
            End If

            If (mOutput4Index = 2) Then '0 = x, 1 = low, 2 = high
                intConditionNumber += 32768 '=  (2 ^ Bit_Pos.FIFTEEN)
            ElseIf (mOutput4Index = 1) Then
                intConditionNumber += 34816 '=  (2 ^ Bit_Pos.FIFTEEN) + (2 ^ Bit_Pos.ELEVEN)
            End If

            'second step, take the 16 bit number and make it a string number.
            strRet = strRet & intConditionNumber.ToString & ","

            'assemble and return final string
            strRet = strRet & vbCr

            BuildGoToIf = strRet
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Function
    ''' <summary>
    ''' A return carries no parameters, so only label and comment are stored.
    ''' </summary>
    Public Sub CreateReturnCommandFromForm(ByVal pLabel As String, ByVal pComment As String)
        Try
            mCommandType = COMMAND_TYPE.RETURN_CMD
            mDescription = Globals.gCmdInfo(COMMAND_TYPE.RETURN_CMD, 0)
            mLabel = pLabel
            mComment = pComment
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Sub
    ''' <summary>
    ''' Parses a return without splitting or counting pieces, so text after the identifier is
    ''' ignored. Input holding only label or comment pieces, with no identifier, still succeeds. An
    ''' unknown first character or an empty piece throws.
    ''' </summary>
    Public Sub CreateReturnCommandFromProgramData(ByVal pAction() As String)
        Dim strCommand As String = ""

        Try
            'Find out what the next part of string is
            For Each action As String In pAction
                'Find out what the next part of string is
                If action.Substring(0, 1) = Globals.gCmdInfo(COMMAND_TYPE.LABEL, 1) Then
                    mLabel = action.Substring(1, action.Length - 1)
                ElseIf action.Substring(0, 1) = Globals.gCmdInfo(COMMAND_TYPE.COMMENT, 1) Then
                    mComment = mComment & action.Substring(1, action.Length - 1)
                ElseIf action.Substring(0, 1) = Globals.gCmdInfo(COMMAND_TYPE.RETURN_CMD, 1) Then
                    strCommand = action.Substring(0, action.Length)
                Else
                    strCommand = action.Substring(0, action.Length)
                    Throw New IDEA_Exception("Invalid Return Command - " & strCommand & "  ", "Exception in cCommand::" & Reflection.MethodBase.GetCurrentMethod().Name & "():")
                End If
            Next

            mCommandType = COMMAND_TYPE.RETURN_CMD
            mDescription = Globals.gCmdInfo(COMMAND_TYPE.RETURN_CMD, 0)
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Sub
    ''' <summary>
    ''' Writes label and comment text, the identifier and a carriage return, with no comma since
    ''' there are no values.
    ''' </summary>
    Private Function BuildReturn() As String
        Dim strRet As String

        Try
            strRet = BuildLabel()
            strRet = strRet & BuildComment()
            strRet = strRet & Globals.gCmdInfo(COMMAND_TYPE.RETURN_CMD, 1)

            'assemble and return final string
            strRet = strRet & vbCr

            BuildReturn = strRet
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Function
    ''' <summary>
    ''' Stores the target only as mDestinationLabel, as the goto form setter does; BuildReturnTo
    ''' writes mDestinationAddress instead.
    ''' </summary>
    Public Sub CreateReturnToCommandFromForm(ByVal pJumpLabel As String, ByVal pLabel As String, ByVal pComment As String)
        Try
            mCommandType = COMMAND_TYPE.RETURN_TO
            mDescription = Globals.gCmdInfo(COMMAND_TYPE.RETURN_TO, 0)
            mDestinationLabel = pJumpLabel
            mLabel = pLabel
            mComment = pComment
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Sub
    ''' <summary>
    ''' Parses a return-to with the same two-piece shape as a goto: address with identifier, then
    ''' the remainder after the trailing comma.
    ''' </summary>
    Public Sub CreateReturnToCommandFromProgramData(ByVal pAction() As String)
        Dim strParameters() As String
        Dim strCommand As String

        Try
            strCommand = ""
            'Find out what the next part of string is
            For Each action As String In pAction
                'Find out what the next part of string is
                If action.Substring(0, 1) = Globals.gCmdInfo(COMMAND_TYPE.LABEL, 1) Then
                    mLabel = action.Substring(1, action.Length - 1)
                ElseIf action.Substring(0, 1) = Globals.gCmdInfo(COMMAND_TYPE.COMMENT, 1) Then
                    mComment = mComment & action.Substring(1, action.Length - 1)
                ElseIf action.Substring(0, 1) = Globals.gCmdInfo(COMMAND_TYPE.RETURN_TO, 1) Then
                    strCommand = action.Substring(0, action.Length)
                Else
                    strCommand = action.Substring(0, action.Length)
                    Throw New IDEA_Exception("Invalid Return To Command - " & strCommand & "  ", "Exception in cCommand::" & Reflection.MethodBase.GetCurrentMethod().Name & "():")
                End If
            Next

            'split the string up
            strParameters = strCommand.Split(",")

            'make sure we got the 1 parameters we need
            If strParameters.Length <> 2 Then
                Throw New IDEA_Exception("Invalid Return To Command - " & strCommand & "  ", "Exception in cCommand::" & Reflection.MethodBase.GetCurrentMethod().Name & "():")
            End If

            'remove the return to command identifier
            strParameters(0) = strParameters(0).Substring(1, strParameters(0).Length - 1)

            'make sure command is in the correct radix
            mDestinationAddress = cUtilities.CheckDestinationAddress(strParameters(0))

            ' Label and comment changes from the loop stay in place even if the address check
            ' throws.
            mCommandType = COMMAND_TYPE.RETURN_TO
            mDescription = Globals.gCmdInfo(COMMAND_TYPE.RETURN_TO, 0)
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Sub
    ''' <summary>
    ''' Same layout as BuildGoTo, using the return-to identifier.
    ''' </summary>
    Private Function BuildReturnTo() As String
        Dim strRet As String

        Try
            strRet = BuildLabel()
            strRet = strRet & BuildComment()
            strRet = strRet & Globals.gCmdInfo(COMMAND_TYPE.RETURN_TO, 1)
            strRet = strRet & mDestinationAddress & ","

            'assemble and return final string
            strRet = strRet & vbCr

            BuildReturnTo = strRet
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Function
    ''' <summary>
    ''' Stores the subroutine target only as mDestinationLabel, following the same pattern as the
    ''' goto and return-to form setters.
    ''' </summary>
    Public Sub CreateGoToSubCommandFromForm(ByVal pJumpLabel As String, ByVal pLabel As String, ByVal pComment As String)
        Try
            mCommandType = COMMAND_TYPE.GOTO_SUB
            mDescription = Globals.gCmdInfo(COMMAND_TYPE.GOTO_SUB, 0)
            mDestinationLabel = pJumpLabel
            mLabel = pLabel
            mComment = pComment
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Sub
End Class
