Module NTimesX
    ''' <summary>
    ''' Finds the first repeat-count handle (1480 to 1486, 1681) after the last 522 that is not
    ''' preceded by one of the listed handles, and copies InHandl to OutHandl with that handle
    ''' replaced. Both arrays are 1-based. OutHandl is written only when ModifiedFlag ends True, and
    ''' NOutHandl is then the new length; otherwise NOutHandl stays 0. Example: 522 A 1484 B becomes
    ''' 522 A 1484 1680 B.
    ''' </summary>
    Public Sub ExpandFunnyNTimes( _
            ByRef InHandl() As Short, _
            ByRef NInHandl As Integer, _
            ByRef OutHandl() As Short, _
            ByRef NOutHandl As Integer, _
            ByRef MaxNOutHandl As Integer, _
            ByRef ModifiedFlag As Boolean)

        Dim j As Integer
        Dim NTimesPointer As Integer
        Dim ETZPointer As Integer
        Try
            ModifiedFlag = False
            NOutHandl = 0
            ETZPointer = 0
            For j = 1 To NInHandl
                If InHandl(j) = 522 Then
                    ETZPointer = j
                End If
            Next j
            If (ETZPointer > 0) Then
                '
                ' SCAN IN REVERSE ORDER SINCE WE USUALLY CAN DO THIS
                '   IN A SINGLE ALGORITHM.
                NTimesPointer = 0
                ' The scan runs downwards and overwrites NTimesPointer, so it ends at the lowest
                ' qualifying position. j - 1 never drops below ETZPointer, so the index stays
                ' valid.
                For j = NInHandl To (ETZPointer + 1) Step -1
                    Select Case InHandl(j)
                        Case 1480, 1481, 1482, 1483, 1484, 1485, 1486, 1681
                            Select Case InHandl(j - 1)
                                Case 1709, 481, 694, 1884, 1885, 20, 204, 1028, 1047, 1058, 1060, 32763
                                Case Else
                                    ' ---- This is a "THEN 1 TIMES" situation.
                                    NTimesPointer = j
                            End Select
                    End Select
                Next j
                If (NTimesPointer > 0) Then
                    If (NTimesPointer < NInHandl) Then
                        ' A count already followed by 1680 has nothing to add, so the list is left
                        ' as it is.
                        If (InHandl(NTimesPointer + 1) = 1680) Then
                            NTimesPointer = 0
                        End If
                    End If
                End If
                If (NTimesPointer > 0) Then
                    Select Case InHandl(NTimesPointer)
                        ' 1480 to 1483 are replaced one-for-one, so the output fits when
                        ' MaxNOutHandl equals NInHandl. The other codes need one spare slot.
                        Case 1480, 1481, 1482, 1483
                            If (MaxNOutHandl >= NInHandl) Then
                                ModifiedFlag = True
                            End If
                        Case Else
                            If (MaxNOutHandl > NInHandl) Then
                                ModifiedFlag = True
                            End If
                    End Select
                    If ModifiedFlag Then
                        For j = 1 To (NTimesPointer - 1)
                            NOutHandl = NOutHandl + 1
                            OutHandl(NOutHandl) = InHandl(j)
                        Next j
                        Select Case InHandl(NTimesPointer)
                            Case 1480
                                NOutHandl = NOutHandl + 1
                                OutHandl(NOutHandl) = 1249      ' "OTHERWISE"
                            Case 1481
                                NOutHandl = NOutHandl + 1
                                OutHandl(NOutHandl) = 1501      ' "SPLIT SCREEN"
                            Case 1482
                                NOutHandl = NOutHandl + 1
                                OutHandl(NOutHandl) = 1502      ' "OPEN WINDOW"
                            Case 1483
                                NOutHandl = NOutHandl + 1
                                OutHandl(NOutHandl) = 1946      ' "POP-UP"
                            Case Else
                                NOutHandl = NOutHandl + 1
                                OutHandl(NOutHandl) = InHandl(NTimesPointer)
                                NOutHandl = NOutHandl + 1
                                OutHandl(NOutHandl) = 1680   ' "TIME(S)"
                        End Select
                        For j = (NTimesPointer + 1) To NInHandl
                            NOutHandl = NOutHandl + 1
                            OutHandl(NOutHandl) = InHandl(j)
                        Next j
                        ' Slots from the new length up to MaxNOutHandl are zeroed, so OutHandl
                        ' must have at least MaxNOutHandl + 1 slots.
                        For j = (NOutHandl + 1) To MaxNOutHandl
                            OutHandl(j) = 0
                        Next j
                    End If
                End If
            End If
        Catch exception As System.Exception
            ' Errors are reported and swallowed. ModifiedFlag may already be True while OutHandl
            ' is only partly written.
            ExceptionRout.ExceptionMessage(exception, "")
        End Try
    End Sub
    ''' <summary>
    ''' Expands the first top-level trigger in Handl in place. The run of handles before the trigger
    ''' is written NCopies more times, NumbTemp may be inserted into the last copy, and NHandl is
    ''' updated. Handl is 1-based and PassedMaxNHandl caps the new length. Lists of one handle or
    ''' none are left alone.
    ''' </summary>
    Public Sub ExpandNTimes( _
            ByRef Handl() As Short, _
            ByRef NHandl As Integer, _
            ByVal PassedMaxNHandl As Short, _
            ByRef ModifiedFlag As Boolean)

        Dim NumbTemp As Short
        Dim RangeHigh As Integer
        Dim Placeholder As Integer
        Dim RangeLow As Integer
        Dim NumbTempi As Short
        Dim TemporayHandl() As Short
        Dim ContinueScan As Boolean
        Dim PriorCallType As String
        Dim CurHand As Short
        Dim ZasteriskFlag As Boolean
        Dim YMNFlag As Boolean
        Dim ColonFlag As Boolean
        Dim LookAhead As Integer
        Dim PriorIdentifierFlag As Integer
        Dim BeginCrawl As Integer
        Dim OpPos As Integer
        Dim II As Integer
        Dim PriorHand As Integer
        Dim ListEndedFlag As Integer
        Dim KeepScanningFlag As Boolean
        Dim FromWhere As Integer
        Dim DebugDumpFlag As Boolean = False
        Dim StopMode As Boolean
        Dim EndCrawl As Integer
        Dim NewTop As Integer
        Dim ToBeInserted As Integer
        Dim PathsAtTheEnd As Integer
        Dim NumberStartPut As Integer
        Dim TotalNewHandles As Integer
        Dim NCopies As Integer
        Dim PreExtra As String
        Dim CleanUpFlag As Boolean
        Dim StringA As String
        Dim StringB As String

        Try
            ' DebugDumpFlag is fixed False, so the debug dumps at entry and exit do not run.
            If (DebugDumpFlag) Then
                StringA = "BEGIN ExpandNTimes" & vbCrLf & vbCrLf & PARSROUTX.HandleListToCallName(Handl, NHandl)
                ExecDebug.ExecDebugMsg("ExpandNTimes", StringA)
            End If
            ModifiedFlag = False
            If (NHandl > 1) Then

                ReDim TemporayHandl(PassedMaxNHandl)

                CleanUpFlag = False
                Do
                    TotalNewHandles = 0
                    ' Depth count: the opener codes add one, the closer codes subtract one, and
                    ' only a handle seen at depth zero can trigger. An opener in slot 1 is counted
                    ' here and again when the scan reaches it.
                    Select Case Handl(1)
                        Case 203, 231, 643, 828, 1027, 1870, 32375, 2148
                            TotalNewHandles = TotalNewHandles + 1
                    End Select
                    NCopies = -1 ' Hex Mods

                    KeepScanningFlag = True
                    BeginCrawl = 0
                    ' Scans forward for the first trigger. NCopies becomes the number of
                    ' copies, NumbTemp the handle to add at the end (-1 for none), and RangeLow
                    ' the number of handles that make up the trigger.
                    Do While (KeepScanningFlag And (NCopies = -1))
                        BeginCrawl = BeginCrawl + 1
                        If (BeginCrawl > NHandl) Then
                            KeepScanningFlag = False
                        Else

                            CurHand = Handl(BeginCrawl)

                            Select Case CurHand
                                Case 32200
                                    ' A 32200 met before any trigger ends the routine with no
                                    ' expansion and ModifiedFlag False.
                                    GoTo SeeYaLater
                                Case 203, 231, 643, 828, 1027, 1870, 32375, 2148
                                    TotalNewHandles = TotalNewHandles + 1
                                Case 32766, 32763, 32764, 32752, 32753, 32756
                                    ' --------- A  G  N  D'ed categories
                                    TotalNewHandles = TotalNewHandles - 1
                                Case Else
                                    If (TotalNewHandles = 0) Then
                                        NumbTemp = -1
                                        RangeLow = 1
                                        Select Case CurHand
                                            Case 1249 '"OTHERWISE"
                                                NCopies = 1
                                            Case 1501 '"SPLIT SCREEN"
                                                NCopies = 2
                                            Case 1502 '"OPEN WINDOW"
                                                NCopies = 3
                                            Case 1946 '"POP-UP"
                                                NCopies = 4
                                                '
                                            Case 1497 '"OVERLAY IMAGE"
                                                NCopies = 1
                                                NumbTemp = 1488
                                            Case 1775 '"QUIT OVERLAY (IMAGE)"
                                                NCopies = 1
                                                NumbTemp = 1491
                                            Case 1776 '"QUIT OVERLAY (SOUND)"
                                                NCopies = 1
                                                NumbTemp = 1490
                                            Case 1777 '"LOOP AUDIO"
                                                NCopies = 1
                                                NumbTemp = 1487
                                            Case 1778 '"QUIT LOOP AUDIO"
                                                NCopies = 1
                                                NumbTemp = 1489
                                                '
                                            Case 1498 '"KEEP OVERLAY UP (IMAGE)"
                                                NCopies = 2
                                                NumbTemp = 1488
                                            Case 2030 '"KEEP LOOP AUDIO"
                                                NCopies = 2
                                                NumbTemp = 1487
                                            Case 2173 '"DONT KEEP LOOP AUDIO"
                                                NCopies = 2
                                                NumbTemp = 1489
                                                '
                                            Case 1499 '"SHOW OVERLAY"
                                                NCopies = 3
                                                NumbTemp = 1488
                                            Case 1886 '"LOOP AUDIO FOR"
                                                NCopies = 3
                                                NumbTemp = 1487
                                            Case 2174 '"DONT LOOP AUDIO"
                                                NCopies = 3
                                                NumbTemp = 1489
                                                '
                                            Case 1500 '"SHOW OVERLAY IN SEPARATE WINDOW"
                                                NCopies = 4
                                                NumbTemp = 1488
                                            Case 1887 '"KEEP LOOPING AUDIO"
                                                NCopies = 4
                                                NumbTemp = 1487
                                            Case 2175 '"DO NOT KEEP LOOPING AUDIO"
                                                NCopies = 4
                                                NumbTemp = 1489

                                            Case 1819
                                                NCopies = 5
                                                NumbTemp = 1488
                                            Case 1820
                                                NCopies = 6
                                                NumbTemp = 1488
                                            Case 1821
                                                NCopies = 7
                                                NumbTemp = 1488
                                            Case Else
                                                NCopies = -1
                                                ' --------- Identifier(s) and N TIMES EXPANDABLE
                                                If (BeginCrawl >= 3) Then
                                                    RangeLow = 2
                                                    ' Two-handle trigger: 1483 to 1486 or 1681 followed
                                                    ' by 1680 gives 4 to 8 copies.
                                                    If (CurHand = 1680) Then
                                                        Select Case Handl(BeginCrawl - 1)
                                                            Case 1483
                                                                NCopies = 4
                                                            Case 1484
                                                                NCopies = 5
                                                            Case 1485
                                                                NCopies = 6
                                                            Case 1486
                                                                NCopies = 7
                                                            Case 1681
                                                                NCopies = 8
                                                        End Select
                                                    End If
                                                End If
                                        End Select
                                        ' A 1488 trigger is ignored right after these handles, and
                                        ' the scan goes on.
                                        If (NumbTemp = 1488) Then
                                            PriorHand = Handl(BeginCrawl - 1)
                                            Select Case PriorHand
                                                Case 20, 121, 587, 712, 871, 881, 1313, 32765
                                                    NCopies = -1
                                            End Select
                                        End If
                                    End If
                            End Select
                        End If
                    Loop

                    ' Stopping at slot 1 means the trigger is the first handle, so nothing
                    ' precedes it to repeat. The list is cleaned once and rescanned; a second stop
                    ' at slot 1 ends the routine with no expansion.
                    If (BeginCrawl = 1) Then
                        If (CleanUpFlag = True) Then GoTo SeeYaLater
                        CleanUpFlag = True

                        CLEANHANX.HandleListCleanUpNTimes(Handl, NHandl)
                    Else
                        Exit Do
                    End If
                Loop

                ' Ends with no expansion when no trigger was found or the openers and closers
                ' before it do not balance.
                If ((NCopies <= 0) Or Not (TotalNewHandles = 0)) Then
                    GoTo SeeYaLater
                End If
                If ((BeginCrawl - RangeLow + 1) > 1) Then
                    ' BeginCrawl - RangeLow is the handle just before the trigger, and these
                    ' handles stop the expansion. The check above keeps that index at 1 or more.
                    Select Case Handl(BeginCrawl - RangeLow)
                        Case 795, 843, 765, 1807, 1827, 1872, 1873, 1911, 2157, 1994, 2023, 1995, 32762, 32754
                            GoTo SeeYaLater
                    End Select
                End If

                If (BeginCrawl < NHandl) Then
                    ' A following 1680 joins the trigger span, so it is overwritten along with the
                    ' trigger.
                    If (Handl(BeginCrawl + 1) = 1680) Then
                        BeginCrawl = BeginCrawl + 1
                        RangeLow = RangeLow + 1
                    End If
                End If
                If (BeginCrawl > 2) Then
                    ' 1437 or 1441 right after a 32766 is rewritten to 1710 before the backward
                    ' scan, which looks for 1710.
                    If (Handl(BeginCrawl - 2) = 32766) Then
                        Select Case Handl(BeginCrawl - 1)
                            Case 1437, 1441
                                Handl(BeginCrawl - 1) = 1710
                        End Select
                    End If
                End If

                ' ------ Repair the K1 fscreen stuff.
                '
                EndCrawl = NHandl - BeginCrawl
                ' The tail after the trigger is saved because the copies are written over it in
                ' place. TemporayHandl has PassedMaxNHandl + 1 slots, so EndCrawl must fit within
                ' that.
                For LookAhead = 1 To EndCrawl
                    TemporayHandl(LookAhead) = Handl(BeginCrawl + LookAhead)
                Next LookAhead

                If (NumbTemp = -1) Then
                    PathsAtTheEnd = 0
                Else
                    PathsAtTheEnd = 1
                End If
                NumberStartPut = 0
                LookAhead = BeginCrawl - RangeLow + 1
                ContinueScan = True
                PreExtra = "?"
                YMNFlag = False
                ZasteriskFlag = False
                ColonFlag = False
                PriorIdentifierFlag = 0
                ' Walks backwards from the first trigger handle to find where the repeated block
                ' starts. Every stop that adds one leaves the boundary handle outside the block.
                Do While (ContinueScan)
                    If (LookAhead = 1) Then
                        ContinueScan = False
                    Else
                        LookAhead = LookAhead - 1
                        ' Once ZasteriskFlag is set, a 1468 bounds the block, and an identifier
                        ' right after the 1468 is left out as well.
                        If (ZasteriskFlag And (Handl(LookAhead) = 1468)) Then
                            ContinueScan = False
                            LookAhead = LookAhead + 1
                            If (Csds2X.ListDatabase.HandleToCallType(Handl(LookAhead)) = "I") Then
                                LookAhead = LookAhead + 1
                            End If
                        Else
                            '**************************************************************************K1 Fscreen needed with COLONS so it will expand under the hood
                            If (Handl(LookAhead) = 32766) Then
                                PriorCallType = ":"
                            Else
                                PriorCallType = Csds2X.ListDatabase.HandleToCallType(Handl(LookAhead))
                            End If

                            Select Case PriorCallType
                                Case "I"
                                    If (ColonFlag) Then
                                        If (PreExtra <> "I") Then
                                            ContinueScan = False
                                            LookAhead = LookAhead + 1
                                        End If
                                    Else
                                        If ((Not YMNFlag) And (Not ZasteriskFlag)) Then
                                            PriorIdentifierFlag = 1
                                            ' Scanning backwards, RangeHigh ends at the lowest
                                            ' identifier position seen before YMNFlag or
                                            ' ZasteriskFlag was raised.
                                            RangeHigh = LookAhead
                                            If (Handl(LookAhead) = 1710) Then '1710 us fscr as 1710
                                                ' A 1710 among these identifiers makes 1710 be
                                                ' written ahead of every copy after the first.
                                                NumberStartPut = 1
                                                NumbTempi = 1710
                                            End If
                                        Else
                                            ColonFlag = True
                                            Select Case Handl(LookAhead)
                                                Case 1438, 1476, 1758, 1759, 1766
                                                    ContinueScan = False
                                                    LookAhead = LookAhead + 1
                                            End Select
                                        End If
                                    End If

                                Case "Y", "M"
                                    YMNFlag = True
                                    If (Handl(LookAhead) = 1059) Then
                                        ContinueScan = False
                                        ' The block starts after 1059 and the handle that follows
                                        ' it.
                                        LookAhead = LookAhead + 2
                                    End If
                                Case "F"
                                    If (LookAhead > 1) Then
                                        Select Case Handl(LookAhead - 1)
                                            Case 481, 694, 1884, 1885

                                            Case Else
                                                YMNFlag = True
                                        End Select
                                    Else
                                        YMNFlag = True
                                    End If
                                Case "Z"
                                    If (ColonFlag And ZasteriskFlag) Then
                                        ContinueScan = False
                                        LookAhead = LookAhead + 1
                                    End If
                                Case "N", ":"
                                    If (ColonFlag) Then

                                        ContinueScan = False
                                        LookAhead = LookAhead + 1
                                    Else

                                        If (YMNFlag) Then

                                            ContinueScan = False
                                            LookAhead = LookAhead + 1
                                        Else
                                            If (ZasteriskFlag) Then
                                                ContinueScan = False
                                                LookAhead = LookAhead + 1
                                            Else
                                                Select Case Handl(LookAhead)
                                                    ' The scan stops with 873 kept as the first handle
                                                    ' of the block. A 149, 950, 982 or 1151 just before
                                                    ' it joins the block too.
                                                    Case 873
                                                        ContinueScan = False
                                                        If (LookAhead > 1) Then
                                                            CurHand = Handl(LookAhead - 1)
                                                            Select Case CurHand
                                                                Case 149, 950, 982, 1151 'Hex mods
                                                                    LookAhead = LookAhead - 1
                                                            End Select
                                                        End If
                                                    Case 22
                                                        If (LookAhead > 1) Then
                                                            CurHand = Handl(LookAhead - 1)
                                                            If (CurHand = 1472 Or CurHand = 1473) Then
                                                                LookAhead = LookAhead - 1
                                                            End If
                                                        End If
                                                        ZasteriskFlag = True
                                                    Case Else
                                                        ZasteriskFlag = True
                                                        If (Handl(LookAhead) = 32766) Then
                                                            ' A 32766 here makes the scan jump back to the
                                                            ' nearest earlier 643, or to slot 1, so the span
                                                            ' between them is passed over as one unit.
                                                            Do While ((LookAhead > 1) And Not (Handl(LookAhead) = 643))
                                                                LookAhead = LookAhead - 1
                                                            Loop
                                                        End If
                                                End Select
                                            End If
                                        End If
                                    End If
                                Case "P"
                                    ContinueScan = False
                                    LookAhead = LookAhead + 1
                                Case "@"
                                    Select Case Handl(LookAhead)
                                        Case 32752, 32753, 32756, 32764
                                            ContinueScan = False
                                            LookAhead = LookAhead + 1
                                    End Select
                            End Select

                            PreExtra = PriorCallType
                        End If
                    End If
                Loop

                ' Nothing is expanded when the backward scan found no handles to repeat. The
                ' trigger then stays in the list.
                If (LookAhead < (BeginCrawl - RangeLow + 1)) Then
                    If (PriorIdentifierFlag = 0) Then
                        NewTop = (BeginCrawl - RangeLow + 1) - LookAhead
                    Else
                        ' With identifiers recorded, the block ends just before RangeHigh. The
                        ' handles from there up to the trigger stay in place and are not repeated.
                        NewTop = RangeHigh - LookAhead
                    End If

                    ' The new length is the handles before the trigger, plus NCopies copies of
                    ' NewTop handles, plus a 1710 before every copy but the first, plus the
                    ' optional end handle, plus the saved tail. Example: A B C 1249 D with block B
                    ' C gives 3 + 2*1 + 0 + 0 + 1 = 6, which produces A B C B C D.
                    ToBeInserted = BeginCrawl - RangeLow + (NewTop * NCopies) + PathsAtTheEnd + (NumberStartPut * (NCopies - 1)) + EndCrawl
                    ' + Paths at the End + '1710PRECEEDED paths                       --Paths at Beginning + repetitions (2) + Paths at the end.
                    If (ToBeInserted > PassedMaxNHandl) Then
                        ' When the result would be too long, no copies are made. The saved tail is
                        ' written back right after the trigger, which leaves the handle sequence
                        ' as it was.
                        ListEndedFlag = BeginCrawl
                    Else
                        BeginCrawl = BeginCrawl - RangeLow
                        ListEndedFlag = BeginCrawl
                        ' The original block stays in place. The copies are written from the first
                        ' trigger position onward, overwriting the trigger handles, and the tail
                        ' is restored after them.
                        For OpPos = 1 To NCopies
                            If ((OpPos > 1) AndAlso (NumberStartPut > 0)) Then
                                ListEndedFlag = ListEndedFlag + 1
                                Handl(ListEndedFlag) = NumbTempi
                            End If
                            ' Placeholder ends at the start of the last copy, which is where
                            ' NumbTemp goes, after any leading identifiers.
                            Placeholder = ListEndedFlag + 1
                            For II = 0 To (NewTop - 1)
                                ListEndedFlag = ListEndedFlag + 1
                                Handl(ListEndedFlag) = Handl((LookAhead + II))
                            Next II
                        Next OpPos
                        BeginCrawl = BeginCrawl + ((NewTop * NCopies) + (NumberStartPut * (NCopies - 1)) + PathsAtTheEnd)
                        ' + Paths put at the end + '1710
                        If (PathsAtTheEnd = 1) Then
                            StopMode = True
                            Do While (StopMode = True)
                                If (Csds2X.ListDatabase.HandleToCallType(Handl(Placeholder)) = "I") Then
                                    Placeholder = Placeholder + 1

                                Else
                                    StopMode = False
                                    If (Csds2X.ListDatabase.HandleToCallType(Handl(Placeholder)) = "Z") Then
                                        If (Placeholder > 1) Then
                                            Select Case Handl(Placeholder - 1)
                                                ' A Z handle preceded by 694, 481, 1884 or 1885
                                                ' takes that handle with it, so NumbTemp goes before
                                                ' the pair.
                                                Case 694, 481, 1884, 1885
                                                    Placeholder = Placeholder - 1
                                            End Select
                                        End If
                                    End If
                                End If
                            Loop
                            ' Moves handles up one slot, highest index first so that none is
                            ' overwritten before it moves, to open Placeholder for NumbTemp.
                            ' BeginCrawl already counts this extra slot.
                            For FromWhere = BeginCrawl To (Placeholder + 1) Step -1
                                Handl(FromWhere) = Handl(FromWhere - 1)
                            Next FromWhere
                            Handl(Placeholder) = NumbTemp
                            ListEndedFlag = ListEndedFlag + 1
                        End If
                    End If

                    '-----------------------------------------------The block List end flag should end up being the indexing tool to a [subsequent] following block next request filled unit
                    For LookAhead = 1 To EndCrawl
                        ListEndedFlag = ListEndedFlag + 1
                        Handl(ListEndedFlag) = TemporayHandl(LookAhead)
                    Next LookAhead
                    NHandl = ListEndedFlag
                    If (PathsAtTheEnd = 1) Then
                        ' The extra cleanup runs only when NumbTemp was inserted.
                        CLEANHANX.HandleListCleanUp2(Handl, NHandl, 1)
                    End If
                    ModifiedFlag = (ToBeInserted <= PassedMaxNHandl)
                    LookAhead = 0
                    ' After each 1710, or 1710 followed by 1488, every 643 group is cut down to
                    ' 643 32766 by removing everything between them. The scan reads up to slot
                    ' NHandl + 4, so Handl needs room past NHandl. Each such 643 needs a later
                    ' 32766, or the inner search runs past the array.
                    Do While (LookAhead < (NHandl + 3))
                        LookAhead = LookAhead + 1
                        If (Handl(LookAhead) = 1710) Then
                            If (Handl(LookAhead + 1) = 1488) Then LookAhead = LookAhead + 1
                            LookAhead = LookAhead + 1
                            Do While Handl(LookAhead) = 643
                                '' here we will need to CADR through the fpla and then look for the 1710 then remove the first section from the list of handeles
                                II = LookAhead
                                Do While Handl(II) <> 32766
                                    II = II + 1
                                Loop
                                IntArrayRoutX.Int16ArrayRemoveRange(Handl, NHandl, (LookAhead + 1), II - 1)
                                ' After the removal the 32766 sits at LookAhead + 1, so adding two
                                ' moves to the handle after it.
                                LookAhead = LookAhead + 2
                            Loop

                        End If
                    Loop
                End If
            End If
        Catch thrownException As System.Exception
            ExceptionRout.ExceptionMessage(thrownException, "")
        End Try
' Every early exit jumps here, as does a caught error, so the exit dump is reached in all cases.
SeeYaLater:
        If (DebugDumpFlag) Then
            StringB = "END ExpandNTimes" & vbCrLf & vbCrLf & "Modified = " & ModifiedFlag & vbCrLf & vbCrLf & PARSROUTX.HandleListToCallName(Handl, NHandl)
            ExecDebug.ExecDebugMsg("ExpandNTimes", StringB)
        End If
    End Sub
End Module
