Partial Module ExecuteCall3X
    '==================================================================================================
    Public Sub ExtrapolateOnceRemoved(ByRef ECR As ExecuteCallRecord, ByRef PassedStateData As StateDataRecord, ByRef NewStateData As StateDataRecord, ByRef PassedHandl() As Short, ByRef PassedNHandl As Integer, ByRef FoundInfoRec As FoundInfoRecord, ByVal XeqMask As XEQ)
        '-------------------------------------
        Dim DotData(2, 16) As Integer
        ' Splits the formation into two interleaved halves along its long axis, runs the rest of
        ' the call on each half, and rejoins them. DotData(K, n) lists the full-formation indices
        ' of group K, and NDotDancers(K) is its size.
        Dim NDotDancers(2) As Integer
        Dim LongAxis As Integer
        Dim TempStateDataStart As StateDataRecord
        Dim TempStateDataEnd As StateDataRecord
        '-------------------------------------
        Call CalLStackPush("ExtrapolateOnceRemoved")
        TempStateDataStart.Initialize()
        TempStateDataEnd.Initialize()
        '---------------------------------------------------
        Try
            Dim HandlCopy(80) As Short
            Dim NHandlCopy As Integer
            '---------------------------
            Dim ThisCommand As Short
            Dim DancerInstance As Integer
            Dim IStart As Integer
            Dim JStart As Integer
            Dim KStart As Integer
            Dim NGroups As Integer
            Dim K As Integer
            '-----------------------------
            Dim DancersPresent(62) As Boolean
            '--------------------------------
            Dim NSaveFoundFlag As Integer
            Dim Msg2 As String
            Dim IBef As Integer
            Dim IAft As Integer
            Dim IMatch As Integer
            Dim IShift As Integer
            Dim IMin As Short
            Dim IMax As Short
            Dim IMid As Short
            Dim IBefNdx As Integer
            Dim IAftNdx As Integer
            '--------------------------------
            Dim IX As Integer
            '----------------
            Dim TempFoundInfoRec As FoundInfoRecord
            Dim I As Integer
            Dim J As Integer
            Dim ITemp As Integer
            Dim ITemp2 As Integer
            Dim EvenFlag As Boolean
            Dim OddFlag As Boolean
            Dim FoundIt As Boolean
            Dim ThisXeq As XEQ
            Dim LongAxisQ As Boolean
            Dim LongAxisV As Single
            '------------------------------------
            Dim TFaceAft(8) As Integer
            Dim LongAxisT As Single
            Dim TCoupleAft(8) As Integer
            '======================================
            Call FoundInfoClear(FoundInfoRec, 123400028)
            '--------- Temp handling for tandem inverted lines going in switched formation.
            '----------------------------------------------------------------------------
            ThisCommand = PassedHandl(1)
            DancerInstance = 1
            '---------------------------------------------------------
            If PassedStateData.nDancer <= 1 Then GoTo Label999
            ThisXeq = XeqMask
            ' HandlCopy gets the token list minus its leading modifier token; it is what each half
            ' executes.
            Call RemoveLeadingTokens(DancerInstance, PassedHandl, PassedNHandl, HandlCopy, NHandlCopy)
            '---------------- Determine whether the long axis is vertical or horizontal
            LongAxis = StateDataToLongAxisIndicator(PassedStateData)
            ' With no long axis the formation cannot be split into halves.
            If LongAxis = 0 Then GoTo Label999
            '---------- Initialize...
            LongAxisQ = (LongAxis = 1)
            '-------------- Look for "SPLIT PHANTOM TANDEM", but for "INVERTED LINES AND SWITCH"
            If ThisCommand = 704 Then
                '---------- This is for "SPLIT PHANTOM TANDEM", condition "INVERTED LINES AND SWITCH"
                If PassedStateData.nDancer <> 8 Then GoTo Label999
                '---------- The long axis is assumed to be horizontal...  We reflect about the X = Y line if vert.
                TFaceAft(1) = 1 : TCoupleAft(1) = 1
                ' Spots of the expected formation with the long axis horizontal: X in TFaceAft, Y
                ' in TCoupleAft.
                TFaceAft(2) = 1 : TCoupleAft(2) = -1
                TFaceAft(3) = -1 : TCoupleAft(3) = 1
                TFaceAft(4) = -1 : TCoupleAft(4) = -1
                TFaceAft(5) = -3 : TCoupleAft(5) = 0
                TFaceAft(6) = -5 : TCoupleAft(6) = 0
                TFaceAft(7) = 3 : TCoupleAft(7) = 0
                TFaceAft(8) = 5 : TCoupleAft(8) = 0
                '---------------
                If LongAxisQ = False Then
                    ' For a vertical long axis, swap X and Y of every spot, reflecting the table
                    ' about X = Y.
                    For I = 1 To 8
                        ITemp2 = TFaceAft(I)
                        TFaceAft(I) = TCoupleAft(I)
                        TCoupleAft(I) = ITemp2
                    Next I
                End If
                '--------------------
                IMatch = 0
                ' Count the dancers standing on a table spot; all 8 must do so. The table spots
                ' are distinct, so each dancer counts at most once. The count alone does not show
                ' that every spot is filled.
                For I = 1 To PassedStateData.nDancer
                    For J = 1 To 8
                        If PassedStateData.X(I) = TFaceAft(J) AndAlso PassedStateData.Y(I) = TCoupleAft(J) Then IMatch = IMatch + 1
                    Next J
                Next I
                If IMatch <> 8 Then GoTo Label999
                '-------------
            End If
            '---------------------------------------------------------
Label020:       ';20
            ' Presence flags cover long-axis values -31..31, stored at value+31. A value outside
            ' that range throws and ends up in the Catch.
            For I = -31 To 31
                DancersPresent(31 + I) = False
            Next I
            IBef = 0
            IAft = 0
            EvenFlag = False
            OddFlag = False
            '--------------------------------------
            For I = 1 To PassedStateData.nDancer
                If LongAxisQ = True Then
                    ITemp = PassedStateData.X(I)
                Else
                    ITemp = PassedStateData.Y(I)
                End If
                ' Every long-axis value must share one parity; mixed parities fail below. VB \
                ' truncates toward zero, so the test also holds for negatives: -3 \ 2 = -1, and
                ' -1*2 is not -3.
                If (ITemp \ 2) * 2 = ITemp Then
                    EvenFlag = True
                Else
                    OddFlag = True
                End If
                If ITemp < IBef Then
                    IBef = ITemp
                ElseIf ITemp > IAft Then
                    IAft = ITemp
                End If
                '--------------------------
                DancersPresent(31 + ITemp) = True
            Next I
            '----------
            If EvenFlag = OddFlag Then GoTo Label999
            '----------
            FoundIt = True
            ' Every second spot between the extremes must be occupied, or the modifier fails. IBef
            ' and IAft start at 0, so the scanned range always includes 0.
            For I = IBef To IAft Step 2 'We don't see gaps
                If DancersPresent(31 + I) = False Then FoundIt = False
            Next I
            If FoundIt = False Then GoTo Label999
            '--------------------------------------
            NDotDancers(1) = 0
            NDotDancers(2) = 0
            '----------
            For I = 1 To PassedStateData.nDancer
                If LongAxisQ = True Then
                    ITemp = PassedStateData.X(I)
                Else
                    ITemp = PassedStateData.Y(I)
                End If
                ' Split along the long axis by offset from the lowest value: offsets that are
                ' multiples of 4 go to group 1 and the spots between go to group 2, so the two
                ' halves interleave. Example: odd spots -3,-1,1,3 give offsets 0,2,4,6 and so
                ' groups 1,2,1,2. Offsets are never negative, so integer division is exact here.
                IShift = ITemp - IBef
                If (IShift \ 4) * 4 = IShift Then
                    K = 1
                Else
                    K = 2
                End If
                '----------
                NDotDancers(K) = NDotDancers(K) + 1
                ' DotData holds at most 16 dancers per half; a 17th would throw.
                DotData(K, NDotDancers(K)) = I
            Next I
            '---------------------------------
            NGroups = 2
            K = 0
            While K < NGroups
                K = K + 1
                ' The half is renumbered 1..n in DotData order; DotData(K, J) maps back to the
                ' dancer's index in the full formation.
                For J = 1 To NDotDancers(K)
                    I = DotData(K, J)
                    TempStateDataStart.Couple(J) = PassedStateData.Couple(I)
                    TempStateDataStart.Sex(J) = PassedStateData.Sex(I)
                    TempStateDataStart.Facing(J) = PassedStateData.Facing(I)
                    TempStateDataStart.Roll(J) = PassedStateData.Roll(I)
                    TempStateDataStart.Active(J) = True
                Next J
                TempStateDataStart.RotationValue = PassedStateData.RotationValue
                TempStateDataStart.HexFlag = PassedStateData.HexFlag
                TempStateDataStart.OrigNDancer = PassedStateData.OrigNDancer
                '----------
                LongAxisV = 0.0
                LongAxisT = 0.0
                If LongAxisQ = True Then
                    If OddFlag Then
                        If K = 1 Then
                            LongAxisV = -1.0
                        Else
                            LongAxisV = 1.0
                        End If
                    End If
                Else
                    If OddFlag Then
                        If K = 1 Then
                            LongAxisT = -1.0
                        Else
                            LongAxisT = 1.0
                        End If
                    End If
                End If
                For J = 1 To NDotDancers(K)
                    I = DotData(K, J)
                    ' Move each half onto even values and halve it, making each half a compact
                    ' formation on the normal grid. Odd example: group 1 at -3 and 1 is moved by
                    ' +1 to -2 and 2, then halves to -1 and 1. Group 2 at -1 and 3 is moved by -1
                    ' to the same -1 and 1. Even values are halved with no shift.
                    TempStateDataStart.X(J) = PassedStateData.X(I) - CShort(LongAxisV)
                    TempStateDataStart.Y(J) = PassedStateData.Y(I) - CShort(LongAxisT)
                    '---------
                    If LongAxisQ = True Then
                        TempStateDataStart.X(J) = TempStateDataStart.X(J) \ 2
                    Else
                        TempStateDataStart.Y(J) = TempStateDataStart.Y(J) \ 2
                    End If
                Next J
                '-------------------------
                For J = 1 To NDotDancers(K)
                    ' Find the cross-axis extent of this half. IMid is minus half of min+max and
                    ' is added to centre the half on 0 across the axis. Example: min 1 and max 3
                    ' give 4 \ -2 = -2, moving 1..3 to -1..1.
                    If LongAxisQ = True Then
                        If J = 1 Then
                            IMin = TempStateDataStart.Y(J)
                            IMax = IMin
                        ElseIf TempStateDataStart.Y(J) < IMin Then
                            IMin = TempStateDataStart.Y(J)
                        ElseIf TempStateDataStart.Y(J) > IMax Then
                            IMax = TempStateDataStart.Y(J)
                        End If
                    Else
                        If J = 1 Then
                            IMin = TempStateDataStart.X(J)
                            IMax = IMin
                        ElseIf TempStateDataStart.X(J) < IMin Then
                            IMin = TempStateDataStart.X(J)
                        ElseIf TempStateDataStart.X(J) > IMax Then
                            IMax = TempStateDataStart.X(J)
                        End If
                    End If
                Next J
                '-------------------
                IMid = (IMin + IMax) \ -2
                If IMid <> 0 Then
                    '--------------
                    For J = 1 To NDotDancers(K)
                        If LongAxisQ = True Then
                            TempStateDataStart.Y(J) = TempStateDataStart.Y(J) + IMid
                        Else
                            TempStateDataStart.X(J) = TempStateDataStart.X(J) + IMid
                        End If
                    Next J
                End If
                '----------------------
                IStart = 0
                ' Count this half's dancers below, on and above 0 along the long axis. If those on
                ' or below 0 equal those above, every value moves by -1. If those below equal
                ' those on or above, every value moves by +1. Any other imbalance is left alone.
                ' Example: values 0 and 1 become -1 and 0.
                JStart = 0
                KStart = 0
                For J = 1 To NDotDancers(K)
                    If LongAxisQ = True Then
                        ITemp = TempStateDataStart.X(J)
                    Else
                        ITemp = TempStateDataStart.Y(J)
                    End If
                    If ITemp < 0 Then
                        IStart = IStart + 1
                    ElseIf ITemp = 0 Then
                        JStart = JStart + 1
                    Else
                        KStart = KStart + 1
                    End If
                Next J
                '--------------
                If IStart <> KStart Then
                    IShift = 0
                    If IStart + JStart = KStart Then
                        IShift = -1
                    ElseIf IStart = JStart + KStart Then
                        IShift = 1
                    End If
                    If IShift <> 0 Then
                        For J = 1 To NDotDancers(K)
                            If LongAxisQ = True Then
                                TempStateDataStart.X(J) = TempStateDataStart.X(J) + CShort(IShift)
                            Else
                                TempStateDataStart.Y(J) = TempStateDataStart.Y(J) + CShort(IShift)
                            End If
                        Next J
                    End If
                End If
                '----------
                If ECR.DebugFlag Then
                    '--- This is for debugging only
                    ECR.WhatStr = "ExtrapolateOnceRemoved"
                End If
                ' TempStateDataStart is reused for group 2, so entries above its count still hold
                ' group 1 values; NDancer limits the call to this half.
                TempStateDataStart.NDancer = CShort(NDotDancers(K))
                Call ExecuteCall(ECR, TempStateDataStart, TempStateDataEnd, HandlCopy, NHandlCopy, TempFoundInfoRec, ThisXeq)
                If TempFoundInfoRec.FoundFlag = True Then
                    ' Only the magnitude of the rotation is compared. A half whose rotation
                    ' magnitude changed counts as not found and fails the whole modifier.
                    If Math.Abs(TempStateDataEnd.RotationValue) <> Math.Abs(TempStateDataStart.RotationValue) Then Call FoundInfoClear(TempFoundInfoRec, 123400041)
                    '----------
                    If TempFoundInfoRec.FoundFlag = True Then
                        IBef = 10000
                        IAft = -10000
                        For J = 1 To NDotDancers(K)
                            If LongAxisQ = True Then
                                ITemp = TempStateDataEnd.X(J)
                            Else
                                ITemp = TempStateDataEnd.Y(J)
                            End If
                            If ITemp > IAft Then IAft = ITemp
                            If ITemp < IBef Then IBef = ITemp
                        Next J
                        ' Recentre the result on the long axis by half of max+min, using integer
                        ' division. Example: ends from 1 to 3 sum to 4 and shift by 2 to -1..1. A
                        ' sum of 1 divides to 0 and leaves the values unchanged.
                        IShift = IAft + IBef
                        '-------------
                        If IShift <> 0 Then
                            IShift = IShift \ 2
                            For J = 1 To NDotDancers(K)
                                If LongAxisQ = True Then
                                    TempStateDataEnd.X(J) = TempStateDataEnd.X(J) - CShort(IShift)
                                Else
                                    TempStateDataEnd.Y(J) = TempStateDataEnd.Y(J) - CShort(IShift)
                                End If
                            Next J
                        End If
                        '-----------
                        Dim NDotDancersj As Integer = NDotDancers(K)
                        Dim TempArray1(NDotDancersj) As Integer
                        Dim TempArray2(NDotDancersj) As Integer
                        Dim TempArray3(NDotDancersj) As Integer
                        Dim TempArray4(NDotDancersj) As Integer
                        For J = 1 To NDotDancersj
                            TempArray1(J) = TempStateDataStart.X(J)
                            TempArray2(J) = TempStateDataStart.Y(J)
                            TempArray3(J) = TempStateDataEnd.X(J)
                            TempArray4(J) = TempStateDataEnd.Y(J)
                        Next J
                        NSaveFoundFlag = 0
                        Dim SaveMatchIndex(NDotDancersj) As Integer
                        For IBefNdx = 1 To NDotDancersj
                            For IAftNdx = 1 To NDotDancersj
                                If TempArray3(IAftNdx) = TempArray1(IBefNdx) AndAlso TempArray4(IAftNdx) = TempArray2(IBefNdx) Then
                                    NSaveFoundFlag = NSaveFoundFlag + 1
                                    SaveMatchIndex(IAftNdx) = IBefNdx
                                End If
                            Next IAftNdx
                        Next IBefNdx

                        Msg2 = "BEF"
                        For J = 1 To NDotDancersj
                            Msg2 = Msg2 & vbTab & TempArray1(J) & "," & TempArray2(J) & vbCrLf
                        Next J
                        Msg2 = Msg2 & vbCrLf & vbCrLf & "AFT"
                        For J = 1 To NDotDancersj
                            Msg2 = Msg2 & vbTab & TempArray3(J) & "," & TempArray4(J) & vbCrLf
                        Next J
                        '-----------------
                        Msg2 = Msg2 & vbCrLf & vbCrLf & "Aft_to_Bef: " & vbCrLf
                        For J = 1 To NDotDancersj
                            Msg2 = Msg2 & vbTab & J & "," & SaveMatchIndex(J) & vbCrLf
                        Next J
                        For J = 1 To NDotDancers(K)
                            I = DotData(K, J)
                            '------------
                            Call StateDataAssignItem(NewStateData, I, TempStateDataEnd, J)
                            If LongAxisQ = True Then
                                ' Inverse of the split: double and add the same offset that was
                                ' subtracted, so -1 in odd group 1 returns to -1*2-1 = -3. Only
                                ' the long axis is rescaled; the cross-axis value is taken from
                                ' the call's result as it stands.
                                NewStateData.X(I) = CShort(NewStateData.X(I) * 2 + LongAxisV)
                            Else
                                NewStateData.Y(I) = CShort(NewStateData.Y(I) * 2 + LongAxisT)
                            End If
                        Next J
                        ' Each half overwrites the rotation, so when both succeed the value from
                        ' group 2 is kept.
                        NewStateData.RotationValue = TempStateDataEnd.RotationValue
                        NewStateData.nDancer = PassedStateData.nDancer
                        NewStateData.OrigNDancer = PassedStateData.OrigNDancer
                        ' Only when the number of end-to-start spot matches equals the half's size
                        ' are the computed spots replaced. Each dancer then takes the
                        ' full-formation spot of the dancer who began on its end spot, keeping the
                        ' original spacing on both axes. The count is of matching pairs, not of
                        ' dancers, so coinciding spots can raise it.
                        If NSaveFoundFlag = NDotDancersj Then
                            For J = 1 To NDotDancersj
                                IX = DotData(K, SaveMatchIndex(J))
                                I = DotData(K, J)
                                NewStateData.X(I) = PassedStateData.X(IX)
                                NewStateData.Y(I) = PassedStateData.Y(IX)
                            Next J
                        End If
                    End If
                End If
                ' Either half failing ends the routine with FoundInfoRec still cleared, although
                ' NewStateData may already hold group 1's results.
                If TempFoundInfoRec.FoundFlag = True Then
                Else
                    GoTo Label999
                End If
            End While

            ' With even spots, a dancer of one half ending level along the long axis with a dancer
            ' of the other half fails the result.
            If EvenFlag = True Then
                '--------- Check for special shortened column to force extra effort
                For I = 1 To NDotDancers(1)
                    If LongAxisQ = True Then
                        ITemp = NewStateData.X(DotData(1, I))
                    Else
                        ITemp = NewStateData.Y(DotData(1, I))
                    End If
                    For J = 1 To NDotDancers(2)
                        If LongAxisQ = True Then
                            ITemp2 = NewStateData.X(DotData(2, J))
                        Else
                            ITemp2 = NewStateData.Y(DotData(2, J))
                        End If
                        If ITemp2 = ITemp Then Call FoundInfoClear(TempFoundInfoRec, 123400039)
                    Next J
                Next I
            End If
            '----------------------------------
            If TempFoundInfoRec.FoundFlag = True Then
                FoundInfoRec = TempFoundInfoRec
                If ECR.DebugFlag Then
                    Call ExecDebugOne("ExtrapolateOnceRemoved", ECR, XeqMask, NewStateData, "ONCE REMOVED", 3)
                End If
            End If
            '-----------------------------------------------------------------------
        Catch ex As Exception
            ' An exception before the final assignment leaves FoundInfoRec cleared.
            Call ExceptionMessage(ex, "")
        End Try
        '------------------------------
Label999:
        Call CallStackPop("ExtrapolateOnceRemoved")
    End Sub
    '==================================================================================================
    Public Sub ExtrapolateStable(ByRef ECR As ExecuteCallRecord, ByRef PassedStateData As StateDataRecord, ByRef NewStateData As StateDataRecord, ByRef PassedHandl() As Short, ByRef PassedNHandl As Integer, ByRef FoundInfoRec As FoundInfoRecord, ByVal XeqMask As XEQ)
        ' Runs the call on the whole formation, then puts back either each dancer's facing (ROLL
        ' STABLE, with roll cleared) or each dancer's X and Y.
        Dim HandlCopy(80) As Short
        Dim NHandlCopy As Integer
        Dim BaseCommand As Short
        Dim TokenCount As Short
        Dim I As Integer
        Dim TempFoundInfoRec As FoundInfoRecord
        ' Snapshots hold up to 16 dancers, indexed as in PassedStateData.
        Dim TempFaceStart(16) As Short
        Dim TempXStart(16) As Short
        Dim TempYStart(16) As Short
        Dim ThisXeq As XEQ
        '-----------------
        Call CalLStackPush("ExtrapolateStable")
        '--------------------------------
        Try
            '-------------------------------------
            Call FoundInfoClear(FoundInfoRec, 123400045)
            BaseCommand = PassedHandl(1)
            ThisXeq = XeqMask
            '-------------------------------------
            TokenCount = 1
            Call RemoveLeadingTokens(TokenCount, PassedHandl, PassedNHandl, HandlCopy, NHandlCopy)
            '-------------------------------------
            For I = 1 To PassedStateData.nDancer
                TempFaceStart(I) = PassedStateData.Facing(I)
                TempXStart(I) = PassedStateData.X(I)
                TempYStart(I) = PassedStateData.Y(I)
            Next I
            If ECR.DebugFlag Then
                '--- This is for debugging only
                ECR.WhatStr = "ExtrapolateStable"
            End If
            Call ExecuteCall(ECR, PassedStateData, NewStateData, HandlCopy, NHandlCopy, TempFoundInfoRec, ThisXeq)
            If TempFoundInfoRec.FoundFlag = True Then
            Else
                GoTo Label999
            End If
            ' A change in rotation magnitude fails the modifier, yet NewStateData is still altered
            ' below, so only FoundInfoRec tells success.
            If Math.Abs(NewStateData.RotationValue) <> Math.Abs(PassedStateData.RotationValue) Then Call FoundInfoClear(TempFoundInfoRec, 123400058)
            If BaseCommand = 1069 Then
                '---- ROLL STABLE
                For I = 1 To NewStateData.nDancer
                    NewStateData.Facing(I) = TempFaceStart(I)
                    NewStateData.Roll(I) = 0
                Next I
            Else
                ' Restores by index, so each dancer keeps its own starting spot. This assumes the
                ' call keeps the dancer count and numbering.
                For I = 1 To NewStateData.nDancer
                    NewStateData.X(I) = TempXStart(I)
                    NewStateData.Y(I) = TempYStart(I)
                Next I
            End If
            If TempFoundInfoRec.FoundFlag = True Then
                FoundInfoRec = TempFoundInfoRec
                If ECR.DebugFlag Then
                    Call ExecDebugOne("ExtrapolateStable", ECR, XeqMask, NewStateData, "STABLE", 3)
                End If
            End If
            '---------------------------
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
        '------------------------------
Label999:
        Call CallStackPop("ExtrapolateStable")
    End Sub
    '==================================================================================================
    Public Sub ExtrapolateDoYourPart(ByRef ECR As ExecuteCallRecord, ByRef PassedStateData As StateDataRecord, ByRef NewStateData As StateDataRecord, ByRef PassedHandl() As Short, ByRef PassedNHandl As Integer, ByRef FoundInfoRec As FoundInfoRecord, ByVal XeqMask As XEQ)
        ' Runs the call, but only the designated dancers take their results, trying progressively
        ' narrower setups until one succeeds.
        Dim DancerList(16) As Integer
        Dim YDancer As Integer
        Dim NDancers As Integer
        Dim NDancerEnd As Integer
        Dim OneDancer As Integer
        '
        Dim PeekFlag As Boolean
        Dim InList As Boolean
        Dim InList2 As Boolean
        Dim I As Integer
        Dim J As Integer
        Dim TestStateData As StateDataRecord
        Dim SecondStateData As StateDataRecord
        Dim SecondFoundInfoRec As FoundInfoRecord
        Dim HandlCopy(80) As Short
        Dim NHandlCopy As Integer
        Dim ThisCsdsXeqX As XEQ
        Dim FlagReplaced As Boolean
        Dim Executing As Short
        Dim Command As Short
        Dim CommandStartIndex As Integer
        Dim CommandEndIndex As Integer
        '----
        Dim NewExecuteCallRecord As ExecuteCallRecord
        Dim IFlag As Integer
        '
        Call CalLStackPush("ExtrapolateDoYourPart")
        TestStateData.Initialize()
        SecondStateData.Initialize()
        PeekFlag = False
        '---------------------------------------
        Try
            If (PeekFlag = True) Or (ECR.DebugFlag = True) Then
                Call ExecDebugRoutineEnter(PeekFlag, "ExtrapolateDoYourPart", PassedStateData, PassedHandl, PassedNHandl, XeqMask)
            End If
            '---------------------------------------------------------------------------------------------------------------------
            '===================================================================================================================
            '================== We have to trap "OFFSET LINES ZOOM PART" so it goes directly to "FORWARD" goes CENTER 3 
            Call FoundInfoClear(FoundInfoRec, 123400036)
            ThisCsdsXeqX = XeqMask
            ' Inner calls run with NewExecuteCallRecord, and ECR is used only for the debug
            ' output.
            NewExecuteCallRecord = ECR 'Disassociate ECR file
            '=============================== Check for special case.
            If (PassedNHandl >= 5 AndAlso PassedHandl(1) = 1355) Then
                Executing = PassedHandl(2)
                If (Executing = 1431 OrElse Executing = 1432 OrElse Executing = 1433 OrElse Executing = 1434 OrElse Executing = 1435 OrElse Executing = 1436 OrElse Executing = 1442 OrElse Executing = 1441 OrElse Executing = 158 OrElse Executing = 160) Then
                    CommandStartIndex = 2
                    Select Case PassedHandl(2)
                        Case 1431 : Command = 1432
                        Case 1432 : Command = 1431
                        Case 1433 : Command = 1434
                        Case 1434 : Command = 1433
                        Case 1435 : Command = 1436
                        Case 1436 : Command = 1435
                        Case 1442 : Command = 1441
                        Case 1441 : Command = 1442
                        Case 158 : Command = 160
                        Case 160 : Command = 158
                    End Select
                    '--------------
                    CommandEndIndex = -1
                    ' The search starts at index 4, since the loop increments first, and stops at
                    ' PassedNHandl - 1. The partner code is therefore never taken from index 3 or
                    ' from the last token.
                    I = CommandStartIndex + 1
                    While (CommandEndIndex = -1 AndAlso I < PassedNHandl - 1)
                        I = I + 1
                        If (PassedHandl(I) = Command) Then CommandEndIndex = I
                    End While
                    '-----------------------------
                    If CommandEndIndex <> -1 Then
                        ' Ranges passed: the opening code at index 2, the tokens between the two
                        ' codes, and everything after the partner code.
                        Call ExtrapolateDoYourPartTwo(NewExecuteCallRecord, PassedStateData, NewStateData, _
                            PassedHandl, PassedNHandl, FoundInfoRec, XeqMask, _
                            CommandStartIndex, CommandStartIndex, CommandStartIndex + 1 _
                            , CommandEndIndex - 1 _
                            , CommandEndIndex + 1, PassedNHandl _
                            )
                        ' The special form handles the whole request, and the general path below
                        ' is skipped.
                        GoTo Label999
                    End If
                End If
            End If
            Call IdDancersFromHandleList(PassedHandl, PassedNHandl, PassedStateData, DancerList, NDancers, NDancerEnd)
            ' The token right after the dancer designators must be 1355, or this routine does not
            ' apply. Designators that matched no dancer fail it.
            If PassedHandl(NDancerEnd + 1) <> 1355 Then GoTo Label999
            If (NDancers = 0 AndAlso NDancerEnd > 0) Then GoTo Label999
            '--------------
            YDancer = NDancerEnd + 1
            '---- Strip the leading dancers out and put them back on at the end.
            Call RemoveLeadingTokens(YDancer, PassedHandl, PassedNHandl, HandlCopy, NHandlCopy)
            ' With no designators, every dancer does its part.
            If NDancerEnd = 0 Then
                NDancers = PassedStateData.nDancer
                For I = 1 To NDancers
                    DancerList(I) = I
                Next I
                '-----------------------
            End If
            '-----------------------------------------------------------------------------------------------
            If NewExecuteCallRecord.DebugFlag = True Then
                '--- This is for debugging only
                NewExecuteCallRecord.WhatStr = "ExtrapolateDoYourPart"
            End If
            '------------------------
            '=== The code here does just SOME of what "AFTER" does. The differences are ...
            '=== 1) We start with the incoming data, rather than the stuff left over from reading in the Opcode
            '=== 2) We only handle NON-PARTIAL CALLS, but do "SUPER 8" for NON-MEMORY CALLS with the appropriate subset.
            '=== 3) We inactivate everybody except the ones who actually added output.
            NewStateData = CopyOfStateDataRecord(PassedStateData)
            '------------
            For OneDancer = 1 To NewStateData.nDancer
                ' Everyone starts inactive with roll cleared. Only designated dancers receive
                ' results; the rest keep their starting spots and facings.
                NewStateData.Active(OneDancer) = False
                NewStateData.Roll(OneDancer) = 0
            Next OneDancer
            FlagReplaced = False
            If FlagReplaced = False Then
                '================== First try the exact again, but this time do more checking to prevent any 'dancer getting into an odd situation with others not getting the yell.
                '------------
                '============== Voila !!!!! Try it again
                SecondStateData = CopyOfStateDataRecord(PassedStateData)
                ' First try runs the unchanged formation; designated dancers take over Active,
                ' facing, roll and spot from the result.
                Call ExecuteCall(NewExecuteCallRecord, SecondStateData, TestStateData, HandlCopy, NHandlCopy, SecondFoundInfoRec, ThisCsdsXeqX)
                If PeekFlag Then
                    Call ExecDebugTwo(PeekFlag, "ExtrapolateDoYourPart", NewExecuteCallRecord, _
                        SecondStateData, TestStateData, _
                        HandlCopy, NHandlCopy, _
                        SecondFoundInfoRec, _
                        ThisCsdsXeqX, _
                        "After TRY EXACT")
                End If
                If SecondFoundInfoRec.FoundFlag = True Then
                    '-------------- The result we just got is acceptable
                    '------------------------------------------------------------------------------------------
                    For I = 1 To NDancers
                        OneDancer = DancerList(I)
                        NewStateData.Active(OneDancer) = TestStateData.Active(OneDancer)
                        NewStateData.Facing(OneDancer) = TestStateData.Facing(OneDancer)
                        NewStateData.Roll(OneDancer) = TestStateData.Roll(OneDancer)
                        NewStateData.X(OneDancer) = TestStateData.X(OneDancer)
                        NewStateData.Y(OneDancer) = TestStateData.Y(OneDancer)
                    Next I
                    FlagReplaced = True
                End If
                If PeekFlag Then
                    Call ExecDebugTwo(PeekFlag, "ExtrapolateDoYourPart", NewExecuteCallRecord, _
                        SecondStateData, TestStateData, _
                        HandlCopy, NHandlCopy, _
                        SecondFoundInfoRec, _
                        ThisCsdsXeqX, _
                        "After TRY EXACT --- TWO")
                End If
            End If
            If FlagReplaced = False Then
                '------------
                '============== Voila !!!!! Try it again
                SecondStateData = CopyOfStateDataRecord(PassedStateData)
                ' Second try: everyone outside DancerList gets Sex -1, Facing 129 and no roll.
                ' Designated dancers are then set active whatever the call returned for them.
                For OneDancer = 1 To SecondStateData.nDancer
                    InList = False
                    For I = 1 To NDancers
                        If OneDancer = DancerList(I) Then InList = True
                    Next I
                    If InList = False Then
                        SecondStateData.Sex(OneDancer) = -1
                        SecondStateData.Facing(OneDancer) = 129
                        SecondStateData.Roll(OneDancer) = 0
                    End If
                Next OneDancer
                '-----------
                Call ExecuteCall(NewExecuteCallRecord, SecondStateData, TestStateData, HandlCopy, NHandlCopy, SecondFoundInfoRec, ThisCsdsXeqX)
                If PeekFlag Then
                    Call ExecDebugTwo(PeekFlag, "ExtrapolateDoYourPart", NewExecuteCallRecord, _
                        SecondStateData, TestStateData, _
                        HandlCopy, NHandlCopy, _
                        SecondFoundInfoRec, _
                        ThisCsdsXeqX, _
                        "After TRY ALL")
                End If
                If SecondFoundInfoRec.FoundFlag = True Then
                    '-------------- The result we just got is acceptable
                    '------------------------------------------------------------------------------------------
                    For I = 1 To NDancers
                        OneDancer = DancerList(I)
                        NewStateData.Active(OneDancer) = True
                        NewStateData.Facing(OneDancer) = TestStateData.Facing(OneDancer)
                        NewStateData.Roll(OneDancer) = TestStateData.Roll(OneDancer)
                        NewStateData.X(OneDancer) = TestStateData.X(OneDancer)
                        NewStateData.Y(OneDancer) = TestStateData.Y(OneDancer)
                    Next I
                    FlagReplaced = True
                End If
                If PeekFlag Then
                    Call ExecDebugTwo(PeekFlag, "ExtrapolateDoYourPart", NewExecuteCallRecord, _
                        SecondStateData, TestStateData, _
                        HandlCopy, NHandlCopy, _
                        SecondFoundInfoRec, _
                        ThisCsdsXeqX, _
                        "After TRY ALL --- TWO")
                End If
            End If
            If FlagReplaced = False Then
                ' Last try, one designated dancer at a time. When all dancers are designated,
                ' every other dancer is marked. Otherwise only undesignated dancers are marked, so
                ' the other designated ones stay as they are.
                For I = 1 To NDancers
                    OneDancer = DancerList(I)
                    SecondStateData = CopyOfStateDataRecord(PassedStateData)
                    For J = 1 To SecondStateData.nDancer
                        If J <> OneDancer Then
                            If NDancers = SecondStateData.nDancer Then
                                SecondStateData.Sex(J) = -1
                                SecondStateData.Facing(J) = 129
                            Else
                                InList2 = False
                                For IFlag = 1 To NDancers
                                    If DancerList(IFlag) = J Then InList2 = True
                                Next IFlag
                                If InList2 = False Then
                                    SecondStateData.Sex(J) = -1
                                    SecondStateData.Facing(J) = 129
                                End If
                            End If
                        End If
                    Next J
                    Call ExecuteCall(NewExecuteCallRecord, SecondStateData, TestStateData, HandlCopy, NHandlCopy, SecondFoundInfoRec, ThisCsdsXeqX)
                    If PeekFlag Then
                        Call ExecDebugTwo(PeekFlag, "ExtrapolateDoYourPart", NewExecuteCallRecord, _
                            SecondStateData, TestStateData, _
                            HandlCopy, NHandlCopy, _
                            SecondFoundInfoRec, _
                            ThisCsdsXeqX, _
                            "After OLD WAY")
                    End If
                    If SecondFoundInfoRec.FoundFlag = True Then
                        NewStateData.Active(OneDancer) = TestStateData.Active(OneDancer)
                        NewStateData.Facing(OneDancer) = TestStateData.Facing(OneDancer)
                        NewStateData.Roll(OneDancer) = TestStateData.Roll(OneDancer)
                        NewStateData.X(OneDancer) = TestStateData.X(OneDancer)
                        NewStateData.Y(OneDancer) = TestStateData.Y(OneDancer)
                    End If
                    If PeekFlag Then
                        Call ExecDebugTwo(PeekFlag, "ExtrapolateDoYourPart", NewExecuteCallRecord, _
                            SecondStateData, TestStateData, _
                            HandlCopy, NHandlCopy, _
                            SecondFoundInfoRec, _
                            ThisCsdsXeqX, _
                            "After OLD WAY --- TWO")
                    End If
                    '============ Now, if we found a legal way to do it for EACH dancer alone, replace whatever else we got with that.
                    If SecondFoundInfoRec.FoundFlag = True Then
                    Else
                        ' One dancer failing fails the whole modifier with FoundInfoRec cleared,
                        ' though NewStateData may already carry earlier dancers' results.
                        GoTo Label999
                    End If
                Next I
            End If
            '-------------------------------------------------------------------------------------------------------------------------
            '================== If all dancers ended on the same spot, we deem it a failure.  We don't want to "replace" something meaningful with a warp.
            If StateDataDancersAreOnSameSpot(NewStateData) = True Then GoTo Label999
            Call BreatheAfterDoYourPart(NewStateData)
            ' The found record is that of the last ExecuteCall, which is the last dancer's in the
            ' per-dancer try.
            FoundInfoRec = SecondFoundInfoRec
            If NewExecuteCallRecord.DebugFlag = True Then
                Call ExecDebugOne("ExtrapolateDoYourPart", ECR, XeqMask, NewStateData, "DO YOUR PART", 3)
            End If
            '-------------------------------------
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
Label999:
        If PeekFlag = True Then
            Call ExecDebugRoutineExit(ECR.DebugFlag, "ExtrapolateDoYourPart", ECR, PassedStateData, NewStateData, PassedHandl, PassedNHandl, FoundInfoRec, XeqMask)
        End If
        Call CallStackPop("ExtrapolateDoYourPart")
    End Sub
    '==================================================================================================
    Sub ExtrapolateBeingOwned(ByRef ECR As ExecuteCallRecord, ByRef PassedStateData As StateDataRecord, ByRef NewStateData As StateDataRecord, ByRef PassedHandl() As Short, ByRef PassedNHandl As Integer, ByRef FoundInfoRec As FoundInfoRecord, ByVal XeqMask As XEQ)
        ' Splits the tokens at 32375 and the following 32753 into three ranges for
        ' ExtrapolateDoYourPartTwo: 1 up to before 32375, the tokens between the two markers, and
        ' after 32753 to the end.
        Dim IBeginStop4003 As Integer
        Dim IEndStop4003 As Integer
        Dim IBegin As Integer
        Dim IEnd As Integer
        Dim IEndOfLine As Integer
        Dim NDancerEnd As Integer
        Dim I As Integer
        '----
        Call CalLStackPush("ExtrapolateBeingOwned")
        '----------------------------------------
        '------------------------------------
        Try
            ' Cleared first so that every early exit reports not found.
            Call FoundInfoClear(FoundInfoRec, 123400034)
            '======= Find the word "BEING"
            I = 1
            ' Index 1 is never checked; the first 32375 from index 2 on is used.
            While (I < PassedNHandl)
                I = I + 1
                '--------------
                If PassedHandl(I) = 32375 Then
                    IBeginStop4003 = 1
                    IEndStop4003 = I - 1
                    IBegin = I + 1
                    ' 5555 is a sentinel: it ends the loop, and the check afterwards tells a find
                    ' from running off the end.
                    I = 5555
                End If
            End While
            If I <> 5555 Then GoTo Label999
            '======================================================
            I = IEndStop4003
            While (I < PassedNHandl)
                I = I + 1
                '--------------
                If PassedHandl(I) = 32753 Then
                    ' If 32753 directly follows 32375, IEnd is below IBegin and the middle range
                    ' is empty. If 32753 is the last token, IEndOfLine is past NDancerEnd.
                    IEnd = I - 1
                    IEndOfLine = I + 1
                    NDancerEnd = PassedNHandl
                    I = 5555
                End If
            End While
            If I <> 5555 Then GoTo Label999
            '----------------------------------------------
            Call ExtrapolateDoYourPartTwo(ECR, PassedStateData, NewStateData, PassedHandl, PassedNHandl, FoundInfoRec, XeqMask, IBeginStop4003, IEndStop4003, IBegin, IEnd, IEndOfLine, NDancerEnd)
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
        '-------------------------------
Label999:
        Call CallStackPop("ExtrapolateBeingOwned")
    End Sub
End Module
