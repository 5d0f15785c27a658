Imports System.Net
Imports System.Net.Sockets
Partial Public Class frmFullParameters
    Inherits System.Windows.Forms.Form
    Function asktcp_string1(atcommand As String, response As String) As String 'repsonse is xxx: , gets the remainder after response as return value
        Dim cmdtosend As Byte() = System.Text.ASCIIEncoding.ASCII.GetBytes(atcommand & vbCrLf)
        TCPClientSocket.Send(cmdtosend, 0, cmdtosend.Length, SocketFlags.None)
        timer100ms = 100
        ' Clears leftover text so an earlier reply is not read as the answer.
        PSDInbuff = ""
        asktcp_string1 = ""
        Dim gotit As Boolean = False
        Dim tempstring As String
        ' Returns when an answer is found, an OK line arrives, the wait is cancelled, or
        ' timer100ms reaches zero. The loop depends on timer100ms being brought down outside this
        ' method.
        While gotit = False And timer100ms <> 0 And cancelform = False
            ' Keeps the form's events running so PSDInbuff can fill while this waits.
            Application.DoEvents()
            ' A line only counts once its LF has arrived, so a reply split across receives waits
            ' for the rest. The kept line still ends in CR LF, and the value is cut at the CR.
            If InStr(PSDInbuff, vbLf) <> 0 Then 'End of string
                tempstring = Mid(PSDInbuff, 1, InStr(PSDInbuff, vbLf))
                PSDInbuff = Mid(PSDInbuff, InStr(PSDInbuff, vbLf) + 1)
                If StrComp(Mid(tempstring, 1, Len(response)), response, vbTextCompare) = 0 Then
                    tempstring = Mid(tempstring, Len(response) + 1)
                    ' For example, with "SN:1234" CR LF and response "SN:", this gives "1234". The
                    ' prefix match ignores case.
                    asktcp_string1 = Mid(tempstring, 1, InStr(tempstring, vbCr) - 1)
                    gotit = True
                End If
                ' An "OK" line ends the wait even with no match, so the caller gets an empty
                ' string when the named answer never came.
                If StrComp(Mid(tempstring, 1, 2), "OK", vbTextCompare) = 0 Then gotit = True
            End If
        End While
    End Function
    Function asktcp_string2(atcommand As String, minimumlen As Integer) As String
        Dim cmdtosend As Byte() = System.Text.ASCIIEncoding.ASCII.GetBytes(atcommand & vbCrLf)
        TCPClientSocket.Send(cmdtosend, 0, cmdtosend.Length, SocketFlags.None)
        timer100ms = 100
        PSDInbuff = ""
        asktcp_string2 = ""
        Dim gotit As Boolean = False
        Dim tempstring As String
        While gotit = False And timer100ms <> 0 And cancelform = False
            Application.DoEvents()
            If InStr(PSDInbuff, vbLf) <> 0 Then 'End of string
                tempstring = Mid(PSDInbuff, 1, InStr(PSDInbuff, vbLf))
                PSDInbuff = Mid(PSDInbuff, InStr(PSDInbuff, vbLf) + 1)
                ' The length includes the trailing CR and LF, so "12345" CR LF counts as 7.
                If Len(tempstring) >= minimumlen Then
                    asktcp_string2 = Mid(tempstring, 1, InStr(tempstring, vbCr) - 1)
                    gotit = True
                End If
                If StrComp(Mid(tempstring, 1, 2), "OK", vbTextCompare) = 0 Then gotit = True
            End If
        End While
    End Function
    Function askudp_string1(atcommand As String, response As String) As String 'repsonse is xxx: , gets the remainder after response as return value
        Dim cmdtosend As Byte() = System.Text.ASCIIEncoding.ASCII.GetBytes(atcommand & vbCrLf)
        RemoteUDPEndPoint = New IPEndPoint(IPAddress.Parse(TxtSam_IP.Text), SamRUDPCmdPort)
        ' The receive is posted before the command goes out, so an early reply is not missed. One
        ' datagram of up to READ_BUFFER_SIZE bytes fills readBuffer.
        If UDPReceive Is Nothing Then UDPReceive = UDPSocket.BeginReceiveFrom(readBuffer, 0, READ_BUFFER_SIZE, 0, RemoteUDPEndPoint, AddressOf UDPStreamReceiver, Nothing)
        UDPSocket.SendTo(cmdtosend, 0, cmdtosend.Length, SocketFlags.None, RemoteUDPEndPoint)
        timer100ms = 100
        PSDInbuff = ""
        askudp_string1 = ""
        Dim gotit As Boolean = False
        Dim tempstring As String
        While gotit = False And timer100ms <> 0 And cancelform = False
            Application.DoEvents()
            If InStr(PSDInbuff, vbLf) <> 0 Then 'End of string
                tempstring = Mid(PSDInbuff, 1, InStr(PSDInbuff, vbLf))
                PSDInbuff = Mid(PSDInbuff, InStr(PSDInbuff, vbLf) + 1)
                If StrComp(Mid(tempstring, 1, Len(response)), response, vbTextCompare) = 0 Then
                    tempstring = Mid(tempstring, Len(response) + 1)
                    askudp_string1 = Mid(tempstring, 1, InStr(tempstring, vbCr) - 1)
                    gotit = True
                End If
                If StrComp(Mid(tempstring, 1, 2), "OK", vbTextCompare) = 0 Then gotit = True
            End If
        End While
    End Function
    Function askudp_string2(atcommand As String, minimumlen As Integer) As String
        Dim cmdtosend As Byte() = System.Text.ASCIIEncoding.ASCII.GetBytes(atcommand & vbCrLf)
        RemoteUDPEndPoint = New IPEndPoint(IPAddress.Parse(TxtSam_IP.Text), SamRUDPCmdPort)
        If UDPReceive Is Nothing Then UDPReceive = UDPSocket.BeginReceiveFrom(readBuffer, 0, READ_BUFFER_SIZE, 0, RemoteUDPEndPoint, AddressOf UDPStreamReceiver, Nothing)
        UDPSocket.SendTo(cmdtosend, 0, cmdtosend.Length, SocketFlags.None, RemoteUDPEndPoint)
        timer100ms = 100
        PSDInbuff = ""
        askudp_string2 = ""
        Dim gotit As Boolean = False
        Dim tempstring As String
        While gotit = False And timer100ms <> 0 And cancelform = False
            Application.DoEvents()
            If InStr(PSDInbuff, vbLf) <> 0 Then 'End of string
                tempstring = Mid(PSDInbuff, 1, InStr(PSDInbuff, vbLf))
                PSDInbuff = Mid(PSDInbuff, InStr(PSDInbuff, vbLf) + 1)
                If Len(tempstring) >= minimumlen Then
                    askudp_string2 = Mid(tempstring, 1, InStr(tempstring, vbCr) - 1)
                    gotit = True
                End If
                If StrComp(Mid(tempstring, 1, 2), "OK", vbTextCompare) = 0 Then gotit = True
            End If
        End While
    End Function
    ''' <summary>
    ''' Returns True only on a "+CMGS:" line. ERROR, a timeout or a cancel returns False.
    ''' </summary>
    Function send_sms(sms As String, phoneno As String) As Boolean
        frmSam.SamSerialPort.Write("AT+CMGS=" & phoneno & vbCr)
        timer100ms = 10
        UARTInbuff = ""
        Dim gotit As Boolean = False
        Dim fullstring As String
        While gotit = False And timer100ms <> 0 And cancelform = False
            Application.DoEvents()
            If InStr(UARTInbuff, ">") <> 0 Then
                gotit = True
            End If
        End While
        ' No ">" prompt in time means the message text is never written.
        If timer100ms = 0 Then Return False
        ' Chr(26) (Ctrl-Z) ends the message text in AT text mode and asks the modem to send it.
        frmSam.SamSerialPort.Write(sms & Chr(26))
        timer100ms = 150
        UARTInbuff = ""
        gotit = False
        While gotit = False And timer100ms <> 0 And cancelform = False
            Application.DoEvents()
            If InStr(UARTInbuff, vbLf) <> 0 Then 'End of string
                fullstring = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)
                If StrComp(Mid(fullstring, 1, 6), "+CMGS:", vbTextCompare) = 0 Then
                    gotit = True
                    Return True
                End If
                If StrComp(Mid(fullstring, 1, 5), "ERROR", vbTextCompare) = 0 Then
                    gotit = True
                    Return False
                End If
            End If
        End While
        Return False
    End Function
End Class
