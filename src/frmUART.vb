' Lets the user choose serial-port settings for frmSam.SamSerialPort and apply them. On load, the
' combo boxes are filled and preselected from the port's current values. OK closes the port,
' copies the selections onto it and reopens it. If that succeeds, the settings are saved under
' HKEY_CURRENT_USER and frmSam's status strip and title are refreshed; if anything fails, a
' message is shown and the dialog stays open.
Option Strict Off
Option Explicit On

Friend Class frmUART
    Inherits System.Windows.Forms.Form
    Dim iFlow As Short
    ''' <summary>
    ''' Copied into Echo when OK is pressed.
    ''' </summary>
    Dim iTempEcho As Boolean

    Public Sub LoadPropertySettings()
        Dim i As String
        ' Lists only the port names the system reports at the time the form loads.
        For Each i In My.Computer.Ports.SerialPortNames
            cboPort.Items.Add(i)
        Next i
        cboPort.Text = frmSam.SamSerialPort.PortName
        cboSpeed.Items.Add("9600")
        cboSpeed.Items.Add("14400")
        cboSpeed.Items.Add("19200")
        cboSpeed.Items.Add("28800")
        cboSpeed.Items.Add("38400")
        cboSpeed.Items.Add("57600")
        cboSpeed.Items.Add("115200")
        cboSpeed.Text = frmSam.SamSerialPort.BaudRate.ToString
        cboDataBits.Items.Add("7")
        cboDataBits.Items.Add("8")
        ' Index is DataBits minus 7, so 7 selects item 0 and 8 selects item 1.
        cboDataBits.SelectedIndex = frmSam.SamSerialPort.DataBits - 7
        cboParity.Items.Add("None")
        cboParity.Items.Add("Odd")
        cboParity.Items.Add("Even")
        cboParity.Items.Add("Mark")
        cboParity.Items.Add("Space")
        ' The item order matches the Parity enum values (None=0 through Space=4), so the enum
        ' value serves directly as the index.
        cboParity.SelectedIndex = frmSam.SamSerialPort.Parity
        cboStopBits.Items.Add("1")
        cboStopBits.Items.Add("2")
        ' StopBits.One is 1 and Two is 2, so subtracting 1 gives index 0 or 1.
        cboStopBits.SelectedIndex = frmSam.SamSerialPort.StopBits - 1
        cboHandshake.Items.Add("None")
        cboHandshake.Items.Add("XOnXOff")
        cboHandshake.Items.Add("RTS")
        cboHandshake.Items.Add("RTS-XOnXOff")
        ' Items follow the Handshake enum order None, XOnXOff, RequestToSend,
        ' RequestToSendXOnXOff.
        cboHandshake.SelectedIndex = frmSam.SamSerialPort.Handshake

    End Sub
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub


    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' A failure in any assignment below is skipped, but Err keeps the error number, so the
        ' check after Open also catches it.
        On Error Resume Next

        Echo = iTempEcho
        If frmSam.SamSerialPort.IsOpen Then
            frmSam.SamSerialPort.Close()
        End If
        frmSam.SamSerialPort.PortName = cboPort.Text
        ' Option Strict Off lets the combo text convert implicitly to the integer baud rate.
        frmSam.SamSerialPort.BaudRate = cboSpeed.Text
        frmSam.SamSerialPort.DataBits = cboDataBits.Text
        ' Reverses the load-time mapping: index 0 becomes StopBits.One.
        frmSam.SamSerialPort.StopBits = cboStopBits.SelectedIndex + 1
        frmSam.SamSerialPort.Parity = cboParity.SelectedIndex
        frmSam.SamSerialPort.Handshake = cboHandshake.SelectedIndex
        frmSam.SamSerialPort.WriteTimeout = 2000
        frmSam.SamSerialPort.Open()
        If Err.Number <> 0 Then
            MsgBox(ErrorToString(), MsgBoxStyle.Exclamation)
            Exit Sub
        Else
            'Save the new settings
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LocalPortName", frmSam.SamSerialPort.PortName)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LocalSpeed", frmSam.SamSerialPort.BaudRate)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LocalDataBits", frmSam.SamSerialPort.DataBits)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LocalStopBits", cboStopBits.SelectedIndex + 1)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LocalParity", cboParity.SelectedIndex)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LocalHandshake", cboHandshake.SelectedIndex)
        End If
        ' Parity appears by its enum name through ToString, for example " COM3  9600,None,8,...".
        frmSam.StatusStripCOMSettings.Text = " " & frmSam.SamSerialPort.PortName & "  " & frmSam.SamSerialPort.BaudRate.ToString & "," & frmSam.SamSerialPort.Parity.ToString & "," & frmSam.SamSerialPort.DataBits & "," & frmSam.SamSerialPort.StopBits & " "
        frmSam.Text = "SAM Terminal - " & frmSam.SamSerialPort.PortName
        Me.Close()
    End Sub

    Private Sub frmUART_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        Me.CenterToScreen()
        fraSettings.BringToFront()

        LoadPropertySettings()

    End Sub

    Private Sub frmUART_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub
End Class
