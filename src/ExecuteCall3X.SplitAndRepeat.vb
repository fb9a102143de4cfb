Partial Module ExecuteCall3X

    ''' <summary>
    ''' Splits one call between two groups of dancers. The handle tokens in IdBeg..IdEnd pick the
    ''' first group, C1Beg..C1End is that group's call, and C2Beg..C2End is the call for everyone
    ''' else. Each range is copied into Lscr from index 1, so no range may hold more than 80 tokens.
    ''' Any early exit skips the assignments to ECR and FoundInfoRec at the end, so the caller gets
    ''' back the cleared FoundInfoRec and an unchanged ECR.
    ''' </summary>
    Private Sub ExtrapolateDoYourPartTwo(
              ByRef ECR As ExecuteCallRecord,
              ByRef PassedStateData As StateDataRecord,
              ByRef NewStateData As StateDataRecord,
              ByRef PassedHandl() As Short,
              ByRef PassedNHandl As Integer,
              ByRef FoundInfoRec As FoundInfoRecord,
              XeqMask As XEQ,
              ByRef IdBeg As Integer,
              ByRef IdEnd As Integer,
              ByRef C1Beg As Integer,
              ByRef C1End As Integer,
              ByRef C2Beg As Integer,
              ByRef C2End As Integer)


        Dim I As Integer
        Dim J As Integer
        Dim IsmIndx As Integer
        Dim Idancer(16) As Integer
        Dim NId1 As Integer
        Dim Idanc As Integer
        Dim IFirst As Integer
        Dim IsaDancer As Boolean
        Dim Lscr(80) As Short
        Dim NLscr As Integer
        Dim LocalXeqMask As XEQ
        Dim LocalFoundInfoRec As FoundInfoRecord
        Dim SavedECR As ExecuteCallRecord
        Dim ErrorCode As Integer
        Dim TempStateDataA As StateDataRecord
        Dim SavedStateData As StateDataRecord
        Dim IsNext As Integer
        Dim ISdancer(16) As Integer
        Dim NSdancer As Integer
        Dim IsOn As Boolean
        Dim I1 As Integer

        Dim DebugFlag As Boolean

        CalLStackPush("ExtrapolateDoYourPartTwo")
        ' Every trial ExecuteCall below uses this mask, so a trial that puts two dancers on one
        ' spot is not accepted.
        LocalXeqMask = XeqMask Or XEQ.NO_SAME_SPOT
        SavedStateData.Initialize()
        TempStateDataA.Initialize()
        DebugFlag = False

        Try
            SavedECR = New ExecuteCallRecord
            SavedECR = ECR
            ' FoundInfoRec stays cleared unless the routine reaches the end, so any failure
            ' reports no result.
            Call FoundInfoClear(FoundInfoRec, 123400095)

            If (DebugFlag Or ECR.DebugFlag) Then ExecDebugRoutineEnter(DebugFlag, "ExtrapolateDoYourPartTwo", PassedStateData, PassedHandl, PassedNHandl, LocalXeqMask)
            If SavedECR.DebugFlag Then SavedECR.WhatStr = "ExtrapolateDoYourPartTwo"

            ' NewStateData starts with every dancer inactive and not rolling. First-group dancers
            ' never get Active copied back, so they stay inactive. Second-group dancers take
            ' Active from their trial result.
            NewStateData = CopyOfStateDataRecord(PassedStateData)
            For I = 1 To NewStateData.NDancer
                NewStateData.Active(I) = False
                NewStateData.Roll(I) = ROLL.NONE
            Next I

            'GET THE C1P2P HEAD DANCER(S).
            NLscr = 0
            For I = IdBeg To IdEnd
                NLscr = NLscr + 1
                Lscr(NLscr) = PassedHandl(I)
            Next I
            Call IdDancersFromHandleList(Lscr, NLscr, PassedStateData, Idancer, Idanc, ErrorCode)
            ' Any ErrorCode other than 1 ends the routine with no result.
            If (ErrorCode <> 1) Then GoTo LeaveEITS

            '***********************************************************************************

            'FIND SOME WAY TO DO THE FIRST PART

            NLscr = 0
            For I = C1Beg To C1End
                NLscr = NLscr + 1
                Lscr(NLscr) = PassedHandl(I)
            Next I

            If (1 = 1) Then
                IsmIndx = 0

' Trials run in order: 1 runs the exact setup, 2 freezes everyone outside the group, 3 runs one
' dancer at a time. A success sets IsmIndx to 10, which stops the loop at the test below. Case 3
' is the last resort.
PartONE:
                IsmIndx = IsmIndx + 1

                Select Case IsmIndx

                    Case 1
                        'TRY THE ORIGINAL SITUATION.
                        TempStateDataA = CopyOfStateDataRecord(PassedStateData)
                        Call ExecuteCall(SavedECR, TempStateDataA, SavedStateData, Lscr, NLscr, LocalFoundInfoRec, LocalXeqMask)
                        If (DebugFlag) Then ExecDebugTwo(DebugFlag, "ExtrapolateDoYourPartTwo", SavedECR, TempStateDataA, SavedStateData, Lscr, NLscr, LocalFoundInfoRec, LocalXeqMask, "First Group - Case 1 of 3 - Try Exact")
                        If LocalFoundInfoRec.FoundFlag Then
                            ' Only the first-group dancers are taken from this result. The other
                            ' dancers' positions come from the second part.
                            For IFirst = 1 To Idanc
                                I = Idancer(IFirst)
                                NewStateData.Facing(I) = SavedStateData.Facing(I)
                                NewStateData.Roll(I) = SavedStateData.Roll(I)
                                NewStateData.X(I) = SavedStateData.X(I)
                                NewStateData.Y(I) = SavedStateData.Y(I)
                            Next
                            IsmIndx = 10
                        End If

                    Case 2
                        'MAKE EVERY OTHER DANCER FIXED.
                        TempStateDataA = CopyOfStateDataRecord(PassedStateData)
                        ' Only TempStateDataA is altered, and it is rebuilt from PassedStateData
                        ' for each trial. Outsiders get Couple raised by 4, no sex, north facing
                        ' and no roll.
                        For J = 1 To TempStateDataA.NDancer
                            IsaDancer = False
                            For IFirst = 1 To Idanc
                                If (J = Idancer(IFirst)) Then
                                    IsaDancer = True
                                End If
                            Next
                            If Not IsaDancer Then
                                TempStateDataA.Couple(J) += 4
                                TempStateDataA.Sex(J) = SEX.NEITHER
                                TempStateDataA.Facing(J) = DIR.NORTH
                                TempStateDataA.Roll(J) = ROLL.NONE
                            End If
                        Next
                        Call ExecuteCall(SavedECR, TempStateDataA, SavedStateData, Lscr, NLscr, LocalFoundInfoRec, LocalXeqMask)
                        If (DebugFlag) Then ExecDebugTwo(DebugFlag, "ExtrapolateDoYourPartTwo", SavedECR, TempStateDataA, SavedStateData, Lscr, NLscr, LocalFoundInfoRec, LocalXeqMask, "First Group - Case 2 of 3 - Try All")
                        If LocalFoundInfoRec.FoundFlag Then
                            For IFirst = 1 To Idanc
                                I = Idancer(IFirst)
                                NewStateData.Facing(I) = SavedStateData.Facing(I)
                                NewStateData.Roll(I) = SavedStateData.Roll(I)
                                NewStateData.X(I) = SavedStateData.X(I)
                                NewStateData.Y(I) = SavedStateData.Y(I)
                            Next
                            IsmIndx = 10
                        End If

                    ' Every first-group dancer must succeed on their own trial. One failure
                    ' abandons the whole routine, even if earlier dancers already succeeded.
                    Case 3
                        'MAKE ONE OF THE IDANCER'S ISTUFF FIXED AT A TIME FROM THE HANDLE.
                        'CALL EXECUTECALL FOR EACH ONE OF THEM.
                        For IFirst = 1 To Idanc
                            TempStateDataA = CopyOfStateDataRecord(PassedStateData)
                            NId1 = Idancer(IFirst)
                            If (DebugFlag) Then
                                Dim DbStr As String
                                DbStr = "NId1 = " & Idanc & vbCrLf & vbCrLf & "IDancer = " & CStr(NId1) & vbCrLf & vbCrLf & GetDancerIdStr(TempStateDataA.Couple(NId1), _
                                                                                                         TempStateDataA.Sex(NId1), 0)

                                ExecDebugMsg("ExtrapolateDoYourPartTwo", DbStr)
                            End If
                            ' In a dancer's own trial, other group members keep Couple and Roll
                            ' but lose sex and facing. Outsiders are changed the same way as in
                            ' case 2.
                            For I = 1 To TempStateDataA.NDancer
                                If I <> NId1 Then
                                    IsaDancer = False
                                    For J = 1 To Idanc
                                        If (Idancer(J) = I) Then
                                            IsaDancer = True
                                        End If
                                    Next
                                    If IsaDancer Then
                                        TempStateDataA.Sex(I) = SEX.NEITHER
                                        TempStateDataA.Facing(I) = DIR.NORTH
                                    Else
                                        TempStateDataA.Couple(I) += 4
                                        TempStateDataA.Sex(I) = SEX.NEITHER
                                        TempStateDataA.Facing(I) = DIR.NORTH
                                        TempStateDataA.Roll(I) = ROLL.NONE
                                    End If
                                End If
                            Next I
                            Call TimingCodeStart()
                            Call ExecuteCall(SavedECR, TempStateDataA, SavedStateData, Lscr, NLscr, LocalFoundInfoRec, LocalXeqMask)
                            Call TimingCodeStart()
                            If (DebugFlag) Then ExecDebugTwo(DebugFlag, "ExtrapolateDoYourPartTwo", SavedECR, TempStateDataA, SavedStateData, Lscr, NLscr, LocalFoundInfoRec, LocalXeqMask, "First Group - Case 3 of 3 - " & GetDancerIdStr(TempStateDataA.Couple(NId1), TempStateDataA.Sex(NId1), 0))
                            If Not LocalFoundInfoRec.FoundFlag Then GoTo LeaveEITS
                            ' Only NId1 is read from this trial. The other group members are
                            ' filled in by their own trials.
                            NewStateData.Facing(NId1) = SavedStateData.Facing(NId1)
                            NewStateData.Roll(NId1) = SavedStateData.Roll(NId1)
                            NewStateData.X(NId1) = SavedStateData.X(NId1)
                            NewStateData.Y(NId1) = SavedStateData.Y(NId1)
                        Next IFirst
                End Select

                ' After case 3 IsmIndx is 3 and the loop ends. A success leaves it at 10.
                If IsmIndx < 3 Then GoTo PartONE
            End If

            'MAKE A LIST SDANCER() OF ALL DANCERS WHO DID NOT DO THE MAIN PART.
            NSdancer = 0
            ' ISdancer becomes the complement of Idancer over 1..NDancer. For example, with 8
            ' dancers and Idancer = 1, 2, 5, 6, ISdancer = 3, 4, 7, 8.
            For I = 1 To PassedStateData.NDancer
                IsaDancer = False
                J = 0
                While J < Idanc
                    J = J + 1
                    If I = Idancer(J) Then
                        IsaDancer = True
                        Exit While
                    End If
                End While
                If Not IsaDancer Then
                    NSdancer = NSdancer + 1
                    ISdancer(NSdancer) = I
                End If
            Next I

            'NOW DO THE SECOND PART OF THIS HAPPY CALL.
            NLscr = 0
            For I = C2Beg To C2End
                NLscr = NLscr + 1
                Lscr(NLscr) = PassedHandl(I)
            Next I

            ' An empty second range ends the routine without a result, even when the first part
            ' worked.
            If C2End < C2Beg Then GoTo LeaveEITS

            'GO AROUND THE SDANCER() LIST.
            IsmIndx = 0
' Same three trials as the first part, applied to the ISdancer group and its call.
Pt2:        IsmIndx = IsmIndx + 1

            Select Case IsmIndx

                Case 1
                    'TRY THE ORIGINAL SITUATION.
                    TempStateDataA = CopyOfStateDataRecord(PassedStateData)
                    Call ExecuteCall(SavedECR, TempStateDataA, SavedStateData, Lscr, NLscr, LocalFoundInfoRec, LocalXeqMask)
                    If (DebugFlag) Then ExecDebugTwo(DebugFlag, "ExtrapolateDoYourPartTwo", SavedECR, TempStateDataA, SavedStateData, Lscr, NLscr, LocalFoundInfoRec, LocalXeqMask, "Second Group - Case 1 of 3 - Try Exact")
                    If LocalFoundInfoRec.FoundFlag Then
                        For IFirst = 1 To NSdancer
                            I = ISdancer(IFirst)
                            ' Unlike the first part, Active is copied here, so second-group
                            ' dancers come back active or inactive according to their call.
                            NewStateData.Active(I) = SavedStateData.Active(I)
                            NewStateData.Facing(I) = SavedStateData.Facing(I)
                            NewStateData.Roll(I) = SavedStateData.Roll(I)
                            NewStateData.X(I) = SavedStateData.X(I)
                            NewStateData.Y(I) = SavedStateData.Y(I)
                        Next
                        IsmIndx = 10
                    End If

                Case 2
                    'MAKE EVERY OTHER DANCER FIXED.
                    TempStateDataA = CopyOfStateDataRecord(PassedStateData)
                    For J = 1 To TempStateDataA.NDancer
                        IsaDancer = False
                        For IFirst = 1 To NSdancer
                            If (J = ISdancer(IFirst)) Then
                                IsaDancer = True
                            End If
                        Next
                        If Not IsaDancer Then
                            TempStateDataA.Couple(J) += 4
                            TempStateDataA.Sex(J) = SEX.NEITHER
                            TempStateDataA.Facing(J) = DIR.NORTH
                            TempStateDataA.Roll(J) = ROLL.NONE
                        End If
                    Next
                    Call ExecuteCall(SavedECR, TempStateDataA, SavedStateData, Lscr, NLscr, LocalFoundInfoRec, LocalXeqMask)
                    If (DebugFlag) Then ExecDebugTwo(DebugFlag, "ExtrapolateDoYourPartTwo", SavedECR, TempStateDataA, SavedStateData, Lscr, NLscr, LocalFoundInfoRec, LocalXeqMask, "Second Group - Case 2 of 3 - Try All")
                    If LocalFoundInfoRec.FoundFlag Then
                        For IFirst = 1 To NSdancer
                            I = ISdancer(IFirst)
                            NewStateData.Active(I) = SavedStateData.Active(I)
                            NewStateData.Facing(I) = SavedStateData.Facing(I)
                            NewStateData.Roll(I) = SavedStateData.Roll(I)
                            NewStateData.X(I) = SavedStateData.X(I)
                            NewStateData.Y(I) = SavedStateData.Y(I)
                        Next
                        IsmIndx = 10
                    End If

                Case 3
                    'MAKE ONE OF THE NONDANCERS AT A TIME FROM THE HANDLE.
                    'CALL EXECUTECALL FOR EACH ONE OF THEM.
                    For IFirst = 1 To NSdancer
                        I = ISdancer(IFirst)
                        TempStateDataA = CopyOfStateDataRecord(PassedStateData)
                        For J = 1 To TempStateDataA.NDancer
                            If J <> I Then
                                IsaDancer = False
                                For IsNext = 1 To NSdancer
                                    If (ISdancer(IsNext) = J) Then
                                        IsaDancer = True
                                    End If
                                Next
                                If IsaDancer Then
                                    TempStateDataA.Sex(J) = SEX.NEITHER
                                    TempStateDataA.Facing(J) = DIR.NORTH
                                Else
                                    TempStateDataA.Couple(J) += 4
                                    TempStateDataA.Sex(J) = SEX.NEITHER
                                    TempStateDataA.Facing(J) = DIR.NORTH
                                    TempStateDataA.Roll(J) = ROLL.NONE
                                End If
                            End If
                        Next J
                        Call TimingCodeStart()
                        Call ExecuteCall(SavedECR, TempStateDataA, SavedStateData, Lscr, NLscr, LocalFoundInfoRec, LocalXeqMask)
                        Call TimingCodeStart()
                        If (DebugFlag) Then ExecDebugTwo(DebugFlag, "ExtrapolateDoYourPartTwo", SavedECR, TempStateDataA, SavedStateData, Lscr, NLscr, LocalFoundInfoRec, LocalXeqMask, "Second Group - Case 3 of 3 - " & GetDancerIdStr(TempStateDataA.Couple(I), TempStateDataA.Sex(I), 0))
                        If Not LocalFoundInfoRec.FoundFlag Then GoTo LeaveEITS
                        NewStateData.Active(I) = SavedStateData.Active(I)
                        NewStateData.Facing(I) = SavedStateData.Facing(I)
                        NewStateData.Roll(I) = SavedStateData.Roll(I)
                        NewStateData.X(I) = SavedStateData.X(I)
                        NewStateData.Y(I) = SavedStateData.Y(I)
                    Next IFirst
            End Select
            ' Case 3 leaves IsmIndx at 3 and a success leaves it at 10, so this loop ends after at
            ' most three trials.
            If IsmIndx < 3 Then GoTo Pt2

            'AvoidIllegalResult 6.44
            If StateDataDancersAreOnSameSpot(NewStateData) Then GoTo LeaveEITS

            If (DebugFlag) Then ExecDebugOne("ExtrapolateDoYourPartTwo", SavedECR, LocalXeqMask, NewStateData, "After both groups", 1)

            'NOW ALL DANCERS HAVE DONE FULL PARTS, AND JIGGLING IS LEGAL.
            '**** FOR A VERY FEW JIGGLES THIS CAN CAUSE BIG PROBLEMS
            IsOn = False
            ' If any listed token appears anywhere in the handle list, BreatheAfterDoYourPart is
            ' skipped.
            For I1 = 1 To PassedNHandl
                Select Case PassedHandl(I1)
                    Case TOKEN.CP_HINGE_PT
                        IsOn = True : Exit For
                    Case TOKEN.COMPLETES_
                        IsOn = True : Exit For
                    Case TOKEN.PASS_BEYOND, TOKEN.TALLY_HO, TOKEN.SWING_THRU, TOKEN.SWING_THRU_FROM_SHOULDER_ROLLS, TOKEN.CP_3_4_HINGE_PT
                        IsOn = True : Exit For
                    Case TOKEN.FILLER_EXTRA_WAVE, TOKEN.TRADE_BY, TOKEN.SPIN_CHAIN_THE_GANG, TOKEN.SPIN_CHAIN_THE_DAMBUSTERS, TOKEN.SUPER_NEEDLERS
                        IsOn = True : Exit For
                End Select
            Next I1

            ' Breathing runs only when no listed token was found and OkayToMoveCloser allows it.
            If Not IsOn Then
                If OkayToMoveCloser(PassedHandl, PassedNHandl) Then
                    Call BreatheAfterDoYourPart(NewStateData)
                End If
            End If

            ' ECR and FoundInfoRec come from the last trial ExecuteCall that ran, which belongs to
            ' the second group.
            ECR = SavedECR
            FoundInfoRec = LocalFoundInfoRec

            If (ECR.DebugFlag Or DebugFlag) Then ExecDebugOne("ExtrapolateDoYourPartTwo", ECR, LocalXeqMask, NewStateData, "DO YOUR PART TWO", 3)

        Catch ex As Exception
            ' After an exception, control falls through to LeaveEITS, so ECR and FoundInfoRec are
            ' not updated.
            Call ExceptionMessage(ex, "")
        End Try

LeaveEITS:
        Call CallStackPop("ExtrapolateDoYourPartTwo")
    End Sub

    ''' <summary>
    ''' Repeats the call in the rest of the handle list Ncall times. Ncall is chosen by the first
    ''' token. Some tokens also run a follow-up with ExtraScallS placed in front of the remaining
    ''' tokens. If the first token is not listed, nothing runs: NewStateData is untouched and
    ''' FoundInfoRec stays cleared.
    ''' </summary>
    Public Sub ExtrapolateNtimes(
          ByRef ECR As ExecuteCallRecord,
          ByRef PassedStateData As StateDataRecord,
          ByRef NewStateData As StateDataRecord,
          ByRef PassedHandl() As Short,
          ByRef PassedNHandl As Integer,
          ByRef FoundInfoRec As FoundInfoRecord,
          XeqMask As XEQ)

        'THIS CALL DOES SOME CALL N TIMES.

        Dim I As Integer
        Dim FirstTok As Short
        Dim Lscr(80) As Short
        Dim ExtraScallS As Short
        Dim NLscr As Integer
        Dim TempStateDataA As StateDataRecord
        Dim Ncall As Integer
        Dim N As Integer
        Dim DebugFlag As Boolean
        Dim ExcL As FoundInfoRecord
        Dim XeqMaskL As XEQ
        Dim SavedStateData As StateDataRecord
        Dim TempStateDataB As StateDataRecord

        CalLStackPush("ExtrapolateNtimes")
        SavedStateData.Initialize()

        DebugFlag = False

        Try
            If (DebugFlag Or ECR.DebugFlag) Then ExecDebugRoutineEnter(DebugFlag, "ExtrapolateNtimes", PassedStateData, PassedHandl, PassedNHandl, XeqMask)
            Call FoundInfoClear(FoundInfoRec, 123400123)

            ' The handle list is 1-based. Its first token sets the repeat count and does not go
            ' into Lscr.
            FirstTok = PassedHandl(1)

            XeqMaskL = XeqMask
            'Find out what the callers (except for the move) are.
            I = 1

            Call RemoveLeadingTokens(I, PassedHandl, PassedNHandl, Lscr, NLscr)

            ExtraScallS = -1
            Ncall = -1

            ' For example, COMET_RUN runs the call 3 times, and WALK_AND_DODGE runs it 3 times and
            ' then once more with SPIN_THE_TOP in front.
            Select Case FirstTok
                Case TOKEN.ZOOM
                    Ncall = 1
                Case TOKEN.RHINESTONE_RUN
                    Ncall = 2
                Case TOKEN.COMET_RUN
                    Ncall = 3
                Case TOKEN.DIXIE_DRIVE
                    Ncall = 4

                    'Special cases.  A fraction followed by an ordinary star thru call. (might happen)
                Case TOKEN.SLIDE_THRU
                    Ncall = 1 : ExtraScallS = TOKEN.SPIN_THE_TOP
                Case TOKEN.CROSSFIRE
                    Ncall = 1 : ExtraScallS = TOKEN.LINEAR_CYCLE
                Case TOKEN.CROSS_COUNTER_CROSS
                    Ncall = 1 : ExtraScallS = TOKEN.SPIN_CHAIN_AND_EXCHANGE
                Case TOKEN.CLOUD
                    Ncall = 1 : ExtraScallS = TOKEN.GIRL_CROSS_RUN
                Case TOKEN.DIXIE_DUDE
                    Ncall = 1 : ExtraScallS = TOKEN.DIXIE_DUALIE_DIAMOND_FORMATION

                Case TOKEN.DOSADO
                    Ncall = 2 : ExtraScallS = TOKEN.SPIN_THE_TOP
                Case TOKEN.FAN_THE_TOP
                    Ncall = 2 : ExtraScallS = TOKEN.GIRL_CROSS_RUN
                Case TOKEN.DIXIE_DUDE_DISPATCH
                    Ncall = 2 : ExtraScallS = TOKEN.DIXIE_DUALIE_DIAMOND_FORMATION

                Case TOKEN.WALK_AND_DODGE
                    Ncall = 3 : ExtraScallS = TOKEN.SPIN_THE_TOP
                Case TOKEN.CLOUD_TWIST
                    Ncall = 3 : ExtraScallS = TOKEN.GIRL_CROSS_RUN
                Case TOKEN.TWIST_FIRED
                    Ncall = 3 : ExtraScallS = TOKEN.DIXIE_DUALIE_DIAMOND_FORMATION

                Case TOKEN.SPIN_IT
                    Ncall = 4 : ExtraScallS = TOKEN.SPIN_THE_TOP
                Case TOKEN.CLOUD_TWIST_TWICE
                    Ncall = 4 : ExtraScallS = TOKEN.GIRL_CROSS_RUN
                Case TOKEN.TWIST_FIRED_TWICE
                    Ncall = 4 : ExtraScallS = TOKEN.DIXIE_DUALIE_DIAMOND_FORMATION

                Case TOKEN.RED_TOP
                    Ncall = 5 : ExtraScallS = TOKEN.SPIN_THE_TOP
                Case TOKEN.STAR_TOP
                    Ncall = 6 : ExtraScallS = TOKEN.SPIN_THE_TOP
                Case TOKEN.BLUE_TOP
                    Ncall = 7 : ExtraScallS = TOKEN.SPIN_THE_TOP
            End Select

            If Ncall > 0 Then
                If (ECR.DebugFlag) Then ECR.WhatStr = "ExtrapolateNtimes"

                'Here we have a regular move.
                TempStateDataA = New StateDataRecord
                TempStateDataA.Initialize()
                TempStateDataB = New StateDataRecord
                TempStateDataB.Initialize()

                ' Each pass starts from the previous pass's result, beginning with
                ' PassedStateData.
                TempStateDataA = PassedStateData

                For I = 1 To Ncall
                    Call ExecuteCall(ECR, TempStateDataA, TempStateDataB, Lscr, NLscr, ExcL, XeqMaskL)
                    If (DebugFlag) Then ExecDebugTwo(DebugFlag, "ExtrapolateNtimes", ECR, TempStateDataA, TempStateDataB, Lscr, NLscr, ExcL, XeqMaskL, "Time " & I)
                    ' If any pass fails, the partial result is dropped, and NewStateData and
                    ' FoundFlag are left unset.
                    If Not ExcL.FoundFlag Then GoTo L13192
                    ' Marks every dancer active again so the next pass is not limited to the
                    ' dancers the previous pass left active.
                    Call StateDataSetAllActive(TempStateDataB, True) 'AvoidIllegalResult 6.44
                    TempStateDataA = TempStateDataB
                Next I

                If ExtraScallS <> -1 Then
                    ' Shifts the tokens right to make room at index 1. For example, Lscr = A, B
                    ' with NLscr 2 becomes Extra, A, B with NLscr 3. If Lscr already held 80
                    ' tokens, index 81 is out of range, and the exception is caught below.
                    NLscr = NLscr + 1
                    For N = NLscr To 2 Step -1
                        Lscr(N) = Lscr(N - 1)
                    Next N
                    Lscr(1) = ExtraScallS
                    Call ExecuteCall(ECR, TempStateDataA, TempStateDataB, Lscr, NLscr, ExcL, XeqMaskL)
                    If (DebugFlag) Then ExecDebugTwo(DebugFlag, "ExtrapolateNtimes", ECR, TempStateDataA, TempStateDataB, Lscr, NLscr, ExcL, XeqMaskL, "Extra fraction")
                    If Not ExcL.FoundFlag Then GoTo L13192
                    Call StateDataSetAllActive(TempStateDataB, True) 'AvoidIllegalResult 6.44
                    TempStateDataA = TempStateDataB
                End If

                ' NewStateData is written only after every pass and the optional follow-up
                ' succeed.
                NewStateData = TempStateDataB
                FoundInfoRec.FoundFlag = True
            End If
        Catch ex As Exception
            ' After an exception, control falls through to L13192 with FoundFlag not set here.
            Call ExceptionMessage(ex, "")
        End Try

L13192:
        If (DebugFlag Or ECR.DebugFlag) Then ExecDebugRoutineExit(ECR.DebugFlag, "ExtrapolateNtimes", ECR, PassedStateData, NewStateData, PassedHandl, PassedNHandl, FoundInfoRec, XeqMask)
        Call CallStackPop("ExtrapolateNtimes")
    End Sub

End Module
