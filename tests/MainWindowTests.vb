Imports System.IO.Ports
Imports SAM3TTERMINAL

Public Class MainWindowTests
    <Fact>
    Public Sub TerminalSendsKeysAndShowsTheEcho()
        Using stub As New Stub()
            RunUi(Sub()
                      Dim main = Forms.frmSam
                      main.Show()
                      Assert.True(main.SamSerialPort.IsOpen)
                      TypeKeys(main.TxtTerm, "AX" & vbBack & "T" & vbCr)
                      Assert.True(WaitFor(Function() main.TxtTerm.Text.Contains("OK"), 5), main.TxtTerm.Text)
                      Assert.Equal("AT" & vbCrLf & vbCrLf & "OK" & vbCrLf, main.TxtTerm.Text)
                  End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ComPortDialogReopensThePortSavesAndTheNextStartUsesIt()
        Using stub As New Stub()
            ' A name the port list shows (/dev/ttyUSB*) for the stand-in's pseudo-terminal.
            Dim listed = "/dev/ttyUSB" & (90 + New Random().Next(9))
            Process.Start("ln", "-sfn " & stub.Link & " " & listed).WaitForExit()
            Try
                RunUi(Sub()
                          Dim main = Forms.frmSam
                          main.Show()
                          ' A port that fails to open shows the error; the dialog stays open.
                          WhenShown("frmUART", Sub(f)
                                                   Dim uart = DirectCast(f, frmUART)
                                                   Assert.Contains(listed, uart.cboPort.Items.Cast(Of String))
                                                   uart.cboPort.Text = "/dev/sam3t-none"
                                                   uart.cmdOK.PerformClick()
                                                   Assert.True(uart.Visible)
                                                   uart.cmdCancel.PerformClick()
                                               End Sub)
                          main.ComportToolStripMenuItem.PerformClick()
                          Assert.Single(Messages)
                          Assert.Equal(stub.Link, GetSetting("LocalPortName"))
                          WhenShown("frmUART", Sub(f)
                                                   Dim uart = DirectCast(f, frmUART)
                                                   uart.cboPort.Text = listed
                                                   uart.cboSpeed.Text = "19200"
                                                   uart.cboParity.SelectedIndex = 2
                                                   uart.cboStopBits.SelectedIndex = 1
                                                   uart.cboHandshake.SelectedIndex = 0
                                                   uart.cmdOK.PerformClick()
                                               End Sub)
                          main.ComportToolStripMenuItem.PerformClick()
                          Assert.True(main.SamSerialPort.IsOpen)
                          Assert.Equal(" " & listed & "  19200,Even,8,2 ", main.StatusStripCOMSettings.Text)
                          main.Close()
                          main = Forms.frmSam
                          main.Show()
                          Assert.Equal(listed, main.SamSerialPort.PortName)
                          Assert.Equal(19200, main.SamSerialPort.BaudRate)
                          Assert.Equal(Parity.Even, main.SamSerialPort.Parity)
                          Assert.Equal(StopBits.Two, main.SamSerialPort.StopBits)
                          Assert.Equal(Handshake.None, main.SamSerialPort.Handshake)
                          Assert.True(main.SamSerialPort.IsOpen)
                      End Sub)
            Finally
                IO.File.Delete(listed)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ProgramStringIsSentAndOfferedAgainAndEmptySendsNothing()
        Using stub As New Stub()
            RunUi(Sub()
                      Dim main = Forms.frmSam
                      main.Show()
                      AnswerInput("Program String", "ATE0")
                      main.ProgramStringToolStripMenuItem.PerformClick()
                      Assert.True(WaitFor(Function() main.TxtTerm.Text.Contains("OK"), 5))
                      Assert.Equal("ATE0", GetSetting("programstring"))
                      main.TxtTerm.Text = ""
                      Dim offered As String = Nothing
                      WhenShown("Program String", Sub(f)
                                                      offered = AllControls(f).OfType(Of TextBox).First().Text
                                                      AllControls(f).OfType(Of TextBox).First().Text = ""
                                                      Press(f, "OK")
                                                  End Sub)
                      main.ProgramStringToolStripMenuItem.PerformClick()
                      Assert.Equal("ATE0", offered)
                      Pause(1)
                      Assert.Equal("", main.TxtTerm.Text)
                      Assert.Equal("ATE0", GetSetting("programstring"))
                  End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub SystemSetupSavesNumbersAndRefusesText()
        RunUi(Sub()
                  Forms.frmSam.Show()
                  Dim setup = Forms.frmSystemSetup
                  Forms.frmSam.SystemSetupToolStripMenuItem.PerformClick()
                  setup.TxtSam_RTCPCmdPort.Text = "12345"
                  setup.TxtSam_RUDPCmdPort.Text = "23456"
                  setup.TxtSam_LUDPCmdPort.Text = "34567"
                  setup.CboDOTABlockSize.Text = "128"
                  setup.cmdOK.PerformClick()
                  Assert.Equal(12345, module1.SamRTCPCmdPort)
                  Assert.Equal(23456, module1.SamRUDPCmdPort)
                  Assert.Equal(34567, module1.SamLUDPCmdPort)
                  Assert.Equal(128, module1.DOTABlockSize)
                  Assert.Equal("128", GetSetting("DOTABlockSize"))
                  setup = Forms.frmSystemSetup
                  Forms.frmSam.SystemSetupToolStripMenuItem.PerformClick()
                  Assert.Equal("12345", setup.TxtSam_RTCPCmdPort.Text)
                  setup.TxtSam_RTCPCmdPort.Text = "port"
                  setup.cmdOK.PerformClick()
                  Assert.True(WaitFor(Function() Messages.Count = 1, 3))
                  Assert.True(setup.Visible)
                  Assert.Equal("12345", GetSetting("RTCPCmdPort"))
              End Sub)
    End Sub

    <Fact>
    Public Sub DcdShowsOnWhileADataCallIsUpAndExitCloses()
        Using stub As New Stub()
            RunUi(Sub()
                      Dim main = Forms.frmSam
                      main.Show()
                      Assert.True(WaitFor(Function() main.StatusStripDCD.Text = "Off", 5))
                      TypeKeys(main.TxtTerm, "ATD" & stub.Number & vbCr)
                      Assert.True(WaitFor(Function() main.StatusStripDCD.Text = "On", 8), main.TxtTerm.Text)
                      ' +++ with quiet around it returns to the modem's commands, then ATH hangs up.
                      Pause(1)
                      TypeKeys(main.TxtTerm, "+++")
                      Pause(1)
                      TypeKeys(main.TxtTerm, "ATH" & vbCr)
                      Assert.True(WaitFor(Function() main.StatusStripDCD.Text = "Off", 8), main.TxtTerm.Text)
                      main.ExitToolStripMenuItem.PerformClick()
                      Assert.True(main.IsDisposed)
                  End Sub)
        End Using
    End Sub
End Class
