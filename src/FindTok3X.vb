Module FindTok3X

    ''' <summary>
    ''' OptionMask bits of FindTok3: 1 keeps a double-quoted part as one token (quotes removed),
    ''' 64 treats a run of delimiters as one and drops empty tokens.
    ''' </summary>
    Public Enum FindTok As Integer
        NoQuoteMarks = 64
    End Enum

    ''' <summary>
    ''' Splits TextStr at any character of Delimiters. The tokens are in elements 1 to N of the
    ''' result and element 0 is empty, so Length - 1 is the token count. Tokens are trimmed.
    ''' Example: FindTok3("A, B,C", ", ", 65) gives {"", "A", "B", "C"}.
    ''' </summary>
    Public Function FindTok3(ByVal TextStr As String, ByVal Delimiters As String, ByVal OptionMask As Integer) As String()
        Dim Tokens As New List(Of String)
        Dim Cur As New System.Text.StringBuilder
        Dim InQuote As Boolean = False
        Dim QuoteFlag As Boolean = (OptionMask And 1) <> 0
        Dim SkipEmpty As Boolean = (OptionMask And 64) <> 0
        Dim Ch As Char
        Dim I As Integer
        Tokens.Add("")
        If TextStr Is Nothing Then TextStr = ""
        If Delimiters Is Nothing Then Delimiters = ""
        For I = 0 To TextStr.Length - 1
            Ch = TextStr.Chars(I)
            If QuoteFlag AndAlso Ch = """"c Then
                InQuote = Not InQuote
            ElseIf Not InQuote AndAlso Delimiters.IndexOf(Ch) >= 0 Then
                If Not (SkipEmpty AndAlso Cur.ToString.Trim.Length = 0) Then Tokens.Add(Cur.ToString.Trim)
                Cur.Length = 0
            Else
                Cur.Append(Ch)
            End If
        Next I
        ' The text after the last delimiter is a token too, unless it is empty.
        If Cur.ToString.Trim.Length > 0 OrElse (Not SkipEmpty AndAlso TextStr.Length > 0) Then Tokens.Add(Cur.ToString.Trim)
        Return Tokens.ToArray
    End Function

End Module
