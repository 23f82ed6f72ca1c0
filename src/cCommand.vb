' Holds every setting of one program command as private fields behind plain get/set properties,
' and converts those settings to and from a flat XML element. SaveCommandToXML writes a cCommand
' element whose children are named after the fields and appear in one fixed order.
' CreateCommandFromXML reads the same names back in the same order, so the two lists must always
' be changed together. Integers and the command type are stored as decimal text, flags as True or
' False, and string settings as the text they hold. Several fields and properties live only in
' memory and are not part of that XML round trip. Both methods wrap unexpected failures in
' IDEA_Exception with a prefix naming the method.
Option Strict On
Option Explicit On

Imports System.Reflection
Imports System.Xml


<Serializable()> _
Partial Public Class cCommand

    ''' <summary>
    ''' Saved as the enum's underlying integer (CInt, then ToString) and restored with Integer.Parse
    ''' plus CType. If a member's integer value changes, files already written will reload as a
    ''' different command type.
    ''' </summary>
    Private mCommandType As COMMAND_TYPE
    ''' <summary>
    ''' Most string settings start as empty strings, so a fresh instance saves these children as
    ''' empty elements without needing any Nothing check.
    ''' </summary>
    Private mDescription As String = ""
    ''' <summary>
    ''' Motion values are stored as text, not numbers. Neither the properties nor the XML methods
    ''' parse or range-check them, so whatever text is set is written as element text and read back
    ''' as text.
    ''' </summary>
    Private mDistance As String = ""
    Private mPosition As String = ""
    Private mSpeed As String = ""
    Private mRunCurrent As String = ""
    Private mHoldCurrent As String = ""
    Private mDelayTime As String = ""
    ''' <summary>
    ''' Index settings are plain integers with no range check in this class. Any value, negative
    ''' included, is saved and reloaded as long as it survives ToString followed by Integer.Parse.
    ''' </summary>
    Private mStepModeIndex As Integer
    Private mAccelRate As String = ""
    Private mDecelRate As String = ""
    Private mStartSpeed As String = ""
    Private mEndSpeed As String = ""
    Private mAccelBoostIndex As Integer
    Private mDecelBoostIndex As Integer
    Private mLabel As String = ""
    Private mComment As String = ""
    Private mDirectionIndex As Integer
    'declare new variables
    Public mDecelI As String = ""
    ''' <summary>
    ''' Backing text for AccelBoost, under the same CInt rule as mDecelI. The separate integer
    ''' mAccelBoostIndex is the one that gets saved.
    ''' </summary>
    Public mAccelI As String = ""
    ''' <summary>
    ''' YaxisPlot and Y2axisPlot are public strings held only in memory. The XML methods neither
    ''' save nor restore them, so a load leaves them at whatever the instance already held.
    ''' </summary>
    Public YaxisPlot As String = ""
    Public Y2axisPlot As String = ""

    ''' <summary>
    ''' These values sit on each command and are saved with it, in the position the XML methods give
    ''' them after mDirectionIndex.
    ''' </summary>
    Private mPartNumber As String = ""
    Private mUnits As String = ""
    Private mProgramName As String = ""
    ''' <summary>
    ''' No property exposes mPassword. Only the two XML methods touch it, writing and reading it as
    ''' ordinary element text.
    ''' </summary>
    Private mPassword As String = ""
    ''' <summary>
    ''' StartPage and NumPages are independent integers. Nothing here checks that they describe a
    ''' consistent range.
    ''' </summary>
    Private mStartPage As Integer
    Private mNumPages As Integer

    ''' <summary>
    ''' The four inputs are kept as parallel fields: every setting of input N carries the digit N.
    ''' The XML order groups them by setting (all indexes, then all types, labels, addresses,
    ''' triggers, priorities), not by input.
    ''' </summary>
    Private mInput1Index As Integer
    Private mInput2Index As Integer
    Private mInput3Index As Integer
    Private mInput4Index As Integer

    Private mInput1Type As Integer
    Private mInput2Type As Integer
    Private mInput3Type As Integer
    Private mInput4Type As Integer

    Private mInput1Label As String = ""
    Private mInput2Label As String = ""
    Private mInput3Label As String = ""
    Private mInput4Label As String = ""

    Private mInput1Address As String = ""
    Private mInput2Address As String = ""
    Private mInput3Address As String = ""
    Private mInput4Address As String = ""

    Private mInput1Trigger As Integer
    Private mInput2Trigger As Integer
    Private mInput3Trigger As Integer
    Private mInput4Trigger As Integer

    Private mInput1Priority As Integer
    Private mInput2Priority As Integer
    Private mInput3Priority As Integer
    Private mInput4Priority As Integer

    ''' <summary>
    ''' Four output indexes follow the same pattern as the inputs. In the XML they come right after
    ''' the last input priority.
    ''' </summary>
    Private mOutput1Index As Integer
    Private mOutput2Index As Integer
    Private mOutput3Index As Integer
    Private mOutput4Index As Integer

    ''' <summary>
    ''' mAbbreviation has no initializer, so it starts as Nothing. It has no property above and no
    ''' XML element.
    ''' </summary>
    Private mAbbreviation As String
    Private mDecelCurrent As String = ""

    Private mDestinationLabel As String = ""
    Private mDestinationAddress As String = ""

    ''' <summary>
    ''' The jump count is kept as text, like the motion values. The count 3 round-trips as the
    ''' string "3" without ever being parsed.
    ''' </summary>
    Private mNumJumps As String = ""
    Private mIntOnPosPriorityIndex As Integer
    ''' <summary>
    ''' A stored integer that the XML methods save and restore. Nothing in this class computes it
    ''' from the other settings.
    ''' </summary>
    Private mCommandSize As Integer

    ''' <summary>
    ''' mDeadBand and mStallHunts start as Nothing rather than "". Saving a fresh instance writes
    ''' their elements with no text, and loading that file sets them to the empty string, so Nothing
    ''' does not survive a round trip.
    ''' </summary>
    Private mDeadBand As String
    Private mStallHunts As String
    Private mEncoderPriority As Integer

    ''' <summary>
    ''' Three of these flags are saved with Boolean.ToString and restored with CBool.
    ''' mEncoderEnabled is the only flag here that the XML methods skip.
    ''' </summary>
    Private mStallEnabled As Boolean = False
    Private mDeadBandEnabled As Boolean = False
    Private mInterruptEnabled As Boolean = False
    Private mEncoderEnabled As Boolean = False
    ''' <summary>
    ''' From mResolution down to mlogSelect, no field is written or read by SaveCommandToXML or
    ''' CreateCommandFromXML. A load leaves them unchanged, so on a new instance they keep the
    ''' values given here, and 0 for fields without an initializer.
    ''' </summary>
    Private mResolution As String = ""
    Private mMotorRes As Integer = 0

    Private mInputOverride As Integer = 0
    Private mFileSize As Integer
    Private mChecksum As Integer
    Private mDesignation As Integer = 0
    Private mProfileType As Integer = 0
    Private mHallConfig As Long = 0
    Private mHallDirection As Integer = 0
    Private mEncDirection As Integer = 0
    Private mComplement As Integer = 0
    Private mResistance As Integer = 0
    Private mInductance As Integer = 0
    Private mPoleCount As Integer = 0
    Private mVoltageconstant As Integer = 0
    Private mGain As String = ""
    Private mlogSelect As String = ""

#Region "Properties"

    ''' <summary>
    ''' The string properties store the given value as is, Nothing included, with no trimming or
    ''' validation. A Nothing value is later saved as an empty element and comes back as "".
    ''' </summary>
    Public Property PartNumber() As String
        Get
            Return mPartNumber
        End Get
        Set(ByVal value As String)
            mPartNumber = value
        End Set
    End Property

    Public Property Units() As String
        Get
            Return mUnits
        End Get
        Set(ByVal value As String)
            mUnits = value
        End Set
    End Property

    ''' <summary>
    ''' No check ties NumPages to StartPage, and setting one never adjusts the other.
    ''' </summary>
    Public Property NumPages() As Integer
        Get
            Return mNumPages
        End Get
        Set(ByVal value As Integer)
            mNumPages = value
        End Set
    End Property

    Public Property StartPage() As Integer
        Get
            Return mStartPage
        End Get
        Set(ByVal value As Integer)
            mStartPage = value
        End Set
    End Property

    Public Property ProgramName() As String
        Get
            Return mProgramName
        End Get
        Set(ByVal value As String)
            mProgramName = value
        End Set
    End Property

    ''' <summary>
    ''' Accepts any Integer. The save writes it with ToString and the load parses it back, so -1
    ''' round-trips as -1.
    ''' </summary>
    Public Property DirectionIndex() As Integer
        Get
            Return mDirectionIndex
        End Get
        Set(ByVal value As Integer)
            mDirectionIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Each InputN property reads and writes only the field for input N. Nothing keeps the four
    ''' addresses distinct from one another.
    ''' </summary>
    Public Property Input1Address() As String
        Get
            Return mInput1Address
        End Get
        Set(ByVal value As String)
            mInput1Address = value
        End Set
    End Property

    Public Property Input2Address() As String
        Get
            Return mInput2Address
        End Get
        Set(ByVal value As String)
            mInput2Address = value
        End Set
    End Property

    Public Property Input3Address() As String
        Get
            Return mInput3Address
        End Get
        Set(ByVal value As String)
            mInput3Address = value
        End Set
    End Property

    Public Property Input4Address() As String
        Get
            Return mInput4Address
        End Get
        Set(ByVal value As String)
            mInput4Address = value
        End Set
    End Property

    Public Property Input1Label() As String
        Get
            Return mInput1Label
        End Get
        Set(ByVal value As String)
            mInput1Label = value
        End Set
    End Property

    Public Property Input2Label() As String
        Get
            Return mInput2Label
        End Get
        Set(ByVal value As String)
            mInput2Label = value
        End Set
    End Property

    Public Property Input3Label() As String
        Get
            Return mInput3Label
        End Get
        Set(ByVal value As String)
            mInput3Label = value
        End Set
    End Property

    Public Property Input4Label() As String
        Get
            Return mInput4Label
        End Get
        Set(ByVal value As String)
            mInput4Label = value
        End Set
    End Property

    ''' <summary>
    ''' Priorities, like triggers and types below, are unvalidated integers. Two inputs may hold the
    ''' same priority without any error here.
    ''' </summary>
    Public Property Input1Priority() As Integer
        Get
            Return mInput1Priority
        End Get
        Set(ByVal value As Integer)
            mInput1Priority = value
        End Set
    End Property

    Public Property Input2Priority() As Integer
        Get
            Return mInput2Priority
        End Get
        Set(ByVal value As Integer)
            mInput2Priority = value
        End Set
    End Property

    Public Property Input3Priority() As Integer
        Get
            Return mInput3Priority
        End Get
        Set(ByVal value As Integer)
            mInput3Priority = value
        End Set
    End Property

    Public Property Input4Priority() As Integer
        Get
            Return mInput4Priority
        End Get
        Set(ByVal value As Integer)
            mInput4Priority = value
        End Set
    End Property

    Public Property Input1Trigger() As Integer
        Get
            Return mInput1Trigger
        End Get
        Set(ByVal value As Integer)
            mInput1Trigger = value
        End Set
    End Property

    Public Property Input2Trigger() As Integer
        Get
            Return mInput2Trigger
        End Get
        Set(ByVal value As Integer)
            mInput2Trigger = value
        End Set
    End Property

    Public Property Input3Trigger() As Integer
        Get
            Return mInput3Trigger
        End Get
        Set(ByVal value As Integer)
            mInput3Trigger = value
        End Set
    End Property

    Public Property Input4Trigger() As Integer
        Get
            Return mInput4Trigger
        End Get
        Set(ByVal value As Integer)
            mInput4Trigger = value
        End Set
    End Property

    Public Property Input1Type() As Integer
        Get
            Return mInput1Type
        End Get
        Set(ByVal value As Integer)
            mInput1Type = value
        End Set
    End Property

    Public Property Input2Type() As Integer
        Get
            Return mInput2Type
        End Get
        Set(ByVal value As Integer)
            mInput2Type = value
        End Set
    End Property

    Public Property Input3Type() As Integer
        Get
            Return mInput3Type
        End Get
        Set(ByVal value As Integer)
            mInput3Type = value
        End Set
    End Property

    Public Property Input4Type() As Integer
        Get
            Return mInput4Type
        End Get
        Set(ByVal value As Integer)
            mInput4Type = value
        End Set
    End Property

    ''' <summary>
    ''' Set only by callers or by CreateCommandFromXML. It does not change when other settings of
    ''' the command change.
    ''' </summary>
    Public Property CommandSize() As Integer
        Get
            Return mCommandSize
        End Get
        Set(ByVal value As Integer)
            mCommandSize = value
        End Set
    End Property

    Public Property IntOnPosPriorityIndex() As Integer
        Get
            Return mIntOnPosPriorityIndex
        End Get
        Set(ByVal value As Integer)
            mIntOnPosPriorityIndex = value
        End Set
    End Property

    Public Property Input1Index() As Integer
        Get
            Return mInput1Index
        End Get
        Set(ByVal value As Integer)
            mInput1Index = value
        End Set
    End Property

    Public Property Input2Index() As Integer
        Get
            Return mInput2Index
        End Get
        Set(ByVal value As Integer)
            mInput2Index = value
        End Set
    End Property

    Public Property Input3Index() As Integer
        Get
            Return mInput3Index
        End Get
        Set(ByVal value As Integer)
            mInput3Index = value
        End Set
    End Property

    Public Property Input4Index() As Integer
        Get
            Return mInput4Index
        End Get
        Set(ByVal value As Integer)
            mInput4Index = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the stored text. A caller that needs a number must parse it, and must be ready for
    ''' "" on a fresh instance.
    ''' </summary>
    Public Property NumJumps() As String
        Get
            Return mNumJumps
        End Get
        Set(ByVal value As String)
            mNumJumps = value
        End Set
    End Property

    Public Property DestinationAddress() As String
        Get
            Return mDestinationAddress
        End Get
        Set(ByVal value As String)
            mDestinationAddress = value
        End Set
    End Property

    Public Property DestinationLabel() As String
        Get
            Return mDestinationLabel
        End Get
        Set(ByVal value As String)
            mDestinationLabel = value
        End Set
    End Property
    Public Property DecelCurrent() As String
        Get
            Return mDecelCurrent
        End Get
        Set(ByVal value As String)
            mDecelCurrent = value
        End Set
    End Property

    Public Property Comment() As String
        Get
            Return mComment
        End Get
        Set(ByVal value As String)
            mComment = value
        End Set
    End Property

    Public Property Label() As String
        Get
            Return mLabel
        End Get
        Set(ByVal value As String)
            mLabel = value
        End Set
    End Property

    ''' <summary>
    ''' The index form of the decel boost. This integer is saved to XML, unlike the DecelBoost value
    ''' held in mDecelI.
    ''' </summary>
    Public Property DecelBoostIndex() As Integer
        Get
            Return mDecelBoostIndex
        End Get
        Set(ByVal value As Integer)
            mDecelBoostIndex = value
        End Set
    End Property

    Public Property AccelBoostIndex() As Integer
        Get
            Return mAccelBoostIndex
        End Get
        Set(ByVal value As Integer)
            mAccelBoostIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Converts on each access. Setting 25 stores "25" in mDecelI, and reading then returns 25.
    ''' Reading before any set, or after mDecelI was given non-numeric text, throws from CInt.
    ''' </summary>
    Public Property DecelBoost() As Integer
        Get
            Return CInt(mDecelI)
        End Get
        Set(ByVal value As Integer)
            mDecelI = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' Same conversion as DecelBoost, over mAccelI. Setting -4 stores "-4" and reads back as -4.
    ''' </summary>
    Public Property AccelBoost() As Integer
        Get
            Return CInt(mAccelI)
        End Get
        Set(ByVal value As Integer)
            mAccelI = CStr(value)
        End Set
    End Property

    Public Property EndSpeed() As String
        Get
            Return mEndSpeed
        End Get
        Set(ByVal value As String)
            mEndSpeed = value
        End Set
    End Property

    Public Property StartSpeed() As String
        Get
            Return mStartSpeed
        End Get
        Set(ByVal value As String)
            mStartSpeed = value
        End Set
    End Property

    Public Property DecelRate() As String
        Get
            Return mDecelRate
        End Get
        Set(ByVal value As String)
            mDecelRate = value
        End Set
    End Property

    Public Property AccelRate() As String
        Get
            Return mAccelRate
        End Get
        Set(ByVal value As String)
            mAccelRate = value
        End Set
    End Property

    Public Property StepModeIndex() As Integer
        Get
            Return mStepModeIndex
        End Get
        Set(ByVal value As Integer)
            mStepModeIndex = value
        End Set
    End Property

    Public Property DelayTime() As String
        Get
            Return mDelayTime
        End Get
        Set(ByVal value As String)
            mDelayTime = value
        End Set
    End Property

    Public Property HoldCurrent() As String
        Get
            Return mHoldCurrent
        End Get
        Set(ByVal value As String)
            mHoldCurrent = value
        End Set
    End Property

    Public Property RunCurrent() As String
        Get
            Return mRunCurrent
        End Get
        Set(ByVal value As String)
            mRunCurrent = value
        End Set
    End Property

    Public Property Speed() As String
        Get
            Return mSpeed
        End Get
        Set(ByVal value As String)
            mSpeed = value
        End Set
    End Property

    Public Property Position() As String
        Get
            Return mPosition
        End Get
        Set(ByVal value As String)
            mPosition = value
        End Set
    End Property

    Public Property Distance() As String
        Get
            Return mDistance
        End Get
        Set(ByVal value As String)
            mDistance = value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return mDescription
        End Get
        Set(ByVal value As String)
            mDescription = value
        End Set
    End Property

    ''' <summary>
    ''' Any COMMAND_TYPE value can be stored, including an integer cast to the enum that matches no
    ''' declared member. It is saved as that integer either way.
    ''' </summary>
    Public Property CommandType() As COMMAND_TYPE
        Get
            Return mCommandType
        End Get
        Set(ByVal value As COMMAND_TYPE)
            mCommandType = value
        End Set
    End Property

    ''' <summary>
    ''' Output indexes, like input indexes, are stored without checking them against each other or
    ''' against any list of outputs.
    ''' </summary>
    Public Property Output1Index() As Integer
        Get
            Return mOutput1Index
        End Get
        Set(ByVal value As Integer)
            mOutput1Index = value
        End Set
    End Property

    Public Property Output2Index() As Integer
        Get
            Return mOutput2Index
        End Get
        Set(ByVal value As Integer)
            mOutput2Index = value
        End Set
    End Property

    Public Property Output3Index() As Integer
        Get
            Return mOutput3Index
        End Get
        Set(ByVal value As Integer)
            mOutput3Index = value
        End Set
    End Property

    Public Property Output4Index() As Integer
        Get
            Return mOutput4Index
        End Get
        Set(ByVal value As Integer)
            mOutput4Index = value
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing until the property is set or a load runs, because mDeadBand has no
    ''' initializer. Calling string methods on the result at that point throws
    ''' NullReferenceException.
    ''' </summary>
    Public Property DeadBand() As String
        Get
            Return mDeadBand
        End Get
        Set(ByVal value As String)
            mDeadBand = value
        End Set
    End Property

    ''' <summary>
    ''' Same Nothing-until-set rule as DeadBand, since mStallHunts also has no initializer.
    ''' </summary>
    Public Property StallHunts() As String
        Get
            Return mStallHunts
        End Get
        Set(ByVal value As String)
            mStallHunts = value
        End Set
    End Property

    ''' <summary>
    ''' Saved like the other integers, but loaded through CInt instead of Integer.Parse.
    ''' </summary>
    Public Property EncoderPriority() As Integer
        Get
            Return mEncoderPriority
        End Get
        Set(ByVal value As Integer)
            mEncoderPriority = value
        End Set
    End Property

    Public Property StallEnabled() As Boolean
        Get
            Return mStallEnabled
        End Get
        Set(ByVal value As Boolean)
            mStallEnabled = value
        End Set
    End Property

    Public Property DeadBandEnabled() As Boolean
        Get
            Return mDeadBandEnabled
        End Get
        Set(ByVal value As Boolean)
            mDeadBandEnabled = value
        End Set
    End Property

    Public Property InterruptEnabled() As Boolean
        Get
            Return mInterruptEnabled
        End Get
        Set(ByVal value As Boolean)
            mInterruptEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike StallEnabled, DeadBandEnabled and InterruptEnabled, this flag is not saved or
    ''' restored by the XML methods.
    ''' </summary>
    Public Property EncoderEnabled() As Boolean
        Get
            Return mEncoderEnabled
        End Get
        Set(ByVal value As Boolean)
            mEncoderEnabled = value
        End Set
    End Property

    Public Property Resolution() As String
        Get
            Return mResolution
        End Get
        Set(ByVal value As String)
            mResolution = value
        End Set
    End Property

    ''' <summary>
    ''' Backed by the integer mMotorRes, which is separate from the text-valued Resolution. Neither
    ''' one is part of the XML round trip.
    ''' </summary>
    Public Property MotorResolution() As Integer
        Get
            Return mMotorRes
        End Get
        Set(ByVal value As Integer)
            mMotorRes = value
        End Set
    End Property

    ''' <summary>
    ''' Held in memory only. A command saved and reloaded into a new instance comes back with
    ''' Designation 0.
    ''' </summary>
    Public Property Designation() As Integer
        Get
            Return mDesignation
        End Get
        Set(ByVal value As Integer)
            mDesignation = value
        End Set
    End Property

#End Region

#Region "Serialization code save and load"

    ''' <summary>
    ''' Fills this instance from the children of one cCommand element, in the exact order
    ''' SaveCommandToXML writes them. ReadElementString checks each element's name and consumes it,
    ''' so a missing, renamed or reordered child throws XmlException, which is then wrapped. The
    ''' reader must sit where one Read lands on mCommandType, such as on the cCommand start element.
    ''' On return it has moved past mInterruptEnabled but has not consumed the closing cCommand tag.
    ''' </summary>
    Public Sub CreateCommandFromXML(ByRef reader As XmlReader)
        Try
            ' Steps off the current node. ReadElementString then skips any whitespace before
            ' checking the name, so the reader ends up on the first child.
            reader.Read()

            ' Text "5" becomes the COMMAND_TYPE value 5. CType does not check that a member with
            ' that value is declared.
            mCommandType = CType(Integer.Parse(reader.ReadElementString("mCommandType")), COMMAND_TYPE)
            mDescription = reader.ReadElementString("mDescription")
            mDistance = reader.ReadElementString("mDistance")
            mPosition = reader.ReadElementString("mPosition")
            mSpeed = reader.ReadElementString("mSpeed")
            mRunCurrent = reader.ReadElementString("mRunCurrent")
            mHoldCurrent = reader.ReadElementString("mHoldCurrent")
            mDelayTime = reader.ReadElementString("mDelayTime")
            ' Integer children go through Integer.Parse, which throws FormatException on empty or
            ' non-numeric text. An empty element therefore fails the load instead of defaulting to
            ' 0.
            mStepModeIndex = Integer.Parse(reader.ReadElementString("mStepModeIndex"))
            mAccelRate = reader.ReadElementString("mAccelRate")
            mDecelRate = reader.ReadElementString("mDecelRate")
            mStartSpeed = reader.ReadElementString("mStartSpeed")
            mEndSpeed = reader.ReadElementString("mEndSpeed")
            mAccelBoostIndex = Integer.Parse(reader.ReadElementString("mAccelBoostIndex"))
            mDecelBoostIndex = Integer.Parse(reader.ReadElementString("mDecelBoostIndex"))
            mLabel = reader.ReadElementString("mLabel")
            mComment = reader.ReadElementString("mComment")
            mDirectionIndex = Integer.Parse(reader.ReadElementString("mDirectionIndex"))
            ' Each field is assigned as soon as its element is read. If a later element fails, the
            ' fields already read keep their new values and the rest keep their old ones.
            mPartNumber = reader.ReadElementString("mPartNumber")
            mUnits = reader.ReadElementString("mUnits")
            mProgramName = reader.ReadElementString("mProgramName")
            mPassword = reader.ReadElementString("mPassword")
            mStartPage = Integer.Parse(reader.ReadElementString("mStartPage"))
            mNumPages = Integer.Parse(reader.ReadElementString("mNumPages"))
            ' Input fields are read grouped by setting, matching the write order. Interleaving
            ' them per input would break every file already written.
            mInput1Index = Integer.Parse(reader.ReadElementString("mInput1Index"))
            mInput2Index = Integer.Parse(reader.ReadElementString("mInput2Index"))
            mInput3Index = Integer.Parse(reader.ReadElementString("mInput3Index"))
            mInput4Index = Integer.Parse(reader.ReadElementString("mInput4Index"))
            mInput1Type = Integer.Parse(reader.ReadElementString("mInput1Type"))
            mInput2Type = Integer.Parse(reader.ReadElementString("mInput2Type"))
            mInput3Type = Integer.Parse(reader.ReadElementString("mInput3Type"))
            mInput4Type = Integer.Parse(reader.ReadElementString("mInput4Type"))
            mInput1Label = reader.ReadElementString("mInput1Label")
            mInput2Label = reader.ReadElementString("mInput2Label")
            mInput3Label = reader.ReadElementString("mInput3Label")
            mInput4Label = reader.ReadElementString("mInput4Label")
            mInput1Address = reader.ReadElementString("mInput1Address")
            mInput2Address = reader.ReadElementString("mInput2Address")
            mInput3Address = reader.ReadElementString("mInput3Address")
            mInput4Address = reader.ReadElementString("mInput4Address")
            mInput1Trigger = Integer.Parse(reader.ReadElementString("mInput1Trigger"))
            mInput2Trigger = Integer.Parse(reader.ReadElementString("mInput2Trigger"))
            mInput3Trigger = Integer.Parse(reader.ReadElementString("mInput3Trigger"))
            mInput4Trigger = Integer.Parse(reader.ReadElementString("mInput4Trigger"))
            mInput1Priority = Integer.Parse(reader.ReadElementString("mInput1Priority"))
            mInput2Priority = Integer.Parse(reader.ReadElementString("mInput2Priority"))
            mInput3Priority = Integer.Parse(reader.ReadElementString("mInput3Priority"))
            mInput4Priority = Integer.Parse(reader.ReadElementString("mInput4Priority"))
            mOutput1Index = Integer.Parse(reader.ReadElementString("mOutput1Index"))
            mOutput2Index = Integer.Parse(reader.ReadElementString("mOutput2Index"))
            mOutput3Index = Integer.Parse(reader.ReadElementString("mOutput3Index"))
            mOutput4Index = Integer.Parse(reader.ReadElementString("mOutput4Index"))
            ' Everything after the outputs must follow the write order below, field by field, down
            ' to mInterruptEnabled.
            mDecelCurrent = reader.ReadElementString("mDecelCurrent")
            mDestinationLabel = reader.ReadElementString("mDestinationLabel")
            mDestinationAddress = reader.ReadElementString("mDestinationAddress")
            mNumJumps = reader.ReadElementString("mNumJumps")
            mIntOnPosPriorityIndex = Integer.Parse(reader.ReadElementString("mIntOnPosPriorityIndex"))
            mCommandSize = Integer.Parse(reader.ReadElementString("mCommandSize"))
            ' A self-closing or empty mDeadBand element reads as "", never Nothing.
            mDeadBand = reader.ReadElementString("mDeadBand")
            mStallHunts = reader.ReadElementString("mStallHunts")
            ' Unlike the Integer.Parse calls above, CInt rounds text with a fractional part
            ' instead of rejecting it. Text it cannot convert throws InvalidCastException rather
            ' than FormatException.
            mEncoderPriority = CInt(reader.ReadElementString("mEncoderPriority"))
            ' Reads back the True or False written by Boolean.ToString. CBool also accepts numeric
            ' text such as "0" for False. An empty element throws InvalidCastException, which is
            ' wrapped below.
            mStallEnabled = CBool(reader.ReadElementString("mStallEnabled"))
            mDeadBandEnabled = CBool(reader.ReadElementString("mDeadBandEnabled"))
            mInterruptEnabled = CBool(reader.ReadElementString("mInterruptEnabled"))

        Catch ex As IDEA_Exception
            ' An IDEA_Exception raised inside the Try is passed on as is rather than being wrapped
            ' a second time with another prefix.
            Throw ex
        Catch ex As Exception
            ' Any other failure, such as XmlException for an out-of-order element or
            ' FormatException from Integer.Parse, becomes an IDEA_Exception. It gets the original
            ' message, the original exception and a prefix built from the running method's name:
            ' "Exception in cCommand::CreateCommandFromXML(): ".
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Sub

    ''' <summary>
    ''' Writes one cCommand element with one text child per saved field and no attributes. The
    ''' writer must be at a point where an element may start. The method closes only the elements it
    ''' opens, so the caller still owns the document and any enclosing elements. The child order
    ''' here is the contract that CreateCommandFromXML reads by.
    ''' </summary>
    Public Sub SaveCommandToXML(ByRef writer As XmlWriter)
        Try
            ' Opens the wrapper element that the loader's initial Read steps into before it looks
            ' for mCommandType.
            writer.WriteStartElement("cCommand")

            writer.WriteStartElement("mCommandType")
            ' CInt turns the enum into its integer before ToString, so the file holds "5" rather
            ' than a member name.
            writer.WriteString((CInt(mCommandType)).ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("mDescription")
            ' WriteString escapes markup characters, so a description containing < or & is stored
            ' as &lt; or &amp; and reads back as the original characters.
            writer.WriteString(mDescription)
            writer.WriteEndElement()

            writer.WriteStartElement("mDistance")
            writer.WriteString(mDistance)
            writer.WriteEndElement()

            writer.WriteStartElement("mPosition")
            writer.WriteString(mPosition)
            writer.WriteEndElement()

            writer.WriteStartElement("mSpeed")
            writer.WriteString(mSpeed)
            writer.WriteEndElement()

            writer.WriteStartElement("mRunCurrent")
            writer.WriteString(mRunCurrent)
            writer.WriteEndElement()

            writer.WriteStartElement("mHoldCurrent")
            writer.WriteString(mHoldCurrent)
            writer.WriteEndElement()

            writer.WriteStartElement("mDelayTime")
            writer.WriteString(mDelayTime)
            writer.WriteEndElement()

            writer.WriteStartElement("mStepModeIndex")
            ' Integers are written with ToString under the current culture. Integer.Parse in the
            ' loader uses the current culture too, so a file written and read under the same
            ' culture round-trips.
            writer.WriteString(mStepModeIndex.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("mAccelRate")
            writer.WriteString(mAccelRate)
            writer.WriteEndElement()

            writer.WriteStartElement("mDecelRate")
            writer.WriteString(mDecelRate)
            writer.WriteEndElement()

            writer.WriteStartElement("mStartSpeed")
            writer.WriteString(mStartSpeed)
            writer.WriteEndElement()

            writer.WriteStartElement("mEndSpeed")
            writer.WriteString(mEndSpeed)
            writer.WriteEndElement()

            writer.WriteStartElement("mAccelBoostIndex")
            writer.WriteString(mAccelBoostIndex.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("mDecelBoostIndex")
            writer.WriteString(mDecelBoostIndex.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("mLabel")
            writer.WriteString(mLabel)
            writer.WriteEndElement()

            writer.WriteStartElement("mComment")
            writer.WriteString(mComment)
            writer.WriteEndElement()

            writer.WriteStartElement("mDirectionIndex")
            writer.WriteString(mDirectionIndex.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("mPartNumber")
            writer.WriteString(mPartNumber)
            writer.WriteEndElement()

            writer.WriteStartElement("mUnits")
            writer.WriteString(mUnits)
            writer.WriteEndElement()

            writer.WriteStartElement("mProgramName")
            writer.WriteString(mProgramName)
            writer.WriteEndElement()

            writer.WriteStartElement("mPassword")
            writer.WriteString(mPassword)
            writer.WriteEndElement()

            writer.WriteStartElement("mStartPage")
            writer.WriteString(mStartPage.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("mNumPages")
            writer.WriteString(mNumPages.ToString)
            writer.WriteEndElement()

            ' Inputs are written grouped by setting, four indexes and then four types, matching
            ' the loader's sequence.
            writer.WriteStartElement("mInput1Index")
            writer.WriteString(mInput1Index.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("mInput2Index")
            writer.WriteString(mInput2Index.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("mInput3Index")
            writer.WriteString(mInput3Index.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("mInput4Index")
            writer.WriteString(mInput4Index.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("mInput1Type")
            writer.WriteString(mInput1Type.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("mInput2Type")
            writer.WriteString(mInput2Type.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("mInput3Type")
            writer.WriteString(mInput3Type.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("mInput4Type")
            writer.WriteString(mInput4Type.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("mInput1Label")
            writer.WriteString(mInput1Label)
            writer.WriteEndElement()

            writer.WriteStartElement("mInput2Label")
            writer.WriteString(mInput2Label)
            writer.WriteEndElement()

            writer.WriteStartElement("mInput3Label")
            writer.WriteString(mInput3Label)
            writer.WriteEndElement()

            writer.WriteStartElement("mInput4Label")
            writer.WriteString(mInput4Label)
            writer.WriteEndElement()

            writer.WriteStartElement("mInput1Address")
            writer.WriteString(mInput1Address)
            writer.WriteEndElement()

            writer.WriteStartElement("mInput2Address")
            writer.WriteString(mInput2Address)
            writer.WriteEndElement()

            writer.WriteStartElement("mInput3Address")
            writer.WriteString(mInput3Address)
            writer.WriteEndElement()

            writer.WriteStartElement("mInput4Address")
            writer.WriteString(mInput4Address)
            writer.WriteEndElement()

            writer.WriteStartElement("mInput1Trigger")
            writer.WriteString(mInput1Trigger.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("mInput2Trigger")
            writer.WriteString(mInput2Trigger.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("mInput3Trigger")
            writer.WriteString(mInput3Trigger.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("mInput4Trigger")
            writer.WriteString(mInput4Trigger.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("mInput1Priority")
            writer.WriteString(mInput1Priority.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("mInput2Priority")
            writer.WriteString(mInput2Priority.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("mInput3Priority")
            writer.WriteString(mInput3Priority.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("mInput4Priority")
            writer.WriteString(mInput4Priority.ToString)
            writer.WriteEndElement()

            ' The output indexes follow the last input priority, matching the loader.
            writer.WriteStartElement("mOutput1Index")
            writer.WriteString(mOutput1Index.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("mOutput2Index")
            writer.WriteString(mOutput2Index.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("mOutput3Index")
            writer.WriteString(mOutput3Index.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("mOutput4Index")
            writer.WriteString(mOutput4Index.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("mDecelCurrent")
            writer.WriteString(mDecelCurrent)
            writer.WriteEndElement()

            writer.WriteStartElement("mDestinationLabel")
            writer.WriteString(mDestinationLabel)
            writer.WriteEndElement()

            writer.WriteStartElement("mDestinationAddress")
            writer.WriteString(mDestinationAddress)
            writer.WriteEndElement()

            writer.WriteStartElement("mNumJumps")
            writer.WriteString(mNumJumps)
            writer.WriteEndElement()

            writer.WriteStartElement("mIntOnPosPriorityIndex")
            writer.WriteString(mIntOnPosPriorityIndex.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("mCommandSize")
            writer.WriteString(mCommandSize.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("mDeadBand")
            ' mDeadBand may still be Nothing here. That writes an element with no text, which the
            ' loader reads as "".
            writer.WriteString(mDeadBand)
            writer.WriteEndElement()

            writer.WriteStartElement("mStallHunts")
            writer.WriteString(mStallHunts)
            writer.WriteEndElement()

            writer.WriteStartElement("mEncoderPriority")
            ' Written like the other integers. Only the loading side differs, by using CInt.
            writer.WriteString(mEncoderPriority.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("mStallEnabled")
            ' Boolean.ToString writes True or False, which CBool in the loader converts back.
            writer.WriteString(mStallEnabled.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("mDeadBandEnabled")
            writer.WriteString(mDeadBandEnabled.ToString)
            writer.WriteEndElement()

            writer.WriteStartElement("mInterruptEnabled")
            writer.WriteString(mInterruptEnabled.ToString)
            writer.WriteEndElement()

            ' End of this command object
            writer.WriteEndElement()

        Catch ex As IDEA_Exception
            ' Passes an IDEA_Exception through without adding another prefix.
            Throw ex
        Catch ex As Exception
            ' When this runs, the writer may already hold part of the cCommand element. The
            ' wrapped exception carries the prefix "Exception in cCommand::SaveCommandToXML(): ".
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cCommand::" & MethodBase.GetCurrentMethod().Name & "(): ")
        End Try
    End Sub

#End Region

End Class
