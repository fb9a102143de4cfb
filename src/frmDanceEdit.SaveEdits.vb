Imports System.Runtime.InteropServices
Imports System.IO.File
Imports VB = Microsoft.VisualBasic
Imports DevExpress.XtraEditors.DXErrorProvider

Partial Friend Class frmDanceEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validates and saves the edited dance. It checks the description and documents, validates
    ''' every frame's list, rebuilds the frame record lists with filters applied, warns about
    ''' duplicates, stores the remaining settings, then writes the dance and its frame records.
    ''' SuccessFlag is False on every early exit before the write.
    ''' </summary>
    Private Sub SaveEdits(ByRef SuccessFlag As Boolean, _
                   ByVal ShowResultsFlag As Boolean, _
                   ByVal DisplayOptionMask As Int16, _
                   ByVal InitShuffleFlag As Boolean, _
                   ByVal InitSkipDateFilterFlag As Boolean, _
                   ByVal InitSkipDuplicateCheckFlag As Boolean)

        Dim FirstRecord As DatabaseCsdsX.SeqFirstRecord
        Dim StartIndex As Int32
        Dim EndIndex As Int32
        Dim ErrLocation As Int32
        Dim EntryFirst As Int32
        Dim EntryLast As Int32
        Dim MaxLevelIndex As Int32
        Dim DupResponse As MYMSGBOXX.MyMsgboxResponseEnum
        Dim NDateSeq As Int32
        Dim IoError As SeqIoRoutX.EnumSeqIoError
        Dim AddOk As Boolean
        Dim ValidFlag As Boolean
        Dim WriteOk As Boolean
        Dim DecodeError As Int16
        Dim DecodeError2 As Int16
        Dim Ch As String
        Dim LastPtr(19) As Int32
        Dim Rating As Int32
        Dim SeqDbName As String
        Dim DateId As Int32
        Dim DateIdArray() As Int32
        Dim CheckedDateIds() As Int32
        Dim DateInfo1 As String = String.Empty
        Dim DateInfo2 As String = String.Empty
        Dim DateInfo3 As String = String.Empty
        Dim DupMessage As String
        Dim DateFilterFlag As Boolean
        Dim FrameFilterFlag As Boolean
        Dim ExcludeByLevel As Boolean
        Dim ProblemFilterFlag As Boolean
        Dim DateSeqList As clsPrintList
        Dim ExcludeEmpty As Boolean
        Dim ExcludeNotProof As Boolean
        Dim ExcludeByRating(5) As Boolean
        Dim DifficultyFilter As Boolean
        Dim DateUsageFilter As Boolean
        Dim Idx As Int32
        Dim Response As MsgBoxResult
        Dim TokenStart As Int32
        Dim J As Int32
        Dim EntryIndex As Int32
        Dim FrameIndex As Int32
        Dim HandleIndex As Int16
        Dim LinePos As Int32
        Dim CrLfPos As Int32
        Dim LineLen As Int32
        Dim MaxLevelStr As String = String.Empty
        Dim FrameRecMax As Int32
        Dim LevelTableMax As Int32
        Dim MoreLines As Boolean
        Dim Message As String
        Dim NDateHits As Int32
        Dim NCheckedDates As Int32
        Dim NEntry As Int32
        Dim NLevelHandle As Int32
        Dim NExcludedByDate As Int32
        Dim NExcludedEmpty As Int32
        Dim NExcludedByFilter As Int32
        Dim NExcludedByLevel As Int32
        Dim NExcludedNotProof As Int32
        Dim NExcludedProblem As Int32
        Dim NExcludedRating As Int32
        Dim GaugeCount As Int32
        Dim TotalSeqCount As Int32
        Dim NIncluded As Int32
        Dim LevelHandleCount() As Int32
        Dim LevelHandle() As Int16
        Dim Include As Boolean
        Dim ListText As String = String.Empty
        Dim DateSeqDb() As String
        Dim SeqDb As String = String.Empty
        Dim DateSeqText() As String
        Dim Found As Boolean
        Dim SeqIdx As Int32
        Dim LevelIndex As Int32
        Dim DateMode As Int16
        Dim SeqIndex As Int32
        Dim SeqRec As DatabaseCsdsX.SeqRecord
        Dim Work As String
        Dim FilterMask As Int16
        Dim LineText As String
        Dim TokenFirst As Int32
        Dim TokenLast As Int32
        Dim TokenLen As Int32
        Dim HeldLast As Int32
        Dim UsedLast As Int32
        Dim AllSeqs As clsPrintList
        Dim FrameA As Int32
        Dim FrameAName As String
        Dim FrameB As Int32
        Dim FrameBName As String
        Dim FrameLists() As clsPrintList
        Dim ButtonText() As String
        Dim NButton As Int32
        Dim ButtonChoice As Int32
        Dim FocusedId As Int32
        Dim FoundFrame As Boolean
        Dim TotalSeconds As Int32
        Dim ErrText As String
        Dim FirstChar As Int32

        Dim SeqDatabase As New clsSeqDatabase
        Dim RefreshTimer As New clsRefresh
        RefreshTimer.NSecDelay = 1
        Dim EntryList As New clsPrintList

        Try
            SuccessFlag = False
            SaveEditsIpFlag = True
            SaveEditsSkipCheckDupFlag = InitSkipDuplicateCheckFlag
            ErrLocation = 20
            Work = txtDanceDescription.Text.Trim.ToUpper
            ' Work is upper-cased, so the placeholder name matches in any letter case.
            If String.IsNullOrEmpty(Work) Or Work = "NO NAME DANCE" Then
                Message = "Dance description not specified." & vbCrLf & vbCrLf & "Save the dance anyway?"
                Response = MyMsgBox2X.MyMsgBox2(Message, MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "Dance Edit", MyMsgBox2X.MMB2.MICROPHONE, 0, 0, 0, "", "", "")
                If Response = MsgBoxResult.Cancel Then
                    Exit Try
                End If
            End If

            ErrLocation = 30
            For Idx = 1 To 12
                ' The length test keeps ExistFile from being called for an empty document slot.
                ' Slots run 1 to 12.
                If DocPathname(Idx).Length > 0 AndAlso Not NorleniaMisc.ExistFile(DocPathname(Idx)) Then
                    SSTab1.SelectedIndex = 4
                    XtraGridRout1X.XtraGridSelectByUniqueId(GridDocuments, Idx, 0)
                    Message = "Doc # " & CStr(Idx) & vbCrLf & "Title = " & DocTitle(Idx) & vbCrLf & "Pathname = " & DocPathname(Idx) & vbCrLf & vbCrLf & "Please edit document list, or remove this document from list."
                    NButton = 3
                    ReDim ButtonText(NButton)
                    ButtonText(1) = "Edit Document List"
                    ButtonText(2) = "Remove this Document from List"
                    ButtonText(3) = "Skip this Message"
                    ButtonChoice = 3
                    ButtonBoxX.ButtonBox(Me, "Document Not Found", Message, NButton, ButtonText, ButtonChoice, MyMsgBox2X.MMB2.DOCUMENT, 1856, 64)
                    ' Choice 1 aborts the save so the list can be edited. Choice 2 removes the
                    ' document only if the grid really focused that row. Choice 3, the default,
                    ' continues with the next document.
                    Select Case ButtonChoice
                        Case 1
                            SSTab1.SelectedIndex = 4
                            XtraGridRout1X.XtraGridSelectByUniqueId(GridDocuments, Idx, 0)
                            Exit Try
                        Case 2
                            SSTab1.SelectedIndex = 4
                            XtraGridRout1X.XtraGridSelectByUniqueId(GridDocuments, Idx, 0)
                            FocusedId = XtraGridRout1X.XtraGridGetUniqueIdOfFocusedRow(GridDocuments)
                            If FocusedId = Idx Then
                                DocumentRemove()
                            End If
                    End Select
                End If
            Next

            ErrLocation = 40
            XtraGridRout1X.XtraGridFiltersClear(GridDateFilter, True)
            ' The returned ID array is used from index 1, so the count is Length - 1. Date
            ' filtering needs at least one checked date and no skip request.
            CheckedDateIds = XtraGridRout1X.XtraGridGetArrayUniqueIdByCellValueBoolean(GridDateFilter, "Checked", True)
            NCheckedDates = CheckedDateIds.Length - 1
            DateFilterFlag = NCheckedDates > 0 And Not InitSkipDateFilterFlag
            DateSeqList = New clsPrintList
            If InitShuffleFlag Then
                MeShuffleAll()
            End If

            ErrLocation = 50
            HideMost()
            lblEndingDanceName.Text = AmpersandX.Ampersand(txtDanceDescription.Text.Trim)
            CenterRout.LabelCenterX(lblEndingDanceName, PanelEndingTop.Width)
            lblEndingDanceFile.Text = DanceEditDanceName
            CenterRout.LabelCenterX(lblEndingDanceFile, PanelEndingTop.Width)
            ' Each skip button is shown only when the step it skips is going to run.
            cmdSkipDateFilter.Visible = DateFilterFlag
            cmdSkipCheckDup.Visible = Not SaveEditsSkipCheckDupFlag
            PanelEndingTop.Visible = True
            PanelEndingBottom.Visible = True
            cmdClose.Visible = False
            With InProgressControl1
                .IpMessage = "Updating dance..."
                .CancelButtonVisible = True
                .CancelMsgboxCaption = Me.Text
                .CancelPrompt = "Cancel updating dance?"
                .GaugeVisible = True
                .HourglassCursor = True
                .LowerText = "Initialization..."
                .BeginControl()
            End With
            MeResize()

            With LocalTipTimerRec(0)
                .Minutes = CInt(UpDownMinutesTip.Value)
                .Seconds = CInt(UpDownSecondsTip.Value)
            End With
            With LocalTipTimerRec(1)
                .Minutes = CInt(UpDownMinutesBreak.Value)
                .Seconds = CInt(UpDownSecondsBreak.Value)
            End With

            ' Clears every list head and tail to -1 (empty) before the second pass relinks the
            ' records.
            For FrameIndex = 0 To 19
                DanceInfoRec.Frame(FrameIndex).FirstPtr = -1
            Next
            DanceInfoRec.UsedFirstPtr = -1
            DanceInfoRec.HeldFirstPtr = -1
            For FrameIndex = 0 To 19
                LastPtr(FrameIndex) = -1
            Next

            TotalSeqCount = 0
            SeqDbName = ""
            ' First pass over frames 0-19, then Used (20) and Held (21). It only validates the
            ' text and sums range sizes into TotalSeqCount for the gauge maximum. No records are
            ' built here, so an error exits before anything in DanceInfoRec's lists is filled.
            For FrameIndex = 0 To 21
                ErrLocation = 60
                Select Case FrameIndex
                    Case 0 To 19
                        ListText = txtSequenceList(FrameIndex).Text.Trim.ToUpper
                    Case 20
                        ListText = txtUsedList.Text.Trim.ToUpper
                    Case 21
                        ListText = txtHeldList.Text.Trim.ToUpper
                    Case Else
                        MsgBox("SaveEdits, IFrame OOR = " & CStr(FrameIndex), MsgBoxStyle.OkOnly)
                End Select
                LinePos = 1
                MoreLines = True
                Do While MoreLines
                    RefreshTimer.TryDoEvents()
                    ErrLocation = 70
                    LineText = ""
                    ' Splits the list on CrLf using 1-based positions. Example: "AB" & vbCrLf &
                    ' "CD" with LinePos=1 gives CrLfPos=3, then 4. LineText = Mid(text, 1,
                    ' 4-1+1-2) = "AB", and LinePos becomes 5 for "CD". A blank line produces an
                    ' empty LineText and is skipped. Text after the last CrLf is taken whole.
                    CrLfPos = InStr(LinePos, ListText, vbCrLf)
                    If CrLfPos <= 0 Then
                        MoreLines = False
                        If LinePos <= ListText.Length Then
                            LineText = Mid(ListText, LinePos, ListText.Length - LinePos + 1)
                        End If
                    ElseIf CrLfPos = 1 Then
                        LinePos = CrLfPos + 2
                    Else
                        CrLfPos = CrLfPos + 1
                        LineText = Mid(ListText, LinePos, CrLfPos - LinePos + 1 - 2)
                        LinePos = CrLfPos + 1
                        If LinePos > ListText.Length Then
                            MoreLines = False
                        End If
                    End If
                    If LineText.Length > 0 Then
                        ' A line starting in column 1 names a sequence database. An indented line
                        ' (FirstChar > 1) holds sequence tokens for the most recent database
                        ' header. Any other FirstChar value leaves the line unused.
                        FirstChar = FIRSTCHRX.FirstTextChar(LineText)
                        If FirstChar = 1 Then
                            ErrLocation = 80
                            SeqDbName = ComboBoxRoutX.RemoveLeftParenAndBeyond(LineText)
                            ' FirstRecord's StartSeqIndex and EndSeqIndex bound every token
                            ' decoded until the next header line.
                            FirstRecord = Csds2X.SeqDatabaseList.FirstRecGet(SeqDbName, IoError)
                            If IoError <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                                Select Case FrameIndex
                                    Case 20
                                        Message = "Used sequences"
                                    Case 21
                                        Message = "Held sequences"
                                    Case Else
                                        Message = DanceSelectX.DanceFrameHeaderFromFrameIndex(FrameIndex) & " - " & txtFrameTitle(FrameIndex).Text.Trim
                                End Select
                                Message = Message & vbCrLf & vbCrLf & "Sequence database " & SeqDbName & vbCrLf & vbCrLf & SeqIoRoutX.SeqIoErrorText(IoError)
                                MyMsgBox2X.MyMsgBox2NoReturn(Message, MsgBoxStyle.Exclamation, "Validation Error", MyMsgBox2X.MMB2.MICROPHONE, 0, 0, 0, "", "", "")
                                ShowMost()
                                Select Case FrameIndex
                                    Case 20
                                        SSTab1.SelectedIndex = 1
                                    Case 21
                                        SSTab1.SelectedIndex = 2
                                    Case Else
                                        SSTab1.SelectedIndex = 0
                                        ActiveFrameIndex = FrameIndex
                                End Select
                                Exit Try
                            End If
                        ElseIf FirstChar > 1 Then
                            ErrLocation = 90
                            LineLen = LineText.Length
                            TokenStart = 0
                            ' Runs one position past the end with a NUL sentinel, so the last
                            ' token on the line is flushed. Any character with code 32 or below,
                            ' or a comma, ends a token. Example: "  12,14 20" yields "12", "14"
                            ' and "20".
                            For Idx = 1 To LineLen + 1
                                If Idx > LineLen Then
                                    Ch = vbNullChar
                                Else
                                    Ch = Mid(LineText, Idx, 1)
                                End If
                                If Asc(Ch) <= 32 Or Ch = "," Then
                                    If TokenStart > 0 Then
                                        TokenFirst = TokenStart
                                        TokenLast = Idx - 1
                                        TokenStart = 0
                                        TokenLen = TokenLast - TokenFirst + 1
                                        Work = Mid(LineText, TokenFirst, TokenLen)
                                        DecodeRangeToken4X.DecodeRangeToken4(Work, FirstRecord.StartSeqIndex, FirstRecord.EndSeqIndex, StartIndex, EndIndex, DecodeError)
                                        If DecodeError = 0 Then
                                            ' Ranges are inclusive. StartIndex 5 and EndIndex 9
                                            ' add 5 to the gauge total.
                                            TotalSeqCount = TotalSeqCount + EndIndex - StartIndex + 1
                                        Else
                                            Select Case FrameIndex
                                                Case 20
                                                    Message = "Used Sequences"
                                                Case 21
                                                    Message = "Held Sequences"
                                                Case Else
                                                    Message = DanceSelectX.DanceFrameHeaderFromFrameIndex(FrameIndex) & " - " & txtFrameTitle(FrameIndex).Text.Trim
                                            End Select
                                            Message = Message & vbCrLf & vbCrLf & "Database:  " & SeqDbName & vbCrLf & "Bad token:  " & Work
                                            MyMsgBox2X.MyMsgBox2NoReturn(Message, MsgBoxStyle.Exclamation, "Validation Error", MyMsgBox2X.MMB2.MICROPHONE, 0, 0, 0, "", "", "")
                                            ShowMost()
                                            Select Case FrameIndex
                                                Case 20
                                                    SSTab1.SelectedIndex = 1
                                                Case 21
                                                    SSTab1.SelectedIndex = 2
                                                Case Else
                                                    SSTab1.SelectedIndex = 0
                                                    ActiveFrameIndex = FrameIndex
                                            End Select
                                            Exit Try
                                        End If
                                    End If
                                ElseIf TokenStart = 0 Then
                                    TokenStart = Idx
                                End If
                            Next
                        End If
                    End If
                Loop
            Next

            ErrLocation = 100
            ' Collects every sequence recorded for each checked date into one list, using the same
            ' layout as the frame text: a database line, then the sequence text indented by three
            ' spaces. The arrays from PrimaryDataRead are read from index 1.
            If DateFilterFlag Then
                DateSeqDb = New String(0) {}
                DateSeqText = New String(0) {}
                For Idx = 1 To NCheckedDates
                    DateId = CheckedDateIds(Idx)
                    Csds2X.DatesDatabase.PrimaryDataRead(DateId, DateInfo1, DateInfo2, DateInfo3, DateSeqDb, DateSeqText, NDateSeq)
                    For J = 1 To NDateSeq
                        DateSeqList.AddFromStr(DateSeqDb(J) & vbCrLf & Space(3) & DateSeqText(J), AddOk, "", 1)
                    Next
                Next
                ' Sorted once after all dates have been added, before the per-sequence
                ' ItemIsInList lookups below.
                DateSeqList.Sort()
            End If

            ErrLocation = 110
            FrameFilterFlag = False
            For Idx = 0 To 19
                ' 124 is 4+8+16+32+64: all five difficulty bits set and both date-usage bits (1
                ' and 2) clear. Any other mask means the frame filters something.
                If DanceInfoRec.Frame(Idx).SeqFilterMask <> 124 Then
                    FrameFilterFlag = True
                End If
            Next
            ' When neither the checked-dates list nor any frame filter is active, this flag makes
            ' the whole date block below skip itself. The flag is a form field re-read for every
            ' sequence. If it changes while TryDoEvents runs, it affects only the sequences still
            ' to be processed.
            SaveEditsSkipDateFilterFlag = Not (DateFilterFlag Or FrameFilterFlag)
            ExcludeEmpty = CheckBoxRoutX.CheckBoxIsChecked(chkExcludeEmpty)
            ExcludeNotProof = CheckBoxRoutX.CheckBoxIsChecked(chkExcludeNotProof)
            ExcludeByLevel = CheckBoxRoutX.CheckBoxIsChecked(chkExcludeByLevel)
            ExcludeByRating(0) = CheckBoxRoutX.CheckBoxIsChecked(chkRating0)
            ExcludeByRating(1) = CheckBoxRoutX.CheckBoxIsChecked(chkRating1)
            ExcludeByRating(2) = CheckBoxRoutX.CheckBoxIsChecked(chkRating2)
            ExcludeByRating(3) = CheckBoxRoutX.CheckBoxIsChecked(chkRating3)
            ExcludeByRating(4) = CheckBoxRoutX.CheckBoxIsChecked(chkRating4)
            ExcludeByRating(5) = CheckBoxRoutX.CheckBoxIsChecked(chkRating5)
            ' ExcludeMask bits: 1 not-proof, 2 by level, 4 empty, and 8 through 256 for ratings 0
            ' through 5. Rating r uses bit 8 shifted left r times, so rating 3 is 64.
            Misc.FlagUpdate(DanceInfoRec.ExcludeMask, 4, ExcludeEmpty)
            Misc.FlagUpdate(DanceInfoRec.ExcludeMask, 1, ExcludeNotProof)
            Misc.FlagUpdate(DanceInfoRec.ExcludeMask, 2, ExcludeByLevel)
            Misc.FlagUpdate(DanceInfoRec.ExcludeMask, 8, ExcludeByRating(0))
            Misc.FlagUpdate(DanceInfoRec.ExcludeMask, 16, ExcludeByRating(1))
            Misc.FlagUpdate(DanceInfoRec.ExcludeMask, 32, ExcludeByRating(2))
            Misc.FlagUpdate(DanceInfoRec.ExcludeMask, 64, ExcludeByRating(3))
            Misc.FlagUpdate(DanceInfoRec.ExcludeMask, 128, ExcludeByRating(4))
            Misc.FlagUpdate(DanceInfoRec.ExcludeMask, 256, ExcludeByRating(5))
            DanceInfoRec.DeSeqProblemFilterMask = 0
            For Idx = 0 To 14
                If CheckBoxRoutX.CheckBoxIsChecked(chkProblem(Idx)) Then
                    DanceInfoRec.DeSeqProblemFilterMask = CShort(DanceInfoRec.DeSeqProblemFilterMask Or FlagArray(Idx))
                End If
            Next
            InProgressControl1.LowerText = "Processing frames..."

            ErrLocation = 120
            GaugeCount = 0
            InProgressControl1.GaugeMaxValue = TotalSeqCount
            NIncluded = 0
            NExcludedByDate = 0
            NExcludedByLevel = 0
            NExcludedEmpty = 0
            NExcludedNotProof = 0
            NExcludedProblem = 0
            NExcludedByFilter = 0
            NExcludedRating = 0
            ' FrameRecArray is filled from index 1 and grows by 100 when full. Index 0 stays
            ' unused because -1 is the null link, and NFrameRec is the count of records.
            FrameRecMax = 100
            ReDim FrameRecArray(FrameRecMax)
            NFrameRec = 0
            LevelTableMax = 10
            ReDim LevelHandle(LevelTableMax)
            ReDim LevelHandleCount(LevelTableMax)
            NLevelHandle = 0
            For FrameIndex = 0 To 19
                ErrLocation = 122
                FilterMask = DanceInfoRec.Frame(FrameIndex).SeqFilterMask
                ' FilterMask bits 1 and 2 control date usage. Bits 4, 8, 16, 32 and 64 allow the
                ' five difficulty codes. The difficulty test runs only when at least one of those
                ' five bits is clear.
                DateUsageFilter = Not ((FilterMask And 3) = 0)
                DifficultyFilter = Not ((FilterMask And 124) = 124)
                Work = txtSequenceList(FrameIndex).Text.Trim.ToUpper
                ' The frame text is parsed again here into EntryList. Any entry that fails
                ' validation stops the save and reopens that frame.
                SeqListX.SeqListValidateThenReplaceFromStr(EntryList, Work, ValidFlag, DanceSelectX.DanceFrameHeaderFromFrameIndex(FrameIndex), 10)
                If Not ValidFlag Then
                    ShowMost()
                    ActiveFrameIndex = FrameIndex
                    Exit Try
                End If
                NEntry = EntryList.GetNEntry()
                For EntryIndex = 1 To NEntry
                    ErrLocation = 123
                    EntryList.GetEntryByIndex(EntryIndex, SeqDb, EntryFirst, EntryLast)
                    ' If the database fails to open, the entry's sequences are skipped silently.
                    ' GaugeCount is not advanced for them, so the gauge can finish short of
                    ' TotalSeqCount.
                    SeqDatabase.DatabaseOpen(SeqDb, 0, IoError)
                    If IoError = SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                        ErrLocation = 124
                        ' MaxLevelIndex is taken per database. The level test compares each
                        ' sequence with the maximum level of its own database.
                        SeqIoRoutX.SeqDbMaxLevelGet(SeqDb, MaxLevelStr, MaxLevelIndex, 0)
                        For SeqIndex = EntryFirst To EntryLast
                            ErrLocation = 125
                            RefreshTimer.TryDoEvents()
                            ' Cancellation is polled right after TryDoEvents for every sequence. A
                            ' cancel leaves the save unfinished, and the dance is not written.
                            If InProgressControl1.IsCancelled Then
                                ShowMost()
                                Exit Try
                            End If
                            SeqRec = SeqDatabase.DataRecGet(SeqIndex, IoError, 1)
                            ' A sequence that cannot be read is dropped without being added to any
                            ' exclusion counter.
                            Include = (IoError = SeqIoRoutX.EnumSeqIoError.SUCCESS)
                            If Include AndAlso (DanceInfoRec.DeSeqProblemFilterMask And SeqRec.ProblemTypeMask) <> 0 Then
                                Include = False
                                NExcludedProblem += 1
                            End If
                            If Include Then
                                If ExcludeEmpty Then
                                    If SeqRec.LenText <= 0 Then
                                        Include = False
                                        NExcludedEmpty += 1
                                    Else
                                        Work = Work.Trim.Replace(vbNullChar, "")
                                        If Work.Length <= 0 Then
                                            Include = False
                                            NExcludedEmpty += 1
                                        End If
                                    End If
                                End If
                            End If

                            ErrLocation = 126
                            If Include Then
                                If ExcludeNotProof AndAlso (SeqRec.FlagMask And 1) = 0 Then
                                    Include = False
                                    NExcludedNotProof += 1
                                End If
                            End If
                            Rating = SeqRec.Rating
                            ' The range check keeps ratings outside 0..5 from indexing
                            ' ExcludeByRating, so those ratings are never excluded.
                            If Include AndAlso (Rating >= 0 And Rating <= 5) AndAlso ExcludeByRating(Rating) Then
                                Include = False
                                NExcludedRating += 1
                            End If

                            ErrLocation = 127
                            If Include Then
                                If ExcludeByLevel Then
                                    LevelIndex = SeqRecordRoutX.SeqRecordToLevelIndex(SeqRec)
                                    If LevelIndex > MaxLevelIndex Then
                                        Include = False
                                        NExcludedByLevel += 1
                                        ' For a sequence dropped by level, each handle above the
                                        ' database's maximum level is tallied. This lets the
                                        ' results report which handles caused exclusions.
                                        ' LevelHandle and LevelHandleCount are 1-based and grow by
                                        ' 10 when full.
                                        For HandleIndex = 1 To SeqRec.NHandl
                                            If Csds2X.ListDatabase.HandleToLevelIndex(SeqRec.Handl(HandleIndex)) > MaxLevelIndex Then
                                                Found = False
                                                For Idx = 1 To NLevelHandle
                                                    If SeqRec.Handl(HandleIndex) = LevelHandle(Idx) Then
                                                        Found = True
                                                        LevelHandleCount(Idx) = LevelHandleCount(Idx) + 1
                                                    End If
                                                Next
                                                If Not Found Then
                                                    NLevelHandle += 1
                                                    If NLevelHandle > LevelTableMax Then
                                                        LevelTableMax += 10
                                                        ReDim Preserve LevelHandle(LevelTableMax)
                                                        ReDim Preserve LevelHandleCount(LevelTableMax)
                                                    End If
                                                    LevelHandle(NLevelHandle) = SeqRec.Handl(HandleIndex)
                                                    LevelHandleCount(NLevelHandle) = 1
                                                End If
                                            End If
                                        Next
                                    End If
                                End If
                            End If

                            ErrLocation = 128
                            If Include Then
                                If DifficultyFilter Then
                                    ' Difficulty codes 1, 15, 2, 25 and 3 map to filter bits 4, 8,
                                    ' 16, 32 and 64 in that order. A sequence with any other
                                    ' difficulty value is never excluded here.
                                    Select Case SeqRec.Difficulty
                                        Case 1
                                            If (FilterMask And 4) = 0 Then
                                                Include = False
                                                NExcludedByFilter += 1
                                            End If
                                        Case 15
                                            If (FilterMask And 8) = 0 Then
                                                Include = False
                                                NExcludedByFilter += 1
                                            End If
                                        Case 2
                                            If (FilterMask And 16) = 0 Then
                                                Include = False
                                                NExcludedByFilter += 1
                                            End If
                                        Case 25
                                            If (FilterMask And 32) = 0 Then
                                                Include = False
                                                NExcludedByFilter += 1
                                            End If
                                        Case 3
                                            If (FilterMask And 64) = 0 Then
                                                Include = False
                                                NExcludedByFilter += 1
                                            End If
                                    End Select
                                End If
                            End If

                            ErrLocation = 129
                            If Not SaveEditsSkipDateFilterFlag AndAlso Include AndAlso (DateFilterFlag Or DateUsageFilter) Then
                                If DateUsageFilter Then
                                    DateMode = 2
                                Else
                                    DateMode = 6
                                End If
                                ' Bit 1 excludes a sequence that has any date hit. Bit 2 excludes
                                ' one with no date hits, and is tested only when bit 1 is clear,
                                ' so bit 1 wins if both are set. NDateHits is Length - 1 because
                                ' the returned array is used from index 1.
                                If (FilterMask And 3) <> 0 Then
                                    DateIdArray = Csds2X.DatesDatabase.GetDateIdArrayForSeqDbAndSeqIndex(SeqDb, SeqIndex, DateMode)
                                    NDateHits = DateIdArray.Length - 1
                                    If (FilterMask And 1) <> 0 Then
                                        If NDateHits > 0 Then
                                            Include = False
                                            NExcludedByFilter += 1
                                        End If
                                    ElseIf (FilterMask And 2) <> 0 AndAlso NDateHits <= 0 Then
                                        Include = False
                                        NExcludedByFilter += 1
                                    End If
                                End If
                                ' This test is separate from the frame's usage bits. It removes
                                ' any sequence listed for one of the checked dates and counts it
                                ' in NExcludedByDate, not NExcludedByFilter.
                                If Include AndAlso DateSeqList.ItemIsInList(SeqDb, SeqIndex) Then
                                    Include = False
                                    NExcludedByDate += 1
                                End If
                            End If

                            ErrLocation = 130
                            If Include Then
                                NFrameRec += 1
                                If NFrameRec > FrameRecMax Then
                                    FrameRecMax += 100
                                    ReDim Preserve FrameRecArray(FrameRecMax)
                                End If
                                ' Each frame's included records form a doubly linked list inside
                                ' FrameRecArray. The head is in DanceInfoRec.Frame().FirstPtr, the
                                ' tail is in LastPtr, and -1 marks the end. Example: records 4, 5,
                                ' 9 for frame 0 give FirstPtr=4, 4.Fptr=5, 5.Bptr=4, 5.Fptr=9,
                                ' 9.Bptr=5, 9.Fptr=-1. Records are linked in the order they appear
                                ' in the frame's text.
                                With FrameRecArray(NFrameRec)
                                    .FrameIndex = Convert.ToInt16(FrameIndex)
                                    .SeqDb = SeqDb
                                    .SeqIndex = SeqIndex
                                    .IsUsedFlag = False
                                    .IsHeldFlag = False
                                    .Bptr = LastPtr(FrameIndex)
                                    .Fptr = -1
                                    If .Bptr = -1 Then
                                        DanceInfoRec.Frame(FrameIndex).FirstPtr = NFrameRec
                                    Else
                                        FrameRecArray(.Bptr).Fptr = NFrameRec
                                    End If
                                End With
                                LastPtr(FrameIndex) = NFrameRec
                                NIncluded += 1
                            End If
                            GaugeCount += 1
                            InProgressControl1.GaugeValue = GaugeCount
                        Next
                    End If
                Next
            Next
            cmdSkipDateFilter.Visible = False

            ' Used and Held entries go into the same FrameRecArray after the frame records,
            ' without any filtering. They carry frame index 20 or 21 and their flag, and their
            ' heads go in UsedFirstPtr and HeldFirstPtr. These loops do not poll Cancel.
            ErrLocation = 135
            Work = txtUsedList.Text.Trim.ToUpper
            SeqListX.SeqListValidateThenReplaceFromStr(EntryList, Work, ValidFlag, "Used sequence list", 10)
            If Not ValidFlag Then
                ShowMost()
                Exit Try
            End If
            UsedLast = -1
            NEntry = EntryList.GetNEntry()
            For EntryIndex = 1 To NEntry
                RefreshTimer.TryDoEvents()
                EntryList.GetEntryByIndex(EntryIndex, SeqDb, EntryFirst, EntryLast)
                For SeqIndex = EntryFirst To EntryLast
                    NFrameRec += 1
                    If NFrameRec > FrameRecMax Then
                        FrameRecMax += 100
                        ReDim Preserve FrameRecArray(FrameRecMax)
                    End If
                    With FrameRecArray(NFrameRec)
                        .FrameIndex = 20
                        .SeqDb = SeqDb
                        .SeqIndex = SeqIndex
                        .IsUsedFlag = True
                        .IsHeldFlag = False
                        .Bptr = UsedLast
                        .Fptr = -1
                        If .Bptr = -1 Then
                            DanceInfoRec.UsedFirstPtr = NFrameRec
                        Else
                            FrameRecArray(.Bptr).Fptr = NFrameRec
                        End If
                    End With
                    UsedLast = NFrameRec
                    GaugeCount += 1
                    InProgressControl1.GaugeValue = GaugeCount
                Next
            Next

            ErrLocation = 136
            Work = txtHeldList.Text.Trim.ToUpper
            SeqListX.SeqListValidateThenReplaceFromStr(EntryList, Work, ValidFlag, "Held sequence list", 10)
            If Not ValidFlag Then
                ShowMost()
                Exit Try
            End If
            HeldLast = -1
            NEntry = EntryList.GetNEntry()
            For EntryIndex = 1 To NEntry
                RefreshTimer.TryDoEvents()
                EntryList.GetEntryByIndex(EntryIndex, SeqDb, EntryFirst, EntryLast)
                For SeqIndex = EntryFirst To EntryLast
                    NFrameRec += 1
                    If NFrameRec > FrameRecMax Then
                        FrameRecMax += 100
                        ReDim Preserve FrameRecArray(FrameRecMax)
                    End If
                    With FrameRecArray(NFrameRec)
                        .FrameIndex = 21
                        .SeqDb = SeqDb
                        .SeqIndex = SeqIndex
                        .IsUsedFlag = False
                        .IsHeldFlag = True
                        .Bptr = HeldLast
                        .Fptr = -1
                        If .Bptr = -1 Then
                            DanceInfoRec.HeldFirstPtr = NFrameRec
                        Else
                            FrameRecArray(.Bptr).Fptr = NFrameRec
                        End If
                    End With
                    HeldLast = NFrameRec
                    GaugeCount += 1
                    InProgressControl1.GaugeValue = GaugeCount
                Next
            Next

            InProgressControl1.LowerText = "Checking for duplicates..."
            DupMessage = ""
            SeqDbName = "error"
            AllSeqs = New clsPrintList
            ReDim FrameLists(21)
            For FrameIndex = 0 To 21
                FrameLists(FrameIndex) = New clsPrintList
            Next
            FrameAName = "?"
            FrameBName = "?"
            FrameA = -1
            FrameB = -1
            ' Duplicate scan over frames 0-21. The condition re-reads SaveEditsSkipCheckDupFlag on
            ' every pass, so if the flag is set while events are processed the scan stops. Each
            ' frame's text is rebuilt from FrameRecArray, so sequences removed by the filters
            ' above are not reported.
            Do While FrameA < 21 AndAlso Not SaveEditsSkipCheckDupFlag
                FrameA += 1
                ListText = DanceRout3.FrameSeqListFromFrameIndex(DanceEditDanceName, DanceInfoRec, FrameRecArray, FrameA)
                ' The current frame's own list is loaded before it is scanned. The FrameB search
                ' therefore always ends by FrameA at the latest, and a sequence repeated within
                ' one frame reports the same frame twice.
                FrameLists(FrameA).AddFromStr(ListText, AddOk, "", 8)
                LinePos = 1
                MoreLines = True
                Do While MoreLines AndAlso Not SaveEditsSkipCheckDupFlag
                    RefreshTimer.TryDoEvents()
                    If InProgressControl1.IsCancelled Then
                        ShowMost()
                        Exit Try
                    End If
                    ErrLocation = 701
                    LineText = ""
                    CrLfPos = InStr(LinePos, ListText, vbCrLf)
                    If CrLfPos <= 0 Then
                        MoreLines = False
                        If LinePos <= ListText.Length Then
                            LineText = Mid(ListText, LinePos, ListText.Length - LinePos + 1)
                        End If
                    ElseIf CrLfPos = 1 Then
                        LinePos = CrLfPos + 2
                    Else
                        CrLfPos = CrLfPos + 1
                        LineText = Mid(ListText, LinePos, CrLfPos - LinePos + 1 - 2)
                        LinePos = CrLfPos + 1
                        If LinePos > ListText.Length Then
                            MoreLines = False
                        End If
                    End If
                    If LineText.Length > 0 Then
                        FirstChar = FIRSTCHRX.FirstTextChar(LineText)
                        If FirstChar = 1 Then
                            ErrLocation = 801
                            SeqDbName = ComboBoxRoutX.RemoveLeftParenAndBeyond(LineText)
                            FirstRecord = Csds2X.SeqDatabaseList.FirstRecGet(SeqDbName, IoError)
                        ElseIf FirstChar > 1 Then
                            ErrLocation = 901
                            LineLen = LineText.Length
                            TokenStart = 0
                            For Idx = 1 To LineLen + 1
                                If Idx > LineLen Then
                                    Ch = vbNullChar
                                Else
                                    Ch = Mid(LineText, Idx, 1)
                                End If
                                If Asc(Ch) <= 32 Or Ch = "," Then
                                    If TokenStart > 0 Then
                                        TokenFirst = TokenStart
                                        TokenLast = Idx - 1
                                        TokenStart = 0
                                        TokenLen = TokenLast - TokenFirst + 1
                                        Work = Mid(LineText, TokenFirst, TokenLen)
                                        DecodeRangeToken4X.DecodeRangeToken4(Work, FirstRecord.StartSeqIndex, FirstRecord.EndSeqIndex, StartIndex, EndIndex, DecodeError2)
                                        For SeqIdx = StartIndex To EndIndex
                                            ' AllSeqs holds every sequence already seen in earlier
                                            ' lines or frames. On a repeat, FrameB becomes the
                                            ' first frame, counting from 0, whose list contains
                                            ' it.
                                            If AllSeqs.ItemIsInList(SeqDbName, SeqIdx) Then
                                                FrameB = -1
                                                FoundFrame = False
                                                Do While FrameB < FrameA AndAlso Not FoundFrame
                                                    FrameB += 1
                                                    If FrameLists(FrameB).ItemIsInList(SeqDbName, SeqIdx) Then
                                                        FoundFrame = True
                                                    End If
                                                Loop
                                                Select Case FrameA
                                                    Case 20
                                                        FrameAName = "Used"
                                                    Case 21
                                                        FrameAName = "Held"
                                                    Case Else
                                                        ' Frames are shown 1-based to the user: index 0
                                                        ' prints as "1". Indexes 20 and 21 print as Used and
                                                        ' Held.
                                                        FrameAName = (FrameA + 1).ToString
                                                End Select
                                                Select Case FrameB
                                                    Case 20
                                                        FrameBName = "Used"
                                                    Case 21
                                                        FrameBName = "Held"
                                                    Case Else
                                                        FrameBName = (FrameB + 1).ToString
                                                End Select
                                                DupMessage = DupMessage & SeqDbName & "-" & CStr(SeqIdx) & " is in frame " & FrameBName & " and frame " & FrameAName & "   Token = """ & Work & """" & vbCrLf
                                            Else
                                                AllSeqs.AddItem(SeqDbName, SeqIdx, 1)
                                            End If
                                        Next
                                    End If
                                ElseIf TokenStart = 0 Then
                                    TokenStart = Idx
                                End If
                            Next
                        End If
                    End If
                Loop
            Loop
            AllSeqs = Nothing
            For FrameIndex = 0 To 21
                FrameLists(FrameIndex) = Nothing
            Next
            cmdSkipCheckDup.Visible = False
            If DupMessage.Length > 0 Then
                ' Only the RE_EDIT response aborts the save. Any other response continues with
                ' duplicates kept.
                MYMSGBOXX.MyMsgBoxOwner(Me, -1, -1, MyMsgBox2X.MMB2.ME, "Duplicate Sequences", "Sequence(s) in more than one frame:", DupMessage, "", DupResponse, 528, 0, 16384)
                If DupResponse = MYMSGBOXX.MyMsgboxResponseEnum.RE_EDIT Then
                    ShowMost()
                    Exit Try
                End If
            End If

            DanceInfoRec.OtherExpensesStr = txtOtherExpenses.Text
            DanceInfoRec.SharedProgramWith = txtSharedProgramWith.Text
            DanceInfoRec.NotesStr = txtNotes.Text
            ' An empty field is stored as -1 to mean "not entered". Any other text is converted by
            ' ValInt32 or ValSingle.
            Work = txtNumberOfSquares.Text.Trim
            If String.IsNullOrEmpty(Work) Then
                DanceInfoRec.NumberOfSquares = -1
            Else
                DanceInfoRec.NumberOfSquares = NetMisc.ValInt32(Work)
            End If
            Work = txtIncome.Text.Trim
            If String.IsNullOrEmpty(Work) Then
                DanceInfoRec.Income = -1
            Else
                DanceInfoRec.Income = NetMisc.ValSingle(Work)
            End If
            Work = txtPlaneFare.Text.Trim
            If String.IsNullOrEmpty(Work) Then
                DanceInfoRec.PlaneFare = -1
            Else
                DanceInfoRec.PlaneFare = NetMisc.ValSingle(Work)
            End If
            Work = txtLodgingCost.Text.Trim
            If String.IsNullOrEmpty(Work) Then
                DanceInfoRec.LodgingCost = -1
            Else
                DanceInfoRec.LodgingCost = NetMisc.ValSingle(Work)
            End If
            Work = txtMileage.Text.Trim
            If String.IsNullOrEmpty(Work) Then
                DanceInfoRec.Mileage = -1
            Else
                DanceInfoRec.Mileage = NetMisc.ValInt32(Work)
            End If
            Work = txtPerDiemDays.Text.Trim
            If String.IsNullOrEmpty(Work) Then
                DanceInfoRec.PerDiemDays = -1
            Else
                DanceInfoRec.PerDiemDays = NetMisc.ValSingle(Work)
            End If
            DanceInfoRec.PerDiemLocation = txtPerDiemLocation.Text.Trim
            DanceInfoRec.WithSpouseFlag = CheckBoxRoutX.CheckBoxIsChecked(chkWithSpouse)
            InProgressControl1.LowerText = "Writing to disk..."

            ErrLocation = 140
            DanceInfoRec.DanceDescription = txtDanceDescription.Text.Trim
            DanceInfoRec.DeActiveFrameIndex = Convert.ToInt16(ActiveFrameIndex)
            For FrameIndex = 0 To 19
                DanceInfoRec.Frame(FrameIndex).Title = txtFrameTitle(FrameIndex).Text.Trim
            Next
            ' If no screen format option is checked, DvScreenMode keeps its earlier value.
            If optScreenFormatNormal.Checked Then
                DanceInfoRec.DvScreenMode = 1
            End If
            If optScreenFormatSplit.Checked Then
                DanceInfoRec.DvScreenMode = 2
            End If
            If optScreenFormatFull.Checked Then
                DanceInfoRec.DvScreenMode = 3
            End If
            DanceInfoRec.DvShowEmptySeqFramesFlag = CheckBoxRoutX.CheckBoxIsChecked(chkDisplayFlagShowEmptyFrames)

            ErrLocation = 141
            DanceInfoRec.NewDanceOptionMask = 0
            DanceInfoRec.DanceDate = DanceDate
            DanceInfoRec.Location = comboLocation.Text.Trim
            DanceInfoRec.GroupName = comboGroup.Text.Trim
            DanceInfoRec.QuickListName = QuickListName
            ' Stored in seconds: 3 minutes 30 seconds gives 210.
            TotalSeconds = LocalTipTimerRec(0).Minutes * 60 + LocalTipTimerRec(0).Seconds
            DanceInfoRec.TipSeconds = TotalSeconds
            TotalSeconds = LocalTipTimerRec(1).Minutes * 60 + LocalTipTimerRec(1).Seconds
            DanceInfoRec.BreakSeconds = TotalSeconds
            DanceInfoRec.SightListName = SightListName
            DanceInfoRec.GetoutMaxLevel = GetoutMaxLevel
            DanceInfoRec.GetoutMinLevel = GetoutMinLevel
            DanceInfoRec.GetoutType = Convert.ToInt16(GetoutType)
            For Idx = 0 To 19
                DanceInfoRec.Frame(Idx).BackgroundColor = FrameBackgroundColor(Idx)
            Next
            DanceInfoRec.SeqSel2MinLevelIndex = SeqSel2MinLevelIndex
            DanceInfoRec.SeqSel2MaxLevelIndex = SeqSel2MaxLevelIndex
            DanceInfoRec.SeqSel2SeqDb = SeqSel2SeqDb
            DanceInfoRec.DanceLevel = comboLevel.Text.Trim
            ' A level beginning with "-" is saved as an empty string.
            If DanceInfoRec.DanceLevel.StartsWith("-") Then
                DanceInfoRec.DanceLevel = ""
            End If

            ErrLocation = 150
            ' The dance information is written before the frame records. SuccessFlag is set True
            ' only after both writes complete.
            DanceFileRoutX.DanceSaveDance(DanceEditDanceName, DanceInfoRec, DocPathname, DocTitle, CheckedDateIds, NCheckedDates, SuccessFlag)
            If Not SuccessFlag Then
                ShowMost()
                Exit Try
            End If
            SuccessFlag = False

            ErrLocation = 180
            DanceInfoRout.DanceFrmWrite(DanceEditDanceName, NFrameRec, FrameRecArray, WriteOk)
            If Not WriteOk Then
                ShowMost()
                Exit Try
            End If
            ' Drops the records once they are written so the array no longer holds them.
            ReDim FrameRecArray(0)
            DateSeqList = Nothing
            PanelEndingTop.Visible = False
            PanelEndingBottom.Visible = False
            InProgressControl1.EndControl()
            UpdateModified(False)
            SuccessFlag = True

            ErrLocation = 190
            If ShowResultsFlag Then
                ProblemFilterFlag = Not (DanceInfoRec.DeSeqProblemFilterMask = 0)
                DanceRoutines.DanceDisplayPropertiesRtf(Me, DanceEditDanceName, DateFilterFlag, NExcludedByDate, ExcludeEmpty, NExcludedEmpty, ExcludeNotProof, NExcludedNotProof, NExcludedRating, ProblemFilterFlag, NExcludedProblem, FrameFilterFlag, NExcludedByFilter, ExcludeByLevel, NExcludedByLevel, NLevelHandle, LevelHandle, LevelHandleCount, DanceEditIans, DisplayOptionMask)
            End If
            Select Case DanceEditIans
                Case MYMSGBOXX.MyMsgboxResponseEnum.RE_EDIT
                    ShowMost()
            End Select
        Catch ex As Exception
            ' ErrLocation identifies the last step reached before the exception.
            ErrText = "Error in DanceEdit.SaveEdits" & vbCrLf & vbCrLf & "Location = " & CStr(ErrLocation)
            ExceptionRout.ExceptionMessage(ex, ErrText)
        End Try

        ' Runs after every path out of the Try, so the database is closed even after an early exit
        ' or an error.
        SeqDatabase.DatabaseClose()
        SeqDatabase = Nothing
        Me.Refresh()
        NetMisc.DoEvents()
        EntryList = Nothing
        RefreshTimer = Nothing
        SaveEditsIpFlag = False

    End Sub

End Class
