' Builds the text of drive commands by pairing each public Create method with a private Build
' method. A Create method records the command kind in mCommandType, copies column 0 of that kind's
' gCmdInfo row into mDescription, and stores any arguments in member fields. The matching Build
' method reads column 1 of the same row as the command's leading text, appends the stored fields,
' and ends the string with a carriage return. Because the two halves share those fields, a Build
' method reflects whatever the latest Create call stored, so it should run after its Create
' counterpart. Every method passes an IDEA_Exception through unchanged and wraps any other
' exception in a new IDEA_Exception whose prefix names cCommand and the failing method.
Partial Public Class cCommand

#Region "Member Variables"
#End Region

    ''' <summary>
    ''' Sets up the drive-debugging command, which takes no arguments, so BuildDriveDebugging needs
    ''' only the command kind's row in gCmdInfo.
    ''' </summary>
    Public Sub CreateDriveDebugging()
        Try

            mCommandType = COMMAND_TYPE.DRIVE_DEBUGGING
            mDescription = gCmdInfo(COMMAND_TYPE.DRIVE_DEBUGGING, 0)

        Catch ex As IDEA_Exception
            ' An error that is already an IDEA_Exception is rethrown as it is, so its message does
            ' not gain a second prefix.
            Throw ex

        Catch ex As Exception
            ' Any other failure is wrapped with the method name read by reflection, so a failure
            ' here carries the prefix "Exception in cCommand::CreateDriveDebugging(): ".
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodInfo.GetCurrentMethod.Name() & "(): ")

        End Try
    End Sub

    ''' <summary>
    ''' Returns only the fixed text for this command kind, because CreateDriveDebugging stores no
    ''' argument fields.
    ''' </summary>
    Private Function BuildDriveDebugging() As String
        Dim sOut As String = ""
        Try

            ' Column 1 of the row supplies the text that this method returns, while column 0 was
            ' used by the Create method for the description.
            sOut = gCmdInfo(COMMAND_TYPE.DRIVE_DEBUGGING, 1)
            ' Every Build method in this class ends its string with this single carriage return
            ' and no line feed.
            sOut &= vbCr

            Return sOut
        Catch ex As IDEA_Exception
            Throw ex

        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodInfo.GetCurrentMethod.Name() & "(): ")

        End Try
    End Function

    ''' <summary>
    ''' A parameterless query; only the command kind and description are set, and
    ''' BuildGetEncoderConfiguration adds nothing after the prefix.
    ''' </summary>
    Public Sub CreateGetEncoderConfiguration()
        Try

            mCommandType = COMMAND_TYPE.GET_ENCODER_CONFIG
            mDescription = gCmdInfo(COMMAND_TYPE.GET_ENCODER_CONFIG, 0)

        Catch ex As IDEA_Exception
            Throw ex

        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodInfo.GetCurrentMethod.Name() & "(): ")

        End Try
    End Sub

    Private Function BuildGetEncoderConfiguration() As String
        Dim sOut As String = ""
        Try

            sOut = gCmdInfo(COMMAND_TYPE.GET_ENCODER_CONFIG, 1)
            sOut &= vbCr

            Return sOut
        Catch ex As IDEA_Exception
            Throw ex

        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodInfo.GetCurrentMethod.Name() & "(): ")

        End Try
    End Function

    ''' <summary>
    ''' The integer is kept in mDesignation for BuildSetName. It is not range-checked here, so any
    ''' Integer value is accepted.
    ''' </summary>
    Public Sub CreateSetNameCommand(ByVal name As Integer)
        Try

            mCommandType = COMMAND_TYPE.SET_NAME
            mDescription = gCmdInfo(COMMAND_TYPE.SET_NAME, 0)
            mDesignation = name

        Catch ex As IDEA_Exception
            Throw ex

        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodInfo.GetCurrentMethod.Name() & "(): ")

        End Try
    End Sub

    Private Function BuildSetName() As String
        Dim sOut As String
        Try

            sOut = gCmdInfo(COMMAND_TYPE.SET_NAME, 1)
            ' Pads the number to at least three characters with leading zeros, so 7 becomes "007"
            ' and 42 becomes "042". A value of 1234 stays "1234" because PadLeft never shortens a
            ' string.
            sOut &= mDesignation.ToString.PadLeft(3, "0"c)
            sOut &= vbCr

            Return sOut
        Catch ex As IDEA_Exception
            Throw ex

        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodInfo.GetCurrentMethod.Name() & "(): ")

        End Try
    End Function

    ''' <summary>
    ''' The selection is kept in mProfileType for BuildProfileSelect without any validation.
    ''' </summary>
    Public Sub CreateProfileSelectCommand(ByVal selection As Integer)
        Try

            mCommandType = COMMAND_TYPE.SET_PROFILE
            mDescription = gCmdInfo(COMMAND_TYPE.SET_PROFILE, 0)
            mProfileType = selection

        Catch ex As IDEA_Exception
            Throw ex

        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodInfo.GetCurrentMethod.Name() & "(): ")

        End Try
    End Sub

    Private Function BuildProfileSelect() As String
        Dim sOut As String
        Try

            sOut = gCmdInfo(COMMAND_TYPE.SET_PROFILE, 1)
            ' Unlike BuildSetName, the number is appended without padding, so a selection of 2
            ' adds just "2".
            sOut &= CStr(mProfileType)
            sOut &= vbCr

            Return sOut
        Catch ex As IDEA_Exception
            Throw ex

        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodInfo.GetCurrentMethod.Name() & "(): ")

        End Try
    End Function

    ''' <summary>
    ''' A parameterless query, paired with BuildGetProfile.
    ''' </summary>
    Public Sub CreateGetProfile()
        Try

            mCommandType = COMMAND_TYPE.GET_PROFILE
            mDescription = gCmdInfo(COMMAND_TYPE.GET_PROFILE, 0)

        Catch ex As IDEA_Exception
            Throw ex

        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodInfo.GetCurrentMethod.Name() & "(): ")

        End Try
    End Sub

    Private Function BuildGetProfile() As String
        Dim sOut As String = ""
        Try

            sOut = gCmdInfo(COMMAND_TYPE.GET_PROFILE, 1)
            sOut &= vbCr
            Return sOut
        Catch ex As IDEA_Exception
            Throw ex

        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodInfo.GetCurrentMethod.Name() & "(): ")

        End Try
    End Function

    ''' <summary>
    ''' A parameterless query, paired with BuildGetFeedbackConfig.
    ''' </summary>
    Public Sub CreateGetFeedbackConfiguraiton()
        Try

            mCommandType = COMMAND_TYPE.GET_FEEDBACKCONFIG
            mDescription = gCmdInfo(COMMAND_TYPE.GET_FEEDBACKCONFIG, 0)

        Catch ex As IDEA_Exception
            Throw ex

        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodInfo.GetCurrentMethod.Name() & "(): ")

        End Try
    End Sub

    Private Function BuildGetFeedbackConfig() As String
        Dim sOut As String = ""
        Try

            sOut = gCmdInfo(COMMAND_TYPE.GET_FEEDBACKCONFIG, 1)
            sOut &= vbCr

            Return sOut
        Catch ex As IDEA_Exception
            Throw ex

        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodInfo.GetCurrentMethod.Name() & "(): ")

        End Try
    End Function

    ''' <summary>
    ''' The four integers are kept in separate fields and are joined into text only when
    ''' BuildSetFeedbackConfig runs. The order used there fixes the field order of the finished
    ''' command.
    ''' </summary>
    Public Sub CreateSetFeedbackConfigCommand(ByVal configVal As Integer, ByVal configHallDir As Integer, ByVal configEncDir As Integer, ByVal configComplement As Integer)
        Try

            mCommandType = COMMAND_TYPE.SET_FEEDBACKCONFIG
            mDescription = gCmdInfo(COMMAND_TYPE.SET_FEEDBACKCONFIG, 0)
            mHallConfig = configVal
            mHallDirection = configHallDir
            mEncDirection = configEncDir
            mComplement = configComplement

        Catch ex As IDEA_Exception
            Throw ex

        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodInfo.GetCurrentMethod.Name() & "(): ")

        End Try
    End Sub

    Private Function BuildSetFeedbackConfig() As String
        Dim sOut As String
        Try

            sOut = gCmdInfo(COMMAND_TYPE.SET_FEEDBACKCONFIG, 1)
            ' The values are separated by commas with no trailing comma, so values 1, 0, 1 and 0
            ' give the prefix followed by "1,0,1,0".
            sOut &= mHallConfig.ToString & ","
            sOut &= mHallDirection.ToString & ","
            sOut &= mEncDirection.ToString & ","
            sOut &= CStr(mComplement)
            sOut &= vbCr

            Return sOut
        Catch ex As IDEA_Exception
            Throw ex

        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodInfo.GetCurrentMethod.Name() & "(): ")

        End Try
    End Function

    ''' <summary>
    ''' A parameterless query, paired with BuildGetMotorParameters.
    ''' </summary>
    Public Sub CreateGetMotorParameters()
        Try

            mCommandType = COMMAND_TYPE.GET_MOTOR_PARAMETERS
            mDescription = gCmdInfo(COMMAND_TYPE.GET_MOTOR_PARAMETERS, 0)

        Catch ex As IDEA_Exception
            Throw ex

        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodInfo.GetCurrentMethod.Name() & "(): ")

        End Try
    End Sub

    Private Function BuildGetMotorParameters() As String
        Dim sOut As String = ""
        Try

            sOut = gCmdInfo(COMMAND_TYPE.GET_MOTOR_PARAMETERS, 1)
            sOut &= vbCr

            Return sOut
        Catch ex As IDEA_Exception
            Throw ex

        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodInfo.GetCurrentMethod.Name() & "(): ")

        End Try
    End Function

    ''' <summary>
    ''' R, L, P and T go into mResistance, mInductance, mPoleCount and mVoltageconstant, and
    ''' BuildSetMotorParameters emits them in that same order.
    ''' </summary>
    Public Sub CreateSetMotorParameters(ByVal R As Integer, ByVal L As Integer, ByVal P As Integer, ByVal T As Integer)
        Try

            mCommandType = COMMAND_TYPE.SET_MOTOR_PARAMETERS
            mDescription = gCmdInfo(COMMAND_TYPE.SET_MOTOR_PARAMETERS, 0)
            mResistance = R
            mInductance = L
            mPoleCount = P
            mVoltageconstant = T

        Catch ex As IDEA_Exception
            Throw ex

        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodInfo.GetCurrentMethod.Name() & "(): ")

        End Try
    End Sub

    Private Function BuildSetMotorParameters() As String
        Dim sOut As String = ""
        Dim strResistance As String = ""
        Dim strInductance As String = ""
        Dim strPoleCount As String = ""
        Dim strVoltageConstant As String = ""
        Try

            ' Plain ToString adds no padding or fixed width, so a stored 12 is written as "12".
            strResistance = mResistance.ToString
            strInductance = mInductance.ToString
            strPoleCount = mPoleCount.ToString
            strVoltageConstant = mVoltageconstant.ToString

            ' The result is the prefix followed by four comma-separated values. For example, 12,
            ' 3, 8 and 40 give "12,3,8,40" before the carriage return.
            sOut = gCmdInfo(COMMAND_TYPE.SET_MOTOR_PARAMETERS, 1)
            sOut &= strResistance & ","
            sOut &= strInductance & ","
            sOut &= strPoleCount & ","
            sOut &= strVoltageConstant
            sOut &= vbCr

            Return sOut
        Catch ex As IDEA_Exception
            Throw ex

        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodInfo.GetCurrentMethod.Name() & "(): ")

        End Try
    End Function

    ''' <summary>
    ''' A parameterless query, paired with BuildGetControlGain.
    ''' </summary>
    Public Sub CreateGetControlGain()
        Try

            mCommandType = COMMAND_TYPE.GET_CONTROL_GAIN
            mDescription = gCmdInfo(COMMAND_TYPE.GET_CONTROL_GAIN, 0)

        Catch ex As IDEA_Exception
            Throw ex

        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodInfo.GetCurrentMethod.Name() & "(): ")

        End Try
    End Sub

    Private Function BuildGetControlGain() As String
        Dim sOut As String = ""
        Try

            sOut = gCmdInfo(COMMAND_TYPE.GET_CONTROL_GAIN, 1)
            sOut &= vbCr

            Return sOut
        Catch ex As IDEA_Exception
            Throw ex

        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodInfo.GetCurrentMethod.Name() & "(): ")

        End Try
    End Function

    ''' <summary>
    ''' Unlike the other setters, the seven gains arrive as strings and are joined into mGain here,
    ''' so BuildSetControlGain only appends the finished list.
    ''' </summary>
    Public Sub CreateSetControlGain(ByVal Kps As String, ByVal Kis As String, ByVal Kds As String, ByVal Kpp As String, ByVal Kip As String, ByVal Kdp As String, ByVal Kpff As String)
        Try

            mCommandType = COMMAND_TYPE.SET_CONTROL_GAIN
            mDescription = gCmdInfo(COMMAND_TYPE.SET_CONTROL_GAIN, 0)
            ' The strings are inserted as given, and an empty argument still keeps its commas. For
            ' example, "1", "", "3" for the first three gains start the list with "1,,3", and the
            ' list always holds six commas.
            mGain = Kps & "," & Kis & "," & Kds & "," & Kpp & "," & Kip & "," & Kdp & "," & Kpff

        Catch ex As IDEA_Exception
            Throw ex

        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodInfo.GetCurrentMethod.Name() & "(): ")

        End Try
    End Sub

    Private Function BuildSetControlGain() As String
        Dim sOut As String = ""
        Try

            sOut = gCmdInfo(COMMAND_TYPE.SET_CONTROL_GAIN, 1)
            ' mGain already holds the comma-joined list, so no further formatting happens here.
            sOut &= mGain
            sOut &= vbCr

            Return sOut
        Catch ex As IDEA_Exception
            Throw ex

        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodInfo.GetCurrentMethod.Name() & "(): ")

        End Try
    End Function

    ''' <summary>
    ''' The selection string is stored exactly as given, and its content is not checked.
    ''' </summary>
    Public Sub CreateEnableDataLoggingCommandFromForm(ByVal logSelection As String)
        Try

            mCommandType = COMMAND_TYPE.ENABLE_DATA_LOGGING
            mDescription = gCmdInfo(COMMAND_TYPE.ENABLE_DATA_LOGGING, 0)
            mlogSelect = logSelection

        Catch ex As IDEA_Exception
            Throw ex

        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodInfo.GetCurrentMethod.Name() & "(): ")

        End Try
    End Sub

    ''' <summary>
    ''' Unlike every other Build method in this class, this one puts the output of BuildLabel and
    ''' BuildComment in front of the command's gCmdInfo text.
    ''' </summary>
    Private Function BuildEnableDataLogging() As String
        Try

            Dim sOut As String = BuildLabel()
            sOut &= BuildComment()
            sOut &= gCmdInfo(COMMAND_TYPE.ENABLE_DATA_LOGGING, 1)
            ' mlogSelect is appended unchanged, so its exact content becomes part of the command.
            sOut &= mlogSelect
            sOut &= vbCr

            Return sOut

        Catch ex As IDEA_Exception
            Throw ex

        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodInfo.GetCurrentMethod.Name() & "(): ")

        End Try
    End Function

    ''' <summary>
    ''' A parameterless query whose text comes solely from the GET_DATA_LOG row, paired with
    ''' BuildGetDataLog.
    ''' </summary>
    Public Sub CreateGetDataLogCommand()
        Try

            mCommandType = COMMAND_TYPE.GET_DATA_LOG
            mDescription = gCmdInfo(COMMAND_TYPE.GET_DATA_LOG, 0)

        Catch ex As IDEA_Exception
            Throw ex

        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodInfo.GetCurrentMethod.Name() & "(): ")

        End Try
    End Sub

    ''' <summary>
    ''' Like the other query builders, this returns column 1 of its row plus the carriage return,
    ''' with no arguments appended.
    ''' </summary>
    Private Function BuildGetDataLog() As String
        Dim sOut As String = ""
        Try

            sOut = gCmdInfo(COMMAND_TYPE.GET_DATA_LOG, 1)
            sOut &= vbCr

            Return sOut
        Catch ex As IDEA_Exception
            Throw ex

        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & System.Reflection.MethodInfo.GetCurrentMethod.Name() & "(): ")

        End Try
    End Function

End Class
