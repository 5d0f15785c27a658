Option Explicit On
Imports System.IO.Ports

''' <summary>
''' Holds shared module-level state plus helpers for host address lookup, timed waits, checksums,
''' form layout and drawing, and a password-keyed cipher that turns 16 characters into a hex string
''' and back.
''' </summary>
Module module1
   
#Region " Constants and Enums"
    ''' <summary>
    ''' Application title string.
    ''' </summary>
    Public Const APP As String = "SAM3S Terminal"
    Public ACK, NACK, CancelSend As Boolean, Echo As Boolean
    Public signal As Short, BER As Short
    Public SamRTCPCmdPort As Long, SamRUDPCmdPort As Long, SamLUDPCmdPort As Long, DOTABlockSize As Long
#End Region
    ''' <summary>
    ''' Module-wide text buffer; any code in the program can read and replace it.
    ''' </summary>
    Public UARTInbuff As String
    Public Function myIP() As System.Net.IPAddress
        Dim IP() As System.Net.IPAddress
        Dim ipprefix As String
        Dim i As Integer
        IP = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName()).AddressList
        myIP = IP(0)
        For i = 0 To IP.GetUpperBound(0)
            ipprefix = IP(i).ToString.Substring(0, 3)
            If ipprefix <> "169" And ipprefix <> "127" And ipprefix <> "192" Then
                myIP = IP(i)
            End If
        Next
    End Function
    ' Waits for the given interval in seconds while processing events
    Public Sub delay1(ByRef interval As Short)
        Dim GetOut As Date
        GetOut = DateTime.UtcNow.AddSeconds(interval)

        Do While GetOut > DateTime.UtcNow
            ' Pumps the message queue on every pass so the UI keeps repainting and handling input
            ' during the wait.
            System.Windows.Forms.Application.DoEvents()
        Loop
    End Sub
    ''' <summary>
    ''' Computes a 16-bit CRC most-significant-bit first with polynomial 0x1021, starting from 0 and
    ''' with no final inversion. Each character code is shifted into the high byte.
    ''' </summary>
    Public Function CRC16A(Buffer As String) As Long
        Dim i As Long
        Dim j As Integer
        Dim n As Long
        Dim x As Long

        For i = 1 To Len(Buffer)
            x = Asc(Mid(Buffer, i, 1)) * 256
            n = n Xor x
            For j = 0 To 7
                If n And &H8000 Then
                    ' The mask keeps n to 16 bits after the left shift, so bit 16 is dropped
                    ' rather than carried into the next step.
                    n = ((n * 2) Xor &H1021) And &HFFFF&
                Else
                    n = (n * 2) And &HFFFF&
                End If
            Next j
        Next i
        CRC16A = n And &HFFFF&
    End Function

    ''' <summary>
    ''' Computes a 16-bit CRC least-significant-bit first with polynomial 0x8408, starting at 0xFFFF
    ''' and inverting at the end. encrypt_datalen16 uses this form for its trailer.
    ''' </summary>
    Public Function CRC16B(Buffer As String) As Long
        Dim i As Long
        Dim j As Integer
        Dim x As Long

        CRC16B = &HFFFF&
        For i = 1 To Len(Buffer)
            x = Asc(Mid(Buffer, i, 1))
            CRC16B = CRC16B Xor x
            For j = 0 To 7
                If CRC16B And &H1& Then
                    CRC16B = ((CRC16B \ 2) Xor &H8408&) And &HFFFF&
                Else
                    CRC16B = (CRC16B \ 2) And &HFFFF&
                End If
            Next j
        Next i
        ' The final XOR inverts all 16 bits of the register.
        CRC16B = CRC16B Xor &HFFFF&
    End Function

    ''' <summary>
    ''' Sums character codes modulo 256; for "AB", 65 + 66 = 131. Reducing on every step keeps tmp
    ''' small however long the string is.
    ''' </summary>
    Public Function Checksum(ByRef Buffer As String) As Byte
        Dim i As Integer, tmp As Integer

        tmp = 0
        For i = 1 To Len(Buffer)
            tmp = tmp + Asc(Mid(Buffer, i, 1))
            tmp = tmp Mod 256
        Next
        Checksum = tmp Mod 256
    End Function
    ''' <summary>
    ''' Returns the last IPv4 address in the host's DNS list, or Nothing if the list has none.
    ''' </summary>
    Public Function GetLocalIP() As System.Net.IPAddress

        Dim AddressIP As System.Net.IPAddress = Nothing
        For Each _IpAddress As System.Net.IPAddress In System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName()).AddressList
            If _IpAddress.AddressFamily.ToString() = "InterNetwork" Then
                AddressIP = _IpAddress
            End If
        Next

        Return AddressIP

    End Function
    Public Sub CenterForm(TheForm As System.Windows.Forms.Form)
        Dim SC As System.Drawing.Rectangle
        SC = System.Windows.Forms.Screen.GetBounds(TheForm)
        ' Centers within the width and height of the screen holding the form; a 1920-pixel screen
        ' and an 800-pixel form give Left = 560.
        TheForm.Left = (SC.Width - TheForm.Width) / 2
        TheForm.Top = (SC.Height - TheForm.Height) / 2
    End Sub
    ''' <summary>
    ''' Draws 32 bars of rising height on the form; bar i sits at x = 40 + 14i and reaches up 14i
    ''' pixels from y = 580. The parameter hides the module-level signal field.
    ''' </summary>
    Public Function DrawLine(frm As System.Windows.Forms.Form, signal As Integer) As Boolean
        Const height As Integer = 580, startX As Integer = 40, width As Integer = 10, gap As Integer = 14
        Dim i As Integer
        Dim g As System.Drawing.Graphics = frm.CreateGraphics()
        Dim pLine As New System.Drawing.Pen(Color.Red, width)

        ' A value of 99 is drawn as 0, leaving only bar 0 colored.
        If (signal = 99) Then signal = 0
        If (signal > 11) Then pLine.Color = Color.Blue
        For i = 0 To 31
            With g
                ' Once a bar turns gray every later bar stays gray, so bars 0 to signal are red,
                ' or blue when signal is above 11. For signal = 5, bars 0–5 are red and 6–31 are
                ' gray.
                If i > signal Then pLine.Color = Color.Gray
                .DrawLine(pLine, startX + (i * gap), height, startX + (i * gap), height - i * gap)
            End With
        Next
        pLine.Dispose()
        g.Dispose()
        DrawLine = True
    End Function
    ''' <summary>
    ''' Enciphers the 64-bit block (y, z) in place with 32 rounds. The round key comes from the
    ''' password, which decipher must receive unchanged to reverse the result.
    ''' </summary>
    Public Sub encipher(ByRef y As UInteger, ByRef z As UInteger, ByRef password As String)
        Dim lenkey As Byte, n As Byte, enpass As String, padn As Byte
        Dim k0 As UInteger, k1 As UInteger, k2 As UInteger, k3 As UInteger
        Dim sum As ULong, delta As ULong
        delta = &H9E3779B9UL
        sum = 0
        n = 32
        lenkey = Len(password)
        ' Keys shorter than 16 characters are padded with null characters and longer ones are cut
        ' to 16, so k0–k3 always have four characters each.
        If lenkey >= 16 Then
            enpass = Mid(password, 1, 16)
        Else
            enpass = password
            lenkey = 16 - lenkey
            For padn = 1 To lenkey
                enpass = enpass & vbNullChar
            Next
        End If
        ' Packs characters little-endian, with the first character as the lowest byte, so "ABCD"
        ' gives 0x44434241. + binds tighter than And, so the mask covers the whole sum.
        k0 = Asc(Mid(enpass, 4, 1)) * &H1000000& + Asc(Mid(enpass, 3, 1)) * &H10000& + Asc(Mid(enpass, 2, 1)) * &H100& + Asc(Mid(enpass, 1, 1)) And &HFFFFFFFFL
        k1 = Asc(Mid(enpass, 8, 1)) * &H1000000& + Asc(Mid(enpass, 7, 1)) * &H10000& + Asc(Mid(enpass, 6, 1)) * &H100& + Asc(Mid(enpass, 5, 1)) And &HFFFFFFFFL
        k2 = Asc(Mid(enpass, 12, 1)) * &H1000000& + Asc(Mid(enpass, 11, 1)) * &H10000& + Asc(Mid(enpass, 10, 1)) * &H100& + Asc(Mid(enpass, 9, 1)) And &HFFFFFFFFL
        k3 = Asc(Mid(enpass, 16, 1)) * &H1000000& + Asc(Mid(enpass, 15, 1)) * &H10000& + Asc(Mid(enpass, 14, 1)) * &H100& + Asc(Mid(enpass, 13, 1)) And &HFFFFFFFFL

        Do While n > 0
            ' sum grows by delta each round modulo 2^32; decipher needs the value it holds after
            ' 32 rounds.
            sum = (sum + delta) And &HFFFFFFFFL
            y = (y + z * 16 + (k0 Xor z) + ((sum Xor (z \ 32))) + k1) And &HFFFFFFFFL

            z = (z + y * 16 + (k2 Xor y) + ((sum Xor (y \ 32))) + k3) And &HFFFFFFFFL
            n = n - 1
        Loop
    End Sub

    ''' <summary>
    ''' Reverses encipher using the same key packing. sum starts at delta × 32, and each round
    ''' undoes z before y, the reverse of the order encipher updates them.
    ''' </summary>
    Public Sub decipher(ByRef y As UInteger, ByRef z As UInteger, ByRef password As String)
        Dim lenkey As Byte, n As Byte, enpass As String, padn As Byte
        Dim k0 As UInteger, k1 As UInteger, k2 As UInteger, k3 As UInteger
        Dim sum As ULong, delta As ULong
        delta = &H9E3779B9UL
        n = 32
        sum = delta * n
        lenkey = Len(password)
        If lenkey >= 16 Then
            enpass = Mid(password, 1, 16)
        Else
            enpass = password
            lenkey = 16 - lenkey
            For padn = 1 To lenkey
                enpass = enpass & vbNullChar
            Next
        End If
        k0 = Asc(Mid(enpass, 4, 1)) * &H1000000& + Asc(Mid(enpass, 3, 1)) * &H10000& + Asc(Mid(enpass, 2, 1)) * &H100& + Asc(Mid(enpass, 1, 1)) And &HFFFFFFFFL
        k1 = Asc(Mid(enpass, 8, 1)) * &H1000000& + Asc(Mid(enpass, 7, 1)) * &H10000& + Asc(Mid(enpass, 6, 1)) * &H100& + Asc(Mid(enpass, 5, 1)) And &HFFFFFFFFL
        k2 = Asc(Mid(enpass, 12, 1)) * &H1000000& + Asc(Mid(enpass, 11, 1)) * &H10000& + Asc(Mid(enpass, 10, 1)) * &H100& + Asc(Mid(enpass, 9, 1)) And &HFFFFFFFFL
        k3 = Asc(Mid(enpass, 16, 1)) * &H1000000& + Asc(Mid(enpass, 15, 1)) * &H10000& + Asc(Mid(enpass, 14, 1)) * &H100& + Asc(Mid(enpass, 13, 1)) And &HFFFFFFFFL

        Do While n > 0
            ' Only the low 32 bits of sum affect the masked result, so the unmasked starting value
            ' delta × 32 matches encipher's final sum.
            z = (z - ((y * 16 And &HFFFFFFFFL) + (k2 Xor y) + ((sum Xor (y \ 32))) + k3)) And &HFFFFFFFFL
            y = (y - ((z * 16 And &HFFFFFFFFL) + (k0 Xor z) + ((sum Xor (z \ 32))) + k1)) And &HFFFFFFFFL
            sum = sum - delta
            n = n - 1
        Loop
    End Sub

    ''' <summary>
    ''' Pads or cuts data to 16 characters and enciphers it as two 64-bit blocks. It returns 40
    ''' characters: 32 uppercase hex digits, four hex digits of CRC16B over the padded plaintext,
    ''' high byte first, then "0000".
    ''' </summary>
    Public Function encrypt_datalen16(ByRef data As String, ByRef enkey As String) As String
        Dim endata As String = ""
        Dim hexpart As String, hcmsb, hclsb As Byte, padn As Byte, lendata As Byte
        Dim crc16res As Integer
        Dim datapart1, datapart2, datapart3, datapart4 As UInteger

        lendata = Len(data)
        If lendata >= 16 Then
            endata = Mid(data, 1, 16)
        Else
            endata = data
            lendata = 16 - lendata
            For padn = 1 To lendata
                endata = endata & vbNullChar
            Next
        End If

        crc16res = CRC16B(endata)
        hclsb = crc16res Mod 256
        ' A CRC of 0x1234 gives hcmsb = 0x12 and hclsb = 0x34, appended as "1234".
        hcmsb = (crc16res \ 256) Mod 256
        ' Packs big-endian, with the first character as the highest byte, unlike the little-endian
        ' key packing in encipher.
        datapart1 = (Asc(Mid(endata, 1, 1)) * &H1000000L + Asc(Mid(endata, 2, 1)) * &H10000 + Asc(Mid(endata, 3, 1)) * &H100 + Asc(Mid(endata, 4, 1)))
        datapart2 = (Asc(Mid(endata, 5, 1)) * &H1000000L + Asc(Mid(endata, 6, 1)) * &H10000 + Asc(Mid(endata, 7, 1)) * &H100 + Asc(Mid(endata, 8, 1)))
        datapart3 = (Asc(Mid(endata, 9, 1)) * &H1000000L + Asc(Mid(endata, 10, 1)) * &H10000 + Asc(Mid(endata, 11, 1)) * &H100 + Asc(Mid(endata, 12, 1)))
        datapart4 = (Asc(Mid(endata, 13, 1)) * &H1000000L + Asc(Mid(endata, 14, 1)) * &H10000 + Asc(Mid(endata, 15, 1)) * &H100 + Asc(Mid(endata, 16, 1)))
        encipher(datapart1, datapart2, enkey)
        encipher(datapart3, datapart4, enkey)

        hexpart = Hex(datapart1)
        ' Left-pads to 8 digits so each word fills a fixed slot; Hex of 0x1A2B becomes "00001A2B".
        Do While Len(hexpart) < 8
            hexpart = "0" & hexpart
        Loop
        endata = hexpart
        hexpart = Hex(datapart2)
        Do While Len(hexpart) < 8
            hexpart = "0" & hexpart
        Loop
        endata = endata & hexpart

        hexpart = Hex(datapart3)
        Do While Len(hexpart) < 8
            hexpart = "0" & hexpart
        Loop
        endata = endata & hexpart

        hexpart = Hex(datapart4)
        Do While Len(hexpart) < 8
            hexpart = "0" & hexpart
        Loop
        endata = endata & hexpart
        hexpart = Hex(hcmsb)
        Do While Len(hexpart) < 2
            hexpart = "0" & hexpart
        Loop
        endata = endata & hexpart

        hexpart = Hex(hclsb)
        Do While Len(hexpart) < 2
            hexpart = "0" & hexpart
        Loop
        endata = endata & hexpart & "0000"
        encrypt_datalen16 = endata
    End Function
    ''' <summary>
    ''' Reads only the first 32 hex digits into 16 bytes, deciphers them and returns the 16
    ''' characters, including any null padding. The CRC and trailing zeros are not read. No return
    ''' type is declared, so the result is typed Object.
    ''' </summary>
    Public Function decrypt_datalen16(ByRef endata As String, ByRef passkey As String)

        Dim datapart1(16) As Byte
        Dim datapart2, datapart3, datapart4, datapart5 As UInteger
        Dim i As Integer
        Dim hinibble, lonibble As Byte

        ' Any runtime error here is skipped silently, and the loop goes on with whatever values
        ' the variables hold.
        On Error Resume Next

        For i = 0 To 15
            hinibble = Asc(Mid(endata, (i * 2) + 1, 1))
            lonibble = Asc(Mid(endata, (i * 2) + 2, 1))
            ' Only '0'–'9' and uppercase 'A'–'F' are converted to digit values, so "3F" gives 3 ×
            ' 16 + 15 = 63.
            If lonibble >= Asc("0") And lonibble <= Asc("9") Then lonibble = lonibble - 48
            If lonibble >= Asc("A") And lonibble <= Asc("F") Then lonibble = lonibble - 55
            If hinibble >= Asc("0") And hinibble <= Asc("9") Then hinibble = hinibble - 48
            If hinibble >= Asc("A") And hinibble <= Asc("F") Then hinibble = hinibble - 55
            datapart1(i) = (hinibble * 16) + lonibble
        Next
       
        'dimporting into ulong
        datapart2 = (datapart1(0) * &H1000000& + datapart1(1) * &H10000& + datapart1(2) * &H100& + datapart1(3)) And &HFFFFFFFFL
        datapart3 = (datapart1(4) * &H1000000& + datapart1(5) * &H10000& + datapart1(6) * &H100& + datapart1(7)) And &HFFFFFFFFL
        datapart4 = (datapart1(8) * &H1000000& + datapart1(9) * &H10000& + datapart1(10) * &H100& + datapart1(11)) And &HFFFFFFFFL
        datapart5 = (datapart1(12) * &H1000000& + datapart1(13) * &H10000& + datapart1(14) * &H100& + datapart1(15)) And &HFFFFFFFFL

        decipher(datapart2, datapart3, passkey)
        decipher(datapart4, datapart5, passkey)
        ' Integer division by 2^24 yields the top byte. The masked shifts below extract the
        ' remaining bytes in descending order.
        datapart1(0) = datapart2 \ &H1000000
        datapart1(1) = (datapart2 And &HFF0000) \ &H10000
        datapart1(2) = (datapart2 And &HFF00&) \ &H100
        datapart1(3) = (datapart2 And &HFF)
        datapart1(4) = datapart3 \ &H1000000
        datapart1(5) = (datapart3 And &HFF0000) \ &H10000
        datapart1(6) = (datapart3 And &HFF00&) \ &H100
        datapart1(7) = (datapart3 And &HFF)
        datapart1(8) = datapart4 \ &H1000000
        datapart1(9) = (datapart4 And &HFF0000) \ &H10000
        datapart1(10) = (datapart4 And &HFF00&) \ &H100
        datapart1(11) = (datapart4 And &HFF)
        datapart1(12) = datapart5 \ &H1000000
        datapart1(13) = (datapart5 And &HFF0000) \ &H10000
        datapart1(14) = (datapart5 And &HFF00&) \ &H100
        datapart1(15) = (datapart5 And &HFF)


        decrypt_datalen16 = ""
        For i = 0 To 15
            decrypt_datalen16 = decrypt_datalen16 & Chr(datapart1(i))
        Next

    End Function
    ''' <summary>
    ''' Returns the first address DNS gives for hostname, which can be IPv4 or IPv6. On any
    ''' exception it shows the message box and returns an empty string.
    ''' </summary>
    Public Function resolvehostname(hostname As String) As String
        Try
            Dim ieHstEntry As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(hostname)

            Dim ipStr As String = (ieHstEntry.AddressList(0).ToString())

            Return ipStr

        Catch ex As System.Exception
            MsgBox(ex.Message)
            Return ""
        End Try
    End Function


End Module
