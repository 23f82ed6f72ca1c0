Imports System.Collections.Specialized

' The commands a drive program is made of, and the queries and settings sent to the drive.
' Each value is the row of the command in gCmdInfo, and it is saved as an Integer in program files.
Public Enum COMMAND_TYPE
    GET_TOC = 0
    GET_STARTUP = 1
    SET_STARTUP = 2
    RESET_PASS = 3
    CHECK_PASS = 4
    SET_PASS = 5
    REMOVE_PASS = 6
    READ_IO = 7
    INPUT_CONFIG = 8
    LABEL = 9
    COMMENT = 10
    EXTEND = 11
    RETRACT = 12
    MOVETO = 13
    CONTINUOUS_MOVE = 14
    JUMP_N_TIMES = 15
    PROGRAMMABLE_STOP = 16
    IMMEDIATE_STOP = 17
    GOTO_CMD = 18
    GOTO_IF = 19
    RETURN_CMD = 20
    RETURN_TO = 21
    GOTO_SUB = 22
    WAIT = 23
    FINISH = 24
    ABORT = 25
    INDEX = 26
    RESET_CMD = 27
    SET_POSITION = 28
    INT_ON_POS = 29
    SET_OUTPUTS = 30
    RUN_TO_LABEL = 31
    PROGRAM = 32
    RECALL_PROG = 33
    DELETE_PROG = 34
    RUN_PROG = 35
    SINGLE_STEP = 36
    START_DEBUG = 37
    READ_ERROR = 38
    GET_POS = 39
    PART_NUM = 40
    DRIVE_EXEC = 41
    ENCODER_CONFIG = 42
    READ_VERSION = 43
    DRIVE_DEBUGGING = 44
    GET_ENCODER_CONFIG = 45
    NOOP = 46
    SET_INPUTS = 47
    INPUT_OVERRIDE = 48
    GET_OVERRIDE = 49
    UPDATE_FIRMWARE = 50
    READ_DRIVE_CURRENT = 51
    READ_NAME = 52
    SET_NAME = 53
    SET_PROFILE = 54
    GET_FEEDBACKCONFIG = 55
    SET_FEEDBACKCONFIG = 56
    GET_MOTOR_PARAMETERS = 57
    SET_MOTOR_PARAMETERS = 58
    GET_CONTROL_GAIN = 59
    SET_CONTROL_GAIN = 60
    GET_PROFILE = 61
    ENABLE_DATA_LOGGING = 62
    GET_DATA_LOG = 63
End Enum

' The user's units: inches, millimetres, full steps, revolutions per second or per minute.
Public Enum UNITS
    ENGLISH = 0
    METRIC = 1
    STEPS = 2
    RPS = 3
    RPM = 4
End Enum

' Why a step dialog is opened: to add a step, to edit the selected one, or to run it on the drive at once.
Public Enum ENTRY_MODE
    NEW_ITEM
    EDIT_ITEM
    EXECUTE_ITEM
End Enum

' The dialog button that was pressed.
Public Enum BUTTON
    PLOT
    UPDATE
    INSERT_AFTER
End Enum

Public Enum UNDO_STATE
    NONE
    UNDO
    REDO
End Enum

' The drive's run state.
Public Enum MODE
    STOP_MODE
    RUN_MODE
End Enum

' The slot of gResponseArray that holds the drive's reply to each query.
Public Enum RESPONSE
    GET_POS = 0
    READ_IO = 1
    DRIVE_EXEC = 2
    DRIVE_DEBUGGING = 3
    READ_ERROR = 4
    GET_OVERRIDE = 5
    READ_VERSION = 6
    READ_DRIVE_CURRENT = 7
    READ_NAME = 8
    GET_STARTUP = 9
    CHECK_PASS = 10
    GET_ENCODER_CONFIG = 11
    GET_FEEDBACKCONFIG = 12
    GET_MOTOR_PARAMETERS = 13
    GET_CONTROL_GAIN = 14
    GET_PROFILE = 15
    GET_DATA_LOG = 16
    GET_TOC = 17
    RECALL_PROG = 18
End Enum

' The level an input or output is set to: the same codes as the set-inputs and set-outputs commands.
Public Enum DRIVE_INPUT_VALUES
    ACTIVE = 1
    INACTIVE = 2
End Enum

Public Enum DRIVE_OUTPUT_VALUES
    ACTIVE = 1
    INACTIVE = 2
End Enum

' The edge an input interrupt triggers on: the wire code of the input-config command (0 = general purpose).
Public Enum INPUT_INTERRUPT
    FALLING = 1
    RISING = 2
    BOTH = 3
End Enum

Public Enum BIT_POS
    ZERO
    ONE
    TWO
    THREE
    FOUR
    FIVE
    SIX
    SEVEN
    EIGHT
    NINE
    TEN
    ELEVEN
    TWELVE
    THIRTEEN
    FOURTEEN
    FIFTEEN
End Enum

' gCommMode's values: 0 simple (one drive, no address), 1 addressed ("#nnn"), 2 broadcast, 4 offline.
Public Enum COMM_MODE
    INDI = 0
    ADDRESSED = 1
    BROADCAST = 2
    OFFLINE = 4
End Enum

Public Module Globals

    ' Command table, one row per COMMAND_TYPE: description, text sent to the drive, size in drive memory (bytes).
    ' Commands that can stand in a program have a one-letter code; queries and settings two letters.
    Public gCmdInfo(,) As String = { _
        {"Get TOC", "QT", "0"}, _
        {"Get Startup", "QS", "0"}, _
        {"Set Startup", "YS", "0"}, _
        {"Reset Password", "YR", "0"}, _
        {"Check Password", "QK", "0"}, _
        {"Set Password", "YW", "0"}, _
        {"Remove Password", "YU", "0"}, _
        {"Read IO", "QI", "0"}, _
        {"Input Config", "I", "17"}, _
        {"Label", "L", "11"}, _
        {"Comment", "C", "11"}, _
        {"Extend", "X", "36"}, _
        {"Retract", "X", "36"}, _
        {"Move To", "M", "36"}, _
        {"Go At Speed", "V", "32"}, _
        {"Jump N Times", "J", "5"}, _
        {"Stop", "S", "18"}, _
        {"E-Stop", "H", "7"}, _
        {"GoTo", "G", "3"}, _
        {"GoTo If", "B", "5"}, _
        {"Return", "R", "1"}, _
        {"Return To", "T", "3"}, _
        {"GoSub", "U", "3"}, _
        {"Wait", "W", "5"}, _
        {"Finish", "F", "1"}, _
        {"Abort", "A", "1"}, _
        {"Index", "X", "36"}, _
        {"Reset", "Z", "1"}, _
        {"Set Position", "P", "5"}, _
        {"Int On Pos", "N", "8"}, _
        {"Set Outputs", "O", "2"}, _
        {"Run To Label", "DL", "0"}, _
        {"Program", "YP", "16"}, _
        {"Recall Program", "QU", "0"}, _
        {"Delete Program", "YD", "0"}, _
        {"Run Program", "YE", "0"}, _
        {"Single Step", "DN", "0"}, _
        {"Start Debug", "DS", "0"}, _
        {"Read Error", "QR", "0"}, _
        {"Get Position", "QP", "0"}, _
        {"Part Number", "YT", "0"}, _
        {"Drive Executing", "QX", "0"}, _
        {"Encoder Config", "E", "13"}, _
        {"Read Version", "QV", "0"}, _
        {"Drive Debugging", "QB", "0"}, _
        {"Get Encoder Config", "QE", "0"}, _
        {"NoOp", "K", "1"}, _
        {"Set Inputs", "YI", "0"}, _
        {"Input Override", "YO", "0"}, _
        {"Get Override", "QO", "0"}, _
        {"Update Firmware", "YB", "0"}, _
        {"Read Drive Current", "QA", "0"}, _
        {"Read Name", "QN", "0"}, _
        {"Set Name", "YN", "0"}, _
        {"Set Profile", "YC", "0"}, _
        {"Get Feedback Config", "QF", "0"}, _
        {"Set Feedback Config", "YF", "0"}, _
        {"Get Motor Parameters", "QM", "0"}, _
        {"Set Motor Parameters", "YM", "0"}, _
        {"Get Control Gain", "QG", "0"}, _
        {"Set Control Gain", "YG", "0"}, _
        {"Get Profile", "QC", "0"}, _
        {"Enable Data Logging", "YL", "0"}, _
        {"Get Data Log", "QL", "0"}}

    ' Part number and units, set by cPartNumber
    Public gPartNumber As String = ""
    Public gResolution As Double = 1
    Public gEnglishResolution As Double = 1
    Public gUnitsFlag As UNITS = UNITS.STEPS
    Public gUnitsText As String = ""
    Public gExtendText As String = "Extend"
    Public gRetractText As String = "Retract"
    Public gWatts As Double = 48
    Public gVoltage As Double = 24
    Public gBoostVal As Double = 1
    Public gBLdcBoostVal As Double = 1
    Public gAccelRatePN As Double = 100000
    Public gDecelRatePN As Double = 100000
    Public gMotorRes As Integer = 200
    Public gMaxSpeed_rps As Double = 50
    Public gCPR As Double = 1

    ' Drive and communications
    Public gCommManager As cCommManager
    Public gCommMode As Integer = 0
    Public gDriveName As String = ""
    Public gDriveAttached As Boolean = False
    Public gDriveMaxCurrent As Double = 5.5
    Public gDriveMaxBoost As Double = 7.15
    Public gPages As Integer = 85
    Public gResponseArray(18) As String
    Public gMode As MODE = MODE.STOP_MODE
    Public gClosing As Boolean = False
    Public gPassword As String = ""
    Public gProfileType As Boolean = False
    Public BLDCmode As Boolean = False
    Public BLDCmodeBRUSH As Boolean = False
    Public BldcDriveSettings As String = ""

    ' The program being edited, its undo copy and the clipboard
    Public gProgram As New cProgram
    Public gUndoProgram As New cProgram
    Public gCopy As New cProgram
    Public gUndoState As UNDO_STATE = UNDO_STATE.NONE
    Public gSelectedListViewIndex As Integer = -1
    Public gProgramSaved As Boolean = False
    Public gProgramDownloaded As Boolean = False
    Public gViewString As Boolean = False
    Public gFormIcon As Icon
    Public gPlotData As cPlotData
    Public gLog As New cLog
    Public gPartNumbers As New StringCollection
    Public gBldcMotors As New StringCollection
    Public gBldcConfig As New StringCollection
    Public LabelsOfprograms As New ArrayList

    ' The last valid values entered in each step dialog
    Public gExtendLV, gRetractLV, gMoveToLV, gContinuousMoveLV, gSetPositionLV, gSetOutputsLV As cCommand
    Public gProgrammableStopLV, gImmediateStopLV, gJumpNTimesLV, gGoToLV, gGoToIfLV, gGoToSubLV As cCommand
    Public gReturnLV, gReturnToLV, gWaitLV, gFinishLV, gIntOnPosLV, gEncoderConfigLV, gInputConfigLV As cCommand

    ' A new command of the given type holding the starting values of its dialog, in the units commands keep:
    ' 64th steps (counts for BLDC), step rates, amps, seconds.
    Public Function LoadDefaults(ByVal type As COMMAND_TYPE) As cCommand
        Dim cmd As New cCommand
        cmd.CommandType = type
        cmd.Description = gCmdInfo(type, 0)
        Dim current As String = Math.Min(1, gDriveMaxCurrent).ToString
        Select Case type
            Case COMMAND_TYPE.EXTEND, COMMAND_TYPE.RETRACT, COMMAND_TYPE.MOVETO, COMMAND_TYPE.CONTINUOUS_MOVE, COMMAND_TYPE.PROGRAMMABLE_STOP, COMMAND_TYPE.IMMEDIATE_STOP
                cmd.Distance = If(BLDCmode, "1000", "6400")
                cmd.Position = "0"
                cmd.Speed = "1000"
                cmd.StartSpeed = "100"
                cmd.EndSpeed = "100"
                cmd.AccelRate = "5000"
                cmd.DecelRate = "5000"
                cmd.RunCurrent = current
                cmd.HoldCurrent = (Math.Min(1, gDriveMaxCurrent) / 2).ToString
                cmd.DecelCurrent = current
                cmd.mAccelI = current
                cmd.mDecelI = current
                cmd.AccelBoostIndex = 1
                cmd.DecelBoostIndex = 1
                cmd.DelayTime = "0.1"
            Case COMMAND_TYPE.WAIT
                cmd.DelayTime = "1"
            Case COMMAND_TYPE.JUMP_N_TIMES
                cmd.NumJumps = "1"
            Case COMMAND_TYPE.SET_POSITION, COMMAND_TYPE.INT_ON_POS
                cmd.Position = "0"
            Case COMMAND_TYPE.ENCODER_CONFIG
                cmd.DeadBand = "0"
                cmd.StallHunts = "0"
        End Select
        Return cmd
    End Function

End Module
