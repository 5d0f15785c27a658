Option Strict Off
Option Explicit On
Imports System.IO
Imports System
Imports System.Threading
Imports System.Text
Public Class frmDota
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Length of the Dir result in CmdBrowse1_Click, so a nonzero value means the chosen file
    ''' exists.
    ''' </summary>
    Dim ret As Short
    ''' <summary>
    ''' Shared scratch string: the picked file name while browsing, and the current block read from
    ''' the image in update_file.
    ''' </summary>
    Dim temp As String
    Dim hLogFile As Short
    ''' <summary>
    ''' Set by CmdCancel_Click and tested by every send-and-wait loop, which leaves on its next
    ''' DoEvents pass; the command functions reset it to False before they start.
    ''' </summary>
    Dim CancelSend As Boolean
    Dim InFileSendLoop As Boolean
    ''' <summary>
    ''' Text received over UDP or TCP, appended by OnLineReceived on the UI thread; the wait loops
    ''' search it, cut lines from its front and clear it before each new command.
    ''' </summary>
    Dim PSDInbuff As String
    Dim PSDClonebuff As String
    ''' <summary>
    ''' Image path taken only after the file, the device memory map and the size check have all
    ''' passed in CmdUpdate_Click.
    ''' </summary>
    Dim updatefilename As String
    ''' <summary>
    ''' Countdown lowered by one per Timer1 tick until it reaches zero; each wait sets a budget in
    ''' ticks and spins on DoEvents until the reply arrives or the count runs out.
    ''' </summary>
    Dim timer100ms As UInt64
    Dim modemname As String

    ''' <summary>
    ''' The array is declared with upper bound READ_BUFFER_SIZE, so it holds one byte more than the
    ''' count each receive asks for; UDP and TCP receives share it.
    ''' </summary>
    Private Const READ_BUFFER_SIZE As Integer = 2000
    Private readBuffer(READ_BUFFER_SIZE) As Byte

    ''' <summary>
    ''' Bound once in frmDota_Load to the local command port; every UDP send and the single receive
    ''' chain use it.
    ''' </summary>
    Private UDPSocket As System.Net.Sockets.Socket
    ''' <summary>
    ''' TCP socket built anew on each connect request and only closed by the connect-failure,
    ''' disconnect and closing paths.
    ''' </summary>
    Private UDPReceive As IAsyncResult  ' the receive pending on UDPSocket; UDPStreamReceiver posts the next one
    Public TCPClientSocket As System.Net.Sockets.Socket

    ''' <summary>
    ''' Target of every UDP command; it is also passed by reference to EndReceiveFrom, so it is
    ''' overwritten with the sender of the last datagram received.
    ''' </summary>
    Private RemoteUDPEndPoint As System.Net.IPEndPoint
    Private LocalUDPEndPoint As System.Net.IPEndPoint
    Public RemoteTCPEndPoint As System.Net.IPEndPoint
    Private LocalTCPEndPoint As System.Net.IPEndPoint

    ''' <summary>
    ''' XMODEM control byte values; the block exchange with the device uses text replies such as
    ''' "$ACK: " and "$CAN" instead.
    ''' </summary>
    Private Const ACK As Byte = &H6S
    Private Const NACK As Byte = &H15S
    Private Const CAN As Byte = &H18S
    Private Const EOT As Byte = &H4S
    ''' <summary>
    ''' False makes Send_Xmodem_Block end each frame with the one-byte module1.Checksum rather than
    ''' the two CRC16A bytes.
    ''' </summary>
    Private Const MODE_CRC As Boolean = False

    ''' <summary>
    ''' Limits used by validate_file for the filename.0xnnnn.bin format: the load address must be
    ''' below MCU_FLASH_SIZE and the stack pointer inside the MCU_RAM_SIZE window.
    ''' </summary>
    Private Const MCU_FLASH_SIZE As Integer = 131072
    Private Const MCU_RAM_SIZE As Integer = 32768

    'SAM3SD8 Flash= 256KB@0x0040_0000
    Private Const SAM3SD8_FLASH_ADDR As Integer = 4194304 '0x00400000
    ''' <summary>
    ''' Caps the image size in validate_file_sam3t; for example a 262145-byte file is rejected.
    ''' </summary>
    Private Const SAM3SD8_FLASH_SIZE As Integer = 262144  '0x00040000  = 256 KB flash
    ''' <summary>
    ''' Upper end of the stack-pointer window checked in validate_file_sam3t, which accepts values
    ''' above 0x20000000 up to 0x20010000.
    ''' </summary>
    Private Const SAM3SD8_RAM_SIZE As Integer = 65536     '0x00010000  64K

    ''' <summary>
    ''' Filled by get_sam_mem_map_sam3t from the device's memory-map reply; sam_flash_size and
    ''' sam_data_size bound the image size, and sam_firmware_version is compared with
    ''' TxtSoftwareVersion.
    ''' </summary>
    Private sam_flash_size As UInt64
    Private sam_ram_size As UInt64
    Private sam_vbtable_size As UInt64
    Private sam_vbtable_image_addr As UInt64
    Private sam_program_addr As UInt64
    Private sam_program_size As UInt64
    Private sam_data_addr As UInt64
    Private sam_data_size As UInt64
    Private sam_firmware_version As String
    Private program_addr As UInt64
    Private program_size As UInt64

    ''' <summary>
    ''' With On Error Resume Next, a failing step such as a missing registry value or a failed bind
    ''' is skipped and the rest of the setup still runs.
    ''' </summary>
    Private Sub frmDota_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Dim encrypted_str As String
        TxtLoginPassword.PasswordChar = "*"
        TxtLoginPassword.MaxLength = 16  '64 bit string 8 word
        TxtLoginUsername.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LoginUsername", Nothing)
        encrypted_str = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "LoginPassword", Nothing)
        ' The stored password is decrypted with the username as input, so the username must be
        ' loaded from the registry first.
        TxtLoginPassword.Text = module1.decrypt_datalen16(encrypted_str, TxtLoginUsername.Text)
        txtfilename1.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "updatefilename1", Nothing)
        CmdCancel.Focus()
        CmdCancel.Enabled = False
        CmdUpdate.Enabled = True
        CmdExit.Enabled = True
        RadioButtonCOM.Select()
        TxtTerm.ScrollToCaret()

        ' The UDP socket is bound here but no receive is posted yet; CmdUpdate_Click and
        ' askudp_string1 start the receive chain on first use.
        LocalUDPEndPoint = New System.Net.IPEndPoint(GetLocalIP(), SamLUDPCmdPort)
        UDPSocket = New System.Net.Sockets.Socket(Net.Sockets.AddressFamily.InterNetwork, Net.Sockets.SocketType.Dgram, Net.Sockets.ProtocolType.Udp)
        UDPSocket.Bind(LocalUDPEndPoint)

        'Handler for notification of the socket connection with the client.
        AddHandler LineReceived, AddressOf OnLineReceived
        PSDInbuff = ""
        PSDClonebuff = ""
        UARTInbuff = ""
        StatusStripCSD.Text = " Not connect"
        StatusStripTCP.Text = " Not connect"
    End Sub

    ''' <summary>
    ''' Runs the whole update on the UI thread: pick the link target, check the file, read the
    ''' device memory map, check the image size against it, request download space, send the blocks,
    ''' then install; the buttons are restored on every exit.
    ''' </summary>
    Private Sub CmdUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdUpdate.Click
        CmdUpdate.Enabled = False
        CmdExit.Enabled = False
        CmdCancel.Enabled = True
        CancelSend = False
        InFileSendLoop = False
        ProgressBar2.Value = 0
        If RadioButtonUDP.Checked Then

            Dim IpCk As Net.IPAddress = Nothing

            If Not Net.IPAddress.TryParse(TxtSam_IP.Text, IpCk) Then
                ' A name that does not parse as an address is replaced in the box by the result of
                ' resolvehostname.
                TxtSam_IP.Text = resolvehostname(TxtSam_IP.Text)
            End If
            If Len(TxtSam_IP.Text) < 7 Then
                MsgBox("Invalid IP addresss", MsgBoxStyle.Exclamation)
                CmdUpdate.Enabled = True
                CmdExit.Enabled = True
                CmdCancel.Enabled = False
                Exit Sub
            End If
            RemoteUDPEndPoint = New System.Net.IPEndPoint(System.Net.IPAddress.Parse(TxtSam_IP.Text), module1.SamRUDPCmdPort)
            ' Only one receive may be pending, because UDPStreamReceiver posts the next one
            ' itself; UDPReceive is Nothing before the first use and again after the chain fails.
            If UDPReceive Is Nothing Then UDPReceive = UDPSocket.BeginReceiveFrom(readBuffer, 0, READ_BUFFER_SIZE, 0, RemoteUDPEndPoint, AddressOf UDPStreamReceiver, Nothing)
        End If
        If txtfilename1.Text = "" Then
            ' With no file chosen yet, the browse dialog is opened first; a cancelled dialog
            ' leaves the box empty, and the file check then rejects it.
            CmdBrowse1_Click(CmdBrowse1, New System.EventArgs())
        End If
        ' Order matters: the file check needs only the disk, the memory-map query needs the link,
        ' and the size check needs the sizes returned by that query.
        If validate_file_sam3t(txtfilename1.Text) Then
            If get_sam_mem_map_sam3t() Then
                If validate_program_addr_sam3t(return_program_addr_sam3t(txtfilename1.Text), return_program_size(txtfilename1.Text)) Then
                    updatefilename = txtfilename1.Text
                Else
                    MsgBox("SAM flash memory map not match update files...", MsgBoxStyle.Exclamation, "SAM Update Manager")
                    CmdUpdate.Enabled = True
                    CmdExit.Enabled = True
                    CmdCancel.Enabled = False
                    Exit Sub
                End If
                ' An exact string match with the version the device reported skips the download
                ' entirely.
                If sam_firmware_version = TxtSoftwareVersion.Text Then
                    MsgBox("SAM already has the latest software version...", MsgBoxStyle.Exclamation, "SAM Update Manager")
                ElseIf update_request(updatefilename) Then
                    InFileSendLoop = True
                    update_file(updatefilename)
                    InFileSendLoop = False
                Else
                    MsgBox("Failed to start update...", MsgBoxStyle.Exclamation, "SAM Update Manager")
                End If
            Else
                MsgBox("No response from SAM...", MsgBoxStyle.Exclamation, "SAM Update Manager")
            End If
        Else
            MsgBox("Invalid update file...", MsgBoxStyle.Exclamation, "SAM Update Manager")
        End If
        CmdUpdate.Enabled = True
        CmdExit.Enabled = True
        CmdCancel.Enabled = False
    End Sub

    ''' <summary>
    ''' Accepts only address 0 and a nonzero size smaller than flash minus the data area; for
    ''' example, with 0x40000 flash and 0x8000 data, sizes up to 229375 bytes pass.
    ''' </summary>
    Private Function validate_program_addr_sam3t(ByVal addr As UInt64, ByVal size As UInt64) As Boolean
        If size >= sam_flash_size - sam_data_size Then
            validate_program_addr_sam3t = False
        ElseIf addr <> 0 Then
            validate_program_addr_sam3t = False
        ElseIf size <= 0 Then
            validate_program_addr_sam3t = False
        Else
            validate_program_addr_sam3t = True
        End If
    End Function

    ''' <summary>
    ''' Only flags the cancel; the running wait loop sees CancelSend after its next DoEvents and
    ''' returns, and update_file then skips the install step.
    ''' </summary>
    Private Sub CmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCancel.Click
        Dim data As Byte() = New Byte() {CAN}
        CancelSend = True
        CmdCancel.Enabled = False
        CmdUpdate.Enabled = True
        CmdExit.Enabled = True
        ProgressBar2.Value = 0
    End Sub

    Private Sub CmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' With On Error Resume Next, dialog and Dir failures set Err instead of throwing, so
    ''' Err.Number is checked after each risky call.
    ''' </summary>
    Private Sub CmdBrowse1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdBrowse1.Click
        On Error Resume Next
        Me.OpenFileOpen.Title = "Firmware File"

        Me.OpenFileOpen.InitialDirectory = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "updatefilename1", Nothing)
        OpenFileOpen.Filter = "DWL Files (*.bin)|*.bin|All Files (*.*)|*.*"

        ' Repeats only when the picked file passes the format check but Dir cannot find it; every
        ' other outcome leaves the loop or the sub.
        Do While Not (False)
            'keep browsing until the user picks a file
            OpenFileOpen.FileName = "" 'ensures that the cancel button works properly when browsing is canceled after a user had previously selected a file
            OpenFileOpen.ShowDialog()

            If Err.Number = 2 Then
                MsgBox(ErrorToString(), MsgBoxStyle.Exclamation)
                Err.Clear()
                Exit Sub
            End If

            temp = OpenFileOpen.FileName

            ' A cancelled dialog gives an empty name, which fails the .bin extension test, so the
            ' sub exits after that message.
            If validate_file_sam3t(OpenFileOpen.FileName) = False Then
                Exit Sub
            Else
                txtfilename1.Text = OpenFileOpen.FileName
                ' The full file path is saved and later reused as the dialog's InitialDirectory
                ' and restored into txtfilename1 at load.
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\SAM3TTerminal", "updatefilename1", OpenFileOpen.FileName)
            End If
            ' Dir returns the file name when it exists and an empty string otherwise, so its
            ' length serves as the existence flag.
            ret = Len(Dir(temp, FileAttribute.Normal))
            If Err.Number <> 0 Then
                MsgBox(ErrorToString(), MsgBoxStyle.Exclamation)
                Err.Clear()
                Exit Sub
            End If
            If ret Then
                Exit Do
            Else
                MsgBox(temp & " not found!", MsgBoxStyle.Exclamation)
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Checks a file named like name.0xnnnn.bin: the hex address in the name, a size of at most
    ''' 65536, a stack pointer in the MCU RAM window and an entry address inside the loaded range.
    ''' </summary>
    Private Function validate_file(ByVal filename As String) As Boolean
        Dim hFile As Integer
        Dim addr As UInt64
        Dim size As UInt64
        Dim addr16 As UInt64
        Dim addrname As String
        Dim ext As String
        Dim file_info As FileInfo


        ' The first "0x" anywhere in the full path starts the address part, so only the text from
        ' there on is parsed.
        If InStr(filename, "0x") = 0 Then
            MsgBox("Invalid file format (Missing 0x) : Expect filename.0xnnnn.bin", MsgBoxStyle.Exclamation, "SAM Update Manager")
            validate_file = False
            Exit Function
        End If

        addrname = Mid(filename, InStr(filename, "0x"))  'strips the path
        If InStr(addrname, ".") = 0 Then
            MsgBox("Invalid file format(Missing .): Expect filename.0xnnnn.bin", MsgBoxStyle.Exclamation, "SAM Update Manager")
            validate_file = False
            Exit Function
        End If

        ext = Mid(addrname, InStr(addrname, ".") + 1)        ' gets the extension
        If ext <> "BIN" And ext <> "bin" Then
            MsgBox("Invalid file format(Missing .bin): Expect filename.0xnnnn.bin", MsgBoxStyle.Exclamation, "SAM Update Manager")
            validate_file = False
            Exit Function
        End If

        ' The digits between "0x" and the dot are read as hex by Val; for app.0x4000.bin this
        ' gives 0x4000, which passes because it is nonzero and below 131072.
        addrname = Mid(addrname, 3, InStr(addrname, ".") - 2)        ' gets the address
        addr = Val("&H" & addrname)
        If addr = 0 Or addr >= MCU_FLASH_SIZE Then
            MsgBox("Invalid 0xnnnn address range", MsgBoxStyle.Exclamation, "SAM Update Manager")
            validate_file = False
            Exit Function
        End If

        file_info = My.Computer.FileSystem.GetFileInfo(filename)
        size = file_info.Length
        If size > 65536.0 Then
            MsgBox("File size too large", MsgBoxStyle.Exclamation, "SAM Update Manager")
            validate_file = False
            Exit Function
        End If

        hFile = FreeFile()
        ' The file is opened only for reading its first eight bytes: the initial stack pointer and
        ' the reset entry address.
        FileOpen(hFile, filename, OpenMode.Binary, OpenAccess.Read)

        addrname = Space(8)
        FileGet(hFile, addrname)        ' read the jump vector and starting address of the bin file pointed by jump vector
        FileClose(hFile)

        ' The first four bytes are combined little-endian; bytes 00 40 00 20 give 0x20004000,
        ' which lies inside the RAM window above.
        addr16 = Asc(Mid(addrname, 1, 1)) + Asc(Mid(addrname, 2, 1)) * 256 + Asc(Mid(addrname, 3, 1)) * 65536 + Asc(Mid(addrname, 4, 1)) * 16777216

        If addr16 > &H20000000 And addr16 < &H20000000 + MCU_RAM_SIZE Then
            ' valid address range 
            addr16 = Asc(Mid(addrname, 5, 1)) + Asc(Mid(addrname, 6, 1)) * 256 + Asc(Mid(addrname, 7, 1)) * 65536 + Asc(Mid(addrname, 8, 1)) * 16777216        ' jump address

            ' The entry address must fall strictly after the load address and before load address
            ' plus size; with 0x4000 and 8192 bytes, 0x4001 through 0x5FFF pass.
            If addr16 > addr And addr16 < addr + size Then
                validate_file = True  ' valid jump address
            Else
                MsgBox("Invalid BIN file", MsgBoxStyle.Exclamation, "SAM Update Manager")
                validate_file = False
            End If
        Else
            MsgBox("Invalid BIN file", MsgBoxStyle.Exclamation, "SAM Update Manager")
            validate_file = False
        End If

    End Function

    ''' <summary>
    ''' Extracts the same hex address as validate_file; the trailing "&amp;" is the Long type
    ''' character of a hex literal.
    ''' </summary>
    Private Function return_program_addr(ByVal filename As String) As UInt64
        Dim addrname As String
        Dim addr As UInt64
        Dim ret_addr As UInt64

        addrname = Mid(filename, InStr(filename, "0x"))  'strips the path
        addrname = Mid(addrname, 3, InStr(addrname, ".") - 2)        ' gets the address
        addr = Val("&H" & addrname & "&")
        ret_addr = (addr)
        Return ret_addr

    End Function

    ''' <summary>
    ''' Image size in bytes, sent as the size field of AT$DOWNLOADPROGRAM and checked against the
    ''' device's flash map.
    ''' </summary>
    Private Function return_program_size(ByVal filename As String) As UInt64
        Dim file_info As FileInfo
        Dim size As UInt64

        file_info = My.Computer.FileSystem.GetFileInfo(filename)
        size = (file_info.Length)
        Return size

    End Function
    ' the jump address of the bin file
    Private Function validate_file_sam3t(ByVal filename As String) As Boolean
        ' Any failing file call is skipped and execution continues with the next statement.
        On Error Resume Next
        Dim hFile As Integer
        Dim addr As UInt64
        Dim size As UInt64
        Dim addr16 As UInt64
        Dim vectors As String

        Dim addrname As String
        Dim ext As String
        Dim file_info As FileInfo

        ' Only the text after the last dot counts, and only "BIN" or "bin" is accepted; "Bin" is
        ' rejected.
        ext = Mid(filename, InStrRev(filename, ".") + 1)        ' gets the extension
        If ext <> "BIN" And ext <> "bin" Then
            MsgBox("Invalid file format(Missing .bin): Expect filename.bin", MsgBoxStyle.Exclamation, "SAM Update Manager")
            Return False
        End If

        ' Images for this target are always linked from the start of flash, so the entry check
        ' below uses SAM3SD8_FLASH_ADDR plus zero.
        addr = 0
        file_info = My.Computer.FileSystem.GetFileInfo(filename)
        size = file_info.Length
        If size > SAM3SD8_FLASH_SIZE Then
            MsgBox("File size too large", MsgBoxStyle.Exclamation, "SAM Update Manager")
            Return False
        End If

        hFile = FreeFile()
        FileOpen(hFile, filename, OpenMode.Binary, OpenAccess.Read)

        vectors = Space(8)
        FileGet(hFile, vectors)        ' read the jump vector and starting address of the bin file pointed by jump vector
        FileClose(hFile)

        ' Little-endian decode of the initial stack pointer: bytes 00 80 00 20 give 0x20008000,
        ' which passes the window test below.
        addr16 = Asc(Mid(vectors, 1, 1)) + Asc(Mid(vectors, 2, 1)) * 256 + Asc(Mid(vectors, 3, 1)) * &H10000 + Asc(Mid(vectors, 4, 1)) * &H1000000

        If addr16 > &H20000000 And addr16 <= &H20000000 + SAM3SD8_RAM_SIZE Then
            ' valid address range 
            addr16 = Asc(Mid(vectors, 5, 1)) + Asc(Mid(vectors, 6, 1)) * 256 + Asc(Mid(vectors, 7, 1)) * &H10000 + Asc(Mid(vectors, 8, 1)) * &H1000000 ' jump address
            ' valid jump address
            If addr16 > SAM3SD8_FLASH_ADDR + addr And addr16 < SAM3SD8_FLASH_ADDR + addr + size Then
                ' Reached only when the reset entry lies strictly inside the image as placed at
                ' 0x00400000; a 40000-byte file accepts entries 0x00400001 to 0x00409C3F.
                Return True
            Else
                MsgBox("Invalid BIN file", MsgBoxStyle.Exclamation, "SAM Update Manager")
                Return False
            End If
        Else
            MsgBox("Invalid BIN file", MsgBoxStyle.Exclamation, "SAM Update Manager")
            Return False
        End If
    End Function

    ' the update program always starts at address 0x00000000 this means no address change
    Private Function return_program_addr_sam3t(ByVal filename As String) As UInt64
        ' The download address is fixed at 0, which is why validate_program_addr_sam3t's address
        ' test always passes for these images.
        Dim addr As UInt64
        addr = 0
        Return addr
    End Function

    ''' <summary>
    ''' Sends AT$GETSAMMEMMAP and waits for "$SAM3TMEMMAP: " followed by six 8-digit hex fields and
    ''' a version ending at CR; it resends every 30 Timer2 ticks within a 100-tick Timer1 budget and
    ''' returns whether the reply came.
    ''' </summary>
    Private Function get_sam_mem_map_sam3t() As Boolean
        On Error Resume Next
        CancelSend = False
        Dim cmd As String
        cmd = "AT$GETSAMMEMMAP"

        Dim strtosend As String

        Const response As String = "$SAM3TMEMMAP: "
        Dim gotresponse, found As Boolean
        Dim pos As Integer
        Dim user_data() As Byte

        strtosend = cmd & vbCr
        ' COM and CSD both go through frmSam.SamSerialPort, and their replies are searched in
        ' UARTInbuff.
        If RadioButtonCOM.Checked Or RadioButtonCSD.Checked Then

            timer100ms = 100
            UARTInbuff = ""
            gotresponse = False

            ' The outer loop resends the command; the inner loop waits up to 30 Timer2 ticks for
            ' the reply header before the next send.
            Do Until gotresponse Or timer100ms = 0 Or CancelSend
                Timer2.Tag = 30
                frmSam.SamSerialPort.Write(strtosend)

                Do Until gotresponse Or CDbl(Timer2.Tag) = 0 Or CancelSend
                    System.Windows.Forms.Application.DoEvents()
                    ' The header is found without regard to case, and pos marks where it starts.
                    pos = InStr(UARTInbuff, response, CompareMethod.Text)
                    found = (pos <> 0)

                    If found Then
                        gotresponse = True
                        ' The header can arrive before the rest of the line, so the loop waits 10
                        ' more Timer1 ticks before cutting the fields.
                        timer100ms = 10     'give enough time for program data to be recieved from the terminal
                        Do Until timer100ms = 0
                            System.Windows.Forms.Application.DoEvents()
                        Loop
                        ' After the header, characters 1-8 hold flash size, 9-16 RAM size, 17-24
                        ' vector table size, 25-32 program address, 33-40 program size and 41-48
                        ' data size; "00040000" reads as 262144.
                        UARTInbuff = Mid(UARTInbuff, pos + Len(response))
                        sam_flash_size = Val("&H" & Mid(UARTInbuff, 1, 8) & "&")
                        sam_ram_size = Val("&H" & Mid(UARTInbuff, 9, 8) & "&")
                        sam_vbtable_size = Val("&H" & Mid(UARTInbuff, 17, 8) & "&")
                        sam_program_addr = Val("&H" & Mid(UARTInbuff, 25, 8) & "&")
                        sam_program_size = Val("&H" & Mid(UARTInbuff, 33, 8) & "&")
                        sam_data_size = Val("&H" & Mid(UARTInbuff, 41, 8) & "&")
                        ' The version runs from character 49 to just before the first CR; without
                        ' a CR the length goes negative, Mid raises, and the error handler leaves
                        ' the previous version in place.
                        sam_firmware_version = Mid(UARTInbuff, 49, InStr(UARTInbuff, vbCr) - 49)
                    End If
                Loop
            Loop
        End If

        ' UDP and TCP send the same command text as bytes and watch PSDInbuff, which
        ' OnLineReceived fills from the sockets.
        If RadioButtonUDP.Checked Or RadioButtonTCP.Checked Then

            user_data = System.Text.Encoding.Default.GetBytes(strtosend)

            timer100ms = 100
            PSDInbuff = ""
            gotresponse = False

            Do Until gotresponse Or timer100ms = 0 Or CancelSend
                Timer2.Tag = 30
                If RadioButtonUDP.Checked Then
                    UDPSocket.SendTo(user_data, 0, user_data.Length, Net.Sockets.SocketFlags.None, RemoteUDPEndPoint)
                Else
                    TCPClientSocket.Send(user_data, 0, user_data.Length, Net.Sockets.SocketFlags.None)
                End If
                Do Until gotresponse Or CDbl(Timer2.Tag) = 0 Or CancelSend
                    System.Windows.Forms.Application.DoEvents()
                    pos = InStr(PSDInbuff, response, CompareMethod.Text)
                    found = (pos <> 0)

                    If found Then
                        gotresponse = True
                        PSDInbuff = Mid(PSDInbuff, pos + Len(response))
                        sam_flash_size = Val("&H" & Mid(PSDInbuff, 1, 8) & "&")
                        sam_ram_size = Val("&H" & Mid(PSDInbuff, 9, 8) & "&")
                        sam_vbtable_size = Val("&H" & Mid(PSDInbuff, 17, 8) & "&")
                        sam_program_addr = Val("&H" & Mid(PSDInbuff, 25, 8) & "&")
                        sam_program_size = Val("&H" & Mid(PSDInbuff, 33, 8) & "&")
                        sam_data_size = Val("&H" & Mid(PSDInbuff, 41, 8) & "&")
                        sam_firmware_version = Mid(PSDInbuff, 49, InStr(PSDInbuff, vbCr) - 49)
                    End If
                Loop
            Loop
        End If

        If gotresponse Then
            get_sam_mem_map_sam3t = True

        Else

            get_sam_mem_map_sam3t = False
        End If


    End Function

    ''' <summary>
    ''' Sends AT$DOWNLOADPROGRAM=size,address, for example "AT$DOWNLOADPROGRAM=40000,0" for a
    ''' 40000-byte image, and succeeds on "$FLASH SPACE OK"; "$CAN" or running out of the 100-tick
    ''' budget gives False.
    ''' </summary>
    Private Function update_request(ByVal filename As String) As Boolean

        CancelSend = False
        Dim cmd As String
        Dim strtosend As String

        Dim gotresponse As Boolean
        Dim user_data() As Byte
        Dim programsize As String
        Dim programaddr As String

        ' Both values are held as strings and sent as decimal text in the command.
        programaddr = return_program_addr_sam3t(filename)
        programsize = return_program_size(filename)


        cmd = "AT$DOWNLOADPROGRAM="
        strtosend = cmd & programsize & "," & programaddr & vbCr

        If RadioButtonCOM.Checked Or RadioButtonCSD.Checked Then


            timer100ms = 100
            UARTInbuff = ""
            gotresponse = False

            Do Until gotresponse Or timer100ms = 0 Or CancelSend
                Timer2.Tag = 30
                frmSam.SamSerialPort.Write(strtosend)

                Do Until gotresponse Or CDbl(Timer2.Tag) = 0 Or CancelSend
                    System.Windows.Forms.Application.DoEvents()

                    ' This search is case-sensitive, unlike the one in get_sam_mem_map_sam3t.
                    If InStr(UARTInbuff, "$FLASH SPACE OK") <> 0 Then
                        gotresponse = True
                    End If
                    ' Checked after the OK test, so "$CAN" wins when both are present; zeroing
                    ' timer100ms ends the outer loop once the current 30-tick wait runs out.
                    If InStr(UARTInbuff, "$CAN") <> 0 Then
                        gotresponse = False
                        timer100ms = 0
                    End If
                Loop
            Loop
        End If

        If RadioButtonUDP.Checked Or RadioButtonTCP.Checked Then


            user_data = System.Text.Encoding.Default.GetBytes(strtosend)

            timer100ms = 100
            PSDInbuff = ""
            gotresponse = False

            Do Until gotresponse Or timer100ms = 0 Or CancelSend
                Timer2.Tag = 30
                If RadioButtonUDP.Checked Then
                    UDPSocket.SendTo(user_data, 0, user_data.Length, Net.Sockets.SocketFlags.None, RemoteUDPEndPoint)
                Else
                    TCPClientSocket.Send(user_data, 0, user_data.Length, Net.Sockets.SocketFlags.None)
                End If
                Do Until gotresponse Or CDbl(Timer2.Tag) = 0 Or CancelSend
                    System.Windows.Forms.Application.DoEvents()

                    If InStr(PSDInbuff, "$FLASH SPACE OK") <> 0 Then
                        gotresponse = True
                    End If
                    If InStr(PSDInbuff, "$CAN") <> 0 Then
                        gotresponse = False
                        timer100ms = 0
                    End If
                Loop
            Loop
        End If
        If gotresponse Then
            update_request = True
        Else
            update_request = False
        End If
    End Function

    ''' <summary>
    ''' Reads the image block by block, sends each through Send_Xmodem_Block and updates the
    ''' progress, elapsed and remaining time boxes; after the last block it asks the device to
    ''' install the image and then closes TCP or CSD links.
    ''' </summary>
    Private Sub update_file(ByVal filename As String)

        ' Errors are recorded in Err and skipped, so the only explicit check comes right after
        ' FileOpen.
        On Error Resume Next
        CancelSend = False
        Dim blockno As Byte
        Dim hFile As Integer
        Dim blocksize As Integer
        Dim blocksize1 As Integer
        Dim filesize As Integer
        Dim bytesread As Integer
        Dim timeremain As Long
        Dim remainminutes As Long
        Dim remainseconds As Long
        Dim elapsedseconds As Long
        Dim startime As Date
        Dim timespan As System.TimeSpan

        hFile = FreeFile()
        FileOpen(hFile, filename, OpenMode.Binary, OpenAccess.Read)
        If Err.Number <> 0 Then
            MsgBox(ErrorToString(), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        CancelSend = False
        ' blocksize stays the full frame payload size, while blocksize1 is the read length and
        ' changes only for the last block.
        blocksize = DOTABlockSize
        blocksize1 = DOTABlockSize
        filesize = LOF(hFile)
        ProgressBar2.Maximum = filesize
        ProgressBar2.Value = 0
        ProgressBar2.Visible = True
        ProgressBar2.Enabled = True
        blockno = 1
        startime = Now

        Do Until EOF(hFile) Or CancelSend
            ' Loc returns the position of the last byte read, so this test starts the final read
            ' once no more than one block remains.
            If filesize - Loc(hFile) <= blocksize Then blocksize1 = filesize - Loc(hFile) + 1
            ' FileGet into a string reads as many bytes as the string's length, so the string is
            ' sized before each read.
            temp = Space(blocksize1)
            FileGet(hFile, temp)

            bytesread = Loc(hFile)

            ' Keeps the progress value within its Maximum of filesize.
            If filesize >= bytesread Then

                ProgressBar2.Value = bytesread
            End If

            ' Whole kilobytes via integer division; 20480 of 40000 bytes shows "20K of 39K".
            TxtProgress.Text = bytesread \ 1024 & "K" & " of " & filesize \ 1024 & "K"

            timespan = Now - startime

            elapsedseconds = timespan.Minutes * 60 + (Now - startime).Seconds

            TxtElapse.Text = (Now - startime).Minutes.ToString("0") & ":" & (Now - startime).Seconds.ToString("00")

            ' Linear estimate from the rate so far; 30 seconds for 20480 of 40000 bytes gives
            ' 28.59, stored as 29, shown as "0:29".
            timeremain = (elapsedseconds * (filesize - bytesread)) / bytesread

            remainminutes = timeremain \ 60
            remainseconds = timeremain Mod 60

            TxtRemain.Text = (remainminutes).ToString("0") & ":" & (remainseconds).ToString("00")
            ' The full blocksize is passed, so a short last block is padded with spaces in the
            ' frame; blockno is passed by reference and is advanced there. A failure after a
            ' cancel shows no message.
            If Not Send_Xmodem_Block(temp, blocksize, blockno, MODE_CRC) And Not CancelSend Then
                MsgBox("Error sending file", MsgBoxStyle.Exclamation, "SAM Update Manager")
                CancelSend = True
                Exit Do
            End If
        Loop
        ' After a cancel or a failed block, the install step is skipped and the device is not
        ' asked to switch to the new image.
        If CancelSend Then
        Else
            ProgressBar2.Value = filesize
            If Not install_file() Then
                MsgBox("Error installing update", MsgBoxStyle.Exclamation, "SAM Update Manager")
            Else
                ' The TCP link is dropped before the success message, the CSD call after it.
                If RadioButtonTCP.Checked Then
                    CmdDisconnectTCP_Click(Me, Nothing)
                End If
                MsgBox("Update successful", MsgBoxStyle.Exclamation, "SAM Update Manager")
                If RadioButtonCSD.Checked Then
                    CmdDisconnect_Click(Me, Nothing)
                End If
            End If
        End If


        ' Closes the image on every path except the early return when the file could not be
        ' opened.
        FileClose(hFile)
    End Sub

    ''' <summary>
    ''' Sends AT$INSTALLDOWNLOAD and waits for "$INSTALLED DOWNLOAD" with the same resend and budget
    ''' scheme as update_request; "$CAN" ends the wait with False.
    ''' </summary>
    Private Function install_file() As Boolean
        On Error Resume Next


        Dim cmd As String
        Dim strtosend As String

        Const response As String = "$INSTALLED DOWNLOAD"
        Dim gotresponse, found As Boolean
        Dim pos As Integer
        Dim user_data() As Byte


        cmd = "AT$INSTALLDOWNLOAD"
        strtosend = cmd & vbCr
        If RadioButtonCOM.Checked Or RadioButtonCSD.Checked Then

            timer100ms = 100
            UARTInbuff = ""
            gotresponse = False

            Do Until gotresponse Or timer100ms = 0 Or CancelSend
                Timer2.Tag = 30
                frmSam.SamSerialPort.Write(strtosend)

                Do Until gotresponse Or CDbl(Timer2.Tag) = 0 Or CancelSend
                    System.Windows.Forms.Application.DoEvents()

                    If InStr(UARTInbuff, response) <> 0 Then
                        gotresponse = True
                    End If
                    If InStr(UARTInbuff, "$CAN") <> 0 Then
                        gotresponse = False
                        timer100ms = 0
                    End If
                Loop
            Loop
        End If
        If RadioButtonUDP.Checked Or RadioButtonTCP.Checked Then


            user_data = System.Text.Encoding.Default.GetBytes(strtosend)

            timer100ms = 100
            PSDInbuff = ""
            gotresponse = False

            Do Until gotresponse Or timer100ms = 0 Or CancelSend
                Timer2.Tag = 30
                If RadioButtonUDP.Checked Then
                    UDPSocket.SendTo(user_data, 0, user_data.Length, Net.Sockets.SocketFlags.None, RemoteUDPEndPoint)
                Else
                    TCPClientSocket.Send(user_data, 0, user_data.Length, Net.Sockets.SocketFlags.None)
                End If
                Do Until gotresponse Or CDbl(Timer2.Tag) = 0 Or CancelSend
                    System.Windows.Forms.Application.DoEvents()

                    If InStr(PSDInbuff, response) <> 0 Then
                        gotresponse = True
                    End If
                    If InStr(PSDInbuff, "$CAN") <> 0 Then
                        gotresponse = False
                        timer100ms = 0
                    End If
                Loop
            Loop
        End If
        If gotresponse Then
            install_file = True
        Else
            install_file = False
        End If

    End Function

    ''' <summary>
    ''' Builds one frame: "AT$PROGRAMDATA=" with the frame length, CR, a block type byte, the block
    ''' number, its 255-complement, the padded data and the checksum or CRC; it resends until the
    ''' device acknowledges this block number, the budget runs out or the user cancels.
    ''' </summary>
    Private Function Send_Xmodem_Block(ByRef Data As String, ByVal blocksize As Integer, ByRef blockno As Byte, ByRef CheckSumCRC As Boolean) As Boolean
        On Error Resume Next
        Dim crc16 As Integer
        Dim crch, crcl As Byte
        Dim i As Short
        Dim checksum As Byte
        Dim txstr As String
        Dim temp As String = Space(blocksize)
        Dim sendcount As Integer
        Dim user_data() As Byte
        Dim blocktype As Byte

        ' Copies the data into a buffer of exactly blocksize characters; any unfilled tail stays
        ' as spaces.
        For i = 1 To Len(Data)
            Mid(temp, i, 1) = Mid(Data, i, 1)
        Next i

        ' Type 1 marks a 128-byte block; every other size is sent as type 2.
        If blocksize = 128 Then
            blocktype = &H1S

        Else
            blocktype = &H2S
        End If

        txstr = "AT$PROGRAMDATA="
        If CheckSumCRC Then
            crc16 = CRC16A(temp)
            ' The CRC is sent high byte first; a CRC of 0x1234 becomes 0x12 then 0x34.
            crcl = crc16 Mod &H100S
            crch = (crc16 \ &H100S) Mod &H100S

            ' The length counts type, number, complement, data and two CRC bytes; for 1024 data
            ' bytes the header reads "AT$PROGRAMDATA=1029".
            txstr = txstr & blocksize + 5 & vbCr & Chr(blocktype) & Chr(blockno) & Chr(&HFFS - blockno) & temp & Chr(crch) & Chr(crcl)


        Else
            checksum = module1.Checksum(temp)
            ' With the one-byte checksum the length is blocksize plus 4; block 1 is followed by
            ' 254 as its complement.
            txstr = txstr & blocksize + 4 & vbCr & Chr(blocktype) & Chr(blockno) & Chr(&HFFS - blockno) & temp & Chr(checksum)

        End If
        user_data = System.Text.Encoding.Default.GetBytes(txstr)
        If RadioButtonCOM.Checked Or RadioButtonCSD.Checked Then
            ' Total budget for this block across all resends, in Timer1 ticks; network links get
            ' three times the serial budget.
            timer100ms = 300  'max response time
        Else
            timer100ms = 900  'max response time
        End If


        ' Both buffers are emptied so a reply to the previous block cannot be taken for this one.
        PSDInbuff = ""
        UARTInbuff = ""

        sendcount = 0
        Send_Xmodem_Block = False

        ' Each pass of this loop is one send; the inner loop waits for its reply.
        Do Until Send_Xmodem_Block Or timer100ms = 0 Or CancelSend
            If RadioButtonCOM.Checked Or RadioButtonCSD.Checked Then
                ' Serial sends wait 50 Timer2 ticks each, and the string is written directly to
                ' the port.
                Timer2.Tag = 50
                frmSam.SamSerialPort.Write(txstr)
            Else 'RadioButtonUDP.Checked or tcp connected
                ' Network waits grow with each resend: 70 ticks for the first two sends, 100 for
                ' the next two, 150 afterwards.
                If sendcount < 2 Then
                    Timer2.Tag = 70
                ElseIf sendcount < 4 Then
                    Timer2.Tag = 100
                Else
                    Timer2.Tag = 150
                End If

                sendcount = sendcount + 1
                If RadioButtonUDP.Checked Then
                    UDPSocket.SendTo(user_data, 0, user_data.Length, Net.Sockets.SocketFlags.None, RemoteUDPEndPoint)

                Else
                    TCPClientSocket.Send(user_data, 0, user_data.Length, Net.Sockets.SocketFlags.None)
                End If
            End If


            Do Until Send_Xmodem_Block Or CDbl(Timer2.Tag) = 0 Or CancelSend

                System.Windows.Forms.Application.DoEvents()

                ' The block number follows "$ACK: " and ends at its CR.
                If InStr(PSDInbuff, "$ACK: ") <> 0 And InStr(InStr(PSDInbuff, "$ACK: ") + 1, PSDInbuff, vbCr) <> 0 Then

                    ' Val reads the number after "$ACK: ", so "$ACK: 7" then CR matches block 7; a
                    ' different number ends this wait and the block is sent again.
                    If Val(Mid(PSDInbuff, InStr(PSDInbuff, "$ACK: ") + 6)) = blockno Then
                        Send_Xmodem_Block = True
                    Else
                        Timer2.Tag = 0
                    End If

                End If
                ' A negative reply clears the buffer and forces an immediate resend.
                If InStr(PSDInbuff, "$NACK: ") <> 0 Then
                    Timer2.Tag = 0
                    PSDInbuff = ""
                End If

                ' "$CAN" zeroes both counters, so this call returns False without another send.
                If InStr(PSDInbuff, "$CAN") <> 0 Then
                    PSDInbuff = ""
                    timer100ms = 0
                    Timer2.Tag = 0
                End If

                ' The block number follows "$ACK: " and ends at its CR.
                If InStr(UARTInbuff, "$ACK: ") <> 0 And InStr(InStr(UARTInbuff, "$ACK: ") + 1, UARTInbuff, vbCr) <> 0 Then

                    If Val(Mid(UARTInbuff, InStr(UARTInbuff, "$ACK: ") + 6)) = blockno Then
                        Send_Xmodem_Block = True
                    Else
                        Timer2.Tag = 0
                    End If

                End If
                If InStr(UARTInbuff, "$NACK: ") <> 0 Then
                    Timer2.Tag = 0
                    UARTInbuff = ""
                End If

                If InStr(UARTInbuff, "$CAN") <> 0 Then
                    UARTInbuff = ""
                    timer100ms = 0
                    Timer2.Tag = 0
                End If
            Loop

        Loop
        ' The block number advances even after a failure and wraps from 255 to 0, not to 1.
        If blockno = 255 Then
            blockno = 0
        Else
            blockno = blockno + 1
        End If

        If Send_Xmodem_Block Then
            Send_Xmodem_Block = True 'successful
        Else
            Send_Xmodem_Block = False 'out of transmit retries
        End If
    End Function

    ''' <summary>
    ''' Per-send countdown kept in the timer's Tag as a boxed number; CDbl reads it, and it stops at
    ''' zero.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        If CDbl(Timer2.Tag) > 0 Then
            Timer2.Tag = CDbl(Timer2.Tag) - 1
        End If
    End Sub

    ''' <summary>
    ''' Raised with each chunk of received text, on the socket callback's thread; frmDota_Load
    ''' attaches OnLineReceived to it.
    ''' </summary>
    Public Event LineReceived(ByVal Data As String)

    ''' <summary>
    ''' Completes one UDP receive, decodes it as ASCII (bytes above 127 become "?"), raises
    ''' LineReceived and posts the next receive; any exception, such as the socket closing, ends the
    ''' chain and clears UDPReceive so the next use restarts it.
    ''' </summary>
    Private Sub UDPStreamReceiver(ByVal ar As IAsyncResult)
        Try
            Dim bytesRead As Integer = UDPSocket.EndReceiveFrom(ar, RemoteUDPEndPoint)
            Dim udpData As String = System.Text.Encoding.ASCII.GetString(readBuffer, 0, bytesRead)
            RaiseEvent LineReceived(udpData)

            UDPSocket.BeginReceiveFrom(readBuffer, 0, READ_BUFFER_SIZE, 0, RemoteUDPEndPoint, AddressOf UDPStreamReceiver, Nothing)
        Catch ex As Exception
            UDPReceive = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Marshals each chunk to the UI thread and appends it to PSDInbuff and PSDClonebuff; any
    ''' exception here is swallowed.
    ''' </summary>
    Private Sub OnLineReceived(ByVal data As String)
        Try
            ' The buffers are filled on the UI thread, where the waits cut and clear them.
            If TxtTerm.InvokeRequired Then TxtTerm.Invoke(New LineReceivedEventHandler(AddressOf OnLineReceived), New Object() {data}) : Exit Sub
            PSDInbuff = PSDInbuff & data
            PSDClonebuff = PSDClonebuff & data
            ' After the re-invoke above this runs on the UI thread, so show_rx_data is called
            ' directly.
            If TxtTerm.InvokeRequired Then
                TxtTerm.Invoke(New show_rx_data_Delegate(AddressOf show_rx_data), New Object() {data})
            Else
                show_rx_data(data)

            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Creates a fresh socket for each attempt and connects asynchronously; the address box and
    ''' Connect button stay disabled until TCPConnectCallBack runs.
    ''' </summary>
    Private Sub CmdConnectTCP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdConnectTCP.Click
        Dim IpCk As Net.IPAddress = Nothing

        If Not Net.IPAddress.TryParse(TxtServerIP.Text, IpCk) Then
            TxtServerIP.Text = resolvehostname(TxtServerIP.Text)
        End If
        If Len(TxtServerIP.Text) < 7 Then
            MsgBox("Invalid IP addresss", MsgBoxStyle.Exclamation)
            Return
        End If
        TCPClientSocket = New System.Net.Sockets.Socket(Net.Sockets.AddressFamily.InterNetwork, Net.Sockets.SocketType.Stream, Net.Sockets.ProtocolType.Tcp)
        RemoteTCPEndPoint = New System.Net.IPEndPoint(System.Net.IPAddress.Parse(TxtServerIP.Text), SamRTCPCmdPort)
        StatusStripTCP.Text = " Connecting to " + TxtServerIP.Text + ":" + SamRTCPCmdPort.ToString
        TxtServerIP.Enabled = False
        CmdConnectTCP.Enabled = False
        Try
            TCPClientSocket.BeginConnect(RemoteTCPEndPoint, AddressOf TCPConnectCallBack, Nothing)

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation, "Failed to connect " + TxtServerIP.Text + " : " + SamRTCPCmdPort.ToString)

            TCPClientSocket.Close()
            TxtServerIP.Enabled = True
            CmdConnectTCP.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' Runs on a pool thread: EndConnect throws if the connection failed; on success it starts the
    ''' receive chain, and either way update_user_controls runs through Invoke and sets the buttons
    ''' from Connected.
    ''' </summary>
    Private Sub TCPConnectCallBack(ByVal ar As IAsyncResult)

        Try

            TCPClientSocket.EndConnect(ar)

            ' Starts the TCP receive chain, which TCPStreamReceiver keeps going.
            TCPClientSocket.BeginReceiveFrom(readBuffer, 0, READ_BUFFER_SIZE, 0, RemoteTCPEndPoint, AddressOf TCPStreamReceiver, Nothing)


            If CmdConnectTCP.InvokeRequired Then
                CmdConnectTCP.Invoke(New update_user_controls_Delegate(AddressOf update_user_controls))
            Else
                update_user_controls()
            End If
        Catch ex As Exception
            TCPClientSocket.Close()     ' the failed socket is not used again; Connect makes a new one
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly)
            If CmdConnectTCP.InvokeRequired Then
                CmdConnectTCP.Invoke(New update_user_controls_Delegate(AddressOf update_user_controls))
            Else
                update_user_controls()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' After EndDisconnect, Connected is False, so update_user_controls re-enables Connect before
    ''' the socket is closed.
    ''' </summary>
    Private Sub TCPDisConnectCallBack(ByVal ar As IAsyncResult)

        Try

            TCPClientSocket.EndDisconnect(ar)
            If CmdDisconnectTCP.InvokeRequired Then
                CmdDisconnectTCP.Invoke(New update_user_controls_Delegate(AddressOf update_user_controls))
            Else
                update_user_controls()
                'InvokeRequired required compares the thread ID of the
                'calling thread to the thread ID of the creating thread.
                'If these threads are different, it returns true.

            End If
            TCPClientSocket.Close()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly)
            If CmdDisconnectTCP.InvokeRequired Then
                CmdDisconnectTCP.Invoke(New update_user_controls_Delegate(AddressOf update_user_controls))
            Else
                update_user_controls()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' A zero-byte read means the peer closed the stream: an empty chunk is raised and no further
    ''' receive is posted; exceptions end the chain silently.
    ''' </summary>
    Private Sub TCPStreamReceiver(ByVal ar As IAsyncResult)
        Try
            Dim bytesRead As Integer = TCPClientSocket.EndReceiveFrom(ar, RemoteTCPEndPoint)
            Dim tcpData As String
            If bytesRead > 0 Then
                tcpData = System.Text.Encoding.ASCII.GetString(readBuffer, 0, bytesRead)
                RaiseEvent LineReceived(tcpData)

                TCPClientSocket.BeginReceiveFrom(readBuffer, 0, READ_BUFFER_SIZE, 0, RemoteTCPEndPoint, AddressOf TCPStreamReceiver, Nothing)
            Else
                tcpData = ""
                RaiseEvent LineReceived(tcpData)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Disconnects without allowing reuse; if the call throws, for example with no socket yet, the
    ''' TCP controls are reset here directly.
    ''' </summary>
    Private Sub CmdDisconnectTCP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDisconnectTCP.Click
        Try
            StatusStripTCP.Text = " Disconnecting... "
            TCPClientSocket.BeginDisconnect(False, AddressOf TCPDisConnectCallBack, Nothing)

        Catch ex As Exception
            CmdConnectTCP.Enabled = True
            CmdConnectTCP.Visible = True
            CmdDisconnectTCP.Enabled = False
            CmdDisconnectTCP.Visible = False
            CmdUpdate.Enabled = False
            TxtServerIP.Enabled = True
            CmdLogIn.Enabled = False
        End Try

    End Sub

    ''' <summary>
    ''' Sets the TCP status text from Connected and changes the buttons only while the TCP option is
    ''' selected.
    ''' </summary>
    Private Sub update_user_controls()
        If TCPClientSocket.Connected Then
            StatusStripTCP.Text = " Connected "
            If RadioButtonTCP.Checked Then
                CmdConnectTCP.Enabled = False
                CmdConnectTCP.Visible = False
                CmdDisconnectTCP.Enabled = True
                CmdDisconnectTCP.Visible = True
                CmdUpdate.Enabled = True
                CmdLogIn.Enabled = True


            End If
        End If
        If Not TCPClientSocket.Connected Then
            StatusStripTCP.Text = " Not Connect "
            If RadioButtonTCP.Checked Then
                CmdConnectTCP.Enabled = True
                CmdConnectTCP.Visible = True
                CmdDisconnectTCP.Enabled = False
                CmdDisconnectTCP.Visible = False
                CmdUpdate.Enabled = False
                TxtServerIP.Enabled = True
                CmdLogIn.Enabled = False

            End If
        End If
    End Sub

    ''' <summary>
    ''' Received text goes to frmSam's terminal box; Timer3_Tick copies it into this form's box.
    ''' </summary>
    Private Sub show_rx_data(ByVal data As String)
        frmSam.TxtTerm.AppendText(data)
    End Sub
    ''' <summary>
    ''' Before switching to UDP, a call in progress is hung up and a CSD data link dropped; UDP
    ''' needs no connect step, so Update and Login are enabled at once.
    ''' </summary>
    Private Sub RadioButtonUDP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonUDP.CheckedChanged
        If RadioButtonUDP.Checked = True Then
            If CmdHangUp.Enabled Then
                CmdHangUp_Click(Me, Nothing)
            End If
            If CmdDisconnect.Enabled Then
                CmdDisconnect_Click(Me, Nothing)
            End If

            TxtSam_IP.Enabled = True
            TxtSam_IP.Visible = True

            TxtServerIP.Enabled = False
            TxtServerIP.Visible = False
            LblRemoteIP.Visible = True
            CmdSettings.Enabled = False
            CmdSettings.Visible = False
            TxtSam_Dialno.Enabled = False
            TxtSam_Dialno.Visible = False
            CmdDialNo.Enabled = False
            CmdDisconnect.Enabled = False
            CmdDialNo.Visible = False
            CmdDisconnect.Visible = False
            CmdConnectTCP.Enabled = False
            CmdConnectTCP.Visible = False

            CmdDisconnectTCP.Visible = False
            CmdDisconnectTCP.Enabled = False
            CmdUpdate.Enabled = True
            CmdLogIn.Enabled = True
            ' TCPClientSocket is Nothing until the first connect, so reading Connected can throw,
            ' and the Try ignores that.
            Try
                If TCPClientSocket.Connected Then
                    CmdDisconnectTCP_Click(Me, Nothing)
                End If
            Catch ex As Exception
            End Try

        End If
    End Sub
    ''' <summary>
    ''' TCP enables Update and Login only after a connection, through update_user_controls.
    ''' </summary>
    Private Sub RadioButtonTCP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonTCP.CheckedChanged
        If RadioButtonTCP.Checked = True Then
            If CmdHangUp.Enabled Then
                CmdHangUp_Click(Me, Nothing)
            End If
            If CmdDisconnect.Enabled Then
                CmdDisconnect_Click(Me, Nothing)
            End If

            TxtSam_IP.Enabled = False
            TxtSam_IP.Visible = False

            TxtServerIP.Enabled = True
            TxtServerIP.Visible = True
            LblRemoteIP.Visible = False
            CmdSettings.Enabled = False
            CmdSettings.Visible = False
            TxtSam_Dialno.Enabled = False
            TxtSam_Dialno.Visible = False
            CmdDialNo.Enabled = False
            CmdDisconnect.Enabled = False
            CmdDialNo.Visible = False
            CmdDisconnect.Visible = False
            CmdConnectTCP.Enabled = True
            CmdConnectTCP.Visible = True

            CmdDisconnectTCP.Visible = False
            CmdDisconnectTCP.Enabled = False
            CmdUpdate.Enabled = False
            CmdLogIn.Enabled = False
            Try
                If TCPClientSocket.Connected Then
                    CmdDisconnectTCP_Click(Me, Nothing)
                End If
            Catch ex As Exception

            End Try

        End If
    End Sub
    ''' <summary>
    ''' Under CSD, Update and Login stay disabled until a dial reaches CONNECT.
    ''' </summary>
    Private Sub RadioButtonCSD_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonCSD.CheckedChanged
        If RadioButtonCSD.Checked = True Then

            TxtSam_IP.Enabled = False
            TxtSam_IP.Visible = False
            TxtServerIP.Enabled = False
            TxtServerIP.Visible = False
            LblRemoteIP.Visible = False
            CmdSettings.Enabled = False
            CmdSettings.Visible = False
            TxtSam_Dialno.Enabled = True
            TxtSam_Dialno.Visible = True
            CmdDialNo.Enabled = True
            CmdDisconnect.Enabled = False
            CmdDialNo.Visible = True
            CmdDisconnect.Visible = False
            CmdConnectTCP.Enabled = False
            CmdConnectTCP.Visible = False

            CmdDisconnectTCP.Visible = False
            CmdDisconnectTCP.Enabled = False
            CmdUpdate.Enabled = False
            CmdLogIn.Enabled = False
            Try
                If TCPClientSocket.Connected Then
                    CmdDisconnectTCP_Click(Me, Nothing)
                End If
            Catch ex As Exception

            End Try
        End If

    End Sub
    ''' <summary>
    ''' COM talks to the serial port directly, so Update and Login are enabled at once and the
    ''' serial settings button is shown.
    ''' </summary>
    Private Sub RadioButtonCOM_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonCOM.CheckedChanged
        If RadioButtonCOM.Checked = True Then
            If CmdHangUp.Enabled Then
                CmdHangUp_Click(Me, Nothing)
            End If
            If CmdDisconnect.Enabled Then
                CmdDisconnect_Click(Me, Nothing)
            End If

            TxtSam_IP.Enabled = False
            TxtSam_IP.Visible = False
            TxtServerIP.Enabled = False
            TxtServerIP.Visible = False
            LblRemoteIP.Visible = False
            CmdSettings.Enabled = True
            CmdSettings.Visible = True
            TxtSam_Dialno.Enabled = False
            TxtSam_Dialno.Visible = False
            CmdDialNo.Enabled = False
            CmdDisconnect.Enabled = False
            CmdDialNo.Visible = False
            CmdDisconnect.Visible = False
            CmdConnectTCP.Enabled = False
            CmdConnectTCP.Visible = False

            CmdDisconnectTCP.Visible = False
            CmdDisconnectTCP.Enabled = False
            CmdUpdate.Enabled = True
            CmdLogIn.Enabled = True
            Try
                If TCPClientSocket.Connected Then
                    CmdDisconnectTCP_Click(Me, Nothing)
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub frmParameters_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        On Error Resume Next


        UDPSocket.Close()

        TCPClientSocket.Close()
        RemoveHandler LineReceived, AddressOf OnLineReceived

    End Sub

    ''' <summary>
    ''' Drives timer100ms; the wait loops call DoEvents so these ticks keep firing while they spin.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        If timer100ms > 0 Then
            timer100ms = timer100ms - 1
        End If
    End Sub
    ''' <summary>
    ''' Copies frmSam's terminal text into this form when the lengths differ and scrolls to the end.
    ''' </summary>
    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        Try
            If Len(frmSam.TxtTerm.Text) <> Len(TxtTerm.Text) Then
                TxtTerm.Text = frmSam.TxtTerm.Text
                TxtTerm.SelectionStart = Len(TxtTerm.Text)
                TxtTerm.ScrollToCaret()
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Copies in the other direction; comparing lengths stops the two forms from copying back and
    ''' forth, since after one copy the lengths match.
    ''' </summary>
    Private Sub TxtTerm_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtTerm.TextChanged
        If Len(TxtTerm.Text) <> Len(frmSam.TxtTerm.Text) Then
            frmSam.TxtTerm.Text = TxtTerm.Text
            frmSam.TxtTerm.SelectionStart = Len(frmSam.TxtTerm.Text)
            frmSam.TxtTerm.ScrollToCaret()
        End If
    End Sub


    ''' <summary>
    ''' Dials with ATD and waits up to 600 Timer1 ticks, reading the modem's reply line by line; on
    ''' CONNECT it tries up to four times to switch the far end into remote AT command mode, and any
    ''' failure reply or timeout hangs up.
    ''' </summary>
    Private Sub CmdDialNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDialNo.Click
        Dim breakout As Integer
        Dim a_line As String
        Dim gotresponse As Boolean
        CmdDialNo.Enabled = False
        CmdDialNo.Visible = False
        TxtSam_Dialno.Enabled = False
        CmdHangUp.Enabled = True
        CmdHangUp.Visible = True
        StatusStripCSD.Text = " Calling " + TxtSam_Dialno.Text + "... "
        frmSam.SamSerialPort.Write("ATD" & TxtSam_Dialno.Text & vbCrLf)
        timer100ms = 600


        UARTInbuff = ""
        gotresponse = False
        Do Until gotresponse Or timer100ms = 0
            System.Windows.Forms.Application.DoEvents()
            If InStr(UARTInbuff, vbLf) <> 0 Then
                ' Takes one line, including its LF, off the front of UARTInbuff, so later lines
                ' stay for the next pass.
                a_line = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)
                If InStr(a_line, "CONNECT") <> 0 Then
                    gotresponse = True
                    CmdDialNo.Visible = False
                    CmdDisconnect.Enabled = True
                    CmdDisconnect.Visible = True
                    CmdHangUp.Enabled = False
                    CmdHangUp.Visible = False
                    CmdUpdate.Enabled = True
                    StatusStripCSD.Text = " Connected"
                    breakout = 0
                    ' gotresponse is reused as the success flag for the mode-switch tries; the sub
                    ' returns whether or not they succeed.
                    gotresponse = False
                    Do Until breakout > 3 Or gotresponse
                        If Toggle_CSD_Mode("Switched Remote AT Command Mode") Then
                            gotresponse = True
                            CmdLogIn.Enabled = True
                        End If
                        breakout = breakout + 1
                    Loop
                    Exit Sub
                End If
                If InStr(a_line, "BUSY") <> 0 Then
                    gotresponse = True
                End If
                If InStr(a_line, "NO CARRIER") <> 0 Then
                    gotresponse = True
                End If
                If InStr(a_line, "NO DIALTONE") <> 0 Then
                    gotresponse = True
                End If
            End If
        Loop
        hangup()
        CmdDialNo.Enabled = True
        CmdDialNo.Visible = True

        TxtSam_Dialno.Enabled = True
        CmdHangUp.Enabled = False
        CmdHangUp.Visible = False

    End Sub

    ''' <summary>
    ''' Sends the "+++" escape with 10 ticks of silence before and after, then waits 30 ticks for OK
    ''' or NO CARRIER; up to four tries are made, and hangup is called either way.
    ''' </summary>
    Private Sub CmdDisconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDisconnect.Click
        Dim a_line As String
        Dim gotresponse As Boolean
        Dim breakout As Integer

        breakout = 0
        UARTInbuff = ""

        gotresponse = False
        Do Until breakout > 3 Or gotresponse
            timer100ms = 10
            Do Until timer100ms = 0
                System.Windows.Forms.Application.DoEvents()
            Loop

            frmSam.SamSerialPort.Write("+++")

            timer100ms = 10
            Do Until timer100ms = 0
                System.Windows.Forms.Application.DoEvents()
            Loop

            timer100ms = 30
            gotresponse = False
            Do Until gotresponse Or timer100ms = 0
                System.Windows.Forms.Application.DoEvents()
                If InStr(UARTInbuff, vbLf) <> 0 Then
                    a_line = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                    UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)
                    If StrComp(Mid(a_line, 1, 2), "OK", vbTextCompare) = 0 Or StrComp(Mid(a_line, 1, 10), "NO CARRIER", vbTextCompare) = 0 Then
                        gotresponse = True
                    End If
                End If
            Loop
            breakout = breakout + 1
        Loop
        hangup()
    End Sub

    ''' <summary>
    ''' After 10 ticks of silence, sends three ESC characters and waits up to 30 ticks for a line
    ''' starting with the given text, compared without regard to case.
    ''' </summary>
    Private Function Toggle_CSD_Mode(ByVal response As String) As Boolean
        Dim a_line As String
        Dim gotresponse As Boolean

        timer100ms = 10
        Do Until timer100ms = 0
            System.Windows.Forms.Application.DoEvents()
        Loop

        frmSam.SamSerialPort.Write(Chr(27) & Chr(27) & Chr(27))

        timer100ms = 30
        UARTInbuff = ""

        gotresponse = False
        Do Until gotresponse Or timer100ms = 0
            System.Windows.Forms.Application.DoEvents()
            If InStr(UARTInbuff, vbLf) <> 0 Then
                a_line = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)
                If StrComp(Mid(a_line, 1, Len(response)), response, vbTextCompare) = 0 Then
                    gotresponse = True
                End If
            End If
        Loop

        Return gotresponse

    End Function

    Private Sub CmdHangUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdHangUp.Click
        hangup()
    End Sub

    ''' <summary>
    ''' Sends ATH and waits up to 30 ticks; only an OK or NO CARRIER line resets the CSD buttons and
    ''' status, so on timeout the dial controls are left as they were.
    ''' </summary>
    Private Sub hangup()
        Dim a_line As String
        Dim gotresponse As Boolean

        CmdHangUp.Enabled = False
        frmSam.SamSerialPort.Write("ATH" & vbCr)

        timer100ms = 30

        UARTInbuff = ""

        gotresponse = False
        Do Until gotresponse Or timer100ms = 0
            System.Windows.Forms.Application.DoEvents()
            If InStr(UARTInbuff, vbLf) <> 0 Then
                a_line = Mid(UARTInbuff, 1, InStr(UARTInbuff, vbLf))
                UARTInbuff = Mid(UARTInbuff, InStr(UARTInbuff, vbLf) + 1)
                If StrComp(Mid(a_line, 1, 2), "OK", vbTextCompare) = 0 Or StrComp(Mid(a_line, 1, 10), "NO CARRIER", vbTextCompare) = 0 Then
                    gotresponse = True
                    CmdDialNo.Enabled = True
                    CmdDialNo.Visible = True
                    TxtSam_Dialno.Enabled = True
                    TxtSam_Dialno.Visible = True
                    CmdDisconnect.Enabled = False
                    CmdDisconnect.Visible = False
                    CmdHangUp.Enabled = False
                    CmdHangUp.Visible = False
                    CmdUpdate.Enabled = False
                    CmdLogIn.Enabled = False
                    StatusStripCSD.Text = " Not connect "
                    Exit Do
                End If
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Closing the sockets makes pending receives complete with exceptions, which the receive
    ''' callbacks catch; On Error Resume Next covers a TCP socket that was never created.
    ''' </summary>
    Private Sub frmDota_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        On Error Resume Next


        UDPSocket.Close()

        TCPClientSocket.Close()

    End Sub

    Private Sub CmdSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSettings.Click
        frmUART.Show()
    End Sub

    Private Sub frmDota_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' For network and CSD links, sends AT$LOGIN=2,, (with the "&lt;00000000&gt;" prefix), reads
    ''' "seed,key" from the "$LOGIN: " reply, calls encipher with key, seed and the password, and
    ''' sends the key then held back with the seed and username; COM sends the username and password
    ''' directly.
    ''' </summary>
    Private Sub CmdLogIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdLogIn.Click
        Dim atcommand, response As String
        Dim seed, key As UInt32
        Dim symencryptkey, enchallenge As UInt32
        Dim seedstr As String
        Dim keystr As String
        Dim buffer(200) As Byte
        On Error Resume Next

        CmdLogIn.Enabled = False

        If RadioButtonCOM.Checked Then
            atcommand = "AT$LOGIN=2,,"
        Else
            atcommand = "<" + "00000000>" + "AT$LOGIN=2,,"
        End If

        If RadioButtonTCP.Checked Then
            If TCPClientSocket.Connected Then
                response = asktcp_string1(atcommand, "$LOGIN: ")
                ' An empty reply means a timeout, a cancel or an OK line without a "$LOGIN: "
                ' line, and the exchange stops.
                If Len(response) > 0 Then
                    seedstr = Mid(response, 1, InStr(response, ",") - 1)
                    ' Only the last nine digits of the seed are kept so it fits UInt32;
                    ' "12345678901" becomes "345678901".
                    If Len(seedstr) > 9 Then
                        seedstr = Mid(seedstr, Len(seedstr) - 9 + 1)
                    End If
                    seed = CLng(seedstr)
                    response = Mid(response, InStr(response, ",") + 1)
                    ' The key is whatever follows the comma, with trailing CR and LF removed.
                    keystr = Mid(response, 1).TrimEnd(vbCr, vbLf)
                    key = CLng(keystr)
                    encipher(key, seed, TxtLoginPassword.Text)
                    atcommand = "AT$LOGIN=2," + key.ToString + "," + seed.ToString + "," + TxtLoginUsername.Text
                    response = asktcp_string1(atcommand, "$LOGIN: ")
                    If StrComp(Mid(response, 1, 10), "SUCCESSFUL", vbTextCompare) = 0 Then

                    End If
                End If

            Else
                MsgBox("TCP is not connected", MsgBoxStyle.Exclamation)
            End If
        End If
        If RadioButtonUDP.Checked Then

            Dim IpCk As Net.IPAddress = Nothing

            If Not Net.IPAddress.TryParse(TxtSam_IP.Text, IpCk) Then
                TxtSam_IP.Text = resolvehostname(TxtSam_IP.Text)
            End If
            If Len(TxtSam_IP.Text) < 7 Then
                MsgBox("Invalid IP addresss", MsgBoxStyle.Exclamation)
                CmdLogIn.Enabled = True
                Exit Sub
            End If
            response = askudp_string1(atcommand, "$LOGIN: ")
            If Len(response) > 0 Then
                seedstr = Mid(response, 1, InStr(response, ",") - 1)
                If Len(seedstr) > 9 Then
                    seedstr = Mid(seedstr, Len(seedstr) - 9 + 1)
                End If
                seed = CLng(seedstr)
                response = Mid(response, InStr(response, ",") + 1)
                keystr = Mid(response, 1).TrimEnd(vbCr, vbLf)
                key = CLng(keystr)
                encipher(key, seed, TxtLoginPassword.Text)
                atcommand = "AT$LOGIN=2," + key.ToString + "," + seed.ToString + "," + TxtLoginUsername.Text
                response = askudp_string1(atcommand, "$LOGIN: ")
                If StrComp(Mid(response, 1, 10), "SUCCESSFUL", vbTextCompare) = 0 Then

                End If
            End If
        End If

        If RadioButtonCSD.Checked Then
            response = frmmodem.ask_string1(atcommand, "$LOGIN: ")
            If Len(response) > 0 Then
                seedstr = Mid(response, 1, InStr(response, ",") - 1)
                If Len(seedstr) > 9 Then
                    seedstr = Mid(seedstr, Len(seedstr) - 9 + 1)
                End If
                seed = CLng(seedstr)
                response = Mid(response, InStr(response, ",") + 1)
                keystr = Mid(response, 1).TrimEnd(vbCr, vbLf)
                key = CLng(keystr)
                encipher(key, seed, TxtLoginPassword.Text)
                atcommand = "AT$LOGIN=2," + key.ToString + "," + seed.ToString + "," + TxtLoginUsername.Text
                response = frmmodem.ask_string1(atcommand, "$LOGIN: ")
                If StrComp(Mid(response, 1, 10), "SUCCESSFUL", vbTextCompare) = 0 Then

                End If
            End If
        End If
        If RadioButtonCOM.Checked Then
            atcommand = "AT$LOGIN=2," + TxtLoginUsername.Text + "," + TxtLoginPassword.Text
            response = frmmodem.ask_string1(atcommand, "$LOGIN: SUCCESSFU")
            If Len(response) > 0 Then

            End If
        End If


        CmdLogIn.Enabled = True

    End Sub

    ''' <summary>
    ''' Clears PSDInbuff, sends the command with CRLF, and waits up to 100 Timer1 ticks, taking
    ''' complete lines off the buffer; a line starting with the prefix returns the rest up to CR,
    ''' and a line starting with OK ends the wait, returning "" if no match came first.
    ''' </summary>
    Public Function asktcp_string1(ByVal atcommand As String, ByVal response As String) As String
        Dim found As Boolean
        Dim buffer() As Byte = System.Text.Encoding.ASCII.GetBytes(atcommand & vbCrLf)
        PSDInbuff = ""
        TCPClientSocket.Send(buffer, 0, buffer.Length, Net.Sockets.SocketFlags.None)

        timer100ms = 100

        asktcp_string1 = ""
        found = False
        Dim aline As String
        Do Until found Or timer100ms = 0 Or CancelSend
            System.Windows.Forms.Application.DoEvents()
            If InStr(PSDInbuff, vbLf) <> 0 Then
                aline = Mid(PSDInbuff, 1, InStr(PSDInbuff, vbLf))
                PSDInbuff = Mid(PSDInbuff, InStr(PSDInbuff, vbLf) + 1)
                If StrComp(Mid(aline, 1, Len(response)), response, vbTextCompare) = 0 Then
                    aline = Mid(aline, Len(response) + 1)
                    ' "$LOGIN: 123,456" followed by CR LF returns "123,456".
                    asktcp_string1 = Mid(aline, 1, InStr(aline, vbCr) - 1)
                    found = True
                End If
                If StrComp(Mid(aline, 1, 2), "OK", vbTextCompare) = 0 Then
                    found = True
                End If
            End If
        Loop
    End Function

    ''' <summary>
    ''' Same line matching as asktcp_string1 over UDP; the target endpoint is rebuilt from TxtSam_IP
    ''' on each call, and the receive chain is started if none is pending.
    ''' </summary>
    Public Function askudp_string1(ByVal atcommand As String, ByVal response As String) As String
        Dim found As Boolean
        Dim buffer() As Byte = System.Text.Encoding.ASCII.GetBytes(atcommand & vbCrLf)
        RemoteUDPEndPoint = New System.Net.IPEndPoint(System.Net.IPAddress.Parse(TxtSam_IP.Text), module1.SamRUDPCmdPort)
        If UDPReceive Is Nothing Then UDPReceive = UDPSocket.BeginReceiveFrom(readBuffer, 0, READ_BUFFER_SIZE, 0, RemoteUDPEndPoint, AddressOf UDPStreamReceiver, Nothing)

        PSDInbuff = ""
        UDPSocket.SendTo(buffer, 0, buffer.Length, Net.Sockets.SocketFlags.None, RemoteUDPEndPoint)

        timer100ms = 100

        askudp_string1 = ""
        found = False
        Dim aline As String
        Do Until found Or timer100ms = 0 Or CancelSend
            System.Windows.Forms.Application.DoEvents()
            If InStr(PSDInbuff, vbLf) <> 0 Then
                aline = Mid(PSDInbuff, 1, InStr(PSDInbuff, vbLf))
                PSDInbuff = Mid(PSDInbuff, InStr(PSDInbuff, vbLf) + 1)
                If StrComp(Mid(aline, 1, Len(response)), response, vbTextCompare) = 0 Then
                    aline = Mid(aline, Len(response) + 1)
                    askudp_string1 = Mid(aline, 1, InStr(aline, vbCr) - 1)
                    found = True
                End If
                If StrComp(Mid(aline, 1, 2), "OK", vbTextCompare) = 0 Then
                    found = True
                End If
            End If
        Loop
    End Function

    ''' <summary>
    ''' Delegates used with Invoke to run show_rx_data and update_user_controls on the UI thread.
    ''' </summary>
    Public Delegate Sub show_rx_data_Delegate(ByVal data As String)
    Public Delegate Sub update_user_controls_Delegate()

End Class
