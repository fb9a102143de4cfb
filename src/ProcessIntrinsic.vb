Module ProcessIntrinsic

    Private Enum EnumIntrinsicCall As Short
        NULL = -1
        ROLL = 0
        TRUCK = 1
        REVERSE_TRUCK = 2
        PRESS_AHEAD = 3
        PRESS_BACK = 4
        PRESS_RIGHT = 5
        PRESS_LEFT = 6
        PRESS_IN = 7
        PRESS_OUT = 8
        QUARTER_RIGHT = 9
        QUARTER_LEFT = 10
        FACE_IN = 11
        FACE_OUT = 12
        CURVE_RIGHT = 13
        CURVE_LEFT = 14
        CURVE_IN = 15
        CURVE_OUT = 16
        MCP = 17
        ERA = 18
        LOOP_RIGHT = 19
        LOOP_LEFT = 20
        LOOP_IN = 21
        LOOP_OUT = 22
        FACE_THE_MUSIC = 23
        QUARTER_TO_PROMENADE = 24
        QUARTER_TO_REVERSE_PROMENADE = 25
        DOT_COM = 26
        TRUCK_RIGHT = 27
        TRUCK_LEFT = 28
        TRUCK_IN = 29
        TRUCK_OUT = 30
        FACE_THE_BACK = 31
        FACE_POSITION2 = 32
        FACE_POSITION4 = 33
    End Enum

    ''' <summary>
    ''' HalfWayFlag and LoopAmount are set by FindIntrinsicCall and read by ExecuteIntrinsicCall, so
    ''' every execute must follow the find that matched its call. The loops in ProcessIntrinsicCall
    ''' keep that order: they stop searching at the matching find, so these values belong to the
    ''' call being executed.
    ''' </summary>
    Private HalfWayFlag As Boolean
    Private LoopAmount As Integer

    ''' <summary>
    ''' Turns a facing by the given roll: clockwise a quarter (east to south), counter-clockwise a
    ''' quarter (east to north), or a full half turn. Any other roll value, or a facing outside the
    ''' four compass values, leaves the facing unchanged.
    ''' </summary>
    Public Sub ExecuteRoll(ByRef FacingDir As Short, ByVal RollDir As Short)

        Select Case RollDir
            Case csdsC.ROLLCW
                Select Case FacingDir
                    Case csdsC.EAST
                        FacingDir = csdsC.SOUTH
                    Case csdsC.SOUTH
                        FacingDir = csdsC.WEST
                    Case csdsC.WEST
                        FacingDir = csdsC.NORTH
                    Case csdsC.NORTH
                        FacingDir = csdsC.EAST
                End Select
            Case csdsC.ROLLCCW
                Select Case FacingDir
                    Case csdsC.EAST
                        FacingDir = csdsC.NORTH
                    Case csdsC.NORTH
                        FacingDir = csdsC.WEST
                    Case csdsC.WEST
                        FacingDir = csdsC.SOUTH
                    Case csdsC.SOUTH
                        FacingDir = csdsC.EAST
                End Select
            Case csdsC.ROLLFULL
                Select Case FacingDir
                    Case csdsC.EAST
                        FacingDir = csdsC.WEST
                    Case csdsC.NORTH
                        FacingDir = csdsC.SOUTH
                    Case csdsC.WEST
                        FacingDir = csdsC.EAST
                    Case csdsC.SOUTH
                        FacingDir = csdsC.NORTH
                    Case Else
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Consumes intrinsic calls from the front of a 1-based handle list and applies them to a
    ''' working copy of the dancers. Arrays hold at most 80 handles, so NHandl must not exceed 80.
    ''' On success, CurStateData is replaced and HandleArray and NHandl are cut down to the handles
    ''' not yet used.
    ''' </summary>
    Public Sub ProcessIntrinsicCall(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, _
                                    ByRef CurStateData As DatabaseCsdsX.StateDataRecord, _
                                    ByRef HandleArray() As Short, ByRef NHandl As Integer, _
                                    ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, _
                                    ByVal XeqMask As ExecuteCall1X.XEQ)

        Dim HandleCount As Integer
        Dim IndexOfHandle As Integer
        Dim IntrinsicCallId As EnumIntrinsicCall
        Dim TrialMatchFlag As Boolean
        Dim LoopCount As Integer
        Dim TrialHandleCount As Integer
        ' Dancers are indexed from 1. Entries set to -1 below are skipped.
        Dim DancerList(16) As Integer
        Dim _ExecutionOkay, NotAllDancersExecutedFlag As Boolean
        Dim Id As Integer
        Dim CheckHandleAry(80) As Short
        Dim ModHandleAry(80) As Short
        Dim AtLeastOneIntrinsicHandleFlag As Boolean
        Dim HandleCallIndex As Integer
        Dim AllInListActiveFlag As Boolean
        Dim WorkingStateData As DatabaseCsdsX.StateDataRecord
        Dim DebugFlag As Boolean
        Dim TruncatedNHand As Integer
        Dim Ix As Integer

        AtLeastOneIntrinsicHandleFlag = False
        ' Quick scan: if no handle could begin an intrinsic call, return at once. The state and
        ' FoundInfoRec are left untouched in that case.
        For Ix = 1 To NHandl
            Select Case HandleArray(Ix)
                Case csdsC.HP_QUARTER, _
                    csdsC.HP_BEND, _
                    csdsC.HP_ERA, _
                    csdsC.HP_FACE, _
                    csdsC.HP_MCPX, _
                    csdsC.HP_PRESS, _
                    csdsC.HP_AHEAD, _
                    32200, _
                    csdsC.HP_ROLL, _
                    csdsC.HP_DOTCOM, _
                    csdsC.HP_TRUCK, _
                    csdsC.HP_RTRUCK, _
                    csdsC.HP_N, _
                    csdsC.HP_QRTRTOP, _
                    csdsC.HP_QRTRTORP, _
                    csdsC.HP_FTM, _
                    csdsC.HP_FTM_1, _
                    csdsC.HP_FTM_2, _
                    csdsC.HP_FTM_3

                Case Else
                    Continue For
            End Select
            AtLeastOneIntrinsicHandleFlag = True
            Exit For
        Next Ix

        If Not AtLeastOneIntrinsicHandleFlag Then Exit Sub

        NotAllDancersExecutedFlag = False
        Try

            DebugFlag = False
            If DebugFlag Or ECR.DebugFlag Then
                Call ExecDebug.ExecDebugRoutineEnter(DebugFlag, "ProcessIntrinsicCall", _
                                                    CurStateData, HandleArray, NHandl, XeqMask)
            End If

            ' FoundInfoRec is cleared up front, so a result from an earlier call never survives
            ' into this one.
            Call ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400134)
            ' All trial moves happen on this copy, so a failed trial never alters the caller's
            ' record.
            WorkingStateData = DatabaseCsdsX.CopyOfStateDataRecord(CurStateData)

            Dim Nhand As Integer
            ' Convert.ToInt16 throws OverflowException for counts above 32767, and the Catch below
            ' reports it.
            TruncatedNHand = Convert.ToInt16(NHandl)
            For Ix = 1 To TruncatedNHand
                ModHandleAry(Ix) = HandleArray(Ix)
            Next Ix

            ' The formation adjustments apply only to 8-dancer states and only change the working
            ' copy.
            If (WorkingStateData.NDancer = 8) Then
                Call Adjustments.AdjustDiamondToQuarterTag(WorkingStateData, 1)
                If (FormationIsX.FormationIsC1Phantoms(WorkingStateData)) Then
                    Call Adjustments.AdjustUndoC1PhantomEasy(WorkingStateData)
                End If
                If DebugFlag Then
                    Call ExecDebug.ExecDebugOneWithHandles("ProcessIntrinsicCall", _
                                                        ECR, XeqMask, _
                                                        WorkingStateData, HandleArray, NHandl, _
                                                        "After adjustments", 1)

                End If

            End If

            Dim ContinueMainWhileFlag, ContinueInnerWhileFlag, SkipImmediateInnerWhileFlag As Boolean
            Dim IntE1, IntE2 As Integer
            ContinueMainWhileFlag = True
            ' Each pass that matches removes at least one handle. Passes repeat until nothing more
            ' matches or the list is empty.
            While ContinueMainWhileFlag

                ContinueMainWhileFlag = False
                ContinueInnerWhileFlag = True
                SkipImmediateInnerWhileFlag = True
                ' First pass: only handle 1 is tried, with no selector, and the call applies to
                ' every active dancer. If any dancer fails, the whole trial is dropped and nothing
                ' is written back.
                While SkipImmediateInnerWhileFlag
                    If (TruncatedNHand < 1) Then
                        SkipImmediateInnerWhileFlag = False
                        IntrinsicCallId = EnumIntrinsicCall.NULL
                    Else
                        IntE1 = 1
                        Call FindIntrinsicCall(WorkingStateData, IntE1, TruncatedNHand, ModHandleAry, IntrinsicCallId, IndexOfHandle, HandleCount)
                        SkipImmediateInnerWhileFlag = False
                    End If

                    If IntrinsicCallId <> EnumIntrinsicCall.NULL Then
                        'they all start with an intrinsic call
                        If DebugFlag Or ECR.DebugFlag Then
                            Call ExecDebug.ExecDebugOneWithHandles("ProcessIntrinsicCall", _
                                                        ECR, XeqMask, _
                                                        CurStateData, HandleArray, NHandl, _
                                                        "before CHECK for INTRINSIC CALL as FIRST HANDLE", 1)
                        End If

                        ' The N-times check only runs when handles follow the matched call. For
                        ' example, with 5 handles and a 2-handle call at position 1, 1 <= 3 holds
                        ' and handles 3..5 follow.
                        If (IndexOfHandle <= TruncatedNHand - HandleCount) Then
                            'remove any redundant N-Times handles
                            For Ix = 1 To TruncatedNHand
                                CheckHandleAry(Ix) = ModHandleAry(Ix)
                            Next Ix
                            Nhand = TruncatedNHand
                            ' The expansion works on a copy whose capacity is 80, matching
                            ' CheckHandleAry and ModHandleAry. It is adopted only if the matched
                            ' call's handles come through unchanged.
                            Call NTimesX.ExpandNTimes(CheckHandleAry, Nhand, 80, _ExecutionOkay)
                            If _ExecutionOkay Then

                                AllInListActiveFlag = True
                                For Ix = 1 To HandleCount
                                    ' Any change to the first HandleCount entries means the
                                    ' expansion would alter the call just found, so the unexpanded
                                    ' list is kept.
                                    If ModHandleAry(Ix) <> CheckHandleAry(Ix) Then AllInListActiveFlag = False
                                Next Ix
                                If AllInListActiveFlag Then
                                    For Ix = 1 To Nhand
                                        ModHandleAry(Ix) = CheckHandleAry(Ix)
                                    Next Ix
                                    TruncatedNHand = Convert.ToInt16(Nhand)
                                End If
                            End If
                        End If

                        TrialMatchFlag = True
                        For Id = 1 To WorkingStateData.NDancer
                            'move ones that match into working state data
                            If (TrialMatchFlag AndAlso WorkingStateData.Active(Id)) Then
                                Call ExecuteIntrinsicCall(IntrinsicCallId, WorkingStateData, _
                                                            Id, TrialMatchFlag)

                            End If
                        Next Id

                        If Not TrialMatchFlag Then

                            Call ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400139)
                            ' Jumps past the commit. CurStateData, HandleArray and NHandl keep
                            ' their input values, and FoundInfoRec stays cleared.
                            GoTo SkipProcessAsNotAllInSubCallFlag

                        End If

                        ' Here the call sits at position 1, so exactly HandleCount handles are
                        ' removed. The test below needs TruncatedNHand to reflect that removal.
                        Call IntArrayRoutX.Int16ArrayRemoveRange(ModHandleAry, TruncatedNHand, 1, Convert.ToInt16(HandleCount))
                        If TruncatedNHand = 0 Then
                            ContinueInnerWhileFlag = False
                            ContinueMainWhileFlag = False
                        Else
                            ContinueMainWhileFlag = True
                        End If

                    End If
                End While

                While ContinueInnerWhileFlag
                    ContinueInnerWhileFlag = False
                    IntrinsicCallId = EnumIntrinsicCall.NULL
                    '###########################################################
                    'for each intrinsic call, for the selected dancers, execute

                    'an intrinsic call
                    'only if this check produces an exact match

                    IntE1 = 0
                    SkipImmediateInnerWhileFlag = True
                    ' Scans forward for the first position where an intrinsic call begins. The
                    ' handles before it are taken as selectors.
                    While SkipImmediateInnerWhileFlag
                        If (IntE1 >= TruncatedNHand) Then
                            SkipImmediateInnerWhileFlag = False
                        Else
                            IntE1 += 1
                            Call FindIntrinsicCall(WorkingStateData, IntE1, TruncatedNHand, ModHandleAry, IntrinsicCallId, IndexOfHandle, HandleCount)

                            'they all start with an intrinsic call
                            If IntrinsicCallId <> EnumIntrinsicCall.NULL Then
                                SkipImmediateInnerWhileFlag = False
                            End If
                        End If
                    End While

                    If IntrinsicCallId <> EnumIntrinsicCall.NULL Then
                        'for every legal intrinsic call
                        If (IndexOfHandle <= TruncatedNHand - HandleCount) Then
                            'remove any redundant N-Times handles
                            For Ix = 1 To TruncatedNHand
                                CheckHandleAry(Ix) = ModHandleAry(Ix)
                            Next Ix
                            Nhand = TruncatedNHand
                            Call NTimesX.ExpandNTimes(CheckHandleAry, Nhand, 80, _ExecutionOkay)
                            If _ExecutionOkay Then

                                AllInListActiveFlag = True
                                For Ix = IndexOfHandle To IndexOfHandle + HandleCount - 1
                                    If ModHandleAry(Ix) <> CheckHandleAry(Ix) Then AllInListActiveFlag = False
                                Next Ix
                                If AllInListActiveFlag Then
                                    For Ix = 1 To Nhand
                                        ModHandleAry(Ix) = CheckHandleAry(Ix)
                                    Next Ix
                                    TruncatedNHand = Convert.ToInt16(Nhand)
                                End If
                            End If
                        End If

                        ' Fills DancerList from the selector handles. DancerList(16) allows at
                        ' most 16 dancers.
                        Call MODHANDLX.IdDancersFromHandleList(ModHandleAry, Convert.ToInt32(TruncatedNHand), WorkingStateData, _
                                                DancerList, TrialHandleCount, HandleCallIndex)

                        ' The selector handles must end exactly where the call starts, so
                        ' HandleCallIndex has to equal IndexOfHandle - 1. A bare roll with no
                        ' dancers identified is also accepted if the handles before it were all
                        ' used up. If neither holds, nothing runs on this pass, the flags stay
                        ' False and both loops end.
                        If (HandleCallIndex = IndexOfHandle - 1 AndAlso _
                            TrialHandleCount > 0) OrElse _
                            (TrialHandleCount = 0 AndAlso HandleCallIndex = IndexOfHandle - 1 AndAlso _
                            ModHandleAry(IndexOfHandle) = csdsC.HP_ROLL) Then
                            'means that select call must be OR'd with one or more
                            '      2 or more selection criteria are either numerical or compound numeric
                            '   - first numeric/compound numeric is found
                            '   - all other numeric criteria must be found after that
                            '   and if SELECT call, they must either all be next or preceded only
                            '   by directional criteria. Directional not allowed in any other case.


                            LoopCount = 0
                            For IntE2 = 1 To TrialHandleCount
                                If WorkingStateData.Active(DancerList(IntE2)) Then LoopCount += 1
                            Next IntE2
                            ' If only some of the selected dancers are active, the inactive ones
                            ' are marked -1 and skipped. For example, 4 selected with 2 active
                            ' leaves 2 entries at -1. If none are active, all of the selected
                            ' dancers run.
                            If (LoopCount <> 0 AndAlso LoopCount <> TrialHandleCount) Then
                                For IntE2 = 1 To TrialHandleCount
                                    If Not WorkingStateData.Active(DancerList(IntE2)) Then
                                        DancerList(IntE2) = -1
                                    End If
                                Next IntE2
                            End If

                            ' TrialHandleCount can only be 0 here through the bare roll case. If
                            ' selector handles were used up but named nobody, the pass is
                            ' abandoned. Otherwise the roll applies to every active dancer.
                            If (TrialHandleCount = 0) Then
                                If (HandleCallIndex > 0) Then GoTo SkipProcessAsNotAllInSubCallFlag
                                For Id = 1 To WorkingStateData.NDancer
                                    If (WorkingStateData.Active(Id)) Then
                                        TrialHandleCount += 1
                                        DancerList(TrialHandleCount) = Id
                                    End If
                                Next Id
                            End If

                            ' Active is cleared and then set only for dancers that were processed,
                            ' so later calls act on the dancers just moved. Once one dancer fails,
                            ' TrialMatchFlag stays False and the rest of the list is skipped and
                            ' left inactive.
                            For Id = 1 To WorkingStateData.NDancer
                                WorkingStateData.Active(Id) = False
                            Next Id
                            TrialMatchFlag = True

                            For IntE2 = 1 To TrialHandleCount
                                'note: tricky here.... Loop for intrinsic calls will  *not* select the
                                'selection dancer *plus* the dancer affected by the previous call.
                                'This means that the very last handle can be skipped, so if all you
                                'see is an intrinsic call(s) in the call list, and it matched, it
                                'is okay except for LOOP calls. Loops will select the very first
                                'dancer, even if no direction is given before the loop handle
                                If TrialMatchFlag Then
                                    Id = DancerList(IntE2)
                                    If (Id <> -1) Then

                                        Call ExecuteIntrinsicCall(IntrinsicCallId, _
                                                             WorkingStateData, Id, TrialMatchFlag)
                                        WorkingStateData.Active(Id) = True
                                    End If
                                End If
                            Next IntE2

                            ' Removes the selector handles and the call together, which is
                            ' positions 1 .. IndexOfHandle + HandleCount - 1. For example, a call
                            ' at position 3 that uses 2 handles removes positions 1..4.
                            Call IntArrayRoutX.Int16ArrayRemoveRange(ModHandleAry, TruncatedNHand, 1, Convert.ToInt16(IndexOfHandle + HandleCount - 1))
                            ' The handles are removed even when a dancer failed. The loops then go
                            ' round again and end when no further call is found or no handles
                            ' remain.
                            If (TruncatedNHand = 0 AndAlso TrialMatchFlag <> False) Then
                                ContinueInnerWhileFlag = False
                                ContinueMainWhileFlag = False
                            Else
                                ContinueInnerWhileFlag = True
                                ContinueMainWhileFlag = True
                            End If
                        End If
                    End If
                End While
            End While  'NOTE THAT THIS WHILE LOOP IS THE ONLY LOOP AROUND INTRINSIC CALLS!

            'have we executed all the handles?
            If (TruncatedNHand < NHandl) Then

                FoundInfoRec.FoundFlag = Not StateDataRoutinesX.StateDataDancersAreOnSameSpot(WorkingStateData)
                FoundInfoRec.FoundPriority = 0
                FoundInfoRec.FoundSnapshotRecIndex = -9
                FoundInfoRec.FoundSnapshotMasterId = -1

                NotAllDancersExecutedFlag = FoundInfoRec.FoundFlag

                If NotAllDancersExecutedFlag Then

                    Dim RotateCallFoundFlag As Boolean
                    RotateCallFoundFlag = False
                    For Ix = 1 To NHandl
                        ' If the handle value 32200 appears anywhere in the input list, every
                        ' dancer's roll is restored from the caller's state. That handle is
                        ' matched as press ahead, which would otherwise reset roll to ROLLNORMAL.
                        If HandleArray(Ix) = 32200 Then RotateCallFoundFlag = True
                    Next Ix
                    If RotateCallFoundFlag Then
                        For Ix = 1 To WorkingStateData.NDancer
                            WorkingStateData.Roll(Ix) = CurStateData.Roll(Ix)
                        Next Ix

                    End If
                    If DebugFlag Or ECR.DebugFlag Then
                        Call ExecDebug.ExecDebugRoutineExit(DebugFlag, "ProcessIntrinsicCall", ECR, CurStateData, _
                                                                WorkingStateData, HandleArray, _
                                                                NHandl - TruncatedNHand, FoundInfoRec, _
                                                                XeqMask)
                    End If

                    ' Commit. The remaining handles move down to start at 1 and the freed tail is
                    ' zeroed. For example, with NHandl 6 and 4 handles used up, HandleArray(1..2)
                    ' holds the remaining handles, (3..6) becomes 0, and NHandl becomes 2.
                    CurStateData = DatabaseCsdsX.CopyOfStateDataRecord(WorkingStateData)
                    For Ix = 1 To TruncatedNHand
                        HandleArray(Ix) = ModHandleAry(Ix)
                    Next Ix
                    For Ix = TruncatedNHand + 1 To NHandl
                        HandleArray(Ix) = 0
                    Next Ix
                    NHandl = TruncatedNHand

                End If

            End If


        Catch Ex As Exception
            ' Exceptions are reported and then swallowed, and control falls through to the label.
            ' The caller's record changes only if the commit above had already run.
            Call ExceptionMessage(Ex, "")
        End Try

' Reached after normal completion, after a caught exception, or by a jump from a failed trial.
SkipProcessAsNotAllInSubCallFlag:
        '###########################################################################
        '                   4.        we have done what we can do
        If Not NotAllDancersExecutedFlag Then

            If DebugFlag Or ECR.DebugFlag Then
                Call ExecDebug.ExecDebugRoutineExit(DebugFlag, "ProcessIntrinsicCall", ECR, CurStateData, CurStateData, _
                                                    HandleArray, NHandl, FoundInfoRec, XeqMask)
            End If
        End If

    End Sub

    '*******************************************************************************************
    '                   F i n d I n t r i n s i c C a l l
    '*******************************************************************************************
    '###########################################################################################
    '              F i n d I n t r i n s i c C a l l
    Private Sub FindIntrinsicCall(ByRef LocalStateData As DatabaseCsdsX.StateDataRecord, _
                ByVal IHandl As Integer, _
                ByVal LocalNHandl As Integer, _
                ByRef LocalHandl() As Short, _
                ByRef IntrinsicCallId As EnumIntrinsicCall, _
                ByRef IndexOfHandle As Integer, ByRef HandleCount As Integer)

        '###########################################################################################
        '         1.       Find intrinsic call

        Dim HandlIndex As Integer

        ' Sets IntrinsicCallId to NULL and IndexOfHandle to 0 when nothing matches. HandleCount is
        ' meaningful only when a call is found, because some branches assign it before a match
        ' fails. IHandl must be between 1 and LocalNHandl.
        Try
            IntrinsicCallId = EnumIntrinsicCall.NULL
            IndexOfHandle = 0
            HalfWayFlag = False
            HandlIndex = IHandl
            LoopAmount = -1

            ' A leading HP_FINISH marks a half call. It is skipped, and it counts toward
            ' HandleCount at the end. If it is the last handle, nothing can follow, so the result
            ' is NULL.
            If (LocalHandl(HandlIndex) = csdsC.HP_FINISH) Then
                If HandlIndex >= LocalNHandl Then Exit Sub
                HalfWayFlag = True
                HandlIndex += 1
            End If

            Select Case LocalHandl(HandlIndex)

                    'remember that you cannot have half a intrinsic call [right], for example,
                    '[right half] is indeed legal, but defined as a different call. Also, other
                    'finish handles are in this routine, [lead facing] for instance. We are only
                    'worried about half finishing on intrinsic *calls* here.

                Case csdsC.HP_QUARTER
                    ' Quarter, bend and face calls have no half form, so with HalfWayFlag set they
                    ' return NULL.
                    If Not HalfWayFlag Then
                        If (HandlIndex + 1 <= LocalNHandl) Then
                            HandleCount = 2
                            Select Case LocalHandl(HandlIndex + 1)
                                Case csdsC.HP_RIGHT
                                    IntrinsicCallId = EnumIntrinsicCall.QUARTER_RIGHT
                                Case csdsC.HP_LEFT
                                    IntrinsicCallId = EnumIntrinsicCall.QUARTER_LEFT
                            End Select
                        End If
                    End If
                Case csdsC.HP_BEND
                    If Not HalfWayFlag Then
                        If (HandlIndex + 1 <= LocalNHandl) Then
                            HandleCount = 2
                            Select Case LocalHandl(HandlIndex + 1)
                                Case csdsC.HP_IN
                                    IntrinsicCallId = EnumIntrinsicCall.CURVE_IN
                                Case csdsC.HP_OUT
                                    IntrinsicCallId = EnumIntrinsicCall.CURVE_OUT
                                Case csdsC.HP_RIGHT
                                    IntrinsicCallId = EnumIntrinsicCall.CURVE_RIGHT
                                Case csdsC.HP_LEFT
                                    IntrinsicCallId = EnumIntrinsicCall.CURVE_LEFT
                            End Select
                        End If
                    End If
                Case csdsC.HP_FACE
                    If Not HalfWayFlag Then
                        If (HandlIndex + 1 <= LocalNHandl) Then
                            HandleCount = 2
                            Select Case LocalHandl(HandlIndex + 1)
                                Case csdsC.HP_IN
                                    IntrinsicCallId = EnumIntrinsicCall.FACE_IN
                                Case csdsC.HP_OUT
                                    IntrinsicCallId = EnumIntrinsicCall.FACE_OUT
                                Case csdsC.HP_RIGHT
                                    IntrinsicCallId = EnumIntrinsicCall.QUARTER_RIGHT
                                Case csdsC.HP_LEFT
                                    IntrinsicCallId = EnumIntrinsicCall.QUARTER_LEFT
                            End Select
                        End If
                    End If
                Case csdsC.HP_ERA
                    HandleCount = 1
                    IntrinsicCallId = EnumIntrinsicCall.ERA
                Case csdsC.HP_MCPX
                    HandleCount = 1
                    IntrinsicCallId = EnumIntrinsicCall.MCP

                Case csdsC.HP_PRESS
                    ' Press takes a second handle naming the direction and may be done half way.
                    ' If the second handle is not one of the listed directions, the result is
                    ' NULL.
                    If (HandlIndex + 1 <= LocalNHandl) Then
                        HandleCount = 2
                        Select Case LocalHandl(HandlIndex + 1)
                            Case csdsC.HP_IN
                                IntrinsicCallId = EnumIntrinsicCall.PRESS_IN
                            Case csdsC.HP_OUT
                                IntrinsicCallId = EnumIntrinsicCall.PRESS_OUT
                            Case csdsC.HP_RIGHT
                                IntrinsicCallId = EnumIntrinsicCall.PRESS_RIGHT
                            Case csdsC.HP_LEFT
                                IntrinsicCallId = EnumIntrinsicCall.PRESS_LEFT
                            Case csdsC.HP_BACK
                                IntrinsicCallId = EnumIntrinsicCall.PRESS_BACK
                        End Select

                    End If
                ' HP_AHEAD and the handle value 32200 both match a one-handle press ahead.
                Case csdsC.HP_AHEAD, 32200
                    HandleCount = 1
                    IntrinsicCallId = EnumIntrinsicCall.PRESS_AHEAD
                Case csdsC.HP_ROLL
                    If Not HalfWayFlag Then
                        HandleCount = 1
                        IntrinsicCallId = EnumIntrinsicCall.ROLL
                    End If
                Case csdsC.HP_DOTCOM
                    HandleCount = 1
                    IntrinsicCallId = EnumIntrinsicCall.DOT_COM
                Case csdsC.HP_TRUCK
                    HandleCount = 1
                    IntrinsicCallId = EnumIntrinsicCall.TRUCK
                Case csdsC.HP_RTRUCK
                    HandleCount = 1
                    IntrinsicCallId = EnumIntrinsicCall.REVERSE_TRUCK

                ' A reverse handle followed by HP_TRUCK matches reverse truck in 2 handles. With
                ' HP_FINISH between the two, it matches a half reverse truck, and the +1 below
                ' makes it 3 handles.
                Case csdsC.HP_REVERSE, 1506        'Bug - added for 'reverse truck
                    If HandlIndex + 1 <= LocalNHandl Then
                        Select Case LocalHandl(HandlIndex + 1)
                            Case csdsC.HP_TRUCK
                                HandleCount = 2
                                IntrinsicCallId = EnumIntrinsicCall.REVERSE_TRUCK
                            Case csdsC.HP_FINISH
                                If HandlIndex + 2 <= LocalNHandl AndAlso LocalHandl(HandlIndex + 2) = csdsC.HP_TRUCK Then
                                    HalfWayFlag = True
                                    HandleCount = 2
                                    IntrinsicCallId = EnumIntrinsicCall.REVERSE_TRUCK
                                End If
                        End Select

                    End If

                Case csdsC.HP_FTM, csdsC.HP_FTM_1, csdsC.HP_FTM_2, csdsC.HP_FTM_3
                    ' The face-the-music family is refused for hex states and rotated states,
                    ' which returns NULL.
                    If (LocalStateData.HexFlag) Then Exit Sub
                    If (LocalStateData.RotationValue <> 0) Then Exit Sub
                    HandleCount = 1
                    Select Case LocalHandl(HandlIndex)
                        Case csdsC.HP_FTM
                            IntrinsicCallId = EnumIntrinsicCall.FACE_THE_MUSIC
                        Case csdsC.HP_FTM_1
                            IntrinsicCallId = EnumIntrinsicCall.FACE_THE_BACK
                        Case csdsC.HP_FTM_2
                            IntrinsicCallId = EnumIntrinsicCall.FACE_POSITION2
                        Case csdsC.HP_FTM_3
                            IntrinsicCallId = EnumIntrinsicCall.FACE_POSITION4
                    End Select
                ' A direction followed by HP_N and a number is a loop that uses 3 handles. A
                ' number that converts to -1 gives no match. A direction followed by HP_TRUCK is a
                ' directional truck that uses 2 handles. Loops cannot be halved, but trucks can.
                Case csdsC.HP_IN, csdsC.HP_OUT, csdsC.HP_RIGHT, csdsC.HP_LEFT
                    If (HandlIndex + 1) <= LocalNHandl Then
                        Select Case LocalHandl(HandlIndex + 1)
                            Case csdsC.HP_N
                                If Not HalfWayFlag Then
                                    'note: breaks loop if negative numeric comes back
                                    If (HandlIndex + 2 <= LocalNHandl) Then
                                        LoopAmount = MODHANDLX.NumericFromNumericHandle(LocalHandl(HandlIndex + 2), 1)
                                        If LoopAmount <> -1 Then
                                            HandleCount = 3
                                            Select Case LocalHandl(HandlIndex)
                                                Case csdsC.HP_IN
                                                    IntrinsicCallId = EnumIntrinsicCall.LOOP_IN
                                                Case csdsC.HP_OUT
                                                    IntrinsicCallId = EnumIntrinsicCall.LOOP_OUT
                                                Case csdsC.HP_RIGHT
                                                    IntrinsicCallId = EnumIntrinsicCall.LOOP_RIGHT
                                                Case csdsC.HP_LEFT
                                                    IntrinsicCallId = EnumIntrinsicCall.LOOP_LEFT
                                            End Select
                                        End If
                                    End If
                                End If
                            Case csdsC.HP_TRUCK
                                If (HandlIndex + 1 <= LocalNHandl) Then
                                    HandleCount = 2
                                    Select Case LocalHandl(HandlIndex)
                                        Case csdsC.HP_IN
                                            IntrinsicCallId = EnumIntrinsicCall.TRUCK_IN
                                        Case csdsC.HP_OUT
                                            IntrinsicCallId = EnumIntrinsicCall.TRUCK_OUT
                                        Case csdsC.HP_RIGHT
                                            IntrinsicCallId = EnumIntrinsicCall.TRUCK_RIGHT
                                        Case csdsC.HP_LEFT
                                            IntrinsicCallId = EnumIntrinsicCall.TRUCK_LEFT
                                    End Select
                                End If
                        End Select
                    End If
                Case csdsC.HP_QRTRTOP
                    HandleCount = 1
                    IntrinsicCallId = EnumIntrinsicCall.QUARTER_TO_PROMENADE
                Case csdsC.HP_QRTRTORP
                    HandleCount = 1
                    IntrinsicCallId = EnumIntrinsicCall.QUARTER_TO_REVERSE_PROMENADE
                Case Else

            End Select

            If IntrinsicCallId <> EnumIntrinsicCall.NULL Then

                ' IndexOfHandle is the position of the first handle, including a leading
                ' HP_FINISH. For example, FINISH, PRESS, RIGHT starting at 1 gives IndexOfHandle 1
                ' and HandleCount 3.
                IndexOfHandle = IHandl

                If (HalfWayFlag) Then HandleCount = HandleCount + 1

            End If

        Catch Ex As Exception
            Call ExceptionMessage(Ex, "")
        End Try

    End Sub

    '*******************************************************************************************
    '                   E x e c u t e I n t r i n s i c C a l l
    '*******************************************************************************************
    '###########################################################################################
    '              E x e c u t e I n t r i n s i c C a l l
    Private Sub ExecuteIntrinsicCall(ByVal IntrinsicCallId As EnumIntrinsicCall, _
            ByRef CurStateData As DatabaseCsdsX.StateDataRecord, _
            ByVal Index As Integer, ByRef ExecutionOkayFlag As Boolean)

        ' Works out one dancer's new position, facing and roll for the given call. Steps are 2
        ' grid units, except loops, which scale with LoopAmount. North is negative Y and east is
        ' positive X. ExecutionOkayFlag is False when the call cannot be done from this dancer's
        ' facing or position.
        Dim FindLoopDirFlag As Boolean
        Dim LocalCallId As Integer
        Dim SaveIntrinsicCallId As Integer
        Dim NewX, NewY, XDelta, YDelta As Integer
        Dim NewFacingDir, NewRollDir As Short
        Try

            ExecutionOkayFlag = True
            XDelta = 0
            YDelta = 0

            NewFacingDir = CurStateData.Facing(Index)
            ' Calls that never set a roll, such as presses, trucks, ERA and MCP, leave the dancer
            ' with ROLLNORMAL.
            NewRollDir = csdsC.ROLLNORMAL
            Select Case IntrinsicCallId
                Case EnumIntrinsicCall.ROLL
                    ' A roll turns the dancer the way they last turned, and the roll is kept. With
                    ' ROLLNORMAL the facing does not change.
                    NewRollDir = CurStateData.Roll(Index)
                    ExecuteRoll(NewFacingDir, NewRollDir)

                Case EnumIntrinsicCall.DOT_COM
                    NewRollDir = CurStateData.Roll(Index)
                    ' With no roll, the dancer turns to face the opposite way. Otherwise the
                    ' dancer turns the same way a roll would.
                    If NewRollDir = csdsC.ROLLNORMAL Then
                        NewFacingDir = CsdsMiscX.FacingGetOpposite(NewFacingDir)
                    Else
                        ExecuteRoll(NewFacingDir, NewRollDir)
                    End If

                Case EnumIntrinsicCall.FACE_THE_MUSIC
                    ' The dancer ends facing south, and the roll records the turn taken: from east
                    ' this is clockwise, from west counter-clockwise. North and south get
                    ' ROLLNORMAL.
                    Select Case CurStateData.Facing(Index)
                        Case csdsC.NORTH, csdsC.SOUTH
                            NewRollDir = csdsC.ROLLNORMAL
                        Case csdsC.EAST
                            NewRollDir = csdsC.ROLLCW
                        Case csdsC.WEST
                            NewRollDir = csdsC.ROLLCCW
                    End Select
                    NewFacingDir = csdsC.SOUTH

                Case EnumIntrinsicCall.FACE_THE_BACK
                    Select Case CurStateData.Facing(Index)
                        Case csdsC.NORTH, csdsC.SOUTH
                            NewRollDir = csdsC.ROLLNORMAL
                        Case csdsC.EAST
                            NewRollDir = csdsC.ROLLCCW
                        Case csdsC.WEST
                            NewRollDir = csdsC.ROLLCW
                    End Select
                    NewFacingDir = csdsC.NORTH

                Case EnumIntrinsicCall.FACE_POSITION2
                    Select Case CurStateData.Facing(Index)
                        Case csdsC.EAST, csdsC.WEST
                            NewRollDir = csdsC.ROLLNORMAL
                        Case csdsC.NORTH
                            NewRollDir = csdsC.ROLLCW
                        Case csdsC.SOUTH
                            NewRollDir = csdsC.ROLLCCW
                    End Select
                    NewFacingDir = csdsC.EAST

                Case EnumIntrinsicCall.FACE_POSITION4
                    Select Case CurStateData.Facing(Index)
                        Case csdsC.EAST, csdsC.WEST
                            NewRollDir = csdsC.ROLLNORMAL
                        Case csdsC.NORTH
                            NewRollDir = csdsC.ROLLCCW
                        Case csdsC.SOUTH
                            NewRollDir = csdsC.ROLLCW
                    End Select
                    NewFacingDir = csdsC.WEST

                Case EnumIntrinsicCall.QUARTER_RIGHT, EnumIntrinsicCall.QUARTER_LEFT, EnumIntrinsicCall.FACE_IN, EnumIntrinsicCall.FACE_OUT, EnumIntrinsicCall.QUARTER_TO_PROMENADE, EnumIntrinsicCall.QUARTER_TO_REVERSE_PROMENADE
                    'face to left, right, face in, face out,

                    ' note: [quarter left, quarter right, face left, face right]
                    ' Now, when we are dealing with faces and quarters, then the just means to use facing
                    ' direction first and then x-direction or y-direction if facing is undefined.
                    ' Face left is the same as quarter left, but not really. At a 4 phantom point, faces
                    ' are good, but quarters are not!
                    ' Therefore for those two cases, we change things to what they actually are or should
                    ' be so that we can guarantee that if mega code ever decides to split the difference
                    ' on face left/face right, then we are ready.

                    LocalCallId = IntrinsicCallId
                    SaveIntrinsicCallId = LocalCallId
                    Select Case LocalCallId
                        ' Facing in or out is resolved into a quarter turn from the dancer's
                        ' position across their facing. For example, a dancer facing north at X =
                        ' -4 turns right to face east, toward X = 0. A dancer standing on that
                        ' line cannot be resolved, so the call fails for them.
                        Case EnumIntrinsicCall.FACE_IN, EnumIntrinsicCall.FACE_OUT
                            'for these, use the better X or Y information if facing is not determinative
                            Select Case CurStateData.Facing(Index)
                                Case csdsC.NORTH
                                    Select Case CurStateData.X(Index)
                                        Case Is < 0
                                            LocalCallId = EnumIntrinsicCall.QUARTER_RIGHT
                                        Case Is > 0
                                            LocalCallId = EnumIntrinsicCall.QUARTER_LEFT
                                        Case Else
                                            ExecutionOkayFlag = False
                                    End Select
                                Case csdsC.SOUTH
                                    Select Case CurStateData.X(Index)
                                        Case Is < 0
                                            LocalCallId = EnumIntrinsicCall.QUARTER_LEFT
                                        Case Is > 0
                                            LocalCallId = EnumIntrinsicCall.QUARTER_RIGHT
                                        Case Else
                                            ExecutionOkayFlag = False
                                    End Select
                                Case csdsC.EAST
                                    Select Case CurStateData.Y(Index)
                                        Case Is < 0
                                            LocalCallId = EnumIntrinsicCall.QUARTER_RIGHT
                                        Case Is > 0
                                            LocalCallId = EnumIntrinsicCall.QUARTER_LEFT
                                        Case Else
                                            ExecutionOkayFlag = False
                                    End Select
                                Case csdsC.WEST
                                    Select Case CurStateData.Y(Index)
                                        Case Is < 0
                                            LocalCallId = EnumIntrinsicCall.QUARTER_LEFT
                                        Case Is > 0
                                            LocalCallId = EnumIntrinsicCall.QUARTER_RIGHT
                                        Case Else
                                            ExecutionOkayFlag = False
                                    End Select
                                Case Else
                                    ExecutionOkayFlag = False
                            End Select

                            ' Facing out is the mirror of facing in, so left and right are
                            ' swapped.
                            If (SaveIntrinsicCallId = EnumIntrinsicCall.FACE_OUT) Then

                                If LocalCallId = EnumIntrinsicCall.QUARTER_LEFT Then
                                    LocalCallId = EnumIntrinsicCall.QUARTER_RIGHT
                                ElseIf LocalCallId = EnumIntrinsicCall.QUARTER_RIGHT Then
                                    LocalCallId = EnumIntrinsicCall.QUARTER_LEFT
                                End If
                            End If

                        ' The quarter to promenade calls read the axis along the facing instead.
                        ' For example, a dancer facing north at Y = -4 turns left to face west.
                        ' The reverse promenade call swaps left and right.
                        Case EnumIntrinsicCall.QUARTER_TO_PROMENADE, EnumIntrinsicCall.QUARTER_TO_REVERSE_PROMENADE
                            'for these, use the better X or Y information if facing is not determinative
                            Select Case CurStateData.Facing(Index)
                                Case csdsC.NORTH
                                    Select Case CurStateData.Y(Index)
                                        Case Is < 0
                                            LocalCallId = EnumIntrinsicCall.QUARTER_LEFT
                                        Case Is > 0
                                            LocalCallId = EnumIntrinsicCall.QUARTER_RIGHT
                                        Case Else
                                            ExecutionOkayFlag = False
                                    End Select
                                Case csdsC.SOUTH
                                    Select Case CurStateData.Y(Index)
                                        Case Is < 0
                                            LocalCallId = EnumIntrinsicCall.QUARTER_RIGHT
                                        Case Is > 0
                                            LocalCallId = EnumIntrinsicCall.QUARTER_LEFT
                                        Case Else
                                            ExecutionOkayFlag = False
                                    End Select
                                Case csdsC.EAST
                                    Select Case CurStateData.X(Index)
                                        Case Is < 0
                                            LocalCallId = EnumIntrinsicCall.QUARTER_RIGHT
                                        Case Is > 0
                                            LocalCallId = EnumIntrinsicCall.QUARTER_LEFT
                                        Case Else
                                            ExecutionOkayFlag = False
                                    End Select
                                Case csdsC.WEST
                                    Select Case CurStateData.X(Index)
                                        Case Is < 0
                                            LocalCallId = EnumIntrinsicCall.QUARTER_LEFT
                                        Case Is > 0
                                            LocalCallId = EnumIntrinsicCall.QUARTER_RIGHT
                                        Case Else
                                            ExecutionOkayFlag = False
                                    End Select
                                Case Else
                                    ExecutionOkayFlag = False
                            End Select
                            If (SaveIntrinsicCallId = EnumIntrinsicCall.QUARTER_TO_REVERSE_PROMENADE) Then

                                If LocalCallId = EnumIntrinsicCall.QUARTER_LEFT Then
                                    LocalCallId = EnumIntrinsicCall.QUARTER_RIGHT
                                ElseIf LocalCallId = EnumIntrinsicCall.QUARTER_RIGHT Then
                                    LocalCallId = EnumIntrinsicCall.QUARTER_LEFT
                                End If
                            End If
                        Case Else
                    End Select


                    If LocalCallId = EnumIntrinsicCall.QUARTER_RIGHT Then
                        Select Case CurStateData.Facing(Index)
                            Case csdsC.NORTH
                                NewFacingDir = csdsC.EAST
                            Case csdsC.SOUTH
                                NewFacingDir = csdsC.WEST
                            Case csdsC.EAST
                                NewFacingDir = csdsC.SOUTH
                            Case csdsC.WEST
                                NewFacingDir = csdsC.NORTH
                            Case 131
                                NewFacingDir = 130
                            Case 130
                                NewFacingDir = 131
                            Case Else
                                ExecutionOkayFlag = False
                        End Select
                        ' The roll is set clockwise even when the facing was not one that could be
                        ' turned. In that case the failed flag stops anything from being written.
                        NewRollDir = csdsC.ROLLCW
                    ElseIf LocalCallId = EnumIntrinsicCall.QUARTER_LEFT Then
                        Select Case CurStateData.Facing(Index)
                            Case csdsC.NORTH
                                NewFacingDir = csdsC.WEST
                            Case csdsC.SOUTH
                                NewFacingDir = csdsC.EAST
                            Case csdsC.EAST
                                NewFacingDir = csdsC.NORTH
                            Case csdsC.WEST
                                NewFacingDir = csdsC.SOUTH
                            Case 131
                                NewFacingDir = 130
                            Case 130
                                NewFacingDir = 131
                            Case Else
                                ExecutionOkayFlag = False
                        End Select
                        NewRollDir = csdsC.ROLLCCW
                    Else
                        ExecutionOkayFlag = False
                    End If

                Case EnumIntrinsicCall.PRESS_RIGHT, EnumIntrinsicCall.PRESS_LEFT, EnumIntrinsicCall.PRESS_IN, EnumIntrinsicCall.PRESS_OUT, EnumIntrinsicCall.CURVE_RIGHT, EnumIntrinsicCall.CURVE_LEFT, EnumIntrinsicCall.CURVE_IN, EnumIntrinsicCall.CURVE_OUT
                    '[press left, press right, courtesy curve, slide]
                    LocalCallId = IntrinsicCallId
                    FindLoopDirFlag = False
                    ' A curve is a press in its direction followed by a quarter turn the same way.
                    ' FindLoopDirFlag adds that turn.
                    Select Case LocalCallId
                        Case EnumIntrinsicCall.CURVE_RIGHT
                            FindLoopDirFlag = True
                            LocalCallId = EnumIntrinsicCall.PRESS_RIGHT

                        Case EnumIntrinsicCall.CURVE_LEFT
                            FindLoopDirFlag = True
                            LocalCallId = EnumIntrinsicCall.PRESS_LEFT

                        Case EnumIntrinsicCall.CURVE_IN
                            FindLoopDirFlag = True
                            LocalCallId = EnumIntrinsicCall.PRESS_IN

                        Case EnumIntrinsicCall.CURVE_OUT
                            FindLoopDirFlag = True
                            LocalCallId = EnumIntrinsicCall.PRESS_OUT
                        Case Else
                    End Select

                    SaveIntrinsicCallId = LocalCallId
                    ' Press in and out are resolved from the dancer's position, like face in and
                    ' out. A dancer on the centre line fails, and press out swaps the result.
                    If LocalCallId = EnumIntrinsicCall.PRESS_IN Or _
                        LocalCallId = EnumIntrinsicCall.PRESS_OUT Then
                        Select Case CurStateData.Facing(Index)
                            Case csdsC.NORTH
                                Select Case CurStateData.X(Index)
                                    Case Is < 0
                                        LocalCallId = EnumIntrinsicCall.PRESS_RIGHT
                                    Case Is > 0
                                        LocalCallId = EnumIntrinsicCall.PRESS_LEFT
                                    Case Else
                                        ExecutionOkayFlag = False
                                End Select
                            Case csdsC.SOUTH
                                Select Case CurStateData.X(Index)
                                    Case Is < 0
                                        LocalCallId = EnumIntrinsicCall.PRESS_LEFT
                                    Case Is > 0
                                        LocalCallId = EnumIntrinsicCall.PRESS_RIGHT
                                    Case Else
                                        ExecutionOkayFlag = False
                                End Select
                            Case csdsC.EAST
                                Select Case CurStateData.Y(Index)
                                    Case Is < 0
                                        LocalCallId = EnumIntrinsicCall.PRESS_RIGHT
                                    Case Is > 0
                                        LocalCallId = EnumIntrinsicCall.PRESS_LEFT
                                    Case Else
                                        ExecutionOkayFlag = False
                                End Select
                            Case csdsC.WEST
                                Select Case CurStateData.Y(Index)
                                    Case Is < 0
                                        LocalCallId = EnumIntrinsicCall.PRESS_LEFT
                                    Case Is > 0
                                        LocalCallId = EnumIntrinsicCall.PRESS_RIGHT
                                    Case Else
                                        ExecutionOkayFlag = False
                                End Select
                            Case Else
                                ExecutionOkayFlag = False
                        End Select
                        If SaveIntrinsicCallId = EnumIntrinsicCall.PRESS_OUT Then
                            If LocalCallId = EnumIntrinsicCall.PRESS_LEFT Then
                                LocalCallId = EnumIntrinsicCall.PRESS_RIGHT
                            ElseIf LocalCallId = EnumIntrinsicCall.PRESS_RIGHT Then
                                LocalCallId = EnumIntrinsicCall.PRESS_LEFT
                            End If
                        End If
                    End If

                    ' The step direction comes from the starting facing, not the turned one. For
                    ' example, a dancer facing north who curves right moves by (+2, -2) and ends
                    ' facing east with ROLLCW.
                    If LocalCallId = EnumIntrinsicCall.PRESS_RIGHT Then
                        Select Case CurStateData.Facing(Index)
                            Case csdsC.NORTH
                                XDelta = 2
                                YDelta = -2
                            Case csdsC.SOUTH
                                XDelta = -2
                                YDelta = 2
                            Case csdsC.EAST
                                XDelta = 2
                                YDelta = 2
                            Case csdsC.WEST
                                XDelta = -2
                                YDelta = -2
                            Case Else
                                ExecutionOkayFlag = False
                        End Select
                        If (FindLoopDirFlag) Then
                            NewRollDir = csdsC.ROLLCW
                            'first one only sets roll in case of curve
                            ExecuteRoll(NewFacingDir, NewRollDir)
                        End If

                    ElseIf LocalCallId = EnumIntrinsicCall.PRESS_LEFT Then
                        Select Case CurStateData.Facing(Index)
                            Case csdsC.NORTH
                                XDelta = -2
                                YDelta = -2
                            Case csdsC.SOUTH
                                XDelta = 2
                                YDelta = 2
                            Case csdsC.EAST
                                XDelta = 2
                                YDelta = -2
                            Case csdsC.WEST
                                XDelta = -2
                                YDelta = 2
                            Case Else
                                ExecutionOkayFlag = False
                        End Select
                        If (FindLoopDirFlag) Then
                            NewRollDir = csdsC.ROLLCCW
                            'first one only sets roll in case of curve
                            ExecuteRoll(NewFacingDir, NewRollDir)
                        End If
                    Else
                        ExecutionOkayFlag = False
                    End If
                ' Press ahead moves 2 forward, and press back negates that to move 2 backward.
                Case EnumIntrinsicCall.PRESS_AHEAD, EnumIntrinsicCall.PRESS_BACK
                    'press ahead

                    Select Case CurStateData.Facing(Index)
                        Case csdsC.NORTH
                            YDelta = -2
                        Case csdsC.SOUTH
                            YDelta = 2
                        Case csdsC.EAST
                            XDelta = 2
                        Case csdsC.WEST
                            XDelta = -2
                        Case Else
                            ExecutionOkayFlag = False
                    End Select
                    If IntrinsicCallId = EnumIntrinsicCall.PRESS_BACK Then
                        XDelta = -XDelta
                        YDelta = -YDelta
                    End If

                Case EnumIntrinsicCall.TRUCK, EnumIntrinsicCall.REVERSE_TRUCK
                    '[truck, reverse truck]

                    If CurStateData.Sex(Index) = csdsC.gBOY Then
                        Select Case CurStateData.Facing(Index)
                            Case csdsC.NORTH
                                XDelta = -2
                            Case csdsC.SOUTH
                                XDelta = 2
                            Case csdsC.EAST
                                YDelta = -2
                            Case csdsC.WEST
                                YDelta = 2
                            Case Else
                                ExecutionOkayFlag = False
                        End Select
                    ElseIf CurStateData.Sex(Index) = csdsC.gGirl Then
                        Select Case CurStateData.Facing(Index)
                            Case csdsC.NORTH
                                XDelta = 2
                            Case csdsC.SOUTH
                                XDelta = -2
                            Case csdsC.EAST
                                YDelta = 2
                            Case csdsC.WEST
                                YDelta = -2
                            Case Else
                                ExecutionOkayFlag = False
                        End Select
                    Else
                        ExecutionOkayFlag = False
                    End If
                    If IntrinsicCallId = EnumIntrinsicCall.REVERSE_TRUCK Then
                        XDelta = -XDelta
                        YDelta = -YDelta
                    End If

                Case EnumIntrinsicCall.MCP, EnumIntrinsicCall.ERA
                    '[ERA]  - MCP is actually shifty, but this will do for now, since it will not
                    '   shift according to the debate draft
                    If CurStateData.Sex(Index) = csdsC.gBOY Then
                        Select Case CurStateData.Facing(Index)
                            Case csdsC.NORTH
                                YDelta = -2
                            Case csdsC.SOUTH
                                YDelta = 2
                            Case csdsC.EAST
                                XDelta = 2
                            Case csdsC.WEST
                                XDelta = -2
                            Case Else
                                ExecutionOkayFlag = False
                        End Select
                    ElseIf CurStateData.Sex(Index) = csdsC.gGirl Then
                        Select Case CurStateData.Facing(Index)
                            Case csdsC.NORTH
                                YDelta = 2
                            Case csdsC.SOUTH
                                YDelta = -2
                            Case csdsC.EAST
                                XDelta = -2
                            Case csdsC.WEST
                                XDelta = 2
                            Case Else
                                ExecutionOkayFlag = False
                        End Select
                    Else
                        ExecutionOkayFlag = False
                    End If
                    If IntrinsicCallId = EnumIntrinsicCall.ERA Then
                        XDelta = -XDelta
                        YDelta = -YDelta
                    End If

                Case EnumIntrinsicCall.LOOP_RIGHT, EnumIntrinsicCall.LOOP_LEFT, EnumIntrinsicCall.LOOP_IN, EnumIntrinsicCall.LOOP_OUT
                    'loop right, left, in and out all selected here
                    LocalCallId = IntrinsicCallId
                    SaveIntrinsicCallId = LocalCallId
                    ' Loop in and out are resolved from the dancer's position like the other in
                    ' and out calls, with loop out swapped.
                    If LocalCallId = EnumIntrinsicCall.LOOP_IN Or _
                        LocalCallId = EnumIntrinsicCall.LOOP_OUT Then
                        Select Case CurStateData.Facing(Index)
                            Case csdsC.NORTH
                                Select Case CurStateData.X(Index)
                                    Case Is < 0
                                        LocalCallId = EnumIntrinsicCall.LOOP_RIGHT
                                    Case Is > 0
                                        LocalCallId = EnumIntrinsicCall.LOOP_LEFT
                                    Case Else
                                        ExecutionOkayFlag = False
                                End Select
                            Case csdsC.SOUTH
                                Select Case CurStateData.X(Index)
                                    Case Is < 0
                                        LocalCallId = EnumIntrinsicCall.LOOP_LEFT
                                    Case Is > 0
                                        LocalCallId = EnumIntrinsicCall.LOOP_RIGHT
                                    Case Else
                                        ExecutionOkayFlag = False
                                End Select
                            Case csdsC.EAST
                                Select Case CurStateData.Y(Index)
                                    Case Is < 0
                                        LocalCallId = EnumIntrinsicCall.LOOP_RIGHT
                                    Case Is > 0
                                        LocalCallId = EnumIntrinsicCall.LOOP_LEFT
                                    Case Else
                                        ExecutionOkayFlag = False
                                End Select
                            Case csdsC.WEST
                                Select Case CurStateData.Y(Index)
                                    Case Is < 0
                                        LocalCallId = EnumIntrinsicCall.LOOP_LEFT
                                    Case Is > 0
                                        LocalCallId = EnumIntrinsicCall.LOOP_RIGHT
                                    Case Else
                                        ExecutionOkayFlag = False
                                End Select
                            Case Else
                                ExecutionOkayFlag = False
                        End Select
                        If SaveIntrinsicCallId = EnumIntrinsicCall.LOOP_OUT Then
                            If LocalCallId = EnumIntrinsicCall.LOOP_LEFT Then
                                LocalCallId = EnumIntrinsicCall.LOOP_RIGHT
                            ElseIf LocalCallId = EnumIntrinsicCall.LOOP_RIGHT Then
                                LocalCallId = EnumIntrinsicCall.LOOP_LEFT
                            End If
                        End If
                    End If

                    'now do the actual intrinsic call
                    If LocalCallId = EnumIntrinsicCall.LOOP_RIGHT Then
                        Select Case CurStateData.Facing(Index)
                            Case csdsC.NORTH
                                XDelta = (LoopAmount + 1) * 2
                            Case csdsC.SOUTH
                                XDelta = (LoopAmount + 1) * -2
                            Case csdsC.EAST
                                YDelta = (LoopAmount + 1) * 2
                            Case csdsC.WEST
                                YDelta = (LoopAmount + 1) * -2
                            Case Else
                                ExecutionOkayFlag = False
                        End Select

                        NewRollDir = csdsC.ROLLCW
                        ExecuteRoll(NewFacingDir, csdsC.ROLLFULL)
                    ElseIf LocalCallId = EnumIntrinsicCall.LOOP_LEFT Then
                        Select Case CurStateData.Facing(Index)
                            Case csdsC.NORTH
                                XDelta = (LoopAmount + 1) * -2
                            Case csdsC.SOUTH
                                XDelta = (LoopAmount + 1) * 2
                            Case csdsC.EAST
                                YDelta = (LoopAmount + 1) * -2
                            Case csdsC.WEST
                                YDelta = (LoopAmount + 1) * 2
                            Case Else
                                ExecutionOkayFlag = False
                        End Select
                        NewRollDir = csdsC.ROLLCCW
                        ExecuteRoll(NewFacingDir, csdsC.ROLLFULL)
                    Else
                        ExecutionOkayFlag = False

                    End If


                Case EnumIntrinsicCall.TRUCK_RIGHT, EnumIntrinsicCall.TRUCK_LEFT, EnumIntrinsicCall.TRUCK_IN, EnumIntrinsicCall.TRUCK_OUT
                    'actually this is execution of all trucks past this for now
                    LocalCallId = IntrinsicCallId
                    SaveIntrinsicCallId = LocalCallId
                    ' Truck in and out are resolved to left or right from the dancer's position,
                    ' with truck out swapped. Truck left and right then move 2 sideways with no
                    ' turn.
                    If LocalCallId = EnumIntrinsicCall.TRUCK_IN Or _
                        LocalCallId = EnumIntrinsicCall.TRUCK_OUT Then

                        Select Case CurStateData.Facing(Index)
                            Case csdsC.NORTH
                                Select Case CurStateData.X(Index)
                                    Case Is < 0
                                        LocalCallId = EnumIntrinsicCall.TRUCK_RIGHT
                                    Case Is > 0
                                        LocalCallId = EnumIntrinsicCall.TRUCK_LEFT
                                    Case Else
                                        ExecutionOkayFlag = False
                                End Select
                            Case csdsC.SOUTH
                                Select Case CurStateData.X(Index)
                                    Case Is < 0
                                        LocalCallId = EnumIntrinsicCall.TRUCK_LEFT
                                    Case Is > 0
                                        LocalCallId = EnumIntrinsicCall.TRUCK_RIGHT
                                    Case Else
                                        ExecutionOkayFlag = False
                                End Select
                            Case csdsC.EAST
                                Select Case CurStateData.Y(Index)
                                    Case Is < 0
                                        LocalCallId = EnumIntrinsicCall.TRUCK_RIGHT
                                    Case Is > 0
                                        LocalCallId = EnumIntrinsicCall.TRUCK_LEFT
                                    Case Else
                                        ExecutionOkayFlag = False
                                End Select
                            Case csdsC.WEST
                                Select Case CurStateData.Y(Index)
                                    Case Is < 0
                                        LocalCallId = EnumIntrinsicCall.TRUCK_LEFT
                                    Case Is > 0
                                        LocalCallId = EnumIntrinsicCall.TRUCK_RIGHT
                                    Case Else
                                        ExecutionOkayFlag = False
                                End Select
                            Case Else
                                ExecutionOkayFlag = False
                        End Select

                        If SaveIntrinsicCallId = EnumIntrinsicCall.TRUCK_OUT Then
                            If LocalCallId = EnumIntrinsicCall.TRUCK_LEFT Then
                                LocalCallId = EnumIntrinsicCall.TRUCK_RIGHT
                            ElseIf LocalCallId = EnumIntrinsicCall.TRUCK_RIGHT Then
                                LocalCallId = EnumIntrinsicCall.TRUCK_LEFT
                            End If
                        End If

                    End If

                    If LocalCallId = EnumIntrinsicCall.TRUCK_LEFT Then

                        Select Case CurStateData.Facing(Index)
                            Case csdsC.NORTH
                                XDelta = -2
                            Case csdsC.SOUTH
                                XDelta = 2
                            Case csdsC.EAST
                                YDelta = -2
                            Case csdsC.WEST
                                YDelta = 2
                            Case Else
                                ExecutionOkayFlag = False
                        End Select

                    ElseIf LocalCallId = EnumIntrinsicCall.TRUCK_RIGHT Then
                        Select Case CurStateData.Facing(Index)
                            Case csdsC.NORTH
                                XDelta = 2
                            Case csdsC.SOUTH
                                XDelta = -2
                            Case csdsC.EAST
                                YDelta = 2
                            Case csdsC.WEST
                                YDelta = -2
                            Case Else
                                ExecutionOkayFlag = False
                        End Select

                    Else
                        ExecutionOkayFlag = False
                    End If


                Case Else

            End Select

            ' Half moves only halve the step, using integer division, so a step of 2 becomes 1 and
            ' -2 becomes -1. Facing and roll changes are not halved, so only calls that move a
            ' dancer without turning them differ when done half way.
            If (HalfWayFlag) Then
                XDelta = XDelta \ 2
                YDelta = YDelta \ 2
            End If

            NewX = CurStateData.X(Index) + XDelta
            NewY = CurStateData.Y(Index) + YDelta

            ' Positions must stay within -15..15 on each axis. A step that would leave that range
            ' fails for this dancer, and the dancer is left exactly where they were.
            If Math.Abs(NewX) > 15 Then ExecutionOkayFlag = False
            If Math.Abs(NewY) > 15 Then ExecutionOkayFlag = False

            ' Position, facing and roll are written together or not at all. A failed check
            ' anywhere above leaves the dancer's whole record untouched.
            If ExecutionOkayFlag Then
                CurStateData.X(Index) = Convert.ToInt16(NewX)
                CurStateData.Y(Index) = Convert.ToInt16(NewY)
                CurStateData.Facing(Index) = NewFacingDir
                CurStateData.Roll(Index) = NewRollDir
            End If
        Catch Ex As Exception
            Call ExceptionMessage(Ex, "")
        End Try

    End Sub

End Module
