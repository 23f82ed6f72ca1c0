' Stand-in drive (not part of the product): the drive side's copy of the command table.
' Row = COMMAND_TYPE value; mnemonic = what the GUI's gCmdInfo(row, 1) holds; size = gCmdInfo(row, 2),
' the bytes a stored step takes (used here only to turn jump addresses into steps; the first step
' stands after the header, at the PROGRAM row's size).
' A test checks that these agree with the GUI's table.
Public Module Protocol

    Public ReadOnly Mnemonics As String() = {
        "QT", "QS", "YS", "YR", "QK", "YW", "YU", "QI", "I", "L",
        "C", "X", "X", "M", "V", "J", "S", "H", "G", "B",
        "R", "T", "U", "W", "F", "A", "X", "Z", "P", "N",
        "O", "DL", "YP", "QU", "YD", "YE", "DN", "DS", "QR", "QP",
        "YT", "QX", "E", "QV", "QB", "QE", "K", "YI", "YO", "QO",
        "YB", "QA", "QN", "YN", "YC", "QF", "YF", "QM", "YM", "QG",
        "YG", "QC", "YL", "QL"}

    Public ReadOnly Sizes As Integer() = {
        0, 0, 0, 0, 0, 0, 0, 0, 17, 11,
        11, 36, 36, 36, 32, 5, 18, 7, 3, 5,
        1, 3, 3, 5, 1, 1, 36, 1, 5, 8,
        2, 0, 16, 0, 0, 0, 0, 0, 0, 0,
        0, 0, 13, 0, 0, 0, 1, 0, 0, 0,
        0, 0, 0, 0, 0, 0, 0, 0, 0, 0,
        0, 0, 0, 0}

    ''' <summary>Table row of a request line's mnemonic (two letters after Q/Y/D, else one), or -1.</summary>
    Public Function RowOf(line As String, ByRef mnemonic As String) As Integer
        If line.Length = 0 Then Return -1
        Dim n As Integer = If("QYD".IndexOf(line(0)) >= 0, 2, 1)
        If line.Length < n Then Return -1
        mnemonic = line.Substring(0, n)
        Return Array.IndexOf(Mnemonics, mnemonic)
    End Function

End Module
