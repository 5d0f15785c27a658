' Stand-in for the SAM3T modem (a device, not rebuilt), used for running and testing SAM3T Terminal.
' SerialLink.vb: the local unit on the serial line (a pseudo-terminal whose slave is linked at
' --link) and its GSM side: data calls to the remote unit (ATD, ESC ESC ESC, AT$CSDREMOTEREQUESTON,
' +++, ATO, ATH) and text messages (AT+CMGS, answered by +CMT:).
Imports System.Runtime.InteropServices

Public Class SerialLink
    Private Enum Mode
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
    Private mode As Mode = Mode.Local
    Private onlineMode As Mode = Mode.Data
    Private ReadOnly dataLine As New StringBuilder
    Private smsTo As String, ReadOnly smsText As New StringBuilder, smsRef As Integer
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
        fd = posix_openpt(O_RDWR Or O_NOCTTY)
        If fd < 0 OrElse grantpt(fd) <> 0 OrElse unlockpt(fd) <> 0 Then Throw New IOException("posix_openpt failed")
        fcntl(fd, F_SETFL, O_NONBLOCK)
        Dim slave = Marshal.PtrToStringAnsi(ptsname(fd))
        Dim sfd = open(slave, O_RDWR Or O_NOCTTY)
        If sfd >= 0 Then
            Dim t(63) As Byte
            If tcgetattr(sfd, t) = 0 Then
                cfmakeraw(t) : cfsetispeed(t, SpeedCode(s.Speed)) : cfsetospeed(t, SpeedCode(s.Speed))
                tcsetattr(sfd, 0, t)
            End If
            close(sfd)
        End If
        Dim linkTarget(1023) As Byte
        If readlink(s.Link, linkTarget, 1024) >= 0 Then
            unlink(s.Link)
        ElseIf File.Exists(s.Link) OrElse Directory.Exists(s.Link) Then
            Throw New IOException(s.Link & " exists and is not a symbolic link")
        End If
        If symlink(slave, s.Link) <> 0 Then Throw New IOException("cannot link " & s.Link & " to " & slave)
        Program.Say("pty: " & slave & " linked at " & s.Link)
        Dim t1 As New Thread(AddressOf Run) With {.IsBackground = True}
        t1.Start()
    End Sub

    Private Sub Run()
        Dim buf(4095) As Byte
        Dim pfd(0) As PollFd
        Do
            pfd(0).fd = fd : pfd(0).events = POLLIN : pfd(0).revents = 0
            Dim r = poll(pfd, 1, 100)
            If r > 0 AndAlso (pfd(0).revents And POLLIN) <> 0 Then
                Dim n = read(fd, buf, New IntPtr(buf.Length)).ToInt32()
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

    ' The speed the program's port is set to, as the termios speed code.
    Private Function PortSpeedOk() As Boolean
        Dim t(63) As Byte
        If tcgetattr(fd, t) <> 0 Then Return False
        Dim sp = cfgetispeed(t)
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
        If mode = Mode.Local AndAlso local.InRaw Then Return local.FeedByte(b)
        If mode = Mode.Remote AndAlso call_.InRaw Then Return call_.FeedByte(b)
        ' +++ with a quiet time before it; the escape happens after a quiet time (see Run).
        plusDue = DateTime.MaxValue
        If b = 43 AndAlso mode <> Mode.SmsText Then
            If plusCount = 0 Then plusCount = If(quiet >= Guard, 1, 0) Else plusCount = If(plusCount < 3, plusCount + 1, 0)
            If plusCount = 3 Then plusDue = now + Guard
        Else
            plusCount = 0
        End If
        If b = 27 Then
            If mode = Mode.SmsText Then mode = Mode.Local : Return Session.OK ' ESC cancels the message
            escCount += 1
            If escCount < 3 OrElse call_ Is Nothing Then Return ""
            escCount = 0 : mode = Mode.Remote : call_.ResetLine()
            Return Session.L("Switched Remote AT Command Mode") & Session.OK
        End If
        escCount = 0
        Select Case mode
            Case Mode.SmsText
                If b = 26 Then Return SendSms()
                If b = 8 Then
                    If smsText.Length > 0 Then smsText.Length -= 1
                Else
                    smsText.Append(ChrW(b))
                End If
                Return If(local.Echo, ChrW(b).ToString(), "")
            Case Mode.Data
                If b = 13 Then
                    Dim cmd = dataLine.ToString().Trim()
                    dataLine.Clear()
                    If cmd.ToUpperInvariant() <> "AT$CSDREMOTEREQUESTON" Then Return ""
                    mode = Mode.Remote : onlineMode = Mode.Remote
                    Return call_.Execute(cmd)
                ElseIf b = 8 Then
                    If dataLine.Length > 0 Then dataLine.Length -= 1
                ElseIf b <> 10 Then
                    dataLine.Append(ChrW(b))
                End If
                Return ""
            Case Mode.Remote
                onlineMode = Mode.Remote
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
                If mode <> Mode.SmsText Then mode = Mode.Local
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
            mode = Mode.Data : onlineMode = Mode.Data : dataLine.Clear()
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
        If u = "ATO" OrElse u = "ATO0" Then
            If call_ Is Nothing Then Return Session.L("NO CARRIER")
            mode = onlineMode
            Return Session.L("CONNECT 9600")
        End If
        If u.StartsWith("AT+CMGS=") Then
            smsTo = Digits(line.Substring(8))
            smsText.Clear() : mode = Mode.SmsText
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
        If mode <> Mode.SmsText Then mode = Mode.Local
        plusDue = DateTime.MaxValue : plusCount = 0 : escCount = 0
        Try
            File.Delete(s.Carrier)
        Catch
        End Try
    End Sub

    ' Ctrl-Z: the message is sent. One to the remote unit is run there as a command line, and its
    ' answer comes back a little later as an incoming message.
    Private Function SendSms() As String
        mode = Mode.Local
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
                Dim n = write(fd, part, New IntPtr(part.Length)).ToInt32()
                If n > 0 Then off += n Else tries += 1 : Thread.Sleep(10)
            Loop
        End SyncLock
    End Sub

    Public Sub Close()
        Try
            File.Delete(s.Carrier)
            Dim linkTarget(1023) As Byte
            If readlink(s.Link, linkTarget, 1024) >= 0 Then unlink(s.Link)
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
    <DllImport("libc", SetLastError:=True)> Private Shared Function posix_openpt(flags As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function grantpt(fd As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function unlockpt(fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Shared Function ptsname(fd As Integer) As IntPtr
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function open(<MarshalAs(UnmanagedType.LPStr)> path As String, flags As Integer) As Integer
    End Function
    <DllImport("libc")> Private Shared Function close(fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Shared Function fcntl(fd As Integer, cmd As Integer, arg As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function read(fd As Integer, buf As Byte(), count As IntPtr) As IntPtr
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function write(fd As Integer, buf As Byte(), count As IntPtr) As IntPtr
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function poll(<[In], Out> fds As PollFd(), nfds As UInteger, timeout As Integer) As Integer
    End Function
    <DllImport("libc")> Private Shared Function tcgetattr(fd As Integer, <Out> termios As Byte()) As Integer
    End Function
    <DllImport("libc")> Private Shared Function tcsetattr(fd As Integer, action As Integer, termios As Byte()) As Integer
    End Function
    <DllImport("libc")> Private Shared Sub cfmakeraw(<[In], Out> termios As Byte())
    End Sub
    <DllImport("libc")> Private Shared Function cfsetispeed(<[In], Out> termios As Byte(), speed As UInteger) As Integer
    End Function
    <DllImport("libc")> Private Shared Function cfsetospeed(<[In], Out> termios As Byte(), speed As UInteger) As Integer
    End Function
    <DllImport("libc")> Private Shared Function cfgetispeed(termios As Byte()) As UInteger
    End Function
    <DllImport("libc")> Private Shared Function symlink(<MarshalAs(UnmanagedType.LPStr)> target As String, <MarshalAs(UnmanagedType.LPStr)> linkpath As String) As Integer
    End Function
    <DllImport("libc")> Private Shared Function readlink(<MarshalAs(UnmanagedType.LPStr)> path As String, buf As Byte(), size As IntPtr) As IntPtr
    End Function
    <DllImport("libc")> Private Shared Function unlink(<MarshalAs(UnmanagedType.LPStr)> path As String) As Integer
    End Function
End Class
