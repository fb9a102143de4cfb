Partial Module ExecuteCall3X
    ''' <summary>
    ''' Splits the formation into one or two four-dancer boxes, normalises each to a 2x2 square,
    ''' runs the remaining call on each box and writes the results back onto each box's original
    ''' spots.
    ''' </summary>
    Public Sub ExtrapolateTwoBoxes(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, _
                                   ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef PassedHandl() As Short, _
                                   ByRef PassedNHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, _
                                   ByVal XeqMask As ExecuteCall1X.XEQ)
        Dim T As Short
        Dim By_ As Short
        Dim C As Short
        Dim J As Integer
        Dim A2 As Integer
        Dim FoundInfoRB As ExecuteCall1X.FoundInfoRecord
        Dim NNewHandl As Integer
        Dim TestOutside As Boolean

        Call CalLStackPush("ExtrapolateTwoBoxes")

        Dim Call_Z As Boolean
        Dim FlagD As Boolean
        Dim XSAVE(3) As Short
        Dim ySave(3) As Short
        Dim RecPtr(8) As Integer
        Dim Sgn As Integer
        Dim XX As Single
        Dim GRP(2, 4) As Integer
        Dim tFacing As Short
        Dim B_Facing As Short
        Dim Hand_ As Short
        Dim Ynd As Integer
        Dim NOuter As Integer
        Dim NInner As Integer
        Dim SaveFlag(8) As Boolean
        Dim IX As Integer
        Dim NZGRP As Integer
        Dim ICal As Integer
        Dim RecPtrDancer(8, 4) As Integer
        Dim SwapTemp As Integer
        Dim loops As Integer
        Dim PosX As Integer
        Dim PosY As Integer
        Dim Q As Integer
        Dim K As Integer
        Dim Fnd As Boolean
        Dim DebugMode As Boolean
        Dim NewHandl(80) As Short

        Dim SaveRecord As DatabaseCsdsX.StateDataRecord = Nothing
        SaveRecord.Initialize()
        Dim ResultStateData As DatabaseCsdsX.StateDataRecord = Nothing
        ResultStateData.Initialize()

        Dim MapX As Single
        Dim NGrp As Integer
        Dim NG As Integer
        Dim ID As Integer
        Dim tStart As Integer
        Dim GrpDancer(4) As Integer
        Dim SaveX5(4) As Short
        Dim SaveY5(4) As Short
        Dim NSgn As Integer
        Dim FoundBox As Boolean
        Dim SaveBool As Boolean
        Dim EdgeDancer(4) As Integer
        Dim XSAVE4(4) As Short
        Dim XSAVE5(4) As Short
        Dim YSAVE4(4) As Short
        Dim YSAVE5(4) As Short
        Dim NewStateData4 As DatabaseCsdsX.StateDataRecord = Nothing
        NewStateData4.Initialize()

        Dim ArgXeqMask As ExecuteCall1X.XEQ
        Dim CalCount As Short
        Dim XCen As Single
        Dim NewX(3) As Short
        Dim TFlag As Boolean
        Dim XAVE5(4) As Single
        Dim YCen As Single
        Dim NewY(3) As Short
        Dim YAVE5(4) As Single
        Dim Q1() As Integer

        DebugMode = False

        Try
            ' Cleared first so that every early exit through Label_04900 reports not found.
            Call FoundInfoClear(FoundInfoRec, 123400025)

            If DebugMode Then
                ExecDebugHandleList("ExtrapolateTwoBoxes", "", PassedHandl, PassedNHandl)
            End If

            ' A leading 1472, 1473 or 1696 is a prefix. It is kept in A2, and the next handle is
            ' the one that selects the box search, with tStart = 2.
            Hand_ = PassedHandl(1)
            ' 596 takes the same box search as 1074.
            If (Hand_ = 596) Then Hand_ = 1074
            tStart = 1
            Select Case Hand_
                Case 616
                    A2 = -1
                Case 1472, 1473, 1696
                    A2 = Hand_
                    Hand_ = PassedHandl(2)
                    tStart = 2
            End Select

            ' Only 8 dancers, or 4 dancers with one of these codes, are handled; anything else
            ' exits as not found.
            If PassedStateData.NDancer <> 8 Then
                If PassedStateData.NDancer = 4 Then
                    Select Case Hand_
                        Case 8, 396, 1074, 1198, 1208
                        Case Else
                            GoTo Label_04900
                    End Select
                Else
                    GoTo Label_04900
                End If
            End If

            ArgXeqMask = XeqMask
            Call RemoveLeadingTokens(tStart, PassedHandl, PassedNHandl, NewHandl, NNewHandl)
            Select Case Hand_
                Case 169
                    'check for triangle within triangle
                    NOuter = 0
                    NInner = 0

                    For IX = 1 To PassedStateData.NDancer
                        ' First try concentric boxes: four dancers at |X| = |Y| = 3 and four at
                        ' |X| = |Y| = 1. Counts above 4 are not stored, only counted, so they fail
                        ' the test below.
                        If (Math.Abs(PassedStateData.X(IX)) = 3) AndAlso (Math.Abs(PassedStateData.Y(IX)) = 3) Then
                            NOuter = NOuter + 1
                            If (NOuter <= 4) Then GRP(1, NOuter) = IX
                        ElseIf (Math.Abs(PassedStateData.X(IX)) = 1) AndAlso (Math.Abs(PassedStateData.Y(IX)) = 1) Then
                            NInner = NInner + 1
                            If (NInner <= 4) Then GRP(2, NInner) = IX
                        End If
                    Next
                    ' Fallback: the outer group is the dancers at X = -3 or X = 1. The sign test
                    ' below then requires every dancer to be mirrored the same way, so a square or
                    ' other arrangement is rejected.
                    If Not (NOuter = 4) Or Not (NInner = 4) Then
                        NOuter = 0
                        NInner = 0
                        For IX = 1 To PassedStateData.NDancer
                            If PassedStateData.X(IX) = -3 Or PassedStateData.X(IX) = 1 Then
                                NOuter = NOuter + 1
                                If (NOuter <= 4) Then GRP(1, NOuter) = IX
                            Else
                                NInner = NInner + 1
                                If (NInner <= 4) Then GRP(2, NInner) = IX
                            End If
                        Next
                        If Not (NOuter = 4) Or Not (NInner = 4) Then GoTo Label_04900

                        'check that all are triangle within triangle - not square etc.
                        NSgn = 0
                        For IX = 1 To PassedStateData.NDancer
                            If Math.Abs(PassedStateData.X(IX)) = Math.Abs(PassedStateData.Y(IX)) Then
                                If PassedStateData.X(IX) = PassedStateData.Y(IX) Then
                                    Sgn = 1
                                Else
                                    Sgn = -1
                                End If
                            Else
                                If Math.Sign(PassedStateData.X(IX)) = Math.Sign(PassedStateData.Y(IX)) Then
                                    Sgn = -1
                                Else
                                    Sgn = 1
                                End If
                            End If
                            If NSgn = 0 Then
                                NSgn = Sgn
                            Else
                                If Sgn <> NSgn Then GoTo Label_04900
                            End If
                        Next
                    End If
                Case 396, 1074, 1198
                    'different types of boxes, tried over a number of calibrations
                    loops = 0
                    ' ID is the number of step sets tried: two for 396, one otherwise.
                    ID = 1
                    If (Hand_ = 396) Then
                        ID = 2                'diamonds in triangles
                    End If
Label_02100:
                    ' Each pass starts grouping from scratch.
                    loops = loops + 1
                    For IX = 1 To PassedStateData.NDancer
                        SaveFlag(IX) = False
                    Next
                    ' Groups are built farthest dancer first, and the first one found goes into
                    ' GRP(2) when there are 8 dancers (K = NG \ 4 gives 2, then 1).
                    For NG = PassedStateData.NDancer To 1 Step -4
                        '4 dancers at a time
                        'find farthest dancer not yet in a group
                        MapX = 0
                        ' Strict > keeps the lowest index among dancers tied for the greatest
                        ' distance from the centre.
                        For IX = 1 To PassedStateData.NDancer
                            If Not SaveFlag(IX) Then
                                XX = Convert.ToSingle(Math.Pow(PassedStateData.X(IX), 2) + Math.Pow(PassedStateData.Y(IX), 2))
                                If XX > MapX Then
                                    MapX = XX
                                    J = IX
                                End If
                            End If
                        Next
                        ' XSAVE/ySave are three successive step offsets walked from the start
                        ' dancer. With 1074, calibration 1 from (-3,-1) visits (-1,1), (1,-1),
                        ' (3,1).
                        CalCount = 8
                        Select Case Hand_
                            Case 396
                                If (loops = 1) Then
                                    XSAVE(1) = 2
                                    ySave(1) = 0

                                    XSAVE(2) = 2
                                    ySave(2) = 2

                                    XSAVE(3) = 2
                                    ySave(3) = 0

                                Else
                                    XSAVE(1) = 2
                                    ySave(1) = 0

                                    XSAVE(2) = 2
                                    ySave(2) = 4

                                    XSAVE(3) = 2
                                    ySave(3) = 0

                                End If

                            Case 1074
                                XSAVE(1) = 2
                                ySave(1) = 2

                                XSAVE(2) = 2
                                ySave(2) = -2

                                XSAVE(3) = 2
                                ySave(3) = 2

                            Case 1198
                                XSAVE(1) = 2
                                ySave(1) = 2

                                XSAVE(2) = 2
                                ySave(2) = 0

                                XSAVE(3) = 2
                                ySave(3) = -2

                        End Select
                        ' The eight calibrations are the eight square symmetries of the step path:
                        ' identity, mirror in Y, mirror in X, both, then the same four with X and
                        ' Y swapped.
                        For ICal = 1 To CalCount
                            Select Case ICal
                                Case 1
                                    For IX = 1 To 3
                                        NewX(IX) = XSAVE(IX)
                                        NewY(IX) = ySave(IX)
                                    Next
                                Case 2
                                    For IX = 1 To 3
                                        NewX(IX) = XSAVE(IX)
                                        NewY(IX) = -ySave(IX)
                                    Next
                                Case 3
                                    For IX = 1 To 3
                                        NewX(IX) = -XSAVE(IX)
                                        NewY(IX) = ySave(IX)
                                    Next
                                Case 4
                                    For IX = 1 To 3
                                        NewX(IX) = -XSAVE(IX)
                                        NewY(IX) = -ySave(IX)
                                    Next

                                Case 5
                                    For IX = 1 To 3
                                        NewX(IX) = ySave(IX)
                                        NewY(IX) = XSAVE(IX)
                                    Next
                                Case 6
                                    For IX = 1 To 3
                                        NewX(IX) = ySave(IX)
                                        NewY(IX) = -XSAVE(IX)
                                    Next

                                Case 7
                                    For IX = 1 To 3
                                        NewX(IX) = -ySave(IX)
                                        NewY(IX) = XSAVE(IX)
                                    Next

                                Case 8
                                    For IX = 1 To 3
                                        NewX(IX) = -ySave(IX)
                                        NewY(IX) = -XSAVE(IX)
                                    Next

                            End Select

                            ' The start dancer counts as the first member of every calibration.
                            RecPtr(ICal) = 1
                            RecPtrDancer(ICal, RecPtr(ICal)) = J

                            PosX = PassedStateData.X(J)
                            PosY = PassedStateData.Y(J)

                            Q = 0
                            K = 1
                            ' The walk makes at most three steps and stops at the first empty spot
                            ' (K = 0). A step onto an already grouped dancer is not counted, but
                            ' the walk continues from that spot.
                            Do While Q < 3 AndAlso K > 0
                                Q = Q + 1
                                'find next dancer
                                PosX = PosX + NewX(Q)
                                PosY = PosY + NewY(Q)
                                StateDataFindDancerAtCoordinate(PassedStateData, PosX, PosY, K)

                                If K > 0 AndAlso Not SaveFlag(K) Then
                                    RecPtr(ICal) = RecPtr(ICal) + 1
                                    RecPtrDancer(ICal, RecPtr(ICal)) = K
                                End If
                            Loop
                        Next
                        'find a calibration index thats got 4 dancers
                        ICal = 0
                        K = 0
                        For J = 1 To CalCount
                            If RecPtr(J) = 4 Then
                                K = K + 1
                                ICal = J
                            End If
                        Next
                        ' Exactly one calibration must collect four dancers; none, or more than
                        ' one (ambiguous), fails. Code 396 gets a second pass with the longer
                        ' middle step before giving up.
                        If K <> 1 Then
                            If loops < ID Then GoTo Label_02100
                            GoTo Label_04900
                        Else
                            'copy dancers of the chosen calibration into the group
                            K = NG \ 4
                            For IX = 1 To 4
                                GRP(K, IX) = RecPtrDancer(ICal, IX)
                                SaveFlag(RecPtrDancer(ICal, IX)) = True
                            Next
                        End If
                    Next
                Case 616
                    StateDataFindDancerAtCoordinate(PassedStateData, 1, 0, EdgeDancer(1))
                    StateDataFindDancerAtCoordinate(PassedStateData, -1, 0, EdgeDancer(2))
                    StateDataFindDancerAtCoordinate(PassedStateData, 0, 1, EdgeDancer(3))
                    StateDataFindDancerAtCoordinate(PassedStateData, 0, -1, EdgeDancer(4))
                    'exactly 2 of these dancers must be there
                    K = 0
                    For IX = 1 To 4
                        If EdgeDancer(IX) > 0 Then K = K + 1
                    Next
                    If K <> 2 Then GoTo Label_04900
                    If EdgeDancer(1) > 0 AndAlso EdgeDancer(2) > 0 Then
                        'find 2 other dancers an extra grid square out
                        StateDataFindDancerAtCoordinate(PassedStateData, 3, 0, EdgeDancer(3))
                        StateDataFindDancerAtCoordinate(PassedStateData, -3, 0, EdgeDancer(4))
                        If EdgeDancer(3) <= 0 Or EdgeDancer(4) <= 0 Then GoTo Label_04900
                        ' A2 selects which facings are accepted for the four dancers on the line.
                        ' The set swaps between the X-axis and Y-axis branches.
                        Select Case A2
                            Case -1, 1696
                                T = 1
                                By_ = 3
                                C = 131

                            Case 1472, 1473
                                T = 0
                                By_ = 2
                                C = 130
                        End Select
                        For IX = 1 To 4
                            Select Case PassedStateData.Facing(EdgeDancer(IX))
                                Case T, By_, C, 129
                                Case Else
                                    GoTo Label_04900
                            End Select
                        Next
                        ' TFlag records the axis of the line: False for the X axis, True for the Y
                        ' axis.
                        TFlag = False
                    ElseIf EdgeDancer(3) > 0 AndAlso EdgeDancer(4) > 0 Then
                        'find 2 other dancers an extra grid square out
                        StateDataFindDancerAtCoordinate(PassedStateData, 0, 3, EdgeDancer(1))
                        StateDataFindDancerAtCoordinate(PassedStateData, 0, -3, EdgeDancer(2))
                        If EdgeDancer(1) <= 0 Or EdgeDancer(2) <= 0 Then GoTo Label_04900
                        Select Case A2
                            Case -1, 1696
                                T = 0
                                By_ = 2
                                C = 130

                            Case 1472, 1473
                                T = 1
                                By_ = 3
                                C = 131
                        End Select
                        For IX = 1 To 4
                            Select Case PassedStateData.Facing(EdgeDancer(IX))
                                Case T, By_, C, 129
                                Case Else
                                    GoTo Label_04900
                            End Select
                        Next
                        TFlag = True
                    Else
                        GoTo Label_04900
                    End If
                    'check that 1 couple partnered and the other couple facing the opposite way
                    tFacing = PassedStateData.Facing(EdgeDancer(1))
                    Select Case tFacing
                        Case 0 'facing right
                            B_Facing = 2
                        Case 2 'facing left
                            B_Facing = 0
                        Case 1
                            B_Facing = 3
                        Case 3
                            B_Facing = 1

                        Case Else
                            GoTo Label_04900
                    End Select
                    J = 0
                    K = 0
                    For IX = 1 To 4
                        Select Case PassedStateData.Facing(EdgeDancer(IX))
                            Case tFacing
                                J = J + 1
                            Case B_Facing, 129
                                K = K + 1
                        End Select
                    Next
                    If Not (J = 2) Or Not (K = 2) Then GoTo Label_04900
                    'make sure that EdgeDancer 1, 2 is a partnered couple
                    K = 0
                    For IX = 2 To 4
                        If PassedStateData.Facing(EdgeDancer(IX)) = PassedStateData.Facing(EdgeDancer(1)) Then K = IX
                    Next
                    If K > 2 Then
                        SwapTemp = EdgeDancer(K)
                        EdgeDancer(K) = EdgeDancer(2)
                        EdgeDancer(2) = SwapTemp
                    End If

                    For IX = 1 To PassedStateData.NDancer
                        SaveFlag(IX) = False 'reset
                    Next
                    For IX = 1 To 4
                        SaveFlag(EdgeDancer(IX)) = True
                    Next
                    GRP(1, 1) = EdgeDancer(1)
                    GRP(1, 2) = EdgeDancer(2)
                    GRP(2, 1) = EdgeDancer(3)
                    GRP(2, 2) = EdgeDancer(4)
                    ' The facing of each group's first dancer together with A2 decides which half
                    ' (by X sign when TFlag, by Y sign otherwise) supplies the other two members.
                    ' A dancer on that centre line joins no group, which leaves a group short and
                    ' fails.
                    For K = 1 To 2
                        J = 2
                        If TFlag Then
                            Select Case PassedStateData.Facing(GRP(K, 1))
                                Case 2
                                    TestOutside = (A2 = -1)
                                Case 0
                                    TestOutside = Not (A2 = -1)
                                Case 1
                                    TestOutside = (A2 = 1473)
                                Case 3
                                    TestOutside = Not (A2 = 1473)
                            End Select
                            For IX = 1 To PassedStateData.NDancer
                                If Not SaveFlag(IX) Then
                                    If TestOutside Then
                                        Call_Z = PassedStateData.X(IX) < 0
                                    Else
                                        Call_Z = PassedStateData.X(IX) > 0
                                    End If
                                    If Call_Z Then
                                        J = J + 1
                                        If J > 4 Then GoTo Label_04900
                                        GRP(K, J) = IX
                                        SaveFlag(IX) = True
                                    End If
                                End If
                            Next
                        Else
                            Select Case PassedStateData.Facing(GRP(K, 1))
                                Case 1
                                    TestOutside = (A2 = -1)
                                Case 3
                                    TestOutside = Not (A2 = -1)
                                Case 0
                                    TestOutside = (A2 = 1473)
                                Case 2
                                    TestOutside = Not (A2 = 1473)
                            End Select
                            For IX = 1 To PassedStateData.NDancer
                                If Not SaveFlag(IX) Then
                                    If TestOutside Then
                                        Call_Z = PassedStateData.Y(IX) < 0
                                    Else
                                        Call_Z = PassedStateData.Y(IX) > 0
                                    End If
                                    If Call_Z Then
                                        J = J + 1
                                        If J > 4 Then GoTo Label_04900
                                        GRP(K, J) = IX
                                        SaveFlag(IX) = True
                                    End If
                                End If
                            Next
                        End If
                        ' Each group needs exactly two dancers from its half; a half holding more
                        ' or fewer fails.
                        If J <> 4 Then
                            GoTo Label_04900
                        End If
                    Next

                Case 8, 1208
                    'split dancers into groups of 4 - search
                    'square or triangular splits
                    Q1 = New Integer(8) {}
                    Fnd = True
                    Q1(1) = 0
                    ' Indices stay strictly increasing (Q1(1) < Q1(2) < Q1(3) < Q1(4)), so each
                    ' set of four is tried once: 70 sets for 8 dancers, one for 4. Fnd in every
                    ' loop condition stops all four loops together.
                    While Fnd AndAlso (Q1(1) < PassedStateData.NDancer - 3)
                        Q1(1) = Q1(1) + 1
                        XSAVE4(1) = PassedStateData.X(Q1(1))
                        YSAVE4(1) = PassedStateData.Y(Q1(1))
                        Q1(2) = Q1(1)
                        While Fnd AndAlso (Q1(2) < PassedStateData.NDancer - 2)
                            Q1(2) = Q1(2) + 1
                            XSAVE4(2) = PassedStateData.X(Q1(2))
                            YSAVE4(2) = PassedStateData.Y(Q1(2))

                            Q1(3) = Q1(2)
                            While Fnd AndAlso (Q1(3) < PassedStateData.NDancer - 1)
                                Q1(3) = Q1(3) + 1
                                XSAVE4(3) = PassedStateData.X(Q1(3))
                                YSAVE4(3) = PassedStateData.Y(Q1(3))

                                Q1(4) = Q1(3)
                                While Fnd AndAlso (Q1(4) < PassedStateData.NDancer)
                                    Q1(4) = Q1(4) + 1
                                    XSAVE4(4) = PassedStateData.X(Q1(4))
                                    YSAVE4(4) = PassedStateData.Y(Q1(4))

                                    For IX = 1 To 4
                                        NewStateData4.X(IX) = XSAVE4(IX)
                                        NewStateData4.Y(IX) = YSAVE4(IX)
                                    Next
                                    NewStateData4.NDancer = 4
                                    NewStateData4.OrigNDancer = PassedStateData.OrigNDancer
                                    If Hand_ = 8 Then
                                        'square spots
                                        FoundBox = FormationIsZ(NewStateData4)
                                    Else
                                        FoundBox = FormationIsTriangularBox(NewStateData4)
                                    End If
                                    ' Both the chosen four and the remaining four must pass the
                                    ' same formation test; the first combination where both do
                                    ' wins.
                                    If FoundBox Then
                                        ' With only 4 dancers, one box is all that is needed.
                                        If PassedStateData.NDancer = 4 Then
                                            Fnd = False
                                        Else
                                            'determine the other 4 dancers not in the group
                                            J = 0
                                            For IX = 1 To PassedStateData.NDancer
                                                SaveBool = False
                                                For K = 1 To 4
                                                    If IX = Q1(K) Then SaveBool = True
                                                Next
                                                If Not SaveBool Then
                                                    J = J + 1
                                                    ' Q1(5..8) keeps the dancers outside the working
                                                    ' group, so Q1(1..8) later fills GRP(1) and GRP(2)
                                                    ' in order.
                                                    Q1(4 + J) = IX 'track the dancers not in the working group
                                                    XSAVE5(J) = PassedStateData.X(IX)
                                                    YSAVE5(J) = PassedStateData.Y(IX)
                                                End If
                                            Next
                                            For IX = 1 To 4
                                                NewStateData4.X(IX) = XSAVE5(IX)
                                                NewStateData4.Y(IX) = YSAVE5(IX)
                                            Next
                                            NewStateData4.NDancer = 4
                                            NewStateData4.OrigNDancer = PassedStateData.OrigNDancer
                                            If Hand_ = 8 Then
                                                'square spots
                                                FoundBox = FormationIsZ(NewStateData4)
                                            Else
                                                FoundBox = FormationIsTriangularBox(NewStateData4)
                                            End If

                                            If FoundBox Then Fnd = False
                                        End If
                                        If Not Fnd Then
                                            K = 0
                                            For IX = 1 To PassedStateData.NDancer \ 4
                                                For J = 1 To 4
                                                    K = K + 1
                                                    GRP(IX, J) = Q1(K)
                                                Next
                                            Next
                                        End If
                                    End If
                                End While
                            End While
                        End While
                    End While
                    ' No combination split into two valid boxes.
                    If Fnd Then GoTo Label_04900
            End Select
            'GRP() complete

            NGrp = PassedStateData.NDancer \ 4

            ' Each group is run separately as a 4-dancer formation; any failure aborts all groups.
            NZGRP = 0
            While NZGRP < NGrp
                NZGRP = NZGRP + 1
                FlagD = True
                XCen = 0
                YCen = 0
                For J = 1 To 4
                    IX = GRP(NZGRP, J)
                    SaveRecord.Couple(J) = PassedStateData.Couple(IX)
                    SaveRecord.Sex(J) = PassedStateData.Sex(IX)
                    SaveRecord.Facing(J) = PassedStateData.Facing(IX)
                    SaveRecord.X(J) = PassedStateData.X(IX)
                    SaveRecord.Y(J) = PassedStateData.Y(IX)
                    Select Case SaveRecord.Facing(J)
                        Case 129, 130, 131

                        Case Else
                            FlagD = False
                    End Select
                    SaveRecord.Roll(J) = PassedStateData.Roll(IX)
                    SaveRecord.Active(J) = True
                    GrpDancer(J) = IX
                    SaveX5(J) = PassedStateData.X(IX)
                    SaveY5(J) = PassedStateData.Y(IX)
                    XCen = XCen + PassedStateData.X(IX)
                    YCen = YCen + PassedStateData.Y(IX)
                Next
                ' The centroid of the group's four spots; offsets from it decide each dancer's
                ' corner in the 2x2 box.
                XCen = XCen / 4
                YCen = YCen / 4
                SaveRecord.NDancer = 4
                SaveRecord.RotationValue = PassedStateData.RotationValue
                SaveRecord.HexFlag = PassedStateData.HexFlag
                SaveRecord.OrigNDancer = PassedStateData.OrigNDancer

                If DebugMode Then
                    ExecDebugOne("ExtrapolateTwoBoxes", ECR, ArgXeqMask, SaveRecord, "Group " & NZGRP & " - before Normalize", 5)
                End If
                For J = 1 To 4
                    XAVE5(J) = SaveX5(J) - XCen
                    YAVE5(J) = SaveY5(J) - YCen
                Next
                Select Case Hand_
                    Case 8
                        ' A dancer on the centre line (offset 0) would map to -1 by default. It
                        ' takes the mirror of the offset of the dancer sharing its row or column,
                        ' e.g. X offsets 0 and 2 in the same row become -2 and 2.
                        For J = 1 To 4
                            If XAVE5(J) = 0 Then
                                For K = 1 To 4
                                    If K <> J AndAlso YAVE5(J) = YAVE5(K) Then
                                        XAVE5(J) = -XAVE5(K)
                                    End If
                                Next
                            ElseIf YAVE5(J) = 0 Then
                                For K = 1 To 4
                                    If K <> J AndAlso XAVE5(J) = XAVE5(K) Then
                                        YAVE5(J) = -YAVE5(K)
                                    End If
                                Next
                            End If
                        Next
                    Case 396

                        ' When all four share the same |X| offset, the Y offsets of ±1 are
                        ' mirrored; otherwise the X offsets of ±1 are mirrored, before signs are
                        ' taken below.
                        TFlag = True
                        'all dancers same dist from center?
                        For J = 2 To 4
                            If Math.Abs(XAVE5(J)) <> Math.Abs(XAVE5(1)) Then TFlag = False
                        Next
                        If TFlag Then
                            For J = 1 To 4
                                If Math.Abs(YAVE5(J)) = 1.0F Then YAVE5(J) = -YAVE5(J)
                            Next
                        Else
                            For J = 1 To 4
                                If Math.Abs(XAVE5(J)) = 1.0F Then XAVE5(J) = -XAVE5(J)
                            Next
                        End If

                    Case 616
                        ' The first two group members are the same-facing edge couple. When they
                        ' share an X offset, each pair (1,2) and (3,4) that sits on one side of
                        ' the Y centre is forced to -1 and +1, keeping their order: Y offsets 0.5
                        ' and 1.5 become -1 and 1.
                        TFlag = (XAVE5(1) = XAVE5(2))

                        If TFlag Then
                            For IX = 1 To 3 Step 2
                                If YAVE5(IX) <= 0.0F And YAVE5(IX + 1) <= 0.0F _
                                Or YAVE5(IX) >= 0.0F And YAVE5(IX + 1) >= 0.0F Then

                                    If YAVE5(IX) < YAVE5(IX + 1) Then
                                        YAVE5(IX) = -1.0F
                                        YAVE5(IX + 1) = 1.0F
                                    Else
                                        YAVE5(IX) = 1.0F
                                        YAVE5(IX + 1) = -1.0F
                                    End If
                                End If
                            Next
                        Else
                            For IX = 1 To 3 Step 2
                                If XAVE5(IX) <= 0.0F And XAVE5(IX + 1) <= 0.0F _
                                Or XAVE5(IX) >= 0.0F And XAVE5(IX + 1) >= 0.0F Then

                                    If XAVE5(IX) < XAVE5(IX + 1) Then
                                        XAVE5(IX) = -1.0F
                                        XAVE5(IX + 1) = 1.0F
                                    Else
                                        XAVE5(IX) = 1.0F
                                        XAVE5(IX + 1) = -1.0F
                                    End If
                                End If
                            Next
                        End If
                End Select
                ' Each offset is reduced to its sign, giving a 2x2 box at ±1. A zero offset maps
                ' to -1, so the adjustments above must leave the four dancers on four distinct
                ' corners, or the position lookup after the call cannot tell them apart.
                For J = 1 To 4
                    IX = GRP(NZGRP, J)
                    If XAVE5(J) > 0.0F Then
                        SaveRecord.X(J) = 1
                    Else
                        SaveRecord.X(J) = -1
                    End If
                    If YAVE5(J) > 0.0F Then
                        SaveRecord.Y(J) = 1
                    Else
                        SaveRecord.Y(J) = -1
                    End If
                Next

                If ECR.DebugFlag Then ECR.WhatStr = "ExtrapolateTwoBoxes"
                Call ExecuteCall(ECR, SaveRecord, ResultStateData, NewHandl, NNewHandl, FoundInfoRB, ArgXeqMask)
                If DebugMode Then
                    ExecDebugTwo(DebugMode, "ExtrapolateTwoBoxes", ECR, SaveRecord, ResultStateData, NewHandl, NNewHandl, FoundInfoRB, ArgXeqMask, "After EXEC for GROUP " & NZGRP)
                End If
                If FoundInfoRB.FoundFlag Then
                    ' The result must keep the same |RotationValue| and leave every dancer on a ±1
                    ' corner. Otherwise it cannot be mapped back onto the group's original spots,
                    ' so the group counts as not found.
                    If Math.Abs(ResultStateData.RotationValue) <> Math.Abs(SaveRecord.RotationValue) Then Call FoundInfoClear(FoundInfoRB, 123400030)
                    For IX = 1 To 4
                        If Math.Abs(ResultStateData.X(IX)) <> 1 Then Call FoundInfoClear(FoundInfoRB, 123400032)
                        If Math.Abs(ResultStateData.Y(IX)) <> 1 Then Call FoundInfoClear(FoundInfoRB, 123400033)
                    Next
                    If FoundInfoRB.FoundFlag Then
                        ' Result slot J is written back to dancer GRP(NZGRP, J), so the call's
                        ' output must keep the slot order of SaveRecord.
                        For J = 1 To 4
                            'recover dancer's original position in the formation data
                            IX = GRP(NZGRP, J)

                            NewStateData.Couple(IX) = ResultStateData.Couple(J)
                            NewStateData.Sex(IX) = ResultStateData.Sex(J)
                            NewStateData.Facing(IX) = ResultStateData.Facing(J)
                            NewStateData.Roll(IX) = ResultStateData.Roll(J)
                            NewStateData.Active(IX) = ResultStateData.Active(J)

                            'find the dancer position in the initial formation
                            Ynd = 0
                            ' Only the four input corners are searched, so each dancer lands back
                            ' on one of the group's original four spots. Ynd stays 0 only if no
                            ' corner matches, which the ±1 checks above rule out when the four
                            ' input corners are distinct.
                            For K = 1 To 4
                                If ResultStateData.X(J) = SaveRecord.X(K) AndAlso ResultStateData.Y(J) = SaveRecord.Y(K) Then Ynd = K
                            Next

                            NewStateData.X(IX) = SaveX5(Ynd)
                            NewStateData.Y(IX) = SaveY5(Ynd)
                        Next
                        ' RotationValue comes from the last group run. Each group already had to
                        ' keep the input magnitude.
                        NewStateData.RotationValue = ResultStateData.RotationValue
                        NewStateData.NDancer = PassedStateData.NDancer
                        NewStateData.OrigNDancer = PassedStateData.OrigNDancer
                    End If
                End If
                ' Any group failing ends the whole call as not found. NewStateData may already
                ' hold the earlier group's dancers, so callers must go by FoundInfoRec rather than
                ' NewStateData.
                If Not FoundInfoRB.FoundFlag Then
                    GoTo Label_04900
                End If
            End While
            ' Only reached when every group succeeded; the found info is that of the last group.
            FoundInfoRec = FoundInfoRB
            If DebugMode Or ECR.DebugFlag Then
                ExecDebugOne("ExtrapolateTwoBoxes", ECR, XeqMask, NewStateData, "ExtrapolateTwoBoxes", 3)
            End If
        Catch ex As Exception
            ' An exception is reported and falls through to the stack pop with FoundInfoRec as it
            ' stood.
            Call ExceptionMessage(ex, "")
        End Try
' Every exit, including the GoTo jumps out of the Try, passes here so the stack pop pairs with the
' push above.
Label_04900:
        Call CallStackPop("ExtrapolateTwoBoxes")
    End Sub
End Module
