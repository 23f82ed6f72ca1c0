' An error with a message the user can be shown; Location names the class and method it came from.
Public Class IDEA_Exception
    Inherits Exception

    Private mLocation As String

    Public Sub New(ByVal message As String, ByVal location As String)
        MyBase.New(message)
        mLocation = location
    End Sub

    Public Sub New(ByVal message As String, ByVal inner As Exception, ByVal location As String)
        MyBase.New(message, inner)
        mLocation = location
    End Sub

    Public ReadOnly Property Location() As String
        Get
            Return mLocation
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return mLocation & " " & MyBase.ToString()
    End Function

End Class
