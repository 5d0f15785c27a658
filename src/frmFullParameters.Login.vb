Partial Public Class frmFullParameters
    Inherits System.Windows.Forms.Form

    Private Sub CmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReset.Click
        On Error Resume Next
        Dim ansyy As String
        Dim sending_str As String

        If RadioButtonCOM.Checked = False Then
            Dim retval As System.Windows.Forms.DialogResult = MessageBox.Show("Confirm reset modem?", "Reset Modem", MessageBoxButtons.YesNo)
            If retval = DialogResult.No Then
                Exit Sub

            ElseIf retval = DialogResult.Yes Then
                ' user chose Yes.
                ' execution continues after this block
            End If
        End If

        CmdReset.Enabled = False
        sending_str = "AT$RESET"

        If (RadioButtonCOM.Checked Or RadioButtonCSD.Checked) = True Then
            frmSam.SamSerialPort.Write(sending_str & vbNewLine)
            timer100ms = 50
        End If

        If RadioButtonUDP.Checked = True Then
            Dim utf8Bytes() As Byte
            Dim address As System.Net.IPAddress = Nothing
            Dim ipstr As String = TxtSam_IP.Text
            'hostname? resolve here
            If System.Net.IPAddress.TryParse(ipstr, address) = False Then
                TxtSam_IP.Text = resolvehostname(TxtSam_IP.Text)
            End If

            If Len(TxtSam_IP.Text) < 7 Then
                MsgBox("Invalid IP addresss", MsgBoxStyle.Exclamation)
                CmdReset.Enabled = True
                Exit Sub
            End If

            utf8Bytes = System.Text.Encoding.ASCII.GetBytes(sending_str & vbNewLine)
            RemoteUDPEndPoint = New Net.IPEndPoint(Net.IPAddress.Parse(TxtSam_IP.Text), SamRUDPCmdPort)
            If UDPReceive Is Nothing Then UDPReceive = UDPSocket.BeginReceiveFrom(readBuffer, 0, READ_BUFFER_SIZE, Net.Sockets.SocketFlags.None, RemoteUDPEndPoint, AddressOf UDPStreamReceiver, Nothing)
            UDPSocket.SendTo(utf8Bytes, 0, utf8Bytes.Length, Net.Sockets.SocketFlags.None, RemoteUDPEndPoint)
            timer100ms = 50
        End If

        If RadioButtonTCP.Checked = True Then
            Dim utf8Bytes() As Byte

            If TCPClientSocket.Connected = True Then

                utf8Bytes = System.Text.Encoding.ASCII.GetBytes(sending_str & vbNewLine)
                TCPClientSocket.Send(utf8Bytes, 0, utf8Bytes.Length, Net.Sockets.SocketFlags.None)
                timer100ms = 80
            Else
                MsgBox("TCP is not connected", MsgBoxStyle.Exclamation)
            End If
        End If

        If RadioButtonSMS.Checked = True Then
            If send_sms(sending_str, TxtSam_Phoneno.Text) = True Then
                timer100ms = 200
            Else
                timer100ms = 200
            End If
        End If

        UARTInbuff = ""
        PSDInbuff = ""

        Do Until timer100ms = 0
            Application.DoEvents()
            If InStr(UARTInbuff, Chr(10)) <> 0 Then
                ansyy = Mid(UARTInbuff, 1, InStr(UARTInbuff, Chr(10)))
                UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, Chr(10)) + 1)
                If StrComp(Mid(ansyy, 1, 12), "SAM Reset...", CompareMethod.Text) = 0 Then
                    timer100ms = 0

                End If
            End If

            If InStr(PSDInbuff, Chr(10)) <> 0 Then

                ansyy = Mid(PSDInbuff, 1, InStr(PSDInbuff, Chr(10)))
                PSDInbuff = Mid(PSDInbuff, InStr(PSDInbuff, Chr(10)) + 1)
                If StrComp(Mid(ansyy, 1, 12), "SAM Reset...", CompareMethod.Text) = 0 Then
                    timer100ms = 0

                End If
            End If
        Loop
        CmdReset.Enabled = True

    End Sub

    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        If timer50ms > 0 Then timer50ms -= 1

    End Sub

    Public Sub wait(ByVal interval As Short)
        timer50ms = interval / 50

        Do While timer50ms > 0
            Application.DoEvents()
        Loop

    End Sub

    Private Sub CmdLogIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdLogIn.Click
        Dim ON_line(200) As Byte
        Dim sending_str, intext As String
        Dim serialno, enciphered As UInteger
        Dim serialst, enciphst As String
        Dim ser2 As String
        On Error Resume Next
        CmdLogIn.Enabled = False

        sending_str = "AT$LOGIN=2,,"

        intext = ""
        serialst = ""
        enciphst = ""

        If RadioButtonTCP.Checked = True Then
            If TCPClientSocket.Connected = True Then
                intext = asktcp_string1(sending_str, "$LOGIN: ")

                If Len(intext) > 0 Then
                    serialst = Mid(intext, 1, InStr(intext, ",") - 1)
                    If Len(serialst) > 9 Then
                        serialst = Mid(serialst, Len(serialst) - 9 + 1)
                    End If
                    serialno = CLng(serialst)

                    intext = Mid(intext, InStr(intext, ",") + 1)

                    enciphst = Mid(intext, 1).TrimEnd(Chr(13), Chr(10))
                    enciphered = CLng(enciphst)

                    encipher(enciphered, serialno, TxtLoginPassword.Text)

                    sending_str = "AT$LOGIN=2," & enciphered.ToString & "," & serialno.ToString & "," & TxtLoginUsername.Text

                    intext = asktcp_string1(sending_str, "$LOGIN: ")
                    If StrComp(Mid(intext, 1, 10), "SUCCESSFUL", CompareMethod.Text) = 0 Then
                    End If
                End If
            Else
                MsgBox("TCP is not connected", MsgBoxStyle.Exclamation)
            End If
        End If

        If RadioButtonUDP.Checked = True Then
            Dim address As System.Net.IPAddress = Nothing
            Dim ipstr As String = TxtSam_IP.Text
            'hostname? resolve here
            If System.Net.IPAddress.TryParse(ipstr, address) = False Then
                TxtSam_IP.Text = resolvehostname(TxtSam_IP.Text)
            End If

            If Len(TxtSam_IP.Text) < 7 Then
                MsgBox("Invalid IP addresss", MsgBoxStyle.Exclamation)
                CmdLogIn.Enabled = True
                Exit Sub
            End If

            intext = askudp_string1(sending_str, "$LOGIN: ")

            If Len(intext) > 0 Then
                serialst = Mid(intext, 1, InStr(intext, ",") - 1)
                If Len(serialst) > 9 Then
                    serialst = Mid(serialst, Len(serialst) - 9 + 1)
                End If
                serialno = CLng(serialst)

                intext = Mid(intext, InStr(intext, ",") + 1)

                enciphst = Mid(intext, 1).TrimEnd(Chr(13), Chr(10))
                enciphered = CLng(enciphst)

                encipher(enciphered, serialno, TxtLoginPassword.Text)

                sending_str = "AT$LOGIN=2," & enciphered.ToString & "," & serialno.ToString & "," & TxtLoginUsername.Text

                intext = askudp_string1(sending_str, "$LOGIN: ")
                If StrComp(Mid(intext, 1, 10), "SUCCESSFUL", CompareMethod.Text) = 0 Then
                End If
            End If
        End If

        If RadioButtonCSD.Checked = True Then
            intext = frmmodem.ask_string1(sending_str, "$LOGIN: ")

            If Len(intext) > 0 Then
                serialst = Mid(intext, 1, InStr(intext, ",") - 1)
                If Len(serialst) > 9 Then
                    serialst = Mid(serialst, Len(serialst) - 9 + 1)
                End If
                serialno = CLng(serialst)

                intext = Mid(intext, InStr(intext, ",") + 1)

                enciphst = Mid(intext, 1).TrimEnd(Chr(13), Chr(10))

                enciphered = CLng(enciphst)

                encipher(enciphered, serialno, TxtLoginPassword.Text)

                sending_str = "AT$LOGIN=2," & enciphered.ToString & "," & serialno.ToString & "," & TxtLoginUsername.Text

                intext = frmmodem.ask_string1(sending_str, "$LOGIN: ")
                If StrComp(Mid(intext, 1, 10), "SUCCESSFUL", CompareMethod.Text) = 0 Then
                End If
            End If
        End If

        If RadioButtonCOM.Checked = True Then
            sending_str = "AT$LOGIN=2," & TxtLoginUsername.Text & "," & TxtLoginPassword.Text

            intext = frmmodem.ask_string1(sending_str, "$LOGIN: SUCCESSFU")

            If Len(intext) > 0 Then
            End If
        End If

        If RadioButtonSMS.Checked = True Then
            Dim y As Boolean

            frmSam.SamSerialPort.Write("AT+CMGF=1;+CNMI=2,2" & vbNewLine)
            delay1((1))

            If send_sms(sending_str, TxtSam_Phoneno.Text) = True Then
                timer100ms = 150
                UARTInbuff = ""
                y = False
                Do Until y = True Or timer100ms = 0 Or cancelform = True

                    Application.DoEvents()
                    If InStr(UARTInbuff, Chr(10)) <> 0 Then

                        ser2 = Mid(UARTInbuff, 1, InStr(UARTInbuff, Chr(10)))
                        UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, Chr(10)) + 1)

                        If StrComp(Mid(ser2, 1, 8), "$LOGIN: ", CompareMethod.Text) = 0 Then

                            intext = Mid(ser2, 9)

                            If Len(intext) > 0 Then
                                serialst = Mid(intext, 1, InStr(intext, ",") - 1)
                                If Len(serialst) > 9 Then
                                    serialst = Mid(serialst, Len(serialst) - 9 + 1)
                                End If
                                serialno = CLng(serialst)

                                intext = Mid(intext, InStr(intext, ",") + 1)

                                enciphst = Mid(intext, 1).TrimEnd(Chr(13), Chr(10))

                                enciphered = CLng(enciphst)

                                encipher(enciphered, serialno, TxtLoginPassword.Text)

                                sending_str = "AT$LOGIN=2," & enciphered.ToString & "," & serialno.ToString & "," & TxtLoginUsername.Text

                                If send_sms(sending_str, TxtSam_Phoneno.Text) = True Then

                                    Do Until y = True Or timer100ms = 0 Or cancelform = True

                                        Application.DoEvents()
                                        If InStr(UARTInbuff, Chr(10)) <> 0 Then

                                            ser2 = Mid(UARTInbuff, 1, InStr(UARTInbuff, Chr(10)))
                                            UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, Chr(10)) + 1)

                                            If StrComp(Mid(ser2, 1, 8), "$LOGIN: ", CompareMethod.Text) = 0 Then

                                                intext = Mid(ser2, 9)

                                                If Len(intext) > 0 Then
                                                    If StrComp(Mid(intext, 1, 10), "SUCCESSFUL", CompareMethod.Text) = 0 Then

                                                    End If
                                                End If
                                                y = True

                                            End If
                                        End If
                                    Loop
                                End If

                            End If
                        End If
                    End If
                Loop
            End If
        End If

        CmdLogIn.Enabled = True
    End Sub

    Private Sub UpdateLogin()
        Dim ON_line(200) As Byte
        Dim sending_str, intext, serialst, enciphst As String
        Dim tctu As Integer

        Dim tcuc, ecval As Byte
        Dim loginparams As String
        Dim passbytes(16) As Byte
        On Error Resume Next

        Dim x As Integer
        Dim tcu As Byte
        Dim y As Boolean
        Dim ser2 As String

        Dim enc0, enc1, ser0, ser1 As UInteger

        Dim avab As String


        If RadioButtonCOM.Checked = False Then
            Dim retval As System.Windows.Forms.DialogResult = MessageBox.Show("Confirm change of login settings", "Change Login", MessageBoxButtons.YesNo)
            If retval = Windows.Forms.DialogResult.No Then
                Exit Sub

            ElseIf retval = Windows.Forms.DialogResult.Yes Then
                ' user chose Yes.
            End If
        End If

        If ChkLogin.Checked = True And (TxtNewLoginUsername.Text = "" Or TxtNewLoginPassword.Text = "") Then
            Dim retval As System.Windows.Forms.DialogResult = MessageBox.Show("Username and Password must not be blank", "Change Login", MessageBoxButtons.OK)
            Exit Sub
        End If

        CmdUpdateLogin.Enabled = False
        If ChkLogin.Checked = True Then
            loginparams = "1"
        Else
            loginparams = "0"
        End If

        If RadioButtonCOM.Checked = True Then
            sending_str = "AT$LOGIN=" & loginparams & "," & TxtNewLoginUsername.Text & "," & TxtNewLoginPassword.Text
        Else
            'calculate crc16 and tag to password
            Dim B As Byte
            B = Len(TxtNewLoginPassword.Text)
            If B >= 16 Then
                avab = Mid(TxtNewLoginPassword.Text, 1, 16)
            Else
                avab = TxtNewLoginPassword.Text
                B = 16 - B
                For x = 1 To B
                    avab = avab & Chr(0)
                Next
            End If


            tctu = CRC16B(avab)
            tcu = tctu Mod 256
            tcuc = (tctu \ 256) Mod 256

            ser0 = Asc(Mid(avab, 1, 1)) * 16777216L + Asc(Mid(avab, 2, 1)) * 65536 + Asc(Mid(avab, 3, 1)) * 256 + Asc(Mid(avab, 4, 1))
            enc0 = Asc(Mid(avab, 5, 1)) * 16777216L + Asc(Mid(avab, 6, 1)) * 65536 + Asc(Mid(avab, 7, 1)) * 256 + Asc(Mid(avab, 8, 1))
            ser1 = Asc(Mid(avab, 9, 1)) * 16777216L + Asc(Mid(avab, 10, 1)) * 65536 + Asc(Mid(avab, 11, 1)) * 256 + Asc(Mid(avab, 12, 1))
            enc1 = Asc(Mid(avab, 13, 1)) * 16777216L + Asc(Mid(avab, 14, 1)) * 65536 + Asc(Mid(avab, 15, 1)) * 256 + Asc(Mid(avab, 16, 1))

            encipher(ser0, enc0, TxtLoginPassword.Text)
            encipher(ser1, enc1, TxtLoginPassword.Text)

            serialst = Hex(ser0)
            While Len(serialst) < 8
                serialst = "0" & serialst
            End While
            avab = serialst

            serialst = Hex(enc0)
            While Len(serialst) < 8
                serialst = "0" & serialst
            End While
            avab = avab & serialst

            serialst = Hex(ser1)
            While Len(serialst) < 8
                serialst = "0" & serialst
            End While
            avab = avab & serialst

            serialst = Hex(enc1)
            While Len(serialst) < 8
                serialst = "0" & serialst
            End While
            avab = avab & serialst

            serialst = Hex(tcuc)
            While Len(serialst) < 2
                serialst = "0" & serialst
            End While
            avab = avab & serialst

            serialst = Hex(tcu)
            While Len(serialst) < 2
                serialst = "0" & serialst
            End While
            avab = avab & serialst & "0000"

            sending_str = "AT$LOGIN=" & loginparams & "," & TxtNewLoginUsername.Text & "," & avab
        End If


        intext = ""
        serialst = ""
        enciphst = ""

        If RadioButtonTCP.Checked = True Then
            If TCPClientSocket.Connected = True Then
                intext = asktcp_string1(sending_str, "$LOGIN: ")
                If Len(intext) > 0 Then
                    If StrComp(Mid(intext, 1, 32), "Saved login settings to flash...", CompareMethod.Text) = 0 Then
                        TxtLoginPassword.Text = TxtNewLoginPassword.Text

                    End If
                End If
            Else
                MsgBox("TCP is not connected", MsgBoxStyle.Exclamation)
            End If
        End If

        If RadioButtonUDP.Checked = True Then
            Dim address As System.Net.IPAddress = Nothing
            Dim ipstr As String = TxtSam_IP.Text
            'hostname? resolve here
            If System.Net.IPAddress.TryParse(ipstr, address) = False Then
                TxtSam_IP.Text = resolvehostname(TxtSam_IP.Text)
            End If

            If Len(TxtSam_IP.Text) < 7 Then
                MsgBox("Invalid IP addresss", MsgBoxStyle.Exclamation)
                CmdUpdateLogin.Enabled = True
                Exit Sub

            End If

            intext = askudp_string1(sending_str, "$LOGIN: ")
            If Len(intext) > 0 Then
                If StrComp(Mid(intext, 1, 32), "Saved login settings to flash...", CompareMethod.Text) = 0 Then
                    TxtLoginPassword.Text = TxtNewLoginPassword.Text

                End If
            End If

        End If

        If RadioButtonCSD.Checked = True Or RadioButtonCOM.Checked = True Then

            intext = frmmodem.ask_string1(sending_str, "$LOGIN: ")

            If Len(intext) > 0 Then
                If StrComp(Mid(intext, 1, 32), "Saved login settings to flash...", CompareMethod.Text) = 0 Then
                    TxtLoginPassword.Text = TxtNewLoginPassword.Text

                End If
            End If

        End If

        If RadioButtonSMS.Checked = True Then

            frmSam.SamSerialPort.Write("AT+CMGF=1;+CNMI=2,2" & vbNewLine)
            delay1(1)

            If send_sms(sending_str, TxtSam_Phoneno.Text) = True Then
                timer100ms = 150
                UARTInbuff = ""
                y = False
                Do Until y = True Or timer100ms = 0 Or cancelform = True

                    Application.DoEvents()
                    If InStr(UARTInbuff, Chr(10)) <> 0 Then

                        ser2 = Mid(UARTInbuff, 1, InStr(UARTInbuff, Chr(10)))
                        UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, Chr(10)) + 1)

                        If StrComp(Mid(ser2, 1, 8), "$LOGIN: ", CompareMethod.Text) = 0 Then

                            intext = Mid(ser2, 9)

                            If StrComp(Mid(intext, 1, 32), "Saved login settings to flash...", CompareMethod.Text) = 0 Then
                                TxtLoginPassword.Text = TxtNewLoginPassword.Text

                            End If
                            y = True
                        End If
                    End If
                Loop
            End If

        End If

        CmdUpdateLogin.Enabled = True
    End Sub

End Class
