' Stand-in for the SAM3T modem (a device, not rebuilt), used for running and testing SAM3T Terminal.
' SerialLink.vb: the local unit on the serial line (a pseudo-terminal whose slave is linked at
' --link) and its GSM side: data calls to the remote unit (ATD, ESC ESC ESC, AT$CSDREMOTEREQUESTON,
' +++, ATH) and text messages (AT+CMGS, answered by +CMT:).
Imports System.Runtime.InteropServices

Public Class SerialLink
    Private Enum LineMode
        Local     ' commands for the local unit
        Data      ' in a call, data mode: only AT$CSDREMOTEREQUESTON is taken (by the remote unit)
        Remote    ' in a call, lines go to the remote unit
        SmsText   ' after AT+CMGS: message text up to Ctrl-Z
    End Enum

    Private Shared ReadOnly Guard As TimeSpan = TimeSpan.FromSeconds(0.5)  ' quiet around +++
    Private ReadOnly s As Settings
    Private ReadOnly remote As Unit
    Private ReadOnly local As Session
    Private ReadOnly smsSession As Session     ' the remote unit's session for our messages
    Private call_ As Session                   ' the remote unit's session for the call, Nothing when no call
    Private mode As LineMode = LineMode.Local
    Private ReadOnly dataLine As New StringBuilder
    Private smsTo As String, smsRef As Integer
    Private ReadOnly smsText As New StringBuilder
    Private escCount As Integer, plusCount As Integer
    Private lastRx As DateTime = DateTime.MinValue, plusDue As DateTime = DateTime.MaxValue
    Private fd As Integer
    Private ReadOnly writeLock As New Object

    Public Sub New(settings As Settings, localUnit As Unit, remoteUnit As Unit)
        s = settings : remote = remoteUnit
        local = New Session(localUnit, True) With {.Hook = AddressOf Gsm}
        smsSession = New Session(remoteUnit, False)
    End Sub

    ' Opens the pty master, sets the slave raw at our speed and links it at --link.
    Public Sub Open()
        fd = c_posix_openpt(O_RDWR Or O_NOCTTY)
        If fd < 0 OrElse c_grantpt(fd) <> 0 OrElse c_unlockpt(fd) <> 0 Then Throw New IOException("posix_openpt failed")
        c_fcntl(fd, F_SETFL, O_NONBLOCK)
        Dim slave = Marshal.PtrToStringAnsi(c_ptsname(fd))
        Dim sfd = c_open(slave, O_RDWR Or O_NOCTTY)
        If sfd >= 0 Then
            Dim t(63) As Byte
            If c_tcgetattr(sfd, t) = 0 Then
                c_cfmakeraw(t) : c_cfsetispeed(t, SpeedCode(s.Speed)) : c_cfsetospeed(t, SpeedCode(s.Speed))
                c_tcsetattr(sfd, 0, t)
            End If
            c_close(sfd)
        End If
        Dim linkTarget(1023) As Byte
        If c_readlink(s.Link, linkTarget, New IntPtr(1024)).ToInt64() >= 0 Then
            c_unlink(s.Link)
        ElseIf File.Exists(s.Link) OrElse Directory.Exists(s.Link) Then
            Throw New IOException(s.Link & " exists and is not a symbolic link")
        End If
        If c_symlink(slave, s.Link) <> 0 Then Throw New IOException("cannot link " & s.Link & " to " & slave)
        Program.Say("pty: " & slave & " linked at " & s.Link)
        Dim t1 As New Thread(AddressOf Run) With {.IsBackground = True}
        t1.Start()
    End Sub

    Private Sub Run()
        Dim buf(4095) As Byte
        Dim pfd(0) As PollFd
        Do
            pfd(0).fd = fd : pfd(0).events = POLLIN : pfd(0).revents = 0
            Dim r = c_poll(pfd, 1, 100)
            If r > 0 AndAlso (pfd(0).revents And POLLIN) <> 0 Then
                Dim n = c_read(fd, buf, New IntPtr(buf.Length)).ToInt32()
                If n > 0 Then
                    Chunk(buf, n)
                Else
                    Thread.Sleep(100)  ' EIO: the program has the port closed
                End If
            ElseIf r > 0 Then
                Thread.Sleep(100)      ' hang-up: no one has the slave open
            End If
            If DateTime.UtcNow >= plusDue Then Escape()
        Loop
    End Sub

    ' Whether the program's port is set to our speed (termios speed code or plain baud).
    Private Function PortSpeedOk() As Boolean
        Dim t(63) As Byte
        If c_tcgetattr(fd, t) <> 0 Then Return False
        Dim sp = c_cfgetispeed(t)
        Return sp = SpeedCode(s.Speed) OrElse sp = CUInt(s.Speed)
    End Function

    Public Shared Function SpeedCode(baud As Integer) As UInteger
        Select Case baud
            Case 1200 : Return 9UI
            Case 2400 : Return 11UI
            Case 4800 : Return 12UI
            Case 9600 : Return 13UI
            Case 19200 : Return 14UI
            Case 38400 : Return 15UI
            Case 57600 : Return 4097UI
            Case 115200 : Return 4098UI
            Case 230400 : Return 4099UI
            Case Else : Return 0UI  ' 14400, 28800... are not termios speeds
        End Select
    End Function

    Private Sub Chunk(buf As Byte(), n As Integer)
        If Not PortSpeedOk() Then
            Program.Trace("serial", "(ignored at another speed) " & Text(buf, n))
            local.ResetLine()
            Return
        End If
        Program.Trace("serial>", Text(buf, n))
        Dim out As New StringBuilder
        SyncLock Me
            For i = 0 To n - 1
                out.Append(Take(buf(i)))
            Next
        End SyncLock
        Send(out.ToString())
    End Sub

    ' One byte from the program; returns what goes back (echo and answers).
    Private Function Take(b As Byte) As String
        Dim now = DateTime.UtcNow
        Dim quiet = now - lastRx
        lastRx = now
        If mode = LineMode.Local AndAlso local.InRaw Then Return local.FeedByte(b)
        If mode = LineMode.Remote AndAlso call_.InRaw Then Return call_.FeedByte(b)
        ' +++ with a quiet time before it; the escape happens after a quiet time (see Run).
        plusDue = DateTime.MaxValue
        If b = 43 AndAlso mode <> LineMode.SmsText Then
            If plusCount = 0 Then plusCount = If(quiet >= Guard, 1, 0) Else plusCount = If(plusCount < 3, plusCount + 1, 0)
            If plusCount = 3 Then plusDue = now + Guard
        Else
            plusCount = 0
        End If
        If b = 27 Then
            If mode = LineMode.SmsText Then mode = LineMode.Local : Return Session.OK ' ESC cancels the message
            escCount += 1
            If escCount < 3 OrElse call_ Is Nothing Then Return ""
            escCount = 0 : mode = LineMode.Remote : call_.ResetLine()
            Return Session.L("Switched Remote AT Command Mode") & Session.OK
        End If
        escCount = 0
        Select Case mode
            Case LineMode.SmsText
                If b = 26 Then Return SendSms()
                If b = 8 Then
                    If smsText.Length > 0 Then smsText.Length -= 1
                Else
                    smsText.Append(ChrW(b))
                End If
                Return If(local.Echo, ChrW(b).ToString(), "")
            Case LineMode.Data
                If b = 13 Then
                    Dim cmd = dataLine.ToString().Trim()
                    dataLine.Clear()
                    If cmd.ToUpperInvariant() <> "AT$CSDREMOTEREQUESTON" Then Return ""
                    mode = LineMode.Remote
                    Return call_.Execute(cmd)
                ElseIf b = 8 Then
                    If dataLine.Length > 0 Then dataLine.Length -= 1
                ElseIf b <> 10 Then
                    dataLine.Append(ChrW(b))
                End If
                Return ""
            Case LineMode.Remote
                Return call_.FeedByte(b)
            Case Else
                Dim echo = If(local.Echo, ChrW(b).ToString(), "")
                Return echo & local.FeedByte(b)
        End Select
    End Function

    ' Quiet time after +++: back to the local unit (the call stays up); with no call the +++ is dropped.
    Private Sub Escape()
        Dim answer = ""
        SyncLock Me
            plusDue = DateTime.MaxValue : plusCount = 0
            local.ResetLine() : dataLine.Clear()
            If call_ IsNot Nothing Then
                call_.ResetLine()
                If mode <> LineMode.SmsText Then mode = LineMode.Local
                answer = Session.OK
            End If
        End SyncLock
        Send(answer)
    End Sub

    ' GSM-side commands of the local unit (no login needed for these).
    Private Function Gsm(u As String, line As String) As String
        If u.StartsWith("ATD") Then
            Dim number = Digits(line.Substring(3))
            If call_ IsNot Nothing Then Return Session.ERR
            If number = "" OrElse number <> Digits(s.Number) Then Return Session.L("NO CARRIER")
            call_ = New Session(remote, False) With {.Hangup = AddressOf EndCall}
            mode = LineMode.Data : dataLine.Clear()
            Try
                File.WriteAllText(s.Carrier, "call " & number & vbLf)
            Catch ex As Exception
                Program.Say("cannot write " & s.Carrier & ": " & ex.Message)
            End Try
            Return Session.L("CONNECT 9600")
        End If
        If u = "ATH" OrElse u = "ATH0" Then
            EndCall()
            Return Session.OK
        End If
        If u.StartsWith("AT+CMGS=") Then
            smsTo = Digits(line.Substring(8))
            smsText.Clear() : mode = LineMode.SmsText
            Return vbCrLf & "> "
        End If
        If u.StartsWith("AT+CMGF") OrElse u.StartsWith("AT+CNMI") Then Return Session.OK
        Return Nothing
    End Function

    Private Shared Function Digits(text As String) As String
        Return New String(text.Where(Function(c) Char.IsDigit(c) OrElse c = "+"c).ToArray())
    End Function

    Private Sub EndCall()
        call_ = Nothing
        If mode <> LineMode.SmsText Then mode = LineMode.Local
        plusDue = DateTime.MaxValue : plusCount = 0 : escCount = 0
        Try
            File.Delete(s.Carrier)
        Catch
        End Try
    End Sub

    ' Ctrl-Z: the message is sent. One to the remote unit is run there as a command line, and its
    ' answer comes back a little later as an incoming message.
    Private Function SendSms() As String
        mode = LineMode.Local
        smsRef = (smsRef + 1) Mod 256
        Dim text = smsText.ToString(), number = smsTo
        If number <> "" AndAlso number = Digits(s.Number) Then
            ThreadPool.QueueUserWorkItem(
                Sub(state)
                    Thread.Sleep(2000)
                    Dim answer = smsSession.Execute(text.Replace(vbCr, "").Replace(vbLf, ""))
                    If answer = "" Then Return
                    Send(vbCrLf & "+CMT: """ & s.Number & """,,""" & DateTime.UtcNow.ToString("yy\/MM\/dd,HH:mm:ss") & "+00""" &
                         vbCrLf & answer.TrimStart(ControlChars.Cr, ControlChars.Lf))
                End Sub)
        End If
        Return Session.L("+CMGS: " & smsRef) & Session.OK
    End Function

    Public Sub Send(text As String)
        If text = "" Then Return
        Program.Trace("serial<", text)
        Dim data = Bytes(text)
        SyncLock writeLock
            Dim off = 0, tries = 0
            Do While off < data.Length AndAlso tries < 200
                Dim part(data.Length - off - 1) As Byte
                Array.Copy(data, off, part, 0, part.Length)
                Dim n = c_write(fd, part, New IntPtr(part.Length)).ToInt32()
                If n > 0 Then off += n Else tries += 1 : Thread.Sleep(10)
            Loop
        End SyncLock
    End Sub

    Public Sub Close()
        Try
            File.Delete(s.Carrier)
            Dim linkTarget(1023) As Byte
            If c_readlink(s.Link, linkTarget, New IntPtr(1024)).ToInt64() >= 0 Then c_unlink(s.Link)
        Catch
        End Try
    End Sub

    ' libc
    Private Const O_RDWR As Integer = 2, O_NOCTTY As Integer = &H100, O_NONBLOCK As Integer = &H800
    Private Const F_SETFL As Integer = 4
    Private Const POLLIN As Short = 1
    <StructLayout(LayoutKind.Sequential)>
    Private Structure PollFd
        Public fd As Integer
        Public events As Short
        Public revents As Short
    End Structure
    <DllImport("libc", EntryPoint:="posix_openpt", SetLastError:=True)> Private Shared Function c_posix_openpt(flags As Integer) As Integer
    End Function
    <DllImport("libc", EntryPoint:="grantpt", SetLastError:=True)> Private Shared Function c_grantpt(fd As Integer) As Integer
    End Function
    <DllImport("libc", EntryPoint:="unlockpt", SetLastError:=True)> Private Shared Function c_unlockpt(fd As Integer) As Integer
    End Function
    <DllImport("libc", EntryPoint:="ptsname")> Private Shared Function c_ptsname(fd As Integer) As IntPtr
    End Function
    <DllImport("libc", EntryPoint:="open", SetLastError:=True)> Private Shared Function c_open(<MarshalAs(UnmanagedType.LPStr)> path As String, flags As Integer) As Integer
    End Function
    <DllImport("libc", EntryPoint:="close")> Private Shared Function c_close(fd As Integer) As Integer
    End Function
    <DllImport("libc", EntryPoint:="fcntl")> Private Shared Function c_fcntl(fd As Integer, cmd As Integer, arg As Integer) As Integer
    End Function
    <DllImport("libc", EntryPoint:="read", SetLastError:=True)> Private Shared Function c_read(fd As Integer, buf As Byte(), count As IntPtr) As IntPtr
    End Function
    <DllImport("libc", EntryPoint:="write", SetLastError:=True)> Private Shared Function c_write(fd As Integer, buf As Byte(), count As IntPtr) As IntPtr
    End Function
    <DllImport("libc", EntryPoint:="poll", SetLastError:=True)> Private Shared Function c_poll(<[In], Out> fds As PollFd(), nfds As UInteger, timeout As Integer) As Integer
    End Function
    <DllImport("libc", EntryPoint:="tcgetattr")> Private Shared Function c_tcgetattr(fd As Integer, <Out> termios As Byte()) As Integer
    End Function
    <DllImport("libc", EntryPoint:="tcsetattr")> Private Shared Function c_tcsetattr(fd As Integer, action As Integer, termios As Byte()) As Integer
    End Function
    <DllImport("libc", EntryPoint:="cfmakeraw")> Private Shared Sub c_cfmakeraw(<[In], Out> termios As Byte())
    End Sub
    <DllImport("libc", EntryPoint:="cfsetispeed")> Private Shared Function c_cfsetispeed(<[In], Out> termios As Byte(), speed As UInteger) As Integer
    End Function
    <DllImport("libc", EntryPoint:="cfsetospeed")> Private Shared Function c_cfsetospeed(<[In], Out> termios As Byte(), speed As UInteger) As Integer
    End Function
    <DllImport("libc", EntryPoint:="cfgetispeed")> Private Shared Function c_cfgetispeed(termios As Byte()) As UInteger
    End Function
    <DllImport("libc", EntryPoint:="symlink")> Private Shared Function c_symlink(<MarshalAs(UnmanagedType.LPStr)> target As String, <MarshalAs(UnmanagedType.LPStr)> linkpath As String) As Integer
    End Function
    <DllImport("libc", EntryPoint:="readlink")> Private Shared Function c_readlink(<MarshalAs(UnmanagedType.LPStr)> path As String, buf As Byte(), size As IntPtr) As IntPtr
    End Function
    <DllImport("libc", EntryPoint:="unlink")> Private Shared Function c_unlink(<MarshalAs(UnmanagedType.LPStr)> path As String) As Integer
    End Function
End Class
