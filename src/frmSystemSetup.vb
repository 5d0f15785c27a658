''' <summary>
''' Lets the user edit three command ports and a DOTA block size kept under one HKEY_CURRENT_USER
''' key. Load fills the controls from the registry, falling back to defaults, and OK copies the text
''' into shared variables, saving to the registry and closing only if no error was raised; closing
''' disposes the form.
''' </summary>
Public Class frmSystemSetup
    Private Sub frmSystemSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.TxtSam_RTCPCmdPort.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "RTCPCmdPort", "11111")
        Me.TxtSam_RUDPCmdPort.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "RUDPCmdPort", "22222")
        Me.TxtSam_LUDPCmdPort.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LUDPCmdPort", "22222")

        Me.CboDOTABlockSize.Items.Add("128")
        Me.CboDOTABlockSize.Items.Add("1024")

        Me.CboDOTABlockSize.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DOTABlockSize", "1024")
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        ' An error in any assignment is held in Err instead of being raised, so the registry write
        ' is skipped, though the other assignments still run.
        On Error Resume Next
        SamRTCPCmdPort = Me.TxtSam_RTCPCmdPort.Text
        SamRUDPCmdPort = Me.TxtSam_RUDPCmdPort.Text
        SamLUDPCmdPort = Me.TxtSam_LUDPCmdPort.Text
        DOTABlockSize = Me.CboDOTABlockSize.Text

        If Err.Number Then
            MsgBox(ErrorToString, MsgBoxStyle.Exclamation)
        Else
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "RTCPCmdPort", Me.TxtSam_RTCPCmdPort.Text)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "RUDPCmdPort", Me.TxtSam_RUDPCmdPort.Text)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LUDPCmdPort", Me.TxtSam_LUDPCmdPort.Text)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DOTABlockSize", Me.CboDOTABlockSize.Text)
            Me.Close()
        End If

    End Sub
    Private Sub frmSystemSetup_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Once disposed, this instance cannot be shown again, so callers must create a new form.
        Me.Dispose()
    End Sub
End Class
