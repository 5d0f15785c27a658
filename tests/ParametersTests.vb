Imports SAM3TTERMINAL

Public Class ParametersTests
    ' Opens Parameters from the main menu and runs the scenario inside its modal loop.
    Private Shared Sub OnParameters(scenario As Action(Of frmFullParameters))
        Forms.frmSam.Show()
        WhenShown("frmFullParameters", Sub(f)
                                           Try
                                               scenario(DirectCast(f, frmFullParameters))
                                           Finally
                                               If Not f.IsDisposed Then f.Close()
                                           End Try
                                       End Sub)
        Forms.frmSam.ParametersToolStripMenuItem.PerformClick()
    End Sub

    Private Shared Sub Click(b As Button)
        Assert.True(b.Enabled, b.Name & " is disabled")
        b.PerformClick()
    End Sub

    Private Shared Sub LogIn(p As frmFullParameters)
        p.TxtLoginUsername.Text = "USER"
        p.TxtLoginPassword.Text = "PASSWORD"
        Click(p.CmdLogIn)
    End Sub

    Private Shared Sub Dial(p As frmFullParameters, stub As Stub, atMode As Boolean)
        p.RadioButtonCSD.Checked = True
        p.ChkATMode.Checked = atMode
        p.TxtSam_Dialno.Text = stub.Number
        Click(p.CmdDialNo)
        Assert.True(p.CmdRead.Enabled, p.TxtTerm.Text)
    End Sub

    Private Shared Sub ByIp(p As frmFullParameters, stub As Stub, tcp As Boolean)
        If tcp Then p.RadioButtonTCP.Checked = True Else p.RadioButtonUDP.Checked = True
        p.TxtSam_IP.Text = stub.Address
        If tcp Then Click(p.CmdConnectTCP) : Assert.True(WaitFor(Function() p.CmdRead.Enabled, 5))
    End Sub

    ' The parameter fields: every text box and list but the link's, the terminal's and the login in use.
    Private Shared Function Fields(p As frmFullParameters) As List(Of Control)
        Dim others = {"TxtSam_IP", "TxtSam_Phoneno", "TxtSam_Dialno", "TxtTerm", "txtSend", "TxtLoginUsername", "TxtLoginPassword"}
        Return AllControls(p).Where(Function(c) (TypeOf c Is TextBox OrElse TypeOf c Is ComboBox) AndAlso Not others.Contains(c.Name)).ToList()
    End Function

    Private Shared Function Switches(p As frmFullParameters) As List(Of Control)
        Return AllControls(p).OfType(Of CheckBox).Where(Function(c) c IsNot p.ChkATMode).Cast(Of Control).Concat(
            {p.RadioButtonTCPClient, p.RadioButtonGSM, p.RadioButtonCHAP}).ToList()
    End Function

    ' Gives the fields values of their own, writes them, clears the screen and reads them back.
    ' By SMS only APN, username, password and mode are written.
    Private Shared Sub RoundTrip(p As frmFullParameters)
        Dim sms = p.RadioButtonSMS.Checked
        Dim texts = If(sms, New List(Of Control) From {p.TxtSam_APN, p.TxtSam_Username, p.TxtSam_Password}, Fields(p))
        Dim checks = If(sms, New List(Of Control) From {p.RadioButtonGSM}, Switches(p))
        For Each c In texts
            Dim list = TryCast(c, ComboBox)
            c.Text = If(list IsNot Nothing AndAlso list.DropDownStyle = ComboBoxStyle.DropDownList, list.Items(list.Items.Count - 1), c.Name.Substring(3).ToLower())
        Next
        ' A first character above 127 in the new password.
        If Not sms Then p.TxtNewLoginPassword.Text = "élogin"
        For Each c As Object In checks
            c.Checked = True
        Next
        Dim shown = Function() String.Join("|", texts.Select(Function(c) c.Name & "=" & c.Text).Concat(checks.Select(Function(c As Object) CStr(c.Name & "=" & c.Checked))))
        Dim written = shown()
        Dim asked = If(p.RadioButtonCOM.Checked, {}, If(sms, {"Confirm write parameters?"}, {"Confirm write parameters?", "Confirm change of login settings"}))
        Messages.Clear()
        For Each question In asked
            Answer("Yes")
        Next
        Click(p.CmdUpdate)
        Assert.Equal(asked, Messages)
        Assert.Equal("sam_apn", GetSetting("APN"))
        Click(p.CmdClear)
        Assert.Equal("", p.TxtSam_APN.Text)
        Assert.True(p.RadioButtonModem.Checked)
        Click(p.CmdRead)
        Assert.Equal(written, shown())
        Assert.Equal(asked, Messages)
    End Sub

    <Fact>
    Public Sub RoundTripOverCom()
        Using stub As New Stub("--login", "USER,PASSWORD")
            RunUi(Sub() OnParameters(Sub(p)
                                         LogIn(p)
                                         RoundTrip(p)
                                     End Sub))
        End Using
    End Sub

    <Fact>
    Public Sub RoundTripOverCsdInAtMode()
        Using stub As New Stub("--login", "USER,PASSWORD")
            RunUi(Sub() OnParameters(Sub(p)
                                         Dial(p, stub, True)
                                         LogIn(p)
                                         RoundTrip(p)
                                     End Sub))
        End Using
    End Sub

    <Fact>
    Public Sub RoundTripOverCsdByRequest()
        ' No Log In here: a unit without login; a first read gives its login settings.
        Using stub As New Stub()
            RunUi(Sub() OnParameters(Sub(p)
                                         Dial(p, stub, False)
                                         Assert.False(p.CmdLogIn.Enabled)
                                         Click(p.CmdRead)
                                         RoundTrip(p)
                                     End Sub))
        End Using
    End Sub

    <Fact>
    Public Sub RoundTripOverTcp()
        Using stub As New Stub("--login", "USER,PASSWORD")
            RunUi(Sub() OnParameters(Sub(p)
                                         ByIp(p, stub, True)
                                         LogIn(p)
                                         RoundTrip(p)
                                     End Sub))
        End Using
    End Sub

    <Fact>
    Public Sub RoundTripOverUdp()
        Using stub As New Stub("--login", "USER,PASSWORD")
            RunUi(Sub() OnParameters(Sub(p)
                                         ByIp(p, stub, False)
                                         LogIn(p)
                                         RoundTrip(p)
                                     End Sub))
        End Using
    End Sub

    <Fact>
    Public Sub RoundTripOverSms()
        Using stub As New Stub("--login", "USER,PASSWORD")
            RunUi(Sub() OnParameters(Sub(p)
                                         p.RadioButtonSMS.Checked = True
                                         p.TxtSam_Phoneno.Text = stub.Number
                                         LogIn(p)
                                         RoundTrip(p)
                                     End Sub))
        End Using
    End Sub

    <Fact>
    Public Sub ClearEmptiesAndDefaultFillsTheFields()
        Dim others = Sub(p As frmFullParameters)
                         p.RadioButtonTCPClient.Checked = True : p.RadioButtonGSM.Checked = True : p.RadioButtonCHAP.Checked = True
                     End Sub
        RunUi(Sub() OnParameters(Sub(p)
                                     others(p)
                                     Click(p.CmdClear)
                                     Assert.All(Fields(p).OfType(Of TextBox), Sub(c) Assert.Equal("", c.Text))
                                     Assert.All(AllControls(p).OfType(Of CheckBox).Where(Function(c) c IsNot p.ChkATMode), Sub(c) Assert.False(c.Checked))
                                     Assert.True(p.RadioButtonTCPServer.Checked AndAlso p.RadioButtonModem.Checked AndAlso p.RadioButtonPAP.Checked)
                                     others(p)
                                     Click(p.CmdDefault)
                                     Assert.Equal("telstra.extranet", p.TxtSam_APN.Text)
                                     Assert.Equal("8.8.8.8", p.TxtSam_PDNSIP.Text)
                                     Assert.Equal("members.dyndns.org", p.CboDDNSServer.Text)
                                     Assert.Equal("9600", p.CboSam_Baudrate.Text)
                                     Assert.True(p.RadioButtonTCPServer.Checked AndAlso p.RadioButtonModem.Checked AndAlso p.RadioButtonPAP.Checked)
                                 End Sub))
    End Sub

    <Fact>
    Public Sub ResetModemGetsSamReset()
        Using stub As New Stub()
            RunUi(Sub() OnParameters(Sub(p)
                                         Dim watch = Stopwatch.StartNew()
                                         Click(p.CmdReset)
                                         Assert.InRange(watch.Elapsed.TotalSeconds, 0, 4)
                                         Assert.True(WaitFor(Function() p.TxtTerm.Text.Contains("SAM Reset..."), 3), p.TxtTerm.Text)
                                     End Sub))
        End Using
    End Sub

    <Fact>
    Public Sub SendAtCommandShowsTheAnswer()
        Using stub As New Stub("--rssi", "17")
            RunUi(Sub() OnParameters(Sub(p)
                                         ByIp(p, stub, False)
                                         p.txtSend.Text = "AT+CSQ"
                                         Click(p.CmdSend)
                                         Assert.True(WaitFor(Function() p.TxtTerm.Text.Contains("+CSQ: 17,99"), 3), p.TxtTerm.Text)
                                     End Sub))
        End Using
    End Sub

    <Fact>
    Public Sub ExitLogsOffAndCloses()
        Using stub As New Stub("--login", "USER,PASSWORD")
            RunUi(Sub()
                      OnParameters(Sub(p)
                                       LogIn(p)
                                       Assert.Contains("$LOGIN: SUCCESSFUL", Forms.frmSam.TxtTerm.Text)
                                       Click(p.CmdExit)
                                       Assert.True(p.IsDisposed)
                                   End Sub)
                      TypeKeys(Forms.frmSam.TxtTerm, "AT+CSQ" & vbCr)
                      Assert.True(WaitFor(Function() Forms.frmSam.TxtTerm.Text.Contains("Required Login"), 5), Forms.frmSam.TxtTerm.Text)
                  End Sub)
        End Using
    End Sub

    ' Exit over TCP closes the form only once the disconnect it starts has updated the controls.
    <Fact>
    Public Sub ExitOverTcpWaitsForTheDisconnect()
        Using stub As New Stub()
            RunUi(Sub() OnParameters(Sub(p)
                                         ByIp(p, stub, True)
                                         Dim shown As String = Nothing
                                         AddHandler p.FormClosing, Sub() shown = p.StatusStripTCP.Text
                                         Click(p.CmdExit)
                                         Assert.Equal(" Not Connect ", shown)
                                     End Sub))
        End Using
    End Sub

    <Fact>
    Public Sub ExitWhileADialWaitsEndsTheDial()
        ' A unit at another speed never answers the dial; once the form is closed its timer no
        ' longer counts, so only Exit can end the wait.
        Using stub As New Stub("--speed", "19200")
            RunUi(Sub() OnParameters(Sub(p)
                                         p.RadioButtonCSD.Checked = True
                                         p.TxtSam_Dialno.Text = stub.Number
                                         Dim tick As New Timer With {.Interval = 1000, .Enabled = True}
                                         AddHandler tick.Tick, Sub()
                                                                   tick.Dispose()
                                                                   p.CmdExit.PerformClick()
                                                               End Sub
                                         Click(p.CmdDialNo)
                                         Assert.True(p.IsDisposed)
                                     End Sub))
        End Using
    End Sub

    <Fact>
    Public Sub TerminalMirrorsTheMainOneAndSendsKeys()
        Using stub As New Stub()
            RunUi(Sub() OnParameters(Sub(p)
                                         TypeKeys(p.TxtTerm, "AT" & vbCr)
                                         Assert.True(WaitFor(Function() p.TxtTerm.Text.Contains("OK"), 5), p.TxtTerm.Text)
                                         Assert.Equal("AT" & vbCrLf & vbCrLf & "OK" & vbCrLf, p.TxtTerm.Text)
                                         Assert.Equal(Forms.frmSam.TxtTerm.Text, p.TxtTerm.Text)
                                     End Sub))
        End Using
    End Sub

    <Fact>
    Public Sub ShortPhoneNumberIsRefusedBySms()
        RunUi(Sub() OnParameters(Sub(p)
                                     p.RadioButtonSMS.Checked = True
                                     p.TxtSam_Phoneno.Text = "01234"
                                     Click(p.CmdRead)
                                     Answer("Yes")
                                     Click(p.CmdUpdate)
                                     Assert.Equal({"Invalid phone number!", "Confirm write parameters?", "Invalid phone number!"}, Messages)
                                     Assert.True(p.CmdRead.Enabled AndAlso p.CmdUpdate.Enabled)
                                 End Sub))
    End Sub

    <Fact>
    Public Sub TcpNotConnectedIsShown()
        Using stub As New Stub()
            RunUi(Sub() OnParameters(Sub(p)
                                         ByIp(p, stub, True)
                                         Click(p.CmdDisconnectTCP)
                                         Assert.True(WaitFor(Function() p.CmdConnectTCP.Enabled, 5))
                                         Answer("Yes")
                                         Click(p.CmdReset)
                                         Assert.Equal({"Confirm reset modem?", "TCP is not connected"}, Messages)
                                     End Sub))
        End Using
    End Sub

    <Fact>
    Public Sub ShortIpAddressIsRefused()
        RunUi(Sub() OnParameters(Sub(p)
                                     p.RadioButtonUDP.Checked = True
                                     p.TxtSam_IP.Text = "10.1"
                                     Click(p.CmdRead)
                                     p.RadioButtonTCP.Checked = True
                                     Click(p.CmdConnectTCP)
                                     Assert.Equal({"Invalid IP addresss", "Invalid IP addresss"}, Messages)
                                     Assert.True(p.CmdConnectTCP.Enabled)
                                 End Sub))
    End Sub

    <Fact>
    Public Sub RequiredLoginEndsARead()
        Using stub As New Stub("--login", "USER,PASSWORD")
            RunUi(Sub() OnParameters(Sub(p)
                                         Dim watch = Stopwatch.StartNew()
                                         Click(p.CmdRead)
                                         Assert.InRange(watch.Elapsed.TotalSeconds, 0, 3)
                                         Assert.Contains("Required Login", Forms.frmSam.TxtTerm.Text)
                                         Assert.Equal("", p.TxtSam_APN.Text)
                                     End Sub))
        End Using
    End Sub
End Class
