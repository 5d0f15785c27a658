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
End Class
