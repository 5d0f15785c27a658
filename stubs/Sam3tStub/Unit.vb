' Stand-in for the SAM3T modem (a device, not rebuilt), used for running and testing SAM3T Terminal.
' Unit.vb: one SAM3T unit (parameter store, login settings, signal) and a session on it (the
' command interpreter, one per serial line, call, TCP connection, UDP sender or SMS sender).

Public Class Unit
    Public ReadOnly Name As String
    Public ReadOnly Ip As String
    Public ReadOnly [Operator] As String = "STUBNET"
    Public ReadOnly Model As String = "SAM3T"
    Public ReadOnly ModuleSoftware As String = "GSM module revision 01.002 (stand-in)"
    Public ReadOnly Firmware As String = "SAM3T firmware V1.00 (stand-in)"
    Public LoginFlag As Integer
    Public Username As String
    Public Password As String
    Public ReadOnly Params As New Dictionary(Of String, String)

    ' Each report: its header, then its keys; the last key is the one the program's parser stops at.
    Public Shared ReadOnly Reports As String()() = {
        New String() {"$PARAMETERS:", "APN", "USERNAME", "PASSWORD", "LTCPPORT", "RTCPIP", "RTCPPORT", "TCPMODE",
                      "LUDPPORT", "RUDPIP", "RUDPPORT", "POLLPERIOD", "RESETPERIOD", "PINGIP", "SBREAKTIME",
                      "MBREAKTIME", "BAUDRATE", "DATALEN", "PARITY", "SAMMODE"},
        New String() {"$DDNS:", "DDNSENABLE", "DDNSHOST", "DDNSUSERNAME", "DDNSPASSWORD", "DDNSSERVER", "DDNSSTRING",
                      "DDNSAUTH", "DDNSAGENT", "PDNSIP", "SDNSIP", "DNSTTL"},
        New String() {"$ACCESS:", "IPBLOCK", "REMOTEIP1", "REMOTEIP2", "REMOTEIP3", "REMOTEIP4", "SMSBLOCK",
                      "REMOTESMS1", "REMOTESMS2", "REMOTESMS3", "REMOTESMS4", "DIALBLOCK", "REMOTEDIAL1",
                      "REMOTEDIAL2", "REMOTEDIAL3", "REMOTEDIAL4"},
        New String() {"$LGSMS:", "LGSMSMSG", "LGSMSDELAY", "SERIALLOCK", "LOGINTIMEOUT", "SESSIONIDLETIME", "PPPAUTH",
                      "LGSMSNO"},
        New String() {"$MODEMLOG:", "LOGENABLE"}}

    Private ReadOnly fixedRssi As Integer
    Private rssi As Integer
    Private lastDrift As DateTime = DateTime.UtcNow
    Private ReadOnly rnd As Random

    Public Sub New(name As String, ip As String, speed As Integer, fixedRssi As Integer, login As String, seed As Integer)
        Me.Name = name : Me.Ip = ip : Me.fixedRssi = fixedRssi
        rnd = New Random(seed + Environment.TickCount)
        rssi = If(fixedRssi >= 0, fixedRssi, 14 + rnd.Next(10))
        If login IsNot Nothing Then
            Dim p = login.Split(New Char() {","c}, 2)
            LoginFlag = 1 : Username = p(0) : Password = If(p.Length > 1, p(1), "")
        Else
            LoginFlag = 0 : Username = "admin" : Password = "admin"
        End If
        Dim defaults = "APN=internet|USERNAME=|PASSWORD=|LTCPPORT=10001|RTCPIP=0.0.0.0|RTCPPORT=10001|TCPMODE=0|" &
            "LUDPPORT=20001|RUDPIP=0.0.0.0|RUDPPORT=20001|POLLPERIOD=600|RESETPERIOD=1440|PINGIP=|SBREAKTIME=100|" &
            "MBREAKTIME=5|BAUDRATE=" & speed & "|DATALEN=8|PARITY=NONE|SAMMODE=1|DDNSENABLE=0|DDNSHOST=|DDNSUSERNAME=|" &
            "DDNSPASSWORD=|DDNSSERVER=members.dyndns.org|DDNSSTRING=GET /update?host=%s&ip=%s HTTP/1.0|" &
            "DDNSAUTH=Authorization: Basic %s|DDNSAGENT=User-Agent: SAM3T-stand-in|PDNSIP=10.0.0.53|SDNSIP=10.0.1.53|" &
            "DNSTTL=300|IPBLOCK=0|REMOTEIP1=|REMOTEIP2=|REMOTEIP3=|REMOTEIP4=|SMSBLOCK=0|REMOTESMS1=|REMOTESMS2=|" &
            "REMOTESMS3=|REMOTESMS4=|DIALBLOCK=0|REMOTEDIAL1=|REMOTEDIAL2=|REMOTEDIAL3=|REMOTEDIAL4=|LGSMSMSG=|" &
            "LGSMSDELAY=60|SERIALLOCK=0|LOGINTIMEOUT=300|SESSIONIDLETIME=120|PPPAUTH=PAP|LGSMSNO=|LOGENABLE=0"
        For Each kv In defaults.Split("|"c)
            Dim i = kv.IndexOf("="c)
            Params(kv.Substring(0, i)) = kv.Substring(i + 1)
        Next
    End Sub

    ' Signal: fixed, or a slow random walk (one step of at most 1 every 5 s) within 5..31.
    Public Function Signal() As Integer
        If fixedRssi >= 0 Then Return fixedRssi
        Do While (DateTime.UtcNow - lastDrift).TotalSeconds >= 5
            lastDrift = lastDrift.AddSeconds(5)
            rssi = Math.Max(5, Math.Min(31, rssi + rnd.Next(3) - 1))
        Loop
        Return rssi
    End Function

    Public Function NextRandom(low As Integer, high As Integer) As Integer
        Return rnd.Next(low, high)
    End Function
End Class

Public Class Session
    Public ReadOnly Unit As Unit
    Public ReadOnly SerialLine As Boolean  ' the unit's own serial line: plain passwords
    Public Echo As Boolean = True          ' used by the serial line only
    Public LoggedIn As Boolean
    ' GSM-side commands of the local unit (ATD, ATH, AT+CMGS...): given the upper-case command and
    ' the line, returns the answer, or Nothing when it is not one of them.
    Public Hook As Func(Of String, String, String)
    ' Set for the remote unit's session in a data call: ATH there ends the call.
    Public Hangup As Action
    Private ReadOnly line As New StringBuilder
    Private challenge As Boolean, seed As UInteger, key As UInteger
    ' Raw-byte input: a command that must take the next n bytes unparsed calls ReadRaw(n, handler);
    ' the handler gets the bytes and returns the answer (the firmware blocks, Firmware.vb).
    Private rawLeft As Integer, rawBuf As List(Of Byte), rawDone As Func(Of Byte(), String)

    Public Sub New(unit As Unit, serialLine As Boolean)
        Me.Unit = unit : Me.SerialLine = serialLine
    End Sub

    Public Shared Function L(text As String) As String
        Return vbCrLf & text & vbCrLf
    End Function
    Public Shared ReadOnly OK As String = L("OK")
    Public Shared ReadOnly ERR As String = L("ERROR")

    Public ReadOnly Property InRaw As Boolean
        Get
            Return rawLeft > 0
        End Get
    End Property

    Public Sub ReadRaw(count As Integer, handler As Func(Of Byte(), String))
        rawLeft = count : rawBuf = New List(Of Byte)(count) : rawDone = handler
    End Sub

    Public Sub ResetLine()
        line.Clear()
    End Sub

    Public Function Feed(data As Byte(), count As Integer) As String
        Dim out As New StringBuilder
        For i = 0 To count - 1
            out.Append(FeedByte(data(i)))
        Next
        Return out.ToString()
    End Function

    ' One input byte: CR ends a line, LF is ignored, backspace takes back a character.
    Public Function FeedByte(b As Byte) As String
        If rawLeft > 0 Then
            rawBuf.Add(b) : rawLeft -= 1
            If rawLeft > 0 Then Return ""
            SyncLock Unit
                Return rawDone(rawBuf.ToArray())
            End SyncLock
        End If
        Select Case b
            Case 13
                Dim text = line.ToString()
                line.Clear()
                Return Execute(text)
            Case 10
                Return ""
            Case 8, 127
                If line.Length > 0 Then line.Length -= 1
                Return ""
            Case Else
                line.Append(ChrW(b))
                Return ""
        End Select
    End Function

    ' One command line; returns the whole answer.
    Public Function Execute(text As String) As String
        Dim s = text.Trim(" "c, ControlChars.Tab)
        If s.StartsWith("<") Then   ' frmDota's "<xxxxxxxx>" tag
            Dim i = s.IndexOf(">"c)
            If i > 0 AndAlso i <= 17 Then s = s.Substring(i + 1).TrimStart()
        End If
        If s = "" Then Return ""
        Dim u = s.ToUpperInvariant()
        If Not u.StartsWith("AT") Then Return ERR
        If Hook IsNot Nothing Then
            Dim r = Hook(u, s)
            If r IsNot Nothing Then Return r
        End If
        SyncLock Unit
            Return Command(u, s)
        End SyncLock
    End Function

    Private Function Command(u As String, s As String) As String
        ' Allowed before logging in.
        If u.StartsWith("AT$LOGIN=2,") Then Return LogIn(s.Substring(11))
        If u = "AT$LOGOFF" Then LoggedIn = False : challenge = False : Return OK
        If u = "AT$CSDREMOTEREQUESTON" Then Return L("$CSDREMOTEREQUEST: ON") & OK
        If u = "ATH" OrElse u = "ATH0" Then
            If Hangup Is Nothing Then Return OK
            Hangup()
            Return L("NO CARRIER")
        End If
        If u.StartsWith("AT+CMGF") OrElse u.StartsWith("AT+CNMI") Then Return OK
        If Unit.LoginFlag = 1 AndAlso Not LoggedIn Then Return L("Required Login") & ERR

        Dim p = Unit.Params
        Select Case True
            Case u = "AT" : Return OK
            Case u = "ATE0" OrElse u = "ATE" : Echo = False : Return OK
            Case u = "ATE1" : Echo = True : Return OK
            Case u = "AT+CGMM" : Return L(Unit.Model) & OK
            Case u = "AT+CGMR" : Return L(Unit.ModuleSoftware) & OK
            Case u = "AT$VERSION" : Return L(Unit.Firmware) & OK
            Case u = "AT+CSQ" : Return L("+CSQ: " & Unit.Signal() & ",99") & OK
            Case u.StartsWith("AT+COPS") AndAlso u.EndsWith("+COPS?") : Return L("+COPS: 0,0,""" & Unit.Operator & """") & OK
            Case u = "AT$IP" : Return L("$IP: " & Unit.Ip) & L("$DNS Primary: " & p("PDNSIP")) & L("$DNS Secondary: " & p("SDNSIP")) & OK
            Case u.StartsWith("AT$PARAMETERS=") : Return SetParameters(s.Substring(14))
            Case u = "AT$MODEMLOG?" : Return L("$MODEMLOG: " & p("LOGENABLE")) & OK
            Case u = "AT$PARAMETERS?", u = "AT$DDNS?", u = "AT$ACCESS?", u = "AT$LGSMS?"
                Dim r = Unit.Reports.First(Function(x) x(0) = u.Substring(2, u.Length - 3) & ":")
                Dim sb As New StringBuilder(L(r(0)))
                For i = 1 To r.Length - 1
                    sb.Append(L(r(i) & ": " & p(r(i))))
                Next
                Return sb.ToString() & OK
            Case u = "AT$LOGIN?"
                Return L("$LOGIN: " & Unit.LoginFlag & "," & Unit.Username & "," & EncipherHex16(Pad16(Unit.Password), Unit.Username)) & OK
            Case u.StartsWith("AT$LOGIN=0,") OrElse u.StartsWith("AT$LOGIN=1,") : Return SetLogin(s.Substring(9))
            Case u = "AT$RESET"
                LoggedIn = False : challenge = False : Echo = True
                Return L("SAM Reset...") & OK
            ' The firmware commands (frmDota) are in Firmware.vb.
            Case Else : Return If(FirmwareCommand(u), ERR)
        End Select
    End Function

    ' AT$PARAMETERS=K=V,K=V,...: a piece that does not start with a known key belongs to the value
    ' before it (so a value may hold a comma).
    Private Function SetParameters(list As String) As String
        Dim pairs As New List(Of KeyValuePair(Of String, String))
        For Each piece In list.Split(","c)
            Dim i = piece.IndexOf("="c)
            Dim k = If(i > 0, piece.Substring(0, i).Trim().ToUpperInvariant(), "")
            If k <> "" AndAlso Unit.Params.ContainsKey(k) Then
                pairs.Add(New KeyValuePair(Of String, String)(k, piece.Substring(i + 1)))
            ElseIf pairs.Count > 0 Then
                Dim last = pairs(pairs.Count - 1)
                pairs(pairs.Count - 1) = New KeyValuePair(Of String, String)(last.Key, last.Value & "," & piece)
            Else
                Return ERR
            End If
        Next
        For Each kv In pairs
            Unit.Params(kv.Key) = kv.Value
        Next
        Return L("Saved parameters to flash...") & OK
    End Function

    ' AT$LOGIN=<flag>,<username>,<password>: plain on the serial line, otherwise the 40-hex blob of
    ' frmFullParameters.UpdateLogin (enciphered under the current password, then CRC16B, 0000).
    Private Function SetLogin(args As String) As String
        Dim p = args.Split(New Char() {","c}, 3)
        If p.Length < 3 Then Return L("$LOGIN: FAILED") & ERR
        Dim newPassword As String
        If SerialLine Then
            newPassword = CutAtNul(p(2))
        Else
            Dim blob = p(2).Trim()
            Dim plain = DecipherHex16(blob, Unit.Password)
            Dim crc As Integer
            If plain Is Nothing OrElse blob.Length < 36 OrElse
               Not Integer.TryParse(blob.Substring(32, 4), Globalization.NumberStyles.HexNumber, Nothing, crc) OrElse
               crc <> Crc16(plain, 16) Then Return L("$LOGIN: FAILED") & ERR
            newPassword = CutAtNul(Text(plain))
        End If
        Unit.LoginFlag = CInt(p(0)) : Unit.Username = p(1) : Unit.Password = newPassword
        LoggedIn = True
        Return L("$LOGIN: Saved login settings to flash...") & OK
    End Function

    ' AT$LOGIN=2,... : "," asks for a challenge; <key'>,<seed'>,<username> answers it; <username>,
    ' <password> is a plain login (serial line only).
    Private Function LogIn(args As String) As String
        Dim p = args.Split(","c)
        Dim good As Boolean = False
        If args.Trim() = "," Then
            seed = CUInt(Unit.NextRandom(100000000, 999999999)) : key = CUInt(Unit.NextRandom(1, 999999999))
            challenge = True
            Return L("$LOGIN: " & seed & "," & key) & OK
        End If
        Dim y, z As UInteger
        If p.Length >= 3 AndAlso UInteger.TryParse(p(0), y) AndAlso UInteger.TryParse(p(1), z) Then
            ' The program enciphers (key, seed) under the password and sends them in that order.
            Decipher(y, z, Unit.Password)
            good = challenge AndAlso y = key AndAlso z = seed AndAlso CutAtNul(String.Join(",", p, 2, p.Length - 2)) = Unit.Username
            challenge = False
        ElseIf SerialLine AndAlso p.Length >= 2 Then
            good = p(0) = Unit.Username AndAlso CutAtNul(args.Substring(p(0).Length + 1)) = Unit.Password
        End If
        LoggedIn = good
        Return If(good, L("$LOGIN: SUCCESSFUL") & OK, L("$LOGIN: FAILED") & ERR)
    End Function
End Class
