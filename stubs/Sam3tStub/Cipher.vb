' Stand-in for the SAM3T modem (a device, not rebuilt), used for running and testing SAM3T Terminal.
' Cipher.vb: the unit's own block cipher and CRC, written from what SAM3T Terminal sends and reads
' back (module1.encipher/decipher, CRC16B, frmFullParameters.UpdateLogin and
' frmFullParameters.Decrypt_String_Len16). Deliberately not shared with the program's code.

Public Module Cipher
    Private Const Mask As ULong = &HFFFFFFFFUL
    Private Const Delta As ULong = &H9E3779B9UL
    Private Const Rounds As Integer = 32

    ' Latin-1 bytes of a string (every char 0..255 maps to one byte).
    Public Function Bytes(text As String) As Byte()
        Return Encoding.GetEncoding(28591).GetBytes(text)
    End Function

    Public Function Text(data As Byte(), Optional count As Integer = -1) As String
        If count < 0 Then count = data.Length
        Return Encoding.GetEncoding(28591).GetString(data, 0, count)
    End Function

    ' Key schedule: the key text cut or NUL-padded to 16 bytes, read as four little-endian words.
    Private Function KeyWords(key As String) As ULong()
        Dim kb(15) As Byte
        Dim src = Bytes(If(key, ""))
        Array.Copy(src, kb, Math.Min(16, src.Length))
        Dim k(3) As ULong
        For i = 0 To 3
            k(i) = CULng(kb(4 * i)) Or (CULng(kb(4 * i + 1)) << 8) Or (CULng(kb(4 * i + 2)) << 16) Or (CULng(kb(4 * i + 3)) << 24)
        Next
        Return k
    End Function

    Public Sub Encipher(ByRef y As UInteger, ByRef z As UInteger, key As String)
        Dim k = KeyWords(key)
        Dim a As ULong = y, b As ULong = z, sum As ULong = 0
        For n = 1 To Rounds
            sum = (sum + Delta) And Mask
            a = (a + ((b << 4) And Mask) + (k(0) Xor b) + (sum Xor (b >> 5)) + k(1)) And Mask
            b = (b + ((a << 4) And Mask) + (k(2) Xor a) + (sum Xor (a >> 5)) + k(3)) And Mask
        Next
        y = CUInt(a) : z = CUInt(b)
    End Sub

    Public Sub Decipher(ByRef y As UInteger, ByRef z As UInteger, key As String)
        Dim k = KeyWords(key)
        Dim a As ULong = y, b As ULong = z, sum As ULong = (Delta * Rounds) And Mask
        For n = 1 To Rounds
            Dim t As ULong = (((a << 4) And Mask) + (k(2) Xor a) + (sum Xor (a >> 5)) + k(3)) And Mask
            b = (b + &H100000000UL - t) And Mask
            t = (((b << 4) And Mask) + (k(0) Xor b) + (sum Xor (b >> 5)) + k(1)) And Mask
            a = (a + &H100000000UL - t) And Mask
            sum = (sum + &H100000000UL - Delta) And Mask
        Next
        y = CUInt(a) : z = CUInt(b)
    End Sub

    ' CRC-16, reflected polynomial &H8408, start &HFFFF, result inverted.
    Public Function Crc16(data As Byte(), count As Integer) As Integer
        Dim crc As Integer = &HFFFF
        For i = 0 To count - 1
            crc = crc Xor data(i)
            For bit = 1 To 8
                If (crc And 1) <> 0 Then crc = (crc >> 1) Xor &H8408 Else crc = crc >> 1
            Next
        Next
        Return crc Xor &HFFFF
    End Function

    ' Text cut or NUL-padded to 16 bytes.
    Public Function Pad16(value As String) As Byte()
        Dim b(15) As Byte
        Dim src = Bytes(If(value, ""))
        Array.Copy(src, b, Math.Min(16, src.Length))
        Return b
    End Function

    ' Up to the first NUL.
    Public Function CutAtNul(value As String) As String
        Dim i = value.IndexOf(ChrW(0))
        Return If(i < 0, value, value.Substring(0, i))
    End Function

    ' 16 bytes as two 8-byte blocks of big-endian words, enciphered, as 32 upper-case hex digits.
    Public Function EncipherHex16(data As Byte(), key As String) As String
        Dim sb As New StringBuilder
        For blk = 0 To 1
            Dim y = BigEndian(data, blk * 8), z = BigEndian(data, blk * 8 + 4)
            Encipher(y, z, key)
            sb.Append(y.ToString("X8")).Append(z.ToString("X8"))
        Next
        Return sb.ToString()
    End Function

    ' The reverse: 32 hex digits to 16 bytes; Nothing when the text is not hex.
    Public Function DecipherHex16(hex As String, key As String) As Byte()
        If hex Is Nothing OrElse hex.Length < 32 Then Return Nothing
        Dim data(15) As Byte
        For blk = 0 To 1
            Dim y, z As UInteger
            If Not UInteger.TryParse(hex.Substring(blk * 16, 8), Globalization.NumberStyles.HexNumber, Nothing, y) Then Return Nothing
            If Not UInteger.TryParse(hex.Substring(blk * 16 + 8, 8), Globalization.NumberStyles.HexNumber, Nothing, z) Then Return Nothing
            Decipher(y, z, key)
            PutBigEndian(data, blk * 8, y) : PutBigEndian(data, blk * 8 + 4, z)
        Next
        Return data
    End Function

    Private Function BigEndian(b As Byte(), i As Integer) As UInteger
        Return (CUInt(b(i)) << 24) Or (CUInt(b(i + 1)) << 16) Or (CUInt(b(i + 2)) << 8) Or CUInt(b(i + 3))
    End Function

    Private Sub PutBigEndian(b As Byte(), i As Integer, v As UInteger)
        b(i) = CByte(v >> 24) : b(i + 1) = CByte((v >> 16) And &HFFUI) : b(i + 2) = CByte((v >> 8) And &HFFUI) : b(i + 3) = CByte(v And &HFFUI)
    End Sub
End Module
