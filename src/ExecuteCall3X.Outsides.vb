Option Strict Off
Option Explicit On
Partial Module ExecuteCall3X

    Public Sub ExtrapolateOutsides(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef PassedHandl() As Short, ByRef PassedNHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        'Insert the outside dancer(s) to make a formation.
        'Two styles:
        '   offset wave: Outsides either go to 6 o'clock or 12 o'clock,
        '       wave orientation determined by which outsides are already there.
        '   square: The two outside dancers in the two lines (even though assuming a
        '       two phantom system).
        '   Dancers may be missing in the setup as well.

        'Example:
        'mm ;heads u t; ;extrapolate

        Dim i As Integer, J1 As Integer, n1 As Integer
        Dim CenterMax, TandemMax As Integer
        Dim PhantomOffset As Integer
        ' Indexed by dancer number, so NDancer must not exceed 16.
        Dim ExtrapolatePerson(16) As Boolean 'To identify the real dancer pairs.
        Dim CenterPerson(16) As Integer 'Indices of the center persons in the state record.

        Dim FullHandlist(MAX_N_HANDL) As Short
        Dim NFullHlist As Integer
        Dim CallListRec As DatabaseCsdsX.ListDbRecord

        Dim LongAxis As Integer 'The longer axis of the screen. Assume the square direction is on X.

        Dim FI As FoundInfoRecord
        Dim W, K As Integer
        Dim DebugFlag As Boolean
        Dim TempStateX As DatabaseCsdsX.StateDataRecord
        Dim RotStateData As DatabaseCsdsX.StateDataRecord
        Dim TempStateData As DatabaseCsdsX.StateDataRecord
        CallStackPush("ExtrapolateOutsides")
        TempStateData = New DatabaseCsdsX.StateDataRecord
        TempStateData.Initialize()
        RotStateData = New DatabaseCsdsX.StateDataRecord
        RotStateData.Initialize()

        TempStateX = New DatabaseCsdsX.StateDataRecord
        TempStateX.Initialize()
        DebugFlag = False
        Try
            If DebugFlag Or ECR.DebugFlag Then ExecDebugRoutineEnter(DebugFlag, "ExtrapolateOutsides", PassedStateData, PassedHandl, PassedNHandl, XeqMask)

            FoundInfoClear(FoundInfoRec, 123400079)

            'The setup has to be a RH wave subject to Line of xy, LH wave subject to Tandem, RH wave, or LH wave.
            'HERE WE WEAKEN THE RULES SUCH THAT SETUP MORE GENERAL.

            Dim EC_XeqMask As ExecuteCall1X.XEQ
            EC_XeqMask = XeqMask

            'Move the PassedHandl to a temp full handle list so that
            'functions to search and sort will work.
            For i = 1 To MAX_N_HANDL
                ' The whole array is copied, not just PassedNHandl entries, so PassedHandl must be
                ' indexable up to MAX_N_HANDL.
                FullHandlist(i) = PassedHandl(i)
            Next i
            NFullHlist = PassedNHandl

            Call IdDancersFromHandleList(FullHandlist, 1, PassedStateData, CenterPerson, CenterMax, TandemMax)

            If TandemMax <= 0 Then GoTo Terminate
            ' Exactly four centers are required; the working record passed to ExecuteCall holds
            ' only them.
            If CenterMax <> 4 Then GoTo Terminate 'HERE WE WEAKEN THE RULES SUCH THAT SETUP MORE GENERAL.

            'Init ExtrapolatePerson
            For i = 1 To PassedStateData.NDancer
                ExtrapolatePerson(i) = False
            Next i

            For i = 1 To CenterMax
                ExtrapolatePerson(CenterPerson(i)) = True
            Next i

            'Remove leading "GO" tokens
            K = TandemMax

            RemoveLeadingTokens(K, PassedHandl, PassedNHandl, FullHandlist, NFullHlist)

            'If First Call is LINE OF XY IN/OUT, GENERAL ORIENTATION 1&3 and CO*, ANDCE, or CO*GLEE
            'Then abort.
            If (FullHandlist(1) = 269) Then GoTo Terminate '"line of x.y"
            If (FullHandlist(1) = 242) Then GoTo Terminate '"tandem"

            'Other abortions
            i = 0
            ' Only the first handle whose CallType is "N" decides. Fewer than 4 dancers, or
            ' exactly 4 with flag bit 2048 set, ends the scan and continues. Exactly 4 without
            ' that bit, or more than 4, aborts. Handles of other types are skipped.
            While i < PassedNHandl
                i = i + 1
                'Search the NewHandle
                CallListRec = Csds2X.ListDatabase.HandleToListDbRecord(PassedHandl(i))
                Select Case CallListRec.CallType
                    Case "N"
                        Select Case CallListRec.NDancer
                            Case Is < 4
                                i = PassedNHandl
                            Case 4
                                If Not (CallListRec.FlagMask And 2048) = 0 Then
                                    'Condition NEQ -> DMD
                                    i = PassedNHandl
                                Else
                                    GoTo Terminate
                                End If
                            Case Else
                                GoTo Terminate
                        End Select
                    Case Else
                        'Do nothing
                End Select
            End While

            'HERE WE WEAKEN THE RULES SUCH THAT SETUP MORE GENERAL.

            'Rotate the formation if necessary.
            'Use some kind of standard to rotate. CreateAColumn rotates to normal.
            TempStateX = CopyOfStateDataRecord(PassedStateData)
            ' Applied to the working copy; every later position test reads TempStateX, not
            ' PassedStateData.
            If TempStateX.NDancer = 8 Then AdjustDiamondToQuarterTag(TempStateX, 1)

            'Find the longer axis of the two screen axes.
            Dim MaxAxisX, MaxAxisY As Integer
            MaxAxisX = 0
            MaxAxisY = 0
            For i = 1 To CenterMax
                J1 = CenterPerson(i)
                n1 = System.Math.Abs(TempStateX.X(J1))
                J1 = System.Math.Abs(TempStateX.Y(J1))
                If n1 > MaxAxisX Then MaxAxisX = n1
                If J1 > MaxAxisY Then MaxAxisY = J1
            Next i

            'Store the longer axis in LongAxis
            'MaxAxisX > MaxAxisY -> LongAxis = 1
            'MaxAxisX < MaxAxisY -> LongAxis = -1
            'MaxAxisX = MaxAxisY -> LongAxis = 0, no way to determine direction.
            If MaxAxisX > MaxAxisY Then
                LongAxis = 1
            ElseIf MaxAxisX < MaxAxisY Then
                LongAxis = -1
            Else
                LongAxis = 0
            End If

            ' When the two center spans tie, there is no long axis, so no offset direction can be
            ' chosen.
            If LongAxis = 0 Then GoTo Terminate
            ' After this rotation the long axis lies on X, which the offset logic assumes. The
            ' inverse rotation near the end uses the same LongAxis.
            If LongAxis = -1 Then StateDataConvertByRotating(TempStateX, True)

            If DebugFlag Then
                StateDataDebugMsg(Nothing, "ExtrapolateOutsides- midway", TempStateX)
            End If

            'Find the maximum and minimum values of X for the outside dancers and set up the
            'Outsider's X values based on the max and min.
            'Assume that the actives are the closest dancers to themselves.
            Dim Xmin, Xmax As Integer
            ' Both bounds start at 0, so Xmin is never positive and Xmax never negative, even when
            ' all non-centers sit on one side.
            Xmin = 0
            Xmax = 0
            'Scan the list of outside dancers.
            For i = 1 To TempStateX.NDancer
                If Not ExtrapolatePerson(i) Then
                    W = TempStateX.X(i)
                    If W > Xmax Then
                        Xmax = W
                    ElseIf W < Xmin Then
                        Xmin = W
                    End If
                End If
            Next i

            For i = 1 To CenterMax
                J1 = CenterPerson(i)
                'X offset in the possible bases
                W = TempStateX.X(J1)

                ' A center must lie strictly beyond every non-center on its own side of X = 0. A
                ' center inside that span, or on the axis, aborts.
                If W < 0 Then
                    'this is the MINUS side of the screen
                    If W < Xmin Then
                        'Offset ++ : the max absence
                        PhantomOffset = System.Math.Abs(W - Xmin)
                        ' Moves a minus-side center inward past the outside span so the centers
                        ' alone form a compact setup. Example: Xmin = -3 and W = -5 give -5 + 4 =
                        ' -1. W = -4 would give 0, which is clamped to -1.
                        W = W + (-Xmin + 1)
                        If W >= 0 Then
                            'Wrong direction
                            W = -1
                        End If
                    Else
                        'Out of range
                        GoTo Terminate
                    End If
                ElseIf W > 0 Then
                    'this is the PLUS side of the screen
                    If W > Xmax Then
                        'Offset --: the max absence
                        PhantomOffset = System.Math.Abs(W - Xmax)
                        ' Mirror of the minus side. Example: Xmax = 3 and W = 7 give 7 - 4 = 3. W
                        ' = 4 would give 0, which is clamped to 1.
                        W = W - (Xmax + 1)
                        If W <= 0 Then
                            'Wrong direction
                            W = 1
                        End If
                    Else
                        'Out of range
                        GoTo Terminate
                    End If
                Else
                    GoTo Terminate
                End If

                'Store the phantom data.
                TempStateData.Active(i) = True
                ' Slot i of the working record holds center CenterPerson(i). The results of
                ' ExecuteCall are read back by the same index, so this packing order must match
                ' the two mapping loops below.
                TempStateData.Couple(i) = TempStateX.Couple(J1)
                TempStateData.Sex(i) = TempStateX.Sex(J1)
                TempStateData.Roll(i) = TempStateX.Roll(J1)
                TempStateData.X(i) = CShort(W)
                TempStateData.Y(i) = TempStateX.Y(J1)
                TempStateData.Facing(i) = TempStateX.Facing(J1)
            Next i

            'Execute CreateAColumn
            If ECR.DebugFlag Then ECR.WhatStr = "ExtrapolateOutsides"
            TempStateData.NDancer = CShort(CenterMax)

            ' Only the four centers dance the remaining handles. The result goes to FI, so
            ' FoundInfoRec is only replaced once every check below passes.
            Call ExecuteCall(ECR, TempStateData, RotStateData, FullHandlist, NFullHlist, FI, EC_XeqMask)

            If DebugFlag Then ExecDebugTwo(DebugFlag, "ExtrapolateOutsides", ECR, TempStateData, RotStateData, FullHandlist, NFullHlist, FoundInfoRec, EC_XeqMask, "After ExecuteCall")

            If FI.FoundFlag Then
                'Check the dancer positions that they don't collide with the original ones.
                For i = 1 To CenterMax
                    W = RotStateData.X(i)
                    J1 = CenterPerson(i)

                    ' Each center must end on the same side of X = 0 it started on, so that
                    ' shifting it back out cannot place it among the non-centers. X = 0 aborts.
                    If W < 0 Then
                        If TempStateX.X(J1) < 0 Then
                            'The direction is correct. Pass
                        Else
                            GoTo Terminate
                        End If
                    ElseIf W > 0 Then
                        If TempStateX.X(J1) > 0 Then
                            'The direction is correct. Pass
                        Else
                            GoTo Terminate
                        End If
                    ElseIf W = 0 Then
                        GoTo Terminate
                    End If
                Next i

                'Use the data from RotStateData
                'CreateAColumn produces the data orientated to normal, In6.
                'Adjust X->Y depending upon LongAxis.
                'Just copy from rotated instate except the phantoms.
                NewStateData = CopyOfStateDataRecord(TempStateX)
                ' Every dancer is kept from the rotated copy, but only the centers stay active.
                For i = 1 To NewStateData.NDancer
                    If Not ExtrapolatePerson(i) Then NewStateData.Active(i) = False
                Next i

                'Swap the x,y and reflect back from orientation to base
                For i = 1 To CenterMax
                    ' Reverses the inward shift made before ExecuteCall. Example: Xmin = -3 and a
                    ' result X of -1 give -1 - 4 = -5. X = 0 cannot reach here because the side
                    ' check above aborts on it.
                    W = RotStateData.X(i)
                    J1 = CenterPerson(i)

                    If W < 0 Then
                        'The direction is correct. Pass
                        W = W - (-Xmin + 1)
                    ElseIf W > 0 Then
                        W = W + (Xmax + 1)
                    End If

                    'This should copy all the data because LongAxis is calculated earlier.
                    NewStateData.Active(J1) = RotStateData.Active(i)
                    ' Couple and Sex are not copied back, so the centers keep the values from
                    ' TempStateX.
                    NewStateData.Roll(J1) = RotStateData.Roll(i)
                    NewStateData.X(J1) = CShort(W)
                    NewStateData.Y(J1) = RotStateData.Y(i)
                    NewStateData.Facing(J1) = RotStateData.Facing(i)
                Next i

                'Reflect back from normal orientation to TempStateData.
                If LongAxis = -1 Then StateDataConvertByRotating(NewStateData, False)

                ' Every abort before this point leaves NewStateData unchanged and FoundInfoRec as
                ' it was cleared on entry.
                FoundInfoRec = FI

                If DebugFlag Or ECR.DebugFlag Then ExecDebugRoutineExit(ECR.DebugFlag, "ExtrapolateOutsides", ECR, PassedStateData, NewStateData, PassedHandl, PassedNHandl, FoundInfoRec, XeqMask)

            End If
        Catch Excep As System.Exception
            ExceptionMessage(Excep, "")
        End Try
' Every exit, including aborts and caught exceptions, passes here, so CallStackPush and
' CallStackPop stay paired.
Terminate:
        CallStackPop("ExtrapolateOutsides")
    End Sub
    ''' <summary>
    ''' Fills every empty spot of a 2x8 grid (odd X from -7 to 7, Y = -1 and 1) with a phantom. It
    ''' then runs the calls with handle 273 first and returns only the original dancers.
    ''' </summary>
    Public Sub ExtrapolateGruesomeTwosome(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef PassedHandl() As Short, ByRef PassedNHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)

        'Assume that X=0 implies that the dancers are center. No Y=0 -> quarter

        Dim i, j, K As Integer
        Dim Direction, LongAxis As Integer
        Dim CenterSwitch, CenterOccupied, DirectionSwitched As Boolean
        Dim FullHandlist(MAX_N_HANDL) As Short
        Dim NFullHlist As Integer
        Dim RStateData As DatabaseCsdsX.StateDataRecord
        Dim RotStateData As DatabaseCsdsX.StateDataRecord
        Dim FI As FoundInfoRecord
        Dim EC_XeqMask As ExecuteCall1X.XEQ

        CallStackPush("ExtrapolateGruesomeTwosome")
        RotStateData = New DatabaseCsdsX.StateDataRecord
        RotStateData.Initialize()

        RStateData = New DatabaseCsdsX.StateDataRecord
        RStateData.Initialize()
        Try

            FoundInfoClear(FoundInfoRec, 123400092)

            EC_XeqMask = XeqMask

            'Determine the orientation of the formation 6 or 12 o'clock. If beyond NS line ->abort.
            LongAxis = StateDataToLongAxisIndicator(PassedStateData)
            If LongAxis = 0 Then GoTo Terminate
            ' The work is done in the LongAxis = 1 orientation; the other orientation is rotated
            ' here and rotated back before ExecuteCall.
            DirectionSwitched = (LongAxis = 1)
            RotStateData = CopyOfStateDataRecord(PassedStateData)
            If Not DirectionSwitched Then
                'If in 12 o'clock then convert to 6 o'clock.
                StateDataConvertByRotating(RotStateData, True)
            End If

            'Find out the direction of the original setup, i.e., the direction of [cC]oid.
            Direction = 0

            CenterSwitch = True
            ' Facings 131 and 129 take their direction from the other dancers, so the scan repeats
            ' while Direction is still 0. The X groups -7, -5, 1, 3 and -3, -1, 5, 7 face opposite
            ' ways for the same Direction. Example: a dancer at X = 1 facing 1 sets Direction 1,
            ' so a dancer at X = -1 must face 3. A conflict, any other facing or any other X
            ' aborts.
            While CenterSwitch
                CenterSwitch = False
                For i = 1 To RotStateData.NDancer
                    Select Case RotStateData.X(i)
                        Case -7, -5, 1, 3
                            'The direction will be decided by the outside dancers.
                            Select Case RotStateData.Facing(i)
                                Case 1
                                    If Direction = -1 Then
                                        GoTo Terminate
                                    Else
                                        Direction = 1
                                    End If
                                Case 3
                                    If Direction = 1 Then
                                        GoTo Terminate
                                    Else
                                        Direction = -1
                                    End If
                                Case 131, 129
                                    Select Case Direction
                                        Case -1
                                            RotStateData.Facing(i) = 3
                                        Case 0
                                            'No one has yet told. Circulate again.
                                            CenterSwitch = True
                                        Case 1
                                            RotStateData.Facing(i) = 1
                                    End Select
                                Case Else
                                    GoTo Terminate
                            End Select
                        Case -3, -1, 5, 7
                            'The direction will be decided by the outside dancers.
                            Select Case RotStateData.Facing(i)
                                Case 1
                                    If Direction = 1 Then
                                        GoTo Terminate
                                    Else
                                        Direction = -1
                                    End If
                                Case 3
                                    If Direction = -1 Then
                                        GoTo Terminate
                                    Else
                                        Direction = 1
                                    End If
                                Case 131, 129
                                    Select Case Direction
                                        Case -1
                                            RotStateData.Facing(i) = 1
                                        Case 0
                                            'No one has yet told. Circulate again.
                                            CenterSwitch = True
                                        Case 1
                                            RotStateData.Facing(i) = 3
                                    End Select
                                Case Else
                                    GoTo Terminate
                            End Select
                        Case Else
                            GoTo Terminate
                    End Select

                Next i
                If CenterSwitch And Direction = 0 Then GoTo Terminate
            End While

            'Extrapolate the active positions and the person IDs.
            Dim NDancerSaved As Integer
            NDancerSaved = PassedStateData.NDancer

            ' Walks all 16 spots. An occupied spot only has its dancer made active; an empty spot
            ' gets a phantom appended after the real dancers.
            For K = -1 To 1 Step 2
                For i = -7 To 7 Step 2
                    j = 0
                    CenterOccupied = False
                    ' Occupancy is matched on exact X and Y, and the inner loop stops at the first
                    ' match.
                    While j < PassedStateData.NDancer
                        j = j + 1
                        If RotStateData.X(j) = i Then
                            If RotStateData.Y(j) = K Then
                                'Found someone there.
                                CenterOccupied = True
                                RotStateData.Active(j) = True
                                j = PassedStateData.NDancer
                            End If
                        End If
                    End While

                    'Make a mask to solve the merge problems in the futures.
                    If Not CenterOccupied Then
                        'Extrapolate the outside dancer's position to fill
                        NDancerSaved = NDancerSaved + 1
                        RotStateData.X(NDancerSaved) = CShort(i)
                        RotStateData.Y(NDancerSaved) = CShort(K)

                        Select Case i
                            Case -7, -5, 1, 3
                                If Direction = 1 Then
                                    RotStateData.Facing(NDancerSaved) = 1
                                Else
                                    RotStateData.Facing(NDancerSaved) = 3
                                End If
                            Case -3, -1, 5, 7
                                If Direction = 1 Then
                                    RotStateData.Facing(NDancerSaved) = 3
                                Else
                                    RotStateData.Facing(NDancerSaved) = 1
                                End If
                        End Select

                        ' Appended entries get Couple and Sex -1 and Roll 0. Their facing follows
                        ' Direction so they fit the pattern found above.
                        RotStateData.Couple(NDancerSaved) = -1
                        RotStateData.Sex(NDancerSaved) = -1
                        RotStateData.Roll(NDancerSaved) = 0
                        RotStateData.Active(NDancerSaved) = True

                    End If
                Next i
            Next K

            'Set the rest of the inactive dancers
            RotStateData.NDancer = 16

            If Not DirectionSwitched Then
                'Rotate it back
                StateDataConvertByRotating(RotStateData, False)
            End If

            NFullHlist = PassedNHandl
            For i = 1 To NFullHlist
                FullHandlist(i) = PassedHandl(i)
            Next i
            ' The first handle is replaced with 273; the rest of PassedHandl is kept.
            FullHandlist(1) = 273

            If ECR.DebugFlag Then ECR.WhatStr = "ExtrapolateGruesomeTwosome"
            Call ExecuteCall(ECR, RotStateData, RStateData, FullHandlist, NFullHlist, FI, EC_XeqMask)

            If FI.FoundFlag Then
                FoundInfoRec = FI
                'if there is a match then place into the "NewStateData".
                For i = 1 To PassedStateData.NDancer
                    NewStateData.Couple(i) = RStateData.Couple(i)
                    NewStateData.Facing(i) = RStateData.Facing(i)
                    NewStateData.Active(i) = RStateData.Active(i)
                    NewStateData.Roll(i) = RStateData.Roll(i)
                    NewStateData.Sex(i) = RStateData.Sex(i)
                    NewStateData.X(i) = RStateData.X(i)
                    NewStateData.Y(i) = RStateData.Y(i)
                Next i
                NewStateData.RotationValue = RStateData.RotationValue
                ' NDancer and OrigNDancer come from the input, not from the 16-entry working
                ' record.
                NewStateData.NDancer = PassedStateData.NDancer
                NewStateData.OrigNDancer = PassedStateData.OrigNDancer

                If ECR.DebugFlag Then ExecDebugOne("ExtrapolateGruesomeTwosome", ECR, XeqMask, NewStateData, "GRUESOME TWOSOME", 3)

            End If
        Catch Excep As System.Exception
            ExceptionMessage(Excep, "")
        End Try
Terminate:
        CallStackPop("ExtrapolateGruesomeTwosome")
    End Sub
    ''' <summary>
    ''' Handles a call list led by 811. It runs 811 alone, reruns the remaining handles with 1213
    ''' and a spread-out handle in front, and then moves the nearest outside dancers to two units
    ''' from the centers.
    ''' </summary>
    Public Sub ExtrapolateRelease(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef PassedHandl() As Short, ByRef PassedNHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        Dim MultipleReleaseOrNot, DoIt As Boolean
        Dim I1, I As Integer
        Dim UseCenters(4), Max_H As Integer
        Dim FullHandlist(MAX_N_HANDL) As Short
        Dim NFullHlist As Integer

        Dim EachNewHandle(1) As Short
        Dim HowMany As Integer

        Dim FI As FoundInfoRecord
        Dim W, K As Integer
        Dim CenterSwitch, OutFlag As Boolean
        Dim TempStateX As DatabaseCsdsX.StateDataRecord
        Dim TempStateData As DatabaseCsdsX.StateDataRecord
        Dim UseDancer() As Boolean
        Dim EC_XeqMask As ExecuteCall1X.XEQ
        Dim Hand1, Hand2, Min_X, Max_X, Min_Y, Max_Y As Integer

        CallStackPush("ExtrapolateRelease")

        TempStateData = New DatabaseCsdsX.StateDataRecord
        TempStateData.Initialize()

        TempStateX = New DatabaseCsdsX.StateDataRecord
        TempStateX.Initialize()

        Try
            FoundInfoClear(FoundInfoRec, 123400081)

            ' At least two handles are needed, because the second one is examined below.
            If PassedNHandl <= 1 Then GoTo Terminate
            If PassedHandl(1) <> 811 Then GoTo Terminate
            Select Case PassedHandl(2)
                Case 1213 'HINGE/SPLIT CIRCULATE (plus anything else)
                    GoTo Terminate
                Case 1657 'MIX
                    GoTo Terminate
                Case 1658 'MIX AND STAY
                    GoTo Terminate
                Case 1757 'LOAD THE BOAT
                    GoTo Terminate
            End Select

            EC_XeqMask = XeqMask

            K = 1
            Call RemoveLeadingTokens(K, PassedHandl, PassedNHandl, FullHandlist, NFullHlist)

            'SCOPWD
            TempStateData = CopyOfStateDataRecord(PassedStateData)

            If PassedStateData.NDancer = 8 Then AdjustDiamondToQuarterTag(TempStateData, 1)

            If ECR.DebugFlag Then ECR.WhatStr = "ExtrapolateRelease"
            'Execute a separation
            EachNewHandle(1) = 811

            ' The result of this run replaces TempStateData, so every later position, including
            ' the center IDs, refers to the state after 811.
            Call ExecuteCall(ECR, TempStateData, TempStateX, EachNewHandle, 1, FI, EC_XeqMask)

            If Not FI.FoundFlag Then GoTo Terminate
            TempStateData = CopyOfStateDataRecord(TempStateX)

            'Determine if center lots is occupied or not
            If Not FormationHasCenter1x4(TempStateData) Then GoTo Terminate

            ReDim UseDancer(TempStateData.NDancer)
            For K = 1 To TempStateData.NDancer
                UseDancer(K) = False
            Next K

            'Just examine the center four dancers for release.
            EachNewHandle(1) = 1759
            ' UseCenters has slots 1 to 4 only, so at most four centers can be taken.
            Call IdDancersFromHandleList(EachNewHandle, 1, TempStateData, UseCenters, Max_H, HowMany)

            If HowMany <= 0 Then GoTo Terminate

            For I = 1 To Max_H
                UseDancer(UseCenters(I)) = True
            Next I

            'Manually load CENTER FOUR/CENTER SIX SPREAD OUT for the release call
            NFullHlist = NFullHlist + 2
            ' Opens two slots at the front. Example: handles A, B with NFullHlist 2 become 1213,
            ' x, A, B, where x is filled below. NFullHlist + 2 must not exceed MAX_N_HANDL.
            For K = NFullHlist To 3 Step -1
                FullHandlist(K) = FullHandlist(K - 2)
            Next K
            FullHandlist(1) = 1213

            'In sequence, add (CTR 6) SPREAD OUT/(CTR4) SPREAD OUT and then search for the finish
            I1 = 0
            ' Tries 1597 first and falls back to 1540; the first run that ExecuteCall finds is
            ' kept.
            While I1 < 2
                I1 = I1 + 1
                Select Case I1
                    Case 1
                        FullHandlist(2) = 1597
                    Case 2
                        FullHandlist(2) = 1540
                End Select

                'Execute the call
                Call ExecuteCall(ECR, TempStateData, TempStateX, FullHandlist, NFullHlist, FI, EC_XeqMask)

                If FI.FoundFlag Then Exit While
            End While

            If Not FI.FoundFlag Then GoTo Terminate

            NewStateData = CopyOfStateDataRecord(TempStateX)

            'Compare the positions before and after 1213.
            'direction of the original column is decided by comparing
            'the location of the first center dancer in temp state record.
            'Then the direction will be kept as the TempStateX after 1213.
            DoIt = (System.Math.Abs(TempStateData.X(UseCenters(1))) <= 0)

            ' When the first center sits on X = 0 the centers' span is measured along X, otherwise
            ' along Y. Both bounds start at 0, so the span always includes the axis.
            If DoIt Then
                Min_X = 0
                Max_X = 0
            Else
                Min_Y = 0
                Max_Y = 0
            End If

            For I = 1 To NewStateData.NDancer
                If UseDancer(I) Then
                    If DoIt Then
                        W = NewStateData.X(I)
                        If W > Max_X Then
                            Max_X = W
                        ElseIf W < Min_X Then
                            Min_X = W
                        End If
                    Else
                        W = NewStateData.Y(I)
                        If W > Max_Y Then
                            Max_Y = W
                        ElseIf W < Min_Y Then
                            Min_Y = W
                        End If
                    End If
                End If
            Next I

            'Now handle what direction the column is posintg.
            'Find the outmost active dancers.
            Hand1 = -1000
            ' Hand1 ends as the highest outside position below the centers' span, and Hand2 as the
            ' lowest above it. A side with no such dancer keeps its sentinel.
            Hand2 = 1000
            CenterSwitch = False
            OutFlag = False

            For I = 1 To NewStateData.NDancer
                If Not UseDancer(I) Then
                    If DoIt Then
                        W = NewStateData.X(I)
                        If (W < Min_X) Then
                            If (W > Hand1) Then
                                CenterSwitch = True
                                Hand1 = W
                            End If
                        End If
                        If (W > Max_X) Then
                            If (W < Hand2) Then
                                OutFlag = True
                                Hand2 = W
                            End If
                        End If

                    Else
                        W = NewStateData.Y(I)
                        If (W < Min_Y) Then
                            If (W > Hand1) Then
                                CenterSwitch = True
                                Hand1 = W
                            End If
                        End If
                        If (W > Max_Y) Then
                            If (W < Hand2) Then
                                OutFlag = True
                                Hand2 = W
                            End If
                        End If

                    End If
                End If
            Next I

            MultipleReleaseOrNot = CenterSwitch Or OutFlag

            ' Moves each outside group so its nearest dancer sits two units beyond the centers.
            ' Example: Min_X = -3 and Hand1 = -7 give a shift of -3 + 7 - 2 = 2, so -7 becomes -5
            ' and -9 becomes -7.
            If MultipleReleaseOrNot Then
                For I = 1 To NewStateData.NDancer
                    If Not UseDancer(I) Then
                        If DoIt Then
                            W = NewStateData.X(I)
                            If (W <= Hand1) Then    'Move it to the MIN_X
                                If (NewStateData.X(I) = Hand1) Or (NewStateData.X(I) = Hand1 - 1) Then
                                    UseDancer(I) = True
                                End If
                                NewStateData.X(I) = CShort(W + (Min_X - Hand1 - 2))
                            End If
                            If (W >= Hand2) Then    'Move it to the MAX_X
                                If (NewStateData.X(I) = Hand2) Or (NewStateData.X(I) = Hand2 + 1) Then
                                    UseDancer(I) = True
                                End If
                                ' Example: Max_X = 3 and Hand2 = 9 give a shift of 9 - 3 - 2 = 4,
                                ' so 9 becomes 5.
                                NewStateData.X(I) = CShort(W - (Hand2 - Max_X - 2))
                            End If
                        Else
                            W = NewStateData.Y(I)
                            If (W <= Hand1) Then    'Move it to the MIN_Y
                                If (NewStateData.Y(I) = Hand1) Or (NewStateData.Y(I) = Hand1 - 1) Then
                                    UseDancer(I) = True
                                End If
                                NewStateData.Y(I) = CShort(W + (Min_Y - Hand1 - 2))
                            End If
                            If (W >= Hand2) Then    'Move it to the MAX_Y
                                If (NewStateData.Y(I) = Hand2) Or (NewStateData.Y(I) = Hand2 + 1) Then
                                    UseDancer(I) = True
                                End If
                                NewStateData.Y(I) = CShort(W - (Hand2 - Max_Y - 2))
                            End If
                        End If

                    End If
                Next I
            End If

            ' Only reached after a spread-out run was found, so FI holds that run's result.
            FoundInfoRec = FI

            If ECR.DebugFlag Then ExecDebugOne("ExtrapolateRelease", ECR, XeqMask, NewStateData, "RELEASE", 3)
        Catch Excep As System.Exception
            ExceptionMessage(Excep, "")
        End Try
Terminate:
        CallStackPop("ExtrapolateRelease")
    End Sub
    ''' <summary>
    ''' Builds the result directly instead of running a call. Each dancer is moved by fixed position
    ''' tables for its facing, and Roll is recomputed.
    ''' </summary>
    Public Sub ExtrapolateCreateAColumn(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef PassedHandl() As Short, ByRef PassedNHandl As Integer, ByRef FoundFlag As Boolean, ByVal XeqMask As ExecuteCall1X.XEQ)
        Dim I, StartAt As Integer
        Dim ID1, Mult As Boolean
        Dim ThisId As Short
        CallStackPush("ExtrapolateCreateAColumn")
        Try

            FoundFlag = False
            'Parse out the multiplier statement.
            ThisId = PassedHandl(1)
            StartAt = 1

            Select Case ThisId
                Case 285
                    Mult = False
                ' 1368 must be followed by 285, and it sets Mult.
                Case 1368
                    ThisId = PassedHandl(2)
                    StartAt = 2
                    If (ThisId = 285) Then
                        Mult = True
                    Else
                        GoTo Terminate
                    End If
            End Select

            ' Nothing may follow the 285. PassedNHandl must be 1, or 2 when 1368 leads.
            If (PassedNHandl <> StartAt) Then
                GoTo Terminate
            End If

            'Assume 2Phantom
            'Make sure that the setups are two 1x2 subject to [W]rong/[P]roper Box 1.
            For I = 1 To 4
                ' Only the first four dancers are checked; |X| and |Y| must each be 1 or 3.
                Select Case System.Math.Abs(PassedStateData.X(I))
                    Case 3, 1
                    Case Else
                        GoTo Terminate
                End Select

                Select Case System.Math.Abs(PassedStateData.Y(I))
                    Case 3, 1
                    Case Else
                        GoTo Terminate
                End Select

            Next I

            If ECR.DebugFlag Then ECR.WhatStr = "ExtrapolateCreateAColumn"
            'Assign values.
            NewStateData = CopyOfStateDataRecord(PassedStateData)

            For I = 1 To NewStateData.NDancer
                ' ID1 starts from Mult and flips for each dancer whose facing changes. It decides
                ' whether the cross coordinate's sign is flipped or Roll 1 and 255 are swapped.
                ID1 = Mult
                ' Roll starts at 0, so the swap of 1 and 255 below only affects a Roll given in
                ' this pass.
                NewStateData.Roll(I) = 0

                Select Case NewStateData.Facing(I)
                    Case 2  'If you change the facing angle, then change the X or Y with signs against others.
                        ' Example with Mult False: facing 2 at X = 1, Y = -3 keeps its facing. X
                        ' becomes -3, and Y maps to 1 and is negated back to -1 because ID1 stays
                        ' False.
                        Select Case NewStateData.X(I)
                            Case -3
                                ID1 = Not ID1
                                NewStateData.X(I) = -1
                                NewStateData.Facing(I) = 0
                            Case -1
                                ID1 = Not ID1
                                NewStateData.X(I) = -3
                                NewStateData.Facing(I) = 0
                                If NewStateData.Y(I) < 0 Then
                                    NewStateData.Roll(I) = 1
                                Else
                                    NewStateData.Roll(I) = 255
                                End If
                            Case 1
                                NewStateData.X(I) = -3
                            Case 3
                                NewStateData.X(I) = -1
                        End Select

                        Select Case NewStateData.Y(I)
                            Case -3, -1
                                NewStateData.Y(I) = 1
                            Case 1, 3
                                NewStateData.Y(I) = -1
                        End Select

                        If Not ID1 Then
                            NewStateData.Y(I) = CShort(-NewStateData.Y(I))
                        Else
                            Select Case NewStateData.Roll(I)
                                Case 1
                                    NewStateData.Roll(I) = 255
                                Case 255
                                    NewStateData.Roll(I) = 1
                            End Select
                        End If

                    Case 3  'If you change the facing angle, then change the X or Y with signs against others.
                        Select Case NewStateData.Y(I)
                            Case -3
                                NewStateData.Y(I) = 1
                            Case -1
                                NewStateData.Y(I) = 3
                            Case 1
                                ID1 = Not ID1
                                NewStateData.Y(I) = 3
                                NewStateData.Facing(I) = 1
                                If (NewStateData.X(I) < 0) Then
                                    'northbound column, must be on west side
                                    NewStateData.Roll(I) = 255
                                Else
                                    NewStateData.Roll(I) = 1
                                End If
                            Case 3
                                ID1 = Not ID1
                                NewStateData.Y(I) = 1
                                NewStateData.Facing(I) = 1
                        End Select

                        Select Case NewStateData.X(I)
                            Case -3, -1
                                NewStateData.X(I) = -1
                            Case 1, 3
                                NewStateData.X(I) = 1
                        End Select

                        If ID1 Then
                            NewStateData.X(I) = CShort(-NewStateData.X(I))
                        Else
                            Select Case NewStateData.Roll(I)
                                Case 1
                                    NewStateData.Roll(I) = 255
                                Case 255
                                    NewStateData.Roll(I) = 1
                            End Select
                        End If


                    Case 0  'If you change the facing angle, then change the X or Y with signs against others.
                        Select Case NewStateData.X(I)
                            Case -3
                                NewStateData.X(I) = 1
                            Case -1
                                NewStateData.X(I) = 3
                            Case 1
                                ID1 = Not ID1
                                NewStateData.X(I) = 3
                                NewStateData.Facing(I) = 2
                                If (NewStateData.Y(I) < 0) Then
                                    'southbound column, must be on west side
                                    NewStateData.Roll(I) = 255
                                Else
                                    NewStateData.Roll(I) = 1
                                End If
                            Case 3
                                ID1 = Not ID1
                                NewStateData.X(I) = 1
                                NewStateData.Facing(I) = 2
                        End Select

                        Select Case NewStateData.Y(I)
                            Case -3, -1
                                NewStateData.Y(I) = 1
                            Case 1, 3
                                NewStateData.Y(I) = -1
                        End Select

                        If Not ID1 Then
                            NewStateData.Y(I) = CShort(-NewStateData.Y(I))
                        Else
                            Select Case NewStateData.Roll(I)
                                Case 1
                                    NewStateData.Roll(I) = 255
                                Case 255
                                    NewStateData.Roll(I) = 1
                            End Select
                        End If
                    Case 1  'If you change the facing angle, then change the X or Y with signs against others.
                        Select Case NewStateData.Y(I)
                            Case -3
                                ID1 = Not ID1
                                NewStateData.Y(I) = -1
                                NewStateData.Facing(I) = 3
                            Case -1
                                ID1 = Not ID1
                                NewStateData.Y(I) = -3
                                NewStateData.Facing(I) = 3
                                If NewStateData.X(I) < 0 Then
                                    NewStateData.Roll(I) = 1
                                Else
                                    NewStateData.Roll(I) = 255
                                End If
                            Case 1
                                NewStateData.Y(I) = -3
                            Case 3
                                NewStateData.Y(I) = -1
                        End Select

                        Select Case NewStateData.X(I)
                            Case -3, -1
                                NewStateData.X(I) = -1
                            Case 1, 3
                                NewStateData.X(I) = 1
                        End Select

                        If ID1 Then
                            NewStateData.X(I) = CShort(-NewStateData.X(I))
                        Else
                            Select Case NewStateData.Roll(I)
                                Case 1
                                    NewStateData.Roll(I) = 255
                                Case 255
                                    NewStateData.Roll(I) = 1
                            End Select
                        End If
                    ' Any facing other than 0 to 3 aborts. NewStateData may already hold changes
                    ' for earlier dancers, but FoundFlag stays False.
                    Case Else
                        GoTo Terminate
                End Select
                ' Every dancer in the result is active.
                NewStateData.Active(I) = True
            Next I

            FoundFlag = True

            If ECR.DebugFlag Then
                If FoundFlag Then
                    ExecDebugOne("ExtrapolateCreateAColumn", ECR, XeqMask, NewStateData, "CREATE A COLUMN", 3)
                End If
            End If
        Catch Excep As System.Exception
            ExceptionMessage(Excep, "")
        End Try
Terminate:
        CallStackPop("ExtrapolateCreateAColumn")
    End Sub
End Module
