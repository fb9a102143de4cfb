Imports System.Data.OleDb
Imports Shell32
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors
Imports System.Xml

Partial Friend Class frmCueSheetDatabase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks every FIGURE section (or OMC section when bit 64 is set) of one cue sheet. Bit 1 of
    ''' OptionMask turns on interactive mode, with message boxes and proofreading prompts; without
    ''' it, results and errors are appended to OutStr. SuccessFlag ends True only if at least one
    ''' section passed and no section had an error.
    ''' </summary>
    Private Sub MeValidateChoreography2(ByVal UniqueId As Integer, ByRef OutStr As String, ByRef SuccessFlag As Boolean, ByVal OptionMask As Short)

        '====================================================================================================
        ' OptionMask bit assignments:

        ' Value     Bit     Meaning
        '   64(H40) 6       Validate OMCs instead of FIGUREs

        Dim KkFoundInfo As ExecuteCall1X.FoundInfoRecord
        Dim wpResponse As MYMSGBOXX.MyMsgboxResponseEnum
        Dim ListLen As Integer
        Dim ParseOkFlag As Boolean
        Dim ProgressionType As Integer
        Dim CornerFlag, FigureFlag, LadyFlag As Boolean
        Dim FormattedSequenceLen As Integer
        Dim ParseErrorFlag As Boolean
        Dim NumFiguresFound As Integer
        Dim AnyErrorFlag As Boolean
        Dim TextLine, MsgCaption, FigureAltText As String
        Dim newStateDef As DatabaseCsdsX.StateDataRecord
        Dim UseSetActiveFlag As Boolean
        Dim ExecType As ExecuteCall1X.XEQ
        Dim ErrorCount As Integer
        Dim EncounteredErrorFlag As Boolean
        Dim DefFigureText As String = String.Empty
        Dim FigureIndex As Integer
        Dim FoundFigureFlag As Boolean
        ' The list is used from index 1 (0 to 200 allocated). The patch steps below shift entries
        ' right by up to two, so ListLen + 2 must stay within 200.
        Dim DefFiguresList() As Short = New Short(200) {}
        Dim TempInt1 As Integer
        Dim TitleIdStr As String
        Dim Index, ScanIndex, Section, TryIndex, LineIndex As Integer
        Dim KeepPartialListFlag As Boolean
        Dim TempLevelId, LevelId As Integer
        Dim WebText As String
        Dim TempInt As Integer
        Dim NumLines As Integer
        Dim MsgStyle, ColorFlags As Short
        Dim WorkedLevelStr As String
        Dim ListChangedFlag As Boolean
        Dim SectionName As String
        Dim DoWebFlag As Boolean
        Dim WorkLinesTrim() As String
        Dim Head As String
        Dim TitleAndLabelStr As String = String.Empty
        Dim CueSheetId As String
        Dim WebLevelStr As String = String.Empty
        Dim FoundDef As New DatabaseCsdsX.StateDataRecord
        FoundDef.Initialize()
        Dim DefWebType As Integer
        Dim CueSheetRec As DatabaseCsdsX.CueSheetRecord
        Dim ExecRec As ExecuteCall1X.ExecuteCallRecord
        Dim DiagFlag As Boolean
        Dim FigureList(), FigureText() As String
        Dim TempStr As String
        Dim MsgResult As MsgBoxResult
        Dim ParseErrorHead, NotFoundHead, Body As String

        Try
            DiagFlag = False
            SuccessFlag = False  'initially assume failure

            ErrorCount = 0
            OutStr = String.Empty
            DoWebFlag = (OptionMask And 1) <> 0
            If (OptionMask And 64) <> 0 Then
                SectionName = "OMC"
            Else
                SectionName = "FIGURE"
            End If
            '-------------------- Get the current record data -------------------------
            CueSheetRec = CueSheetDatabase.RecFromUniqueId(UniqueId)

            '-------------------- Set the Omc/Figure level to unprocessed -------------
            If (OptionMask And 64) <> 0 Then          'Process OMCs
                ' Levels and progressions are cleared and saved before any early exit. A record
                ' skipped by the header test or the web-type test, or a slot with no matching
                ' section, is left with an empty level and progression 0.
                CueSheetRec.Omc1Level = ""
                CueSheetRec.Omc1Progression = 0
                CueSheetRec.Omc2Level = ""
                CueSheetRec.Omc2Progression = 0
                CueSheetRec.Omc3Level = ""
                CueSheetRec.Omc3Progression = 0
                CueSheetRec.Omc4Level = ""
                CueSheetRec.Omc4Progression = 0
                CueSheetRec.Omc5Level = ""
                CueSheetRec.Omc5Progression = 0
                CueSheetRec.GrandSquareFlag = False
            Else
                CueSheetRec.Figure1Level = ""
                CueSheetRec.Figure1Progression = 0
                CueSheetRec.Figure2Level = ""
                CueSheetRec.Figure2Progression = 0
                CueSheetRec.Figure3Level = ""
                CueSheetRec.Figure3Progression = 0
                CueSheetRec.Figure4Level = ""
                CueSheetRec.Figure4Progression = 0
                CueSheetRec.Figure5Level = ""
                CueSheetRec.Figure5Progression = 0
            End If
            CueSheetDatabase.PutRecByUniqueId(UniqueId, CueSheetRec)

            '-------------------- Extract the sections from the text -------------------
            Head = CueSheetRec.Text.Trim
            TitleAndLabelStr = HtmlRoutX.HtmlEntitiesRemove(CueSheetRec.Title.Trim) & "  --  " & MusicLabels.IdToLabelName(CueSheetRec.LabelId, 4) & "-" & CueSheetRec.LabelNumber.Trim
            '-------------------- If header area in not first, don't process ------------
            If (Not DoWebFlag) AndAlso InStr(Head, "<C></C>", CompareMethod.Text) > 0 Then Exit Sub

            CueSheetId = "ID: " & CueSheetRec.WebRecordId
            DefWebType = CueSheetRec.WebTypeId

            '='''''''''''' Begin patch due to forgetting to add LabelVolume above ''''''''''''''''
            If CueSheetRec.LabelNumber.Trim.Length > 0 Then
                TempStr = CueSheetRec.LabelNumber.Trim
                ' This takes the last character of the label number. For example, "1234B" gives
                ' "B", so the title becomes "*Side B*  --  ..." on both the report and the
                ' captions.
                TempStr = Mid(TempStr, TempStr.Length, 1).ToUpper
                If TempStr = "A" Or TempStr = "B" Then
                    TitleAndLabelStr = "*Side " & TempStr & "*  --  " & TitleAndLabelStr
                End If
            End If
            '='''''''''''' End patch due to forgetting to add LabelVolume above ''''''''''''''''

            If DiagFlag Then
                MsgBox(TitleAndLabelStr)
            End If

            MsgCaption = "Validate Choreography - " & CueSheetId
            TitleIdStr = TitleAndLabelStr & "  --  " & CueSheetId

            ' Only web types 1, 4, 13, 14 and 15 are validated. Other types exit silently in batch
            ' mode.
            Select Case DefWebType
                Case 1, 4, 13, 14, 15
                    '-- Some kind of singing call.
                Case Else
                    If DoWebFlag Then
                        WebText = "Cue sheet is not for a singing call"
                        MyMsgBox2X.MyMsgBox2NoReturn(WebText, MsgBoxStyle.Exclamation, MsgCaption, MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                    End If
                    Exit Sub

            End Select

            ReDim FigureList(0)
            ReDim FigureText(0)
            ' FigureList and FigureText come back 1-based with NumFiguresFound entries. If it
            ' returns zero, the loop below never runs and the "not found" message follows.
            CueSheetsX.CueSheetExtractSections(Head, NumFiguresFound, FigureList, FigureText)

            ExecType = ExecuteCall1X.XEQ.NO_PROMPT
            ExecRec = ExecuteCall1X.ExecuteCallInit("MeValidateChoreography2")

            '-------------------- Look for figures to check -------------------
            AnyErrorFlag = False
            FoundFigureFlag = False
            FigureIndex = 0
            For Section = 1 To NumFiguresFound
                UseSetActiveFlag = False
                If (OptionMask And 64) = 0 Then 'If processing figures...
                    UseSetActiveFlag = CsIsFigure(FigureList(Section))
                Else 'Else processing omcs...
                    UseSetActiveFlag = CsIsOMC(FigureList(Section))
                End If
                If UseSetActiveFlag Then
                    ' FigureIndex counts only the sections that match, so the first matching
                    ' section fills slot 1, and so on. A sixth or later match falls through every
                    ' Select Case below and is not stored.
                    FigureIndex += 1
                    FoundFigureFlag = True
                    ' Each section starts from a fresh squared set of 8. Within a section the
                    ' state carries from one line to the next.
                    newStateDef = StateDataSquareUp(8, 0, False, False, 0)
                    KeepPartialListFlag = False
                    WorkedLevelStr = ""
                    LevelId = 0
                    EncounteredErrorFlag = False

                    FigureAltText = PARSROUTX.CTagsAltContentOnly(FigureText(Section), TitleIdStr)
                    '-------------------- Parse the figure text -------------------
                    WorkLinesTrim = SeqRout2X.ExtractTextLines(FigureAltText, 0)
                    ' ExtractTextLines is read from index 1, so index 0 is skipped and NumLines is
                    ' the count of real lines. The loop stops at the first line that fails.
                    NumLines = WorkLinesTrim.Length - 1
                    ScanIndex = 0
                    Do While ScanIndex < NumLines AndAlso Not EncounteredErrorFlag

                        ScanIndex += 1
                        ' Commas become spaces and parenthesised remarks are dropped before any
                        ' phrase matching, so the replacements below see single-spaced plain
                        ' words.
                        TextLine = RemoveCharX.RemoveExtraSpaces(RemoveParenX.RemoveParentheses(WorkLinesTrim(ScanIndex).Replace(",", " "), RemoveParenX.ParenType.NORMAL), 0)

                        'Replace some original text that causes parse errors with the nearest match the free parser can handle.
                        ReplaceSubstring(TextLine, "little ladies", "ladies", 2)
                        ' "Head pairs" must be replaced before "Head pair", otherwise the trailing
                        ' "s" would be left behind as "headss".
                        ReplaceSubstring(TextLine, "Head pairs", "heads", 2)        'fix bug in original text
                        ReplaceSubstring(TextLine, "Head pair", "heads", 2)        'fix bug in original text
                        ReplaceSubstring(TextLine, "side pairs", "sides", 2)        'fix bug in original text
                        ReplaceSubstring(TextLine, "side pair", "sides", 2)        'fix bug in original text
                        ReplaceSubstring(TextLine, "Do si do", "dosado", 2)        'fix bug in original text
                        ReplaceSubstring(TextLine, "Do-si-do", "dosado", 2)        'fix bug in original text

                        ReplaceSubstring(TextLine, "and travel", "", 2)           '"" is 1-word callname
                        ReplaceSubstring(TextLine, "2 places", "2", 2)
                        ReplaceSubstring(TextLine, "center two", "centers", 2)
                        ReplaceSubstring(TextLine, "just 2", "2", 2)             'Prevent hitting "Just 2" in the dictionary
                        ReplaceSubstring(TextLine, "just one", "one", 2)

                        'In book, places are writen as centers, not active people.
                        'Anytime you call something all ...walk in and... that is not a call. 
                        'They stated they walk in all eight by clearing out.
                        ReplaceSubstring(TextLine, "walk in and", "", 2)  'match on-your in dictionary (Note inconsistance in Triple 1x3)
                        ' The longer "walk in and" and "walk right in" must run before "walk in",
                        ' or their extra words would remain in the line.
                        ReplaceSubstring(TextLine, "walk right in", "", 2)  'match on-your in dictionary
                        ReplaceSubstring(TextLine, "walk in", "", 2)        'match on-your in dictionary
                        ReplaceSubstring(TextLine, "on your", "on the", 2)  'match on-the in dictionary
                        ReplaceSubstring(TextLine, "and hook right on", "to a line", 1)
                        ReplaceSubstring(TextLine, "snaperoo", "star thru", 3)
                        ReplaceSubstring(TextLine, "snapperoo", "star thru", 3)
                        ReplaceSubstring(TextLine, "snap-a-roo", "star thru", 3)
                        ReplaceSubstring(TextLine, "want to", "", 2)

                        ' The empty replacements above leave double spaces, which are collapsed
                        ' here before parsing.
                        TextLine = RemoveCharX.RemoveExtraSpaces(TextLine, 0)

                        ParseCallName(TextLine, ListLen, DefFiguresList, FormattedSequenceLen, ParseOkFlag, DefFigureText, ParseErrorFlag, 8)
                        ' ParseOkFlag False means the parse failed. Only this exact parser
                        ' message triggers one retry with "left allemande". Any other failure goes
                        ' straight to the error branch.
                        If (Not ParseOkFlag) AndAlso DefFigureText = "Unknown tokens: ALLEMANDE" Then
                            ReplaceSubstring(TextLine, "allemande", "left allemande", 3)
                            ParseCallName(TextLine, ListLen, DefFiguresList, FormattedSequenceLen, ParseOkFlag, DefFigureText, ParseErrorFlag, 8)
                        End If
                        ' A parse error ends this section: EncounteredErrorFlag stops the line
                        ' loop, and ErrorCount later forces SuccessFlag False.
                        If Not ParseOkFlag Then
                            EncounteredErrorFlag = True
                            ErrorCount += 1
                            WebText = Space(4) & "Parse error on line " & ScanIndex & ":"
                            WebText &= vbCrLf & Space(8) & DefFigureText & vbCrLf
                            If DoWebFlag Then
                                WebText &= vbCrLf & vbCrLf & Space(4) & CueSheetId & "  --  " & TitleAndLabelStr & vbCrLf
                            End If
                            ' The report echoes every line up to and including the failing one,
                            ' using the untouched source text rather than the rewritten TextLine.
                            For LineIndex = 1 To ScanIndex
                                WebText &= vbCrLf & Space(4) & LineIndex & ":  " & WorkLinesTrim(LineIndex)
                            Next
                            WebText &= vbCrLf
                            If DoWebFlag Then
                                WebText &= vbCrLf & vbCrLf & "Proofread this snippet?"
                                MsgResult = MyMsgBox2X.MyMsgBox2Owner(Me, WebText, MsgBoxStyle.YesNo, "Parse error", MyMsgBox2X.MMB2.ME, 0, 0, 0, "", "", "")
                                If MsgResult = MsgBoxResult.Yes Then
                                    ParseErrorHead = "(ID: " & CueSheetRec.WebRecordId & " - " & TitleAndLabelStr & ")" & vbCrLf & "(" & FigureList(Section) & ")"
                                    PRFROUTX.ProofreadSnippet(ParseErrorHead, WorkLinesTrim, NumLines, -1)
                                End If
                            Else
                                OutStr &= CueSheetId & "  --  " & TitleAndLabelStr & "  (" & FigureList(Section) & ")" & vbCrLf & WebText & vbCrLf
                            End If
                        Else
                            'Successfully parsed the call name

                            For Index = 1 To ListLen
                                ' Codes are remapped before execution. Any of the listed codes
                                ' marks the record as containing a grand square. That flag is only
                                ' saved when the record is written below.
                                Select Case DefFiguresList(Index)
                                    Case 45 : DefFiguresList(Index) = 264

                                    Case 1111 : DefFiguresList(Index) = 1463

                                    Case 1445 : DefFiguresList(Index) = 1433

                                    Case 1275
                                        DefFiguresList(Index) = 1276

                                    Case 548, 1154, 2075, 2088, 542
                                        CueSheetRec.GrandSquareFlag = True
                                End Select
                            Next
                            If DiagFlag Then MsgBox("GransSquareFlag = " & CueSheetRec.GrandSquareFlag)

                            ' When the previous line ended with code 1463, leading 1463 entries
                            ' are removed from this line so the call is not applied twice. If
                            ' every entry is removed, ListLen reaches 0 and the line is skipped.
                            If KeepPartialListFlag Then
                                Do While DefFiguresList(1) = 1463 AndAlso ListLen > 0
                                    ListLen -= 1
                                    For Index = 1 To ListLen
                                        DefFiguresList(Index) = DefFiguresList(Index + 1)
                                    Next
                                Loop
                            End If

                            If ListLen > 0 Then
                                ' First attempt. If it succeeds, the state advances to the found
                                ' result. An abort is reported as a timeout, and the retries are
                                ' not attempted.
                                ExecuteCall1X.ExecuteCall(ExecRec, newStateDef, FoundDef, DefFiguresList, ListLen, KkFoundInfo, ExecType)
                                If KkFoundInfo.FoundFlag Then
                                    newStateDef = CopyOfStateDataRecord(FoundDef)
                                Else
                                    If ExecRec.AbortFlag Then
                                        EncounteredErrorFlag = True
                                        ErrorCount += 1
                                        OutStr &= CueSheetId & "  --  " & TitleAndLabelStr & "  (" & FigureList(Section) & ")" & vbCrLf & "CALL EXECUTION TIMEOUT" & vbCrLf & vbCrLf
                                    Else
                                        ' TryCenter4Flag is a shared setting. It is saved, forced
                                        ' on for the retry, and restored straight after, so other
                                        ' callers see the original value.
                                        ListChangedFlag = CSDS1.ExecCall.TryCenter4Flag
                                        CSDS1.ExecCall.TryCenter4Flag = True
                                        ExecuteCall1X.ExecuteCall(ExecRec, newStateDef, FoundDef, DefFiguresList, ListLen, KkFoundInfo, ExecType)
                                        CSDS1.ExecCall.TryCenter4Flag = ListChangedFlag
                                        If KkFoundInfo.FoundFlag Then
                                            newStateDef = CopyOfStateDataRecord(FoundDef)
                                        Else
                                            '---------------- Try to patch the call list -------------------
                                            TempInt = 0 : TempInt1 = 0
                                            ' TempInt counts active dancers and TempInt1 counts
                                            ' those active dancers in couples 1 or 3. The patch
                                            ' applies only when exactly four are active.
                                            For Index = 1 To 8
                                                If newStateDef.Active(Index) Then
                                                    TempInt += 1
                                                    If newStateDef.Couple(Index) = 1 OrElse newStateDef.Couple(Index) = 3 Then
                                                        TempInt1 += 1
                                                    End If
                                                End If
                                            Next
                                            If TempInt = 4 Then
                                                If TempInt1 = 4 Then
                                                    ' Two codes are prepended by shifting the list
                                                    ' right. For example, [a, b] with ListLen 2 becomes
                                                    ' [1431, 777, a, b] with ListLen 4. Four active
                                                    ' dancers from mixed couples get no prefix but are
                                                    ' still retried.
                                                    For Index = ListLen + 2 To 3 Step -1
                                                        DefFiguresList(Index) = DefFiguresList(Index - 2)
                                                    Next
                                                    DefFiguresList(1) = 1431
                                                    DefFiguresList(2) = 777
                                                    ListLen += 2
                                                ElseIf TempInt1 = 0 Then
                                                    For Index = ListLen + 2 To 3 Step -1
                                                        DefFiguresList(Index) = DefFiguresList(Index - 2)
                                                    Next
                                                    DefFiguresList(1) = 1432
                                                    DefFiguresList(2) = 777
                                                    ListLen += 2
                                                End If
                                                'Try these patches
                                                ListChangedFlag = CSDS1.ExecCall.TryCenter4Flag
                                                CSDS1.ExecCall.TryCenter4Flag = True
                                                ExecuteCall1X.ExecuteCall(ExecRec, newStateDef, FoundDef, DefFiguresList, ListLen, KkFoundInfo, ExecType)
                                                CSDS1.ExecCall.TryCenter4Flag = ListChangedFlag
                                            ElseIf DefFiguresList(1) = 1431 Or DefFiguresList(1) = 1432 Then
                                                ' If the list already starts with 1431 or 1432, 2181
                                                ' is inserted at position 2. For example, [1431, x]
                                                ' becomes [1431, 2181, x].
                                                For Index = ListLen + 1 To 3 Step -1
                                                    DefFiguresList(Index) = DefFiguresList(Index - 1)
                                                Next
                                                DefFiguresList(2) = 2181
                                                ListLen += 1
                                                'Try these patches
                                                ListChangedFlag = CSDS1.ExecCall.TryCenter4Flag
                                                CSDS1.ExecCall.TryCenter4Flag = True
                                                ExecuteCall1X.ExecuteCall(ExecRec, newStateDef, FoundDef, DefFiguresList, ListLen, KkFoundInfo, ExecType)
                                                CSDS1.ExecCall.TryCenter4Flag = ListChangedFlag
                                            End If
                                            ' Once all patches have failed, the section is
                                            ' recorded as an error. WorkedLevelStr supplies the
                                            ' lines that did work as context.
                                            If KkFoundInfo.FoundFlag Then
                                                newStateDef = CopyOfStateDataRecord(FoundDef)
                                            Else
                                                '----------------- Tried everything and still it fails -------------
                                                EncounteredErrorFlag = True
                                                ErrorCount += 1
                                                WebText = Space(4) & "Call not found (line " & ScanIndex & "):" & vbCrLf & Space(8) & TextLine
                                                If ScanIndex > 1 Then
                                                    WebText &= vbCrLf & vbCrLf & Space(4) & "Preceding lines:" & vbCrLf & BreakupOutputBlob(WorkedLevelStr, 8, 0, 132, 0)
                                                End If
                                                If DoWebFlag Then
                                                    ' In interactive mode a picture of the current
                                                    ' formation is put on the clipboard, showing where
                                                    ' execution stopped.
                                                    StateDataPictureToClipboard(newStateDef, 26, 1)
                                                    MyMsgBoxOwner(Me, -1, -1, MyMsgBox2X.MMB2.ME, FigureList(Section) & " - " & TitleAndLabelStr, "ID: " & CueSheetRec.WebRecordId, WebText, "Proofread this snippet?", wpResponse, &H1180, 4, &H2010)

                                                    If wpResponse = MYMSGBOXX.MyMsgboxResponseEnum.YES Then
                                                        NotFoundHead = "(ID: " & CueSheetRec.WebRecordId & " - " & TitleAndLabelStr & ")" & vbCrLf & "(" & FigureList(Section) & ")"
                                                        PRFROUTX.ProofreadSnippet(NotFoundHead, WorkLinesTrim, NumLines, -1)
                                                    End If
                                                Else
                                                    OutStr &= CueSheetId & "  --  " & TitleAndLabelStr & "  (" & FigureList(Section) & ")" & vbCrLf & WebText & vbCrLf
                                                End If
                                            End If
                                        End If

                                    End If

                                End If
                                '==== Convert the previous FIGURE LIST to CALL NAME and store
                                WorkedLevelStr &= HandleListToCallName(DefFiguresList, ListLen) & vbCrLf

                                'Replace commands so that I can get an accurate level
                                For Index = 1 To ListLen
                                    ' These remaps only affect the level lookup. They run after
                                    ' the call name was recorded and before KeepPartialListFlag is
                                    ' read from the same list.
                                    Select Case DefFiguresList(Index)
                                        Case 679
                                            DefFiguresList(Index) = 630

                                        Case 777
                                            DefFiguresList(Index) = 1472

                                        Case 16, 2181
                                            DefFiguresList(Index) = 1472
                                    End Select
                                Next

                                TempLevelId = HandleListToLevelIndex(DefFiguresList, ListLen)
                                ' The section's level is the highest level of any line in it.
                                If TempLevelId > LevelId Then LevelId = TempLevelId
                                ' The flag is taken from the last code of this line and applies to
                                ' the next line only.
                                KeepPartialListFlag = DefFiguresList(ListLen) = 1463

                            End If
                        End If

                    Loop
                    ' A failed section gets progression 3 and no level, and it is not flagged for
                    ' web update.
                    If EncounteredErrorFlag Then
                        If (OptionMask And 64) <> 0 Then           'Process OMCs
                            Select Case FigureIndex
                                Case 1 : CueSheetRec.Omc1Progression = 3
                                Case 2 : CueSheetRec.Omc2Progression = 3
                                Case 3 : CueSheetRec.Omc3Progression = 3
                                Case 4 : CueSheetRec.Omc4Progression = 3
                                Case 5 : CueSheetRec.Omc5Progression = 3
                            End Select
                        Else
                            Select Case FigureIndex
                                Case 1 : CueSheetRec.Figure1Progression = 3
                                Case 2 : CueSheetRec.Figure2Progression = 3
                                Case 3 : CueSheetRec.Figure3Progression = 3
                                Case 4 : CueSheetRec.Figure4Progression = 3
                                Case 5 : CueSheetRec.Figure5Progression = 3
                            End Select
                        End If

                        CueSheetDatabase.PutRecByUniqueId(UniqueId, CueSheetRec)
                    Else

                        MsgStyle = 4096
                        ColorFlags = 0
                        TryIndex = 0
                        ' Each try checks corner, then right-hand lady, then plain figure, and
                        ' takes the first match. If none matches on the first try, code 1430 is
                        ' executed once and the checks are repeated. If the second try also fails,
                        ' the result is progression 3, the same value stored for errors.
                        Do While TryIndex < 2      'we have two tries to see if we can find an official progression
                            TryIndex += 1
                            Call StateDataCheckSequence(newStateDef, CornerFlag, 1)
                            If CornerFlag Then
                                ProgressionType = 1
                                WorkedLevelStr &= vbCrLf & "CORNER progression" & vbCrLf
                                Exit Do
                            End If
                            Call StateDataCheckSequence(newStateDef, LadyFlag, 2)
                            If LadyFlag Then
                                ProgressionType = 2
                                WorkedLevelStr &= vbCrLf & "R-H LADY progression" & vbCrLf
                                Exit Do
                            End If
                            Call StateDataCheckSequence(newStateDef, FigureFlag, 0)
                            If FigureFlag Then
                                ProgressionType = 4
                                ' Zero lines with a figure-type result is reported as an empty
                                ' figure, not as no progression.
                                If (NumLines = 0) Then
                                    WorkedLevelStr &= "   === empty figure ==="
                                    Exit Do
                                End If
                                WorkedLevelStr &= "   no progression" & vbCrLf
                                Exit Do
                            End If

                            If TryIndex = 1 Then
                                'We didn't find a progression, so try again after this call.
                                DefFiguresList(1) = 1430
                                ListLen = 1
                                ExecuteCall1X.ExecuteCall(ExecRec, newStateDef, FoundDef, DefFiguresList, ListLen, KkFoundInfo, ExecType)
                                If KkFoundInfo.FoundFlag Then
                                    newStateDef = CopyOfStateDataRecord(FoundDef)
                                End If
                            Else
                                ProgressionType = 3
                                WorkedLevelStr &= vbCrLf & "=== UNKNOWN === progression" & vbCrLf
                                If DoWebFlag Then
                                    StateDataPictureToClipboard(newStateDef, 26, 1)
                                    ColorFlags = ColorFlags Or 4S
                                End If
                            End If
                        Loop

                        ' LevelId stays 0 if no line executed, and that 0 is converted like any
                        ' other level.
                        WebLevelStr = WebLevelStrFromLevelStr(LevelIndToLevelStr(LevelId, 1))
                        WorkedLevelStr &= WebLevelStr & vbCrLf

                        If (OptionMask And 64) <> 0 Then           'Process OMCs
                            Select Case FigureIndex
                                Case 1 : CueSheetRec.Omc1Level = WebLevelStr : CueSheetRec.Omc1Progression = ProgressionType
                                Case 2 : CueSheetRec.Omc2Level = WebLevelStr : CueSheetRec.Omc2Progression = ProgressionType
                                Case 3 : CueSheetRec.Omc3Level = WebLevelStr : CueSheetRec.Omc3Progression = ProgressionType
                                Case 4 : CueSheetRec.Omc4Level = WebLevelStr : CueSheetRec.Omc4Progression = ProgressionType
                                Case 5 : CueSheetRec.Omc5Level = WebLevelStr : CueSheetRec.Omc5Progression = ProgressionType
                            End Select
                        Else
                            Select Case FigureIndex
                                Case 1 : CueSheetRec.Figure1Level = WebLevelStr : CueSheetRec.Figure1Progression = ProgressionType
                                Case 2 : CueSheetRec.Figure2Level = WebLevelStr : CueSheetRec.Figure2Progression = ProgressionType
                                Case 3 : CueSheetRec.Figure3Level = WebLevelStr : CueSheetRec.Figure3Progression = ProgressionType
                                Case 4 : CueSheetRec.Figure4Level = WebLevelStr : CueSheetRec.Figure4Progression = ProgressionType
                                Case 5 : CueSheetRec.Figure5Level = WebLevelStr : CueSheetRec.Figure5Progression = ProgressionType
                            End Select
                        End If

                        ' Only a successfully validated section marks the record for upload to the
                        ' web.
                        CueSheetRec.NeedToUpdateToWebFlag = True
                        CueSheetDatabase.PutRecByUniqueId(UniqueId, CueSheetRec)


                        WebText = TitleIdStr & vbCrLf & vbCrLf & WorkedLevelStr
                        If DoWebFlag Then
                            MyMsgBoxOwner(Me, -1, -1, MyMsgBox2X.MMB2.ME, "Success - " & FigureList(Section) & "  --  " & TitleAndLabelStr, "ID: " & CueSheetRec.WebRecordId, WebText, "Proofread this snippet?", wpResponse, MsgStyle Or &H1180S, 512, &H2000)
                            If wpResponse = MYMSGBOXX.MyMsgboxResponseEnum.YES Then
                                Body = "(ID: " & CueSheetRec.WebRecordId & " - " & TitleAndLabelStr & ")" & vbCrLf & "(" & FigureList(Section) & ")"
                                PRFROUTX.ProofreadSnippet(Body, WorkLinesTrim, NumLines, -1)
                            End If
                        Else
                            OutStr &= CueSheetId & "  --  " & TitleAndLabelStr & vbCrLf & WorkedLevelStr & vbCrLf
                        End If
                        SuccessFlag = True
                    End If
                End If
            Next
            ' One failing section clears SuccessFlag, even if other sections succeeded.
            If ErrorCount <> 0 Then SuccessFlag = False 'If any errors then no success!
            ' When no section matches, only interactive mode shows a message. SuccessFlag stays
            ' False.
            If Not FoundFigureFlag Then
                WebText = "Section '" & SectionName & "' not found!"
                If DoWebFlag Then
                    MyMsgBox2X.MyMsgBoxExclamation(WebText)
                End If
            End If

        Catch ex As Exception
            ' Exceptions are reported and swallowed. Any slots already written stay saved.
            ExceptionRout.ExceptionMessage(ex, "")

        End Try

    End Sub

    Private Sub MeItemDelete()

        'Delete the item that currently has the focus
        Try
            Dim UniqueId, NewUniqueId As Integer

            'Get the unique id.
            UniqueId = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
            ' Zero or less means no row has focus, so nothing is deleted.
            If UniqueId <= 0 Then Exit Sub
            ' The row to focus next is found before deleting, while the focused row still exists.
            ' The database row is deleted first, then the grid row.
            NewUniqueId = XtraGridUniqueIdAfterDelete(GridControl1)
            CueSheetDatabase.DeleteByUniqueId(UniqueId)
            XtraGridDeleteRowByUniqueId(GridControl1, UniqueId)
            XtraGridSelectByUniqueId(GridControl1, NewUniqueId, 0)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")

        End Try

    End Sub


    Private Sub MeItemDownloadFromWeb()

        Dim LastModified As Date
        Dim CueSheetRec As DatabaseCsdsX.CueSheetRecord
        Dim UniqueId As Integer

        Try
            'Selected item may be soured from the web
            'so let's download it again and see if it has changed.

            'Get the unique id.
            UniqueId = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
            ' Zero or less means no row has focus.
            If UniqueId <= 0 Then Exit Sub

            'See if there are any changes since the record was infested.
            If Not WebMiscRout.GotInternetConnection("CueSheet.ItemDownloadFromWeb", True) Then Exit Sub

            CueSheetRec = CueSheetDatabase.RecFromUniqueId(UniqueId)

            'Make note so first thing GridRowUpdate does is update from web.
            CueSheetRec.LastModified = LastModified

            'Store it so that it is there when GridRowUpdate expects it.
            CueSheetDatabase.PutRecByUniqueId(UniqueId, CueSheetRec)

            ' A single item is being updated, so the gauge runs from 0 to 1.
            With InProgressControl1
                'Tell the user what to expect.
                .IpMessage = "Updating ID " & CueSheetRec.WebRecordId & " from web..."
                .CancelButtonVisible = True
                .HourglassCursor = True
                .CancelMsgboxCaption = Me.Text   'use same caption as main window
                .CancelPrompt = "Abort update from web?"
                .CounterValue = 0
                .GaugeMaxValue = 1

                'Let in-progress control perform its magic "slight of hand" for the user.
                .BeginControl()
            End With

            Try

            'Update the selected item from the web but don't show unchanged items.
            CueSheetDatabase.UpdateOneItemFromWeb(CueSheetRec.WebRecordId, False, -1)

            'Get the record in case it changed.
            CueSheetRec = CueSheetDatabase.RecFromUniqueId(UniqueId)

            'Update the grid
            GridRowUpdate(False, CueSheetRec, False)

            Finally
            InProgressControl1.EndControl()
            End Try

            'User may want to proofread the item
            RefreshPreview(1)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")

        End Try

    End Sub

    Private Sub MePreviewFontSize()

        Dim CueSheetStyleArray() As CueSheetsX.CueSheetStyleRecord
        Dim StyleFont As String
        Dim ChangedFlag As Boolean

        Try

            ' Nine style records (indices 0 to 8) are allocated for the CSS reader to fill.
            CueSheetStyleArray = New CueSheetsX.CueSheetStyleRecord(8) {}

            'Read the default CSS style file
            CueSheetCssFileRead(CueSheetStyleArray)
            ' Only the font name of style entry 5 is used. The size comes from PreviewFontSize,
            ' which FontSizeChange may update.
            StyleFont = CueSheetStyleArray(5).FontName

            FontSizeChange(PreviewFontSize, StyleFont, "Change Font Size", "Enter preview font size", ChangedFlag)
            ' The registry is written and the preview redrawn only when the user actually changed
            ' the size.
            If ChangedFlag Then
                RegistryWriteInt32(REG_PREVIEW_FONT_SIZE, PreviewFontSize)
                RefreshPreview(1)
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")

        End Try

    End Sub


    Private Sub GridControl1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridControl1.DoubleClick
        ' Double-clicks are ignored while the grid is still loading.
        If LoadDataIpFlag Then Exit Sub

        If XtraGridDoubleClickOkay(GridControl1) Then
            MeViewCueSheet(0)
        End If
    End Sub

    Private Sub mnuGridCustomize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGridCustomize.Click
        MeGridCustomize()
    End Sub

    Private Sub MeGridCustomize()
        XtraGridCustomize(GridControl1, MeGridInfo, "Cue Sheet Database", CSDS1.OutputFolder)
    End Sub

    Private Sub TimerFtt_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerFtt.Tick

        Try
            'Stop the ticking.
            TimerFtt.Stop()
            Call LoadDataBegin()  'this routine calls on GridRowUpdate method

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")

        End Try

    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        MeHelp()

    End Sub

End Class
