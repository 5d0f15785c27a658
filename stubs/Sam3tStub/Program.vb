' Stand-in for the SAM3T modem (a device, not rebuilt), used for running and testing SAM3T Terminal.
' Program.vb: settings, start-up, and the remote unit's TCP and UDP command ports. The local unit
' is on the serial line (SerialLink.vb); both units are in Unit.vb.
'   mono Sam3tStub.exe [--link /dev/ttyUSB0] [--address 127.0.0.2] [--tcp 11111] [--udp 22222]
'     [--number 0123456789] [--speed 9600] [--carrier /tmp/sam3t-carrier] [--rssi N]
'     [--login USER,PASSWORD] [--image /tmp/sam3t-image.bin] [--verbose]
' Prints the settings, then READY once the pty link exists and the ports listen.

Public Class Settings
    Public Link As String = "/dev/ttyUSB0"
    Public Address As String = "127.0.0.2"
    Public Tcp As Integer = 11111
    Public Udp As Integer = 22222
    Public Number As String = "0123456789"
    Public Speed As Integer = 9600
    Public Carrier As String = "/tmp/sam3t-carrier"
    Public Rssi As Integer = -1
    Public Login As String = Nothing
    Public Image As String = "/tmp/sam3t-image.bin"
    Public Verbose As Boolean
End Class

Public Module Program
    Public Settings As New Settings
    Private ReadOnly outLock As New Object

    Public Sub Say(text As String)
        SyncLock outLock
            Console.Out.WriteLine(text)
            Console.Out.Flush()
        End SyncLock
    End Sub

    ' With --verbose, every exchange is printed (control characters shown as <hex>).
    Public Sub Trace(where As String, text As String)
        If Not Settings.Verbose Then Return
        Dim sb As New StringBuilder
        For Each c In text
            If AscW(c) < 32 OrElse AscW(c) > 126 Then sb.Append("<" & AscW(c).ToString("X2") & ">") Else sb.Append(c)
        Next
        Say(where & " " & sb.ToString())
    End Sub

    Public Function Main(args As String()) As Integer
        Dim s = Settings
        Try
            Dim i = 0
            Do While i < args.Length
                Dim name = args(i).ToLowerInvariant()
                If name = "--verbose" Then s.Verbose = True : i += 1 : Continue Do
                If i + 1 >= args.Length Then Throw New ArgumentException("missing value for " & name)
                Dim v = args(i + 1)
                Select Case name
                    Case "--link" : s.Link = v
                    Case "--address" : s.Address = v
                    Case "--tcp" : s.Tcp = Integer.Parse(v)
                    Case "--udp" : s.Udp = Integer.Parse(v)
                    Case "--number" : s.Number = v
                    Case "--speed" : s.Speed = Integer.Parse(v)
                    Case "--carrier" : s.Carrier = v
                    Case "--rssi" : s.Rssi = Integer.Parse(v)
                    Case "--login" : s.Login = v
                    Case "--image" : s.Image = v
                    Case Else : Throw New ArgumentException("unknown setting " & name)
                End Select
                i += 2
            Loop
            If SerialLink.SpeedCode(s.Speed) = 0 Then Throw New ArgumentException("--speed must be a standard serial speed")
            If s.Rssi > 31 Then Throw New ArgumentException("--rssi must be 0..31")
            If s.Login IsNot Nothing AndAlso Not s.Login.Contains(",") Then Throw New ArgumentException("--login needs USER,PASSWORD")
        Catch ex As Exception
            Console.Error.WriteLine("Sam3tStub: " & ex.Message)
            Return 2
        End Try

        Say("SAM3T stand-in settings:")
        Say("  link     " & s.Link)
        Say("  address  " & s.Address)
        Say("  tcp      " & s.Tcp)
        Say("  udp      " & s.Udp)
        Say("  number   " & s.Number)
        Say("  speed    " & s.Speed)
        Say("  carrier  " & s.Carrier)
        Say("  rssi     " & If(s.Rssi >= 0, CStr(s.Rssi), "drifting"))
        Say("  login    " & If(s.Login, "off (admin,admin)"))
        Say("  image    " & s.Image)

        Try
            If File.Exists(s.Carrier) Then File.Delete(s.Carrier)   ' no call at start
            Dim localUnit As New Unit("local", "10.64.12.7", s.Speed, s.Rssi, s.Login, 1)
            Dim remoteUnit As New Unit("remote", s.Address, s.Speed, s.Rssi, s.Login, 2)
            Dim link As New SerialLink(s, localUnit, remoteUnit)
            Dim addr = IPAddress.Parse(s.Address)
            Dim listener As New TcpListener(addr, s.Tcp)
            listener.Start()
            Dim udp As New UdpClient(New IPEndPoint(addr, s.Udp))
            link.Open()
            AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() link.Close()
            AddHandler Console.CancelKeyPress, Sub() link.Close()
            Start(Sub() AcceptTcp(listener, remoteUnit))
            Start(Sub() ServeUdp(udp, remoteUnit))
        Catch ex As Exception
            Console.Error.WriteLine("Sam3tStub: " & ex.ToString())
            Return 1
        End Try
        Say("READY")
        Thread.Sleep(Timeout.Infinite)
        Return 0
    End Function

    Private Sub Start(work As ThreadStart)
        Dim t As New Thread(work) With {.IsBackground = True}
        t.Start()
    End Sub

    ' Each TCP connection is a session of its own; answers go back on it.
    Private Sub AcceptTcp(listener As TcpListener, unit As Unit)
        Do
            Dim client = listener.AcceptTcpClient()
            Start(Sub() ServeTcp(client, New Session(unit, False)))
        Loop
    End Sub

    Private Sub ServeTcp(client As TcpClient, session As Session)
        Dim who = "tcp " & client.Client.RemoteEndPoint.ToString()
        Try
            Using client
                Dim stream = client.GetStream()
                Dim buf(4095) As Byte
                Do
                    Dim n = stream.Read(buf, 0, buf.Length)
                    If n <= 0 Then Exit Do
                    Trace(who & ">", Text(buf, n))
                    Dim answer = session.Feed(buf, n)
                    If answer <> "" Then
                        Trace(who & "<", answer)
                        Dim data = Bytes(answer)
                        stream.Write(data, 0, data.Length)
                    End If
                Loop
            End Using
        Catch ex As Exception
            Trace(who, "closed: " & ex.Message)
        End Try
    End Sub

    ' UDP: a session per sender; the answer goes back to the sender in one datagram.
    Private Sub ServeUdp(udp As UdpClient, unit As Unit)
        Dim sessions As New Dictionary(Of String, Session)
        Do
            Try
                Dim from As New IPEndPoint(IPAddress.Any, 0)
                Dim data = udp.Receive(from)
                Dim key = from.ToString()
                If Not sessions.ContainsKey(key) Then sessions(key) = New Session(unit, False)
                Trace("udp " & key & ">", Text(data))
                Dim answer = sessions(key).Feed(data, data.Length)
                If answer <> "" Then
                    Trace("udp " & key & "<", answer)
                    Dim reply = Bytes(answer)
                    udp.Send(reply, reply.Length, from)
                End If
            Catch ex As SocketException
                Trace("udp", ex.Message)
            End Try
        Loop
    End Sub
End Module
