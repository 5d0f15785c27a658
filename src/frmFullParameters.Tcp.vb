Partial Public Class frmFullParameters
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on a thread-pool thread. TCPClientSocket, RemoteTCPEndPoint and readBuffer must be set
    ''' before BeginConnect.
    ''' </summary>
    Private Sub TCPConnectCallBack(ByVal ar As IAsyncResult)
        Try
            'Called when remote host answer to TCPClientSocket.BegingConnect
            'EndConnect must been done in this callback
            TCPClientSocket.EndConnect(ar)

            'Start to wait for incomming data
            'This will call the TCPStreamReceiver function when there is incomming data
            TCPClientSocket.BeginReceiveFrom(readBuffer, 0, READ_BUFFER_SIZE, 0, RemoteTCPEndPoint, New AsyncCallback(AddressOf TCPStreamReceiver), Nothing)

            'Connection done, we can change the button connect/disconnect
            'update_user_controls() modify a form control, Ihis is urgently done by .Invoke
            'Basic Conrol .invoke allow any thread to call update_user_controls even if update_user_controls 
            'has not be created by that thread
            If Me.CmdConnectTCP.InvokeRequired = True Then
                Me.CmdConnectTCP.Invoke(New update_user_controls_Delegate(AddressOf update_user_controls))
            Else
                update_user_controls()
            End If
        Catch ex As Exception
            'Some error occured !
            TCPClientSocket.Close()     ' the failed socket is not used again; Connect makes a new one
            MsgBox(ex.ToString)
            ' After a failed connect, Connected is False, so this puts the buttons back to the
            ' disconnected layout.
            If Me.CmdConnectTCP.InvokeRequired = True Then
                Me.CmdConnectTCP.Invoke(New update_user_controls_Delegate(AddressOf update_user_controls))
            Else
                update_user_controls()
            End If
            Exit Sub
        End Try
    End Sub

    Private Sub TCPDisConnectCallBack(ByVal ar As IAsyncResult)
        Try
            'Called when remote host answer to TCPClientSocket.BeginDisconnect()
            'EndDisconnect must been done in this Callback

            TCPClientSocket.EndDisconnect(ar)

            'Disconnect has been done, so we can change button to update_user_controls/Connect now
            If Me.CmdDisconnectTCP.InvokeRequired = True Then
                Me.CmdDisconnectTCP.Invoke(New update_user_controls_Delegate(AddressOf update_user_controls))
            Else
                update_user_controls()
            End If
            ' The controls are updated before Close, while Connected still reflects the finished
            ' disconnect.
            TCPClientSocket.Close()
        Catch ex As Exception
            'Some error occured !
            MsgBox(ex.ToString)
            If Me.CmdDisconnectTCP.InvokeRequired = True Then
                Me.CmdDisconnectTCP.Invoke(New update_user_controls_Delegate(AddressOf update_user_controls))
            Else
                update_user_controls()
            End If
            Exit Sub
        End Try
    End Sub
    Private Sub TCPStreamReceiver(ByVal ar As IAsyncResult)
        Dim bytesRead As Integer
        Dim linebuf As String

        'Called when there is incoming data from remote host.
        'We have to call EndReceive() when there is incomming data.
        Try
            'EndReceive() gets number of read data into "bytesRead" variable and return the incomming stream

            bytesRead = TCPClientSocket.EndReceiveFrom(ar, RemoteTCPEndPoint)

            'bytesRead = number of read byte(s)
            If (bytesRead > 0) Then
                'For reading data stream, we have to keep reading from socket until there is no more data
                'ready to read. This is the case when remote host as stop to send some data.
                'There is no obvious way to know when remote host had done, the only one is to check when
                'there is no data to read from socket. So we are going to run again the reading process
                'for getting reading callback without waiting for a reading event. Reading event is only
                'done when there is more data received after socket have checked that there is no more data
                'to read.
                'To prevent any data skipping between this function and the next running TCPStreamReceiver(),
                'you MUST read ALWAYS all available DATA in the socket.

                'Handle data


                linebuf = System.Text.ASCIIEncoding.ASCII.GetString(readBuffer, 0, bytesRead)
                ' Raised on the socket's callback thread, not the UI thread, so handlers must
                ' marshal before touching controls. One event carries one receive's bytes, which
                ' may hold part of a line or several lines. ASCII decoding turns any byte above
                ' 127 into "?".
                RaiseEvent LineReceived(linebuf)

                'Process next reading event
                TCPClientSocket.BeginReceiveFrom(readBuffer, 0, READ_BUFFER_SIZE, 0, RemoteTCPEndPoint, New AsyncCallback(AddressOf TCPStreamReceiver), Nothing)

            Else
                ' A zero-byte read means the remote host closed its side. An empty string signals
                ' this to listeners, and no new receive is started, so reading stops here.
                linebuf = ""
                RaiseEvent LineReceived(linebuf)
            End If

        Catch ex As Exception
            ' Any receive error also ends the read loop without notice, because BeginReceiveFrom
            ' is not called again.
            Exit Sub
        End Try

    End Sub
    Private Sub CmdDisconnectTCP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDisconnectTCP.Click
        ' If BeginDisconnect throws, for example when the socket is Nothing or not connected, the
        ' handler below forces the disconnected layout without going through update_user_controls.
        On Error GoTo CanNotDisconnect

        StatusStripTCP.Text = " Disconnecting... "

        TCPClientSocket.BeginDisconnect(False, New AsyncCallback(AddressOf TCPDisConnectCallBack), Nothing)

        Exit Sub


CanNotDisconnect:
        CmdConnectTCP.Enabled = True
        CmdConnectTCP.Visible = True
        CmdDisconnectTCP.Enabled = False
        CmdDisconnectTCP.Visible = False
        CmdRead.Enabled = False
        CmdUpdate.Enabled = False
        CmdLogIn.Enabled = False
        CmdUpdateLogin.Enabled = False
        TxtSam_IP.Enabled = True
        StatusStripTCP.Text = " Not connect "


    End Sub
    ''' <summary>
    ''' Reads Connected, which only reflects the last socket operation. The status text always
    ''' changes, but buttons change only in TCP mode. TxtSam_IP is enabled here on disconnect and
    ''' never disabled.
    ''' </summary>
    Private Sub update_user_controls()
        If TCPClientSocket.Connected Then
            StatusStripTCP.Text = " Connected "
            If RadioButtonTCP.Checked Then
                CmdConnectTCP.Enabled = False
                CmdConnectTCP.Visible = False
                CmdDisconnectTCP.Enabled = True
                CmdDisconnectTCP.Visible = True
                CmdRead.Enabled = True
                CmdUpdate.Enabled = True
                CmdLogIn.Enabled = True
                CmdUpdateLogin.Enabled = True
            End If
        End If
        If TCPClientSocket.Connected = False Then
            StatusStripTCP.Text = " Not Connect "
            If RadioButtonTCP.Checked Then
                CmdConnectTCP.Enabled = True
                CmdConnectTCP.Visible = True
                CmdDisconnectTCP.Enabled = False
                CmdDisconnectTCP.Visible = False
                CmdRead.Enabled = False
                CmdUpdate.Enabled = False
                CmdLogIn.Enabled = False
                CmdUpdateLogin.Enabled = False
                TxtSam_IP.Enabled = True
            End If
        End If
    End Sub
    Private Sub show_rx_data(ByVal data As String)
        ' Appends to frmSam's terminal rather than this form's TxtTerm, and must run on the UI
        ' thread.
        frmSam.TxtTerm.AppendText(data)
    End Sub
End Class
