Module ByteRoutX

    ''' <summary>
    ''' One byte per character (Latin-1); a character above 255 becomes "?".
    ''' </summary>
    Public Function StrToByteArray(ByVal TextStr As String) As Byte()
        If TextStr Is Nothing Then Return New Byte() {}
        Return System.Text.Encoding.GetEncoding(28591).GetBytes(TextStr)
    End Function

End Module
