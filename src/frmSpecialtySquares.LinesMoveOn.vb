Partial Public Class frmSpecialtySquares
    Inherits System.Windows.Forms.Form

#Region "Sequence code"
    'SEQUENCE KEYWORDS

    ''' <summary>
    ''' Returns True once the move is made and the display redrawn. A formation that does not match
    ''' the current layout is reported and the dancers are left unchanged.
    ''' </summary>
    Private Function LinesMoveOn() As Boolean
        Dim ChkState As StateDataRecord
        Dim n, i, m, j, r, c, p, ix, idx As Integer
        ' Index 0 is unused; entries 1 to 8 follow the template dancers. idirstart +1 sends a
        ' dancer to the next set, -1 to the previous.
        Dim idxstart(8), idirstart(8) As Integer
        Dim cdx As Integer
        Dim LinesMoveCompleted As Boolean = False  'added in response to bug 109, bullet 5
        Dim NewStateData() As StateDataRecord

        Try
            Select Case PassedSeqType
                Case 6, 8, 9, 12 'RH wave
                    ChkState = New StateDataRecord
                    ChkState.Initialize()
                    Select Case PassedSeqType
                        Case 6, 8   'DHR wave
                            'initialize with dancers in formation
                            ChkState.X(1) = 1 : ChkState.Y(1) = 3 : ChkState.Facing(1) = 0 : idxstart(1) = 8 : idirstart(1) = 1
                            ChkState.X(2) = 1 : ChkState.Y(2) = 1 : ChkState.Facing(2) = 0 : idxstart(2) = 7 : idirstart(2) = 1
                            ChkState.X(3) = 1 : ChkState.Y(3) = -1 : ChkState.Facing(3) = 0 : idxstart(3) = 6 : idirstart(3) = 1
                            ChkState.X(4) = 1 : ChkState.Y(4) = -3 : ChkState.Facing(4) = 0 : idxstart(4) = 5 : idirstart(4) = 1
                            ChkState.X(5) = -1 : ChkState.Y(5) = -3 : ChkState.Facing(5) = 2 : idxstart(5) = 4 : idirstart(5) = -1
                            ChkState.X(6) = -1 : ChkState.Y(6) = -1 : ChkState.Facing(6) = 2 : idxstart(6) = 3 : idirstart(6) = -1
                            ChkState.X(7) = -1 : ChkState.Y(7) = 1 : ChkState.Facing(7) = 2 : idxstart(7) = 2 : idirstart(7) = -1
                            ChkState.X(8) = -1 : ChkState.Y(8) = 3 : ChkState.Facing(8) = 2 : idxstart(8) = 1 : idirstart(8) = -1

                        Case 9, 12
                            'initialize with dancers in formation
                            ChkState.X(1) = 0 : ChkState.Y(1) = -3 : ChkState.Facing(1) = 0 : idxstart(1) = 1 : idirstart(1) = 1
                            ChkState.X(2) = 0 : ChkState.Y(2) = -1 : ChkState.Facing(2) = 2 : idxstart(2) = 2 : idirstart(2) = -1
                            ChkState.X(3) = 0 : ChkState.Y(3) = 1 : ChkState.Facing(3) = 0 : idxstart(3) = 3 : idirstart(3) = 1
                            ChkState.X(4) = 0 : ChkState.Y(4) = 3 : ChkState.Facing(4) = 2 : idxstart(4) = 4 : idirstart(4) = -1
                        Case Else
                            MsgBox("oopsie!")
                    End Select

                    'check that dancers are in starting formation
                    n = 0
                    ' Every pair of dancer and template spot is compared, so n reaches NDancer
                    ' only when each dancer of set 1 sits on a template spot. Only set 1 is
                    ' checked; the other sets are assumed to be in the same formation.
                    For m = 1 To NDancer
                        For i = 1 To NDancer
                            If (StateData(1).X(m) = ChkState.X(i) AndAlso StateData(1).Y(m) = ChkState.Y(i) AndAlso StateData(1).Facing(m) = ChkState.Facing(i)) Then n = n + 1
                        Next
                    Next
                    If (n <> NDancer) Then
                        Select Case PassedSeqType
                            Case 6, 8, 9, 12
                                MoveOnError("Formation must be R-H Waves")
                            Case 7
                            Case 10, 11
                            Case Else
                        End Select
                        GoTo returnFromFunction
                    End If


                    'dancers are in some wave formation
                    ReDim NewStateData(NSet)
                    For p = 1 To NSet
                        NewStateData(p) = New StateDataRecord
                        NewStateData(p).Initialize()

                        NewStateData(p).NDancer = NDancer
                        NewStateData(p).OrigNDancer = NDancer
                    Next
                    For p = 1 To NSet
                        ' Neighbours wrap round: with NSet=3, set 3 passes forward to set 1 and
                        ' set 1 passes back to set 3. With NSet=1 both neighbours are set 1
                        ' itself.
                        cdx = p + 1
                        If (cdx > NSet) Then cdx = 1
                        idx = p - 1
                        If (idx < 1) Then idx = NSet

                        For m = 1 To NDancer 'loop thru dancers in progressing set
                            For i = 1 To NDancer 'pick out identified dancers
                                ' The dancer is stored under template index i, not its old slot m,
                                ' so each receiving set fills its +1 slots from one neighbour and
                                ' its -1 slots from the other, and the two never overlap.
                                If (StateData(p).X(m) = ChkState.X(i) AndAlso StateData(p).Y(m) = ChkState.Y(i) AndAlso StateData(p).Facing(m) = ChkState.Facing(i)) Then
                                    ' Dancers with idirstart -1 go to the previous set, the rest
                                    ' to the next. X is negated so a dancer leaving from X=1
                                    ' arrives at X=-1; Y and facing are kept.
                                    If (idirstart(i) = -1) Then
                                        NewStateData(idx).X(i) = -StateData(p).X(m)
                                        NewStateData(idx).Y(i) = StateData(p).Y(m)
                                        NewStateData(idx).Facing(i) = StateData(p).Facing(m)
                                        NewStateData(idx).Couple(i) = StateData(p).Couple(m)
                                        NewStateData(idx).Sex(i) = StateData(p).Sex(m)
                                    Else
                                        NewStateData(cdx).X(i) = -StateData(p).X(m)
                                        NewStateData(cdx).Y(i) = StateData(p).Y(m)
                                        NewStateData(cdx).Facing(i) = StateData(p).Facing(m)
                                        NewStateData(cdx).Couple(i) = StateData(p).Couple(m)
                                        NewStateData(cdx).Sex(i) = StateData(p).Sex(m)
                                    End If
                                End If
                            Next
                        Next
                    Next
                    For p = 1 To NSet
                        StateData(p) = CopyOfStateDataRecord(NewStateData(p))
                    Next


                Case 7
                    'Waves
                    ChkState = New StateDataRecord
                    ChkState.Initialize()

                    'initialize with dancers in formation
                    ChkState.X(1) = 1 : ChkState.Y(1) = 3 : ChkState.Facing(1) = 0 : idxstart(1) = 8 : idirstart(1) = 1
                    ChkState.X(2) = 1 : ChkState.Y(2) = 1 : ChkState.Facing(2) = 0 : idxstart(2) = 7 : idirstart(2) = 1
                    ChkState.X(3) = 1 : ChkState.Y(3) = -1 : ChkState.Facing(3) = 0 : idxstart(3) = 6 : idirstart(3) = 1
                    ChkState.X(4) = 1 : ChkState.Y(4) = -3 : ChkState.Facing(4) = 0 : idxstart(4) = 5 : idirstart(4) = 1
                    ChkState.X(5) = -1 : ChkState.Y(5) = -3 : ChkState.Facing(5) = 2 : idxstart(5) = 4 : idirstart(5) = -1
                    ChkState.X(6) = -1 : ChkState.Y(6) = -1 : ChkState.Facing(6) = 2 : idxstart(6) = 3 : idirstart(6) = -1
                    ChkState.X(7) = -1 : ChkState.Y(7) = 1 : ChkState.Facing(7) = 2 : idxstart(7) = 2 : idirstart(7) = -1
                    ChkState.X(8) = -1 : ChkState.Y(8) = 3 : ChkState.Facing(8) = 2 : idxstart(8) = 1 : idirstart(8) = -1

                    'check that dancers are in starting formation
                    n = 0
                    ' Only grid square (1,1) is checked against the bay-to-bay waves; every other
                    ' square is assumed to match.
                    For m = 1 To NDancer
                        For i = 1 To NDancer
                            If (ProgStateData(1, 1).X(m) = ChkState.X(i) AndAlso ProgStateData(1, 1).Y(m) = ChkState.Y(i) AndAlso ProgStateData(1, 1).Facing(m) = ChkState.Facing(i)) Then n = n + 1
                        Next
                    Next
                    If (n = NDancer) Then
                        For r = 1 To NRow
                            ' Starting at column 2 leaves column 1's X=-1 dancers and the last
                            ' column's X=1 dancers to the edge steps below, since they have no
                            ' neighbour across the edge.
                            For c = 2 To NCol
                                For m = 1 To NDancer
                                    ' Positions stay fixed and identities move: a dancer at X=-1
                                    ' swaps Couple, Sex and Facing with the dancer on the same Y
                                    ' at X=1 in the square to its left. For example column 2's
                                    ' (-1,3) trades with column 1's (1,3).
                                    If (ProgStateData(r, c).X(m) = -1) Then
                                        j = ProgStateData(r, c).Y(m)
                                        p = StateDataFindDancerAtXY(ProgStateData(r, c - 1), 1, j, False)
                                        If (p < 0) Then
                                            MsgBox("Err Prog 1")
                                        Else
                                            ix = ProgStateData(r, c).Couple(m) : ProgStateData(r, c).Couple(m) = ProgStateData(r, c - 1).Couple(p) : ProgStateData(r, c - 1).Couple(p) = ix
                                            ix = ProgStateData(r, c).Sex(m) : ProgStateData(r, c).Sex(m) = ProgStateData(r, c - 1).Sex(p) : ProgStateData(r, c - 1).Sex(p) = ix
                                            ix = ProgStateData(r, c).Facing(m) : ProgStateData(r, c).Facing(m) = ProgStateData(r, c - 1).Facing(p) : ProgStateData(r, c - 1).Facing(p) = ix
                                        End If
                                    End If
                                Next
                            Next
                        Next

                        ' Column 1's X=-1 dancers have no square to their left, so they trade
                        ' within their own wave in pairs (Y -3 with -1, 1 with 3) and turn to face
                        ' 0, the facing held at X=1 in the template.
                        c = 1
                        For r = 1 To NRow
                            m = StateDataFindDancerAtXY(ProgStateData(r, c), -1, -3, False)
                            p = StateDataFindDancerAtXY(ProgStateData(r, c), -1, -1, False)
                            If (m < 0 Or p < 0) Then
                                MsgBox("Err Prog 2")
                            Else
                                ix = ProgStateData(r, c).Couple(m) : ProgStateData(r, c).Couple(m) = ProgStateData(r, c).Couple(p) : ProgStateData(r, c).Couple(p) = ix
                                ix = ProgStateData(r, c).Sex(m) : ProgStateData(r, c).Sex(m) = ProgStateData(r, c).Sex(p) : ProgStateData(r, c).Sex(p) = ix
                                ProgStateData(r, c).Facing(m) = 0 : ProgStateData(r, c).Facing(p) = 0
                            End If

                            m = StateDataFindDancerAtXY(ProgStateData(r, c), -1, 1, False)
                            p = StateDataFindDancerAtXY(ProgStateData(r, c), -1, 3, False)
                            If (m < 0 Or p < 0) Then
                                MsgBox("Err Prog 3")
                            Else
                                ix = ProgStateData(r, c).Couple(m) : ProgStateData(r, c).Couple(m) = ProgStateData(r, c).Couple(p) : ProgStateData(r, c).Couple(p) = ix
                                ix = ProgStateData(r, c).Sex(m) : ProgStateData(r, c).Sex(m) = ProgStateData(r, c).Sex(p) : ProgStateData(r, c).Sex(p) = ix
                                ProgStateData(r, c).Facing(m) = 0 : ProgStateData(r, c).Facing(p) = 0
                            End If
                        Next

                        ' The last column mirrors the first: its X=1 dancers pair up the same way
                        ' and turn to face 2. With NCol=1 both edge steps act on the same square,
                        ' on opposite sides.
                        c = NCol
                        For r = 1 To NRow
                            m = StateDataFindDancerAtXY(ProgStateData(r, c), 1, -3, False)
                            p = StateDataFindDancerAtXY(ProgStateData(r, c), 1, -1, False)
                            If (m < 0 Or p < 0) Then
                                MsgBox("Err Prog 4")
                            Else
                                ix = ProgStateData(r, c).Couple(m) : ProgStateData(r, c).Couple(m) = ProgStateData(r, c).Couple(p) : ProgStateData(r, c).Couple(p) = ix
                                ix = ProgStateData(r, c).Sex(m) : ProgStateData(r, c).Sex(m) = ProgStateData(r, c).Sex(p) : ProgStateData(r, c).Sex(p) = ix
                                ProgStateData(r, c).Facing(m) = 2 : ProgStateData(r, c).Facing(p) = 2
                            End If

                            m = StateDataFindDancerAtXY(ProgStateData(r, c), 1, 1, False)
                            p = StateDataFindDancerAtXY(ProgStateData(r, c), 1, 3, False)
                            If (m < 0 Or p < 0) Then
                                MsgBox("Err Prog 5")
                            Else
                                ix = ProgStateData(r, c).Couple(m) : ProgStateData(r, c).Couple(m) = ProgStateData(r, c).Couple(p) : ProgStateData(r, c).Couple(p) = ix
                                ix = ProgStateData(r, c).Sex(m) : ProgStateData(r, c).Sex(m) = ProgStateData(r, c).Sex(p) : ProgStateData(r, c).Sex(p) = ix
                                ProgStateData(r, c).Facing(m) = 2 : ProgStateData(r, c).Facing(p) = 2
                            End If
                        Next

                        ' Bay-to-bay is done; skip the parallel-wave attempt and go on to log the
                        ' call.
                        Exit Select
                    End If

                    'NOT BAY-TO-BAY, PERHAPS IT IS PARALLEL WAVES (GENERAL RH WAVE)
                    ChkState = New StateDataRecord
                    ChkState.Initialize()

                    'initialize with dancers in formation
                    ChkState.X(1) = 3 : ChkState.Y(1) = 1 : ChkState.Facing(1) = 3 : idxstart(1) = 8 : idirstart(1) = 1
                    ChkState.X(2) = 1 : ChkState.Y(2) = 1 : ChkState.Facing(2) = 3 : idxstart(2) = 7 : idirstart(2) = 1
                    ChkState.X(3) = -1 : ChkState.Y(3) = 1 : ChkState.Facing(3) = 3 : idxstart(3) = 6 : idirstart(3) = 1
                    ChkState.X(4) = -3 : ChkState.Y(4) = 1 : ChkState.Facing(4) = 3 : idxstart(4) = 5 : idirstart(4) = 1
                    ChkState.X(5) = -3 : ChkState.Y(5) = -1 : ChkState.Facing(5) = 1 : idxstart(5) = 4 : idirstart(5) = -1
                    ChkState.X(6) = -1 : ChkState.Y(6) = -1 : ChkState.Facing(6) = 1 : idxstart(6) = 3 : idirstart(6) = -1
                    ChkState.X(7) = 1 : ChkState.Y(7) = -1 : ChkState.Facing(7) = 1 : idxstart(7) = 2 : idirstart(7) = -1
                    ChkState.X(8) = 3 : ChkState.Y(8) = -1 : ChkState.Facing(8) = 1 : idxstart(8) = 1 : idirstart(8) = -1

                    'check that dancers are in starting formation
                    n = 0
                    For m = 1 To NDancer
                        For i = 1 To NDancer
                            If (ProgStateData(1, 1).X(m) = ChkState.X(i) AndAlso ProgStateData(1, 1).Y(m) = ChkState.Y(i) AndAlso ProgStateData(1, 1).Facing(m) = ChkState.Facing(i)) Then n = n + 1
                        Next
                    Next
                    If (n <> NDancer) Then
                        MoveOnError("Formation must be Parallel R-H Waves")
                        GoTo returnFromFunction
                    End If

                    ' A dancer at Y=-1 swaps with the dancer at Y=1 on the same X in the row
                    ' above; row 1 is left for the edge step.
                    For r = 2 To NRow
                        For c = 1 To NCol
                            For m = 1 To NDancer
                                If (ProgStateData(r, c).Y(m) = -1) Then
                                    j = ProgStateData(r, c).X(m)
                                    p = StateDataFindDancerAtXY(ProgStateData(r - 1, c), j, 1, False)
                                    If (p < 0) Then
                                        MsgBox("Err Prog 6")
                                    Else
                                        ix = ProgStateData(r, c).Couple(m) : ProgStateData(r, c).Couple(m) = ProgStateData(r - 1, c).Couple(p) : ProgStateData(r - 1, c).Couple(p) = ix
                                        ix = ProgStateData(r, c).Sex(m) : ProgStateData(r, c).Sex(m) = ProgStateData(r - 1, c).Sex(p) : ProgStateData(r - 1, c).Sex(p) = ix
                                        ix = ProgStateData(r, c).Facing(m) : ProgStateData(r, c).Facing(m) = ProgStateData(r - 1, c).Facing(p) : ProgStateData(r - 1, c).Facing(p) = ix
                                    End If
                                End If
                            Next
                        Next
                    Next
                    ' Row 1's Y=-1 dancers pair up within the wave (X -3 with -1, 1 with 3) and
                    ' face 3, the facing held at Y=1 in the template.
                    r = 1
                    For c = 1 To NCol
                        m = StateDataFindDancerAtXY(ProgStateData(r, c), -3, -1, False)
                        p = StateDataFindDancerAtXY(ProgStateData(r, c), -1, -1, False)
                        If (m < 0 Or p < 0) Then
                            MsgBox("Err Prog 7")
                        Else
                            ix = ProgStateData(r, c).Couple(m) : ProgStateData(r, c).Couple(m) = ProgStateData(r, c).Couple(p) : ProgStateData(r, c).Couple(p) = ix
                            ix = ProgStateData(r, c).Sex(m) : ProgStateData(r, c).Sex(m) = ProgStateData(r, c).Sex(p) : ProgStateData(r, c).Sex(p) = ix
                            ProgStateData(r, c).Facing(m) = 3 : ProgStateData(r, c).Facing(p) = 3
                        End If

                        m = StateDataFindDancerAtXY(ProgStateData(r, c), 1, -1, False)
                        p = StateDataFindDancerAtXY(ProgStateData(r, c), 3, -1, False)
                        If (m < 0 Or p < 0) Then
                            MsgBox("Err Prog 8")
                        Else
                            ix = ProgStateData(r, c).Couple(m) : ProgStateData(r, c).Couple(m) = ProgStateData(r, c).Couple(p) : ProgStateData(r, c).Couple(p) = ix
                            ix = ProgStateData(r, c).Sex(m) : ProgStateData(r, c).Sex(m) = ProgStateData(r, c).Sex(p) : ProgStateData(r, c).Sex(p) = ix
                            ProgStateData(r, c).Facing(m) = 3 : ProgStateData(r, c).Facing(p) = 3
                        End If
                    Next

                    ' The last row mirrors row 1: its Y=1 dancers pair up and face 1.
                    r = NRow
                    For c = 1 To NCol
                        m = StateDataFindDancerAtXY(ProgStateData(r, c), -3, 1, False)
                        p = StateDataFindDancerAtXY(ProgStateData(r, c), -1, 1, False)
                        If (m < 0 Or p < 0) Then
                            MsgBox("Err Prog 9")
                        Else
                            ix = ProgStateData(r, c).Couple(m) : ProgStateData(r, c).Couple(m) = ProgStateData(r, c).Couple(p) : ProgStateData(r, c).Couple(p) = ix
                            ix = ProgStateData(r, c).Sex(m) : ProgStateData(r, c).Sex(m) = ProgStateData(r, c).Sex(p) : ProgStateData(r, c).Sex(p) = ix
                            ProgStateData(r, c).Facing(m) = 1 : ProgStateData(r, c).Facing(p) = 1
                        End If

                        m = StateDataFindDancerAtXY(ProgStateData(r, c), 1, 1, False)
                        p = StateDataFindDancerAtXY(ProgStateData(r, c), 3, 1, False)
                        If (m < 0 Or p < 0) Then
                            MsgBox("Err Prog 10")
                        Else
                            ix = ProgStateData(r, c).Couple(m) : ProgStateData(r, c).Couple(m) = ProgStateData(r, c).Couple(p) : ProgStateData(r, c).Couple(p) = ix
                            ix = ProgStateData(r, c).Sex(m) : ProgStateData(r, c).Sex(m) = ProgStateData(r, c).Sex(p) : ProgStateData(r, c).Sex(p) = ix
                            ProgStateData(r, c).Facing(m) = 1 : ProgStateData(r, c).Facing(p) = 1
                        End If
                    Next


                    Exit Select

                Case 10, 11 'TRADE LINES
                    ' 255 marks a line whose Y=-3 or Y=-1 dancer was not found; it matches neither
                    ' 0 nor 2, so that line is left unchanged.
                    Dim FaceDir(2) As Short
                    For i = 1 To 2
                        FaceDir(i) = 255
                    Next

                    'DO CHECK ON TWO LINE STRUCTURE. UPPER LINE IS TWO EVEN COLUMNS, LOWER LINE IS TWO ODD COLUMNS
                    'SAME IS TRUE OF VERTICAL LINES
                    n = 0
                    ' Only set 1 is checked, and every dancer must stand at X=0 on Y = -3, -1, 1
                    ' or 3 facing 0 or 2; the other sets are assumed to match.
                    For i = 1 To NDancer
                        If (StateData(1).X(i) = 0) Then
                            Select Case StateData(1).Y(i)
                                Case -3, -1, 1, 3
                                    Select Case StateData(1).Facing(i)
                                        Case 0, 2
                                            n = n + 1
                                    End Select
                            End Select
                            ' The direction of each line comes from its Y=-3 or Y=-1 dancer only;
                            ' the facing of the Y=3 and Y=1 dancers is not read.
                            Select Case StateData(1).Y(i)
                                Case -3
                                    FaceDir(1) = StateData(1).Facing(i)
                                Case -1
                                    FaceDir(2) = StateData(1).Facing(i)
                            End Select
                        End If
                    Next
                    If (n <> NDancer) Then
                        MoveOnError("Formation must be Parallel Waves or Two-Faced Lines")
                        GoTo returnFromFunction
                    End If

                    'TRADE LINES
                    Dim NewCoupleAhead, NewCoupleBehind, TmpCouple As Integer
                    ' Seed the carries from set 1's Y=3 and Y=1 dancers before anything changes;
                    ' they become the first values written to set 1's Y=-3 and Y=-1 spots.
                    NewCoupleAhead = StateData(1).Couple(StateDataFindDancerAtXY(StateData(1), 0, 3, False))
                    NewCoupleBehind = StateData(1).Couple(StateDataFindDancerAtXY(StateData(1), 0, 1, False))
                    ' Together with the backward pass below, this moves couple numbers one step
                    ' round a ring of 2*NSet slots: the Y=-3 spots of sets 1 to NSet, then the Y=3
                    ' spots of sets NSet down to 1. With NSet=2 the ring is set1(-3), set2(-3),
                    ' set2(3), set1(3). Only Couple changes; positions, facings and Sex stay put.
                    For p = 1 To NSet
                        If (FaceDir(1) = 0) Then
                            c = StateDataFindDancerAtXY(StateData(p), 0, -3, False)
                            TmpCouple = StateData(p).Couple(c)
                            StateData(p).Couple(c) = NewCoupleAhead
                            NewCoupleAhead = TmpCouple
                        End If
                        If (FaceDir(2) = 0) Then
                            c = StateDataFindDancerAtXY(StateData(p), 0, -1, False)
                            TmpCouple = StateData(p).Couple(c)
                            StateData(p).Couple(c) = NewCoupleBehind
                            NewCoupleBehind = TmpCouple
                        End If
                    Next
                    ' The carry that leaves set 1 at the end of this pass is the seed read before
                    ' the forward pass, so the ring closes and no couple number is lost or
                    ' duplicated.
                    For p = NSet To 1 Step -1
                        If (FaceDir(1) = 0) Then
                            c = StateDataFindDancerAtXY(StateData(p), 0, 3, False)
                            TmpCouple = StateData(p).Couple(c)
                            StateData(p).Couple(c) = NewCoupleAhead
                            NewCoupleAhead = TmpCouple
                        End If
                        If (FaceDir(2) = 0) Then
                            c = StateDataFindDancerAtXY(StateData(p), 0, 1, False)
                            TmpCouple = StateData(p).Couple(c)
                            StateData(p).Couple(c) = NewCoupleBehind
                            NewCoupleBehind = TmpCouple
                        End If
                    Next
                    ' Lines facing 2 rotate the other way round the same rings, so the seeds come
                    ' from the Y=-3 and Y=-1 spots. Each FaceDir value selects only one of the two
                    ' direction blocks, so the block that uses these seeds sees spots the other
                    ' block did not touch.
                    NewCoupleAhead = StateData(1).Couple(StateDataFindDancerAtXY(StateData(1), 0, -3, False))
                    NewCoupleBehind = StateData(1).Couple(StateDataFindDancerAtXY(StateData(1), 0, -1, False))
                    For p = 1 To NSet
                        If (FaceDir(1) = 2) Then
                            c = StateDataFindDancerAtXY(StateData(p), 0, 3, False)
                            TmpCouple = StateData(p).Couple(c)
                            StateData(p).Couple(c) = NewCoupleAhead
                            NewCoupleAhead = TmpCouple
                        End If
                        If (FaceDir(2) = 2) Then
                            c = StateDataFindDancerAtXY(StateData(p), 0, 1, False)
                            TmpCouple = StateData(p).Couple(c)
                            StateData(p).Couple(c) = NewCoupleBehind
                            NewCoupleBehind = TmpCouple
                        End If
                    Next
                    For p = NSet To 1 Step -1
                        If (FaceDir(1) = 2) Then
                            c = StateDataFindDancerAtXY(StateData(p), 0, -3, False)
                            TmpCouple = StateData(p).Couple(c)
                            StateData(p).Couple(c) = NewCoupleAhead
                            NewCoupleAhead = TmpCouple
                        End If
                        If (FaceDir(2) = 2) Then
                            c = StateDataFindDancerAtXY(StateData(p), 0, -1, False)
                            TmpCouple = StateData(p).Couple(c)
                            StateData(p).Couple(c) = NewCoupleBehind
                            NewCoupleBehind = TmpCouple
                        End If
                    Next

                ' These layouts return False without logging anything.
                Case 13, 14, 15 'interchangeable formations
                    MsgBox("LINES MOVE ON is not applicable")
                    GoTo returnFromFunction

                ' Type 16, and any type not listed, moves nobody but still logs the call and
                ' redraws.
                Case 16 'MOVE ON
            End Select

            ' Reached only on success; every error branch jumps past it, so nothing is logged for
            ' a rejected call.
            MeGridAddLine(LINES_MOVE_ON)
            MeDisplayPosition()
            LinesMoveCompleted = True
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

' Every path ends here, including caught exceptions; the result is True only when the redraw
' finished without an exception.
returnFromFunction:
        SetFocusTo(rtfEditBuffer)
        Return LinesMoveCompleted
    End Function

    Private Sub MeGridAddLine(ByVal TextStr As String)
        Try
            ' The count is checked before it is incremented, so SeqTextLine is filled from index 1
            ' and never past MAX_N_SEQ_TEXT_LINE. When full, the message is shown, the text is
            ' discarded and no error reaches the caller.
            If (NSeqTextLine = MAX_N_SEQ_TEXT_LINE) Then
                MsgBox("MAX_N_SEQ_TEXT_LINE exceeded")
                Exit Sub
            End If
            NSeqTextLine = NSeqTextLine + 1
            SeqTextLine(NSeqTextLine) = TextStr
            UpdateProcessed()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
#End Region

End Class
