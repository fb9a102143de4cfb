''' <summary>
''' Heads and Sides in stored getin/getout text. A star before the word ("*Heads") marks a name
''' that stays as written when the record is used for the other couples: SwapHeadsAndSides swaps
''' every Heads/Sides, SwapStar then swaps the starred ones back, and UndoStar removes the stars
''' for display and parsing.
''' </summary>
Module MAKESTARX

    Private ReadOnly HeadSideRegex As New System.Text.RegularExpressions.Regex("\b(HEADS?|SIDES?)\b", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
    Private ReadOnly StarRegex As New System.Text.RegularExpressions.Regex("\*(HEADS?|SIDES?)\b", System.Text.RegularExpressions.RegexOptions.IgnoreCase)

    ''' <summary>
    ''' The other word, in the same case: Heads/Sides, Head/Side.
    ''' </summary>
    Private Function SwapWord(ByVal W As String) As String
        Dim R As String = If(W.StartsWith("H", StringComparison.OrdinalIgnoreCase), "side", "head") & If(W.EndsWith("s", StringComparison.OrdinalIgnoreCase), "s", "")
        If W = W.ToUpper Then Return R.ToUpper
        If Char.IsUpper(W.Chars(0)) Then Return Char.ToUpper(R.Chars(0)) & R.Substring(1)
        Return R
    End Function

    Public Function SwapHeadsAndSides(ByRef TextStr As String) As String
        If String.IsNullOrEmpty(TextStr) Then Return If(TextStr, "")
        TextStr = HeadSideRegex.Replace(TextStr, Function(M) SwapWord(M.Value))
        Return TextStr
    End Function

    Public Sub SwapStar(ByRef TextStr As String)
        If String.IsNullOrEmpty(TextStr) Then Exit Sub
        TextStr = StarRegex.Replace(TextStr, Function(M) "*" & SwapWord(M.Groups(1).Value))
    End Sub

    Public Sub MakeStarSingle(ByRef TextStr As String)
        If String.IsNullOrEmpty(TextStr) Then Exit Sub
        Dim T As String = TextStr
        TextStr = HeadSideRegex.Replace(T, Function(M) If(M.Index > 0 AndAlso T.Chars(M.Index - 1) = "*"c, M.Value, "*" & M.Value))
    End Sub

    Public Sub MakeStarArray(ByRef TextArray() As String, ByVal NText As Integer)
        Dim I As Integer
        For I = 1 To NText
            MakeStarSingle(TextArray(I))
        Next I
    End Sub

    Public Sub UndoStar(ByRef TextStr As String)
        If String.IsNullOrEmpty(TextStr) Then Exit Sub
        TextStr = StarRegex.Replace(TextStr, "$1")
    End Sub

    Public Sub UndoStarArray(ByRef TextArray() As String, ByVal NText As Integer)
        Dim I As Integer
        For I = 1 To NText
            UndoStar(TextArray(I))
        Next I
    End Sub

End Module
