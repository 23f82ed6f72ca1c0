' Writes warnings and errors to the system's Application event log; it must never throw, since the
' program's last-chance handlers call it.
Public Class cLog

    Private Const SOURCE As String = "IDEA GUI"

    Public Sub WriteToEventLog(ByVal message As String, ByVal stackTrace As String, ByVal type As EventLogEntryType)
        Try
            If Not EventLog.SourceExists(SOURCE) Then EventLog.CreateEventSource(SOURCE, "Application")
            EventLog.WriteEntry(SOURCE, message & Environment.NewLine & stackTrace, type)
        Catch ex As Exception
            ' No event log, or no right to make the source: the entry goes to the trace listeners instead.
            Trace.WriteLine(type.ToString & ": " & message & Environment.NewLine & stackTrace)
        End Try
    End Sub

End Class
