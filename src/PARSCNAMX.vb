Module PARSCNAMX

    ''' <summary>
    ''' Parses one line of call text into handles. LevelIndex gets the highest level of the calls
    ''' (or the level named in squiggle brackets), OkFlag is True when there is at least one handle
    ''' (or no text: a comment or formation line) and no unknown text, and ErrorStr gets the
    ''' unknown text or the bracket message.
    ''' BracketFlag is True when the text held squiggle brackets. OptionMask: 1 parses even text
    ''' that looks like a formation line, 8 removes squiggle brackets first, 16 expands
    ''' abbreviations. CallStr is not changed.
    ''' </summary>
    Public Sub ParseCallName(ByVal CallStr As String, ByRef NHandl As Integer, ByRef Handl() As Short, ByRef LevelIndex As Integer, ByRef OkFlag As Boolean, ByRef ErrorStr As String, ByRef BracketFlag As Boolean, ByVal OptionMask As Short)
        Dim WorkStr As String
        Dim BracketLevel As Integer = 0
        Dim Unknown As String = String.Empty
        Dim ParseMask As Short = 4
        Try
            NHandl = 0
            LevelIndex = 0
            OkFlag = False
            ErrorStr = String.Empty
            WorkStr = If(CallStr, "")
            BracketFlag = WorkStr.Contains("{")
            If (OptionMask And 8) <> 0 Then ProcessSquiggleBrackets(WorkStr, BracketLevel, 2)
            If (OptionMask And 1) <> 0 Then ParseMask = ParseMask Or 1S
            If (OptionMask And 16) <> 0 Then ParseMask = ParseMask Or 2S
            PARSROUTX.ParseTextString(WorkStr, Unknown, NHandl, Handl, ParseMask)
            ErrorStr = Unknown
            LevelIndex = PARSROUTX.HandleListToLevelIndex(Handl, NHandl)
            If BracketLevel > 0 Then LevelIndex = BracketLevel
            OkFlag = (NHandl > 0 Or WorkStr.Trim.Length = 0) And (Unknown.Length = 0)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' ParseCallName for callers that need only the handles and whether the text parsed.
    ''' </summary>
    Public Sub ParseCallNameFewerArguments(ByVal CallStr As String, ByRef NHandl As Integer, ByRef Handl() As Short, ByRef OkFlag As Boolean)
        Dim LevelIndex As Integer
        Dim ErrorStr As String = ""
        Dim BracketFlag As Boolean
        ParseCallName(CallStr, NHandl, Handl, LevelIndex, OkFlag, ErrorStr, BracketFlag, 8)
    End Sub

    ''' <summary>
    ''' Squiggle brackets hold a caller's remark inside call text, e.g. "Swing Thru {A1}". With
    ''' Mode 1 (display) the brackets become parentheses and the remark stays; with Mode 2
    ''' (parse) each bracketed part is removed. LevelIndex gets the level named by a remark, such
    ''' as {A1}, or 0.
    ''' </summary>
    Public Sub ProcessSquiggleBrackets(ByRef TextStr As String, ByRef LevelIndex As Integer, ByVal Mode As Short)
        Dim Sb As New System.Text.StringBuilder
        Dim I, J, L As Integer
        Dim Remark As String
        LevelIndex = 0
        If String.IsNullOrEmpty(TextStr) OrElse TextStr.IndexOf("{"c) < 0 Then Exit Sub
        I = 0
        Do While I < TextStr.Length
            If TextStr.Chars(I) = "{"c Then
                J = TextStr.IndexOf("}"c, I + 1)
                If J < 0 Then J = TextStr.Length
                Remark = TextStr.Substring(I + 1, J - I - 1).Trim
                L = LEVROUTX.LevelIndexFromLevelStr(Remark)
                If Remark.Length > 0 AndAlso Remark.Length <= LEVROUTX.MAXLEN_LEVEL AndAlso L > LevelIndex Then LevelIndex = L
                If Mode = 1 Then Sb.Append("(" & Remark & ")")
                I = J + 1
            Else
                Sb.Append(TextStr.Chars(I))
                I = I + 1
            End If
        Loop
        TextStr = System.Text.RegularExpressions.Regex.Replace(Sb.ToString, " {2,}", " ").Trim
    End Sub

End Module
