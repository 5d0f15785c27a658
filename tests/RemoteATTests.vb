Imports System.IO

' AT Command (frmRemoteAT): each way to the remote unit, logged in like a user, and its error paths.
Public Class RemoteATTests
    Private Const User As String = "op1", Pass As String = "secret7"

    ' Opens AT Command from the main window's menu, picks the way and types the login (Nothing:
    ' keeps what the form filled in from the saved settings).
    Private Function OpenAT(way As String, Optional password As String = Pass) As SAM3TTERMINAL.frmRemoteAT
        Forms.frmSam.Show()
        Forms.frmSam.ATToolStripMenuItem.PerformClick()
        Dim f = Forms.frmRemoteAT
        Assert.True(WaitFor(Function() f.Visible, 5))
        f.GroupBox1.Controls.OfType(Of RadioButton).First(Function(r) r.Text = way).Checked = True
        If password Is Nothing Then Return f
        f.TxtLoginUsername.Text = User
        f.TxtLoginPassword.Text = password
        Return f
    End Function

    ' Sends the command as the user does and waits for the text in the answer box.
    Private Sub Send(f As SAM3TTERMINAL.frmRemoteAT, command As String, answer As String)
        f.txtSend.Text = command
        f.CmdSend.PerformClick()
        Assert.True(WaitFor(Function() f.txtOutput.Text.Contains(answer), 5), f.txtOutput.Text)
    End Sub

    Private Sub LogIn(f As SAM3TTERMINAL.frmRemoteAT, answer As String)
        f.CmdLogIn.PerformClick()
        Assert.True(WaitFor(Function() f.txtOutput.Text.Contains("$LOGIN: " & answer), 5), f.txtOutput.Text)
    End Sub

    <Fact>
    Public Sub TcpConnectsLogsInSendsAndDisconnects()
        Using stub As New Stub("--login", User & "," & Pass)
            RunUi(Sub()
                      Dim f = OpenAT("TCP")
                      f.TxtServerIP.Text = stub.Address
                      f.CmdConnectTCP.PerformClick()
                      Assert.True(WaitFor(Function() f.CmdSend.Enabled, 5), f.StatusStripTCP.Text)
                      Assert.Equal(" Connected ", f.StatusStripTCP.Text)
                      Send(f, "AT+CSQ", "Required Login")
                      LogIn(f, "SUCCESSFUL")
                      Send(f, "AT+CSQ", "+CSQ: ")
                      f.CmdDisconnectTCP.PerformClick()
                      Assert.True(WaitFor(Function() f.CmdConnectTCP.Visible, 5), f.StatusStripTCP.Text)
                      Assert.False(f.CmdSend.Enabled)
                      Assert.Empty(Messages)
                  End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub UdpRefusesAWrongPasswordThenLogsInAndSends()
        Using stub As New Stub("--login", User & "," & Pass)
            RunUi(Sub()
                      Dim f = OpenAT("UDP", "wrong")
                      f.TxtSam_IP.Text = stub.Address
                      LogIn(f, "FAILED")
                      Send(f, "AT+CSQ", "Required Login")
                      f.TxtLoginPassword.Text = Pass
                      LogIn(f, "SUCCESSFUL")
                      Send(f, "AT+CSQ", "+CSQ: ")
                  End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub CsdDialsLogsInSendsAndDisconnects()
        Using stub As New Stub("--login", User & "," & Pass)
            RunUi(Sub()
                      Dim f = OpenAT("CSD")
                      f.TxtSam_Dialno.Text = "0999999999"
                      f.CmdDialNo.PerformClick()
                      Assert.True(WaitFor(Function() f.txtOutput.Text.Contains("NO CARRIER"), 3), f.txtOutput.Text)
                      Assert.True(f.CmdDialNo.Visible AndAlso f.CmdDialNo.Enabled AndAlso f.TxtSam_Dialno.Enabled)
                      f.TxtSam_Dialno.Text = stub.Number
                      f.CmdDialNo.PerformClick()
                      Assert.Equal(" Connected", f.StatusStripCSD.Text)
                      Assert.True(File.Exists(stub.Carrier))
                      LogIn(f, "SUCCESSFUL")
                      Send(f, "AT+CSQ", "+CSQ: ")
                      f.CmdDisconnect.PerformClick()
                      Assert.True(f.CmdDialNo.Visible AndAlso f.CmdDialNo.Enabled)
                      Assert.False(f.CmdSend.Enabled)
                      Assert.False(File.Exists(stub.Carrier))
                  End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub SmsLogsInWithTheSavedLoginAndShowsTheAnswerMessage()
        Using stub As New Stub("--login", User & "," & Pass)
            ' As Detect Modem leaves them after a login.
            SetSetting("LoginUsername", User)
            SetSetting("LoginPassword", SAM3TTERMINAL.module1.encrypt_datalen16(Pass, User))
            RunUi(Sub()
                      Dim f = OpenAT("SMS", Nothing)
                      f.TxtSam_Phoneno.Text = stub.Number
                      LogIn(f, "SUCCESSFUL")
                      Send(f, "AT+CSQ", "+CSQ: ")
                      Assert.Contains("+CMT: """ & stub.Number & """", f.txtOutput.Text)
                  End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub RefusesAnInvalidAddressAndSendingOverTcpUnconnected()
        Using stub As New Stub()
            RunUi(Sub()
                      Dim f = OpenAT("TCP")
                      Assert.False(f.CmdSend.Enabled OrElse f.CmdLogIn.Enabled)
                      f.TxtServerIP.Text = "no.such.host.invalid"
                      f.CmdConnectTCP.PerformClick()
                      Assert.Equal("Invalid IP addresss", Messages.Last())
                      Assert.True(f.CmdConnectTCP.Visible)
                      Assert.False(f.CmdSend.Enabled OrElse f.CmdLogIn.Enabled)
                      Messages.Clear()
                      f.RadioButtonUDP.Checked = True
                      f.TxtSam_IP.Text = "no.such.host.invalid"
                      f.CmdSend.PerformClick()
                      Assert.Equal("Invalid IP addresss", Messages.Last())
                      Assert.True(f.CmdSend.Enabled)
                  End Sub)
        End Using
    End Sub
End Class
