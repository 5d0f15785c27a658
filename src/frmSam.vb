' Runs a serial terminal window: on load it reads port settings and other stored values from the
' current user's registry and opens the port. While the port is open, keys typed in the terminal
' box go straight out, and received text is shown. Incoming data comes through DataReceived, or
' through Timer1 polling, and is passed to the UI thread, where it is shown and appended to the
' shared UARTInbuff. send_atcommand reads that buffer line by line while pumping messages, and
' Timer1 counts down its timeout. Menu items open the other tool windows, and Timer2 shows the
' carrier-detect line in the status strip.
Imports System.IO.Ports
Public Class frmSam
    Public Delegate Sub myDelegate() ' define a new datatype delegate

    Private Sub frmSam_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Me.CenterToScreen()
        ' Errors are ignored, so a bad registry value or a failed Open leaves the default and the
        ' form still loads. The key is made first, so that on the first start each lookup gives its
        ' default and not Nothing.
        My.Computer.Registry.CurrentUser.CreateSubKey("Software\SAM3TTerminal").Close()
        SamSerialPort.PortName = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LocalPortName", "COM1")
        SamSerialPort.BaudRate = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LocalSpeed", 9600)
        SamSerialPort.DataBits = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LocalDataBits", 8)
        SamSerialPort.StopBits = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LocalStopBits", 1)
        SamSerialPort.Parity = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LocalParity", 0)
        SamSerialPort.Handshake = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LocalHandshake", 2)
        SamRTCPCmdPort = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "RTCPCmdPort", "11111")
        SamRUDPCmdPort = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "RUDPCmdPort", "22222")
        SamLUDPCmdPort = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LUDPCmdPort", "22222")
        DOTABlockSize = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "DOTABlockSize", "1024")

        ' WriteTimeout is in milliseconds, so a blocked write throws TimeoutException after 2 s,
        ' which is the exception TxtTerm_KeyPress catches.
        SamSerialPort.WriteTimeout() = 2000
        If SamSerialPort.IsOpen = True Then
            SamSerialPort.Close()
        End If


        ' Encoding.Default is the system ANSI code page, so received bytes above 127 become
        ' characters instead of the '?' that SerialPort's ASCII default gives.
        SamSerialPort.Encoding = System.Text.Encoding.Default

        SamSerialPort.Open()
        StatusStripCOMSettings.Text = " " & SamSerialPort.PortName & "  " & SamSerialPort.BaudRate.ToString & "," & SamSerialPort.Parity.ToString & "," & SamSerialPort.DataBits & "," & SamSerialPort.StopBits & " "
        Me.Text = "SAM3T Terminal" & " -  " & SamSerialPort.PortName
    End Sub

    Sub updateTextBox()
        ' This collects every reply for send_atcommand, which clears it before waiting. It runs on
        ' the UI thread, as the waits that cut the buffer do, so no text is lost between them.
        UARTInbuff = UARTInbuff + newdata
        ShowData(TxtTerm, newdata)
    End Sub
    ''' <summary>
    ''' Invoke waits until updateTextBox has read newdata, so the next ReadExisting cannot overwrite
    ''' a chunk before it is shown.
    ''' </summary>
    Dim newdata As String
    Dim timer100ms As ULong
    Private Sub SamSerialPort_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SamSerialPort.DataReceived
        ' ReadExisting returns only what has arrived so far, so one reply may be split across
        ' several calls, and updateTextBox joins the pieces in UARTInbuff.
        newdata = SamSerialPort.ReadExisting
        TxtTerm.Invoke(New myDelegate(AddressOf updateTextBox))
    End Sub

    Public Sub ShowData(ByVal Term As TextBox, ByVal Data As String)
        On Error Resume Next
        Dim LenTerm As Long
        Dim Loc As Long
        Loc = 0
        LenTerm = Len(Term.Text)
        ' Above 160000 characters the first 4096 are dropped, which limits how large the box
        ' grows.
        If LenTerm > 160000 Then
            Term.Text = Mid(Term.Text, 4097)
            LenTerm = Len(Term.Text)
        End If
        If LenTerm < 0 Then LenTerm = 0


        Term.SelectionStart = LenTerm

        ' A backspace removes itself and the character before it: for "ab"+BS+"c", Loc is 3 and
        ' Data becomes "a"+"c". A backspace in first position instead moves the insertion point
        ' one character left in the box.
        Do ' process backspaces
            Loc = InStr(Data, vbBack)
            If Loc > 0 Then
                If Loc = 1 Then
                    Term.SelectionStart = LenTerm - 1
                    Data = Mid(Data, Loc + 1)
                Else
                    Data = Mid(Data, 1, Loc - 2) + Mid(Data, Loc + 1)
                End If
            End If
        Loop While Loc <> 0


        Dim StartPos As Integer
        StartPos = 1
        ' Every LF is removed first, so the CR pass below adds exactly one LF after each CR:
        ' "x"+CR+LF becomes "x"+CR and then "x"+CR+LF again, and a lone CR also gets its LF.
        Do ' delete LF
            StartPos = InStr(Data, vbLf)
            If StartPos <> 0 Then
                Data = Mid(Data, 1, StartPos - 1) + Mid(Data, StartPos + 1)
                StartPos = StartPos + 1
            End If

        Loop While StartPos <> 0

        StartPos = 1
        Do ' convert CR to CR+LF
            StartPos = InStr(StartPos, Data, vbCr)
            If StartPos <> 0 Then
                Data = Mid(Data, 1, StartPos) + vbLf + Mid(Data, StartPos + 1)
                ' StartPos now points at the inserted LF, so the next search starts past this CR
                ' and cannot find it again.
                StartPos = StartPos + 1
            End If

        Loop While StartPos <> 0


        Term.SelectedText = Data
        Term.SelectionStart = Len(Term.Text)
    End Sub

    ''' <summary>
    ''' Sends the command with CR LF and waits up to 20 Timer1 ticks for a reply line that starts
    ''' with OK, compared case-insensitively. It returns False on timeout, and also when the write
    ''' fails, because On Error Resume Next goes on to the wait.
    ''' </summary>
    Public Function send_atcommand(ByVal atcommand As String) As Boolean

        On Error Resume Next
        SamSerialPort.write(atcommand + vbCr & vbLf)
        timer100ms = 20
        UARTInbuff = ""
        Dim line1 As String
        Dim ok1 As Boolean
        ok1 = False


        ' DoEvents lets the queued updateTextBox calls and the Timer1 ticks run; without it the
        ' buffer would never fill and the counter would never reach zero.
        Do Until (ok1 = True Or timer100ms = 0)
            Application.DoEvents()


            ' Each complete line up to an LF is cut from the front of UARTInbuff, and a line not
            ' starting with OK is dropped. For "AT"+CRLF+"OK"+CRLF, the first pass drops the echo
            ' and the second sets ok1. An ERROR reply does not end the wait early.
            If (InStr(UARTInbuff, vbLf) <> 0) Then
                line1 = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)

                If StrComp(Mid(line1, 1, 2), "OK", vbTextCompare) = 0 Then
                    ok1 = True
                End If
            End If
        Loop

        Return (ok1)

    End Function

    Private Sub ModemToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ModemToolStripMenuItem.Click
        frmmodem.Show()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub ComportToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComportToolStripMenuItem.Click
        frmUART.ShowDialog()
    End Sub

    Private Sub ProgramStringToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProgramStringToolStripMenuItem.Click
        On Error Resume Next
        Dim InputString As String

        ' The last string sent is kept in the registry and offered as the InputBox default next
        ' time.
        InputString = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "programstring", Nothing)
        InputString = InputBox("Enter setup string:", "Program String", InputString)
        ' InputBox returns an empty string on Cancel, so cancelling or clearing the box sends
        ' nothing.
        If InputString = "" Then
            Exit Sub
        End If
        SamSerialPort.Write(InputString + vbCr + vbLf)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "programstring", InputString)


    End Sub

    Private Sub TxtTerm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtTerm.KeyPress
        If SamSerialPort.IsOpen = True Then
            Try
                SamSerialPort.Write(e.KeyChar)
            Catch ex As TimeoutException

            End Try
            TxtTerm.SelectionStart = TxtTerm.TextLength
            ' Clearing KeyChar stops the TextBox from inserting the key itself, so only what the
            ' device echoes back appears, through ShowData.
            e.KeyChar = Chr(0)

        End If
    End Sub

   
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The check stops the counter at zero; subtracting from a ULong holding zero would throw
        ' an OverflowException.
        If timer100ms > 0 Then timer100ms = timer100ms - 1
        ' Mono's SerialPort never raises DataReceived, so waiting bytes are handed to it here.
        If SamSerialPort.IsOpen AndAlso SamSerialPort.BytesToRead > 0 Then SamSerialPort_DataReceived(SamSerialPort, Nothing)
    End Sub

    Private Sub DotaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DotaToolStripMenuItem.Click
        frmDota.ShowDialog()
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Try
            ' CDHolding throws when the port is closed, and the empty Catch then leaves the label
            ' showing its last value.
            If SamSerialPort.CDHolding Then
                StatusStripDCD.Text = "On"
            Else
                StatusStripDCD.Text = "Off"
            End If
        Catch ex As Exception

        End Try


    End Sub

    Private Sub frmSam_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub ATToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ATToolStripMenuItem.Click
        frmRemoteAT.show()
    End Sub

    Private Sub CSQToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CSQToolStripMenuItem.Click
        frmCSQ.Show()
    End Sub

    Private Sub SystemSetupToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SystemSetupToolStripMenuItem.Click
        frmSystemSetup.show()
    End Sub

    Private Sub ParametersToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ParametersToolStripMenuItem.Click
        frmFullParameters.ShowDialog()

    End Sub

    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        Dim i As Integer
        ' The loop bound is inclusive, so each tick writes the text 501 times.
        For i = 0 To 500
            SamSerialPort.Write("Hello Robin")
        Next
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        frmAboutBox.Show()
    End Sub
End Class
