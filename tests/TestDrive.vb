''' <summary>
''' The stand-in drive (stubs/drive) on a pseudo-terminal of its own, for the tests that talk to a drive.
''' The test process needs LD_PRELOAD of stubs/libptyshim.so for SerialPort.Open to work on it under Mono.
''' </summary>
Public Class TestDrive
    Implements IDisposable

    Public ReadOnly Link As String = "/tmp/idea-drive-" & Guid.NewGuid().ToString("N")
    Private ReadOnly mProcess As Process

    ' current: the drive's rating in mA; 5000 is a brushless drive.
    Public Sub New(Optional ByVal current As Integer = 2600)
        Dim exe As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Drive.exe")
        mProcess = Process.Start(New ProcessStartInfo("mono", """" & exe & """ " & Link & " " & current) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        mProcess.StandardOutput.ReadLine()   ' the drive prints its link once it is there
    End Sub

    ' Ends the drive, as a drive that is switched off or unplugged.
    Public Sub [Stop]()
        If Not mProcess.HasExited Then mProcess.Kill()
        mProcess.WaitForExit()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        [Stop]()
        IO.File.Delete(Link)
    End Sub

End Class
