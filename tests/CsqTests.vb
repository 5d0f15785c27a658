Imports SAM3TTERMINAL

''' <summary>
''' CSQ Signal Bar (frmCSQ), opened from the main menu: log in, poll AT+CSQ every 2 s and show the
''' stand-in's signal over COM, CSD, TCP and UDP; Stop stops; leaving the form over COM logs off.
''' </summary>
Public Class CsqTests
    Private Const User As String = "user", Pass As String = "secret"

    Private Function OpenCsq() As frmCSQ
        Forms.frmSam.Show()
        Forms.frmSam.CSQToolStripMenuItem.PerformClick()
        Dim csq = Forms.frmCSQ
        Assert.True(WaitFor(Function() csq.Visible, 5))
        Return csq
    End Function

    ''' <summary>Logs in as a user does, starts the polling and waits for the stand-in's signal.</summary>
    Private Sub LogInAndPoll(csq As frmCSQ, rssi As Integer)
        csq.TxtLoginUsername.Text = User
        csq.TxtLoginPassword.Text = Pass
        csq.CmdLogIn.PerformClick()
        csq.CmdStartCSQ.PerformClick()
        Assert.True(WaitFor(Function() csq.CSQLabel.Text = "CSQ Signal = " & rssi, 4), csq.CSQLabel.Text & " / " & Forms.frmSam.TxtTerm.Text)
    End Sub

    Private Function Polls() As Integer
        Return (Forms.frmSam.TxtTerm.Text.Length - Forms.frmSam.TxtTerm.Text.Replace("+CSQ:", "").Length) \ 5
    End Function

    <Fact>
    Public Sub ComPollShowsTheSignalAndStopStopsIt()
        Using stub As New Stub("--rssi", "7", "--login", User & "," & Pass)
            RunUi(Sub()
                      Dim csq = OpenCsq()
                      Assert.True(csq.RadioButtonCOM.Checked)
                      LogInAndPoll(csq, 7)
                      csq.CmdStopCSQ.PerformClick()
                      Dim n = Polls()
                      Pause(4.5)
                      Assert.Equal(n, Polls())
                      Assert.True(csq.CmdStartCSQ.Visible And Not csq.CmdStopCSQ.Visible)
                  End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub LeavingTheFormOverComLogsOff()
        Using stub As New Stub("--rssi", "9", "--login", User & "," & Pass)
            RunUi(Sub()
                      Dim csq = OpenCsq()
                      LogInAndPoll(csq, 9)
                      csq.CmdStopCSQ.PerformClick()
                      csq.Close()
                      TypeKeys(Forms.frmSam.TxtTerm, "AT+CSQ" & vbCr)
                      Assert.True(WaitFor(Function() Forms.frmSam.TxtTerm.Text.Contains("Required Login"), 5), Forms.frmSam.TxtTerm.Text)
                  End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub CsdDialsSwitchesToAtModePollsAndDisconnects()
        Using stub As New Stub("--rssi", "23", "--login", User & "," & Pass)
            RunUi(Sub()
                      Dim csq = OpenCsq()
                      csq.RadioButtonCSD.Checked = True
                      csq.TxtSam_Dialno.Text = stub.Number
                      csq.CmdDialNo.PerformClick()
                      Assert.Equal(" Connected", csq.StatusStripCSD.Text)
                      LogInAndPoll(csq, 23)
                      csq.CmdStopCSQ.PerformClick()
                      csq.CmdDisconnect.PerformClick()
                      Assert.Equal(" Not connect ", csq.StatusStripCSD.Text)
                      Assert.True(csq.CmdDialNo.Visible)
                  End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub CsdToAnotherNumberHangsUp()
        Using stub As New Stub()
            RunUi(Sub()
                      Dim csq = OpenCsq()
                      csq.RadioButtonCSD.Checked = True
                      csq.TxtSam_Dialno.Text = "0999999999"
                      csq.CmdDialNo.PerformClick()
                      Assert.Equal(" Not connect ", csq.StatusStripCSD.Text)
                      Assert.True(csq.CmdDialNo.Enabled And csq.CmdDialNo.Visible And Not csq.CmdStartCSQ.Visible)
                  End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub TcpConnectsAndPolls()
        Using stub As New Stub("--rssi", "12", "--login", User & "," & Pass)
            RunUi(Sub()
                      Dim csq = OpenCsq()
                      csq.RadioButtonTCP.Checked = True
                      csq.TxtServerIP.Text = stub.Address
                      csq.CmdConnectTCP.PerformClick()
                      Assert.True(WaitFor(Function() csq.CmdLogIn.Enabled, 5), csq.StatusStripTCP.Text)
                      LogInAndPoll(csq, 12)
                  End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub UdpPolls()
        Using stub As New Stub("--rssi", "31", "--login", User & "," & Pass)
            RunUi(Sub()
                      Dim csq = OpenCsq()
                      csq.RadioButtonUDP.Checked = True
                      csq.TxtSam_IP.Text = stub.Address
                      LogInAndPoll(csq, 31)
                  End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub UdpStartRefusesAShortAddress()
        RunUi(Sub()
                  Dim csq = OpenCsq()
                  csq.RadioButtonUDP.Checked = True
                  csq.TxtSam_IP.Text = "1.2"
                  csq.CmdStartCSQ.PerformClick()
                  Assert.Equal({"Invalid IP addresss"}, Messages)
                  Assert.True(csq.CmdStartCSQ.Visible And Not csq.CmdStopCSQ.Visible)
              End Sub)
    End Sub
End Class
