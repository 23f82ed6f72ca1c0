' Stand-in drive (not part of the product): serves the drive protocol on a pseudo-terminal.
' Usage: mono Drive.exe <link path> [current mA: 600|2600|3850|5000] [pages]
' Opens a pty, keeps its slave end open (so the GUI may open and close the port at will), links
' the slave at <link path>, prints that path, then answers every line written to the port.
Imports System.Runtime.InteropServices
Imports System.Text

Module Program

    <DllImport("libc", SetLastError:=True)> Private Function posix_openpt(flags As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function grantpt(fd As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function unlockpt(fd As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function ptsname(fd As Integer) As IntPtr
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function open(path As String, flags As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function read(fd As Integer, buf As Byte(), count As IntPtr) As IntPtr
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function write(fd As Integer, buf As Byte(), count As IntPtr) As IntPtr
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function symlink(target As String, link As String) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function tcgetattr(fd As Integer, termios As Byte()) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function tcsetattr(fd As Integer, action As Integer, termios As Byte()) As Integer
    End Function
    <DllImport("libc")> Private Sub cfmakeraw(termios As Byte())
    End Sub

    Private Const O_RDWR As Integer = 2
    Private Const O_NOCTTY As Integer = &H100
    Private ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)

    Function Main(args As String()) As Integer
        If args.Length < 1 Then
            Console.Error.WriteLine("usage: Drive.exe <link path> [current mA] [pages]")
            Return 2
        End If
        Dim drive As New Drive
        If args.Length > 1 Then drive.Current = Integer.Parse(args(1))
        If args.Length > 2 Then drive.Pages = Integer.Parse(args(2))

        Dim master As Integer = posix_openpt(O_RDWR Or O_NOCTTY)
        If master < 0 OrElse grantpt(master) <> 0 OrElse unlockpt(master) <> 0 Then
            Console.Error.WriteLine("cannot open a pseudo-terminal (errno " & Marshal.GetLastWin32Error() & ")")
            Return 1
        End If
        Dim slavePath As String = Marshal.PtrToStringAnsi(ptsname(master))
        Dim slave As Integer = open(slavePath, O_RDWR Or O_NOCTTY)   ' held open, never read
        Dim tio(255) As Byte
        If tcgetattr(slave, tio) = 0 Then
            cfmakeraw(tio)
            tcsetattr(slave, 0, tio)
        End If
        Try
            IO.File.Delete(args(0))   ' a dangling link is not seen by File.Exists
        Catch
        End Try
        If symlink(slavePath, args(0)) <> 0 Then
            Console.Error.WriteLine("cannot link " & args(0) & " (errno " & Marshal.GetLastWin32Error() & ")")
            Return 1
        End If
        Console.WriteLine(args(0))
        Console.Out.Flush()

        Dim ticker As New Threading.Thread(Sub()
                                               Do
                                                   drive.Tick()
                                                   Threading.Thread.Sleep(10)
                                               Loop
                                           End Sub)
        ticker.IsBackground = True
        ticker.Start()

        Dim buf(4095) As Byte
        Dim line As New StringBuilder
        Do
            Dim n As Integer = read(master, buf, New IntPtr(buf.Length)).ToInt32()
            If n <= 0 Then
                Threading.Thread.Sleep(10)
                Continue Do
            End If
            For i As Integer = 0 To n - 1
                If drive.FirmwareRemaining > 0 Then
                    drive.FirmwareByte(buf(i))
                ElseIf buf(i) = 13 Then
                    Dim reply As String = drive.HandleLine(line.ToString())
                    line.Clear()
                    If reply IsNot Nothing Then
                        Dim bytes As Byte() = Latin1.GetBytes(reply & "#" & vbCr)
                        write(master, bytes, New IntPtr(bytes.Length))
                    End If
                ElseIf buf(i) <> 10 Then
                    line.Append(ChrW(buf(i)))
                End If
            Next
        Loop
    End Function

End Module
