Partial Module ExecuteCall2X

#Region "Parts of ExecuteCall()"

    ''' <summary>
    ''' Runs the call on an offset formation by sliding its two halves into line, running the call
    ''' there, then sliding the result back. Success is reported only through
    ''' FoundInfoRec.FoundFlag, and then NewStateData holds the result. Every failure path jumps to
    ''' K9999, so the call-stack pop always matches the push.
    ''' </summary>
    Sub ExtrapolateParallelogram(ByRef ECR As ExecuteCallRecord, ByRef PassedStateData As StateDataRecord, ByRef NewStateData As StateDataRecord, ByRef PassedHandl() As Short, ByRef PassedNHandl As Integer, ByRef FoundInfoRec As FoundInfoRecord, ByVal XeqMask As XEQ)
        CalLStackPush("ExtrapolateParallelogram")
        Dim CallOK, CenterOK, GoingUp, InQuadrant As Boolean
        Dim AllEven, AllOdd, NotUniform As Boolean
        Dim CountX, CountY As Integer
        Dim DancerX, DancerY, I, CharPos, DancerN, DancerCount As Integer
        Dim SaveMinX, SaveMaxX, SaveMinY, SaveMaxY As Integer
        Dim MinNegX, MaxNegX, MinPosX, MaxPosX, MaxNegY, MinPosY, InnerMin, InnerMax As Integer
        Dim NegShift, PosShift, EdgeNeg, EdgePos, ShiftCount As Integer
        Dim AxisIsX, LookN2 As Boolean
        Dim ActiveArray() As Integer = New Integer(2) {}, JunkN2(2) As Integer
        Dim CountNewSpace As Integer
        Dim ModTokens(80) As Short
        Dim OldNTokens As Integer
        Dim Continue1, CenterOK1 As Boolean
        Dim IgnoreWhichToken, TryN, SaveHandC As Integer
        Dim CallCode, ConcPt, FillFacing As Short
        Dim TestSD As StateDataRecord = Nothing
        TestSD.Initialize()
        Dim SaveXeq As XEQ
        Dim NewSaveSD As StateDataRecord = Nothing
        NewSaveSD.Initialize()
        Dim ResultSD As StateDataRecord = Nothing
        ResultSD.Initialize()
        Dim CenterDX(16), CenterDY(16) As Integer
        Dim CenterActive(16) As Boolean
        Dim NewFI As FoundInfoRecord
        Dim sCenterX As String = ""
        Dim sCenterY As String = ""

        Try
            ' Cleared first so that every early GoTo K9999 reports "not found" unless a later step
            ' sets the flag.
            FoundInfoClear(FoundInfoRec, 123400019)
            CallCode = PassedHandl(1)
            ConcPt = -1
            SaveXeq = XeqMask
            IgnoreWhichToken = 1
            Dim OtherSaveSD As StateDataRecord = Nothing
            OtherSaveSD.Initialize()
            Dim CenterSaveSD As StateDataRecord = Nothing
            CenterSaveSD.Initialize()
            Dim OtherResultSD As StateDataRecord = Nothing
            OtherResultSD.Initialize()
            Dim CenterResultSD As StateDataRecord = Nothing
            CenterResultSD.Initialize()

            If CallCode = 699 Then

                ' Eight dancers in a 2x4 or C1-phantom formation are split by quadrant. Dancers
                ' with X and Y both negative, or both positive, form one group. Everyone else,
                ' including anyone on an axis, forms the other group.
                If PassedStateData.NDancer = 8 Then
                    CallOK = False
                    If FormationIs2x4(PassedStateData) Then
                        CallOK = True
                    ElseIf FormationIsC1Phantoms(PassedStateData) Then
                        CallOK = True
                    End If
                    If CallOK Then
                        Dim DancerArray1(), DancerArray2() As Integer

                        ReDim DancerArray1(PassedStateData.NDancer)
                        ReDim DancerArray2(PassedStateData.NDancer)

                        ' CountX and CountY start at zero. Each group is packed from index 1, and
                        ' DancerArray1/2 record each dancer's original index so the results can be
                        ' written back.
                        For I = 1 To PassedStateData.NDancer
                            InQuadrant = False
                            If PassedStateData.X(I) < 0 Then
                                If PassedStateData.Y(I) < 0 Then
                                    InQuadrant = True
                                End If
                            Else
                                If PassedStateData.X(I) > 0 Then
                                    If PassedStateData.Y(I) > 0 Then
                                        InQuadrant = True
                                    End If
                                End If
                            End If
                            If InQuadrant Then
                                CountX += 1
                                DancerArray1(CountX) = I
                                StateDataAssignItem(CenterSaveSD, CountX, PassedStateData, I)
                                CenterSaveSD.Active(CountX) = True
                            Else
                                CountY += 1
                                DancerArray2(CountY) = I
                                StateDataAssignItem(OtherSaveSD, CountY, PassedStateData, I)
                                OtherSaveSD.Active(CountY) = True
                            End If
                        Next I
                        CenterSaveSD.RotationValue = PassedStateData.RotationValue
                        CenterSaveSD.OrigNDancer = PassedStateData.OrigNDancer
                        OtherSaveSD.RotationValue = PassedStateData.RotationValue
                        OtherSaveSD.OrigNDancer = PassedStateData.OrigNDancer
                        CenterSaveSD.NDancer = CShort(CountX)
                        ' NDancer is set just before each call, because the packed records were
                        ' copied from the full record.
                        ExecuteCall(ECR, CenterSaveSD, CenterResultSD, PassedHandl, PassedNHandl, NewFI, SaveXeq)
                        ' NewFI is reused, so on success FoundInfoRec ends up holding the second
                        ' group's result.
                        If Not NewFI.FoundFlag Then GoTo K9999
                        OtherSaveSD.NDancer = CShort(CountY)
                        ExecuteCall(ECR, OtherSaveSD, OtherResultSD, PassedHandl, PassedNHandl, NewFI, SaveXeq)
                        If Not NewFI.FoundFlag Then GoTo K9999
                        ' The two halves can only be merged if they finish with the same rotation.
                        If CenterResultSD.RotationValue <> OtherResultSD.RotationValue Then GoTo K9999

                        ' Couple, Sex and the other fields come from the input; only Active,
                        ' Facing, Roll, X and Y come from the two results.
                        NewStateData = CopyOfStateDataRecord(PassedStateData)
                        NewStateData.RotationValue = CenterResultSD.RotationValue
                        For I = 1 To CountX
                            DancerX = DancerArray1(I)
                            NewStateData.Active(DancerX) = CenterResultSD.Active(I)
                            NewStateData.Facing(DancerX) = CenterResultSD.Facing(I)
                            NewStateData.Roll(DancerX) = CenterResultSD.Roll(I)
                            NewStateData.X(DancerX) = CenterResultSD.X(I)
                            NewStateData.Y(DancerX) = CenterResultSD.Y(I)
                        Next I
                        For I = 1 To CountY
                            DancerX = DancerArray2(I)
                            NewStateData.Active(DancerX) = OtherResultSD.Active(I)
                            NewStateData.Facing(DancerX) = OtherResultSD.Facing(I)
                            NewStateData.Roll(DancerX) = OtherResultSD.Roll(I)
                            NewStateData.X(DancerX) = OtherResultSD.X(I)
                            NewStateData.Y(DancerX) = OtherResultSD.Y(I)
                        Next I

                        ' If the separately run halves land a dancer on the same spot, the call
                        ' fails.
                        If StateDataDancersAreOnSameSpot(NewStateData) Then GoTo K9999

                        FoundInfoRec = NewFI
                        GoTo K9999
                    End If
                End If

                IgnoreWhichToken = 2

                ConcPt = PassedHandl(2)
                Select Case ConcPt
                    Case 1540, _
                        1596, _
                        1597
                        ' With more than four dancers, these concept codes fail at once.
                        If PassedStateData.NDancer > 4 Then
                            GoTo K9999
                        End If
                End Select
                ' LookN2 later decides whether the sliding axis follows GoingUp or its opposite.
                LookN2 = ConcPt = 1595 Or ConcPt = 1596
            ElseIf CallCode = 700 Then
                IgnoreWhichToken = 2
                ConcPt = PassedHandl(2)
                LookN2 = ConcPt = 1721 Or ConcPt = 1892
                Select Case ConcPt
                    Case 4, _
                        189, _
                        1040
                        IgnoreWhichToken = 1
                End Select
            ElseIf CallCode = 725 Then
                IgnoreWhichToken = 0
            End If

            ' ModTokens and OldNTokens receive the trimmed call used for the inner ExecuteCall.
            ' PassedHandl itself is left as it was.
            RemoveLeadingTokens(IgnoreWhichToken, PassedHandl, PassedNHandl, ModTokens, OldNTokens)
            If CallCode = 725 Then
                ' For 725 no tokens are dropped; the first token is replaced instead.
                ModTokens(1) = 169
            End If

            ' TryN = -1 means there is no template search. Because of the Do condition, the outer
            ' loop then runs only once. With a template, each failed pass retries with the next
            ' template orientation, up to four in all.
            TryN = -1
            SaveHandC = -1
            If CallCode = 726 Then
                ConcPt = PassedHandl(2)
                If ConcPt = 1037 Or ConcPt = 1039 Then
                    SaveHandC = 1
                End If
            ElseIf CallCode = 700 Then
                ConcPt = PassedHandl(2)
                If ConcPt = 1040 Then
                    SaveHandC = 2
                End If
            End If
            Do
                ' Both values are reset each pass, which throws away the phantoms appended by the
                ' previous try.
                DancerCount = PassedStateData.NDancer
                NewSaveSD = CopyOfStateDataRecord(PassedStateData)

                If SaveHandC <> -1 Then
                    CenterOK1 = False

                    If TryN = -1 Then
                        TryN = 0
                    End If
                    ' Each case transforms the table left by the previous case, so the order
                    ' matters. 1 loads the table, 2 and 4 turn it a quarter turn ((x, y) becomes
                    ' (-y, x)), and 3 mirrors Y.
                    Do While TryN < 4 AndAlso Not CenterOK1

                        TryN += 1
                        Select Case TryN
                            Case 1
                                If SaveHandC = 1 Then
                                    sCenterX = " -5, -5, -3, -3, -1, -1, -1, -1,  1,  1,  1,  1,  3,  3,  5,  5,"
                                    sCenterY = "  1,  3,  1,  3,  1,  3, -1, -3,  1,  3, -1, -3, -1, -3, -1, -3,"
                                ElseIf SaveHandC = 2 Then
                                    sCenterX = " -7, -7, -5, -5, -3, -3, -1, -1,  1,  1,  3,  3,  5,  5,  7,  7,"
                                    sCenterY = "  0,  2,  0,  2,  0,  2,  0,  2,  0, -2,  0, -2,  0, -2,  0, -2,"
                                End If
                                ' Each field is three characters followed by a comma, so CharPos
                                ' steps 1, 5, 9 ... 61 over the 16 entries. For example, " -5"
                                ' reads as -5.
                                CharPos = 1
                                For DancerN = 1 To 16
                                    CenterDX(DancerN) = ValInt32(Mid(sCenterX, CharPos, 3))
                                    CenterDY(DancerN) = ValInt32(Mid(sCenterY, CharPos, 3))
                                    CharPos += 4
                                Next

                            Case 2, 4
                                For DancerN = 1 To 16
                                    SwapVariablesX.SwapInt32(CenterDX(DancerN), CenterDY(DancerN))
                                    CenterDX(DancerN) = -CenterDX(DancerN)
                                Next

                            Case 3
                                For DancerN = 1 To 16
                                    CenterDY(DancerN) = -CenterDY(DancerN)
                                Next
                        End Select

                        For DancerN = 1 To 16
                            CenterActive(DancerN) = False
                        Next

                        CenterOK1 = True
                        I = 0
                        While I < PassedStateData.NDancer
                            I += 1
                            CenterOK = False
                            DancerN = 0
                            While DancerN < 16
                                DancerN += 1

                                If PassedStateData.X(I) = CenterDX(DancerN) Then
                                    If PassedStateData.Y(I) = CenterDY(DancerN) Then
                                        CenterActive(DancerN) = True
                                        CenterOK = True
                                        Exit While
                                    End If
                                End If

                            End While
                            If Not CenterOK Then
                                CenterOK1 = False

                                I = PassedStateData.NDancer
                            End If
                        End While
                    Loop
                    ' None of the four orientations held every dancer.
                    If Not CenterOK1 Then
                        GoTo K9999
                    End If

                    ' Phantoms get 129 by default. Under SaveHandC = 1 they get 131 if every
                    ' facing is 1 or 3, and 130 if every facing is 0 or 2. Mixed or other facing
                    ' values keep 129.
                    FillFacing = 129
                    If SaveHandC = 1 Then
                        AllEven = True
                        AllOdd = True

                        For I = 1 To PassedStateData.NDancer
                            Select Case PassedStateData.Facing(I)
                                Case 0, 2
                                    AllOdd = False
                                Case 1, 3
                                    AllEven = False
                                Case Else
                                    AllOdd = False
                                    AllEven = False
                            End Select
                        Next
                        If AllOdd Then
                            FillFacing = 131
                        ElseIf AllEven Then
                            FillFacing = 130
                        End If
                    End If

                    ' Every template spot with no dancer gets a phantom, appended after the real
                    ' dancers. Couple and Sex are set to -1, and DancerCount grows to include the
                    ' phantoms.
                    For DancerN = 1 To 16
                        If Not CenterActive(DancerN) Then

                            ' NO sex specification here.
                            DancerCount += 1
                            NewSaveSD.Couple(DancerCount) = -1
                            NewSaveSD.Sex(DancerCount) = -1

                            ' Set the missing dancer here.
                            NewSaveSD.X(DancerCount) = CShort(CenterDX(DancerN))
                            NewSaveSD.Y(DancerCount) = CShort(CenterDY(DancerN))

                            NewSaveSD.Facing(DancerCount) = FillFacing
                            NewSaveSD.Active(DancerCount) = True
                            NewSaveSD.Roll(DancerCount) = 0
                        End If
                    Next
                End If

                Continue1 = False
                If CallCode = 725 Or CallCode = 726 Then

                    ' For 725 and 726 the sliding axis comes from the formation's long axis.
                    AxisIsX = LongAxisIsX(NewSaveSD)

                Else
                    Select Case ConcPt
                        Case 1, 4, 189, 1040, 1525
                            StateDataGetMinMaxXY(NewSaveSD, SaveMinX, SaveMaxX, SaveMinY, SaveMaxY)
                            AxisIsX = SaveMaxX - SaveMinX > SaveMaxY - SaveMinY
                            Select Case ConcPt
                                Case 1040, 1525
                                    AxisIsX = Not AxisIsX

                                Case 1
                                    ' When the extents are square the axis is ambiguous, so
                                    ' Continue1 allows one retry on the other axis.
                                    If SaveMaxX - SaveMinX = SaveMaxY - SaveMinY Then
                                        Continue1 = True
                                    End If
                            End Select

                        Case 1532, _
                         1553, _
                         1554
                            AxisIsX = True
                            Continue1 = True
                        Case Else
                            ' Mixed vertical and horizontal facings give no axis, so the call
                            ' fails.
                            StateDataAllVerticalOrNot(NewSaveSD, GoingUp, NotUniform)
                            If NotUniform Then
                                GoTo K9999

                            ElseIf LookN2 Then
                                AxisIsX = GoingUp
                            Else
                                AxisIsX = Not GoingUp
                            End If
                    End Select
                End If

                While True
                    ' Index 1 is the negative half and index 2 is the positive half. ActiveArray
                    ' holds each half's largest along-axis coordinate and JunkN2 its smallest,
                    ' both starting at ±20000 sentinels.
                    JunkN2(1) = 20000
                    ActiveArray(1) = -20000
                    JunkN2(2) = 20000
                    ActiveArray(2) = -20000

                    MinPosY = 20000
                    MaxNegY = -20000
                    MinNegX = 20000
                    MaxNegX = -20000
                    MinPosX = 20000
                    MaxPosX = -20000
                    CountNewSpace = 0
                    For I = 1 To DancerCount

                        If AxisIsX Then
                            DancerX = NewSaveSD.X(I)
                            DancerY = NewSaveSD.Y(I)

                        Else
                            DancerX = NewSaveSD.Y(I)
                            DancerY = NewSaveSD.X(I)
                        End If

                        ' A dancer on the dividing line belongs to neither half, so the call
                        ' fails.
                        If DancerY = 0 Then
                            GoTo K9999

                        ElseIf DancerY < 0 Then
                            ' Going negative.

                            If DancerY > MaxNegY Then MaxNegY = DancerY
                            If DancerX < MinNegX Then MinNegX = DancerX
                            If DancerX > MaxNegX Then MaxNegX = DancerX
                            If DancerX > ActiveArray(1) Then ActiveArray(1) = DancerX
                            If DancerX < JunkN2(1) Then JunkN2(1) = DancerX

                        Else
                            ' Going positive.

                            If DancerY < MinPosY Then MinPosY = DancerY
                            If DancerX < MinPosX Then MinPosX = DancerX
                            If DancerX > MaxPosX Then MaxPosX = DancerX
                            If DancerX > ActiveArray(2) Then ActiveArray(2) = DancerX
                            If DancerX < JunkN2(2) Then JunkN2(2) = DancerX

                        End If
                    Next

                    ' InnerMin..InnerMax is where the two halves' spans overlap, and CountNewSpace
                    ' counts the dancers outside it. For example, if the negative half spans -5..1
                    ' and the positive half spans -1..5, the overlap is -1..1 and the dancers at
                    ' -5, -3, 3 and 5 count. A count of zero fails.
                    If MinPosX > MinNegX Then
                        InnerMin = MinPosX
                    Else
                        InnerMin = MinNegX
                    End If
                    If MaxPosX < MaxNegX Then
                        InnerMax = MaxPosX
                    Else
                        InnerMax = MaxNegX
                    End If

                    For I = 1 To DancerCount

                        If AxisIsX Then
                            DancerX = NewSaveSD.X(I)
                        Else
                            DancerX = NewSaveSD.Y(I)
                        End If

                        If DancerX < InnerMin Then
                            CountNewSpace += 1
                        ElseIf DancerX > InnerMax Then
                            CountNewSpace += 1
                        End If
                    Next

                    ' These edges change something only when one half lies wholly on the negative
                    ' side and the other wholly on the positive side. The defaults of 1 and -1
                    ' leave coordinates unchanged when they are re-applied after the call.
                    EdgePos = 1
                    EdgeNeg = -1
                    If ActiveArray(1) < JunkN2(2) Then
                        If ActiveArray(1) < 0 Then
                            If JunkN2(2) > 0 Then
                                EdgePos = JunkN2(2)
                                EdgeNeg = ActiveArray(1)
                            End If
                        End If
                    ElseIf ActiveArray(2) < JunkN2(1) Then
                        If ActiveArray(2) < 0 Then
                            If JunkN2(1) > 0 Then
                                EdgePos = JunkN2(1)
                                EdgeNeg = ActiveArray(2)
                            End If
                        End If
                    End If

                    If CountNewSpace = 0 Then
                        GoTo K9999
                    End If

                    TestSD = CopyOfStateDataRecord(NewSaveSD)

                    ' Each half moves toward the other by half the difference of their ends. In
                    ' the example above, NegShift is 2 and PosShift is -2, so both halves end up
                    ' spanning -3..3. Integer division drops the odd unit.
                    If MinNegX < MinPosX Then
                        NegShift = Math.Abs(MinPosX - MinNegX) \ 2
                        PosShift = -(Math.Abs(MaxPosX - MaxNegX) \ 2)
                    Else
                        NegShift = -(Math.Abs(MinPosX - MinNegX) \ 2)
                        PosShift = Math.Abs(MaxPosX - MaxNegX) \ 2
                    End If

                    For I = 1 To DancerCount
                        TestSD.X(I) = NewSaveSD.X(I)
                        TestSD.Y(I) = NewSaveSD.Y(I)

                        If AxisIsX Then

                            If TestSD.Y(I) < 0 Then
                                TestSD.X(I) = CShort(TestSD.X(I) + NegShift)
                            ElseIf TestSD.Y(I) > 0 Then
                                TestSD.X(I) = CShort(TestSD.X(I) + PosShift)
                            End If
                        ElseIf TestSD.X(I) < 0 Then
                            TestSD.Y(I) = CShort(TestSD.Y(I) + NegShift)
                        ElseIf TestSD.X(I) > 0 Then
                            TestSD.Y(I) = CShort(TestSD.Y(I) + PosShift)
                        End If
                    Next

                    ' A formation test that fails may try once more on the flipped axis if
                    ' Continue1 allows it.
                    Select Case ConcPt
                        Case 1532, _
                            1553, _
                            1554
                            If FormationIsTwinDiamonds(TestSD) Then
                                ' It worked.

                            ElseIf Continue1 Then
                                Continue1 = False
                                AxisIsX = Not AxisIsX
                                Continue While
                            Else
                                GoTo K9999
                            End If
                        Case 1525

                            If FormationIsPointToPointDiamonds(TestSD) Then
                                ' It worked - continue.

                            Else
                                GoTo K9999
                            End If
                        Case 1
                            If FormationIsH(TestSD) Then
                                ' It worked - continue.
                            ElseIf Continue1 Then
                                Continue1 = False
                                AxisIsX = Not AxisIsX
                                Continue While
                            Else
                                GoTo K9999
                            End If
                    End Select

                    ' For these codes, an 8-dancer slide of 2 is undone as 4. The count drops back
                    ' to 2 after the call if the result is twin diamonds.
                    If DancerCount = 8 AndAlso CountNewSpace = 2 Then
                        Select Case ConcPt
                            Case 1532, _
                                1553, _
                                1554
                                CountNewSpace = 4
                        End Select
                    End If

                    If ECR.DebugFlag Then
                        ECR.WhatStr = "PARALLELOGRAM extrapolation"
                    End If


                    ' The inner call sees the phantoms; NDancer is set back to the passed count
                    ' before returning.
                    TestSD.NDancer = CShort(DancerCount)

                    If CallCode = 699 Then
                        If ConcPt = 1595 AndAlso Not FormationIs2xN(TestSD, EnumFormationType.Columns) Then
                            GoTo K9999
                        End If
                    End If

                    ExecuteCall(ECR, TestSD, ResultSD, ModTokens, OldNTokens, FoundInfoRec, SaveXeq)
                    If FoundInfoRec.FoundFlag Then

                        ' A change in the size of the rotation value cancels the result.
                        If Math.Abs(ResultSD.RotationValue) <> Math.Abs(TestSD.RotationValue) Then
                            ' Strange.
                            FoundInfoClear(FoundInfoRec, 123400009)
                        End If

                        If DancerCount = 8 Then
                            If CountNewSpace = 4 Then
                                If FormationIsTwinDiamonds(ResultSD) Then
                                    CountNewSpace = 2
                                End If
                            End If
                        End If

                        ' The halves slide back one unit per step, opposite to the earlier shift.
                        ' The loop stops as soon as at least CountNewSpace dancers lie outside the
                        ' overlap.
                        If MinNegX < MinPosX Then
                            NegShift = -1
                            PosShift = 1
                        Else
                            NegShift = 1
                            PosShift = -1
                        End If

                        ShiftCount = 0
                        While ShiftCount < CountNewSpace
                            For I = 1 To DancerCount
                                If AxisIsX Then
                                    If ResultSD.Y(I) < 0 Then
                                        ResultSD.X(I) += CType(NegShift, Short)
                                    ElseIf ResultSD.Y(I) > 0 Then
                                        ResultSD.X(I) += CType(PosShift, Short)
                                    End If
                                ElseIf ResultSD.X(I) < 0 Then
                                    ResultSD.Y(I) += CType(NegShift, Short)
                                ElseIf ResultSD.X(I) > 0 Then
                                    ResultSD.Y(I) += CType(PosShift, Short)
                                End If
                            Next

                            MinNegX = 20000
                            MaxNegX = -20000
                            MinPosX = 20000
                            MaxPosX = -20000
                            ShiftCount = 0
                            For I = 1 To DancerCount
                                If AxisIsX Then
                                    DancerX = ResultSD.X(I)
                                    DancerY = ResultSD.Y(I)
                                Else
                                    DancerX = ResultSD.Y(I)
                                    DancerY = ResultSD.X(I)
                                End If
                                ' A dancer that ends on the dividing line cancels the result.
                                If DancerY = 0 Then
                                    FoundInfoClear(FoundInfoRec, 123400017)
                                    GoTo K9999
                                Else
                                    If DancerY < 0 Then
                                        ' Going negative.
                                        If DancerX < MinNegX Then
                                            MinNegX = DancerX
                                        End If
                                        If DancerX > MaxNegX Then
                                            MaxNegX = DancerX
                                        End If
                                    Else
                                        ' Going positive.
                                        If DancerX < MinPosX Then
                                            MinPosX = DancerX
                                        End If
                                        If DancerX > MaxPosX Then
                                            MaxPosX = DancerX
                                        End If
                                    End If
                                End If
                            Next

                            If MinPosX > MinNegX Then
                                InnerMin = MinPosX
                            Else
                                InnerMin = MinNegX
                            End If

                            If MaxPosX < MaxNegX Then
                                InnerMax = MaxPosX
                            Else
                                InnerMax = MaxNegX
                            End If
                            For I = 1 To DancerCount
                                If AxisIsX Then
                                    DancerX = ResultSD.X(I)
                                Else
                                    DancerX = ResultSD.Y(I)
                                End If
                                If DancerX < InnerMin Then
                                    ShiftCount += 1
                                ElseIf DancerX > InnerMax Then
                                    ShiftCount += 1
                                End If
                            Next
                        End While

                        ' Moves dancers outward by the recorded edges. With MinPosY = 3, a result
                        ' Y of 1 becomes 3. With the default edges X is unchanged.
                        For I = 1 To DancerCount
                            If AxisIsX Then
                                DancerX = ResultSD.X(I)
                                DancerY = ResultSD.Y(I)
                            Else
                                DancerX = ResultSD.Y(I)
                                DancerY = ResultSD.X(I)
                            End If

                            If DancerX > 0 Then
                                DancerX = DancerX + EdgePos - 1
                            ElseIf DancerX < 0 Then
                                DancerX = DancerX + EdgeNeg + 1
                            End If

                            If DancerY > 0 Then
                                DancerY = DancerY + MinPosY - 1
                            ElseIf DancerY < 0 Then
                                DancerY = DancerY + MaxNegY + 1
                            End If

                            If AxisIsX Then
                                ResultSD.X(I) = CType(DancerX, Short)
                                ResultSD.Y(I) = CType(DancerY, Short)
                            Else
                                ResultSD.Y(I) = CType(DancerX, Short)
                                ResultSD.X(I) = CType(DancerY, Short)
                            End If
                        Next

                        ' Overshooting the slide count cancels the result.
                        If ShiftCount <> CountNewSpace Then FoundInfoClear(FoundInfoRec, 123400014)

                        If FoundInfoRec.FoundFlag Then
                            NewStateData = CopyOfStateDataRecord(ResultSD)
                            NewStateData.NDancer = PassedStateData.NDancer
                        End If
                    End If

                    ' On success the outer Do exits. Otherwise the axis flips once if allowed.
                    ' Failing that, the outer Do moves on to the next template orientation, if
                    ' there is one.
                    If FoundInfoRec.FoundFlag Then
                        Exit Do
                    ElseIf Continue1 Then
                        Continue1 = False
                        AxisIsX = Not AxisIsX
                    Else
                        Exit While
                    End If
                End While
            Loop While TryN > 0 AndAlso TryN < 4

            If ECR.DebugFlag Then
                If FoundInfoRec.FoundFlag Then
                    ExecDebugOne("ExtrapolateParallelogram", ECR, XeqMask, NewStateData, "ExtrapolateParallelogram", 3)
                End If
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
' All failure paths land here, so the pop always runs, including after a caught exception.
K9999:  CallStackPop("ExtrapolateParallelogram")
    End Sub

#End Region

End Module
