Option Strict Off
Option Explicit On
Partial Module ExecuteCall2X

    ''' <summary>
    ''' Handle arrays hold 0..80; handles are read from index 1, and PassedNHandl must not exceed
    ''' this.
    ''' </summary>
    Const MAX_N_HANDL As Int32 = 80

#Region "ExtrapolateNearFarａ"

    ' ******************************************************************************
    '   ExtrapolateNearFar()
    ' 
    '   Purpose: Extrapolate NEAR/FAR command.  That is locate another base formation
    '               to meet.
    ' ******************************************************************************

    Public Sub ExtrapolateNearFar(
                            ByRef ECR As ExecuteCall1X.ExecuteCallRecord,
                            ByRef PassedStateData As DatabaseCsdsX.StateDataRecord,
                            ByRef NewStateData As DatabaseCsdsX.StateDataRecord,
                            ByRef PassedHandl() As Short,
                            ByRef PassedNHandl As Int32,
                            ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord,
                            ByVal XeqMask As ExecuteCall1X.XEQ
                        )
        ' Paired with CallStackPop after the Try, so every Exit Try path pops.
        CalLStackPush("ExtrapolateNearFar")
        Dim DancerHashArray(16) As Int32

        Dim SortHash(16) As Int32

        Dim HandlMiniFormation() As Short = New Short(MAX_N_HANDL) {}
        Dim HandlMiniFormationUse() As Short = New Short(MAX_N_HANDL) {}

        Dim MiniStateData As DatabaseCsdsX.StateDataRecord
        MiniStateData.Initialize()
        Dim ResultsStateData As DatabaseCsdsX.StateDataRecord
        ResultsStateData.Initialize()

        Try
            Dim TempStateData As DatabaseCsdsX.StateDataRecord

            Dim FoundInfoRec1 As ExecuteCall1X.FoundInfoRecord
            Dim InputNearFlag As Int32

            ' Cleared first, so every Exit Try leaves the caller with a not-found result.
            FoundInfoClear(FoundInfoRec, 123400013)

            TempStateData = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)

            Dim NHandlMiniFormation As Int32 = PassedNHandl
            Dim II As Int32

            For II = 1 To NHandlMiniFormation
                HandlMiniFormation(II) = PassedHandl(II)
            Next II

            StateDataRoutinesX.StateDataConvertIntoNear(TempStateData, HandlMiniFormation,
                NHandlMiniFormation, InputNearFlag)

            Dim HandlPrim As Short = HandlMiniFormation(1)
            Dim numHandlSec As Short = HandlMiniFormation(2)

            Dim XeqMaskTemp As ExecuteCall1X.XEQ = XeqMask

            Const FirstIndex As Int32 = 2
            Dim NumberOfDancers As Int32 = 0

            RemoveLeadingTokens(FirstIndex, HandlMiniFormation,
                    NHandlMiniFormation, HandlMiniFormationUse,
                    NumberOfDancers)
            Dim NDancerTest As Int32
            ' Couple needs 2 dancers and handle 1589 needs 3. Other shapes take the number from
            ' the handle, or 4 when it gives none.
            Select Case numHandlSec
                Case 1713 : NDancerTest = 2
                Case 1589 : NDancerTest = 3
                Case Else
                    NDancerTest = MODHANDLX.NumericFromNumericHandle(numHandlSec, 0)

                    If (NDancerTest <= 0) Then NDancerTest = 4
            End Select
            ' The group must leave at least one dancer out; a group of the whole set is not a
            ' near/far case.
            If (NDancerTest >= PassedStateData.NDancer) Then Exit Try

            ' For these two handles the group is chosen along Y instead of X.
            Dim PrimIsXFlag As Boolean = (HandlPrim = HandL481 Or HandlPrim = HandL694)

            If PrimIsXFlag Then
                QISortX.QISort(TempStateData.Y, TempStateData.NDancer, SortHash, DancerHashArray)
            Else
                QISortX.QISort(TempStateData.X, TempStateData.NDancer, SortHash, DancerHashArray)
            End If
            ' NewStateData is replaced here even on paths that exit later without a found result.
            NewStateData = DatabaseCsdsX.CopyOfStateDataRecord(TempStateData)

            StateDataRoutinesX.StateDataSetAllActive(NewStateData, False)

            Dim DancerHash As Int32
            Dim LastDancer As Int32

            ' Far walks the list headed at DancerHashArray(0) and near walks the list headed at
            ' SortHash(0). Each entry holds the next dancer's index, so NDancerTest dancers are
            ' taken in order.
            Select Case HandlPrim
                Case HandL694, HandL1884 ' far
                    DancerHash = DancerHashArray(0)
                    For II = 1 To NDancerTest
                        NewStateData.Active(DancerHash) = True
                        LastDancer = DancerHash
                        DancerHash = DancerHashArray(DancerHash)
                    Next II
                Case HandL481, HandL1885 ' near
                    DancerHash = SortHash(0)
                    For II = 1 To NDancerTest
                        NewStateData.Active(DancerHash) = True
                        LastDancer = DancerHash
                        DancerHash = SortHash(DancerHash)
                    Next II
                Case Else
                    Exit Try
            End Select

            If PrimIsXFlag Then
                If TempStateData.Y(DancerHash) = TempStateData.Y(LastDancer) Then Exit Try
            Else
                If (TempStateData.X(DancerHash) = TempStateData.X(LastDancer)) Then Exit Try
            End If

            Dim NDancer As Int32

            Dim III As Int32 = 0

            ' Picked dancers are packed into slots 1..III in set order.
            For II = 1 To TempStateData.NDancer
                If (NewStateData.Active(II)) Then
                    III += 1
                    StateDataRoutinesX.StateDataAssignItem(MiniStateData, III, TempStateData, II)
                    MiniStateData.Active(III) = True
                End If
            Next II
            MiniStateData.NDancer = CShort(III)
            MiniStateData.RotationValue = TempStateData.RotationValue
            MiniStateData.CircularFlag = TempStateData.CircularFlag
            MiniStateData.HexFlag = TempStateData.HexFlag
            MiniStateData.OrigNDancer = TempStateData.OrigNDancer

            Dim NDancerReq As Int32 = GetNDancersRequired(HandlMiniFormationUse,
                        NumberOfDancers)

            If NDancerReq > MiniStateData.NDancer Then Exit Try

            Dim FlagZ As Boolean = False

            ' Only Z, 3x1 triangle and trapezoid set FlagZ, which allows the retry below. Handle
            ' 1589 has no shape check.
            Select Case numHandlSec
                Case 8 ' z
                    If Not FormationIsX.FormationIsZ(MiniStateData) Then Exit Try
                    FlagZ = True
                Case 103 ' 3x1 TRIANGLE
                    If Not FormationIsX.FormationIs3x1Triangle(MiniStateData) Then Exit Try
                    FlagZ = True
                Case 1198 ' trap
                    If Not FormationIsX.FormationIsTrapezoid(MiniStateData) Then Exit Try
                    FlagZ = True
                Case 1540 ' LINE
                    If Not FormationIsX.FormationIs1xN(MiniStateData, FormationIsX.EnumFormationType.Lines) Then Exit Try
                Case 1541 ' DIAMOND
                    If Not FormationIsX.FormationIsDiamond(MiniStateData) Then Exit Try
                Case 1542 ' BOX
                    If Not FormationIsX.FormationIsBox(MiniStateData) Then Exit Try
                Case 1589
                Case 1713 ' couple
                    If Not FormationIsX.FormationIsCouple(MiniStateData) Then Exit Try
                Case 1596 ' col 
                    If Not FormationIsX.FormationIs1xN(MiniStateData, FormationIsX.EnumFormationType.Columns) Then Exit Try
                Case 1597 ' wave 
                    If Not FormationIsX.FormationIs1xN(MiniStateData, FormationIsX.EnumFormationType.Waves) Then Exit Try
            End Select

            Dim Minx, Minx0, Maxx, Maxx0 As Int32

            StateDataRoutinesX.StateDataGetMinMaxXY(MiniStateData, Minx, Maxx, Minx0, Maxx0)

            ' Integer midpoint of the group. Example: X from -6 to 2 gives -2, so after the shift
            ' X runs from -4 to 4.
            Dim iX As Int32 = (Maxx + Minx) \ 2
            Dim iY As Int32 = (Maxx0 + Minx0) \ 2

            ' III equals NDancerTest here, so this loop covers every mini dancer.
            For NDancer = 1 To NDancerTest
                MiniStateData.X(NDancer) = CShort(MiniStateData.X(NDancer) - CShort(iX))
                MiniStateData.Y(NDancer) = CShort(MiniStateData.Y(NDancer) - CShort(iY))
            Next NDancer

            Dim DiffXY As Boolean

            If PrimIsXFlag Then
                DiffXY = (iX <> 0)
            Else
                DiffXY = (iY <> 0)
            End If

            ' The group's edge on the sort axis, in set coordinates taken before centring. After
            ' the call, that edge of the result is put back on this value.
            Dim NearFarValue As Int32

            If (PrimIsXFlag) Then
                If HandlPrim = HandL694 Then
                    NearFarValue = Minx0
                Else
                    NearFarValue = Maxx0
                End If
            Else
                If HandlPrim = HandL1884 Then
                    NearFarValue = Minx
                Else
                    NearFarValue = Maxx
                End If
            End If
            If ECR.DebugFlag Then
                ECR.WhatStr = "NEAR/FAR extrapolation"
            End If

            ExecuteCall1X.ExecuteCall(ECR, MiniStateData,
                                      ResultsStateData,
                                      HandlMiniFormationUse,
                                      NumberOfDancers,
                                      FoundInfoRec1, XeqMaskTemp)

            ' A failed first try is retried only for Z, 3x1 triangle and trapezoid. The retry uses
            ' the handle list from handle 2 on, so the shape handle stays in it.
            If (Not FoundInfoRec1.FoundFlag) Then
                If (FlagZ) Then
                    Const NHandlsOff As Int32 = FirstIndex - 1

                    ' Example: PassedNHandl 5 gives 4 handles, copied from positions 2..5.
                    NumberOfDancers = (PassedNHandl - NHandlsOff)

                    For II = 1 To NumberOfDancers
                        HandlMiniFormationUse(II) = HandlMiniFormation(II + NHandlsOff)
                    Next II

                    ' Entries left over from the first try are zeroed so they are not read as
                    ' handles.
                    For II = NumberOfDancers + 1 To MAX_N_HANDL
                        HandlMiniFormationUse(II) = 0
                    Next II

                    ExecuteCall1X.ExecuteCall(ECR, MiniStateData,
                                       ResultsStateData,
                                       HandlMiniFormationUse,
                                       NumberOfDancers,
                                       FoundInfoRec1, XeqMaskTemp)
                End If
            End If
            If (FoundInfoRec1.FoundFlag) Then
                ' When the group's centre is off zero on the other axis, every starting spot must
                ' match a result spot. Otherwise the found result is cleared.
                If DiffXY Then
                    Dim DancIndex As Int32 = 0

                    For NDancer = 1 To NDancerTest
                        For II = 1 To NDancerTest
                            If (MiniStateData.X(NDancer) = ResultsStateData.X(II)) Then
                                If (MiniStateData.Y(NDancer) = ResultsStateData.Y(II)) Then
                                    DancIndex += 1
                                End If
                            End If
                        Next II
                    Next NDancer
                    If DancIndex <> NDancerTest Then
                        FoundInfoClear(FoundInfoRec1, 123400024)
                    End If
                End If

                ' The found result is cleared if the rotation magnitudes differ.
                If (Math.Abs(ResultsStateData.RotationValue) <> Math.Abs(TempStateData.RotationValue)) Then
                    FoundInfoClear(FoundInfoRec1, 123400016)
                End If

                Dim DeltaDimension As Int32
                Dim DeltaDimensionOther As Int32

                ' Example: the near group spans Y 2..6, so NearFarValue is 6. The centred result
                ' spans -3..3, so DeltaDimension is 3 - 6 = -3, and subtracting it moves the
                ' result to 3..6+3, keeping its high edge at 6.
                StateDataRoutinesX.StateDataGetMinMaxXY(ResultsStateData, Minx, Maxx, Minx0, Maxx0)

                If PrimIsXFlag Then
                    If HandlPrim = 694 Then ' far couple
                        DeltaDimension = Minx0 - NearFarValue
                    Else
                        DeltaDimension = Maxx0 - NearFarValue
                    End If

                    DeltaDimensionOther = -iX
                Else
                    If HandlPrim = 1884 Then ' far
                        DeltaDimensionOther = Minx - NearFarValue
                    Else ' near
                        DeltaDimensionOther = Maxx - NearFarValue
                    End If

                    DeltaDimension = -iY
                End If

                For NDancer = 1 To NDancerTest
                    ResultsStateData.X(NDancer) = CShort(ResultsStateData.X(NDancer) - CShort(DeltaDimensionOther))
                    ResultsStateData.Y(NDancer) = CShort(ResultsStateData.Y(NDancer) - CShort(DeltaDimension))
                Next NDancer

                ' Result dancer N is written over the first set dancer whose Couple and Sex match
                ' mini dancer N. If no dancer matches, that result is dropped.
                For NDancer = 1 To NDancerTest
                    III = 0

                    Dim SearchingFlag As Boolean = True
                    While SearchingFlag
                        III += 1
                        If (III > PassedStateData.NDancer) Then
                            SearchingFlag = False
                        ElseIf (TempStateData.Couple(III) = MiniStateData.Couple(NDancer) AndAlso TempStateData.Sex(III) = MiniStateData.Sex(NDancer)) Then
                            StateDataRoutinesX.StateDataAssignItem(NewStateData, III, ResultsStateData, NDancer)
                            SearchingFlag = False
                        End If
                    End While
                Next NDancer
            End If
            If (FoundInfoRec1.FoundFlag) Then
                FoundInfoRec = FoundInfoRec1

                Dim GravityBit As Boolean
                StateDataRoutinesX.StateDataResetGravity(NewStateData, PrimIsXFlag, GravityBit)
                ConvertFromNear(InputNearFlag, NewStateData.NDancer,
                                NewStateData.X, NewStateData.Y,
                                NewStateData.Facing)
                If (ECR.DebugFlag) Then
                    ExecDebug.ExecDebugOne("ExtrapolateNearFar", ECR, XeqMask, NewStateData, "NEAR | FAR", 3)
                End If
            End If

        Catch exception1 As Exception
            ' Exceptions are reported and not rethrown; the pop below still runs.
            ExceptionMessage(exception1, "")
        End Try

        CallStackPop("ExtrapolateNearFar")
    End Sub

#End Region

End Module
