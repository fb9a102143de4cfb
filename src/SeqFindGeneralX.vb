Module SeqFindGeneralX
    ''' <summary>
    ''' Collects the range and criteria from the user, builds the header text, and runs the search.
    ''' It repeats while the results step asks for another search.
    ''' </summary>
    Public Sub SeqFindGeneral()
        'searches given range of sequences

        'internal
        Dim OneSeqText As String
        Dim WhatCheckFlag As Integer
        Dim WhatStr As String = String.Empty
        Dim StringToFind As String = String.Empty
        Dim TotalNSeq4 As Integer              'total number of sequences to scan/search
        Dim Srch As SeqRout2X.SeqOneOrAllRecord

        'initialize
        Srch = New SeqRout2X.SeqOneOrAllRecord()
        Try
            'input loop 
            Dim InputLoopFlag As Boolean = True
            While InputLoopFlag
                ' The loop repeats only when SeqFindGeneral2 sets InputLoopFlag through its
                ' AnotherSearchflag argument.
                InputLoopFlag = False
                WhatStr = String.Empty
                'get the range of sequences and what to search for
                Dim SeqOneOrAllOKFlag As Boolean
                SeqRout2X.SeqSelectOneOrAll(Srch, SeqRout2X.EnumOneOrAllFrom.SeqFindGeneral, SeqOneOrAllOKFlag, TotalNSeq4)
                ' If the selection dialog is cancelled, the routine returns without searching.
                If Not SeqOneOrAllOKFlag Then Exit Sub
                WhatCheckFlag = Srch.ProcessMask4
                Dim OrFlag As Boolean = Srch.OrFlag

                'print header
                Dim MsgSb As New System.Text.StringBuilder             'stringbuilder for msg boxes
                MsgSb.AppendLine("Searching " + SeqRout2X.SeqSelectOneOrAllDescription(Srch, 0))
                If WhatCheckFlag <> 0 Then
                    MsgSb.AppendLine()
                    MsgSb.Append("Find what")
                    StringToFind = ""
                    'update msgsb with what
                    
                    If Srch.CheckedCount <= 1 Then
                        MsgSb.AppendLine()
                    Else
                        If OrFlag Then
                            MsgSb.AppendLine(" (logically OR-ed):")
                        Else
                            MsgSb.AppendLine(" (logically AND-ed):")
                        End If
                    End If
                    If (WhatCheckFlag And 128) <> 0 Then  'asymmetric
                        OneSeqText = "Asymmetric"
                        MsgSb.AppendLine(vbTab & OneSeqText)
                        ' Skip bit 2 goes with the asymmetric test and skip bit 1 goes with the
                        ' shorter test.
                        If (Srch.SkipMask And 2) <> 0 Then MsgSb.AppendLine(vbTab & vbTab & "skip asymmetric databases")
                        MeAddWhatStr(WhatStr, OrFlag, OneSeqText)
                    End If
                    If (WhatCheckFlag And 256) <> 0 Then           'shorter
                        OneSeqText = "Shorter than" + PluralX.Plural(Srch.ShorterValue, "line", 0)
                        MsgSb.AppendLine(vbTab & OneSeqText)
                        If (Srch.SkipMask And 1) <> 0 Then
                            MsgSb.AppendLine(vbTab & vbTab & "skip short and singer databases")
                        End If
                        MeAddWhatStr(WhatStr, OrFlag, OneSeqText)
                    End If
                    If (WhatCheckFlag And 512) <> 0 Then          'longer
                        OneSeqText = "Longer than" + PluralX.Plural(Srch.LongerValue, "line", 0)
                        MsgSb.AppendLine(vbTab & OneSeqText)
                        MeAddWhatStr(WhatStr, OrFlag, OneSeqText)
                    End If
                    If (WhatCheckFlag And 1024) <> 0 Then           'indentation
                        OneSeqText = "Bad indentation for first line"
                        MsgSb.AppendLine(vbTab & OneSeqText)
                        MeAddWhatStr(WhatStr, OrFlag, OneSeqText)
                    End If
                    If (WhatCheckFlag And 64) <> 0 Then           'difficulty
                        OneSeqText = "Difficulty not medium"
                        MsgSb.AppendLine(vbTab & OneSeqText)
                        MeAddWhatStr(WhatStr, OrFlag, OneSeqText)
                    End If
                    If (WhatCheckFlag And 16) <> 0 Then           'empty
                        OneSeqText = "Empty"
                        MsgSb.AppendLine(vbTab & OneSeqText)
                        MeAddWhatStr(WhatStr, OrFlag, OneSeqText)
                    End If
                    If (WhatCheckFlag And 524288) <> 0 Then       'skip empty
                        OneSeqText = "Skip empty sequences"
                        MsgSb.AppendLine(vbTab & OneSeqText)
                        MeAddWhatStr(WhatStr, OrFlag, OneSeqText)
                    End If
                    If (WhatCheckFlag And 8) <> 0 Then            'not called
                        OneSeqText = "Never called"
                        MsgSb.AppendLine(vbTab & OneSeqText)
                        MeAddWhatStr(WhatStr, OrFlag, OneSeqText)
                    End If
                    If (WhatCheckFlag And 2048) <> 0 Then        'not parsed
                        OneSeqText = "Not parsed"
                        MsgSb.AppendLine(vbTab & OneSeqText)
                        MeAddWhatStr(WhatStr, OrFlag, OneSeqText)
                    End If
                    If (WhatCheckFlag And 1) <> 0 Then          'not proofread
                        OneSeqText = "Not proofread"
                        MsgSb.AppendLine(vbTab & OneSeqText)
                        MeAddWhatStr(WhatStr, OrFlag, OneSeqText)
                    End If
                    If (WhatCheckFlag And 2) <> 0 Then      'problem
                        OneSeqText = "Problem"
                        MsgSb.AppendLine(vbTab & OneSeqText)
                        MeAddWhatStr(WhatStr, OrFlag, OneSeqText)
                    End If
                    If (WhatCheckFlag And 4) <> 0 Then      'above max level
                        OneSeqText = "Above maximum level"
                        MsgSb.AppendLine(vbTab & OneSeqText)
                        MeAddWhatStr(WhatStr, OrFlag, OneSeqText)
                    End If
                    If (WhatCheckFlag And 32) <> 0 Then     'below max level
                        OneSeqText = "Below maximum level"
                        MsgSb.AppendLine(vbTab & OneSeqText)
                        MeAddWhatStr(WhatStr, OrFlag, OneSeqText)
                    End If
                    If (WhatCheckFlag And 4096) <> 0 Then      'difficulty
                        OneSeqText = SeqRout3X.SeqDifficultyValueToStr(Srch.DifficultyValue)
                        MsgSb.AppendLine(vbTab & "Difficulty:  " + OneSeqText)
                        MeAddWhatStr(WhatStr, OrFlag, OneSeqText)
                    End If
                    If (WhatCheckFlag And 8192) <> 0 Then      'rating
                        OneSeqText = PhaseRatingRhythmX.RatingToStr(Srch.RatingValue)
                        MsgSb.AppendLine(vbTab & "Rating:  " + OneSeqText)
                        MeAddWhatStr(WhatStr, OrFlag, OneSeqText)
                    End If
                    If (WhatCheckFlag And 16384) <> 0 Then      'star
                        OneSeqText = "Star"
                        MsgSb.AppendLine(vbTab & OneSeqText)
                        MeAddWhatStr(WhatStr, OrFlag, OneSeqText)
                    End If
                    If (WhatCheckFlag And 32768) <> 0 Then      'home
                        OneSeqText = "Ends at home"
                        MsgSb.AppendLine(vbTab & OneSeqText)
                        MeAddWhatStr(WhatStr, OrFlag, OneSeqText)
                    End If
                    If (WhatCheckFlag And 65536) <> 0 Then      'text
                        OneSeqText = "'" + Srch.SearchStr & "'"
                        MsgSb.AppendLine(vbTab & "Text:  " & OneSeqText)
                        ' The stored text is upper-cased, but the search itself ignores case.
                        StringToFind = Srch.SearchStr.ToUpper()
                        MeAddWhatStr(WhatStr, OrFlag, OneSeqText)
                    End If
                    If (WhatCheckFlag And 131072) <> 0 Then      'last modified dates
                        OneSeqText = Format(Srch.MinTlm, CSDS1.DateFormatGrid) & " to " & Format(Srch.MaxTlm, CSDS1.DateFormatGrid)
                        MsgSb.AppendLine(vbTab & "Last modified:  " & OneSeqText)
                        MeAddWhatStr(WhatStr, OrFlag, OneSeqText)
                    End If
                    If (WhatCheckFlag And 262144) <> 0 Then      'handle
                        OneSeqText = "Handle=" & CStr(Srch.HandleValue)
                        MsgSb.AppendLine(vbTab & "Handle:  " & OneSeqText)
                        MeAddWhatStr(WhatStr, OrFlag, OneSeqText)
                    End If
                    MsgSb.AppendLine()
                End If

                SeqFindGeneral2(Srch, WhatStr, TotalNSeq4, StringToFind, MsgSb, False, InputLoopFlag)
            End While

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub


    ''' <summary>
    ''' Joins criteria descriptions with the OR or AND separator, with no separator before the
    ''' first. For example, "Empty" followed by "Star" in AND mode gives "Empty  &lt;AND&gt;  Star".
    ''' </summary>
    Private Sub MeAddWhatStr(ByRef WhatStr As String, ByVal OrFlag As Boolean, ByVal ThisWhat As String)
        If WhatStr.Length > 0 Then
            If OrFlag Then
                WhatStr = WhatStr + "  <OR>  "
            Else
                WhatStr = WhatStr + "  <AND>  "
            End If
        End If
        WhatStr = WhatStr + ThisWhat
    End Sub

    ''' <summary>
    ''' Scans the chosen range of one database or of all databases, and tests each sequence against
    ''' the criteria in ProcessMask4. It gathers matching indices into range strings for OutStr and
    ''' items for PrintList, then shows the results, or a no-match prompt, and reports through
    ''' AnotherSearchflag whether a new search was requested.
    ''' </summary>
    Public Sub SeqFindGeneral2(ByRef SeqOneOrAllRec As SeqRout2X.SeqOneOrAllRecord, ByVal WhatStr As String, ByVal TotalNSeq4 As Integer, ByVal StringToFind As String, ByRef OutStr As System.Text.StringBuilder, ByVal ShowButtonMoveToAnotherDatabaseFlag As Boolean, ByRef AnotherSearchflag As Boolean)
        'internal
        Dim IndexBegin As Integer
        Dim IndexEnd As Integer
        Dim FlagOK As Boolean
        Dim GoodLevelIndex As Integer
        ' The list holds 96 elements, indices 0 to 95. Handles are copied starting at index 1.
        Dim HandlTypeList(95) As Short
        Dim i As Integer
        Dim IsAsymmetricFlag As Boolean
        Dim LevelIndex As Integer
        Dim GoodLevelIndex2 As Integer
        Dim NHandleSeq As Integer
        Dim SearchExpressionFirstTime As Boolean
        Dim SearchExpressionLastSeqIndex As Integer
        Dim SearchExpressionMatchFlag As Boolean
        Dim SeqLoopFlag As Boolean
        Dim SeqDateArray() As Integer
        Dim LenSeqDateArray As Integer
        Dim SqIoErr As SeqIoRoutX.EnumSeqIoError
        Dim ThisSeqFirstRec As DatabaseCsdsX.SeqFirstRecord
        Dim MsgStr As String
        Dim NSeq1 As Integer                'number of matching sequences
        Dim SeqAbsSeqTotal As Integer       'number of sequences scanned
        Dim IncI As Integer
        Dim k As Integer
        Dim j1 As Integer
        Dim Flag1 As Boolean
        Dim HandleFoundFlag As Boolean
        Dim ResultsString1 As String = String.Empty
        Dim LastLevelNameCurrentDb As String = String.Empty
        Dim MaxLevelIndexCurrentDb As Integer
        Dim SFTStringToPrint As String = String.Empty
        Dim FirstSearchedDatabaseFlag As Boolean
        Dim SeqDb As New clsSeqDatabase

        Dim ProgressDialog As clsInProgress
        Dim CheckFlag As Boolean
        Dim IsGroupDatabaseFlag As Boolean
        Dim ProcessMask4 As Integer
        Dim PrintList As clsPrintList
        Const PRINTLIST_ITEM_MAX As Integer = 8                 'maximum number of items associated with one print item
        Dim NExpressionMatches As Integer
        Dim TextSeq() As String
        Dim AdjustedTextSeqLenTextArray As Integer
        Dim SFIString As String
        Dim Seq1 As Integer
        Dim Seq2 As Integer
        Dim SeqAbs As Integer
        Dim tym3 As Date
        Dim ThisSeq As DatabaseCsdsX.SeqRecord
        Dim ans As MsgBoxResult

        'begin
        Try
            ProcessMask4 = SeqOneOrAllRec.ProcessMask4
            ' CheckFlag is True for OR mode and False for AND mode throughout the scan.
            CheckFlag = SeqOneOrAllRec.OrFlag

            '************************************************************************************************
            'initialize
            PrintList = New clsPrintList
            PrintList.Init(PRINTLIST_ITEM_MAX)
            ProgressDialog = New clsInProgress
            With ProgressDialog
                .SetCallingForm(My.Forms.frmMain)
                .FormCaption = "Searching sequences"
                .MakeModal = True
                .IpMessage = ""
                .CancelButtonVisible = True
                .GaugeVisible = True
                ' The gauge maximum is the total number of sequences to scan across the selected
                ' range.
                .GaugeMaxValue = TotalNSeq4
                .ParentHourglassCursor = True
                .BeginForm()
            End With

            'main loop for each database
            SeqAbsSeqTotal = 0
            NSeq1 = 0
            FirstSearchedDatabaseFlag = True

            ' With a single database, IndexEnd equals IndexBegin, so the outer loop runs exactly
            ' once.
            IndexBegin = Csds2X.SeqDatabaseList.IndexFromDatabaseName(SeqOneOrAllRec.DatabaseName)
            If SeqOneOrAllRec.AllDbFlag Then
                IndexEnd = Csds2X.SeqDatabaseList.NDatabase
            Else
                IndexEnd = IndexBegin
            End If           'all-database

            ' The index is lowered here and raised at the top of the loop, so Continue Do for
            ' ignored or unreadable databases still moves on to the next one.
            IndexBegin -= 1
            Do While IndexBegin < IndexEnd And Not ProgressDialog.IsCancelled
                IndexBegin += 1
                SFTStringToPrint = Csds2X.SeqDatabaseList.DatabaseNameFromIndex(IndexBegin)
                ThisSeqFirstRec = Csds2X.SeqDatabaseList.FirstRecGet(SFTStringToPrint, SqIoErr)
                IsGroupDatabaseFlag = False                       'a group database
                ' Types 1, 2 and 5 are the ones the shorter test's skip option excludes.
                Select Case ThisSeqFirstRec.SeqType                              'type
                    Case 1, 2, 5
                        IsGroupDatabaseFlag = True
                End Select
                IsAsymmetricFlag = ThisSeqFirstRec.AsymFlag                             'asymmetric flag
                ' The type and asymmetric flags are read before these checks. A database that is
                ' ignored, or whose first record failed to read, is skipped before it is opened.
                If ThisSeqFirstRec.IgnoreThisDbFlag Then Continue Do        'ignore this database
                If SqIoErr <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Continue Do        'skip bad databases
                SeqIoRoutX.SeqDbMaxLevelGet(SFTStringToPrint, LastLevelNameCurrentDb, MaxLevelIndexCurrentDb, 0)       'get current maximum level for this database
                GoodLevelIndex = MaxLevelIndexCurrentDb
                ' A normalized index above 0 replaces the database maximum, but only for the
                ' below-maximum test.
                GoodLevelIndex2 = WebLevelRout.LevelIndexNormalizedFromLevelStr(LastLevelNameCurrentDb)
                If GoodLevelIndex2 > 0 Then
                    GoodLevelIndex = GoodLevelIndex2
                End If

                ' When all databases are searched, only the first one starts at the chosen record.
                ' Every later database starts at its own first sequence, and each one runs to its
                ' own last sequence.
                If SeqOneOrAllRec.AllDbFlag Then            'all databases
                    If FirstSearchedDatabaseFlag Then       'first database
                        FirstSearchedDatabaseFlag = False
                        Seq1 = SeqOneOrAllRec.StartRecIndex4
                    Else 'not first database
                        Seq1 = ThisSeqFirstRec.StartSeqIndex
                    End If           'first database
                    Seq2 = ThisSeqFirstRec.EndSeqIndex
                Else 'not a full database
                    Seq1 = SeqOneOrAllRec.StartRecIndex4                  'start sequence absolute database index
                    Seq2 = SeqOneOrAllRec.EndRecIndex4                  'end sequence absolute database index
                End If           'full database

                With ProgressDialog                         'display current database being searched
                    .IpMessage = SFTStringToPrint & "  (" & Seq1 & " to " & Seq2 & ")"
                End With            'display database being searched


                '*******************************************************************************
                'start of beginning of main loop for each database
                '*******************************************************************************

                '************************************************************************************************
                'Open database

                SeqDb.DatabaseOpen(SFTStringToPrint, 1, SqIoErr)

                SFIString = ""                                  'sfi string for results
                NExpressionMatches = -1
                ' The scan uses the same pre-decrement pattern. If Seq1 is greater than Seq2, no
                ' sequence is read.
                SeqAbs = Seq1 - 1             'scan from this database record
                SeqLoopFlag = (SeqAbs < Seq2)        'initialize for loop
                Do While SeqLoopFlag

                    '****************************************************************************
                    '*****Start of main sequence loop*******************************************
                    '****************************************************************************
                    ProgressDialog.TryDoEvents()            'for cancel
                    SeqAbs = SeqAbs + 1
                    ThisSeq = SeqDb.DataRecGet(SeqAbs, SqIoErr, 1)
                    ' 1792 is 256 + 512 + 1024, the shorter, longer and indentation bits. Only
                    ' those conditions read the line array, so the text is split only when one of
                    ' them is checked. Otherwise the line count stays 0.
                    If (ProcessMask4 And 1792) <> 0 Then
                        TextSeq = SeqRecordRoutX.SeqTextArrayFromSeqRec(ThisSeq, 0)
                        ' Lines start at index 1 and element 0 is not counted. A sequence whose
                        ' array has 4 elements therefore has 3 lines.
                        AdjustedTextSeqLenTextArray = TextSeq.Length - 1
                    Else
                        ReDim TextSeq(0)
                        AdjustedTextSeqLenTextArray = 0
                    End If          'special flag present 

                    'check which is the main condition-initialization for the "or" condition.  
                    If CheckFlag Then
                        SearchExpressionMatchFlag = False
                    Else                 'and-all conditions true
                        SearchExpressionMatchFlag = True
                    End If           'or
                    ' FirstTime holds the starting value of the flag. The loop below keeps running
                    ' only while the flag still has this value.
                    SearchExpressionFirstTime = SearchExpressionMatchFlag            'original return value of searchexpressionmatchflag before loop

                    ' With no criteria checked, the flag is True and FirstTime is False, so the
                    ' condition loop never runs and every scanned sequence counts as a match.
                    If ProcessMask4 = 0 Then           'default if no check box is checked
                        SearchExpressionMatchFlag = True
                        SearchExpressionFirstTime = False
                    End If

                    i = 0
                    ' Conditions are tested with short-circuiting. In OR mode the flag starts
                    ' False, and the loop stops at the first condition that sets it True. In AND
                    ' mode it starts True, and the loop stops at the first condition that sets it
                    ' False. The bound 19 must equal the highest Case number below, or the last
                    ' conditions are never tested.
                    Do While i < 19 And SearchExpressionMatchFlag = SearchExpressionFirstTime   'while-loop for each condition
                        i += 1
                        Select Case i
                            Case 1          'not proofread
                                If (ProcessMask4 And 1) <> 0 Then
                                    If CheckFlag Then
                                        ' A clear bit 1 means not proofread. The same bit gates
                                        ' the below-maximum test.
                                        If (ThisSeq.FlagMask And 1) = 0 Then SearchExpressionMatchFlag = True
                                    Else     'and
                                        If (ThisSeq.FlagMask And 1) <> 0 Then SearchExpressionMatchFlag = False      'one was not true
                                    End If           'or check
                                End If           'not proofread
                            Case 2          'problem
                                If (ProcessMask4 And 2) <> 0 Then
                                    If CheckFlag Then
                                        ' The problem test reads FlagMask bit 4, not bit 2.
                                        If (ThisSeq.FlagMask And 4) <> 0 Then SearchExpressionMatchFlag = True
                                    Else
                                        If (ThisSeq.FlagMask And 4) = 0 Then SearchExpressionMatchFlag = False          'problem
                                    End If           'or
                                End If           'problem
                            Case 3          'above max level
                                If (ProcessMask4 And 4) <> 0 Then
                                    LevelIndex = SeqRecordRoutX.SeqRecordToLevelIndex(ThisSeq)
                                    If CheckFlag Then
                                        If LevelIndex > MaxLevelIndexCurrentDb Then SearchExpressionMatchFlag = True    'above max level
                                    Else     'and
                                        If LevelIndex <= MaxLevelIndexCurrentDb Then SearchExpressionMatchFlag = False    'above max level
                                    End If           'or
                                End If           'above max level
                            Case 4          'empty
                                If (ProcessMask4 And 16) <> 0 Then
                                    If CheckFlag Then
                                        ' Nulls are removed and whitespace is trimmed before the
                                        ' length test, so text made only of blanks or nulls counts
                                        ' as empty.
                                        If Misc.RemoveNulls(ThisSeq.Text).Trim().Length <= 0 Then SearchExpressionMatchFlag = True
                                    Else     'and
                                        If Misc.RemoveNulls(ThisSeq.Text).Trim().Length > 0 Then SearchExpressionMatchFlag = False
                                    End If           'or check
                                End If           'empty
                            Case 5          'difficulty not medium
                                If (ProcessMask4 And 64) <> 0 Then
                                    If CheckFlag Then
                                        ' Difficulty value 2 is the one treated as medium here.
                                        If ThisSeq.Difficulty <> 2 Then SearchExpressionMatchFlag = True            'medium
                                    Else                 'and
                                        If ThisSeq.Difficulty = 2 Then SearchExpressionMatchFlag = False 'not all conditions true
                                    End If           'or-check
                                End If           'difficulty
                            Case 6          'asymmetric
                                If (ProcessMask4 And 128) <> 0 Then
                                    'look at this database flag
                                    FlagOK = True
                                    ' When skip bit 2 is set, databases flagged asymmetric are
                                    ' excluded. An excluded database fails in AND mode and adds
                                    ' nothing in OR mode.
                                    If (SeqOneOrAllRec.SkipMask And 2) <> 0 Then
                                        If IsAsymmetricFlag Then FlagOK = False
                                    End If
                                    If FlagOK Then
                                        NHandleSeq = ThisSeq.NHandl
                                        ' Handles are copied from index 1 into a fixed 96-element
                                        ' list. HandleListIsAsymmetric receives the count, so any
                                        ' entries left over from an earlier sequence are not
                                        ' counted.
                                        For IncI = 1 To NHandleSeq
                                            HandlTypeList(IncI) = ThisSeq.Handl(IncI)
                                        Next
                                    End If 'flagok
                                    If CheckFlag Then
                                        If FlagOK Then
                                            If Csds2X.ListDatabase.HandleListIsAsymmetric(HandlTypeList, NHandleSeq) Then
                                                SearchExpressionMatchFlag = True    'asymmetric
                                            End If
                                        End If 'flagok
                                    Else
                                        If FlagOK Then
                                            If Not (Csds2X.ListDatabase.HandleListIsAsymmetric(HandlTypeList, NHandleSeq)) Then
                                                SearchExpressionMatchFlag = False   'asymmetric
                                            End If
                                        Else : SearchExpressionMatchFlag = False    'asymmetric
                                        End If           'flagok
                                    End If           'asymmetric
                                End If           'asymmetric
                            Case 7          'shorter
                                If (ProcessMask4 And 256) <> 0 Then
                                    FlagOK = True
                                    'look at this database flag
                                    If (SeqOneOrAllRec.SkipMask And 1) <> 0 Then            'not look at short or singer databases 
                                        If IsGroupDatabaseFlag Then FlagOK = False
                                    End If
                                    If CheckFlag Then
                                        If FlagOK Then          'flagok
                                            ' A zero line count never counts as shorter, in either
                                            ' mode. For example, with ShorterValue 4, a sequence
                                            ' of 3 lines matches, but one of 0 lines does not.
                                            If AdjustedTextSeqLenTextArray < SeqOneOrAllRec.ShorterValue Then       'check for truly short sequences
                                                If AdjustedTextSeqLenTextArray > 0 Then SearchExpressionMatchFlag = True
                                            End If
                                        End If           'flagok
                                    Else
                                        If FlagOK Then          'flagok
                                            If AdjustedTextSeqLenTextArray >= SeqOneOrAllRec.ShorterValue Then
                                                SearchExpressionMatchFlag = False
                                            ElseIf AdjustedTextSeqLenTextArray <= 0 Then
                                                SearchExpressionMatchFlag = False        'shorter
                                            End If
                                        Else 'short database
                                            SearchExpressionMatchFlag = False 'no short check
                                        End If           'flagok
                                    End If           'or
                                End If           'shorter
                            Case 8          'longer
                                If (ProcessMask4 And 512) <> 0 Then
                                    If CheckFlag Then
                                        If AdjustedTextSeqLenTextArray > SeqOneOrAllRec.LongerValue Then SearchExpressionMatchFlag = True 'longer
                                    Else                'and
                                        If AdjustedTextSeqLenTextArray <= SeqOneOrAllRec.LongerValue Then SearchExpressionMatchFlag = False  'longer
                                    End If           'or
                                End If           'longer
                            Case 9              'below max level
                                If (ProcessMask4 And 32) <> 0 Then          'below max level
                                    ' Only sequences with FlagMask bit 1 set are compared against
                                    ' the level. The others never count as below the maximum.
                                    If (ThisSeq.FlagMask And 1) = 0 Then
                                        Flag1 = False
                                    Else
                                        LevelIndex = SeqRecordRoutX.SeqRecordToLevelIndex(ThisSeq)
                                        ' This uses GoodLevelIndex, which prefers the normalized
                                        ' level from the last level name, while the above-maximum
                                        ' test uses MaxLevelIndexCurrentDb directly.
                                        Flag1 = LevelIndex < GoodLevelIndex       'below max level
                                    End If
                                    If CheckFlag Then
                                        If Flag1 Then SearchExpressionMatchFlag = True   'below max level
                                    Else            'and
                                        If Not Flag1 Then SearchExpressionMatchFlag = False    'below max level
                                    End If           'or
                                End If           'below max level
                            Case 10             'indentation
                                If (ProcessMask4 And 1024) <> 0 Then            'indentation   
                                    If CheckFlag Then
                                        If AdjustedTextSeqLenTextArray > 0 Then
                                            If TextSeq(1).Length > 0 Then If Asc(TextSeq(1).Substring(0, 1)) <= 32 Then SearchExpressionMatchFlag = True
                                        End If
                                    Else
                                        ' A sequence with no lines fails the indentation test in
                                        ' AND mode.
                                        If AdjustedTextSeqLenTextArray <= 0 Then
                                            SearchExpressionMatchFlag = False
                                        ElseIf TextSeq(1).Length > 0 Then
                                            If Asc(TextSeq(1).Substring(0, 1)) > 32 Then SearchExpressionMatchFlag = False
                                        End If
                                    End If           'or check
                                End If           'indentation   
                            Case 11             'never called
                                If (ProcessMask4 And 8) <> 0 Then       'never called
                                    SeqDateArray = Csds2X.DatesDatabase.GetDateIdArrayForSeqDbAndSeqIndex(SFTStringToPrint, SeqAbs, 2)
                                    ' The array is read from index 1, so a length of 1 or less
                                    ' (count 0 or below) is treated as never called.
                                    LenSeqDateArray = SeqDateArray.Length - 1
                                    If CheckFlag Then
                                        If LenSeqDateArray <= 0 Then SearchExpressionMatchFlag = True
                                    Else                     'and
                                        If LenSeqDateArray > 0 Then SearchExpressionMatchFlag = False  'not called
                                    End If           'or
                                End If           'never called
                            Case 12             'not parsed
                                If (ProcessMask4 And 2048) <> 0 Then
                                    'see if sequence needs to be parsed first
                                    If ThisSeq.NHandl = 0 Then          'no handle-parsing needed
                                        Dim HandleTypeList() As Short = {0}
                                        PINDSEQX.ParseIndivSeq(SFTStringToPrint, SeqAbs, False, HandleTypeList, ResultsString1, SqIoErr, 1)
                                        ThisSeq = SeqDb.DataRecGet(SeqAbs, SqIoErr, 1)
                                    End If           'needs to be parsed

                                    If CheckFlag Then
                                        If Misc.RemoveNulls(ThisSeq.Text).Trim().Length > 0 Then
                                            If ThisSeq.NHandl = 0 Then SearchExpressionMatchFlag = True  'not parsed
                                        End If
                                    Else                 'and
                                        ' In AND mode an empty sequence fails this condition, and
                                        ' in OR mode it never matches, so empty sequences are not
                                        ' reported as not parsed.
                                        If Misc.RemoveNulls(ThisSeq.Text).Trim().Length <= 0 Then
                                            SearchExpressionMatchFlag = False                        'empty
                                        Else : If ThisSeq.NHandl <> 0 Then SearchExpressionMatchFlag = False   'parsed
                                        End If           'or
                                    End If           'or
                                End If           'not parsed
                            Case 13             'difficulty
                                If (ProcessMask4 And 4096) <> 0 Then          'difficulty
                                    If CheckFlag Then
                                        If ThisSeq.Difficulty = SeqOneOrAllRec.DifficultyValue Then SearchExpressionMatchFlag = True 'difficulty
                                    Else                 'and
                                        If ThisSeq.Difficulty <> SeqOneOrAllRec.DifficultyValue Then SearchExpressionMatchFlag = False 'difficulty
                                    End If           'or
                                End If           'difficulty
                            Case 14             'rating
                                If (ProcessMask4 And 8192) <> 0 Then       'rating
                                    If CheckFlag Then
                                        If ThisSeq.Rating = SeqOneOrAllRec.RatingValue Then SearchExpressionMatchFlag = True 'rating
                                    Else                     'and
                                        If ThisSeq.Rating <> SeqOneOrAllRec.RatingValue Then SearchExpressionMatchFlag = False 'rating
                                    End If           'or
                                End If           'rating
                            Case 15             'star
                                If (ProcessMask4 And 16384) <> 0 Then           'star
                                    If CheckFlag Then
                                        If (ThisSeq.FlagMask And 2) <> 0 Then SearchExpressionMatchFlag = True           'star
                                    Else                     'and
                                        If (ThisSeq.FlagMask And 2) = 0 Then SearchExpressionMatchFlag = False           'star
                                    End If           'or
                                End If           'star
                            Case 16             'ends at home
                                If (ProcessMask4 And 32768) <> 0 Then        'ends at home 
                                    If CheckFlag Then
                                        ' In OR mode a non-empty sequence with no handles also
                                        ' matches. In AND mode a sequence with no handles fails.
                                        If Misc.RemoveNulls(ThisSeq.Text).Trim().Length > 0 AndAlso ThisSeq.NHandl = 0 Then SearchExpressionMatchFlag = True
                                        If ThisSeq.NHandl > 0 Then
                                            ' Only the last handle, at index NHandl, is compared.
                                            If ThisSeq.Handl(ThisSeq.NHandl) = 1508 Then SearchExpressionMatchFlag = True      'last handle is home
                                        End If
                                    Else                     'and
                                        If ThisSeq.NHandl > 0 Then
                                            If ThisSeq.Handl(ThisSeq.NHandl) <> 1508 Then SearchExpressionMatchFlag = False    'last handle is not home
                                        Else
                                            SearchExpressionMatchFlag = False
                                        End If
                                    End If           'or
                                End If           'ends at home 

                            Case 17             'find text
                                If (ProcessMask4 And 65536) <> 0 Then       'text
                                    ' The comparison ignores case through vbTextCompare, and
                                    ' StringToFind was already upper-cased by the caller. InStr
                                    ' returns 0 when there is no match.
                                    j1 = InStr(1, SeqRecordRoutX.SeqRecordToSeqText(ThisSeq), StringToFind, vbTextCompare)
                                    If CheckFlag Then
                                        If j1 > 0 Then SearchExpressionMatchFlag = True           'look for text
                                    Else                     'and
                                        If j1 <= 0 Then SearchExpressionMatchFlag = False           'look for text
                                    End If           'or
                                End If           'find text

                            Case 18     'last modified
                                If (ProcessMask4 And 131072) <> 0 Then          'last modified
                                    ' Only year, month and day are compared. Both MinTlm and
                                    ' MaxTlm are inclusive.
                                    tym3 = Misc.DateSerialWrapper(ThisSeq.LastModifiedYear, ThisSeq.LastModifiedMonth, ThisSeq.LastModifiedDay)
                                    Flag1 = tym3 >= SeqOneOrAllRec.MinTlm
                                    If Flag1 Then Flag1 = tym3 <= SeqOneOrAllRec.MaxTlm
                                    If CheckFlag Then
                                        If Flag1 Then SearchExpressionMatchFlag = True
                                    Else                     'and
                                        If Not Flag1 Then SearchExpressionMatchFlag = False
                                    End If           'or
                                End If           'last modified
                            Case 19     'Handle
                                If (ProcessMask4 And 262144) <> 0 Then          'handle
                                    HandleFoundFlag = False
                                    ' The handle may appear at any position. A sequence with no
                                    ' handles never matches.
                                    For k = 1 To ThisSeq.NHandl
                                        If ThisSeq.Handl(k) = SeqOneOrAllRec.HandleValue Then HandleFoundFlag = True
                                    Next k
                                    If CheckFlag Then
                                        If HandleFoundFlag Then SearchExpressionMatchFlag = True
                                    Else                    'and
                                        If Not HandleFoundFlag Then SearchExpressionMatchFlag = False
                                    End If           'or
                                End If           'handle

                        End Select 'i select
                    Loop                       'end while loop looping throug all the conditions

                    'don't print if no text-4/10/05
                    If (ProcessMask4 And 524288) <> 0 Then          'skip empty sequences
                        If ThisSeq.LenText <= 0 Then SearchExpressionMatchFlag = False       'no text 
                    End If

                    If SearchExpressionMatchFlag Then          'sequence matched
                        ' NExpressionMatches holds the first index of the current run of
                        ' consecutive matches, and -1 means no run is open. For example, matches
                        ' at 3, 4, 5 and 9 give "3-5,9".
                        If NExpressionMatches = -1 Then NExpressionMatches = SeqAbs        'remember first match in range
                        SearchExpressionLastSeqIndex = SeqAbs
                        NSeq1 = NSeq1 + 1
                        ProgressDialog.CounterValue = NSeq1                         'progress dialog counter
                        PrintList.AddItem(SFTStringToPrint, SeqAbs, 1)
                    Else 'the current sequence is not in the list
                        ' A non-match closes the open run. A run of one sequence is written as a
                        ' single index, without a dash.
                        If NExpressionMatches <> -1 Then        'range ending
                            If SFIString.Length > 0 Then SFIString = SFIString & ","
                            SFIString = SFIString & NExpressionMatches
                            If NExpressionMatches <> SearchExpressionLastSeqIndex Then
                                SFIString = SFIString & "-" & SearchExpressionLastSeqIndex
                            End If
                            NExpressionMatches = -1         'range end and start new
                        End If 'range ending
                    End If       'sequence matched

                    ' Cancel is checked only after the current sequence has been fully processed
                    ' and counted. The outer loop then stops at the next database.
                    If SeqAbs >= Seq2 Then            'end of range
                        SeqLoopFlag = False
                    Else                 'user cancelled
                        If ProgressDialog.IsCancelled Then
                            SeqLoopFlag = False
                        End If
                    End If
                    ' The gauge counts scanned sequences, not matches, so it fills toward
                    ' TotalNSeq4 across all databases.
                    SeqAbsSeqTotal = SeqAbsSeqTotal + 1
                    ProgressDialog.GaugeValue = SeqAbsSeqTotal       'increment progress dialog gauage
                    
                Loop 'main seqabs loop

                ' This flushes a run that reaches the last scanned sequence. Without it, matches
                ' at the end of the range would be left out of the summary.
                If NExpressionMatches <> -1 Then            'end of range
                    If SFIString.Length > 0 Then SFIString = SFIString & ","
                    SFIString = SFIString & NExpressionMatches
                    If NExpressionMatches <> SearchExpressionLastSeqIndex Then
                        SFIString = SFIString & "-" & SearchExpressionLastSeqIndex
                    End If
                    NExpressionMatches = -1
                End If

                '*******************************************************************************
                'end of main database loop
                '*******************************************************************************

                'print the string
                If SFIString.Length > 0 Then
                    OutStr.AppendLine()
                    OutStr.AppendLine(SFTStringToPrint)
                    OutStr.AppendLine(BreakUpOutputLineX.BreakUpOutputLine(SFIString, 3, 0, 70, 1))
                End If

            Loop
            'end loop through records

            If ProgressDialog.IsCancelled Then
                OutStr.AppendLine()
                OutStr.AppendLine("Processing aborted via user request")
                ' SeqAbs is the last sequence read in the last database reached.
                OutStr.AppendLine("Last sequence processed: " + SFTStringToPrint + "-" + CStr(SeqAbs))
            End If
            ProgressDialog.EndForm()
            ProgressDialog = Nothing

            'sort print list
            PrintList.Sort()

            '******************************************************************************************************
            'show all the sequences selected
            If NSeq1 <= 0 Then
                'display message
                MsgStr = "No sequences match search criteria." & vbCrLf & vbCrLf & PluralX.Plural(SeqAbsSeqTotal, "sequence", 513) & "scanned."
                ans = MyMsgBox2X.MyMsgBox2(MsgStr, MsgBoxStyle.YesNo, "No match found", MyMsgBox2X.MMB2.NONE, 8192, 0, 0, "New Search", "Cancel", "")
                ' Yes on the New Search button sets AnotherSearchflag, and this makes the caller
                ' show the selection dialog again.
                AnotherSearchflag = (ans = MsgBoxResult.Yes)
            Else
                Dim frm As New frmSeqFindGeneralResults()
                With frm
                    .FormCaption = "Find several sequences - Results"
                    .ShowButtonMoveToAnotherDatabaseFlag = ShowButtonMoveToAnotherDatabaseFlag
                    ' The results form gets the search text only when the text criterion was used.
                    ' Otherwise it gets an empty string.
                    If (ProcessMask4 And 65536) <> 0 Then
                        .StringToFind = StringToFind
                    Else
                        .StringToFind = ""
                    End If
                    .SummaryHeader = CStr(NSeq1) & " out of " & CStr(SeqAbsSeqTotal) & " sequences match search criteria."
                    .Summary = OutStr.ToString
                    .WhatStr = WhatStr
                    .AddResultsList(PrintList)
                    .ShowDialog()
                    AnotherSearchflag = .AnotherSearchFlag
                End With
                frm = Nothing
            End If

            With OutStr
                ' The builder is passed ByRef and is cleared here, so the caller's copy is empty
                ' after the results are shown.
                .Length = 0                                     'clear 
            End With      'outstr

            PrintList = Nothing

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ' This runs after the Catch, so the database is closed whether or not an error occurred.
        SeqDb.DatabaseClose()
        SeqDb = Nothing

    End Sub

End Module
