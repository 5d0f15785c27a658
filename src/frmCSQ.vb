' Polls a remote modem for signal quality with AT+CSQ, draws each reading, and handles login,
' dial-up and link control over one of four links chosen by radio buttons: the local serial port,
' a CSD call over that port, UDP, or TCP. Each command is written out, and then a loop calls
' Application.DoEvents while timer100ms counts down, cutting reply lines either from UARTInbuff
' (serial) or from PSDInbuff (network). PSDInbuff is filled on the UI thread by OnLineReceived,
' which handles the LineReceived event raised from the socket receive callbacks. Timer1 lowers
' timer100ms, and Timer2 starts one poll per tick, guarded by the Polling flag. Every wait loop
' sets timer100ms and clears the buffer it reads, so all waits share these two pieces of state.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Math

Public Class frmCSQ

    Dim myPen As New Pen(Drawing.Color.Red)
    Dim formGraphics As Graphics

    Const READ_BUFFER_SIZE As Integer = 2000    ' had to increase this too, some incoming data lost if too small
    ''' <summary>
    ''' A VB array bound gives 2001 bytes here, and every receive asks for at most READ_BUFFER_SIZE
    ''' = 2000 of them. UDP and TCP receives both post into this same array.
    ''' </summary>
    Dim readBuffer(READ_BUFFER_SIZE) As Byte
    ''' <summary>
    ''' A countdown shared by every wait loop. A loop sets it, Timer1_Tick lowers it by one per tick
    ''' until it reaches zero, and the loop gives up at zero. A value of 50 therefore waits 50
    ''' Timer1 ticks.
    ''' </summary>
    Dim timer100ms As UInt64
    Dim Polling As Boolean              ' get_CSQ_signal runs for Timer2
    ''' <summary>
    ''' Cleared before each network send, then cut line by line by the network wait loops.
    ''' </summary>
    Dim PSDInbuff As String             ' read all data related to commands
    ''' <summary>
    ''' Receives the same text as PSDInbuff, but nothing in this class cuts it or clears it after
    ''' load.
    ''' </summary>
    Dim PSDClonebuff As String
    Dim UDPSocket As Socket
    Dim UDPReceive As IAsyncResult      ' the receive pending on UDPSocket; UDPStreamReceiver posts the next one
    Dim TCPClientSocket As Socket
    ''' <summary>
    ''' Rebuilt from TxtSam_IP before each UDP send. EndReceiveFrom writes the sender's address back
    ''' into it.
    ''' </summary>
    Dim RemoteUDPEndPoint As IPEndPoint
    Dim LocalUDPEndPoint As IPEndPoint
    Dim RemoteTCPEndPoint As IPEndPoint
    Dim LocalTCPEndPoint As IPEndPoint

    Private Sub frmCSQ_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Under Resume Next, a failure to bind the socket or to read the username is passed over
        ' and the next line runs.
        On Error Resume Next
        Me.Text = "CSQ Signal Bar"
        TxtLoginPassword.PasswordChar = "*"
        TxtLoginPassword.MaxLength = 16
        ' Binds to the address from GetLocalIP on SamLUDPCmdPort. Every UDP command is sent from
        ' this socket, and every reply is read from it.
        LocalUDPEndPoint = New System.Net.IPEndPoint(GetLocalIP, SamLUDPCmdPort)
        UDPSocket = New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
        UDPSocket.Bind(LocalUDPEndPoint)

        AddHandler LineReceived, AddressOf OnLineReceived   ' add handler for UDP and TCP data

        RadioButtonCOM.Select()
        Timer2.Enabled = False
        PSDInbuff = ""
        PSDClonebuff = ""

        StatusStripCSD.Text = " Not connect"
        StatusStripTCP.Text = " Not connect"

        ' A missing registry value returns Nothing, which shows as an empty text box.
        TxtLoginUsername.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LoginUsername", Nothing)
        ' From here on, a failed registry read or a failed decrypt_datalen16 call jumps to
        ' no_username_password and leaves the password box empty.
        On Error GoTo no_username_password
        Dim  registry_key as string     ' use .net class for registry access
        registry_key = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LoginPassword", Nothing)
        ' The username text is the second argument, so the result depends on the username loaded
        ' just above.
        TxtLoginPassword.Text = decrypt_datalen16(registry_key , TxtLoginUsername.Text)

        Exit Sub
no_username_password:
        TxtLoginPassword.Text = ""
    End Sub

    ''' <summary>
    ''' Raised from the socket callback threads with raw decoded text, which need not be a whole
    ''' line. OnLineReceived is its only handler in this class.
    ''' </summary>
    Event LineReceived(ByVal Data As String)            '******** define event
    ''' <summary>
    ''' Sends one AT+CSQ over the selected link and waits up to 50 ticks for OK. Every +CSQ line
    ''' seen before then updates signal and BER, redraws the bar and sets the label. A missing reply
    ''' just ends the wait with the old values kept.
    ''' </summary>
    Private Sub get_CSQ_signal()
        Dim s As String
        Dim rxline As String
        s = "AT+CSQ"
        ' COM and CSD both write to frmSam.SamSerialPort and read the reply from UARTInbuff.
        If RadioButtonCOM.Checked Or RadioButtonCSD.Checked Then
            frmSam.SamSerialPort.Write(s + vbCr)
            timer100ms = 50
            UARTInbuff = ""
            Dim ok As Boolean = False
            ' DoEvents is what lets Timer1 tick and new reply text arrive; without it this loop
            ' never ends. Timer2 ticks are also dispatched here, and at 2 s they come sooner than
            ' this 5 s wait; Timer2_Tick skips them while a poll runs.
            While Not (ok Or timer100ms = 0)
                Application.DoEvents()
                ' Lines are cut at LF and keep the LF, plus any CR before it, in rxline. For that
                ' reason the comparisons look only at leading characters.
                If InStr(UARTInbuff, ControlChars.Lf) Then
                    rxline = Mid(UARTInbuff, 1, InStr(UARTInbuff, ControlChars.Lf))
                    UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, ControlChars.Lf) + 1)
                    If StrComp(Mid(rxline, 1, 2), "OK", vbTextCompare) = 0 Then
                        ok = True
                    End If
                    If StrComp(Mid(rxline, 1, 6), "+CSQ: ", vbTextCompare) = 0 Then
                        ' The reading is one or two digits. With "+CSQ: 9,99" the comma is at
                        ' position 8, so signal = 9 and BER = Val("99") = 99. With "+CSQ: 23,99"
                        ' the comma is at position 9, so signal = Val("23") = 23 and BER is read
                        ' from positions 10 and 11, giving 99.
                        If Mid(rxline, 8, 1) = "," Then
                            signal = Val(Mid(rxline, 7, 1))
                            BER = Val(Mid(rxline, 9, 2))
                        Else
                            signal = Val(Mid(rxline, 7, 2))
                            BER = Val(Mid(rxline, 10, 2))
                        End If
                        DrawLine(Me, signal)
                        CSQLabel.Text = "CSQ Signal = " + signal.ToString
                    End If
                End If
            End While
        End If

        If RadioButtonUDP.Checked Then
            ' UDP commands end in CR only, while the TCP send below adds LF as well.
            Dim writebuff() As Byte = Encoding.ASCII.GetBytes(s + vbCr)
            RemoteUDPEndPoint = New IPEndPoint(IPAddress.Parse(TxtSam_IP.Text), SamRUDPCmdPort)
            ' Only one receive stays posted at a time. UDPReceive stays non-Nothing after the
            ' first post and UDPStreamReceiver reposts itself, so a new post happens here only
            ' after the callback has failed and cleared it.
            If UDPReceive Is Nothing Then UDPReceive = UDPSocket.BeginReceiveFrom(readBuffer, 0, READ_BUFFER_SIZE, SocketFlags.None, RemoteUDPEndPoint, New AsyncCallback(AddressOf UDPStreamReceiver), Nothing)
            ' Drops leftover text from earlier commands before the new one goes out.
            PSDInbuff = ""
            UDPSocket.SendTo(writebuff, 0, writebuff.Length, SocketFlags.None, RemoteUDPEndPoint)
            timer100ms = 50
            Dim ok As Boolean = False
            While Not (ok Or timer100ms = 0)
                Application.DoEvents()
                If InStr(PSDInbuff, ControlChars.Lf) Then
                    rxline = Mid(PSDInbuff, 1, InStr(PSDInbuff, ControlChars.Lf))
                    PSDInbuff = Mid(PSDInbuff, InStr(PSDInbuff, ControlChars.Lf) + 1)
                    If StrComp(Mid(rxline, 1, 2), "OK", vbTextCompare) = 0 Then
                        ok = True
                    End If
                    If StrComp(Mid(rxline, 1, 6), "+CSQ: ", vbTextCompare) = 0 Then
                        If Mid(rxline, 8, 1) = "," Then
                            signal = Val(Mid(rxline, 7, 1))
                            BER = Val(Mid(rxline, 9, 2))
                        Else
                            signal = Val(Mid(rxline, 7, 2))
                            BER = Val(Mid(rxline, 10, 2))
                        End If
                        DrawLine(Me, signal)
                        CSQLabel.Text = "CSQ Signal = " + signal.ToString
                    End If
                End If
            End While
        End If

        If RadioButtonTCP.Checked Then
            ' CmdStartCSQ is enabled for TCP only once update_user_controls has seen this socket
            ' connected.
            If TCPClientSocket.Connected Then
                Dim writebuff() As Byte = Encoding.ASCII.GetBytes(s + vbCr + vbLf)
                PSDInbuff = ""
                TCPClientSocket.Send(writebuff, 0, writebuff.Length, SocketFlags.None)
                timer100ms = 50
                Dim ok As Boolean = False
                While Not (ok Or timer100ms = 0)
                    Application.DoEvents()
                    If InStr(PSDInbuff, ControlChars.Lf) Then
                        rxline = Mid(PSDInbuff, 1, InStr(PSDInbuff, ControlChars.Lf))
                        PSDInbuff = Mid(PSDInbuff, InStr(PSDInbuff, ControlChars.Lf) + 1)
                        If StrComp(Mid(rxline, 1, 2), "OK", vbTextCompare) = 0 Then
                            ok = True
                        End If
                        If StrComp(Mid(rxline, 1, 6), "+CSQ: ", vbTextCompare) = 0 Then
                            If Mid(rxline, 8, 1) = "," Then
                                signal = Val(Mid(rxline, 7, 1))
                                BER = Val(Mid(rxline, 9, 2))
                            Else
                                signal = Val(Mid(rxline, 7, 2))
                                BER = Val(Mid(rxline, 10, 2))
                            End If
                            DrawLine(Me, signal)
                            CSQLabel.Text = "CSQ Signal = " + signal.ToString
                        End If
                    End If
                End While
            Else
                MsgBox("TCP is not connected", vbExclamation)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends a text message over the serial port in two steps: AT+CMGS with the number, then the
    ''' body. It returns True when a +CMGS: line arrives, and False otherwise.
    ''' </summary>
    Function send_sms(ByVal sms As String, ByVal phoneno As String) As Boolean
        Dim rxline As String
        '*************************    wake up on first call to frmSam
        frmSam.SamSerialPort.Write("AT+CMGS=" + phoneno + vbCr)
        ' Waits up to 10 ticks for the ">" prompt. The body is written after this wait whether or
        ' not the prompt came.
        timer100ms = 10
        UARTInbuff = ""
        Dim ok As Boolean = False
        While Not (ok Or timer100ms = 0)
            Application.DoEvents()
            If InStr(UARTInbuff, ">") Then
                ok = True
            End If
        End While
        ' Chr(26) is Ctrl-Z, which ends the message body in AT text-mode SMS.
        frmSam.SamSerialPort.Write(sms + Chr(26))
        ' Waits up to 150 ticks for a line starting with +CMGS:. Any other reply is read and
        ' dropped, so only a timeout returns False.
        timer100ms = 150
        UARTInbuff = ""
        ok = False
        While Not (ok Or timer100ms = 0)
            Application.DoEvents()
            If InStr(UARTInbuff, ControlChars.Lf) Then
                rxline = Mid(UARTInbuff, 1, InStr(UARTInbuff, ControlChars.Lf))
                UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, ControlChars.Lf) + 1)
                If StrComp(Mid(rxline, 1, 6), "+CMGS:", vbTextCompare) = 0 Then
                    Return True
                End If
            End If
        End While
        Return False
    End Function

    ''' <summary>
    ''' Runs on a socket thread. It decodes the datagram as ASCII, raises LineReceived, and posts
    ''' the next receive into the same readBuffer. Any exception, such as one after UDPSocket is
    ''' closed, ends this chain and clears UDPReceive so the next UDP send posts a fresh receive.
    ''' </summary>
    Private Sub UDPStreamReceiver(ByVal ar As IAsyncResult)
        Dim bytesRead As Integer
        Dim instring As String
        Try
            bytesRead = UDPSocket.EndReceiveFrom(ar, RemoteUDPEndPoint)
            Console.WriteLine("Data available: {0} ", bytesRead)
            instring = Encoding.ASCII.GetString(readBuffer, 0, bytesRead)
            RaiseEvent LineReceived(instring)   '************* raise event **************
            UDPSocket.BeginReceiveFrom(readBuffer, 0, READ_BUFFER_SIZE, SocketFlags.None, RemoteUDPEndPoint, New AsyncCallback(AddressOf UDPStreamReceiver), Nothing)
        Catch ex As Exception
            UDPReceive = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Moves each received chunk onto the UI thread, appends it to both network buffers, and echoes
    ''' it to the terminal.
    ''' </summary>
    Private Sub OnLineReceived(ByVal data As String)        '************  event received
        Try
            Console.WriteLine("Event received: {0} ", data)
            ' This is raised on the socket callback thread; the buffers are filled on the UI
            ' thread, where the wait loops cut them.
            If Me.InvokeRequired Then Me.Invoke(New show_rx_data_Delegate(AddressOf OnLineReceived), data) : Exit Sub
            ' The buffers are appended only on the UI thread. The wait loops that cut PSDInbuff
            ' between DoEvents calls therefore always see whole chunks.
            PSDInbuff = PSDInbuff + data
            PSDClonebuff = PSDClonebuff + data
            If Me.InvokeRequired Then
                Me.Invoke(New show_rx_data_Delegate(AddressOf show_rx_data), data)
            Else
                show_rx_data(data)
            End If

        Catch ex As Exception
            MsgBox("Error code", vbExclamation, ex.ToString)
            Console.WriteLine("Error code: {0} ", ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' One signature, used to marshal a text chunk to the UI thread for both OnLineReceived and
    ''' show_rx_data.
    ''' </summary>
    Delegate Sub show_rx_data_Delegate(ByVal data As String)
    ''' <summary>
    ''' Echoes received network text into frmSam's terminal box.
    ''' </summary>
    Private Sub show_rx_data(ByVal data As String)
        frmSam.TxtTerm.AppendText(data)
    End Sub

    ''' <summary>
    ''' Dials the typed number over the serial port and waits for a result line. On CONNECT it tries
    ''' to switch the remote into command mode. On any other result, or on timeout, it hangs up and
    ''' restores the dial controls.
    ''' </summary>
    Private Sub CmdDialNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDialNo.Click
        CmdDialNo.Enabled = False
        CmdDialNo.Visible = False
        TxtSam_Dialno.Enabled = False
        CmdHangUp.Enabled = True
        CmdHangUp.Visible = True
        StatusStripCSD.Text = " Calling " + TxtSam_Dialno.Text + "... "
        '********************* dial number ********************
        frmSam.SamSerialPort.Write("ATD" + TxtSam_Dialno.Text + vbCrLf)
        timer100ms = 600
        UARTInbuff = ""
        Dim rxline As String
        Dim ok As Boolean = False
        While Not (ok Or timer100ms = 0)
            Application.DoEvents()
            If InStr(UARTInbuff, ControlChars.Lf) Then
                rxline = Mid(UARTInbuff, 1, InStr(UARTInbuff, ControlChars.Lf))
                UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, ControlChars.Lf) + 1)

                '********************* if connected *************************
                If InStr(rxline, "CONNECT") Then
                    ok = True
                    CmdDialNo.Visible = False
                    CmdDisconnect.Enabled = True
                    CmdDisconnect.Visible = True
                    CmdHangUp.Enabled = False
                    CmdHangUp.Visible = False
                    StatusStripCSD.Text = " Connected"

                    '********************************** go into AT command mode  **********************
                    Dim toggle_count As Integer = 0
                    ok = False
                    While Not (toggle_count > 3 Or ok)
                        If Toggle_CSD_Mode("Switched Remote AT Command Mode") Then
                            ok = True
                            '********************* remote is connected and in at command mode *************************
                            CmdStartCSQ.Enabled = True
                            CmdStopCSQ.Enabled = False
                            CmdStopCSQ.Visible = False
                            CmdStartCSQ.Visible = True
                            CmdLogIn.Enabled = True
                        End If
                        toggle_count = toggle_count + 1
                    End While
                    ' Returns with the call still up even when every toggle failed. Start CSQ and
                    ' Log In then stay disabled, and only Disconnect is offered.
                    Exit Sub
                End If
                ' BUSY, NO CARRIER and NO DIALTONE end the wait. These results and a timeout all
                ' fall through to the hang-up below.
                If InStr(rxline, "BUSY") Then
                    ok = True
                End If
                If InStr(rxline, "NO CARRIER") Then
                    ok = True
                End If
                If InStr(rxline, "NO DIALTONE") Then
                    ok = True
                End If
            End If
        End While
        Call hangup()
        CmdDialNo.Enabled = True
        CmdDialNo.Visible = True
        TxtSam_Dialno.Enabled = True
        CmdHangUp.Enabled = False
        CmdHangUp.Visible = False
        StatusStripCSD.Text = " Not connect "
    End Sub

    ''' <summary>
    ''' Leaves the data call by sending +++ up to four times until OK or NO CARRIER comes back, then
    ''' always hangs up.
    ''' </summary>
    Private Sub CmdDisconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDisconnect.Click
        Dim toggle_count As Integer = 0

        UARTInbuff = ""
        Dim rxline As String
        Dim ok As Boolean = False
        While Not (toggle_count > 3 Or ok)
            ' The silent pauses before and after +++ are the guard times a modem needs to read it
            ' as an escape rather than as data.
            timer100ms = 10     ' wait a second
            While timer100ms
                Application.DoEvents()
            End While

            frmSam.SamSerialPort.Write("+++")   ' go offline
            '                'end of online command mode and deactivates online command modewith the number of '+' characters = S2 setting

            timer100ms = 10
            While timer100ms
                Application.DoEvents()
            End While
            timer100ms = 30
            ' Waits up to 30 ticks for OK or NO CARRIER. Once ok is True it also ends the outer
            ' loop.
            While Not (ok Or timer100ms = 0)
                Application.DoEvents()
                If InStr(UARTInbuff, ControlChars.Lf) Then
                    rxline = Mid(UARTInbuff, 1, InStr(UARTInbuff, ControlChars.Lf))
                    UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, ControlChars.Lf) + 1)
                    If StrComp(Mid(rxline, 1, 2), "OK", vbTextCompare) = 0 Or StrComp(Mid(rxline, 1, 10), "NO CARRIER", vbTextCompare) = 0 Then
                        ok = True
                    End If
                End If
            End While
            toggle_count = toggle_count + 1
        End While
        Call hangup()
    End Sub

    ''' <summary>
    ''' Waits 10 quiet ticks, sends three ESC characters, and returns True if a line starting with
    ''' response arrives within 30 ticks.
    ''' </summary>
    Private Function Toggle_CSD_Mode(ByVal response As String) As Boolean
            timer100ms = 10     ' wait a second
            While timer100ms
                Application.DoEvents()
            End While

            frmSam.SamSerialPort.Write(Chr(27) + Chr(27) + Chr(27))

            timer100ms = 30
            UARTInbuff = ""
            Dim rxline As String
            Dim ok As Boolean = False
            While Not (ok Or timer100ms = 0)
                Application.DoEvents()
                If InStr(UARTInbuff, ControlChars.Lf) Then
                    rxline = Mid(UARTInbuff, 1, InStr(UARTInbuff, ControlChars.Lf))
                    UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, ControlChars.Lf) + 1)
                    ' Compares only the first Len(response) characters, ignoring case. "Switched
                    ' Remote AT Command Mode" is 31 characters, so a line with that prefix and
                    ' anything after it matches.
                    If StrComp(Mid(rxline, 1, Len(response)), response, vbTextCompare) = 0 Then
                        ok = True
                    End If
                End If
            End While
            Return ok
    End Function

    Private Sub CmdHangUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdHangUp.Click
        Call hangup()
    End Sub

    ''' <summary>
    ''' Sends ATH and waits up to 30 ticks for OK or NO CARRIER.
    ''' </summary>
    Private Sub hangup()
        CmdHangUp.Enabled = False
        '********************* Hang up ********************
        frmSam.SamSerialPort.Write("ATH" + vbCr)
        timer100ms = 30
        UARTInbuff = ""
        Dim rxline As String
        Dim ok As Boolean = False
        ' The controls return to the idle dial state only when OK or NO CARRIER arrives. On
        ' timeout they stay as they were, with CmdHangUp already disabled.
        While Not (ok Or timer100ms = 0)
            Application.DoEvents()
            If InStr(UARTInbuff, ControlChars.Lf) Then
                rxline = Mid(UARTInbuff, 1, InStr(UARTInbuff, ControlChars.Lf))
                UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, ControlChars.Lf) + 1)
                If StrComp(Mid(rxline, 1, 2), "OK", vbTextCompare) = 0 Or StrComp(Mid(rxline, 1, 10), "NO CARRIER", vbTextCompare) = 0 Then
                    ok = True
                    CmdDialNo.Enabled = True
                    CmdDialNo.Visible = True
                    TxtSam_Dialno.Enabled = True
                    TxtSam_Dialno.Visible = True
                    CmdLogIn.Enabled = False

                    CmdDisconnect.Enabled = False
                    CmdDisconnect.Visible = False
                    CmdHangUp.Enabled = False
                    CmdHangUp.Visible = False
                    CmdStartCSQ.Enabled = False
                    CmdStopCSQ.Enabled = False
                    CmdStopCSQ.Visible = False
                    CmdStartCSQ.Visible = False
                    StatusStripCSD.Text = " Not connect "
                End If
            End If
        End While
    End Sub

    ''' <summary>
    ''' Switching to UDP first ends any CSD activity. An enabled CmdHangUp means a dial is in
    ''' progress, and an enabled CmdDisconnect means a call is up.
    ''' </summary>
    Private Sub RadioButtonUDP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonUDP.CheckedChanged
        If RadioButtonUDP.Checked = True Then
            If CmdHangUp.Enabled Then    ' if hangup enabled call hangup
                CmdHangUp_Click(Me, Nothing)
            End If
            If CmdDisconnect.Enabled Then    ' if disconnect enabled call hangup
                CmdDisconnect_Click(Me, Nothing)
            End If

            TxtSam_IP.Enabled = True
            TxtSam_IP.Visible = True
            LblRemoteIP.Visible = True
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
            CmdSettings.Enabled = False
            CmdSettings.Visible = False
            CmdStartCSQ.Enabled = True
            CmdStopCSQ.Enabled = False
            CmdStopCSQ.Visible = False
            CmdStartCSQ.Visible = True
            CmdLogIn.Enabled = True
            ' TCPClientSocket stays Nothing until the first TCP connect, so reading Connected can
            ' throw. The empty Catch covers that case.
            Try
                If TCPClientSocket.Connected Then
                    CmdDisconnectTCP_Click(Me, Nothing)
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' CSD only enables dialing. Start CSQ and Log In stay off until CmdDialNo_Click reaches remote
    ''' command mode. Unlike the other three handlers, this one does no hang-up.
    ''' </summary>
    Private Sub RadioButtonCSD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonCSD.CheckedChanged
        If RadioButtonCSD.Checked = True Then
            TxtSam_IP.Enabled = False
            TxtSam_IP.Visible = False
            LblRemoteIP.Visible = False

            TxtSam_Dialno.Enabled = True
            TxtSam_Dialno.Visible = True
            CmdDialNo.Enabled = True
            CmdDisconnect.Enabled = False
            CmdDialNo.Visible = True
            CmdDisconnect.Visible = False
            CmdSettings.Enabled = False
            CmdSettings.Visible = False

            CmdConnectTCP.Enabled = False
            CmdDisconnectTCP.Enabled = False
            TxtServerIP.Enabled = False
            CmdConnectTCP.Visible = False
            CmdDisconnectTCP.Visible = False
            TxtServerIP.Visible = False
            CmdStartCSQ.Enabled = False
            CmdStopCSQ.Enabled = False
            CmdStopCSQ.Visible = False
            CmdStartCSQ.Visible = False
            CmdLogIn.Enabled = False
            Try
                If TCPClientSocket.Connected Then
                    CmdDisconnectTCP_Click(Me, Nothing)
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Polling and login stay disabled until update_user_controls sees the new socket connected.
    ''' </summary>
    Private Sub RadioButtonTCP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonTCP.CheckedChanged
        If RadioButtonTCP.Checked = True Then
            If CmdHangUp.Enabled Then    ' if hangup enabled call hangup
                CmdHangUp_Click(Me, Nothing)
            End If
            If CmdDisconnect.Enabled Then    ' if disconnect enabled call hangup
                CmdDisconnect_Click(Me, Nothing)
            End If

            TxtSam_IP.Enabled = False
            TxtSam_IP.Visible = False
            LblRemoteIP.Visible = False

            TxtSam_Dialno.Enabled = False
            TxtSam_Dialno.Visible = False
            CmdDialNo.Enabled = False
            CmdDisconnect.Enabled = False
            CmdDialNo.Visible = False
            CmdSettings.Enabled = False
            CmdSettings.Visible = False
            CmdDisconnect.Visible = False

            CmdConnectTCP.Enabled = True
            CmdDisconnectTCP.Enabled = False
            TxtServerIP.Enabled = True
            CmdConnectTCP.Visible = True
            CmdDisconnectTCP.Visible = False
            TxtServerIP.Visible = True
            CmdLogIn.Enabled = False
            CmdStartCSQ.Enabled = False
            CmdStopCSQ.Enabled = False
            CmdStopCSQ.Visible = False
            CmdStartCSQ.Visible = False

            Try
                If TCPClientSocket.Connected Then
                    CmdDisconnectTCP_Click(Me, Nothing)
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' COM needs no connect step, so polling, login and the serial settings button are enabled at
    ''' once.
    ''' </summary>
    Private Sub RadioButtonCOM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonCOM.CheckedChanged
        If RadioButtonCOM.Checked = True Then
            If CmdHangUp.Enabled Then    ' if hangup enabled call hangup
                CmdHangUp_Click(Me, Nothing)
            End If
            If CmdDisconnect.Enabled Then    ' if disconnect enabled call hangup
                CmdDisconnect_Click(Me, Nothing)
            End If

            TxtSam_IP.Enabled = False
            TxtSam_IP.Visible = False
            LblRemoteIP.Visible = False
            CmdSettings.Enabled = True
            CmdSettings.Visible = True

            TxtSam_Dialno.Enabled = False
            TxtSam_Dialno.Visible = False
            CmdDialNo.Enabled = False
            CmdDisconnect.Enabled = False
            CmdDialNo.Visible = False
            CmdDisconnect.Visible = False

            CmdConnectTCP.Enabled = False
            CmdConnectTCP.Visible = False
            CmdDisconnectTCP.Visible = False
            CmdDisconnectTCP.Enabled = False
            CmdLogIn.Enabled = True
            CmdStartCSQ.Enabled = True
            CmdStopCSQ.Enabled = False
            CmdStopCSQ.Visible = False
            CmdStartCSQ.Visible = True

            Try
                If TCPClientSocket.Connected Then
                    CmdDisconnectTCP_Click(Me, Nothing)
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' This is the only place timer100ms is lowered. The check stops it at zero, so the UInt64
        ' never wraps around to its maximum.
        If timer100ms > 0 Then timer100ms -= 1
    End Sub

    Private Sub frmCSQ_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Errors are passed over, for example when TCPClientSocket is still Nothing, so the
        ' handler is still removed.
        On Error Resume Next
        UDPSocket.Close()
        TCPClientSocket.Close()
        RemoveHandler LineReceived, AddressOf OnLineReceived    ' remove handler for UDP and TCP data
    End Sub

    ''' <summary>
    ''' Ticks every 2000 ms once CmdStartCSQ_Click enables it.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
            ' One poll per tick over whichever access method is selected; a tick that comes while
            ' the last poll still waits for its answer is skipped.
            If Polling Then Exit Sub
            Polling = True
            Try
                get_CSQ_signal()
            Finally
                ' Clears the flag even when a poll throws, for example when IPAddress.Parse
                ' rejects TxtSam_IP, so later ticks are not blocked.
                Polling = False
            End Try
    End Sub

    ''' <summary>
    ''' Resolves the server box to an address and starts an asynchronous connect on a new socket.
    ''' The result arrives in TCPConnectCallBack.
    ''' </summary>
    Private Sub CmdConnectTCP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdConnectTCP.Click

        Dim validhost As IPAddress = Nothing                        ' not sure what the host/IP address is
        ' A name that does not parse as an address is replaced in the box by whatever
        ' resolvehostname returns.
        Dim result As Boolean = System.Net.IPAddress.TryParse(TxtServerIP.Text, validhost)
        If result = False Then                                      ' see if not a real IP
            TxtServerIP.Text = resolvehostname(TxtServerIP.Text)    ' and try resolving it 
        End If
        ' Seven characters is the shortest dotted IPv4 form, such as 1.1.1.1. This is a length
        ' screen only.
        If Len(TxtServerIP.Text) < 7 Then                           ' check if IP address long enough
            MsgBox("Invalid IP addresss", vbExclamation)
            Exit Sub
        End If
        ' A new socket is created for every connect, since sockets closed after a failed connect
        ' or a disconnect are not reused.
        TCPClientSocket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        RemoteTCPEndPoint = New System.Net.IPEndPoint(System.Net.IPAddress.Parse(TxtServerIP.Text), SamRTCPCmdPort)
        TxtServerIP.Enabled = False
        CmdConnectTCP.Enabled = False
        StatusStripTCP.Text = " Connecting to " & TxtServerIP.Text & ":" & SamRTCPCmdPort.ToString
        Try
            ' The catch here covers only errors raised while starting the connect. Later failures
            ' surface in TCPConnectCallBack.
            TCPClientSocket.BeginConnect(RemoteTCPEndPoint, New AsyncCallback(AddressOf TCPConnectCallBack), Nothing)
        Catch ex As Exception
            MsgBox(ex.ToString, vbExclamation, "Failed to connect " & TxtServerIP.Text & " : " & SamRTCPCmdPort.ToString)
            TCPClientSocket.Close()
            TxtServerIP.Enabled = True
            CmdConnectTCP.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' On success it starts the receive chain and refreshes the controls. On failure it closes the
    ''' socket, shows the error and refreshes the controls, which then take the not-connected
    ''' layout.
    ''' </summary>
    Private Sub TCPConnectCallBack(ByVal ar As IAsyncResult)
        Try
            TCPClientSocket.EndConnect(ar)
            TCPClientSocket.BeginReceiveFrom(readBuffer, 0, READ_BUFFER_SIZE, SocketFlags.None, RemoteTCPEndPoint, New AsyncCallback(AddressOf TCPStreamReceiver), Nothing)
            ' Controls may be changed only on their own thread, so update_user_controls is invoked
            ' through CmdConnectTCP when this runs on a pool thread.
            If CmdConnectTCP.InvokeRequired Then
                Dim d As New update_user_controls_Delegate(AddressOf update_user_controls)
                CmdConnectTCP.Invoke(d)
            Else
                Call update_user_controls()
            End If

        Catch ex As Exception
            TCPClientSocket.Close()     ' the failed socket is not used again; Connect makes a new one
            MsgBox(ex.ToString)
            If CmdConnectTCP.InvokeRequired Then
                Dim d As New update_user_controls_Delegate(AddressOf update_user_controls)
                CmdConnectTCP.Invoke(d)
            Else
                Call update_user_controls()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the controls after EndDisconnect, then closes the socket. On failure it shows the
    ''' error and refreshes anyway.
    ''' </summary>
    Private Sub TCPDisConnectCallBack(ByVal ar As IAsyncResult)
        Try
            TCPClientSocket.EndDisconnect(ar)
            If CmdDisconnectTCP.InvokeRequired Then
                Dim d As New update_user_controls_Delegate(AddressOf update_user_controls)
                CmdDisconnectTCP.Invoke(d)
            Else
                Call update_user_controls()
            End If
            TCPClientSocket.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
            If CmdDisconnectTCP.InvokeRequired Then
                Dim d As New update_user_controls_Delegate(AddressOf update_user_controls)
                CmdDisconnectTCP.Invoke(d)
            Else
                Call update_user_controls()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Zero bytes means the peer closed the stream. An empty string is then raised and no further
    ''' receive is posted, so receiving stops until a new connect. Exceptions, such as those after
    ''' Close, end the chain silently.
    ''' </summary>
    Private Sub TCPStreamReceiver(ByVal ar As IAsyncResult)
        Dim bytesRead As Integer
        Dim instring As String
        Try
            bytesRead = TCPClientSocket.EndReceiveFrom(ar, RemoteTCPEndPoint)
            If bytesRead > 0 Then
                instring = Encoding.ASCII.GetString(readBuffer, 0, bytesRead)
                RaiseEvent LineReceived(instring)   '************* raise event **************
                TCPClientSocket.BeginReceiveFrom(readBuffer, 0, READ_BUFFER_SIZE, SocketFlags.None, RemoteTCPEndPoint, New AsyncCallback(AddressOf TCPStreamReceiver), Nothing)
            Else
                instring = ""
                RaiseEvent LineReceived(instring)       ' empty line for tcp filter
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' If TCPClientSocket is Nothing or BeginDisconnect fails, no callback will come, so the
    ''' controls are reset here directly.
    ''' </summary>
    Private Sub CmdDisconnectTCP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDisconnectTCP.Click
        On Error GoTo ignore
        StatusStripTCP.Text = " Disconnecting... "
        TCPClientSocket.BeginDisconnect(False, New AsyncCallback(AddressOf TCPDisConnectCallBack), Nothing)
        Exit Sub
ignore:
        CmdConnectTCP.Enabled = True
        CmdConnectTCP.Visible = True

        CmdDisconnectTCP.Enabled = False
        CmdDisconnectTCP.Visible = False
        TxtServerIP.Enabled = True
        StatusStripTCP.Text = " Not Connect "
    End Sub

    Delegate Sub update_user_controls_Delegate()
    ''' <summary>
    ''' Chooses the layout from Connected. The button changes apply only while TCP is selected, but
    ''' the status strip is updated either way.
    ''' </summary>
    Private Sub update_user_controls()

        If TCPClientSocket.Connected Then
            StatusStripTCP.Text = " Connected "
            If RadioButtonTCP.Checked Then
                CmdConnectTCP.Enabled = False
                CmdConnectTCP.Visible = False
                CmdDisconnectTCP.Enabled = True
                CmdDisconnectTCP.Visible = True
                CmdStartCSQ.Enabled = True
                CmdStopCSQ.Enabled = False
                CmdStopCSQ.Visible = False
                CmdStartCSQ.Visible = True
                CmdLogIn.Enabled = True
            End If
        End If
        If Not (TCPClientSocket.Connected) Then
            StatusStripTCP.Text = " Not Connect "
            If RadioButtonTCP.Checked Then
                CmdConnectTCP.Enabled = True
                CmdConnectTCP.Visible = True
                CmdDisconnectTCP.Enabled = False
                CmdDisconnectTCP.Visible = False
                CmdStartCSQ.Enabled = False
                CmdStopCSQ.Enabled = False
                CmdStopCSQ.Visible = False
                CmdStartCSQ.Visible = False
                CmdLogIn.Enabled = False
                TxtServerIP.Enabled = True
            End If
        End If

    End Sub

    Private Sub frmCSQ_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub

    Private Sub CmdSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSettings.Click
        frmUART.Show()
    End Sub

    ''' <summary>
    ''' For UDP the address is resolved and screened once here, so each poll can parse TxtSam_IP
    ''' directly.
    ''' </summary>
    Private Sub CmdStartCSQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdStartCSQ.Click
        If RadioButtonUDP.Checked Then
            Dim validhost As IPAddress = Nothing                        ' not sure what the host/IP address is
            Dim result As Boolean = System.Net.IPAddress.TryParse(TxtSam_IP.Text, validhost)
            If result = False Then                                      ' see if not a real IP
                TxtSam_IP.Text = resolvehostname(TxtSam_IP.Text)    ' and try resolving it 
            End If
            If Len(TxtSam_IP.Text) < 7 Then                           ' check if IP address long enough
                MsgBox("Invalid IP addresss", vbExclamation)
                Exit Sub
            End If
        End If

        Timer2.Interval = 2000
        Timer2.Enabled = True
        ' Start is hidden rather than disabled. CmdStopCSQ_Click swaps the two buttons back.
        CmdStopCSQ.Enabled = True
        CmdStopCSQ.Visible = True
        CmdStartCSQ.Visible = False

    End Sub

    Private Sub CmdStopCSQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdStopCSQ.Click
        Timer2.Enabled = False
        CmdStartCSQ.Enabled = True
        CmdStopCSQ.Enabled = False
        CmdStopCSQ.Visible = False
        CmdStartCSQ.Visible = True
    End Sub

    ''' <summary>
    ''' The UDP, TCP and CSD branches run a two-step exchange. The first AT$LOGIN=2,, reply gives
    ''' "seed,key" after the $LOGIN: prefix. encipher is then called with key, seed and the
    ''' password, and a second AT$LOGIN=2 carries key, seed and the username. COM sends the username
    ''' and password in a single command.
    ''' </summary>
    Private Sub CmdLogIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdLogIn.Click
        Dim atcommand As String
        Dim bufferlen As Byte()
        ReDim bufferlen(200)
        Dim smstextlen As Integer
        Dim rxline As String
        ' Any runtime error, such as a reply with no comma, skips to the next statement, so the
        ' handler still reaches the end and re-enables CmdLogIn.
        On Error Resume Next
        CmdLogIn.Enabled = False
        atcommand = "AT$LOGIN=2,,"
        If RadioButtonTCP.Checked Then      ' for TCP
            If TCPClientSocket.Connected Then
                Dim instring As String
                instring = asktcp_string1(atcommand, "$LOGIN: ")
                If Len(instring) > 0 Then
                    Dim seedstr As String
                    Dim seed As UInt32
                    Dim key As UInt32
                    ' For the reply "$LOGIN: 12345,67890", asktcp_string1 returns "12345,67890",
                    ' so seedstr = "12345" and the key text is "67890".
                    seedstr = Mid(instring, 1, InStr(instring, ",") - 1)     ' get seed from response
                    ' Keeps only the last nine digits, which always fit in UInt32. A 13-digit seed
                    ' starts at position 13 - 9 + 1 = 5, keeping characters 5 to 13.
                    If Len(seedstr) > 9 Then
                        seedstr = Mid(seedstr, Len(seedstr) - 9 + 1)    ' if seed value is too long, move pointer to start of longest num
                    End If
                    seed = CLng(seedstr)
                    instring = Mid(instring, InStr(instring, ",") + 1)
                    Dim keystr As String = Mid(instring, 1)
                    Dim lineEnds() As Char = {CChar(vbCr), CChar(vbLf)}    ' Carriage Return & LineFeed. 
                    ' asktcp_string1 already cuts at CR. The trim also drops any trailing CR or
                    ' LF.
                    Dim trimmedKey As String = keystr.TrimEnd(lineEnds)
                    key = CLng(trimmedKey)
                    encipher(key, seed, TxtLoginPassword.Text)

                    ' key and seed are sent as they stand after the encipher call.
                    atcommand = "AT$LOGIN=2," + key.ToString + "," + seed.ToString + "," + TxtLoginUsername.Text
                    instring = asktcp_string1(atcommand, "$LOGIN: ")
                    If StrComp(Mid(instring, 1, 10), "SUCCESSFUL", vbTextCompare) = 0 Then
                    End If
                End If
            Else
                MsgBox("TCP is not connected", vbExclamation)
            End If
        End If
        '*********************** For UDP
        If RadioButtonUDP.Checked Then
            Dim validhost As IPAddress = Nothing                        ' not sure what the host/IP address is
            Dim result As Boolean = System.Net.IPAddress.TryParse(TxtSam_IP.Text, validhost)
            If result = False Then                                      ' see if not a real IP
                TxtSam_IP.Text = resolvehostname(TxtSam_IP.Text)    ' and try resolving it 
            End If

            If Len(TxtSam_IP.Text) < 7 Then                           ' check if IP address long enough
                MsgBox("Invalid IP addresss", vbExclamation)
                CmdLogIn.Enabled = True
                Exit Sub
            End If

            Dim instring As String
            ' UDP follows the same steps as the TCP branch, after the address is resolved and
            ' screened as in CmdStartCSQ_Click.
            instring = askudp_string1(atcommand, "$LOGIN: ")
            If Len(instring) > 0 Then
                Dim seedstr As String
                Dim seed As UInt32
                Dim key As UInt32
                seedstr = Mid(instring, 1, InStr(instring, ",") - 1)     ' get seed from response
                If Len(seedstr) > 9 Then
                    seedstr = Mid(seedstr, Len(seedstr) - 9 + 1)    ' if seed value is too long, move pointer to start of longest num
                End If
                seed = CLng(seedstr)
                instring = Mid(instring, InStr(instring, ",") + 1)
                Dim keystr As String = Mid(instring, 1)
                Dim lineEnds() As Char = {CChar(vbCr), CChar(vbLf)}    ' Carriage Return & LineFeed. 
                Dim trimmedKey As String = keystr.TrimEnd(lineEnds)
                key = CLng(trimmedKey)
                encipher(key, seed, TxtLoginPassword.Text)

                atcommand = "AT$LOGIN=2," + key.ToString + "," + seed.ToString + "," + TxtLoginUsername.Text
                instring = askudp_string1(atcommand, "$LOGIN: ")
                If StrComp(Mid(instring, 1, 10), "SUCCESSFUL", vbTextCompare) = 0 Then
                End If
            End If
        End If
        '*********************** For CSD
        If RadioButtonCSD.Checked Then
            Dim instring As String
            ' CSD goes through frmmodem.ask_string1 rather than a socket, with the same command
            ' and prefix.
            instring = frmmodem.ask_string1(atcommand, "$LOGIN: ")
            If Len(instring) > 0 Then
                Dim seedstr As String
                Dim seed As UInt32
                Dim key As UInt32
                seedstr = Mid(instring, 1, InStr(instring, ",") - 1)     ' get seed from response
                If Len(seedstr) > 9 Then
                    seedstr = Mid(seedstr, Len(seedstr) - 9 + 1)    ' if seed value is too long, move pointer to start of longest num
                End If
                seed = CLng(seedstr)
                instring = Mid(instring, InStr(instring, ",") + 1)
                Dim keystr As String = Mid(instring, 1)
                Dim lineEnds() As Char = {CChar(vbCr), CChar(vbLf)}    ' Carriage Return & LineFeed. 
                Dim trimmedKey As String = keystr.TrimEnd(lineEnds)
                key = CLng(trimmedKey)
                encipher(key, seed, TxtLoginPassword.Text)

                atcommand = "AT$LOGIN=2," + key.ToString + "," + seed.ToString + "," + TxtLoginUsername.Text
                instring = frmmodem.ask_string1(atcommand, "$LOGIN: ")
                If StrComp(Mid(instring, 1, 10), "SUCCESSFUL", vbTextCompare) = 0 Then
                End If
            End If
        End If
        '*********************** For COM
        If RadioButtonCOM.Checked Then
            Dim instring As String
            atcommand = "AT$LOGIN=2," + TxtLoginUsername.Text + "," + TxtLoginPassword.Text
            ' Looks for a reply that starts with $LOGIN: SUCCESSFU, so a failed login returns an
            ' empty string after the wait.
            instring = frmmodem.ask_string1(atcommand, "$LOGIN: SUCCESSFU")
            If Len(instring) > 0 Then
            End If
        End If
        CmdLogIn.Enabled = True
    End Sub
    ''' <summary>
    ''' Sends a command over TCP and returns the text of the first reply line that starts with
    ''' response, with the prefix removed and the text cut at CR. It returns an empty string on
    ''' timeout after 100 ticks, when OK comes first, or when CancelSend is True.
    ''' </summary>
    Function asktcp_string1(ByVal atcommand As String, ByVal response As String) As String
        Dim writebuff() As Byte = Encoding.ASCII.GetBytes(atcommand + vbCrLf)
        PSDInbuff = ""
        TCPClientSocket.Send(writebuff, 0, writebuff.Length, SocketFlags.None)
        timer100ms = 100
        asktcp_string1 = ""
        Dim rxline As String
        Dim ok As Boolean = False
        ' CancelSend is not set in this class. When it is True, the wait ends with an empty
        ' result.
        While Not (ok Or timer100ms = 0 Or CancelSend)
            Application.DoEvents()
            If InStr(PSDInbuff, ControlChars.Lf) Then
                rxline = Mid(PSDInbuff, 1, InStr(PSDInbuff, ControlChars.Lf))
                PSDInbuff = Mid(PSDInbuff, InStr(PSDInbuff, ControlChars.Lf) + 1)
                ' With response "$LOGIN: " (8 characters) and the line "$LOGIN: 12345,67890"
                ' followed by CR LF, the text from position 9 up to the CR gives "12345,67890".
                If StrComp(Mid(rxline, 1, Len(response)), response, vbTextCompare) = 0 Then
                    rxline = Mid(rxline, Len(response) + 1)
                    asktcp_string1 = Mid(rxline, 1, InStr(rxline, ControlChars.Cr) - 1)
                    ok = True
                End If
                ' An OK line also ends the wait. If OK comes before the prefixed line, the result
                ' stays empty.
                If StrComp(Mid(rxline, 1, 2), "OK", vbTextCompare) = 0 Then
                    ok = True
                End If
            End If
        End While

    End Function
    ''' <summary>
    ''' Same contract as asktcp_string1, but over UDP to the address in TxtSam_IP. A receive is
    ''' posted before the send when none is pending.
    ''' </summary>
    Function askudp_string1(ByVal atcommand As String, ByVal response As String) As String
        Dim writebuff() As Byte = Encoding.ASCII.GetBytes(atcommand + vbCrLf)
        RemoteUDPEndPoint = New IPEndPoint(IPAddress.Parse(TxtSam_IP.Text), SamRUDPCmdPort)
        If UDPReceive Is Nothing Then UDPReceive = UDPSocket.BeginReceiveFrom(readBuffer, 0, READ_BUFFER_SIZE, SocketFlags.None, RemoteUDPEndPoint, New AsyncCallback(AddressOf UDPStreamReceiver), Nothing)
        PSDInbuff = ""
        UDPSocket.SendTo(writebuff, 0, writebuff.Length, SocketFlags.None, RemoteUDPEndPoint)
        timer100ms = 100
        askudp_string1 = ""
        Dim rxline As String
        Dim ok As Boolean = False
        ' Waits up to 100 ticks, twice as long as a CSQ poll, with the same exits as
        ' asktcp_string1.
        While Not (ok Or timer100ms = 0 Or CancelSend)
            Application.DoEvents()
            If InStr(PSDInbuff, ControlChars.Lf) Then
                rxline = Mid(PSDInbuff, 1, InStr(PSDInbuff, ControlChars.Lf))
                PSDInbuff = Mid(PSDInbuff, InStr(PSDInbuff, ControlChars.Lf) + 1)
                If StrComp(Mid(rxline, 1, Len(response)), response, vbTextCompare) = 0 Then
                    rxline = Mid(rxline, Len(response) + 1)
                    askudp_string1 = Mid(rxline, 1, InStr(rxline, ControlChars.Cr) - 1)
                    ok = True
                End If
                If StrComp(Mid(rxline, 1, 2), "OK", vbTextCompare) = 0 Then
                    ok = True
                End If
            End If
        End While
    End Function

    ''' <summary>
    ''' This runs when the form closes, not when it only loses focus.
    ''' </summary>
    Private Sub frmCSQ_LogOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.FormClosing
        ' log off modem
        If RadioButtonCOM.Checked Then
            ' Only the COM link gets a log-off command. UDP, TCP and CSD sessions are closed
            ' without one.
            frmSam.SamSerialPort.Write("AT$LOGOFF" + vbCrLf)
        End If
    End Sub
End Class
