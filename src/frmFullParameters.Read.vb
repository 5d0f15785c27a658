Partial Class frmFullParameters
	Inherits System.Windows.Forms.Form
	Private Sub CmdRead_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdRead.Click
		Dim TempProtocol As Object
		Dim SamInBuff As String
		
		Dim CmdTemp As String
		Dim pwd As String
		Dim decryptedpwd As String
		Dim pwd1 As String
		Dim decryptedpwd1 As String
		'UPGRADE_WARNING: Dim has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
		Dim addy As System.Net.IPAddress

		'this stupid thing kept getting stuck, maybe error.. try resuming the next statement..
		On Error Resume Next
		
		' Both buttons stay disabled while DoEvents runs, so a second click cannot start another
		' read or an update in the middle of this one. Every exit path turns them back on.
		CmdUpdate.Enabled = False 'Disable cmdupdate button
		CmdRead.Enabled = False 'Disable cmdread button
		
		
		'read parameters in steps to ensure nothing is missed out...
		
		'first batch (max 160 characters eg. this is 112 characters not counting the escape chars

		' Read $PARAMETERS
		
		
		
		CmdTemp = "AT$PARAMETERS?" 'read fisrt batch fron sam
		
		' A dial-up (CSD) session runs over the same serial port as a direct COM link, so both
		' send the same way.
		If RadioButtonCOM.Checked = True Or RadioButtonCSD.Checked = True Then 'if com port
			frmSam.SamSerialPort.Write(CmdTemp & vbCrLf)
			timer100ms = 50 '5 second timer
		End If
		
		'send to SAM via UDP
		If RadioButtonUDP.Checked = True Then
			Dim SendBuf() As Byte = System.Text.Encoding.ASCII.GetBytes(CmdTemp & vbCrLf)
			
			
            ' This resolves a hostname only in the first step. Later steps reuse TxtSam_IP.Text,
            ' which by then holds the resolved address.
            If Not System.Net.IPAddress.TryParse(TxtSam_IP.Text, addy) Then

                'DoesntParse, so do a DNS query with the text
                'which should be a hostname
                TxtSam_IP.Text = resolvehostname(TxtSam_IP.Text)

            End If

            If Len(TxtSam_IP.Text) < 7 Then 'ip address passed
                MsgBox("Invalid IP addresss", MsgBoxStyle.Exclamation) 'error
                CmdUpdate.Enabled = True 'enable cmdupdate button
                CmdRead.Enabled = True ' enable read button
                Exit Sub
            End If
			
			
			RemoteUDPEndPoint = New System.Net.IPEndPoint(System.Net.IPAddress.Parse(TxtSam_IP.Text), SamRUDPCmdPort)
			' The receive is posted before SendTo so a fast reply is not lost before the socket is
			' listening.
			If UDPReceive Is Nothing Then UDPReceive = UDPSocket.BeginReceiveFrom(readBuffer, 0, READ_BUFFER_SIZE, System.Net.Sockets.SocketFlags.None, RemoteUDPEndPoint, AddressOf UDPStreamReceiver, Nothing)
			UDPSocket.SendTo(SendBuf, 0, SendBuf.Length, System.Net.Sockets.SocketFlags.None, RemoteUDPEndPoint)
			
			timer100ms = 50 '5 second timer
		End If
		
		'send to SAM via TCP?
		If RadioButtonTCP.Checked = True Then
			' When TCP is not connected, only a message is shown and the timer is not set for this
			' step.
			If TCPClientSocket.Connected = True Then
				Dim SendBuf() As Byte = System.Text.Encoding.ASCII.GetBytes(CmdTemp & vbCrLf)
				TCPClientSocket.Send(SendBuf, 0, SendBuf.Length, System.Net.Sockets.SocketFlags.None)
				timer100ms = 80 '8 second timer
			Else
				MsgBox("TCP is not connected", MsgBoxStyle.Exclamation)
			End If
		End If
		
		'send to SAM via SMS
		If RadioButtonSMS.Checked = True Then
			' A number shorter than 10 characters stops the whole read before any SMS is sent.
			If Len(TxtSam_Phoneno.Text) < 10 Then 'ensure phone number is ok
				TempProtocol = MessageBox.Show("Invalid phone number!", "Read Parameters", MessageBoxButtons.OK)
				CmdUpdate.Enabled = True 'enable cmdupdate button
				CmdRead.Enabled = True ' enable read button
				
				Exit Sub
			End If
			
			' This switches the local modem to text-mode SMS (CMGF=1). With CNMI=2,2 it also
			' pushes incoming messages straight to the serial port as a "+CMT:" line followed by
			' the text.
			frmSam.SamSerialPort.Write("AT+CMGF=1;+CNMI=2,2" & vbCrLf)
			
			delay1(1)
			
			' If the SMS cannot be sent, the zero timer skips the wait loop and the read moves on
			' to the next command.
			If send_sms(CmdTemp, TxtSam_Phoneno.Text) = True Then
				timer100ms = 200 '20 second timer
			Else
				timer100ms = 0
			End If
		End If
		
		' Leftover lines from the previous step are dropped so they are not taken as this
		' command's reply.
		UARTInbuff = "" 'flush receive buffer
		PSDInbuff = ""
		' The loop ends only when timer100ms reaches 0. Values are in 100 ms units per the
		' existing comments, so 50 is 5 s, 80 is 8 s and 200 is 20 s. DoEvents keeps the form
		' live, and the buffers are only read here, so whatever fills them has to run during this
		' loop.
		Do While timer100ms <> 0 ' loop within this area while timer hasnt reached 0, to receive acknowledgement
			' within here itll work as per normal to display
			System.Windows.Forms.Application.DoEvents()
			
			'********************************************************************************************
			If InStr(UARTInbuff, vbLf) Then ' 1st line
				' The line is taken up to and including its LF, so SamInBuff keeps the trailing
				' CR/LF. All prefix checks use fixed positions from the start.
				SamInBuff = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
				UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)
				
				' extract parameters from sms
				If StrComp(Mid(SamInBuff, 1, 5), "+CMT:", vbTextCompare) = 0 Then
					' An incoming SMS header restarts the 20 s wait so the message text on the
					' following line has time to arrive.
					timer100ms = 200 '20 secs
				End If
				
				' extract parameters
				If StrComp(Mid(SamInBuff, 1, 12), "$PARAMETERS:", vbTextCompare) = 0 Then
					' The rest of the buffer after the header line is passed, not the header line
					' itself.
					parse_parameters(UARTInbuff)
				End If
				
				' 0r logged out message?
				If StrComp(Mid(SamInBuff, 1, 14), "Required Login", vbTextCompare) = 0 Then
					timer100ms = 0 'zero the timer
					GoTo complete
				End If
			End If
			
			If InStr(PSDInbuff, vbLf) Then
				SamInBuff = Mid(PSDInbuff, 1, InStr(PSDInbuff, vbLf))
				PSDInbuff = Mid(PSDInbuff, InStr(PSDInbuff, vbLf) + 1)
				
				' extract parameters
				If StrComp(Mid(SamInBuff, 1, 12), "$PARAMETERS:", vbTextCompare) = 0 Then
					parse_parameters(PSDInbuff)
				End If
				
				' 0r logged out message?
				If StrComp(Mid(SamInBuff, 1, 14), "Required Login", vbTextCompare) = 0 Then
					timer100ms = 0 'zero the timer
					GoTo complete
				End If
			End If
			
		Loop 
		
		' This pauses between commands so the unit finishes one reply before the next query
		' arrives.
		wait(500) '1 second
		
		CmdTemp = "AT$DDNS?" 'set command to send
		
		If RadioButtonCOM.Checked = True Or RadioButtonCSD.Checked = True Then
			frmSam.SamSerialPort.Write(CmdTemp & vbCrLf)
			timer100ms = 50 '5 second timer
		End If
		
		'send to SAM via UDP
		If RadioButtonUDP.Checked = True Then
			Dim SendBuf() As Byte = System.Text.Encoding.ASCII.GetBytes(CmdTemp & vbCrLf)
			
			RemoteUDPEndPoint = New System.Net.IPEndPoint(System.Net.IPAddress.Parse(TxtSam_IP.Text), SamRUDPCmdPort)
			If UDPReceive Is Nothing Then UDPReceive = UDPSocket.BeginReceiveFrom(readBuffer, 0, READ_BUFFER_SIZE, System.Net.Sockets.SocketFlags.None, RemoteUDPEndPoint, AddressOf UDPStreamReceiver, Nothing)
			UDPSocket.SendTo(SendBuf, 0, SendBuf.Length, System.Net.Sockets.SocketFlags.None, RemoteUDPEndPoint)
			
			timer100ms = 50 '5 second timer
		End If
		
		'send to SAM via TCP?
		If RadioButtonTCP.Checked = True Then
			If TCPClientSocket.Connected = True Then
				Dim SendBuf() As Byte = System.Text.Encoding.ASCII.GetBytes(CmdTemp & vbCrLf)
				TCPClientSocket.Send(SendBuf, 0, SendBuf.Length, System.Net.Sockets.SocketFlags.None)
				timer100ms = 80 '8 second timer
			Else
				MsgBox("TCP is not connected", MsgBoxStyle.Exclamation)
			End If
		End If
		
		'send to SAM via SMS
		If RadioButtonSMS.Checked = True Then
			' $DDNS is not requested over SMS; a zero timer skips the wait loop.
			timer100ms = 0
		End If
		
		UARTInbuff = "" 'flush receive buffer
		PSDInbuff = ""
		Do While timer100ms <> 0 ' loop within this area while timer hasnt reached 0, to receive acknowledgement
			' within here itll work as per normal to display
			System.Windows.Forms.Application.DoEvents()
			
			'********************************************************************************************
			If InStr(UARTInbuff, vbLf) Then ' 1st line
				SamInBuff = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
				UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)
				
				' extract parameters
				If StrComp(Mid(SamInBuff, 1, 6), "$DDNS:", vbTextCompare) = 0 Then
					parse_parameters(UARTInbuff)
				End If
				
				' 0r logged out message?
				If StrComp(Mid(SamInBuff, 1, 14), "Required Login", vbTextCompare) = 0 Then
					timer100ms = 0 'zero the timer
					GoTo complete
				End If
			End If
			
			If InStr(PSDInbuff, vbLf) Then
				SamInBuff = Mid(PSDInbuff, 1, InStr(PSDInbuff, vbLf))
				PSDInbuff = Mid(PSDInbuff, InStr(PSDInbuff, vbLf) + 1)
				
				' extract parameters
				If StrComp(Mid(SamInBuff, 1, 6), "$DDNS:", vbTextCompare) = 0 Then
					parse_parameters(PSDInbuff)
				End If
				
				' 0r logged out message?
				If StrComp(Mid(SamInBuff, 1, 14), "Required Login", vbTextCompare) = 0 Then
					timer100ms = 0 'zero the timer
					GoTo complete
				End If
			End If
			
		Loop 
		
		wait(500) '1 second
		
		' older versions do not have $LGSMS parameter (will wait for response and get a -10
		'get LGSMS status
		CmdTemp = "AT$LGSMS?" 'read $lgsms from sam
		
		If RadioButtonCOM.Checked = True Or RadioButtonCSD.Checked = True Then
			frmSam.SamSerialPort.Write(CmdTemp & vbCrLf)
			timer100ms = 50 '5 second timer
		End If
		
		'send to SAM via UDP
		If RadioButtonUDP.Checked = True Then
			Dim SendBuf() As Byte = System.Text.Encoding.ASCII.GetBytes(CmdTemp & vbCrLf)
			
			RemoteUDPEndPoint = New System.Net.IPEndPoint(System.Net.IPAddress.Parse(TxtSam_IP.Text), SamRUDPCmdPort)
			If UDPReceive Is Nothing Then UDPReceive = UDPSocket.BeginReceiveFrom(readBuffer, 0, READ_BUFFER_SIZE, System.Net.Sockets.SocketFlags.None, RemoteUDPEndPoint, AddressOf UDPStreamReceiver, Nothing)
			UDPSocket.SendTo(SendBuf, 0, SendBuf.Length, System.Net.Sockets.SocketFlags.None, RemoteUDPEndPoint)
			
			timer100ms = 50 '5 second timer
		End If
		
		'send to SAM via TCP?
		If RadioButtonTCP.Checked = True Then
			If TCPClientSocket.Connected = True Then
				Dim SendBuf() As Byte = System.Text.Encoding.ASCII.GetBytes(CmdTemp & vbCrLf)
				TCPClientSocket.Send(SendBuf, 0, SendBuf.Length, System.Net.Sockets.SocketFlags.None)
				timer100ms = 80 '8 second timer
			Else
				MsgBox("TCP is not connected", MsgBoxStyle.Exclamation)
			End If
		End If
		
		'send to SAM via SMS
		If RadioButtonSMS.Checked = True Then
			If Len(TxtSam_Phoneno.Text) < 10 Then 'ensure phone number is ok
				TempProtocol = MessageBox.Show("Invalid phone number!", "Read Parameters", MessageBoxButtons.OK)
				CmdUpdate.Enabled = True 'enable cmdupdate button
				CmdRead.Enabled = True ' enable read button
				
				Exit Sub
			End If
			
			frmSam.SamSerialPort.Write("AT+CMGF=1;+CNMI=2,2" & vbCrLf)
			
			delay1(1)
			
			If send_sms(CmdTemp, TxtSam_Phoneno.Text) = True Then
				timer100ms = 200 '20 second timer
			Else
				timer100ms = 0
			End If
		End If
		
		UARTInbuff = "" 'flush receive buffer
		PSDInbuff = ""
		Do While timer100ms <> 0 ' loop within this area while timer hasnt reached 0, to receive acknowledgement
			' within here itll work as per normal to display
			System.Windows.Forms.Application.DoEvents()
			
			'********************************************************************************************
			If InStr(UARTInbuff, vbLf) Then ' 1st line
				SamInBuff = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
				UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)
				
				' extract parameters from sms
				If StrComp(Mid(SamInBuff, 1, 5), "+CMT:", vbTextCompare) = 0 Then
					timer100ms = 200 '20 secs
				End If
				
				' extract parameters
				If StrComp(Mid(SamInBuff, 1, 7), "$LGSMS:", vbTextCompare) = 0 Then
					parse_parameters(UARTInbuff)
				End If
				
				' 0r logged out message?
				If StrComp(Mid(SamInBuff, 1, 14), "Required Login", vbTextCompare) = 0 Then
					timer100ms = 0 'zero the timer
					GoTo complete
				End If
			End If
			
			If InStr(PSDInbuff, vbLf) Then
				SamInBuff = Mid(PSDInbuff, 1, InStr(PSDInbuff, vbLf))
				PSDInbuff = Mid(PSDInbuff, InStr(PSDInbuff, vbLf) + 1)
				
				' extract parameters
				If StrComp(Mid(SamInBuff, 1, 7), "$LGSMS:", vbTextCompare) = 0 Then
					parse_parameters(PSDInbuff)
				End If
				
				' 0r logged out message?
				If StrComp(Mid(SamInBuff, 1, 14), "Required Login", vbTextCompare) = 0 Then
					timer100ms = 0 'zero the timer
					GoTo complete
				End If
			End If
			
		Loop 
		
		wait(500) '1 second
		
		'get MODEMLOG status
		CmdTemp = "AT$MODEMLOG?" 'read $modemlog from sam
		
		If RadioButtonCOM.Checked = True Or RadioButtonCSD.Checked = True Then
			frmSam.SamSerialPort.Write(CmdTemp & vbCrLf)
			timer100ms = 50 '5 second timer
		End If
		
		'send to SAM via UDP
		If RadioButtonUDP.Checked = True Then
			Dim SendBuf() As Byte = System.Text.Encoding.ASCII.GetBytes(CmdTemp & vbCrLf)
			
			RemoteUDPEndPoint = New System.Net.IPEndPoint(System.Net.IPAddress.Parse(TxtSam_IP.Text), SamRUDPCmdPort)
			If UDPReceive Is Nothing Then UDPReceive = UDPSocket.BeginReceiveFrom(readBuffer, 0, READ_BUFFER_SIZE, System.Net.Sockets.SocketFlags.None, RemoteUDPEndPoint, AddressOf UDPStreamReceiver, Nothing)
			UDPSocket.SendTo(SendBuf, 0, SendBuf.Length, System.Net.Sockets.SocketFlags.None, RemoteUDPEndPoint)
			
			timer100ms = 50 '5 second timer
		End If
		
		'send to SAM via TCP?
		If RadioButtonTCP.Checked = True Then
			If TCPClientSocket.Connected = True Then
				Dim SendBuf() As Byte = System.Text.Encoding.ASCII.GetBytes(CmdTemp & vbCrLf)
				TCPClientSocket.Send(SendBuf, 0, SendBuf.Length, System.Net.Sockets.SocketFlags.None)
				timer100ms = 80 '8 second timer
			Else
				MsgBox("TCP is not connected", MsgBoxStyle.Exclamation)
			End If
		End If
		
		'send to SAM via SMS
		If RadioButtonSMS.Checked = True Then
			If Len(TxtSam_Phoneno.Text) < 10 Then 'ensure phone number is ok
				TempProtocol = MessageBox.Show("Invalid phone number!", "Read Parameters", MessageBoxButtons.OK)
				CmdUpdate.Enabled = True 'enable cmdupdate button
				CmdRead.Enabled = True ' enable read button
				
				Exit Sub
			End If
			
			frmSam.SamSerialPort.Write("AT+CMGF=1;+CNMI=2,2" & vbCrLf)
			
			delay1(1)
			
			If send_sms(CmdTemp, TxtSam_Phoneno.Text) = True Then
				timer100ms = 200 '20 second timer
			Else
				timer100ms = 0
			End If
		End If
		
		UARTInbuff = "" 'flush receive buffer
		PSDInbuff = ""
		Do While timer100ms <> 0 ' loop within this area while timer hasnt reached 0, to receive acknowledgement
			' within here itll work as per normal to display
			System.Windows.Forms.Application.DoEvents()
			
			'********************************************************************************************
			If InStr(UARTInbuff, vbLf) Then ' 1st line
				SamInBuff = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
				UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)
				
				' extract parameters from sms
				If StrComp(Mid(SamInBuff, 1, 5), "+CMT:", vbTextCompare) = 0 Then
					timer100ms = 200 '20 secs
				End If
				
				' extract parameters
				If StrComp(Mid(SamInBuff, 1, 11), "$MODEMLOG: ", vbTextCompare) = 0 Then
					If Mid(SamInBuff, 12, 1) = "0" Then
						ChkLogModem.Checked = False
					End If
					If Mid(SamInBuff, 12, 1) = "1" Then
						ChkLogModem.Checked = True
					End If
					' Unlike the parse_parameters steps, this step ends its own wait as soon as
					' the reply is read.
					timer100ms = 0 'zero the timer
				End If
				
				' 0r logged out message?
				If StrComp(Mid(SamInBuff, 1, 14), "Required Login", vbTextCompare) = 0 Then
					timer100ms = 0 'zero the timer
					GoTo complete
				End If
			End If
			
			If InStr(PSDInbuff, vbLf) Then
				SamInBuff = Mid(PSDInbuff, 1, InStr(PSDInbuff, vbLf))
				PSDInbuff = Mid(PSDInbuff, InStr(PSDInbuff, vbLf) + 1)
				
				' extract parameters
				If StrComp(Mid(SamInBuff, 1, 11), "$MODEMLOG: ", vbTextCompare) = 0 Then
					If Mid(SamInBuff, 12, 1) = "0" Then
						ChkLogModem.Checked = False
					End If
					If Mid(SamInBuff, 12, 1) = "1" Then
						ChkLogModem.Checked = True
					End If
					timer100ms = 0 'zero the timer
				End If
				
				' 0r logged out message?
				If StrComp(Mid(SamInBuff, 1, 14), "Required Login", vbTextCompare) = 0 Then
					timer100ms = 0 'zero the timer
					GoTo complete
				End If
			End If
			
		Loop 
		
		wait(500) '1 second
		
		CmdTemp = "AT$ACCESS?" 'read $access from sam
		
		If RadioButtonCOM.Checked = True Or RadioButtonCSD.Checked = True Then
			frmSam.SamSerialPort.Write(CmdTemp & vbCrLf)
			timer100ms = 50 '5 second timer
		End If
		
		'send to SAM via UDP
		If RadioButtonUDP.Checked = True Then
			Dim SendBuf() As Byte = System.Text.Encoding.ASCII.GetBytes(CmdTemp & vbCrLf)
			
			RemoteUDPEndPoint = New System.Net.IPEndPoint(System.Net.IPAddress.Parse(TxtSam_IP.Text), SamRUDPCmdPort)
			If UDPReceive Is Nothing Then UDPReceive = UDPSocket.BeginReceiveFrom(readBuffer, 0, READ_BUFFER_SIZE, System.Net.Sockets.SocketFlags.None, RemoteUDPEndPoint, AddressOf UDPStreamReceiver, Nothing)
			UDPSocket.SendTo(SendBuf, 0, SendBuf.Length, System.Net.Sockets.SocketFlags.None, RemoteUDPEndPoint)
			
			timer100ms = 50 '5 second timer
		End If
		
		'send to SAM via TCP?
		If RadioButtonTCP.Checked = True Then
			If TCPClientSocket.Connected = True Then
				Dim SendBuf() As Byte = System.Text.Encoding.ASCII.GetBytes(CmdTemp & vbCrLf)
				TCPClientSocket.Send(SendBuf, 0, SendBuf.Length, System.Net.Sockets.SocketFlags.None)
				timer100ms = 80 '8 second timer
			Else
				MsgBox("TCP is not connected", MsgBoxStyle.Exclamation)
			End If
		End If
		
		'send to SAM via SMS
		If RadioButtonSMS.Checked = True Then
			' $ACCESS is not requested over SMS; a zero timer skips the wait loop.
			timer100ms = 0
		End If
		
		
		UARTInbuff = "" 'flush receive buffer
		PSDInbuff = ""
		Do While timer100ms <> 0 ' loop within this area while timer hasnt reached 0, to receive acknowledgement
			' within here itll work as per normal to display
			System.Windows.Forms.Application.DoEvents()
			
			'********************************************************************************************
			If InStr(UARTInbuff, vbLf) Then ' 1st line
				SamInBuff = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
				UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)
				
				' extract parameters
				If StrComp(Mid(SamInBuff, 1, 8), "$ACCESS:", vbTextCompare) = 0 Then
					parse_parameters(UARTInbuff)
				End If
				
				' 0r logged out message?
				If StrComp(Mid(SamInBuff, 1, 14), "Required Login", vbTextCompare) = 0 Then
					timer100ms = 0 'zero the timer
					GoTo complete
				End If
			End If
			
			If InStr(PSDInbuff, vbLf) Then
				SamInBuff = Mid(PSDInbuff, 1, InStr(PSDInbuff, vbLf))
				PSDInbuff = Mid(PSDInbuff, InStr(PSDInbuff, vbLf) + 1)
				
				' extract parameters
				If StrComp(Mid(SamInBuff, 1, 8), "$ACCESS:", vbTextCompare) = 0 Then
					parse_parameters(PSDInbuff)
				End If
				
				' 0r logged out message?
				If StrComp(Mid(SamInBuff, 1, 14), "Required Login", vbTextCompare) = 0 Then
					timer100ms = 0 'zero the timer
					GoTo complete
				End If
			End If
			
		Loop 
		
		wait(500) '1 second
		
		CmdTemp = "AT$LOGIN?" 'read $login from sam
		
		If RadioButtonCOM.Checked = True Or RadioButtonCSD.Checked = True Then
			frmSam.SamSerialPort.Write(CmdTemp & vbCrLf)
			timer100ms = 50 '5 second timer
		End If
		
		'send to SAM via UDP
		If RadioButtonUDP.Checked = True Then
			Dim SendBuf() As Byte = System.Text.Encoding.ASCII.GetBytes(CmdTemp & vbCrLf)
			
			RemoteUDPEndPoint = New System.Net.IPEndPoint(System.Net.IPAddress.Parse(TxtSam_IP.Text), SamRUDPCmdPort)
			If UDPReceive Is Nothing Then UDPReceive = UDPSocket.BeginReceiveFrom(readBuffer, 0, READ_BUFFER_SIZE, System.Net.Sockets.SocketFlags.None, RemoteUDPEndPoint, AddressOf UDPStreamReceiver, Nothing)
			UDPSocket.SendTo(SendBuf, 0, SendBuf.Length, System.Net.Sockets.SocketFlags.None, RemoteUDPEndPoint)
			
			timer100ms = 50 '5 second timer
		End If
		
		'send to SAM via TCP?
		If RadioButtonTCP.Checked = True Then
			If TCPClientSocket.Connected = True Then
				Dim SendBuf() As Byte = System.Text.Encoding.ASCII.GetBytes(CmdTemp & vbCrLf)
				TCPClientSocket.Send(SendBuf, 0, SendBuf.Length, System.Net.Sockets.SocketFlags.None)
				' The login step gives TCP 5 s, while the other steps give it 8 s.
				timer100ms = 50 '5 second timer
			Else
				MsgBox("TCP is not connected", MsgBoxStyle.Exclamation)
			End If
		End If
		
		'send to SAM via SMS
		If RadioButtonSMS.Checked = True Then
			' $LOGIN is not requested over SMS; a zero timer skips the wait loop.
			timer100ms = 0
		End If
		
		UARTInbuff = "" 'flush receive buffer
		PSDInbuff = ""
		Do While timer100ms <> 0 ' loop within this area while timer hasnt reached 0, to receive acknowledgement
			' within here itll work as per normal to display
			System.Windows.Forms.Application.DoEvents()
			
			'********************************************************************************************
			If InStr(UARTInbuff, vbLf) Then ' 1st line
				SamInBuff = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
				UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)
				
				' extract parameters
				If StrComp(Mid(SamInBuff, 1, 8), "$LOGIN: ", vbTextCompare) = 0 Then
					' Position 9 holds the login flag. A value other than "0" or "1" leaves
					' ChkLogin unchanged.
					If Mid(SamInBuff, 9, 1) = "0" Then
						ChkLogin.Checked = False
					End If
					If Mid(SamInBuff, 9, 1) = "1" Then
						ChkLogin.Checked = True
					End If
					
					' "$LOGIN: " is 8 characters, position 9 is the flag and 10 its comma, so the
					' text from 11 on is "username,password". Example: "$LOGIN: 1,admin,<32
					' chars>" gives flag 1, username "admin" and a 32-character password.
					SamInBuff = Mid(SamInBuff, 11) 'remove chars up to and including comma
					' If no comma follows the username, InStr gives 0 and Mid gets a length of -1.
					' That raises an error, which On Error Resume Next skips, so the username
					' boxes keep their old text.
					TxtNewLoginUsername.Text = Mid(SamInBuff, 1, InStr(SamInBuff, ",") - 1)
					TxtLoginUsername.Text = TxtNewLoginUsername.Text
					'UPGRADE_WARNING: Instr has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
					SamInBuff = Mid(SamInBuff, InStr(SamInBuff, ",") + 1)
					pwd = Mid(SamInBuff, 1).TrimEnd(ControlChars.Cr, ControlChars.Lf)
					
					If Len(pwd) = 32 Then
						' This is cleared first so the box gets an empty string, not an earlier
						' value, if the call does not fill it.
						decryptedpwd = ""
						
						' The username box must be filled before this call, because its text is
						' passed in with the password. The password is only decoded when it is
						' exactly 32 characters after trimming CR/LF. A shorter or longer value
						' leaves both password boxes as they were.
						Me.Decrypt_String_Len16(pwd, decryptedpwd, TxtLoginUsername.Text)
						TxtNewLoginPassword.Text = decryptedpwd
						TxtLoginPassword.Text = TxtNewLoginPassword.Text
					End If
					
					timer100ms = 0 'zero the timer
				End If
				
				' 0r logged out message?
				If StrComp(Mid(SamInBuff, 1, 14), "Required Login", vbTextCompare) = 0 Then
					timer100ms = 0 'zero the timer
					GoTo complete
				End If
			End If
			
			If InStr(PSDInbuff, vbLf) Then
				SamInBuff = Mid(PSDInbuff, 1, InStr(PSDInbuff, vbLf))
				PSDInbuff = Mid(PSDInbuff, InStr(PSDInbuff, vbLf) + 1)
				
				' extract parameters
				If StrComp(Mid(SamInBuff, 1, 8), "$LOGIN: ", vbTextCompare) = 0 Then
					If Mid(SamInBuff, 9, 1) = "0" Then
						ChkLogin.Checked = False
					End If
					If Mid(SamInBuff, 9, 1) = "1" Then
						ChkLogin.Checked = True
					End If
					
					SamInBuff = Mid(SamInBuff, 11) 'remove chars up to and including comma
					TxtNewLoginUsername.Text = Mid(SamInBuff, 1, InStr(SamInBuff, ",") - 1)
					TxtLoginUsername.Text = TxtNewLoginUsername.Text
					'UPGRADE_WARNING: Instr has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEDAF088CC7"'
					SamInBuff = Mid(SamInBuff, InStr(SamInBuff, ",") + 1)
					pwd1 = Mid(SamInBuff, 1).TrimEnd(ControlChars.Cr, ControlChars.Lf)
					
					If Len(pwd1) = 32 Then
						decryptedpwd1 = ""
						
						Me.Decrypt_String_Len16(pwd1, decryptedpwd1, TxtLoginUsername.Text)
						TxtNewLoginPassword.Text = decryptedpwd1
						TxtLoginPassword.Text = TxtNewLoginPassword.Text
					End If
					
					timer100ms = 0 'zero the timer
				End If
				
				' 0r logged out message?
				If StrComp(Mid(SamInBuff, 1, 14), "Required Login", vbTextCompare) = 0 Then
					timer100ms = 0 'zero the timer
					GoTo complete
				End If
			End If
			
		Loop 
' All paths end here, including the "Required Login" jumps, so the buttons are always re-enabled.
complete: 
		
		CmdUpdate.Enabled = True 'Enable cmdupdate button
		CmdRead.Enabled = True 'Enable cmdread button
	End Sub
	
End Class
