' Holds the motion commands of a driver program: index moves (extend or retract), move-to,
' continuous move, jump-N-times and programmable stop. Most kinds have two ways in. A form path
' takes editor units and converts them to step rates and sixty-fourth steps. A program-data path
' parses an array of prefixed strings read from the driver, converting milliamps and milliseconds
' into editor units. Both paths fill the class's shared m-fields, and the private Build functions
' read those fields back out, reversing each conversion to write a comma-separated command line
' that ends with a carriage return.
Partial Public Class cCommand

#Region "Variables"

#End Region

#Region "Index"

    ''' <summary>
    ''' The command is generated from the program running data. Data is built based on index commands sent 
    ''' to the driver.
    ''' </summary>
    ''' <param name="pAction"></param>
    ''' <remarks></remarks>
    Public Sub CreateIndexCommandFromProgramData(ByVal pAction() As String)

        ' Parses one index command from driver data. The sign of the distance decides the command
        ' type (RETRACT when negative, EXTEND otherwise), and mDistance itself is stored without a
        ' sign, so BuildIndex has to put the sign back from mCommandType.
        Dim param() As String
        Dim tempStr As String = ""
        Dim delay As Double
        Dim retract As Boolean = False
        Dim stepModeIndex As Integer
        Dim hold_i As Double
        Dim run_i As Double
        ' The boost flags start on and are switched off only when the accel or decel current in
        ' the data differs from the run current.
        Dim accelBoostOn As Integer = 1
        Dim decelBoostOn As Integer = 1

        Try
            ' Each entry is sorted by its first character: the label prefix, the comment prefix or
            ' the index letter. Any other entry aborts the parse. An empty entry makes
            ' Substring(0, 1) throw, and the general catch wraps that error. Comment entries are
            ' appended to whatever mComment already held, with no separator. For label and command
            ' entries, the last one seen wins.
            For Each subStr As String In pAction
                If subStr.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.LABEL, 1) Then
                    mLabel = subStr.Substring(1, subStr.Length - 1)
                ElseIf subStr.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.COMMENT, 1) Then
                    mComment &= subStr.Substring(1, subStr.Length - 1)
                ElseIf subStr.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.INDEX, 1) Then
                    tempStr = subStr.Substring(0, subStr.Length)
                Else
                    tempStr = subStr.Substring(0, subStr.Length)
                    Throw New IDEA_Exception("Invalid Index Command - " & tempStr & "  ", _
                                                "Exception in cCommand::" & Reflection.MethodInfo.GetCurrentMethod.Name & "():")
                End If
            Next

            ' After the letter, the fields are: distance, speed, start speed, end speed, accel
            ' rate, decel rate, run mA, hold mA, accel mA, decel mA, delay ms and step mode. The
            ' thirteenth piece is whatever follows the comma that BuildIndex writes after the last
            ' value. If no index entry was present, tempStr is empty, Split yields one piece and
            ' the count check throws.
            param = tempStr.Split(",")

            If param.Length <> 13 Then
                Throw New IDEA_Exception("Invalid Index Command - " & tempStr & "  ", _
                                            "Exception in cCommand::" & Reflection.MethodInfo.GetCurrentMethod.Name & "():")
            End If

            ' The minus sign is searched for anywhere in the first field, including after the
            ' command letter.
            If param(0).Contains("-") Then
                retract = True
            End If

            ' Removes the command letter first, then the sign, which is taken to be the next
            ' character. For example, the letter followed by -1000 becomes -1000 and then 1000.
            param(0) = param(0).Substring(1, param(0).Length - 1)
            If param(0).Contains("-") Then
                param(0) = param(0).Substring(1, param(0).Length - 1)
            End If

            ' Currents arrive in milliamps and are kept in editor units. BuildIndex converts them
            ' back with ConvertRunHoldCurrentToMilliamps.
            run_i = cUtilities.ConvertMilliampsToRunHoldCurrent(param(6))
            hold_i = cUtilities.ConvertMilliampsToRunHoldCurrent(param(7))

            ' This compares the raw text, so boost stays on only when the accel or decel field
            ' matches the run field character for character; 500 and 0500 count as different.
            If param(6) <> param(8) Then
                accelBoostOn = 0
            End If
            If param(6) <> param(9) Then
                decelBoostOn = 0
            End If

            ' The delay in milliseconds becomes an editor delay value, and the driver's step-size
            ' value becomes a step mode index. BuildIndex reverses both with
            ' ConvertDelayToMilliSec and InvertStepSizeValue.
            delay = cUtilities.ConvertMilliSecToDelay(param(10))

            stepModeIndex = cUtilities.GetStepModeIndex(param(11))

            If retract = True Then
                mCommandType = COMMAND_TYPE.RETRACT
            Else
                mCommandType = COMMAND_TYPE.EXTEND
            End If

            mDescription = gCmdInfo(mCommandType, 0)
            ' Distance, speeds and rates are kept as the driver's step-unit text with no
            ' conversion, which matches the units that the form paths store.
            mDistance = param(0)
            mSpeed = param(1)
            mStartSpeed = param(2)
            mEndSpeed = param(3)
            mRunCurrent = run_i.ToString
            mHoldCurrent = hold_i.ToString
            mDelayTime = delay.ToString
            mStepModeIndex = stepModeIndex
            mAccelRate = param(4)
            mDecelRate = param(5)
            mAccelBoostIndex = accelBoostOn
            mDecelBoostIndex = decelBoostOn
            ' The absolute accel and decel currents are kept as well. BuildIndex writes them
            ' instead of the boost-derived values when BLDCmode is set.
            mAccelI = cUtilities.ConvertMilliampsToRunHoldCurrent(param(8)).ToString
            mDecelI = cUtilities.ConvertMilliampsToRunHoldCurrent(param(9)).ToString

        Catch ex As IDEA_Exception
            ' Exceptions this code raised itself pass through unchanged. Any other exception is
            ' wrapped in an IDEA_Exception tagged with the method name, and every method in this
            ' file follows the same pattern.
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, _
                                        ex, _
                                        "Exception in cCommand::" & Reflection.MethodInfo.GetCurrentMethod.Name & "(): ")
        End Try

    End Sub
    ''' <summary>
    ''' Command text sent to the driver is built.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function BuildIndex() As String
        ' Writes the label and comment text, then the index letter and twelve comma-terminated
        ' values, in the order CreateIndexCommandFromProgramData reads them.
        Dim convValue As Integer
        Dim tempStr As String = ""
        Dim distance As Long
        Dim delayTime As Integer
        Dim stepModeValue As Integer

        Try

            tempStr = BuildLabel()
            tempStr &= BuildComment()
            tempStr &= gCmdInfo(COMMAND_TYPE.INDEX, 1)   'Name
            ' Long.Parse throws on an empty or non-integer distance, and the general catch wraps
            ' that error. For example, mDistance 1000 with RETRACT is written as -1000.
            distance = (Long.Parse(mDistance))
            If mCommandType = COMMAND_TYPE.RETRACT Then
                distance = -distance
            End If
            tempStr &= distance.ToString & ","
            tempStr &= mSpeed & ","                      'Speed command
            tempStr &= mStartSpeed & ","                 'Start Speed 
            tempStr &= mEndSpeed & ","                  'End Speed 
            tempStr &= mAccelRate & ","                 'Accel rate
            tempStr &= mDecelRate & ","                 'Decel rate

            convValue = cUtilities.ConvertRunHoldCurrentToMilliamps(mRunCurrent)
            tempStr &= convValue.ToString & ","

            convValue = cUtilities.ConvertRunHoldCurrentToMilliamps(mHoldCurrent)
            tempStr &= convValue.ToString & ","

            ' Outside BLDC mode, the accel and decel currents are derived from the run current and
            ' the boost index, so changing the run current also changes them.
            If BLDCmode = False Then
                convValue = cUtilities.ConvertAccelDecelCurrentToMilliamps(mRunCurrent, mAccelBoostIndex)
                tempStr &= convValue.ToString & ","

                convValue = cUtilities.ConvertAccelDecelCurrentToMilliamps(mRunCurrent, mDecelBoostIndex)
                tempStr &= convValue.ToString & ","
            Else
                'In BLDC mode accel/decel current cannot be relative to run current,
                'its an independent setting that doesn't change with Run Current
                convValue = cUtilities.ConvertAccelDecelCurrentToMilliamps(mAccelI, 1)
                tempStr &= convValue.ToString & ","

                convValue = cUtilities.ConvertAccelDecelCurrentToMilliamps(mDecelI, 1)
                tempStr &= convValue.ToString & ","
            End If

            delayTime = cUtilities.ConvertDelayToMilliSec(mDelayTime)
            tempStr &= delayTime.ToString & ","

            ' Turns the step mode index back into the driver value that GetStepModeIndex maps
            ' from.
            stepModeValue = cUtilities.InvertStepSizeValue(mStepModeIndex)
            tempStr &= stepModeValue.ToString & ","

            ' Every value, the last one included, is followed by a comma. That is why the parser
            ' counts one more piece than there are values.
            tempStr &= vbCr

            Return tempStr

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, _
                                        ex, _
                                        "Exception in cCommand::" & Reflection.MethodInfo.GetCurrentMethod.Name & "(): ")
        End Try
    End Function

#End Region

#Region "Move_To"
    ''' <summary>
    ''' The command is built from the entered form data. The data comes in with 
    ''' editor units (speed, accel, distance, etc).
    ''' </summary>
    ''' <param name="pPosition"></param>
    ''' <param name="pSpeed"></param>
    ''' <param name="pStepModeIndex"></param>
    ''' <param name="pStartSpeed"></param>
    ''' <param name="pEndSpeed"></param>
    ''' <param name="pAccelRate"></param>
    ''' <param name="pDecelRate"></param>
    ''' <param name="pAccelBoostIndex"></param>
    ''' <param name="pDecelBoostIndex"></param>
    ''' <param name="pRunCurrent"></param>
    ''' <param name="pHoldCurrent"></param>
    ''' <param name="pDelay"></param>
    ''' <remarks></remarks>
    Public Sub CreateMoveToCommandFromForm _
    (ByVal pPosition As String, _
    ByVal pSpeed As String, _
    ByVal pStepModeIndex As Integer, _
    ByVal pStartSpeed As String, _
    ByVal pEndSpeed As String, _
    ByVal pAccelRate As String, _
    ByVal pDecelRate As String, _
    ByVal pAccelBoostIndex As Integer, _
    ByVal pDecelBoostIndex As Integer, _
    ByVal pRunCurrent As String, _
    ByVal pHoldCurrent As String, _
    ByVal pDelay As String, _
    ByVal pLabel As String, _
    ByVal pComment As String, _
    ByVal pCommand As COMMAND_TYPE, _
    ByVal pAccel As String, _
    ByVal pDecel As String)

        ' Fills the move-to fields from form input in editor units. The position becomes
        ' sixty-fourth steps, and speeds and rates become step rates at the chosen step mode.
        ' Currents, delay, boost indexes and the absolute accel and decel currents are stored as
        ' entered.
        Dim div As Integer

        Try
            'Pos. units will be expressed in full unit steps, so work ahead to calculate which step based on the level.
            'the actual driver calculates it from the 64th step so need to work backwards because we don't want to use
            'decimal places
            div = cUtilities.InvertStepSizeValue(pStepModeIndex)
            mCommandType = pCommand
            mDescription = gCmdInfo(pCommand, 0)

            ' A blank position stays blank, and BuildMoveTo then writes an empty position field.
            If pPosition = "" Then
                mPosition = ""
            Else
                If BLDCmode = False Then
                    ' Snaps the position down to a whole step at the chosen step mode. With
                    ' div 8 the grid is 64 / 8 = 8, so 1003 sixty-fourth steps becomes
                    ' Math.Floor(1003 / 8) * 8 = 1000. A value of -1003 becomes -1008, because
                    ' Math.Floor rounds toward negative. The division is floating point, so the
                    ' stored text is a Double's.
                    mPosition = (Math.Floor(cUtilities.ConvertDistanceTo64thSteps(pPosition) / (64 / div)) * (64 / div)).ToString()
                Else
                    ' In BLDC mode the converted position is stored without snapping it to the
                    ' step-mode grid.
                    mPosition = cUtilities.ConvertDistanceTo64thSteps(pPosition).ToString
                End If
            End If

            ' A blank speed is kept blank, which gives an empty speed field when the command is
            ' built.
            If pSpeed = "" Then
                mSpeed = ""
            Else
                mSpeed = cUtilities.ConvertSpeedToStepRatePerSecond(pSpeed, pStepModeIndex).ToString
            End If

            mRunCurrent = pRunCurrent
            mHoldCurrent = pHoldCurrent
            mDelayTime = pDelay                                              'Time
            mStepModeIndex = pStepModeIndex
            ' The rates and start/end speeds are converted unconditionally, unlike position and
            ' speed, which have a blank check.
            mAccelRate = cUtilities.ConvertRateToStepRatePerSecond(pAccelRate, pStepModeIndex).ToString
            mDecelRate = cUtilities.ConvertRateToStepRatePerSecond(pDecelRate, pStepModeIndex).ToString
            mStartSpeed = cUtilities.ConvertSpeedToStepRatePerSecond(pStartSpeed, pStepModeIndex).ToString
            mEndSpeed = cUtilities.ConvertSpeedToStepRatePerSecond(pEndSpeed, pStepModeIndex).ToString
            mAccelBoostIndex = pAccelBoostIndex
            mDecelBoostIndex = pDecelBoostIndex
            mLabel = pLabel
            mComment = pComment

            mAccelI = pAccel
            mDecelI = pDecel

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, _
                                        ex, _
                                        "Exception in cCommand::" & Reflection.MethodInfo.GetCurrentMethod.Name & "(): ")
        End Try

    End Sub
    ''' <summary>
    ''' This command is generated from the program running data. 
    ''' </summary>
    ''' <param name="pAction"></param>
    ''' <remarks></remarks>
    Public Sub CreateMoveToCommandFromProgramData(ByVal pAction() As String)

        ' Parses a move-to command from driver data. The layout matches the index command, with
        ' the position in place of the distance. The position keeps its sign, and the command type
        ' is always MOVETO.
        Dim param() As String
        Dim tempStr As String = ""
        Dim delay As Double
        Dim retract As Boolean = False
        Dim stepModeIndex As Integer
        Dim hold_i As Double
        Dim run_i As Double
        Dim accelBoostOn As Integer = 1
        Dim decelBoostOn As Integer = 1

        Try
            ' Same entry sorting as the index parser, keyed on the move-to letter.
            For Each subStr As String In pAction

                If subStr.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.LABEL, 1) Then
                    mLabel = subStr.Substring(1, subStr.Length - 1)
                ElseIf subStr.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.COMMENT, 1) Then
                    mComment &= subStr.Substring(1, subStr.Length - 1)
                ElseIf subStr.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.MOVETO, 1) Then
                    tempStr = subStr.Substring(0, subStr.Length)
                Else
                    tempStr = subStr.Substring(0, subStr.Length)
                    Throw New IDEA_Exception("Invalid Move To Command - " & tempStr & "  ", _
                               "Exception in cCommand::" & Reflection.MethodInfo.GetCurrentMethod.Name & "():")
                End If
            Next

            ' Expects thirteen pieces: twelve values plus whatever follows the trailing comma that
            ' BuildMoveTo writes.
            param = tempStr.Split(",")
            If param.Length <> 13 Then
                Throw New IDEA_Exception("Invalid Move To Command - " & tempStr & "  ", _
                            "Exception in cCommand::" & Reflection.MethodInfo.GetCurrentMethod.Name & "():")
            End If

            ' Only the command letter is removed, so a negative position such as -500 keeps its
            ' minus sign.
            param(0) = param(0).Substring(1, param(0).Length - 1)

            run_i = cUtilities.ConvertMilliampsToRunHoldCurrent(param(6))
            hold_i = cUtilities.ConvertMilliampsToRunHoldCurrent(param(7))

            ' Boost detection uses the same text comparison of the accel and decel fields against
            ' the run field as the index parser.
            If param(6) <> param(8) Then
                accelBoostOn = 0
            End If
            If param(6) <> param(9) Then
                decelBoostOn = 0
            End If

            delay = cUtilities.ConvertMilliSecToDelay(param(10))
            stepModeIndex = cUtilities.GetStepModeIndex(param(11))

            mCommandType = COMMAND_TYPE.MOVETO
            mDescription = gCmdInfo(COMMAND_TYPE.MOVETO, 0)
            mPosition = param(0)
            mSpeed = param(1)
            mStartSpeed = param(2)
            mEndSpeed = param(3)
            mRunCurrent = run_i.ToString
            mHoldCurrent = hold_i.ToString
            mDelayTime = delay.ToString
            mStepModeIndex = stepModeIndex
            mAccelRate = param(4)
            mDecelRate = param(5)
            mAccelBoostIndex = accelBoostOn
            mDecelBoostIndex = decelBoostOn

            mAccelI = cUtilities.ConvertMilliampsToRunHoldCurrent(param(8)).ToString
            mDecelI = cUtilities.ConvertMilliampsToRunHoldCurrent(param(9)).ToString

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, _
                                        ex, _
                                        "Exception in cCommand::" & Reflection.MethodInfo.GetCurrentMethod.Name & "(): ")
        End Try

    End Sub
    ''' <summary>
    ''' The command text strting is built based on the form's data.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function BuildMoveTo() As String
        ' Mirrors BuildIndex, except that mPosition is written as stored text with no sign
        ' handling. On the non-BLDC form path, that text is the string form of a Double.
        Dim convValue As Integer
        Dim delayTime As Integer
        Dim stepModeValue As Integer

        Try
            Dim tempStr As String = BuildLabel()
            tempStr &= BuildComment()
            tempStr &= gCmdInfo(COMMAND_TYPE.MOVETO, 1)         'Name 

            ' The position field can be empty when the form position was blank.
            tempStr &= mPosition & ","               'position
            tempStr &= mSpeed & ","                  'speed
            tempStr &= mStartSpeed & ","             'start speed
            tempStr &= mEndSpeed & ","               'end speed
            tempStr &= mAccelRate & ","              'Accel rate
            tempStr &= mDecelRate & ","              'Decel rate

            convValue = cUtilities.ConvertRunHoldCurrentToMilliamps(mRunCurrent)
            tempStr &= convValue.ToString & ","

            convValue = cUtilities.ConvertRunHoldCurrentToMilliamps(mHoldCurrent)
            tempStr &= convValue.ToString & ","

            If BLDCmode = False Then
                convValue = cUtilities.ConvertAccelDecelCurrentToMilliamps(mRunCurrent, mAccelBoostIndex)
                tempStr &= convValue.ToString & ","

                convValue = cUtilities.ConvertAccelDecelCurrentToMilliamps(mRunCurrent, mDecelBoostIndex)
                tempStr &= convValue.ToString & ","
            Else
                'In BLDC mode accel/decel current cannot be relative to run current,
                'its an independent setting that doesn't change with Run Current
                convValue = cUtilities.ConvertAccelDecelCurrentToMilliamps(mAccelI, 1)
                tempStr &= convValue.ToString & ","

                convValue = cUtilities.ConvertAccelDecelCurrentToMilliamps(mDecelI, 1)
                tempStr &= convValue.ToString & ","
            End If

            ' Converts the editor delay back to milliseconds, the unit the parser reads in the
            ' delay field.
            delayTime = cUtilities.ConvertDelayToMilliSec(mDelayTime)
            tempStr &= delayTime.ToString & ","

            stepModeValue = cUtilities.InvertStepSizeValue(mStepModeIndex)
            tempStr &= stepModeValue.ToString & ","

            ' The trailing comma above and this carriage return end the line the same way as the
            ' other Build functions.
            tempStr &= vbCr

            Return tempStr

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, _
                                        ex, _
                                        "Exception in cCommand::" & Reflection.MethodInfo.GetCurrentMethod.Name & "(): ")
        End Try

    End Function

#End Region

#Region "Continuous Move"

    ''' <summary>
    ''' Same as the move-to form path, but without a position. The direction is kept as an index and
    ''' applied as the sign of the speed only when the command is built.
    ''' </summary>
    Public Sub CreateContinuousMoveCommandFromForm _
        (ByVal pDirectionIndex As Integer, _
        ByVal pSpeed As String, _
        ByVal pStepModeIndex As Integer, _
        ByVal pStartSpeed As String, _
        ByVal pEndSpeed As String, _
        ByVal pAccelRate As String, _
        ByVal pDecelRate As String, _
        ByVal pAccelBoostIndex As Integer, _
        ByVal pDecelBoostIndex As Integer, _
        ByVal pRunCurrent As String, _
        ByVal pHoldCurrent As String, _
        ByVal pDelay As String, _
    ByVal pLabel As String, _
    ByVal pComment As String, _
        ByVal pCommand As COMMAND_TYPE, _
        ByVal pAccel As String, _
        ByVal pDecel As String)

        Try

            mCommandType = pCommand
            mDescription = gCmdInfo(pCommand, 0)

            ' A direction index of 1 makes BuildContinuousMove negate the velocity; any other
            ' value leaves it positive.
            mDirectionIndex = pDirectionIndex

            ' A blank speed is kept blank here and written as 0 by BuildContinuousMove.
            If pSpeed = "" Then
                mSpeed = ""
            Else
                mSpeed = cUtilities.ConvertSpeedToStepRatePerSecond(pSpeed, pStepModeIndex).ToString
            End If

            mRunCurrent = pRunCurrent
            mHoldCurrent = pHoldCurrent
            mDelayTime = pDelay                                              'Time
            mStepModeIndex = pStepModeIndex
            mAccelRate = cUtilities.ConvertRateToStepRatePerSecond(pAccelRate, pStepModeIndex).ToString
            mDecelRate = cUtilities.ConvertRateToStepRatePerSecond(pDecelRate, pStepModeIndex).ToString
            mStartSpeed = cUtilities.ConvertSpeedToStepRatePerSecond(pStartSpeed, pStepModeIndex).ToString
            mEndSpeed = cUtilities.ConvertSpeedToStepRatePerSecond(pEndSpeed, pStepModeIndex).ToString
            mAccelBoostIndex = pAccelBoostIndex
            mDecelBoostIndex = pDecelBoostIndex
            mLabel = pLabel
            mComment = pComment

            mAccelI = pAccel
            mDecelI = pDecel

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, _
                                        ex, _
                                        "Exception in cCommand::" & Reflection.MethodInfo.GetCurrentMethod.Name & "(): ")
        End Try

    End Sub

    ''' <summary>
    ''' Parses a continuous move from driver data. There are twelve pieces: signed speed, start
    ''' speed, end speed, accel rate, decel rate, run mA, hold mA, accel mA, decel mA, delay ms,
    ''' step mode, and the piece after the trailing comma.
    ''' </summary>
    Public Sub CreateContinuousMoveCommandFromProgramData(ByVal pAction() As String)

        Dim param() As String
        Dim tempStr As String = ""
        Dim delay As Double
        Dim retract As Boolean = False
        Dim stepModeIndex As Integer
        Dim hold_i As Double
        Dim run_i As Double
        Dim accelBoostOn As Integer = 1
        Dim decelBoostOn As Integer = 1
        Dim speed As Double


        Try
            ' Same entry sorting as the other parsers, keyed on the continuous-move letter.
            For Each subStr As String In pAction
                If subStr.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.LABEL, 1) Then
                    mLabel = subStr.Substring(1, subStr.Length - 1)
                ElseIf subStr.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.COMMENT, 1) Then
                    mComment &= subStr.Substring(1, subStr.Length - 1)
                ElseIf subStr.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.CONTINUOUS_MOVE, 1) Then
                    tempStr = subStr.Substring(0, subStr.Length)
                Else
                    tempStr = subStr.Substring(0, subStr.Length)
                    Throw New IDEA_Exception("Invalid Continuous Move Command - " & tempStr & "  ", _
                             "Exception in cCommand::" & Reflection.MethodInfo.GetCurrentMethod.Name & "():")
                End If
            Next

            param = tempStr.Split(",")
            If param.Length <> 12 Then
                Throw New IDEA_Exception("Invalid Continuous Move Command - " & tempStr & "  ", _
                            "Exception in cCommand::" & Reflection.MethodInfo.GetCurrentMethod.Name & "():")
            End If

            param(0) = param(0).Substring(1, param(0).Length - 1)
            ' Double.Parse throws on a blank or non-numeric speed, and the general catch wraps
            ' that error.
            speed = Double.Parse(param(0))

            ' The sign becomes the direction. For example, -1500 stores speed 1500 with direction
            ' 1, and the build writes -1500 again. Zero gives direction 0.
            If speed < 0 Then
                speed = -speed
                mDirectionIndex = 1
            Else
                mDirectionIndex = 0
            End If

            ' Every field index is one lower than in the index and move-to parsers, because there
            ' is no distance or position field.
            run_i = cUtilities.ConvertMilliampsToRunHoldCurrent(param(5))
            hold_i = cUtilities.ConvertMilliampsToRunHoldCurrent(param(6))

            If param(5) <> param(7) Then
                accelBoostOn = 0
            End If
            If param(5) <> param(8) Then
                decelBoostOn = 0
            End If

            delay = cUtilities.ConvertMilliSecToDelay(param(9))
            stepModeIndex = cUtilities.GetStepModeIndex(param(10))

            mCommandType = COMMAND_TYPE.CONTINUOUS_MOVE
            mDescription = gCmdInfo(COMMAND_TYPE.CONTINUOUS_MOVE, 0)

            ' The speed is stored as the string form of the parsed Double, so its text can differ
            ' from the original field.
            mSpeed = speed.ToString
            mStartSpeed = param(1)
            mEndSpeed = param(2)
            mRunCurrent = run_i.ToString
            mHoldCurrent = hold_i.ToString
            mDelayTime = delay.ToString
            mStepModeIndex = stepModeIndex
            mAccelRate = param(3)
            mDecelRate = param(4)

            mAccelBoostIndex = accelBoostOn
            mDecelBoostIndex = decelBoostOn

            mAccelI = cUtilities.ConvertMilliampsToRunHoldCurrent(param(7)).ToString
            mDecelI = cUtilities.ConvertMilliampsToRunHoldCurrent(param(8)).ToString

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, _
                                        ex, _
                                        "Exception in cCommand::" & Reflection.MethodInfo.GetCurrentMethod.Name & "(): ")
        End Try

    End Sub

    ''' <summary>
    ''' Writes the continuous-move letter and eleven comma-terminated values in the order
    ''' CreateContinuousMoveCommandFromProgramData reads them.
    ''' </summary>
    Private Function BuildContinuousMove() As String

        Dim convValue As Integer
        Dim delayTime As Integer
        Dim stepModeValue As Integer
        Dim velocity As Integer

        Try
            Dim tempStr As String = BuildLabel()
            tempStr &= BuildComment()
            tempStr &= gCmdInfo(COMMAND_TYPE.CONTINUOUS_MOVE, 1)         'Name 

            ' CInt rounds to nearest with halves going to even, so a fractional speed such as 2.5
            ' is written as 2. An empty speed, which the form path keeps, is written as 0.
            If mSpeed <> "" Then velocity = CInt(Double.Parse(mSpeed))
            ' With direction 1 the velocity is negated; a velocity of 0 stays 0 either way.
            If mDirectionIndex = 1 Then
                velocity = -velocity
            End If
            tempStr &= velocity.ToString & ","
            tempStr &= mStartSpeed & ","             'start speed
            tempStr &= mEndSpeed & ","               'end speed
            tempStr &= mAccelRate & ","              'Accel rate
            tempStr &= mDecelRate & ","              'Decel rate

            convValue = cUtilities.ConvertRunHoldCurrentToMilliamps(mRunCurrent)
            tempStr &= convValue.ToString & ","

            convValue = cUtilities.ConvertRunHoldCurrentToMilliamps(mHoldCurrent)
            tempStr &= convValue.ToString & ","

            If BLDCmode = False Then
                convValue = cUtilities.ConvertAccelDecelCurrentToMilliamps(mRunCurrent, mAccelBoostIndex)
                tempStr &= convValue.ToString & ","

                convValue = cUtilities.ConvertAccelDecelCurrentToMilliamps(mRunCurrent, mDecelBoostIndex)
                tempStr &= convValue.ToString & ","
            Else
                'In BLDC mode accel/decel current cannot be relative to run current,
                'its an independent setting that doesn't change with Run Current
                convValue = cUtilities.ConvertAccelDecelCurrentToMilliamps(mAccelI, 1)
                tempStr &= convValue.ToString & ","

                convValue = cUtilities.ConvertAccelDecelCurrentToMilliamps(mDecelI, 1)
                tempStr &= convValue.ToString & ","
            End If

            delayTime = cUtilities.ConvertDelayToMilliSec(mDelayTime)
            tempStr &= delayTime.ToString & ","

            stepModeValue = cUtilities.InvertStepSizeValue(mStepModeIndex)
            tempStr &= stepModeValue.ToString & ","

            tempStr &= vbCr

            Return tempStr
        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, _
                                        ex, _
                                        "Exception in cCommand::" & Reflection.MethodInfo.GetCurrentMethod.Name & "(): ")
        End Try

    End Function

#End Region

#Region "Jump_n_Times"

    ''' <summary>
    ''' Records the jump destination as label text in mDestinationLabel, not as an address, and
    ''' keeps the jump count exactly as entered.
    ''' </summary>
    Public Sub CreateJumpNTimesCommandFromForm _
    (ByVal pJumpLabel As String, _
    ByVal pNumJumps As String, _
    ByVal pLabel As String, _
    ByVal pComment As String)

        Try
            mCommandType = COMMAND_TYPE.JUMP_N_TIMES
            mDescription = gCmdInfo(COMMAND_TYPE.JUMP_N_TIMES, 0)
            mDestinationLabel = pJumpLabel
            mNumJumps = pNumJumps
            mLabel = pLabel
            mComment = pComment

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, _
                                        ex, _
                                        "Exception in cCommand::" & Reflection.MethodInfo.GetCurrentMethod.Name & "(): ")
        End Try

    End Sub

    ''' <summary>
    ''' Parses a jump-N-times command: the letter with the destination address, then the jump count,
    ''' plus the piece after the trailing comma, for three pieces in all.
    ''' </summary>
    Public Sub CreateJumpNTimesCommandFromProgramData(ByVal pAction() As String)

        Dim param() As String
        Dim tempStr As String = ""


        Try
            For Each subStr As String In pAction
                If subStr.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.LABEL, 1) Then
                    mLabel = subStr.Substring(1, subStr.Length - 1)
                ElseIf subStr.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.COMMENT, 1) Then
                    mComment &= subStr.Substring(1, subStr.Length - 1)
                ElseIf subStr.Substring(0, 1) = gCmdInfo(COMMAND_TYPE.JUMP_N_TIMES, 1) Then
                    tempStr = subStr.Substring(0, subStr.Length)
                Else
                    tempStr = subStr.Substring(0, subStr.Length)
                    Throw New IDEA_Exception("Invalid Jump N Times Command - " & tempStr & "  ", _
                             "Exception in cCommand::" & Reflection.MethodInfo.GetCurrentMethod.Name & "():")
                End If
            Next

            param = tempStr.Split(",")
            'The number of entries should match the number of settings from the GUI m_form
            If param.Length <> 3 Then
                Throw New IDEA_Exception("Invalid Jump N Times Command Command - " & tempStr & "  ", _
                  "Exception in cCommand::" & Reflection.MethodInfo.GetCurrentMethod.Name & "():")
            End If
            param(0) = param(0).Substring(1, param(0).Length - 1)


            ' The address and count both pass through cUtilities checks before they are stored.
            ' Label and comment come only from the prefixed entries in the loop.
            mDestinationAddress = cUtilities.CheckDestinationAddress(param(0))
            mNumJumps = cUtilities.CheckNumJumps(param(1))
            mCommandType = COMMAND_TYPE.JUMP_N_TIMES
            mDescription = gCmdInfo(COMMAND_TYPE.JUMP_N_TIMES, 0)

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, _
                                        ex, _
                                        "Exception in cCommand::" & Reflection.MethodInfo.GetCurrentMethod.Name & "(): ")
        End Try

    End Sub
    ''' <summary>
    ''' Writes the jump letter, then mDestinationAddress and mNumJumps, each followed by a comma,
    ''' and ends with a carriage return.
    ''' </summary>
    Private Function BuildJumpNTimes() As String

        Try
            Dim tempStr As String = BuildLabel()
            tempStr &= BuildComment()
            tempStr &= gCmdInfo(COMMAND_TYPE.JUMP_N_TIMES, 1)         'Name 

            tempStr &= mDestinationAddress & ","                     'address
            tempStr &= mNumJumps & ","

            tempStr &= vbCr

            Return tempStr

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, _
                                        ex, _
                                        "Exception in cCommand::" & Reflection.MethodInfo.GetCurrentMethod.Name & "(): ")
        End Try

    End Function

#End Region

#Region "Programmable Stop"
    ''' <summary>
    ''' Stores a programmable stop from form input. The end speed and decel rate are converted to
    ''' step rates at the chosen step mode. Delay and hold current are kept as entered, and the
    ''' decel current goes into both mDecelCurrent and mDecelI.
    ''' </summary>
    Public Sub CreateProgrammableStopCommandFromForm _
    (ByVal pStepModeIndex As Integer, _
    ByVal pEndSpeed As String, _
    ByVal pDecelRate As String, _
    ByVal pDecelCurrent As String, _
    ByVal pHoldCurrent As String, _
    ByVal pDelay As String, _
    ByVal pDecelBoostIndex As Integer, _
    ByVal pLabel As String, _
    ByVal pComment As String)

        Try
            mCommandType = COMMAND_TYPE.PROGRAMMABLE_STOP
            mDescription = gCmdInfo(COMMAND_TYPE.PROGRAMMABLE_STOP, 0)

            mDecelRate = cUtilities.ConvertRateToStepRatePerSecond(pDecelRate, pStepModeIndex).ToString
            mEndSpeed = cUtilities.ConvertSpeedToStepRatePerSecond(pEndSpeed, pStepModeIndex).ToString
            mDelayTime = pDelay                                              'Time
            mDecelCurrent = pDecelCurrent
            mDecelBoostIndex = pDecelBoostIndex
            mHoldCurrent = pHoldCurrent
            mStepModeIndex = pStepModeIndex
            mLabel = pLabel
            mComment = pComment
            mDecelI = pDecelCurrent

        Catch ex As IDEA_Exception
            Throw ex
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, _
                                        ex, _
                                        "Exception in cCommand::" & Reflection.MethodInfo.GetCurrentMethod.Name & "(): ")
        End Try
    End Sub
#End Region

End Class
