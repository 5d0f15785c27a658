Partial Public Class frmFullParameters
    Inherits Form

    '********************************************************************************
    'procedure:    StrTo4Hex
    'arguments:    ByRef DecStr As String
    'return   :    String
    'describ  :    put the String into four hex
    '********************************************************************************
    Private Function StrTo4Hex(ByRef DecStr As String) As String
        'put the String into four hex
        'e.g. 69 means h0045
        Dim str4Hex As String
        Dim ival As Integer
        str4Hex = "0000"
        ' Val reads only the leading number, so empty or non-numeric text gives 0 ("0000"). The
        ' Double is rounded into Integer, and text beyond Integer range throws OverflowException.
        ival = Val(DecStr)
        ' Negative input gives eight hex digits (-1 is FFFFFFFF), so it becomes "0000", as does
        ' 65536 ("10000").
        If Len(Hex(ival)) = 0 Or Len(Hex(ival)) > 4 Then
            str4Hex = "0000"
        End If
        If Len(Hex(ival)) = 1 Then
            str4Hex = "000" & Hex(ival)
        End If
        If Len(Hex(ival)) = 2 Then
            str4Hex = "00" & Hex(ival)
        End If
        If Len(Hex(ival)) = 3 Then
            str4Hex = "0" & Hex(ival)
        End If
        If Len(Hex(ival)) = 4 Then
            str4Hex = Hex(ival)
        End If
        StrTo4Hex = str4Hex
    End Function

    Private Function StrTo2Hex(ByRef DecStr As String) As String
        'put the String into two hex
        'e.g. 69 means h45
        Dim str2Hex As String
        Dim ival As Integer
        str2Hex = "00"
        ival = Val(DecStr)
        ' 255 gives "FF", but 256 ("100") and any negative value give "00".
        If Len(Hex(ival)) = 0 Or Len(Hex(ival)) > 2 Then
            str2Hex = "00"
        End If
        If Len(Hex(ival)) = 1 Then
            str2Hex = "0" & Hex(ival)
        End If
        If Len(Hex(ival)) = 2 Then
            str2Hex = Hex(ival)
        End If
        StrTo2Hex = str2Hex
    End Function

End Class
