''' <summary>
''' Sequence routines shared by the sequence forms: text lines, selection of databases and
''' sequences, properties, problems, history, moves, clipboard and display options.
''' </summary>
Module SeqRout2X

  ''' <summary>
  ''' Bits added to the SeqToRtf option mask by the dance view. NODETAIL leaves out the db-index.
  ''' </summary>
  Public Enum SeqToRtfEnumOption
    ''' <summary>
    ''' NODETAIL is 4096, the same bit SeqDisplayToSeqToRtfOptionMask sets when ShowSeqIdStr is off.
    ''' </summary>
    ONELINE = 1
    LINENUM = 2048
    NODETAIL = 4096
  End Enum

  ''' <summary>
  ''' Passed through SeqSelectOneOrAll to frmSeqSelectOneOrAll as CalledFrom, telling the dialog
  ''' which caller opened it.
  ''' </summary>
  Public Enum EnumOneOrAllFrom
    SeqFindGeneral = 1
    GetinTreeUpdateFromSeqs = 2
  End Enum

  ''' <summary>
  ''' A range of sequences (one database, or all from DatabaseName on) and, for a search, what to
  ''' look for: ProcessMask4 holds the criteria bits, OrFlag joins them with OR instead of AND.
  ''' </summary>
  Public Structure SeqOneOrAllRecord
    ''' <summary>
    ''' The database where the range starts; with AllDbFlag, SeqSelectOneOrAll counts from this
    ''' database's place in SeqDatabaseList to the end of that list.
    ''' </summary>
    Dim DatabaseName As String
    Dim AllDbFlag As Boolean
    ''' <summary>
    ''' An inclusive range within DatabaseName. Without AllDbFlag, SeqSelectOneOrAll counts End -
    ''' Start + 1, so 5 to 12 gives 8. With AllDbFlag, only StartRecIndex4 appears in the
    ''' description.
    ''' </summary>
    Dim StartRecIndex4 As Integer
    Dim EndRecIndex4 As Integer
    Dim ProcessMask4 As Integer
    Dim SkipMask As Integer
    Dim OrFlag As Boolean
    Dim CheckedCount As Integer
    Dim ShorterValue As Integer
    Dim LongerValue As Integer
    Dim DifficultyValue As Integer
    Dim RatingValue As Integer
    Dim HandleValue As Integer
    Dim SearchStr As String
    Dim MinTlm As Date
    Dim MaxTlm As Date
  End Structure

  '=========================================================================================
  ' Text lines
  '=========================================================================================
  ''' <summary>
  ''' Splits text into lines, returned from index 1 (index 0 is unused and empty). Trailing blanks
  ''' are removed; OptionMask bit 1 also removes leading blanks, bit 4 drops blank lines.
  ''' </summary>
  Public Function ExtractTextLines(ByVal Text As String, ByVal OptionMask As Short) As String()
    Dim Lines As New List(Of String)
    ' Index 0 is a placeholder so the real lines start at 1, as SequenceTextFromArray expects.
    ' Null or empty Text returns just the placeholder, meaning zero lines.
    Lines.Add(String.Empty)
    If Not String.IsNullOrEmpty(Text) Then
      ' CRLF is turned into LF before lone CR is, so a CRLF pair counts as one break: "a\r\nb\rc"
      ' gives "a", "b", "c" at indexes 1 to 3.
      For Each L As String In Text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(CChar(vbLf))
        L = L.TrimEnd
        If (OptionMask And 1) <> 0 Then L = L.TrimStart
        ' Example: "  A  \n\n B" with OptionMask 5 gives "A", "B"; with OptionMask 0 it gives "
        ' A", "", " B".
        If (OptionMask And 4) <> 0 AndAlso L.Trim.Length = 0 Then Continue For
        Lines.Add(L)
      Next
    End If
    Return Lines.ToArray
  End Function

  ''' <summary>
  ''' Joins lines 1 to NLines with CRLF. Trailing blanks are removed unless OptionMask bit 1 (SD
  ''' text, kept as given) is set.
  ''' </summary>
  Public Function SequenceTextFromArray(ByVal NLines As Integer, ByVal TextArray() As String, ByVal OptionMask As Short) As String
    Dim Sb As New System.Text.StringBuilder
    ' The bound is the smaller of NLines and the last index, so a too-large NLines does not
    ' overrun, and NLines 0 gives an empty string.
    For i As Integer = 1 To Math.Min(NLines, TextArray.Length - 1)
      If i > 1 Then Sb.Append(vbCrLf)
      ' Only the trimming branch needs the Nothing guard, because TrimEnd would fail on Nothing.
      If (OptionMask And 1) <> 0 Then Sb.Append(TextArray(i)) Else Sb.Append(If(TextArray(i), "").TrimEnd)
    Next
    Return Sb.ToString
  End Function

  ''' <summary>
  ''' True for a line drawn by SD as a formation (only dancer and grid characters, not blank).
  ''' </summary>
  Public Function SdFormationText(ByVal Line As String) As Boolean
    ' Nothing and all-blank lines are rejected here, before IsSdFormationLine sees them.
    If Line Is Nothing OrElse Line.Trim.Length = 0 Then Return False
    Return SEQLINE1X.IsSdFormationLine(Line)
  End Function

  '=========================================================================================
  ' Databases and selection
  '=========================================================================================
  ''' <summary>
  ''' Names of the sequence databases in SeqFolder, sorted, from index 1.
  ''' </summary>
  Public Function GetSeqDbNameArray() As String()
    Dim Names As New List(Of String)
    Try
      If IO.Directory.Exists(CSDS1.SeqFolder) Then
        For Each F As String In IO.Directory.GetFiles(CSDS1.SeqFolder)
          ' Extensions are compared upper-cased, so files with any case of the SeqMdb extension
          ' are listed, by name without extension.
          If IO.Path.GetExtension(F).ToUpper = EXTENSION_SEQMDB.ToUpper Then Names.Add(IO.Path.GetFileNameWithoutExtension(F))
        Next
      End If
      ' The ordinal ignore-case sort puts "Alpha" before "beta" whatever their case.
      Names.Sort(StringComparer.OrdinalIgnoreCase)
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
    ' The placeholder is inserted after sorting so it stays at 0. A missing folder or an exception
    ' still returns the placeholder plus any names found so far.
    Names.Insert(0, String.Empty)
    Return Names.ToArray
  End Function

  ''' <summary>
  ''' Asks for a database (OptionMask bit 512) or for a database and sequence index. OkFlag is
  ''' False when cancelled. With a sequence, SeqIndex returns the index.
  ''' </summary>
  Public Sub SeqDatabaseSelect(ByVal CaptionStr As String, ByRef SeqDbName As String, ByRef SeqIndex As Integer, _
      ByRef EndSeqIndex As Integer, ByRef OkFlag As Boolean, ByVal OptionMask As Integer)
    OkFlag = False
    Try
      ' The chooser of a database and, without bit 512, of one sequence in it.
      With New frmSeqSelectDb
        .ActionStr = CaptionStr
        ' An empty or Nothing name falls back to CSDS1.DefaultSeqDatabaseName, so the dialog
        ' always opens on a database.
        .SeqDbName = If(String.IsNullOrEmpty(SeqDbName), CSDS1.DefaultSeqDatabaseName, SeqDbName)
        ' Bit 512 gives SelectMask 0, choosing a database only; without it, SelectMask 1 also asks
        ' for a sequence.
        .SelectMask = If((OptionMask And 512) <> 0, 0S, 1S)
        .StartIndex = SeqIndex
        .ShowDialog()
        ' The ByRef outputs change only on Ok. After Cancel the caller keeps its SeqDbName,
        ' SeqIndex and EndSeqIndex, and OkFlag stays False.
        If .ReturnValue = MsgBoxResult.Ok Then
          SeqDbName = .SeqDbName
          SeqIndex = .StartIndex
          EndSeqIndex = .EndIndex
          OkFlag = True
        End If
      End With
      ' The chosen database becomes the default that the next call opens on when it is given no
      ' name.
      If OkFlag Then CSDS1.DefaultSeqDatabaseName = SeqDbName
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  ''' <summary>
  ''' Asks for the sequences to work on (and, for a search, what to find). TotalNSeq returns how
  ''' many sequences the range holds.
  ''' </summary>
  Public Sub SeqSelectOneOrAll(ByRef OneOrAll As SeqOneOrAllRecord, ByVal CalledFrom As EnumOneOrAllFrom, _
      ByRef OkFlag As Boolean, ByRef TotalNSeq As Integer)
    OkFlag = False
    Try
      Dim f As New frmSeqSelectOneOrAll
      ' OneOrAll is a structure, so the form works on a copy, and the caller's record is replaced
      ' only on Ok.
      f.OneOrAll = OneOrAll
      f.CalledFrom = CalledFrom
      f.ShowDialog()
      If f.ReturnValue <> MsgBoxResult.Ok Then Exit Sub
      OneOrAll = f.OneOrAll
      ' TotalNSeq is reset only after Ok; a cancelled dialog leaves the caller's value as it was.
      TotalNSeq = 0
      Dim Ier As SeqIoRoutX.EnumSeqIoError
      If OneOrAll.AllDbFlag Then
        ' Adds each database's count, taken from its first record, starting at DatabaseName's
        ' position in SeqDatabaseList; databases listed before it are left out.
        For i As Integer = Csds2X.SeqDatabaseList.IndexFromDatabaseName(OneOrAll.DatabaseName) To Csds2X.SeqDatabaseList.NDatabase
          TotalNSeq += SeqRout3X.SeqFirstRecGetNSeq(Csds2X.SeqDatabaseList.FirstRecGet(Csds2X.SeqDatabaseList.DatabaseNameFromIndex(i), Ier))
        Next
      Else
        ' Indexes 5 to 12 give 8; an end below the start gives 0.
        TotalNSeq = Math.Max(0, OneOrAll.EndRecIndex4 - OneOrAll.StartRecIndex4 + 1)
      End If
      OkFlag = True
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  ''' <summary>
  ''' "all databases" or "DB-1 to DB-20"; OptionMask bit 1 adds the database description.
  ''' </summary>
  Public Function SeqSelectOneOrAllDescription(ByRef OneOrAll As SeqOneOrAllRecord, ByVal OptionMask As Short) As String
    ' Example: "all databases, starting with SINGERS-1"; no end index is shown in this form.
    If OneOrAll.AllDbFlag Then Return "all databases, starting with " & OneOrAll.DatabaseName & "-" & OneOrAll.StartRecIndex4
    ' Example: "SINGERS-5 to SINGERS-12", followed by "  (description)" when bit 1 is set and the
    ' database has a description.
    Dim S As String = OneOrAll.DatabaseName & "-" & OneOrAll.StartRecIndex4 & " to " & OneOrAll.DatabaseName & "-" & OneOrAll.EndRecIndex4
    If (OptionMask And 1) <> 0 Then
      Dim D As String = Csds2X.SeqDatabaseList.DescriptionFromDatabaseName(OneOrAll.DatabaseName)
      If D.Length > 0 Then S = S & "  (" & D & ")"
    End If
    Return S
  End Function

  ''' <summary>
  ''' Adds each database's description after its name in a range list ("DB" lines followed by
  ''' indented ranges), e.g. "SINGERS" becomes "SINGERS  (Singing calls)".
  ''' </summary>
  Public Sub SeqAddDescriptionToRangeStr(ByRef RangeStr As String)
    If String.IsNullOrEmpty(RangeStr) Then Exit Sub
    ' Lines are split on LF and joined again with CRLF, so a list with bare LF breaks comes back
    ' with CRLF breaks.
    Dim Lines() As String = RangeStr.Replace(vbCrLf, vbLf).Split(CChar(vbLf))
    For i As Integer = 0 To Lines.Length - 1
      Dim L As String = Lines(i)
      ' Indented lines are ranges and are left alone. A name line that already contains "(" is
      ' skipped, so running this twice does not add the description twice.
      If L.Length > 0 AndAlso Not Char.IsWhiteSpace(L(0)) AndAlso Not L.Contains("(") Then
        Dim D As String = Csds2X.SeqDatabaseList.DescriptionFromDatabaseName(L.Trim)
        If D.Length > 0 Then Lines(i) = L.TrimEnd & "  (" & D & ")"
      End If
    Next
    RangeStr = String.Join(vbCrLf, Lines)
  End Sub

  '=========================================================================================
  ' Display
  '=========================================================================================
  Public Sub RtfPopulateWithSequence(ByVal RichTextBox1 As RichTextBox, ByVal SeqDbName As String, ByVal SeqIndex As Integer, _
      ByVal SeqRec As SeqRecord, ByVal SeqToRtfStyle As SEQLINE1X.SeqToRtfStyleRecord, ByVal OptionMask As Short)
    Try
      ' SeqToRtf builds the whole RTF document; the Mono repair below works on that text before it
      ' reaches the box.
      Dim Rtf As String = SEQLINE1X.SeqToRtf(SeqDbName, SeqIndex, SeqRec, SeqToRtfStyle, OptionMask)
      ' Mono's RichTextBox reads no colour table with a space after its first ";" and makes no font
      ' under 1 point (\fs0, \fs1): it would show nothing.
      If Type.GetType("Mono.Runtime") IsNot Nothing Then
        ' The lookahead spares larger sizes: "\fs1 " becomes "\fs2 " while "\fs10" and "\fs12"
        ' stay, and "{\colortbl; " loses its space.
        Rtf = Text.RegularExpressions.Regex.Replace(Rtf.Replace("{\colortbl; ", "{\colortbl;"), "\\fs[01](?![0-9])", "\fs2")
      End If
      RichTextBox1.Rtf = Rtf
      ' This runs after Rtf is assigned because that assignment replaces all formatting; applied
      ' earlier, it would be lost.
      If (SeqRec.FlagMask And SEQ_SD_STYLE_BIT) <> 0 Then RtfSdFormatting(RichTextBox1, SeqToRtfStyle.SdFormatFontSize)
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  ''' <summary>
  ''' An SD-formatted sequence is laid out in columns and formation drawings, so its lines are
  ''' shown in a fixed-pitch font of SdFormatFontSize, keeping every line break.
  ''' </summary>
  Public Sub RtfSdFormatting(ByVal RichTextBox1 As RichTextBox, ByVal SdFormatFontSize As Single)
    Try
      ' Font rejects a size of 0 or less, so such a size falls back to 10 points.
      If SdFormatFontSize <= 0 Then SdFormatFontSize = 10
      ' Selects all, sets the font, then collapses the selection to the start so the text is not
      ' left highlighted. Only the font changes; colours from the RTF stay.
      RichTextBox1.SelectAll()
      RichTextBox1.SelectionFont = New Font("Courier New", SdFormatFontSize)
      RichTextBox1.Select(0, 0)
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  ''' <summary>
  ''' Inserts a formation marker line at the caret; proofreading draws the formation there.
  ''' </summary>
  Public Sub RtfInsertFormationStr(ByVal RichTextBox1 As RichTextBox)
    With RichTextBox1
      ' The marker goes at the start of the caret's line, so it becomes its own line above that
      ' line instead of splitting it.
      .SelectionStart = .GetFirstCharIndexOfCurrentLine
      .SelectionLength = 0
      ' vbLf alone is used because RichTextBox text uses LF as its line break.
      .SelectedText = "(#formation#)" & vbLf
    End With
  End Sub

  ''' <summary>
  ''' Shows the dancers' position after the line holding the caret.
  ''' </summary>
  Public Sub SeqShowPositionAtCursor(ByVal RichTextBox1 As RichTextBox, ByVal SeqDbName As String, ByVal SeqIndex As Integer, _
      ByVal ShowMusicControlFlag As Boolean)
    Try
      ' The text is cut at the first LF at or after the caret, so the caret's line is included.
      ' With "A\nB\nC" and the caret in B (position 2), EndPos is 3 and the form gets "A\nB". With
      ' no LF after the caret, the whole text goes.
      Dim EndPos As Integer = RichTextBox1.Text.IndexOf(vbLf, RichTextBox1.SelectionStart)
      If EndPos < 0 Then EndPos = RichTextBox1.TextLength
      Dim f As New frmCurrentPosition
      f.SeqDbName = SeqDbName
      f.SeqIndex = SeqIndex
      f.SeqText = RichTextBox1.Text.Substring(0, EndPos)
      f.ShowMusicControlFlag = ShowMusicControlFlag
      ' The window is shown non-modal, so the caller continues while the position window stays
      ' open.
      f.Show()
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  Public Sub SeqColorsAndFonts()
    Try
      Dim f As New frmSeqColorsAndFonts
      f.ShowDialog()
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  Public Sub SeqViewDisplayTypeInit(ByRef Display As CSDS1.SeqViewDisplayType, ByVal RegPrefix As String)
    With Display
      ' Each setting is stored under RegPrefix plus its name, so views with different prefixes
      ' keep separate settings. Blankline3 and AtLevel default to off; the other seven default to
      ' on.
      .ShowDates = RegistryX.RegistryReadBoolean(RegPrefix & "Dates", True)
      .ShowDifficulty = RegistryX.RegistryReadBoolean(RegPrefix & "Difficulty", True)
      .ShowNotProofread = RegistryX.RegistryReadBoolean(RegPrefix & "NotProofread", True)
      .ShowOutOfRange = RegistryX.RegistryReadBoolean(RegPrefix & "OutOfRange", True)
      .ShowProblems = RegistryX.RegistryReadBoolean(RegPrefix & "Problems", True)
      .ShowBlankline3 = RegistryX.RegistryReadBoolean(RegPrefix & "Blankline3", False)
      .ShowAsymmetric = RegistryX.RegistryReadBoolean(RegPrefix & "Asymmetric", True)
      .ShowAtLevel = RegistryX.RegistryReadBoolean(RegPrefix & "AtLevel", False)
      .ShowSeqIdStr = RegistryX.RegistryReadBoolean(RegPrefix & "SeqIdStr", True)
    End With
  End Sub

  Public Sub SeqViewDisplayTypeTerm(ByRef Display As CSDS1.SeqViewDisplayType, ByVal RegPrefix As String)
    With Display
      ' Writes the same nine keys SeqViewDisplayTypeInit reads. A key renamed on only one side
      ' makes that setting fall back to its default at the next Init.
      RegistryX.RegistryWriteBoolean(RegPrefix & "Dates", .ShowDates)
      RegistryX.RegistryWriteBoolean(RegPrefix & "Difficulty", .ShowDifficulty)
      RegistryX.RegistryWriteBoolean(RegPrefix & "NotProofread", .ShowNotProofread)
      RegistryX.RegistryWriteBoolean(RegPrefix & "OutOfRange", .ShowOutOfRange)
      RegistryX.RegistryWriteBoolean(RegPrefix & "Problems", .ShowProblems)
      RegistryX.RegistryWriteBoolean(RegPrefix & "Blankline3", .ShowBlankline3)
      RegistryX.RegistryWriteBoolean(RegPrefix & "Asymmetric", .ShowAsymmetric)
      RegistryX.RegistryWriteBoolean(RegPrefix & "AtLevel", .ShowAtLevel)
      RegistryX.RegistryWriteBoolean(RegPrefix & "SeqIdStr", .ShowSeqIdStr)
    End With
  End Sub

  ''' <summary>
  ''' The SeqToRtf option bits for a display arrangement (see SEQLINE1X.SeqToRtf).
  ''' </summary>
  Public Function SeqDisplayToSeqToRtfOptionMask(ByRef Display As CSDS1.SeqViewDisplayType) As Short
    ' Bit 1 is always set and each shown item adds its bit, except ShowSeqIdStr, whose absence
    ' adds 4096 (NODETAIL). With the Init defaults the mask is 1+2+8+16+32+64+256 = 379.
    Dim M As Short = 1
    With Display
      If .ShowDates Then M = M Or 2S
      If .ShowNotProofread Then M = M Or 8S
      If .ShowOutOfRange Then M = M Or 16S
      If .ShowProblems Then M = M Or 32S
      If .ShowDifficulty Then M = M Or 64S
      If .ShowAtLevel Then M = M Or 128S
      If .ShowAsymmetric Then M = M Or 256S
      If .ShowBlankline3 Then M = M Or 512S
      If Not .ShowSeqIdStr Then M = M Or 4096S
    End With
    Return M
  End Function

  '=========================================================================================
  ' Record texts
  '=========================================================================================
  Public Function SeqRecordToParseStatus(ByRef SeqRec As SeqRecord) As String
    ' The order decides the result: the proofread bit wins even when ParseFlag is False, and a
    ' parsed sequence is never reported as empty.
    If (SeqRec.FlagMask And SEQ_PROOFREAD_BIT) <> 0 Then Return "Proofread"
    If SeqRec.ParseFlag Then Return "Parsed, not proofread"
    If SeqRec.LenText <= 0 Then Return "Empty"
    Return "Not parsed"
  End Function

  Public Function SeqRecordToDifficultyStr(ByRef SeqRec As SeqRecord) As String
    Dim S As String = SeqRout3X.SeqDifficultyValueToStr(SeqRec.Difficulty)
    ' A difficulty whose text is empty gives an empty string, not a bare "Difficulty: ".
    If S.Length = 0 Then Return String.Empty
    Return "Difficulty: " & S
  End Function

  ''' <summary>
  ''' OptionMask bit 1 leaves an unset difficulty empty instead of "Not set".
  ''' </summary>
  Public Sub SeqDifficultyToStr(ByVal Difficulty As Integer, ByRef DifficultyStr As String, ByVal OptionMask As Short)
    DifficultyStr = SeqRout3X.SeqDifficultyValueToStr(Difficulty)
    ' A difficulty with no text gives "Not set" with OptionMask 0 and an empty string with
    ' OptionMask 1.
    If DifficultyStr.Length = 0 AndAlso (OptionMask And 1) = 0 Then DifficultyStr = "Not set"
  End Sub

  ''' <summary>
  ''' The problems marked on a sequence, e.g. "Wrong resolve; Bad timing".
  ''' </summary>
  Public Function SeqRecordToProblemStr(ByRef SeqRec As SeqRecord) As String
    ' Nothing is listed unless the problem bit or some type bit is set.
    If (SeqRec.FlagMask And SEQ_PROBLEM_BIT) = 0 AndAlso SeqRec.ProblemTypeMask = 0 Then Return String.Empty
    Dim Sb As New System.Text.StringBuilder
    ' Each flag value from SeqProblem that is set in ProblemTypeMask adds its text, in
    ' SeqProblem's order, separated by "; ".
    For i As Integer = 1 To SeqProblem.SeqProblemNFlag()
      Dim V As Short = SeqProblem.SeqProblemFlagValue(i)
      If V <> 0 AndAlso (SeqRec.ProblemTypeMask And V) <> 0 Then
        If Sb.Length > 0 Then Sb.Append("; ")
        Sb.Append(SeqProblem.SeqProblemText(V))
      End If
    Next
    ' The problem bit alone, with no known type bit, still yields "Problem", so the sequence still
    ' shows as having a problem.
    If Sb.Length = 0 Then Sb.Append("Problem")
    Return Sb.ToString
  End Function

  Public Sub SeqFillComboDifficulty(ByVal Combo1 As ComboBox, ByVal Difficulty As Integer)
    ComboBoxPopulateBegin(Combo1)
    ' Item data holds the stored value, so ComboBoxSetListIndexByItemData selects by value:
    ' Difficulty 0 selects "(not set)", and each SEQ_DL_ constant selects its own entry.
    ComboBoxAddItem(Combo1, "(not set)", 0)
    For Each D As Short In New Short() {SEQ_DL_EASY, SEQ_DL_MEDIUM_EASY, SEQ_DL_MEDIUM, SEQ_DL_MEDIUM_HARD, SEQ_DL_HARD}
      ComboBoxAddItem(Combo1, SeqRout3X.SeqDifficultyValueToStr(D), D)
    Next
    ComboBoxPopulateEnd(Combo1)
    ComboBoxSetListIndexByItemData(Combo1, Difficulty)
  End Sub

  Public Sub SeqFillComboRating(ByVal Combo1 As ComboBox, ByVal Rating As Integer)
    ComboBoxPopulateBegin(Combo1)
    ComboBoxAddItem(Combo1, "(not set)", 0)
    ' Ratings 1 to 5 get their text from RatingToStr; 0 is the "(not set)" entry.
    For R As Integer = 1 To 5
      ComboBoxAddItem(Combo1, PhaseRatingRhythmX.RatingToStr(R), R)
    Next
    ComboBoxPopulateEnd(Combo1)
    ComboBoxSetListIndexByItemData(Combo1, Rating)
  End Sub

  ''' <summary>
  ''' Puts a sequence in, or takes it out of, the print list.
  ''' </summary>
  Public Sub SeqsInPrintListUpdate(ByVal SeqDbName As String, ByVal SeqIndex As Integer, ByVal InListFlag As Boolean)
    If InListFlag Then
      ' The check prevents listing a sequence twice; removal needs no check.
      If Not Csds2X.SeqPrintList.ItemIsInList(SeqDbName, SeqIndex) Then Csds2X.SeqPrintList.AddItem(SeqDbName, SeqIndex, 0)
    Else
      Csds2X.SeqPrintList.RemoveItem(SeqDbName, SeqIndex, 0)
    End If
  End Sub

  '=========================================================================================
  ' Properties and problems
  '=========================================================================================
  Public Sub SeqPropertiesShow(ByVal OwnerForm As Form, ByVal SeqDbName As String, ByVal SeqIndex As Integer)
    Try
      Dim Ier As SeqIoRoutX.EnumSeqIoError
      Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet(SeqDbName, SeqIndex, 1, Ier)
      ' A failed read shows the error text with the "DB-index" id and no properties.
      If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
        MyMsgBox2X.MyMsgBoxExclamation(SeqIoRoutX.SeqReadErrorText(Ier, SeqDbName & "-" & SeqIndex))
        Exit Sub
      End If
      Dim D As String = String.Empty
      SeqDifficultyToStr(R.Difficulty, D, 0)
      ' Dates are built from the stored parts, with month and day padded to two digits, e.g. month
      ' 3 shows as "03".
      Dim S As String = "Sequence " & SeqDbName & "-" & SeqIndex & vbCrLf & vbCrLf & _
        "Created:  " & R.CreationYear & "-" & R.CreationMonth.ToString("00") & "-" & R.CreationDay.ToString("00") & vbCrLf & _
        "Last modified:  " & R.LastModifiedYear & "-" & R.LastModifiedMonth.ToString("00") & "-" & R.LastModifiedDay.ToString("00") & vbCrLf & _
        "Lines:  " & (SeqRecordRoutX.SeqTextArrayFromSeqRec(R, 0).Length - 1) & vbCrLf & _
        "Difficulty:  " & D & vbCrLf & _
        "Rating:  " & If(R.Rating > 0, PhaseRatingRhythmX.RatingToStr(R.Rating), "Not set") & vbCrLf & _
        "Status:  " & SeqRecordToParseStatus(R) & vbCrLf & _
        "Star:  " & If((R.FlagMask And SEQ_STAR_BIT) <> 0, "Yes", "No") & vbCrLf & _
        "SD format:  " & If((R.FlagMask And SEQ_SD_STYLE_BIT) <> 0, "Yes", "No") & vbCrLf & _
        "In print list:  " & If(Csds2X.SeqPrintList.ItemIsInList(SeqDbName, SeqIndex), "Yes", "No")
      Dim P As String = SeqRecordToProblemStr(R)
      If P.Length > 0 Then S = S & vbCrLf & "Problems:  " & P
      MyMsgBox2X.MyMsgBox2OwnerNoReturn(OwnerForm, S, MsgBoxStyle.Information, "Sequence Properties", MyMsgBox2X.MMB2.DOCUMENT, 0, 0, 0, "", "", "")
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  ''' <summary>
  ''' Edits star, difficulty, rating and SD format of one sequence, and its print-list entry.
  ''' </summary>
  Public Sub SeqPropertiesEdit(ByVal OwnerForm As Form, ByVal SeqDbName As String, ByVal SeqIndex As Integer, ByRef EditedFlag As Boolean)
    EditedFlag = False
    Try
      Dim Ier As SeqIoRoutX.EnumSeqIoError
      Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet(SeqDbName, SeqIndex, 1, Ier)
      If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
        MyMsgBox2X.MyMsgBoxExclamation(SeqIoRoutX.SeqReadErrorText(Ier, SeqDbName & "-" & SeqIndex))
        Exit Sub
      End If
      ' The print-list state is read before the dialog so it can be compared with the check box
      ' afterwards.
      Dim InList As Boolean = Csds2X.SeqPrintList.ItemIsInList(SeqDbName, SeqIndex)
      Dim f As New Form
      Dim comboDifficulty As New ComboBox, comboRating As New ComboBox
      Dim chkStar As New CheckBox, chkSd As New CheckBox, chkPrint As New CheckBox
      Dim cmdOK As New Button, cmdCancel As New Button
      f.Text = "Properties - " & SeqDbName & "-" & SeqIndex
      f.FormBorderStyle = FormBorderStyle.FixedDialog
      f.StartPosition = FormStartPosition.CenterParent
      f.MinimizeBox = False : f.MaximizeBox = False
      f.ClientSize = New Size(300, 230)
      MeAddLabel(f, "Difficulty", 12, 15) : comboDifficulty.SetBounds(100, 12, 180, 21)
      MeAddLabel(f, "Rating", 12, 45) : comboRating.SetBounds(100, 42, 180, 21)
      comboDifficulty.DropDownStyle = ComboBoxStyle.DropDownList
      comboRating.DropDownStyle = ComboBoxStyle.DropDownList
      chkStar.Text = "Star (often-called)" : chkStar.SetBounds(12, 75, 270, 20) : chkStar.Checked = (R.FlagMask And SEQ_STAR_BIT) <> 0
      chkSd.Text = "SD format" : chkSd.SetBounds(12, 100, 270, 20) : chkSd.Checked = (R.FlagMask And SEQ_SD_STYLE_BIT) <> 0
      chkPrint.Text = "In print list" : chkPrint.SetBounds(12, 125, 270, 20) : chkPrint.Checked = InList
      cmdOK.Text = "&OK" : cmdOK.SetBounds(110, 190, 81, 25) : cmdOK.DialogResult = DialogResult.OK
      cmdCancel.Text = "&Cancel" : cmdCancel.SetBounds(200, 190, 81, 25) : cmdCancel.DialogResult = DialogResult.Cancel
      f.Controls.AddRange(New Control() {comboDifficulty, comboRating, chkStar, chkSd, chkPrint, cmdOK, cmdCancel})
      f.AcceptButton = cmdOK : f.CancelButton = cmdCancel
      ' Each combo selects the entry whose item data equals the stored value.
      SeqFillComboDifficulty(comboDifficulty, R.Difficulty)
      SeqFillComboRating(comboRating, R.Rating)
      ' Cancel returns before anything is written, and EditedFlag stays False.
      If f.ShowDialog(OwnerForm) <> DialogResult.OK Then Exit Sub
      ' Only the two bits the dialog shows are cleared and set again; every other FlagMask bit is
      ' kept. A mask with the star and problem bits and Star unchecked keeps only the problem bit.
      Dim NewMask As Short = R.FlagMask And Not (SEQ_STAR_BIT Or SEQ_SD_STYLE_BIT)
      If chkStar.Checked Then NewMask = NewMask Or SEQ_STAR_BIT
      If chkSd.Checked Then NewMask = NewMask Or SEQ_SD_STYLE_BIT
      ' A negative item id becomes 0, the "(not set)" value.
      Dim NewDifficulty As Integer = Math.Max(0, ComboBoxGetSelectedItemId(comboDifficulty))
      Dim NewRating As Integer = Math.Max(0, ComboBoxGetSelectedItemId(comboRating))
      ' The record is written only when one of the three values changed.
      If NewMask <> R.FlagMask OrElse NewDifficulty <> R.Difficulty OrElse NewRating <> R.Rating Then
        R.FlagMask = NewMask
        R.Difficulty = CByte(NewDifficulty)
        R.Rating = CShort(NewRating)
        SeqIoRoutX.SeqDbDataRecPut(SeqDbName, SeqIndex, R)
        EditedFlag = True
      End If
      ' The print list is handled apart from the record, so toggling it alone sets EditedFlag
      ' without writing the sequence.
      If chkPrint.Checked <> InList Then
        SeqsInPrintListUpdate(SeqDbName, SeqIndex, chkPrint.Checked)
        EditedFlag = True
      End If
      f.Dispose()
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  Private Sub MeAddLabel(ByVal F As Form, ByVal Text As String, ByVal X As Integer, ByVal Y As Integer)
    Dim L As New Label
    L.Text = Text
    ' AutoSize lets each label's width follow its text.
    L.AutoSize = True
    L.Location = New Point(X, Y)
    F.Controls.Add(L)
  End Sub

  ''' <summary>
  ''' Keeps SEQ_PROBLEM_BIT in step with the mask: it is set when any type bit is set and cleared
  ''' when none is. SeqRecordToProblemStr reads both.
  ''' </summary>
  Private Sub MeSetProblems(ByRef R As SeqRecord, ByVal ProblemTypeMask As Short)
    R.ProblemTypeMask = ProblemTypeMask
    If ProblemTypeMask <> 0 Then
      R.FlagMask = R.FlagMask Or SEQ_PROBLEM_BIT
    Else
      R.FlagMask = R.FlagMask And Not SEQ_PROBLEM_BIT
    End If
  End Sub

  Public Sub SeqProblemsEditSingleItem(ByVal SeqDbName As String, ByVal SeqIndex As Integer, ByRef ChangedFlag As Boolean)
    ChangedFlag = False
    Try
      Dim Ier As SeqIoRoutX.EnumSeqIoError
      Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet(SeqDbName, SeqIndex, 1, Ier)
      ' An unreadable sequence ends the call silently, with ChangedFlag False.
      If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub
      Dim f As New frmSeqProblemSingleItem
      f.SeqIdStr = SeqDbName & "-" & SeqIndex
      f.ProblemTypeMask = R.ProblemTypeMask
      ' Preset to Cancel so a dialog closed without a button reads as cancelled.
      f.ReturnValue = MsgBoxResult.Cancel
      f.ShowDialog()
      If f.ReturnValue = MsgBoxResult.Cancel Then Exit Sub
      ' An unchanged mask writes nothing and leaves ChangedFlag False.
      If f.ProblemTypeMask = R.ProblemTypeMask Then Exit Sub
      MeSetProblems(R, f.ProblemTypeMask)
      SeqIoRoutX.SeqDbDataRecPut(SeqDbName, SeqIndex, R)
      ChangedFlag = True
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  ''' <summary>
  ''' Sets or clears problem flags on several sequences given as "DB-index" strings (from index 1;
  ''' leading zeros in the index are allowed).
  ''' </summary>
  Public Sub SeqProblemsEditMultipleItems(ByVal SeqIdStr() As String, ByRef ChangedFlag As Boolean)
    ChangedFlag = False
    Try
      Dim f As New frmSeqProblemMultipleItems
      ' Ids start at index 1, so the count is the length minus one.
      f.NItem = SeqIdStr.Length - 1
      f.ShowDialog()
      ' A negative ReturnValue or an empty mask changes nothing.
      If f.ReturnValue < 0 OrElse f.ProblemTypeMask = 0 Then Exit Sub
      For i As Integer = 1 To SeqIdStr.Length - 1
        Dim Db As String = String.Empty, Index As Integer
        ' Ids that do not split are skipped, and so are sequences that cannot be read. ChangedFlag
        ' is set once any sequence is written.
        If Not SeqIdStrSplit(SeqIdStr(i), Db, Index) Then Continue For
        Dim Ier As SeqIoRoutX.EnumSeqIoError
        Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet(Db, Index, 1, Ier)
        If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Continue For
        ' ReturnValue 1 adds the chosen bits and any other value removes them. A stored mask of 5
        ' with 4 chosen stays 5 when setting and becomes 1 when clearing; MeSetProblems keeps the
        ' problem bit in step.
        If f.ReturnValue = 1 Then
          MeSetProblems(R, R.ProblemTypeMask Or f.ProblemTypeMask)
        Else
          MeSetProblems(R, R.ProblemTypeMask And Not f.ProblemTypeMask)
        End If
        SeqIoRoutX.SeqDbDataRecPut(Db, Index, R)
        ChangedFlag = True
      Next
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  ''' <summary>
  ''' "DB-000012" gives DB and 12. False when there is no index after the last dash.
  ''' </summary>
  Private Function SeqIdStrSplit(ByVal IdStr As String, ByRef Db As String, ByRef Index As Integer) As Boolean
    If String.IsNullOrEmpty(IdStr) Then Return False
    ' The last dash is used so database names with dashes work: "MY-DB-000012" gives "MY-DB" and
    ' 12.
    Dim p As Integer = IdStr.LastIndexOf("-"c)
    ' No dash, or a dash at position 0 (an empty name), fails. A trailing dash also fails, because
    ' TryParse of "" is False.
    If p <= 0 Then Return False
    Db = IdStr.Substring(0, p).Trim
    Return Integer.TryParse(IdStr.Substring(p + 1).Trim, Index)
  End Function

  '=========================================================================================
  ' History
  '=========================================================================================
  ''' <summary>
  ''' Lets the user pick a sequence from the history ("DB@index" items). ItemIndex is 0 when
  ''' cancelled.
  ''' </summary>
  Public Sub SeqHistorySelectItem(ByRef ItemIndex As Integer, ByVal OptionMask As Short)
    ItemIndex = 0
    Dim Items As New List(Of String)
    For i As Integer = 1 To Csds2X.SeqHistory.NHistory
      ' History items are stored as "DB@index" and shown as "DB-index".
      Items.Add(Csds2X.SeqHistory(i).Replace("@", "-"))
    Next
    ' An empty history is reported and ItemIndex stays 0, so MePickFromList never gets an empty
    ' list from here.
    If Items.Count = 0 Then
      MyMsgBox2X.MyMsgBoxExclamation("The sequence history is empty.")
      Exit Sub
    End If
    ' The 1-based result matches Csds2X.SeqHistory indexing, so it can go straight to
    ' SeqHistoryGetItemByIndex.
    ItemIndex = MePickFromList("Sequence History", "Select a sequence", Items)
  End Sub

  Public Sub SeqHistoryGetItemByIndex(ByVal ItemIndex As Integer, ByRef SeqDbName As String, ByRef SeqIndex As Integer)
    Dim S As String = Csds2X.SeqHistory(ItemIndex)
    ' Splits at the last "@". Without one, or with it first, the outputs keep the caller's values.
    Dim p As Integer = S.LastIndexOf("@"c)
    If p <= 0 Then Exit Sub
    SeqDbName = S.Substring(0, p)
    ' A non-numeric index makes TryParse set SeqIndex to 0.
    Integer.TryParse(S.Substring(p + 1), SeqIndex)
  End Sub

  ''' <summary>
  ''' A list box dialog; returns the 1-based item chosen, or 0 when cancelled.
  ''' </summary>
  Private Function MePickFromList(ByVal Caption As String, ByVal Prompt As String, ByVal Items As List(Of String)) As Integer
    Dim f As New Form, lst As New ListBox, cmdOK As New Button, cmdCancel As New Button
    f.Text = Caption
    f.FormBorderStyle = FormBorderStyle.FixedDialog
    f.StartPosition = FormStartPosition.CenterParent
    f.MinimizeBox = False : f.MaximizeBox = False
    f.ClientSize = New Size(320, 300)
    MeAddLabel(f, Prompt, 12, 9)
    lst.SetBounds(12, 28, 296, 225)
    lst.Items.AddRange(Items.ToArray)
    ' Setting SelectedIndex to 0 needs at least one item, so Items must not be empty.
    lst.SelectedIndex = 0
    cmdOK.Text = "&OK" : cmdOK.SetBounds(136, 263, 81, 25) : cmdOK.DialogResult = DialogResult.OK
    cmdCancel.Text = "&Cancel" : cmdCancel.SetBounds(227, 263, 81, 25) : cmdCancel.DialogResult = DialogResult.Cancel
    ' Setting DialogResult on a modal form closes it, so a double-click acts like OK.
    AddHandler lst.DoubleClick, Sub() f.DialogResult = DialogResult.OK
    f.Controls.AddRange(New Control() {lst, cmdOK, cmdCancel})
    f.AcceptButton = cmdOK : f.CancelButton = cmdCancel
    Dim Result As Integer = 0
    ' The 0-based list position is made 1-based so that 0 can mean cancelled.
    If f.ShowDialog = DialogResult.OK AndAlso lst.SelectedIndex >= 0 Then Result = lst.SelectedIndex + 1
    f.Dispose()
    Return Result
  End Function

  '=========================================================================================
  ' Dances
  '=========================================================================================
  Public Sub SeqAddToDance(ByVal SeqDbName As String, ByVal SeqIndex As Integer)
    ' Arrays of two hold the single sequence at index 1, the convention of SeqAddToDanceMultiple.
    Dim Db(1) As String
    Dim Index(1) As Integer
    Db(1) = SeqDbName
    Index(1) = SeqIndex
    SeqAddToDanceMultiple(Db, Index)
  End Sub

  ''' <summary>
  ''' Adds the sequences (arrays from index 1) at the end of a frame of a dance the user picks.
  ''' </summary>
  Public Sub SeqAddToDanceMultiple(ByVal SeqDbName() As String, ByVal SeqIndex() As Integer)
    Try
      ' Index 0 is unused, so an array of length 1 or less means no sequences, and nothing
      ' happens.
      Dim NSeq As Integer = SeqDbName.Length - 1
      If NSeq <= 0 Then Exit Sub
      Dim DanceName As String = CSDS1.DefaultDanceName
      DanceSelectX.DanceSelect(DanceName, 0)
      ' An empty dance name after DanceSelect ends the call with nothing added.
      If String.IsNullOrEmpty(DanceName) Then Exit Sub
      Dim Frames As New List(Of String)
      ' The choices are the headers of frames DV_FRAME_INDEX_SEQ_BEG to DV_FRAME_INDEX_SEQ_END, in
      ' that order.
      For i As Integer = DanceViewX.DV_FRAME_INDEX_SEQ_BEG To DanceViewX.DV_FRAME_INDEX_SEQ_END
        Frames.Add(DanceSelectX.DanceFrameHeaderFromFrameIndex(i))
      Next
      Dim Pick As Integer = MePickFromList("Add to Dance " & DanceName, "Add " & PluralX.Plural(NSeq, "sequence", 0) & " to frame", Frames)
      If Pick <= 0 Then Exit Sub
      ' The confirmation is asked only when SeqAddToDanceConfirmFlag is set; AndAlso keeps the
      ' message box closed otherwise.
      If CSDS1.SeqAddToDanceConfirmFlag AndAlso MyMsgBox2X.MyMsgBox2("Add " & PluralX.Plural(NSeq, "sequence", 0) & " to dance " & DanceName & _
          ", " & Frames(Pick - 1) & "?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "Add to Dance", MyMsgBox2X.MMB2.DOCUMENT, 0, 0, 0, "", "", "") <> MsgBoxResult.Ok Then Exit Sub
      Dim NAdded As Integer
      ' Pick - 1 is the chosen frame's 0-based position in that list.
      DanceFileRoutX.DanceSequenceAdd(DanceName, Pick - 1, 4, False, NSeq, SeqDbName, SeqIndex, NAdded)
      CSDS1.DefaultDanceName = DanceName
      ' The message reports NAdded, which can differ from NSeq.
      MyMsgBox2X.MyMsgBox2NoReturn(PluralX.Plural(NAdded, "sequence", 513) & "added to dance " & DanceName & ", " & Frames(Pick - 1) & ".", _
          MsgBoxStyle.Information, "Add to Dance", MyMsgBox2X.MMB2.DOCUMENT, 0, 0, 0, "", "", "")
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  '=========================================================================================
  ' Moves
  '=========================================================================================
  ''' <summary>
  ''' Moves the sequence at OldIndex of OldDb to NewIndex of NewDb (an empty slot, or one past the
  ''' end), clears the old slot, and moves its dates, dance entries and print-list entry.
  ''' </summary>
  Public Sub SeqMoveOneSequenceBetween(ByVal OldDb As String, ByVal OldIndex As Integer, ByVal NewDb As String, ByVal NewIndex As Integer, _
      ByRef CopiedFlag As Boolean, ByRef DanceCount As Integer, ByRef DateCount As Integer, ByRef PrintListUpdatedFlag As Boolean)
    ' All outputs are reset first, so an early exit reports that nothing was copied or moved.
    CopiedFlag = False : DanceCount = 0 : DateCount = 0 : PrintListUpdatedFlag = False
    Try
      Dim Ier As SeqIoRoutX.EnumSeqIoError
      Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet(OldDb, OldIndex, 1, Ier)
      If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub
      Dim Dest As New clsSeqDatabase
      Dest.DatabaseOpen(NewDb, 1, Ier)
      If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub
      Dim F As SeqFirstRecord = Dest.FirstRecGet(0, Ier)
      ' The destination's end index grows to cover a slot past the end: EndSeqIndex 20 with
      ' NewIndex 21 becomes 21. This happens before the record is written.
      If NewIndex > F.EndSeqIndex Then
        F.EndSeqIndex = NewIndex
        Dest.FirstRecPut(F, 0)
      End If
      Dest.DataRecPut(R, NewIndex, Ier)
      Dest.DatabaseClose()
      ' The database is closed before Ier is checked; after a failed write the old sequence is
      ' untouched.
      If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub
      CopiedFlag = True
      ' The old text is cleared only after a successful copy, so a failed move never loses the
      ' sequence.
      SeqIoRoutX.SeqTextClear(OldDb, OldIndex)
      MeAfterMove(OldDb, OldIndex, NewDb, NewIndex, DanceCount, DateCount, PrintListUpdatedFlag)
      Dim EndIndex As Integer
      ' Empty slots at the end of the old database are then dropped, so moving its last sequence
      ' shortens it.
      SeqIoRoutX.SeqDbRemoveEmptySeqsAtEnd(OldDb, EndIndex)
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  Private Sub MeAfterMove(ByVal OldDb As String, ByVal OldIndex As Integer, ByVal NewDb As String, ByVal NewIndex As Integer, _
      ByRef DanceCount As Integer, ByRef DateCount As Integer, ByRef PrintListUpdatedFlag As Boolean)
    ' Counts are added with +=, so the repeated calls from SeqMoveOneSequenceWithin add up. A
    ' negative count from either callee counts as 0.
    Dim N As Integer
    Csds2X.DatesDatabase.AfterSeqMove(OldDb, OldIndex, NewDb, NewIndex, N)
    DateCount += Math.Max(0, N)
    ' N is reset so the dates count does not carry into the dance count.
    N = 0
    DanceFileRoutX.DanceAfterMoveSeq(OldDb, OldIndex, NewDb, NewIndex, N)
    DanceCount += Math.Max(0, N)
    ' The entry is removed and added again under the new id, so the sequence keeps a single entry.
    If Csds2X.SeqPrintList.ItemIsInList(OldDb, OldIndex) Then
      Csds2X.SeqPrintList.RemoveItem(OldDb, OldIndex, 0)
      Csds2X.SeqPrintList.AddItem(NewDb, NewIndex, 0)
      PrintListUpdatedFlag = True
    End If
  End Sub

  ''' <summary>
  ''' Moves sequence SourceIndex to DestIndex in one database; the sequences between shift by one
  ''' toward the old place. Dates, dances and the print list follow every moved sequence.
  ''' </summary>
  Public Sub SeqMoveOneSequenceWithin(ByVal SeqDbName As String, ByVal SourceIndex As Integer, ByVal DestIndex As Integer, _
      ByRef SuccessFlag As Boolean, ByRef DanceCount As Integer, ByRef DateCount As Integer, ByRef PrintListUpdatedFlag As Boolean)
    SuccessFlag = False : DanceCount = 0 : DateCount = 0 : PrintListUpdatedFlag = False
    ' The same index is a no-op, and SuccessFlag stays False.
    If SourceIndex = DestIndex Then Exit Sub
    Dim Db As New clsSeqDatabase
    Try
      Dim Ier As SeqIoRoutX.EnumSeqIoError
      Db.DatabaseOpen(SeqDbName, 1, Ier)
      If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub
      Dim Moving As SeqRecord = Db.DataRecGet(SourceIndex, Ier, 1)
      If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub
      ' The step is +1 when moving to a higher index and -1 when moving to a lower one.
      Dim StepDir As Integer = If(DestIndex > SourceIndex, 1, -1)
      ' The moving sequence's links go to index -1 while the others shift, then to DestIndex.
      MeAfterMove(SeqDbName, SourceIndex, SeqDbName, -1, DanceCount, DateCount, PrintListUpdatedFlag)
      ' From 3 to 6: 4 goes to 3, 5 to 4, 6 to 5, then the saved sequence to 6. From 6 to 3: 5
      ' goes to 6, 4 to 5, 3 to 4, then the saved one to 3. Each shift moves its links at once.
      Dim i As Integer = SourceIndex
      Do While i <> DestIndex
        Dim R As SeqRecord = Db.DataRecGet(i + StepDir, Ier, 1)
        Db.DataRecPut(R, i, Ier)
        MeAfterMove(SeqDbName, i + StepDir, SeqDbName, i, DanceCount, DateCount, PrintListUpdatedFlag)
        i += StepDir
      Loop
      Db.DataRecPut(Moving, DestIndex, Ier)
      MeAfterMove(SeqDbName, -1, SeqDbName, DestIndex, DanceCount, DateCount, PrintListUpdatedFlag)
      ' SuccessFlag comes from the Ier of the final DataRecPut.
      SuccessFlag = (Ier = SeqIoRoutX.EnumSeqIoError.SUCCESS)
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
    Db.DatabaseClose()
  End Sub

  ''' <summary>
  ''' Exchanges the words Heads and Sides in the sequence text (keeping their case), then parses it
  ''' again, e.g. "Heads Square Thru 4" becomes "Sides Square Thru 4".
  ''' </summary>
  Public Sub SeqSwapHeadsSides(ByVal SeqDbName As String, ByVal SeqIndex As Integer)
    Try
      Dim Ier As SeqIoRoutX.EnumSeqIoError
      Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet(SeqDbName, SeqIndex, 1, Ier)
      If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS OrElse String.IsNullOrEmpty(R.Text) Then Exit Sub
      ' \b limits matches to whole words: "head", "heads", "side" and "sides" match in any case,
      ' but "Headliner" does not. All replacements come from one pass, so a swapped word is not
      ' swapped back.
      Dim NewText As String = Text.RegularExpressions.Regex.Replace(R.Text, "\b(heads?|sides?)\b", _
        Function(m As Text.RegularExpressions.Match)
          Dim W As String = m.Value
          Dim Other As String = If(W.ToLower.StartsWith("h"), "sides", "heads")
          ' A word ending in d or e is singular, so the plural is cut to four letters: "sides"
          ' becomes "side" and "heads" becomes "head".
          If W.ToLower.EndsWith("d") OrElse W.ToLower.EndsWith("e") Then Other = Other.Substring(0, 4)
          ' Case follows the matched word: "HEADS" gives "SIDES", "Side" gives "Head", and
          ' anything else gives lower case, e.g. "hEADS" gives "sides".
          If W = W.ToUpper Then Return Other.ToUpper
          If Char.IsUpper(W(0)) Then Return Char.ToUpper(Other(0)) & Other.Substring(1)
          Return Other
        End Function, Text.RegularExpressions.RegexOptions.IgnoreCase)
      ' A text with no match is neither written nor parsed again.
      If NewText = R.Text Then Exit Sub
      ' The new text goes into the record and is saved, and only then is the sequence parsed again
      ' by ProcSeq.
      SeqRecordRoutX.SeqRecordInsertText(R, NewText)
      SeqIoRoutX.SeqDbDataRecPut(SeqDbName, SeqIndex, R)
      Dim NeedToEdit As SEQEDITX.EnumNeedToEdit
      PROCSEQXX.ProcSeq(SeqDbName, SeqIndex, R, True, NeedToEdit, 16)
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  '=========================================================================================
  ' Clipboard and printing
  '=========================================================================================
  ''' <summary>
  ''' Copies the handles of lines 1 to NLines (as parsed) to the clipboard, one call per line.
  ''' </summary>
  Public Sub SeqCopyHandleListToClipboard(ByVal TextArray() As String, ByVal NLines As Integer)
    Try
      Dim Sb As New System.Text.StringBuilder
      ' One buffer sized SEQ_MAX_N_HANDL is reused for every line; only its first NHandl entries
      ' are read each time.
      Dim Handl(SEQ_MAX_N_HANDL) As Short
      For i As Integer = 1 To Math.Min(NLines, TextArray.Length - 1)
        ' Reset per line, so a line that parses to nothing adds nothing.
        Dim NHandl As Integer = 0
        PARSROUTX.ParseTextString(TextArray(i), String.Empty, NHandl, Handl, 0)
        For j As Integer = 1 To NHandl
          ' The handles of all lines go into one comma list with no line separator: lines giving
          ' 5,7 and 9 produce "5,7,9".
          If Sb.Length > 0 Then Sb.Append(",")
          Sb.Append(Handl(j))
        Next
      Next
      ' Clipboard.SetText throws on an empty string, so nothing is set when no line had a handle.
      If Sb.Length > 0 Then Clipboard.SetText(Sb.ToString)
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  ''' <summary>
  ''' Copies the sequence text to the clipboard (FullText when given, else the lines).
  ''' </summary>
  Public Sub SeqCopyTextToClipboard(ByVal TextArray() As String, ByVal OptionMask As Short, ByVal FullText As String)
    Try
      Dim S As String = FullText
      ' FullText takes priority; otherwise all lines from index 1 are joined with trailing blanks
      ' trimmed.
      If String.IsNullOrEmpty(S) AndAlso TextArray IsNot Nothing Then S = SequenceTextFromArray(TextArray.Length - 1, TextArray, 0)
      ' The same empty guard as for the handle list.
      If Not String.IsNullOrEmpty(S) Then Clipboard.SetText(S)
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  ''' <summary>
  ''' Prints one sequence after asking for the print style.
  ''' </summary>
  Public Sub SeqPrintAnySequence(ByVal SeqDbName As String, ByVal SeqIndex As Integer)
    Try
      Dim f As New frmSeqPrintGetStyle
      f.SeqDatabaseName = SeqDbName
      f.SeqIndex = SeqIndex
      f.ShowDialog()
      If f.ReturnValue <> MsgBoxResult.Ok Then Exit Sub
      ' The dialog chooses the RTF route or SEQPRINTX's normal style; PromptForFileFlag passes bit
      ' 4 to the latter.
      If f.optRtfPrinter.Checked Then
        SeqPrintStyleRtfToPrinter(SeqDbName, SeqIndex, 0)
      Else
        Dim BadFlag, LongFlag, LinesFlag As Boolean
        Dim Longest As Integer
        SEQPRINTX.SeqPrintStyleNormal(SeqDbName, SeqIndex, BadFlag, LongFlag, LinesFlag, Longest, If(f.PromptForFileFlag, 4S, 0S))
      End If
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

  ''' <summary>
  ''' Prints the sequence as it is shown (colours and fonts). OptionMask bit 2 shows a preview
  ''' instead of printing.
  ''' </summary>
  Public Sub SeqPrintStyleRtfToPrinter(ByVal SeqDbName As String, ByVal SeqIndex As Integer, ByVal OptionMask As Short)
    Try
      Dim Ier As SeqIoRoutX.EnumSeqIoError
      Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet(SeqDbName, SeqIndex, 1, Ier)
      If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
        MyMsgBox2X.MyMsgBoxExclamation(SeqIoRoutX.SeqReadErrorText(Ier, SeqDbName & "-" & SeqIndex))
        Exit Sub
      End If
      ' A fixed style, independent of the screen display settings.
      Dim Style As New SEQLINE1X.SeqToRtfStyleRecord
      Style.FontName = "Times New Roman"
      Style.FontSize = 12
      Style.BlankLinePercent = 50
      Style.SdFormatFontSize = 10
      Dim Rtb As New RichTextBox
      ' 2 and 64 are the bits SeqDisplayToSeqToRtfOptionMask uses for dates and difficulty.
      RtfPopulateWithSequence(Rtb, SeqDbName, SeqIndex, R, Style, 2 Or 64)
      Dim Doc As New System.Drawing.Printing.PrintDocument
      Doc.DocumentName = SeqDbName & "-" & SeqIndex
      ' Only the plain lines of the box are printed, each drawn in black in Style's font.
      Dim Lines() As String = Rtb.Lines
      Dim LineIndex As Integer = 0
      ' BeginPrint resets the position, so each print run, such as printing after a preview,
      ' starts at the first line.
      AddHandler Doc.BeginPrint, Sub() LineIndex = 0
      AddHandler Doc.PrintPage, Sub(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
                                  Dim Fnt As New Font(Style.FontName, Style.FontSize)
                                  Dim Y As Single = e.MarginBounds.Top
                                  ' A line is drawn only if it fits above the bottom margin. With
                                  ' a line height of 20 and a margin area 100 tall, 5 lines fit,
                                  ' so 12 lines print as 5, 5 and 2.
                                  Do While LineIndex < Lines.Length AndAlso Y + Fnt.GetHeight(e.Graphics) <= e.MarginBounds.Bottom
                                    e.Graphics.DrawString(Lines(LineIndex), Fnt, Brushes.Black, e.MarginBounds.Left, Y)
                                    Y += Fnt.GetHeight(e.Graphics)
                                    LineIndex += 1
                                  Loop
                                  ' Another page is requested while lines remain.
                                  e.HasMorePages = LineIndex < Lines.Length
                                End Sub
      ' Bit 2 shows a preview with page setup; otherwise the document prints at once.
      If (OptionMask And 2) <> 0 Then
        PrintPreviewRout.PrintPreviewWithPageSetup(Doc, "Print " & Doc.DocumentName)
      Else
        Doc.Print()
      End If
    Catch ex As Exception
      ExceptionMessage(ex, "")
    End Try
  End Sub

End Module
