Imports System.Math

Partial Module ExecuteCall2X
    ''' <summary>
    ''' Runs the call in the handle on a formation of couples built from PassedStateData. The result
    ''' goes to NewStateData, and FoundInfoRec reports whether it succeeded.
    ''' </summary>
    Sub ExtrapolateAsCouples(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, _
                             ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, _
                             ByRef NewStateData As DatabaseCsdsX.StateDataRecord, _
                             ByRef PassedHandl() As Short, _
                             ByRef PassedNHandl As Integer, _
                             ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, _
                             ByVal XeqMask As ExecuteCall1X.XEQ)
        CalLStackPush("ExtrapolateAsCouples")
        Dim Dancerscouple(,) As Integer 'Candidate partners of each dancer
        Dim FoundFlag As Boolean, PairFound As Boolean
        Dim FirstPerson As Integer, LastPerson As Integer
        Dim CorrectFacing As Boolean
        Dim CommandHold As Short 'Original command, with attached modifier
        Dim Person As Integer
        Dim KK As Short, C1 As Short
        Dim JX As Integer, JY As Integer, JX2 As Integer
        Dim CommandNumber As Integer, DB As Integer, dx As Integer
        Dim X1 As Integer, Y1 As Integer, ControlDancer As Integer
        Dim LeadingHandl() As Short, NLeadingHandl As Integer 'Modifier, if any
        Dim OriginalState As DatabaseCsdsX.StateDataRecord 'Result of the called part
        Dim CallDataHold As DatabaseCsdsX.StateDataRecord 'Copy of calling state
        Dim LongAxisIndicator As Integer
        Dim CoupleCount() As Integer 'Number of candidate partners of each dancer
        Dim NewPeopleCouples(,) As Integer 'The two dancers of each couple
        Dim TotalCoupleCount As Integer
        Dim NControlFacings As Short
        Dim LookFor As Integer, CommandNum As Integer
        Dim ChkVert As Boolean, DoSearchX1 As Boolean, DoSearchX2 As Boolean
        Dim CoupleType() As Integer
        Dim XD(16) As Integer, YD(16) As Integer
        Dim ExtrapolationType(16) As Integer 'Partner of each dancer, -1 if none yet
        Dim FacingCouple As Boolean
        Dim SavedXeqMask As ExecuteCall1X.XEQ
        Dim ControlFacings() As Short
        ' The flags are indexed by coordinate+31 and cover -31..31. True means the row or column
        ' is kept when coordinates are compressed.
        Dim DancerX1(62) As Boolean, SearchDancerX1, SearchDancerX2 As Integer 'More locations, nec for long search
        Dim DancerY1(62) As Boolean, SearchDancerY1, SearchDancerY2 As Integer 'More locations, nec for Long search
        Dim DfX, DfY, DfXX, DfYY, DfX2, DfY2 As Integer
        Dim FirstDanc As Integer, LastDanc As Integer
        Dim ShapeY1, ShapeX1, ShapeY2, ShapeX2 As Integer
        Dim MoreCouples As Boolean, i As Integer
        Dim MaxDancersRequired As Integer
        Dim CoupleDancer1 As Integer, CoupleDancer2 As Integer

        ReDim LeadingHandl(80)
        ReDim ControlFacings(7)
        Dim WorkStateData As New DatabaseCsdsX.StateDataRecord

        WorkStateData.Initialize()
        OriginalState = New DatabaseCsdsX.StateDataRecord
        OriginalState.Initialize()
        ' Array bounds limit the routine to 16 dancers, that is 8 couples.
        ReDim NewPeopleCouples(8, 2)
        ReDim CoupleCount(16)
        ' Four candidate slots are enough, because at most four directions are probed and each
        ' direction records at most one dancer.
        ReDim Dancerscouple(16, 4)
        ReDim CoupleType(16)
        Dim DebugFg As Boolean = False
        '

        Try
            If DebugFg Or ECR.DebugFlag Then ExecDebugRoutineEnter(DebugFg, "ExtrapolateAsCouples", PassedStateData, PassedHandl, PassedNHandl, XeqMask)
            FoundInfoClear(FoundInfoRec, 123400022)
            ' Later steps adjust CallDataHold's coordinates and facings. PassedStateData is only
            ' read, and it is what DivideAndConquer receives.
            CallDataHold = CopyOfStateDataRecord(PassedStateData)
            NewStateData = CopyOfStateDataRecord(PassedStateData)

            ' Read before RemoveLeadingTokens, so the command tests below use the handle as it was
            ' passed.
            CommandHold = PassedHandl(1)
            SavedXeqMask = XeqMask

            CommandNum = 1
            RemoveLeadingTokens(CommandNum, PassedHandl, PassedNHandl, LeadingHandl, NLeadingHandl)

            For DB = 1 To PassedStateData.NDancer
                ExtrapolationType(DB) = -1
            Next

            ' Pair the dancers.  Pass 1 looks for exact alignment,
            '  pass 2 loosens the alignment.
            LookFor = PassedStateData.NDancer
            '
            Do While LookFor > 0
                PairFound = False
                Dim MaxPass As Integer
                If ((XeqMask And XEQ.NO_FUZZY_MATCH) <> 0) Then
                    MaxPass = 1
                Else
                    MaxPass = 2
                End If
                ' CommandNumber is the pass number here, not a command: 1 is exact alignment and 2
                ' is loosened.
                For CommandNumber = 1 To MaxPass

                    For Person = 1 To PassedStateData.NDancer
                        If ExtrapolationType(Person) = -1 Then

                            CoupleCount(Person) = 0
                            ' Picks which of the probe directions 1 to 8 are tried, depending on
                            ' the command and on the Person's facing. FirstDanc=1 with LastDanc=0
                            ' tries none, so that dancer gets no candidate.
                            Select Case CommandHold 'Directions to search depend on the command
                                Case 149, 273
                                    Select Case CallDataHold.Facing(Person)
                                        Case 1, 3, 131
                                            FirstDanc = 3
                                            LastDanc = 4
                                        Case 0, 2, 130
                                            FirstDanc = 1
                                            LastDanc = 2
                                        Case 129
                                            FirstDanc = 1
                                            LastDanc = 4
                                        Case Else
                                            FirstDanc = 1
                                            LastDanc = 0
                                    End Select
                                Case 948, 950
                                    FirstDanc = 1
                                    LastDanc = 4
                                Case 982, 983
                                    FirstDanc = 5
                                    LastDanc = 8
                                Case 1150, 1151
                                    Select Case CallDataHold.Facing(Person)
                                        Case 1, 3, 131
                                            FirstDanc = 1
                                            LastDanc = 2
                                        Case 0, 2, 130
                                            FirstDanc = 3
                                            LastDanc = 4
                                        Case 129
                                            FirstDanc = 1
                                            LastDanc = 4
                                        Case Else
                                            FirstDanc = 1
                                            LastDanc = 0
                                    End Select
                            End Select

                            'Search for dancers to either side or in front of/behind Person
                            For dx = FirstDanc To LastDanc
                                Select Case dx
                                    Case 1
                                        DfX = 0
                                        DfY = -1
                                    Case 2
                                        DfX = 0
                                        DfY = 1
                                    Case 3
                                        DfX = -1
                                        DfY = 0
                                    Case 4
                                        DfX = 1
                                        DfY = 0
                                    Case 5
                                        DfX = -1
                                        DfY = -1
                                    Case 6
                                        DfX = -1
                                        DfY = 1
                                    Case 7
                                        DfX = 1
                                        DfY = -1
                                    Case 8
                                        DfX = 1
                                        DfY = 1
                                End Select
                                ' Facings a partner may have: the Person's own facing, plus these.
                                ' 130 goes with 0 and 2, 131 goes with 1 and 3, and 129 accepts
                                ' all six.
                                NControlFacings = 1
                                ControlFacings(1) = CallDataHold.Facing(Person)
                                Select Case CallDataHold.Facing(Person)
                                    Case 0, 2
                                        NControlFacings = 3
                                        ControlFacings(2) = 130
                                        ControlFacings(3) = 129
                                    Case 1, 3
                                        NControlFacings = 3
                                        ControlFacings(2) = 131
                                        ControlFacings(3) = 129
                                    Case 131
                                        NControlFacings = 4
                                        ControlFacings(2) = 1
                                        ControlFacings(3) = 3
                                        ControlFacings(4) = 129
                                    Case 130
                                        NControlFacings = 4
                                        ControlFacings(2) = 0
                                        ControlFacings(3) = 2
                                        ControlFacings(4) = 129
                                    Case 129
                                        NControlFacings = 7
                                        ControlFacings(2) = 0
                                        ControlFacings(3) = 2
                                        ControlFacings(4) = 1
                                        ControlFacings(5) = 3
                                        ControlFacings(6) = 130
                                        ControlFacings(7) = 131
                                End Select
                                'On the second pass, loosen up the alignment
                                DfXX = 0
                                DfYY = 0
                                ' The second pass allows ±1 across the ray. Example: a Person at
                                ' (0,-1) probing direction 4 accepts X=2 with Y from -2 to 0.
                                If CommandNumber = 2 AndAlso (XeqMask And XEQ.NO_FUZZY_MATCH) = 0 Then
                                    If DfX = 0 Then DfXX = 1
                                    If DfY = 0 Then DfYY = 1
                                End If
                                FoundFlag = False
                                DB = 0
                                ' Probes the ray at distances 2, 4 and then 3 grid units, in that
                                ' order. The first dancer found within tolerance ends the search
                                ' in this direction, even if its facing is wrong or it is already
                                ' paired. Example: a Person at X=1 probing direction 4 checks X=3,
                                ' then X=5, then X=4.
                                Do While DB < 3 AndAlso Not FoundFlag
                                    DB = DB + 1
                                    If DB = 1 Then
                                        DfX2 = DfX * 2
                                        DfY2 = DfY * 2
                                    ElseIf DB = 2 Then
                                        DfX2 = DfX * 4
                                        DfY2 = DfY * 4
                                    Else
                                        DfX2 = DfX * 3
                                        DfY2 = DfY * 3
                                    End If
                                    'Now look along this ray for a dancer facing any direction in ControlFacings().
                                    X1 = CallDataHold.X(Person) + DfX2
                                    Y1 = CallDataHold.Y(Person) + DfY2
                                    ControlDancer = 0
                                    Do While ControlDancer < PassedStateData.NDancer
                                        ControlDancer = ControlDancer + 1
                                        If Abs(CallDataHold.X(ControlDancer) - X1) <= DfXX AndAlso _
                                         Abs(CallDataHold.Y(ControlDancer) - Y1) <= DfYY Then
                                            FoundFlag = True
                                            CorrectFacing = False
                                            For C1 = 1 To NControlFacings
                                                If CallDataHold.Facing(ControlDancer) = ControlFacings(C1) Then
                                                    CorrectFacing = True
                                                End If
                                            Next
                                            If CorrectFacing Then
                                                If ExtrapolationType(ControlDancer) = -1 Then
                                                    CoupleCount(Person) = CoupleCount(Person) + 1
                                                    Dancerscouple(Person, CoupleCount(Person)) = ControlDancer
                                                End If
                                            End If
                                            ' Center couple as needed
                                            If DfXX > 0 Then CallDataHold.X(ControlDancer) = CallDataHold.X(Person)
                                            If DfYY > 0 Then CallDataHold.Y(ControlDancer) = CallDataHold.Y(Person)
                                            ' Ends the scan after the first hit, so among several
                                            ' dancers within tolerance the lowest-numbered one is
                                            ' used.
                                            ControlDancer = PassedStateData.NDancer
                                        End If
                                    Loop
                                    ' Diagonal directions (5 to 8) are probed only at distance 2.
                                    If dx >= 5 Then DB = 100
                                Loop
                            Next

                            'No candidate partner at all: give up.
                            If CoupleCount(Person) = 0 AndAlso CommandNumber = MaxPass Then GoTo NE_X
                        End If
                    Next

                    ' Only a dancer with exactly one candidate is paired; dancers with several
                    ' candidates wait for a later round. Dancers paired here stop counting as
                    ' candidates, because of the check at 234.
                    For Person = 1 To PassedStateData.NDancer
                        If ExtrapolationType(Person) = -1 Then
                            If CoupleCount(Person) = 1 AndAlso ExtrapolationType(Dancerscouple(Person, 1)) = -1 Then
                                dx = Dancerscouple(Person, 1)
                                ' The partner link is stored both ways, so
                                ' ExtrapolationType(ExtrapolationType(p)) = p for every paired
                                ' dancer.
                                ExtrapolationType(Person) = dx 'Color dancer with number of partner
                                ExtrapolationType(dx) = Person
                                LookFor = LookFor - 2
                                PairFound = True
                            End If
                        End If
                    Next

                Next

                ' Stops when a whole round of passes pairs nobody while dancers remain. Without
                ' this the outer loop could never end.
                If LookFor > 0 AndAlso PairFound = False Then GoTo NE_X
            Loop
            '
            'End of search for couples on starting formation
            '

            For Person = 1 To PassedStateData.NDancer
                Select Case CallDataHold.Facing(Person)
                    Case 129, 130, 131
                    Case Else
                        GoTo NEX2
                End Select
                dx = ExtrapolationType(Person)
                ' Guard: a dancer left unpaired abandons the routine.
                If ExtrapolationType(Person) = -1 Then GoTo NE_X
                Select Case CallDataHold.Facing(dx)
                    Case 0, 2, 1, 3
                        CallDataHold.Facing(Person) = CallDataHold.Facing(dx)
                    Case 130, 131
                        CallDataHold.Facing(Person) = CallDataHold.Facing(dx)
                    Case 129
                        Select Case CommandHold
                            Case 149, 273
                                'Force compatibility with the partner's position
                                If Abs(CallDataHold.X(Person) - CallDataHold.X(dx)) >= 2 Then
                                    CallDataHold.Facing(Person) = 131
                                    CallDataHold.Facing(dx) = 131
                                ElseIf Abs(CallDataHold.Y(Person) - CallDataHold.Y(dx)) >= 2 Then
                                    CallDataHold.Facing(Person) = 130
                                    CallDataHold.Facing(dx) = 130
                                End If
                            Case 1150, 1151
                                If Abs(CallDataHold.X(Person) - CallDataHold.X(dx)) >= 2 Then
                                    CallDataHold.Facing(Person) = 130
                                    CallDataHold.Facing(dx) = 130
                                ElseIf Abs(CallDataHold.Y(Person) - CallDataHold.Y(dx)) >= 2 Then
                                    CallDataHold.Facing(Person) = 131
                                    CallDataHold.Facing(dx) = 131
                                End If
                        End Select
                End Select
NEX2:
            Next

            '
            'Create two arrays containing the dancer
            '    locations where dancers could end up
            For dx = -31 To 31
                DancerX1(31 + dx) = True
                DancerY1(31 + dx) = True
            Next

            ' Person < dx handles each couple once. The grid cells a couple spans are marked
            ' vacated, so the couple collapses to one spot. Example: X=1 and X=3 clear cells 2 and
            ' 3, and X=-3 and X=-1 clear cells -3 and -2; the cell nearer the centre stays. A pair
            ' at -1 and 1 clears both -1 and 1.
            For Person = 1 To PassedStateData.NDancer
                dx = ExtrapolationType(Person)
                If Person < dx Then
                    ' Set possible locations for dancers to be displaced to form a couple
                    If CallDataHold.X(Person) < CallDataHold.X(dx) Then
                        SearchDancerX1 = CallDataHold.X(Person)
                        SearchDancerX2 = CallDataHold.X(dx)
                    Else
                        SearchDancerX1 = CallDataHold.X(dx)
                        SearchDancerX2 = CallDataHold.X(Person)
                    End If

                    If CallDataHold.Y(Person) < CallDataHold.Y(dx) Then
                        SearchDancerY1 = CallDataHold.Y(Person)
                        SearchDancerY2 = CallDataHold.Y(dx)
                    Else
                        SearchDancerY1 = CallDataHold.Y(dx)
                        SearchDancerY2 = CallDataHold.Y(Person)
                    End If
                    If SearchDancerX1 <> SearchDancerX2 Then
                        If SearchDancerX1 = -1 AndAlso SearchDancerX2 = 1 Then
                            DancerX1(30) = False
                            DancerX1(32) = False
                        ElseIf SearchDancerX1 > 0 Then
                            For JX = SearchDancerX1 + 1 To SearchDancerX2
                                DancerX1(31 + JX) = False 'X>0 occupied between 2 dancers
                            Next
                        ElseIf SearchDancerX2 < 0 Then
                            For JX = SearchDancerX1 To SearchDancerX2 - 1
                                DancerX1(31 + JX) = False 'X<0 occupied between 2 dancers
                            Next
                        End If
                    End If

                    If SearchDancerY1 <> SearchDancerY2 Then
                        If SearchDancerY1 = -1 AndAlso SearchDancerY2 = 1 Then
                            DancerY1(30) = False
                            DancerY1(32) = False
                        ElseIf SearchDancerY1 > 0 Then
                            For JY = SearchDancerY1 + 1 To SearchDancerY2
                                DancerY1(31 + JY) = False 'Y>0 occupied between 2 dancers
                            Next
                        ElseIf SearchDancerY2 < 0 Then
                            For JY = SearchDancerY1 To SearchDancerY2 - 1
                                DancerY1(31 + JY) = False 'Y<0 occupied between 2 dancers
                            Next
                        End If
                    End If

                End If 'End of new couple setup

            Next

            '
            'Build the formation of couples
            '
            For Person = 1 To PassedStateData.NDancer \ 2
                NewPeopleCouples(Person, 1) = -1
                NewPeopleCouples(Person, 2) = -1
            Next

            TotalCoupleCount = 0
            For Person = 1 To PassedStateData.NDancer
                dx = ExtrapolationType(Person)
                If Person < dx Then
                    If CallDataHold.X(Person) < CallDataHold.X(dx) Then
                        SearchDancerX1 = CallDataHold.X(Person)
                        SearchDancerX2 = CallDataHold.X(dx)
                    Else
                        SearchDancerX1 = CallDataHold.X(dx)
                        SearchDancerX2 = CallDataHold.X(Person)
                    End If

                    If CallDataHold.Y(Person) < CallDataHold.Y(dx) Then
                        SearchDancerY1 = CallDataHold.Y(Person)
                        SearchDancerY2 = CallDataHold.Y(dx)
                    Else
                        SearchDancerY1 = CallDataHold.Y(dx)
                        SearchDancerY2 = CallDataHold.Y(Person)
                    End If

                    ' Location of the couple, as near to the center as possible
                    If SearchDancerX1 = SearchDancerX2 Then
                        X1 = SearchDancerX1
                    ElseIf SearchDancerX1 = -SearchDancerX2 Then
                        X1 = 0
                    ElseIf SearchDancerX1 > 0 Then
                        X1 = SearchDancerX1
                    Else
                        X1 = SearchDancerX2
                    End If
                    If SearchDancerY1 = SearchDancerY2 Then
                        Y1 = SearchDancerY1
                    ElseIf SearchDancerY1 = -SearchDancerY2 Then
                        Y1 = 0
                    ElseIf SearchDancerY1 > 0 Then
                        Y1 = SearchDancerY1
                    Else
                        Y1 = SearchDancerY2
                    End If
                    ' Compress X1 over the vacated locations
                    JX = 0
                    If X1 < 0 Then
                        For JY = X1 To -1
                            If DancerX1(31 + JY) = False Then JX = JX + 1
                        Next
                        If X1 + JX = 0 Then JX = JX - 1
                    ElseIf X1 > 0 Then
                        For JY = 1 To X1
                            If DancerX1(31 + JY) = False Then JX = JX - 1
                        Next
                        If X1 + JX = 0 Then JX = JX + 1
                    End If
                    X1 = X1 + JX
                    ' Same loop for Y1
                    JX = 0
                    If Y1 < 0 Then
                        For JY = Y1 To -1
                            If DancerY1(31 + JY) = False Then JX = JX + 1
                        Next
                        If Y1 + JX = 0 Then JX = JX - 1
                    ElseIf Y1 > 0 Then
                        For JY = 1 To Y1
                            If DancerY1(31 + JY) = False Then JX = JX - 1
                        Next
                        If Y1 + JX = 0 Then JX = JX + 1
                    End If
                    Y1 = Y1 + JX
                    TotalCoupleCount = TotalCoupleCount + 1

                    WorkStateData.X(TotalCoupleCount) = Convert.ToInt16(X1)
                    WorkStateData.Y(TotalCoupleCount) = Convert.ToInt16(Y1)
                    WorkStateData.Couple(TotalCoupleCount) = CallDataHold.Couple(Person)
                    ' A mixed couple gets Sex -1.
                    If CallDataHold.Sex(Person) = CallDataHold.Sex(dx) Then
                        WorkStateData.Sex(TotalCoupleCount) = CallDataHold.Sex(Person)
                    Else
                        WorkStateData.Sex(TotalCoupleCount) = -1
                    End If
                    ' Keeps (Couple, Sex) unique among the new dancers. On a clash with an earlier
                    ' couple, 2 is added and all earlier couples are checked again. Example: if
                    ' earlier couples of the same Sex hold 1 and 3, a new couple 1 becomes 3 and
                    ' then 5.
                    MoreCouples = TotalCoupleCount > 1
                    While MoreCouples
                        MoreCouples = False
                        For i = 1 To TotalCoupleCount - 1
                            If WorkStateData.Couple(TotalCoupleCount) = WorkStateData.Couple(i) AndAlso WorkStateData.Sex(TotalCoupleCount) = WorkStateData.Sex(i) Then
                                MoreCouples = True
                                WorkStateData.Couple(TotalCoupleCount) += 2
                            End If
                        Next
                    End While

                    ' The couple faces as the Person when that is 0 to 3, otherwise as the partner
                    ' when the partner's facing is 0 to 3, 130 or 131. Failing both, it keeps the
                    ' Person's facing.
                    Select Case CallDataHold.Facing(Person)
                        Case 0, 1, 2, 3
                            WorkStateData.Facing(TotalCoupleCount) = CallDataHold.Facing(Person)
                        Case Else
                            Select Case CallDataHold.Facing(dx)
                                Case 1, 3, 0, 2, 131, 130
                                    WorkStateData.Facing(TotalCoupleCount) = CallDataHold.Facing(dx)
                                Case Else
                                    WorkStateData.Facing(TotalCoupleCount) = CallDataHold.Facing(Person)
                            End Select
                    End Select
                    ' Roll survives only when both dancers agree; otherwise it is 0.
                    If CallDataHold.Roll(Person) = CallDataHold.Roll(dx) Then
                        WorkStateData.Roll(TotalCoupleCount) = CallDataHold.Roll(Person)
                    Else
                        WorkStateData.Roll(TotalCoupleCount) = 0
                    End If
                    WorkStateData.Active(TotalCoupleCount) = CallDataHold.Active(Person) Or CallDataHold.Active(dx)
                    ' The dancers are ordered so that, if the call leaves the couple's facing
                    ' unchanged, the expansion below puts each dancer back on its own side.
                    ' Example: same X and facing 0 make CoupleType 1 with FirstPerson at the
                    ' smaller Y. Expansion case 1 with facing 0 then puts FirstPerson at Y-1 and
                    ' LastPerson at Y+1. A couple that turns takes its dancers round with it.
                    FirstPerson = Person
                    LastPerson = dx
                    If CallDataHold.X(Person) = CallDataHold.X(dx) Then
                        Select Case CallDataHold.Facing(Person)
                            Case 0, 2, 130
                                CoupleType(TotalCoupleCount) = 1
                                If CallDataHold.Facing(Person) = 0 Then
                                    If CallDataHold.Y(FirstPerson) > CallDataHold.Y(LastPerson) Then
                                        JX = FirstPerson
                                        FirstPerson = LastPerson
                                        LastPerson = JX
                                    End If
                                Else
                                    If CallDataHold.Y(FirstPerson) < CallDataHold.Y(LastPerson) Then
                                        JX = FirstPerson
                                        FirstPerson = LastPerson
                                        LastPerson = JX
                                    End If
                                End If

                            Case Else
                                CoupleType(TotalCoupleCount) = 2
                                If CallDataHold.Facing(Person) = 1 Then
                                    If CallDataHold.Y(FirstPerson) > CallDataHold.Y(LastPerson) Then
                                        JX = FirstPerson
                                        FirstPerson = LastPerson
                                        LastPerson = JX
                                    End If
                                Else
                                    If CallDataHold.Y(FirstPerson) < CallDataHold.Y(LastPerson) Then
                                        JX = FirstPerson
                                        FirstPerson = LastPerson
                                        LastPerson = JX
                                    End If
                                End If
                        End Select
                    ElseIf CallDataHold.Y(Person) = CallDataHold.Y(dx) Then
                        Select Case CallDataHold.Facing(Person)
                            Case 0, 2, 130
                                CoupleType(TotalCoupleCount) = 2
                                If CallDataHold.Facing(Person) = 0 Then
                                    If CallDataHold.X(FirstPerson) < CallDataHold.X(LastPerson) Then
                                        JX = FirstPerson
                                        FirstPerson = LastPerson
                                        LastPerson = JX
                                    End If
                                Else
                                    If CallDataHold.X(FirstPerson) > CallDataHold.X(LastPerson) Then
                                        JX = FirstPerson
                                        FirstPerson = LastPerson
                                        LastPerson = JX
                                    End If
                                End If
                            Case Else
                                CoupleType(TotalCoupleCount) = 1
                                If CallDataHold.Facing(Person) = 1 Then
                                    If CallDataHold.X(FirstPerson) > CallDataHold.X(LastPerson) Then
                                        JX = FirstPerson
                                        FirstPerson = LastPerson
                                        LastPerson = JX
                                    End If
                                Else
                                    If CallDataHold.X(FirstPerson) < CallDataHold.X(LastPerson) Then
                                        JX = FirstPerson
                                        FirstPerson = LastPerson
                                        LastPerson = JX
                                    End If
                                End If

                        End Select
                    Else
                        ' Diagonal couple.  Determine the type based only on
                        '    the first person in the couple.
                        FacingCouple = False
                        If CallDataHold.X(Person) > CallDataHold.X(dx) AndAlso CallDataHold.Y(Person) < CallDataHold.Y(dx) Then
                            FacingCouple = True
                        ElseIf CallDataHold.X(dx) > CallDataHold.X(Person) AndAlso CallDataHold.Y(dx) < CallDataHold.Y(Person) Then
                            FacingCouple = True
                        End If
                        If FacingCouple Then
                            Select Case CallDataHold.Facing(Person)
                                Case 0, 2, 130
                                    CoupleType(TotalCoupleCount) = 3
                                Case Else
                                    CoupleType(TotalCoupleCount) = 4
                            End Select
                            Select Case CallDataHold.Facing(Person)
                                Case 0, 3
                                    If CallDataHold.X(FirstPerson) < CallDataHold.X(LastPerson) Then
                                        JX = FirstPerson
                                        FirstPerson = LastPerson
                                        LastPerson = JX
                                    End If
                                Case Else
                                    If CallDataHold.X(FirstPerson) > CallDataHold.X(LastPerson) Then
                                        JX = FirstPerson
                                        FirstPerson = LastPerson
                                        LastPerson = JX
                                    End If
                            End Select
                        Else
                            Select Case CallDataHold.Facing(Person)
                                Case 0, 2, 130
                                    CoupleType(TotalCoupleCount) = 4
                                Case Else
                                    CoupleType(TotalCoupleCount) = 3
                            End Select
                            Select Case CallDataHold.Facing(Person)
                                Case 2, 3
                                    If CallDataHold.X(FirstPerson) < CallDataHold.X(LastPerson) Then
                                        JX = FirstPerson
                                        FirstPerson = LastPerson
                                        LastPerson = JX
                                    End If
                                Case Else
                                    If CallDataHold.X(FirstPerson) > CallDataHold.X(LastPerson) Then
                                        JX = FirstPerson
                                        FirstPerson = LastPerson
                                        LastPerson = JX
                                    End If
                            End Select
                        End If
                    End If

                    NewPeopleCouples(TotalCoupleCount, 1) = FirstPerson
                    NewPeopleCouples(TotalCoupleCount, 2) = LastPerson
                End If
            Next

            ' For these commands every couple becomes type 5, and each dancer keeps the side it
            ' started on, whatever the facing. XD and YD are +1, -1 or 0 per axis. Example:
            ' FirstPerson at X=1 and LastPerson at X=3 give XD -1 and +1. A couple ending at
            ' doubled X=c then places them at c-1 and c+1.
            Select Case CommandHold
                Case 273, 948, 983, 1150
                    For Person = 1 To PassedStateData.NDancer \ 2
                        CoupleType(Person) = 5 'keep the offsets of the dancers in the couple
                        CoupleDancer1 = NewPeopleCouples(Person, 1)
                        CoupleDancer2 = NewPeopleCouples(Person, 2)

                        If CoupleDancer1 = -1 Or CoupleDancer2 = -1 Then GoTo NE_X
                        If CallDataHold.X(CoupleDancer1) = CallDataHold.X(CoupleDancer2) Then
                            JX = 0
                        ElseIf CallDataHold.X(CoupleDancer1) < CallDataHold.X(CoupleDancer2) Then
                            JX = -1
                        Else
                            JX = 1
                        End If
                        XD(CoupleDancer1) = JX
                        XD(CoupleDancer2) = -JX

                        If CallDataHold.Y(CoupleDancer1) = CallDataHold.Y(CoupleDancer2) Then
                            JX = 0
                        ElseIf CallDataHold.Y(CoupleDancer1) < CallDataHold.Y(CoupleDancer2) Then
                            JX = -1
                        Else
                            JX = 1
                        End If
                        YD(CoupleDancer1) = JX
                        YD(CoupleDancer2) = -JX
                    Next
            End Select

            ' Every couple slot must hold two dancers before the call runs.
            For Person = 1 To PassedStateData.NDancer \ 2
                CoupleDancer1 = NewPeopleCouples(Person, 1)
                If CoupleDancer1 <= 0 Then GoTo NE_X
                CoupleDancer2 = NewPeopleCouples(Person, 2)
                If CoupleDancer2 <= 0 Then GoTo NE_X

            Next
            '
            ' Success!
            '
            If ECR.DebugFlag Then ECR.WhatStr = "AS COUPLES extrapolation"
            ' Integer division: the couple formation has half as many dancers.
            WorkStateData.NDancer = Convert.ToInt16(PassedStateData.NDancer \ 2)
            WorkStateData.RotationValue = CallDataHold.RotationValue
            WorkStateData.CircularFlag = CallDataHold.CircularFlag
            WorkStateData.HexFlag = CallDataHold.HexFlag
            WorkStateData.OrigNDancer = CallDataHold.OrigNDancer
            ShapeX1 = WorkStateData.X(1)
            ShapeX2 = ShapeX1
            ShapeY1 = WorkStateData.Y(1)
            ShapeY2 = ShapeY1
            For Person = 2 To WorkStateData.NDancer
                If WorkStateData.X(Person) < ShapeX1 Then ShapeX1 = WorkStateData.X(Person)
                If WorkStateData.X(Person) > ShapeX2 Then ShapeX2 = WorkStateData.X(Person)
                If WorkStateData.Y(Person) < ShapeY1 Then ShapeY1 = WorkStateData.Y(Person)
                If WorkStateData.Y(Person) > ShapeY2 Then ShapeY2 = WorkStateData.Y(Person)
            Next

            'Too many dancers? If so, try D&C.
            If Not (ShapeX1 = -ShapeX2) Or Not (ShapeY1 = -ShapeY2) Then
                MaxDancersRequired = GetNDancersRequired(LeadingHandl, NLeadingHandl)
                If MaxDancersRequired < WorkStateData.NDancer Then
                    DivideAndConquer(ECR, PassedStateData, NewStateData, PassedHandl, PassedNHandl, FoundInfoRec, MaxDancersRequired, False, False, XeqMask)
                    If FoundInfoRec.FoundFlag Then GoTo NE_X
                End If
            End If

            ' The call runs on the couple formation, and its result lands in OriginalState.
            ExecuteCall(ECR, WorkStateData, OriginalState, LeadingHandl, NLeadingHandl, FoundInfoRec, SavedXeqMask)
            If DebugFg Then ExecDebugTwo(DebugFg, "ExtrapolateAsCouples", ECR, WorkStateData, OriginalState, LeadingHandl, NLeadingHandl, FoundInfoRec, SavedXeqMask, "After ExecuteCall")
            If FoundInfoRec.FoundFlag Then
                'Convert to single dancers
                For Person = 1 To PassedStateData.NDancer
                    Select Case OriginalState.Facing(Person)
                        Case 131
                            OriginalState.Facing(Person) = 1
                        Case 130
                            OriginalState.Facing(Person) = 0
                    End Select
                Next

                ' Rebuilds the flags for the doubled grid. Even cells, where couples sit, always
                ' stay. Odd cells start unused and are marked used at 812 by each expanded dancer,
                ' so the compression below removes only odd columns and rows that nobody occupies.
                For DB = -30 To 30 Step 2
                    DancerX1(31 + DB) = True
                    DancerY1(31 + DB) = True
                Next
                For DB = -31 To 31 Step 2
                    DancerX1(31 + DB) = False
                    DancerY1(31 + DB) = False
                Next
                For Person = 1 To OriginalState.NDancer

                    ' Doubling puts every couple on even coordinates, so its two dancers can sit
                    ' at ±1 on odd ones. Example: a couple at (1,0) facing 0 with CoupleType 1
                    ' becomes (2,0). Its dancers go to (2,-1) and (2,1).
                    OriginalState.X(Person) = OriginalState.X(Person) * 2
                    OriginalState.Y(Person) = OriginalState.Y(Person) * 2
                    JX = NewPeopleCouples(Person, 1)
                    JX2 = NewPeopleCouples(Person, 2)

                    Select Case CoupleType(Person)
                        Case 5
                            NewStateData.X(JX) = Convert.ToInt16(OriginalState.X(Person) + XD(JX))
                            NewStateData.Y(JX) = Convert.ToInt16(OriginalState.Y(Person) + YD(JX))
                            NewStateData.X(JX2) = Convert.ToInt16(OriginalState.X(Person) + XD(JX2))
                            NewStateData.Y(JX2) = Convert.ToInt16(OriginalState.Y(Person) + YD(JX2))

                        Case 1
                            Select Case OriginalState.Facing(Person)
                                Case 1, 131
                                    NewStateData.X(JX) = OriginalState.X(Person) - 1
                                    NewStateData.Y(JX) = OriginalState.Y(Person)
                                    NewStateData.X(JX2) = OriginalState.X(Person) + 1
                                    NewStateData.Y(JX2) = OriginalState.Y(Person)
                                Case 3
                                    NewStateData.X(JX) = OriginalState.X(Person) + 1
                                    NewStateData.Y(JX) = OriginalState.Y(Person)
                                    NewStateData.X(JX2) = OriginalState.X(Person) - 1
                                    NewStateData.Y(JX2) = OriginalState.Y(Person)
                                Case 0, 130
                                    NewStateData.X(JX) = OriginalState.X(Person)
                                    NewStateData.Y(JX) = OriginalState.Y(Person) - 1
                                    NewStateData.X(JX2) = OriginalState.X(Person)
                                    NewStateData.Y(JX2) = OriginalState.Y(Person) + 1
                                Case 2
                                    NewStateData.X(JX) = OriginalState.X(Person)
                                    NewStateData.Y(JX) = OriginalState.Y(Person) + 1
                                    NewStateData.X(JX2) = OriginalState.X(Person)
                                    NewStateData.Y(JX2) = OriginalState.Y(Person) - 1
                            End Select
                        Case 2
                            Select Case OriginalState.Facing(Person)
                                Case 1, 131
                                    NewStateData.X(JX) = OriginalState.X(Person)
                                    NewStateData.Y(JX) = OriginalState.Y(Person) - 1
                                    NewStateData.X(JX2) = OriginalState.X(Person)
                                    NewStateData.Y(JX2) = OriginalState.Y(Person) + 1
                                Case 3
                                    NewStateData.X(JX) = OriginalState.X(Person)
                                    NewStateData.Y(JX) = OriginalState.Y(Person) + 1
                                    NewStateData.X(JX2) = OriginalState.X(Person)
                                    NewStateData.Y(JX2) = OriginalState.Y(Person) - 1
                                Case 0, 130
                                    NewStateData.X(JX) = OriginalState.X(Person) + 1
                                    NewStateData.Y(JX) = OriginalState.Y(Person)
                                    NewStateData.X(JX2) = OriginalState.X(Person) - 1
                                    NewStateData.Y(JX2) = OriginalState.Y(Person)
                                Case 2
                                    NewStateData.X(JX) = OriginalState.X(Person) - 1
                                    NewStateData.Y(JX) = OriginalState.Y(Person)
                                    NewStateData.X(JX2) = OriginalState.X(Person) + 1
                                    NewStateData.Y(JX2) = OriginalState.Y(Person)
                            End Select
                        Case 3
                            Select Case OriginalState.Facing(Person)
                                Case 1
                                    NewStateData.X(JX) = OriginalState.X(Person) - 1
                                    NewStateData.Y(JX) = OriginalState.Y(Person) - 1
                                    NewStateData.X(JX2) = OriginalState.X(Person) + 1
                                    NewStateData.Y(JX2) = OriginalState.Y(Person) + 1
                                Case 3
                                    NewStateData.X(JX) = OriginalState.X(Person) + 1
                                    NewStateData.Y(JX) = OriginalState.Y(Person) + 1
                                    NewStateData.X(JX2) = OriginalState.X(Person) - 1
                                    NewStateData.Y(JX2) = OriginalState.Y(Person) - 1
                                Case 0
                                    NewStateData.X(JX) = OriginalState.X(Person) + 1
                                    NewStateData.Y(JX) = OriginalState.Y(Person) - 1
                                    NewStateData.X(JX2) = OriginalState.X(Person) - 1
                                    NewStateData.Y(JX2) = OriginalState.Y(Person) + 1
                                Case 2
                                    NewStateData.X(JX) = OriginalState.X(Person) - 1
                                    NewStateData.Y(JX) = OriginalState.Y(Person) + 1
                                    NewStateData.X(JX2) = OriginalState.X(Person) + 1
                                    NewStateData.Y(JX2) = OriginalState.Y(Person) - 1

                            End Select
                        Case 4
                            Select Case OriginalState.Facing(Person)
                                Case 1
                                    NewStateData.X(JX) = OriginalState.X(Person) - 1
                                    NewStateData.Y(JX) = OriginalState.Y(Person) + 1
                                    NewStateData.X(JX2) = OriginalState.X(Person) + 1
                                    NewStateData.Y(JX2) = OriginalState.Y(Person) - 1
                                Case 3
                                    NewStateData.X(JX) = OriginalState.X(Person) + 1
                                    NewStateData.Y(JX) = OriginalState.Y(Person) - 1
                                    NewStateData.X(JX2) = OriginalState.X(Person) - 1
                                    NewStateData.Y(JX2) = OriginalState.Y(Person) + 1
                                Case 0
                                    NewStateData.X(JX) = OriginalState.X(Person) - 1
                                    NewStateData.Y(JX) = OriginalState.Y(Person) - 1
                                    NewStateData.X(JX2) = OriginalState.X(Person) + 1
                                    NewStateData.Y(JX2) = OriginalState.Y(Person) + 1
                                Case 2
                                    NewStateData.X(JX) = OriginalState.X(Person) + 1
                                    NewStateData.Y(JX) = OriginalState.Y(Person) + 1
                                    NewStateData.X(JX2) = OriginalState.X(Person) - 1
                                    NewStateData.Y(JX2) = OriginalState.Y(Person) - 1
                            End Select
                        ' An unknown couple type abandons the routine, with NewStateData already
                        ' partly rewritten.
                        Case Else
                            GoTo NE_X
                    End Select

                    DancerX1(31 + NewStateData.X(JX)) = True
                    DancerY1(31 + NewStateData.Y(JX)) = True 'Diagonal can occupy both positions
                    DancerX1(31 + NewStateData.X(JX2)) = True
                    DancerY1(31 + NewStateData.Y(JX2)) = True
                    ' Both dancers inherit the couple's facing, roll and active state.
                    NewStateData.Facing(JX) = OriginalState.Facing(Person)
                    NewStateData.Roll(JX) = OriginalState.Roll(Person)
                    NewStateData.Active(JX) = OriginalState.Active(Person)
                    NewStateData.Facing(JX2) = OriginalState.Facing(Person)
                    NewStateData.Roll(JX2) = OriginalState.Roll(Person)
                    NewStateData.Active(JX2) = OriginalState.Active(Person)
                Next
                If DebugFg Then Call StateDataDebugMsg(Nothing, "ExtrapolateAsCouples- after Expand Dancers", NewStateData)

                DoSearchX1 = True
                DoSearchX2 = True
                Select Case LeadingHandl(1)
                    Case 754, 756
                        LongAxisIndicator = StateDataToLongAxisIndicator(NewStateData)
                End Select
                'Compress locations to something that looks like normal
                'position coordinates.
                For KK = 1 To PassedStateData.NDancer
                    If DoSearchX1 Then
                        JX = NewStateData.X(KK)
                        dx = 0
                        If JX < 0 Then
                            For JY = JX + 1 To -1
                                If DancerX1(31 + JY) = False Then dx = dx + 1
                            Next
                        ElseIf JX > 0 Then
                            For JY = 1 To JX - 1
                                If DancerX1(31 + JY) = False Then dx = dx - 1
                            Next
                        End If
                        NewStateData.X(KK) = Convert.ToInt16(JX + dx)
                    End If
                    If DoSearchX2 Then
                        JX = NewStateData.Y(KK)
                        dx = 0
                        If JX < 0 Then
                            For JY = JX + 1 To -1
                                If DancerY1(31 + JY) = False Then dx = dx + 1
                            Next
                        ElseIf JX > 0 Then
                            For JY = 1 To JX - 1
                                If DancerY1(31 + JY) = False Then dx = dx - 1
                            Next
                        End If
                        NewStateData.Y(KK) = Convert.ToInt16(JX + dx)
                    End If
                Next

                If DebugFg Then Call StateDataDebugMsg(Nothing, "ExtrapolateAsCouples- after Collapse Coordinates", NewStateData)

                'If number of dancers is 8, and the coordinates fit the pattern below,
                '      pull the coordinates at 2 in to 1.
                If PassedStateData.NDancer = 8 Then
                    ChkVert = True
                    For JX = 1 To PassedStateData.NDancer
                        X1 = Abs(NewStateData.X(JX))
                        Y1 = Abs(NewStateData.Y(JX))
                        If X1 = 3 Or X1 = 2 Then
                            If Y1 <> 1 Then ChkVert = False
                        ElseIf X1 = 1 Then
                            If Not (Y1 = 3 Or Y1 = 2) Then ChkVert = False
                        Else
                            ChkVert = False
                        End If
                    Next
                    If ChkVert Then
                        For JX = 1 To PassedStateData.NDancer
                            X1 = Abs(NewStateData.X(JX))
                            Y1 = Abs(NewStateData.Y(JX))
                            If X1 = 2 Then
                                If NewStateData.X(JX) < 0 Then
                                    NewStateData.X(JX) = -1
                                Else
                                    NewStateData.X(JX) = 1
                                End If
                            ElseIf Y1 = 2 Then
                                If NewStateData.Y(JX) < 0 Then
                                    NewStateData.Y(JX) = -1
                                Else
                                    NewStateData.Y(JX) = 1
                                End If
                            End If
                        Next
                    End If
                End If
                ' For the type-5 commands, a rotation change on the couple formation clears the
                ' result. The other commands take over the rotation of the couple result.
                Select Case CommandHold
                    Case 273, 948, 983, 1150
                        If NewStateData.RotationValue <> OriginalState.RotationValue Then _
                            FoundInfoClear(FoundInfoRec, 123400037)
                    Case Else
                        NewStateData.RotationValue = OriginalState.RotationValue
                End Select
            End If

        Catch exp As Exception
            ' Exceptions, including a Convert.ToInt16 overflow, are reported and then fall through
            ' to NE_X. The call stack is still popped there.
            ExceptionMessage(exp, "")
        End Try
' Single exit point. CallStackPush at the top is matched only by the CallStackPop here, so every
' early exit must jump to NE_X rather than leave the Sub directly. A pairing failure that reaches
' NE_X before ExecuteCall runs leaves FoundInfoRec as FoundInfoClear left it at entry.
NE_X:
        If DebugFg Or ECR.DebugFlag Then ExecDebugRoutineExit(ECR.DebugFlag, "ExtrapolateAsCouples", ECR, PassedStateData, NewStateData, PassedHandl, PassedNHandl, FoundInfoRec, XeqMask)
        CallStackPop("ExtrapolateAsCouples")
    End Sub 'ExtrapolateAsCouples

End Module
