Imports System.IO
Imports System.Security.Cryptography
Imports System.Xml

' A motion program: its name (ProgramCommand), the part number it was written for (PartNumberCommand) and
' its steps. Jump steps name their destination by label; the drive takes byte addresses, which this class
' works out from the step sizes in gCmdInfo. Program files hold the commands as XML, encrypted.
Public Class cProgram

    Private mSteps As New List(Of cCommand)
    Private mProgramCommand As New cCommand
    Private mPartNumberCommand As New cCommand

    ' Program files are encrypted with this key, so they are not read or changed outside the program.
    Private Shared ReadOnly FileKey() As Byte = SHA256.Create().ComputeHash(Text.Encoding.UTF8.GetBytes("IDEA_GUI program file"))

    Public Sub New()
        mProgramCommand.CreateProgramCommand("", 0, 0)
        mPartNumberCommand.CreatePartNumber(gPartNumber, gUnitsText)
    End Sub

    Public ReadOnly Property ProgramCommand() As cCommand
        Get
            Return mProgramCommand
        End Get
    End Property

    Public ReadOnly Property PartNumberCommand() As cCommand
        Get
            Return mPartNumberCommand
        End Get
    End Property

    Public Function GetListSize() As Integer
        Return mSteps.Count
    End Function

    Public Function GetCommandAtIndex(ByVal index As Integer) As cCommand
        Return mSteps(index)
    End Function

    ' Index -1 appends. The program keeps its own copy of the step.
    Public Sub InsertActionAfter(ByVal index As Integer, ByVal cmd As cCommand)
        If index = -1 Then index = mSteps.Count - 1
        mSteps.Insert(index + 1, Clone(cmd))
        Changed()
    End Sub

    Public Sub InsertActionBefore(ByVal index As Integer, ByVal cmd As cCommand)
        If index = -1 Then index = mSteps.Count
        mSteps.Insert(index, Clone(cmd))
        Changed()
    End Sub

    Public Sub RemoveAction(ByVal index As Integer)
        mSteps.RemoveAt(index)
        Changed()
    End Sub

    Public Sub ClearProgram()
        mSteps.Clear()
        Changed()
    End Sub

    ' Makes target a copy of this program.
    Public Sub CopyProgram(ByVal target As cProgram)
        If Me Is gProgram Or target Is gProgram Then Changed()
        target.mSteps = mSteps.ConvertAll(AddressOf Clone)
        target.mProgramCommand = Clone(mProgramCommand)
        target.mPartNumberCommand = Clone(mPartNumberCommand)
    End Sub

    ' Bytes the program takes in the drive: the header (name and part number), then every step.
    Public Function ProgramSizeInBytes() As Integer
        Return gCmdInfo(COMMAND_TYPE.PROGRAM, 2) + StepAddresses()(mSteps.Count) - StepAddresses()(0)
    End Function

    ' Sets the destination address of every jump from the label it names. A jump that names no label (one
    ' read from the drive before ResolveLabels) keeps its address.
    Public Sub ResolveAddresses()
        Dim addresses() As Integer = StepAddresses()
        For Each cmd As cCommand In mSteps
            cmd.DestinationAddress = AddressOfLabel(cmd.DestinationLabel, cmd.DestinationAddress, addresses)
            cmd.Input1Address = AddressOfLabel(cmd.Input1Label, cmd.Input1Address, addresses)
            cmd.Input2Address = AddressOfLabel(cmd.Input2Label, cmd.Input2Address, addresses)
            cmd.Input3Address = AddressOfLabel(cmd.Input3Label, cmd.Input3Address, addresses)
            cmd.Input4Address = AddressOfLabel(cmd.Input4Label, cmd.Input4Address, addresses)
        Next
    End Sub

    ' Names the destination label of every jump from the address it holds (a program read from the drive).
    Public Sub ResolveLabels()
        Dim addresses() As Integer = StepAddresses()
        For Each cmd As cCommand In mSteps
            cmd.Label = cmd.Label.TrimEnd()
            cmd.Comment = cmd.Comment.TrimEnd()
        Next
        For Each cmd As cCommand In mSteps
            cmd.DestinationLabel = LabelAtAddress(cmd.DestinationAddress, addresses)
            cmd.Input1Label = LabelAtAddress(cmd.Input1Address, addresses)
            cmd.Input2Label = LabelAtAddress(cmd.Input2Address, addresses)
            cmd.Input3Label = LabelAtAddress(cmd.Input3Address, addresses)
            cmd.Input4Label = LabelAtAddress(cmd.Input4Address, addresses)
        Next
    End Sub

    ' The address of each step, and after them the address where the program ends. The first step follows
    ' the header, so no step stands at address 0, which the drive reads as "no destination".
    Private Function StepAddresses() As Integer()
        Dim addresses(mSteps.Count) As Integer
        addresses(0) = gCmdInfo(COMMAND_TYPE.PROGRAM, 2)
        For i As Integer = 0 To mSteps.Count - 1
            addresses(i + 1) = addresses(i) + mSteps(i).GetCommandSize()
        Next
        Return addresses
    End Function

    Private Function AddressOfLabel(ByVal label As String, ByVal address As String, ByVal addresses() As Integer) As String
        If label = "" Then Return address
        For i As Integer = 0 To mSteps.Count - 1
            If mSteps(i).Label = label Then Return addresses(i).ToString
        Next
        Return ""
    End Function

    Private Function LabelAtAddress(ByVal address As String, ByVal addresses() As Integer) As String
        For i As Integer = 0 To mSteps.Count - 1
            If address = addresses(i).ToString Then Return mSteps(i).Label
        Next
        Return ""
    End Function

    Public Sub EncryptProgram(ByVal path As String)
        Try
            Using aes As Aes = NewCipher(), file As New FileStream(path, FileMode.Create), _
                  crypto As New CryptoStream(file, aes.CreateEncryptor(), CryptoStreamMode.Write), _
                  writer As XmlWriter = XmlWriter.Create(crypto)
                writer.WriteStartElement("Program")
                mProgramCommand.SaveCommandToXML(writer)
                mPartNumberCommand.SaveCommandToXML(writer)
                For Each cmd As cCommand In mSteps
                    cmd.SaveCommandToXML(writer)
                Next
                writer.WriteEndElement()
            End Using
            If Me Is gProgram Then gProgramSaved = True
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cProgram::EncryptProgram(): ")
        End Try
    End Sub

    ' Replaces this program with the one in the file.
    Public Sub DecryptProgram(ByVal path As String)
        Dim commands As List(Of cCommand) = ReadFile(path)
        mProgramCommand = commands(0)
        mPartNumberCommand = commands(1)
        mSteps = commands.GetRange(2, commands.Count - 2)
        Changed()
        If Me Is gProgram Then gProgramSaved = True
    End Sub

    ' Adds the steps of the program in the file to the end of this one.
    Public Sub DecryptAdd(ByVal path As String)
        Dim commands As List(Of cCommand) = ReadFile(path)
        mSteps.AddRange(commands.GetRange(2, commands.Count - 2))
        Changed()
    End Sub

    Private Function ReadFile(ByVal path As String) As List(Of cCommand)
        Dim commands As New List(Of cCommand)
        Try
            Using aes As Aes = NewCipher(), file As New FileStream(path, FileMode.Open, FileAccess.Read), _
                  crypto As New CryptoStream(file, aes.CreateDecryptor(), CryptoStreamMode.Read), _
                  reader As XmlReader = XmlReader.Create(crypto)
                While reader.ReadToFollowing("cCommand")
                    Dim cmd As New cCommand
                    cmd.CreateCommandFromXML(reader)
                    commands.Add(cmd)
                End While
            End Using
        Catch ex As Exception
            Throw New IDEA_Exception(ex.Message, ex, "Exception in cProgram::ReadFile(): ")
        End Try
        If commands.Count < 2 OrElse commands(0).CommandType <> COMMAND_TYPE.PROGRAM Then
            Throw New IDEA_Exception(path & " is not a program file.  ", "Exception in cProgram::ReadFile(): ")
        End If
        Return commands
    End Function

    Private Shared Function NewCipher() As Aes
        Dim cipher As Aes = Aes.Create()
        cipher.Key = FileKey
        cipher.IV = MD5.Create().ComputeHash(FileKey)
        Return cipher
    End Function

    ' Every field of a command is a string, number or flag, so a member-wise copy is a full copy.
    Private Shared Function Clone(ByVal cmd As cCommand) As cCommand
        Return CType(GetType(Object).GetMethod("MemberwiseClone", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(cmd, Nothing), cCommand)
    End Function

    ' The jumps follow their labels, and the program the user edits no longer matches its file or the drive.
    Private Sub Changed()
        ResolveAddresses()
        If Me Is gProgram Then
            gProgramSaved = False
            gProgramDownloaded = False
        End If
    End Sub

End Class
