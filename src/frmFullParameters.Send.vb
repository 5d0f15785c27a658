Imports System.Net
Imports System.Net.Sockets
Imports Microsoft.VisualBasic.Strings
Imports Microsoft.VisualBasic.Interaction
Imports SAM3TTERMINAL.Module1
Partial Public Class frmFullParameters
    Inherits System.Windows.Forms.Form

    Public Delegate Sub LineReceivedEventHandler(ByVal Data As String)
    Public Delegate Sub show_rx_data_Delegate(ByVal data As String)
    Public Delegate Sub update_user_controls_Delegate()

    '-----------------------------------------------------------------------
    Private Sub Decrypt_String_Len16(ByRef enstring As Object, ByRef string16 As Object, ByRef passkey As Object)

        Dim YL As UInt32
        Dim YH As UInt32
        Dim ZL As UInt32
        Dim ZH As UInt32
        Dim hinibble As Byte
        Dim n As Integer
        Dim tempstr(16) As Byte
        Dim lonibble As Byte
        Dim tempencstring(16) As Byte
        Dim templine As String

        On Error Resume Next

        ' enstring is read as 32 hex characters, two per byte with the high nibble first, giving
        ' 16 bytes.
        n = 0
        Do
            hinibble = Asc(Mid(enstring, 2 * n + 1, 1))
            lonibble = Asc(Mid(enstring, 2 * n + 2, 1))
            If (lonibble >= 48 And lonibble <= 57) Then lonibble = lonibble - 48
            If (lonibble >= 65 And lonibble <= 70) Then lonibble = lonibble - 55
            If (hinibble >= 48 And hinibble <= 57) Then hinibble = hinibble - 48
            If (hinibble >= 65 And hinibble <= 70) Then hinibble = hinibble - 55 '55=65-10
            ' For example, "3F" gives hinibble=3 and lonibble=15, so the byte is 3*16+15 = 63.
            tempencstring(n) = hinibble * 16 + lonibble
            n += 1
        Loop While n <= 15

        ' The bytes are packed big-endian, so bytes 01 02 03 04 give &H01020304 = 16909060. The
        ' mask keeps the value within 32 bits for UInt32.
        YL = (tempencstring(0) * 16777216L + tempencstring(1) * 65536L + tempencstring(2) * 256L + tempencstring(3)) And &HFFFFFFFFL
        YH = (tempencstring(4) * 16777216L + tempencstring(5) * 65536L + tempencstring(6) * 256L + tempencstring(7)) And &HFFFFFFFFL
        ZL = (tempencstring(8) * 16777216L + tempencstring(9) * 65536L + tempencstring(10) * 256L + tempencstring(11)) And &HFFFFFFFFL
        ZH = (tempencstring(12) * 16777216L + tempencstring(13) * 65536L + tempencstring(14) * 256L + tempencstring(15)) And &HFFFFFFFFL

        ' Bytes 0-7 and bytes 8-15 are handled as two separate 8-byte blocks with the same
        ' passkey.
        decipher(YL, YH, passkey)
        decipher(ZL, ZH, passkey)

        ' This unpacks each word back into four bytes, most significant first, matching the
        ' packing above.
        tempencstring(0) = YL \ 16777216
        tempencstring(1) = (YL And &HFF0000) \ 65536
        tempencstring(2) = (YL And &HFF00&) \ 256
        tempencstring(3) = YL And &HFF
        tempencstring(4) = YH \ 16777216
        tempencstring(5) = (YH And &HFF0000) \ 65536
        tempencstring(6) = (YH And &HFF00) \ 256
        tempencstring(7) = YH And &HFF
        tempencstring(8) = ZL \ 16777216
        tempencstring(9) = (ZL And &HFF0000) \ 65536
        tempencstring(10) = (ZL And &HFF00) \ 256
        tempencstring(11) = ZL And &HFF
        tempencstring(12) = ZH \ 16777216
        tempencstring(13) = (ZH And &HFF0000) \ 65536
        tempencstring(14) = (ZH And &HFF00) \ 256
        tempencstring(15) = ZH And &HFF

        templine = ""
        n = 0
        Do
            ' Each byte becomes exactly one character, so string16 is always 16 characters long.
            templine = templine & Chr(tempencstring(n))
            n += 1
        Loop While n <= 15

        string16 = templine

    End Sub
    '---------------------------------------------------------------------------------------------------

    Private Sub RadioButtonTCPClient_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonTCPClient.CheckedChanged
        ' Client mode uses only the remote port, and server mode uses only the local port.
        TxtSam_RTCPPort.Enabled = True
        TxtSam_LTCPPort.Enabled = False
    End Sub

    Private Sub RadioButtonTCPServer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonTCPServer.CheckedChanged
        TxtSam_RTCPPort.Enabled = False
        TxtSam_LTCPPort.Enabled = True
    End Sub

    Private Sub CmdSend_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdSend.Click
        Dim temp_str As String
        Dim line As String
        Dim cmd_sent As Boolean
        Dim IP_Address As IPAddress


        ' Disabling the button keeps a second click from starting another send while the wait
        ' loops below run DoEvents.
        CmdSend.Enabled = False

        temp_str = txtSend.Text

        If RadioButtonCSD.Checked = True Or RadioButtonCOM.Checked = True Then
            frmSam.SamSerialPort.Write(temp_str & vbCr)

            timer100ms = 50 'base time is 100ms. 50=5secs

            UARTInbuff = ""
            cmd_sent = False
            ' This loop ends only when an OK line arrives or timer100ms reaches zero. DoEvents
            ' keeps the form processing events so UARTInbuff can fill meanwhile.
            While cmd_sent = False And timer100ms <> 0
                System.Windows.Forms.Application.DoEvents()
                If InStr(UARTInbuff, vbLf) <> 0 Then
                    line = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                    UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)
                    ' The line keeps its LF. Only its first two characters are compared, ignoring
                    ' case, and lines that do not start with OK are dropped.
                    If StrComp(Mid(line, 1, 2), "OK", CompareMethod.Text) = 0 Then cmd_sent = True
                End If
            End While
        End If

        If RadioButtonUDP.Checked = True Then
            If Not IPAddress.TryParse(TxtSam_IP.Text, IP_Address) Then
                TxtSam_IP.Text = resolvehostname(TxtSam_IP.Text)
            End If

            If Len(TxtSam_IP.Text) < 7 Then
                MsgBox("Invalid IP addresss", MsgBoxStyle.Exclamation)
                ' Re-enable the button before the early exit, or it stays disabled.
                CmdSend.Enabled = True
                Exit Sub
            End If


            Dim byteDatagram() As Byte

            ' Serial and UDP commands end in CR only, while TCP commands end in CRLF.
            byteDatagram = System.Text.Encoding.ASCII.GetBytes(temp_str & vbCr)

            RemoteUDPEndPoint = New IPEndPoint(IPAddress.Parse(TxtSam_IP.Text), SamRUDPCmdPort)

            ' The receive is posted before SendTo so that a quick reply from the device is not
            ' missed.
            If UDPReceive Is Nothing Then UDPReceive = UDPSocket.BeginReceiveFrom(readBuffer, 0, READ_BUFFER_SIZE, SocketFlags.None, RemoteUDPEndPoint, New AsyncCallback(AddressOf UDPStreamReceiver), Nothing)

            UDPSocket.SendTo(byteDatagram, 0, byteDatagram.Length, SocketFlags.None, RemoteUDPEndPoint)

            timer100ms = 50 'base time is 100ms. 50=5secs

            PSDInbuff = ""
            cmd_sent = False
            While cmd_sent = False And timer100ms <> 0
                System.Windows.Forms.Application.DoEvents()
                If InStr(PSDInbuff, vbLf) <> 0 Then
                    line = Mid(PSDInbuff, 1, InStr(PSDInbuff, vbLf))
                    PSDInbuff = Mid(PSDInbuff, InStr(PSDInbuff, vbLf) + 1)
                    If StrComp(Mid(line, 1, 2), "OK", CompareMethod.Text) = 0 Then cmd_sent = True
                End If
            End While
        End If

        If RadioButtonTCP.Checked = True Then
            'TCP
            If TCPClientSocket.Connected Then
                Dim SendTCPArray() As Byte = System.Text.Encoding.ASCII.GetBytes(temp_str & vbCrLf)
                TCPClientSocket.Send(SendTCPArray, 0, SendTCPArray.Length, System.Net.Sockets.SocketFlags.None)

                timer100ms = 50 'base time is 100ms. 50=5secs

                PSDInbuff = ""
                cmd_sent = False
                While cmd_sent = False And timer100ms <> 0
                    System.Windows.Forms.Application.DoEvents()
                    If InStr(PSDInbuff, vbLf) <> 0 Then
                        line = Mid(PSDInbuff, 1, InStr(PSDInbuff, vbLf))
                        PSDInbuff = Mid(PSDInbuff, InStr(PSDInbuff, vbLf) + 1)
                        If StrComp(Mid(line, 1, 2), "OK", CompareMethod.Text) = 0 Then cmd_sent = True
                    End If
                End While
            Else
                MsgBox("TCP is not connected", MsgBoxStyle.Exclamation)
            End If
        End If


        If RadioButtonSMS.Checked = True Then
            ' CMGF=1 selects SMS text mode, and CNMI=2,2 has the modem pass incoming messages
            ' straight to the port as +CMT: lines.
            frmSam.SamSerialPort.Write("AT" + "+CMGF=1;+CNMI=2,2" + vbCrLf)

            delay1(1)


            If send_sms(temp_str, TxtSam_Phoneno.Text) = True Then
                timer100ms = 150 'base time is 100ms. 150=15secs
                UARTInbuff = ""
                ' SMS waits for a reply message, not an OK, so it allows 15 seconds. A line
                ' starting with +CMT: ends the wait early by zeroing the counter.
                Do While timer100ms <> 0
                    System.Windows.Forms.Application.DoEvents()
                    If InStr(UARTInbuff, vbLf) <> 0 Then
                        line = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                        UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)
                        If StrComp(Mid(line, 1, 5), "+CMT:", CompareMethod.Text) = 0 Then timer100ms = 0
                    End If
                Loop
            End If
        End If

        CmdSend.Enabled = True
    End Sub
End Class
