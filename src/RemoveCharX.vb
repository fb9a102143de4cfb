Module RemoveCharX

    ''' <summary>
    ''' Turns tabs into spaces, collapses each run of spaces to one and trims both ends. The
    ''' result is returned and also left in TextStr. OptionMask is not tested.
    ''' </summary>
    Public Function RemoveExtraSpaces(ByRef TextStr As String, ByVal OptionMask As Integer) As String
        If String.IsNullOrEmpty(TextStr) Then TextStr = String.Empty : Return TextStr
        Dim SB As New System.Text.StringBuilder(TextStr.Length)
        Dim LastWasSpace As Boolean = False
        For Each Ch As Char In TextStr.Replace(ControlChars.Tab, " "c)
            If Ch = " "c Then
                If Not LastWasSpace Then SB.Append(Ch)
                LastWasSpace = True
            Else
                SB.Append(Ch)
                LastWasSpace = False
            End If
        Next
        TextStr = SB.ToString.Trim
        Return TextStr
    End Function

    ''' <summary>
    ''' Drops the characters Windows does not allow in a filename (\ / : * ? " &lt; &gt; |) and
    ''' control characters. For example, "A/B: C?" becomes "AB C".
    ''' </summary>
    Public Function RemoveIllegalFilenameCharacters(ByVal Filename As String) As String
        If String.IsNullOrEmpty(Filename) Then Return String.Empty
        Dim SB As New System.Text.StringBuilder(Filename.Length)
        For Each Ch As Char In Filename
            If AscW(Ch) >= 32 AndAlso "\/:*?""<>|".IndexOf(Ch) < 0 Then SB.Append(Ch)
        Next
        Return SB.ToString
    End Function

    ''' <summary>
    ''' Like RemoveIllegalFilenameCharacters, but keeps the folder separators, and a colon only
    ''' as the second character (a drive letter such as "C:").
    ''' </summary>
    Public Function RemoveIllegalPathnameCharacters(ByVal Pathname As String) As String
        If String.IsNullOrEmpty(Pathname) Then Return String.Empty
        Dim SB As New System.Text.StringBuilder(Pathname.Length)
        For I As Integer = 0 To Pathname.Length - 1
            Dim Ch As Char = Pathname.Chars(I)
            If AscW(Ch) < 32 OrElse "*?""<>|".IndexOf(Ch) >= 0 Then Continue For
            If Ch = ":"c AndAlso I <> 1 Then Continue For
            SB.Append(Ch)
        Next
        Return SB.ToString
    End Function

    ''' <summary>
    ''' Drops the zeros in front of the first other character, but keeps one zero of an all-zero
    ''' string. "0070" gives "70", "000" gives "0". Leading spaces are trimmed first.
    ''' </summary>
    Public Function RemoveLeadingZeros(ByVal TextStr As String) As String
        If String.IsNullOrEmpty(TextStr) Then Return String.Empty
        Dim Result As String = TextStr.TrimStart(" "c).TrimStart("0"c)
        If Result.Length = 0 AndAlso TextStr.Trim.Length > 0 Then Result = "0"
        Return Result
    End Function

    ''' <summary>
    ''' Keeps only the printable characters (code 32 and up); tabs, carriage returns, line feeds
    ''' and other control characters are dropped.
    ''' </summary>
    Public Function RemoveNonPrintableChars(ByVal TextStr As String) As String
        If String.IsNullOrEmpty(TextStr) Then Return String.Empty
        Dim SB As New System.Text.StringBuilder(TextStr.Length)
        For Each Ch As Char In TextStr
            If AscW(Ch) >= 32 AndAlso AscW(Ch) <> 127 Then SB.Append(Ch)
        Next
        Return SB.ToString
    End Function

    ''' <summary>
    ''' Drops the dashes (and the spaces among them) at the end of TextStr: "Title --" gives "Title".
    ''' </summary>
    Public Function RemoveTrailingDash(ByVal TextStr As String) As String
        If String.IsNullOrEmpty(TextStr) Then Return String.Empty
        Return TextStr.TrimEnd(" "c, "-"c)
    End Function

End Module
