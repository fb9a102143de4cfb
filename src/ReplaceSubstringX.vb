Module ReplaceSubstringX

    ''' <summary>
    ''' Replaces FindStr with ReplaceStr in TextStr, which is changed in place and also returned.
    ''' Every occurrence is replaced unless OptionMask says otherwise:
    '''   1: whole words only (no letter or digit just before or after the match)
    '''   2: ignore case
    '''   4: trim the result
    '''   8: first occurrence only
    '''  16: where ReplaceStr contains FindStr, that part takes the text as it was matched, so
    '''      with 2 set "Swing" found by "swing" keeps its capital
    ''' </summary>
    Public Function ReplaceSubstring(ByRef TextStr As String, ByVal FindStr As String, ByVal ReplaceStr As String, ByVal OptionMask As Integer) As String
        If TextStr Is Nothing Then TextStr = String.Empty
        If String.IsNullOrEmpty(FindStr) Then Return TextStr
        If ReplaceStr Is Nothing Then ReplaceStr = String.Empty
        Dim WholeWord As Boolean = (OptionMask And 1) <> 0
        Dim Cmp As StringComparison = If((OptionMask And 2) <> 0, StringComparison.OrdinalIgnoreCase, StringComparison.Ordinal)
        Dim FirstOnly As Boolean = (OptionMask And 8) <> 0
        Dim KeepCase As Boolean = (OptionMask And 16) <> 0
        Dim SB As New System.Text.StringBuilder(TextStr.Length)
        Dim Start As Integer = 0
        Dim Pos As Integer = TextStr.IndexOf(FindStr, 0, Cmp)
        Do While Pos >= 0
            Dim EndPos As Integer = Pos + FindStr.Length
            Dim Ok As Boolean = True
            If WholeWord Then
                If Pos > 0 AndAlso Char.IsLetterOrDigit(TextStr.Chars(Pos - 1)) Then Ok = False
                If EndPos < TextStr.Length AndAlso Char.IsLetterOrDigit(TextStr.Chars(EndPos)) Then Ok = False
            End If
            If Ok Then
                SB.Append(TextStr, Start, Pos - Start)
                Dim Matched As String = TextStr.Substring(Pos, FindStr.Length)
                SB.Append(If(KeepCase, ReplaceStr.Replace(FindStr, Matched), ReplaceStr))
                Start = EndPos
                If FirstOnly Then Exit Do
                Pos = If(EndPos < TextStr.Length, TextStr.IndexOf(FindStr, EndPos, Cmp), -1)
            Else
                Pos = If(Pos + 1 < TextStr.Length, TextStr.IndexOf(FindStr, Pos + 1, Cmp), -1)
            End If
        Loop
        SB.Append(TextStr, Start, TextStr.Length - Start)
        TextStr = SB.ToString
        If (OptionMask And 4) <> 0 Then TextStr = TextStr.Trim
        Return TextStr
    End Function

End Module
