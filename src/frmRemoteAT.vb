Option Strict Off
Option Explicit On

Imports System.Net.Sockets
Imports System.Net
Imports System.Text

Public Class frmRemoteAT
    Inherits System.Windows.Forms.Form
    Dim cancelform As Boolean
    Private Const READ_BUFFER_SIZE = 2000
    Dim readBuffer(READ_BUFFER_SIZE) As Byte
    Dim timer100ms As UInt64
    Dim PSDInbuff As String
    Dim PSDClonebuff As String
    Dim UDPSocket As Socket
    Dim UDPReceive As IAsyncResult      ' the receive pending on UDPSocket; UDPStreamReceiver posts the next one
    Dim TCPClientSocket As Socket
    Dim RemoteUDPEndPoint As IPEndPoint
    Dim LocalUDPEndPoint As IPEndPoint
    Dim RemoteTCPEndPoint As IPEndPoint
    Dim LocalTCPEndPoint As IPEndPoint

    Private Sub frmRemoteAT_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Me.Text = "Remote AT Command"
        TxtLoginPassword.PasswordChar = "*"
        TxtLoginPassword.MaxLength = 16
        TxtLoginUsername.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LoginUsername", Nothing)
        Dim pin As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LoginPassword", Nothing)
        TxtLoginPassword.Text = decrypt_datalen16(pin, TxtLoginUsername.Text)
        LocalUDPEndPoint = New IPEndPoint(GetLocalIP, SamLUDPCmdPort) ' Port number for SAM client
        UDPSocket = New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
        UDPSocket.Bind(LocalUDPEndPoint)
        AddHandler LineReceived, AddressOf Me.OnLineReceived
        txtSend.Focus()
        RadioButtonTCP.Select()
        PSDInbuff = ""
        PSDClonebuff = ""
        StatusStripCSD.Text = " Not connect"
        StatusStripTCP.Text = " Not connect"
    End Sub
    Public Event LineReceived(ByVal Data As String)
    Private Sub CmdSend_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdSend.Click
        Dim rx_buff As String
        Dim retbuff As Boolean
        CmdSend.Enabled = False

        Dim txtstring = txtSend.Text

        If RadioButtonCSD.Checked Then

            frmSam.SamSerialPort.Write(txtstring & vbCr)

            timer100ms = 50
            UARTInbuff = ""

            retbuff = False
            While Not (retbuff Or timer100ms = 0)
                System.Windows.Forms.Application.DoEvents()
                If InStr(UARTInbuff, vbLf) Then
                    rx_buff = Mid$(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                    UARTInbuff = Mid$(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)

                    If StrComp(Mid$(rx_buff, 1, 2), "OK", vbTextCompare) = 0 Then
                        retbuff = True
                    End If

                End If
            End While

        End If

        If RadioButtonUDP.Checked Then
            Dim BUFF() As Byte
            Dim ParsedIP As Net.IPAddress = Nothing
            If Not Net.IPAddress.TryParse(TxtSam_IP.Text, ParsedIP) Then
                TxtSam_IP.Text = resolvehostname(TxtSam_IP.Text)
            End If
            If Len(TxtSam_IP.Text) < 7 Then
                MsgBox("Invalid IP addresss", MsgBoxStyle.Exclamation)
                CmdSend.Enabled = True
                Exit Sub
            End If
            BUFF = System.Text.Encoding.ASCII.GetBytes(txtstring & vbCr)
            RemoteUDPEndPoint = New IPEndPoint(System.Net.IPAddress.Parse(TxtSam_IP.Text), SamRUDPCmdPort) ' Port number for SAM client
            If UDPReceive Is Nothing Then UDPReceive = UDPSocket.BeginReceiveFrom(readBuffer, 0, READ_BUFFER_SIZE, 0, RemoteUDPEndPoint, New AsyncCallback(AddressOf UDPStreamReceiver), Nothing)
            UDPSocket.SendTo(BUFF, 0, BUFF.Length, SocketFlags.None, RemoteUDPEndPoint)

            timer100ms = 50
            PSDInbuff = ""

            retbuff = False
            While Not (retbuff Or timer100ms = 0)
                System.Windows.Forms.Application.DoEvents()
                If InStr(PSDInbuff, vbLf) Then
                    rx_buff = Mid$(PSDInbuff, 1, InStr(PSDInbuff, vbLf))
                    PSDInbuff = Mid$(PSDInbuff, InStr(PSDInbuff, vbLf) + 1)

                    If StrComp(Mid$(rx_buff, 1, 2), "OK", vbTextCompare) = 0 Then
                        retbuff = True
                    End If

                End If
            End While
        End If
        If RadioButtonTCP.Checked Then
            Dim BUFF() As Byte

            If TCPClientSocket.Connected Then

                BUFF = System.Text.Encoding.ASCII.GetBytes(txtstring & vbCrLf)

                TCPClientSocket.Send(BUFF, 0, BUFF.Length, SocketFlags.None)

                timer100ms = 50
                PSDInbuff = ""
                retbuff = False
                While Not (retbuff Or timer100ms = 0)
                    System.Windows.Forms.Application.DoEvents()
                    If InStr(PSDInbuff, vbLf) Then
                        rx_buff = Mid$(PSDInbuff, 1, InStr(PSDInbuff, vbLf))
                        PSDInbuff = Mid$(PSDInbuff, InStr(PSDInbuff, vbLf) + 1)

                        If StrComp(Mid$(rx_buff, 1, 2), "OK", vbTextCompare) = 0 Then
                            retbuff = True
                        End If

                    End If
                End While
            Else
                MsgBox("TCP is not connected", MsgBoxStyle.Exclamation)
            End If

        End If


        If RadioButtonSMS.Checked Then
            frmSam.SamSerialPort.Write("AT+CMGF=1;+CNMI=2,2" & vbCrLf)
            delay1(1)
            If send_sms(txtstring, TxtSam_Phoneno.Text) Then
                timer100ms = 150
                UARTInbuff = ""

                While timer100ms <> 0
                    System.Windows.Forms.Application.DoEvents()
                    If InStr(UARTInbuff, vbLf) Then
                        rx_buff = Mid$(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                        UARTInbuff = Mid$(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)
                        If StrComp(Mid$(rx_buff, 1, 5), "+CMT:", vbTextCompare) = 0 Then
                            timer100ms = 0
                        End If

                    End If

                End While
            End If
        End If

        CmdSend.Enabled = True
    End Sub
    Function send_sms(ByVal sms As String, ByVal phoneno As String) As Boolean
        Dim rx_buff As String
        Dim retbuff As Boolean
        frmSam.SamSerialPort.Write("AT+CMGS=" & phoneno & vbCr)
        timer100ms = 10
        UARTInbuff = ""
        retbuff = False
        While Not (retbuff Or timer100ms = 0)
            System.Windows.Forms.Application.DoEvents()
            If InStr(UARTInbuff, ">") Then retbuff = True
        End While

        frmSam.SamSerialPort.Write(sms & Chr(26))
        timer100ms = 150
        UARTInbuff = ""

        retbuff = False
        While Not (retbuff Or timer100ms = 0)
            System.Windows.Forms.Application.DoEvents()
            If InStr(UARTInbuff, vbLf) Then
                rx_buff = Mid$(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                UARTInbuff = Mid$(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)

                If StrComp(Mid$(rx_buff, 1, 6), "+CMGS:", vbTextCompare) = 0 Then
                    retbuff = True
                    Return True
                End If

            End If
        End While
        Return False
    End Function

    Private Sub UDPStreamReceiver(ByVal ar As IAsyncResult)
        Dim bytesRead As Integer

        Try
            ' Finish Asynchronous Read Into Buffer
            bytesRead = UDPSocket.EndReceiveFrom(ar, RemoteUDPEndPoint)
            Console.WriteLine("Data available: {0} ", bytesRead)

            Dim data As String = Encoding.ASCII.GetString(readBuffer, 0, bytesRead)
            RaiseEvent LineReceived(data)

            ' Start Asynchronous Read Into readBuffer
            UDPSocket.BeginReceiveFrom(readBuffer, 0, READ_BUFFER_SIZE, 0, RemoteUDPEndPoint, New AsyncCallback(AddressOf UDPStreamReceiver), Nothing)

        Catch e As Exception
            UDPReceive = Nothing

        End Try
    End Sub

    Delegate Sub show_rx_data_Delegate(ByVal data As String)


    Private Sub OnLineReceived(ByVal data As String)

        Try
            Console.WriteLine("Event received: {0} ", data)
            ' The buffers are filled on the UI thread, where the waits cut and clear them.
            If txtOutput.InvokeRequired Then txtOutput.Invoke(New show_rx_data_Delegate(AddressOf OnLineReceived), New Object() {data}) : Exit Sub
            PSDInbuff = PSDInbuff & data
            PSDClonebuff = PSDClonebuff & data

            If txtOutput.InvokeRequired Then
                Dim d As New show_rx_data_Delegate(AddressOf show_rx_data)
                txtOutput.Invoke(d, New Object() {data})
            Else
                show_rx_data(data)

            End If

        Catch ex As Exception
            MsgBox("Error code", MsgBoxStyle.Exclamation, ex.ToString)
            Console.WriteLine("Error code: {0} ", ex.ToString)
        End Try


    End Sub
    Private Sub CmdDialNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDialNo.Click
        Dim retbuff As Boolean
        Dim rx_buff As String
        Dim retcount As Integer

        CmdDialNo.Enabled = False
        CmdDialNo.Visible = False
        TxtSam_Dialno.Enabled = False
        CmdHangUp.Enabled = True
        CmdHangUp.Visible = True
        StatusStripCSD.Text = " Calling " & TxtSam_Dialno.Text & "... "

        frmSam.SamSerialPort.Write("ATD" & TxtSam_Dialno.Text & vbCrLf)

        timer100ms = 600
        UARTInbuff = ""

        retbuff = False
        While Not (retbuff Or timer100ms = 0)
            System.Windows.Forms.Application.DoEvents()
            If InStr(UARTInbuff, vbLf) Then
                rx_buff = Mid$(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                UARTInbuff = Mid$(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)
                If InStr(rx_buff, "CONNECT") Then
                    retbuff = True
                    CmdDialNo.Visible = False
                    CmdDisconnect.Enabled = True
                    CmdDisconnect.Visible = True
                    CmdHangUp.Enabled = False
                    CmdHangUp.Visible = False
                    StatusStripCSD.Text = " Connected"
                    retcount = 0
                    retbuff = False
                    While Not (retcount > 3 Or retbuff)
                        If Toggle_CSD_Mode("Switched Remote AT Command Mode") Then
                            CmdSend.Enabled = True
                            CmdLogIn.Enabled = True
                            retbuff = True
                        End If
                        retcount = retcount + 1
                    End While

                    Exit Sub
                End If
                If InStr(rx_buff, "BUSY") Then
                    retbuff = True
                End If
                If InStr(rx_buff, "NO CARRIER") Then
                    retbuff = True
                End If
                If InStr(rx_buff, "NO DIALTONE") Then
                    retbuff = True
                End If
            End If
        End While
        hangup()


        CmdDialNo.Enabled = True
        CmdDialNo.Visible = True
        TxtSam_Dialno.Enabled = True
        CmdHangUp.Enabled = False
        CmdHangUp.Visible = False
        StatusStripCSD.Text = " Not connect "
    End Sub

    Private Sub CmdDisconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDisconnect.Click

        Dim retbuff As Boolean
        Dim rx_buff As String
        Dim retcount As Integer
        retcount = 0
        UARTInbuff = ""
        retbuff = False
        While Not (retcount > 3 Or retbuff)
            timer100ms = 10
            While timer100ms
                System.Windows.Forms.Application.DoEvents()
            End While
            frmSam.SamSerialPort.Write("+++")
            timer100ms = 10
            While timer100ms
                System.Windows.Forms.Application.DoEvents()
            End While
            timer100ms = 30
            While Not (retbuff Or timer100ms = 0)
                System.Windows.Forms.Application.DoEvents()
                If InStr(UARTInbuff, vbLf) Then
                    rx_buff = Mid$(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                    UARTInbuff = Mid$(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)
                    If StrComp(Mid$(rx_buff, 1, 2), "OK", vbTextCompare) = 0 Or StrComp(Mid$(rx_buff, 1, 10), "NO CARRIER", vbTextCompare) = 0 Then
                        retbuff = True
                    End If
                End If
            End While
            retcount = retcount + 1
        End While
        hangup()

    End Sub
    Private Function Toggle_CSD_Mode(ByVal response As String) As Boolean
        Dim rx_buff As String
        Dim retbuff As Boolean
        timer100ms = 10
        While timer100ms
            System.Windows.Forms.Application.DoEvents()
        End While
        frmSam.SamSerialPort.Write(Chr(27) + Chr(27) + Chr(27))

        timer100ms = 30
        UARTInbuff = ""
        retbuff = False
        While Not (retbuff Or timer100ms = 0)
            System.Windows.Forms.Application.DoEvents()

            If InStr(UARTInbuff, vbLf) Then
                rx_buff = Mid$(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                UARTInbuff = Mid$(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)
                If StrComp(Mid$(rx_buff, 1, Len(response)), response, vbTextCompare) = 0 Then
                    retbuff = True
                End If
            End If
        End While
        Return retbuff
    End Function

    Private Sub CmdHangUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdHangUp.Click
        hangup()
    End Sub
    Private Sub hangup()
        Dim rx_buff As String
        Dim retbuff As Boolean
        CmdHangUp.Enabled = False

        frmSam.SamSerialPort.Write("ATH" & vbCr)

        timer100ms = 30
        UARTInbuff = ""
        retbuff = False

        While Not (retbuff Or timer100ms = 0)
            System.Windows.Forms.Application.DoEvents()
            If InStr(UARTInbuff, vbLf) Then
                rx_buff = Mid$(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                UARTInbuff = Mid$(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)
                If StrComp(Mid$(rx_buff, 1, 2), "OK", vbTextCompare) = 0 Or StrComp(Mid$(rx_buff, 1, 10), "NO CARRIER", vbTextCompare) = 0 Then
                    retbuff = True
                    CmdDialNo.Enabled = True
                    CmdDialNo.Visible = True
                    TxtSam_Dialno.Enabled = True
                    TxtSam_Dialno.Visible = True
                    CmdDisconnect.Enabled = False
                    CmdDisconnect.Visible = False
                    CmdHangUp.Enabled = False
                    CmdHangUp.Visible = False
                    CmdLogIn.Enabled = False
                    CmdSend.Enabled = False
                    StatusStripCSD.Text = " Not connect "

                    Exit While
                End If
            End If
        End While
    End Sub

    Private Sub RadioButtonSMS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonSMS.CheckedChanged
        If RadioButtonSMS.Checked Then
            If CmdHangUp.Enabled Then CmdHangUp_Click(Me, Nothing)
            If CmdDisconnect.Enabled Then CmdDisconnect_Click(Me, Nothing)
            TxtSam_IP.Enabled = False
            TxtSam_IP.Visible = False
            LblRemoteIP.Visible = False
            TxtSam_Phoneno.Enabled = True
            TxtSam_Phoneno.Visible = True
            LblPhone.Visible = True
            TxtSam_Dialno.Enabled = False
            TxtSam_Dialno.Visible = False
            CmdDialNo.Enabled = False
            CmdDisconnect.Enabled = False
            CmdDialNo.Visible = False
            CmdDisconnect.Visible = False
            CmdConnectTCP.Enabled = False
            CmdDisconnectTCP.Enabled = False
            TxtServerIP.Enabled = False
            CmdConnectTCP.Visible = False
            CmdDisconnectTCP.Visible = False
            TxtServerIP.Visible = False
            CmdSend.Enabled = True
            CmdLogIn.Enabled = True
            Try
                If TCPClientSocket.Connected Then
                    CmdDisconnectTCP_Click(Me, Nothing)
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub RadioButtonUDP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonUDP.CheckedChanged
        If RadioButtonUDP.Checked Then
            If CmdHangUp.Enabled Then CmdHangUp_Click(Me, Nothing)
            If CmdDisconnect.Enabled Then CmdDisconnect_Click(Me, Nothing)
            TxtSam_IP.Enabled = True
            TxtSam_IP.Visible = True
            LblRemoteIP.Visible = True
            TxtSam_Phoneno.Enabled = False
            TxtSam_Phoneno.Visible = False
            LblPhone.Visible = False
            CmdConnectTCP.Enabled = False
            CmdDisconnectTCP.Enabled = False
            TxtServerIP.Enabled = False
            CmdConnectTCP.Visible = False
            CmdDisconnectTCP.Visible = False
            TxtServerIP.Visible = False
            TxtSam_Dialno.Enabled = False
            TxtSam_Dialno.Visible = False
            CmdDialNo.Enabled = False
            CmdDisconnect.Enabled = False
            CmdDialNo.Visible = False
            CmdDisconnect.Visible = False
            CmdSend.Enabled = True
            CmdLogIn.Enabled = True
            Try
                If TCPClientSocket.Connected Then
                    CmdDisconnectTCP_Click(Me, Nothing)
                End If
            Catch ex As Exception
            End Try

        End If
    End Sub

    Private Sub RadioButtonCSD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonCSD.CheckedChanged
        If RadioButtonCSD.Checked Then
            TxtSam_IP.Enabled = False
            TxtSam_IP.Visible = False
            LblRemoteIP.Visible = False
            TxtSam_Phoneno.Enabled = False
            TxtSam_Phoneno.Visible = False
            LblPhone.Visible = False
            TxtSam_Dialno.Enabled = True
            TxtSam_Dialno.Visible = True
            CmdDialNo.Enabled = True
            CmdDisconnect.Enabled = False
            CmdDialNo.Visible = True
            CmdDisconnect.Visible = False
            CmdConnectTCP.Enabled = False
            CmdDisconnectTCP.Enabled = False
            TxtServerIP.Enabled = False
            CmdConnectTCP.Visible = False
            CmdDisconnectTCP.Visible = False
            TxtServerIP.Visible = False
            CmdSend.Enabled = False
            CmdLogIn.Enabled = False
            Try
                If TCPClientSocket.Connected Then
                    CmdDisconnectTCP_Click(Me, Nothing)
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub RadioButtonTCP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonTCP.CheckedChanged
        If RadioButtonTCP.Checked Then
            If CmdHangUp.Enabled Then CmdHangUp_Click(Me, Nothing)
            If CmdDisconnect.Enabled Then CmdDisconnect_Click(Me, Nothing)
            TxtSam_IP.Enabled = False
            TxtSam_IP.Visible = False
            LblRemoteIP.Visible = False
            TxtSam_Phoneno.Enabled = False
            TxtSam_Phoneno.Visible = False
            LblPhone.Visible = False
            TxtSam_Dialno.Enabled = False
            TxtSam_Dialno.Visible = False
            CmdDialNo.Enabled = False
            CmdDisconnect.Enabled = False
            CmdDialNo.Visible = False
            CmdDisconnect.Visible = False
            CmdConnectTCP.Enabled = True
            CmdDisconnectTCP.Enabled = False
            TxtServerIP.Enabled = True
            CmdConnectTCP.Visible = True
            CmdDisconnectTCP.Visible = False
            TxtServerIP.Visible = True
            CmdSend.Enabled = False
            CmdLogIn.Enabled = False
            Try
                If TCPClientSocket.Connected Then
                    CmdDisconnectTCP_Click(Me, Nothing)
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub show_rx_data(ByVal data As String)
        txtOutput.AppendText(data)
    End Sub
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If timer100ms > 0 Then timer100ms = timer100ms - 1
    End Sub
    Private Sub frmRemoteAT_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        On Error Resume Next
        cancelform = True
        UDPSocket.Close()
        TCPClientSocket.Close()

        RemoveHandler LineReceived, AddressOf Me.OnLineReceived
    End Sub
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick

        Try
            If Len(frmSam.TxtTerm.Text) <> Len(txtOutput.Text) Then
                txtOutput.Text = frmSam.TxtTerm.Text
                txtOutput.SelectionStart = Len(txtOutput.Text)
                txtOutput.ScrollToCaret()
            End If

        Catch
        End Try


    End Sub

    Private Sub TxtOutput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOutput.TextChanged
        If Len(txtOutput.Text) <> Len(frmSam.TxtTerm.Text) Then
            frmSam.TxtTerm.Text = txtOutput.Text
            frmSam.TxtTerm.SelectionStart = Len(frmSam.TxtTerm.Text)
            frmSam.TxtTerm.ScrollToCaret()
        End If

    End Sub
    Private Sub CmdConnectTCP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdConnectTCP.Click

        Dim ParsedIP As Net.IPAddress = Nothing
        If Not Net.IPAddress.TryParse(TxtServerIP.Text, ParsedIP) Then
            TxtServerIP.Text = resolvehostname(TxtServerIP.Text)
        End If
        If Len(TxtServerIP.Text) < 7 Then
            MsgBox("Invalid IP addresss", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        TCPClientSocket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        RemoteTCPEndPoint = New IPEndPoint(System.Net.IPAddress.Parse(TxtServerIP.Text), SamRTCPCmdPort) ' Port number for SAM client
        TxtServerIP.Enabled = False
        CmdConnectTCP.Enabled = False
        StatusStripTCP.Text = " Connecting to " & TxtServerIP.Text & ":" & SamRTCPCmdPort.ToString
        Try
            TCPClientSocket.BeginConnect(RemoteTCPEndPoint, AddressOf TCPConnectCallBack, Nothing)
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation, "Failed to connect " & TxtServerIP.Text & " : " & SamRTCPCmdPort.ToString)
            TCPClientSocket.Close()
            TxtServerIP.Enabled = True
            CmdConnectTCP.Enabled = True
        End Try

    End Sub
    Private Sub TCPConnectCallBack(ByVal ar As IAsyncResult)
        Try
            TCPClientSocket.EndConnect(ar)
            TCPClientSocket.BeginReceiveFrom(readBuffer, 0, READ_BUFFER_SIZE, 0, RemoteTCPEndPoint, New AsyncCallback(AddressOf TCPStreamReceiver), Nothing)

            If (CmdConnectTCP.InvokeRequired) Then
                CmdConnectTCP.Invoke(New update_user_controls_Delegate(AddressOf update_user_controls))
            Else
                update_user_controls()
            End If

        Catch ex As Exception
            TCPClientSocket.Close()     ' the failed socket is not used again; Connect makes a new one
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly)
            If (CmdConnectTCP.InvokeRequired) Then
                CmdConnectTCP.Invoke(New update_user_controls_Delegate(AddressOf update_user_controls))
            Else
                update_user_controls()
            End If
        End Try
    End Sub
    Private Sub TCPDisConnectCallBack(ByVal ar As IAsyncResult)
        Try
            TCPClientSocket.EndDisconnect(ar)
            If (CmdDisconnectTCP.InvokeRequired) Then
                CmdDisconnectTCP.Invoke(New update_user_controls_Delegate(AddressOf update_user_controls))
            Else
                update_user_controls()
            End If
            TCPClientSocket.Close()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly)

            If (CmdDisconnectTCP.InvokeRequired) Then
                CmdDisconnectTCP.Invoke(New update_user_controls_Delegate(AddressOf update_user_controls))
            Else
                update_user_controls()
            End If
        End Try
    End Sub

    Private Sub TCPStreamReceiver(ByVal ar As IAsyncResult)
        Dim bytesRead As Integer

        Try
            ' Finish Asynchronous Read Into Buffer
            bytesRead = TCPClientSocket.EndReceiveFrom(ar, RemoteTCPEndPoint)
            If bytesRead > 0 Then
                Dim data As String = Encoding.ASCII.GetString(readBuffer, 0, bytesRead)
                RaiseEvent LineReceived(data)

                ' Start Asynchronous Read Into readBuffer
                TCPClientSocket.BeginReceiveFrom(readBuffer, 0, READ_BUFFER_SIZE, 0, RemoteTCPEndPoint, New AsyncCallback(AddressOf TCPStreamReceiver), Nothing)
            Else
                Dim data As String = ""
                RaiseEvent LineReceived(data)
            End If

        Catch e As Exception

        End Try
    End Sub
    Private Sub CmdDisconnectTCP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDisconnectTCP.Click
        On Error GoTo DISCONNECTERR

        StatusStripTCP.Text = " Disconnecting... "

        TCPClientSocket.BeginDisconnect(False, AddressOf TCPDisConnectCallBack, Nothing)
        Exit Sub
DISCONNECTERR:

        CmdConnectTCP.Enabled = True
        CmdConnectTCP.Visible = True
        CmdDisconnectTCP.Enabled = False
        CmdDisconnectTCP.Visible = False
        CmdSend.Enabled = False
        TxtServerIP.Enabled = True
        CmdLogIn.Enabled = False

        StatusStripTCP.Text = " Not Connect "

    End Sub
    Delegate Sub update_user_controls_Delegate()
    Private Sub update_user_controls()
        If TCPClientSocket.Connected Then
            StatusStripTCP.Text = " Connected "
            If RadioButtonTCP.Checked = True Then

                CmdConnectTCP.Enabled = False
                CmdConnectTCP.Visible = False
                CmdDisconnectTCP.Enabled = True
                CmdDisconnectTCP.Visible = True
                CmdSend.Enabled = True
                CmdLogIn.Enabled = True
            End If
        End If
        If Not TCPClientSocket.Connected Then
            StatusStripTCP.Text = " Not Connect "
            If RadioButtonTCP.Checked = True Then
                CmdConnectTCP.Enabled = True
                CmdConnectTCP.Visible = True
                CmdDisconnectTCP.Enabled = False
                CmdDisconnectTCP.Visible = False
                CmdSend.Enabled = False
                CmdLogIn.Enabled = False
                TxtServerIP.Enabled = True
            End If
        End If
    End Sub

    Private Sub frmRemoteAT_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub

    Private Sub CmdLogIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdLogIn.Click
        Dim ATCommand, Response As String
        Dim RxBuff(200) As Byte
        Dim retbuff As Boolean
        Dim key As UInt32
        Dim seed As UInt32
        Dim seedstr As String
        Dim keystr As String
        Dim rx_buff As String

        On Error Resume Next
        CmdLogIn.Enabled = False

        ATCommand = "AT$LOGIN=2,,"   ' request for challenge

        If RadioButtonTCP.Checked Then
            If TCPClientSocket.Connected Then
                Response = asktcp_string1(ATCommand, "$LOGIN: ")
                If Len(Response) > 0 Then
                    seedstr = Mid$(Response, 1, InStr(Response, ",") - 1)
                    If Len(seedstr) > 9 Then seedstr = Mid$(seedstr, Len(seedstr) - 9 + 1)
                    seed = CLng(seedstr)    'convert string to Uinteger (UInt32)
                    Response = Mid$(Response, InStr(Response, ",") + 1)
                    keystr = Mid$(Response, 1).TrimEnd(vbCrLf)
                    key = CLng(keystr) 'convert string to Uinteger (UInt32)
                    encipher(key, seed, TxtLoginPassword.Text)
                    ATCommand = "AT$LOGIN=2," & key.ToString & "," & seed.ToString & "," & TxtLoginUsername.Text

                    Response = asktcp_string1(ATCommand, "$LOGIN: ")
                    If StrComp(Mid$(Response, 1, 10), "SUCCESSFUL", vbTextCompare) = 0 Then

                    End If

                End If
            Else
                MsgBox("TCP is not connected", MsgBoxStyle.Exclamation)
            End If

        End If

        If RadioButtonUDP.Checked Then
            Dim ParsedIP As Net.IPAddress = Nothing
            If Not Net.IPAddress.TryParse(TxtSam_IP.Text, ParsedIP) Then
                TxtSam_IP.Text = resolvehostname(TxtSam_IP.Text)
            End If
            If Len(TxtSam_IP.Text) < 7 Then
                MsgBox("Invalid IP addresss", MsgBoxStyle.Exclamation)
                CmdLogIn.Enabled = True
                Exit Sub
            End If

            Response = askudp_string1(ATCommand, "$LOGIN: ")


            If Len(Response) > 0 Then
                seedstr = Mid$(Response, 1, InStr(Response, ",") - 1)
                If Len(seedstr) > 9 Then seedstr = Mid$(seedstr, Len(seedstr) - 9 + 1)
                seed = CLng(seedstr)    'convert string to Uinteger (UInt32)
                Response = Mid$(Response, InStr(Response, ",") + 1)
                keystr = Mid$(Response, 1).TrimEnd(vbCrLf)
                key = CLng(keystr) 'convert string to Uinteger (UInt32)

                encipher(key, seed, TxtLoginPassword.Text)

                ATCommand = "AT$LOGIN=2," & key.ToString & "," & seed.ToString & "," & TxtLoginUsername.Text

                Response = askudp_string1(ATCommand, "$LOGIN: ")
                If StrComp(Mid$(Response, 1, 10), "SUCCESSFUL", vbTextCompare) = 0 Then

                End If
            End If

        End If
        If RadioButtonCSD.Checked Then
            Response = frmmodem.ask_string1(ATCommand, "$LOGIN: ")


            If Len(Response) > 0 Then
                seedstr = Mid$(Response, 1, InStr(Response, ",") - 1)
                If Len(seedstr) > 9 Then seedstr = Mid$(seedstr, Len(seedstr) - 9 + 1)
                seed = CLng(seedstr)    'convert string to Uinteger (UInt32)
                Response = Mid$(Response, InStr(Response, ",") + 1)
                keystr = Mid$(Response, 1).TrimEnd(vbCrLf)
                key = CLng(keystr) 'convert string to Uinteger (UInt32)

                encipher(key, seed, TxtLoginPassword.Text)

                ATCommand = "AT$LOGIN=2," & key.ToString & "," & seed.ToString & "," & TxtLoginUsername.Text

                Response = frmmodem.ask_string1(ATCommand, "$LOGIN: ")
                If StrComp(Mid$(Response, 1, 10), "SUCCESSFUL", vbTextCompare) = 0 Then

                End If
            End If
        End If

        If RadioButtonSMS.Checked Then
            frmSam.SamSerialPort.Write("AT+CMGF=1;+CNMI=2,2" & vbCrLf)
            delay1(1)
            If send_sms(ATCommand, TxtSam_Phoneno.Text) Then
                timer100ms = 150
                UARTInbuff = ""

                retbuff = False
            End If
            While Not (retbuff Or timer100ms = 0 Or cancelform)
                System.Windows.Forms.Application.DoEvents()
                If InStr(UARTInbuff, vbLf) Then
                    rx_buff = Mid$(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                    UARTInbuff = Mid$(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)
                    If StrComp(Mid$(rx_buff, 1, 8), "$LOGIN: ", vbTextCompare) = 0 Then
                        Response = Mid$(rx_buff, 9)
                        If Len(Response) > 0 Then
                            seedstr = Mid$(Response, 1, InStr(Response, ",") - 1)
                            If Len(seedstr) > 9 Then seedstr = Mid$(seedstr, Len(seedstr) - 9 + 1)
                            seed = CLng(seedstr)    'convert string to Uinteger (UInt32)
                            Response = Mid$(Response, InStr(Response, ",") + 1)
                            keystr = Mid$(Response, 1).TrimEnd(vbCrLf)
                            key = CLng(keystr) 'convert string to Uinteger (UInt32)
                            encipher(key, seed, TxtLoginPassword.Text)
                            ATCommand = "AT$LOGIN=2," & key.ToString & "," & seed.ToString & "," & TxtLoginUsername.Text
                            If send_sms(ATCommand, TxtSam_Phoneno.Text) Then

                                While Not (retbuff Or timer100ms = 0 Or cancelform)
                                    System.Windows.Forms.Application.DoEvents()
                                    If InStr(UARTInbuff, vbLf) Then
                                        rx_buff = Mid$(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                                        UARTInbuff = Mid$(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)
                                        If StrComp(Mid$(rx_buff, 1, 8), "$LOGIN: ", vbTextCompare) = 0 Then
                                            Response = Mid$(rx_buff, 9)
                                            If Len(Response) > 0 Then
                                                If StrComp(Mid$(Response, 1, 10), "SUCCESSFUL", vbTextCompare) = 0 Then

                                                End If
                                            End If
                                            retbuff = True
                                        End If
                                    End If
                                End While
                            End If
                        End If
                    End If
                End If
            End While
        End If
        CmdLogIn.Enabled = True
    End Sub
    Function asktcp_string1(ByVal atcommand As String, ByVal response As String) As String
        Dim BUFF() As Byte

        BUFF = System.Text.Encoding.ASCII.GetBytes(atcommand & vbCrLf)

        ' Cleared before sending: the answer is added on the receive thread and may come at once.
        PSDInbuff = ""
        TCPClientSocket.Send(BUFF, 0, BUFF.Length, SocketFlags.None)

        timer100ms = 100

        Dim rx_buff As String
        asktcp_string1 = ""
        Dim retbuff As Boolean
        retbuff = False
        While Not (retbuff Or timer100ms = 0 Or cancelform)
            System.Windows.Forms.Application.DoEvents()
            If InStr(PSDInbuff, vbLf) Then
                rx_buff = Mid$(PSDInbuff, 1, InStr(PSDInbuff, vbLf))
                PSDInbuff = Mid$(PSDInbuff, InStr(PSDInbuff, vbLf) + 1)
                If StrComp(Mid$(rx_buff, 1, Len(response)), response, vbTextCompare) = 0 Then
                    rx_buff = Mid$(rx_buff, Len(response) + 1)
                    asktcp_string1 = Mid$(rx_buff, 1, InStr(rx_buff, vbCr) - 1)
                    retbuff = True
                End If
                If StrComp(Mid$(rx_buff, 1, 2), "OK", vbTextCompare) = 0 Then
                    retbuff = True
                End If
            End If
        End While
    End Function
    Function askudp_string1(ByVal atcommand As String, ByVal response As String) As String
        Dim BUFF() As Byte

        BUFF = System.Text.Encoding.ASCII.GetBytes(atcommand & vbCrLf)

        RemoteUDPEndPoint = New IPEndPoint(System.Net.IPAddress.Parse(TxtSam_IP.Text), SamRUDPCmdPort) ' Port number for SAM client
        If UDPReceive Is Nothing Then UDPReceive = UDPSocket.BeginReceiveFrom(readBuffer, 0, READ_BUFFER_SIZE, 0, RemoteUDPEndPoint, New AsyncCallback(AddressOf UDPStreamReceiver), Nothing)
        PSDInbuff = ""
        UDPSocket.SendTo(BUFF, 0, BUFF.Length, SocketFlags.None, RemoteUDPEndPoint)

        timer100ms = 100

        Dim rx_buff As String
        askudp_string1 = ""
        Dim retbuff As Boolean
        retbuff = False
        While Not (retbuff Or timer100ms = 0 Or cancelform)
            System.Windows.Forms.Application.DoEvents()
            If InStr(PSDInbuff, vbLf) Then
                rx_buff = Mid$(PSDInbuff, 1, InStr(PSDInbuff, vbLf))
                PSDInbuff = Mid$(PSDInbuff, InStr(PSDInbuff, vbLf) + 1)
                If StrComp(Mid$(rx_buff, 1, Len(response)), response, vbTextCompare) = 0 Then
                    rx_buff = Mid$(rx_buff, Len(response) + 1)
                    askudp_string1 = Mid$(rx_buff, 1, InStr(rx_buff, vbCr) - 1)
                    retbuff = True
                End If
                If StrComp(Mid$(rx_buff, 1, 2), "OK", vbTextCompare) = 0 Then
                    retbuff = True
                End If
            End If
        End While
    End Function

    Private Sub TxtSessionID_TextChanged(sender As Object, e As EventArgs)

    End Sub
End Class
