Partial Public Class cCommand

#Region "Declarations"


#End Region


#Region "GoToSub"

    ''' <summary>
    ''' Parses the records of one command. Each element starts with a one-character code: the label
    ''' code, the comment code or the go-to-sub code. The go-to-sub record must hold exactly one
    ''' comma; Split then yields the address text and whatever follows the comma, which is ignored.
    ''' If no go-to-sub record is present, IntrCmd stays empty, Split gives one element and the
    ''' count check throws. Substring(1) drops the command code itself, so for the code followed by
    ''' "120," the address checked is "120".
    ''' </summary>
    Public Sub CreateGoToSubCommandFromProgramData(ByVal pAction() As String)
        Dim actionsplit() As String
        Dim IntrCmd As String = ""

        Try

            'set the common properties
            For Each act As String In pAction
                ' An empty element makes Substring(0, 1) throw, and the last catch wraps that as
                ' an IDEA_Exception. A later label record replaces an earlier one. Comment records
                ' are joined with no separator and appended to whatever mComment already holds. If
                ' several command records appear, the last one is used.
                If act.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.LABEL, 1) Then
                    'if it is a label record
                    mLabel = act.Substring(1, act.Length - 1)
                ElseIf act.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.COMMENT, 1) Then
                    'if it is a comment record
                    'multiple comment lines will be concatenated
                    mComment += act.Substring(1, act.Length - 1)
                ElseIf act.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.GOTO_SUB, 1) Then
                    'assume that it is a GOSUB record
                    'get the entire string
                    IntrCmd = act.Substring(0, act.Length)
                Else
                    'if it is not one recognizable command then raise and exception
                    IntrCmd = act.Substring(0, act.Length)
                    ' For an unrecognised record, the exception message carries the whole rejected
                    ' record.
                    Throw New IDEA_Exception("Invalid GoTo Sub Command - " & IntrCmd & "  ", "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "():")
                End If
            Next

            'split the interpreted command at the comma
            actionsplit = IntrCmd.Split(","c)

            'check for values in the string array; it should contain 2 values
            'the destination address and a comma
            If actionsplit.Length <> 2 Then
                'raise an exception and
                Throw New IDEA_Exception("Invalid GoTo Sub Command - " & IntrCmd & "  ", "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "():")
            End If

            'remove the extra space to keep only the first number in the address
            actionsplit(0) = actionsplit(0).Substring(1, actionsplit(0).Length - 1)

            'check if the destination address is on the correct range
            mDestinationAddress = CheckDestinationAddress(actionsplit(0))

            ' Type and description are set only after every check passes, so a failed parse leaves
            ' them unchanged, though mLabel and mComment may already have been overwritten.
            mCommandType = COMMAND_TYPE.GOTO_SUB
            mDescription = gCmdInfo(COMMAND_TYPE.GOTO_SUB, 0)

        Catch ex As IDEA_Exception
            ' IDEA_Exception passes through unwrapped so its message is not nested twice. Any
            ' other exception, such as an out-of-range Substring, is wrapped with this method's
            ' name, which is taken by reflection.
            Throw ex
        Catch ex As System.Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try

    End Sub

    ''' <summary>
    ''' The output line is label text, comment text, command code, address and a comma, then a lone
    ''' carriage return with no line feed. The address is written as stored and is not checked again
    ''' here.
    ''' </summary>
    Private Function BuildGoToSub() As String
        Dim ActionString As String

        Try
            '***build the preliminaries
            ActionString = BuildLabel()
            ActionString = ActionString & BuildComment()

            ' The parser matches only the first character of a record against this code, so the
            ' code must be one character long for the line to read back.
            ActionString = ActionString & gCmdInfo(COMMAND_TYPE.GOTO_SUB, 1)        'add the command letter 

            'add the DestinationAddress and a comma
            ActionString = ActionString & mDestinationAddress & ","

            ActionString = ActionString & Chr(13)           'terminate the line

            BuildGoToSub = ActionString

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As System.Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try


    End Function


#End Region


#Region "Wait"

    ''' <summary>
    ''' Stores the delay exactly as given. BuildWait passes mDelayTime to ConvertDelayToMilliSec, so
    ''' the caller must supply the converted delay value, not milliseconds.
    ''' </summary>
    Public Sub CreateWaitCommandFromForm(ByVal pDelayTime As String, ByVal pLabel As String, ByVal pComment As String)
        Try

            mCommandType = COMMAND_TYPE.WAIT
            mDescription = gCmdInfo(COMMAND_TYPE.WAIT, 0)
            mDelayTime = pDelayTime
            mLabel = pLabel
            mComment = pComment

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As System.Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Sub

    ''' <summary>
    ''' The program line holds the wait in milliseconds. It is converted to the delay value here and
    ''' back to milliseconds in BuildWait. The record, comma and missing-record rules are the same
    ''' as in the go-to-sub parser.
    ''' </summary>
    Public Sub CreateWaitCommandFromProgramData(ByVal pAction() As String)

        Dim actionsplit() As String
        Dim delay As Double    ' holder for converted value
        Dim IntrCmd As String = ""

        Try

            'set the common properties
            For Each act As String In pAction
                If act.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.LABEL, 1) Then
                    'if it is a label record
                    mLabel = act.Substring(1, act.Length - 1)
                ElseIf act.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.COMMENT, 1) Then
                    'if it is a comment record
                    'multiple comment lines will be concatenated
                    mComment += act.Substring(1, act.Length - 1)
                ElseIf act.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.WAIT, 1) Then
                    'assume that it is a WAIT record
                    'get the entire string
                    IntrCmd = act.Substring(0, act.Length)
                Else
                    'if it is not one recognizable command then raise and exception
                    IntrCmd = act.Substring(0, act.Length)
                    Throw New IDEA_Exception("Invalid Wait Command - " & IntrCmd & "  ", "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "():")
                End If
            Next

            'split the interpreted command at the comma
            actionsplit = IntrCmd.Split(","c)

            'check for values in the string array; it should contain 2 values
            'the delay time and a comma
            If actionsplit.Length <> 2 Then
                'raise an exception and
                Throw New IDEA_Exception("Invalid Wait Command - " & IntrCmd & "  ", "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "():")
            End If

            'remove the extra space to keep only the first number in the delay
            actionsplit(0) = actionsplit(0).Substring(1, actionsplit(0).Length - 1)

            'convert the delay into delay index
            delay = ConvertMilliSecToDelay(actionsplit(0))
            ' mDelayTime holds the converted delay, not the millisecond text that was read.
            mDelayTime = delay.ToString()

            'set the other command properties
            mCommandType = COMMAND_TYPE.WAIT
            mDescription = gCmdInfo(COMMAND_TYPE.WAIT, 0)

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As System.Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try

    End Sub

    Private Function BuildWait() As String
        Dim ActionString As String
        Dim sDelayInMillisec As Integer

        Try
            '***build the preliminaries
            ActionString = BuildLabel()
            ActionString = ActionString & BuildComment()

            ActionString = ActionString & gCmdInfo(COMMAND_TYPE.WAIT, 1)        'add the command letter 

            sDelayInMillisec = ConvertDelayToMilliSec(mDelayTime)

            ' The line carries milliseconds, the unit the parser expects when it reads this text
            ' back.
            ActionString = ActionString & sDelayInMillisec.ToString() & ","

            ActionString = ActionString & Chr(13)           'terminate the line

            BuildWait = ActionString

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As System.Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try


    End Function

#End Region

#Region "Finish"

    Public Sub CreateFinishCommandFromForm(ByVal pLabel As String, ByVal pComment As String)
        Try
            mCommandType = COMMAND_TYPE.FINISH
            mDescription = gCmdInfo(COMMAND_TYPE.FINISH, 0)
            mLabel = pLabel
            mComment = pComment
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As System.Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Sub

    ''' <summary>
    ''' A finish record has no fields, so any text after the code is ignored and no comma check is
    ''' made. A set holding only label and comment records is also accepted as a finish command.
    ''' </summary>
    Public Sub CreateFinishCommandFromProgramData(ByVal pAction() As String)
        Dim IntrCmd As String = ""

        Try
            'set the common properties
            For Each act As String In pAction
                If act.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.LABEL, 1) Then
                    'if it is a label record
                    mLabel = act.Substring(1, act.Length - 1)
                ElseIf act.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.COMMENT, 1) Then
                    'if it is a comment record
                    'multiple comment lines will be concatenated
                    mComment += act.Substring(1, act.Length - 1)
                ElseIf act.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.FINISH, 1) Then
                    'assume that it is a STOP record
                    'get the entire string
                    IntrCmd = act.Substring(0, act.Length)
                Else
                    'if it is not one recognizable command then raise and exception
                    IntrCmd = act.Substring(0, act.Length)
                    Throw New IDEA_Exception("Invalid Finish Command - " & IntrCmd & "  ", "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "():")
                End If
            Next

            'set the other command properties
            mCommandType = COMMAND_TYPE.FINISH
            mDescription = gCmdInfo(COMMAND_TYPE.FINISH, 0)

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As System.Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Sub

    ''' <summary>
    ''' Field-less line: label, comment, command code, carriage return.
    ''' </summary>
    Private Function BuildFinish() As String
        Dim ActionString As String

        Try

            '***build the preliminaries
            ActionString = BuildLabel()
            ActionString = ActionString & BuildComment()
            ActionString = ActionString & gCmdInfo(COMMAND_TYPE.FINISH, 1)        'add the command letter
            ActionString = ActionString & Chr(13)           'terminate the line

            BuildFinish = ActionString

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As System.Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Function

#End Region

#Region "NoOp"

    Public Sub CreateNoOpCommandFromForm(ByVal pLabel As String, ByVal pComment As String)
        Try
            mCommandType = COMMAND_TYPE.NOOP
            mDescription = gCmdInfo(COMMAND_TYPE.NOOP, 0)
            mLabel = pLabel
            mComment = pComment
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As System.Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Sub

    ''' <summary>
    ''' Same rules as the finish parser: no fields, text after the code ignored, and a missing no-op
    ''' record is not an error.
    ''' </summary>
    Public Sub CreateNoOpCommandFromProgramData(ByVal pAction() As String)
        Dim IntrCmd As String = ""

        Try
            'set the common properties
            For Each act As String In pAction
                If act.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.LABEL, 1) Then
                    'if it is a label record
                    mLabel = act.Substring(1, act.Length - 1)
                ElseIf act.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.COMMENT, 1) Then
                    'if it is a comment record
                    'multiple comment lines will be concatenated
                    mComment += act.Substring(1, act.Length - 1)
                ElseIf act.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.NOOP, 1) Then
                    'assume that it is a NOP command
                    'get the entire string
                    IntrCmd = act.Substring(0, act.Length)
                Else
                    'if it is not one recognizable command then raise and exception
                    IntrCmd = act.Substring(0, act.Length)
                    Throw New IDEA_Exception("Invalid NoOp Command - " & IntrCmd & "  ", "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "():")
                End If
            Next

            'set the other command properties
            mCommandType = COMMAND_TYPE.NOOP
            mDescription = gCmdInfo(COMMAND_TYPE.NOOP, 0)

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As System.Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Sub

    Private Function BuildNoOp() As String
        Dim ActionString As String

        Try
            '***build the preliminaries
            ActionString = BuildLabel()
            ActionString = ActionString & BuildComment()
            ActionString = ActionString & gCmdInfo(COMMAND_TYPE.NOOP, 1)        'add the command letter
            ActionString = ActionString & Chr(13)           'terminate the line

            BuildNoOp = ActionString

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As System.Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Function

#End Region

#Region "Abort"

    Public Sub CreateAbortCommandFromForm(ByVal pLabel As String, ByVal pComment As String)
        Try

            mCommandType = COMMAND_TYPE.ABORT
            mDescription = gCmdInfo(COMMAND_TYPE.ABORT, 0)
            mLabel = pLabel
            mComment = pComment
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As System.Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Sub

    ''' <summary>
    ''' Same rules as the finish parser: no fields, text after the code ignored, and a missing abort
    ''' record is not an error.
    ''' </summary>
    Public Sub CreateAbortCommandFromProgramData(ByVal pAction() As String)
        Dim IntrCmd As String = ""

        Try
            'set the common properties
            For Each act As String In pAction
                If act.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.LABEL, 1) Then
                    'if it is a label record
                    mLabel = act.Substring(1, act.Length - 1)
                ElseIf act.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.COMMENT, 1) Then
                    'if it is a comment record
                    'multiple comment lines will be concatenated
                    mComment += act.Substring(1, act.Length - 1)
                ElseIf act.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.ABORT, 1) Then
                    'assume that it is an Abort command
                    'get the entire string
                    IntrCmd = act.Substring(0, act.Length)
                Else
                    'if it is not one recognizable command then raise and exception
                    IntrCmd = act.Substring(0, act.Length)
                    Throw New IDEA_Exception("Invalid Abort Command - " & IntrCmd & "  ", "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "():")
                End If
            Next

            'set the other command properties
            mCommandType = COMMAND_TYPE.ABORT
            mDescription = gCmdInfo(COMMAND_TYPE.ABORT, 0)

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As System.Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Sub

    Private Function BuildAbort() As String
        Dim ActionString As String

        Try
            '***build the preliminaries
            ActionString = BuildLabel()
            ActionString = ActionString & BuildComment()
            ActionString = ActionString & gCmdInfo(COMMAND_TYPE.ABORT, 1)        'add the command letter
            ActionString = ActionString & Chr(13)           'terminate the line

            BuildAbort = ActionString

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As System.Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Function

#End Region

#Region "ResetCmd"

    Public Sub CreateResetCommandFromForm(ByVal pLabel As String, ByVal pComment As String)
        Try

            mCommandType = COMMAND_TYPE.RESET_CMD
            mDescription = gCmdInfo(COMMAND_TYPE.RESET_CMD, 0)
            mLabel = pLabel
            mComment = pComment
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As System.Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Sub

    ''' <summary>
    ''' Same rules as the finish parser: no fields, text after the code ignored, and a missing reset
    ''' record is not an error.
    ''' </summary>
    Public Sub CreateResetCommandFromProgramData(ByVal pAction() As String)
        Dim IntrCmd As String = ""

        Try
            'set the common properties
            For Each act As String In pAction
                If act.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.LABEL, 1) Then
                    'if it is a label record
                    mLabel = act.Substring(1, act.Length - 1)
                ElseIf act.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.COMMENT, 1) Then
                    'if it is a comment record
                    'multiple comment lines will be concatenated
                    mComment += act.Substring(1, act.Length - 1)
                ElseIf act.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.RESET_CMD, 1) Then
                    'assume that it is an Reset command
                    'get the entire string
                    IntrCmd = act.Substring(0, act.Length)
                Else
                    'if it is not one recognizable command then raise and exception
                    IntrCmd = act.Substring(0, act.Length)
                    Throw New IDEA_Exception("Invalid Reset Command - " & IntrCmd & "  ", "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "():")
                End If
            Next

            'set the other command properties
            mCommandType = COMMAND_TYPE.RESET_CMD
            mDescription = gCmdInfo(COMMAND_TYPE.RESET_CMD, 0)

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As System.Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Sub

    Private Function BuildReset() As String
        Dim ActionString As String

        Try
            '***build the preliminaries
            ActionString = BuildLabel()
            ActionString = ActionString & BuildComment()
            ActionString = ActionString & gCmdInfo(COMMAND_TYPE.RESET_CMD, 1)        'add the command letter
            ActionString = ActionString & Chr(13)           'terminate the line

            BuildReset = ActionString

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As System.Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Function

#End Region

#Region "SetPosition"

    ''' <summary>
    ''' The form position is converted to 64th steps, so mPosition holds the value exactly as it
    ''' will be written to the program line. An empty position stays empty and builds as the code
    ''' followed by a lone comma.
    ''' </summary>
    Public Sub CreateSetPositionCommandFromForm(ByVal pPosition As String, ByVal pLabel As String, ByVal pComment As String)
        Try
            mCommandType = COMMAND_TYPE.SET_POSITION
            mDescription = gCmdInfo(COMMAND_TYPE.SET_POSITION, 0)
            If pPosition = "" Then
                mPosition = ""
            Else
                mPosition = ConvertPositionTo64thSteps(pPosition).ToString()
            End If
            mLabel = pLabel
            mComment = pComment
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As System.Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Sub

    ''' <summary>
    ''' The position text is kept as read, with no conversion, because mPosition already holds the
    ''' text that BuildSetPosition writes back. Record and comma rules are as in the go-to-sub
    ''' parser.
    ''' </summary>
    Public Sub CreateSetPositionCommandFromProgramData(ByVal pAction() As String)
        Dim actionsplit() As String
        Dim IntrCmd As String = ""

        Try
            'set the common properties
            For Each act As String In pAction
                If act.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.LABEL, 1) Then
                    'if it is a label record
                    mLabel = act.Substring(1, act.Length - 1)
                ElseIf act.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.COMMENT, 1) Then
                    'if it is a comment record
                    'multiple comment lines will be concatenated
                    mComment += act.Substring(1, act.Length - 1)
                ElseIf act.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.SET_POSITION, 1) Then
                    'assume that it is a set position record
                    'get the entire string
                    IntrCmd = act.Substring(0, act.Length)
                Else
                    'if it is not one recognizable command then raise and exception
                    IntrCmd = act.Substring(0, act.Length)
                    Throw New IDEA_Exception("Invalid Set Position Command - " & IntrCmd & "  ", "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "():")
                End If
            Next

            'split the interpreted command at the comma
            actionsplit = IntrCmd.Split(","c)

            'check for values in the string array; it should contain 2 values
            'the position and a comma
            If actionsplit.Length <> 2 Then
                'raise an exception and
                Throw New IDEA_Exception("Invalid Set Position Command - " & IntrCmd & "  ", "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "():")
            End If

            'remove the extra space to keep only the first number in the position
            actionsplit(0) = actionsplit(0).Substring(1, actionsplit(0).Length - 1) 'skip the extra <space> character

            'set the other command properties
            mCommandType = COMMAND_TYPE.SET_POSITION
            mDescription = gCmdInfo(COMMAND_TYPE.SET_POSITION, 0)
            ' No numeric or range check is made on the position here; whatever followed the
            ' command code is stored.
            mPosition = actionsplit(0)

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As System.Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Sub

    Private Function BuildSetPosition() As String
        Dim ActionString As String

        Try
            '***build the preliminaries
            ActionString = BuildLabel()
            ActionString = ActionString & BuildComment()

            ActionString = ActionString & gCmdInfo(COMMAND_TYPE.SET_POSITION, 1)        'add the command letter


            ' An empty position gives the code followed directly by the comma.
            ActionString = ActionString & mPosition & ","           'add the position and a comma
            ActionString = ActionString & Chr(13)           'terminate the line

            BuildSetPosition = ActionString

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As System.Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try


    End Function

#End Region

#Region "IntOnPos"

    ''' <summary>
    ''' The form path uses the rounded 64th-step conversion, unlike set position. It stores
    ''' mDestinationLabel; BuildIntOnPosition writes mDestinationAddress, which this method does not
    ''' set.
    ''' </summary>
    Public Sub CreateIntOnPositionCommandFromForm(ByVal pPosition As String, ByVal pDestinationLabel As String, _
                                                  ByVal pIntOnPosIndex As Integer, ByVal pLabel As String, _
                                                  ByVal pComment As String)
        Try
            mCommandType = COMMAND_TYPE.INT_ON_POS
            mDescription = gCmdInfo(COMMAND_TYPE.INT_ON_POS, 0)
            If pPosition = "" Then
                mPosition = ""
            Else
                mPosition = ConvertPositionToRounded64thSteps(pPosition).ToString()
            End If
            mDestinationLabel = pDestinationLabel
            ' The index is stored as given; 5 is the value BuildIntOnPosition writes as the null
            ' priority 10.
            mIntOnPosPriorityIndex = pIntOnPosIndex
            mLabel = pLabel
            mComment = pComment
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As System.Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Sub

    ''' <summary>
    ''' The record must hold exactly three commas: position, destination address, priority, then a
    ''' remainder after the last comma that is ignored. Only the position loses its first character,
    ''' the command code. For the code followed by "3200,120,2," the position is "3200", the address
    ''' "120" and the priority 2.
    ''' </summary>
    Public Sub CreateIntOnPositionCommandFromProgramData(ByVal pAction() As String)

        Dim actionsplit() As String
        Dim IntrCmd As String = ""

        Try
            'set the common properties
            For Each act As String In pAction
                If act.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.LABEL, 1) Then
                    'if it is a label record
                    mLabel = act.Substring(1, act.Length - 1)
                ElseIf act.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.COMMENT, 1) Then
                    'if it is a comment record
                    'multiple comment lines will be concatenated
                    mComment += act.Substring(1, act.Length - 1)
                ElseIf act.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.INT_ON_POS, 1) Then
                    'assume that it is an interrupt on position record
                    'get the entire string
                    IntrCmd = act.Substring(0, act.Length)
                Else
                    'if it is not one recognizable command then raise and exception
                    IntrCmd = act.Substring(0, act.Length)
                    Throw New IDEA_Exception("Invalid Interrupt On Position Command - " & IntrCmd & "  ", "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "():")
                End If
            Next

            'split the interpreted command at the comma
            actionsplit = IntrCmd.Split(","c)

            'check for values in the string array; it should contain 4 values
            'position, destination address, interrupt priority and a comma
            If actionsplit.Length <> 4 Then
                'raise an exception and
                Throw New IDEA_Exception("Invalid Interrupt On Position Command - " & IntrCmd & "  ", "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "():")
            End If
            'remove the extra space to keep only the first number in the position
            actionsplit(0) = actionsplit(0).Substring(1, actionsplit(0).Length - 1)
            'set the position
            mPosition = actionsplit(0)

            ' Priority 10 is the null priority. It is stored as index 5 with an empty destination
            ' address, and the address field is neither read nor range-checked. Any other priority
            ' number is stored directly as the index, and its address goes through
            ' CheckDestinationAddress.
            If ConvertStringToInt(actionsplit(2)) = 10 Then
                'set the priority index to 5 for NULL priority 10
                mIntOnPosPriorityIndex = 5
                'set the destination address to empty string
                mDestinationAddress = ""
            Else
                'set the priority index
                mIntOnPosPriorityIndex = ConvertStringToInt(actionsplit(2))
                'set the destination address
                'check if the destination address is on the correct range
                mDestinationAddress = CheckDestinationAddress(actionsplit(1))
            End If

            'set the other command properties
            mCommandType = COMMAND_TYPE.INT_ON_POS
            mDescription = gCmdInfo(COMMAND_TYPE.INT_ON_POS, 0)

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As System.Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try

    End Sub

    ''' <summary>
    ''' Example: position "3200", address "120" and index 2 give the code followed by "3200,120,2,"
    ''' and a carriage return.
    ''' </summary>
    Private Function BuildIntOnPosition() As String
        Dim ActionString As String

        Try
            '***build the preliminaries
            ActionString = BuildLabel()
            ActionString = ActionString & BuildComment()

            ActionString = ActionString & gCmdInfo(COMMAND_TYPE.INT_ON_POS, 1)        'add the command letter

            ActionString = ActionString & mPosition & ","           'add the position
            ActionString = ActionString & mDestinationAddress & ","     'add the destination address
            ' Index 5 is written back as priority 10 with the empty address left by the parser, so
            ' a null entry read as position, empty address and 10 comes out in the same shape.
            ' Other indexes are written as their plain number.
            If mIntOnPosPriorityIndex = 5 Then
                'for null priority, add 10 and comma
                ActionString = ActionString & "10,"
            Else
                'for valid priority indexes, add the index and comma
                ActionString = ActionString & (mIntOnPosPriorityIndex).ToString() & ","
            End If
            ActionString = ActionString & Chr(13)           'terminate the line

            BuildIntOnPosition = ActionString

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As System.Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Function

#End Region

#Region "SetOutputs"

    ''' <summary>
    ''' Each output index maps as 0 to X, 1 to H, 2 to L and any other value to X, each followed by
    ''' a space. Indexes 1, 2, 0 and 7 give "H L X X ", always eight characters with a trailing
    ''' space.
    ''' </summary>
    Public Sub CreateSetOutputsCommandFromForm(ByVal pOut1 As Integer, ByVal pOut2 As Integer, ByVal pOut3 As Integer, _
                                               ByVal pOut4 As Integer, ByVal pLabel As String, ByVal pComment As String)

        Try
            mCommandType = COMMAND_TYPE.SET_OUTPUTS
            mDescription = gCmdInfo(COMMAND_TYPE.SET_OUTPUTS, 0)
            mOutput1Index = pOut1
            mOutput2Index = pOut2
            mOutput3Index = pOut3
            mOutput4Index = pOut4
            mLabel = pLabel
            mComment = pComment

            'create the abbreviation string
            mAbbreviation = ""
            ' Because the abbreviation was just reset to empty, a repeated call does not append to
            ' an old abbreviation. The Select statements read the Output1Index to Output4Index
            ' members, not the fields assigned above.
            Select Case Output1Index
                Case 0 : mAbbreviation = mAbbreviation & "X "
                Case 1 : mAbbreviation = mAbbreviation & "H "
                Case 2 : mAbbreviation = mAbbreviation & "L "
                Case Else : mAbbreviation = mAbbreviation & "X "
            End Select
            Select Case Output2Index
                Case 0 : mAbbreviation = mAbbreviation & "X "
                Case 1 : mAbbreviation = mAbbreviation & "H "
                Case 2 : mAbbreviation = mAbbreviation & "L "
                Case Else : mAbbreviation = mAbbreviation & "X "
            End Select
            Select Case Output3Index
                Case 0 : mAbbreviation = mAbbreviation & "X "
                Case 1 : mAbbreviation = mAbbreviation & "H "
                Case 2 : mAbbreviation = mAbbreviation & "L "
                Case Else : mAbbreviation = mAbbreviation & "X "
            End Select
            Select Case Output4Index
                Case 0 : mAbbreviation = mAbbreviation & "X "
                Case 1 : mAbbreviation = mAbbreviation & "H "
                Case 2 : mAbbreviation = mAbbreviation & "L "
                Case Else : mAbbreviation = mAbbreviation & "X "
            End Select

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As System.Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodBase.GetCurrentMethod().Name & "(): ")
        End Try

    End Sub

#End Region

End Class
