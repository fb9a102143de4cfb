Module CamelCaseRout

    ''' <summary>
    ''' Puts a space in front of each capital letter that follows another character, so
    ''' "SeqDbName" gives "Seq Db Name". An existing space before the capital is kept as it is.
    ''' </summary>
    Public Function ConvertFromCamelCase(ByVal TextStr As String) As String
        Return SplitCamelCase(TextStr, False)
    End Function

    ''' <summary>
    ''' As ConvertFromCamelCase, but a run of capitals stays together: "ABCSong" gives "ABC Song"
    ''' and "MyDVD" gives "My DVD".
    ''' </summary>
    Public Function ConvertFromCamelCaseRetainUpperTokens(ByVal TextStr As String) As String
        Return SplitCamelCase(TextStr, True)
    End Function

    Private Function SplitCamelCase(ByVal TextStr As String, ByVal RetainUpper As Boolean) As String
        If String.IsNullOrEmpty(TextStr) Then Return String.Empty
        Dim SB As New System.Text.StringBuilder(TextStr.Length + 8)
        For I As Integer = 0 To TextStr.Length - 1
            Dim Ch As Char = TextStr.Chars(I)
            If I > 0 AndAlso Char.IsUpper(Ch) AndAlso TextStr.Chars(I - 1) <> " "c Then
                Dim PrevUpper As Boolean = Char.IsUpper(TextStr.Chars(I - 1))
                Dim NextLower As Boolean = I + 1 < TextStr.Length AndAlso Char.IsLower(TextStr.Chars(I + 1))
                If Not RetainUpper OrElse Not PrevUpper OrElse NextLower Then SB.Append(" "c)
            End If
            SB.Append(Ch)
        Next I
        Return SB.ToString
    End Function

End Module
