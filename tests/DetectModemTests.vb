Imports SAM3TTERMINAL

Public Class DetectModemTests
    ' What the stand-in's local unit reports (stubs/Sam3tStub/Unit.vb, Program.vb).
    Private Const Model = "SAM3T", ModuleSW = "GSM module revision 01.002 (stand-in)", ModemSW = "SAM3T firmware V1.00 (stand-in)"

    ''' <summary>Opens Detect Modem from the menu as a user does, fills the login boxes when given.</summary>
    Private Function OpenDetectModem(Optional user As String = Nothing, Optional password As String = Nothing) As frmmodem
        Forms.frmSam.Show()
        Forms.frmSam.ModemToolStripMenuItem.PerformClick()
        Dim f = Forms.frmmodem
        Assert.True(WaitFor(Function() f.Visible, 5))
        If user IsNot Nothing Then
            f.TxtLoginUsername.Text = user
            f.TxtLoginPassword.Text = password
        End If
        Return f
    End Function

    Private Sub AssertModemShown(f As frmmodem, speed As Integer)
        Assert.Equal("Detection completed", f.ToolStripStatusLabel2.Text)
        Assert.Equal(Model, f.TxtModule.Text)
        Assert.Equal(ModuleSW, f.TxtModuleSW.Text)
        Assert.Equal(ModemSW, f.TxtModemSW.Text)
        Assert.Equal("1", f.TxtSamMode.Text)
        Assert.Equal("""STUBNET""", f.TxtNetwork.Text)
        Assert.Equal("10.64.12.7", f.TxtModemIP.Text)
        Assert.Equal("10.0.0.53", f.TxtDNS1.Text)
        Assert.Equal("10.0.1.53", f.TxtDNS2.Text)
        Assert.Equal(CStr(speed), f.TxtBaud.Text)
        Assert.Equal(speed, Forms.frmSam.SamSerialPort.BaudRate)
        Assert.Equal(speed, GetSetting("LocalSpeed"))
        Assert.Contains("  " & speed & ",None,8,1", Forms.frmSam.StatusStripCOMSettings.Text)
        Assert.True(f.Cmddetect.Enabled)
    End Sub

    <Fact>
    Public Sub DetectAt9600ShowsTheModemsValues()
        Using stub As New Stub("--rssi", "17")
            RunUi(Sub()
                      Dim f = OpenDetectModem()
                      f.Cmddetect.PerformClick()
                      AssertModemShown(f, 9600)
                      Assert.Equal(" 17", f.TxtCSQ.Text)
                      Assert.Empty(Messages)
                  End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub DetectProbesTheSpeedsOfItsListUpToTheLast()
        Using stub As New Stub("--speed", "57600", "--rssi", "9")
            RunUi(Sub()
                      Dim f = OpenDetectModem()
                      f.Cmddetect.PerformClick()
                      AssertModemShown(f, 57600)
                      Assert.Equal(" 9", f.TxtCSQ.Text)
                  End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub LoginRefusesAWrongPasswordThenSavesTheRightOneEncryptedAndOffersItAgain()
        ' The password's first character is above 127.
        Using stub As New Stub("--login", "user,ésecret")
            RunUi(Sub()
                      Dim f = OpenDetectModem("user", "wrong")
                      f.Cmddetect.PerformClick()
                      Assert.Equal("Invalid login", f.ToolStripStatusLabel2.Text)
                      Assert.Equal("", f.TxtModule.Text)
                      Assert.Null(GetSetting("LoginPassword"))
                      f.TxtLoginPassword.Text = "ésecret"
                      f.Cmddetect.PerformClick()
                      AssertModemShown(f, 9600)
                      Assert.Equal("user", GetSetting("LoginUsername"))
                      Assert.Matches("^[0-9A-F]{40}$", CStr(GetSetting("LoginPassword")))
                      f.Cmdexit.PerformClick()
                      Assert.True(f.IsDisposed)
                      f = OpenDetectModem()
                      Assert.Equal("user", f.TxtLoginUsername.Text)
                      Assert.Equal("ésecret", f.TxtLoginPassword.Text.TrimEnd(Chr(0)))
                      ' The saved credentials log in again once the modem has logged this session off.
                      Forms.frmSam.TxtTerm.Text = ""
                      TypeKeys(Forms.frmSam.TxtTerm, "AT$LOGOFF" & vbCr)
                      Assert.True(WaitFor(Function() Forms.frmSam.TxtTerm.Text.Contains("OK"), 5))
                      f.Cmddetect.PerformClick()
                      AssertModemShown(f, 9600)
                      Assert.Empty(Messages)
                  End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub NothingAnsweringSaysSoAndSetsThePortBackTo9600()
        Using stub As New Stub("--speed", "4800")
            RunUi(Sub()
                      Dim f = OpenDetectModem()
                      f.Cmddetect.PerformClick()
                      Assert.Equal("Modem not response", f.ToolStripStatusLabel2.Text.Trim())
                      Assert.Equal(9600, Forms.frmSam.SamSerialPort.BaudRate)
                      Assert.Equal(" " & stub.Link & "  9600,None,8,1 ", Forms.frmSam.StatusStripCOMSettings.Text)
                      Assert.Equal("", f.TxtBaud.Text)
                      Assert.Equal("", f.TxtModule.Text)
                      Assert.True(f.Cmddetect.Enabled)
                      ' Exit in the middle of a detection ends it, though the form's timer goes with the form.
                      Dim pressed = DateTime.MaxValue, stuck = False
                      Dim tick As New Timer With {.Interval = 100, .Enabled = True}
                      AddHandler tick.Tick, Sub()
                                                If pressed = DateTime.MaxValue Then
                                                    pressed = DateTime.Now
                                                    f.Cmdexit.PerformClick()
                                                ElseIf DateTime.Now > pressed.AddSeconds(5) Then
                                                    ' The wait would spin for ever: end it so that the test fails instead.
                                                    stuck = True
                                                    GetType(frmmodem).GetField("timer100ms", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, 0UL)
                                                End If
                                            End Sub
                      f.Cmddetect.PerformClick()
                      tick.Dispose()
                      Assert.False(stuck)
                      Assert.True(f.IsDisposed)
                  End Sub)
        End Using
    End Sub
End Class
