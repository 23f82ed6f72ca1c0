' Stand-in drive (not part of the product): the command table it answers by is the program's own gCmdInfo.
' Row = COMMAND_TYPE value; mnemonic = gCmdInfo(row, 1); size = gCmdInfo(row, 2), the bytes a stored step
' takes (used here only to turn jump addresses into steps; the first step stands after the header, at the
' PROGRAM row's size).
Public Module Protocol

    Public ReadOnly Mnemonics As String() = Enumerable.Range(0, gCmdInfo.GetLength(0)).Select(Function(row) gCmdInfo(row, 1)).ToArray()
    Public ReadOnly Sizes As Integer() = Enumerable.Range(0, gCmdInfo.GetLength(0)).Select(Function(row) CInt(gCmdInfo(row, 2))).ToArray()

    ''' <summary>Table row of a request line's mnemonic (two letters after Q/Y/D, else one), or -1.</summary>
    Public Function RowOf(line As String, ByRef mnemonic As String) As Integer
        If line.Length = 0 Then Return -1
        Dim n As Integer = If("QYD".IndexOf(line(0)) >= 0, 2, 1)
        If line.Length < n Then Return -1
        mnemonic = line.Substring(0, n)
        Return Array.IndexOf(Mnemonics, mnemonic)
    End Function

End Module
