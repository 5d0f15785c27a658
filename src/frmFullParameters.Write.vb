Imports System.Net.Sockets

Partial Public Class frmFullParameters
    Inherits System.Windows.Forms.Form

    Private Sub CmdUpdate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdUpdate.Click
        On Error Resume Next
        Dim atstr As String
        Dim passwdstr As String
        Dim gotreply As Boolean
        Dim instring As String
        Dim dllogstr As String
        Dim tcpmodestr As String
        Dim sammodestr As String
        Dim ddnsstr As String
        Dim smsenablestr As String
        Dim dialenablestr As String
        Dim ippsdstr As String
        Dim loginstr As String
        Dim serialockstr As String
        Dim pppauthstr As String

        If RadioButtonCOM.Checked = False Then
            Dim answer = MessageBox.Show("Confirm write parameters?", "Write Parameters", MessageBoxButtons.YesNo)
            If answer = System.Windows.Forms.DialogResult.No Then Exit Sub
            If answer = System.Windows.Forms.DialogResult.Yes Then
            End If
        End If

        CmdUpdate.Enabled = False
        CmdRead.Enabled = False
        If ChkLogModem.Checked = True Then
            dllogstr = "1"
        Else
            dllogstr = "0"
        End If
        If RadioButtonTCPClient.Checked = True Then
            tcpmodestr = "1"
        Else
            tcpmodestr = "0"
        End If
        sammodestr = "0"
        If RadioButtonModem.Checked = True Then
            sammodestr = "0"
        End If
        If RadioButtonGPRS.Checked = True Then
            sammodestr = "1"
        End If
        If RadioButtonGSM.Checked = True Then
            sammodestr = "2"
        End If
        If ChkDDNS.Checked = True Then
            ddnsstr = "1"
        Else
            ddnsstr = "0"
        End If
        If ChkSMSSenders.Checked = True Then
            smsenablestr = "1"
        Else
            smsenablestr = "0"
        End If
        If ChkDialNumbers.Checked = True Then
            dialenablestr = "1"
        Else
            dialenablestr = "0"
        End If
        If ChkSenderIPs.Checked = True Then
            ippsdstr = "1"
        Else
            ippsdstr = "0"
        End If
        If ChkLogin.Checked = True Then
            loginstr = "1"
        Else
            loginstr = "0"
        End If
        If ChkSerialLock.Checked = True Then
            serialockstr = "1"
        Else
            serialockstr = "0"
        End If
        pppauthstr = "PAP"
        If RadioButtonPAP.Checked = True Then
            pppauthstr = "PAP"
        End If
        If RadioButtonCHAP.Checked = True Then
            pppauthstr = "CHAP"
        End If

        atstr = "AT$PARAMETERS="

        instring = "APN=" & TxtSam_APN.Text & _
        ",USERNAME=" & TxtSam_Username.Text & _
        ",PASSWORD=" & TxtSam_Password.Text & _
        ",LTCPPORT=" & TxtSam_LTCPPort.Text & _
        ",RTCPIP=" & TxtSam_RTCPIP.Text & _
        ",RTCPPORT=" & TxtSam_RTCPPort.Text & _
        ",TCPMODE=" & tcpmodestr & _
        ",LOGENABLE=" & dllogstr & _
        ",LUDPPORT=" & TxtSam_LUDPPort.Text & _
        ",RUDPIP=" & TxtSam_RUDPIP.Text & _
        ",RUDPPORT=" & TxtSam_RUDPPort.Text & _
        ",POLLPERIOD=" & TxtSam_PingPeriod.Text & _
        ",RESETPERIOD=" & TxtSamPeriodicReset.Text & _
        ",PINGIP=" & TxtSam_PingIP.Text & _
        ",SBREAKTIME=" & TxtSam_SerialBreakTime.Text & _
        ",MBREAKTIME=" & TxtSam_ModemBreakTime.Text & _
        ",BAUDRATE=" & CboSam_Baudrate.Text & _
        ",DATALEN=" & CboSam_Datalen.Text & _
        ",PARITY=" & CboSam_Parity.Text & _
        ",SAMMODE=" & sammodestr & _
        ",PDNSIP=" & TxtSam_PDNSIP.Text & _
        ",SDNSIP=" & TxtSam_SDNSIP.Text & _
        ",DNSTTL=" & TxtSam_DNSTTL.Text & _
        ",DDNSENABLE=" & ddnsstr & _
        ",DDNSHOST=" & TxtSam_DDNSHost.Text & _
        ",DDNSUSERNAME=" & TxtSam_DDNSUsername.Text & _
        ",DDNSPASSWORD=" & TxtSam_DDNSPassword.Text & _
        ",DDNSSERVER=" & CboDDNSServer.Text & _
        ",DDNSSTRING=" & TxtSam_DDNSStr.Text & _
        ",DDNSAUTH=" & TxtSam_DDNSAuth.Text & _
        ",DDNSAGENT=" & TxtSam_DDNSAgent.Text & _
        ",IPBLOCK=" & ippsdstr & _
        ",REMOTEIP1=" & TxtSam_SenderIP1.Text & _
        ",REMOTEIP2=" & TxtSam_SenderIP2.Text & _
        ",REMOTEIP3=" & TxtSam_SenderIP3.Text & _
        ",REMOTEIP4=" & TxtSam_SenderIP4.Text & _
        ",SMSBLOCK=" & smsenablestr & _
        ",REMOTESMS1=" & TxtSam_SMS1.Text & _
        ",REMOTESMS2=" & TxtSam_SMS2.Text & _
        ",REMOTESMS3=" & TxtSam_SMS3.Text & _
        ",REMOTESMS4=" & TxtSam_SMS4.Text & _
        ",DIALBLOCK=" & dialenablestr & _
        ",REMOTEDIAL1=" & TxtSam_Dial1.Text & _
        ",REMOTEDIAL2=" & TxtSam_Dial2.Text & _
        ",REMOTEDIAL3=" & TxtSam_Dial3.Text & _
        ",REMOTEDIAL4=" & TxtSam_Dial4.Text & _
        ",LGSMSNO=" & TxtSamLGSMSNo.Text & _
        ",LGSMSMSG=" & TxtSamLGSMSMsg.Text & _
        ",LGSMSDELAY=" & TxtSamLGSmsDelay.Text & _
        ",SERIALLOCK=" & serialockstr & _
        ",LOGINTIMEOUT=" & TxtSam_LoginTimeOut.Text & _
        ",SESSIONIDLETIME=" & TxtSam_SessionIdleTime.Text & _
        ",PPPAUTH=" & pppauthstr

        atstr = atstr & instring


        If RadioButtonCOM.Checked = True Or RadioButtonCSD.Checked = True Then
            frmSam.SamSerialPort.Write(atstr & vbCrLf)

            timer100ms = 50
            UARTInbuff = ""
            gotreply = False
            Do Until gotreply = True Or timer100ms = 0 Or cancelform = True
                Application.DoEvents()
                If InStr(UARTInbuff, vbLf) Then
                    instring = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                    UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)
                    If StrComp(Mid(instring, 1, 28), "Saved parameters to flash...", vbTextCompare) = 0 Then
                        gotreply = True
                    End If
                End If
            Loop
            wait(1000)
            UpdateLogin()
        End If

        If RadioButtonUDP.Checked = True Then
            Dim ipAddr As System.Net.IPAddress
            Dim ipText As String = TxtSam_IP.Text

            ipAddr = Nothing

            ' Try parsing the IP address
            If Net.IPAddress.TryParse(ipText, ipAddr) = False Then
                TxtSam_IP.Text = resolvehostname(TxtSam_IP.Text)
            End If
            If Len(TxtSam_IP.Text) < 7 Then
                MsgBox("Invalid IP addresss", MsgBoxStyle.Exclamation)
                CmdUpdate.Enabled = True
                CmdRead.Enabled = True
                Exit Sub
            End If


            Dim arrTxbytes() As Byte = System.Text.Encoding.ASCII.GetBytes(atstr & vbCrLf)
            RemoteUDPEndPoint = New System.Net.IPEndPoint(System.Net.IPAddress.Parse(TxtSam_IP.Text), SamRUDPCmdPort)
            If UDPReceive Is Nothing Then UDPReceive = UDPSocket.BeginReceiveFrom(readBuffer, 0, READ_BUFFER_SIZE, SocketFlags.None, RemoteUDPEndPoint, AddressOf UDPStreamReceiver, Nothing)
            UDPSocket.SendTo(arrTxbytes, 0, arrTxbytes.Length, SocketFlags.None, RemoteUDPEndPoint)
            timer100ms = 100
            PSDInbuff = ""
            gotreply = False
            Do Until gotreply = True Or timer100ms = 0 Or cancelform = True
                Application.DoEvents()
                If InStr(PSDInbuff, vbLf) Then
                    instring = Mid(PSDInbuff, 1, InStr(PSDInbuff, vbLf))
                    PSDInbuff = Mid(PSDInbuff, InStr(PSDInbuff, vbLf) + 1)
                    If StrComp(Mid(instring, 1, 28), "Saved parameters to flash...", vbTextCompare) = 0 Then
                        gotreply = True
                    End If
                End If
            Loop
            wait(1000)
            UpdateLogin()
        End If
        If RadioButtonTCP.Checked = True Then
            If TCPClientSocket.Connected = True Then
                Dim arrTxbytes() As Byte = System.Text.Encoding.ASCII.GetBytes(atstr & vbCrLf)
                TCPClientSocket.Send(arrTxbytes, 0, arrTxbytes.Length, SocketFlags.None)
                timer100ms = 100
                PSDInbuff = ""
                gotreply = False
                Do Until gotreply = True Or timer100ms = 0 Or cancelform = True
                    Application.DoEvents()
                    If InStr(PSDInbuff, vbLf) Then
                        instring = Mid(PSDInbuff, 1, InStr(PSDInbuff, vbLf))
                        PSDInbuff = Mid(PSDInbuff, InStr(PSDInbuff, vbLf) + 1)
                        If StrComp(Mid(instring, 1, 28), "Saved parameters to flash...", vbTextCompare) = 0 Then
                            gotreply = True
                        End If
                    End If
                Loop
                wait(1000)
                UpdateLogin()
            Else
                MsgBox("TCP is not connected", MsgBoxStyle.Exclamation)
            End If
        End If

        If RadioButtonSMS.Checked = True Then

            atstr = "AT$PARAMETERS="
            If Len(TxtSam_APN.Text) > 0 Then atstr = atstr & "APN=" & TxtSam_APN.Text & ","
            If Len(TxtSam_Username.Text) > 0 Then atstr = atstr & "USERNAME=" & TxtSam_Username.Text & ","
            If Len(TxtSam_Password.Text) > 0 Then atstr = atstr & "PASSWORD=" & TxtSam_Password.Text & ","
            atstr = atstr & "SAMMODE=" & sammodestr

            If Len(TxtSam_Phoneno.Text) < 10 Then

                Dim answer = MessageBox.Show("Invalid phone number!", "Write Parameters", MessageBoxButtons.OK)
                CmdUpdate.Enabled = True
                CmdRead.Enabled = True

                Exit Sub
            End If

            If Len(atstr) > 140 Then

                Dim answer = MessageBox.Show("Parameters too long! [over 140 bytes limit]", "Write Parameters", MessageBoxButtons.OK)
                CmdUpdate.Enabled = True
                CmdRead.Enabled = True

                Exit Sub
            End If

            frmSam.SamSerialPort.Write("AT+CMGF=1;+CNMI=2,2" & vbCrLf)

            delay1(1) 'wait sms

            If send_sms(atstr, TxtSam_Phoneno.Text) Then

                timer100ms = 150
                UARTInbuff = ""
                gotreply = False
                Do Until gotreply = True Or timer100ms = 0 Or cancelform = True
                    Application.DoEvents()
                    If InStr(UARTInbuff, vbLf) Then
                        instring = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                        UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)
                        If StrComp(Mid(instring, 1, 28), "Saved parameters to flash...", vbTextCompare) = 0 Then
                            gotreply = True
                        End If
                    End If
                Loop
            End If

        End If

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "APN", TxtSam_APN.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "Username", TxtSam_Username.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "Password", TxtSam_Password.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "RTCPIP", TxtSam_RTCPIP.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "RTCPPort", TxtSam_RTCPPort.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LTCPPort", TxtSam_LTCPPort.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "TCPMode", tcpmodestr)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LogMode", dllogstr)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "RUDPIP", TxtSam_RUDPIP.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "RUDPPort", TxtSam_RUDPPort.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LUDPPort", TxtSam_LUDPPort.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "PingIP", TxtSam_PingIP.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "PingPeriod", TxtSam_PingPeriod.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "ResetPeriod", TxtSamPeriodicReset.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "SerialBreakTime", TxtSam_SerialBreakTime.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "ModemBreakTime", TxtSam_ModemBreakTime.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "BaudRate", CboSam_Baudrate.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DataLen", CboSam_Datalen.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "Parity", CboSam_Parity.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "SAMMode", sammodestr)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DDNSMode", ddnsstr)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DDNSHost", TxtSam_DDNSHost.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DDNSUsername", TxtSam_DDNSUsername.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DDNSPassword", TxtSam_DDNSPassword.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DDNSServer", CboDDNSServer.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DDNSString", TxtSam_DDNSStr.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DDNSAuth", TxtSam_DDNSAuth.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DDNSAgent", TxtSam_DDNSAgent.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "PDNS", TxtSam_PDNSIP.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "SDNS", TxtSam_SDNSIP.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DNSTTL", TxtSam_DNSTTL.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "SMSMode", smsenablestr)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "SMSSender1", TxtSam_SMS1.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "SMSSender2", TxtSam_SMS2.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "SMSSender3", TxtSam_SMS3.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "SMSSender4", TxtSam_SMS4.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DialMode", dialenablestr)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DialNumber1", TxtSam_Dial1.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DialNumber2", TxtSam_Dial2.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DialNumber3", TxtSam_Dial3.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DialNumber4", TxtSam_Dial4.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "IPMode", ippsdstr)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "SenderIP1", TxtSam_SenderIP1.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "SenderIP2", TxtSam_SenderIP2.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "SenderIP3", TxtSam_SenderIP3.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "SenderIP4", TxtSam_SenderIP4.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LoginMode", loginstr)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LoginUsername", TxtLoginUsername.Text)
        passwdstr = encrypt_datalen16(TxtNewLoginPassword.Text, TxtNewLoginUsername.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LoginPassword", passwdstr)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LGSMSNo", TxtSamLGSMSNo.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LGSMSMsg", TxtSamLGSMSMsg.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LGSMSDelay", TxtSamLGSmsDelay.Text)

        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "SerialLockMode", serialockstr)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LoginTimeOut", TxtSam_LoginTimeOut.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "SessionIdleTime", TxtSam_SessionIdleTime.Text)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "PPPAuth", pppauthstr)

        CmdUpdate.Enabled = True
        CmdRead.Enabled = True

    End Sub

    Private Function DotStrTo8Hex(ByRef dotfield As String) As String
        Dim bytef As Byte
        Dim templs As String
        Dim returns As String
        bytef = CByte(Val(Mid(dotfield, 1, InStr(dotfield, "."))))
        templs = Mid(dotfield, InStr(dotfield, ".") + 1)
        If Len(Hex$(bytef)) < 2 Then returns = "0" & Hex$(bytef) Else returns = Hex$(bytef)
        bytef = CByte(Val(Mid(templs, 1, InStr(templs, "."))))
        templs = Mid(templs, InStr(templs, ".") + 1)
        If Len(Hex$(bytef)) < 2 Then returns = returns & "0" & Hex$(bytef) Else returns = returns & Hex$(bytef)
        bytef = CByte(Val(Mid(templs, 1, InStr(templs, "."))))
        templs = Mid(templs, InStr(templs, ".") + 1)
        If Len(Hex$(bytef)) < 2 Then returns = returns & "0" & Hex$(bytef) Else returns = returns & Hex$(bytef)
        bytef = CByte(Val(templs))
        If Len(Hex$(bytef)) < 2 Then returns = returns & "0" & Hex$(bytef) Else returns = returns & Hex$(bytef)

        DotStrTo8Hex = returns
    End Function


End Class
