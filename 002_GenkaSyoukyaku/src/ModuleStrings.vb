''' <summary>
''' Counts a string's length in Shift_JIS bytes, so full-width characters count two.
''' </summary>
Module ModuleStrings

    Public Function LenB(ByVal stTarget As String) As Integer
        Return System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(stTarget)
    End Function
End Module
