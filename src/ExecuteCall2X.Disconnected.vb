Option Strict Off
Option Explicit On

Imports csds2
Imports System.Math
Imports Microsoft.VisualBasic.ControlChars

Partial Module ExecuteCall2X
    ''' <summary>
    ''' Runs the call on only the identified dancers, then requires them to end on the same set of
    ''' spots before writing them back into the full lineup.
    ''' </summary>
    Public Sub ExecuteCallIdentifiedsOnly( _
            ByRef ECR As ExecuteCallRecord, _
            ByRef PassedStateData As StateDataRecord, _
            ByRef NewStateData As StateDataRecord, _
            ByRef PassedHandl() As Short, _
            ByRef PassedNHandl As Integer, _
            ByRef FoundInfoRec As FoundInfoRecord, _
            ByVal XeqMask As XEQ)

        ' Purpose: execute a call from chosen identified dancers

        CallStackPush("ExtrapolateCallIdentifiedsOnly")

        Try

            ' initialize return found flag and clear the return arrays
            Call FoundInfoClear(FoundInfoRec, 123400008)

            Dim HandleId(16) As Integer
            Dim NHandleId As Integer
            Dim NID As Integer
            ' get the array of dancer id's for all identified dancers
            Call IdDancersFromHandleList(PassedHandl, PassedNHandl, PassedStateData, HandleId, NID, NHandleId)

            ' Nothing was identified, or no identifier tokens were found.
            If Not ((NID > 0) And (NHandleId > 0)) Then
                Exit Try
            End If

            ' Also stops when every dancer is identified, so there must be at least one
            ' unidentified dancer.
            If (NID <= 0) Or (NID >= PassedStateData.NDancer) Then
                ' no valid dancer set
                Exit Try
            End If

            ' copy the handle list without the leading tokens
            Dim HndlOut(80) As Short
            Dim NHndlOut As Integer

            ' if the method requires it, remove leading tokens
            Call RemoveLeadingTokens(NHandleId, PassedHandl, PassedNHandl, HndlOut, NHndlOut)

            ' check circcp, trngby and swldpsdpl
            If (HndlOut(1) = 269) Then Exit Try
            If (HndlOut(1) = 1408) Then Exit Try
            ' The identifier tokens were stripped, so a call that still needs one cannot run on
            ' the reduced set.
            If HandleRequiresLeadingIdentifier(HndlOut(1)) Then Exit Try

            ' set up the state data which will contain only the required dancers
            ' the handle and number of dancers will not change
            Dim ExCallStateData As StateDataRecord
            ExCallStateData.Initialize()
            ' Identified dancers are renumbered 1 to NID, and HandleId(I) holds each one's
            ' original index. HandleId has 16 usable slots.
            For I = 1 To NID
                Call StateDataAssignItem(ExCallStateData, I, PassedStateData, HandleId(I))
                ExCallStateData.Active(I) = True
            Next I
            ExCallStateData.NDancer = NID
            ExCallStateData.HexFlag = PassedStateData.HexFlag
            ExCallStateData.RotationValue = PassedStateData.RotationValue
            ExCallStateData.OrigNDancer = PassedStateData.OrigNDancer

            ' initialize the copy of the original lineup
            Dim OrigLineupStateData As StateDataRecord
            OrigLineupStateData.Initialize()

            Dim NotFirstPart As Boolean

            Dim CheckStateData As StateDataRecord
            CheckStateData.Initialize()

            ' Handle 409 skips both the gravity reset and the same-spots check, and uses the
            ' positions as passed.
            If (HndlOut(1) <> 409) Then
                ' keep a copy of the original lineup
                OrigLineupStateData = CopyOfStateDataRecord(ExCallStateData)
                ' reset gravity on both axes
                Call StateDataResetGravityBothAxes(ExCallStateData, NotFirstPart)
            End If

            If ECR.DebugFlag Then ECR.WhatStr = "IDENTIFIEDS ONLY extrapolation"
            Dim ReturnFoundInfo As FoundInfoRecord
            ' execute the call
            Call ExecuteCall(ECR, ExCallStateData, CheckStateData, HndlOut, NHndlOut, ReturnFoundInfo, XeqMask)

            If ReturnFoundInfo.FoundFlag Then
                ' found legal call, see if results are nondisconnected
                If (CheckStateData.RotationValue <> ExCallStateData.RotationValue) Then
                    ' can not work if rotation is involved
                    Exit Try
                End If

                If (HndlOut(1) <> 409) Then
                    ' check that all returned dancer positions are the same as those identified dancers
                    ' check for every identified dancer
                    For I = 1 To NID
                        ' Both sides hold NID dancers. Every start spot must be occupied after the
                        ' call, so the dancers may only trade spots among the starting set.
                        Dim X1 As Short = ExCallStateData.X(I)
                        Dim Y1 As Short = ExCallStateData.Y(I)
                        ' look through the transformed identifieds to see if it matches any particular identified dancer
                        Dim Ex As Boolean = False
                        For J = 1 To NID
                            If (X1 = CheckStateData.X(J)) AndAlso (Y1 = CheckStateData.Y(J)) Then
                                Ex = True
                                Exit For
                            End If
                        Next J
                        ' if an identified dancer performs the call, the call passes
                        If Not Ex Then Exit Try
                    Next I

                    ' NotFirstPart is set by the gravity reset. Each result position is then
                    ' swapped for the pre-gravity position of the identified dancer who started
                    ' there. Example: compacted (1,1) that began at (3,1) becomes (3,1) again.
                    If NotFirstPart Then
                        ' need to restore original ends order (for gravity stuff)
                        ' check for every dancer
                        For J = 1 To NID
                            Dim X1 As Short = CheckStateData.X(J)
                            Dim Y1 As Short = CheckStateData.Y(J)
                            ' look through the transformed identifieds to see if it matches any particular identified dancer
                            For I = 1 To NID
                                If (X1 = ExCallStateData.X(I)) AndAlso (Y1 = ExCallStateData.Y(I)) Then
                                    ' orig identified dancer has this position
                                    CheckStateData.X(J) = OrigLineupStateData.X(I)
                                    CheckStateData.Y(J) = OrigLineupStateData.Y(I)
                                    Exit For
                                End If
                            Next I
                        Next J
                    End If
                End If

                ' call passes test, setup the return state data
                NewStateData = CopyOfStateDataRecord(PassedStateData)
                ' Unidentified dancers keep their passed positions but are marked inactive, and
                ' only identified dancers are copied back active.
                Call StateDataSetAllActive(NewStateData, False)

                For I = 1 To NID
                    Call StateDataAssignItem(NewStateData, HandleId(I), CheckStateData, I)
                Next I
                NewStateData.RotationValue = CheckStateData.RotationValue

                ' copy the foundinfo flag record
                FoundInfoRec = ReturnFoundInfo

                If ECR.DebugFlag Then Call ExecDebugOne("ExtrapolateCallIdentifiedsOnly", ECR, XeqMask, NewStateData, "IDENTIFIEDS ONLY", 3)
            End If
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try

        ' Uses the same name as the push so the call stack stays balanced.
        CallStackPop("ExtrapolateCallIdentifiedsOnly")

    End Sub
    ''' <summary>
    ''' Closes up gaps along the long axis, optionally checks a formation qualifier, runs the call
    ''' on the compacted lineup, and spreads the result back to the original spacing.
    ''' </summary>
    Public Sub ExtrapolateDisconnected( _
            ByRef ECR As ExecuteCallRecord, _
            ByRef PassedStateData As StateDataRecord, _
            ByRef NewStateData As StateDataRecord, _
            ByRef PassedHandl() As Short, _
            ByRef PassedNHandl As Integer, _
            ByRef FoundInfoRec As FoundInfoRecord, _
            ByVal XeqMask As XEQ)

        CallStackPush("ExtrapolateDisconnected")

        Try

            ' initialize return found flag and clear the return arrays
            Call FoundInfoClear(FoundInfoRec, 123400021)

            ' work on disconnected extrapolation
            Dim TempHndl(80) As Short
            Dim SexHndl As Short, TempCall As Short
            Dim ShiftFmHdn As Integer
            SexHndl = PassedHandl(1)
            TempCall = PassedHandl(2)
            ' set up offset to remove leading found tokens from the handlelist
            Dim Offset As Integer = 1
            ' Offset 2 also strips the formation qualifier in handle 2. Qualifiers 1540, 1542,
            ' 1596 and 1597 need exactly 4 dancers, and 1558, 1559 and 1595 need exactly 8. Any
            ' other second token leaves Offset at 1.
            Select Case TempCall
                ' for lines of 4 or columns of 4, extrapolate the returned result
                Case 1540, 1542, 1596, 1597
                    If PassedStateData.NDancer = 4 Then
                        Offset = 2
                    Else
                        Exit Try
                    End If
                Case 1558, 1559, 1595
                    If PassedStateData.NDancer = 8 Then
                        Offset = 2
                    Else
                        Exit Try
                    End If
            End Select
            ' get rid of leading tokens
            Call RemoveLeadingTokens(Offset, PassedHandl, PassedNHandl, TempHndl, ShiftFmHdn)

            ' when dancers in 8 parallel are moving with respect to one another, they can cause problems if named
            ' identified.  Put the dancers back into a perfect 8 parallel by adjusting their offsets.

            Dim IndLongAxis As Integer
            IndLongAxis = StateDataToLongAxisIndicator(PassedStateData)
            Dim doX As Boolean = (IndLongAxis = 1)
            If ECR.DebugFlag Then ECR.WhatStr = "ExtrapolateDisconnected"
            ' see if anyone is moving with respect to another
            Dim StateDataNew As StateDataRecord
            StateDataNew = CopyOfStateDataRecord(PassedStateData)
            ' Rotate so the long axis is X. The compaction below only touches X.
            If Not doX Then StateDataConvertByRotating(StateDataNew, True)
            Dim PosArray(PassedStateData.NDancer) As Integer
            Dim POSY(PassedStateData.NDancer) As Integer
            Dim YCtr As Integer
            Dim Cr1 As Integer
            Dim NextYPos As Integer
            Dim IsItOld As Boolean
            YCtr = 0
            ' Collects the distinct long-axis values. PosArray has NDancer slots, which is enough
            ' because YCtr never exceeds NDancer.
            For I = 1 To PassedStateData.NDancer
                Cr1 = StateDataNew.X(I)
                IsItOld = False
                For J = 1 To YCtr
                    If Cr1 = PosArray(J) Then IsItOld = True
                Next J
                If Not IsItOld Then
                    ' new value of x
                    YCtr = YCtr + 1
                    PosArray(YCtr) = Cr1
                End If
            Next I
            ' Ascending sort, so the compacted positions keep the dancers' left-to-right order.
            For I = 1 To YCtr - 1
                For J = I + 1 To YCtr
                    If (PosArray(I) > PosArray(J)) Then
                        Cr1 = PosArray(I)
                        PosArray(I) = PosArray(J)
                        PosArray(J) = Cr1
                    End If
                Next J
            Next I
            ' Compacted positions are spaced 2 apart and centered on 0. Four distinct values give
            ' -3, -1, 1, 3, so spots -7, -5, 5, 7 become -3, -1, 1, 3.
            NextYPos = 1 - YCtr
            For I = 1 To YCtr
                POSY(I) = NextYPos
                NextYPos = NextYPos + 2
            Next I
            For I = 1 To PassedStateData.NDancer
                Cr1 = StateDataNew.X(I)
                For J = 1 To YCtr
                    If (Cr1 = PosArray(J)) Then StateDataNew.X(I) = POSY(J)
                Next J
            Next I

            ' now check to see that any virtual formation is correct for any two faced lines tag, etc.
            If (Offset = 2) Then
                Dim GoodCall As Boolean
                Select Case TempCall
                    Case 1540 ' 1x4
                        GoodCall = FormationIs1xN(StateDataNew, EnumFormationType.Lines)
                    Case 1542     ' boxes
                        GoodCall = FormationIsBox(StateDataNew)
                    Case 1596     ' 4x1
                        GoodCall = FormationIs1xN(StateDataNew, EnumFormationType.Columns)
                    Case 1597     ' waves
                        GoodCall = FormationIs1xN(StateDataNew, EnumFormationType.Waves)
                    Case 1558
                        GoodCall = FormationIs2xN(StateDataNew, EnumFormationType.Waves)
                    Case 1559
                        GoodCall = FormationIs2xN(StateDataNew, EnumFormationType.Lines)
                    Case 1595
                        GoodCall = FormationIs2xN(StateDataNew, EnumFormationType.Columns)
                End Select
                If Not GoodCall Then Exit Try
            End If

            ' if executecall fails, the original call does not work
            Dim ResultStateData As StateDataRecord
            ResultStateData.Initialize()
            Call ExecuteCall(ECR, StateDataNew, ResultStateData, TempHndl, ShiftFmHdn, FoundInfoRec, XeqMask)
            If FoundInfoRec.FoundFlag Then
                ' map the compacted positions back to the original positions
                For I = 1 To ResultStateData.NDancer
                    Dim GoodIt As Boolean = False
                    Cr1 = ResultStateData.X(I)
                    For J = 1 To YCtr
                        If (Cr1 = POSY(J)) Then
                            GoodIt = True
                            ResultStateData.X(I) = PosArray(J)
                        End If
                    Next J
                    If Not GoodIt Then Call FoundInfoClear(FoundInfoRec, 123400023)
                Next I
                ' all positions mapped back, return the result
                If FoundInfoRec.FoundFlag Then NewStateData = CopyOfStateDataRecord(ResultStateData)
            End If

            ' if doing y, switch back
            If Not doX Then Call StateDataConvertByRotating(NewStateData, False)

            If (ECR.DebugFlag And FoundInfoRec.FoundFlag) Then Call ExecDebugOne("ExtrapolateDisconnected", ECR, XeqMask, NewStateData, "ExtrapolateDisconnected", 3)

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try

        CallStackPop("ExtrapolateDisconnected")

    End Sub
    ''' <summary>
    ''' Runs the call once for each sex in turn, replacing handle token 1 with 1435 or 1436. Both
    ''' passes must succeed.
    ''' </summary>
    Public Sub ExtrapolateSameSexDisconnected( _
ByRef ECR As ExecuteCallRecord, _
            ByRef PassedStateData As StateDataRecord, _
            ByRef NewStateData As StateDataRecord, _
            ByRef PassedHandl() As Short, _
            ByRef PassedNHandl As Integer, _
            ByRef FoundInfoRec As FoundInfoRecord, _
            ByVal XeqMask As XEQ)
        ' purpose: extend call to all of a sex

        CallStackPush("ExtrapolateSameSexDisconnected")


        Try

            ' initialize return found flag and clear the return arrays
            Call FoundInfoClear(FoundInfoRec, 123400029)

            Dim XeqMaskNew As XEQ
            XeqMaskNew = XeqMask

            ' figure out the disposition of the sexes
            Dim IndLongAxis As Integer
            IndLongAxis = StateDataToLongAxisIndicator(PassedStateData)
            Dim doX As Boolean = (IndLongAxis = 1)

            ' The values are the farthest absolute coordinate along the long axis for each sex,
            ' not dancer counts.
            Dim P1 As Integer   ' # of dancers in largest column of males
            Dim P2 As Integer   ' # of dancers in largest column of females
            P1 = 0
            P2 = 0
            For I = 1 To PassedStateData.NDancer
                Select Case PassedStateData.Sex(I)
                    Case SexValue.Male
                        If doX Then
                            If (Abs(PassedStateData.X(I)) > P1) Then P1 = Abs(PassedStateData.X(I))
                        Else
                            If (Abs(PassedStateData.Y(I)) > P1) Then P1 = Abs(PassedStateData.Y(I))
                        End If
                    Case SexValue.Female
                        If doX Then
                            If (Abs(PassedStateData.X(I)) > P2) Then P2 = Abs(PassedStateData.X(I))
                        Else
                            If (Abs(PassedStateData.Y(I)) > P2) Then P2 = Abs(PassedStateData.Y(I))
                        End If
                End Select
            Next I

            If ECR.DebugFlag Then ECR.WhatStr = "SAME SEX DISCONNECTED extrapolation"
            Dim StateIn As StateDataRecord
            StateIn = CopyOfStateDataRecord(PassedStateData)
            Dim ResultStateData2 As StateDataRecord
            ResultStateData2.Initialize()
            Dim TempHndl(80) As Short
            Dim NHndl As Integer
            NHndl = PassedNHandl
            ' Handle lists longer than 80 tokens overflow TempHndl and end in the exception
            ' handler.
            For I = 1 To NHndl
                TempHndl(I) = PassedHandl(I)
            Next I
            ' now figure out which sex is to be first and which is to come back
            If (P1 > P2) Then
                TempHndl(1) = 1435
            Else
                TempHndl(1) = 1436
            End If
            Call ExecuteCall(ECR, StateIn, ResultStateData2, TempHndl, NHndl, FoundInfoRec, XeqMaskNew)
            ' if this fails, the call does not work
            If FoundInfoRec.FoundFlag Then
                ' now execute with the second phase of the call
                StateIn = CopyOfStateDataRecord(ResultStateData2)
                If (P1 > P2) Then
                    TempHndl(1) = 1436
                Else
                    TempHndl(1) = 1435
                End If
                Call ExecuteCall(ECR, StateIn, ResultStateData2, TempHndl, NHndl, FoundInfoRec, XeqMaskNew)
                ' if this fails, the call does not work
                If FoundInfoRec.FoundFlag Then
                    ' found a legal result finally
                    NewStateData = CopyOfStateDataRecord(ResultStateData2)
                    ' put noninvolved dancers back in the reaction formation location
                    ' given by the call
                    For I = 1 To StateIn.NDancer
                        If (P1 > P2) Then
                            If StateIn.Sex(I) = SexValue.Male Then
                                NewStateData.Active(I) = StateIn.Active(I)
                                NewStateData.Roll(I) = StateIn.Roll(I)
                            End If
                        Else
                            If StateIn.Sex(I) = SexValue.Female Then
                                NewStateData.Active(I) = StateIn.Active(I)
                                NewStateData.Roll(I) = StateIn.Roll(I)
                            End If
                        End If
                    Next I
                    If ECR.DebugFlag Then Call ExecDebugOne("ExtrapolateSameSexDisconnected", ECR, XeqMaskNew, NewStateData, "ExtrapolateSameSexDisconnected", 3)
                End If
            End If

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try

        CallStackPop("ExtrapolateSameSexDisconnected")

    End Sub
    ''' <summary>
    ''' Shifts the two sides of the center line along the long axis to line them up, runs the call,
    ''' then shifts the result back according to the shape reached.
    ''' </summary>
    Public Sub ExtrapolateOffsetTriple( _
            ByRef ECR As ExecuteCallRecord, _
            ByRef PassedStateData As StateDataRecord, _
            ByRef NewStateData As StateDataRecord, _
            ByRef PassedHandl() As Short, _
            ByRef PassedNHandl As Integer, _
            ByRef FoundInfoRec As FoundInfoRecord, _
            ByVal XeqMask As XEQ)
        ' purpose: extend call when 3 dancers are at a location at an offset from
        ' the main lines, columns, boxes, etc.

        CallStackPush("ExtrapolateOffsetTriple")

        ' the name of the called executecall routine
        Const XEQRoutine As String = "ExtrapolateOffsetTriple"

        ' initialize the return state data
        Dim StateDataout As StateDataRecord
        StateDataout.Initialize()

        ' initialize the temporary name for the state data
        Dim StateTemp As StateDataRecord
        StateTemp.Initialize()

        ' initialize the debug flag to false
        Dim DebugFlag As Boolean = False

        Try

            ' if (debugflag), display the routine name and all passed variables
            If (DebugFlag Or ECR.DebugFlag) Then Call ExecDebugRoutineEnter(DebugFlag, XEQRoutine, PassedStateData, PassedHandl, PassedNHandl, XeqMask)

            ' initialize found flag and error message string
            Call FoundInfoClear(FoundInfoRec, 123400150)

            ' now look for offset triples in the call
            Dim OffsetTriple As Short = PassedHandl(1)
            Dim NewCallType As Short = PassedHandl(2)
            Dim HandleCount As Integer = PassedNHandl
            Dim NewHndl(80) As Short
            Dim Cx1 As Integer
            Dim Cx2 As Integer
            For Cx1 = 1 To HandleCount
                NewHndl(Cx1) = PassedHandl(Cx1)
            Next Cx1
            ' adjust handle list if necessary
            Select Case OffsetTriple
                Case 2160   ' cntrs&trs mix box
                    NewHndl(1) = 1657
                Case Else
                    Select Case NewCallType
                        Case 1542  ' box
                            Cx2 = 1
                            Call RemoveLeadingTokens(Cx2, PassedHandl, PassedNHandl, NewHndl, HandleCount)
                            NewHndl(1) = 1215
                        Case 1596   ' columns
                            Cx2 = 1
                            Call RemoveLeadingTokens(Cx2, PassedHandl, PassedNHandl, NewHndl, HandleCount)
                            NewHndl(1) = 1217
                        Case 1540, 1597 ' line and wave
                            NewHndl(1) = 1213
                    End Select
            End Select

            ' set up various standard looping parameters
            Dim NDance As Integer = PassedStateData.NDancer
            ' True when the long axis is X. The loop can flip it once to try the other axis.
            Dim YYFlag As Boolean = LongAxisIsX(PassedStateData)

            ' set up general loop control
            Dim DoAgainFlag As Boolean = True

            ' loop through lines of offsets
            Do
                ' initialize variables in the bounding rectangle
                Dim SinMinY As Integer = 20000
                Dim SinMaxY As Integer = -SinMinY
                Dim CrdMinY As Integer = 20000
                Dim CrdMaxY As Integer = -CrdMinY
                Dim CrdMinX As Integer = 20000
                Dim CrdMaxX As Integer = -CrdMinX
                Dim TranXVal As Short
                Dim TranYVal As Short
                For Cx1 = 1 To NDance
                    If YYFlag Then
                        TranXVal = PassedStateData.X(Cx1)
                        TranYVal = PassedStateData.Y(Cx1)
                    Else
                        TranXVal = PassedStateData.Y(Cx1)
                        TranYVal = PassedStateData.X(Cx1)
                    End If
                    ' A dancer on the center line cannot be assigned to either side, so the whole
                    ' attempt ends with FoundFlag still cleared.
                    If TranYVal = 0 Then Exit Do
                    If TranYVal < 0 Then
                        ' left of center of rotation in formation
                        If (TranYVal > SinMaxY) Then SinMaxY = TranYVal
                        If (TranXVal < CrdMinY) Then CrdMinY = TranXVal
                        If (TranXVal > CrdMaxY) Then CrdMaxY = TranXVal
                    Else
                        ' right of center of rotation in formation
                        If (TranYVal < SinMinY) Then SinMinY = TranYVal
                        If (TranXVal < CrdMinX) Then CrdMinX = TranXVal
                        If (TranXVal > CrdMaxX) Then CrdMaxX = TranXVal
                    End If
                Next Cx1

                ' set up the state data for input
                StateTemp = CopyOfStateDataRecord(PassedStateData)

                ' assign the direction to move the offset people in x
                ' now reverse for other column
                Dim IncFactorL As Integer = 0
                Dim IncFactorR As Int32 = 0
                ' Both axis branches pick the same direction. Whichever side reaches lower on the
                ' long axis moves up and the other moves down, by 2 for the box qualifier 1542 and
                ' by 1 otherwise. Example: left minimum -3 and right minimum -1 give IncFactorL =
                ' +1, IncFactorR = -1.
                If YYFlag Then
                    If (CrdMinY < CrdMinX) Then
                        ' columns at left and right
                        If (PassedHandl(2) = 1542) Then
                            IncFactorL = 2
                            IncFactorR = -2
                        Else
                            IncFactorL = 1
                            IncFactorR = -1
                        End If
                    Else
                        If (PassedHandl(2) = 1542) Then
                            IncFactorL = -2
                            IncFactorR = 2
                        Else
                            IncFactorL = -1
                            IncFactorR = 1
                        End If
                    End If
                Else
                    ' for triple down the middle, you need to widen either to the left or right
                    ' or the applied increments will be the same in both above and below the center line
                    If (CrdMinY < CrdMinX) Then
                        If (PassedHandl(2) = 1542) Then
                            IncFactorL = 2
                            IncFactorR = -2
                        Else
                            IncFactorL = 1
                            IncFactorR = -1
                        End If
                    Else
                        If (PassedHandl(2) = 1542) Then
                            IncFactorL = -2
                            IncFactorR = 2
                        Else
                            IncFactorL = -1
                            IncFactorR = +1
                        End If
                    End If
                End If
                ' Only the long-axis coordinate moves, and the direction depends on which side of
                ' center the dancer is on.
                For I = 1 To NDance
                    StateTemp.X(I) = PassedStateData.X(I)
                    StateTemp.Y(I) = PassedStateData.Y(I)
                    If YYFlag Then
                        If StateTemp.Y(I) < 0 Then
                            StateTemp.X(I) = StateTemp.X(I) + IncFactorL
                        ElseIf StateTemp.Y(I) > 0 Then
                            StateTemp.X(I) = StateTemp.X(I) + IncFactorR
                        End If
                    Else
                        If StateTemp.X(I) < 0 Then
                            StateTemp.Y(I) = StateTemp.Y(I) + IncFactorL
                        ElseIf StateTemp.X(I) > 0 Then
                            StateTemp.Y(I) = StateTemp.Y(I) + IncFactorR
                        End If
                    End If
                Next I

                ' check to see if two dancers are in the same place
                Dim SamePlace As Boolean = False
                For I = 1 To NDance - 1
                    For J = I + 1 To NDance
                        If (StateTemp.X(I) = StateTemp.X(J)) AndAlso (StateTemp.Y(I) = StateTemp.Y(J)) Then SamePlace = True
                    Next J
                Next I
                ' A shift that stacks two dancers on one spot is retried once with the axes
                ' swapped. A second collision ends the attempt unfound.
                If SamePlace Then
                    ' try the other axis once
                    If DoAgainFlag Then
                        DoAgainFlag = False
                        YYFlag = Not YYFlag
                        Continue Do
                    End If
                    Exit Do
                End If

                Dim PreserveVal1 As Short
                Dim PreserveVal2 As Short

                ' The first shift is kept so the result can be shifted back after the call.
                PreserveVal1 = IncFactorL
                PreserveVal2 = IncFactorR

                If ECR.DebugFlag Then ECR.WhatStr = "OFFSET TRIPLE extrapolation"
                Call ExecuteCall(ECR, StateTemp, StateDataout, NewHndl, HandleCount, FoundInfoRec, XeqMask)

                If FoundInfoRec.FoundFlag Then
                    ' we know nominal call works, look bigger boxes
                    NewStateData = CopyOfStateDataRecord(StateDataout)
                    IncFactorL = 0
                    IncFactorR = 0
                    ' assign the direction to move the offset people
                    Dim It1X As Boolean = True
                    Dim It1Y As Boolean = True
                    ' It1X stays true only if every dancer is at |X| = 1 with |Y| in 1, 3, 5 or 7,
                    ' or at |X| in 3, 5, 7 with |Y| = 1.
                    For I = 1 To NewStateData.NDancer
                        ' determine what the next point is in x and y
                        Dim It2X As Short = System.Math.Abs(NewStateData.X(I))
                        Dim It2Y As Short = System.Math.Abs(NewStateData.Y(I))
                        ' check for boxes
                        Select Case It2X
                            Case 1 'box
                                Select Case It2Y
                                    Case 1, 3, 5, 7
                                    Case Else
                                        It1X = False
                                End Select
                            Case 3, 5, 7
                                Select Case It2Y
                                    Case 1
                                    Case Else
                                        It1X = False
                                End Select
                            Case Else
                                ' not boxes in x
                                It1X = False
                        End Select
                    Next I
                    ' It1Y stays true only if every dancer has |X| in 0 or 2 with |Y| in 1 or 3,
                    ' or |X| in 1 or 3 with |Y| in 0 or 2.
                    For I = 1 To NewStateData.NDancer
                        ' determine what the next point is in x and y
                        Dim It2X As Short = System.Math.Abs(NewStateData.X(I))
                        Dim It2Y As Short = System.Math.Abs(NewStateData.Y(I))
                        ' check for lines
                        Select Case It2X
                            Case 0, 2
                                Select Case It2Y
                                    Case 1, 3
                                    Case Else : It1Y = False
                                End Select
                            Case 1, 3
                                Select Case It2Y
                                    Case 0, 2
                                    Case Else : It1Y = False
                                End Select
                            Case Else
                                ' not lines in x
                                It1Y = False
                        End Select
                    Next I

                    ' see if the found call was 2 offset boxes
                    Select Case PassedHandl(2)
                        Case 1542
                            If It1X Then
                                IncFactorL = PreserveVal2
                                IncFactorR = PreserveVal1
                            ElseIf It1Y Then
                                IncFactorL = PreserveVal2 \ 2
                                IncFactorR = PreserveVal1 \ 2
                            End If
                        Case 1596, 1540, 1597
                            If It1X Then
                                IncFactorL = PreserveVal2 * 2
                                IncFactorR = PreserveVal1 * 2
                            ElseIf It1Y Then
                                IncFactorL = PreserveVal2
                                IncFactorR = PreserveVal1
                            End If
                    End Select
                    ' The side is judged from each dancer's result position, not from the side it
                    ' started on.
                    For I = 1 To NDance
                        If YYFlag Then
                            If NewStateData.Y(I) < 0 Then
                                ' left of center of rotation in formation
                                NewStateData.X(I) = NewStateData.X(I) + IncFactorL
                            ElseIf NewStateData.Y(I) > 0 Then
                                ' right of center of rotation in formation
                                NewStateData.X(I) = NewStateData.X(I) + IncFactorR
                            End If
                        Else
                            If NewStateData.X(I) < 0 Then
                                ' left of center of rotation in formation
                                NewStateData.Y(I) = NewStateData.Y(I) + IncFactorL
                            ElseIf NewStateData.X(I) > 0 Then
                                ' right of center of rotation in formation
                                NewStateData.Y(I) = NewStateData.Y(I) + IncFactorR
                            End If
                        End If
                    Next I
                    ' A result matching neither shape is rejected even though the call itself
                    ' succeeded.
                    If Not It1X And Not It1Y Then FoundInfoRec.FoundFlag = False
                    Exit Do
                Else
                    ' found call does not work
                    If DoAgainFlag Then
                        DoAgainFlag = False
                        YYFlag = Not YYFlag
                    Else
                        Exit Do
                    End If
                End If
            Loop

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try

        ' if (debugflag), displayresults
        If (DebugFlag Or ECR.DebugFlag) Then Call ExecDebugRoutineExit(ECR.DebugFlag, XEQRoutine, ECR, PassedStateData, NewStateData, PassedHandl, PassedNHandl, FoundInfoRec, XeqMask)

        ' pop the called routine from the error routine stack
        CallStackPop("ExtrapolateOffsetTriple")

    End Sub

End Module
