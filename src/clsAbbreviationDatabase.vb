Imports VB = Microsoft.VisualBasic
Imports csds2.DatabaseCsdsX

''' <summary>
''' The abbreviation database, ABBREV1.DB in AbbrevFolder: fixed 96-byte records (AbbreviationRecord:
''' AStr = abbreviation, tab, expansion, padded to 90 characters, then UserId, LenAStr, LenPart1),
''' kept in order of abbreviation. DatabaseOpen reads it into memory for the expansion of
''' abbreviations; frmAbbreviationDatabaseEdit edits a copy through AbbreviationRecordRead/Write.
''' </summary>
Friend Class clsAbbreviationDatabase

    Private Const ABBREV_REC_LEN As Integer = 96
    Private Const ABBREV_MAXLEN_ASTR As Integer = 90
    Private Const ABBREV_DELIMITERS As String = " ,%$" & vbCr & vbLf

    ''' <summary>The record as it stands on disk.</summary>
    Private Structure AbbrevDiskRecord
        <VBFixedString(ABBREV_MAXLEN_ASTR)> Dim AStr As String
        Dim UserId As Short
        Dim LenAStr As Short
        Dim LenPart1 As Short
    End Structure

    Private DatabasePathname As String
    Private AbbrevArray As New List(Of String) ' upper case, by record (index 0 = record 1)
    Private ExpansionArray As New List(Of String)
    Private UserIdArray As New List(Of Short)
    Private NotUniqueIndex As New List(Of Integer) ' records of the last abbreviation found more than once
    Private CapWords As Dictionary(Of String, String)
    Private CapWordsNRec As Integer = -1
    Private CapWordsMaxLevel As Integer

    ''' <summary>True while an abbreviation is being expanded (the choice dialog may be open).</summary>
    Public ExpandIpFlag As Boolean

    '------------------------------------------------------- OPEN / CLOSE
    Sub DatabaseOpen(ByVal OpenFlag As CS.OpenFlagEnum)
        Try
            DatabasePathname = FolderAndFilename(AbbrevFolder, "ABBREV1.DB")
            AbbrevArray.Clear()
            ExpansionArray.Clear()
            UserIdArray.Clear()
            If Not IO.File.Exists(DatabasePathname) Then
                If Not FileCanBeCreated(DatabasePathname) Then Exit Sub
                IO.File.WriteAllBytes(DatabasePathname, New Byte() {})
            End If
            Dim B() As Byte = IO.File.ReadAllBytes(DatabasePathname)
            Dim Enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("iso-8859-1")
            For Offset As Integer = 0 To B.Length - ABBREV_REC_LEN Step ABBREV_REC_LEN
                Dim LenAStr As Integer = Math.Min(CInt(BitConverter.ToInt16(B, Offset + 92)), ABBREV_MAXLEN_ASTR)
                Dim LenPart1 As Integer = BitConverter.ToInt16(B, Offset + 94)
                Dim AStr As String = Enc.GetString(B, Offset, Math.Max(LenAStr, 0))
                If LenPart1 < 0 OrElse LenPart1 > AStr.Length Then LenPart1 = AStr.Length
                AbbrevArray.Add(AStr.Substring(0, LenPart1).Trim.ToUpper)
                ExpansionArray.Add(If(AStr.Length > LenPart1 + 1, AStr.Substring(LenPart1 + 1), "").Trim)
                UserIdArray.Add(BitConverter.ToInt16(B, Offset + 90))
            Next Offset
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Sub DatabaseClose()
        ' The file is read whole at DatabaseOpen, so nothing stays open.
    End Sub

    ReadOnly Property NRec() As Integer
        Get
            Return AbbrevArray.Count
        End Get
    End Property

    ''' <summary>Record I (1..NRec): its abbreviation and expansion.</summary>
    Sub GetIthRecord(ByVal I As Integer, ByRef Abbreviation As String, ByRef Expansion As String)
        If I < 1 OrElse I > AbbrevArray.Count Then
            Abbreviation = String.Empty
            Expansion = String.Empty
        Else
            Abbreviation = AbbrevArray(I - 1)
            Expansion = ExpansionArray(I - 1)
        End If
    End Sub

    ''' <summary>
    ''' Shows all abbreviations with their expansions, ordered by abbreviation or, with
    ''' ByExpansionFlag, by expansion.
    ''' </summary>
    Sub DatabaseDump(ByVal OwnerForm As Form, ByVal ByExpansionFlag As Boolean)
        Try
            Dim Lines As New List(Of String)
            For I As Integer = 0 To AbbrevArray.Count - 1
                If ByExpansionFlag Then
                    Lines.Add(ExpansionArray(I) & "  =  " & AbbrevArray(I))
                Else
                    Lines.Add(AbbrevArray(I).PadRight(12) & " " & ExpansionArray(I))
                End If
            Next I
            Lines.Sort(StringComparer.OrdinalIgnoreCase)
            MyTextViewerOwner(OwnerForm, 0, 0, MyMsgBox2X.MMB2.ME, "Abbreviation database", _
                If(ByExpansionFlag, "By expansion", "By abbreviation") & "  (" & CStr(Lines.Count) & ")", String.Join(vbCrLf, Lines), "", 512, 8, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    '------------------------------------------------------- RECORDS OF AN OPEN FILE
    ''' <summary>Reads record RecNum of a file opened for random access with 96-byte records.</summary>
    Function AbbreviationRecordRead(ByVal FileNumber As Integer, ByVal RecNum As Integer) As AbbreviationRecord
        Dim R As AbbreviationRecord
        Try
            Dim D As New AbbrevDiskRecord
            D.AStr = New String(" "c, ABBREV_MAXLEN_ASTR)
            FileGet(FileNumber, D, RecNum)
            R.LenAStr = CShort(Math.Max(0, Math.Min(CInt(D.LenAStr), ABBREV_MAXLEN_ASTR)))
            R.LenPart1 = D.LenPart1
            R.UserId = D.UserId
            R.AStr = VB.Left(If(D.AStr, ""), R.LenAStr)
        Catch ex As Exception
            ExceptionMessage(ex, "Record " & CStr(RecNum))
            R.AStr = String.Empty
        End Try
        Return R
    End Function

    Sub AbbreviationRecordWrite(ByVal FileNumber As Integer, ByVal Rec As AbbreviationRecord, ByVal RecNum As Integer)
        Try
            Dim D As New AbbrevDiskRecord
            Dim AStr As String = VB.Left(If(Rec.AStr, ""), ABBREV_MAXLEN_ASTR)
            D.AStr = AStr.PadRight(ABBREV_MAXLEN_ASTR)
            D.UserId = Rec.UserId
            D.LenAStr = CShort(Math.Min(CInt(Rec.LenAStr), AStr.Length))
            D.LenPart1 = Rec.LenPart1
            FilePut(FileNumber, D, RecNum)
        Catch ex As Exception
            ExceptionMessage(ex, "Record " & CStr(RecNum))
        End Try
    End Sub

    '------------------------------------------------------- EDIT
    ''' <summary>Opens the abbreviation database editor; ReturnFlag tells whether it was saved.</summary>
    Sub EditDatabase(ByRef ReturnFlag As Boolean)
        Try
            Dim Frm As New frmAbbreviationDatabaseEdit
            Frm.ShowDialog()
            ReturnFlag = Frm.DatabaseModifiedFlag
            Frm = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Fills the list box with the expansions of the abbreviation last found more than once.</summary>
    Sub PopulateListBoxNotUnique(ByVal List1 As ListBox)
        ListBoxClear(List1)
        For Each I As Integer In NotUniqueIndex
            ListBoxAddItem(List1, ExpansionArray(I - 1), I)
        Next
    End Sub

    ''' <summary>Deletes record Index (1..NRec) from the database.</summary>
    Sub RemoveRecByIndex(ByVal Index As Integer)
        Try
            If Index < 1 OrElse Index > AbbrevArray.Count Then Exit Sub
            Dim B() As Byte = IO.File.ReadAllBytes(DatabasePathname)
            Dim N As New List(Of Byte)(B)
            N.RemoveRange((Index - 1) * ABBREV_REC_LEN, Math.Min(ABBREV_REC_LEN, B.Length - (Index - 1) * ABBREV_REC_LEN))
            IO.File.WriteAllBytes(DatabasePathname, N.ToArray)
            AbbrevArray.RemoveAt(Index - 1)
            ExpansionArray.RemoveAt(Index - 1)
            UserIdArray.RemoveAt(Index - 1)
            NotUniqueIndex.Remove(Index)
            For K As Integer = 0 To NotUniqueIndex.Count - 1
                If NotUniqueIndex(K) > Index Then NotUniqueIndex(K) -= 1
            Next K
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    '------------------------------------------------------- EXPANSION
    ''' <summary>
    ''' Replaces each word of AStr (from character StartPos on, 0 = all) that is an abbreviation
    ''' with its expansion. A word with several expansions is left as it is, unless OptionMask bit
    ''' 1 is set: the user then picks one (frmAbbrevNotUnique).
    ''' </summary>
    Sub AbbreviationsExpandInsideString(ByRef AStr As String, ByVal StartPos As Integer, ByVal OptionMask As Short)
        If String.IsNullOrEmpty(AStr) OrElse AbbrevArray.Count = 0 OrElse ExpandIpFlag Then Exit Sub
        ExpandIpFlag = True
        Try
            Dim Sb As New System.Text.StringBuilder
            Dim Pos As Integer = Math.Max(StartPos - 1, 0)
            If Pos > AStr.Length Then Pos = AStr.Length
            Sb.Append(AStr.Substring(0, Pos))
            Do While Pos < AStr.Length
                Dim Ch As Char = AStr.Chars(Pos)
                If ABBREV_DELIMITERS.IndexOf(Ch) >= 0 Then
                    Sb.Append(Ch)
                    Pos += 1
                Else
                    Dim WordEnd As Integer = Pos
                    Do While WordEnd < AStr.Length AndAlso ABBREV_DELIMITERS.IndexOf(AStr.Chars(WordEnd)) < 0
                        WordEnd += 1
                    Loop
                    Dim Word As String = AStr.Substring(Pos, WordEnd - Pos)
                    Sb.Append(MeExpandWord(Word, OptionMask))
                    Pos = WordEnd
                End If
            Loop
            AStr = Sb.ToString
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ExpandIpFlag = False
    End Sub

    Private Function MeExpandWord(ByVal Word As String, ByVal OptionMask As Short) As String
        Dim Key As String = Word.ToUpper
        Dim Found As New List(Of Integer)
        For I As Integer = 0 To AbbrevArray.Count - 1
            If AbbrevArray(I) = Key Then Found.Add(I + 1)
        Next I
        If Found.Count = 1 Then Return ExpansionArray(Found(0) - 1)
        If Found.Count = 0 OrElse (OptionMask And 1) = 0 Then Return Word
        NotUniqueIndex = Found
        Dim Frm As New frmAbbrevNotUnique
        Frm.AnuAbbreviation = Word
        Frm.ShowDialog()
        MeExpandWord = Frm.AnuExpansion
        Frm = Nothing
    End Function

    ''' <summary>
    ''' Tidies a line of calls. OptionMask bit 1 expands abbreviations; bit 2 applies the
    ''' preferences "consistent formatting" (single spaces) and "consistent capitalization" (words
    ''' spelt as in the call names of the list database, of levels up to MaxLevelIndex when it is
    ''' above 0); bit 8 trims the line (a single call name).
    ''' </summary>
    Sub CapFormatLine(ByRef Line As String, ByVal MaxLevelIndex As Integer, ByVal OptionMask As Short)
        Try
            If String.IsNullOrEmpty(Line) Then Exit Sub
            If (OptionMask And 1) <> 0 Then AbbreviationsExpandInsideString(Line, 0, 1)
            If (OptionMask And 2) <> 0 Then
                If ConsistentFormatFlag Then
                    Do While Line.Contains("  ")
                        Line = Line.Replace("  ", " ")
                    Loop
                    Line = Line.TrimEnd(" "c)
                End If
                If ConsistentCapitalizationFlag Then Line = MeCapitalize(Line, MaxLevelIndex)
            End If
            If (OptionMask And 8) <> 0 Then Line = Line.Trim
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Function MeCapitalize(ByVal Line As String, ByVal MaxLevelIndex As Integer) As String
        If CapWords Is Nothing OrElse CapWordsNRec <> ListDatabase.NRec OrElse CapWordsMaxLevel <> MaxLevelIndex Then
            CapWords = New Dictionary(Of String, String)
            For I As Integer = 1 To ListDatabase.NRec
                With MasterListData(I)
                    If MaxLevelIndex <= 0 OrElse LEVROUTX.LevelIndexFromLevelStr(.LevelStr) <= MaxLevelIndex Then
                        For Each W As String In If(.Text, "").Split(" "c)
                            If W.Length > 0 AndAlso Not CapWords.ContainsKey(W.ToUpper) Then CapWords.Add(W.ToUpper, W)
                        Next
                    End If
                End With
            Next I
            CapWordsNRec = ListDatabase.NRec
            CapWordsMaxLevel = MaxLevelIndex
        End If
        Dim Words() As String = Line.Split(" "c)
        For I As Integer = 0 To Words.Length - 1
            Dim Spelt As String = Nothing
            If CapWords.TryGetValue(Words(I).ToUpper, Spelt) Then Words(I) = Spelt
        Next I
        Return String.Join(" ", Words)
    End Function

End Class
