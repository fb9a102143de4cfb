Partial Public Class frmDanceView
   Inherits System.Windows.Forms.Form

   Dim FindTextIpFlag As Boolean

   Dim LargeFontName As String   'font name of large font
   Dim LargeFontSize As Single   'font size of large font

   Dim FormFileSearch As frmFileSearch
   Dim FormDanceViewFind As frmDanceViewFind

   'holds Richtext box lines


   '*******************************************************
   '* Name: FindText
   '* Definition:  Public Sub FindText(ByVal FromWhere As Integer, ByVal SearchDirection As Integer, ByVal FindAllFlag As Boolean)
   '* Purpose: Handles Find request for Dance
   '* Arguments:
   '*  FromWhere As Integer: indicates where request came from
   '*     0 Form FindDance
   '*     1 Form Find button is clicked
   '*     2 Program does itself
   '*  SearchDirection As Integer: direction to search in
   '*     -1 = backwards (higher numbers first)
   '*      1 = forwards (lower numbers first)
   '*  FindAllFlag As Boolean: True if find all; False if search for one
   '* Returns: none
   '*******************************************************

   Public Sub FindText(ByVal FromWhere As Integer, ByVal SearchDirection As Integer, ByVal FindAllFlag As Boolean)

      Dim NFound, MaxFound, F, I, MaxLevelIndex, RecLevelIndex, TotalSeqCount As Integer
      Dim EnumIOError As EnumSeqIoError

      Dim CurPtr, CurPtrSaved, BackPtr As Integer
      Dim HandleOkFlag As Boolean
      Dim SearchStartAt As Integer
      Dim NCount, AreaCount As Integer
      Dim FoundFrameIndexArray() As Integer
      Dim FoundSeqDbArray() As String
      Dim FoundSeqIndexArray() As Integer
      Dim FoundRecNumArray() As Integer
      Dim FoundPositionArray() As Integer
      Dim FoundRecNumArraySize As Integer
      Dim Temp As String
      Dim HasHandleFlag, NoHandleFlag As Boolean
      Dim DataRec As SeqRecord
      Dim BeginPos, EndPos, StepNo, NStep, K As Integer
      Dim SearchString As String
      Dim XPos1, XPos2, StartPos As Integer
      Dim PercentX As Single
      Dim LastPercent, NewPercent As Short
      Dim SearchDirectionSearchLongButSaveForNow As Boolean
      Dim NewSearchFlag As Boolean
      Dim DatabaseLast As String
      Dim FoundFlag, AdjustFlag As Boolean
      Dim CurSeqDb As String
      Dim CurSeqIndex As Integer
      Dim FoundRecNum, FoundRow, J, X1, CommaPos As Integer
      Dim FoundDesc, TitleDate As String
      Dim PassedSaveId, FtCount, DestFrameIndex, MoveToInd As Integer
      Dim DvFtAction As DvFtActionEnum
      Dim FtString, SaveLine As String
      Dim CancelFlag, MoveErrorFlag As Boolean

      Dim Refresher As clsRefresh

      Dim DanceViewToSeqStyle As SeqToRtfStyleRecord
      Dim DanceViewToSeqFlags As Short
      Dim FromX As Integer
      Dim XString As String = String.Empty

      ' Sized to 0 so the arrays exist even when no find-all is run.
      ReDim FoundFrameIndexArray(0)
      ReDim FoundSeqDbArray(0)
      ReDim FoundSeqIndexArray(0)
      ReDim FoundRecNumArray(0)
      ReDim FoundPositionArray(0)

      ' Paired with the WindowLock(IntPtr.Zero) at the end, which runs whether or not a find was
      ' done.
      WindowLock(Me.Handle)

      ' FindTextIpFlag is set while a find runs. A call made during that time, for example through
      ' DoEvents, does nothing.
      If Not FindTextIpFlag Then
         Try
            '******************************************************
            'begin block to handle IP
            FindTextBegin()

            Refresher = New clsRefresh

            '**************************************
            'set basic options
            DanceViewToSeqFlags = CShort(SeqDisplayToSeqToRtfOptionMask(DanceViewDisplay) Or 5125)

            '**************************************
            'set display options
            With DanceViewToSeqStyle
               .FontName = LargeFontName
               .FontSize = LargeFontSize
               .BlankLinePercent = DvBlankLinePercent

            End With


            ' -1 is passed to the results form on the first run. Later runs of the outer loop pass
            ' back the value it returned.
            PassedSaveId = -1

            HasHandleFlag = (DanceViewFind.Text.Length > 0)      'not empty string: use it
            NoHandleFlag = (DanceViewFind.HandleToLimit > 0)     'non-zero: use it

            'count the searches
            NFound = 0      '# of subfields with values
            ' A record matches only when it satisfies every active criterion. NFound counts the
            ' criteria, and each one adds at most one to NCount.
            If HasHandleFlag Then
               NFound = NFound + 1
            End If

            If DanceViewFind.ProblemFlag Then
               NFound = NFound + 1
            End If

            If DanceViewFind.WarningFlag Then
               NFound = NFound + 1
            End If

            If DanceViewFind.NotProofFlag Then
               NFound = NFound + 1
            End If

            If DanceViewFind.StarFlag Then
               NFound = NFound + 1
            End If

            If DanceViewFind.EndsAtHomeFlag Then
               NFound = NFound + 1
            End If

            If DanceViewFind.DifficultyFlag Then
               NFound = NFound + 1
            End If

            If DanceViewFind.RatingFlag Then
               NFound = NFound + 1
            End If

            If NoHandleFlag Then
               NFound = NFound + 1
            End If

            ' With no criteria there is nothing to match, so the search ends without walking any
            ' frame.
            If NFound <= 0 Then
               FindTextEnd(1)
            Else
               'convert to uppercase for finding
               SearchString = DanceViewFind.Text.ToUpper

               'figure out the starting frame and adjust find scope if necessary
               F = DvActiveFrameIndex
               ' With no active frame, no search is run and no message is shown.
               If F <> -1 Then  'current frame exists
                  'make sure current frame is a sequence frame
                  If Not IsSequenceFrame(F) Then
                     F = 0   'use frame index of one of sequence frames
                  End If

                  'make sure search scope specified is one that make sense
                  '   if mix of sequence and non-sequence, then make sure
                  '   that we are searching sequences
                  Select Case DanceViewFind.SearchRegion
                     ' A tray choice overrides the starting frame, since the trays are walked as
                     ' frames 20 and 21.
                     Case 2 'user selected Seq Tray
                        F = 20
                     Case 3 'user selected Hold Tray
                        F = 21
                     Case 1 'user selected All Region
                        ' The All region walks only frames 0 to 19, so a start on the Seq Tray is
                        ' moved to frame 0.
                        If F = 20 Then
                           F = 0
                        End If
                  End Select

                  'clear any error messages
                  MessagePanelHide()

                  'force database open on first sequence
                  DatabaseLast = "NothingWhatSoEver"

                  ' This loop repeats the whole search after a remove or move, so the results list
                  ' is rebuilt from the changed dance. It ends only through Exit Do, when there
                  ' are no find-all results, or through GoTo for a jump, a new search, a cancel or
                  ' an error.
                  Do    'search loop
                     'set maximum number searched
                     If FindAllFlag Then
                        FoundRecNumArraySize = 0
                        MaxFound = 100
                        ReDim FoundFrameIndexArray(MaxFound)
                        ReDim FoundSeqDbArray(MaxFound)
                        ReDim FoundSeqIndexArray(MaxFound)
                        ReDim FoundRecNumArray(MaxFound)
                        ReDim FoundPositionArray(MaxFound)
                     End If

                     'set array max
                     Select Case DanceViewFind.SearchRegion
                        Case 2    'Seq Tray
                           TotalSeqCount = FrameInfoRec(20).NSeqInFrame
                        Case 3    'Hold Tray
                           TotalSeqCount = FrameInfoRec(21).NSeqInFrame
                        Case 0    'Current
                           TotalSeqCount = FrameInfoRec(F).NSeqInFrame
                        Case 1    'All
                           TotalSeqCount = 0
                           ' The Seq Tray (20) is left out of the All count while the Hold Tray
                           ' (21) is included, so the total may not match the frames that are
                           ' walked.
                           For I = 0 To 21
                              If I <> 20 Then   'don't count seq tray again since already added
                                 TotalSeqCount = TotalSeqCount + FrameInfoRec(I).NSeqInFrame
                              End If
                           Next
                     End Select

                     'show progress box percent gauge
                     PercentX = GetDeltaPercent(TotalSeqCount)
                     FormFileSearch = New frmFileSearch
                     With FormFileSearch
                        If FindAllFlag Then
                           .OptionMask = 7
                        Else
                           .OptionMask = 3
                        End If
                        .XCen = Me.Left + (Me.Width \ 2)
                        .YCen = Me.Top + (Me.Height \ 2)

                     End With
                     FormFileSearch.Show(Me)
                     LastPercent = 0
                     With FormFileSearch
                        .UpdatePercent(LastPercent)
                        .TopMost = True
                        .BringToFront()
                        .Refresh()
                     End With

                     FormSetFocus(FormFileSearch)

                     'Initialize
                     '   FoundRecNum point to first record as first rec passed is top rec of the frame
                     CurPtr = FrameInfoRec(F).DanceFrameRecIndex   'find 1st pointer for pass
                     ' Counts back through Bptr to get the 1-based position of the current record.
                     ' Example: when it is the third record, two steps back give FoundRecNum = 3.
                     FoundRecNum = 1   'count position of current record in frame
                     BackPtr = CurPtr
                     If BackPtr <> -1 Then
                        FoundFlag = True
                        Do While FoundFlag
                           If BackPtr > DanceFrameRecArray.Length Then
                              FoundFlag = False

                           Else
                              If DanceFrameRecArray(BackPtr).Bptr = -1 Then
                                 FoundFlag = False
                              Else
                                 FoundRecNum = FoundRecNum + 1
                                 BackPtr = DanceFrameRecArray(BackPtr).Bptr
                              End If
                           End If
                        Loop
                     End If

                     ' An empty starting frame ends a single find at once. Find-all keeps going,
                     ' so the first pass can move on to the next non-empty frame.
                     FoundFlag = True
                     If CurPtr = -1 Then
                        If Not FindAllFlag Then
                           FoundFlag = False
                        End If
                     End If

                     'see if data in box hightlighed (selectedtext not empty)
                     HandleOkFlag = (RichTextBox1(F).SelectionLength > 0)
                     'set if we processed selected text

                     SearchDirectionSearchLongButSaveForNow = True
                     If SearchDirection = -1 Then
                        SearchDirectionSearchLongButSaveForNow = False
                     End If

                     'Search
                     '*****************************************************************************************
                     'search forwards or backwards
                     StepNo = 0   'initialize for checking error in loop
                     AreaCount = 0
                     While FoundFlag
                        StepNo = StepNo + 1

                        ' Only the first pass of a forward search with text selected stays on the
                        ' current record and searches past the selection. Every other pass,
                        ' including the first of a backward search, steps one record before
                        ' searching.
                        If SearchDirectionSearchLongButSaveForNow AndAlso HandleOkFlag Then
                           If SearchDirection <> -1 Then
                              SearchStartAt = (RichTextBox1(F).SelectionStart + SearchString.Length)
                           Else
                              SearchStartAt = 1
                           End If
                        Else
                           SearchStartAt = 1
                           If CurPtr <> -1 Then
                              If SearchDirection = -1 Then
                                 CurPtr = DanceFrameRecArray(CurPtr).Bptr  'back one
                                 FoundRecNum = FoundRecNum - 1
                              Else
                                 CurPtr = DanceFrameRecArray(CurPtr).Fptr  'forward one
                                 FoundRecNum = FoundRecNum + 1
                              End If
                           End If

                           'reached end of frame if end of pointers
                           If CurPtr = -1 Then
                              'kluge to handle last one
                              If DanceViewFind.SearchRegion = 1 Then    'all and reached end
                                 ' Frames with no first pointer are skipped. Trays 20 and 21 are
                                 ' never reached from here.
                                 Do
                                    If SearchDirection = -1 Then
                                       F = F - 1   'back one frame
                                       If F < 0 Then
                                          F = 19   'wrap, do not process extra trays
                                       End If
                                    Else
                                       F = F + 1   'forward one frame
                                       If F > 19 Then
                                          F = 0   'wrap, do not process extra trays
                                       End If
                                    End If
                                 Loop While DvDanceInfoRec.Frame(F).FirstPtr = -1   'current frame empty, skip
                              End If
                              ' In the current and tray regions F never changes, so the walk wraps
                              ' to the top of the same frame. Only the All region moves on to
                              ' other frames, and only among frames 0 to 19.
                              CurPtr = FirstPointerGet(F)    'get 1st pointer in this frame
                              FoundRecNum = 1   'set to first point
                              ' A backward walk enters a frame at its last record, so FoundRecNum
                              ' is counted up to that record's position.
                              If (SearchDirection = -1) AndAlso (CurPtr <> -1) Then
                                 'if backwards, find end
                                 Do While DanceFrameRecArray(CurPtr).Fptr <> -1
                                    CurPtr = DanceFrameRecArray(CurPtr).Fptr  'forward one
                                    FoundRecNum = FoundRecNum + 1
                                 Loop
                              End If
                           End If
                        End If

                        If CurPtr = -1 Then   'end of list, stop processing this frame
                           FoundFlag = False
                        Else
                           ' The first record searched marks where the pass began. When the walk
                           ' wraps back to it, the pass ends, so each record is visited once.
                           If SearchDirectionSearchLongButSaveForNow Then
                              CurPtrSaved = CurPtr
                           Else
                              If CurPtrSaved = CurPtr Then
                                 'back where we started
                                 If HandleOkFlag Then
                                    'selected text so start where it ends
                                    SearchStartAt = 1
                                    HandleOkFlag = False     'set so do not reuse same selection
                                 Else
                                    Exit While    'we're done
                                 End If
                              End If
                           End If

                           ' A pointer outside DanceFrameRecArray ends the search. When the
                           ' request came from the find form for a single find, it ends without a
                           ' message.
                           If CurPtr > DanceFrameRecArray.Length - 1 Then
                              FindTextEnd(2)

                              If FromWhere = 0 Then
                                 If Not FindAllFlag Then
                                    GoTo FindTextExit
                                 End If
                              End If

                              Temp = "FindText: CurPtr out of range"
                              MyMsgBox2NoReturn(Temp, MsgBoxStyle.Exclamation, "CSDS Internal Error", MMB2.NONE, 1, 0, 0, "", "", "")

                              GoTo FindTextExit
                           End If

                           'debug check, make sure frame index has not changed
                           If DanceFrameRecArray(CurPtr).FrameIndex <> F Then
                              ' A record that claims a different frame than the one being walked
                              ' means the links are inconsistent, and the search stops.
                              FindTextEnd(3)

                              If FromWhere = 0 Then
                                 If Not FindAllFlag Then
                                    GoTo FindTextExit
                                 End If
                              End If

                              Temp = "FindText: Bad link in linked list"
                              MyMsgBox2NoReturn(Temp, MsgBoxStyle.Exclamation, "CSDS Internal Error", MMB2.NONE, 1, 0, 0, "", "", "")

                              GoTo FindTextExit
                           End If

                           NCount = 0  'no finds in this sequence yet

                           With DanceFrameRecArray(CurPtr)
                              CurSeqDb = .SeqDb.Trim()
                              CurSeqIndex = .SeqIndex
                           End With

                           'need to change database?
                           If CurSeqDb <> DatabaseLast Then
                              ' DatabaseLast starts as a name no database has, so the first record
                              ' always opens its database. Later records reopen only when the
                              ' database changes.
                              LocalSeqDatabase.DatabaseOpen(CurSeqDb, 0, EnumIOError)
                              DatabaseLast = CurSeqDb
                           End If

                           'read the record
                           DataRec = LocalSeqDatabase.DataRecGet(CurSeqIndex, EnumIOError, 0)

                           ' A record that fails to read is skipped without being counted as a
                           ' match.
                           If EnumIOError = EnumSeqIoError.SUCCESS Then
                              'check to see if it has searching text
                              If HasHandleFlag Then
                                 ' A cheap test on the raw text, with "$" and "%" removed, comes
                                 ' first. The sequence is rendered to RTF only when a hit is
                                 ' possible.
                                 Dim SeqText As String = DataRec.Text.Replace("$", "").Replace("%", "").ToUpper
                                 If SeqText.Contains(SearchString) Then
                                    'convert sequence to a string
                                    RichTextBoxTemp.Rtf = SeqToRtf(CurSeqDb, CurSeqIndex, DataRec, DanceViewToSeqStyle,
                                                                   DanceViewToSeqFlags)
                                    ' Text before the ChrW(1) marker is heading text, so matches
                                    ' there are skipped. InStr returns 0 when no marker is found,
                                    ' and SearchStartAt is then left as it is.
                                    BeginPos = InStr(RichTextBoxTemp.Text, ChrW(1))  'find where sequence text begins
                                    If SearchStartAt < BeginPos Then         'not in a sequence
                                       SearchStartAt = BeginPos
                                    End If

                                    'Hilite the found string
                                    XPos1 = InStr(SearchStartAt, RichTextBoxTemp.Text, SearchString, CompareMethod.Text)

                                    ' InStr finds the first hit. Searching backward needs the last
                                    ' hit at or before EndPos, so later hits are chased while they
                                    ' stay within EndPos.
                                    If (XPos1 > 0) AndAlso (SearchDirection = -1) Then
                                       'if search from end to top, find last find, not first
                                       EndPos = RichTextBoxTemp.Text.Length    'initialize to end

                                       If SearchDirectionSearchLongButSaveForNow Then
                                          If HandleOkFlag Then    'find starting point
                                             EndPos = RichTextBox1(F).SelectionStart
                                             If EndPos < BeginPos Then
                                                EndPos = BeginPos  'begin of sequence
                                             End If
                                             If XPos1 > EndPos Then
                                                XPos1 = 0
                                             End If
                                          End If
                                       End If

                                       If XPos1 > 0 Then
                                          XPos2 = XPos1   'begin xpos when next starts
                                          Do While XPos2 > 0
                                             XPos2 = InStr(XPos1 + 1, RichTextBoxTemp.Text, SearchString, CompareMethod.Text)
                                             If XPos2 > 0 Then
                                                If XPos2 > EndPos Then
                                                   XPos2 = 0
                                                Else
                                                   XPos1 = XPos2
                                                End If
                                             End If
                                          Loop
                                          ' One less than the hit, so the InStr used for
                                          ' highlighting, started from here, lands on this same
                                          ' occurrence.
                                          SearchStartAt = XPos1 - 1
                                       End If
                                    End If
                                    ' Each record adds at most one for text, however many times
                                    ' the string occurs.
                                    If XPos1 > 0 Then
                                       NCount = NCount + 1   'found string
                                    End If
                                 End If

                              End If
                              If NoHandleFlag Then
                                 'look for handle
                                 K = 0
                                 NStep = DataRec.NHandl
                                 Do While K < NStep
                                    K = K + 1
                                    ' Exit Do stops after the first matching handle, so repeated
                                    ' handles still count once.
                                    If DanceViewFind.HandleToLimit = DataRec.Handl(K) Then
                                       'found Handle
                                       NCount = NCount + 1
                                       Exit Do
                                    End If

                                 Loop
                              End If

                              'see if other match fields
                              If DanceViewFind.ProblemFlag Then
                                 If DataRec.ProblemTypeMask <> 0 Then
                                    NCount = NCount + 1   'found problem
                                 End If
                              End If

                              If DanceViewFind.WarningFlag Then
                                 'pick up the maximum msg level
                                 SeqDbMaxLevelGet(CurSeqDb, XString, MaxLevelIndex, 0)

                                 'get level of actual seq
                                 RecLevelIndex = SeqRecordToLevelIndex(DataRec)
                                 ' This matches when the sequence's level is above the maximum
                                 ' level set for its own database.
                                 If RecLevelIndex > MaxLevelIndex Then
                                    NCount = NCount + 1
                                 End If
                              End If

                              If DanceViewFind.NotProofFlag Then
                                 If (DataRec.FlagMask And 1) = 0 Then
                                    NCount = NCount + 1  'found not proof
                                 End If

                              End If

                              If DanceViewFind.StarFlag Then
                                 If (DataRec.FlagMask And 2) <> 0 Then
                                    NCount = NCount + 1   'found starred sequence
                                 End If
                              End If

                              If DanceViewFind.EndsAtHomeFlag Then
                                 ' Only the last handle, Handl(NHandl), is checked. A sequence
                                 ' with no handles never matches.
                                 If DataRec.NHandl > 0 Then

                                    If DataRec.Handl(DataRec.NHandl) = 1508 Then    'home
                                       NCount = NCount + 1   'found ends at home
                                    End If
                                 End If
                              End If

                              If DanceViewFind.DifficultyFlag Then
                                 If DataRec.Difficulty = DanceViewFind.DifficultyValue Then
                                    NCount = NCount + 1   'found difficulty
                                 End If
                              End If

                              If DanceViewFind.RatingFlag Then
                                 If DataRec.Rating = DanceViewFind.RatingValue Then
                                    NCount = NCount + 1
                                 End If
                              End If

                              'see if found matching record
                              If NCount = NFound Then

                                 If FindAllFlag Then
                                    FoundRecNumArraySize = FoundRecNumArraySize + 1
                                    ' The arrays are 1-based, with index 0 unused, and grow by
                                    ' 100. Example: the 101st hit grows them to 200.
                                    If FoundRecNumArraySize > MaxFound Then 'room for more
                                       MaxFound = MaxFound + 100
                                       ReDim Preserve FoundFrameIndexArray(MaxFound)
                                       ReDim Preserve FoundSeqDbArray(MaxFound)
                                       ReDim Preserve FoundSeqIndexArray(MaxFound)
                                       ReDim Preserve FoundRecNumArray(MaxFound)
                                       ReDim Preserve FoundPositionArray(MaxFound)
                                    End If

                                    FoundFrameIndexArray(FoundRecNumArraySize) = F
                                    FoundSeqDbArray(FoundRecNumArraySize) = CurSeqDb
                                    FoundSeqIndexArray(FoundRecNumArraySize) = CurSeqIndex
                                    FoundRecNumArray(FoundRecNumArraySize) = FoundRecNum
                                    FoundPositionArray(FoundRecNumArraySize) = CurPtr

                                    'update found count
                                    FormFileSearch.UpdateFoundCount(FoundRecNumArraySize)
                                 Else
                                    'found what you were looking for, so display it
                                    FrameChange(F)  'bring to display (sets DvActiveFrameIndex)
                                    ChangeSeqByFrameAndPointer(DvActiveFrameIndex, CurPtr)
                                    FindTextEnd(4)

                                    'make sure seq on our end frame and not insert
                                    If DvDanceInfoRec.DvScreenMode = 2 Then    'dual split and seq inseted?
                                       ' In dual-split mode the found frame may be in neither
                                       ' visible pane. Clearing the active and right indices
                                       ' before the second FrameChange makes that frame go into a
                                       ' pane instead of being treated as already active.
                                       If (DvActiveFrameIndex <> LeftFrameIndex) AndAlso (DvActiveFrameIndex <> RightFrameIndex) Then
                                          FromX = DvActiveFrameIndex
                                          DvActiveFrameIndex = -1
                                          RightFrameIndex = -1
                                          FrameChange(FromX)
                                       End If
                                    End If

                                    If DanceViewFind.SearchRegion = 1 Then
                                       RefreshDisplay(0)   'do all
                                    Else
                                       RefreshDisplay(8)
                                    End If

                                    'hilite the text
                                    With RichTextBox1(DvActiveFrameIndex)
                                       StartPos = InStr(SearchStartAt, .Text, SearchString, CompareMethod.Text)
                                       If StartPos > 0 Then
                                          ' InStr is 1-based while SelectionStart is 0-based.
                                          .SelectionStart = StartPos - 1   'begin at 0
                                          .SelectionLength = SearchString.Length
                                          .HideSelection = False

                                       End If
                                    End With

                                    ' MeFindText is called only when the request did not come from
                                    ' the Find button.
                                    If FromWhere <> 1 Then    'if not came from form
                                       MeFindText()
                                    End If
                                    GoTo FindTextExit
                                 End If
                              End If

                           End If

                           ' After the first record, later passes take the stepping branch and no
                           ' longer move the stop mark.
                           If SearchDirectionSearchLongButSaveForNow Then SearchDirectionSearchLongButSaveForNow = False
                        End If

                        ' Guards against an endless walk over broken links. 200000 steps ends the
                        ' search with a message.
                        If StepNo > 200000 Then
                           FindTextEnd(5)

                           If FromWhere = 0 Then
                              If Not FindAllFlag Then
                                 GoTo FindTextExit
                              End If
                           End If

                           Temp = "FindText: Loop count exceeds " & CStr(200000) & " -- internal error"
                           MyMsgBox2NoReturn(Temp, MsgBoxStyle.Information, "Find Text", MMB2.FIND, 1, 0, 0, "", "", "")

                           GoTo FindTextExit

                        End If

                        ' Lets the progress form's Cancel button be processed while the loop runs.
                        Refresher.TryDoEvents()
                        If FormFileSearch.CancelFlag Then
                           FindTextEnd(6)

                           ' Cancelling a find-all drops any hits gathered so far and shows no
                           ' results.
                           If FindAllFlag Then
                              GoTo FindTextExit
                           End If
                           If FromWhere <> 1 Then    'if not came from form
                              MeFindText()
                           Else
                              FormSetFocus(Me)
                           End If

                           GoTo FindTextExit
                        End If

                        'update counter
                        AreaCount = AreaCount + 1
                        NewPercent = System.Convert.ToInt16(AreaCount * PercentX)
                        If NewPercent <> LastPercent Then
                           FormFileSearch.UpdatePercent(NewPercent)
                        End If

                        ' AreaCount times PercentX going past 100 means more steps than sequences
                        ' counted, so the pass stops.
                        If NewPercent > 100 Then
                           FoundFlag = False    'too many so must be error, stop processing
                        End If
                     End While

                     'unload form
                     If FromWhere = 0 Then
                        FormDanceViewFind.Close()
                     End If

                     TitleDate = String.Empty
                     FoundDesc = String.Empty

                     Dim ReturnDesc(37) As String

                     ' A find-all with no hits, like a single find that reaches the end, falls
                     ' through to Exit Do.
                     If FindAllFlag AndAlso (FoundRecNumArraySize > 0) Then
                        FindTextEnd(7)

                        'get frame titles
                        For K = 0 To 37
                           ' ReturnDesc(K) holds the title of frame K - 1. Example: ReturnDesc(1)
                           ' describes frame 0, and ReturnDesc(0) is asked for frame index -1.
                           FrameGetTitleInfo(K - 1, FoundDesc, TitleDate, 2)
                           If FoundDesc.Length <= 0 Then
                              ReturnDesc(K) = TitleDate
                           Else
                              ReturnDesc(K) = FoundDesc & " - " & TitleDate
                           End If
                        Next

                        Using DanceViewFindResultsForm As New frmDanceViewFindResults
                           With DanceViewFindResultsForm
                              .FormCaption = "Find All - Results"
                              .PassedSaveId = PassedSaveId
                              .StringToFind = SearchString
                              If NoHandleFlag Then
                                 .HandleToFind = DanceViewFind.HandleToLimit
                              Else
                                 .HandleToFind = -1   'default to no handle to find
                              End If

                              .AddData(FoundRecNumArraySize, FoundFrameIndexArray, FoundSeqDbArray, FoundSeqIndexArray,
                                       FoundRecNumArray, FoundPositionArray, ReturnDesc)

                              .ShowDialog()
                              PassedSaveId = .PassedSaveId
                              FtCount = .FtCount
                              DvFtAction = .DvFtAction
                              FtString = .FtString
                              DestFrameIndex = .DestFrameIndex
                              MoveToInd = .MoveToInd
                           End With
                        End Using

                        Select Case DvFtAction
                           Case DvFtActionEnum.JumpToSequence 'show this sequence only
                              ' For a jump, FtString holds one row number, which indexes the
                              ' 1-based result arrays.
                              FoundRow = NetMisc.ValInt32(FtString)

                              ChangeSeqByFrameAndPointer(FoundFrameIndexArray(FoundRow), FoundPositionArray(FoundRow))
                              FrameChange(FoundFrameIndexArray(FoundRow))
                              GoTo FindTextExit

                           ' The new search is only flagged here. It starts after cleanup, once
                           ' FindTextIpFlag is clear, so the new FindText is not ignored.
                           Case DvFtActionEnum.NewSearch
                              NewSearchFlag = True      'new search
                              GoTo FindTextExit

                           Case DvFtActionEnum.RemoveFromDance, DvFtActionEnum.MoveToAnotherFrame
                              Dim InProgress As New clsInProgress

                              With InProgress
                                 .SetCallingForm(Me)
                                 .FormCaption = Text
                                 Select Case DvFtAction
                                    Case DvFtActionEnum.RemoveFromDance
                                       .IpMessage = "Removing sequences from dance..."

                                    Case DvFtActionEnum.MoveToAnotherFrame
                                       .IpMessage = "Moving to another frame..."

                                 End Select

                                 ' With no Cancel button, the loop runs through all chosen rows
                                 ' unless a removal fails.
                                 .CancelButtonVisible = False
                                 .GaugeVisible = True         'displace gauge
                                 .MakeModal = True        ' make modal
                                 .ParentHourglassCursor = True
                                 .BeginForm()

                              End With

                              J = 0

                              PercentX = GetDeltaPercent(FtCount)
                              CancelFlag = False

                              SaveLine = ""
                              'If not found go on to next
                              Do While (FtString.Length > 1) AndAlso (Not CancelFlag)

                                 ' FtString is a leading character followed by row numbers, each
                                 ' ended by a comma. The first comma is searched from position 2
                                 ' so the leading character is never taken as the separator.
                                 CommaPos = InStr(2, FtString, ",", CompareMethod.Text)
                                 If CommaPos <= 0 Then
                                    Temp = "FindText.Remove should not happen"
                                    MyMsgBox2NoReturn(Temp, MsgBoxStyle.Exclamation, "CSDS Internal Error", MMB2.NONE, 1, 0, 0, "", "", "")

                                    FtString = ""  'kluge, fails, then shut down before thing on to bigger
                                    'goof
                                 Else
                                    StartPos = 2
                                    CommaPos = CommaPos - 1
                                    FoundRow = NetMisc.ValInt32(Mid(FtString, StartPos, CommaPos - StartPos + 1))

                                    SaveLine = SaveLine & FoundSeqDbArray(FoundRow) & "-" & FoundSeqIndexArray(
                                                  FoundRow) & vbCrLf
                                    ' Mid from CommaPos + 1 keeps the comma, so the rest again
                                    ' starts with one. Example: ",3,7," gives row 3, leaves ",7,",
                                    ' gives row 7, leaves ",", and the loop stops at length 1.
                                    FtString = Mid(FtString, CommaPos + 1)

                                    AdjustFlag = True

                                    Select Case DvFtAction
                                       Case DvFtActionEnum.RemoveFromDance
                                          ' CancelFlag receives RemoveErrorFlag. Any failed
                                          ' removal ends the loop and leaves the remaining rows
                                          ' untouched.
                                          RemoveSpecifiedSequence(FoundFrameIndexArray(FoundRow),
                                                                  FoundRecNumArray(FoundRow), FoundSeqDbArray(FoundRow),
                                                                  FoundSeqIndexArray(FoundRow), CancelFlag)
                                       Case DvFtActionEnum.MoveToAnotherFrame
                                          ' Moving a sequence to the frame it is already in
                                          ' changes no positions, so the renumbering is skipped.
                                          If DestFrameIndex = FoundFrameIndexArray(FoundRow) Then
                                             AdjustFlag = False
                                          Else
                                             ChangeSeqByFrameAndPointer(FoundFrameIndexArray(FoundRow),
                                                                        FoundPositionArray(FoundRow))
                                             FrameChange(FoundFrameIndexArray(FoundRow))
                                             MoveSequenceFromActiveFrame(DestFrameIndex, MoveToInd, MoveErrorFlag)
                                          End If
                                    End Select

                                    'now adjust numbers by one for remaining sequences in same frame
                                    If AdjustFlag Then
                                       ' RemoveSpecifiedSequence finds a sequence by its 1-based
                                       ' position in the frame. Each removal or move shifts later
                                       ' hits in the same frame up by one. Example: after position
                                       ' 3 goes, a hit at position 5 becomes 4. Pointers in
                                       ' FoundPositionArray do not shift.
                                       For X1 = 1 To FoundRecNumArraySize
                                          If X1 <> FoundRow Then
                                             If FoundFrameIndexArray(X1) = FoundFrameIndexArray(FoundRow) Then
                                                If FoundRecNumArray(X1) >= FoundRecNumArray(FoundRow) Then
                                                   FoundRecNumArray(X1) = FoundRecNumArray(X1) - 1
                                                End If
                                             End If
                                          End If
                                       Next
                                    End If
                                 End If
                                 J = J + 1
                                 InProgress.GaugePercent = System.Convert.ToInt32(J * PercentX)
                              Loop
                              ' Frames are redrawn once after all moves, and the dance is saved
                              ' once after every row has been handled.
                              If DvFtAction = DvFtActionEnum.MoveToAnotherFrame Then
                                 UpdateAllFrames(0)
                              End If
                              DanceSaveData()
                              InProgress.EndForm()
                              InProgress = Nothing

                           Case Else
                              GoTo FindTextExit

                        End Select
                     Else
                        Exit Do
                     End If
                  Loop

                  ' This is reached only through Exit Do. Every GoTo FindTextExit skips it.
                  Me.MeMessagePanelShow("The specified region has been searched")
               End If
            End If

' FindTextEnd acts only while the form is disabled or the progress form is open. Calling it here
' again after an earlier FindTextEnd does nothing more.
FindTextExit:
            Refresher = Nothing
            FindTextEnd(8)
         Catch ex As Exception
            FindTextEnd(8)
            ExceptionMessage(ex, "")
            'end catch
         End Try
      End If   'end block to handle IP

      FormSetFocus(Me)

      If NewSearchFlag Then
         MeFindAll()
      End If

      WindowLock(IntPtr.Zero)
   End Sub

   '******************************************************************************
   '* Name: RemoveSpecifiedSequence
   '* Definition: Sub RemoveSpecifiedSequence(ByVal FoundFrameIndex As Integer, ByVal FoundPosition As Integer, ByVal FoundSeqDb As String, ByVal FoundSeqIndex As Integer, ByRef RemoveErrorFlag As Boolean)
   '* Purpose: Version of RemoveSequenceFromDanceByPtr that works through the
   '*   Find routine.
   '* Arguments:
   '*  FoundFrameIndex As Integer: a zero-based index of the frame to process starting at
   '*  FoundPosition As Integer: a one-based position in the frame of the sequence that we are removing
   '*  FoundSeqDb As String: string that contains 0-alpha seq designator
   '*  FoundSeqIndex As Integer: index of sequence in specified database
   '*  RemoveErrorFlag As Boolean: sets to true if there is an error; otherwise false
   '* Returns: None
   '******************************************************************************
   Private Sub RemoveSpecifiedSequence(ByVal FoundFrameIndex As Integer, ByVal FoundPosition As Integer, ByVal FoundSeqDb As String, ByVal FoundSeqIndex As Integer, ByRef RemoveErrorFlag As Boolean)
      Dim DanceFrameRec As DanceFrameRecord
      Dim Temp As String
      Dim LastBptr, NextFptr, CurrentPtr As Integer
      Dim I As Integer
      Dim FoundEmptyFrameFlag As Boolean
      Dim FailureFlag, OkFlag As Boolean

      ' Every early Exit Sub leaves this True, which stops the caller's remove loop.
      RemoveErrorFlag = True  'assume failure unless proven otherwise
      Try

         CurrentPtr = FirstPointerGet(FoundFrameIndex)       'find record that is to be removed
         ' FoundPosition is 1-based, so position 3 takes two Fptr steps from the first record.
         For I = 1 To FoundPosition - 1  'step through one by one
            Try
               CurrentPtr = DanceFrameRecArray(CurrentPtr).Fptr    'go to next one
            Catch ex As Exception
               Temp = "RemoveSpecifiedSequence, bad navigate, I=" & I & vbCrLf &
                            "FoundFrameIndex = " & FoundFrameIndex & vbCrLf &
                            "FoundPosition = " & FoundPosition & vbCrLf &
                            "FoundSeqDb = " & FoundSeqDb & vbCrLf &
                            "FoundSexIndex = " & FoundSeqIndex
               MyMsgBoxOk(Temp)
            End Try
         Next

         ' Valid record pointers run from 1 to NDanceFrameRec. Anything else ends the removal with
         ' a message.
         If (CurrentPtr < 1) Or (CurrentPtr > NDanceFrameRec) Then    'Dvprogram error
            Temp = "RemoveSpecifiedSequence: IRec=" & CurrentPtr & vbCrLf &
                         "FoundFrameIndex = " & FoundFrameIndex & vbCrLf &
                         "FoundPosition = " & FoundPosition & vbCrLf &
                         "FoundSeqDb = " & FoundSeqDb & vbCrLf &
                         "FoundSexIndex = " & FoundSeqIndex
            MyMsgBoxOk(Temp)
            Exit Sub
         End If

         'make sure record hasn't been moved by other means by checking the SeqDb and SeqIndex
         Dim DanceDb As New clsDanceData

         DanceDb.DatabaseOpen(DvDanceName, True, FailureFlag)
         If FailureFlag Then
            MsgBox("DANCE OPEN ERROR A")
            Exit Sub
         End If
         ' The record on file must still hold the sequence the results list named. If positions
         ' have drifted, the wrong sequence is not removed.
         DanceFrameRec = DanceDb.FrameRecordRead(CurrentPtr)

         'compare data in file with data passed here - if not the same, something is wrong
         OkFlag = True
         If FoundSeqDb <> DanceFrameRec.SeqDb.Trim() Then
            OkFlag = False
         Else
            If FoundSeqIndex <> DanceFrameRec.SeqIndex Then
               OkFlag = False
            End If
         End If

         If Not OkFlag Then
            'records out of sync--error!!!!
            DanceDb.DatabaseClose()
            DanceDb = Nothing
            Temp = "RemoveSpecifiedSequence: " & FoundSeqDb & "-" & CStr(FoundSeqIndex) & " not found in frame " & FoundFrameIndex + 1
            MyMsgBoxOk(Temp)

            Exit Sub
         End If

         'decrease frame count
         FrameInfoRec(FoundFrameIndex).NSeqInFrame = FrameInfoRec(FoundFrameIndex).NSeqInFrame - 1

         'unassign from frame as this record is being removed
         DanceFrameRecArray(CurrentPtr).FrameIndex = -1

         'write it
         DanceDb.FrameRecordWrite(DanceFrameRecArray(CurrentPtr), CurrentPtr)

         'clear tray flags as this rec is being removed
         Select Case FoundFrameIndex
            ' The tray flag is cleared and written as a second write, after the FrameIndex write
            ' above.
            Case 20  '+SEQ can be removed from dance if used
               DanceFrameRecArray(CurrentPtr).IsUsedFlag = False
               DanceDb.FrameRecordWrite(DanceFrameRecArray(CurrentPtr), CurrentPtr)

            Case 21  '+HOLD can be unheld when removed from a dance
               DanceFrameRecArray(CurrentPtr).IsHeldFlag = False
               DanceDb.FrameRecordWrite(DanceFrameRecArray(CurrentPtr), CurrentPtr)
         End Select

         ' The neighbours are relinked around the record. Each changed neighbour is written to the
         ' file, and a removed head moves the frame's first pointer.
         LastBptr = DanceFrameRecArray(CurrentPtr).Bptr    'remove from linked list
         NextFptr = DanceFrameRecArray(CurrentPtr).Fptr
         If LastBptr = -1 Then 'top of list
            FirstPointerSetValue(FoundFrameIndex, NextFptr)
         Else
            DanceFrameRecArray(LastBptr).Fptr = NextFptr
            DanceDb.FrameRecordWrite(DanceFrameRecArray(LastBptr), LastBptr)

         End If
         If NextFptr <> -1 Then
            DanceFrameRecArray(NextFptr).Bptr = LastBptr
            DanceDb.FrameRecordWrite(DanceFrameRecArray(NextFptr), NextFptr)

         End If
         DanceDb.DatabaseClose()
         DanceDb = Nothing
         ' After removal the next sequence is selected, else the previous one. With neither, the
         ' frame is now empty.
         If NextFptr <> -1 Then
            ChangeSeqByFrameAndPointer(FoundFrameIndex, NextFptr)
         Else
            If LastBptr <> -1 Then
               ChangeSeqByFrameAndPointer(FoundFrameIndex, LastBptr)
            Else
               Dim FrameTitle, DateStr As String
               FrameTitle = String.Empty
               DateStr = String.Empty
               FrameGetTitleInfo(FoundFrameIndex, FrameTitle, DateStr, 1)

               If DvDanceInfoRec.DvShowEmptySeqFramesFlag Then
                  MeMessagePanelShow("Frame '" & FrameTitle & DateStr.Trim() & "' is now empty.")
               Else
                  MeMessagePanelShow("Empty frame '" & FrameTitle & DateStr.Trim() & "' removed.")
               End If

               ' FoundEmptyFrameFlag is never assigned here, so VisibleFlag is set False. The
               ' frame keeps no current record.
               With FrameInfoRec(FoundFrameIndex)
                  .VisibleFlag = FoundEmptyFrameFlag
                  .DanceFrameRecIndex = -1
               End With

               UpdateAllFrames(0)

               If DvDanceInfoRec.DvShowEmptySeqFramesFlag Then    'show empty frames
                  SetCaption(FoundFrameIndex)
               Else
                  ' When empty frames are hidden and the emptied frame was active, another valid
                  ' frame becomes active.
                  If FoundFrameIndex = DvActiveFrameIndex Then   'go to next visible frame
                     GetValidDvActiveFrameIndex()
                  End If
               End If
            End If
         End If


         ' This is reached only when every step above has run without an exception.
         RemoveErrorFlag = False

      Catch ex As Exception
         ExceptionMessage(ex, "")
         'end catch
      End Try
   End Sub

   '*******************************************************
   '* Name: FindTextBegin
   '* Definition: Sub FindTextBegin()
   '* Purpose: Begin code when finding text
   '* Arguments: none
   '* Returns: none
   '*******************************************************
   Private Sub FindTextBegin()
      ' Each step here must be undone by FindTextEnd: the flag, the pushed mouse pointer and the
      ' disabled form.
      FindTextIpFlag = True
      MousePointerX.MousePush(Me, False)
      Me.Enabled = False
   End Sub

   '*******************************************************
   '* Name: FindTextEnd
   '* Definition: Sub FindTextEnd(ByVal FromWhere As Integer)
   '* Purpose: End code when finding text
   '* Argument: 
   '*    FromWhere As Integer: number of the place the call comes from
   '* Returns: none
   '*******************************************************
   Private Sub FindTextEnd(ByVal FromWhere As Integer)

      Try
         ' The teardown runs only while the form is disabled or the progress form is open, so the
         ' mouse pop matches the single push even when FindTextEnd is called more than once.
         If Not Me.Enabled OrElse Not (FormFileSearch Is Nothing) Then
            Me.Enabled = True   'if disabled

            'reenable forms frozen the first time
            EnableNonCfsForms(False)


            ' Cleared only inside this block. A call that finds the form enabled and no progress
            ' form leaves the flag as it is.
            FindTextIpFlag = False

            'if progress dialog up, remove
            If Not FormFileSearch Is Nothing Then
               FormFileSearch.Close()
               FormFileSearch = Nothing
            End If

            EnableNonCfsForms(True)

            MousePointerX.MousePop(Me)

            FormSetFocus(Me)    'return cursor to image
            GiveFocus(2)

         End If
      Catch ex As Exception
         ExceptionMessage(ex, "")
         'end catch
      End Try
   End Sub


End Class
