Partial Public Class frmFullParameters
    Inherits System.Windows.Forms.Form

    Private Sub CmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReset.Click
        On Error Resume Next
        Dim replyline As String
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
            If InStr(UARTInbuff, vbLf) <> 0 Then
                replyline = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)
                If StrComp(Mid(replyline, 1, 12), "SAM Reset...", CompareMethod.Text) = 0 Then
                    timer100ms = 0

                End If
            End If

            If InStr(PSDInbuff, vbLf) <> 0 Then

                replyline = Mid(PSDInbuff, 1, InStr(PSDInbuff, vbLf))
                PSDInbuff = Mid(PSDInbuff, InStr(PSDInbuff, vbLf) + 1)
                If StrComp(Mid(replyline, 1, 12), "SAM Reset...", CompareMethod.Text) = 0 Then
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
        Dim seed, key As UInteger
        Dim seedstr, keystr As String
        Dim rxline As String
        On Error Resume Next
        CmdLogIn.Enabled = False

        sending_str = "AT$LOGIN=2,,"

        intext = ""
        seedstr = ""
        keystr = ""

        If RadioButtonTCP.Checked = True Then
            If TCPClientSocket.Connected = True Then
                intext = asktcp_string1(sending_str, "$LOGIN: ")

                If Len(intext) > 0 Then
                    seedstr = Mid(intext, 1, InStr(intext, ",") - 1)
                    If Len(seedstr) > 9 Then
                        seedstr = Mid(seedstr, Len(seedstr) - 9 + 1)
                    End If
                    seed = CLng(seedstr)

                    intext = Mid(intext, InStr(intext, ",") + 1)

                    keystr = Mid(intext, 1).TrimEnd(vbCr, vbLf)
                    key = CLng(keystr)

                    encipher(key, seed, TxtLoginPassword.Text)

                    sending_str = "AT$LOGIN=2," & key.ToString & "," & seed.ToString & "," & TxtLoginUsername.Text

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
                seedstr = Mid(intext, 1, InStr(intext, ",") - 1)
                If Len(seedstr) > 9 Then
                    seedstr = Mid(seedstr, Len(seedstr) - 9 + 1)
                End If
                seed = CLng(seedstr)

                intext = Mid(intext, InStr(intext, ",") + 1)

                keystr = Mid(intext, 1).TrimEnd(vbCr, vbLf)
                key = CLng(keystr)

                encipher(key, seed, TxtLoginPassword.Text)

                sending_str = "AT$LOGIN=2," & key.ToString & "," & seed.ToString & "," & TxtLoginUsername.Text

                intext = askudp_string1(sending_str, "$LOGIN: ")
                If StrComp(Mid(intext, 1, 10), "SUCCESSFUL", CompareMethod.Text) = 0 Then
                End If
            End If
        End If

        If RadioButtonCSD.Checked = True Then
            intext = frmmodem.ask_string1(sending_str, "$LOGIN: ")

            If Len(intext) > 0 Then
                seedstr = Mid(intext, 1, InStr(intext, ",") - 1)
                If Len(seedstr) > 9 Then
                    seedstr = Mid(seedstr, Len(seedstr) - 9 + 1)
                End If
                seed = CLng(seedstr)

                intext = Mid(intext, InStr(intext, ",") + 1)

                keystr = Mid(intext, 1).TrimEnd(vbCr, vbLf)

                key = CLng(keystr)

                encipher(key, seed, TxtLoginPassword.Text)

                sending_str = "AT$LOGIN=2," & key.ToString & "," & seed.ToString & "," & TxtLoginUsername.Text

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
            Dim gotreply As Boolean

            frmSam.SamSerialPort.Write("AT+CMGF=1;+CNMI=2,2" & vbNewLine)
            delay1(1)

            If send_sms(sending_str, TxtSam_Phoneno.Text) = True Then
                timer100ms = 150
                UARTInbuff = ""
                gotreply = False
                Do Until gotreply = True Or timer100ms = 0 Or cancelform = True

                    Application.DoEvents()
                    If InStr(UARTInbuff, vbLf) <> 0 Then

                        rxline = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                        UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)

                        If StrComp(Mid(rxline, 1, 8), "$LOGIN: ", CompareMethod.Text) = 0 Then

                            intext = Mid(rxline, 9)

                            If Len(intext) > 0 Then
                                seedstr = Mid(intext, 1, InStr(intext, ",") - 1)
                                If Len(seedstr) > 9 Then
                                    seedstr = Mid(seedstr, Len(seedstr) - 9 + 1)
                                End If
                                seed = CLng(seedstr)

                                intext = Mid(intext, InStr(intext, ",") + 1)

                                keystr = Mid(intext, 1).TrimEnd(vbCr, vbLf)

                                key = CLng(keystr)

                                encipher(key, seed, TxtLoginPassword.Text)

                                sending_str = "AT$LOGIN=2," & key.ToString & "," & seed.ToString & "," & TxtLoginUsername.Text

                                If send_sms(sending_str, TxtSam_Phoneno.Text) = True Then

                                    Do Until gotreply = True Or timer100ms = 0 Or cancelform = True

                                        Application.DoEvents()
                                        If InStr(UARTInbuff, vbLf) <> 0 Then

                                            rxline = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                                            UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)

                                            If StrComp(Mid(rxline, 1, 8), "$LOGIN: ", CompareMethod.Text) = 0 Then

                                                intext = Mid(rxline, 9)

                                                If Len(intext) > 0 Then
                                                    If StrComp(Mid(intext, 1, 10), "SUCCESSFUL", CompareMethod.Text) = 0 Then

                                                    End If
                                                End If
                                                gotreply = True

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
        Dim sending_str, intext, hexpart As String
        Dim crc16res As Integer

        Dim hcmsb, ecval As Byte
        Dim loginparams As String
        Dim passbytes(16) As Byte
        On Error Resume Next

        Dim padn As Integer
        Dim hclsb As Byte
        Dim gotreply As Boolean
        Dim rxline As String

        Dim datapart1, datapart2, datapart3, datapart4 As UInteger

        Dim endata As String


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
            Dim lendata As Byte
            lendata = Len(TxtNewLoginPassword.Text)
            If lendata >= 16 Then
                endata = Mid(TxtNewLoginPassword.Text, 1, 16)
            Else
                endata = TxtNewLoginPassword.Text
                lendata = 16 - lendata
                For padn = 1 To lendata
                    endata = endata & vbNullChar
                Next
            End If


            crc16res = CRC16B(endata)
            hclsb = crc16res Mod 256
            hcmsb = (crc16res \ 256) Mod 256

            datapart1 = Asc(Mid(endata, 1, 1)) * 16777216L + Asc(Mid(endata, 2, 1)) * 65536 + Asc(Mid(endata, 3, 1)) * 256 + Asc(Mid(endata, 4, 1))
            datapart2 = Asc(Mid(endata, 5, 1)) * 16777216L + Asc(Mid(endata, 6, 1)) * 65536 + Asc(Mid(endata, 7, 1)) * 256 + Asc(Mid(endata, 8, 1))
            datapart3 = Asc(Mid(endata, 9, 1)) * 16777216L + Asc(Mid(endata, 10, 1)) * 65536 + Asc(Mid(endata, 11, 1)) * 256 + Asc(Mid(endata, 12, 1))
            datapart4 = Asc(Mid(endata, 13, 1)) * 16777216L + Asc(Mid(endata, 14, 1)) * 65536 + Asc(Mid(endata, 15, 1)) * 256 + Asc(Mid(endata, 16, 1))

            encipher(datapart1, datapart2, TxtLoginPassword.Text)
            encipher(datapart3, datapart4, TxtLoginPassword.Text)

            hexpart = Hex(datapart1)
            While Len(hexpart) < 8
                hexpart = "0" & hexpart
            End While
            endata = hexpart

            hexpart = Hex(datapart2)
            While Len(hexpart) < 8
                hexpart = "0" & hexpart
            End While
            endata = endata & hexpart

            hexpart = Hex(datapart3)
            While Len(hexpart) < 8
                hexpart = "0" & hexpart
            End While
            endata = endata & hexpart

            hexpart = Hex(datapart4)
            While Len(hexpart) < 8
                hexpart = "0" & hexpart
            End While
            endata = endata & hexpart

            hexpart = Hex(hcmsb)
            While Len(hexpart) < 2
                hexpart = "0" & hexpart
            End While
            endata = endata & hexpart

            hexpart = Hex(hclsb)
            While Len(hexpart) < 2
                hexpart = "0" & hexpart
            End While
            endata = endata & hexpart & "0000"

            sending_str = "AT$LOGIN=" & loginparams & "," & TxtNewLoginUsername.Text & "," & endata
        End If


        intext = ""
        hexpart = ""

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
                gotreply = False
                Do Until gotreply = True Or timer100ms = 0 Or cancelform = True

                    Application.DoEvents()
                    If InStr(UARTInbuff, vbLf) <> 0 Then

                        rxline = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                        UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)

                        If StrComp(Mid(rxline, 1, 8), "$LOGIN: ", CompareMethod.Text) = 0 Then

                            intext = Mid(rxline, 9)

                            If StrComp(Mid(intext, 1, 32), "Saved login settings to flash...", CompareMethod.Text) = 0 Then
                                TxtLoginPassword.Text = TxtNewLoginPassword.Text

                            End If
                            gotreply = True
                        End If
                    End If
                Loop
            End If

        End If

        CmdUpdateLogin.Enabled = True
    End Sub

End Class
