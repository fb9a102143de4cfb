''' <summary>
''' Helpers for the Def2 entries of the chest definitions database.
''' </summary>
Module Def2Rout

    ''' <summary>The call name as plain text: HTML tags dropped, entities decoded, trimmed.</summary>
    Public Function Def2CleanCallName(ByVal CallName As String) As String
        If String.IsNullOrEmpty(CallName) Then Return String.Empty
        Dim S As String = System.Text.RegularExpressions.Regex.Replace(CallName, "<[^>]*>", "")
        Return Net.WebUtility.HtmlDecode(S).Trim
    End Function

End Module
