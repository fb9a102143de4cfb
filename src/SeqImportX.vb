Imports System.IO
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Grid
Imports missGlblStatic

Module SeqImportX

  ''' <summary>
  ''' Only the SeqImport form type has its labels updated and its cancel flag polled. Other types
  ''' run without touching that form.
  ''' </summary>
  Private SeqImportFormType As EnumSeqImportFormType

  Public Enum EnumSeqImportFormType As Integer
    NotApplicable = 0
    SeqImport = 1
    WebChoreoDb = 2
  End Enum

  Public Const SIT_FROM_SEQ_DATABASE As Integer = 0
  Public Const SIT_FROM_TEXT_FILE_AT_SIGN = 1
  Public Const SIT_FROM_TEXT_FILE_BLANK_LINE = 2
  Public Const SIT_FROM_SD = 3
  ''' <summary>
  ''' Set by SeqImportFromTextFile and read by the helper routines instead of being passed to them.
  ''' </summary>
  Private SeqImportSeqImportType As Integer

  Public SeqImportAddToPrintListFlag As Boolean
  Public SeqImportProofreadFlag As Boolean
  Public SeqImportIgnoreParseProblemsFlag As Boolean
  Public SeqImportNoDupMsgFlag As Boolean  'True if don't display duplicate message
  Public SeqImportSkipDuplicatesFlag As Boolean  'True to skip duplicates, false otherwise

  Public SeqImportShowConfirmationFlag As Boolean

  ''' <summary>
  ''' Set only when a confirmation is shown and at least one sequence was added.
  ''' </summary>
  Public UndoSeqIndexBeg As Integer
  Public UndoSeqIndexEnd As Integer

  Public SeqImportReturnedSourceDbName As String  'returned only if SeqImportShowConfirmationFlag
  Public SeqImportReturnedSourceStartIndex As Integer  'returned only if SeqImportShowConfirmationFlag
  Public SeqImportReturnedDestDbName As String  'returned only if SeqImportShowConfirmationFlag
  Public SeqImportReturnedDestStartIndex As Integer  'returned only if SeqImportShowConfirmationFlag

  ''' <summary>
  ''' Used as both the creation and last-modified dates of text imports. SD header dates overwrite
  ''' them per sequence.
  ''' </summary>
  Private TodayDay As Short
  Private TodayMonth As Short
  Private TodayYear As Short

  Public UndoSeqAllowedFlag As Boolean = False
  Public UndoSeqDbName As String = String.Empty

  ''' <summary>
  ''' Reads a text file line by line, groups lines into sequences according to PassedSeqImportType,
  ''' and appends each sequence. ErrorFlag stays True if the file is missing or cannot be opened, or
  ''' if the import is cancelled.
  ''' </summary>
  Public Sub SeqImportFromTextFile(ByVal PasssedSeqImportFormType As EnumSeqImportFormType, ByRef CurForm As Windows.Forms.Form, ByRef CurrentSeqDatabase As clsSeqDatabase, ByVal PassedSeqImportType As Integer, ByVal InputPathname As String, ByVal ListFilename As String, ByRef ErrorFlag As Boolean)

    'Import text which is in CoolRecScript SEQ file format from text file.

    'Input:
    '  InputPathname    string containing input pathname
    '  PassedSeqImportType   SIT_FROM_TEXT_FILE_AT_SIGN or _BLANK_LINE or _SD

    Dim AbortedAtUserRequestFlag As Boolean
    Dim SavedDay, SavedMonth, SavedYear As Short
    Dim SavedDateFlag As Boolean = False
    Dim DateOkFlag As Boolean = False
    Dim SeqText(400) As String

    SeqImportFormType = PasssedSeqImportFormType

    SeqImportSeqImportType = PassedSeqImportType
    ErrorFlag = True

    Try

      If Not NorleniaMisc.ExistFile(InputPathname) Then Exit Sub

      Dim RecentPortionSdFlag As Boolean = False
      Dim LevelText As String = String.Empty
      Dim SeqFirstRec As DatabaseCsdsX.SeqFirstRecord
      Dim ErrorCode As SeqIoRoutX.EnumSeqIoError
      Dim NSeqText As Integer
      Dim NDancer As Integer

      Dim ImportAnywayFlag As Boolean = False

      SeqFirstRec = CurrentSeqDatabase.FirstRecGet(0, ErrorCode)
      ' First record number this import will write. For example, EndSeqIndex 57 with 3 sequences
      ' added reports and records for undo "DB-58 thru DB-60".
      Dim BeginSeqDatabaseEndSeqIndex As Integer = SeqFirstRec.EndSeqIndex + 1

      Dim SeqDatabaseName As String
      SeqDatabaseName = CurrentSeqDatabase.DatabaseName

      Dim MaxLevel As Integer
      Call SeqIoRoutX.SeqDbMaxLevelGet(SeqDatabaseName, LevelText, MaxLevel, 0)

      TodayDay = CShort(Today.Day)
      TodayMonth = CShort(Today.Month)
      TodayYear = CShort(Today.Year)

      Dim iSeq As Integer
      iSeq = 0
      Dim SavedA1DancerFirstLetter As Integer
      SavedA1DancerFirstLetter = 0

      Dim InFile As clsCrlfFile
      InFile = New clsCrlfFile()
      Dim OpenFlag As Boolean
      ' OpenFlag set means the open failed.
      InFile.Open(InputPathname, OpenFlag)
      If OpenFlag Then
        InFile = Nothing
        Exit Sub
      End If

      MousePointerX.MousePush(CurForm, True)

      NSeqText = 0
      Dim SavedFlags As Short = 0
      Dim SavedDifficulty As Short = 2

      Dim SavedRating As Integer = 0
      Dim SavedType As Integer = -1

      Dim Add1, Add3 As Boolean  'True to add next line(s) to seq
      Add1 = False
      Add3 = False
      ErrorFlag = False

      Dim TextLine As String
      Dim FirstChar As String
      Dim TestStr As String
      Dim YearValue As Short
      Dim IndexStart As Integer

      Dim StartAt As Integer
      Dim EndAt As Integer

      Dim ReadSdXDateFlag3 As Boolean

      Dim EndOfFileFlag As Boolean = False

      While Not InFile.EofFlag() And Not EndOfFileFlag

        TextLine = InFile.NextLine()
        TextLine = TextLine.TrimEnd()  'remove trailing blanks so don't print part of 'old style' SD file in bold

        If SeqImportSeqImportType = SIT_FROM_SD Then

          'fix typo in 'SD family 030627.txt'
          If StrIsDecimalNumericX.StrIsDecimalNumeric(TextLine.Trim, 0) Then
            TextLine = String.Empty
          End If

          TextLine = TextLine.Replace("HEAD HEADS", "HEADS")
          TextLine = TextLine.Replace("HEADS HEADS", "HEADS")
          TextLine = TextLine.Replace("SIDE SIDES", "SIDES")
          TextLine = TextLine.Replace("SIDES SIDES", "SIDES")
          TextLine = TextLine.Replace("HEADS nothing", "HEADS move in")
          TextLine = TextLine.Replace("SIDES nothing", "SIDES move in")

          TextLine = TextLine.Replace("From squared set", "")

          ' For example, "promenade   (x)" with "promenade)" also present first collapses to
          ' "promenade (x)" and then becomes "promenade home  (x)".
          If RemoveCharX.RemoveExtraSpaces(TextLine, 0).Contains("promenade (") AndAlso TextLine.Contains("promenade)") Then
            While TextLine.Contains("promenade  ")
              TextLine = TextLine.Replace("promenade  ", "promenade ")
            End While
            TextLine = TextLine.Replace("promenade (", "promenade home  (")

          End If

          ' Rewrites minus fractions as plus fractions after a digit 1-4. For example, "2-1/4"
          ' becomes "2+1/4" and "3-3/4" becomes "3+3/4".
          For i As Integer = 1 To 4
            For j As Integer = 2 To 4
              TextLine = TextLine.Replace(i & "-1/" & j, i & "+1/" & j)
            Next
            TextLine = TextLine.Replace(i & "-3/4", i & "+3/4")
          Next

          Dim Lett1, Lett2 As String
          Dim OkFlag As Boolean

          Dim StartsAt As Integer = 0
          ' Matching ignores case, so " x " is also found. A match at position 0 is never handled,
          ' because the loop needs IndexStart > 0.
          IndexStart = TextLine.IndexOf(" X ", StartsAt, StringComparison.InvariantCultureIgnoreCase)
          While IndexStart > 0

            OkFlag = (IndexStart > 0)

            If OkFlag Then

              Lett1 = TextLine.Substring(0, IndexStart)
              Lett2 = TextLine.Substring(IndexStart + 3)

              If Lett1.Length <= 0 Then
                OkFlag = False
              ElseIf Not StrIsDecimalNumericX.StrIsDecimalNumeric(Lett1.Substring(Lett1.Length - 1), 0) Then
                OkFlag = False
              End If

              If Lett2.Length <= 0 Then
                OkFlag = False
              ElseIf Not StrIsDecimalNumericX.StrIsDecimalNumeric(Lett2.Substring(0, 1), 0) Then
                OkFlag = False
              End If

              ' Replaces only this occurrence, and only when it sits between digits. For example,
              ' "2 X 4" becomes "2 by 4".
              If OkFlag Then
                TextLine = Lett1 & " by " & Lett2
              End If

            End If

            ' The search resumes just past this spot, so an " X " that was left unchanged is not
            ' found again forever.
            StartsAt = IndexStart + 2
            IndexStart = TextLine.IndexOf(" X ", StartsAt, StringComparison.InvariantCultureIgnoreCase)

          End While

        End If

        If TextLine.Length > 0 Then
          FirstChar = TextLine.Substring(0, 1)
          Select Case FirstChar
            Case "<"
              'ignore lines starting with "<" which is used as a comment char
              TextLine = ""
            Case "#"
              Select Case TextLine
                Case "#EASY#"
                  SavedDifficulty = 1
                  TextLine = ""
                Case "#MEDEASY#"
                  SavedDifficulty = 15
                  TextLine = ""
                Case "#MEDHARD#"
                  SavedDifficulty = 25
                  TextLine = ""
                Case "#HARD#"
                  SavedDifficulty = 3
                  TextLine = ""
                Case "#PROOFREAD#"
                  Misc.FlagUpdate(SavedFlags, 1, True)
                  TextLine = ""
              End Select

              If TextLine.Length > 6 Then
                If Mid(TextLine, 1, 5) = "#REC=" Then
                  If TextLine.Substring(TextLine.Length - 1) = "#" Then
                    StartAt = 6
                    EndAt = TextLine.Length() - 1
                    ' For example, "#REC=12345#" (length 11) gives StartAt 6 and EndAt 10. Mid
                    ' returns "12345", and the line becomes the tag line "((12345))".
                    TextLine = "((" & Mid(TextLine, StartAt, EndAt - StartAt + 1) & "))"
                  End If
                End If
              End If

              If TextLine.Length > 9 Then
                If Mid(TextLine, 1, 8) = "#AUTHOR=" Then
                  If TextLine.Substring(TextLine.Length - 1) = "#" Then
                    StartAt = 9
                    EndAt = TextLine.Length() - 1
                    ' Same pattern as #REC=. For "#AUTHOR=xy#" the text from character 9 up to the
                    ' closing "#" is wrapped as "((xy))".
                    TextLine = "((" & Mid(TextLine, StartAt, EndAt - StartAt + 1) & "))"
                  End If
                End If
              End If

              If TextLine.Length > 10 Then
                ' For example, "#SEQTYPE=10#" sets SavedType to 10. A value without the closing
                ' "#" leaves SavedType at -1. The directive line itself is never stored.
                If Mid(TextLine, 1, 9) = "#SEQTYPE=" Then
                  SavedType = -1
                  If TextLine.Substring(TextLine.Length - 1) = "#" Then
                    StartAt = 10
                    EndAt = TextLine.Length() - 1
                    SavedType = NetMisc.ValInt32(Mid(TextLine, StartAt, EndAt - StartAt + 1))
                  End If
                  TextLine = ""
                End If
              End If
          End Select
        End If

        ' Blank lines get past this test only in blank-line mode, where an empty line is the
        ' sequence terminator.
        If TextLine.Length > 0 Or SeqImportSeqImportType = SIT_FROM_TEXT_FILE_BLANK_LINE Then

          NetMisc.DoEvents()

          Dim SeqParsingCompleteFlag As Boolean = False
          Select Case SeqImportSeqImportType
            Case SIT_FROM_TEXT_FILE_BLANK_LINE
              If TextLine.Length <= 0 Then
                SeqParsingCompleteFlag = True
              End If
            Case SIT_FROM_TEXT_FILE_AT_SIGN
              ' Safe to index character 0 here, because in at-sign mode only non-empty lines reach
              ' this point.
              If TextLine.Substring(0, 1) = "@" Then
                SeqParsingCompleteFlag = True
              End If
            Case SIT_FROM_SD
              ' Every SD line sets flag 64, so every SD sequence carries it.
              Misc.FlagUpdate(SavedFlags, 64, True)

              ' A form feed ends the current sequence and resets the header state.
              If InStr(TextLine, vbFormFeed) > 0 Then
                SeqParsingCompleteFlag = True
                Add1 = False
                Add3 = False
                ReadSdXDateFlag3 = False
              ElseIf TextLine.Length > 24 Then
                ' Characters 21-24 are read as a number. A value from 1951 to 2499 marks the line
                ' as a sequence header.
                TestStr = Mid(TextLine, 21, 4)
                YearValue = NetMisc.ValInt16(TestStr)
                If YearValue > 1950 And YearValue < 2500 Then
                  SeqParsingCompleteFlag = True
                  Add1 = False
                  Add3 = False
                  ReadSdXDateFlag3 = False
                  RecentPortionSdFlag = True
                End If
              End If

              ' Parentheses are kept only on lines containing "promenade)" or "home)". On every
              ' other line they are removed.
              If TextLine.Contains("(") AndAlso TextLine.Contains(")") Then

                If TextLine.Contains("promenade)") Then
                ElseIf TextLine.Contains("home)") Then
                Else
                  TextLine = TextLine.Replace("(", "").Replace(")", "")
                End If

                Dim subtxt As String = ""
                ' Moves each listed call that follows a semicolon onto its own line and drops the
                ' semicolon. For example, "swing thru; coordinate" becomes "swing thru" CRLF
                ' "coordinate". IndexOf finds only the first occurrence of each call.
                For i As Integer = 1 To 7
                  Select Case i
                    Case 1 : subtxt = "coordinate"
                    Case 2 : subtxt = "percolate"
                    Case 3 : subtxt = "perk up"
                    Case 4 : subtxt = "couple up"
                    Case 5 : subtxt = "motivate"
                    Case 6 : subtxt = "clear out"
                    Case 7 : subtxt = "cover up"
                    Case Else : MsgBox("oops")
                  End Select

                  StartAt = TextLine.IndexOf("; " & subtxt)
                  If StartAt > 0 Then
                    TextLine = TextLine.Substring(0, StartAt) & vbCrLf & TextLine.Substring(StartAt + 1).TrimStart
                  End If
                Next

              End If

              ' This runs after the parenthesis stripping above, so braces survive as parentheses
              ' instead of being removed with the original ones.
              TextLine = TextLine.Replace("{", "(").Replace("}", ")")

              ' avoid low parse quality sequences
              ReplaceSubstringX.ReplaceSubstring(TextLine, "circle left 1/8 or right 7/8", "circle home", 2)
              ReplaceSubstringX.ReplaceSubstring(TextLine, "leads wheel the", "(leads) wheel the", 2)

              If TextLine.Contains("[") AndAlso TextLine.Contains("]") Then
                Dim ReplaceFlag As Boolean = False
                Dim tmp As String = TextLine.ToUpper
                If tmp.Contains("CATCH [") Then
                  ReplaceFlag = True
                ElseIf tmp.Contains("[NOTHING]") Then
                  ReplaceFlag = True
                ElseIf tmp.Contains("FASCINATING [") Then
                  ReplaceFlag = True
                ElseIf tmp.Contains("LINES [") Then
                  ReplaceFlag = True
                ElseIf tmp.Contains("BREAKER [") Then
                  ReplaceFlag = True
                ElseIf tmp.Contains("BUT [") Then
                  ReplaceFlag = True
                ElseIf tmp.Contains("QUICK [") Then
                  ReplaceFlag = True
                ElseIf tmp.Contains("] ER'S") Then
                  ReplaceFlag = True
                ElseIf tmp.Contains("AND [") Then
                  ReplaceFlag = True
                ElseIf tmp.Contains("BY [") Then
                  ReplaceFlag = True
                ElseIf tmp.Contains("S TRADE [") Then
                  ReplaceFlag = True
                ElseIf tmp.Contains("ES [") Then
                  ReplaceFlag = True
                End If

                If ReplaceFlag Then
                  ' For the listed patterns the brackets are turned into "%" before storage.
                  TextLine = TextLine.Replace("[", "%").Replace("]", "%")
                End If

              End If

          End Select  'Select Case SeqImportSeqImportType

          If SeqParsingCompleteFlag Then
            If NSeqText > 0 Then
              ' Resets the per-sequence metadata to the same defaults set before the loop, so a
              ' directive never carries over into the next sequence.
              Call MeTextImportDoIt(CurrentSeqDatabase, SavedType, SeqFirstRec, ImportAnywayFlag, SavedFlags, SeqText, NSeqText, ListFilename, SavedDifficulty, SavedRating, iSeq, SavedA1DancerFirstLetter, AbortedAtUserRequestFlag)
              If AbortedAtUserRequestFlag Then
                GoTo CloseFile
              End If

              NSeqText = 0
              SavedFlags = 0
              SavedDifficulty = 2
              SavedRating = 0
              SavedType = -1
            End If
          End If

          ' A header line whose characters 21-24 hold a year ends the previous sequence and also
          ' starts the next one. RecentPortionSdFlag lets that same line fall through, so its date
          ' is read as the new sequence's creation date.
          If Not SeqParsingCompleteFlag Or RecentPortionSdFlag Then

            RecentPortionSdFlag = False

            ' Re-read at the start of each sequence so the type comparison sees the database as it
            ' is after earlier appends.
            If NSeqText = 0 Then
              SeqFirstRec = CurrentSeqDatabase.FirstRecGet(0, ErrorCode)
              NDancer = SeqFirstRec.EndSeqIndex + 1
            End If

            If SeqImportSeqImportType = SIT_FROM_SD Then

              If Not Add1 Then
                ' The first line containing "19" or "20" is taken as the header date line. Add1
                ' stays set until the sequence ends, so later lines are not re-checked.
                Add1 = (InStr(TextLine, "19") > 0)
                If Not Add1 Then Add1 = (InStr(TextLine, "20") > 0)

                If Add1 Then
                  Add3 = True
                  ReadSdXDateFlag3 = True
                  Dim SplitString() As String
                  ' Tokens are split on ", ". Index 2 is read as the month name, index 3 as the
                  ' day and index 5 as the year.
                  SplitString = FindTok3X.FindTok3(TextLine, ", ", 65)
                  Dim SplitStringMaxIndex As Integer = SplitString.Length - 1
                  If SplitStringMaxIndex >= 5 Then
                    If NetMisc.ValInt16(SplitString(3)) >= 1 And NetMisc.ValInt16(SplitString(3)) <= 31 Then
                      TodayDay = NetMisc.ValInt16(SplitString(3))
                    End If
                    TodayMonth = DateTimeRoutX.MonthStrToMonthIndex(SplitString(2).ToUpper)
                    If NetMisc.ValInt16(SplitString(5)) >= 1960 And NetMisc.ValInt16(SplitString(5)) <= 2200 Then
                      TodayYear = NetMisc.ValInt16(SplitString(5))
                    Else
                      TodayYear = 1960 'default for some Sd databases, for dates which were beyond DateSerial range 1/1/1960 to 2/28/2151
                    End If

                    ' TodayYear 1960 means no usable date yet. The code drops text from " Sd"
                    ' onward, moves the token holding ":" to the end, and tries DateTime.Parse. A
                    ' parse failure is ignored and leaves 1960.
                    If TodayYear = 1960 Then
                      Const targetchar As String = " Sd"
                      Dim targetcharpos As Integer
                      targetcharpos = InStr(TextLine, targetchar)
                      If targetcharpos > 1 Then
                        TextLine = Mid(TextLine, 1, targetcharpos - 1).Trim
                      End If

                      SplitString = FindTok3X.FindTok3(TextLine, ", ", 65)
                      SplitStringMaxIndex = SplitString.Length - 1

                      If SplitStringMaxIndex = 5 Then
                        If InStr(SplitString(4), ":") > 0 Then
                          TextLine = SplitString(1) & " " & SplitString(2) & " " & SplitString(3) & " " & SplitString(5) & " " & SplitString(4)
                        End If
                        Try
                          Dim DateValue As DateTime
                          DateValue = DateTime.Parse(TextLine)
                          TodayYear = CShort(DateValue.Year)
                          TodayMonth = CShort(DateValue.Month)
                          TodayDay = CShort(DateValue.Day)
                        Catch ex As Exception
                        End Try
                      End If
                    End If

                    ' Asks for the date only once per file. Later sequences reuse the saved
                    ' answer. If the dialog is not confirmed, the date stays 1960 and the question
                    ' comes back for the next sequence.
                    If TodayYear = 1960 Then
                      If SavedDateFlag Then
                        TodayYear = SavedYear
                        TodayMonth = SavedMonth
                        TodayDay = SavedDay
                      Else
                        Dim NewDate As DateTime = Now
                        Call DateTimeEditX.DateTimeEdit("Select Sequence Creation Date", NewDate, DateOkFlag, CSDS1.DateFormatGrid, 3)
                        If DateOkFlag Then
                          SavedDateFlag = True
                          TodayYear = CShort(NewDate.Year)
                          TodayMonth = CShort(NewDate.Month)
                          TodayDay = CShort(NewDate.Day)
                          SavedYear = TodayYear
                          SavedMonth = TodayMonth
                          SavedDay = TodayDay
                        End If
                      End If
                    End If

                    ' The header line itself is never stored as sequence text.
                    TextLine = ""
                  End If
                End If
              Else
                ' Indented lines directly after the header are wrapped in parentheses while
                ' ReadSdXDateFlag3 holds. An indented line without that flag is dropped.
                If Add3 Then
                  Add3 = False
                  If FIRSTCHRX.FirstTextChar(TextLine) > 1 Then
                    If ReadSdXDateFlag3 Then
                      Add3 = True
                      TextLine = "(" & TextLine.Trim & ")"
                    Else
                      TextLine = ""
                    End If
                  End If
                End If

                Dim AddFlag As Boolean = False
                ' An indented line following a wrapped line, or any "WARNING:" line, is also
                ' wrapped. Its original indentation is kept in front of the "(".
                If ReadSdXDateFlag3 AndAlso FIRSTCHRX.FirstTextChar(TextLine) > 1 Then
                  AddFlag = True
                End If
                ReadSdXDateFlag3 = False

                TestStr = TextLine.Trim.ToUpper
                If TestStr.Length >= 8 AndAlso Mid(TestStr, 1, 8) = "WARNING:" Then
                  AddFlag = True
                End If

                If AddFlag Then
                  ReadSdXDateFlag3 = True
                  Dim j As Integer
                  j = FIRSTCHRX.FirstTextChar(TextLine)
                  TextLine = "(" & TextLine.Trim & ")"
                  If j > 1 Then
                    TextLine = Space(j - 1) & TextLine
                  End If
                End If
              End If
            End If

            If TextLine.Length > 0 Then
              Dim SaveTextLine As String

              ' Only non-SD lines are tag-converted and, unless parse problems are ignored, run
              ' through CapFormatLine. SD lines are stored exactly as cleaned above.
              If SeqImportSeqImportType <> SIT_FROM_SD Then
                SaveTextLine = PARSROUTX.CTagsConvert(TextLine)
              Else
                SaveTextLine = TextLine
              End If

              If Not SeqImportIgnoreParseProblemsFlag Then
                If SeqImportSeqImportType <> SIT_FROM_SD Then
                  Call Csds2X.AbbreviationDatabase.CapFormatLine(SaveTextLine, MaxLevel, 2)
                End If
              End If

              ' SeqText is 1-based, so index 0 is unused. Once 400 lines are held, the upper bound
              ' grows from 400 to 601, keeping the existing lines.
              If NSeqText >= SeqText.Length - 1 Then
                ReDim Preserve SeqText(SeqText.Length + 200)
              End If

              NSeqText = NSeqText + 1
              SeqText(NSeqText) = SaveTextLine

            End If  'If TextLine.Length > 0

          End If  'If Not SeqParsingCompleteFlag

        End If  'If TextLine.Length > 0 Or SeqImportSeqImportType = SIT_FROM_TEXT_FILE_BLANK_LINE

        ' The cancel button is checked once per line, and only for the SeqImport form type.
        Select Case SeqImportFormType
          Case EnumSeqImportFormType.SeqImport
            EndOfFileFlag = Csds2X.FormSeqImport.CancelImportFlag
        End Select
      End While

      ' The last sequence has no terminator after it, so it is flushed here. This is skipped when
      ' the import was cancelled.
      If NSeqText > 0 And Not EndOfFileFlag Then 'if at least 1 line has been accumulated, try to parse it
        Call MeTextImportDoIt(CurrentSeqDatabase, SavedType, SeqFirstRec, ImportAnywayFlag, SavedFlags, SeqText, NSeqText, ListFilename, SavedDifficulty, SavedRating, iSeq, SavedA1DancerFirstLetter, AbortedAtUserRequestFlag)
        If AbortedAtUserRequestFlag Then
        End If
      End If

CloseFile:
      InFile.Close()
      InFile = Nothing

      MousePointerX.MousePop(CurForm)

      Select Case SeqImportFormType
        Case EnumSeqImportFormType.SeqImport
          With Csds2X.FormSeqImport
            .cmdAbortImporting.Visible = False
            ErrorFlag = .CancelImportFlag
          End With
        Case Else
          ErrorFlag = False
      End Select

      ' A cancelled import shows no summary and leaves the undo range unchanged.
      If ErrorFlag Then Exit Sub

      'file has been processed; print results
      If SeqImportShowConfirmationFlag Then
        ' iSeq receives MeTextImportDoIt's added count, and SavedA1DancerFirstLetter receives its
        ' skipped-duplicate count.
        Dim errorstr As String = PluralX.Plural(iSeq, "sequence", 513) & "imported."
        If SavedA1DancerFirstLetter > 0 Then errorstr = errorstr & vbCrLf & vbCrLf & PluralX.Plural(SavedA1DancerFirstLetter, "duplicate sequence", 513) & "NOT imported."

        If iSeq > 0 Then
          errorstr = errorstr & vbCrLf & vbCrLf & SeqDatabaseName & "-" & BeginSeqDatabaseEndSeqIndex
          If iSeq > 1 Then
            errorstr = errorstr & "  thru  " & SeqDatabaseName & "-" & BeginSeqDatabaseEndSeqIndex + iSeq - 1
          Else
            errorstr = errorstr & "."
          End If
          UndoSeqAllowedFlag = True
          UndoSeqDbName = SeqDatabaseName
          UndoSeqIndexBeg = BeginSeqDatabaseEndSeqIndex
          UndoSeqIndexEnd = BeginSeqDatabaseEndSeqIndex + iSeq - 1
        End If

        MyMsgBox2X.MyMsgBox2NoReturn(errorstr, MsgBoxStyle.Information, "Import Sequences", MyMsgBox2X.MMB2.DOCUMENT, 0, 0, 0, "", "", "")
      End If

    Catch ex As Exception

      ExceptionRout.ExceptionMessage(ex, "")

    End Try

  End Sub


  Private Sub MeTextImportDoIt(ByRef CurrentSeqDatabase As clsSeqDatabase, ByVal SourceSeqType As Integer, ByRef DestSeqFirstRec As DatabaseCsdsX.SeqFirstRecord, ByRef ImportAnywayFlag As Boolean, ByRef Flags As Short, ByRef SeqText() As String, ByRef NSeqText As Integer, ByRef ListFilename As String, ByVal Difficulty As Short, ByVal Rating As Integer, ByRef AddedCount As Integer, ByRef SkippedCount As Integer, ByRef AbortedFlag As Boolean)

    'Parse 1 sequence of text
    '<in> SeqText()    sequence text lines (CoolRecScript SEQ format), first line in SeqText(1)

    Dim SeqFirstRecord As DatabaseCsdsX.SeqFirstRecord
    SeqFirstRecord = SeqIoRoutX.SeqFirstRecNew()

    AbortedFlag = False

    Dim ButtonClicked As Microsoft.VisualBasic.MsgBoxResult

    Dim Prompt As String
    Dim SeqTypeEqual As Boolean

    Try

      ' Only a positive type from #SEQTYPE= triggers the check. The default of -1 skips it.
      If SourceSeqType > 0 Then

        Call TranslateChoreoSeqType(SourceSeqType, SeqFirstRecord)

        Call SEQEDITX.SeqDbCompareSeqType(SeqFirstRecord, DestSeqFirstRec, SeqTypeEqual)

        If Not SeqTypeEqual Then
          ' ImportAnywayFlag comes back to the caller, so one "Yes" covers every later mismatched
          ' sequence in the file.
          If Not ImportAnywayFlag Then

            Prompt = "One or more source sequences are not compatible with the destination database." & vbCrLf & vbCrLf
            Prompt = Prompt & "Choreo Database sequence is type '" & SeqRout3X.SeqFirstRecGetTypeStr(SeqFirstRecord) & "' and " & CStr(SeqFirstRecord.NDancer) & " dancers." & vbCrLf & vbCrLf
            Prompt = Prompt & "Destination database is type '" & SeqRout3X.SeqFirstRecGetTypeStr(DestSeqFirstRec) & "' and " & CStr(DestSeqFirstRec.NDancer) & " dancers." & vbCrLf & vbCrLf & "Import sequences anyway?"

            ButtonClicked = MyMsgBox2X.MyMsgBox2(Prompt, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Import sequences", MyMsgBox2X.MMB2.DOCUMENT, 0, 0, 0, "", "", "")

            ' Any answer other than Yes ends the whole file import through AbortedFlag.
            If ButtonClicked <> MsgBoxResult.Yes Then
              AbortedFlag = True
              Exit Sub
            End If

            ImportAnywayFlag = True
          End If

          ' Clears bit 1, the same bit that #PROOFREAD# sets, on every mismatched sequence.
          Call Misc.FlagUpdate(Flags, 1, False)  'don't allow Choreo Database updates

        End If

      End If

      If NSeqText >= 2 Then

        ' Two leading "((...))" tag lines are merged into one with commas removed, and the
        ' remaining lines shift up by one. For example, "((12345))" and "((ab))" become
        ' "((12345))((ab))".
        If SeqText(1).Length >= 4 AndAlso SeqText(2).Length >= 4 _
        AndAlso Mid(SeqText(1), 1, 2) = "((" AndAlso Mid(SeqText(2), 1, 2) = "((" Then
          SeqText(1) = (SeqText(1) & SeqText(2)).Replace(",", "")
          NSeqText = NSeqText - 1
          For i As Integer = 2 To NSeqText
            SeqText(i) = SeqText(i + 1)
          Next
        End If

      End If

      Dim s As String
      Dim S2 As String

      ' Lines wrapped in parentheses by the SD reader are unwrapped again when their content is a
      ' formation line.
      If SeqImportSeqImportType = SIT_FROM_SD Then
        For i As Integer = 1 To NSeqText
          s = SeqText(i)
          If s.Trim.Length > 0 Then
            S2 = s.Trim
            If S2(0) = "(" AndAlso S2(S2.Length - 1) = ")" Then
              S2 = S2.Replace("(", "").Replace(")", "")
              If SEQLINE1X.IsSdFormationLine(S2) Then
                SeqText(i) = s.Replace("(", "").Replace(")", "")
              End If
            End If
          End If
        Next
      End If

      Call MeAppendSeqToCurrentDatabase(CurrentSeqDatabase, SeqText, NSeqText, ListFilename, Flags, Difficulty, Rating, 0, TodayDay, TodayMonth, TodayYear, TodayDay, TodayMonth, TodayYear, AddedCount, SkippedCount)

      Select Case SeqImportFormType
        Case EnumSeqImportFormType.SeqImport
          With Csds2X.FormSeqImport.lblNAdded
            .Text = AddedCount.ToString
            .Refresh()
          End With
      End Select
    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try
  End Sub

  ''' <summary>
  ''' Appends one sequence as the new last record. It then handles syntax errors, parsing, editing
  ''' and duplicate removal. Finally it optionally adds the sequence to the print list, shows it and
  ''' proofreads it.
  ''' </summary>
  Private Sub MeAppendSeqToCurrentDatabase(ByRef CurrentSeqDatabase As clsSeqDatabase, ByRef SeqText() As String, ByVal NSeqText As Integer, ByVal ListFilename As String, ByVal PassedFlags As Short, ByVal PassedDifficulty As Short, ByVal PassedRating As Integer, ByVal PassedPromHomeDistance As Short, ByVal PassedCreationDay As Short, ByVal PassedCreationMonth As Short, ByVal PassedCreationYear As Short, ByVal PassedLastModifiedDay As Short, ByVal PassedLastModifiedMonth As Short, ByVal PassedLastModifiedYear As Short, ByRef AddedCount As Integer, ByRef SkippedCount As Integer)

    Dim DESTSEQRecord As DatabaseCsdsX.SeqRecord = New DatabaseCsdsX.SeqRecord

    DESTSEQRecord.Initialize()

    Try

      Dim SaveLevel1RecordNumber As Integer
      Dim SyntaxErrorFlag As Boolean = False
      Dim SeqDbName As String = String.Empty
      Dim SeqSyntaxErrorMsg As String = String.Empty
      Dim NewSeqText As String

      Dim ioerror As SeqIoRoutX.EnumSeqIoError
      Dim DisableEditsWithChoreoFlag As Boolean = False

      Dim TestSeqRecord As DatabaseCsdsX.SeqRecord

      Dim FirstRec As DatabaseCsdsX.SeqFirstRecord

      Dim DupFlag As Boolean, ParseFlagsMatchFlag As Boolean
      Dim DupFoundFlag As Boolean
      Dim RepeatFlag As Boolean
      Dim ButtonClicked As Microsoft.VisualBasic.MsgBoxResult

      Dim I As Integer

      Dim NeedEdit As MYMSGBOXX.MyMsgboxResponseEnum

      Dim NeedToEdit As SEQEDITX.EnumNeedToEdit

      Dim ParseFlags As Short

      SyntaxErrorFlag = False

      SeqDbName = CurrentSeqDatabase.DatabaseName

      Dim refreshX As New clsRefresh()

      If PassedRating = 8224 Then 'shortcut key
        PassedRating = 0
      End If

      For I = 1 To 95  'set seq record to default then change
        DESTSEQRecord.Handl(I) = 0
      Next I
      DESTSEQRecord.NPicture = 0
      DESTSEQRecord.PictIndexArray = ""
      DESTSEQRecord.NHandl = 0
      DESTSEQRecord.ParseFlag = False

      DESTSEQRecord.FlagMask = PassedFlags
      DESTSEQRecord.Difficulty = CType(RangeLimitX.RangeLimitInt16(PassedDifficulty, 0, 64), Byte)
      ' Rating is clamped to 0-5 and PromHomeDistance to 0-8 before being stored as bytes.
      DESTSEQRecord.Rating = CType(RangeLimitX.RangeLimitInt32(PassedRating, 0, 5), Byte)
      DESTSEQRecord.ListName = ListFilename
      DESTSEQRecord.CreationDay = PassedCreationDay
      DESTSEQRecord.CreationMonth = PassedCreationMonth
      DESTSEQRecord.CreationYear = PassedCreationYear
      DESTSEQRecord.LastModifiedDay = PassedLastModifiedDay
      DESTSEQRecord.LastModifiedMonth = PassedLastModifiedMonth
      DESTSEQRecord.LastModifiedYear = PassedLastModifiedYear

      DESTSEQRecord.ProblemTypeMask = 0
      DESTSEQRecord.PromHomeDistance = CType(RangeLimitX.RangeLimitInt16(PassedPromHomeDistance, 0, 8), Byte)

      ' Reserves the next record number before anything is written: EndSeqIndex is bumped and
      ' saved first, and the new sequence goes into that slot. For example, EndSeqIndex 57 becomes
      ' 58, and the record is written as number 58.
      FirstRec = CurrentSeqDatabase.FirstRecGet(0, ioerror)

      FirstRec.EndSeqIndex = FirstRec.EndSeqIndex + 1

      CurrentSeqDatabase.FirstRecPut(FirstRec, 0)

      SaveLevel1RecordNumber = FirstRec.EndSeqIndex

      Dim rsflag As Short = 0
      If SeqImportSeqImportType = SIT_FROM_SD Then
        rsflag = rsflag Or 1
      End If
      NewSeqText = SeqRout2X.SequenceTextFromArray(NSeqText, SeqText, rsflag)

      If Not SeqImportIgnoreParseProblemsFlag AndAlso SeqImportSeqImportType <> SIT_FROM_SD Then
        Call SEQCHECKX.SeqSyntaxCheck(NewSeqText, SyntaxErrorFlag, SeqSyntaxErrorMsg)
      End If

      ' SD imports never skip duplicates. This sets the shared flag itself, so it stays off until
      ' a caller sets it again.
      If SeqImportSeqImportType = SIT_FROM_SD Then
        SeqImportSkipDuplicatesFlag = False
      End If

      Call SeqRecordRoutX.SeqRecordInsertText(DESTSEQRecord, NewSeqText)

      'sequences with "((12345,))" tag

      Dim REC_TAG As Boolean = False
      Dim REC_TAG_im1 As Integer
      ' The tag number is read from character 3. For example, "((12345))" gives 12345, and any
      ' earlier record with the same number counts as a duplicate.
      If Mid(DESTSEQRecord.Text, 1, 2) = "((" Then
        REC_TAG = True
        REC_TAG_im1 = NetMisc.ValInt32(Mid(DESTSEQRecord.Text, 3))
      End If

      Call CurrentSeqDatabase.DataRecPut(DESTSEQRecord, SaveLevel1RecordNumber, ioerror)

      ' Counted as added as soon as it is written. If it later turns out to be a duplicate, the
      ' count is moved over to SkippedCount.
      AddedCount = AddedCount + 1

      ' Read back from the database so later checks use the stored record.
      DESTSEQRecord = CurrentSeqDatabase.DataRecGet(SaveLevel1RecordNumber, ioerror, 0)
      NeedToEdit = SEQEDITX.EnumNeedToEdit.NO

      ' Abort asks whether to cancel the import. If the user declines, the same syntax-error
      ' question is shown again.
      If SyntaxErrorFlag Then
        RepeatFlag = True
        Do While RepeatFlag
          RepeatFlag = False
          Call MYMSGBOXX.MyMsgBox(0, 0, MyMsgBox2X.MMB2.DOCUMENT, "Import Sequence", "Syntax error(s) encountered:", SeqSyntaxErrorMsg, "Edit sequence?", NeedEdit, MYMSGBOXX.MyMsgboxResponseEnum.YES + MYMSGBOXX.MyMsgboxResponseEnum.NO + MYMSGBOXX.MyMsgboxResponseEnum.ABORT, 0, 0)
          If NeedEdit = MYMSGBOXX.MyMsgboxResponseEnum.YES Then
            NeedToEdit = SEQEDITX.EnumNeedToEdit.YES
          ElseIf NeedEdit = MYMSGBOXX.MyMsgboxResponseEnum.ABORT Then
            Select Case SeqImportFormType
              Case EnumSeqImportFormType.SeqImport
                With Csds2X.FormSeqImport
                  .QueryAbort()
                  If .CancelImportFlag Then
                    GoTo ExitArea
                  End If
                End With
            End Select
            RepeatFlag = True
          End If
        Loop
      End If

      RepeatFlag = True
      Do While RepeatFlag
        RepeatFlag = False
        Call refreshX.TryDoEvents()

        ' The editor may delete the record. If its number is now beyond EndSeqIndex, nothing
        ' further is done with it.
        If NeedToEdit = SEQEDITX.EnumNeedToEdit.YES Then
          NeedToEdit = SEQEDITX.EnumNeedToEdit.NO
          Call SEQEDITX.SeqEditTextMode(SeqDbName, SaveLevel1RecordNumber, 0)
          FirstRec = CurrentSeqDatabase.FirstRecGet(0, ioerror)
          If SaveLevel1RecordNumber > FirstRec.EndSeqIndex Then
            GoTo ExitArea
          End If
        End If

        ParseFlags = 128
        If SeqImportIgnoreParseProblemsFlag Then
          ParseFlags = ParseFlags Or 16
        End If

        Call PROCSEQXX.ProcSeq(SeqDbName, SaveLevel1RecordNumber, DESTSEQRecord, DisableEditsWithChoreoFlag, NeedToEdit, ParseFlags)

        ' Repeats parsing after an edit request, or after a declined abort, until the sequence is
        ' accepted.
        If Not SeqImportIgnoreParseProblemsFlag Then
          If NeedToEdit = SEQEDITX.EnumNeedToEdit.ABORT Then
            Select Case SeqImportFormType
              Case EnumSeqImportFormType.SeqImport
                With Csds2X.FormSeqImport
                  .QueryAbort()
                  If .CancelImportFlag Then
                    GoTo ExitArea
                  End If
                End With
            End Select
            RepeatFlag = True
            NeedToEdit = SEQEDITX.EnumNeedToEdit.NO
          ElseIf NeedToEdit = SEQEDITX.EnumNeedToEdit.YES Then
            'allow the sequence to be edited before adding to database
            RepeatFlag = True
          End If
        End If
      Loop

      DupFoundFlag = False

      If SeqImportSkipDuplicatesFlag Then
        'check for duplicate
        I = FirstRec.StartSeqIndex - 1
        ' Scans the records before the new one and stops at the first match.
        While I < SaveLevel1RecordNumber - 1
          refreshX.TryDoEvents()

          I = I + 1

          TestSeqRecord = CurrentSeqDatabase.DataRecGet(I, ioerror, 1)

          DupFlag = False
          ParseFlagsMatchFlag = False

          ' Parsed sequences are compared by their Handl values. Unparsed ones are compared by
          ' exact text.
          If DESTSEQRecord.ParseFlag AndAlso DESTSEQRecord.NHandl > 0 Then 'use handl
            ParseFlagsMatchFlag = True
          End If

          If ParseFlagsMatchFlag Then
            If TestSeqRecord.NHandl = DESTSEQRecord.NHandl Then
              DupFlag = True
              For Z As Short = 1 To DESTSEQRecord.NHandl
                If TestSeqRecord.Handl(Z) <> DESTSEQRecord.Handl(Z) Then
                  DupFlag = False
                End If
              Next
            End If
          Else
            If TestSeqRecord.Text = DESTSEQRecord.Text Then
              DupFlag = True
            End If
          End If

          If REC_TAG AndAlso Not DupFlag Then
            If TestSeqRecord.Text.Length > 2 AndAlso Mid(TestSeqRecord.Text, 1, 2) = "((" Then
              Dim TestSeqre_tagm1 As Integer
              TestSeqre_tagm1 = NetMisc.ValInt32(Mid(TestSeqRecord.Text, 3))
              If TestSeqre_tagm1 = REC_TAG_im1 Then
                DupFlag = True
              End If
            End If
          End If

          If DupFlag Then

            Dim Messag As String

            If USERROUTX.UserIsAdmin() Then

              If REC_TAG AndAlso Not SeqImportNoDupMsgFlag Then

                Messag = DESTSEQRecord.Text.Trim & vbCrLf & vbCrLf & TestSeqRecord.Text.Trim
                ButtonClicked = MyMsgBox2X.MyMsgBox2Checkbox(Messag, MsgBoxStyle.OkOnly, "Duplicate Seq in ChoreoDb", "Do not show this prompt again", SeqImportNoDupMsgFlag, MyMsgBox2X.MMB2.ME, 0, 0, 0, "", "", "")

              End If

            End If

            ' A duplicate is removed by clearing its slot and decrementing EndSeqIndex. This
            ' undoes the reservation made above, and it only works while the new record is still
            ' the last one in the database.
            Call SeqRecordRoutX.SeqRecordClear(DESTSEQRecord, FirstRec)

            Call CurrentSeqDatabase.DataRecPut(DESTSEQRecord, SaveLevel1RecordNumber, ioerror)

            FirstRec = CurrentSeqDatabase.FirstRecGet(0, ioerror)
            FirstRec.EndSeqIndex = FirstRec.EndSeqIndex - 1
            CurrentSeqDatabase.FirstRecPut(FirstRec, 0)

            DupFoundFlag = True
            Exit While

          End If

        End While
        If DupFoundFlag Then
          AddedCount = AddedCount - 1
          SkippedCount = SkippedCount + 1
        End If
      End If  '/If SeqImportSkipDuplicatesFlag = True


      If Not DupFoundFlag Then

        If SeqImportAddToPrintListFlag Then
          Csds2X.SeqPrintList.AddItem(SeqDbName, SaveLevel1RecordNumber, 1)  'add to the end of the list of sequences to be printed
        End If

        Dim SeqToRtfStyle As SEQLINE1X.SeqToRtfStyleRecord
        SeqToRtfStyle = New SEQLINE1X.SeqToRtfStyleRecord

        SeqToRtfStyle.FontName = "Microsoft Sans Serif"
        SeqToRtfStyle.FontSize = 10
        SeqToRtfStyle.BlankLinePercent = 100
        SeqToRtfStyle.SdFormatFontSize = 10

        Select Case SeqImportFormType
          Case EnumSeqImportFormType.SeqImport
            With Csds2X.FormSeqImport
              Call SeqRout2X.RtfPopulateWithSequence(.RichTextBox1, SeqDbName, SaveLevel1RecordNumber, DESTSEQRecord, SeqToRtfStyle, 120)
            End With
          Case Else
        End Select

        If SeqImportProofreadFlag Then

          DESTSEQRecord = CurrentSeqDatabase.DataRecGet(SaveLevel1RecordNumber, ioerror, 0)

          ' Bit 1 set means the sequence is not proofread.
          If (DESTSEQRecord.FlagMask And 1) = 0 Then  'do not proofread unproofreadable sequence

            Dim ProoferName As String = String.Empty
            Dim ProoferComments As String = String.Empty
            Dim ProofFlags As ProofSequencesX.StructProofFlags
            ProofFlags.Initialize()
            Call ProofSequencesX.ProofreadSingleSequence(SeqDbName, SaveLevel1RecordNumber, ProofFlags, ProoferName, ProoferComments)

          End If
        End If

      End If  'DupFoundFlag

ExitArea:

      refreshX = Nothing

    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try
  End Sub

  ''' <summary>
  ''' Imports every non-empty record of a .SEQ or .SeqMdb file into the current database. ErrorFlag
  ''' stays True when any precheck fails or when the import is cancelled.
  ''' </summary>
  Public Sub SeqImportFromDatabase(ByVal PasssedSeqImportFormType As EnumSeqImportFormType, ByRef CurForm As Windows.Forms.Form, ByRef CurrentSeqDatabase As clsSeqDatabase, ByVal SourcePathname As String, ByVal ListFilename As String, ByRef ErrorFlag As Boolean)

    Dim CompatibleFlag As Boolean
    Dim ioerror As SeqIoRoutX.EnumSeqIoError

    Dim Prompt As String
    Dim SourceDbFirstRec As DatabaseCsdsX.SeqFirstRecord
    Dim BeginSeqDatabaseEndSeqIndex As Integer
    Dim DestDbFirstRec As DatabaseCsdsX.SeqFirstRecord
    Dim ButtonClicked As Microsoft.VisualBasic.MsgBoxResult
    Dim SourceDatabase As clsSeqDatabase = New clsSeqDatabase()
    Dim SourceSeqRecord As DatabaseCsdsX.SeqRecord
    Dim DestDbName As String
    Dim EndOfFileFlag As Boolean = False
    Dim I As Integer
    Dim Flags As Short
    Dim SourceDataFileExtension As String

    'Import sequences from another sequence database (.SEQ or .SeqMdb) into the current database.

    Dim SeqText() As String
    Dim NSeqText As Integer

    Dim AddedCount As Integer
    Dim SkippedCount As Integer

    Try
      SeqImportFormType = PasssedSeqImportFormType

      ErrorFlag = True

      SeqImportReturnedSourceDbName = ""
      SeqImportReturnedSourceStartIndex = -1
      SeqImportReturnedDestDbName = ""
      SeqImportReturnedDestStartIndex = -1

      If Not NorleniaMisc.ExistFile(SourcePathname) Then Exit Try

      AddedCount = 0
      SkippedCount = 0

      'determine seq type of source
      SourceDataFileExtension = FileRoutX.GetFileExtension(SourcePathname, True).ToUpper
      Select Case SourceDataFileExtension.ToUpper
        Case ".SEQ".ToUpper
          'do nothing
        Case ".SeqMdb".ToUpper
          'do nothing
        Case Else
          Prompt = "Source file extension must be .SEQ or .SeqMdb" & vbCrLf & vbCrLf & SourcePathname
          MyMsgBox2X.MyMsgBox2NoReturn(Prompt, MsgBoxStyle.Exclamation, "Import Sequences", MyMsgBox2X.MMB2.DOCUMENT, 0, 0, 0, "", "", "")
          Exit Try
      End Select

      If SeqMdbRout.SeqDbGetNRec(SourcePathname) <= 0 Then
        Prompt = "0 records in source database." & vbCrLf & vbCrLf & SourcePathname
        MyMsgBox2X.MyMsgBox2NoReturn(Prompt, MsgBoxStyle.Exclamation, "Import Sequences", MyMsgBox2X.MMB2.DOCUMENT, 0, 0, 0, "", "", "")
        Exit Try
      End If

      DestDbName = CurrentSeqDatabase.DatabaseName
      Dim DestDbPathname As String
      DestDbPathname = SeqIoRoutX.SeqDatabasePathnameFromSeqDbName(DestDbName)
      ' Paths are compared ignoring case.
      If DestDbPathname.ToUpper = SourcePathname.ToUpper Then
        Prompt = "Source database and destination database can not be the same."
        MyMsgBox2X.MyMsgBox2NoReturn(Prompt, MsgBoxStyle.Exclamation, "Import Sequences", MyMsgBox2X.MMB2.DOCUMENT, 0, 0, 0, "", "", "")
        Exit Try
      End If

      DestDbFirstRec = CurrentSeqDatabase.FirstRecGet(0, ioerror)
      BeginSeqDatabaseEndSeqIndex = DestDbFirstRec.EndSeqIndex + 1

      Call SourceDatabase.DatabaseOpen(SourcePathname, 129, ioerror)
      If ioerror <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Try

      SourceDbFirstRec = SourceDatabase.FirstRecGet(4, ioerror)

      Call SEQEDITX.SeqDbCompareSeqType(SourceDbFirstRec, DestDbFirstRec, CompatibleFlag)
      If CompatibleFlag = False Then
        Prompt = "Sequence databases are not compatible." & vbCrLf & vbCrLf
        Prompt = Prompt & "Source database  (" & FileRoutX.FilenameLessExtensionFromPathname(SourcePathname).ToUpper & ")  is type '" & SeqRout3X.SeqFirstRecGetTypeStr(SourceDbFirstRec) & "' and " & CStr(SourceDbFirstRec.NDancer) & " dancers." & vbCrLf & vbCrLf
        Prompt = Prompt & "Destination database  (" & DestDbName.ToUpper & ")  is type '" & SeqRout3X.SeqFirstRecGetTypeStr(DestDbFirstRec) & "' and " & CStr(DestDbFirstRec.NDancer) & " dancers." & vbCrLf & vbCrLf & "Import sequences anyway?"
        ButtonClicked = MyMsgBox2X.MyMsgBox2(Prompt, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Import sequences", MyMsgBox2X.MMB2.DOCUMENT, 0, 0, 0, "", "", "")
        If ButtonClicked <> MsgBoxResult.Yes Then
          Call SourceDatabase.DatabaseClose()
          Exit Try
        End If
      End If

      MousePointerX.MousePush(CurForm, True)
      ' Re-enables the duplicate prompt for each database import.
      SeqImportNoDupMsgFlag = False

      ' Reads records from StartSeqIndex through EndSeqIndex inclusive.
      I = SourceDbFirstRec.StartSeqIndex - 1
      EndOfFileFlag = False
      While I < SourceDbFirstRec.EndSeqIndex And Not EndOfFileFlag
        NetMisc.DoEvents()
        I = I + 1

        SourceSeqRecord = SourceDatabase.DataRecGet(I, ioerror, 1)
        SeqText = SeqRecordRoutX.SeqTextArrayFromSeqRec(SourceSeqRecord, 0)

        ' SeqText is 1-based, so the line count is Length - 1. Records with no lines are skipped.
        NSeqText = SeqText.Length - 1
        If NSeqText > 0 Then

          ' Only the low two flag bits are copied. Bit 1 is also dropped when incompatible
          ' databases were accepted.
          Flags = CShort(SourceSeqRecord.FlagMask And 3)

          If Not CompatibleFlag Then Flags = Flags And (Not 1)

          Call MeAppendSeqToCurrentDatabase(CurrentSeqDatabase, SeqText, NSeqText, ListFilename, Flags, SourceSeqRecord.Difficulty, SourceSeqRecord.Rating, SourceSeqRecord.PromHomeDistance, SourceSeqRecord.CreationDay, SourceSeqRecord.CreationMonth, SourceSeqRecord.CreationYear, SourceSeqRecord.LastModifiedDay, SourceSeqRecord.LastModifiedMonth, SourceSeqRecord.LastModifiedYear, AddedCount, SkippedCount)

          Select Case SeqImportFormType
            Case EnumSeqImportFormType.SeqImport
              With Csds2X.FormSeqImport.lblNAdded
                .Text = AddedCount.ToString
                .Refresh()
              End With
          End Select
        End If

        Select Case SeqImportFormType
          Case EnumSeqImportFormType.SeqImport
            EndOfFileFlag = Csds2X.FormSeqImport.CancelImportFlag
        End Select
      End While

      Call SourceDatabase.DatabaseClose()
      SourceDatabase = Nothing

      MousePointerX.MousePop(CurForm)

      Select Case SeqImportFormType
        Case EnumSeqImportFormType.SeqImport
          With Csds2X.FormSeqImport
            .cmdAbortImporting.Visible = False
            ErrorFlag = .CancelImportFlag
          End With
        Case Else
          ErrorFlag = False
      End Select

      If ErrorFlag Then Exit Try

      'file has been processed; print results
      If SeqImportShowConfirmationFlag Then
        If SkippedCount = 0 Then
          Prompt = PluralX.Plural(AddedCount, "sequence", 512) & "imported."
        Else
          Prompt = CStr(AddedCount) & " out of" & PluralX.Plural(AddedCount + SkippedCount, "sequence", 512) & "imported."
        End If
        If AddedCount > 0 Then
          Prompt = Prompt & vbCrLf & vbCrLf & DestDbName & "-" & BeginSeqDatabaseEndSeqIndex
          If AddedCount > 1 Then
            Prompt = Prompt & "  thru  " & DestDbName & "-" & BeginSeqDatabaseEndSeqIndex + AddedCount - 1
          Else
            Prompt = Prompt & "."
          End If
          SeqImportReturnedSourceDbName = FileRoutX.FilenameLessExtensionFromPathname(SourcePathname)
          ' The source start index is always reported as 1.
          SeqImportReturnedSourceStartIndex = 1
          SeqImportReturnedDestDbName = DestDbName
          SeqImportReturnedDestStartIndex = BeginSeqDatabaseEndSeqIndex

          UndoSeqAllowedFlag = True
          UndoSeqDbName = DestDbName
          UndoSeqIndexBeg = BeginSeqDatabaseEndSeqIndex
          UndoSeqIndexEnd = BeginSeqDatabaseEndSeqIndex + AddedCount - 1
        End If
        MyMsgBox2X.MyMsgBox2NoReturn(Prompt, MsgBoxStyle.Information, "Import Sequences", MyMsgBox2X.MMB2.DOCUMENT, 0, 0, 0, "", "", "")
      End If

    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try
    SourceDatabase = Nothing
  End Sub

  ''' <summary>
  ''' Maps a Choreo sequence-type code onto NDancer, SeqType, module and hex fields. Fields a case
  ''' does not set keep the caller's values.
  ''' </summary>
  Private Sub TranslateChoreoSeqType(ByVal ChoreoDbSeqType As Integer, ByRef ChoreoDbSeqFirstRec As DatabaseCsdsX.SeqFirstRecord)

    Try

      'ChoreoDbSeqType incorporates 3 old lettters: x D
      'x = #1,2,3  =  x*10= 10,20,30 =  SplitPrintLine (actually entire group)
      'D = choreo dealt groups #1,2,3 are distinguished by letter A,B,C

      ChoreoDbSeqFirstRec.SeqType = -1  'default; signals not handled yet

      Select Case ChoreoDbSeqType
        Case 5 '1/4 set normal 8 dancers
          ChoreoDbSeqFirstRec.NDancer = 8
          ChoreoDbSeqFirstRec.SeqType = 0
        Case 10 '1/4 tag
          ChoreoDbSeqFirstRec.NDancer = 8
          ChoreoDbSeqFirstRec.SeqType = 2
        Case 20 '1/4 set 3 energy
          ChoreoDbSeqFirstRec.NDancer = 8
          ChoreoDbSeqFirstRec.SeqType = 5
        Case 30 '4x4 normal
          ChoreoDbSeqFirstRec.NDancer = 8
          ChoreoDbSeqFirstRec.SeqType = 0
        Case 40 '4x4 2 energy 60 degree
          ChoreoDbSeqFirstRec.NDancer = 8
          ChoreoDbSeqFirstRec.SeqType = 3
        Case 80 '4x4 2 energy 45 degree
          ChoreoDbSeqFirstRec.NDancer = 8
          ChoreoDbSeqFirstRec.SeqType = 4
          ChoreoDbSeqFirstRec.ModuleFrom = 3
          ChoreoDbSeqFirstRec.ModuleTo = 2
        Case 90 'pair of 2 3D blocks stacked left to right
          ChoreoDbSeqFirstRec.NDancer = 8
          ChoreoDbSeqFirstRec.SeqType = 4
          ChoreoDbSeqFirstRec.ModuleFrom = 3
          ChoreoDbSeqFirstRec.ModuleTo = 1
        Case 95 'pair of 2 3D blocks stacked front to back
          ChoreoDbSeqFirstRec.NDancer = 8
          ChoreoDbSeqFirstRec.SeqType = 4
          ChoreoDbSeqFirstRec.ModuleFrom = 2
          ChoreoDbSeqFirstRec.ModuleTo = 4
        Case 100 'pair of 2 3D blocks stacked left to right
          ChoreoDbSeqFirstRec.NDancer = 8
          ChoreoDbSeqFirstRec.SeqType = 4
          ChoreoDbSeqFirstRec.ModuleFrom = 2
          ChoreoDbSeqFirstRec.ModuleTo = 2
        Case 110 '4x4 all energies
          ChoreoDbSeqFirstRec.NDancer = 8
          ChoreoDbSeqFirstRec.SeqType = 4
          ChoreoDbSeqFirstRec.ModuleFrom = 2
          ChoreoDbSeqFirstRec.ModuleTo = 1
        Case 115
          ChoreoDbSeqFirstRec.NDancer = 8
          ChoreoDbSeqFirstRec.SeqType = 4
          ChoreoDbSeqFirstRec.ModuleFrom = 1
          ChoreoDbSeqFirstRec.ModuleTo = 4
        Case 120 'pair of 2 3D blocks stacked left to right
          ChoreoDbSeqFirstRec.NDancer = 8
          ChoreoDbSeqFirstRec.SeqType = 4
          ChoreoDbSeqFirstRec.ModuleFrom = 1
          ChoreoDbSeqFirstRec.ModuleTo = 2
        Case 130 'pair of 2 3D blocks stacked left to right
          ChoreoDbSeqFirstRec.NDancer = 8
          ChoreoDbSeqFirstRec.SeqType = 4
          ChoreoDbSeqFirstRec.ModuleFrom = 1
          ChoreoDbSeqFirstRec.ModuleTo = 1

        ' These codes leave SeqType at -1 and change nothing else.
        Case 160
        Case 150
        Case 140
        Case 165

        Case 170 '1/2 set triangle
          ChoreoDbSeqFirstRec.NDancer = 12
          ChoreoDbSeqFirstRec.SeqType = 0
        Case 180 '1/2 set triangle inverted
          ChoreoDbSeqFirstRec.NDancer = 12
          ChoreoDbSeqFirstRec.SeqType = 0
          ChoreoDbSeqFirstRec.HexFlag = True
        Case 190
          ChoreoDbSeqFirstRec.NDancer = 4
          ChoreoDbSeqFirstRec.SeqType = 0
        ' Unknown codes show a message and leave SeqType at -1.
        Case Else
          Dim Message As String
          Message = "Unknown ChoreoDbSeqType = " & ChoreoDbSeqType
          MyMsgBox2X.MyMsgBoxExclamation(Message)
      End Select

    Catch ex As Exception
      ExceptionRout.ExceptionMessage(ex, "")
    End Try
  End Sub

End Module
