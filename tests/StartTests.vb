Public Class StartTests
    <Fact>
    Public Sub MainWindowShowsTheSavedPortSettings()
        SetSetting("LocalPortName", "/dev/sam3t-none")
        SetSetting("LocalSpeed", 19200)
        SetSetting("LocalParity", 2)
        SetSetting("LocalDataBits", 7)
        SetSetting("LocalStopBits", 2)
        RunUi(Sub()
                  Forms.frmSam.Show()
                  Assert.Equal(" /dev/sam3t-none  19200,Even,7,2 ", Forms.frmSam.StatusStripCOMSettings.Text)
              End Sub)
    End Sub

    <Fact>
    Public Sub AboutBoxShowsTitleAndVersion()
        RunUi(Sub()
                  Forms.frmSam.Show()
                  Forms.frmSam.AboutToolStripMenuItem.PerformClick()
                  Dim about = Forms.frmAboutBox
                  Assert.True(WaitFor(Function() about.Visible, 5))
                  Assert.Equal("About SAM3T Terminal", about.Text)
                  Assert.Equal("Version 1.0.0.0", about.LabelVersion.Text)
                  about.OKButton.PerformClick()
                  Assert.True(WaitFor(Function() Not about.Visible, 5))
              End Sub)
    End Sub
End Class
