Partial Module PARSROUTX

    ''' <summary>
    ''' Parse database text (upper case, single spaces) to the handles of its record, loaded on the
    ''' first parse after ParseDatabaseOpen. ParseMaxWords is the most words in any record text.
    ''' </summary>
    Private ParseDictionary As Dictionary(Of String, Short())
    Private ParseDictionaryNRec As Integer
    Private ParseMaxWords As Integer

    ''' <summary>
    ''' Go-home handles: promenade home (1430), wrong way, single file and take your corner
    ''' promenade home (1772, 1785, 2154), circle and reverse circle home (1978, 1979) and star
    ''' promenade home (2180). Plain "home" (1508) counts only after 2096, which callers test.
    ''' </summary>
    Public Function HandleIsGoHome(ByVal Handle As Short) As Boolean
        Select Case Handle
            Case 1430, 1772, 1785, 2154, 1978, 1979, 2180
                Return True
        End Select
        Return False
    End Function

    Public Function ParseDatabaseGetNRec() As Integer
        Return ParseDatabaseNRec
    End Function

    Public Function ParseRecordReadByRecIndex(ByVal IRec As Integer) As ParseRecord
        Return ParseRecordReadByFileUnitAndRecIndex(ParseDatabaseFile, IRec)
    End Function

    ''' <summary>
    ''' Writes record IRec (NRec + 1 appends one); the parse words are reloaded on the next parse.
    ''' </summary>
    Public Sub ParseRecordWriteByRecIndex(ByVal IRec As Integer, ByVal Rec As ParseRecord)
        If IRec < 1 OrElse IRec > ParseDatabaseNRec + 1 Then Exit Sub
        ParseRecordWriteByFileUnitAndRecIndex(ParseDatabaseFile, Rec, IRec)
        If IRec > ParseDatabaseNRec Then ParseDatabaseNRec = IRec
        ParseDictionary = Nothing
    End Sub

    Public Sub ParseDatabaseClose()
        Try
            If ParseDatabaseFile > 0 Then FileClose(ParseDatabaseFile)
            ParseDatabaseFile = 0
            ParseDatabaseNRec = 0
            ParseDictionary = Nothing
        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' A missing or empty parse database becomes the plainest one ParseDatabaseOpen takes: the
    ''' SIZE_OF_TT records its search tree needs, blank (no text, no handles), for the parse
    ''' database editor to fill.
    ''' </summary>
    Private Sub ParseDatabaseCreate(ByVal DFileSpec As String)
        Try
            If System.IO.File.Exists(DFileSpec) AndAlso New System.IO.FileInfo(DFileSpec).Length > 0 Then Exit Sub
            Dim FileUnit As Integer
            Dim FileErrorFlag As Boolean
            FileRoutX.OpenFile(DFileSpec, FileUnit, 1, LEN_PARSE_RECORD, FileErrorFlag, 0)
            If FileErrorFlag Then Exit Sub
            Dim Rec As New ParseRecord
            Rec.Initialize()
            Rec.Text = "" : Rec.Unused = ""
            For IRec As Integer = 1 To SIZE_OF_TT
                ParseRecordWriteByFileUnitAndRecIndex(FileUnit, Rec, IRec)
            Next IRec
            FileClose(FileUnit)
        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' An upgrade file SQPARSE.UPG beside the parse database that is newer than it replaces it,
    ''' and is then deleted. Runs before the database is opened.
    ''' </summary>
    Private Sub ParseDatabaseUpgrade()
        Try
            Dim DFileSpec As String = FileRoutX.FolderAndFilename(CSDS1.ParseFolder, "SQPARSE.DAT")
            Dim UFileSpec As String = FileRoutX.FolderAndFilename(CSDS1.ParseFolder, "SQPARSE.UPG")
            If Not System.IO.File.Exists(UFileSpec) Then Exit Sub
            If System.IO.File.Exists(DFileSpec) AndAlso System.IO.File.GetLastWriteTime(DFileSpec) >= System.IO.File.GetLastWriteTime(UFileSpec) Then Exit Sub
            System.IO.File.Copy(UFileSpec, DFileSpec, True)
            System.IO.File.Delete(UFileSpec)
        Catch ex As Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the parse database (quietly) for a run over many records, such as parse all.
    ''' </summary>
    Public Sub ParseAllBegin()
        If ParseDatabaseFile <= 0 OrElse ParseDatabaseNRec <= 0 Then ParseDatabaseOpen(0)
        ParseDictionaryLoad()
    End Sub

    Private Sub ParseDictionaryLoad()
        Dim IRec, I, N As Integer
        Dim Rec As ParseRecord
        Dim Key As String
        Dim H() As Short
        ParseDictionary = New Dictionary(Of String, Short())
        ParseDictionaryNRec = ParseDatabaseNRec
        ParseMaxWords = 1
        For IRec = 1 To ParseDatabaseNRec
            Rec = ParseRecordReadByFileUnitAndRecIndex(ParseDatabaseFile, IRec)
            Key = Mid(Rec.Text, 1, Rec.LenText)
            ParseCleanStr(Key, 1)
            If Key.Length > 0 AndAlso Not ParseDictionary.ContainsKey(Key) Then
                N = 0
                ReDim H(6)
                For I = 1 To 6
                    If Rec.HandleArray(I) <> 0 Then N = N + 1 : H(N) = Rec.HandleArray(I)
                Next I
                ReDim Preserve H(N)
                ParseDictionary.Add(Key, H)
                ParseMaxWords = Math.Max(ParseMaxWords, Key.Split(" "c).Length)
            End If
        Next IRec
    End Sub

    ''' <summary>
    ''' Cleans text for parsing: ",", "[", "]" and "|" become words of their own, other
    ''' punctuation except "-", "/", "&amp;", "+" and "'" becomes a space, runs of spaces become
    ''' one, and the ends are trimmed. Bit 1 of OptionMask also turns the text to upper case.
    ''' </summary>
    Public Sub ParseCleanStr(ByRef Str As String, ByVal OptionMask As Short)
        Dim Sb As New System.Text.StringBuilder
        Dim Ch As Char
        If Str Is Nothing Then Str = "" : Exit Sub
        For Each Ch In Str
            Select Case Ch
                Case ","c, "["c, "]"c, "|"c
                    Sb.Append(" "c).Append(Ch).Append(" "c)
                Case "-"c, "/"c, "&"c, "+"c, "'"c
                    Sb.Append(Ch)
                Case Else
                    If Char.IsLetterOrDigit(Ch) Then Sb.Append(Ch) Else Sb.Append(" "c)
            End Select
        Next
        Str = System.Text.RegularExpressions.Regex.Replace(Sb.ToString, " {2,}", " ").Trim
        If (OptionMask And 1) <> 0 Then Str = Str.ToUpper
    End Sub

    ''' <summary>
    ''' Turns cleaned text into handles. At each word the longest run of words that is a parse
    ''' database text wins and adds that record's handles; a word that starts no known text is
    ''' added to UnknownTokensStr. ParsePostProc then tidies the list. Handles beyond the array's
    ''' upper bound are dropped.
    ''' </summary>
    Private Sub ParseStringToHandleArray(ByVal WorkingString As String, ByRef UnknownTokensStr As String, ByRef NHandl As Integer, ByRef HandleArray() As Short)
        Dim Words() As String
        Dim I, J, K As Integer
        Dim Phrase As String
        Dim H() As Short = Nothing
        Dim Found As Boolean
        NHandl = 0
        UnknownTokensStr = String.Empty
        If ParseDictionary Is Nothing OrElse ParseDictionaryNRec <> ParseDatabaseNRec Then ParseDictionaryLoad()
        If WorkingString.Trim.Length = 0 Then Exit Sub
        Words = WorkingString.ToUpper.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        I = 0
        Do While I < Words.Length
            Found = False
            For J = Math.Min(Words.Length - 1, I + ParseMaxWords - 1) To I Step -1
                Phrase = String.Join(" ", Words, I, J - I + 1)
                If ParseDictionary.TryGetValue(Phrase, H) Then
                    For K = 1 To H.Length - 1
                        If NHandl < HandleArray.Length - 1 Then NHandl = NHandl + 1 : HandleArray(NHandl) = H(K)
                    Next K
                    I = J + 1
                    Found = True
                    Exit For
                End If
            Next J
            If Not Found Then
                If UnknownTokensStr.Length > 0 Then UnknownTokensStr &= " "
                UnknownTokensStr &= Words(I)
                I = I + 1
            End If
        Loop
        If NHandl > 0 Then ParsePostProc(NHandl, HandleArray)
    End Sub

    ''' <summary>
    ''' One line per handle from StartI to EndI (-1 for NHandl): position, handle and call name.
    ''' CallerId (a debug spot number) heads the text when it is not 0.
    ''' </summary>
    Public Function HandleListToCallListFormatted(ByRef Handl() As Short, ByVal NHandl As Integer, ByVal CallerId As Integer, ByVal StartI As Integer, ByVal EndI As Integer) As String
        Dim Sb As New System.Text.StringBuilder
        Dim I As Integer
        If EndI < 0 OrElse EndI > NHandl Then EndI = NHandl
        If CallerId <> 0 Then Sb.AppendLine("[" & CStr(CallerId) & "]")
        For I = StartI To EndI
            Sb.Append(CStr(I).PadLeft(3) & ": " & CStr(Handl(I)).PadLeft(5) & "  " & Csds2X.ListDatabase.HandleToCallName(Handl(I)))
            If I < EndI Then Sb.AppendLine()
        Next I
        Return Sb.ToString
    End Function

    Public Sub HandleListFormattedToMsgBox(ByVal Title As String, ByRef Handl() As Short, ByVal NHandl As Integer)
        MyMsgBox2X.MyMsgBox2NoReturn(Title & vbCrLf & vbCrLf & HandleListToCallName(Handl, NHandl) & vbCrLf & vbCrLf & HandleListToCallListFormatted(Handl, NHandl, 0, 1, -1), MsgBoxStyle.OkOnly, "Handle List", MyMsgBox2X.MMB2.DEBUG)
    End Sub

    ''' <summary>
    ''' A C-tag marks the part of cue sheet text that is a call: &lt;c&gt;text&lt;/c&gt;, or
    ''' &lt;c alt="call"&gt;text&lt;/c&gt; where the alt value is the call to parse.
    ''' </summary>
    Private ReadOnly CTagRegex As New System.Text.RegularExpressions.Regex("<c(?:\s+alt\s*=\s*""([^""]*)"")?\s*>(.*?)</c\s*>", System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Singleline)

    Private Function CTagValue(ByVal M As System.Text.RegularExpressions.Match) As String
        If M.Groups(1).Success Then Return M.Groups(1).Value
        Return M.Groups(2).Value
    End Function

    ''' <summary>
    ''' The calls of the C-tags in Text, one per line, in order; "" when Text has none. An
    ''' unclosed tag is reported with WhereStr as the caption.
    ''' </summary>
    Public Function CTagsAltContentOnly(ByVal Text As String, ByVal WhereStr As String) As String
        Dim Sb As New System.Text.StringBuilder
        Dim M As System.Text.RegularExpressions.Match
        If String.IsNullOrEmpty(Text) Then Return ""
        For Each M In CTagRegex.Matches(Text)
            If Sb.Length > 0 Then Sb.AppendLine()
            Sb.Append(CTagValue(M).Trim)
        Next
        If Sb.Length = 0 AndAlso Text.IndexOf("<c", StringComparison.OrdinalIgnoreCase) >= 0 AndAlso Text.IndexOf("</c", StringComparison.OrdinalIgnoreCase) < 0 Then
            MyMsgBox2X.MyMsgBox2NoReturn("Unclosed C-tag:" & vbCrLf & vbCrLf & Text, MsgBoxStyle.Exclamation, WhereStr, MyMsgBox2X.MMB2.ME)
        End If
        Return Sb.ToString
    End Function

    ''' <summary>
    ''' Text with each C-tag replaced by its call, so the line reads as plain call text.
    ''' </summary>
    Public Function CTagsConvert(ByVal TextLine As String) As String
        If String.IsNullOrEmpty(TextLine) Then Return ""
        Return CTagRegex.Replace(TextLine, AddressOf CTagValue)
    End Function

End Module
