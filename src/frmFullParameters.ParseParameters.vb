' Fills this form's parameter controls from a text reply made of newline-separated "KEY: value"
' lines. parse_parameters cuts complete lines off the front of the caller's string one at a time
' and matches each against fixed key prefixes, ignoring case. It writes the value into the
' matching text box, combo box, check box or radio button. The loop depends on the timer100ms
' field: it runs only while that field is nonzero, a "+CMT:" line sets it back to 200, and the
' SAMMODE, DNSTTL, REMOTEDIAL4 and LGSMSNO lines set it to 0, which ends the loop after that line.
Partial Public Class frmFullParameters
    Inherits Form

    ''' <summary>
    ''' parameters is ByRef because each parsed line is cut from the caller's string. On return the
    ''' caller holds whatever was not consumed: a trailing fragment with no vbLf, or any lines after
    ''' one that ended the loop.
    ''' </summary>
    Private Sub parse_parameters(ByRef parameters As String)
        Dim line As String

        ' Exits as soon as timer100ms is 0, so a zero value on entry parses nothing. When no vbLf
        ' remains, a pass does nothing but DoEvents, so the loop keeps spinning until timer100ms
        ' becomes 0.
        While timer100ms <> 0
            ' Handles pending window messages on each pass so the form stays responsive while the
            ' loop waits.
            Application.DoEvents()
            ' Only complete lines are handled; text after the last vbLf stays in parameters
            ' untouched.
            If InStr(parameters, vbLf) <> 0 Then
                ' line keeps its vbLf and any vbCr. That is why every value below
                ' is passed through TrimEnd(vbCr, vbLf) before use.
                line = Mid(parameters, 1, InStr(parameters, vbLf))
                ' Drops the line from the front of the buffer. For "APN: x" & vbCrLf & "BAUDRATE:
                ' 9600" the line is "APN: x" & vbCrLf and the buffer becomes "BAUDRATE: 9600".
                parameters = Mid(parameters, InStr(parameters, vbLf) + 1)
                ' A "+CMT:" line restarts the wait at 200 and is otherwise ignored. Every prefix
                ' test uses vbTextCompare, so "apn: " matches just like "APN: ".
                If StrComp(Mid(line, 1, 5), "+CMT:", vbTextCompare) = 0 Then
                    timer100ms = 200
                End If
                ' Each key is read with Mid(line, 1, n), where n is the prefix length including
                ' the colon and space, and the value starts at n + 1. "APN: " is 5 characters, so
                ' "APN: internet" & vbCrLf yields Mid(line, 6), trimmed to "internet". A line that
                ' matches no prefix is dropped without effect.
                If StrComp(Mid(line, 1, 5), "APN: ", vbTextCompare) = 0 Then
                    TxtSam_APN.Text = Mid(line, 6).TrimEnd(vbCr, vbLf) 'separator
                End If
                ' "USERNAME: " is 10 characters, so the value is read from position 11.
                If StrComp(Mid(line, 1, 10), "USERNAME: ", vbTextCompare) = 0 Then
                    TxtSam_Username.Text = Mid(line, 11).TrimEnd(vbCr, vbLf) 'separator
                End If
                ' Trimming removes only trailing vbCr and vbLf, so spaces inside a value or at
                ' either end of it are kept as received.
                If StrComp(Mid(line, 1, 10), "PASSWORD: ", vbTextCompare) = 0 Then
                    TxtSam_Password.Text = Mid(line, 11).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 10), "LTCPPORT: ", vbTextCompare) = 0 Then
                    TxtSam_LTCPPort.Text = Mid(line, 11).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 8), "RTCPIP: ", vbTextCompare) = 0 Then
                    TxtSam_RTCPIP.Text = Mid(line, 9).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 10), "RTCPPORT: ", vbTextCompare) = 0 Then
                    TxtSam_RTCPPort.Text = Mid(line, 11).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 9), "TCPMODE: ", vbTextCompare) = 0 Then
                    ' Only "0" or "1" selects a radio button; any other value leaves both
                    ' unchanged.
                    Select Case Mid(line, 10).TrimEnd(vbCr, vbLf) 'separator
                        Case "0"
                            RadioButtonTCPServer.Checked = True
                        Case "1"
                            RadioButtonTCPClient.Checked = True
                    End Select
                End If
                If StrComp(Mid(line, 1, 10), "LUDPPORT: ", vbTextCompare) = 0 Then
                    TxtSam_LUDPPort.Text = Mid(line, 11).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 8), "RUDPIP: ", vbTextCompare) = 0 Then
                    TxtSam_RUDPIP.Text = Mid(line, 9).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 10), "RUDPPORT: ", vbTextCompare) = 0 Then
                    TxtSam_RUDPPort.Text = Mid(line, 11).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 10), "BAUDRATE: ", vbTextCompare) = 0 Then
                    CboSam_Baudrate.Text = Mid(line, 11).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 9), "DATALEN: ", vbTextCompare) = 0 Then
                    CboSam_Datalen.Text = Mid(line, 10).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 8), "PARITY: ", vbTextCompare) = 0 Then
                    CboSam_Parity.Text = Mid(line, 9).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 8), "PINGIP: ", vbTextCompare) = 0 Then
                    TxtSam_PingIP.Text = Mid(line, 9).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 12), "POLLPERIOD: ", vbTextCompare) = 0 Then
                    TxtSam_PingPeriod.Text = Mid(line, 13).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 13), "RESETPERIOD: ", vbTextCompare) = 0 Then
                    TxtSamPeriodicReset.Text = Mid(line, 14).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 12), "SBREAKTIME: ", vbTextCompare) = 0 Then
                    TxtSam_SerialBreakTime.Text = Mid(line, 13).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 12), "MBREAKTIME: ", vbTextCompare) = 0 Then
                    TxtSam_ModemBreakTime.Text = Mid(line, 13).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 9), "SAMMODE: ", vbTextCompare) = 0 Then
                    Dim sammode As String
                    sammode = Mid(line, 10).TrimEnd(vbCr, vbLf) 'separator
                    ' Values 0, 1 and 2 pick Modem, GPRS or GSM, and any other value selects
                    ' nothing. The loop ends whichever value arrives.
                    Select Case sammode
                        Case "0"
                            RadioButtonModem.Checked = True
                        Case "1"
                            RadioButtonGPRS.Checked = True
                        Case "2"
                            RadioButtonGSM.Checked = True
                    End Select
                    ' Setting timer100ms to 0 ends the loop once this pass finishes, leaving any
                    ' following lines in parameters for the caller.
                    timer100ms = 0
                End If
                If StrComp(Mid(line, 1, 12), "DDNSENABLE: ", vbTextCompare) = 0 Then
                    ' Reads just the one character after the prefix, so a trailing vbCr needs no
                    ' trimming; anything other than 0 or 1 leaves the check box as it was.
                    Select Case Mid(line, 13, 1)
                        Case "0"
                            ChkDDNS.Checked = False
                        Case "1"
                            ChkDDNS.Checked = True
                    End Select
                End If
                If StrComp(Mid(line, 1, 12), "DDNSSERVER: ", vbTextCompare) = 0 Then
                    CboDDNSServer.Text = Mid(line, 13).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 10), "DDNSHOST: ", vbTextCompare) = 0 Then
                    TxtSam_DDNSHost.Text = Mid(line, 11).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 14), "DDNSUSERNAME: ", vbTextCompare) = 0 Then
                    TxtSam_DDNSUsername.Text = Mid(line, 15).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 14), "DDNSPASSWORD: ", vbTextCompare) = 0 Then
                    TxtSam_DDNSPassword.Text = Mid(line, 15).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 12), "DDNSSTRING: ", vbTextCompare) = 0 Then
                    TxtSam_DDNSStr.Text = Mid(line, 13).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 10), "DDNSAUTH: ", vbTextCompare) = 0 Then
                    TxtSam_DDNSAuth.Text = Mid(line, 11).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 11), "DDNSAGENT: ", vbTextCompare) = 0 Then
                    TxtSam_DDNSAgent.Text = Mid(line, 12).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 8), "PDNSIP: ", vbTextCompare) = 0 Then
                    TxtSam_PDNSIP.Text = Mid(line, 9).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 8), "SDNSIP: ", vbTextCompare) = 0 Then
                    TxtSam_SDNSIP.Text = Mid(line, 9).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 8), "DNSTTL: ", vbTextCompare) = 0 Then
                    TxtSam_DNSTTL.Text = Mid(line, 9).TrimEnd(vbCr, vbLf) 'separator
                    ' DNSTTL also ends the loop after its value is stored, like SAMMODE.
                    timer100ms = 0
                End If
                If StrComp(Mid(line, 1, 9), "IPBLOCK: ", vbTextCompare) = 0 Then
                    Select Case Mid(line, 10, 1)
                        Case "0"
                            ChkSenderIPs.Checked = False
                        Case "1"
                            ChkSenderIPs.Checked = True
                    End Select
                End If
                If StrComp(Mid(line, 1, 11), "REMOTEIP1: ", vbTextCompare) = 0 Then
                    TxtSam_SenderIP1.Text = Mid(line, 12).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 11), "REMOTEIP2: ", vbTextCompare) = 0 Then
                    TxtSam_SenderIP2.Text = Mid(line, 12).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 11), "REMOTEIP3: ", vbTextCompare) = 0 Then
                    TxtSam_SenderIP3.Text = Mid(line, 12).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 11), "REMOTEIP4: ", vbTextCompare) = 0 Then
                    TxtSam_SenderIP4.Text = Mid(line, 12).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 10), "SMSBLOCK: ", vbTextCompare) = 0 Then
                    ' Reads the single flag character at position 11, right after the 10-character
                    ' prefix.
                    Select Case Mid(line, 11, 1)
                        Case "0"
                            ChkSMSSenders.Checked = False
                        Case "1"
                            ChkSMSSenders.Checked = True
                    End Select
                End If
                If StrComp(Mid(line, 1, 12), "REMOTESMS1: ", vbTextCompare) = 0 Then
                    TxtSam_SMS1.Text = Mid(line, 13).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 12), "REMOTESMS2: ", vbTextCompare) = 0 Then
                    TxtSam_SMS2.Text = Mid(line, 13).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 12), "REMOTESMS3: ", vbTextCompare) = 0 Then
                    TxtSam_SMS3.Text = Mid(line, 13).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 12), "REMOTESMS4: ", vbTextCompare) = 0 Then
                    TxtSam_SMS4.Text = Mid(line, 13).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 11), "DIALBLOCK: ", vbTextCompare) = 0 Then
                    ' The flag sits at position 12, after the 11-character "DIALBLOCK: " prefix.
                    Select Case Mid(line, 12, 1)
                        Case "0"
                            ChkDialNumbers.Checked = False
                        Case "1"
                            ChkDialNumbers.Checked = True
                    End Select
                End If
                If StrComp(Mid(line, 1, 13), "REMOTEDIAL1: ", vbTextCompare) = 0 Then
                    TxtSam_Dial1.Text = Mid(line, 14).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 13), "REMOTEDIAL2: ", vbTextCompare) = 0 Then
                    TxtSam_Dial2.Text = Mid(line, 14).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 13), "REMOTEDIAL3: ", vbTextCompare) = 0 Then
                    TxtSam_Dial3.Text = Mid(line, 14).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 13), "REMOTEDIAL4: ", vbTextCompare) = 0 Then
                    TxtSam_Dial4.Text = Mid(line, 14).TrimEnd(vbCr, vbLf) 'separator
                    ' REMOTEDIAL4 likewise ends the loop, after the fourth number has been stored.
                    timer100ms = 0
                End If
                If StrComp(Mid(line, 1, 13), "LOGINENABLE: ", vbTextCompare) = 0 Then
                    Select Case Mid(line, 14, 1)
                        Case "0"
                            ChkLogin.Checked = False
                        Case "1"
                            ChkLogin.Checked = True
                    End Select
                End If
                If StrComp(Mid(line, 1, 11), "LOGINNAME: ", vbTextCompare) = 0 Then
                    TxtNewLoginUsername.Text = Mid(line, 12).TrimEnd(vbCr, vbLf) 'separator
                    ' The received name fills both the current and the new login fields, so the
                    ' two start out equal.
                    TxtLoginUsername.Text = TxtNewLoginUsername.Text
                End If
                If StrComp(Mid(line, 1, 15), "LOGINPASSWORD: ", vbTextCompare) = 0 Then
                    TxtNewLoginPassword.Text = Mid(line, 16).TrimEnd(vbCr, vbLf) 'separator
                    ' Same pairing as for the login name, applied to the password fields.
                    TxtLoginPassword.Text = TxtNewLoginPassword.Text
                End If
                If StrComp(Mid(line, 1, 12), "SERIALLOCK: ", vbTextCompare) = 0 Then
                    Select Case Mid(line, 13, 1)
                        Case "0"
                            ChkSerialLock.Checked = False
                        Case "1"
                            ChkSerialLock.Checked = True
                    End Select
                End If
                If StrComp(Mid(line, 1, 14), "LOGINTIMEOUT: ", vbTextCompare) = 0 Then
                    TxtSam_LoginTimeOut.Text = Mid(line, 15).TrimEnd(vbCr, vbLf) 'separator
                End If
                ' The prefix is 17 characters long, so the value starts at position 18.
                If StrComp(Mid(line, 1, 17), "SESSIONIDLETIME: ", vbTextCompare) = 0 Then
                    TxtSam_SessionIdleTime.Text = Mid(line, 18).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 10), "LGSMSMSG: ", vbTextCompare) = 0 Then
                    TxtSamLGSMSMsg.Text = Mid(line, 11).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 9), "LGSMSNO: ", vbTextCompare) = 0 Then
                    TxtSamLGSMSNo.Text = Mid(line, 10).TrimEnd(vbCr, vbLf) 'separator
                    ' Ends the loop right after LGSMSNO, so LGSMSDELAY and PPPAUTH lines are
                    ' applied only if they arrive before it.
                    timer100ms = 0
                End If
                If StrComp(Mid(line, 1, 12), "LGSMSDELAY: ", vbTextCompare) = 0 Then
                    TxtSamLGSmsDelay.Text = Mid(line, 13).TrimEnd(vbCr, vbLf) 'separator
                End If
                If StrComp(Mid(line, 1, 9), "PPPAUTH: ", vbTextCompare) = 0 Then
                    ' Each test re-reads the trimmed value. Only the exact text PAP or CHAP
                    ' selects a button, and since the two strings differ, at most one button is
                    ' set.
                    If Mid(line, 10).TrimEnd(vbCr, vbLf) = "PAP" Then RadioButtonPAP.Checked = True 'separator
                    If Mid(line, 10).TrimEnd(vbCr, vbLf) = "CHAP" Then RadioButtonCHAP.Checked = True 'separator
                End If
            End If
        End While
    End Sub
End Class
