''' <summary>
''' Detects a modem on frmSam's serial port by trying baud rates until it answers, logging in when
''' the modem asks for credentials, and then queries it with AT commands to fill the form's text
''' boxes. Each query writes a command to frmSam.SamSerialPort, clears UARTInbuff, and then pumps
''' DoEvents while splitting UARTInbuff into LF-terminated lines. A wait ends on a closing reply
''' line, when the timer100ms countdown reaches zero, or when CancelDetect is set. Timer1_Tick
''' lowers timer100ms, so each wait lasts as many ticks as the value it starts from. The login
''' username, the password and the working baud rate are saved under the current user's registry
''' key, and the username and password are read back when the form loads.
''' </summary>
Friend Class frmmodem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by Exit and by closing the form, and cleared at the start of each detection; every wait
    ''' loop tests it, so closing stops a detection in progress.
    ''' </summary>
    Dim CancelDetect As Boolean
    Private Sub Cmdexit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmdexit.Click
        CancelDetect = True
        Me.Close()
    End Sub

    Private Sub frmmodem_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Also set here so that closing by the window frame, not only by Exit, ends any wait loop
        ' still pumping DoEvents.
        CancelDetect = True
        Me.Dispose()
    End Sub

    Private Sub frmmodem_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Me.CenterToScreen()

        TxtLoginPassword.PasswordChar = "*"
        TxtLoginPassword.MaxLength = 16

        ' GetValue returns Nothing when the value is absent, which leaves the box empty on first
        ' use.
        TxtLoginUsername.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LoginUsername", Nothing)

        Dim passwd As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LoginPassword", Nothing)
        ' The username just read is passed as the second argument here, and it is also passed when
        ' check_speed saves the password, so both calls use the same username text.
        TxtLoginPassword.Text = decrypt_datalen16(passwd, TxtLoginUsername.Text)

        Frame1.BringToFront()

    End Sub

    Private Sub frmmodem_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
    End Sub

    Private Sub Cmddetect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmddetect.Click
        ' All speed to try
        Dim speed() As Integer = {9600, 115200, 19200, 14400, 28800, 38400, 57600}
        ' Detection result
        Dim detect_result As Integer

        ' Disable Error
        On Error Resume Next

        ' Clears every result box so that a failed or partial run shows no values from an earlier
        ' run.
        TxtModemSW.Text = ""
        TxtModule.Text = ""
        TxtModuleSW.Text = ""
        TxtNetwork.Text = ""
        TxtBaud.Text = ""
        TxtCSQ.Text = ""
        TxtSamMode.Text = ""
        TxtModemIP.Text = ""
        TxtDNS1.Text = ""
        TxtDNS2.Text = ""

        ' To do detection
        Cmddetect.Enabled = False
        ' Cleared after the button is disabled so that a cancel left over from before does not
        ' stop this run.
        CancelDetect = False

        Dim speedchoice As Integer
        ' Speeds are tried in array order, and the first nonzero result stops the search.
        For speedchoice = 0 To 6
            If CancelDetect = True Then
                Exit Sub
            End If
            ToolStripStatusLabel2.Text = "Detecting...at " & speed(speedchoice)
            ' check_speed returns 0 for no answer, 1 for OK, 2 for a successful login and 3 for a
            ' failed login; 3 also ends the search because it is nonzero.
            detect_result = check_speed(speed(speedchoice))
            If detect_result <> 0 Then
                ' Success
                Exit For
            End If
        Next


        ' All seven speeds gave 0, so the port is put back to 9600 and the status strip shows the
        ' port settings.
        If detect_result = 0 Then
            Cmddetect.Enabled = True

            ' Failed
            frmSam.SamSerialPort.BaudRate = 9600
            frmSam.StatusStripCOMSettings.Text = " " & frmSam.SamSerialPort.PortName & "  " & frmSam.SamSerialPort.BaudRate.ToString & "," & frmSam.SamSerialPort.Parity.ToString & "," & frmSam.SamSerialPort.DataBits & "," & frmSam.SamSerialPort.StopBits & " "
            ToolStripStatusLabel2.Text = "Modem not response "
            Exit Sub
        End If

        ' The modem is responding


        ' Update baud rate
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LocalSpeed", frmSam.SamSerialPort.BaudRate)
        ' Results 1, 2 and 3 all reach this point, so the speed left on the port by the last
        ' check_speed call is saved and shown even after a failed login.
        frmSam.StatusStripCOMSettings.Text = "Settings: " & frmSam.SamSerialPort.PortName & "  " & frmSam.SamSerialPort.BaudRate.ToString & "," & frmSam.SamSerialPort.Parity.ToString & "," & frmSam.SamSerialPort.DataBits & "," & frmSam.SamSerialPort.StopBits
        TxtBaud.Text = frmSam.SamSerialPort.BaudRate.ToString

        ' Only a plain OK or a successful login goes on to the queries; result 3 jumps to the
        ' label that reports the invalid login.
        If detect_result <> 1 And detect_result <> 2 Then
            GoTo step_detect_end
        End If

        ' OK login settings
        Dim textstr As String

        ToolStripStatusLabel2.Text = "Detecting Model Identification..."
        ' ask_string2 keeps the last line of at least 5 characters before OK or ERROR. The echo
        ' "AT+CGMM" plus CRLF is 9 characters but is replaced by the later reply line, while "OK"
        ' plus CRLF is 4 characters and is skipped.
        TxtModule.Text = ask_string2("AT+CGMM", 5)

        ToolStripStatusLabel2.Text = "Detecting module software..."
        TxtModuleSW.Text = ask_string2("AT+CGMR", 5)

        ToolStripStatusLabel2.Text = "Detecting modem software..."
        ' The larger minimum of 15 skips the 12-character echo of "AT$VERSION" plus CRLF.
        TxtModemSW.Text = ask_string2("AT$VERSION", 15)

        ToolStripStatusLabel2.Text = "Detecting modem mode..."
        System.Threading.Thread.Sleep(500)
        ' ask_string1 returns the text after "SAMMODE: " up to the CR of the matching line.
        TxtSamMode.Text = ask_string1("AT$PARAMETERS?", "SAMMODE: ")

        System.Threading.Thread.Sleep(500)

        ToolStripStatusLabel2.Text = "Getting signal strength..."
        ' The command already carries CRLF because ask_signal, unlike the ask_string functions,
        ' sends its argument unchanged.
        TxtCSQ.Text = ask_signal("AT+CSQ" & vbCrLf)

        ToolStripStatusLabel2.Text = "Detecting network..."
        textstr = ask_string1("AT+COPS=3,0;+COPS?", "+COPS: ")
        ' Keeps the quoted operator field. From 0,0,"NET",2 the first Mid gives "NET",2 starting
        ' at the first quote, and InStr from position 2 finds the closing quote at 5, so Mid(1,5)
        ' yields "NET" with its quotes. With no quote at all the search gives 0, and the box is
        ' left empty.
        If InStr(textstr, ControlChars.Quote) <> 0 Then textstr = Mid(textstr, InStr(textstr, ControlChars.Quote))
        TxtNetwork.Text = Mid(textstr, 1, InStr(2, textstr, ControlChars.Quote))


        ToolStripStatusLabel2.Text = "Detecting IP addresses..."
        frmSam.SamSerialPort.Write("AT$IP" & vbCrLf)

        ' Five ticks to collect the $IP line and the two DNS lines.
        timer100ms = 5

        UARTInbuff = ""

        Do Until timer100ms = 0

            System.Windows.Forms.Application.DoEvents()

            If InStr(UARTInbuff, vbLf) <> 0 Then
                textstr = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)

                ' Prefixes are compared without regard to case, and the value after each prefix
                ' has its trailing CR and LF trimmed.
                If StrComp(Mid(textstr, 1, 5), "$IP: ", CompareMethod.Text) = 0 Then
                    TxtModemIP.Text = Mid(textstr, 6).TrimEnd(vbCr, vbLf)
                End If

                If StrComp(Mid(textstr, 1, 14), "$DNS Primary: ", CompareMethod.Text) = 0 Then
                    TxtDNS1.Text = Mid(textstr, 15).TrimEnd(vbCr, vbLf)
                End If

                If StrComp(Mid(textstr, 1, 16), "$DNS Secondary: ", CompareMethod.Text) = 0 Then
                    TxtDNS2.Text = Mid(textstr, 17).TrimEnd(vbCr, vbLf)
                    ' The secondary DNS line is treated as the last one, so reaching it ends the
                    ' wait early instead of running out the five ticks.
                    timer100ms = 0

                End If
            End If

        Loop


        ToolStripStatusLabel2.Text = "Detection completed"

step_detect_end:

        ' This replaces the status set by the speed loop with the login outcome.
        If detect_result = 3 Then
            ToolStripStatusLabel2.Text = "Invalid login"
        End If

        Cmddetect.Enabled = True

    End Sub


    ''' <summary>
    ''' Sets the port to one baud rate, sends ATE1 and reads lines until OK, a login result, or the
    ''' end of the retries. Each listening window is 5 ticks, and after a window with no answer ATE1
    ''' is sent again and retryCount goes up. That gives 3 windows and 4 ATE1 writes in total before
    ''' 0 is returned. When CancelDetect is set, each inner loop ends at once, so the remaining
    ''' retries pass quickly and 0 is returned.
    ''' </summary>
    Private Function check_speed(ByVal speed As Integer) As Integer

        ' Disable Error
        On Error Resume Next
        ' Set current BaudRate
        frmSam.SamSerialPort.BaudRate = speed
        frmSam.SamSerialPort.DtrEnable = True
        System.Windows.Forms.Application.DoEvents()

        ' Send AT and listen for OK
        frmSam.SamSerialPort.Write("ATE1" & vbCrLf)

        Dim text_line As String
        Dim onecommand As String
        Dim answered As Boolean
        answered = False

        Dim retryCount As Integer
        retryCount = 0
        ' Each window that ends without an answer resends ATE1.
        Do Until (answered Or (retryCount = 3))
            timer100ms = 5
            UARTInbuff = ""
            Do Until (answered Or timer100ms = 0 Or CancelDetect = True)

                System.Windows.Forms.Application.DoEvents()

                If InStr(UARTInbuff, vbLf) <> 0 Then

                    text_line = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                    UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)

                    ' A line starting with OK, in any case, means the modem answers at this speed
                    ' without needing a login.
                    If StrComp(Mid(text_line, 1, 2), "OK", CompareMethod.Text) = 0 Then
                        answered = True
                        check_speed = 1
                        Exit Function
                    End If

                    ' Example Required Login Password
                    If StrComp(Mid(text_line, 1, 14), "Required Login", CompareMethod.Text) = 0 Then
                        ' Perform the Login
                        onecommand = "AT$LOGIN=2" & "," & TxtLoginUsername.Text & "," & TxtLoginPassword.Text
                        Dim atreply As String
                        ' ask_string3 returns the reply line only if it starts with one of the two
                        ' prefixes, and it waits up to 30 ticks for it.
                        atreply = ask_string3(onecommand, "$LOGIN: SUCCESSFU", "$LOGIN: FAILE")
                        If InStr(atreply, "$LOGIN: SUCCESSFU") > 0 Then
                            answered = True
                            check_speed = 2

                            ' Credentials are stored only after a successful login, and the
                            ' password goes through encrypt_datalen16 with the username as its
                            ' second argument.
                            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LoginUsername", TxtLoginUsername.Text)
                            Dim strcurr As String
                            strcurr = encrypt_datalen16(TxtLoginPassword.Text, TxtLoginUsername.Text)
                            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LoginPassword", strcurr)

                            Exit Function
                        End If

                        ' A failed login returns 3 at once rather than retrying, while a reply
                        ' with neither prefix leaves answered false so that the window keeps
                        ' running.
                        If InStr(atreply, "$LOGIN: FAILE") > 0 Then
                            check_speed = 3
                            Exit Function
                        End If

                    End If

                End If

            Loop

            ' Try again...
            If (answered = False) Then
                frmSam.SamSerialPort.Write("ATE1" & vbCrLf)
                retryCount = retryCount + 1
            End If

        Loop


        ' Reached only after the retries end with no OK and no login result.
        check_speed = 0

    End Function

    ''' <summary>
    ''' Sends the command as given and returns the RSSI from a +CSQ: line as text, waiting up to 30
    ''' ticks for OK. For "+CSQ: 5,99" position 8 is a comma, so one digit gives 5; for "+CSQ:
    ''' 17,99" it is not, so two digits give 17. Str adds a leading space for non-negative numbers,
    ''' giving " 17", and the result is empty if no +CSQ: line arrives.
    ''' </summary>
    Private Function ask_signal(ByRef atcommand As String) As String

        ' Send ATcommand and listen for at command and detect respones

        frmSam.SamSerialPort.Write(atcommand)

        timer100ms = 30
        UARTInbuff = ""
        Dim text_line As String
        ask_signal = ""
        Dim datafound As Boolean
        Dim iRSSI As Integer

        datafound = False

        Do Until (datafound Or timer100ms = 0 Or CancelDetect = True)

            System.Windows.Forms.Application.DoEvents()
            If InStr(UARTInbuff, vbLf) <> 0 Then
                text_line = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)

                ' Search for +CSQ:   
                If StrComp(Mid(text_line, 1, 6), "+CSQ: ", CompareMethod.Text) = 0 Then

                    ' Search for valid CSQ value

                    If Mid(text_line, 8, 1) = "," Then
                        iRSSI = Val(Mid(text_line, 7, 1))
                    Else
                        iRSSI = Val(Mid(text_line, 7, 2))
                    End If
                    ask_signal = Str(iRSSI)

                End If

                ' WORK FINISHED

                If StrComp(Mid(text_line, 1, 2), "OK", CompareMethod.Text) = 0 Then
                    datafound = True
                End If


            End If

        Loop
    End Function

    ' Substr search
    Public Function ask_string1(ByVal atcommand As String, ByVal response As String) As String

        ' Send ATcommand and listen for at command and detect respones

        frmSam.SamSerialPort.Write(atcommand & vbCrLf)

        ' Each ask_string function waits up to 30 ticks and ends early on a line starting with OK
        ' or ERROR; the result stays empty if no line matched.
        timer100ms = 30
        UARTInbuff = ""
        Dim text_line As String
        ask_string1 = ""
        Dim datafound As Boolean

        datafound = False

        Do Until (datafound Or timer100ms = 0 Or CancelDetect = True)

            System.Windows.Forms.Application.DoEvents()
            If InStr(UARTInbuff, vbLf) <> 0 Then
                text_line = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)

                ' Search for the response
                If StrComp(Mid(text_line, 1, Len(response)), response, CompareMethod.Text) = 0 Then
                    ' Once the prefix is removed, text_line holds only the remainder, and the OK
                    ' and ERROR checks below test that remainder.
                    text_line = Mid(text_line, Len(response) + 1)
                    ' A later matching line that arrives before OK replaces an earlier result.
                    ask_string1 = Mid(text_line, 1, InStr(text_line, vbCr) - 1)
                End If

                ' WORK FINISHED

                If StrComp(Mid(text_line, 1, 2), "OK", CompareMethod.Text) = 0 Then
                    datafound = True
                End If
                If StrComp(Mid(text_line, 1, 5), "ERROR", CompareMethod.Text) = 0 Then
                    datafound = True
                End If
            End If

        Loop
    End Function
    ' Minimum_len
    Public Function ask_string2(ByVal atcommand As String, ByVal minimumlen As Integer) As String

        ' Send ATcommand and listen for at command and detect respones

        frmSam.SamSerialPort.Write(atcommand & vbCrLf)

        timer100ms = 30
        UARTInbuff = ""
        Dim text_line As String
        ask_string2 = ""
        Dim datafound As Boolean

        datafound = False

        Do Until (datafound Or timer100ms = 0 Or CancelDetect = True)

            System.Windows.Forms.Application.DoEvents()
            If InStr(UARTInbuff, vbLf) <> 0 Then
                text_line = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)

                ' Search for the response
                If Len(text_line) >= minimumlen Then
                    ' Every line of at least minimumlen characters replaces the result, so the
                    ' last such line before OK is kept, with its CR cut off.
                    ask_string2 = Mid(text_line, 1, InStr(text_line, vbCr) - 1)
                End If

                ' WORK FINISHED

                If StrComp(Mid(text_line, 1, 2), "OK", CompareMethod.Text) = 0 Then
                    datafound = True
                End If
                If StrComp(Mid(text_line, 1, 5), "ERROR", CompareMethod.Text) = 0 Then
                    datafound = True
                End If
            End If

        Loop
    End Function
    ' 2 response
    Public Function ask_string3(ByVal atcommand As String, ByVal response1 As String, ByVal response2 As String) As String

        ' Send ATcommand and listen for at command and detect respones

        frmSam.SamSerialPort.Write(atcommand & vbCrLf)

        timer100ms = 30
        UARTInbuff = ""
        Dim text_line As String
        ask_string3 = ""
        Dim datafound As Boolean

        datafound = False

        Do Until (datafound Or timer100ms = 0 Or CancelDetect = True)

            System.Windows.Forms.Application.DoEvents()
            If InStr(UARTInbuff, vbLf) <> 0 Then
                text_line = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)

                ' Search for the response1
                If StrComp(Mid(text_line, 1, Len(response1)), response1, CompareMethod.Text) = 0 Then
                    ' Both prefixes store the whole line without its CR, so the caller tells
                    ' success from failure by searching the returned text.
                    ask_string3 = Mid(text_line, 1, InStr(text_line, vbCr) - 1)
                End If

                ' Search for the response2
                If StrComp(Mid(text_line, 1, Len(response2)), response2, CompareMethod.Text) = 0 Then
                    ask_string3 = Mid(text_line, 1, InStr(text_line, vbCr) - 1)
                End If

                ' WORK FINISHED

                If StrComp(Mid(text_line, 1, 2), "OK", CompareMethod.Text) = 0 Then
                    datafound = True
                End If
                If StrComp(Mid(text_line, 1, 5), "ERROR", CompareMethod.Text) = 0 Then
                    datafound = True
                End If
            End If

        Loop
    End Function


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Stops at zero so that the unsigned ULong countdown cannot wrap below zero.
        If (timer100ms > 0) Then
            timer100ms = timer100ms - 1
        End If
    End Sub

    ''' <summary>
    ''' Tick countdown shared by all wait loops; each loop sets it before waiting and stops when
    ''' Timer1_Tick brings it to zero.
    ''' </summary>
    Dim timer100ms As ULong

End Class
