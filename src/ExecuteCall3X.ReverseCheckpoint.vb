Option Strict Off
Option Explicit On

Imports System.Math

Partial Module ExecuteCall3X

    Public Sub ExtrapolateReverseCheckpoint( _
    ByRef ECR As ExecuteCall1X.ExecuteCallRecord, _
    ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, _
    ByRef NewStateData As DatabaseCsdsX.StateDataRecord, _
    ByRef PassedHandl() As Short, _
    ByRef PassedNHandl As Integer, _
    ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, _
    ByVal XeqMask As ExecuteCall1X.XEQ)
        '**********************************************************************************************
        Dim ExtStateL As ExecuteCall1X.FoundInfoRecord
        ExecuteCall1X.CalLStackPush("ExtrapolateReverseCheckpoint")
        '
        Dim ReverseStart As DatabaseCsdsX.StateDataRecord
        Dim ReverseStartOneEighth As DatabaseCsdsX.StateDataRecord
        Dim xx As Integer
        Dim DanceProgram As Short
        Dim HasParts As Integer
        '
        Dim TStack As DatabaseCsdsX.StateDataRecord
        Dim MaxXCoord As Integer
        Dim MaxYCoord As Integer
        Dim MinXCoord As Integer
        Dim MinYCoord As Integer
        Dim i As Integer
        Dim ii As Integer
        Dim ArgIdT As Integer
        Dim ArgIdN As Integer
        Dim ArgIdX As Integer
        Dim ArgHdl(0 To MAX_N_HANDL) As Short
        Dim ArgHdlN As Integer
        Dim CardinalMode As Boolean
        Dim Unrotate As Integer
        Dim mxc As Integer
        Dim mnc As Integer
        Dim MaxXCoordU As Integer
        Dim MinXCoordU As Integer
        Dim MaxXCoordT As Integer
        Dim MinXCoordT As Integer
        Dim BaseNdP As Integer
        Dim BaseNdX As Integer
        '
        ReverseStart.Initialize()
        ReverseStartOneEighth.Initialize()
        TStack.Initialize()
        Dim NHandle(0 To 16) As Integer
        '
        Try
            FoundInfoClear(FoundInfoRec, 123400090)
            '
            '*** a valid handle
            '
            DanceProgram = PassedHandl(1)
            ' The first handle must be 828; any other call exits here with FoundInfoRec still
            ' cleared, so the caller sees no result.
            If (DanceProgram <> 828) Then GoTo Continue_Sub
            '
            Dim FoundSplitTheMiddle As Integer = -1
            ' The scan runs over indices 2 to PassedNHandl, because i is bumped before each test,
            ' and stops at the first 32764 token.
            i = 1
            Do While (i < PassedNHandl)
                i = i + 1
                If (PassedHandl(i) = 32764) Then
                    '*** find word SPLIT THE MIDDLE
                    FoundSplitTheMiddle = i
                    Exit Do
                End If
            Loop
            If (FoundSplitTheMiddle = -1) Then GoTo Continue_Sub

            Dim add As ExecuteCall1X.XEQ
            add = XeqMask

            If (ECR.DebugFlag) Then ECR.WhatStr = "ExtrapolateReverseCheckpoint"
            '
            '*** FIND THE PART THAT IT ACTS ON
            '
            ArgHdlN = 1
            ArgHdl(1) = 1438
            ' BaseNdP must come back as exactly 4 and BaseNdX must equal the one-token list
            ' length, or the call is not handled.
            Call IdDancersFromHandleList(ArgHdl, ArgHdlN, PassedStateData, NHandle, BaseNdP, BaseNdX)
            If (BaseNdX <> ArgHdlN) Then GoTo Continue_Sub
            If (BaseNdP <> 4) Then GoTo Continue_Sub

            '*** Make a table of the UNSELECTED (necessary) people.
            '

            Dim UnselectedDancerTable(PassedStateData.NDancer) As Integer
            ' Table rule: 0 means not placed yet, a positive value is the dancer's slot in the
            ' first sub-call, and a negative value is minus its slot in the second sub-call.
            For ii = 1 To PassedStateData.NDancer
                UnselectedDancerTable(ii) = 0
            Next

            ArgIdN = 0
            ' Tokens between the header and the separator form the first sub-call; if there are
            ' none, exit.
            For ii = 2 To FoundSplitTheMiddle - 1
                ArgIdN = ArgIdN + 1
                ArgHdl(ArgIdN) = PassedHandl(ii)
            Next
            If (ArgIdN <= 0) Then GoTo Continue_Sub

            ' Clear the tail so tokens left over from the longer list do not follow the new list.
            For i = ArgIdN + 1 To MAX_N_HANDL
                ArgHdl(i) = 0
            Next i
            ' The four selected dancers are packed into slots 1 to 4, and the table remembers each
            ' one's slot.
            For xx = 1 To BaseNdP
                HasParts = NHandle(xx)
                UnselectedDancerTable(HasParts) = xx
                StateDataAssignItem(ReverseStart, xx, PassedStateData, HasParts)
                ReverseStart.Active(xx) = True
            Next

            ReverseStart.NDancer = BaseNdP
            ReverseStart.RotationValue = PassedStateData.RotationValue
            ReverseStart.HexFlag = PassedStateData.HexFlag
            ReverseStart.OrigNDancer = PassedStateData.OrigNDancer

            ' First sub-call on the selected four only; its result stays in ReverseStartOneEighth
            ' for the merge.
            ExecuteCall1X.ExecuteCall(ECR, ReverseStart, ReverseStartOneEighth, ArgHdl, ArgIdN, ExtStateL, add)
            If (ExtStateL.FoundFlag = False) Then GoTo Continue_Sub

            '*** ROLL THEM INTO A READY-TO-WORK SPOT
            '
            Unrotate = StateDataRoutinesX.StateDataToLongAxisIndicator(ReverseStartOneEighth)
            ' An indicator of 0 gives no long axis to spread along, so exit. A value of 1 means X
            ' is the long axis, otherwise Y is.
            If (Unrotate = 0) Then GoTo Continue_Sub
            CardinalMode = (Unrotate = 1)

            '*** Make an empty formation.
            '

            ArgIdN = 0
            ' Tokens after the separator form the second sub-call.
            For ii = FoundSplitTheMiddle + 1 To PassedNHandl
                ArgIdN = ArgIdN + 1
                ArgHdl(ArgIdN) = PassedHandl(ii)
            Next
            If (ArgIdN <= 0) Then GoTo Continue_Sub

            For i = ArgIdN + 1 To MAX_N_HANDL
                ArgHdl(i) = 0
            Next i

            '*** Make a table filled with 0 and range of negative spots.
            '
            ArgIdT = 0
            ' Every dancer not placed above gets a negative entry, so after this loop no table
            ' entry is 0.
            For ii = 1 To PassedStateData.NDancer
                If (UnselectedDancerTable(ii) = 0) Then
                    ArgIdT = ArgIdT + 1
                    '*** Make a negative entry.
                    UnselectedDancerTable(ii) = -ArgIdT
                    ' ReverseStart is reused here, which works only because the first sub-call has
                    ' finished with it; NDancer is reset further down.
                    StateDataAssignItem(ReverseStart, ArgIdT, PassedStateData, ii) 'use as source temporarily
                    ReverseStart.Active(ArgIdT) = True
                End If
            Next
            ReverseStart.RotationValue = PassedStateData.RotationValue
            ReverseStart.HexFlag = PassedStateData.HexFlag
            ReverseStart.OrigNDancer = PassedStateData.OrigNDancer

            ArgIdX = ArgIdT
            '*** compute bounds on the empty spaces
            MinXCoord = 5000
            MinYCoord = 5000
            MaxXCoord = -5000
            MaxYCoord = -5000
            For i = 1 To ArgIdX
                mxc = ReverseStart.X(i)
                If (mxc > 0) Then
                    If (mxc < MinXCoord) Then MinXCoord = mxc
                ElseIf (mxc < 0) Then
                    If (mxc > MaxXCoord) Then MaxXCoord = mxc
                End If
                mnc = ReverseStart.Y(i)
                If (mnc > 0) Then
                    If (mnc < MinYCoord) Then MinYCoord = mnc
                ElseIf (mnc < 0) Then
                    If (mnc > MaxYCoord) Then MaxYCoord = mnc
                End If
            Next i
            '*** separate the empty spaces as much as possible
            For i = 1 To ArgIdX
                mxc = ReverseStart.X(i)
                If (mxc > 0) Then
                    mxc = mxc - (MinXCoord - 1)
                ElseIf (mxc < 0) Then
                    mxc = mxc - (MaxXCoord + 1)
                End If
                ReverseStart.X(i) = mxc
                mnc = ReverseStart.Y(i)
                If (mnc > 0) Then
                    mnc = mnc - (MinYCoord - 1)
                ElseIf (mnc < 0) Then
                    mnc = mnc - (MaxYCoord + 1)
                End If
                ReverseStart.Y(i) = mnc
            Next i
            ReverseStart.NDancer = ArgIdX
            ReverseStart.OrigNDancer = PassedStateData.OrigNDancer

            ' Second sub-call on the outside group, with its result in TStack.
            ExecuteCall1X.ExecuteCall(ECR, ReverseStart, TStack, ArgHdl, ArgIdN, ExtStateL, add)
            If (ExtStateL.FoundFlag = False) Then GoTo Continue_Sub

            '*** FIND THE MAX AND MIN OF THE SELECTED DANCERS.
            '
            MinXCoordU = 5000
            MaxXCoordU = 0
            MaxXCoord = 0
            MinXCoord = -5000

            For ii = 1 To BaseNdP
                If (CardinalMode = True) Then
                    mxc = ReverseStartOneEighth.X(ii)
                Else
                    mxc = ReverseStartOneEighth.Y(ii)
                End If

                If (mxc > 0) Then
                    If (mxc > MaxXCoordU) Then MaxXCoordU = mxc
                    If (mxc < MinXCoordU) Then MinXCoordU = mxc
                ElseIf (mxc < 0) Then
                    If (mxc > MinXCoord) Then MinXCoord = mxc
                    If (mxc < MaxXCoord) Then MaxXCoord = mxc
                Else
                    '*** from centers? Forget about it.
                    MinXCoordU = 0
                    MinXCoord = 0
                End If
            Next ii

            '*** Put some space between what has roll and what doesn't.
            MaxXCoordT = 0
            MinXCoordT = 0
            For ii = 1 To ArgIdX
                If (CardinalMode = True) Then
                    mxc = TStack.X(ii)
                Else
                    mxc = TStack.Y(ii)
                End If

                If (mxc > 0) Then
                    If (mxc > MaxXCoordT) Then MaxXCoordT = mxc
                    mxc = mxc + MinXCoordU + 2 - 1
                ElseIf (mxc < 0) Then
                    If (mxc < MinXCoordT) Then MinXCoordT = mxc
                    mxc = mxc + MinXCoord - 2 + 1
                Else
                    GoTo Continue_Sub
                End If
                If (CardinalMode = True) Then
                    TStack.X(ii) = mxc
                Else
                    TStack.Y(ii) = mxc
                End If
            Next ii

            ' Selected dancers at the innermost spot keep their place; those farther out are
            ' pushed past the outside group's old extent. Example: MaxXCoordT = 3 moves a selected
            ' dancer at 3 to 7.
            For ii = 1 To BaseNdP
                If (CardinalMode = True) Then
                    mxc = ReverseStartOneEighth.X(ii)
                Else
                    mxc = ReverseStartOneEighth.Y(ii)
                End If

                If (mxc > MinXCoordU) Then
                    mxc = mxc + MaxXCoordT + 1
                ElseIf (mxc < MinXCoord) Then
                    mxc = mxc + MinXCoordT - 1
                End If
                If (CardinalMode = True) Then
                    ReverseStartOneEighth.X(ii) = mxc
                Else
                    ReverseStartOneEighth.Y(ii) = mxc
                End If
            Next ii

            ' The two results are merged coordinate by coordinate, so they must share one rotation
            ' value.
            If (ReverseStartOneEighth.RotationValue <> TStack.RotationValue) Then GoTo Continue_Sub

            '*** JADE IF SOMETHING HAPPENED
            '
            For ii = 1 To PassedStateData.NDancer

                ' Dancers with positive entries come from the first sub-call and are marked
                ' inactive; dancers with negative entries come from the second and are marked
                ' active.
                If (UnselectedDancerTable(ii) > 0) Then
                    StateDataAssignItem(NewStateData, ii, ReverseStartOneEighth, UnselectedDancerTable(ii))
                    NewStateData.Active(ii) = False
                ElseIf (UnselectedDancerTable(ii) < 0) Then

                    StateDataAssignItem(NewStateData, ii, TStack, -UnselectedDancerTable(ii))
                    NewStateData.Active(ii) = True
                End If
            Next ii
            NewStateData.RotationValue = ReverseStartOneEighth.RotationValue
            NewStateData.NDancer = PassedStateData.NDancer
            NewStateData.OrigNDancer = PassedStateData.OrigNDancer

            ' ExtStateL now holds the record from the second sub-call; the first one's was
            ' overwritten.
            FoundInfoRec = ExtStateL
            '
            If (ECR.DebugFlag = True) AndAlso (FoundInfoRec.FoundFlag = True) Then
                ExecDebug.ExecDebugOne("ExtrapolateReverseCheckpoint", ECR, XeqMask, NewStateData, "REVERSE CHECKPOINT", 3)
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
' Every early exit, a caught exception and normal completion all reach this pop, which balances
' the push at the top.
Continue_Sub:
        ExecuteCall1X.CallStackPop("ExtrapolateReverseCheckpoint")
        '
    End Sub

    Public Sub ExtrapolateOutsidesCounterRotate( _
    ByRef ECR As ExecuteCall1X.ExecuteCallRecord, _
    ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, _
    ByRef NewStateData As DatabaseCsdsX.StateDataRecord, _
    ByRef PassedHandl() As Short, _
    ByRef PassedNHandl As Integer, _
    ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, _
    ByVal XeqMask As ExecuteCall1X.XEQ)
        '**********************************************************************************************
        Dim ExtState As ExecuteCall1X.FoundInfoRecord
        ExecuteCall1X.CalLStackPush("ExtrapolateOutsidesCounterRotate")

        Dim ArgIdL(16) As Boolean
        Dim ArgIdI(16) As Integer
        Dim ArgHdl(MAX_N_HANDL) As Short
        Dim ArgIdN As Integer
        Dim ArgIdX As Integer
        Dim ArgIdT As Integer
        Dim ArgPHdl As Integer
        '
        Dim i As Integer
        '
        Dim LineLocT(16) As Boolean
        Dim ColLocT(16) As Boolean
        Dim GoesToCoord As Integer
        Dim LincLocate As Integer
        Dim LaincLocate As Integer
        Dim LcolLocate As Integer
        Dim LrowLocate As Integer
        Dim DistToEdgeT As Integer
        Dim xChange As Boolean
        Dim TestDist As Integer
        Dim TestLoc As Integer

        Dim XCoord As Integer
        Dim YCoord As Integer
        Dim BaseStateDa As DatabaseCsdsX.StateDataRecord
        Dim ff As DatabaseCsdsX.StateDataRecord
        Dim ERC As DatabaseCsdsX.StateDataRecord

        BaseStateDa.Initialize()
        ff.Initialize()
        ERC.Initialize()

        Dim add As ExecuteCall1X.XEQ
        Try
            ' Cleared first so every GoTo Continue_Sub leaves a not-found result.
            FoundInfoClear(FoundInfoRec, 123400085)

            add = XeqMask
            ' PassedHandl must have an upper bound of at least MAX_N_HANDL. An
            ' IndexOutOfRangeException lands in the Catch.
            For i = 1 To MAX_N_HANDL
                ArgHdl(i) = PassedHandl(i)
            Next i

            ' *** WE GET ALL THE DANCERS

            ArgIdX = PassedNHandl
            ' ArgIdI gets the selected dancer numbers and ArgIdN their count; ArgIdT is later the
            ' count passed to RemoveLeadingTokens.
            Call IdDancersFromHandleList(ArgHdl, ArgIdX, PassedStateData, ArgIdI, ArgIdN, ArgIdT)

            If (ArgIdT <= 0) Then GoTo Continue_Sub
            ' At least one dancer must be selected and at least one left out.
            If (ArgIdN >= PassedStateData.NDancer) Then GoTo Continue_Sub '*** can not split out all of them
            If (ArgIdN <= 0) Then GoTo Continue_Sub '*** nothing to split out from
            ' ArgIdL, ArgIdI, LineLocT and ColLocT are indexed 0 to 16, so NDancer must not exceed
            ' 16.
            For i = 1 To PassedStateData.NDancer
                ArgIdL(i) = False
            Next i

            For i = 1 To ArgIdN
                ArgIdL(ArgIdI(i)) = True '*** The ones Necessary LineOut or Column OUt
            Next i

            ArgPHdl = ArgIdT
            Call RemoveLeadingTokens(ArgPHdl, PassedHandl, PassedNHandl, ArgHdl, ArgIdX)
            ' After trimming, exactly two tokens must remain: 269 followed by 1487, 1488 or 1489.
            If (ArgIdX <> 2) Then GoTo Continue_Sub
            If (ArgHdl(1) <> 269) Then GoTo Continue_Sub

            Select Case ArgHdl(2)
                Case 1487, 1488, 1489
                    BaseStateDa = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)
                    ' The adjustment works on the copy only; the result is later built from this
                    ' adjusted copy, not from PassedStateData.
                    If (PassedStateData.NDancer = 8) Then
                        Call Adjustments.AdjustDiamondToQuarterTag(BaseStateDa, 1)
                    End If

                    ' This is the bounding box of the unselected dancers. The bounds start at 0,
                    ' so the box always contains the origin.
                    LincLocate = 0
                    LcolLocate = 0
                    LaincLocate = 0
                    LrowLocate = 0
                    For i = 1 To BaseStateDa.NDancer
                        If (ArgIdL(i) = False) Then
                            XCoord = BaseStateDa.X(i)
                            YCoord = BaseStateDa.Y(i)
                            If (XCoord > LcolLocate) Then
                                LcolLocate = XCoord
                            ElseIf (XCoord < LincLocate) Then
                                LincLocate = XCoord
                            End If
                            If (YCoord > LrowLocate) Then
                                LrowLocate = YCoord
                            ElseIf (YCoord < LaincLocate) Then
                                LaincLocate = YCoord
                            End If
                        End If
                    Next i

                    For i = 1 To BaseStateDa.NDancer
                        LineLocT(i) = False
                        ColLocT(i) = False
                    Next i

                    ' A selected dancer beyond the box in X is flagged and pulled in so the first
                    ' spot past the box becomes 1 or -1. Example: LcolLocate = 3 and X = 5 give 5
                    ' - 4 = 1. TestDist holds the distance past the box. Y is handled the same way
                    ' with TestLoc.
                    For i = 1 To ArgIdN
                        GoesToCoord = ArgIdI(i)
                        XCoord = BaseStateDa.X(GoesToCoord)
                        YCoord = BaseStateDa.Y(GoesToCoord)

                        If (XCoord < 0) Then
                            If (XCoord < LincLocate) Then
                                '*** INDICATES THE COLUMN DANCER IS ON
                                LineLocT(GoesToCoord) = True
                                TestDist = Abs(XCoord - LincLocate)
                                XCoord = XCoord - LincLocate + 1
                                If (XCoord >= 0) Then
                                    XCoord = -1
                                End If
                            End If
                        ElseIf (XCoord > 0) Then
                            If (XCoord > LcolLocate) Then
                                '*** INDICATES THE COLUMN DANCER IS ON
                                LineLocT(GoesToCoord) = True
                                TestDist = Abs(XCoord - LcolLocate)
                                XCoord = XCoord - (LcolLocate + 1)
                                If (XCoord <= 0) Then XCoord = 1
                            End If
                        End If

                        If (YCoord < 0) Then
                            If (YCoord < LaincLocate) Then
                                '*** INDICATES THE COLUMN DANCER IS ON
                                ColLocT(GoesToCoord) = True
                                TestLoc = Abs(YCoord - LaincLocate)
                                YCoord = YCoord - LaincLocate + 1
                                If (YCoord >= 0) Then
                                    YCoord = -1
                                End If
                            End If
                        ElseIf (YCoord > 0) Then
                            If (YCoord > LrowLocate) Then
                                '*** INDICATES THE ROW DANCER IS ON
                                ColLocT(GoesToCoord) = True
                                TestLoc = Abs(YCoord - LrowLocate)
                                YCoord = YCoord - (LrowLocate + 1)
                                If (YCoord <= 0) Then YCoord = 1
                            End If
                        End If
                        ' ff is indexed by position in the selection, not by dancer number;
                        ' ArgIdI(i) maps each result back.
                        ff.Active(i) = True
                        ff.Couple(i) = BaseStateDa.Couple(GoesToCoord)
                        ff.Sex(i) = BaseStateDa.Sex(GoesToCoord)
                        ff.Roll(i) = BaseStateDa.Roll(GoesToCoord)
                        ff.X(i) = XCoord
                        ff.Y(i) = YCoord
                        ff.Facing(i) = BaseStateDa.Facing(GoesToCoord)

                        ' Variant 1488 swaps the line and column flags and their distances.
                        If ArgHdl(2) = 1488 Then
                            xChange = LineLocT(GoesToCoord)
                            LineLocT(GoesToCoord) = ColLocT(GoesToCoord)
                            ColLocT(GoesToCoord) = xChange
                            DistToEdgeT = TestDist
                            TestDist = TestLoc
                            TestLoc = DistToEdgeT
                        End If

                        ' When the dancer is past both sides, the axis with the larger distance
                        ' wins. Equal distances keep both flags.
                        If (LineLocT(GoesToCoord) = True) And ColLocT(GoesToCoord) = True Then

                            '*** PREFER A LINEOUT IF THERE'S A CHOICE

                            If (TestDist > TestLoc) Then
                                ColLocT(GoesToCoord) = False
                            ElseIf (TestDist < TestLoc) Then
                                LineLocT(GoesToCoord) = False
                            End If

                        End If

                        ' A selected dancer inside the box on both axes makes the whole call fail.
                        If (LineLocT(GoesToCoord) = True Or ColLocT(GoesToCoord) = True) Then Continue For
                        GoTo Continue_Sub

                    Next i

                    If (ECR.DebugFlag) Then ECR.WhatStr = "ExtrapolateOutsidesCounterRotate"
                    ff.NDancer = ArgIdN
                    ' The sub-call runs with the two trimmed tokens on the selected dancers only.
                    Call ExecuteCall(ECR, ff, ERC, ArgHdl, ArgIdX, ExtState, add)

                    If ExtState.FoundFlag = False Then GoTo Continue_Sub

                    NewStateData = DatabaseCsdsX.CopyOfStateDataRecord(BaseStateDa)
                    '*** first suck up the unselected people who hasn't been told to evolve.
                    For i = 1 To NewStateData.NDancer
                        If (ArgIdL(i) = False) Then
                            NewStateData.Active(i) = False
                            NewStateData.Roll(i) = 0
                        End If
                    Next i

                    ' A dancer flagged by its X offset is moved out along Y afterwards, and one
                    ' flagged by Y along X, each by the box extent + 1. Example: LrowLocate = 1
                    ' turns Y = 1 into 3. A coordinate of 0 is not moved.
                    For i = 1 To ArgIdN
                        XCoord = ERC.X(i)
                        YCoord = ERC.Y(i)
                        GoesToCoord = ArgIdI(i)
                        If LineLocT(GoesToCoord) = True Then
                            If YCoord < 0 Then
                                YCoord = YCoord - (-LaincLocate + 1)
                            ElseIf (YCoord > 0) Then
                                YCoord = YCoord + (LrowLocate + 1)
                            End If
                        End If
                        If (ColLocT(GoesToCoord) = True) Then
                            If XCoord < 0 Then
                                XCoord = XCoord - (-LincLocate + 1)
                            ElseIf (XCoord > 0) Then
                                XCoord = XCoord + (LcolLocate + 1)
                            End If
                        End If
                        NewStateData.Active(GoesToCoord) = True
                        NewStateData.Roll(GoesToCoord) = ERC.Roll(i)
                        NewStateData.X(GoesToCoord) = XCoord
                        NewStateData.Y(GoesToCoord) = YCoord
                        NewStateData.Facing(GoesToCoord) = ERC.Facing(i)
                    Next i
                    FoundInfoRec = ExtState
                    '
                    If (ECR.DebugFlag = True) Then
                        Call ExecDebug.ExecDebugOne("ExtrapolateOutsidesCounterRotate", ECR, XeqMask, NewStateData, "OUTSIDES COUNTER ROTATE", 3)
                    End If

                Case Else
                    ' Any other variant token yields no result.
                    GoTo Continue_Sub
            End Select

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
Continue_Sub:
        ExecuteCall1X.CallStackPop("ExtrapolateOutsidesCounterRotate")
    End Sub

    Public Sub ExtrapolateWing( _
    ByRef ECR As ExecuteCall1X.ExecuteCallRecord, _
    ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, _
    ByRef NewStateData As DatabaseCsdsX.StateDataRecord, _
    ByRef PassedHandl() As Short, _
    ByRef PassedNHandl As Integer, _
    ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, _
    ByVal XeqMask As ExecuteCall1X.XEQ)
        ' MAKES WHATEVER NOT STANDARD, STANDARDIZED
        '**********************************************************************************************
        Dim ExtState As ExecuteCall1X.FoundInfoRecord
        ExecuteCall1X.CalLStackPush("ExtrapolateWing")
        '
        Dim Header As Short
        Dim Direct As Short
        Dim ArgHdl(0 To MAX_N_HANDL) As Short
        Dim ArgHdlN As Integer
        Dim CardinalMode As Boolean
        Dim EvolInDiam As Boolean
        Dim Rotate As Integer
        Dim i As Integer

        Dim ArgInStateData As DatabaseCsdsX.StateDataRecord
        Dim xx As Short
        Dim xy As Short
        Dim Facing2 As Short

        ArgInStateData.Initialize()

        Try
            ' Cleared first so every GoTo Cant_be_converted_Sub leaves a not-found result.
            FoundInfoClear(FoundInfoRec, 123400076)
            '
            '*** find the header
            '
            Header = PassedHandl(1)
            Dim add As ExecuteCall1X.XEQ
            add = XeqMask

            Direct = 2
            Call RemoveLeadingTokens(Direct, PassedHandl, PassedNHandl, ArgHdl, ArgHdlN)

            ArgInStateData = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)
            ' Only facings 0 to 3 are accepted; any other value cannot be normalised.
            For i = 1 To ArgInStateData.NDancer
                Select Case (ArgInStateData.Facing(i))
                    '*** looking at faceing of the formation they want to convert to center
                    Case 0, 1, 2, 3
                    Case Else : GoTo Cant_be_converted_Sub
                End Select
            Next i
            '
            '*** ROTATE TO THE APPROPRIATE HEADING IN CASE WE'RE IN A 2X4, 1X8, OR A DIAMOND
            '
            EvolInDiam = (Header = 1473) 'flip
            ' Mirror first and rotate second; the way back undoes rotation first and mirroring
            ' second, so this order must stay matched with the steps further down.
            If EvolInDiam = True Then
                Call StateDataRoutinesX.StateDataConvertToMirror(ArgInStateData)
            End If

            Rotate = StateDataRoutinesX.StateDataToLongAxisIndicator(ArgInStateData)
            ' An indicator of -1 turns the setup so the long axis lies along X, which the spot
            ' tables below assume.
            CardinalMode = (Rotate = -1)
            If (CardinalMode = True) Then
                Call StateDataRoutinesX.StateDataConvertByRotating(ArgInStateData, True)
            End If
            '
            Select Case ArgInStateData.NDancer
                Case Is = 8
                    ' The 2x4 table expects X in ±1 and ±3 and Y in ±1; any other spot fails.
                    ' Facing 0 on row 1 moves to row -1, and facing 2 on row -1 moves to row 1.
                    ' Sideways facers move to the other column of their pair (1 to 3, -1 to -3),
                    ' but only for the facing listed for that column. Facing itself is never
                    ' changed. Example: (1, 1) facing 0 becomes (1, -1).
                    If (FormationIsX.FormationIs2x4(ArgInStateData)) Then
                        For i = 1 To ArgInStateData.NDancer
                            xx = ArgInStateData.X(i)
                            xy = ArgInStateData.Y(i)
                            Facing2 = ArgInStateData.Facing(i)
                            If xx = 1 Then
                                If xy = 1 Then
                                    If Facing2 = 0 Then
                                        xy = -1
                                    ElseIf Facing2 = 3 Then
                                        xx = 3
                                    End If
                                ElseIf xy = -1 Then
                                    If (Facing2 = 2) Then
                                        'xy, x all lined up
                                        xy = 1
                                    ElseIf (Facing2 = 3) Then
                                        xx = 3
                                    End If
                                Else
                                    GoTo Cant_be_converted_Sub
                                End If
                            ElseIf (xx = 3) Then
                                If xy = 1 Then
                                    If Facing2 = 0 Then
                                        'xy, x all lined up
                                        xy = -1
                                    ElseIf Facing2 = 1 Then
                                        xx = 1
                                    End If
                                ElseIf xy = -1 Then
                                    If (Facing2 = 2) Then
                                        'xy, x all lined up
                                        xy = 1
                                    ElseIf Facing2 = 1 Then
                                        xx = 1
                                    End If
                                Else : GoTo Cant_be_converted_Sub
                                End If
                            ElseIf (xx = -1) Then
                                If (xy = 1) Then
                                    If (Facing2 = 0) Then
                                        'xy, x all lined up
                                        xy = -1
                                    ElseIf (Facing2 = 1) Then
                                        xx = -3
                                    End If
                                ElseIf (xy = -1) Then
                                    If (Facing2 = 2) Then
                                        'xy, x all lined up
                                        xy = 1
                                    ElseIf (Facing2 = 1) Then
                                        xx = -3
                                    End If
                                Else : GoTo Cant_be_converted_Sub
                                End If
                            ElseIf (xx = -3) Then
                                If (xy = 1) Then
                                    If (Facing2 = 0) Then
                                        'xy, x all lined up
                                        xy = -1
                                    ElseIf (Facing2 = 3) Then
                                        xx = -1
                                    End If
                                ElseIf (xy = -1) Then
                                    If (Facing2 = 2) Then
                                        'xy, x all lined up
                                        xy = 1
                                    ElseIf (Facing2 = 3) Then
                                        xx = -1
                                    End If
                                Else : GoTo Cant_be_converted_Sub
                                End If
                            Else : GoTo Cant_be_converted_Sub
                            End If
                            ArgInStateData.X(i) = xx
                            ArgInStateData.Y(i) = xy
                            ArgInStateData.Facing(i) = Facing2
                        Next i
                    Else : GoTo Cant_be_converted_Sub
                    End If

                Case Is = 4
                    ' The box table expects X and Y in ±1. The rows move as in the 2x4, and X
                    ' moves between 1 and -1 for facing 1 at 1 and facing 3 at -1.
                    If FormationIsBox(ArgInStateData) Then
                        For i = 1 To ArgInStateData.NDancer
                            xx = ArgInStateData.X(i)
                            xy = ArgInStateData.Y(i)
                            Facing2 = ArgInStateData.Facing(i)

                            If (xx = 1) Then
                                If (xy = 1) Then
                                    If (Facing2 = 0) Then
                                        'xy, x all lined up
                                        xy = -1
                                    ElseIf Facing2 = 1 Then
                                        xx = -1
                                    End If
                                ElseIf (xy = -1) Then
                                    If (Facing2 = 2) Then
                                        'xy, x all lined up
                                        xy = 1
                                    ElseIf (Facing2 = 1) Then
                                        xx = -1
                                    End If
                                Else : GoTo Cant_be_converted_Sub
                                End If
                            ElseIf (xx = -1) Then
                                If xy = 1 Then
                                    If (Facing2 = 0) Then
                                        'xy, x all lined up
                                        xy = -1
                                    ElseIf (Facing2 = 3) Then
                                        xx = 1
                                    End If
                                ElseIf xy = -1 Then
                                    If (Facing2 = 2) Then
                                        'xy, x all lined up
                                        xy = 1
                                    ElseIf (Facing2 = 3) Then
                                        xx = 1
                                    End If
                                Else : GoTo Cant_be_converted_Sub
                                End If
                            Else : GoTo Cant_be_converted_Sub
                            End If
                            ArgInStateData.X(i) = xx
                            ArgInStateData.Y(i) = xy
                            ArgInStateData.Facing(i) = Facing2
                        Next i
                    Else : GoTo Cant_be_converted_Sub
                    End If
                ' Only 8 or 4 dancers can be normalised.
                Case Is = 5, 6, 7 : GoTo Cant_be_converted_Sub 'need 8,4 stuff formation
                Case Else : GoTo Cant_be_converted_Sub
            End Select

            ' The moves above can put two dancers on one spot; such a setup is rejected.
            If StateDataRoutinesX.StateDataDancersAreOnSameSpot(ArgInStateData) Then
                GoTo Cant_be_converted_Sub
            End If

            If CardinalMode = True Then
                StateDataRoutinesX.StateDataConvertByRotating(ArgInStateData, False)
            End If

            If (EvolInDiam = True) Then
                Call StateDataRoutinesX.StateDataConvertToMirror(ArgInStateData)
            End If

            ' *** Try to get what we want changed to end
            '

            If (ECR.DebugFlag) Then ECR.WhatStr = "ExtrapolateWing"
            ' The call runs on the normalised setup, and its result goes straight to NewStateData.
            Call ExecuteCall(ECR, ArgInStateData, NewStateData, ArgHdl, ArgHdlN, ExtState, add)
            If ExtState.FoundFlag = False Then GoTo Cant_be_converted_Sub

            FoundInfoRec = ExtState

            If (ECR.DebugFlag = True) Then
                Call ExecDebug.ExecDebugOne("ExtrapolateWing", ECR, XeqMask, NewStateData, "WING", 3)
            End If

            '
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
' Every exit path reaches this pop, which balances the push at the top.
Cant_be_converted_Sub:
        ExecuteCall1X.CallStackPop("ExtrapolateWing")
    End Sub

End Module
