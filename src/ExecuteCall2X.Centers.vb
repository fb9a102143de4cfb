Option Strict Off
Option Explicit On
Partial Module ExecuteCall2X
	
    ''' <summary>
    ''' Runs the call that follows the lead-in on the centre dancers only. Their result is written
    ''' into their original slots in NewStateData, the outer dancers are copied from the passed
    ''' formation, and the outer dancers are then moved to follow the change in the centres'
    ''' bounding box. FoundInfoRec is set only on success.
    ''' </summary>
    Public Sub ExtrapolateCenters(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef PassedHandl() As Short, ByRef PassedNHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        Dim IX As Integer
        Dim ContractCc As Boolean
        Dim ExtendCc As Boolean
        Dim LeadInHandl As Short
        Dim CallHandl As Short
        Dim index As Short
        Dim CcI As Integer
        Dim MinCenterX, MaxCenterX, MaxCenterY, MinCenterY As Integer
        Dim NewMinCenterX, NewMaxCenterX, NewMaxCenterY, NewMinCenterY As Integer
        Dim XCheck, YCheck As Integer
        Dim XBad, YBad As Boolean
        Dim SizeDiff As Integer
        Dim ArgHandlR As Integer
        Dim NHandlA As Integer
        Dim NewStep1StateData As DatabaseCsdsX.StateDataRecord
        Dim FoundCc As ExecuteCall1X.FoundInfoRecord = Nothing
        Dim TryAsItWereCcFlag As Boolean
        Dim FacingOkFlag As Boolean
        Dim NOuterCcDancer As Integer, NCenterCcDancer As Integer
        Dim NHandlACc As Short
        Dim NDel As Integer
        Dim Xeq2Mask As ExecuteCall1X.XEQ

        CallStackPush("ExtrapolateCenters")

        ' These arrays are indexed by dancer number from 1, so NDancer must be at most 16.
        Dim IsOuterCcDancerA(16) As Boolean
        Dim XCheckBad(16) As Boolean
        Dim YCheckBad(16) As Boolean
        Dim HandlA(MAX_N_HANDL) As Short
        Dim CentersStateDataD As New DatabaseCsdsX.StateDataRecord : CentersStateDataD.Initialize()
        Dim CentersStateDataR As New DatabaseCsdsX.StateDataRecord : CentersStateDataR.Initialize()
        Dim CentersStateIdsA(16) As Integer
        Dim Debug As Boolean = False

        Try
            If Debug Or ECR.DebugFlag Then
                ExecDebugRoutineEnter(Debug, "ExtrapolateCenters", PassedStateData, PassedHandl, PassedNHandl, XeqMask)
            End If

            ' This is cleared first so that every early exit reports the call as not found.
            FoundInfoClear(FoundInfoRec, 123400012)
            ExtendCc = False
            CallHandl = PassedHandl(1)
            ' LeadInHandl is the number of centre dancers the lead-in handle names. For 1438,
            ' 1758, 1759 and 1791 it depends on whether the formation is a hex.
            Select Case CallHandl
                Case 1446
                    LeadInHandl = 2
                Case 1438, 1758, 1759, 1791
                    If PassedStateData.HexFlag Then
                        LeadInHandl = 6
                    Else
                        LeadInHandl = 4
                    End If
                Case 1439, 1764
                    LeadInHandl = 6
                Case 1857
                    LeadInHandl = 8
            End Select
            If HandleUsuallyRequiresLeadingIdentifier(PassedHandl(2)) Then
                If Debug Then ExecDebugMsg("ExtrapolateCenters", "Exiting due to KICK OFF issue")
                GoTo Outaroo1
            End If
            ' Extrapolation needs outer dancers. If the centres make up the whole formation, there
            ' is nothing to do.
            If PassedStateData.NDancer <= LeadInHandl Then GoTo Outaroo1

            ' The nested call gets HEX_NO_ADJUST. Hex adjustment happens here instead, after the
            ' outer dancers have been placed.
            Xeq2Mask = XeqMask Or ExecuteCall1X.XEQ.HEX_NO_ADJUST

            If ECR.DebugFlag Then
                ECR.WhatStr = "CENTERS extrapolation"
            End If

            ArgHandlR = 1
            RemoveLeadingTokens(ArgHandlR, PassedHandl, PassedNHandl, HandlA, NHandlA)

            ' Outer positions are read from this copy. The 8-dancer adjustments change only the
            ' copy, while the centres are still taken from PassedStateData.
            NewStep1StateData = CopyOfStateDataRecord(PassedStateData)
            ' WAS TRANSFERRING NDANCER RATHER THAN HEXFLAG

            If NewStep1StateData.NDancer = 8 Then
                ' The dancers all have an NE/SW facing direction. 
                ' We have to adjust it to be N/S or E/W and change base call "ARRIVE" to "DPT"

                AdjustDiamondToQuarterTag(NewStep1StateData, 1)
                If CallHandl = 1439 Then
                    AdjustToLargeHourglass(NewStep1StateData)
                End If
            End If

            ' This fills CentersStateIdsA(1..LeadInHandl) with the original indexes of the centre
            ' dancers.
            IdDancersFromHandleList(PassedHandl, ArgHandlR, PassedStateData, CentersStateIdsA, NCenterCcDancer, NOuterCcDancer)

            ' Both counts must match what the lead-in implies. Otherwise the routine leaves with
            ' FoundInfoRec cleared.
            If NOuterCcDancer <> ArgHandlR Then GoTo Outaroo1
            If NCenterCcDancer <> LeadInHandl Then GoTo Outaroo1

            ' This runs at most twice. The first pass uses the call as given. If that fails, a
            ' qualifying N-type call gets handle 209 put in front and is tried once more, and
            ' ExtendCc stops a third pass.
            Do
                TryAsItWereCcFlag = True
                FacingOkFlag = True
                For CcI = 1 To LeadInHandl
                    ' The centres record holds only the centre dancers, renumbered from 1. Each
                    ' one is forced active so the nested call acts on all of them.
                    StateDataAssignItem(CentersStateDataD, CcI, PassedStateData, CentersStateIdsA(CcI))
                    'found a bug 2/14/01
                    ' it was not copying active.  If you call setactive I think
                    ' you get arrangements set up to work with whatever default facing direction
                    ' you have.  Sigh.  Perhaps this will fix all those ddc problems.  No wait --
                    ' it may make all HEX ddc problems go away.
                    CentersStateDataD.Active(CcI) = True
                    Select Case CentersStateDataD.Facing(CcI)
                        Case 129, 130, 131 : 'ok
                        Case Else
                            FacingOkFlag = False
                    End Select
                Next CcI
                ' The nested call sees only the centres, but with the whole formation's rotation,
                ' hex flag and original dancer count.
                CentersStateDataD.NDancer = LeadInHandl
                CentersStateDataD.RotationValue = PassedStateData.RotationValue
                CentersStateDataD.HexFlag = PassedStateData.HexFlag
                CentersStateDataD.OrigNDancer = PassedStateData.OrigNDancer

                ' This is the centres' box before the call. It is compared with the box after the
                ' call to find how far the outer dancers breathe.
                StateDataGetMinMaxXY(CentersStateDataD, MinCenterX, MaxCenterX, MinCenterY, MaxCenterY)

                If ListDatabase.HandleToCallType(HandlA(1)) = "I" Then
                    NormalizeIdentifiers(HandlA, NHandlA, CentersStateDataD.NDancer, CentersStateDataD.OrigNDancer, CentersStateDataD.HexFlag, CentersStateDataD.Couple, CentersStateDataD.Sex, CentersStateDataD.Facing, CentersStateDataD.X, CentersStateDataD.Y, CentersStateDataD.HexCcwRot, CentersStateDataD.Active)
                End If
                ExecuteCall(ECR, CentersStateDataD, CentersStateDataR, HandlA, NHandlA, FoundCc, Xeq2Mask)

                ' Only for 1791: if the call fails, it is retried on the full passed list with the
                ' first handle replaced by 8. The tail is zeroed so tokens left over from
                ' RemoveLeadingTokens are not read past NHandlA.
                If (Not FoundCc.FoundFlag) AndAlso (CallHandl = 1791) Then
                    NHandlA = PassedNHandl
                    For IX = 1 To NHandlA
                        HandlA(IX) = PassedHandl(IX)
                    Next IX
                    For IX = NHandlA + 1 To MAX_N_HANDL
                        HandlA(IX) = 0
                    Next IX
                    HandlA(1) = 8
                    ExecuteCall(ECR, CentersStateDataD, CentersStateDataR, HandlA, NHandlA, FoundCc, Xeq2Mask)
                End If

                If Debug Then ExecDebugTwo(Debug, "ExtrapolateCenters", ECR, CentersStateDataD, CentersStateDataR, HandlA, NHandlA, FoundCc, Xeq2Mask, "After EXECUTE CALL")
                If FoundCc.FoundFlag Then
                    ' The centres' result is rejected when the size of the rotation changes. Only
                    ' a change of sign is allowed.
                    If Math.Abs(CentersStateDataD.RotationValue) <> Math.Abs(CentersStateDataR.RotationValue) Then
                        FoundInfoClear(FoundCc, 123400020)
                    End If
                    If FoundCc.FoundFlag Then
                        For CcI = 1 To CentersStateDataR.NDancer
                            ' Result dancers go back to their original slots through
                            ' CentersStateIdsA, so the nested call must keep the order of the
                            ' centres.
                            StateDataAssignItem(NewStateData, CentersStateIdsA(CcI), CentersStateDataR, CcI)
                        Next CcI

                        'NOW (2/9/2004) IF THIS ISN'T REALLY A CC (WOULD HAVE BEEN
                        ' DOUBLED USING THE NORMAL PATH), WE DON'T KNOW WHAT
                        ' CURVED STUFF THEY WANT DONE.  (EVEN IF THE PLAIN
                        ' RIGMAROLE CAN HANDLE IT.)
                        StateDataGetMinMaxXY(CentersStateDataR, NewMinCenterX, NewMaxCenterX, NewMinCenterY, NewMaxCenterY)
                        If CentersStateDataR.HexFlag Then
                            ' In a hex the new extents keep the signs of the old ones, so each
                            ' side is compared with its own old side below. For example,
                            ' MinCenterX -2 with NewMinCenterX 3 becomes -3.
                            NewMinCenterX = Math.Sign(MinCenterX) * Math.Abs(NewMinCenterX)
                            NewMaxCenterX = Math.Sign(MaxCenterX) * Math.Abs(NewMaxCenterX)
                            NewMinCenterY = Math.Sign(MinCenterY) * Math.Abs(NewMinCenterY)
                            NewMaxCenterY = Math.Sign(MaxCenterY) * Math.Abs(NewMaxCenterY)
                        End If
                        NDel = 0
                        ' A dancer is an outer dancer when its index does not appear in
                        ' CentersStateIdsA.
                        For index = 1 To PassedStateData.NDancer
                            IsOuterCcDancerA(index) = True
                            For CcI = 1 To LeadInHandl
                                If index = CentersStateIdsA(CcI) Then
                                    IsOuterCcDancerA(index) = False
                                End If
                            Next CcI
                            If IsOuterCcDancerA(index) Then
                                XCheck = NewStep1StateData.X(index)
                                YCheck = NewStep1StateData.Y(index)
                                ' An outer dancer is flagged on an axis when it lies more than one
                                ' unit beyond the centres' box on that axis. Dancers flagged on
                                ' both axes sit at a corner, where the axis to move them along is
                                ' ambiguous, and NDel counts them.
                                XCheckBad(index) = XCheck < MinCenterX - 1 Or XCheck > MaxCenterX + 1
                                YCheckBad(index) = YCheck < MinCenterY - 1 Or YCheck > MaxCenterY + 1
                                If XCheckBad(index) AndAlso YCheckBad(index) Then
                                    NDel = NDel + 1
                                End If
                            End If
                        Next index

                        If NDel > 0 Then
                            XBad = False
                            YBad = False
                            For IX = 1 To PassedStateData.NDancer
                                If IsOuterCcDancerA(IX) Then
                                    If Not (XCheckBad(IX) And YCheckBad(IX)) Then
                                        If XCheckBad(IX) Then
                                            XBad = True
                                        ElseIf YCheckBad(IX) Then
                                            YBad = True
                                        End If
                                    End If
                                End If
                            Next IX
                            ' If the outer dancers flagged on one axis only all share the same
                            ' axis, every corner dancer is moved along that axis alone.
                            If XBad <> YBad Then
                                For IX = 1 To PassedStateData.NDancer
                                    If IsOuterCcDancerA(IX) Then
                                        If XCheckBad(IX) And YCheckBad(IX) Then
                                            If XBad Then
                                                YCheckBad(IX) = False
                                                NDel = NDel - 1
                                            Else
                                                XCheckBad(IX) = False
                                                NDel = NDel - 1
                                            End If
                                        End If
                                    End If
                                Next IX
                            Else
                                ' Otherwise the centres' longer span decides. For example, X from
                                ' -3 to 3 and Y from -1 to 1 give SizeDiff 4, so corner dancers
                                ' keep only their X flag. With equal spans nothing is resolved
                                ' here.
                                SizeDiff = MaxCenterX - MinCenterX - (MaxCenterY - MinCenterY)
                                If SizeDiff <> 0 Then
                                    For IX = 1 To PassedStateData.NDancer
                                        If IsOuterCcDancerA(IX) Then
                                            If XCheckBad(IX) And YCheckBad(IX) Then
                                                If SizeDiff > 0 Then
                                                    YCheckBad(IX) = False
                                                    NDel = NDel - 1
                                                Else
                                                    XCheckBad(IX) = False
                                                    NDel = NDel - 1
                                                End If
                                            End If
                                        End If
                                    Next IX
                                End If
                            End If
                        End If

                        'Handle people split across X line, and far outside of X line
                        ' (one Y in front
                        ' of the line, one Y behind the line.)
                        If NDel > 0 Then
                            Dim nplus As Integer
                            Dim nminus As Integer

                            nplus = 0
                            nminus = 0
                            For IX = 1 To PassedStateData.NDancer
                                If IsOuterCcDancerA(IX) Then
                                    If XCheckBad(IX) Then
                                        If Not YCheckBad(IX) Then nplus = nplus + 1
                                    Else
                                        If YCheckBad(IX) Then nminus = nminus + 1
                                    End If
                                Else
                                    ' leave him
                                End If
                            Next IX
                            ' This applies only when every one-axis outer dancer is on the same
                            ' side of the split, meaning all X-only or all Y-only.
                            If nplus <> nminus Then
                                If nplus = 0 Or nminus = 0 Then
                                    For IX = 1 To PassedStateData.NDancer
                                        If IsOuterCcDancerA(IX) Then
                                            If XCheckBad(IX) And YCheckBad(IX) Then
                                                If nplus > 0 Then
                                                    YCheckBad(IX) = False
                                                    NDel = NDel - 1
                                                Else
                                                    XCheckBad(IX) = False
                                                    NDel = NDel - 1
                                                End If
                                            End If
                                        Else
                                            ' leave him
                                        End If
                                    Next IX
                                End If
                            End If
                        End If

                        ' Check for people beyond the X line but off to the side.
                        If NDel > 0 Then
                            Dim bestdist As Integer, bestfound As Integer
                            Dim test As Short

                            ' Each corner dancer still unresolved takes the axis of the nearest
                            ' outer dancer flagged on one axis only, by squared distance. For
                            ' example, an offset of (2, 1) scores 5. With no such neighbour it
                            ' stays flagged on both axes and moves in both.
                            For IX = 1 To PassedStateData.NDancer
                                If IsOuterCcDancerA(IX) Then
                                    If XCheckBad(IX) And YCheckBad(IX) Then
                                        bestfound = -1
                                        bestdist = 32767
                                        For CcI = 1 To PassedStateData.NDancer
                                            If CcI <> IX Then
                                                If IsOuterCcDancerA(CcI) AndAlso (XCheckBad(CcI) <> YCheckBad(CcI)) Then
                                                    test = (NewStep1StateData.X(CcI) - NewStep1StateData.X(IX)) ^ 2 + (NewStep1StateData.Y(CcI) - NewStep1StateData.Y(IX)) ^ 2
                                                    If test < bestdist Then
                                                        bestdist = test
                                                        bestfound = CcI
                                                    End If
                                                End If
                                            End If
                                        Next CcI
                                        If bestfound > 0 Then
                                            If XCheckBad(bestfound) Then
                                                YCheckBad(IX) = False
                                                NDel = NDel - 1
                                            Else
                                                XCheckBad(IX) = False
                                                NDel = NDel - 1
                                            End If
                                        End If
                                    Else
                                        ' leave him
                                    End If
                                End If
                            Next IX
                        End If


                        ' Formation-wide fields come from the step-one copy. The centres' slots
                        ' were already filled from the result, and only the outer slots are
                        ' written here.
                        NewStateData.NDancer = NewStep1StateData.NDancer
                        NewStateData.HexFlag = NewStep1StateData.HexFlag
                        NewStateData.RotationValue = NewStep1StateData.RotationValue
                        NewStateData.CircularFlag = NewStep1StateData.CircularFlag
                        NewStateData.OrigNDancer = NewStep1StateData.OrigNDancer
                        For index = 1 To NewStep1StateData.NDancer
                            If IsOuterCcDancerA(index) Then
                                NewStateData.Couple(index) = NewStep1StateData.Couple(index)
                                NewStateData.Sex(index) = NewStep1StateData.Sex(index)
                                NewStateData.Facing(index) = NewStep1StateData.Facing(index)
                                NewStateData.X(index) = NewStep1StateData.X(index)
                                NewStateData.Y(index) = NewStep1StateData.Y(index)
                                NewStateData.Roll(index) = NewStep1StateData.Roll(index)

                                ' so we see who is active in CC.
                                ' and execute a CENTERS call.  Also should show him
                                ' at the proper location.
                                NewStateData.Active(index) = False

                                NewStateData.HexCcwRot(index) = NewStep1StateData.HexCcwRot(index)
                            End If
                        Next index
                        If Debug Then ExecDebugOne("ExtrapolateCenters", ECR, XeqMask, NewStateData, "Before BREATHING ADJUSTMENT", 1)

                        ' NOW WE NEED STUFF TO FIND OUT WHAT HAPPENED

                        ContractCc = False
                        ' When AdjustHexAfterCenters sets ContractCc, the breathing below is
                        ' skipped entirely.
                        If NewStateData.HexFlag Then AdjustHexAfterCenters(NewStateData, ContractCc)

                        If Not ContractCc Then
                            For index = 1 To NewStateData.NDancer
                                If IsOuterCcDancerA(index) Then
                                    XCheck = NewStateData.X(index)
                                    YCheck = NewStateData.Y(index)
                                    If XCheckBad(index) Then
                                        ' Breathing rules per side: beyond the old edge, shift by
                                        ' the edge's change; between the centre line and the old
                                        ' edge, clamp to the new edge; exactly on the old edge
                                        ' when the box grew, shift by half the growth using
                                        ' integer division. For example, MinCenterX -2 and
                                        ' NewMinCenterX -4 move an outer dancer at -5 to -7, and
                                        ' one at -2 to -3.
                                        If MinCenterX <> NewMinCenterX Then
                                            If XCheck < MinCenterX Then
                                                XCheck = XCheck + (NewMinCenterX - MinCenterX)
                                            ElseIf XCheck < 0 AndAlso XCheck > MinCenterX Then
                                                If XCheck < NewMinCenterX Then XCheck = NewMinCenterX
                                            ElseIf XCheck = MinCenterX AndAlso NewMinCenterX < MinCenterX Then
                                                XCheck = XCheck + (NewMinCenterX - MinCenterX) \ 2
                                            End If
                                        End If
                                        If MaxCenterX <> NewMaxCenterX Then
                                            If XCheck > MaxCenterX Then
                                                XCheck = XCheck + (NewMaxCenterX - MaxCenterX)
                                            ElseIf XCheck > 0 AndAlso XCheck < MaxCenterX Then
                                                If XCheck > NewMaxCenterX Then XCheck = NewMaxCenterX
                                            ElseIf XCheck = MaxCenterX AndAlso NewMaxCenterX > MaxCenterX Then
                                                XCheck = XCheck + (NewMaxCenterX - MaxCenterX) \ 2
                                            End If
                                        End If
                                    End If
                                    If YCheckBad(index) Then
                                        If MinCenterY <> NewMinCenterY Then
                                            If YCheck < MinCenterY Then
                                                YCheck = YCheck + (NewMinCenterY - MinCenterY)
                                            ElseIf YCheck < 0 AndAlso YCheck > MinCenterY Then
                                                If YCheck < NewMinCenterY Then YCheck = NewMinCenterY
                                            ElseIf YCheck = MinCenterY AndAlso NewMinCenterY < MinCenterY Then
                                                YCheck = YCheck + (NewMinCenterY - MinCenterY) \ 2
                                            End If
                                        End If
                                        If MaxCenterY <> NewMaxCenterY Then
                                            If YCheck > MaxCenterY Then
                                                YCheck = YCheck + (NewMaxCenterY - MaxCenterY)
                                            ElseIf YCheck > 0 AndAlso YCheck < MaxCenterY Then
                                                If YCheck > NewMaxCenterY Then YCheck = NewMaxCenterY
                                            ElseIf YCheck = MaxCenterY AndAlso NewMaxCenterY > MaxCenterY Then
                                                YCheck = YCheck + (NewMaxCenterY - MaxCenterY) \ 2
                                            End If
                                        End If
                                    End If
                                    NewStateData.X(index) = XCheck
                                    NewStateData.Y(index) = YCheck
                                Else
                                    ' leave him
                                End If
                            Next index
                            If NewStateData.HexFlag Then
                                ' A 12-dancer hex is adjusted again after breathing, because the
                                ' outer dancers have moved.
                                If NewStateData.NDancer = 12 Then
                                    ' We failed at assuming incorrectly that the dancers who were there
                                    ' are still in the same place.  We don't know there was a real
                                    ' space there.
                                    AdjustHexAfterCenters(NewStateData, ContractCc)
                                End If
                            End If
                        End If

                        If Debug Then ExecDebugOne("ExtrapolateCenters", ECR, XeqMask, NewStateData, "After BREATHING ADJUSTMENT", 1)
                    End If
                End If

                ' Success copies FoundCc to the caller. A failed extended retry ends the loop
                ' without setting FoundInfoRec.
                If FoundCc.FoundFlag Then
                    FoundInfoRec = FoundCc
                    Exit Do
                ElseIf ExtendCc Then
                    Exit Do
                Else
                    Select Case CallHandl
                        ' These calls are never retried with an extended handle list.
                        Case 1439, 1764, 1857
                            Exit Do
                    End Select
                    If (XeqMask And ExecuteCall1X.XEQ.NO_EXTRAPOLATE) = 0 Then
                        If ListDatabase.HandleToCallType(HandlA(1)) = "N" Then
                            NHandlACc = ListDatabase.HandleToNDancer(HandlA(1))
                            ' The call is extended only for N-type calls defined for four or more
                            ' dancers and for more dancers than the centres. The list shifts right
                            ' by one, so NHandlA must stay below MAX_N_HANDL.
                            If NHandlACc >= 4 Then
                                If LeadInHandl < NHandlACc Then
                                    ExtendCc = True
                                    NHandlA = NHandlA + 1
                                    For IX = NHandlA To 2 Step -1
                                        HandlA(IX) = HandlA(IX - 1)
                                    Next IX
                                    HandlA(1) = 209 'line
                                Else
                                    Exit Do
                                End If
                            Else
                                Exit Do
                            End If
                        Else
                            Exit Do
                        End If
                    Else
                        Exit Do
                    End If
                End If
            Loop

            Dim LockValue(4) As Boolean
            ' This check runs only on a successful 12-dancer hex result.
            If FoundInfoRec.FoundFlag AndAlso (NewStateData.HexFlag = True) AndAlso (NewStateData.NDancer = 12) Then
                ' don't let 4 boys stand in the middle.
                For IX = 1 To 4
                    LockValue(IX) = False
                Next IX

                ' A result is rejected when the four quadrants each hold an unrotated dancer
                ' (HexCcwRot = 0). A dancer on either axis counts for no quadrant.
                For IX = 1 To NewStateData.NDancer
                    If NewStateData.HexCcwRot(IX) = 0 Then
                        If NewStateData.X(IX) < 0 Then
                            If NewStateData.Y(IX) < 0 Then
                                LockValue(1) = True
                            ElseIf NewStateData.Y(IX) > 0 Then
                                LockValue(2) = True
                            End If
                        ElseIf NewStateData.X(IX) > 0 Then
                            If NewStateData.Y(IX) < 0 Then
                                LockValue(3) = True
                            ElseIf NewStateData.Y(IX) > 0 Then
                                LockValue(4) = True
                            End If
                        End If
                    End If
                Next IX
                If LockValue(1) And LockValue(2) And LockValue(3) And LockValue(4) Then
                    FoundInfoClear(FoundInfoRec, 123400007)
                End If
            End If

            If (Debug Or ECR.DebugFlag) AndAlso FoundInfoRec.FoundFlag Then
                ExecDebugOne("ExtrapolateCenters", ECR, XeqMask, NewStateData, "CENTERS", 3)
            End If

            If Debug Then ExecDebugRoutineExit(ECR.DebugFlag, "ExtrapolateCenters", ECR, PassedStateData, NewStateData, PassedHandl, PassedNHandl, FoundInfoRec, XeqMask)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
Outaroo1:
        ' This runs on every path, including the early GoTo exits and caught exceptions, so the
        ' call stack stays balanced.
        CallStackPop("ExtrapolateCenters")
    End Sub

	''' <summary>
	''' Searches linearly through dancers 1 to NDancer and returns the lowest index whose X and Y
	''' both match exactly. It returns -1 when there is no match or no dancers.
	''' </summary>
	Public Sub StateDataFindDancerAtCoordinate(ByRef CurStateData As DatabaseCsdsX.StateDataRecord, ByVal IX As Integer, ByVal IY As Integer, ByRef FoundIndex As Integer)
		Dim index As Integer
		
		FoundIndex = - 1
		
		Try
			For index = 1 To CurStateData.NDancer
				If CurStateData.X(index) = IX Then
					If CurStateData.Y(index) = IY Then
						FoundIndex = index
						Exit Sub
					End If
				End If
			Next index
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
		
	End Sub
End Module
