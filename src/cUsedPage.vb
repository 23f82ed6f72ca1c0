''' <summary>
''' Holds a page number paired with a program name as two plain read-write properties, with no
''' checks on the values given.
''' </summary>
Public Class cUsedPage
    Private mProgramName As String
    Private mPageNumber As Integer

    Public Property PageNumber() As Integer
        Get
            Return mPageNumber
        End Get
        Set(ByVal value As Integer)
            mPageNumber = value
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
End Class
