Partial Module ExecuteCall2X
    '
    '-----------------------------------------------------------------------------------------
    '
    '
    '-----------------------------------------------------------------------------------------
    '
    Public Sub ExtrapolateCheckpoint( _
    ByRef ECR As ExecuteCallRecord, _
    ByRef PassedStateData As StateDataRecord, _
    ByRef NewStateData As StateDataRecord, _
    ByRef PassedHandl() As Short, ByRef PassedNHandl As Integer, _
    ByRef FoundInfoRec As FoundInfoRecord, _
    ByVal XeqMask As XEQ)
        '
        Dim TempFoundInfo As New FoundInfoRecord
        '
        Call CalLStackPush("ExtrapolateCheckpoint")
        '
        Dim HandlC() As Short
        ' Runs the tokens before the checkpoint on the dancers left after those at each half's
        ' extremes along the long axis are set aside, then puts the set-aside dancers back. Any
        ' tokens after the checkpoint are then run with the set-aside dancers named first.
        ' FoundInfoRec is cleared first, so every GoTo Done reports no result.
        Dim i As Integer
        Dim i5 As Integer
        Dim IdHandl() As Integer
        Dim MaxA As Integer
        Dim MinA As Integer
        Dim NIdHandl As Integer
        Dim NOutHalf As Integer
        Dim OnBottom As Boolean
        Dim OutHalfCode As Integer
        Dim PsHandl As Short
        Dim pX As Integer
        '
        Dim MIds(16) As Boolean
        '
        Dim IdAdd() As Integer
        Dim NIdAdd As Integer
        Dim OldNHandl As Integer
        Dim PHandle As Integer
        Dim SaveNHandl As Integer
        '
        Dim BaseStateData As StateDataRecord = Nothing
        BaseStateData.Initialize()
        Dim CallE As StateDataRecord = Nothing
        CallE.Initialize()
        '
        ReDim HandlC(MAX_N_HANDL)
        '
        ReDim IdHandl(16)
        '
        ReDim IdAdd(16)
        '
        Dim HandlToAdd(3) As Short
        '
        Try
            '
            '  This routine attempts to extrapolate a shortcut replacment for a checkpoint formation.
            '
            Call FoundInfoClear(FoundInfoRec, 123400051)
            PsHandl = PassedHandl(1)
            '
            If PassedStateData.NDancer <= 4 Then GoTo Done
            ' Eight-dancer quarter tags and twin diamonds are not handled here.
            If PassedStateData.NDancer = 8 Then
                If FormationIsQuarterTag(PassedStateData, 0) Then GoTo Done
                If FormationIsTwinDiamonds(PassedStateData) Then GoTo Done
            End If
            '
            Dim tXeqMask As XEQ = XeqMask
            '
            If ECR.DebugFlag Then ECR.WhatStr = "CHECKPOINT extrapolation"
            '
            OldNHandl = 1 'Calling I/O

            Call RemoveLeadingTokens(OldNHandl, PassedHandl, PassedNHandl, HandlC, SaveNHandl)
            '
            Dim OnX As Boolean = FormationIsX.LongAxisIsX(PassedStateData)
            For i = 1 To PassedStateData.NDancer
                MIds(i) = False
            Next i
            OutHalfCode = 1
            ' Pass 1 scans the half with coordinate >= 0 and pass 2 the half with <= 0, so a
            ' dancer on the centre line counts in both. Dancers at the smallest or largest
            ' coordinate of each half are marked in MIds. For example, coordinates 1, 3, 5 in one
            ' half mark 1 and 5 and leave 3. If a half holds only one distinct coordinate, MinA =
            ' MaxA and all its dancers are marked.
            Do
                OnBottom = True
                For i = 1 To PassedStateData.NDancer
                    If OnX Then
                        pX = PassedStateData.X(i)
                    Else
                        pX = PassedStateData.Y(i)
                    End If
                    If (OutHalfCode = 1 AndAlso pX >= 0) OrElse (OutHalfCode <> 1 AndAlso pX <= 0) Then
                        If OnBottom Then
                            OnBottom = False
                            MinA = pX
                            MaxA = pX
                        Else
                            If pX < MinA Then
                                MinA = pX
                            ElseIf pX > MaxA Then
                                MaxA = pX
                            End If
                        End If
                    End If
                Next i
                ' A half with nobody in it ends the attempt.
                If OnBottom Then GoTo Done
                For i = 1 To PassedStateData.NDancer
                    If OnX Then
                        pX = PassedStateData.X(i)
                    Else
                        pX = PassedStateData.Y(i)
                    End If
                    If pX = MinA Or pX = MaxA Then MIds(i) = True
                Next i
                OutHalfCode += 1
            Loop Until OutHalfCode > 2
            '
            '  Now clear the boxed dancers out.
            '
            NOutHalf = 0
            ' Unmarked dancers are listed in index order, and their position in IdHandl becomes
            ' their index in BaseStateData.
            For i = 1 To PassedStateData.NDancer
                If Not MIds(i) Then
                    NOutHalf += 1
                    IdHandl(NOutHalf) = i
                End If
            Next i
            '
            TempFoundInfo.FoundFlag = True
            '
            Dim AllWildcardFacingFlag As Boolean = True
            For i = 1 To NOutHalf
                i5 = IdHandl(i)
                Call StateDataAssignItem(BaseStateData, i, PassedStateData, i5)
                BaseStateData.Active(i) = True
                Select Case BaseStateData.Facing(i)
                    Case 129, 130, 131
                    Case Else : AllWildcardFacingFlag = False
                End Select
            Next i
            BaseStateData.RotationValue = PassedStateData.RotationValue
            BaseStateData.HexFlag = PassedStateData.HexFlag
            BaseStateData.OrigNDancer = PassedStateData.OrigNDancer
            '
            Dim MaxP As Integer = 10000
            Dim MinN As Integer = -10000
            '
            For i = 1 To NOutHalf
                If OnX Then
                    pX = BaseStateData.X(i)
                Else
                    pX = BaseStateData.Y(i)
                End If
                If pX > 0 Then
                    If pX < MaxP Then MaxP = pX
                ElseIf pX < 0 Then
                    If pX > MinN Then MinN = pX
                End If
            Next i
            ' Closes the gap left by the marked dancers while keeping spacing. The smallest
            ' positive coordinate becomes 1 and the largest negative becomes -1, so 3, 5 become 1,
            ' 3 and -5, -3 become -3, -1. Zero stays. A 10000 sentinel survives only when that
            ' side has no coordinates, so it is never applied.
            For i = 1 To NOutHalf
                If OnX Then
                    pX = BaseStateData.X(i)
                Else
                    pX = BaseStateData.Y(i)
                End If
                If pX > 0 Then
                    pX = pX - MaxP + 1
                ElseIf pX < 0 Then
                    pX = pX - MinN - 1
                End If
                If OnX Then
                    BaseStateData.X(i) = CShort(pX)
                Else
                    BaseStateData.Y(i) = CShort(pX)
                End If
            Next i
            '
            PHandle = 0
            ' 32764 marks the checkpoint token. It must be found with at least one token before
            ' it, or there is nothing to run on the unmarked dancers.
            i = 0
            Do While i < SaveNHandl AndAlso PHandle = 0
                i += 1
                If HandlC(i) = 32764 Then PHandle = i
            Loop
            If PHandle = 0 Or i <= 1 Then GoTo Done
            '
            '  Found a "CHK" handle.  We already removed the pre-checkpoint formation, so "PassedStateData" is the
            '  first part of your call, and the checkpoint formation is yourself.  To "unbox" yourself, just replace
            '  the tokens at and after the checkpoint with whatever you would normally have called to this point.
            '
            OldNHandl = SaveNHandl
            ' Only tokens before the checkpoint run here. OldNHandl keeps the full count so it can
            ' be restored right after.
            SaveNHandl = PHandle - 1
            '
            BaseStateData.NDancer = CShort(NOutHalf)
            Call ExecuteCall(ECR, BaseStateData, CallE, HandlC, SaveNHandl, TempFoundInfo, tXeqMask)
            SaveNHandl = OldNHandl
            If TempFoundInfo.FoundFlag Then
                ' A result whose rotation magnitude differs from the start is rejected.
                If Math.Abs(CallE.RotationValue) <> Math.Abs(BaseStateData.RotationValue) Then Call FoundInfoClear(TempFoundInfo, 123400006)
                If TempFoundInfo.FoundFlag Then
                    NewStateData.RotationValue = PassedStateData.RotationValue
                    NewStateData.NDancer = PassedStateData.NDancer
                    NewStateData.OrigNDancer = PassedStateData.OrigNDancer

                    ' Results go back to their original indices through IdHandl. NewStateData is
                    ' written from here on even if the second execution rejects, so only
                    ' FoundInfoRec tells whether it holds a result.
                    For i = 1 To NOutHalf
                        Call StateDataAssignItem(NewStateData, IdHandl(i), CallE, i)
                        NewStateData.Active(IdHandl(i)) = False ' We'll set them up to be correct in below.
                    Next i

                    For i = 1 To PassedStateData.NDancer

                        If MIds(i) Then
                            Call StateDataAssignItem(NewStateData, i, PassedStateData, i)
                            NewStateData.Active(i) = True
                        End If

                    Next i
                    '
                    '   Re-insert them.
                    '
                    Dim HalfLimX As Integer = -10000
                    ' PosLimX is the smallest non-negative and HalfLimX the largest non-positive
                    ' long-axis coordinate among marked dancers. Any marked dancer beyond them is
                    ' pulled to 2 past them, so marked at 1 and 5 end at 1 and 3. A marked dancer
                    ' on 0 sets both limits to 0.
                    Dim PosLimX As Integer = 10000

                    For i = 1 To PassedStateData.NDancer
                        If MIds(i) Then
                            If OnX Then
                                pX = NewStateData.X(i)
                            Else
                                pX = NewStateData.Y(i)
                            End If
                            If pX >= 0 AndAlso pX < PosLimX Then PosLimX = pX
                            If pX <= 0 AndAlso pX > HalfLimX Then HalfLimX = pX
                        End If
                    Next i

                    For i = 1 To PassedStateData.NDancer
                        If MIds(i) Then
                            If OnX Then
                                pX = NewStateData.X(i)
                            Else
                                pX = NewStateData.Y(i)
                            End If
                            If pX > PosLimX Then
                                pX = PosLimX + 2
                            ElseIf pX < HalfLimX Then
                                pX = HalfLimX - 2
                            End If
                            If OnX Then
                                NewStateData.X(i) = CShort(pX)
                            Else
                                NewStateData.Y(i) = CShort(pX)
                            End If
                        End If
                    Next i
                    '
                    '  Apparently above is not enough.  There is something about a "yoyo" check.  This check is needed
                    '  because someone who is "out of the half" is in the middle of the set, and we might be counting the
                    '  two respectively as one and six, rather than two.  So we can't do the "between" check for yoyo here.
                    '

                    Dim HalfLimP As Integer = -10000
                    ' Across the short axis, HalfLimP is the largest and PosLimN the smallest
                    ' coordinate among marked dancers.
                    Dim PosLimN As Integer = 10000

                    For i = 1 To PassedStateData.NDancer
                        If MIds(i) Then
                            If OnX Then
                                pX = NewStateData.Y(i)
                            Else
                                pX = NewStateData.X(i)
                            End If
                            If pX > HalfLimP Then HalfLimP = pX
                            If pX < PosLimN Then PosLimN = pX
                        End If
                    Next i
                    MaxP = 10000 ' actually could just call these "MIn" and "MAx" but we re-use these values.
                    MinN = -10000
                    For i = 1 To PassedStateData.NDancer
                        If Not MIds(i) Then
                            If OnX Then
                                pX = NewStateData.Y(i)
                            Else
                                pX = NewStateData.X(i)
                            End If
                            If pX > 0 Then
                                If pX < MaxP Then MaxP = pX
                            ElseIf pX < 0 Then
                                If pX > MinN Then MinN = pX
                            End If
                        End If
                    Next i
                    Dim OnCenterLineFlag As Boolean = False
                    For i = 1 To PassedStateData.NDancer
                        If Not MIds(i) Then
                            If OnX Then
                                pX = NewStateData.Y(i)
                            Else
                                pX = NewStateData.X(i)
                            End If
                            If pX = 0 Then OnCenterLineFlag = True
                        End If
                    Next i
                    ' Moves unmarked dancers clear of the marked ones across the short axis,
                    ' keeping their spacing. The nearest positive lands 2 above HalfLimP and the
                    ' nearest negative 2 below PosLimN, so HalfLimP = 1 with unmarked at 1, 3
                    ' gives 3, 5. Zero stays.
                    For i = 1 To PassedStateData.NDancer
                        If Not MIds(i) Then
                            If OnX Then
                                pX = NewStateData.Y(i)
                            Else
                                pX = NewStateData.X(i)
                            End If
                            If pX > 0 Then
                                pX = HalfLimP + pX - MaxP + 2 ' HalfLimP, PosLimN, MaxP, MinN from before.
                            ElseIf pX < 0 Then
                                pX = PosLimN + pX - MinN - 2
                            End If
                            If OnX Then
                                NewStateData.Y(i) = CShort(pX)
                            Else
                                NewStateData.X(i) = CShort(pX)
                            End If
                        End If
                    Next i
                    ' An unmarked dancer still on the short-axis centre line was not moved above,
                    ' so the same shift is repeated along the long axis.
                    If OnCenterLineFlag Then
                        '
                        '   Do it all over again.
                        '
                        HalfLimP = -10000
                        PosLimN = 10000
                        For i = 1 To PassedStateData.NDancer
                            If MIds(i) Then
                                If OnX Then
                                    pX = NewStateData.X(i)
                                Else
                                    pX = NewStateData.Y(i)
                                End If
                                If pX > HalfLimP Then HalfLimP = pX
                                If pX < PosLimN Then PosLimN = pX
                            End If
                        Next i
                        MaxP = 10000 ' actually could just call these "MIn" and "MAx" but we re-use these values.
                        MinN = -10000
                        For i = 1 To PassedStateData.NDancer
                            If Not MIds(i) Then
                                If OnX Then
                                    pX = NewStateData.X(i)
                                Else
                                    pX = NewStateData.Y(i)
                                End If
                                If pX > 0 Then
                                    If pX < MaxP Then MaxP = pX
                                ElseIf pX < 0 Then
                                    If pX > MinN Then MinN = pX
                                End If
                            End If
                        Next i
                        For i = 1 To PassedStateData.NDancer
                            If Not MIds(i) Then
                                If OnX Then
                                    pX = NewStateData.X(i)
                                Else
                                    pX = NewStateData.Y(i)
                                End If
                                If pX > 0 Then
                                    pX = HalfLimP + pX - MaxP + 2
                                ElseIf pX < 0 Then
                                    pX = PosLimN + pX - MinN - 2
                                End If
                                If OnX Then
                                    NewStateData.X(i) = CShort(pX)
                                Else
                                    NewStateData.Y(i) = CShort(pX)
                                End If
                            End If
                        Next i

                    End If
                    '
                    '
                    '
                    If PHandle <> SaveNHandl Then
                        ' Tokens after the checkpoint are moved to the front of HandlC.
                        SaveNHandl = SaveNHandl - PHandle
                        For i = 1 To SaveNHandl
                            HandlC(i) = HandlC(PHandle + i)
                        Next i
                        NIdAdd = 0
                        For i = 1 To PassedStateData.NDancer
                            If MIds(i) Then
                                NIdAdd += 1
                                IdAdd(NIdAdd) = i
                            End If
                        Next i

                        ' Tokens naming the marked dancers are built and placed ahead of the
                        ' remaining tokens. HandlToAdd holds indices 0 to 3 only.
                        Call HandleListFromIdDancers(HandlToAdd, NIdHandl, NewStateData, IdAdd, NIdAdd)
                        SaveNHandl += NIdHandl
                        ' Shifts from the top down so no token is overwritten before it is copied.
                        ' SaveNHandl must stay within MAX_N_HANDL; beyond it the index fails and
                        ' the Catch reports it.
                        For i = SaveNHandl To NIdHandl + 1 Step -1
                            HandlC(i) = HandlC(i - NIdHandl)
                        Next i
                        For i = 1 To NIdHandl
                            HandlC(i) = HandlToAdd(i)
                        Next i
                        '
                        '   Someone may want to check checkpoint from checkpoint, but sadly, now we have to run the whole thing again
                        '   and see if anyone was extra clever with fractional dancing to actually find a link between the "boxed
                        '   dancers" and the real "call handle", without any splits.
                        '
                        BaseStateData = CopyOfStateDataRecord(NewStateData)

                        ' The second execution runs without the finalstuff flag.
                        tXeqMask = tXeqMask And (Not ExecuteCall1X.XEQ.finalstuff)
                        Call ExecuteCall(ECR, BaseStateData, CallE, HandlC, SaveNHandl, TempFoundInfo, tXeqMask)

                        If TempFoundInfo.FoundFlag Then
                            ' Only a result with the same rotation magnitude replaces
                            ' NewStateData.
                            If Math.Abs(NewStateData.RotationValue) <> Math.Abs(CallE.RotationValue) Then Call FoundInfoClear(TempFoundInfo, 123400003)
                            If TempFoundInfo.FoundFlag Then NewStateData = CopyOfStateDataRecord(CallE)
                        End If
                    End If
                End If
            End If
            If TempFoundInfo.FoundFlag Then
                FoundInfoRec = TempFoundInfo
                If ECR.DebugFlag Then Call ExecDebugOne("ExtrapolateCheckpoint", ECR, XeqMask, NewStateData, "ExtrapolateCheckpoint", 3)
            End If
        Catch ExceptionObject As Exception
            ' Errors are reported, not rethrown. Control then reaches Done, so the call stack push
            ' is always popped.
            Call ExceptionMessage(ExceptionObject, "")
        End Try
Done:   Call CallStackPop("ExtrapolateCheckpoint")
    End Sub
    '
    '-----------------------------------------------------------------------------------------
    '
    Public Sub ExtrapolateDistorted1x4( _
    ByRef ECR As ExecuteCallRecord, _
    ByRef PassedStateData As StateDataRecord, _
    ByRef NewStateData As StateDataRecord, _
    ByRef PassedHandl() As Short, _
    ByRef PassedNHandl As Integer, _
    ByRef FoundInfoRec As FoundInfoRecord, _
    ByVal XeqMask As XEQ)
        '
        Dim TempFoundInfo As New FoundInfoRecord
        ' Collapses a diagonal, distorted or staggered 1x4 of four dancers onto one axis at -3,
        ' -1, +1, +3 and runs the call there. Each result spot is then moved back to the real
        ' position of the dancer who started on it.
        Dim SaveNHandl As Integer
        '
        Call CalLStackPush("ExtrapolateDistorted1x4")
        '
        Dim i As Integer
        Dim j As Integer
        Dim pX As Integer
        Dim HandlC(MAX_N_HANDL) As Short
        '
        Dim ExtrapStateData As New StateDataRecord
        ExtrapStateData.Initialize()
        Dim BaseStateData As New StateDataRecord
        BaseStateData.Initialize()
        '
        Dim ExtrapHandl(4) As Integer
        Dim XYMap(4) As Integer
        Dim WkXY2(4) As Integer
        '
        Try
            '
            '  This routine attempts to extrapolate a shortcut replacment for a distorted 1x4 formation.
            '
            Call FoundInfoClear(FoundInfoRec, 123400008)
            '
            Dim PsHandl As Short = PassedHandl(1)
            Dim PoHandl As Short = PassedHandl(2)
            '
            If PassedStateData.NDancer <> 4 Then GoTo Done
            '
            Dim tXeqMask As XEQ = XeqMask
            '
            If ECR.DebugFlag Then ECR.WhatStr = "DISTORTED 1x4 extrapolation"
            '
            Dim Itemp As Integer = 2 'In/Out,Reqd - Calling I/O
            '
            Call RemoveLeadingTokens(Itemp, PassedHandl, PassedNHandl, HandlC, SaveNHandl)
            '
            Select Case PsHandl
                ' The first token selects which 1x4 test must pass; any other token ends the
                ' attempt.
                Case 397
                    If Not FormationIsDiagonal1x4(PassedStateData) Then GoTo Done
                Case 411
                    If Not FormationIsDistorted1x4(PassedStateData) Then GoTo Done
                Case 1073
                    If Not FormationIsStaggered1x4(PassedStateData) Then GoTo Done
                Case Else : GoTo Done
            End Select
            '
            ExtrapStateData = CopyOfStateDataRecord(PassedStateData)
            Call StateDataSetAllActive(ExtrapStateData, True)
            '
            Dim FacingA As Boolean = False
            Dim FacingB As Boolean = False
            Dim WantInLine As Boolean
            '
            For i = 1 To PassedStateData.NDancer
                Select Case ExtrapStateData.Facing(i)
                    Case 3, 131, 253, 1 : FacingB = True
                    Case 2, 130, 254, 0 : FacingA = True
                End Select
            Next i
            '
            If FacingA = FacingB Then GoTo Done
            '
            Select Case PoHandl
                ' With second token 1596 a line is used for group-B facings; with any other second
                ' token it is used for group-A facings.
                Case 1596 : WantInLine = FacingB
                Case Else : WantInLine = FacingA
            End Select
            '
            If WantInLine Then
                For i = 1 To ExtrapStateData.NDancer
                    ExtrapStateData.X(i) = 0
                Next i
            Else
                For i = 1 To ExtrapStateData.NDancer
                    ExtrapStateData.Y(i) = 0
                Next i
            End If
            If WantInLine Then
                Call QISort(ExtrapStateData.Y, 4, WkXY2, XYMap)
            Else
                Call QISort(ExtrapStateData.X, 4, WkXY2, XYMap)
            End If
            ' Walks the chain QISort leaves in WkXY2, starting from WkXY2(0), and hands out -3,
            ' -1, +1, +3 in that order. ExtrapHandl(j) is the collapsed coordinate of dancer j.
            j = WkXY2(0)
            pX = -3
            For i = 1 To 4
                ExtrapHandl(j) = pX
                j = WkXY2(j)
                pX += 2
            Next i
            For i = 1 To 4
                If WantInLine Then
                    ExtrapStateData.Y(i) = CShort(ExtrapHandl(i))
                Else
                    ExtrapStateData.X(i) = CShort(ExtrapHandl(i))
                End If
            Next i
            '
            Select Case PoHandl
                Case 1540
                    If Not FormationIs1xN(ExtrapStateData, EnumFormationType.Lines) Then GoTo Done
                Case 1596
                    If Not FormationIs1xN(ExtrapStateData, EnumFormationType.Columns) Then GoTo Done
                Case 1597
                    If Not FormationIs1xN(ExtrapStateData, EnumFormationType.Waves) Then GoTo Done
            End Select
            '
            Call ExecuteCall(ECR, ExtrapStateData, BaseStateData, HandlC, SaveNHandl, TempFoundInfo, tXeqMask)
            '
            If TempFoundInfo.FoundFlag Then
                If Math.Abs(BaseStateData.RotationValue) <> Math.Abs(ExtrapStateData.RotationValue) Then Call FoundInfoClear(TempFoundInfo, 123400010)
                ' The result must stay on the same axis and on one of the four collapsed spots, or
                ' it is rejected.
                For i = 1 To ExtrapStateData.NDancer
                    If WantInLine Then
                        If BaseStateData.X(i) <> 0 Then Call FoundInfoClear(TempFoundInfo, 123400002)
                        pX = BaseStateData.Y(i)
                    Else
                        If BaseStateData.Y(i) <> 0 Then Call FoundInfoClear(TempFoundInfo, 123400005)
                        pX = BaseStateData.X(i)
                    End If
                    Select Case pX
                        Case -3, -1, +1, +3
                        Case Else : Call FoundInfoClear(TempFoundInfo, 123400004)
                    End Select
                Next i
                If TempFoundInfo.FoundFlag Then
                    ' Each dancer ending on spot pX takes the real X and Y of the dancer who
                    ' started on pX. All other fields stay as the call left them.
                    For i = 1 To ExtrapStateData.NDancer
                        If WantInLine Then pX = BaseStateData.Y(i) Else pX = BaseStateData.X(i)
                        j = 0
                        Do While j < PassedStateData.NDancer
                            j += 1
                            If pX = ExtrapHandl(j) Then
                                BaseStateData.X(i) = PassedStateData.X(j)
                                BaseStateData.Y(i) = PassedStateData.Y(j)
                                Exit Do
                            End If
                        Loop
                    Next i
                End If
            End If
            '
            If TempFoundInfo.FoundFlag Then
                '
                '   We think that we have a usable shortcut formation.
                '
                FoundInfoRec = TempFoundInfo
                NewStateData = CopyOfStateDataRecord(BaseStateData)
                If ECR.DebugFlag Then Call ExecDebugOne("ExtrapolateDistorted1x4", ECR, XeqMask, NewStateData, "ExtrapolateDistorted1x4", 3)
            End If
        Catch ExceptionObject As Exception
            Call ExceptionMessage(ExceptionObject, "")
        End Try
Done:   Call CallStackPop("ExtrapolateDistorted1x4")
    End Sub
    '
    '-----------------------------------------------------------------------------------------
    '
    Public Sub ExtrapolateDistorted2x2( _
    ByRef ECR As ExecuteCallRecord, _
    ByRef PassedStateData As StateDataRecord, _
    ByRef NewStateData As StateDataRecord, _
    ByRef PassedHandl() As Short, ByRef PassedNHandl As Integer, _
    ByRef FoundInfoRec As FoundInfoRecord, _
    ByVal XeqMask As XEQ)
        '
        Dim TempFoundInfo As New FoundInfoRecord
        ' Snaps a distorted four-dancer 2x2 onto the spots (±1, ±1) and runs the call. Each result
        ' spot is then moved back to the real position of the dancer who started on it.
        Dim SaveNHandl As Integer
        '
        Call CalLStackPush("ExtrapolateDistorted2x2")
        '
        Dim i As Integer
        Dim j As Integer
        Dim HandlC(MAX_N_HANDL) As Short
        '
        Dim BaseStateData As New StateDataRecord
        BaseStateData.Initialize()
        Dim CallD As New StateDataRecord
        CallD.Initialize()
        '
        Dim MididX(4) As Short
        Dim MididY(4) As Short
        Dim pPX(4) As Integer
        Dim pPY(4) As Integer
        '
        Try
            '
            '  This routine attempts to extrapolate a shortcut replacment for a distorted 2x2 formation.
            '
            Call FoundInfoClear(FoundInfoRec, 123400015)
            '
            Dim PsHandl As Short = PassedHandl(1)
            Dim PoHandl As Short = PassedHandl(2)
            '
            If PassedStateData.NDancer <> 4 Then GoTo Done
            '
            Dim tXeqMask As XEQ = XeqMask
            '
            If ECR.DebugFlag Then ECR.WhatStr = "DISTORTED 2x2 extrapolation"
            '
            Dim Itemp As Integer = 2 'In/Out,Reqd - Calling I/O
            '
            Call RemoveLeadingTokens(Itemp, PassedHandl, PassedNHandl, HandlC, SaveNHandl)
            '
            BaseStateData = CopyOfStateDataRecord(PassedStateData)
            Call StateDataSetAllActive(BaseStateData, True)
            '
            '  Find the positions for the distorted 2x2.  Look for two positions along the X axis,
            '  and two along the Y axis.
            '
            MididX(1) = 1 : MididY(1) = -1
            MididX(2) = -1 : MididY(2) = -1
            MididX(3) = -1 : MididY(3) = 1
            MididX(4) = 1 : MididY(4) = 1
            '
            For i = 1 To 4
                pPX(i) = -1
            Next i
            For i = 1 To 4
                pPY(i) = -1
            Next i
            Dim NUnfilledSpots As Integer = 4
            Dim POSS(4) As Integer
            Dim TWHERE(4) As Integer
            Dim JWHERE(4) As Integer
            Dim ANS As Integer
            ' Each pass pairs every free spot with its nearest free dancer and fixes only the
            ' closest pairings.
            Do While NUnfilledSpots > 0
                '
                '   For every unmatched dancer in IDMap, find the closest dancer to fill each position.
                '
                For i = 1 To 4
                    TWHERE(i) = 100000
                    POSS(i) = 10
                    JWHERE(i) = -1
                Next i
                For j = 1 To 4
                    If pPX(j) = -1 Then 'Looking for a position
                        For i = 1 To 4
                            If pPY(i) = -1 Then
                                ' Squared distance from dancer j to spot i scaled by 15. For
                                ' example, a dancer at (10, -20) against spot 1 at (15, -15) gives
                                ' 25 + 25 = 50.
                                ANS = System.Convert.ToInt32(Math.Pow(BaseStateData.X(j) - 15 * MididX(i), 2) + Math.Pow(BaseStateData.Y(j) - 15 * MididY(i), 2))
                                If ANS < TWHERE(i) Then
                                    TWHERE(i) = ANS
                                    JWHERE(i) = j
                                    POSS(i) = 1
                                ElseIf ANS = TWHERE(i) Then '  Another dancer is equally distant
                                    POSS(i) += 1
                                End If
                            End If
                        Next i
                    End If
                Next j
                ' A tie for any free spot makes the assignment ambiguous and ends the attempt.
                For i = 1 To 4
                    If pPY(i) = -1 Then
                        If POSS(i) <> 1 Then
                            GoTo Done
                        End If
                    End If
                Next i
                ANS = 100000
                For i = 1 To 4
                    If pPY(i) = -1 Then
                        If TWHERE(i) < ANS Then ANS = TWHERE(i)
                    End If
                Next i
                For i = 1 To 4
                    If pPY(i) = -1 Then
                        If TWHERE(i) = ANS Then
                            NUnfilledSpots -= 1
                            pPY(i) = JWHERE(i)
                            pPX(pPY(i)) = i
                            ' Another free dancer in the same quadrant that shares the
                            ' just-assigned dancer's X is moved to (sign X, -sign Y), and one
                            ' sharing its Y is moved to (-sign X, sign Y). This pushes it toward a
                            ' neighbouring spot for the next pass. For example, with a dancer
                            ' assigned at (5, 5), another at (5, 9) becomes (1, -1). Only
                            ' BaseStateData changes; PassedStateData keeps the real positions for
                            ' mapping back.
                            For j = 1 To 4
                                If pPX(j) = -1 AndAlso j <> pPY(i) AndAlso System.Math.Sign(BaseStateData.X(j)) = System.Math.Sign(BaseStateData.X(pPY(i))) AndAlso System.Math.Sign(BaseStateData.Y(j)) = System.Math.Sign(BaseStateData.Y(pPY(i))) Then
                                    If BaseStateData.X(j) = BaseStateData.X(pPY(i)) Then
                                        BaseStateData.X(j) = CShort(System.Math.Sign(BaseStateData.X(j)))
                                        BaseStateData.Y(j) = CShort(-System.Math.Sign(BaseStateData.Y(j)))
                                    ElseIf BaseStateData.Y(j) = BaseStateData.Y(pPY(i)) Then
                                        BaseStateData.X(j) = CShort(-1 * System.Math.Sign(BaseStateData.X(j)))
                                        BaseStateData.Y(j) = CShort(System.Math.Sign(BaseStateData.Y(j)))
                                    End If
                                End If
                            Next j
                        End If
                    End If
                Next i
            Loop
            '
            '  Set everybody up to be in the right place.
            '
            For i = 1 To 4
                j = pPY(i)
                BaseStateData.X(j) = MididX(i)
                BaseStateData.Y(j) = MididY(i)
            Next i
            '
            '
            '
            Call ExecuteCall(ECR, BaseStateData, CallD, HandlC, SaveNHandl, TempFoundInfo, tXeqMask)
            '
            If TempFoundInfo.FoundFlag Then
                If Math.Abs(CallD.RotationValue) <> Math.Abs(BaseStateData.RotationValue) Then Call FoundInfoClear(TempFoundInfo, 123400011)
                ' Any result off the (±1, ±1) spots ends the attempt with FoundInfoRec still
                ' cleared.
                For i = 1 To CallD.NDancer
                    If Math.Abs(CallD.X(i)) <> 1 OrElse Math.Abs(CallD.Y(i)) <> 1 Then GoTo Done
                Next i
                ' Checked again because the rotation test above may have cleared the flag.
                If TempFoundInfo.FoundFlag Then
                    For i = 1 To 4
                        j = 0
                        Do While j < 4
                            j += 1
                            If CallD.X(i) = MididX(j) AndAlso CallD.Y(i) = MididY(j) Then
                                CallD.X(i) = PassedStateData.X(pPY(j))
                                CallD.Y(i) = PassedStateData.Y(pPY(j))
                                Exit Do
                            End If
                        Loop
                    Next i
                End If
            End If
            If TempFoundInfo.FoundFlag Then
                FoundInfoRec = TempFoundInfo
                NewStateData = CopyOfStateDataRecord(CallD)
                If ECR.DebugFlag Then Call ExecDebugOne("ExtrapolateDistorted2x2", ECR, XeqMask, NewStateData, "ExtrapolateDistorted2x2", 3)
            End If
        Catch ExceptionObject As Exception
            Call ExceptionMessage(ExceptionObject, "")
        End Try
Done:   Call CallStackPop("ExtrapolateDistorted2x2")
    End Sub
    '
    '-----------------------------------------------------------------------------------------
    '
End Module
