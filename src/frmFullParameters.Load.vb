Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Text
Imports System.IO
Imports System.Net
Imports System.Net.Sockets

Partial Public Class frmFullParameters
    Inherits System.Windows.Forms.Form

    Private Sub frmFullParameters_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every failing statement from here on is skipped and the next one runs, so a bad registry
        ' value, a decrypt failure or a failed bind leaves the rest of the form loaded and shows
        ' no error.
        On Error Resume Next
        Dim cypassword As String
        Dim sammode As String
        Dim pppauth As String
        Dim logmode As String
        Dim DDNSMode As String
        Dim DialMode As String
        Dim SMSMode As String
        Dim IPMode As String
        Dim loginmode As String
        Dim serialmode As String
        Dim seriallock As String
        Dim tcpmode As String

        Me.CenterToScreen()


        TxtLoginPassword.PasswordChar = "*"
        ' MaxLength limits only typed or pasted input; the decrypted text assigned below is not
        ' cut to 16.
        TxtLoginPassword.MaxLength = 16

        TxtNewLoginPassword.PasswordChar = "*"
        TxtNewLoginPassword.MaxLength = 16

        CboDDNSServer.Items.Add("dynupdate.no-ip.com")
        CboDDNSServer.Items.Add("members.dyndns.org")

        CboSam_Baudrate.Items.Add("9600")
        CboSam_Baudrate.Items.Add("14400")
        CboSam_Baudrate.Items.Add("19200")
        CboSam_Baudrate.Items.Add("28800")
        CboSam_Baudrate.Items.Add("38400")
        CboSam_Baudrate.Items.Add("57600")
        CboSam_Baudrate.Items.Add("115200")

        ' Registry.GetValue returns the default when the value name is missing, but Nothing when
        ' the key itself is missing. Option Strict Off lets the returned Object go straight into
        ' Text.
        CboSam_Baudrate.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "BaudRate", "9600")
        CboSam_Datalen.Items.Add("8")
        CboSam_Datalen.Items.Add("7")
        CboSam_Datalen.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DataLen", "8")

        CboSam_Parity.Items.Add("NONE")
        CboSam_Parity.Items.Add("EVEN")
        CboSam_Parity.Items.Add("ODD")
        CboSam_Parity.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "Parity", "NONE")

        ' With no stored value the box is left empty.
        TxtSam_APN.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "APN", Nothing)
        TxtSam_Username.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "Username", Nothing)
        TxtSam_Password.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "Password", Nothing)

        TxtSam_RTCPIP.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "RTCPIP", Nothing)
        TxtSam_RTCPPort.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "RTCPPort", "10000")
        TxtSam_LTCPPort.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LTCPPort", "10000")

        ' "0" selects TCP server and "1" TCP client; any other value leaves the designer's
        ' selection.
        tcpmode = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "TCPMode", "0")

        TxtSam_RUDPIP.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "RUDPIP", Nothing)
        TxtSam_RUDPPort.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "RUDPPort", "20000")
        TxtSam_LUDPPort.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LUDPPort", "20000")

        TxtSam_PingIP.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "PingIP", Nothing)
        TxtSam_PingPeriod.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "PingPeriod", "1441")

        TxtSam_SerialBreakTime.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "SerialBreakTime", "100")
        TxtSam_ModemBreakTime.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "ModemBreakTime", "5")

        ' "0" selects modem, "1" GPRS and "2" GSM; other values select none of them.
        sammode = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "SAMMode", "0")

        DDNSMode = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DDNSMode", "0")
        TxtSam_DDNSHost.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DDNSHost", Nothing)
        TxtSam_DDNSUsername.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DDNSUsername", Nothing)
        TxtSam_DDNSPassword.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DDNSPassword", Nothing)

        CboDDNSServer.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DDNSServer", Nothing)
        TxtSam_DDNSStr.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DDNSString", "GET /nic/update?hostname=%s&myip=%s HTTP/1.0")
        TxtSam_DDNSAuth.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DDNSAuth", "Authorization: Basic %s")
        TxtSam_DDNSAgent.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DDNSAgent", "User-Agent: SAM3S/1.0 support@modemvendor.example")

        TxtSam_PDNSIP.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "PDNS", Nothing)
        TxtSam_SDNSIP.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "SDNS", Nothing)
        TxtSam_DNSTTL.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DNSTTL", Nothing)

        SMSMode = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "SMSMode", "0")
        TxtSam_SMS1.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "SMSSender1", Nothing)
        TxtSam_SMS2.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "SMSSender2", Nothing)
        TxtSam_SMS3.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "SMSSender3", Nothing)
        TxtSam_SMS4.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "SMSSender4", Nothing)

        DialMode = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DialMode", "0")

        TxtSam_Dial1.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DialNumber1", Nothing)
        TxtSam_Dial2.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DialNumber2", Nothing)
        TxtSam_Dial3.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DialNumber3", Nothing)
        TxtSam_Dial4.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DialNumber4", Nothing)

        IPMode = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "IPMode", "0")

        TxtSam_SenderIP1.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "SenderIP1", Nothing)
        TxtSam_SenderIP2.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "SenderIP2", Nothing)
        TxtSam_SenderIP3.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "SenderIP3", Nothing)
        TxtSam_SenderIP4.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "SenderIP4", Nothing)

        loginmode = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LoginMode", "0")
        TxtLoginUsername.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LoginUsername", Nothing)
        ' The new-username box starts equal to the stored one, so it is unchanged unless edited.
        TxtNewLoginUsername.Text = TxtLoginUsername.Text
        cypassword = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LoginPassword", Nothing)
        ' The username loaded above is passed in, so the username read must stay before this call.
        TxtLoginPassword.Text = decrypt_datalen16(cypassword, TxtLoginUsername.Text)
        TxtNewLoginPassword.Text = TxtLoginPassword.Text

        TxtSamLGSMSNo.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LGSMSNo", Nothing)
        TxtSamLGSMSMsg.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LGSMSMsg", Nothing)

        logmode = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LogMode", "0")
        serialmode = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "SysLogMode", "1")

        seriallock = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "SerialLockMode", "0")

        TxtSam_LoginTimeOut.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LoginTimeOut", "300")
        TxtSam_SessionIdleTime.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "SessionIdleTime", "120")

        pppauth = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "PPPAuth", "PAP")
        TxtSamPeriodicReset.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "ResetPeriod", "1440")
        TxtSamLGSmsDelay.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LGSMSDelay", "60")

        ' COM is selected on every load, whatever was saved.
        RadioButtonCOM.Select()

        ' Each flag is set only for "0" or "1"; any other stored value leaves the control as
        ' designed.
        If logmode = "0" Then
            ChkLogModem.Checked = False
        End If
        If logmode = "1" Then
            ChkLogModem.Checked = True
        End If

        If tcpmode = "0" Then
            RadioButtonTCPServer.Select()
        End If
        If tcpmode = "1" Then
            RadioButtonTCPClient.Select()
        End If

        If sammode = "0" Then
            RadioButtonModem.Select()
        End If
        If sammode = "1" Then
            RadioButtonGPRS.Select()
        End If

        If sammode = "2" Then
            RadioButtonGSM.Select()
        End If

        If DDNSMode = "0" Then
            ChkDDNS.Checked = False
        End If
        If DDNSMode = "1" Then
            ChkDDNS.Checked = True
        End If

        If SMSMode = "0" Then
            ChkSMSSenders.Checked = False
        End If
        If SMSMode = "1" Then
            ChkSMSSenders.Checked = True
        End If

        If DialMode = "0" Then
            ChkDialNumbers.Checked = False
        End If
        If DialMode = "1" Then
            ChkDialNumbers.Checked = True
        End If

        If IPMode = "0" Then
            ChkSenderIPs.Checked = False
        End If
        If IPMode = "1" Then
            ChkSenderIPs.Checked = True
        End If

        If loginmode = "0" Then
            ChkLogin.Checked = False
        End If
        If loginmode = "1" Then
            ChkLogin.Checked = True
        End If

        If seriallock = "0" Then
            ChkSerialLock.Checked = False
        End If
        If seriallock = "1" Then
            ChkSerialLock.Checked = True
        End If
        ' A value other than PAP or CHAP leaves both buttons as designed.
        If pppauth = "PAP" Then
            RadioButtonPAP.Checked = True
        End If
        If pppauth = "CHAP" Then
            RadioButtonCHAP.Checked = True
        End If

        TxtTerm.ScrollToCaret()
        ' The UDP socket is bound to the local address and command port, so receives use this
        ' port. The bind throws if the port is already in use.
        LocalUDPEndPoint = New System.Net.IPEndPoint(GetLocalIP(), SamLUDPCmdPort)
        UDPSocket = New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
        UDPSocket.Bind(LocalUDPEndPoint)
        ' LineReceived is raised from the UDP receive callback, so the handler runs off the UI
        ' thread.
        AddHandler LineReceived, AddressOf OnLineReceived
        ' The receive buffers start empty on every load.
        PSDInbuff = ""
        PSDClonebuff = ""
        cancelform = False
        StatusStripCSD.Text = " Not connect"
        StatusStripTCP.Text = " Not connect"
    End Sub 'frmFullParameters_Load

    Private Sub CmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdExit.Click
        If CmdDisconnect.Enabled = True Then
            CmdDisconnect_Click(Me, Nothing)
        End If
        ' TCPClientSocket is Nothing if TCP was never connected; reading Connected then throws,
        ' and the catch lets the form close anyway.
        Try
            If TCPClientSocket.Connected Then
                CmdDisconnectTCP_Click(Me, Nothing)
                ' Close only once TCPDisConnectCallBack has updated the controls (up to 3 seconds).
                timer100ms = 30
                Do Until StatusStripTCP.Text <> " Disconnecting... " Or timer100ms = 0
                    Application.DoEvents()
                Loop
            End If
        Catch ex As Exception

        End Try

        ' This is set before Close, so it is already True while the closing events run.
        cancelform = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' This only resets the controls; nothing is written to the registry here.
    ''' </summary>
    Private Sub CmdDefault_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdDefault.Click
        TxtSam_APN.Text = "telstra.extranet"
        TxtSam_Username.Text = ""
        TxtSam_Password.Text = ""
        TxtSam_RTCPIP.Text = "0.0.0.0"
        TxtSam_RTCPPort.Text = "10000"
        TxtSam_LTCPPort.Text = "10000"
        TxtSam_RUDPIP.Text = "0.0.0.0"
        TxtSam_RUDPPort.Text = "20000"
        TxtSam_LUDPPort.Text = "20000"
        TxtSam_PingPeriod.Text = "1441"
        TxtSam_PingIP.Text = ""
        TxtSam_ModemBreakTime.Text = "5"
        TxtSam_SerialBreakTime.Text = "100"

        ' Some defaults differ from the load fallbacks: the DDNS server and DNS fields load empty
        ' when absent from the registry but are filled in here.
        ChkDDNS.Checked = False
        TxtSam_DDNSHost.Text = ""
        TxtSam_DDNSUsername.Text = ""
        TxtSam_DDNSPassword.Text = ""
        CboDDNSServer.Text = "members.dyndns.org"
        TxtSam_DDNSStr.Text = "GET /nic/update?hostname=%s&myip=%s HTTP/1.0"
        TxtSam_DDNSAuth.Text = "Authorization: Basic %s"
        TxtSam_DDNSAgent.Text = "User-Agent: SAM3S/1.0 support@modemvendor.example"

        ChkSMSSenders.Checked = False
        TxtSam_SMS1.Text = ""
        TxtSam_SMS2.Text = ""
        TxtSam_SMS3.Text = ""
        TxtSam_SMS4.Text = ""

        ChkDialNumbers.Checked = False
        TxtSam_Dial1.Text = ""
        TxtSam_Dial2.Text = ""
        TxtSam_Dial3.Text = ""
        TxtSam_Dial4.Text = ""

        ChkSenderIPs.Checked = False
        TxtSam_SenderIP1.Text = ""
        TxtSam_SenderIP2.Text = ""
        TxtSam_SenderIP3.Text = ""
        TxtSam_SenderIP4.Text = ""

        ChkLogin.Checked = False
        TxtLoginUsername.Text = ""
        TxtLoginPassword.Text = ""
        TxtNewLoginUsername.Text = ""
        TxtNewLoginPassword.Text = ""

        ChkSerialLock.Checked = False
        TxtSam_LoginTimeOut.Text = "300"
        TxtSam_SessionIdleTime.Text = "120"
        CboSam_Baudrate.Text = "9600"
        CboSam_Datalen.Text = "8"
        CboSam_Parity.Text = "NONE"
        ChkLogModem.Checked = False
        RadioButtonTCPServer.Checked = True
        RadioButtonModem.Checked = True
        TxtSam_PDNSIP.Text = "8.8.8.8"
        TxtSam_SDNSIP.Text = "8.8.4.4"
        TxtSam_DNSTTL.Text = "240"
        TxtSamLGSMSNo.Text = ""
        TxtSamLGSMSMsg.Text = ""
        TxtSamPeriodicReset.Text = "1440"
        TxtSamLGSmsDelay.Text = "60"
        RadioButtonPAP.Checked = True

    End Sub

    ''' <summary>
    ''' This runs on a pool thread. Any exception, including the one thrown once the socket is
    ''' closed, skips the BeginReceiveFrom below, so no further datagrams are read after that.
    ''' </summary>
    Private Sub UDPStreamReceiver(ByVal ar As IAsyncResult)
        Try
            Dim data As String
            Dim bytesRead As Integer = UDPSocket.EndReceiveFrom(ar, RemoteUDPEndPoint)
            ' Bytes above 127 cannot be kept by ASCII decoding and come out as '?'. A zero-length
            ' datagram still raises the event, with an empty string.
            data = System.Text.Encoding.ASCII.GetString(readBuffer, 0, bytesRead)
            RaiseEvent LineReceived(data)
            ' The next receive is armed only after the handler returns, and a send posts one only
            ' when none is pending (UDPReceive), so only one receive is pending at a time and
            ' the shared buffer is not overwritten while it is being decoded.
            UDPSocket.BeginReceiveFrom(readBuffer, 0, READ_BUFFER_SIZE, SocketFlags.None, RemoteUDPEndPoint, AddressOf UDPStreamReceiver, Nothing)
        Catch ex As Exception
            UDPReceive = Nothing

        End Try
    End Sub

    Private Sub OnLineReceived(ByVal data As String)
        Try
            ' The buffers are filled on the UI thread, as the serial one is, so a fast reply is not
            ' lost to the flush that follows each send.
            If TxtTerm.InvokeRequired Then TxtTerm.Invoke(New LineReceivedEventHandler(AddressOf OnLineReceived), New Object() {data}) : Exit Sub
            ' Both buffers get the same text; they are only emptied in the load handler.
            PSDInbuff = PSDInbuff + data
            PSDClonebuff = PSDClonebuff + data
            If TxtTerm.InvokeRequired Then
                ' Invoke blocks this receive thread until the UI thread has shown the data.
                TxtTerm.Invoke(New show_rx_data_Delegate(AddressOf show_rx_data), New Object() {data})
            Else
                show_rx_data(data)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CmdConnectTCP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdConnectTCP.Click
        Dim ip As String
        Dim checkip As IPAddress = Nothing

        ip = TxtSam_IP.Text
        If IPAddress.TryParse(ip, checkip) = False Then
            ' Text that is not an address is treated as a host name and replaced by the resolved
            ' result.
            TxtSam_IP.Text = resolvehostname(TxtSam_IP.Text)
        End If
        If (Len(TxtSam_IP.Text) < 7) Then
            VB.MsgBox("Invalid IP addresss", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' A new IPv4 socket is made on every connect.
        TCPClientSocket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        RemoteTCPEndPoint = New System.Net.IPEndPoint(IPAddress.Parse(TxtSam_IP.Text), SamRTCPCmdPort)
        StatusStripTCP.Text = " Connecting to " + TxtSam_IP.Text + ":" + SamRTCPCmdPort.ToString
        ' The IP box and Connect button stay disabled while a connect is pending. They are
        ' re-enabled here only when BeginConnect throws straight away.
        TxtSam_IP.Enabled = False
        CmdConnectTCP.Enabled = False
        Try
            ' BeginConnect returns at once. A refused or timed-out connection is reported to
            ' TCPConnectCallBack, not to this Catch.
            TCPClientSocket.BeginConnect(RemoteTCPEndPoint, New AsyncCallback(AddressOf TCPConnectCallBack), Nothing)
        Catch ex As Exception
            VB.MsgBox(ex.ToString, MsgBoxStyle.Exclamation, "Failed to connect " + TxtSam_IP.Text + " : " + SamRTCPCmdPort.ToString)
            TCPClientSocket.Close()

            TxtSam_IP.Enabled = True
            CmdConnectTCP.Enabled = True
        End Try

    End Sub


End Class
