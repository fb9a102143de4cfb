Partial Module ExecuteCall3X

    ''' <summary>
    ''' Splits the dancers into two groups that are squeezed onto one shared grid and runs the
    ''' remaining call for each group on its own, with phantoms filling the free spots. Pairs
    ''' landing on a common spot are shared out between the groups in every possible way until a
    ''' result has no two dancers on one spot.
    ''' </summary>
    Public Sub ExtrapolateCommonSpot(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef PassedHandl() As Short, ByRef PassedNHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)

        Dim C1 As Integer
        Dim AllFacingInAt As Boolean
        Dim AllFacingInOut As Boolean
        Dim CPt(16) As Integer
        Dim DPt(16) As Integer
        Dim Handl(80) As Short
        Dim HandleInc As Integer
        Dim HasBeenOne As Boolean
        Dim Idx1 As Integer
        Dim Idx2 As Integer
        Dim Idx3 As Integer
        Dim IsCoupl As Boolean
        Dim IsX As Boolean
        Dim IsY As Boolean
        Dim Marked(16) As Boolean
        Dim NCommon As Integer
        Dim NHandl As Integer
        Dim NMax As Integer
        Dim Nn1 As Integer
        Dim Nn2 As Integer
        Dim NNewState As Integer
        Dim NPtTot As Integer
        Dim NTmpX As Integer
        Dim NTmpY As Integer
        Dim Num1 As Integer
        Dim Pt As Integer
        Dim QQ As Integer
        Dim QQ0 As Integer
        Dim QQMask As Short
        Dim Sx(16) As Integer
        Dim Sx2(16) As Integer
        Dim TmpX(16) As Integer
        Dim TmpY(16) As Integer
        Dim TmpX2(16) As Integer
        Dim TmpY2(16) As Integer
        Dim XPos As Integer
        Dim YPos As Integer
        Dim WorkStateData As New DatabaseCsdsX.StateDataRecord
        Dim NewStateData0 As New DatabaseCsdsX.StateDataRecord
        Dim XferStateData As New DatabaseCsdsX.StateDataRecord
        Dim XferStateData0 As New DatabaseCsdsX.StateDataRecord
        Dim WorkFacing As Short
        Dim XeqMask2 As ExecuteCall1X.XEQ
        Dim WorkFoundInfoRec As ExecuteCall1X.FoundInfoRecord

        ExecuteCall1X.CalLStackPush("ExtrapolateCommonSpot")
        XferStateData0.Initialize()
        XferStateData.Initialize()
        NewStateData0.Initialize()
        WorkStateData.Initialize()
        Try
            ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400086)

            ' NO_SAME_SPOT is added only for the sub-calls. The debug output below still gets the
            ' caller's mask.
            XeqMask2 = XeqMask Or ExecuteCall1X.XEQ.NO_SAME_SPOT

            If (ECR.DebugFlag) Then
                ECR.WhatStr = "ExtrapolateCommonSpot"
            End If

            WorkStateData = CopyOfStateDataRecord(PassedStateData)

            AllFacingInOut = True
            AllFacingInAt = True

            For C1 = 1 To WorkStateData.NDancer
                Select Case WorkStateData.Facing(C1)
                    Case 1
                    Case 3
                    Case 253
                    Case 255

                    Case 129
                    Case 131
                    Case Else
                        AllFacingInOut = False
                End Select

                Select Case WorkStateData.Facing(C1)
                    Case 0
                    Case 2
                    Case 254
                    Case 255
                    Case 129
                    Case 130
                        'Nop
                    Case Else
                        AllFacingInAt = False
                End Select
            Next

            ' Go on only when exactly one flag holds. Codes 255 and 129 are in both lists, so a
            ' set made only of those codes sets both flags and is rejected, as is a set in
            ' neither.
            If (AllFacingInOut <> AllFacingInAt) Then
                ' The second handle picks the formation rule. Any other value leaves without a
                ' result.
                Select Case PassedHandl(2)

                    Case 1595
                        If (Not FormationIs4x4Matrix(WorkStateData)) Then
                            Exit Try
                        End If

                        'FormationIs4x4Matrix ensured that the centers are at +/-1 and the ends at +/-3
                        Nn1 = 0
                        Nn2 = 0
                        ' The dancers at plus or minus 3 slide in to plus or minus 1 and form the
                        ' first group. For example, a dancer at X = -3, Y = 1 moves to X = -1, Y =
                        ' 1, which is the spot of the center standing there.
                        If (AllFacingInOut) Then
                            For C1 = 1 To WorkStateData.NDancer
                                Select Case WorkStateData.X(C1)
                                    Case -3, +3
                                        Nn1 += 1
                                        DPt(Nn1) = C1
                                        If (WorkStateData.X(C1) = -3) Then
                                            WorkStateData.X(C1) = -1
                                        Else
                                            WorkStateData.X(C1) = 1
                                        End If
                                    Case -1, +1
                                        Nn2 += 1
                                        CPt(Nn2) = C1
                                End Select
                            Next
                            NPtTot = 0
                            ' The grid is 2 by 4, giving 8 spots.
                            For XPos = -1 To 1 Step 2
                                For YPos = -3 To 3 Step 2
                                    NPtTot += 1
                                    Sx(NPtTot) = XPos
                                    Sx2(NPtTot) = YPos
                                Next
                            Next
                            ' Phantoms created for this axis get this facing code.
                            WorkFacing = 131
                        Else
                            For C1 = 1 To WorkStateData.NDancer
                                Select Case WorkStateData.Y(C1)
                                    Case -3, +3
                                        Nn1 += 1
                                        DPt(Nn1) = C1
                                        If (WorkStateData.Y(C1) = -3) Then
                                            WorkStateData.Y(C1) = -1
                                        Else
                                            WorkStateData.Y(C1) = 1
                                        End If
                                    Case -1, +1
                                        Nn2 += 1
                                        CPt(Nn2) = C1
                                End Select
                            Next
                            NPtTot = 0
                            For YPos = -1 To 1 Step 2
                                For XPos = -3 To 3 Step 2
                                    NPtTot += 1
                                    Sx(NPtTot) = XPos
                                    Sx2(NPtTot) = YPos
                                Next
                            Next
                            WorkFacing = 130
                        End If
                        ' Both rules use up the first two handles, including the selector, so they
                        ' are not passed to the groups' call.
                        HandleInc = 2

                    Case 1559
                        If (Not FormationIs2xN(WorkStateData, EnumFormationType.Lines)) Then
                            Exit Try
                        End If

                        IsX = False
                        IsY = False
                        For C1 = 1 To WorkStateData.NDancer
                            ' Any coordinate at plus or minus 7 sets IsX. Plus or minus 5 alone
                            ' sets only IsY, and that case is rejected further down.
                            If (AllFacingInOut) Then
                                Select Case WorkStateData.X(C1)
                                    Case -5, +5
                                        IsY = True
                                    Case -7, +7
                                        IsX = True
                                    Case -6, -4, -3, -2, -1, 0, +1, +2, +3, +4, +6
                                        'Nop
                                End Select
                            Else
                                Select Case WorkStateData.Y(C1)
                                    Case -5, +5
                                        IsY = True
                                    Case -7, +7
                                        IsX = True
                                End Select
                            End If
                        Next

                        If (Not IsY AndAlso Not IsX) Then
                            Exit Try
                        End If

                        Nn1 = 0
                        Nn2 = 0
                        ' Group 1 maps -7, -3, 3, 7 to -3, -1, 1, 3, and group 2 maps -5, -1, 1, 5
                        ' to the same four values. So the dancer at -7 and the one at -5 both land
                        ' on -3, sharing a spot.
                        If (IsX) Then
                            If (AllFacingInOut) Then
                                For C1 = 1 To WorkStateData.NDancer
                                    Select Case WorkStateData.X(C1)
                                        Case -7, -3, +3, +7
                                            Nn1 += 1
                                            DPt(Nn1) = C1
                                            Select Case WorkStateData.X(C1)
                                                Case -3
                                                    WorkStateData.X(C1) = -1
                                                Case +3
                                                    WorkStateData.X(C1) = +1
                                                Case -7
                                                    WorkStateData.X(C1) = -3
                                                Case +7
                                                    WorkStateData.X(C1) = +3
                                                Case -6, -5, -4, -2, -1, 0, +1, +2, +4, +5, +6
                                                    'Nop
                                            End Select
                                        Case -5, -1, +1, +5
                                            Nn2 += 1
                                            CPt(Nn2) = C1
                                            Select Case WorkStateData.X(C1)
                                                Case -1
                                                    WorkStateData.X(C1) = -1
                                                Case +1
                                                    WorkStateData.X(C1) = +1
                                                Case -5
                                                    WorkStateData.X(C1) = -3
                                                Case +5
                                                    WorkStateData.X(C1) = +3
                                            End Select
                                    End Select
                                Next

                                ' The grid is 4 by 2, giving 8 spots, one for each compressed
                                ' position.
                                NPtTot = 0
                                For XPos = -3 To 3 Step 2
                                    For YPos = -1 To 1 Step 2
                                        NPtTot += 1
                                        Sx(NPtTot) = XPos
                                        Sx2(NPtTot) = YPos
                                    Next
                                Next
                                WorkFacing = 131
                            Else
                                For C1 = 1 To WorkStateData.NDancer
                                    Select Case WorkStateData.Y(C1)
                                        Case -7, -3, +3, +7
                                            Nn1 += 1
                                            DPt(Nn1) = C1
                                            Select Case WorkStateData.Y(C1)
                                                Case -3
                                                    WorkStateData.Y(C1) = -1
                                                Case +3
                                                    WorkStateData.Y(C1) = +1
                                                Case -7
                                                    WorkStateData.Y(C1) = -3
                                                Case +7
                                                    WorkStateData.Y(C1) = +3
                                                Case -6, -5, -4, -2, -1, 0, +1, +2, +4, +5, +6
                                                    'Nop
                                            End Select
                                        Case -5, -1, +1, +5
                                            Nn2 += 1
                                            CPt(Nn2) = C1
                                            Select Case WorkStateData.Y(C1)
                                                Case -1
                                                    WorkStateData.Y(C1) = -1
                                                Case +1
                                                    WorkStateData.Y(C1) = +1
                                                Case -5
                                                    WorkStateData.Y(C1) = -3
                                                Case +5
                                                    WorkStateData.Y(C1) = +3
                                            End Select
                                    End Select
                                Next

                                NPtTot = 0
                                For YPos = -3 To 3 Step 2
                                    For XPos = -1 To 1 Step 2
                                        NPtTot += 1
                                        Sx(NPtTot) = XPos
                                        Sx2(NPtTot) = YPos
                                    Next
                                Next
                                WorkFacing = 130
                            End If
                        Else
                            Exit Try
                        End If
                        HandleInc = 2

                    Case Else
                        Exit Try
                End Select

                'The rest of the handle list is the call that each group does
                NHandl = PassedNHandl - HandleInc
                For Idx1 = 1 To NHandl
                    Handl(Idx1) = PassedHandl(Idx1 + HandleInc)
                Next

                ' TmpX and TmpY keep the untouched group lists. Each try swaps entries of DPt and
                ' CPt, and the lists are restored from these copies before the next swap.
                NTmpX = Nn1
                For Idx1 = 1 To NTmpX
                    TmpX(Idx1) = DPt(Idx1)
                Next
                NTmpY = Nn2
                For Idx1 = 1 To NTmpY
                    TmpY(Idx1) = CPt(Idx1)
                Next

                'Find the pairs of dancers of the two groups that stand on a common spot
                NCommon = 0
                For Idx1 = 1 To NTmpX
                    C1 = TmpX(Idx1)
                    XPos = WorkStateData.X(C1)
                    YPos = WorkStateData.Y(C1)
                    For Idx2 = 1 To NTmpY
                        Idx3 = TmpY(Idx2)
                        If (WorkStateData.X(Idx3) = XPos AndAlso WorkStateData.Y(Idx3) = YPos) Then
                            NCommon += 1
                            ' These are positions within the DPt and CPt lists, not dancer
                            ' numbers, so the swap below can exchange list entries directly.
                            TmpX2(NCommon) = Idx1
                            TmpY2(NCommon) = Idx2
                        End If
                    Next
                Next

                'Try each way of giving the common spots to one group or the other
                HasBeenOne = False
                ' Each bit of QQ0 decides whether the two dancers of one common-spot pair trade
                ' groups. For example, with NCommon = 3, NMax = 7 gives eight tries, and QQ0 = 5
                ' swaps pairs 1 and 3. With no common spot there is a single try with no swap.
                NMax = Convert.ToInt16(2 ^ NCommon - 1)
                QQ0 = -1
                Do While QQ0 < NMax AndAlso Not HasBeenOne
                    QQ0 += 1

                    ' Every try restarts from WorkStateData, so a failed try leaves nothing behind
                    ' in the three working records.
                    NewStateData = CopyOfStateDataRecord(WorkStateData)
                    XferStateData = CopyOfStateDataRecord(NewStateData)
                    NewStateData0 = CopyOfStateDataRecord(NewStateData)

                    For Idx1 = 1 To NTmpX
                        DPt(Idx1) = TmpX(Idx1)
                    Next
                    For Idx1 = 1 To NTmpY
                        CPt(Idx1) = TmpY(Idx1)
                    Next

                    ' Eight pair bits are examined. Bits at or above NCommon are always zero
                    ' because QQ0 never exceeds NMax, so TmpX2 and TmpY2 are read only for
                    ' recorded pairs.
                    For QQ = 1 To 8                       'bug 000376
                        Select Case QQ
                            Case 1
                                QQMask = 1
                            Case 2
                                QQMask = 2
                            Case 3
                                QQMask = 4
                            Case 4
                                QQMask = 8
                            Case 5
                                QQMask = 16
                            Case 6
                                QQMask = 32
                            Case 7
                                QQMask = 64
                            Case 8
                                QQMask = 128
                        End Select
                        If ((QQ0 And QQMask) <> 0) Then
                            Idx1 = TmpX2(QQ)
                            Idx2 = TmpY2(QQ)
                            Num1 = DPt(Idx1)
                            DPt(Idx1) = CPt(Idx2)
                            CPt(Idx2) = Num1
                        End If
                    Next

                    'First group: remove the other dancers and fill the empty spots with phantoms
                    For C1 = 1 To XferStateData.NDancer
                        Marked(C1) = False
                    Next
                    For Idx1 = 1 To Nn1
                        C1 = DPt(Idx1)
                        Marked(C1) = True
                    Next
                    ' Clearing a non-member to 0,0 marks it as free to act as a phantom.
                    For C1 = 1 To XferStateData.NDancer
                        If (Not Marked(C1)) Then
                            XferStateData.X(C1) = 0
                            XferStateData.Y(C1) = 0
                        End If
                    Next

                    For Pt = 1 To NPtTot
                        XPos = Sx(Pt)
                        YPos = Sx2(Pt)
                        IsCoupl = False
                        NNewState = -1
                        ' All grid coordinates are odd, so X = 0 can only mean a dancer cleared
                        ' above. The last such dancer becomes the phantom for an empty spot. When
                        ' none is left, the spot stays empty, and cleared dancers left unused stay
                        ' at 0,0.
                        For C1 = 1 To XferStateData.NDancer
                            If (XferStateData.X(C1) = XPos) Then
                                If (XferStateData.Y(C1) = YPos) Then
                                    IsCoupl = True
                                End If
                            ElseIf (XferStateData.X(C1) = 0) Then
                                NNewState = C1
                            End If
                        Next

                        If Not IsCoupl AndAlso NNewState <> -1 Then
                            XferStateData.X(NNewState) = Convert.ToInt16(XPos)
                            XferStateData.Y(NNewState) = Convert.ToInt16(YPos)
                            XferStateData.Facing(NNewState) = WorkFacing
                        End If
                    Next

                    ' Continue Do re-tests the loop condition and moves to the next assignment.
                    ExecuteCall(ECR, XferStateData, XferStateData0, Handl, NHandl, WorkFoundInfoRec, XeqMask2)
                    If (Not WorkFoundInfoRec.FoundFlag) Then Continue Do

                    ' Only the real group members are copied back. Whatever the phantoms did is
                    ' dropped.
                    For Idx1 = 1 To Nn1
                        C1 = DPt(Idx1)
                        NewStateData.Active(C1) = XferStateData0.Active(C1)
                        NewStateData.Facing(C1) = XferStateData0.Facing(C1)
                        NewStateData.Roll(C1) = XferStateData0.Roll(C1)
                        NewStateData.X(C1) = XferStateData0.X(C1)
                        NewStateData.Y(C1) = XferStateData0.Y(C1)
                    Next

                    'Second group: remove the other dancers and fill the empty spots with phantoms
                    For C1 = 1 To NewStateData0.NDancer
                        Marked(C1) = False
                    Next
                    For Idx1 = 1 To Nn2
                        C1 = CPt(Idx1)
                        Marked(C1) = True
                    Next
                    For C1 = 1 To NewStateData0.NDancer
                        If (Not Marked(C1)) Then
                            NewStateData0.X(C1) = 0
                            NewStateData0.Y(C1) = 0
                        End If
                    Next

                    For Pt = 1 To NPtTot
                        XPos = Sx(Pt)
                        YPos = Sx2(Pt)
                        IsCoupl = False
                        NNewState = -1
                        For C1 = 1 To NewStateData0.NDancer
                            If (NewStateData0.X(C1) = XPos) Then
                                If (NewStateData0.Y(C1) = YPos) Then
                                    IsCoupl = True
                                End If
                            ElseIf (NewStateData0.X(C1) = 0) Then
                                NNewState = C1
                            End If
                        Next

                        If Not IsCoupl AndAlso NNewState <> -1 Then
                            NewStateData0.X(NNewState) = Convert.ToInt16(XPos)
                            NewStateData0.Y(NNewState) = Convert.ToInt16(YPos)
                            NewStateData0.Facing(NNewState) = WorkFacing
                        End If
                    Next

                    ' XferStateData0 is reused as the output here. This is only safe because the
                    ' first group's results were already copied into NewStateData.
                    ExecuteCall(ECR, NewStateData0, XferStateData0, Handl, NHandl, WorkFoundInfoRec, XeqMask2)
                    If (Not WorkFoundInfoRec.FoundFlag) Then Continue Do

                    For Idx1 = 1 To Nn2
                        C1 = CPt(Idx1)
                        NewStateData.Active(C1) = XferStateData0.Active(C1)
                        NewStateData.Facing(C1) = XferStateData0.Facing(C1)
                        NewStateData.Roll(C1) = XferStateData0.Roll(C1)
                        NewStateData.X(C1) = XferStateData0.X(C1)
                        NewStateData.Y(C1) = XferStateData0.Y(C1)
                    Next
                    ' The two halves are run apart, so their merged result can still put two
                    ' dancers on one spot. Such a try is rejected and the next assignment is
                    ' tried.
                    If (StateDataDancersAreOnSameSpot(NewStateData)) Then Continue Do

                    HasBeenOne = True
                Loop

                ' On this and every other early exit, FoundInfoRec keeps its cleared value, while
                ' NewStateData may still hold a rejected try.
                If Not HasBeenOne Then
                    Exit Try
                End If

                If (OkayToMoveCloser(Handl, NHandl)) Then
                    BreatheAfterDoYourPart(NewStateData)
                End If

                ' This is the found info of the second group's call in the accepted try.
                FoundInfoRec = WorkFoundInfoRec

                If (ECR.DebugFlag) Then
                    ExecDebugOne("ExtrapolateCommonSpot", ECR, XeqMask, NewStateData, "COMMON SPOT", 3)
                End If

            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        CallStackPop("ExtrapolateCommonSpot")

    End Sub

    ''' <summary>
    ''' Runs the call after a single leading identifier on the identified dancers only, then puts
    ''' their results back into the full set. The result is kept only if no two dancers share a
    ''' spot.
    ''' </summary>
    Public Sub ExtrapolateIdentifierPhantomWlc(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef PassedHandl() As Short, ByRef PassedNHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)


        Dim C1 As Integer
        Dim DancerList(16) As Integer
        Dim Handle(80) As Short
        Dim NLeading As Integer
        Dim N1 As Integer
        Dim Temp1 As Integer
        Dim W1 As Integer
        Dim WorkFoundInfoRec As ExecuteCall1X.FoundInfoRecord
        Dim WorkStateData As New DatabaseCsdsX.StateDataRecord
        Dim XferStateData0 As New DatabaseCsdsX.StateDataRecord
        Dim XeqMask2 As ExecuteCall1X.XEQ

        ExecuteCall1X.CalLStackPush("ExtrapolateIdentifierPhantomWlc")
        WorkStateData.Initialize()
        XferStateData0.Initialize()
        Try
            ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400094)

            XeqMask2 = XeqMask Or ExecuteCall1X.XEQ.NO_SAME_SPOT

            ' Counts the leading identifier handles. Those handles are copied out and resolved
            ' into DancerList and N1.
            NLeading = HandleListCountLeadingIdentifiers(PassedHandl, PassedNHandl)

            If (ECR.DebugFlag) Then
                ECR.WhatStr = "ExtrapolateIdentifierPhantomWlc"
            End If

            Temp1 = 0
            For C1 = 1 To NLeading
                Temp1 += 1
                Handle(Temp1) = PassedHandl(C1)
            Next
            IdDancersFromHandleList(Handle, Temp1, PassedStateData, DancerList, N1, NLeading)

            ' Only one leading identifier is handled. Any other count returns with FoundInfoRec
            ' cleared.
            If (NLeading <> 1) Then
                Exit Try
            End If

            ' Every dancer starts inactive, so only identified dancers can come out active, taking
            ' that from the sub-call's result.
            NewStateData = CopyOfStateDataRecord(PassedStateData)
            For W1 = 1 To NewStateData.NDancer
                NewStateData.Active(W1) = False
            Next

            ' Handle is overwritten with the handles after the identifier, which make up the call
            ' to run. Temp1 now counts those.
            Temp1 = 0
            For C1 = NLeading + 1 To PassedNHandl
                Temp1 += 1
                Handle(Temp1) = PassedHandl(C1)
            Next
            ' This is a compact state holding just the N1 identified dancers, numbered 1 to N1.
            ' DancerList(C1) maps each back to its number in the full set.
            XferStateData0.NDancer = Convert.ToInt16(N1)
            XferStateData0.OrigNDancer = Convert.ToInt16(N1)
            For C1 = 1 To N1
                W1 = DancerList(C1)
                XferStateData0.Active(C1) = True
                XferStateData0.Couple(C1) = NewStateData.Couple(W1)
                XferStateData0.Sex(C1) = NewStateData.Sex(W1)
                XferStateData0.Facing(C1) = NewStateData.Facing(W1)
                XferStateData0.Roll(C1) = NewStateData.Roll(W1)

                XferStateData0.X(C1) = NewStateData.X(W1)
                XferStateData0.Y(C1) = NewStateData.Y(W1)
            Next

            ExecuteCall(ECR, XferStateData0, WorkStateData, Handle, Temp1, WorkFoundInfoRec, XeqMask2)

            If (Not WorkFoundInfoRec.FoundFlag) Then
                Exit Try
            End If

            ' Results go back through DancerList. Dancers who were not identified keep their old
            ' spots.
            For C1 = 1 To N1
                W1 = DancerList(C1)
                NewStateData.Active(W1) = WorkStateData.Active(C1)
                NewStateData.Facing(W1) = WorkStateData.Facing(C1)
                NewStateData.Roll(W1) = WorkStateData.Roll(C1)
                NewStateData.X(W1) = WorkStateData.X(C1)
                NewStateData.Y(W1) = WorkStateData.Y(C1)
            Next

            ' The check covers the whole set, so an identified dancer ending on the spot of a
            ' dancer who was not identified also rejects the result. NewStateData is then left
            ' changed, but FoundInfoRec stays cleared.
            If (StateDataDancersAreOnSameSpot(NewStateData)) Then
                Exit Try
            End If

            FoundInfoRec = WorkFoundInfoRec

            If (ECR.DebugFlag) Then
                ExecDebugOne("ExtrapolateIdentifierPhantomWlc", ECR, XeqMask, NewStateData, "IDENTIFIERS PHANTOM C|L|W", 3)
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        CallStackPop("ExtrapolateIdentifierPhantomWlc")

    End Sub

End Module
