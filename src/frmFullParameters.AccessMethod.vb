Option Strict Off
Option Explicit On
Imports System.IO.Ports
Imports Microsoft.VisualBasic.FileIO
Imports System.Net.Sockets
Imports System.Text
Imports System.Net
Imports System.Data



Partial Public Class frmFullParameters
	Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Only 0-9 and uppercase A-F map to 0-15, and only the first character of ASCIIByte is read.
    ''' "C" gives 67 - 65 + 10 = 12.
    ''' </summary>
    Private Function ASCIIToHex(ByRef ASCIIByte As String) As Short

        ' *************************************************************************************
        'Purpose: Convert a byte in ASCII to its hexadecimal value

        ' Parameters: ASCIIByte - Valid ASCII characters 0-9;A-F

        ' Return Value: ASCII converted to hexadecimal value

        ' *************************************************************************************

        If Asc(ASCIIByte) >= Asc("0") And Asc(ASCIIByte) <= Asc("9") Then
            ASCIIToHex = Asc(ASCIIByte) - Asc("0")
        Else
            ASCIIToHex = Asc(ASCIIByte) - Asc("A") + 10
        End If
    End Function

    ''' <summary>
    ''' Only the screen is cleared; nothing is sent to the modem.
    ''' </summary>
    Private Sub CmdClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdClear.Click

        ' *************************************************************************************
        'Purpose: Clear all parameters on screen

        ' Parameters: Nil

        ' Return Value: Nil

        ' *************************************************************************************

        TxtSam_APN.Text = ""
        TxtSam_Username.Text = ""
        TxtSam_Password.Text = ""
        TxtSam_RTCPIP.Text = ""
        TxtSam_RTCPPort.Text = ""
        TxtSam_LTCPPort.Text = ""
        ChkLogModem.Checked = False
        RadioButtonTCPServer.Checked = True
        TxtSam_RUDPIP.Text = ""
        TxtSam_RUDPPort.Text = ""
        TxtSam_LUDPPort.Text = ""
        TxtSam_PingPeriod.Text = ""
        TxtSam_PingIP.Text = ""
        ChkDDNS.Checked = False
        TxtSam_DDNSHost.Text = ""
        TxtSam_DDNSUsername.Text = ""
        TxtSam_DDNSPassword.Text = ""
        CboDDNSServer.Text = ""
        TxtSam_DDNSAuth.Text = ""
        TxtSam_DDNSStr.Text = ""
        TxtSam_DDNSAgent.Text = ""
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
        TxtSam_LoginTimeOut.Text = ""
        TxtSam_SessionIdleTime.Text = ""
        RadioButtonModem.Checked = True
        TxtSam_ModemBreakTime.Text = ""
        TxtSam_SerialBreakTime.Text = ""
        TxtSam_PDNSIP.Text = ""
        TxtSam_SDNSIP.Text = ""
        TxtSam_DNSTTL.Text = ""
        TxtSamLGSMSNo.Text = ""
        TxtSamLGSMSMsg.Text = ""
        TxtSamPeriodicReset.Text = ""
        TxtSamLGSmsDelay.Text = ""
        RadioButtonPAP.Checked = True
    End Sub

    ''' <summary>
    ''' Each octet is two hex digits with the high digit times 16. "CF" gives 12 * 16 + 15 = 207.
    ''' </summary>
    Private Function Hex8toDotIP(ByRef Hex8IP As String) As String

        ' *************************************************************************************
        'Purpose: Convert 8 char hexadecimal string to dotted IP

        ' Parameters: Hex8IP (e.g 11AA30CF)

        ' Return Value: IP Address (e.g. 17.170.48.207)

        ' *************************************************************************************

        ' Seven slots hold four octets with a dot between each pair.
        Dim TempIP(6) As String

        ' Str puts a leading space before a positive number, and Trim removes it so no spaces
        ' reach the dotted result.
        TempIP(0) = Trim(Str(ASCIIToHex(Mid(Hex8IP, 1, 1)) * 16 +
                             ASCIIToHex(Mid(Hex8IP, 2, 1))))
        TempIP(1) = "."
        TempIP(2) = Trim(Str(ASCIIToHex(Mid(Hex8IP, 3, 1)) * 16 +
                             ASCIIToHex(Mid(Hex8IP, 4, 1))))
        TempIP(3) = "."
        TempIP(4) = Trim(Str(ASCIIToHex(Mid(Hex8IP, 5, 1)) * 16 +
                             ASCIIToHex(Mid(Hex8IP, 6, 1))))
        TempIP(5) = "."
        TempIP(6) = Trim(Str(ASCIIToHex(Mid(Hex8IP, 7, 1)) * 16 +
                             ASCIIToHex(Mid(Hex8IP, 8, 1))))
        Hex8toDotIP = String.Concat(TempIP)

    End Function

    Private Sub TxtTerm_KeyPress(sender As Object,
                             e As System.Windows.Forms.KeyPressEventArgs) Handles TxtTerm.KeyPress


        ' *************************************************************************************
        'Purpose: Input keys and send to serial port (VB6/VB.Net)

        ' Parameters: Key input

        ' Return Value: TxtTerm text box

        ' *************************************************************************************

        If frmSam.SamSerialPort.IsOpen Then

            frmSam.SamSerialPort.Write(e.KeyChar)
            TxtTerm.SelectionStart = TxtTerm.TextLength
            ' Setting the key to a null character keeps it out of this box. The text here changes
            ' only when Timer2 copies frmSam's text in. With the port closed, the key is typed
            ' locally as normal.
            e.KeyChar = ChrW(0) ' delete the char from the textbox
        End If

    End Sub
    ''' <summary>
    ''' IP is ByRef, so the trim below also trims the caller's variable. Valid input, short input
    ''' and a trailing dot show a message box. Overflow, non-numeric input, an empty octet and a
    ''' wrong dot count return False without one.
    ''' </summary>
    Function Valid_IP(ByRef IP As String) As Boolean

        ' *************************************************************************************
        'Purpose: Validate for valid dotted IP format and range

        ' Parameters: IP Address 

        ' Return Value: True - Valid IP format
        '               False - Invalid IP format

        ' *************************************************************************************

        'IP validation function
        Dim IPBuf As String
        Dim Pos As Short
        Dim Dotpos As Short
        ' Byte holds 0 to 255, so assigning an octet above 255 raises the overflow that rejects
        ' it.
        Dim DottedIP As Byte

        Pos = 1
        Dotpos = 0
        IPBuf = ""

        'step 0 Trim the IP
        IP = Trim(IP)

        'step 1 IP length cannot be less than 7 (1.2.3.4)
        If Len(IP) < 7 Then
            ' Anything under 7 characters is rejected before any parsing.
            Valid_IP = False
            MsgBox(IP & " is Invalid", MsgBoxStyle.OkOnly, "IP Validator")
            Exit Function
        End If

        'step 2 numbers separated by . must be <= 255
        For Pos = 1 To Len(IP)
            'step 3 Is the pos a ., then reset IPBuf
            If Mid(IP, Pos, 1) = "." Then
                Dotpos += 1
                ' A leading dot or two dots in a row leave an empty octet.
                If IPBuf = "" Then
                    Valid_IP = False
                    Exit Function
                End If
                IPBuf = ""
                ' A dot as the last character is rejected, so "1.2.3.4." fails.
                If Pos = Len(IP) Then
                    Valid_IP = False
                    MsgBox(IP & " is Invalid", MsgBoxStyle.OkOnly, "IP Validator")
                    Exit Function
                End If
            Else
                'step 4 IP containing non-zero

                'Add the digit to IPBuf  - hence 166. is allowed
                ' 166.168.1.23. is not allowed since int too large
                IPBuf = IPBuf & Mid(IP, Pos, 1)

                ' This stays in force for the rest of the function.
                On Error Resume Next
                ' With Option Strict Off the string is converted on assignment. "256" overflows
                ' and a non-digit fails to convert, and both set Err. Digits build up per octet
                ' and restart at each dot.
                DottedIP = IPBuf 'If overflow error, then cannot be valid
                If Err.Number <> 0 Then 'required to avoid f'up
                    Valid_IP = False
                    Exit Function
                End If
            End If
        Next Pos

        'number of dots
        If Dotpos <> 3 Then
            ' Exactly three dots are required.
            Valid_IP = False
            Exit Function
        End If

        'Return true for all other cases
        Valid_IP = True
        MsgBox(IP & " is Valid", MsgBoxStyle.OkOnly, "IP Validator")

    End Function
    ''' <summary>
    ''' CheckedChanged also fires on the button being cleared, and the Checked test leaves the work
    ''' to the newly chosen one.
    ''' </summary>
    Private Sub RadioButtonSMS_CheckedChanged(sender As Object,
                                          e As System.EventArgs
                                          ) Handles RadioButtonSMS.CheckedChanged

        ' *************************************************************************************
        'Purpose: Switch screen to SMS IO only if checked

        ' Parameters: 

        ' Return Value: 
        ' Fields
        ' Disable: TxtSam_IP, CmdSettings, TxtSam_Dialno, CmdDialNo, CmdDisconnect, ChkATMode, 
        '          CmdConnectTCP, CmdDisConnectTCP
        ' Enable: TxtSam_Phoneno, CmdRead, CmdUpdate

        ' ************************************************************************************

        If RadioButtonSMS.Checked Then
            ' CmdHangUp is enabled while a dial waits for CONNECT, and CmdDisconnect is enabled
            ' once connected. Either is ended before the screen changes link, and each can block
            ' for several seconds.
            If CmdHangUp.Enabled = True Then
                Call CmdHangUp_Click(Me, Nothing)
            End If

            If CmdDisconnect.Enabled = True Then
                Call CmdDisconnect_Click(Me, Nothing)
            End If

            'Hide IP
            TxtSam_IP.Enabled = False
            TxtSam_IP.Visible = False
            'Enable Phoneno
            TxtSam_Phoneno.Enabled = True
            TxtSam_Phoneno.Visible = True

            LblPhone.Visible = True


            'Hide Dialno and Dial
            CmdSettings.Enabled = False
            CmdSettings.Visible = False
            TxtSam_Dialno.Enabled = False
            TxtSam_Dialno.Visible = False
            CmdDialNo.Enabled = False
            CmdDisconnect.Enabled = False
            CmdDialNo.Visible = False
            CmdDisconnect.Visible = False
            'Hide ChkATMode
            ChkATMode.Enabled = False
            ChkATMode.Visible = False

            'Hide TCP Connect and Disconnect
            CmdConnectTCP.Enabled = False
            CmdConnectTCP.Visible = False
            CmdDisconnectTCP.Visible = False
            CmdDisconnectTCP.Enabled = False

            'Enable Read and Update
            CmdRead.Enabled = True
            CmdUpdate.Enabled = True
            CmdLogIn.Enabled = True
            CmdUpdateLogin.Enabled = True

            'Disconnect TCP if there is prev connection
            Try
                ' Connected is read inside Try because the socket may be Nothing or already
                ' closed. In that case the empty Catch skips the disconnect.
                If TCPClientSocket.Connected = True Then
                    Call CmdDisconnectTCP_Click(Me, Nothing)
                End If
            Catch ex As Exception
            End Try
        End If

    End Sub


    Private Sub RadioButtonTCP_CheckedChanged(sender As Object,
                                          e As System.EventArgs
                                          ) Handles RadioButtonTCP.CheckedChanged

        ' *************************************************************************************
        'Purpose: Switch screen to TCP IO only if checked

        ' Parameters: 

        ' Return Value:
        ' Fields
        ' Disable: TxtSam_Phoneno, CmdSettings, TxtSam_Dialno, CmdDialNo, CmdDisconnect, ChkATMode, 
        '          CmdDisconnectTCP, CmdRead, CmdUpdate
        ' Enable: TxtSam_IP, CmdConnectTCP

        ' *************************************************************************************

        If RadioButtonTCP.Checked Then
            If CmdHangUp.Enabled = True Then
                Call CmdHangUp_Click(Me, Nothing)
            End If

            If CmdDisconnect.Enabled = True Then
                Call CmdDisconnect_Click(Me, Nothing)
            End If

            'Enable IP
            TxtSam_IP.Enabled = True
            TxtSam_IP.Visible = True
            'Hide Phoneno
            TxtSam_Phoneno.Enabled = False
            TxtSam_Phoneno.Visible = False
            LblPhone.Visible = False

            'Hide Dialno
            CmdSettings.Enabled = False
            CmdSettings.Visible = False
            TxtSam_Dialno.Enabled = False
            TxtSam_Dialno.Visible = False
            CmdDialNo.Enabled = False
            CmdDisconnect.Enabled = False
            CmdDialNo.Visible = False
            'Hide ChkATMode
            ChkATMode.Enabled = False
            ChkATMode.Visible = False
            'Disable Hangup
            CmdDisconnect.Visible = False

            'Show TCP Connect
            CmdConnectTCP.Enabled = True
            CmdConnectTCP.Visible = True
            CmdDisconnectTCP.Visible = False
            CmdDisconnectTCP.Enabled = False

            'Disable Read and Update
            CmdRead.Enabled = False
            CmdUpdate.Enabled = False
            CmdLogIn.Enabled = False
            CmdUpdateLogin.Enabled = False

            'Disconnect TCP if there is prev connection
            Try
                If TCPClientSocket.Connected = True Then
                    Call CmdDisconnectTCP_Click(Me, Nothing)
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub RadioButtonUDP_CheckedChanged(sender As Object,
                                          e As System.EventArgs
                                          ) Handles RadioButtonUDP.CheckedChanged

        ' *************************************************************************************
        'Purpose: Switch screen to UDP IO only if checked

        ' Parameters: 

        ' Return Value:
        ' Fields
        ' Disable: TxtSam_Phoneno, CmdSettings, TxtSam_Dialno, CmdDialNo, CmdDisconnect, ChkATMode, 
        '          CmdConnectTCP, CmdDisconnectTCP
        ' Enable: TxtSam_IP, CmdRead, CmdUpdate

        ' *************************************************************************************

        If RadioButtonUDP.Checked Then

            If CmdHangUp.Enabled = True Then
                Call CmdHangUp_Click(Me, Nothing)
            End If

            If CmdDisconnect.Enabled = True Then
                Call CmdDisconnect_Click(Me, Nothing)
            End If

            'Enable IP
            TxtSam_IP.Enabled = True
            TxtSam_IP.Visible = True
            'Hide Phoneno
            TxtSam_Phoneno.Enabled = False
            TxtSam_Phoneno.Visible = False
            LblPhone.Visible = False

            'Hide Dialno
            CmdSettings.Enabled = False
            CmdSettings.Visible = False
            TxtSam_Dialno.Enabled = False
            TxtSam_Dialno.Visible = False
            CmdDialNo.Enabled = False
            CmdDisconnect.Enabled = False
            CmdDialNo.Visible = False
            'Hide ChkATMode
            ChkATMode.Enabled = False
            ChkATMode.Visible = False
            'Disable Hangup
            CmdDisconnect.Visible = False

            'Hide TCP Connect and Disconnect
            CmdConnectTCP.Enabled = False
            CmdConnectTCP.Visible = False
            CmdDisconnectTCP.Visible = False
            CmdDisconnectTCP.Enabled = False

            'Enable Read and Update
            CmdRead.Enabled = True
            CmdUpdate.Enabled = True
            CmdLogIn.Enabled = True
            CmdUpdateLogin.Enabled = True

            'Disconnect TCP if there is prev connection
            Try
                If TCPClientSocket.Connected = True Then
                    Call CmdDisconnectTCP_Click(Me, Nothing)
                End If
            Catch ex As Exception
            End Try

        End If
    End Sub


    ''' <summary>
    ''' Unlike the other link handlers, this one does not hang up or disconnect first. Read, Update
    ''' and login stay disabled until CmdDialNo connects.
    ''' </summary>
    Private Sub RadioButtonCSD_CheckedChanged(sender As Object,
                                          e As System.EventArgs
                                          ) Handles RadioButtonCSD.CheckedChanged

        ' *************************************************************************************
        'Purpose: Switch screen to CSD/1XRTT IO only if checked

        ' Parameters: 

        ' Return Value: 
        ' Fields
        ' Disable: Disable TxtSam_IP, CmdSettings, TxtSam_Phoneno, CmdDisconnect, CmdConnectTCP, CmdDisConnectTCP
        ' Enable: TxtSam_Dialno

        ' ************************************************************************************

        If RadioButtonCSD.Checked Then
            'Hide IP
            TxtSam_IP.Enabled = False
            TxtSam_IP.Visible = False
            'Hide Phoneno
            TxtSam_Phoneno.Enabled = False
            TxtSam_Phoneno.Visible = False
            LblPhone.Visible = False

            'Show Dialno and Dial
            CmdSettings.Enabled = False
            CmdSettings.Visible = False
            TxtSam_Dialno.Enabled = True
            TxtSam_Dialno.Visible = True
            CmdDialNo.Enabled = True
            CmdDisconnect.Enabled = False
            CmdDialNo.Visible = True
            CmdDisconnect.Visible = False

            'Show ChkATMode
            ChkATMode.Enabled = True
            ChkATMode.Visible = True


            CmdConnectTCP.Enabled = False
            CmdConnectTCP.Visible = False
            CmdDisconnectTCP.Visible = False
            CmdDisconnectTCP.Enabled = False

            'Disable Read and Update
            CmdRead.Enabled = False
            CmdUpdate.Enabled = False
            CmdLogIn.Enabled = False
            CmdUpdateLogin.Enabled = False

            'Disconnect TCP if there is prev connection
            Try
                If TCPClientSocket.Connected = True Then
                    Call CmdDisconnectTCP_Click(Me, Nothing)
                End If
            Catch ex As Exception

            End Try

        End If



    End Sub

    Private Sub RadioButtonCOM_CheckedChanged(sender As Object,
                                          e As System.EventArgs) Handles RadioButtonCOM.CheckedChanged

        ' *************************************************************************************
        'Purpose: Switch screen to COM IO only if checked

        ' Parameters: 

        ' Return Value:
        ' Fields
        ' Disable: Disable TxtSam_IP, TxtSam_Phoneno, CmdDisconnect, CmdConnectTCP, CmdDisConnectTCP, 
        '          TxtSam_Dialno, CmdDialNo
        '          Disable CmdDisconnect if connected
        ' Enable:  Enable CmdSettings, CmdRead, CmdUpdate

        ' ************************************************************************************

        If RadioButtonCOM.Checked Then

            If CmdHangUp.Enabled = True Then
                Call CmdHangUp_Click(Me, Nothing)
            End If

            If CmdDisconnect.Enabled = True Then
                Call CmdDisconnect_Click(Me, Nothing)
            End If


            'Hide IP
            TxtSam_IP.Enabled = False
            TxtSam_IP.Visible = False
            'Hide Phoneno
            TxtSam_Phoneno.Enabled = False
            TxtSam_Phoneno.Visible = False
            LblPhone.Visible = False

            'Show UART
            CmdSettings.Enabled = True
            CmdSettings.Visible = True

            'Hide Dialno and Dial
            TxtSam_Dialno.Enabled = False
            TxtSam_Dialno.Visible = False
            CmdDialNo.Enabled = False
            CmdDisconnect.Enabled = False
            CmdDialNo.Visible = False
            CmdDisconnect.Visible = False

            'Hide ChkATMode
            ChkATMode.Enabled = False
            ChkATMode.Visible = False

            'Hide TCP Connect and Disconnect
            CmdConnectTCP.Enabled = False
            CmdConnectTCP.Visible = False
            CmdDisconnectTCP.Visible = False
            CmdDisconnectTCP.Enabled = False

            'Enable Read and Update
            CmdRead.Enabled = True
            CmdUpdate.Enabled = True
            CmdLogIn.Enabled = True
            CmdUpdateLogin.Enabled = True


            'Disconnect TCP if there is prev connection
            Try
                If TCPClientSocket.Connected = True Then
                    Call CmdDisconnectTCP_Click(Me, Nothing)
                End If
            Catch ex As Exception
            End Try

        End If
    End Sub

    Private Sub CmdSettings_Click(sender As System.Object, e As System.EventArgs) Handles CmdSettings.Click

        frmUART.Show()
    End Sub
    ''' <summary>
    ''' On Error Resume Next lets every logoff and close step run even if the port is closed,
    ''' TxtSam_IP does not parse or a socket is Nothing. The LineReceived handler is removed last so
    ''' received lines stop reaching this form.
    ''' </summary>
    Private Sub frmFullParameters_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' *************************************************************************************
        'Purpose: On Form Close 
        'End any connection
        'Clear all receive event - IMPORTANT

        ' Parameters: byval does not change parameters behind tha back

        ' Return Value: 

        ' *************************************************************************************

        Dim SendBytes() As Byte
        Dim MyCommand As String
        On Error Resume Next
        ' This is set first so the wait loops in hangup, Send_CSD_Request_On and Toggle_CSD_Mode
        ' stop at their next pass. Those loops may still be running under DoEvents.
        cancelform = True

        'Logoff for COM
        If RadioButtonCOM.Checked = True Then
            frmSam.SamSerialPort.Write("AT$LOGOFF" & vbCrLf)
        End If

        'Logoff for UDP
        If RadioButtonUDP.Checked = True Then

            MyCommand = "AT$LOGOFF" & vbCrLf
            SendBytes = Encoding.ASCII.GetBytes(MyCommand)

            RemoteUDPEndPoint = New IPEndPoint(IPAddress.Parse(TxtSam_IP.Text), SamRUDPCmdPort)
            ' The receive is posted before the send so a reply to the logoff has a pending read.
            If UDPReceive Is Nothing Then UDPReceive = UDPSocket.BeginReceiveFrom(readBuffer, 0, READ_BUFFER_SIZE, SocketFlags.None, RemoteUDPEndPoint, AddressOf UDPStreamReceiver, Nothing)
            UDPSocket.SendTo(SendBytes, 0, SendBytes.Length, SocketFlags.None, RemoteUDPEndPoint)
        End If

        UDPSocket.Close()

        'Disconnect if connected and close remoteclient
        TCPClientSocket.Close()

        'Clear the line event

        RemoveHandler LineReceived, AddressOf OnLineReceived

    End Sub

    ''' <summary>
    ''' timer100ms is the one countdown shared by every wait loop in this form, with one unit per
    ''' tick: 10 is 1 second, 30 is 3 and 600 is 60. Starting a new wait overwrites any wait in
    ''' progress.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick

        ' *************************************************************************************
        'Purpose: Timer1 function - Reduce to zero at 100ms per Interval

        ' Parameters:byval does not change parameters behind tha back

        ' Return Value:
        ' *************************************************************************************

        If timer100ms > 0 Then
            ' The count stops at zero because the loops test for exactly zero.
            timer100ms -= 1
        End If

    End Sub

    Private Sub Timer2_Tick(sender As System.Object, e As System.EventArgs) Handles Timer2.Tick

        ' *************************************************************************************
        'Purpose: Copy text from TxtTerm in frmSam to frmParam if more text has been received

        ' Parameters: byval does not change parameters behind tha back

        ' Return Value: TxtTerm on frmParam

        ' *************************************************************************************

        Try
            ' The length test stops the two terminals echoing forever. After this copy both
            ' lengths match, so TxtTerm_TextChanged does not write back. Text of equal length but
            ' different content is not copied.
            If Len(frmSam.TxtTerm.Text) <> Len(Me.TxtTerm.Text) Then
                Me.TxtTerm.Text = frmSam.TxtTerm.Text
                Me.TxtTerm.SelectionStart = Len(Me.TxtTerm.Text)
                Me.TxtTerm.ScrollToCaret()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub TxtTerm_TextChanged(sender As Object, e As System.EventArgs) Handles TxtTerm.TextChanged

        ' *************************************************************************************
        'Purpose: Copy text from frmParam to TxtTerm in frmSam if more text has been entered in 
        'frmParam

        ' Parameters: byval does not change parameters behind tha back

        ' Return Value: TxtTerm on frmSam

        ' *************************************************************************************
        If Len(Me.TxtTerm.Text) <> Len(frmSam.TxtTerm.Text) Then
            ' This also runs right after Timer2 copies from frmSam, but the length test is then
            ' false, so nothing is written back.
            frmSam.TxtTerm.Text = Me.TxtTerm.Text
            frmSam.TxtTerm.SelectionStart = Len(frmSam.TxtTerm.Text)
            frmSam.TxtTerm.ScrollToCaret()
        End If

    End Sub

    Private Sub CmdDialNo_Click(sender As Object, e As System.EventArgs) Handles CmdDialNo.Click

        ' *************************************************************************************
        'Purpose: Dial phone number and get login

        ' --> sys login

        ' Parameters:

        ' Return Value:

        ' Fields
        ' Disable: Enable CmdDialNo, Disable CmdHangUp
        ' Enable: Enable CmdHangUp, Disable CmdDialNo, CmdDisconnect, Disable TxtSam_Dialno 

        ' *************************************************************************************

        Dim cnt As Integer
        Dim Response As String
        Dim flag As Boolean

        Me.CmdDialNo.Enabled = False
        Me.CmdDialNo.Visible = False
        Me.TxtSam_Dialno.Enabled = False
        Me.CmdHangUp.Enabled = True
        Me.CmdHangUp.Visible = True
        StatusStripCSD.Text = " Calling " & Me.TxtSam_Dialno.Text & "... "

        frmSam.SamSerialPort.Write("ATD" & Me.TxtSam_Dialno.Text & vbCrLf)

        'Check for CONNECT String, 60 seconds wait max

        timer100ms = 600

        ' timer100ms was just set to 600 ticks, the 60 second limit. Earlier buffered text is
        ' dropped so it is not parsed as a reply to this dial.
        UARTInbuff = ""
        flag = False
        Do Until flag = True Or timer100ms = 0 Or cancelform = True

            ' The form timer only ticks while messages are pumped. Without DoEvents, timer100ms
            ' never reaches zero and the loop never ends.
            Application.DoEvents()

            ' UARTInbuff is filled outside this method, and one LF-terminated line is taken off
            ' per pass. With "OK" CR LF "CONNECT 9600" CR LF buffered, Response becomes "OK" CR LF
            ' and the rest stays for the next pass.
            If InStr(UARTInbuff, vbLf) Then

                Response = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)

                'Look for CONNECT
                If InStr(Response, "CONNECT") Then
                    flag = True
                    Me.CmdDialNo.Visible = False
                    Me.CmdDisconnect.Enabled = True
                    Me.CmdDisconnect.Visible = True
                    Me.CmdHangUp.Enabled = False
                    Me.CmdHangUp.Visible = False

                    StatusStripCSD.Text = " Connected"

                    ' The AT mode path also enables the login buttons, while the request path
                    ' enables only Read and Update.
                    If ChkATMode.Checked = True Then
                        cnt = 0
                        flag = False
                        ' There are up to four attempts (cnt 0 to 3). Each waits 1 second, sends,
                        ' then waits up to 3 seconds, about 16 seconds in all.
                        Do Until cnt > 3 Or flag = True
                            If Toggle_CSD_Mode("Switched Remote AT Command Mode") = True Then
                                flag = True
                                Me.CmdRead.Enabled = True
                                Me.CmdUpdate.Enabled = True
                                Me.CmdLogIn.Enabled = True
                                CmdUpdateLogin.Enabled = True
                            End If
                            cnt += 1
                        Loop
                    Else
                        cnt = 0
                        flag = False
                        Do Until cnt > 3 Or flag = True
                            If Send_CSD_Request_On("$CSDREMOTEREQUEST: ON") = True Then
                                flag = True
                                Me.CmdRead.Enabled = True
                                Me.CmdUpdate.Enabled = True
                            End If
                            cnt += 1
                        Loop
                    End If

                    ' The call stays up even if every attempt above failed, and Disconnect stays
                    ' enabled to end it.
                    Exit Sub
                End If

                ' BUSY, NO CARRIER and NO DIALTONE end the wait. These and the 60 second timeout
                ' all fall through to hangup.
                If InStr(Response, "BUSY") Then
                    flag = True
                End If

                If InStr(Response, "NO CARRIER") Then
                    flag = True
                End If

                If InStr(Response, "NO DIALTONE") Then
                    flag = True

                End If

            End If
        Loop

        'Return to ready state
        Call hangup()
        ' The dial controls are restored here whatever reply hangup received.
        Me.CmdDialNo.Enabled = True
        Me.CmdDialNo.Visible = True
        Me.TxtSam_Dialno.Enabled = True
        Me.CmdHangUp.Enabled = False
        Me.CmdHangUp.Visible = False

    End Sub

    Private Sub CmdDisconnect_Click(sender As System.Object, e As System.EventArgs) Handles CmdDisconnect.Click

        ' *************************************************************************************
        'Purpose: Send "+++" to return to ready state after login

        ' Parameters:

        ' Return Value:

        ' Response check OK or NO CARRIER

        ' Fields
        ' Disable: CmdDisconnect

        ' *************************************************************************************

        Dim cnt As Integer
        Dim Response As String
        Dim flag As Boolean

        cnt = 0
        UARTInbuff = ""

        flag = False
        ' Up to four escape attempts are made, and hangup below is sent whether or not one was
        ' confirmed.
        Do Until cnt > 3 Or flag = True
            ' The escape needs quiet time on both sides of "+++": 10 ticks (1 second) before and
            ' after, then up to 3 seconds for the reply.
            timer100ms = 10
            Do Until timer100ms = 0
                Application.DoEvents()
            Loop

            frmSam.SamSerialPort.Write("+++")
            timer100ms = 10
            Do Until timer100ms = 0
                Application.DoEvents()
            Loop

            timer100ms = 30
            Do Until flag = True Or timer100ms = 0

                Application.DoEvents()

                If InStr(UARTInbuff, vbLf) Then

                    Response = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                    UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)
                    ' These are prefix tests that ignore case: the line must start with "OK" or
                    ' with the 10 characters "NO CARRIER". Blank lines left by CR LF pairs fail
                    ' both and are dropped.
                    If StrComp(Mid(Response, 1, 2), "OK", vbTextCompare) = 0 Or StrComp(Mid(Response, 1, 10), "NO CARRIER", vbTextCompare) = 0 Then
                        flag = True
                    End If
                End If
            Loop

            cnt += 1
        Loop


        Call hangup()

    End Sub

    Private Function Send_CSD_Request_On(ByVal response As String) As Boolean
        Dim replyline As String
        Dim flag As Boolean


        'CSD Request On


        timer100ms = 10
        Do Until timer100ms = 0
            Application.DoEvents()
        Loop

        ' This command ends with CR alone, like ATH, while ATD and the logoff command use CR LF.
        frmSam.SamSerialPort.Write("AT$CSDREMOTEREQUESTON" & vbCr)

        timer100ms = 30
        UARTInbuff = ""
        flag = False
        Do Until flag = True Or timer100ms = 0 Or cancelform = True

            Application.DoEvents()

            If InStr(UARTInbuff, vbLf) Then

                replyline = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)
                ' Only the start of a line is matched, ignoring case, so "$CSDREMOTEREQUEST: ON"
                ' followed by anything still counts.
                If StrComp(Mid(replyline, 1, Len(response)), response, vbTextCompare) = 0 Then
                    flag = True

                End If
            End If
        Loop

        Send_CSD_Request_On = flag

    End Function

    Private Function Toggle_CSD_Mode(ByVal response As String) As Boolean
        Dim replyline As String
        Dim flag As Boolean

        timer100ms = 10
        Do Until timer100ms = 0
            Application.DoEvents()
        Loop

        ' Three ESC characters are sent, and success is judged only by the reply line passed in.
        frmSam.SamSerialPort.Write(Chr(27) & Chr(27) & Chr(27))

        timer100ms = 30
        UARTInbuff = ""
        flag = False
        Do Until flag = True Or timer100ms = 0 Or cancelform = True

            Application.DoEvents()

            If InStr(UARTInbuff, vbLf) Then

                replyline = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)
                If StrComp(Mid(replyline, 1, Len(response)), response, vbTextCompare) = 0 Then
                    flag = True

                End If
            End If
        Loop

        Toggle_CSD_Mode = flag

    End Function


    Private Sub CmdHangUp_Click(sender As System.Object, e As System.EventArgs) Handles CmdHangUp.Click

        ' *************************************************************************************
        'Purpose: Send "ATH" to SAM 3T

        ' Parameters: Response from SAM 3T

        ' Return Value: Disconnect, end session

        ' *************************************************************************************
        hangup()

    End Sub
    Private Sub hangup()
        Dim Response As String
        Dim flag As Boolean
        
        ' The button is disabled before the wait so a second hangup cannot start while DoEvents
        ' lets clicks through.
        Me.CmdHangUp.Enabled = False
        
        frmSam.SamSerialPort.Write("ATH" & vbCr)

        'Check for 3 seconds, in between can be aborted by closing the form
        timer100ms = 30
        UARTInbuff = ""
        flag = False
        Do Until flag = True Or timer100ms = 0 Or cancelform = True

            Application.DoEvents()

            If InStr(UARTInbuff, vbLf) Then

                Response = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)
                If StrComp(Mid(Response, 1, 2), "OK", vbTextCompare) = 0 Or StrComp(Mid(Response, 1, 10), "NO CARRIER", vbTextCompare) = 0 Then
                    flag = True

                    Me.CmdDialNo.Enabled = True
                    Me.CmdDialNo.Visible = True
                    Me.TxtSam_Dialno.Enabled = True
                    Me.TxtSam_Dialno.Visible = True
                    Me.CmdDisconnect.Enabled = False
                    Me.CmdDisconnect.Visible = False

                    Me.CmdHangUp.Enabled = False
                    Me.CmdHangUp.Visible = False

                    ' Buttons are reset only when OK or NO CARRIER arrives. After the 3 second
                    ' timeout or a form close they are left as they were.
                    StatusStripCSD.Text = " Not connect "

                    Me.CmdRead.Enabled = False
                    Me.CmdUpdate.Enabled = False
                    Me.CmdLogIn.Enabled = False
                    Me.CmdUpdateLogin.Enabled = False
                    Exit Do
                End If

            End If
        Loop
    End Sub

    Private Sub frmFullParameters_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' *************************************************************************************
        'Purpose: Terminate for connection and Disposing of objects

        ' Parameters: 

        ' Return Value:

        ' *************************************************************************************

        Me.Dispose()

    End Sub

End Class
