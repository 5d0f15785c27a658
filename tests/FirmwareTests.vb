Imports System.IO
Imports SAM3TTERMINAL

''' <summary>Firmware Update (frmDota) over COM, CSD, TCP and UDP against the stand-in.</summary>
Public Class FirmwareTests
    Implements IDisposable
    Private Const User As String = "fwuser", Password As String = "fw-secret"
    Private ReadOnly Made As New List(Of String)

    ''' <summary>
    ''' A firmware file made here: a vector table (stack pointer in RAM, reset vector inside the
    ''' image), then all 256 byte values over and over; 3000 bytes is no whole number of blocks.
    ''' </summary>
    Private Function MakeBin(name As String, Optional size As Integer = 3000, Optional reset As UInteger = &H400101UI, Optional stack As UInteger = &H20008000UI) As String
        Dim b(size - 1) As Byte
        For i = 8 To size - 1
            b(i) = CByte(i Mod 256)
        Next
        BitConverter.GetBytes(stack).CopyTo(b, 0)
        BitConverter.GetBytes(reset).CopyTo(b, 4)
        Dim file = Path.Combine(Path.GetTempPath(), "sam3t-" & Guid.NewGuid().ToString("N").Substring(0, 8) & "-" & name)
        IO.File.WriteAllBytes(file, b)
        Made.Add(file)
        Return file
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Made.ForEach(AddressOf IO.File.Delete)
    End Sub

    ''' <summary>Opens Firmware Update from the main menu, runs the steps in it, then Exit.</summary>
    Private Shared Sub InDota(steps As Action(Of frmDota))
        Forms.frmSam.Show()
        WhenShown("frmDota", Sub(f)
                                 Try
                                     steps(DirectCast(f, frmDota))
                                 Finally
                                     DirectCast(f, frmDota).CmdExit.PerformClick()
                                 End Try
                             End Sub)
        Forms.frmSam.DotaToolStripMenuItem.PerformClick()
    End Sub

    Private Shared Sub LogIn(d As frmDota)
        d.TxtLoginUsername.Text = User
        d.TxtLoginPassword.Text = Password
        d.CmdLogIn.PerformClick()
    End Sub

    ''' <summary>Logs in, types a newer version, updates; the stand-in's image must equal the file.</summary>
    Private Shared Sub LogInAndUpdate(d As frmDota, stub As Stub)
        LogIn(d)
        d.TxtSoftwareVersion.Text = "V2.00"
        d.CmdUpdate.PerformClick()
        Assert.Equal({"Update successful"}, Messages)
        Assert.Equal(File.ReadAllBytes(d.txtfilename1.Text), File.ReadAllBytes(stub.Image))
    End Sub

    <Fact>
    Public Sub UpdateOverComIn128ByteBlocksWithTheFileBrowsedFor()
        Dim firmware = MakeBin("fw.bin")
        Using stub As New Stub("--login", User & "," & Password)
            RunUi(Sub()
                      Forms.frmSam.Show()
                      Forms.frmSam.SystemSetupToolStripMenuItem.PerformClick()
                      Forms.frmSystemSetup.CboDOTABlockSize.Text = "128"
                      Forms.frmSystemSetup.cmdOK.PerformClick()
                      InDota(Sub(d)
                                 WhenShown("Firmware File", Sub(dlg)
                                                                AllControls(dlg).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = firmware
                                                                Press(dlg, "Open")
                                                            End Sub)
                                 d.CmdBrowse1.PerformClick()
                                 Assert.Equal(firmware, d.txtfilename1.Text)
                                 d.RadioButtonCOM.PerformClick()
                                 LogInAndUpdate(d, stub)
                             End Sub)
                      Assert.Equal(firmware, GetSetting("updatefilename1"))
                      Assert.Contains("AT$PROGRAMDATA=132", Forms.frmSam.TxtTerm.Text)
                  End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub UpdateOverCsdAfterDiallingThenHangsUp()
        Dim firmware = MakeBin("fw.bin")
        Using stub As New Stub("--login", User & "," & Password)
            RunUi(Sub() InDota(Sub(d)
                                   d.txtfilename1.Text = firmware
                                   d.RadioButtonCSD.PerformClick()
                                   d.TxtSam_Dialno.Text = stub.Number
                                   d.CmdDialNo.PerformClick()
                                   Assert.Equal(" Connected", d.StatusStripCSD.Text)
                                   LogInAndUpdate(d, stub)
                                   Assert.Equal(" Not connect ", d.StatusStripCSD.Text)
                               End Sub))
        End Using
    End Sub

    <Fact>
    Public Sub UpdateOverTcpAfterConnectThenDisconnects()
        ' The stack pointer at the top of RAM, where images usually start it.
        Dim firmware = MakeBin("fw.bin", stack:=&H20010000UI)
        Using stub As New Stub("--login", User & "," & Password)
            RunUi(Sub() InDota(Sub(d)
                                   d.txtfilename1.Text = firmware
                                   d.RadioButtonTCP.PerformClick()
                                   d.TxtServerIP.Text = stub.Address
                                   d.CmdConnectTCP.PerformClick()
                                   Assert.True(WaitFor(Function() d.CmdLogIn.Enabled, 5), d.StatusStripTCP.Text)
                                   LogInAndUpdate(d, stub)
                                   Assert.True(WaitFor(Function() d.StatusStripTCP.Text = " Not Connect ", 5), d.StatusStripTCP.Text)
                               End Sub))
        End Using
    End Sub

    <Fact>
    Public Sub UpdateOverUdpCancelledThenDone()
        Dim firmware = MakeBin("fw.bin")
        Using stub As New Stub("--login", User & "," & Password)
            RunUi(Sub() InDota(Sub(d)
                                   d.txtfilename1.Text = firmware
                                   d.RadioButtonUDP.PerformClick()
                                   d.TxtSam_IP.Text = stub.Address
                                   LogIn(d)
                                   ' Cancel once the first block is through and the second shows in the progress.
                                   Dim shown = 0
                                   Dim cancel As EventHandler = Sub()
                                                                    shown += 1
                                                                    If shown = 2 Then d.CmdCancel.PerformClick()
                                                                End Sub
                                   AddHandler d.TxtProgress.TextChanged, cancel
                                   d.CmdUpdate.PerformClick()
                                   RemoveHandler d.TxtProgress.TextChanged, cancel
                                   Assert.Empty(Messages)
                                   Assert.False(File.Exists(stub.Image))
                                   Assert.True(d.CmdUpdate.Enabled)
                                   LogInAndUpdate(d, stub)
                               End Sub))
        End Using
    End Sub

    <Fact>
    Public Sub BadFilesNoLoginAndTheSameVersionStopTheUpdate()
        Using stub As New Stub("--login", User & "," & Password)
            RunUi(Sub() InDota(Sub(d)
                                   d.RadioButtonCOM.PerformClick()
                                   For Each bad In {MakeBin("fw.txt"), MakeBin("big.bin", 262145), MakeBin("vector.bin", reset:=&H500000UI), MakeBin("low.bin", reset:=&H101UI)}
                                       d.txtfilename1.Text = bad
                                       d.CmdUpdate.PerformClick()
                                   Next
                                   Assert.Equal({"Invalid file format(Missing .bin): Expect filename.bin", "Invalid update file...",
                                                 "File size too large", "Invalid update file...", "Invalid BIN file", "Invalid update file...",
                                                 "Invalid BIN file", "Invalid update file..."}, Messages)
                                   Messages.Clear()
                                   d.txtfilename1.Text = MakeBin("fw.bin")
                                   d.CmdUpdate.PerformClick()
                                   Assert.Equal({"No response from SAM..."}, Messages)
                                   Messages.Clear()
                                   LogIn(d)
                                   d.TxtSoftwareVersion.Text = "SAM3T firmware V1.00 (stand-in)"
                                   d.CmdUpdate.PerformClick()
                                   Assert.Equal({"SAM already has the latest software version..."}, Messages)
                                   Assert.False(File.Exists(stub.Image))
                               End Sub))
        End Using
    End Sub
End Class
