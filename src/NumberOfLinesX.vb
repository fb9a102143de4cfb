Module NumberOfLinesX

    ''' <summary>
    ''' Number of lines in TextStr. CR LF, LF and CR each end a line; a line break at the very end
    ''' starts no further line. Empty text gives 0, "A" gives 1 and "A" CR LF "B" gives 2.
    ''' </summary>
    Public Function NumberOfLines(ByVal TextStr As String) As Integer
        If String.IsNullOrEmpty(TextStr) Then Return 0
        Dim Lines() As String = TextStr.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(ControlChars.Lf)
        If Lines(Lines.Length - 1).Length = 0 Then Return Lines.Length - 1
        Return Lines.Length
    End Function

End Module
