' Builds the command lines for setting and overriding outputs and inputs, running to labels, and
' managing, running, debugging and querying stored programs. Each public Create method records
' mCommandType, takes mDescription from column 0 of gCmdInfo, and stores its parameters in member
' fields. The matching private Build method reads those fields back and writes a single text line:
' the command prefix from column 1 of gCmdInfo, then any fields, then vbCr. Create must therefore
' run before its Build method. CreateSetOutputsCommandFromProgramData works the other way, parsing
' program text back into the same fields that BuildSetOutputs writes out. Any IDEA_Exception is
' rethrown as it is, and any other exception is wrapped in an IDEA_Exception that names the
' current method.
Option Strict On
Option Explicit On

Partial Public Class cCommand

    '---------------------------
    'Command Members
    '---------------------------

    'Creates Set Outputs Command from program data
    'command is initialized a base data from cCommand Definitions collection in gCmdInfo
    Public Sub CreateSetOutputsCommandFromProgramData(ByVal pAction() As String)
        ' Holds the Set Outputs text split on commas: the bit map with its prefix in element 0,
        ' and the delay in element 1.
        Dim lCmdData As String()
        Dim lCmd As String = ""
        ' Integer form of the bit map. Its upper four bits switch outputs on, and its lower four
        ' bits choose high or low for each output that is on.
        Dim lSetByte As Integer
        Try

            'lAction should be 2 sub STRINGS - Output Bit Map,Delay Time 
            For Each lString As String In pAction
                ' Each piece is sorted by its first character against the one-character prefixes
                ' in column 1 of gCmdInfo. An empty piece makes Substring throw, and that error is
                ' wrapped by the general handler at the end. If several label pieces appear, the
                ' last one wins.
                If lString.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.LABEL, 1) Then
                    mLabel = lString.Substring(1, lString.Length - 1)
                ElseIf lString.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.COMMENT, 1) Then
                    ' Comment pieces are appended to mComment with no separator, so several
                    ' comment pieces join into one string.
                    mComment += lString.Substring(1, lString.Length - 1)
                ElseIf lString.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.SET_OUTPUTS, 1) Then
                    ' The whole piece is kept, prefix included. If more than one Set Outputs piece
                    ' appears, only the last one is used.
                    lCmd = lString.Substring(0, lString.Length)

                Else
                    'Throw exception, invalid Set Outputs data
                    lCmd = lString.Substring(0, lString.Length)
                    ' An unknown prefix stops the whole parse. Any mLabel or mComment text set
                    ' from earlier pieces is left in place.
                    Throw New IDEA_Exception("Invalid Set Outputs Command - " & lCmd & "  ", "Exception in cCommand::" & _
                                            System.Reflection.MethodBase.GetCurrentMethod.Name & "():")
                End If
            Next

            'SEt COMMAND is of form "SO5,7" - Set Outputs, with bit map - 5, delay 7 ms.
            'Split lAction based on comma, only lAction(0) is used
            lCmdData = lCmd.Split(","c)
            ' With no Set Outputs piece, lCmd stays empty and Split returns one element, so it is
            ' rejected here. Text with an extra comma, such as three fields, is also rejected. The
            ' trailing comma that BuildSetOutputs writes gives two elements, the second empty, so
            ' its output passes this check.
            If lCmdData.Length <> 2 Then  'should only have 2 entries, bit map and delay time
                Throw New IDEA_Exception("Invalid Set Outputs Command - " & lCmd & "  ", "Exception in cCommand::" & _
                                            System.Reflection.MethodBase.GetCurrentMethod.Name & "():")
            Else
                ' Removes the single prefix character matched earlier, leaving only the bit-map
                ' digits. The delay in lCmdData(1) only has to exist; it is never converted or
                ' stored.
                lCmdData(0) = lCmdData(0).Substring(1, lCmdData(0).Length - 1)
                ' The conversion is done by cUtilities.ConvertStringToInt. Any failure it raises
                ' reaches the catch blocks below.
                lSetByte = cUtilities.ConvertStringToInt(lCmdData(0))
                ' Resets all four indexes first, so an output whose enable bit is clear ends at 0
                ' and does not keep a value from an earlier use of this object.
                mOutput1Index = 0
                mOutput2Index = 0
                mOutput3Index = 0
                mOutput4Index = 0

                ' Each output is decoded the same way: an upper enable bit, then a lower bit that
                ' picks 1 (set) or 2 (clear). For output 4 these are BIT_POS.SEVEN and
                ' BIT_POS.THREE. If the enable bit is clear, the lower bit is ignored. This
                ' mirrors the values added in BuildSetOutputs, where output 4 adds 136 or 128.
                If cUtilities.ExamineBit(lSetByte, BIT_POS.SEVEN) Then
                    If cUtilities.ExamineBit(lSetByte, BIT_POS.THREE) Then
                        mOutput4Index = 1
                    Else
                        mOutput4Index = 2
                    End If
                End If

                ' Output 3 uses BIT_POS.SIX as its enable bit and BIT_POS.TWO to choose between 1
                ' and 2.
                If cUtilities.ExamineBit(lSetByte, BIT_POS.SIX) Then
                    If cUtilities.ExamineBit(lSetByte, BIT_POS.TWO) Then
                        mOutput3Index = 1
                    Else
                        mOutput3Index = 2
                    End If
                End If

                ' Output 2 uses BIT_POS.FIVE as its enable bit and BIT_POS.ONE to choose between 1
                ' and 2.
                If cUtilities.ExamineBit(lSetByte, BIT_POS.FIVE) Then
                    If cUtilities.ExamineBit(lSetByte, BIT_POS.ONE) Then
                        mOutput2Index = 1
                    Else
                        mOutput2Index = 2
                    End If
                End If

                ' Output 1 uses BIT_POS.FOUR as its enable bit and BIT_POS.ZERO to choose between
                ' 1 and 2. Example: 49 is 32 + 16 + 1, which gives output 1 = 1 and output 2 = 2,
                ' with outputs 3 and 4 at 0.
                If cUtilities.ExamineBit(lSetByte, BIT_POS.FOUR) Then
                    If cUtilities.ExamineBit(lSetByte, BIT_POS.ZERO) Then
                        mOutput1Index = 1
                    Else
                        mOutput1Index = 2
                    End If
                End If

                'At this point we know Set Outputs, with output bytes lSetByte
                'Need to determine the individual OutputX value types - not known at startup

                'Build Abbreviation String
                mAbbreviation = ""
                ' Builds four space-separated tokens in order from output 1 to output 4: H for 1,
                ' L for 2, and X for 0 or any other value. The value 49 from the example above
                ' gives "H L X X ", trailing space included.
                Select Case Output1Index
                    Case 0
                        mAbbreviation &= "X "
                    Case 1
                        mAbbreviation &= "H "
                    Case 2
                        mAbbreviation &= "L "
                    Case Else
                        mAbbreviation &= "X "
                End Select
                Select Case Output2Index
                    Case 0
                        mAbbreviation &= "X "
                    Case 1
                        mAbbreviation &= "H "
                    Case 2
                        mAbbreviation &= "L "
                    Case Else
                        mAbbreviation &= "X "
                End Select
                Select Case Output3Index
                    Case 0
                        mAbbreviation &= "X "
                    Case 1
                        mAbbreviation &= "H "
                    Case 2
                        mAbbreviation &= "L "
                    Case Else
                        mAbbreviation &= "X "
                End Select
                Select Case Output4Index
                    Case 0
                        mAbbreviation &= "X "
                    Case 1
                        mAbbreviation &= "H "
                    Case 2
                        mAbbreviation &= "L "
                    Case Else
                        mAbbreviation &= "X "
                End Select

                ' Type and description are set only after parsing has succeeded. A rejected line
                ' leaves mCommandType as it was.
                mCommandType = COMMAND_TYPE.SET_OUTPUTS
                mDescription = gCmdInfo(COMMAND_TYPE.SET_OUTPUTS, 0)


            End If

        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub
    ''' <summary>
    ''' Turns the four output indexes back into a decimal bit map. Each output adds its enable bit
    ''' (16, 32, 64 or 128) when its index is 2. When its index is 1, it adds the enable bit plus a
    ''' high flag (1, 2, 4 or 8), giving 17, 34, 68 or 136. Any other index adds nothing.
    ''' </summary>
    Private Function BuildSetOutputs() As String
        Dim lcommand As String
        Dim lSetByte As Integer = 0
        Try
            ' Label and comment text go before the Set Outputs prefix. BuildLabel and BuildComment
            ' supply that text.
            lcommand = BuildLabel()

            lcommand += BuildComment()
            lcommand += gCmdInfo(COMMAND_TYPE.SET_OUTPUTS, 1)

            ' Example: output 1 = 1 and output 2 = 2, with the rest 0, gives 17 + 32 = 49.
            If mOutput1Index = 2 Then
                lSetByte += 16
            ElseIf mOutput1Index = 1 Then
                lSetByte += 17
            End If

            If mOutput2Index = 2 Then
                lSetByte += 32
            ElseIf mOutput2Index = 1 Then
                lSetByte += 34
            End If

            If mOutput3Index = 2 Then
                lSetByte += 64
            ElseIf mOutput3Index = 1 Then
                lSetByte += 68
            End If

            If mOutput4Index = 2 Then
                lSetByte += 128
            ElseIf mOutput4Index = 1 Then
                lSetByte += 136
            End If
            ' The comma is followed by an empty delay field. That still splits into exactly two
            ' parts, so the parser above accepts this line.
            lcommand += lSetByte.ToString + ","
            lcommand += vbCr

            BuildSetOutputs = lcommand
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function
    ''' <summary>
    ''' Stores the four input indexes as given, with no range check. In BuildSetInputs only 1 and 2
    ''' add anything to the bit map.
    ''' </summary>
    Public Sub CreateSetInputsCommand(ByVal pIn1 As Integer, ByVal pIn2 As Integer, ByVal pIn3 As Integer, _
                                      ByVal pIn4 As Integer)
        Try
            mCommandType = COMMAND_TYPE.SET_INPUTS
            mDescription = gCmdInfo(COMMAND_TYPE.SET_INPUTS, 0)
            mInput1Index = pIn1
            mInput2Index = pIn2
            mInput3Index = pIn3
            mInput4Index = pIn4
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same bit-map values as BuildSetOutputs, but writes no label or comment and no
    ''' trailing comma. Example: inputs 2, 0, 1, 0 give 16 + 68 = 84, so the line is the prefix,
    ''' then "84", then vbCr.
    ''' </summary>
    Private Function BuildSetInputs() As String
        Dim lcommand As String
        Dim lSetByte As Integer = 0
        Try
            lcommand = gCmdInfo(COMMAND_TYPE.SET_INPUTS, 1)

            If mInput1Index = 2 Then
                lSetByte += 16
            ElseIf mInput1Index = 1 Then
                lSetByte += 17
            End If

            If mInput2Index = 2 Then
                lSetByte += 32
            ElseIf mInput2Index = 1 Then
                lSetByte += 34
            End If

            If mInput3Index = 2 Then
                lSetByte += 64
            ElseIf mInput3Index = 1 Then
                lSetByte += 68
            End If

            If mInput4Index = 2 Then
                lSetByte += 128
            ElseIf mInput4Index = 1 Then
                lSetByte += 136
            End If
            ' The value is written in decimal text, not as a raw byte.
            lcommand += lSetByte.ToString

            lcommand += vbCr

            BuildSetInputs = lcommand
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function
    ''' <summary>
    ''' Stores the override value unchanged. BuildOverrideInputs writes it out in decimal.
    ''' </summary>
    Public Sub CreateOverrideInputsCommand(ByVal override As Integer)
        Try
            mCommandType = COMMAND_TYPE.INPUT_OVERRIDE
            mDescription = gCmdInfo(COMMAND_TYPE.INPUT_OVERRIDE, 0)

            mInputOverride = override
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub
    ''' <summary>
    ''' The line holds the prefix and the decimal override value, with no separator or trailing
    ''' comma.
    ''' </summary>
    Private Function BuildOverrideInputs() As String
        Dim lcommand As String

        Try
            lcommand = gCmdInfo(COMMAND_TYPE.INPUT_OVERRIDE, 1)

            lcommand += mInputOverride.ToString

            lcommand += vbCr

            BuildOverrideInputs = lcommand
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function
    ''' <summary>
    ''' Query commands like this one carry no data. Create sets only the type and description, and
    ''' Build writes only the prefix and vbCr.
    ''' </summary>
    Public Sub CreateGetOverrideCommand()
        Try
            mCommandType = COMMAND_TYPE.GET_OVERRIDE
            mDescription = gCmdInfo(COMMAND_TYPE.GET_OVERRIDE, 0)
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub
    Private Function BuildGetOverride() As String
        Dim lcommand As String
        Try
            lcommand = gCmdInfo(COMMAND_TYPE.GET_OVERRIDE, 1)

            lcommand += vbCr

            BuildGetOverride = lcommand
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function
    ''' <summary>
    ''' Overwrites mLabel. That same field holds the label read by
    ''' CreateSetOutputsCommandFromProgramData.
    ''' </summary>
    Public Sub CreateRunToLabel(ByVal label As String)
        Try
            mCommandType = COMMAND_TYPE.RUN_TO_LABEL
            mDescription = gCmdInfo(COMMAND_TYPE.RUN_TO_LABEL, 0)
            mLabel = label
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub
    Private Function BuildRunToLabel() As String
        Dim lcommand As String = ""
        Try
            lcommand = gCmdInfo(COMMAND_TYPE.RUN_TO_LABEL, 1)
            ' PadRight widens the label to at least 10 characters, but does not cut a longer
            ' label. A label of Nothing makes the call throw, and the general handler wraps that
            ' error. Unlike the program commands, no comma follows.
            lcommand += mLabel.PadRight(10, " "c)
            lcommand += vbCr
            BuildRunToLabel = lcommand
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function
    ''' <summary>
    ''' Records the program name and page range for BuildProgramCommand. None of the values is
    ''' checked here.
    ''' </summary>
    Public Sub CreateProgramCommand(ByVal name As String, ByVal startPage As Integer, ByVal numPages As Integer)
        Try
            mCommandType = COMMAND_TYPE.PROGRAM
            mDescription = gCmdInfo(COMMAND_TYPE.PROGRAM, 0)
            mProgramName = name
            mStartPage = startPage
            mNumPages = numPages
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub
    Private Function BuildProgramCommand() As String
        Dim lcommand As String = ""
        Try
            lcommand = gCmdInfo(COMMAND_TYPE.PROGRAM, 1)
            ' Example: name "ABC", start page 2 and 5 pages give the prefix, then "ABC" padded to
            ' 10 characters, then ",2,5,", then vbCr. Each field ends with a comma.
            lcommand += mProgramName.PadRight(10, " "c) & ","
            lcommand += mStartPage.ToString & ","
            lcommand += mNumPages.ToString & ","
            lcommand += vbCr
            BuildProgramCommand = lcommand
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function
    ''' <summary>
    ''' Stores the password and program name that BuildRecallProgram writes out in that order.
    ''' </summary>
    Public Sub CreateRecallProgram(ByVal password As String, ByVal progName As String)
        Try
            mCommandType = COMMAND_TYPE.RECALL_PROG
            mDescription = gCmdInfo(COMMAND_TYPE.RECALL_PROG, 0)
            mPassword = password
            mProgramName = progName
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub
    Private Function BuildRecallProgram() As String
        Dim lcommand As String = ""
        Try
            lcommand = gCmdInfo(COMMAND_TYPE.RECALL_PROG, 1)
            ' The password comes before the program name. Each is padded to at least 10 characters
            ' and followed by a comma.
            lcommand += mPassword.PadRight(10, " "c) & ","
            lcommand += mProgramName.PadRight(10, " "c) & ","
            lcommand += vbCr
            BuildRecallProgram = lcommand
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function
    ''' <summary>
    ''' Only the program name is stored. BuildDeleteProgram pads it and adds a comma.
    ''' </summary>
    Public Sub CreateDeleteProgram(ByVal programName As String)
        Try
            mCommandType = COMMAND_TYPE.DELETE_PROG
            mDescription = gCmdInfo(COMMAND_TYPE.DELETE_PROG, 0)
            mProgramName = programName
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub
    ''' <summary>
    ''' The delete line holds the prefix, the name padded to at least 10 characters, a comma, and
    ''' vbCr.
    ''' </summary>
    Private Function BuildDeleteProgram() As String
        Dim lcommand As String = ""
        Try
            lcommand = gCmdInfo(COMMAND_TYPE.DELETE_PROG, 1)
            lcommand += mProgramName.PadRight(10, " "c) & ","
            lcommand += vbCr
            BuildDeleteProgram = lcommand
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function
    ''' <summary>
    ''' Overwrites mProgramName, which is shared with the program, recall, delete and debug
    ''' commands.
    ''' </summary>
    Public Sub CreateRunProgram(ByVal programName As String)
        Try
            mCommandType = COMMAND_TYPE.RUN_PROG
            mDescription = gCmdInfo(COMMAND_TYPE.RUN_PROG, 0)
            mProgramName = programName
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub
    ''' <summary>
    ''' Same layout as the delete line: the prefix, then the padded name, then a comma.
    ''' </summary>
    Private Function BuildRunProgram() As String
        Dim lcommand As String = ""
        Try
            lcommand = gCmdInfo(COMMAND_TYPE.RUN_PROG, 1)
            lcommand += mProgramName.PadRight(10, " "c) & ","
            lcommand += vbCr
            BuildRunProgram = lcommand
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function
    Public Sub CreateSingleStep()
        Try
            mCommandType = COMMAND_TYPE.SINGLE_STEP
            mDescription = gCmdInfo(COMMAND_TYPE.SINGLE_STEP, 0)
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub
    ''' <summary>
    ''' Writes only the prefix and vbCr.
    ''' </summary>
    Private Function BuildSingleStep() As String
        Dim lcommand As String = ""
        Try
            lcommand = gCmdInfo(COMMAND_TYPE.SINGLE_STEP, 1)
            lcommand += vbCr
            BuildSingleStep = lcommand
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function
    ''' <summary>
    ''' Parameters arrive as name, then password. BuildStartDebug writes them the other way round.
    ''' </summary>
    Public Sub CreateStartDebug(ByVal progName As String, ByVal pass As String)
        Try
            mCommandType = COMMAND_TYPE.START_DEBUG
            mDescription = gCmdInfo(COMMAND_TYPE.START_DEBUG, 0)
            mProgramName = progName
            mPassword = pass
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub
    Private Function BuildStartDebug() As String
        Dim lcommand As String = ""
        Try
            ' The output order is the same as the recall line: padded password, comma, padded
            ' program name, comma.
            lcommand = gCmdInfo(COMMAND_TYPE.START_DEBUG, 1)
            lcommand += mPassword.PadRight(10, " "c) & ","
            lcommand += mProgramName.PadRight(10, " "c) & ","
            lcommand += vbCr
            BuildStartDebug = lcommand
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function
    Public Sub CreateReadError()
        Try
            mCommandType = COMMAND_TYPE.READ_ERROR
            mDescription = gCmdInfo(COMMAND_TYPE.READ_ERROR, 0)
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub
    ''' <summary>
    ''' Writes only the prefix and vbCr, like the other query commands.
    ''' </summary>
    Private Function BuildReadError() As String
        Dim lcommand As String = ""
        Try
            lcommand = gCmdInfo(COMMAND_TYPE.READ_ERROR, 1)
            lcommand += vbCr
            BuildReadError = lcommand
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function
    Public Sub CreateReadVersion()
        Try
            mCommandType = COMMAND_TYPE.READ_VERSION
            mDescription = gCmdInfo(COMMAND_TYPE.READ_VERSION, 0)
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub
    ''' <summary>
    ''' Writes only the prefix and vbCr, like the other query commands.
    ''' </summary>
    Private Function BuildReadVersion() As String
        Dim lcommand As String = ""
        Try
            lcommand = gCmdInfo(COMMAND_TYPE.READ_VERSION, 1)
            lcommand += vbCr
            BuildReadVersion = lcommand
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function
    Public Sub CreateReadName()
        Try
            mCommandType = COMMAND_TYPE.READ_NAME
            mDescription = gCmdInfo(COMMAND_TYPE.READ_NAME, 0)
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub
    ''' <summary>
    ''' Writes only the prefix and vbCr, like the other query commands.
    ''' </summary>
    Private Function BuildReadName() As String
        Dim lcommand As String = ""
        Try
            lcommand = gCmdInfo(COMMAND_TYPE.READ_NAME, 1)
            lcommand += vbCr
            BuildReadName = lcommand
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function
    Public Sub CreateGetPosition()
        Try
            mCommandType = COMMAND_TYPE.GET_POS
            mDescription = gCmdInfo(COMMAND_TYPE.GET_POS, 0)
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub
    ''' <summary>
    ''' Writes only the prefix and vbCr, like the other query commands.
    ''' </summary>
    Private Function BuildGetPosition() As String
        Dim lcommand As String = ""
        Try
            lcommand = gCmdInfo(COMMAND_TYPE.GET_POS, 1)
            lcommand += vbCr
            BuildGetPosition = lcommand
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function
    ''' <summary>
    ''' Stores both the part number and the units. BuildPartNumber writes only the part number.
    ''' </summary>
    Public Sub CreatePartNumber(ByVal partNumber As String, ByVal units As String)
        Try
            mCommandType = COMMAND_TYPE.PART_NUM
            mDescription = gCmdInfo(COMMAND_TYPE.PART_NUM, 0)
            mPartNumber = partNumber
            mUnits = units
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub
    Private Function BuildPartNumber() As String
        Dim lcommand As String = ""
        Try
            lcommand = gCmdInfo(COMMAND_TYPE.PART_NUM, 1)
            ' The part number is padded to at least 10 characters and followed by a comma. A part
            ' number of Nothing throws, and the error is wrapped below.
            lcommand += mPartNumber.PadRight(10, " "c) & ","
            lcommand += vbCr
            BuildPartNumber = lcommand
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function
    Public Sub CreateDriveExecuting()
        Try
            mCommandType = COMMAND_TYPE.DRIVE_EXEC
            mDescription = gCmdInfo(COMMAND_TYPE.DRIVE_EXEC, 0)
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub
    ''' <summary>
    ''' Writes only the prefix and vbCr.
    ''' </summary>
    Private Function BuildDriveExecuting() As String
        Dim lcommand As String = ""
        Try
            lcommand = gCmdInfo(COMMAND_TYPE.DRIVE_EXEC, 1)
            lcommand += vbCr
            BuildDriveExecuting = lcommand
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function
    Public Sub CreateReadDriveCurrent()
        Try
            mCommandType = COMMAND_TYPE.READ_DRIVE_CURRENT
            mDescription = gCmdInfo(COMMAND_TYPE.READ_DRIVE_CURRENT, 0)

        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub
    ''' <summary>
    ''' Writes only the prefix and vbCr.
    ''' </summary>
    Private Function BuildReadDriveCurrent() As String
        Dim lcommand As String = ""
        Try
            lcommand = gCmdInfo(COMMAND_TYPE.READ_DRIVE_CURRENT, 1)
            lcommand += vbCr
            BuildReadDriveCurrent = lcommand
        Catch IDEAException As IDEA_Exception
            Throw IDEAException
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & _
                System.Reflection.MethodBase.GetCurrentMethod.Name & "(): ")
        End Try
    End Function

End Class
