Imports System.Math

''' <summary>
''' Each routine here reshapes the dancers into a smaller or tighter setup, runs ExecuteCall on it
''' and maps the result back onto the original spots. All of them push their name, clear
''' FoundInfoRec and leave through ExitSub, so the matching CallStackPop always runs, even after an
''' exception has been reported. Callers must go by FoundInfoRec.FoundFlag, because NewStateData can
''' already hold some writes when the flag comes back False.
''' </summary>
Friend Module ExecuteCall4X

    '
    ' This file has the routines that do extrapolation.
    '

    Private Enum EnumAxisType As Short
        ''' <summary>
        ''' The numeric values matter. ExtrapolateConcentric reads CShort(OverallLongAxis) and picks
        ''' its axis order by testing for -1, so X must stay -1.
        ''' </summary>
        X = -1
        None = 0
        Y = 1
    End Enum

    ''' <summary>
    ''' DIAMOND is never chosen from the handle. It is only reached as the retry after a ONE_BY_FOUR
    ''' attempt fails.
    ''' </summary>
    Private Enum EnumStartFormation As Integer
        BOX = 1
        ONE_BY_FOUR = 2
        DIAMOND = 3
    End Enum

    ''' <summary>
    ''' Upper bound of the ColBrk and NewHandl buffers that receive the call left after the leading
    ''' tokens are stripped. VB bounds make them 81 entries, 0 to 80.
    ''' </summary>
    Private Const MAX_N_HANDL As Int32 = 80

    ' ================================================================================================================

    Public Sub ExtrapolateAllFourCouples(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, _
                               ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, _
                               ByRef NewStateData As DatabaseCsdsX.StateDataRecord, _
                               ByRef PassedHandl() As Short, _
                               ByRef PassedNHandl As Int32, _
                               ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, _
                               ByVal XeqMask As ExecuteCall1X.XEQ)

        ' Needs exactly 8 dancers. The first handle token (127 or 129) decides how the dancers are
        ' sorted into two groups of four, Location(1, *) and Location(2, *). Each group then
        ' dances the rest of the handle alone as a 4-dancer setup. Groups are reduced to a box or
        ' a 1x4. If the 1x4 version fails, they are regrouped into diamonds and tried once more.
        ExecuteCall1X.CalLStackPush("ExtrapolateAllFourCouples")

        Dim CoupleBrk As Short
        Dim NumTokens As Int32
        Dim ColBrk(MAX_N_HANDL) As Short
        Dim BlkLstA As Int32
        Dim ListPtr As Int32

        Dim SB As DatabaseCsdsX.StateDataRecord
        SB.Initialize()
        Dim SecondStage As DatabaseCsdsX.StateDataRecord
        SecondStage.Initialize()
        Dim FourBrkSD As DatabaseCsdsX.StateDataRecord
        FourBrkSD.Initialize()
        Dim Location(2, 4) As Int32
        Dim I, J, BL, ijk As Int32
        Dim CurrentFoundInfoRec As ExecuteCall1X.FoundInfoRecord
        Dim Searching As Boolean
        Dim NDF As Int32
        Dim RollDrct, ColDrct As Boolean
        Dim NoDancersPerCouple As Int32
        Dim CouplePtr As Int32
        Dim StartFormation As EnumStartFormation
        Dim InputXeq As ExecuteCall1X.XEQ
        Dim Doit As Boolean
        Dim CtrDancer, EndDancer As Int32
        Dim ScratchCtrArray(), ScratchClockArray() As Int32

        Try
            SB = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)
            ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400115)
            ' Read before RemoveLeadingTokens, which hands the remaining tokens to ColBrk and
            ' BlkLstA. Those two, not PassedHandl, are what ExecuteCall receives below.
            CoupleBrk = PassedHandl(1)
            NumTokens = 1
            If (PassedStateData.NDancer <> 8) Then GoTo ExitSub

            ' Get the couple break.
            InputXeq = XeqMask
            ExecuteCallSupportRout.RemoveLeadingTokens(NumTokens, PassedHandl, PassedNHandl, ColBrk, BlkLstA)
            ' Size 8 gives indices 0 to 8. The sorted order is walked as a linked list whose head
            ' is entry 0, so both arrays need the extra slot.
            ReDim ScratchCtrArray(8), ScratchClockArray(8)

            Select Case CoupleBrk

                Case 127
                    NoDancersPerCouple = 0
                    CouplePtr = 0

                    '    COUNT COUPLES AND SET POINTERS
                    For I = 1 To PassedStateData.NDancer
                        ' Dancers at (±1, ±3) go to group 1 and must face 1, 3 or 253. Dancers at
                        ' (±3, ±1) go to group 2 and must face 0, 2 or 254. Any other facing on
                        ' those spots rejects the whole setup, and a dancer elsewhere leaves a
                        ' count short of 4.
                        If (Abs(SB.X(I)) = 1 AndAlso Abs(SB.Y(I)) = 3) Then
                            ' The center 4 dancers must be facing left or right.
                            Select Case (SB.Facing(I))
                                Case 1, 3, 253
                                    NoDancersPerCouple += 1
                                    ' The counter keeps climbing past 4, so the check after the
                                    ' loop still sees an overfull group. Only the store is capped,
                                    ' to stay inside Location.
                                    If (NoDancersPerCouple <= 4) Then
                                        Location(1, NoDancersPerCouple) = I
                                    End If
                                Case Else
                                    GoTo ExitSub
                            End Select
                        ElseIf (Abs(SB.Y(I)) = 1 AndAlso Abs(SB.X(I)) = 3) Then
                            Select Case (SB.Facing(I))
                                Case 0, 2, 254
                                    CouplePtr += 1
                                    If (CouplePtr <= 4) Then
                                        Location(2, CouplePtr) = I
                                    End If
                                Case Else
                                    GoTo ExitSub
                            End Select
                        End If
                    Next I
                    If (NoDancersPerCouple <> 4) Or (CouplePtr <> 4) Then GoTo ExitSub
                    StartFormation = EnumStartFormation.BOX

                Case 129

                    ' Check to see if this is a box
                    Doit = False
                    If (Not Doit) Then
                        Doit = True
                        NoDancersPerCouple = 0
                        CouplePtr = 0

                        ' Same box test as for 127, but without any facing requirement.
                        For I = 1 To PassedStateData.NDancer
                            If (Abs(SB.X(I)) = 1 AndAlso Abs(SB.Y(I)) = 3) Then
                                NoDancersPerCouple += 1
                                If (NoDancersPerCouple <= 4) Then
                                    Location(1, NoDancersPerCouple) = CShort(I)
                                End If
                            ElseIf (Abs(SB.Y(I)) = 1 AndAlso Abs(SB.X(I)) = 3) Then
                                CouplePtr += 1
                                If (CouplePtr <= 4) Then
                                    Location(2, CouplePtr) = CShort(I)
                                End If
                            End If
                        Next I

                        If (NoDancersPerCouple <> 4) Or (CouplePtr <> 4) Then Doit = False
                        StartFormation = EnumStartFormation.BOX
                    End If

                    If (Not Doit) Then

                        ' Check for 1X4 arrangement
                        Doit = True
                        NoDancersPerCouple = 0
                        CouplePtr = 0

                        ' For the 1x4 test every dancer must sit on an axis, four with X = 0 and
                        ' four with Y = 0. A dancer at the origin counts as X = 0.
                        For I = 1 To PassedStateData.NDancer
                            If (SB.X(I) = 0) Then
                                CouplePtr += 1
                            ElseIf (SB.Y(I) = 0) Then
                                NoDancersPerCouple += 1
                            Else
                                Doit = False
                            End If
                        Next I

                        If (NoDancersPerCouple <> 4) Or (CouplePtr <> 4) Then Doit = False

                        ' We are in some kind of a 1x4 arrangement.  First, move them into ordered position.
                        If (Doit) Then

                            ' Walks the dancers in ascending X. The two smallest must be negative
                            ' and become -3 and -1, the middle four must have X = 0, and the two
                            ' largest must be positive and become 1 and 3. Example: X values -6,
                            ' -2, 0, 0, 0, 0, 2, 6 become -3, -1, 0, 0, 0, 0, 1, 3. Any spacing
                            ' along the line is squeezed to the standard 1x4 spots.
                            QISORTX.QISort(SB.X, 8, ScratchCtrArray, ScratchClockArray)
                            ListPtr = ScratchCtrArray(0)

                            If (SB.X(ListPtr) < 0) Then
                                SB.X(ListPtr) = -3
                            Else
                                Doit = False
                            End If

                            ListPtr = ScratchCtrArray(ListPtr)

                            If (SB.X(ListPtr) < 0) Then
                                SB.X(ListPtr) = -1
                            Else
                                Doit = False
                            End If

                            For I = 1 To 4
                                ListPtr = ScratchCtrArray(ListPtr)
                                If (SB.X(ListPtr) <> 0) Then Doit = False
                            Next I

                            ListPtr = ScratchCtrArray(ListPtr)

                            If (SB.X(ListPtr) > 0) Then
                                SB.X(ListPtr) = 1
                            Else
                                Doit = False
                            End If

                            ListPtr = ScratchCtrArray(ListPtr)

                            If (SB.X(ListPtr) > 0) Then
                                SB.X(ListPtr) = 3
                            Else
                                Doit = False
                            End If

                            ' The same walk on Y squeezes the line on the Y axis to -3, -1, 1, 3.
                            QISORTX.QISort(SB.Y, 8, ScratchCtrArray, ScratchClockArray)
                            ListPtr = ScratchCtrArray(0)

                            If (SB.Y(ListPtr) < 0) Then
                                SB.Y(ListPtr) = -3
                            Else
                                Doit = False
                            End If

                            ListPtr = ScratchCtrArray(ListPtr)

                            If (SB.Y(ListPtr) < 0) Then
                                SB.Y(ListPtr) = -1
                            Else
                                Doit = False
                            End If

                            For I = 1 To 4
                                ListPtr = ScratchCtrArray(ListPtr)
                                If (SB.Y(ListPtr) <> 0) Then Doit = False
                            Next I

                            ListPtr = ScratchCtrArray(ListPtr)
                            If (SB.Y(ListPtr) > 0) Then
                                SB.Y(ListPtr) = 1
                            Else
                                Doit = False
                            End If

                            ListPtr = ScratchCtrArray(ListPtr)
                            If (SB.Y(ListPtr) > 0) Then
                                SB.Y(ListPtr) = 3
                            Else
                                Doit = False
                            End If
                        End If

                        If (Doit) Then

                            '      NOW CHOP THE FORMATION INTO BLOCKS
                            NoDancersPerCouple = 0
                            CouplePtr = 0

                            ' Group 1 is the line on the X axis and group 2 the line on the Y
                            ' axis, both now on spots ±1 and ±3.
                            For I = 1 To PassedStateData.NDancer
                                If (Abs(SB.X(I)) = 1 Or Abs(SB.X(I)) = 3) Then
                                    If (SB.Y(I) = 0) Then
                                        NoDancersPerCouple += 1
                                        If (NoDancersPerCouple <= 4) Then
                                            Location(1, NoDancersPerCouple) = I
                                        End If
                                    End If
                                ElseIf (Abs(SB.Y(I)) = 1 Or Abs(SB.Y(I)) = 3) AndAlso (SB.X(I) = 0) Then
                                    CouplePtr += 1
                                    If (CouplePtr <= 4) Then
                                        Location(2, CouplePtr) = I
                                    End If
                                End If
                            Next I
                            If (NoDancersPerCouple <> 4) Or (CouplePtr <> 4) Then Doit = False

                            StartFormation = EnumStartFormation.ONE_BY_FOUR
                        End If
                    End If
                    If (Not Doit) Then GoTo ExitSub
            End Select

            ' NDF is 2 for 8 dancers. The outer Do repeats the two-group pass at most once more,
            ' as diamonds, after a failed ONE_BY_FOUR pass.
            NDF = PassedStateData.NDancer \ 4
            Do
                CurrentFoundInfoRec.FoundFlag = True
                BL = 0
                Do While (BL < NDF)
                    BL += 1

                    For J = 1 To 4
                        ' Group BL's dancers are copied into slots 1 to 4. Location(BL, J) keeps
                        ' the way back to each dancer's original index.
                        StateDataRoutinesX.StateDataAssignItem(SecondStage, J, SB, Location(BL, J))
                        SecondStage.Active(J) = True
                    Next J
                    SecondStage.RotationValue = SB.RotationValue
                    SecondStage.CircularFlag = SB.CircularFlag
                    SecondStage.HexFlag = SB.HexFlag
                    SecondStage.OrigNDancer = SB.OrigNDancer

                    Select Case StartFormation

                        Case EnumStartFormation.BOX
                            ' Each coordinate collapses to its sign, so (1, 3) becomes (1, 1) and
                            ' (-3, 1) becomes (-1, 1). A zero would become -1, but box spots never
                            ' have one.
                            For J = 1 To 4
                                If (SecondStage.X(J) > 0) Then
                                    SecondStage.X(J) = 1
                                Else
                                    SecondStage.X(J) = -1
                                End If
                                If (SecondStage.Y(J) > 0) Then
                                    SecondStage.Y(J) = 1
                                Else
                                    SecondStage.Y(J) = -1
                                End If
                            Next J

                        Case EnumStartFormation.ONE_BY_FOUR
                            '           NORMALIZE 1x4 VERSION OF BOX (NOT CONCENTRIC)
                            For J = 1 To 4
                                Select Case Abs(SecondStage.X(J))
                                    Case 2, 4
                                        SecondStage.X(J) = CShort(Sign(SecondStage.X(J)) * (Abs(SecondStage.X(J)) - 1))
                                End Select

                                Select Case Abs(SecondStage.Y(J))
                                    Case 2, 4
                                        SecondStage.Y(J) = CShort(Sign(SecondStage.Y(J)) * (Abs(SecondStage.Y(J)) - 1))
                                End Select
                            Next J

                        Case EnumStartFormation.DIAMOND
                            ' Normalize this version to a box
                            For J = 1 To 4
                                Select Case Abs(SecondStage.X(J))
                                    Case 2
                                        SecondStage.X(J) = CShort(Sign(SecondStage.X(J)) * 1)
                                    Case 3, 4
                                        SecondStage.X(J) = CShort(Sign(SecondStage.X(J)) * 2)
                                End Select

                                Select Case Abs(SecondStage.Y(J))
                                    Case 2
                                        SecondStage.Y(J) = CShort(Sign(SecondStage.Y(J)) * 1)
                                    Case 3, 4
                                        SecondStage.Y(J) = CShort(Sign(SecondStage.Y(J)) * 2)
                                End Select
                            Next J
                    End Select

                    ' NDancer is set after the copy so that ExecuteCall sees only these four.
                    SecondStage.NDancer = 4
                    If (ECR.DebugFlag) Then
                        ECR.WhatStr = "ALL FOUR COUPLES extrapolation"
                    End If
                    ExecuteCall1X.ExecuteCall(ECR, SecondStage, FourBrkSD, ColBrk, BlkLstA, CurrentFoundInfoRec, InputXeq)

                    If (CurrentFoundInfoRec.FoundFlag) Then
                        ' Only the magnitude of the rotation has to survive. A result that changes
                        ' it is thrown away.
                        If (Abs(FourBrkSD.RotationValue) <> Abs(SecondStage.RotationValue)) Then
                            ExecuteCallSupportRout.FoundInfoClear(CurrentFoundInfoRec, 123400097)
                        End If

                        If (CurrentFoundInfoRec.FoundFlag) Then
                            '        First check for closing
                            For I = 1 To 4
                                If (Abs(FourBrkSD.X(I)) <> 1) Then ExecuteCallSupportRout.FoundInfoClear(CurrentFoundInfoRec, 123400098)
                                If (Abs(FourBrkSD.Y(I)) <> 1) Then ExecuteCallSupportRout.FoundInfoClear(CurrentFoundInfoRec, 123400099)
                            Next I

                            '        Put them in their home position
                            If (CurrentFoundInfoRec.FoundFlag) Then
                                For J = 1 To 4
                                    I = Location(BL, J)
                                    NewStateData.Couple(I) = FourBrkSD.Couple(J)
                                    NewStateData.Sex(I) = FourBrkSD.Sex(J)
                                    NewStateData.Facing(I) = FourBrkSD.Facing(J)
                                    NewStateData.Roll(I) = FourBrkSD.Roll(J)
                                    NewStateData.Active(I) = FourBrkSD.Active(J)

                                    ' Each box dancer is pushed back out to distance 3 along the
                                    ' axis it does not face. A dancer facing 1 or 3 keeps X and
                                    ' gets Y = ±3; a dancer facing 0 or 2 keeps Y and gets X = ±3.
                                    ' Example: (1, -1) facing 1 becomes (1, -3). Any other facing
                                    ' rejects the group.
                                    Select Case (NewStateData.Facing(I))
                                        Case 1, 3
                                            NewStateData.X(I) = FourBrkSD.X(J)
                                            NewStateData.Y(I) = CShort(Sign(FourBrkSD.Y(J)) * 3)
                                        Case 0, 2
                                            NewStateData.X(I) = CShort(Sign(FourBrkSD.X(J)) * 3)
                                            NewStateData.Y(I) = FourBrkSD.Y(J)
                                        Case Else
                                            ExecuteCallSupportRout.FoundInfoClear(CurrentFoundInfoRec, 123400101)
                                    End Select
                                Next J

                                NewStateData.RotationValue = FourBrkSD.RotationValue
                                NewStateData.NDancer = PassedStateData.NDancer
                                NewStateData.OrigNDancer = PassedStateData.OrigNDancer
                            End If

                            ' Second accepted shape: a line on one axis only. Every nonzero
                            ' coordinate must be ±1 or ±3, and RollDrct and ColDrct must differ,
                            ' so the four use X or Y but not both. The result is copied back
                            ' unchanged.
                            If Not CurrentFoundInfoRec.FoundFlag Then
                                '     Handle 1/4 check and open lines
                                CurrentFoundInfoRec.FoundFlag = True
                                RollDrct = False
                                ColDrct = False

                                For J = 1 To 4
                                    If (FourBrkSD.X(J) <> 0) Then
                                        RollDrct = True
                                        Select Case (Abs(FourBrkSD.X(J)))
                                            Case 1, 3
                                            Case Else
                                                ExecuteCallSupportRout.FoundInfoClear(CurrentFoundInfoRec, 123400111)
                                        End Select
                                    End If

                                    If (FourBrkSD.Y(J) <> 0) Then
                                        ColDrct = True
                                        Select Case (Abs(FourBrkSD.Y(J)))
                                            Case 1, 3
                                            Case Else
                                                ExecuteCallSupportRout.FoundInfoClear(CurrentFoundInfoRec, 123400105)
                                        End Select
                                    End If
                                Next J

                                If (RollDrct = ColDrct) Then
                                    ExecuteCallSupportRout.FoundInfoClear(CurrentFoundInfoRec, 123400106)
                                End If

                                If (CurrentFoundInfoRec.FoundFlag) Then
                                    For J = 1 To 4
                                        StateDataRoutinesX.StateDataAssignItem(NewStateData, Location(BL, J), FourBrkSD, J)
                                    Next J

                                    NewStateData.RotationValue = FourBrkSD.RotationValue
                                    NewStateData.NDancer = PassedStateData.NDancer
                                    NewStateData.OrigNDancer = PassedStateData.OrigNDancer
                                End If
                            End If

                            ' Third accepted shape: each dancer on an axis within 2 of the center,
                            ' as in a diamond. ±2 is then widened to ±3, so a point at (2, 0)
                            ' returns to (3, 0).
                            If (Not CurrentFoundInfoRec.FoundFlag) Then
                                CurrentFoundInfoRec.FoundFlag = True
                                For J = 1 To 4
                                    Select Case (Abs(FourBrkSD.X(J)))
                                        Case 0
                                        Case 1, 2
                                            If (FourBrkSD.Y(J) <> 0) Then ExecuteCallSupportRout.FoundInfoClear(CurrentFoundInfoRec, 123400102)
                                        Case Else
                                            ExecuteCallSupportRout.FoundInfoClear(CurrentFoundInfoRec, 123400103)
                                    End Select

                                    Select Case (Abs(FourBrkSD.Y(J)))
                                        Case 0
                                        Case 1, 2
                                            If (FourBrkSD.X(J) <> 0) Then ExecuteCallSupportRout.FoundInfoClear(CurrentFoundInfoRec, 123400118)
                                        Case Else
                                            ExecuteCallSupportRout.FoundInfoClear(CurrentFoundInfoRec, 123400119)
                                    End Select
                                Next J

                                If (CurrentFoundInfoRec.FoundFlag) Then
                                    For J = 1 To 4
                                        I = Location(BL, J)
                                        StateDataRoutinesX.StateDataAssignItem(NewStateData, I, FourBrkSD, J)

                                        If (Abs(NewStateData.X(I)) = 2) Then
                                            NewStateData.X(I) = CShort(Sign(NewStateData.X(I)) * 3)
                                        End If
                                        If (Abs(NewStateData.Y(I)) = 2) Then
                                            NewStateData.Y(I) = CShort(Sign(NewStateData.Y(I)) * 3)
                                        End If
                                    Next J

                                    NewStateData.RotationValue = FourBrkSD.RotationValue
                                    NewStateData.NDancer = PassedStateData.NDancer
                                    NewStateData.OrigNDancer = PassedStateData.OrigNDancer
                                End If
                            End If
                        End If
                    End If

                    ' A failed group ends the inner loop at once, so group 2 is never danced after
                    ' group 1 fails.
                    If (Not CurrentFoundInfoRec.FoundFlag) Then BL = 2
                Loop

                ' Only a failed ONE_BY_FOUR pass gets a retry. BOX and DIAMOND results, good or
                ' bad, end the routine.
                If (CurrentFoundInfoRec.FoundFlag) OrElse (StartFormation <> EnumStartFormation.ONE_BY_FOUR) Then Exit Do

                StartFormation = EnumStartFormation.DIAMOND
                NoDancersPerCouple = 0
                CouplePtr = 0

                ' Two swaps turn the two lines into two diamonds. Each time, the next dancer of
                ' group 1 standing 3 or more from the center (on SB's squeezed spots) trades
                ' groups with the next such dancer of group 2. Each group then has its two centers
                ' at ±1 on one axis and its two points at ±3 on the other.
                For ijk = 1 To 2
                    Searching = True
                    Do While (Searching)
                        NoDancersPerCouple += 1
                        If (NoDancersPerCouple > 4) Then
                            Searching = False
                        Else
                            CtrDancer = Location(1, NoDancersPerCouple)
                            If (Abs(SB.X(CtrDancer)) >= 3) Or (Abs(SB.Y(CtrDancer)) >= 3) Then
                                Searching = False
                            End If
                        End If
                    Loop

                    Searching = True
                    Do While (Searching)
                        CouplePtr += 1
                        If (CouplePtr > 4) Then
                            Searching = False
                        Else
                            EndDancer = Location(2, CouplePtr)
                            If (Abs(SB.X(EndDancer)) >= 3) Or (Abs(SB.Y(EndDancer)) >= 3) Then
                                Searching = False
                            End If
                        End If
                    Loop

                    ' If either search runs past 4, no swap is made. The Loop While condition then
                    ' ends the routine without a retry.
                    If (NoDancersPerCouple <= 4 AndAlso CouplePtr <= 4) Then
                        Location(1, NoDancersPerCouple) = EndDancer
                        Location(2, CouplePtr) = CtrDancer
                    End If
                Next ijk
            Loop While (NoDancersPerCouple <= 4 AndAlso CouplePtr <= 4)

            If (CurrentFoundInfoRec.FoundFlag) Then
                ' FoundInfoRec is replaced only on success. Otherwise it keeps the cleared state
                ' set at the top.
                FoundInfoRec = CurrentFoundInfoRec
                If (ECR.DebugFlag) Then
                    ExecDebug.ExecDebugOne("ExtrapolateAllFourCouples", ECR, XeqMask, NewStateData, "ExtrapolateAllFourCouples", 3)
                End If
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
ExitSub:
        ExecuteCall1X.CallStackPop("ExtrapolateAllFourCouples")
    End Sub


    Public Sub ExtrapolateBigBlock(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, _
                             ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, _
                             ByRef NewStateData As DatabaseCsdsX.StateDataRecord, _
                             ByRef PassedHandl() As Short, _
                             ByRef PassedNHandl As Int32, _
                             ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, _
                             ByVal XeqMask As ExecuteCall1X.XEQ)
        ' Handles a 2x4-like block whose rows are unevenly spread along their track. With mixed
        ' facings, the call is run twice, once per facing direction, with the other dancers turned
        ' into phantoms. Otherwise each row of two is squeezed to tracks -1 and 1, the call runs,
        ' and the result is stretched back using the per-row extent found here. Call_Id 10 uses
        ' two leading tokens and checks the two sides of the block for even spacing.
        ExecuteCall1X.CalLStackPush("ExtrapolateBigBlock")

        Dim AllVerticalFlag As Boolean
        Dim FoundInfo1 As ExecuteCall1X.FoundInfoRecord
        Dim RowIndex, NHandl As Int32
        Dim MixedFlag As Boolean
        Dim FoundInfo2 As ExecuteCall1X.FoundInfoRecord
        Dim GroupCount(4) As Int32
        Dim RowCoord, TrackCoord, Coord, AbsX, AbsY As Int32
        Dim Call_Id As Short
        Dim SB1Result As DatabaseCsdsX.StateDataRecord
        Dim SB1 As DatabaseCsdsX.StateDataRecord
        Dim I, Side As Int32
        Dim ColBrk(MAX_N_HANDL) As Short
        Dim NSD As DatabaseCsdsX.StateDataRecord
        Dim LongAxisIndicator As Int32
        Dim MaxTrack(4), MinTrack(4) As Int32
        Dim NumParts As Int32
        Dim OK, NeedSwap As Boolean
        Dim SumRow(2) As Int32
        Dim SumTrack(2) As Int32
        NSD.Initialize()
        SB1.Initialize()
        SB1Result.Initialize()
        Dim InputXeq As ExecuteCall1X.XEQ
        Dim SB2Result, SB2 As DatabaseCsdsX.StateDataRecord
        SB2.Initialize()
        SB2Result.Initialize()
        Dim ResultVertical As Boolean

        Try
            ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400114)
            NSD = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)
            Call_Id = PassedHandl(1)
            InputXeq = XeqMask

            NumParts = 1
            If (Call_Id = 10) Then NumParts = 2
            ExecuteCallSupportRout.RemoveLeadingTokens(NumParts, PassedHandl, PassedNHandl, ColBrk, NHandl)

            StateDataRoutinesX.StateDataAllVerticalOrNot(NSD, AllVerticalFlag, MixedFlag)

            ' SB1 keeps only dancers facing 0, 2 or 130 as they are, and makes everyone else a
            ' phantom facing 130 with no roll. SB2 does the same for facings 1, 3 and 131. Both
            ' runs get the full handle rather than ColBrk, and they must agree on the signed
            ' rotation.
            If (MixedFlag) Then
                ' Do the vertical and the horizontal dancers separately.
                SB1.RotationValue = NSD.RotationValue
                SB1.CircularFlag = NSD.CircularFlag
                SB1.NDancer = NSD.NDancer
                SB1.OrigNDancer = NSD.OrigNDancer
                SB2.RotationValue = NSD.RotationValue
                SB2.CircularFlag = NSD.CircularFlag
                SB2.NDancer = NSD.NDancer
                SB2.OrigNDancer = NSD.OrigNDancer
                For I = 1 To NSD.NDancer
                    StateDataRoutinesX.StateDataAssignItem(SB1, I, NSD, I)
                    SB1.Active(I) = True
                    Select Case (SB1.Facing(I))
                        Case 0, 2, 130
                        Case Else
                            SB1.Facing(I) = 130
                            SB1.Roll(I) = 0
                    End Select

                    StateDataRoutinesX.StateDataAssignItem(SB2, I, NSD, I)
                    SB2.Active(I) = True
                    Select Case (SB2.Facing(I))
                        Case 1, 3, 131
                        Case Else
                            SB2.Facing(I) = 131
                            SB2.Roll(I) = 0
                    End Select
                Next I

                ExecuteCall1X.ExecuteCall(ECR, SB1, SB1Result, PassedHandl, PassedNHandl, FoundInfo1, InputXeq)
                If (Not FoundInfo1.FoundFlag) Then GoTo ExitSub
                ExecuteCall1X.ExecuteCall(ECR, SB2, SB2Result, PassedHandl, PassedNHandl, FoundInfo2, InputXeq)
                If (Not FoundInfo2.FoundFlag) Then GoTo ExitSub
                If (SB1Result.RotationValue <> SB2Result.RotationValue) Then GoTo ExitSub

                ' Each dancer takes its result from the run in which it was real, chosen by its
                ' starting facing. A dancer with any other facing keeps whatever NewStateData
                ' already held. FoundInfoRec comes from the first run.
                For I = 1 To NSD.NDancer
                    Select Case (NSD.Facing(I))
                        Case 0, 2, 130
                            NewStateData.X(I) = SB1Result.X(I)
                            NewStateData.Y(I) = SB1Result.Y(I)
                            NewStateData.Facing(I) = SB1Result.Facing(I)
                            NewStateData.Roll(I) = SB1Result.Roll(I)
                            NewStateData.Active(I) = SB1Result.Active(I)
                        Case 1, 3, 131
                            NewStateData.X(I) = SB2Result.X(I)
                            NewStateData.Y(I) = SB2Result.Y(I)
                            NewStateData.Facing(I) = SB2Result.Facing(I)
                            NewStateData.Roll(I) = SB2Result.Roll(I)
                            NewStateData.Active(I) = SB2Result.Active(I)
                    End Select
                Next I
                NewStateData.RotationValue = SB1Result.RotationValue
                FoundInfoRec = FoundInfo1
                GoTo ExitSub
            End If

            OK = True
            ' With 8 dancers there are four rows, GroupCount(1) to GroupCount(4). The ±10000 seeds
            ' let the first dancer of a row set both its minimum and maximum track.
            For I = 1 To NSD.NDancer \ 2
                GroupCount(I) = 0
                MinTrack(I) = 10000
                MaxTrack(I) = -10000
            Next I
            SumRow(1) = 0
            SumRow(2) = 0
            SumTrack(1) = 0
            SumTrack(2) = 0

            ' AllVerticalFlag picks the row coordinate: X when set, Y otherwise. The other
            ' coordinate is the track along the row.
            For I = 1 To NSD.NDancer
                AbsX = Abs(NSD.X(I))
                AbsY = Abs(NSD.Y(I))

                Select Case (Call_Id)
                    Case 10
                        If (AllVerticalFlag) Then
                            RowCoord = NSD.X(I)
                            TrackCoord = NSD.Y(I)
                        Else
                            RowCoord = NSD.Y(I)
                            TrackCoord = NSD.X(I)
                        End If
                        ' For Call_Id 10, side 1 is row coordinate 0 or more and side 2 is
                        ' negative. The sums feed the side averages checked below.
                        If (RowCoord < 0) Then
                            Side = 2
                        Else
                            Side = 1
                        End If
                        SumRow(Side) = SumRow(Side) + RowCoord
                        SumTrack(Side) = SumTrack(Side) + TrackCoord
                    Case 166
                        If (AllVerticalFlag) Then
                            ' Call_Id 166 insists that every dancer's row coordinate be ±1 or ±3.
                            If Not (AbsX = 1 Or AbsX = 3) Then OK = False
                        Else
                            If Not (AbsY = 1 Or AbsY = 3) Then OK = False
                        End If
                End Select

                If (OK) Then
                    If (AllVerticalFlag) Then
                        Coord = NSD.X(I)
                    Else
                        Coord = NSD.Y(I)
                    End If
                    Select Case (Coord)
                        Case -3, -1, 1, 3
                            ' Rows map to indices by (Coord + 5) \ 2: -3 gives 1, -1 gives 2, 1
                            ' gives 3 and 3 gives 4. Any other row coordinate rejects the setup.
                            RowIndex = (Coord + 5) \ 2
                            GroupCount(RowIndex) += 1
                        Case Else
                            OK = False
                    End Select
                    If (AllVerticalFlag) Then
                        Coord = NSD.Y(I)
                    Else
                        Coord = NSD.X(I)
                    End If
                    If (Coord < MinTrack(RowIndex)) Then MinTrack(RowIndex) = Coord
                    If (Coord > MaxTrack(RowIndex)) Then MaxTrack(RowIndex) = Coord
                End If
            Next I

            ' Side averages use integer division over NDancer \ 2 dancers per side. Each dancer's
            ' row must be exactly 1 from its side's average, and its track 0 or 2 from it.
            ' Example: rows 1, 1, 3, 3 average 2 and tracks -2, 2, -2, 2 average 0, so every
            ' dancer passes.
            If (Call_Id = 10) Then
                SumRow(1) = SumRow(1) \ (NSD.NDancer \ 2)
                SumRow(2) = SumRow(2) \ (NSD.NDancer \ 2)
                SumTrack(1) = SumTrack(1) \ (NSD.NDancer \ 2)
                SumTrack(2) = SumTrack(2) \ (NSD.NDancer \ 2)
                For I = 1 To NSD.NDancer
                    If (AllVerticalFlag) Then
                        RowCoord = NSD.X(I)
                        TrackCoord = NSD.Y(I)
                    Else
                        RowCoord = NSD.Y(I)
                        TrackCoord = NSD.X(I)
                    End If
                    If (RowCoord < 0) Then
                        Side = 2
                    Else
                        Side = 1
                    End If
                    Select Case Abs(TrackCoord - SumTrack(Side))
                        Case 0, 2
                        Case Else
                            OK = False
                    End Select
                    If (Abs(RowCoord - SumRow(Side)) <> 1) Then OK = False
                Next I
            End If

            ' Every row must hold exactly two dancers. With the row test above, this makes the
            ' block 4 rows of 2.
            For I = 1 To NSD.NDancer \ 2
                If (GroupCount(I) <> 2) Then OK = False
            Next I
            If (Not OK) Then GoTo ExitSub

            ' Squeeze: the row's smaller track becomes -1 and its larger one 1. Example: a row at
            ' X = -3 with Y = -5 and Y = 1 becomes Y = -1 and Y = 1.
            For I = 1 To NSD.NDancer
                If (AllVerticalFlag) Then
                    RowIndex = (NSD.X(I) + 5) \ 2
                    Select Case NSD.Y(I)
                        Case MinTrack(RowIndex)
                            NSD.Y(I) = -1
                        Case MaxTrack(RowIndex)
                            NSD.Y(I) = 1
                        Case Else
                            ExecDebug.ExecDebugMsg("ExtrapolateBigBlock", "#A: " & NSD.Y(I))
                    End Select
                Else
                    RowIndex = (NSD.Y(I) + 5) \ 2
                    Select Case NSD.X(I)
                        Case MinTrack(RowIndex)
                            NSD.X(I) = -1
                        Case MaxTrack(RowIndex)
                            NSD.X(I) = 1
                        Case Else
                            ExecDebug.ExecDebugMsg("ExtrapolateBigBlock", "#B: " & NSD.X(I))
                    End Select
                End If
            Next I

            If (ECR.DebugFlag) Then
                ECR.WhatStr = "ExtrapolateBigBlock"
            End If
            ' The squeezed block is danced with ColBrk, the call left after the leading tokens.
            ExecuteCall1X.ExecuteCall(ECR, NSD, NewStateData, ColBrk, NHandl, FoundInfoRec, InputXeq)

            If (FoundInfoRec.FoundFlag) Then
                ' Only the magnitude of the rotation must survive.
                If (Abs(NewStateData.RotationValue) <> Abs(NSD.RotationValue)) Then
                    ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400107)
                End If

                ' The result has to fit 2x4 spots, in either orientation: one coordinate ±1 and
                ' the other ±1 or ±3.
                For I = 1 To NewStateData.NDancer
                    AbsX = Abs(NewStateData.X(I))
                    AbsY = Abs(NewStateData.Y(I))
                    If (AbsX = 1) Then
                        If Not (AbsY = 1 Or AbsY = 3) Then ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400108)
                    ElseIf (AbsY = 1) Then
                        If Not (AbsX = 1 Or AbsX = 3) Then ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400109)
                    Else
                        ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400110)
                    End If
                Next I

                If (FoundInfoRec.FoundFlag) Then
                    ' If the result's long axis no longer matches the starting orientation, it is
                    ' stretched along the other axis. The row and track extents are rebuilt from
                    ' PassedStateData with rows and tracks exchanged. The starting setup must also
                    ' pass the two-per-row test that way, or the result is dropped. Here a
                    ' LongAxisIndicator of 1 is taken as vertical.
                    LongAxisIndicator = StateDataRoutinesX.StateDataToLongAxisIndicator(NewStateData)
                    ResultVertical = (LongAxisIndicator = 1)
                    If (Not ResultVertical And Not AllVerticalFlag) Or (ResultVertical And AllVerticalFlag) Then
                        NeedSwap = False
                    Else
                        NeedSwap = True
                    End If

                    If (NeedSwap) Then
                        AllVerticalFlag = Not AllVerticalFlag
                        OK = True
                        For I = 1 To PassedStateData.NDancer \ 2
                            GroupCount(I) = 0
                            MinTrack(I) = 10000
                            MaxTrack(I) = -10000
                        Next I

                        For I = 1 To PassedStateData.NDancer
                            AbsX = Abs(PassedStateData.X(I))
                            AbsY = Abs(PassedStateData.Y(I))
                            If (AllVerticalFlag) Then
                                If Not (AbsY = 1 Or AbsY = 3) Then OK = False
                            Else
                                If Not (AbsX = 1 Or AbsX = 3) Then OK = False
                            End If

                            If (OK) Then
                                If (AllVerticalFlag) Then
                                    Coord = PassedStateData.X(I)
                                Else
                                    Coord = PassedStateData.Y(I)
                                End If
                                Select Case (Coord)
                                    Case -3, -1, 1, 3
                                        RowIndex = (Coord + 5) \ 2
                                        GroupCount(RowIndex) += 1
                                    Case Else
                                        OK = False
                                End Select
                                If (AllVerticalFlag) Then
                                    Coord = PassedStateData.Y(I)
                                Else
                                    Coord = PassedStateData.X(I)
                                End If
                                If (Coord < MinTrack(RowIndex)) Then MinTrack(RowIndex) = Coord
                                If (Coord > MaxTrack(RowIndex)) Then MaxTrack(RowIndex) = Coord
                            End If
                        Next I

                        For I = 1 To PassedStateData.NDancer \ 2
                            If (GroupCount(I) <> 2) Then OK = False
                        Next I
                        If (Not OK) Then
                            ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400135)
                            GoTo ExitSub
                        End If
                    End If

                    ' Stretch back: track -1 becomes the row's minimum and 1 its maximum, looked
                    ' up by the row the dancer ends in. Example: if row index 4 spanned Y = 2 to
                    ' 6, a result at (3, -1) becomes (3, 2).
                    For I = 1 To NewStateData.NDancer
                        If (AllVerticalFlag) Then
                            RowIndex = (NewStateData.X(I) + 5) \ 2
                            If (NewStateData.Y(I) = -1) Then
                                NewStateData.Y(I) = CShort(MinTrack(RowIndex))
                            ElseIf (NewStateData.Y(I) = 1) Then
                                NewStateData.Y(I) = CShort(MaxTrack(RowIndex))
                            End If
                        Else
                            RowIndex = (NewStateData.Y(I) + 5) \ 2
                            If (NewStateData.X(I) = -1) Then
                                NewStateData.X(I) = CShort(MinTrack(RowIndex))
                            ElseIf (NewStateData.X(I) = 1) Then
                                NewStateData.X(I) = CShort(MaxTrack(RowIndex))
                            End If
                        End If
                    Next I
                End If
            End If

            If (ECR.DebugFlag AndAlso FoundInfoRec.FoundFlag) Then
                ExecDebug.ExecDebugOne("ExtrapolateBigBlock", ECR, XeqMask, NewStateData, "BIG BLOCK", 3)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
ExitSub:
        ExecuteCall1X.CallStackPop("ExtrapolateBigBlock")
    End Sub


    Public Sub ExtrapolateC1Phantom(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, _
                                 ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, _
                                 ByRef NewStateData As DatabaseCsdsX.StateDataRecord, _
                                 ByRef PassedHandl() As Short, _
                                 ByRef PassedNHandl As Int32, _
                                 ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, _
                                 ByVal XeqMask As ExecuteCall1X.XEQ)

        ' Needs 8 dancers in C1 phantoms, after first trying to adjust matrix phantoms into that
        ' shape on a copy. Pass 1 dances the column pair at X = ±2 and pass 2 the line pair at Y =
        ' ±2. Each is squeezed to a 2x4, with phantoms filling empty spots. The results are then
        ' checked against a crossed pair of 2x4s, or against six line-based patterns, and widened
        ' to match.
        ExecuteCall1X.CalLStackPush("ExtrapolateC1Phantom")

        Dim FirstIsX As Boolean
        Dim CurrentFoundInfoRec As ExecuteCall1X.FoundInfoRecord
        Dim NHandl As Int32
        Dim BoxFound, Done, UseX As Boolean
        Dim MatchCount As Int32
        Dim GroupOf(8) As Int32
        Dim XSpot(8), YSpot(8) As Int32
        Dim FoundCount, J, Pattern, I, Pass, StrPos, Spot As Int32
        Dim ColBrk(MAX_N_HANDL) As Short
        Dim ResultSD, TempStateData, SpotSD As DatabaseCsdsX.StateDataRecord
        Dim MaxX(2) As Int32
        Dim MaxY(2) As Int32
        Dim MinX(2) As Int32
        Dim MinY(2) As Int32
        SpotSD.Initialize()
        TempStateData.Initialize()
        ResultSD.Initialize()
        Dim NumTokens As Int32
        Dim InputXeq As ExecuteCall1X.XEQ
        Dim XStr As String = String.Empty
        Dim YStr As String = String.Empty
        Dim SpotOf() As Int32

        Try
            ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400116)
            InputXeq = XeqMask
            TempStateData = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)
            ReDim SpotOf(PassedStateData.NDancer)
            NumTokens = 1
            ExecuteCallSupportRout.RemoveLeadingTokens(NumTokens, PassedHandl, PassedNHandl, ColBrk, NHandl)

            '     PRESENTLY WORK ONLY WITH 8 DANCERS.
            If (TempStateData.NDancer <> 8) Then GoTo ExitSub

            If Not FormationIsX.FormationIsC1Phantoms(TempStateData) Then
                Adjustments.AdjustMatrixPhantomsToC1Phantoms(TempStateData)
                If Not FormationIsX.FormationIsC1Phantoms(TempStateData) Then GoTo ExitSub
            End If

            For Pass = 1 To 2
                Select Case Pass
                    Case 1
                        ' Spot tables hold one entry every 4 characters, each read as 3
                        ' characters. Pass 1 covers X = ±2 with Y = -3 to 3; pass 2 is the same
                        ' turned a quarter.
                        XStr = " -2, -2, -2, -2,  2,  2,  2,  2,"
                        YStr = " -3, -1,  1,  3,  3,  1, -1, -3,"
                    Case 2
                        XStr = " -3, -1,  1,  3,  3,  1, -1, -3,"
                        YStr = " -2, -2, -2, -2,  2,  2,  2,  2,"
                End Select

                StrPos = 1
                For Spot = 1 To 8
                    XSpot(Spot) = NetMisc.ValInt32(Mid(XStr, StrPos, 3))
                    YSpot(Spot) = NetMisc.ValInt32(Mid(YStr, StrPos, 3))
                    StrPos += 4
                Next Spot

                FoundCount = 0
                For I = 1 To TempStateData.NDancer
                    SpotOf(I) = -1
                Next I

                For Spot = 1 To 8
                    SpotSD.Couple(Spot) = -1
                    SpotSD.Sex(Spot) = -1
                    SpotSD.Facing(Spot) = 129
                    SpotSD.Roll(Spot) = 0
                    I = 0
                    Do While (I < TempStateData.NDancer)
                        I += 1
                        If (XSpot(Spot) = TempStateData.X(I) AndAlso YSpot(Spot) = TempStateData.Y(I)) Then
                            FoundCount += 1
                            SpotOf(I) = Spot
                            SpotSD.Couple(Spot) = TempStateData.Couple(I)
                            SpotSD.Sex(Spot) = TempStateData.Sex(I)
                            SpotSD.Facing(Spot) = TempStateData.Facing(I)
                            SpotSD.Roll(Spot) = TempStateData.Roll(I)
                            I = TempStateData.NDancer
                        End If
                    Loop
                    SpotSD.Active(Spot) = True
                    SpotSD.X(Spot) = CShort(XSpot(Spot))
                    SpotSD.Y(Spot) = CShort(YSpot(Spot))
                Next Spot

                ' A pass with no real dancer is not danced at all.
                If (FoundCount > 0) Then
                    ' The ±2 axis is squeezed to ±1, making a compact 2x4: (-2, 3) becomes (-1,
                    ' 3).
                    If (Pass = 1) Then
                        For J = 1 To 8
                            If (SpotSD.X(J) = 2) Then
                                SpotSD.X(J) = 1
                            ElseIf (SpotSD.X(J) = -2) Then
                                SpotSD.X(J) = -1
                            End If
                        Next J
                    Else
                        For J = 1 To 8
                            If (SpotSD.Y(J) = 2) Then
                                SpotSD.Y(J) = 1
                            ElseIf (SpotSD.Y(J) = -2) Then
                                SpotSD.Y(J) = -1
                            End If
                        Next J
                    End If

                    SpotSD.NDancer = 8
                    SpotSD.RotationValue = TempStateData.RotationValue
                    SpotSD.CircularFlag = TempStateData.CircularFlag
                    SpotSD.HexFlag = TempStateData.HexFlag
                    SpotSD.OrigNDancer = TempStateData.OrigNDancer

                    ExecuteCall1X.ExecuteCall(ECR, SpotSD, ResultSD, ColBrk, NHandl, CurrentFoundInfoRec, InputXeq)
                    ' A failure in either pass abandons the routine. The signed rotation must come
                    ' back unchanged, not just its magnitude.
                    If (Not CurrentFoundInfoRec.FoundFlag) Then GoTo ExitSub
                    If (ResultSD.RotationValue <> TempStateData.RotationValue) Then GoTo ExitSub

                    ' Only dancers that matched a spot take a result. GroupOf remembers which pass
                    ' moved them.
                    For I = 1 To TempStateData.NDancer
                        Spot = SpotOf(I)
                        If (Spot > 0) Then
                            GroupOf(I) = Pass
                            StateDataRoutinesX.StateDataAssignItem(NewStateData, I, ResultSD, Spot)
                        End If
                    Next I
                End If
            Next Pass

            NewStateData.RotationValue = TempStateData.RotationValue
            NewStateData.CircularFlag = TempStateData.CircularFlag
            NewStateData.NDancer = TempStateData.NDancer
            NewStateData.OrigNDancer = TempStateData.OrigNDancer

            ' Bounding box of each pass's results. The ±5000 seeds let the first dancer set it.
            Done = False
            For Pass = 1 To 2
                MinX(Pass) = 5000
                MaxX(Pass) = -5000
                MinY(Pass) = 5000
                MaxY(Pass) = -5000
            Next Pass

            For J = 1 To TempStateData.NDancer
                Pass = GroupOf(J)
                If (NewStateData.X(J) < MinX(Pass)) Then MinX(Pass) = NewStateData.X(J)
                If (NewStateData.X(J) > MaxX(Pass)) Then MaxX(Pass) = NewStateData.X(J)
                If (NewStateData.Y(J) < MinY(Pass)) Then MinY(Pass) = NewStateData.Y(J)
                If (NewStateData.Y(J) > MaxY(Pass)) Then MaxY(Pass) = NewStateData.Y(J)
            Next J

            ' The two results must cross: one pass ends narrow in X (X from -1 to 1, Y from -3 to
            ' 3) and the other narrow in Y. FirstIsX records which pass is narrow in X.
            BoxFound = False
            If (MinX(1) = -1 AndAlso MaxX(1) = 1 AndAlso MinY(1) = -3 AndAlso MaxY(1) = 3 AndAlso _
                MinX(2) = -3 AndAlso MaxX(2) = 3 AndAlso MinY(2) = -1 AndAlso MaxY(2) = 1) Then
                BoxFound = True
                FirstIsX = True
            End If
            If (MinX(1) = -3 AndAlso MaxX(1) = 3 AndAlso MinY(1) = -1 AndAlso MaxY(1) = 1 AndAlso _
                MinX(2) = -1 AndAlso MaxX(2) = 1 AndAlso MinY(2) = -3 AndAlso MaxY(2) = 3) Then
                BoxFound = True
                FirstIsX = False
            End If

            If (BoxFound) Then
                BoxFound = False
                For J = 1 To NewStateData.NDancer
                    ' At least one dancer must end on a center spot (±1, ±1) for the crossed shape
                    ' to count.
                    If (Abs(NewStateData.X(J)) = 1 AndAlso Abs(NewStateData.Y(J)) = 1) Then BoxFound = True
                Next J

                If (BoxFound) Then
                    Done = True
                    ' Each pass is widened back along its narrow axis, with ±1 becoming ±2. So (1,
                    ' 3) in the X-narrow pass returns to (2, 3), the C1 phantom spacing.
                    For J = 1 To NewStateData.NDancer
                        If (GroupOf(J) = 1) Then
                            UseX = FirstIsX
                        Else
                            UseX = Not FirstIsX
                        End If
                        If (UseX) Then
                            If (NewStateData.X(J) = -1) Then
                                NewStateData.X(J) = -2
                            ElseIf (NewStateData.X(J) = 1) Then
                                NewStateData.X(J) = 2
                            End If
                        Else
                            If (NewStateData.Y(J) = -1) Then
                                NewStateData.Y(J) = -2
                            ElseIf (NewStateData.Y(J) = 1) Then
                                NewStateData.Y(J) = 2
                            End If
                        End If
                    Next J
                End If
            End If

            If (Not Done) Then
                ' Fallback shapes. Patterns 1, 3 and 5 come from the spot tables. Patterns 2, 4
                ' and 6 turn the previous pattern a quarter by mapping (x, y) to (-y, x), e.g.
                ' (-2, -1) becomes (1, -2), so the order of the cases matters. Spots 1 to 4 are
                ' always a line on the X or Y axis through the center; spots 5 to 8 are the second
                ' group.
                Pattern = 0
                Do While (Pattern < 6)
                    Pattern += 1
                    Select Case Pattern
                        Case 2, 4, 6
                            For Spot = 1 To 8
                                SwapVariablesX.SwapInt32(XSpot(Spot), YSpot(Spot))
                                XSpot(Spot) = -XSpot(Spot)
                            Next Spot
                        Case 1
                            XStr = " -3, -1,  1,  3,  0,  0,  0,  0,"
                            YStr = "  0,  0,  0,  0, -5, -7,  5,  7,"
                        Case 3
                            XStr = " -3, -1,  1,  3, -2, -2,  2,  2,"
                            YStr = "  0,  0,  0,  0, -1,  1, -1,  1,"
                        Case 5
                            XStr = " -3, -1,  1,  3, -2, -4,  2,  4,"
                            YStr = "  0,  0,  0,  0,  0,  0,  0,  0,"
                    End Select

                    Select Case Pattern
                        Case 1, 3, 5
                            StrPos = 1
                            For Spot = 1 To 8
                                XSpot(Spot) = NetMisc.ValInt32(Mid(XStr, StrPos, 3))
                                YSpot(Spot) = NetMisc.ValInt32(Mid(YStr, StrPos, 3))
                                StrPos += 4
                            Next Spot
                    End Select

                    For I = 1 To TempStateData.NDancer
                        SpotOf(I) = -1
                    Next I

                    ' Every dancer must land on some spot of the pattern before the pattern is
                    ' used.
                    MatchCount = 0
                    I = 0
                    Do While (I < 8)
                        I += 1
                        Spot = 0
                        Do While (Spot < 8)
                            Spot += 1
                            If (NewStateData.X(I) = XSpot(Spot) AndAlso NewStateData.Y(I) = YSpot(Spot)) Then
                                MatchCount += 1
                                SpotOf(I) = Spot
                                Spot = 8
                            End If
                        Loop
                    Loop

                    If (MatchCount = TempStateData.NDancer) Then
                        For I = 1 To TempStateData.NDancer
                            ' Only the second group (spots 5 to 8) is moved. Pattern 1 pulls ±5
                            ' and ±7 in to ±2 and ±4. Patterns 3 and 5 push ±2 and ±4 out to ±5
                            ' and ±7. The even patterns do the same on the other axis.
                            If (SpotOf(I) >= 5) Then
                                Select Case Pattern
                                    Case 1
                                        NewStateData.Y(I) = CShort(Sign(NewStateData.Y(I)) * (Abs(NewStateData.Y(I)) - 3))
                                    Case 2
                                        NewStateData.X(I) = CShort(Sign(NewStateData.X(I)) * (Abs(NewStateData.X(I)) - 3))
                                    Case 3, 5
                                        NewStateData.X(I) = CShort(Sign(NewStateData.X(I)) * (Abs(NewStateData.X(I)) + 3))
                                    Case 4, 6
                                        NewStateData.Y(I) = CShort(Sign(NewStateData.Y(I)) * (Abs(NewStateData.Y(I)) + 3))
                                End Select
                            End If
                        Next I
                        ' Pattern = 5000 ends the search at the first matching pattern. If none
                        ' matches, the per-pass results are returned as they are.
                        Pattern = 5000
                        Done = True
                    End If
                Loop
            End If

            ' The found record is the one from the last pass danced.
            FoundInfoRec = CurrentFoundInfoRec
            If (ECR.DebugFlag AndAlso FoundInfoRec.FoundFlag) Then
                ExecDebug.ExecDebugOne("ExtrapolateC1Phantom", ECR, XeqMask, NewStateData, "C1 PHANTOM", 3)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
ExitSub:
        ExecuteCall1X.CallStackPop("ExtrapolateC1Phantom")
    End Sub


    Public Sub ExtrapolateCheckerboard(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, _
                                 ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, _
                                 ByRef NewStateData As DatabaseCsdsX.StateDataRecord, _
                                 ByRef PassedHandl() As Short, _
                                 ByRef PassedNHandl As Int32, _
                                 ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, _
                                 ByVal XeqMask As ExecuteCall1X.XEQ)

        ' Needs 8 dancers. Four movers get a fixed action chosen by Call_Id and are marked
        ' inactive. The four centers dance the rest of the call in a small setup: compact (1x4),
        ' spread (box) or diagonal (diamond), depending on Call_Id. They are then put back on the
        ' centers' starting spots.
        ExecuteCall1X.CalLStackPush("ExtrapolateCheckboard")

        Dim Dancer1 As Int32
        Dim DistortedFlag As Boolean
        Dim NHandl As Int32
        Dim MatchSpread, MatchCompact, MatchDiag As Boolean
        Dim SortPrev(4), SortNext(4) As Int32
        Dim WasC1Phantom As Boolean
        Dim Coord As Int32
        Dim Facing As Short
        Dim ListPtr, Dancer2, Dancer3, Dancer4 As Int32
        Dim CenterList(4) As Int32
        Dim MoverList(4), BoxOrder(4) As Int32
        Dim Call_Id As Short
        Dim SpotIndex As Int32
        Dim CenterCount, OuterCount, Dancer, LeftCount, RightCount, SwapTemp, J, K As Int32
        Dim Ok As Boolean
        Dim ColBrk(MAX_N_HANDL) As Short
        Dim ResultSD, SmallSD As DatabaseCsdsX.StateDataRecord
        SmallSD.Initialize()
        ResultSD.Initialize()
        Dim LongAxisIndicator As Int32
        Dim LeftList(2) As Int32
        Dim NumTokens As Int32
        Dim OrigX(4), OrigY(4) As Int32
        Dim OuterList(4) As Int32
        Dim RightList(2) As Int32
        Dim SortKey(4) As Int32
        Dim AllGood As Boolean
        Dim InputXeq As ExecuteCall1X.XEQ
        Dim XAxis As Boolean
        Dim SpreadX(4), SpreadY(4) As Int32
        Dim CompactX(4), CompactY(4) As Int32
        Dim DiagX(4), DiagY(4) As Int32
        Dim BoxX(4), BoxY(4) As Int32
        Dim CurX, CurY As Int32

        Try
            ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400113)
            Call_Id = PassedHandl(1)
            NumTokens = 1
            Select Case Call_Id
                ' With these second tokens the routine keeps the same mover action but gives the
                ' centers the compact layout instead of the diagonal one. 1527 becomes 227, 1877
                ' becomes 1562 and 1878 becomes 1563.
                Case 1527, 1877, 1878
                    NumTokens = 2
                    Select Case PassedHandl(2)
                        Case 1540, 1596, 1597
                            Select Case Call_Id
                                Case 1527
                                    Call_Id = 227
                                Case 1877
                                    Call_Id = 1562
                                Case 1878
                                    Call_Id = 1563
                            End Select
                    End Select
            End Select

            If (PassedStateData.NDancer <> 8) Then GoTo ExitSub
            InputXeq = XeqMask
            ExecuteCallSupportRout.RemoveLeadingTokens(NumTokens, PassedHandl, PassedNHandl, ColBrk, NHandl)

            LongAxisIndicator = StateDataRoutinesX.StateDataToLongAxisIndicator(PassedStateData)

            ' A LongAxisIndicator of 0 is only accepted as C1 phantoms. Dancers at (±2, ±1 or ±3)
            ' go in OuterList, and dancers at (±1 or ±3, ±2) in CenterList.
            If (LongAxisIndicator = 0) Then
                If (Not FormationIsX.FormationIsC1Phantoms(PassedStateData)) Then GoTo ExitSub
                WasC1Phantom = True
                CenterCount = 0
                OuterCount = 0
                For Dancer = 1 To PassedStateData.NDancer
                    Coord = Abs(PassedStateData.X(Dancer))
                    If (Coord = 2) Then
                        Coord = Abs(PassedStateData.Y(Dancer))
                        If (Coord = 1 Or Coord = 3) Then
                            OuterCount += 1
                            If (OuterCount <= 4) Then OuterList(OuterCount) = Dancer
                        End If
                    ElseIf (Coord = 1 Or Coord = 3) Then
                        Coord = Abs(PassedStateData.Y(Dancer))
                        If (Coord = 2) Then
                            CenterCount += 1
                            If (CenterCount <= 4) Then CenterList(CenterCount) = Dancer
                        End If
                    End If
                Next Dancer
                If (CenterCount <> 4) Or (OuterCount <> 4) Then GoTo ExitSub

                ' Outers at X = -2 must face 2 and those at X = 2 must face 0. If not, the two
                ' lists swap and the outers are tested on the Y axis instead: Y = -2 facing 1, Y =
                ' 2 facing 3. A second failure ends the routine.
                XAxis = True
                AllGood = True
                For J = 1 To 4
                    Dancer = OuterList(J)
                    Coord = PassedStateData.X(Dancer)
                    If (Coord = -2) Then
                        If (PassedStateData.Facing(Dancer) <> 2) Then AllGood = False
                    ElseIf (Coord = 2) Then
                        If (PassedStateData.Facing(Dancer) <> 0) Then AllGood = False
                    Else
                        AllGood = False
                    End If
                Next J

                If (Not AllGood) Then
                    XAxis = False
                    For J = 1 To 4
                        K = OuterList(J)
                        OuterList(J) = CenterList(J)
                        CenterList(J) = K
                    Next J
                    AllGood = True
                    For J = 1 To 4
                        Dancer = OuterList(J)
                        Coord = PassedStateData.Y(Dancer)
                        If (Coord = -2) Then
                            If (PassedStateData.Facing(Dancer) <> 1) Then AllGood = False
                        ElseIf (Coord = 2) Then
                            If (PassedStateData.Facing(Dancer) <> 3) Then AllGood = False
                        Else
                            AllGood = False
                        End If
                    Next J
                    If (Not AllGood) Then GoTo ExitSub
                End If

                ' With XAxis, a center at Y = 2 may not face 3 and one at Y = -2 may not face 1.
                ' Otherwise, X = 2 may not face 0 and X = -2 may not face 2.
                AllGood = True
                If (XAxis) Then
                    For J = 1 To 4
                        Dancer = CenterList(J)
                        Coord = PassedStateData.Y(Dancer)
                        If (Coord = 2) Then
                            If (PassedStateData.Facing(Dancer) = 3) Then AllGood = False
                        ElseIf (Coord = -2) Then
                            If (PassedStateData.Facing(Dancer) = 1) Then AllGood = False
                        Else
                            AllGood = False
                        End If
                    Next J
                Else
                    For J = 1 To 4
                        Dancer = CenterList(J)
                        Coord = PassedStateData.X(Dancer)
                        If (Coord = 2) Then
                            If (PassedStateData.Facing(Dancer) = 0) Then AllGood = False
                        ElseIf (Coord = -2) Then
                            If (PassedStateData.Facing(Dancer) = 2) Then AllGood = False
                        Else
                            AllGood = False
                        End If
                    Next J
                End If
                If (Not AllGood) Then GoTo ExitSub

                ' Outers are split by the sign of their coordinate. At most two are stored per
                ' side.
                LeftCount = 0
                RightCount = 0
                For J = 1 To 4
                    Dancer = OuterList(J)
                    If (XAxis) Then
                        Coord = PassedStateData.X(Dancer)
                    Else
                        Coord = PassedStateData.Y(Dancer)
                    End If
                    If (Coord = -2) Then
                        LeftCount += 1
                        If (LeftCount <= 2) Then LeftList(LeftCount) = Dancer
                    ElseIf (Coord = 2) Then
                        RightCount += 1
                        If (RightCount <= 2) Then RightList(RightCount) = Dancer
                    End If
                Next J
            Else
                ' Otherwise every dancer must be at ±1 on Y when XAxis, else on X. A dancer on the
                ' -1 side facing 1 (2 when not XAxis), or on the +1 side facing 3 (0 when not
                ' XAxis), is a mover. Everyone else is a center.
                XAxis = (LongAxisIndicator = 1)
                WasC1Phantom = False
                For Dancer = 1 To PassedStateData.NDancer
                    If (XAxis) Then
                        Coord = PassedStateData.Y(Dancer)
                    Else
                        Coord = PassedStateData.X(Dancer)
                    End If
                    If (Abs(Coord) <> 1) Then GoTo ExitSub
                Next Dancer

                LeftCount = 0
                RightCount = 0
                CenterCount = 0
                For Dancer = 1 To PassedStateData.NDancer
                    If (XAxis) Then
                        Coord = PassedStateData.Y(Dancer)
                    Else
                        Coord = PassedStateData.X(Dancer)
                    End If
                    Facing = PassedStateData.Facing(Dancer)
                    Ok = False
                    If (Coord = -1) Then
                        If (XAxis) Then
                            If (Facing = 1) Then Ok = True
                        ElseIf (Facing = 2) Then
                            Ok = True
                        End If
                        If (Ok) Then
                            LeftCount += 1
                            If (LeftCount <= 2) Then LeftList(LeftCount) = Dancer
                        End If
                    Else
                        If (XAxis) Then
                            If (Facing = 3) Then Ok = True
                        ElseIf (Facing = 0) Then
                            Ok = True
                        End If
                        If (Ok) Then
                            RightCount += 1
                            If (RightCount <= 2) Then RightList(RightCount) = Dancer
                        End If
                    End If
                    If (Not Ok) Then
                        CenterCount += 1
                        If (CenterCount <= 4) Then CenterList(CenterCount) = Dancer
                    End If
                Next Dancer
            End If

            ' Exactly four centers, and two movers on each side, are required.
            If (CenterCount <> 4) OrElse (LeftCount <> 2) OrElse (RightCount <> 2) Then GoTo ExitSub

            ' MoverList is ordered left1, left2, right1, right2. FindDistortedBox returns BoxOrder
            ' as indices into it, and every mover move below is written in that order.
            For K = 1 To 4
                Select Case K
                    Case 1
                        Dancer1 = LeftList(1)
                    Case 2
                        Dancer1 = LeftList(2)
                    Case 3
                        Dancer1 = RightList(1)
                    Case 4
                        Dancer1 = RightList(2)
                End Select
                MoverList(K) = Dancer1
                BoxX(K) = PassedStateData.X(Dancer1)
                BoxY(K) = PassedStateData.Y(Dancer1)
            Next K

            ExecuteCallSupportRout.FindDistortedBox(BoxX, BoxY, BoxOrder, DistortedFlag)

            ' Movers are finished here by hand, so they are marked inactive and keep their couple
            ' and sex.
            For K = 1 To 4
                Dancer1 = MoverList(K)
                NewStateData.Active(Dancer1) = False
                NewStateData.Couple(Dancer1) = PassedStateData.Couple(Dancer1)
                NewStateData.Sex(Dancer1) = PassedStateData.Sex(Dancer1)
            Next K

            ' For C1 phantoms the mover moves use the opposite axis sense. It is flipped back
            ' before the centers are laid out.
            If (WasC1Phantom) Then XAxis = Not XAxis

            ' Roll 1 and 255 are the same pair of values ExtrapolateCounterRotate writes for its
            ' two turning directions. This group swaps BoxOrder 1 with 2 and 3 with 4, and both
            ' dancers of a pair take the same facing.
            Select Case Call_Id
                Case 227, 228, 1527
                    If (XAxis) Then
                        Dancer1 = MoverList(BoxOrder(1))
                        Dancer2 = MoverList(BoxOrder(2))
                        NewStateData.Facing(Dancer1) = 3
                        NewStateData.Facing(Dancer2) = 3
                        NewStateData.Roll(Dancer1) = 255
                        NewStateData.Roll(Dancer2) = 1
                        NewStateData.X(Dancer1) = PassedStateData.X(Dancer2)
                        NewStateData.Y(Dancer1) = PassedStateData.Y(Dancer2)
                        NewStateData.X(Dancer2) = PassedStateData.X(Dancer1)
                        NewStateData.Y(Dancer2) = PassedStateData.Y(Dancer1)

                        Dancer1 = MoverList(BoxOrder(3))
                        Dancer2 = MoverList(BoxOrder(4))
                        NewStateData.Facing(Dancer1) = 1
                        NewStateData.Facing(Dancer2) = 1
                        NewStateData.Roll(Dancer1) = 255
                        NewStateData.Roll(Dancer2) = 1
                        NewStateData.X(Dancer1) = PassedStateData.X(Dancer2)
                        NewStateData.Y(Dancer1) = PassedStateData.Y(Dancer2)
                        NewStateData.X(Dancer2) = PassedStateData.X(Dancer1)
                        NewStateData.Y(Dancer2) = PassedStateData.Y(Dancer1)
                    Else
                        Dancer1 = MoverList(BoxOrder(4))
                        Dancer2 = MoverList(BoxOrder(1))
                        NewStateData.Facing(Dancer1) = 2
                        NewStateData.Facing(Dancer2) = 2
                        NewStateData.Roll(Dancer1) = 255
                        NewStateData.Roll(Dancer2) = 1
                        NewStateData.X(Dancer1) = PassedStateData.X(Dancer2)
                        NewStateData.Y(Dancer1) = PassedStateData.Y(Dancer2)
                        NewStateData.X(Dancer2) = PassedStateData.X(Dancer1)
                        NewStateData.Y(Dancer2) = PassedStateData.Y(Dancer1)

                        Dancer1 = MoverList(BoxOrder(2))
                        Dancer2 = MoverList(BoxOrder(3))
                        NewStateData.Facing(Dancer1) = 0
                        NewStateData.Facing(Dancer2) = 0
                        NewStateData.Roll(Dancer1) = 255
                        NewStateData.Roll(Dancer2) = 1
                        NewStateData.X(Dancer1) = PassedStateData.X(Dancer2)
                        NewStateData.Y(Dancer1) = PassedStateData.Y(Dancer2)
                        NewStateData.X(Dancer2) = PassedStateData.X(Dancer1)
                        NewStateData.Y(Dancer2) = PassedStateData.Y(Dancer1)
                    End If

                ' All four movers shift one place, all with roll 1. The dancer at BoxOrder(1)
                ' takes the spot of BoxOrder(4), 2 takes 1's spot, 3 takes 2's and 4 takes 3's.
                Case 1562, 1567, 1877
                    Dancer1 = MoverList(BoxOrder(1))
                    Dancer2 = MoverList(BoxOrder(2))
                    Dancer3 = MoverList(BoxOrder(3))
                    Dancer4 = MoverList(BoxOrder(4))
                    If (XAxis) Then
                        NewStateData.Facing(Dancer1) = 1
                        NewStateData.Facing(Dancer2) = 3
                        NewStateData.Facing(Dancer3) = 3
                        NewStateData.Facing(Dancer4) = 1
                        NewStateData.Roll(Dancer1) = 1
                        NewStateData.Roll(Dancer2) = 1
                        NewStateData.Roll(Dancer3) = 1
                        NewStateData.Roll(Dancer4) = 1
                    Else
                        NewStateData.Facing(Dancer1) = 2
                        NewStateData.Facing(Dancer2) = 2
                        NewStateData.Facing(Dancer3) = 0
                        NewStateData.Facing(Dancer4) = 0
                        NewStateData.Roll(Dancer1) = 1
                        NewStateData.Roll(Dancer2) = 1
                        NewStateData.Roll(Dancer3) = 1
                        NewStateData.Roll(Dancer4) = 1
                    End If
                    NewStateData.X(Dancer1) = PassedStateData.X(Dancer4)
                    NewStateData.Y(Dancer1) = PassedStateData.Y(Dancer4)
                    NewStateData.X(Dancer2) = PassedStateData.X(Dancer1)
                    NewStateData.Y(Dancer2) = PassedStateData.Y(Dancer1)
                    NewStateData.X(Dancer3) = PassedStateData.X(Dancer2)
                    NewStateData.Y(Dancer3) = PassedStateData.Y(Dancer2)
                    NewStateData.X(Dancer4) = PassedStateData.X(Dancer3)
                    NewStateData.Y(Dancer4) = PassedStateData.Y(Dancer3)

                ' Swaps BoxOrder 1 with 4 and 2 with 3 when XAxis, else 1 with 2 and 4 with 3.
                ' Each pair ends with opposite facings and opposite rolls.
                Case 1563, 1587, 1878
                    If (XAxis) Then
                        Dancer1 = MoverList(BoxOrder(1))
                        Dancer2 = MoverList(BoxOrder(4))
                        NewStateData.Facing(Dancer1) = 1
                        NewStateData.Facing(Dancer2) = 3
                        NewStateData.Roll(Dancer1) = 1
                        NewStateData.Roll(Dancer2) = 255
                        NewStateData.X(Dancer1) = PassedStateData.X(Dancer2)
                        NewStateData.Y(Dancer1) = PassedStateData.Y(Dancer2)
                        NewStateData.X(Dancer2) = PassedStateData.X(Dancer1)
                        NewStateData.Y(Dancer2) = PassedStateData.Y(Dancer1)

                        Dancer1 = MoverList(BoxOrder(2))
                        Dancer2 = MoverList(BoxOrder(3))
                        NewStateData.Facing(Dancer1) = 1
                        NewStateData.Facing(Dancer2) = 3
                        NewStateData.Roll(Dancer1) = 255
                        NewStateData.Roll(Dancer2) = 1
                        NewStateData.X(Dancer1) = PassedStateData.X(Dancer2)
                        NewStateData.Y(Dancer1) = PassedStateData.Y(Dancer2)
                        NewStateData.X(Dancer2) = PassedStateData.X(Dancer1)
                        NewStateData.Y(Dancer2) = PassedStateData.Y(Dancer1)
                    Else
                        Dancer1 = MoverList(BoxOrder(1))
                        Dancer2 = MoverList(BoxOrder(2))
                        NewStateData.Facing(Dancer1) = 0
                        NewStateData.Facing(Dancer2) = 2
                        NewStateData.Roll(Dancer1) = 255
                        NewStateData.Roll(Dancer2) = 1
                        NewStateData.X(Dancer1) = PassedStateData.X(Dancer2)
                        NewStateData.Y(Dancer1) = PassedStateData.Y(Dancer2)
                        NewStateData.X(Dancer2) = PassedStateData.X(Dancer1)
                        NewStateData.Y(Dancer2) = PassedStateData.Y(Dancer1)

                        Dancer1 = MoverList(BoxOrder(4))
                        Dancer2 = MoverList(BoxOrder(3))
                        NewStateData.Facing(Dancer1) = 0
                        NewStateData.Facing(Dancer2) = 2
                        NewStateData.Roll(Dancer1) = 1
                        NewStateData.Roll(Dancer2) = 255
                        NewStateData.X(Dancer1) = PassedStateData.X(Dancer2)
                        NewStateData.Y(Dancer1) = PassedStateData.Y(Dancer2)
                        NewStateData.X(Dancer2) = PassedStateData.X(Dancer1)
                        NewStateData.Y(Dancer2) = PassedStateData.Y(Dancer1)
                    End If
            End Select

            NewStateData.RotationValue = PassedStateData.RotationValue
            NewStateData.NDancer = PassedStateData.NDancer
            NewStateData.OrigNDancer = PassedStateData.OrigNDancer

            If (WasC1Phantom) Then XAxis = Not XAxis

            ' For C1 phantoms the centers' ±2 coordinates are squeezed to ±1. All three candidate
            ' layouts are then built from the same start.
            For J = 1 To 4
                Dancer = CenterList(J)
                CurX = PassedStateData.X(Dancer)
                CurY = PassedStateData.Y(Dancer)
                If (WasC1Phantom) Then
                    If (CurX = 2) Then
                        CurX = 1
                    ElseIf (CurX = -2) Then
                        CurX = -1
                    End If
                    If (CurY = 2) Then
                        CurY = 1
                    ElseIf (CurY = -2) Then
                        CurY = -1
                    End If
                End If
                SpreadX(J) = CurX
                SpreadY(J) = CurY
                CompactX(J) = CurX
                CompactY(J) = CurY
                DiagX(J) = CurX
                DiagY(J) = CurY
            Next J

            ' Spread layout: two centers sharing a short-axis coordinate get -1 and 1 on the long
            ' axis, in order. Example with XAxis: (-3, 1), (3, 1), (-1, -1), (1, -1) become (-1,
            ' 1), (1, 1), (-1, -1), (1, -1), a box.
            For J = 1 To 3
                For K = J + 1 To 4
                    If (XAxis) Then
                        If (SpreadY(J) = SpreadY(K)) Then
                            If (SpreadX(J) < SpreadX(K)) Then
                                SpreadX(J) = -1
                                SpreadX(K) = 1
                            Else
                                SpreadX(J) = 1
                                SpreadX(K) = -1
                            End If
                        End If
                    ElseIf (SpreadX(J) = SpreadX(K)) Then
                        If (SpreadY(J) < SpreadY(K)) Then
                            SpreadY(J) = -1
                            SpreadY(K) = 1
                        Else
                            SpreadY(J) = 1
                            SpreadY(K) = -1
                        End If
                    End If
                Next K
            Next J

            ' Compact layout: centers taken in sort order along the long axis go to -3, -1, 1, 3
            ' on that axis and 0 on the other, forming a 1x4.
            For K = 1 To 4
                If (XAxis) Then
                    SortKey(K) = CompactX(K)
                Else
                    SortKey(K) = CompactY(K)
                End If
            Next K
            QI4SORTX.QI4Sort(SortKey, 4, SortNext, SortPrev)
            ListPtr = SortNext(0)
            For K = 1 To 4
                Coord = K * 2 - 5
                If (XAxis) Then
                    CompactX(ListPtr) = Coord
                    CompactY(ListPtr) = 0
                Else
                    CompactX(ListPtr) = 0
                    CompactY(ListPtr) = Coord
                End If
                ListPtr = SortNext(ListPtr)
            Next K

            ' Diagonal layout: centers are split by the sign of the short-axis coordinate, with 0
            ' counting as positive. When two fall on each side, the one nearer the center on the
            ' long axis becomes a diamond center at ±1 on the short axis. The other becomes a
            ' point at ±2 on the long axis. Example with XAxis: (-1, -1) becomes (0, -1) and (3,
            ' -1) becomes (2, 0). Any other split leaves the diagonal layout at the starting
            ' spots.
            LeftCount = 0
            RightCount = 0
            For K = 1 To 4
                If (XAxis) Then
                    Coord = DiagY(K)
                Else
                    Coord = DiagX(K)
                End If
                If (Coord < 0) Then
                    LeftCount += 1
                    If (LeftCount <= 2) Then LeftList(LeftCount) = K
                Else
                    RightCount += 1
                    If (RightCount <= 2) Then RightList(RightCount) = K
                End If
            Next K

            If (LeftCount = 2 AndAlso RightCount = 2) Then
                For K = 1 To 2
                    If (K = 1) Then
                        Dancer1 = LeftList(1)
                        Dancer2 = LeftList(2)
                    Else
                        Dancer1 = RightList(1)
                        Dancer2 = RightList(2)
                    End If
                    If (XAxis) Then
                        If (Abs(DiagX(Dancer1)) > Abs(DiagX(Dancer2))) Then
                            SwapTemp = Dancer1
                            Dancer1 = Dancer2
                            Dancer2 = SwapTemp
                        End If
                        DiagX(Dancer1) = 0
                        DiagY(Dancer1) = CShort(Sign(DiagY(Dancer1)))
                        DiagX(Dancer2) = CShort(Sign(DiagX(Dancer2)) * 2)
                        DiagY(Dancer2) = 0
                    Else
                        If (Abs(DiagY(Dancer1)) > Abs(DiagY(Dancer2))) Then
                            SwapTemp = Dancer1
                            Dancer1 = Dancer2
                            Dancer2 = SwapTemp
                        End If
                        DiagX(Dancer1) = CShort(Sign(DiagX(Dancer1)))
                        DiagY(Dancer1) = 0
                        DiagX(Dancer2) = 0
                        DiagY(Dancer2) = CShort(Sign(DiagY(Dancer2)) * 2)
                    End If
                Next K
            End If

            For J = 1 To 4
                Dancer = CenterList(J)
                SmallSD.Couple(J) = PassedStateData.Couple(Dancer)
                SmallSD.Sex(J) = PassedStateData.Sex(Dancer)
                SmallSD.Facing(J) = PassedStateData.Facing(Dancer)
                SmallSD.Roll(J) = PassedStateData.Roll(Dancer)
                SmallSD.Active(J) = True
                ' OrigX and OrigY keep each center's real spot. Results are mapped back through
                ' these, not through the small layout.
                OrigX(J) = PassedStateData.X(Dancer)
                OrigY(J) = PassedStateData.Y(Dancer)
            Next J
            SmallSD.NDancer = 4
            SmallSD.RotationValue = PassedStateData.RotationValue
            SmallSD.HexFlag = PassedStateData.HexFlag
            SmallSD.OrigNDancer = PassedStateData.OrigNDancer

            For J = 1 To 4
                Select Case Call_Id
                    Case 227, 1562, 1563
                        SmallSD.X(J) = CShort(CompactX(J))
                        SmallSD.Y(J) = CShort(CompactY(J))
                    Case 228, 1567, 1587
                        SmallSD.X(J) = CShort(SpreadX(J))
                        SmallSD.Y(J) = CShort(SpreadY(J))
                    Case 1527, 1877, 1878
                        SmallSD.X(J) = CShort(DiagX(J))
                        SmallSD.Y(J) = CShort(DiagY(J))
                End Select
            Next J

            If (ECR.DebugFlag) Then
                ECR.WhatStr = "CHECKER BOARD extrapolation"
            End If
            ExecuteCall1X.ExecuteCall(ECR, SmallSD, ResultSD, ColBrk, NHandl, FoundInfoRec, InputXeq)

            If (FoundInfoRec.FoundFlag) Then
                If (Abs(ResultSD.RotationValue) <> Abs(SmallSD.RotationValue)) Then
                    ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400125)
                End If

                ' The result is accepted if every dancer sits on some spot of one layout, not
                ' necessarily the layout that was sent.
                MatchSpread = True
                MatchCompact = True
                MatchDiag = True
                For Dancer = 1 To 4
                    AllGood = False
                    For J = 1 To 4
                        If (ResultSD.X(Dancer) = SpreadX(J) AndAlso ResultSD.Y(Dancer) = SpreadY(J)) Then AllGood = True
                    Next J
                    If (Not AllGood) Then MatchSpread = False

                    AllGood = False
                    For J = 1 To 4
                        If (ResultSD.X(Dancer) = CompactX(J) AndAlso ResultSD.Y(Dancer) = CompactY(J)) Then AllGood = True
                    Next J
                    If (Not AllGood) Then MatchCompact = False

                    AllGood = False
                    For J = 1 To 4
                        If (ResultSD.X(Dancer) = DiagX(J) AndAlso ResultSD.Y(Dancer) = DiagY(J)) Then AllGood = True
                    Next J
                    If (Not AllGood) Then MatchDiag = False
                Next Dancer

                If Not (MatchSpread Or MatchCompact Or MatchDiag) Then
                    ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400124)
                End If

                If (FoundInfoRec.FoundFlag) Then
                    For J = 1 To 4
                        Dancer = CenterList(J)
                        NewStateData.Couple(Dancer) = ResultSD.Couple(J)
                        NewStateData.Sex(Dancer) = ResultSD.Sex(J)
                        NewStateData.Facing(Dancer) = ResultSD.Facing(J)
                        NewStateData.Roll(Dancer) = ResultSD.Roll(J)
                        NewStateData.Active(Dancer) = ResultSD.Active(J)
                        ' The matching layout is looked for in the order spread, compact,
                        ' diagonal. A center ending on layout spot K takes the real starting spot
                        ' of the center that began on spot K, so the centers only trade their
                        ' original positions.
                        SpotIndex = 0
                        For K = 1 To 4
                            If (MatchSpread) Then
                                If (ResultSD.X(J) = SpreadX(K) AndAlso ResultSD.Y(J) = SpreadY(K)) Then SpotIndex = K
                            ElseIf (MatchCompact) Then
                                If (ResultSD.X(J) = CompactX(K) AndAlso ResultSD.Y(J) = CompactY(K)) Then SpotIndex = K
                            ElseIf (ResultSD.X(J) = DiagX(K) AndAlso ResultSD.Y(J) = DiagY(K)) Then
                                SpotIndex = K
                            End If
                        Next K
                        NewStateData.X(Dancer) = CShort(OrigX(SpotIndex))
                        NewStateData.Y(Dancer) = CShort(OrigY(SpotIndex))
                    Next J
                    NewStateData.RotationValue = ResultSD.RotationValue
                End If
            End If

            If (ECR.DebugFlag AndAlso FoundInfoRec.FoundFlag) Then
                ExecDebug.ExecDebugOne("ExtrapolateCheckboard", ECR, XeqMask, NewStateData, "CHECKERBOARD", 3)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
ExitSub:
        ExecuteCall1X.CallStackPop("ExtrapolateCheckboard")
    End Sub


    Public Sub ExtrapolateConcentric(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, _
                                 ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, _
                                 ByRef NewStateData As DatabaseCsdsX.StateDataRecord, _
                                 ByRef PassedHandl() As Short, _
                                 ByRef PassedNHandl As Int32, _
                                 ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, _
                                 ByVal XeqMask As ExecuteCall1X.XEQ)

        ' Splits the dancers into two groups, dances the call separately on each, and puts the
        ' second group back outside the first. Call_Id 255 and 312 need 8 dancers and split off
        ' the four farthest, trying up to three ways to pick them. 956 and 959 need 4 dancers and
        ' split off two. The designation ids take a second token naming the dancers to move, and
        ' 1761 first turns a diamond into a quarter tag. 312 and 959 swap the roles of the groups
        ' after dancing. Any other Call_Id leaves NumTries at 0 and returns with nothing found.
        ExecuteCall1X.CalLStackPush("ExtrapolateConcentric")

        Dim CurrentFoundInfoRec As ExecuteCall1X.FoundInfoRecord
        Dim GroupNDancer, NHandl, MaxX, MaxY, MinX, MinY As Int32
        Dim RotationGroup1, RotationGroup2, NumGroups, NumIds, NumTries, CenterPairs As Int32
        Dim InGroup, DiamondToQTag As Boolean
        Dim OverallAxisValue As Int32
        Dim DescNext(16) As Int32
        Dim SpreadX(16) As Boolean
        Dim SpreadY(16) As Boolean
        Dim AcrossAxis As Boolean
        Dim Coord As Int32
        Dim GroupDancers(16) As Int32
        Dim SortKey(16) As Short
        Dim EndsInBox(2) As Boolean
        Dim Call_Id, AxisGroup As Short
        Dim AscNext(16) As Int32
        Dim Group2Flag(16) As Boolean
        Dim GroupLongAxis(2) As EnumAxisType
        Dim I As Int32
        Dim IdList(16) As Int32
        Dim GroupNum, Axis, ListPtr, Choice, J, PrevChoice As Int32
        Dim AlongAxis As Boolean
        Dim ColBrk(MAX_N_HANDL) As Short
        Dim GroupResult, WorkSD, GroupSD As DatabaseCsdsX.StateDataRecord
        GroupSD.Initialize()
        GroupResult.Initialize()
        WorkSD.Initialize()
        Dim FirstAxis, LastAxis, MatchCount, MaxNeg, MaxNegX, MaxNegY As Int32
        Dim InnerTie(16) As Boolean
        Dim MinPos, MinPosX, MinPosY, NumTokens As Int32
        Dim ByDesignation As Boolean
        Dim OverallLongAxis As EnumAxisType
        Dim StartsInBox(2) As Boolean
        Dim SwapFlag As Boolean
        Dim InputXeq As ExecuteCall1X.XEQ
        Dim ChoiceOk(3) As Boolean
        Dim Count As Int32
        Dim Dbg As Boolean
        Dim GroupChoice(,) As Boolean
        Dim Opposite() As Short
        Dim DebugText As String
        Dim SwapAxis As EnumAxisType

        Try
            Dbg = False
            If (Dbg Or ECR.DebugFlag) Then
                ExecDebug.ExecDebugRoutineEnter(Dbg, "ExtrapolateConcentric", PassedStateData, PassedHandl, PassedNHandl, XeqMask)
            End If
            ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400127)
            Call_Id = PassedHandl(1)
            NumTokens = 1
            ByDesignation = False
            DiamondToQTag = False

            Select Case Call_Id
                Case 255, 312
                    If (PassedStateData.NDancer <> 8) Then GoTo ExitSub
                    CenterPairs = 2
                    NumTries = 3
                Case 956, 959
                    If (PassedStateData.NDancer <> 4) Then GoTo ExitSub
                    CenterPairs = 1
                    NumTries = 1
                Case 1437, 1476, 1760, 1761, 1767, 1792
                    If (Call_Id = 1761) Then DiamondToQTag = True
                    NumTokens = 2
                    ByDesignation = True
                    Call_Id = 255
                    NumTries = 1
            End Select

            InputXeq = XeqMask
            If (ECR.DebugFlag) Then
                ECR.WhatStr = "CONCENTRIC extrapolation"
            End If
            ExecuteCallSupportRout.RemoveLeadingTokens(NumTokens, PassedHandl, PassedNHandl, ColBrk, NHandl)

            For Choice = 1 To NumTries
                ChoiceOk(Choice) = True
            Next Choice

            WorkSD = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)
            If (DiamondToQTag) Then
                Adjustments.AdjustDiamondToQuarterTag(WorkSD, 1)
            End If

            ' Phantoms take the facing opposite to the dancer across from them.
            ReDim Opposite(WorkSD.NDancer)
            PRFROUT2X.GetOppositeArray(WorkSD.X, WorkSD.Y, Opposite, WorkSD.NDancer)
            For J = 1 To WorkSD.NDancer
                ' Only phantoms with a dancer across from them change. Opposite(J) = -1 means
                ' there is none.
                If (WorkSD.Facing(J) = 129 AndAlso Opposite(J) <> -1) Then
                    WorkSD.Facing(J) = CsdsMiscX.FacingGetOpposite(WorkSD.Facing(Opposite(J)))
                End If
            Next J

            StateDataRoutinesX.StateDataGetMinMaxXY(WorkSD, MinX, MaxX, MinY, MaxY)
            ' The long axis is chosen by span. X from -7 to 7 against Y from -1 to 1 gives 14 - 2
            ' > 0, so X. Equal spans give None.
            Select Case MaxX - MinX - (MaxY - MinY)
                Case Is > 0
                    OverallLongAxis = EnumAxisType.X
                Case Is < 0
                    OverallLongAxis = EnumAxisType.Y
                Case Else
                    OverallLongAxis = EnumAxisType.None
            End Select
            OverallAxisValue = CShort(OverallLongAxis)

            For I = 1 To WorkSD.NDancer
                InnerTie(I) = False
                ' Squared distance from the center. Every dancer tied for the smallest value is
                ' marked InnerTie. The count guard ends the routine if the tie walk runs past 20
                ' steps.
                SortKey(I) = WorkSD.X(I) * WorkSD.X(I) + WorkSD.Y(I) * WorkSD.Y(I)
            Next I
            QISORTX.QISort(SortKey, WorkSD.NDancer, AscNext, DescNext)

            Count = 0
            ListPtr = AscNext(0)
            InnerTie(ListPtr) = True
            Do While (SortKey(ListPtr) = SortKey(AscNext(ListPtr)))
                ListPtr = AscNext(ListPtr)
                InnerTie(ListPtr) = True
                Count += 1
                If (Count > 20) Then GoTo ExitSub
            Loop

            ReDim GroupChoice(3, 16)
            For Choice = 1 To 3
                For I = 1 To WorkSD.NDancer
                    GroupChoice(Choice, I) = False
                Next I
            Next Choice

            If (ByDesignation) Then
                MODHANDLX.IdDancersFromHandleList(PassedHandl, PassedNHandl, WorkSD, IdList, NumIds, NumGroups)
                If (NumGroups <> 1) Then GoTo ExitSub
                Choice = 1
                For I = 1 To NumIds
                    GroupChoice(Choice, IdList(I)) = True
                Next I

                StartsInBox(1) = False
                If (WorkSD.NDancer - NumIds = 4) Then
                    For I = 1 To WorkSD.NDancer
                        Group2Flag(I) = False
                    Next I
                    For I = 1 To NumIds
                        Group2Flag(IdList(I)) = True
                    Next I
                    J = 0
                    For I = 1 To WorkSD.NDancer
                        If (Not Group2Flag(I)) Then
                            J += 1
                            GroupSD.X(J) = WorkSD.X(I)
                            GroupSD.Y(J) = WorkSD.Y(I)
                        End If
                    Next I
                    GroupSD.NDancer = CShort(J)
                    StartsInBox(1) = FormationIsX.FormationIsBox(GroupSD)
                End If
                EndsInBox(1) = StartsInBox(1)
            Else
                ' Choice 1 puts the CenterPairs * 2 farthest dancers in group 2. It is dropped
                ' when the last one picked ties with the next, since the split would then be
                ' arbitrary.
                Choice = 1
                ListPtr = 0
                For I = 1 To CenterPairs * 2
                    ListPtr = DescNext(ListPtr)
                    GroupChoice(Choice, ListPtr) = True
                Next I
                If (SortKey(ListPtr) = SortKey(DescNext(ListPtr))) Then ChoiceOk(Choice) = False

                ' Choices 2 and 3 split by |X| and by |Y|. When the overall long axis is X, the
                ' |X| split is choice 2, otherwise choice 3, so the long-axis split is tried
                ' before the other one. A split is dropped on a boundary tie, when it matches an
                ' earlier choice dancer for dancer, or when it would send an innermost dancer to
                ' the outside group.
                If (PassedStateData.NDancer = 8) Then
                    If (OverallAxisValue = -1) Then
                        AxisGroup = 2
                    Else
                        AxisGroup = 3
                    End If

                    Choice = AxisGroup
                    For I = 1 To WorkSD.NDancer
                        SortKey(I) = Abs(WorkSD.X(I))
                    Next I
                    QISORTX.QISort(SortKey, WorkSD.NDancer, AscNext, DescNext)
                    ListPtr = 0
                    For I = 1 To CenterPairs * 2
                        ListPtr = DescNext(ListPtr)
                        GroupChoice(Choice, ListPtr) = True
                    Next I
                    If (SortKey(ListPtr) = SortKey(DescNext(ListPtr))) Then
                        ChoiceOk(Choice) = False
                    Else
                        For PrevChoice = 1 To Choice - 1
                            MatchCount = 0
                            For I = 1 To WorkSD.NDancer
                                If (GroupChoice(PrevChoice, I) = GroupChoice(Choice, I)) Then MatchCount += 1
                            Next I
                            If (MatchCount = WorkSD.NDancer) Then ChoiceOk(Choice) = False
                        Next PrevChoice
                        For I = 1 To WorkSD.NDancer
                            If (InnerTie(I) AndAlso GroupChoice(Choice, I)) Then ChoiceOk(Choice) = False
                        Next I
                    End If

                    Choice = 5 - AxisGroup
                    For I = 1 To WorkSD.NDancer
                        SortKey(I) = Abs(WorkSD.Y(I))
                    Next I
                    QISORTX.QISort(SortKey, WorkSD.NDancer, AscNext, DescNext)
                    ListPtr = 0
                    For I = 1 To CenterPairs * 2
                        ListPtr = DescNext(ListPtr)
                        GroupChoice(Choice, ListPtr) = True
                    Next I
                    If (SortKey(ListPtr) = SortKey(DescNext(ListPtr))) Then
                        ChoiceOk(Choice) = False
                    Else
                        For PrevChoice = 1 To Choice - 1
                            MatchCount = 0
                            For I = 1 To WorkSD.NDancer
                                If (GroupChoice(PrevChoice, I) = GroupChoice(Choice, I)) Then MatchCount += 1
                            Next I
                            If (MatchCount = WorkSD.NDancer) Then ChoiceOk(Choice) = False
                        Next PrevChoice
                        For I = 1 To WorkSD.NDancer
                            If (InnerTie(I) AndAlso GroupChoice(Choice, I)) Then ChoiceOk(Choice) = False
                        Next I
                    End If
                End If
            End If

            Choice = 0
' Every failure below jumps back here to try the next usable choice. Running out of choices ends
' the routine.
NextChoice:
            Choice += 1
            If (Choice > NumTries) Then GoTo ExitSub
            If (Not ChoiceOk(Choice)) Then GoTo NextChoice

            For I = 1 To WorkSD.NDancer
                Group2Flag(I) = GroupChoice(Choice, I)
            Next I

            ' With a designation only group 2, the named dancers, is danced. Everyone else starts
            ' as an inactive copy of WorkSD and keeps that spot, and RotationGroup1 is the
            ' starting rotation.
            If (ByDesignation) Then
                GroupNum = 1
                RotationGroup1 = WorkSD.RotationValue
                NewStateData = DatabaseCsdsX.CopyOfStateDataRecord(WorkSD)
                StateDataRoutinesX.StateDataSetAllActive(NewStateData, False)
                GoTo CheckGroup
            End If
            GroupNum = 0
            GoTo CheckGroup

NextGroup:
            GroupNum += 1
            GroupNDancer = 0
            ' Group 1 is the dancers not in Group2Flag; group 2 is those in it.
            For I = 1 To WorkSD.NDancer
                InGroup = False
                If (GroupNum = 1) Then
                    If (Not Group2Flag(I)) Then InGroup = True
                ElseIf (Group2Flag(I)) Then
                    InGroup = True
                End If
                If (InGroup) Then
                    GroupNDancer += 1
                    GroupDancers(GroupNDancer) = I
                End If
            Next I

            For J = 1 To GroupNDancer
                StateDataRoutinesX.StateDataAssignItem(GroupSD, J, WorkSD, GroupDancers(J))
                GroupSD.Active(J) = True
            Next J
            GroupSD.RotationValue = WorkSD.RotationValue
            GroupSD.CircularFlag = WorkSD.CircularFlag
            GroupSD.HexFlag = WorkSD.HexFlag
            GroupSD.OrigNDancer = WorkSD.OrigNDancer
            GroupSD.NDancer = CShort(GroupNDancer)

            StateDataRoutinesX.StateDataGetMinMaxXY(GroupSD, MinX, MaxX, MinY, MaxY)
            Select Case MaxX - MinX - (MaxY - MinY)
                Case Is > 0
                    GroupLongAxis(GroupNum) = EnumAxisType.X
                Case Is < 0
                    GroupLongAxis(GroupNum) = EnumAxisType.Y
                Case Else
                    GroupLongAxis(GroupNum) = EnumAxisType.None
            End Select

            If (GroupNum = 2) Then
                ' Pull the outside group in next to the center.
                FirstAxis = 1
                LastAxis = 2
                ' On each axis the smallest positive coordinate moves to 1 and the largest
                ' negative one to -1, keeping the gaps, while zero stays. Example: X values -7,
                ' -5, 5, 7 become -3, -1, 1, 3.
                For Axis = FirstAxis To LastAxis
                    MinPos = 10000
                    MaxNeg = -10000
                    For J = 1 To GroupNDancer
                        If (Axis = 1) Then
                            Coord = GroupSD.X(J)
                        Else
                            Coord = GroupSD.Y(J)
                        End If
                        If (Coord > 0) Then
                            If (Coord < MinPos) Then MinPos = Coord
                        ElseIf (Coord < 0 AndAlso Coord > MaxNeg) Then
                            MaxNeg = Coord
                        End If
                    Next J
                    For J = 1 To GroupNDancer
                        If (Axis = 1) Then
                            Coord = GroupSD.X(J)
                        Else
                            Coord = GroupSD.Y(J)
                        End If
                        If (Coord > 0) Then
                            Coord = Coord - MinPos + 1
                        ElseIf (Coord < 0) Then
                            Coord = Coord - MaxNeg - 1
                        End If
                        If (Axis = 1) Then
                            GroupSD.X(J) = CShort(Coord)
                        Else
                            GroupSD.Y(J) = CShort(Coord)
                        End If
                    Next J
                Next Axis
            End If

            If (Dbg) Then
                DebugText = "Group " & GroupNum & vbCrLf & "OverallLongAxis = " & OverallLongAxis.ToString() & _
                            vbCrLf & "GroupLongAxis = " & GroupLongAxis(GroupNum).ToString()
                ExecDebug.ExecDebugOne("ExtrapolateConcentric", ECR, XeqMask, GroupSD, DebugText, 1)
            End If

            ' Only a 4-dancer group can count as starting in a box. An empty group moves on to the
            ' next choice.
            StartsInBox(GroupNum) = False
            If (GroupNDancer = 4) Then
                StartsInBox(GroupNum) = FormationIsX.FormationIsBox(GroupSD)
            End If
            If (GroupNDancer = 0) Then GoTo NextChoice

            ExecuteCall1X.ExecuteCall(ECR, GroupSD, GroupResult, ColBrk, NHandl, CurrentFoundInfoRec, InputXeq)
            ' A group the call cannot do moves on to the next choice rather than ending the
            ' routine.
            If (Not CurrentFoundInfoRec.FoundFlag) Then GoTo NextChoice

            If (GroupNum = 1) Then
                RotationGroup1 = GroupResult.RotationValue
            Else
                RotationGroup2 = GroupResult.RotationValue
            End If
            For J = 1 To GroupNDancer
                StateDataRoutinesX.StateDataAssignItem(NewStateData, GroupDancers(J), GroupResult, J)
            Next J

CheckGroup:
            ' Runs NextGroup until both groups are done.
            If (GroupNum < 2) Then GoTo NextGroup

            ' The two groups must agree on the magnitude of their rotation. A mismatch ends the
            ' routine instead of trying another choice.
            If (Abs(RotationGroup1) <> Abs(RotationGroup2)) Then GoTo ExitSub

            NewStateData.RotationValue = GroupResult.RotationValue
            NewStateData.NDancer = PassedStateData.NDancer
            NewStateData.OrigNDancer = PassedStateData.OrigNDancer

            ' For these two calls the groups trade roles after dancing, and group 1 is now spread
            ' outside group 2. Rotations, StartsInBox and GroupLongAxis are swapped along with the
            ' flags so they stay paired with the right group.
            If (Call_Id = 312 Or Call_Id = 959) Then
                For I = 1 To PassedStateData.NDancer
                    Group2Flag(I) = Not Group2Flag(I)
                Next I
                I = RotationGroup1
                RotationGroup1 = RotationGroup2
                RotationGroup2 = I
                SwapFlag = StartsInBox(1)
                StartsInBox(1) = StartsInBox(2)
                StartsInBox(2) = SwapFlag
                SwapAxis = GroupLongAxis(1)
                GroupLongAxis(1) = GroupLongAxis(2)
                GroupLongAxis(2) = SwapAxis
            End If

            ' Extent of the inside group's results. The outside group is pushed beyond it.
            MinX = 20000
            MaxX = -20000
            MinY = 20000
            MaxY = -20000
            For I = 1 To PassedStateData.NDancer
                If (Not Group2Flag(I)) Then
                    If (NewStateData.X(I) < MinX) Then MinX = NewStateData.X(I)
                    If (NewStateData.X(I) > MaxX) Then MaxX = NewStateData.X(I)
                    If (NewStateData.Y(I) < MinY) Then MinY = NewStateData.Y(I)
                    If (NewStateData.Y(I) > MaxY) Then MaxY = NewStateData.Y(I)
                End If
            Next I

            EndsInBox(1) = False
            EndsInBox(2) = False
            If (PassedStateData.NDancer = 8) Then
                GroupNDancer = 0
                For I = 1 To PassedStateData.NDancer
                    If (Group2Flag(I)) Then
                        GroupNDancer += 1
                        GroupSD.NDancer = CShort(GroupNDancer)
                        GroupSD.OrigNDancer = PassedStateData.OrigNDancer
                        GroupSD.X(GroupNDancer) = NewStateData.X(I)
                        GroupSD.Y(GroupNDancer) = NewStateData.Y(I)
                        GroupSD.Facing(GroupNDancer) = NewStateData.Facing(I)
                    End If
                Next I
                If (GroupNDancer <= 0) Then GoTo ExitSub

                ' With 8 dancers the outside group must end as a 1xN, box, diamond or star;
                ' anything else ends the routine. Only a box sets EndsInBox.
                If FormationIsX.FormationIs1xN(GroupSD, FormationIsX.EnumFormationType.Any) Then
                ElseIf FormationIsX.FormationIsBox(GroupSD) Then
                    EndsInBox(2) = True
                ElseIf FormationIsX.FormationIsDiamond(GroupSD) Then
                ElseIf FormationIsX.FormationIsStar(GroupSD) Then
                Else
                    GoTo ExitSub
                End If

                GroupNDancer = 0
                For I = 1 To PassedStateData.NDancer
                    If (Not Group2Flag(I)) Then
                        GroupNDancer += 1
                        GroupSD.X(GroupNDancer) = NewStateData.X(I)
                        GroupSD.Y(GroupNDancer) = NewStateData.Y(I)
                        GroupSD.Facing(GroupNDancer) = NewStateData.Facing(I)
                    End If
                Next I
                If FormationIsX.FormationIsBox(GroupSD) Then EndsInBox(1) = True
            Else
                ' With 4 dancers each checked dancer must end at (±1, 0) or (0, ±1).
                For I = 1 To GroupNDancer
                    If (Abs(NewStateData.X(I)) <> 1 OrElse NewStateData.Y(I) <> 0) Then
                        If (NewStateData.X(I) <> 0 OrElse Abs(NewStateData.Y(I)) <> 1) Then GoTo ExitSub
                    End If
                Next I
            End If

            ' Both axes are spread unless a rule below drops one.
            For I = 1 To PassedStateData.NDancer
                SpreadX(I) = True
                SpreadY(I) = True
            Next I

            If (EndsInBox(2)) Then
                If StartsInBox(2) And (ByDesignation Or FormationIsX.FormationIs2x4(PassedStateData) Or GroupNum = 2) Then
                    If (Dbg) Then ExecDebug.ExecDebugMsg("TWO: End and Start in Box")

                    ' When neither group has a long axis, the outside box is spread both ways only
                    ' if the inside group also started and ended in a box.
                    If (GroupLongAxis(2) = EnumAxisType.None AndAlso GroupLongAxis(1) = EnumAxisType.None) Then
                        If (Dbg) Then ExecDebug.ExecDebugMsg("Spot A")
                        If (StartsInBox(1) AndAlso EndsInBox(1)) Then GoTo SpreadOut
                        GoTo ExitSub
                    End If

                    If (Dbg) Then ExecDebug.ExecDebugMsg("Spot B")
                    ' A box that stays a box is spread per dancer, measured against the group's
                    ' long axis (or the overall one when the group has none). A dancer that ends
                    ' facing the way it started is spread only along that axis. One that ends a
                    ' quarter off is spread only across it. Example with long axis X: a dancer
                    ' starting and ending with facing 1 moves out only in X.
                    For I = 1 To PassedStateData.NDancer
                        If (Group2Flag(I)) Then
                            AcrossAxis = False
                            AlongAxis = False
                            Select Case WorkSD.Facing(I)
                                Case 1, 3, 253, 131
                                    If (GroupLongAxis(2) = EnumAxisType.X) Then
                                        AlongAxis = True
                                    ElseIf (GroupLongAxis(2) = EnumAxisType.Y) Then
                                        AcrossAxis = True
                                    ElseIf (OverallLongAxis = EnumAxisType.X) Then
                                        AlongAxis = True
                                    ElseIf (OverallLongAxis = EnumAxisType.Y) Then
                                        AcrossAxis = True
                                    End If
                                Case 0, 2, 254, 130
                                    If (GroupLongAxis(2) = EnumAxisType.X) Then
                                        AcrossAxis = True
                                    ElseIf (GroupLongAxis(2) = EnumAxisType.Y) Then
                                        AlongAxis = True
                                    ElseIf (OverallLongAxis = EnumAxisType.X) Then
                                        AcrossAxis = True
                                    ElseIf (OverallLongAxis = EnumAxisType.Y) Then
                                        AlongAxis = True
                                    End If
                            End Select

                            Select Case NewStateData.Facing(I)
                                Case 1, 3, 253, 131
                                    If (AlongAxis) Then
                                        SpreadY(I) = False
                                    ElseIf (AcrossAxis) Then
                                        SpreadX(I) = False
                                    End If
                                Case 0, 2, 254, 130
                                    If (AlongAxis) Then
                                        SpreadX(I) = False
                                    ElseIf (AcrossAxis) Then
                                        SpreadY(I) = False
                                    End If
                            End Select
                        End If
                    Next I
                Else
                    If (Dbg) Then ExecDebug.ExecDebugMsg("Spot T-F")
                    ' Otherwise the whole outside group is spread only across its starting long
                    ' axis, or across the overall long axis when it had none. With no axis at all
                    ' the routine fails.
                    If (GroupLongAxis(2) = EnumAxisType.X) Then
                        For I = 1 To PassedStateData.NDancer
                            If (Group2Flag(I)) Then SpreadX(I) = False
                        Next I
                    ElseIf (GroupLongAxis(2) = EnumAxisType.Y) Then
                        For I = 1 To PassedStateData.NDancer
                            If (Group2Flag(I)) Then SpreadY(I) = False
                        Next I
                    Else
                        Select Case OverallLongAxis
                            Case EnumAxisType.X
                                For I = 1 To PassedStateData.NDancer
                                    If (Group2Flag(I)) Then SpreadX(I) = False
                                Next I
                            Case EnumAxisType.Y
                                For I = 1 To PassedStateData.NDancer
                                    If (Group2Flag(I)) Then SpreadY(I) = False
                                Next I
                            Case EnumAxisType.None
                                GoTo ExitSub
                            Case Else
                                GoTo ExitSub
                        End Select
                    End If
                End If
            End If

SpreadOut:
            ' Move the second group back outside the first one.
            MaxNegX = -20000
            MinPosX = 20000
            MaxNegY = -20000
            MinPosY = 20000
            For I = 1 To PassedStateData.NDancer
                If (Group2Flag(I)) Then
                    If (SpreadX(I)) Then
                        Coord = NewStateData.X(I)
                        If (Coord > 0) Then
                            If (Coord < MinPosX) Then MinPosX = Coord
                        ElseIf (Coord < 0 AndAlso Coord > MaxNegX) Then
                            MaxNegX = Coord
                        End If
                    End If
                    If (SpreadY(I)) Then
                        Coord = NewStateData.Y(I)
                        If (Coord > 0) Then
                            If (Coord < MinPosY) Then MinPosY = Coord
                        ElseIf (Coord < 0 AndAlso Coord > MaxNegY) Then
                            MaxNegY = Coord
                        End If
                    End If
                End If
            Next I

            ' The shift lands the innermost outside dancer on each side 2 beyond the inside
            ' group's edge. Example: with inside MaxX = 1, outside X values 1 and 3 become 3 and
            ' 5. On the negative side, MinX = -1 moves -1 to -3.
            For I = 1 To PassedStateData.NDancer
                If (Group2Flag(I)) Then
                    If (SpreadX(I)) Then
                        Coord = NewStateData.X(I)
                        If (Coord > 0) Then
                            Coord = Coord + MaxX - MinPosX + 2
                        ElseIf (Coord < 0) Then
                            Coord = Coord + MinX - MaxNegX - 2
                        End If
                        NewStateData.X(I) = CShort(Coord)
                    End If
                    If (SpreadY(I)) Then
                        Coord = NewStateData.Y(I)
                        If (Coord > 0) Then
                            Coord = Coord + MaxY - MinPosY + 2
                        ElseIf (Coord < 0) Then
                            Coord = Coord + MinY - MaxNegY - 2
                        End If
                        NewStateData.Y(I) = CShort(Coord)
                    End If
                End If
            Next I

            ' FoundFlag is forced on. The rest of the record comes from the last group danced.
            FoundInfoRec = CurrentFoundInfoRec
            FoundInfoRec.FoundFlag = True
            If ((ECR.DebugFlag Or Dbg) AndAlso FoundInfoRec.FoundFlag) Then
                ExecDebug.ExecDebugOne("ExtrapolateConcentric", ECR, XeqMask, NewStateData, "CONCENTRIC", 3)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
ExitSub:
        ExecuteCall1X.CallStackPop("ExtrapolateConcentric")
    End Sub


    Public Sub ExtrapolateCounterRotate(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, _
                                 ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, _
                                 ByRef NewStateData As DatabaseCsdsX.StateDataRecord, _
                                 ByRef PassedHandl() As Short, _
                                 ByRef PassedNHandl As Int32, _
                                 ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, _
                                 ByVal XeqMask As ExecuteCall1X.XEQ)

        ' Works out the result itself without ExecuteCall, and not for hex setups. Call_Id 269
        ' needs exactly two tokens, the second giving 1, 2 or 3 repetitions. 813 needs exactly one
        ' token and gives one repetition, in which the dancers nearest the center turn three
        ' quarters instead of one.
        ExecuteCall1X.CalLStackPush("ExtrapolateCounterRotate")

        Dim AllOut, AllIn, FacingIn As Boolean
        Dim MinDist As Short
        Dim Changed As Boolean
        Dim Dist(16) As Short
        Dim Call_Id As Short
        Dim I As Int32
        Dim K, Rep As Short
        Dim Temp As Int32
        Dim WorkSD As DatabaseCsdsX.StateDataRecord
        WorkSD.Initialize()
        Dim Quarters, NumTimes As Short
        Dim HasPhantoms As Boolean

        Try
            ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400117)
            If (PassedStateData.HexFlag) Then GoTo ExitSub
            Call_Id = PassedHandl(1)

            Select Case Call_Id
                Case 269
                    If (PassedNHandl <> 2) Then GoTo ExitSub
                    Select Case PassedHandl(2)
                        Case 1487
                            NumTimes = 1
                        Case 1488
                            NumTimes = 2
                        Case 1489
                            NumTimes = 3
                        Case Else
                            GoTo ExitSub
                    End Select
                Case 813
                    If (PassedNHandl <> 1) Then GoTo ExitSub
                    NumTimes = 1
                    MinDist = 5555
                    For I = 1 To PassedStateData.NDancer
                        ' Squared distance: (1, 0) gives 1 and (3, 1) gives 10. The nearest
                        ' dancers must be at distance 1, and there may be at most two of them.
                        Dist(I) = CShort(PassedStateData.X(I) ^ 2 + PassedStateData.Y(I) ^ 2)
                        If (Dist(I) < MinDist) Then MinDist = Dist(I)
                    Next I
                    If (MinDist <> 1) Then GoTo ExitSub
                    Temp = 0
                    For I = 1 To PassedStateData.NDancer
                        If (Dist(I) = MinDist) Then
                            Temp += 1
                            If (Temp > 2) Then GoTo ExitSub
                        End If
                    Next I
                Case Else
                    GoTo ExitSub
            End Select

            WorkSD = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)
            HasPhantoms = False
            For I = 1 To WorkSD.NDancer
                ' Facings 129, 130 and 131 are phantoms. Facing 1 counts as facing in when X < 0,
                ' 3 when X > 0, 0 when Y < 0 and 2 when Y > 0.
                Select Case WorkSD.Facing(I)
                    Case 131, 130, 129
                        HasPhantoms = True
                    Case 1, 3, 0, 2
                        Select Case WorkSD.Facing(I)
                            Case 1
                                FacingIn = WorkSD.X(I) < 0
                            Case 3
                                FacingIn = WorkSD.X(I) > 0
                            Case 0
                                FacingIn = WorkSD.Y(I) < 0
                            Case 2
                                FacingIn = WorkSD.Y(I) > 0
                        End Select
                        If (AllIn AndAlso Not FacingIn) Then AllIn = False
                        If (AllOut) Then
                            If (FacingIn) Then AllOut = False
                        End If
                End Select
            Next I

            If (HasPhantoms) Then
                StateDataRoutinesX.StateDataAssumeSymmetry(WorkSD, ECR, 1)
                ' The real dancers decide the phantom facings. If every real dancer faces in, the
                ' phantoms face in; if every one faces out, they face out. 131 takes an X-axis
                ' facing, 130 a Y-axis one, and 129 either, with Y winning when both coordinates
                ' are nonzero.
                AllIn = True
                AllOut = True
                For I = 1 To WorkSD.NDancer
                    Select Case WorkSD.Facing(I)
                        Case 0, 1, 2, 3
                            Select Case WorkSD.Facing(I)
                                Case 1
                                    FacingIn = WorkSD.X(I) < 0
                                Case 3
                                    FacingIn = WorkSD.X(I) > 0
                                Case 0
                                    FacingIn = WorkSD.Y(I) < 0
                                Case 2
                                    FacingIn = WorkSD.Y(I) > 0
                            End Select
                            If (AllIn AndAlso Not FacingIn) Then AllIn = False
                            If (AllOut) Then
                                If (FacingIn) Then AllOut = False
                            End If
                    End Select
                Next I

                If (AllIn) Then
                    For I = 1 To WorkSD.NDancer
                        Select Case WorkSD.Facing(I)
                            Case 131
                                If (WorkSD.X(I) < 0) Then
                                    WorkSD.Facing(I) = 1
                                ElseIf (WorkSD.X(I) > 0) Then
                                    WorkSD.Facing(I) = 3
                                End If
                            Case 130
                                If (WorkSD.Y(I) < 0) Then
                                    WorkSD.Facing(I) = 0
                                ElseIf (WorkSD.Y(I) > 0) Then
                                    WorkSD.Facing(I) = 2
                                End If
                            Case 129
                                If (WorkSD.X(I) < 0) Then
                                    WorkSD.Facing(I) = 1
                                ElseIf (WorkSD.X(I) > 0) Then
                                    WorkSD.Facing(I) = 3
                                End If
                                If (WorkSD.Y(I) < 0) Then
                                    WorkSD.Facing(I) = 0
                                ElseIf (WorkSD.Y(I) > 0) Then
                                    WorkSD.Facing(I) = 2
                                End If
                        End Select
                    Next I
                ElseIf (AllOut) Then
                    For I = 1 To WorkSD.NDancer
                        Select Case WorkSD.Facing(I)
                            Case 131
                                If (WorkSD.X(I) < 0) Then
                                    WorkSD.Facing(I) = 3
                                ElseIf (WorkSD.X(I) > 0) Then
                                    WorkSD.Facing(I) = 1
                                End If
                            Case 130
                                If (WorkSD.Y(I) < 0) Then
                                    WorkSD.Facing(I) = 2
                                ElseIf (WorkSD.Y(I) > 0) Then
                                    WorkSD.Facing(I) = 0
                                End If
                            Case 129
                                If (WorkSD.X(I) < 0) Then
                                    WorkSD.Facing(I) = 3
                                ElseIf (WorkSD.X(I) > 0) Then
                                    WorkSD.Facing(I) = 1
                                End If
                                If (WorkSD.Y(I) < 0) Then
                                    WorkSD.Facing(I) = 2
                                ElseIf (WorkSD.Y(I) > 0) Then
                                    WorkSD.Facing(I) = 0
                                End If
                        End Select
                    Next I
                End If

                ' Remaining phantoms are given an inward facing one at a time, with symmetry
                ' reapplied after each, until a pass changes nothing. A phantom on the axis it
                ' would face along stays unresolved and fails the check below. DoEvents and
                ' SnapValidateSkipFlag allow the loop to be abandoned from outside.
                Changed = True
                Do While (Changed)
                    Changed = False
                    NetMisc.DoEvents()
                    If (ExecuteCall1X.SnapValidateSkipFlag) Then GoTo ExitSub
                    I = 0
                    Do While (I < WorkSD.NDancer)
                        I += 1
                        Select Case WorkSD.Facing(I)
                            Case 131
                                If (WorkSD.X(I) <> 0) Then
                                    If (WorkSD.X(I) < 0) Then
                                        WorkSD.Facing(I) = 1
                                    ElseIf (WorkSD.X(I) > 0) Then
                                        WorkSD.Facing(I) = 3
                                    End If
                                    Changed = True
                                    I = WorkSD.NDancer
                                End If
                            Case 130
                                If (WorkSD.Y(I) <> 0) Then
                                    If (WorkSD.Y(I) < 0) Then
                                        WorkSD.Facing(I) = 0
                                    ElseIf (WorkSD.Y(I) > 0) Then
                                        WorkSD.Facing(I) = 2
                                    End If
                                    Changed = True
                                    I = WorkSD.NDancer
                                End If
                            Case 129
                                If (WorkSD.X(I) <> 0) Or (WorkSD.Y(I) <> 0) Then
                                    If (WorkSD.X(I) < 0) Then
                                        WorkSD.Facing(I) = 1
                                    ElseIf (WorkSD.X(I) > 0) Then
                                        WorkSD.Facing(I) = 3
                                    End If
                                    If (WorkSD.Y(I) < 0) Then
                                        WorkSD.Facing(I) = 0
                                    ElseIf (WorkSD.Y(I) > 0) Then
                                        WorkSD.Facing(I) = 2
                                    End If
                                    Changed = True
                                    I = WorkSD.NDancer
                                End If
                        End Select
                    Loop
                    If (Changed) Then
                        StateDataRoutinesX.StateDataAssumeSymmetry(WorkSD, ECR, 1)
                    End If
                Loop
            End If

            ' Every dancer must be active, face 0 to 3, and stand off the axis it faces along,
            ' since in and out are not defined there.
            For I = 1 To WorkSD.NDancer
                If (Not WorkSD.Active(I)) Then GoTo ExitSub
                Select Case WorkSD.Facing(I)
                    Case 1, 3
                        If (WorkSD.X(I) = 0) Then GoTo ExitSub
                    Case 0, 2
                        If (WorkSD.Y(I) = 0) Then GoTo ExitSub
                    Case Else
                        GoTo ExitSub
                End Select
            Next I

            For Rep = 1 To NumTimes
                For I = 1 To WorkSD.NDancer
                    Quarters = 1
                    If (Call_Id = 813 AndAlso Dist(I) = MinDist) Then Quarters = 3
                    For K = 1 To Quarters
                        Select Case WorkSD.Facing(I)
                            Case 1
                                FacingIn = WorkSD.X(I) < 0
                            Case 3
                                FacingIn = WorkSD.X(I) > 0
                            Case 0
                                FacingIn = WorkSD.Y(I) < 0
                            Case 2
                                FacingIn = WorkSD.Y(I) > 0
                        End Select
                        ' A dancer facing in moves a quarter with (x, y) becoming (-y, x), its
                        ' facing rotated by -2 and roll set to 1. A dancer facing out uses (x, y)
                        ' to (y, -x), +2 and roll 255. Example: (3, 1) facing 3 faces in and goes
                        ' to (-1, 3). In or out is worked out again each quarter because both
                        ' position and facing change.
                        If (FacingIn) Then
                            Temp = WorkSD.X(I)
                            WorkSD.X(I) = -WorkSD.Y(I)
                            WorkSD.Y(I) = CShort(Temp)
                            WorkSD.Facing(I) = CsdsMiscX.FacingRotateBy45(WorkSD.Facing(I), -2)
                            WorkSD.Roll(I) = 1
                        Else
                            Temp = WorkSD.X(I)
                            WorkSD.X(I) = WorkSD.Y(I)
                            WorkSD.Y(I) = CShort(-Temp)
                            WorkSD.Facing(I) = CsdsMiscX.FacingRotateBy45(WorkSD.Facing(I), 2)
                            WorkSD.Roll(I) = 255
                        End If
                    Next K
                Next I
            Next Rep

            ' Two dancers ending on one spot reject the result.
            If (StateDataRoutinesX.StateDataDancersAreOnSameSpot(WorkSD)) Then GoTo ExitSub

            ' With no ExecuteCall here, the found record is filled in directly.
            FoundInfoRec.FoundFlag = True
            FoundInfoRec.FoundPriority = 0
            FoundInfoRec.GravityModifiedFlag = False
            FoundInfoRec.FoundSnapshotRecIndex = -10
            FoundInfoRec.FoundSnapshotMasterId = -1
            NewStateData = DatabaseCsdsX.CopyOfStateDataRecord(WorkSD)

            If (ECR.DebugFlag) Then
                ExecDebug.ExecDebugOne("ExtrapolateCounterRotate", ECR, XeqMask, NewStateData, "COUNTER ROTATE", 3)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
ExitSub:
        ExecuteCall1X.CallStackPop("ExtrapolateCounterRotate")
    End Sub


    Public Sub ExtrapolateCrazy(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, _
                                 ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, _
                                 ByRef NewStateData As DatabaseCsdsX.StateDataRecord, _
                                 ByRef PassedHandl() As Short, _
                                 ByRef PassedNHandl As Int32, _
                                 ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, _
                                 ByVal XeqMask As ExecuteCall1X.XEQ)

        ' Needs 8 or 4 dancers. A first token of 1487, 1488 or 1489 sets 1, 2 or 3 repetitions and
        ' makes the second token CrazyCall. Otherwise the first token is CrazyCall, with 4
        ' repetitions. Repetitions alternate between a centers-only run and a run split into
        ' halves, starting with centers when CrazyCall is 830.
        ExecuteCall1X.CalLStackPush("ExtrapolateCrazy")

        Dim CurrentFoundInfoRec As ExecuteCall1X.FoundInfoRecord
        Dim NHandl As Int32
        Dim DoCenters As Boolean
        Dim CrazyCall As Short
        Dim K, Rep As Int32
        Dim ColBrk(MAX_N_HANDL) As Short
        Dim WorkSD As DatabaseCsdsX.StateDataRecord
        Dim NumTimes, NumTokens As Short
        Dim NewHandl(MAX_N_HANDL) As Short
        WorkSD.Initialize()
        Dim NewNHandl As Int32
        Dim InputXeq As ExecuteCall1X.XEQ

        Try
            ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400129)
            If (PassedStateData.NDancer <> 8 AndAlso PassedStateData.NDancer <> 4) Then GoTo ExitSub

            Select Case PassedHandl(1)
                Case 1487
                    NumTokens = 2
                    NumTimes = 1
                Case 1488
                    NumTokens = 2
                    NumTimes = 2
                Case 1489
                    NumTokens = 2
                    NumTimes = 3
                Case Else
                    NumTokens = 1
                    NumTimes = 4
            End Select

            ' Read before RemoveLeadingTokens strips it.
            CrazyCall = PassedHandl(NumTokens)
            InputXeq = XeqMask
            ExecuteCallSupportRout.RemoveLeadingTokens(NumTokens, PassedHandl, PassedNHandl, ColBrk, NHandl)
            If (ECR.DebugFlag) Then
                ECR.WhatStr = "CRAZY extrapolation"
            End If

            DoCenters = (CrazyCall = 830)
            WorkSD = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)
            StateDataRoutinesX.StateDataSetAllActive(WorkSD, True)

            For Rep = 1 To NumTimes
                If (DoCenters) Then
                    ' The centers run prefixes the remaining call with 1438 for 8 dancers or 1446
                    ' for 4. An 8-dancer failure retries with 1759 in front.
                    NewNHandl = NHandl + 1
                    Select Case PassedStateData.NDancer
                        Case 8
                            NewHandl(1) = 1438
                        Case 4
                            NewHandl(1) = 1446
                    End Select
                    For K = 1 To NHandl
                        NewHandl(K + 1) = ColBrk(K)
                    Next K
                    ExecuteCall1X.ExecuteCall(ECR, WorkSD, NewStateData, NewHandl, NewNHandl, CurrentFoundInfoRec, InputXeq)
                    If (Not CurrentFoundInfoRec.FoundFlag) Then
                        If (PassedStateData.NDancer = 8) Then
                            NewNHandl = NHandl + 1
                            NewHandl(1) = 1759
                            For K = 1 To NHandl
                                NewHandl(K + 1) = ColBrk(K)
                            Next K
                            ExecuteCall1X.ExecuteCall(ECR, WorkSD, NewStateData, NewHandl, NewNHandl, CurrentFoundInfoRec, InputXeq)
                        End If
                    End If
                Else
                    ' Halves of NDancer \ 2 dancers each.
                    DivideAndConquerX.DivideAndConquer(ECR, WorkSD, NewStateData, ColBrk, NHandl, CurrentFoundInfoRec, _
                                                       PassedStateData.NDancer \ 2, True, True, InputXeq)
                End If

                ' Any failed repetition ends the routine with nothing found.
                If (Not CurrentFoundInfoRec.FoundFlag) Then GoTo ExitSub
                ' Each repetition starts from the previous result, with everyone active again.
                WorkSD = DatabaseCsdsX.CopyOfStateDataRecord(NewStateData)
                StateDataRoutinesX.StateDataSetAllActive(WorkSD, True)
                DoCenters = Not DoCenters
            Next Rep

            FoundInfoRec = CurrentFoundInfoRec
            FoundInfoRec.FoundFlag = True
            ' The returned setup has every dancer active and the starting RotationValue, whatever
            ' the runs returned.
            NewStateData = DatabaseCsdsX.CopyOfStateDataRecord(WorkSD)
            NewStateData.RotationValue = PassedStateData.RotationValue
            NewStateData.NDancer = PassedStateData.NDancer
            NewStateData.OrigNDancer = PassedStateData.OrigNDancer

            If (ECR.DebugFlag) Then
                ExecDebug.ExecDebugOne("ExtrapolateCrazy", ECR, XeqMask, NewStateData, "CRAZY", 3)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
ExitSub:
        ExecuteCall1X.CallStackPop("ExtrapolateCrazy")
    End Sub


    Public Sub ExtrapolateTharToO(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, _
                                 ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, _
                                 ByRef NewStateData As DatabaseCsdsX.StateDataRecord, _
                                 ByRef PassedHandl() As Short, _
                                 ByRef PassedNHandl As Int32, _
                                 ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, _
                                 ByVal XeqMask As ExecuteCall1X.XEQ)

        ' Needs 8 dancers on the two axes. The four on each axis are squeezed to a 1x4 and danced
        ' alone. Each result must be a box, which is then pushed out along that group's axis.
        ExecuteCall1X.CalLStackPush("ExtrapolateTharToO")

        Dim CurrentFoundInfoRec As ExecuteCall1X.FoundInfoRecord
        Dim Location(2, 4) As Int32
        Dim NoDancersPerCouple, CouplePtr, I, BL, J As Int32
        Dim FourBrkSD, SB As DatabaseCsdsX.StateDataRecord
        SB.Initialize()
        Dim SecondStage As DatabaseCsdsX.StateDataRecord
        SecondStage.Initialize()
        FourBrkSD.Initialize()
        Dim NGroups As Int32
        Dim OK As Boolean
        Dim InputXeq As ExecuteCall1X.XEQ

        Try
            SB = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)
            ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400128)
            If (PassedStateData.NDancer <> 8) Then GoTo ExitSub
            InputXeq = XeqMask

            ' Pull the dancers in to the spots of a 1x4 based box.
            For I = 1 To PassedStateData.NDancer
                ' On an axis, ±2 moves in to ±1 and ±4 to ±3, e.g. (0, 4) becomes (0, 3). Other
                ' spots stay.
                If (SB.X(I) = 0) Then
                    Select Case SB.Y(I)
                        Case 2, 4
                            SB.Y(I) = CShort(SB.Y(I) - 1)
                        Case -4, -2
                            SB.Y(I) = CShort(SB.Y(I) + 1)
                    End Select
                ElseIf (SB.Y(I) = 0) Then
                    Select Case SB.X(I)
                        Case 2, 4
                            SB.X(I) = CShort(SB.X(I) - 1)
                        Case -4, -2
                            SB.X(I) = CShort(SB.X(I) + 1)
                    End Select
                End If
            Next I

            OK = True
            NoDancersPerCouple = 0
            CouplePtr = 0
            ' Group 1 is the X-axis dancers and group 2 the Y-axis dancers, with at most 4 stored
            ' each. Counts other than 4 reject the setup.
            For I = 1 To PassedStateData.NDancer
                If (Abs(SB.X(I)) >= 1 AndAlso Abs(SB.X(I)) <= 4) Then
                    If (SB.Y(I) = 0) Then
                        NoDancersPerCouple += 1
                        If (NoDancersPerCouple <= 4) Then
                            Location(1, NoDancersPerCouple) = I
                        End If
                    End If
                ElseIf (Abs(SB.Y(I)) >= 1 AndAlso Abs(SB.Y(I)) <= 4 AndAlso SB.X(I) = 0) Then
                    CouplePtr += 1
                    If (CouplePtr <= 4) Then
                        Location(2, CouplePtr) = I
                    End If
                End If
            Next I
            If (NoDancersPerCouple <> 4) Or (CouplePtr <> 4) Then OK = False
            If (Not OK) Then GoTo ExitSub

            NGroups = PassedStateData.NDancer \ 4
            CurrentFoundInfoRec.FoundFlag = True
            BL = 0
            Do While (BL < NGroups)
                BL += 1
                For J = 1 To 4
                    StateDataRoutinesX.StateDataAssignItem(SecondStage, J, SB, Location(BL, J))
                    SecondStage.Active(J) = True
                Next J
                SecondStage.RotationValue = SB.RotationValue
                SecondStage.CircularFlag = SB.CircularFlag
                SecondStage.HexFlag = SB.HexFlag
                SecondStage.OrigNDancer = PassedStateData.OrigNDancer

                For J = 1 To 4
                    Select Case Abs(SecondStage.X(J))
                        Case 2, 4
                            SecondStage.X(J) = CShort(Sign(SecondStage.X(J)) * (Abs(SecondStage.X(J)) - 1))
                    End Select
                    Select Case Abs(SecondStage.Y(J))
                        Case 2, 4
                            SecondStage.Y(J) = CShort(Sign(SecondStage.Y(J)) * (Abs(SecondStage.Y(J)) - 1))
                    End Select
                Next J

                SecondStage.NDancer = 4
                If (ECR.DebugFlag) Then
                    ECR.WhatStr = "THAR TO O extrapolation"
                End If
                ' The whole handle is danced; nothing is stripped first.
                ExecuteCall1X.ExecuteCall(ECR, SecondStage, FourBrkSD, PassedHandl, PassedNHandl, CurrentFoundInfoRec, InputXeq)

                If (CurrentFoundInfoRec.FoundFlag) Then
                    If (Abs(FourBrkSD.RotationValue) <> Abs(SecondStage.RotationValue)) Then
                        ExecuteCallSupportRout.FoundInfoClear(CurrentFoundInfoRec, 123400120)
                    End If
                    If (CurrentFoundInfoRec.FoundFlag) Then
                        ' Each group's result must be a box (±1, ±1).
                        For I = 1 To 4
                            If (Abs(FourBrkSD.X(I)) <> 1) Then ExecuteCallSupportRout.FoundInfoClear(CurrentFoundInfoRec, 123400121)
                            If (Abs(FourBrkSD.Y(I)) <> 1) Then ExecuteCallSupportRout.FoundInfoClear(CurrentFoundInfoRec, 123400122)
                        Next I

                        If (CurrentFoundInfoRec.FoundFlag) Then
                            For J = 1 To 4
                                I = Location(BL, J)
                                NewStateData.Couple(I) = FourBrkSD.Couple(J)
                                NewStateData.Sex(I) = FourBrkSD.Sex(J)
                                NewStateData.Facing(I) = FourBrkSD.Facing(J)
                                NewStateData.Roll(I) = FourBrkSD.Roll(J)
                                NewStateData.Active(I) = FourBrkSD.Active(J)
                                ' Group 1 goes back out on X and group 2 on Y. A result of (1, -1)
                                ' becomes (3, -1) in group 1 and (1, -3) in group 2.
                                Select Case BL
                                    Case 1
                                        NewStateData.X(I) = CShort(Sign(FourBrkSD.X(J)) * 3)
                                        NewStateData.Y(I) = FourBrkSD.Y(J)
                                    Case 2
                                        NewStateData.X(I) = FourBrkSD.X(J)
                                        NewStateData.Y(I) = CShort(Sign(FourBrkSD.Y(J)) * 3)
                                    Case Else
                                        ExecuteCallSupportRout.FoundInfoClear(CurrentFoundInfoRec, 123400133)
                                End Select
                            Next J
                            NewStateData.RotationValue = FourBrkSD.RotationValue
                            NewStateData.NDancer = PassedStateData.NDancer
                            NewStateData.OrigNDancer = PassedStateData.OrigNDancer
                        End If
                    End If
                End If

                ' A failed group stops the loop, so group 2 is not tried after group 1 fails.
                If (Not CurrentFoundInfoRec.FoundFlag) Then BL = 2
            Loop

            If (CurrentFoundInfoRec.FoundFlag) Then
                FoundInfoRec = CurrentFoundInfoRec
                If (ECR.DebugFlag) Then
                    ExecDebug.ExecDebugOne("ExtrapolateTharToO", ECR, XeqMask, NewStateData, "THAR TO O", 3)
                End If
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
ExitSub:
        ExecuteCall1X.CallStackPop("ExtrapolateTharToO")
    End Sub


    Public Sub ExtrapolateOToThar(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, _
                                 ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, _
                                 ByRef NewStateData As DatabaseCsdsX.StateDataRecord, _
                                 ByRef PassedHandl() As Short, _
                                 ByRef PassedNHandl As Int32, _
                                 ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, _
                                 ByVal XeqMask As ExecuteCall1X.XEQ)

        ' Needs 8 dancers at (±3, ±1) and (±1, ±3). Each set of four is squeezed to a box, danced
        ' alone, and must come back as a 1xN, whose spots are used as returned.
        ExecuteCall1X.CalLStackPush("ExtrapolateOToThar")

        Dim CurrentFoundInfoRec As ExecuteCall1X.FoundInfoRecord
        Dim Location(2, 4) As Int32
        Dim NoDancersPerCouple, CouplePtr, I, BL, J As Int32
        Dim FourBrkSD, SB As DatabaseCsdsX.StateDataRecord
        SB.Initialize()
        Dim SecondStage As DatabaseCsdsX.StateDataRecord
        SecondStage.Initialize()
        FourBrkSD.Initialize()
        Dim NGroups As Int32
        Dim OK As Boolean
        Dim InputXeq As ExecuteCall1X.XEQ

        Try
            SB = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)
            ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400126)
            If (PassedStateData.NDancer <> 8) Then GoTo ExitSub
            InputXeq = XeqMask

            OK = True
            NoDancersPerCouple = 0
            CouplePtr = 0
            For I = 1 To PassedStateData.NDancer
                ' Dancers at (±3, ±1) form group 1 and those at (±1, ±3) group 2. Anyone elsewhere
                ' leaves a count short and rejects the setup.
                If (Abs(SB.X(I)) = 3) Then
                    If (Abs(SB.Y(I)) = 1) Then
                        NoDancersPerCouple += 1
                        If (NoDancersPerCouple <= 4) Then
                            Location(1, NoDancersPerCouple) = I
                        End If
                    End If
                ElseIf (Abs(SB.Y(I)) = 3 AndAlso Abs(SB.X(I)) = 1) Then
                    CouplePtr += 1
                    If (CouplePtr <= 4) Then
                        Location(2, CouplePtr) = I
                    End If
                End If
            Next I
            If (NoDancersPerCouple <> 4) Or (CouplePtr <> 4) Then OK = False
            If (Not OK) Then GoTo ExitSub

            NGroups = PassedStateData.NDancer \ 4
            CurrentFoundInfoRec.FoundFlag = True
            BL = 0
            Do While (BL < NGroups)
                BL += 1
                For J = 1 To 4
                    StateDataRoutinesX.StateDataAssignItem(SecondStage, J, SB, Location(BL, J))
                    SecondStage.Active(J) = True
                Next J
                SecondStage.NDancer = 4
                SecondStage.RotationValue = SB.RotationValue
                SecondStage.CircularFlag = SB.CircularFlag
                SecondStage.HexFlag = SB.HexFlag
                SecondStage.OrigNDancer = SB.OrigNDancer

                ' Squeeze ±3 to ±1, so (3, 1) becomes (1, 1).
                For J = 1 To 4
                    Select Case SecondStage.X(J)
                        Case 3
                            SecondStage.X(J) = 1
                        Case -3
                            SecondStage.X(J) = -1
                    End Select
                    Select Case SecondStage.Y(J)
                        Case 3
                            SecondStage.Y(J) = 1
                        Case -3
                            SecondStage.Y(J) = -1
                    End Select
                Next J

                If (ECR.DebugFlag) Then
                    ECR.WhatStr = """O"" TO THAR extrapolation"
                End If
                ExecuteCall1X.ExecuteCall(ECR, SecondStage, FourBrkSD, PassedHandl, PassedNHandl, CurrentFoundInfoRec, InputXeq)

                If (CurrentFoundInfoRec.FoundFlag) Then
                    If (Abs(FourBrkSD.RotationValue) <> Abs(SecondStage.RotationValue)) Then
                        ExecuteCallSupportRout.FoundInfoClear(CurrentFoundInfoRec, 123400130)
                    End If
                    If (CurrentFoundInfoRec.FoundFlag) Then
                        ' The result must be a 1xN of any kind. Its coordinates are copied back
                        ' without widening.
                        CurrentFoundInfoRec.FoundFlag = FormationIsX.FormationIs1xN(FourBrkSD, FormationIsX.EnumFormationType.Any)
                        If (CurrentFoundInfoRec.FoundFlag) Then
                            For J = 1 To 4
                                I = Location(BL, J)
                                NewStateData.Couple(I) = FourBrkSD.Couple(J)
                                NewStateData.Sex(I) = FourBrkSD.Sex(J)
                                NewStateData.Facing(I) = FourBrkSD.Facing(J)
                                NewStateData.Roll(I) = FourBrkSD.Roll(J)
                                NewStateData.Active(I) = FourBrkSD.Active(J)
                                NewStateData.X(I) = FourBrkSD.X(J)
                                NewStateData.Y(I) = FourBrkSD.Y(J)
                            Next J
                            NewStateData.NDancer = PassedStateData.NDancer
                            NewStateData.RotationValue = FourBrkSD.RotationValue
                            NewStateData.OrigNDancer = PassedStateData.OrigNDancer
                        End If
                    End If
                End If

                If (Not CurrentFoundInfoRec.FoundFlag) Then BL = 2
            Loop

            If (CurrentFoundInfoRec.FoundFlag) Then
                FoundInfoRec = CurrentFoundInfoRec
                If (ECR.DebugFlag) Then
                    ExecDebug.ExecDebugOne("ExtrapolateOToThar", ECR, XeqMask, NewStateData, """O"" TO THAR", 3)
                End If
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
ExitSub:
        ExecuteCall1X.CallStackPop("ExtrapolateOToThar")
    End Sub


    Public Sub ExtrapolatePhantomOneByN(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, _
                                 ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, _
                                 ByRef NewStateData As DatabaseCsdsX.StateDataRecord, _
                                 ByRef PassedHandl() As Short, _
                                 ByRef PassedNHandl As Int32, _
                                 ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, _
                                 ByVal XeqMask As ExecuteCall1X.XEQ)

        ' Call_Id 755, with a second token naming the line length (6 or 8) and the kind of 1xN
        ' required. Phantoms fill the empty spots of the full line on the long axis, the call is
        ' danced there, and the phantoms are dropped from the result.
        ExecuteCall1X.CalLStackPush("ExtrapolatePhantomOneByN")

        Dim AllVerticalFlag As Boolean
        Dim Coord, NHandl As Int32
        Dim MixedFlag As Boolean
        Dim SpotX, SpotY As Int32
        Dim Call_Id As Short
        Dim Spot, I, NewNDancer As Int32
        Dim ColBrk(MAX_N_HANDL) As Short
        Dim WorkSD As DatabaseCsdsX.StateDataRecord
        WorkSD.Initialize()
        Dim LongAxisIndicator, LineLength, NumTokens As Int32
        Dim SubCall As Short
        Dim InputXeq As ExecuteCall1X.XEQ
        Dim XAxis As Boolean

        Try
            ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400138)
            WorkSD = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)
            Call_Id = PassedHandl(1)
            If (Call_Id <> 755) Then GoTo ExitSub

            SubCall = PassedHandl(2)
            Select Case SubCall
                Case 1674, 1543, 1721
                    LineLength = 6
                Case 1890, 1891, 1892
                    LineLength = 8
                Case Else
                    GoTo ExitSub
            End Select

            InputXeq = XeqMask
            NumTokens = 2
            ExecuteCallSupportRout.RemoveLeadingTokens(NumTokens, PassedHandl, PassedNHandl, ColBrk, NHandl)

            StateDataRoutinesX.StateDataAllVerticalOrNot(PassedStateData, AllVerticalFlag, MixedFlag)
            ' A mix of vertical and horizontal dancers is rejected.
            If (MixedFlag) Then GoTo ExitSub

            LongAxisIndicator = StateDataRoutinesX.StateDataToLongAxisIndicator(PassedStateData)
            XAxis = (LongAxisIndicator = 1)
            WorkSD = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)

            ' Spots run from Coord in steps of 2: -5 to 5 for a length of 6, -7 to 7 for 8.
            Select Case LineLength
                Case 6
                    Coord = -5
                Case 8
                    Coord = -7
            End Select

            ' Fill the empty spots of the line with phantoms.
            NewNDancer = WorkSD.NDancer
            For Spot = 1 To LineLength
                If (XAxis) Then
                    SpotX = Coord
                    SpotY = 0
                Else
                    SpotX = 0
                    SpotY = Coord
                End If
                ' FoundInfoRec serves here only as a per-spot occupied flag and is cleared again
                ' for each spot. ExecuteCall sets it properly below.
                ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400131)
                For I = 1 To WorkSD.NDancer
                    If (WorkSD.X(I) = SpotX AndAlso WorkSD.Y(I) = SpotY) Then FoundInfoRec.FoundFlag = True
                Next I
                If (Not FoundInfoRec.FoundFlag) Then
                    NewNDancer += 1
                    ' Every dancer must already sit on a spot of the line, with no two sharing
                    ' one. Otherwise more phantoms are needed than the line has room for, and the
                    ' routine stops.
                    If (NewNDancer > LineLength) Then GoTo ExitSub
                    WorkSD.X(NewNDancer) = CShort(SpotX)
                    WorkSD.Y(NewNDancer) = CShort(SpotY)
                    WorkSD.Facing(NewNDancer) = 129
                    WorkSD.Couple(NewNDancer) = -1
                    WorkSD.Sex(NewNDancer) = -1
                End If
                Coord += 2
            Next Spot

            If (NewNDancer <> LineLength) Then GoTo ExitSub
            WorkSD.NDancer = CShort(LineLength)

            ' Each sub-call demands its own kind of 1xN: lines, columns or waves.
            Select Case SubCall
                Case 1543, 1891
                    If Not FormationIsX.FormationIs1xN(WorkSD, FormationIsX.EnumFormationType.Lines) Then GoTo ExitSub
                Case 1721, 1892
                    If Not FormationIsX.FormationIs1xN(WorkSD, FormationIsX.EnumFormationType.Columns) Then GoTo ExitSub
                Case 1674, 1890
                    If Not FormationIsX.FormationIs1xN(WorkSD, FormationIsX.EnumFormationType.Waves) Then GoTo ExitSub
            End Select

            If (ECR.DebugFlag) Then
                ECR.WhatStr = "PHANTOM ONE BY N extrapolation"
            End If
            ExecuteCall1X.ExecuteCall(ECR, WorkSD, NewStateData, ColBrk, NHandl, FoundInfoRec, InputXeq)

            If (FoundInfoRec.FoundFlag) Then
                ' Phantoms were appended after the real dancers, so restoring NDancer drops them
                ' from the result.
                NewStateData.NDancer = PassedStateData.NDancer
                NewStateData.OrigNDancer = PassedStateData.OrigNDancer
                If (ECR.DebugFlag) Then
                    ExecDebug.ExecDebugOne("ExtrapolatePhantomOneByN", ECR, XeqMask, NewStateData, "PHANTOM ONE BY N", 3)
                End If
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
ExitSub:
        ExecuteCall1X.CallStackPop("ExtrapolatePhantomOneByN")
    End Sub

End Module
