' Stand-in for the SAM3T modem (a device, not rebuilt), used for running and testing SAM3T Terminal.
' Firmware.vb: the firmware commands of frmDota: the memory map, the download request, the blocks
' (raw bytes after AT$PROGRAMDATA=<n>) and the install, which writes the image to --image.

Partial Public Class Unit
    ' Memory map: flash, RAM, vector table, program address (in flash) and size, data size.
    Public ReadOnly FlashSize As Integer = &H40000, RamSize As Integer = &H10000, VectorSize As Integer = &H100
    Public ReadOnly ProgramAddress As Integer = &H400000, DataSize As Integer = &H8000
    ' The download under way: its announced size, the bytes received, the next block number.
    Public DownloadSize As Integer, Download As List(Of Byte), NextBlock As Byte
End Class

Partial Public Class Session
    ' A firmware command's answer, or Nothing when the line is not one.
    Private Function FirmwareCommand(u As String) As String
        Dim f = Unit
        If u = "AT$GETSAMMEMMAP" Then
            Dim map = {f.FlashSize, f.RamSize, f.VectorSize, f.ProgramAddress, f.FlashSize - f.DataSize, f.DataSize}
            Return L("$SAM3TMEMMAP: " & String.Concat(map.Select(Function(v) v.ToString("X8"))) & f.Firmware) & OK
        End If
        If u.StartsWith("AT$DOWNLOADPROGRAM=") Then
            Dim p = u.Substring(19).Split(","c)
            Dim size, addr As Integer
            If p.Length <> 2 OrElse Not Integer.TryParse(p(0), size) OrElse Not Integer.TryParse(p(1), addr) OrElse
               size <= 0 OrElse addr < 0 OrElse addr + size > f.FlashSize - f.DataSize Then Return L("$CAN") & OK
            f.DownloadSize = size : f.Download = New List(Of Byte)(size) : f.NextBlock = 1
            Return L("$FLASH SPACE OK") & OK
        End If
        If u.StartsWith("AT$PROGRAMDATA=") Then
            Dim n As Integer
            If Not Integer.TryParse(u.Substring(15), n) OrElse n <= 0 Then Return ERR
            ReadRaw(n, AddressOf Block)
            Return ""
        End If
        If u = "AT$INSTALLDOWNLOAD" Then
            If f.Download Is Nothing OrElse f.Download.Count < f.DownloadSize Then Return L("$CAN") & OK
            File.WriteAllBytes(Program.Settings.Image, f.Download.Take(f.DownloadSize).ToArray())
            Program.Say("image: " & f.DownloadSize & " bytes installed in " & Program.Settings.Image)
            f.Download = Nothing
            Return L("$INSTALLED DOWNLOAD") & OK
        End If
        Return Nothing
    End Function

    ' One block: type (1: 128, 2: 1024 data bytes), number, 255 - number, data, checksum (sum of the
    ' data mod 256). Taken when whole, in order and its checksum holds.
    Private Function Block(b As Byte()) As String
        Dim f = Unit
        Dim size = If(b(0) = 1, 128, If(b(0) = 2, 1024, -1))
        Dim good = f.Download IsNot Nothing AndAlso b.Length = size + 4 AndAlso b(1) = f.NextBlock AndAlso b(2) = 255 - b(1) AndAlso
            b.Skip(3).Take(size).Sum(Function(x) CInt(x)) Mod 256 = b(size + 3)
        If Not good Then Return L("$NACK: " & b(1)) & OK
        f.Download.AddRange(b.Skip(3).Take(size))
        f.NextBlock = CByte((b(1) + 1) Mod 256)
        Return L("$ACK: " & b(1)) & OK
    End Function
End Class
