Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmSpecialtySquares
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies one move-on step to all sets according to PassedSeqType, and also MoveOnType for
    ''' CoupleInCenter and the exploding squared set. Returns True only after the grid line is added
    ''' and the position redrawn.
    ''' </summary>
    Private Function MoveOn() As Boolean
        Dim i, k, m, n, nc As Integer
        Dim j, c, r As Integer
        Dim g, h As Integer
        Dim PasSex As Integer
        Dim PasCS As Integer
        Dim test As DatabaseCsdsX.StateDataRecord
        Dim PasW As Integer
        Dim PosX(8) As Integer
        Dim PosY(8) As Integer
        Dim PosWhere(8) As Integer
        Dim Oca As Boolean
        Dim MoveOnStateDataTemp() As DatabaseCsdsX.StateDataRecord
        Dim td As Integer
        Dim ts, tsp1 As Integer
        Dim newcolbig As Boolean
        Dim bh As Boolean
        Dim ProgStateDataTemp(,) As DatabaseCsdsX.StateDataRecord

        Dim tr, tc, tx, ty, tp As Integer

        Dim CMVV, IndexLastCall As Integer
        Dim ESS() As Short
        Dim CallNameRecognized, TwoPrograms As Boolean
        Dim WhatStr2, CallName As String
        Dim ECTS As ExecuteCall1X.ExecuteCallRecord
        Dim oc() As Boolean

        Dim Mov As Boolean

        Try

            Select Case PassedSeqType
                Case SeqType.Couples, SeqType.Twd, SeqType.LinesBackToBack, SeqType.GinoutBackToBack
                    test.Initialize()
                    Select Case PassedSeqType
                        Case SeqType.Couples, SeqType.Twd
                            test.X(1) = 1 : test.Y(1) = 3 : test.Facing(1) = 0 : PosWhere(1) = 8 : PosX(1) = 1
                            test.X(2) = 1 : test.Y(2) = 1 : test.Facing(2) = 0 : PosWhere(2) = 7 : PosX(2) = 1
                            test.X(3) = 1 : test.Y(3) = -1 : test.Facing(3) = 0 : PosWhere(3) = 6 : PosX(3) = 1
                            test.X(4) = 1 : test.Y(4) = -3 : test.Facing(4) = 0 : PosWhere(4) = 5 : PosX(4) = 1
                            test.X(5) = -1 : test.Y(5) = -3 : test.Facing(5) = 2 : PosWhere(5) = 4 : PosX(5) = -1
                            test.X(6) = -1 : test.Y(6) = -1 : test.Facing(6) = 2 : PosWhere(6) = 3 : PosX(6) = -1
                            test.X(7) = -1 : test.Y(7) = 1 : test.Facing(7) = 2 : PosWhere(7) = 2 : PosX(7) = -1
                            test.X(8) = -1 : test.Y(8) = 3 : test.Facing(8) = 2 : PosWhere(8) = 1 : PosX(8) = -1
                        Case SeqType.LinesBackToBack, SeqType.GinoutBackToBack
                            test.X(1) = 1 : test.Y(1) = 1 : test.Facing(1) = 0 : PosWhere(1) = 4 : PosX(1) = 1
                            test.X(2) = 1 : test.Y(2) = -1 : test.Facing(2) = 0 : PosWhere(2) = 3 : PosX(2) = 1
                            test.X(3) = -1 : test.Y(3) = -1 : test.Facing(3) = 2 : PosWhere(3) = 2 : PosX(3) = -1
                            test.X(4) = -1 : test.Y(4) = 1 : test.Facing(4) = 2 : PosWhere(4) = 1 : PosX(4) = -1
                        Case Else
                            MsgBox("oopsie!")
                    End Select
                    ' A dancer of set 1 is counted once for each template slot matching its X, Y
                    ' and facing, so c reaches NDancer when every dancer stands on a template
                    ' spot. Only set 1 is compared; the other sets are taken to stand in the same
                    ' formation.
                    c = 0
                    For i = 1 To NDancer
                        For k = 1 To NDancer
                            If StateData(1).X(i) = test.X(k) AndAlso StateData(1).Y(i) = test.Y(k) AndAlso StateData(1).Facing(i) = test.Facing(k) Then
                                c += 1
                            End If
                        Next k
                    Next i
                    If c <> NDancer Then
                        Select Case PassedSeqType
                            Case SeqType.Couples, SeqType.Twd
                                MoveOnError("Formation must be back-to-back lines")
                            Case SeqType.LinesBackToBack, SeqType.GinoutBackToBack
                                MoveOnError("Formation must be back-to-back couples")
                        End Select
                        GoTo NotPossibleM
                    End If

                    ' Index 0 is left unused; sets run 1 to NSet. Each record is initialised and
                    ' given the dancer count, so a slot nobody moves into keeps its initial
                    ' values.
                    ReDim MoveOnStateDataTemp(NSet)
                    For i = 1 To NSet
                        MoveOnStateDataTemp(i) = New DatabaseCsdsX.StateDataRecord : MoveOnStateDataTemp(i).Initialize()
                        MoveOnStateDataTemp(i).NDancer = Convert.ToInt16(NDancer) : MoveOnStateDataTemp(i).OrigNDancer = Convert.ToInt16(NDancer)
                    Next i

                    ' Each set sends its x = +1 dancers to the next set and keeps its x = -1
                    ' dancers; the last set wraps round to set 1. Example with NSet = 3: set 3's
                    ' right-hand dancers end up in set 1 of the temporary array.
                    For ts = 1 To NSet
                        tsp1 = ts + 1
                        If tsp1 > NSet Then tsp1 = 1
                        For i = 1 To NDancer
                            For k = 1 To NDancer
                                ' The temporary record is filled by template slot k, not by the
                                ' source index i, so dancers come out in template order whatever
                                ' order they had in StateData.
                                If StateData(ts).X(i) = test.X(k) AndAlso StateData(ts).Y(i) = test.Y(k) AndAlso StateData(ts).Facing(i) = test.Facing(k) Then
                                    If PosX(k) = -1 Then
                                        ' Negating X puts each dancer on the other side of the
                                        ' centre line. Y and facing are kept, so the dancer walks
                                        ' straight across.
                                        MoveOnStateDataTemp(ts).X(k) = -StateData(ts).X(i)
                                        MoveOnStateDataTemp(ts).Y(k) = StateData(ts).Y(i)
                                        MoveOnStateDataTemp(ts).Facing(k) = StateData(ts).Facing(i)
                                        MoveOnStateDataTemp(ts).Couple(k) = StateData(ts).Couple(i)
                                        MoveOnStateDataTemp(ts).Sex(k) = StateData(ts).Sex(i)
                                    Else
                                        MoveOnStateDataTemp(tsp1).X(k) = -StateData(ts).X(i)
                                        MoveOnStateDataTemp(tsp1).Y(k) = StateData(ts).Y(i)
                                        MoveOnStateDataTemp(tsp1).Facing(k) = StateData(ts).Facing(i)
                                        MoveOnStateDataTemp(tsp1).Couple(k) = StateData(ts).Couple(i)
                                        MoveOnStateDataTemp(tsp1).Sex(k) = StateData(ts).Sex(i)
                                    End If
                                End If
                            Next k
                        Next i
                    Next ts
                    ' Starting from 0, OffBy45Count alternates 0, 1, 0 over successive calls. When
                    ' it ends at 1, each set takes its own rebuilt state. On the next call it
                    ' drops back to 0, and set ts takes the state rebuilt for ts+1 (set NSet takes
                    ' set 1's), so every second move on shifts the whole row back by one set.
                    OffBy45Count += 1
                    If OffBy45Count = 1 Then
                        For ts = 1 To NSet
                            StateData(ts) = DatabaseCsdsX.CopyOfStateDataRecord(MoveOnStateDataTemp(ts))
                        Next ts
                    Else
                        OffBy45Count -= 2
                        For ts = 1 To NSet
                            tsp1 = ts + 1
                            If tsp1 > NSet Then tsp1 = 1
                            StateData(ts) = DatabaseCsdsX.CopyOfStateDataRecord(MoveOnStateDataTemp(tsp1))
                        Next ts
                    End If

                Case SeqType.CoupleInCenter 'Lines in V formation - arrows in
                    ReDim oc(8)
                    test.Initialize()
                    ' MoveOnType selects the template. In it, test holds the expected spot of each
                    ' slot, PosX the direction of travel, PosWhere the slot taken in the new
                    ' envelope and PosY the slot used when the dancer cannot leave.
                    Select Case MoveOnType
                        Case EnumMoveOnType.LINES_OUT_ONE
                            test.X(1) = 1 : test.Y(1) = 3 : test.Facing(1) = 0 : PosWhere(1) = 8 : PosX(1) = 1 : PosY(1) = 2 : oc(1) = False
                            test.X(2) = 1 : test.Y(2) = 1 : test.Facing(2) = 0 : PosWhere(2) = 7 : PosX(2) = 1 : PosY(2) = 1 : oc(2) = True
                            test.X(3) = 1 : test.Y(3) = -1 : test.Facing(3) = 0 : PosWhere(3) = 6 : PosX(3) = 1 : PosY(3) = 4 : oc(3) = False
                            test.X(4) = 1 : test.Y(4) = -3 : test.Facing(4) = 0 : PosWhere(4) = 5 : PosX(4) = 1 : PosY(4) = 3 : oc(4) = True
                            test.X(5) = -1 : test.Y(5) = -3 : test.Facing(5) = 2 : PosWhere(5) = 4 : PosX(5) = -1 : PosY(5) = 6 : oc(5) = False
                            test.X(6) = -1 : test.Y(6) = -1 : test.Facing(6) = 2 : PosWhere(6) = 3 : PosX(6) = -1 : PosY(6) = 5 : oc(6) = True
                            test.X(7) = -1 : test.Y(7) = 1 : test.Facing(7) = 2 : PosWhere(7) = 2 : PosX(7) = -1 : PosY(7) = 8 : oc(7) = False
                            test.X(8) = -1 : test.Y(8) = 3 : test.Facing(8) = 2 : PosWhere(8) = 1 : PosX(8) = -1 : PosY(8) = 7 : oc(8) = True
                            ' Only the two line layouts are checked with SexesOkayForMoveOn
                            ' against the oc flags, and the check runs before any dancer is moved.
                            If Not SexesOkayForMoveOn(test, oc) Then GoTo NotPossibleM
                        Case EnumMoveOnType.LINES_OUT_TWO
                            test.X(1) = 3 : test.Y(1) = 1 : test.Facing(1) = 3 : PosWhere(1) = 8 : PosX(1) = 2 : PosY(1) = 2 : oc(1) = True
                            test.X(2) = 1 : test.Y(2) = 1 : test.Facing(2) = 3 : PosWhere(2) = 7 : PosX(2) = 2 : PosY(2) = 1 : oc(2) = False
                            test.X(3) = -1 : test.Y(3) = 1 : test.Facing(3) = 3 : PosWhere(3) = 6 : PosX(3) = 2 : PosY(3) = 4 : oc(3) = True
                            test.X(4) = -3 : test.Y(4) = 1 : test.Facing(4) = 3 : PosWhere(4) = 5 : PosX(4) = 2 : PosY(4) = 3 : oc(4) = False
                            test.X(5) = -3 : test.Y(5) = -1 : test.Facing(5) = 1 : PosWhere(5) = 4 : PosX(5) = -2 : PosY(5) = 6 : oc(5) = True
                            test.X(6) = -1 : test.Y(6) = -1 : test.Facing(6) = 1 : PosWhere(6) = 3 : PosX(6) = -2 : PosY(6) = 5 : oc(6) = False
                            test.X(7) = 1 : test.Y(7) = -1 : test.Facing(7) = 1 : PosWhere(7) = 2 : PosX(7) = -2 : PosY(7) = 8 : oc(7) = True
                            test.X(8) = 3 : test.Y(8) = -1 : test.Facing(8) = 1 : PosWhere(8) = 1 : PosX(8) = -2 : PosY(8) = 7 : oc(8) = False
                            If Not SexesOkayForMoveOn(test, oc) Then GoTo NotPossibleM

                        Case EnumMoveOnType.TRADE_BY_HORI
                            test.X(1) = 3 : test.Y(1) = 1 : test.Facing(1) = 0 : PosWhere(1) = 2 : PosX(1) = 1 : PosY(1) = 5 : oc(1) = False
                            test.X(2) = -3 : test.Y(2) = 1 : test.Facing(2) = 2 : PosWhere(2) = 1 : PosX(2) = -1 : PosY(2) = 6 : oc(2) = True
                            test.X(3) = 1 : test.Y(3) = 1 : test.Facing(3) = 2 : PosWhere(3) = 4 : PosX(3) = 0 : PosY(3) = 4 : oc(3) = True
                            test.X(4) = -1 : test.Y(4) = 1 : test.Facing(4) = 0 : PosWhere(4) = 3 : PosX(4) = 0 : PosY(4) = 3 : oc(4) = False
                            test.X(5) = 3 : test.Y(5) = -1 : test.Facing(5) = 0 : PosWhere(5) = 6 : PosX(5) = 1 : PosY(5) = 1 : oc(5) = True
                            test.X(6) = -3 : test.Y(6) = -1 : test.Facing(6) = 2 : PosWhere(6) = 5 : PosX(6) = -1 : PosY(6) = 2 : oc(6) = False
                            test.X(7) = 1 : test.Y(7) = -1 : test.Facing(7) = 2 : PosWhere(7) = 8 : PosX(7) = 0 : PosY(7) = 8 : oc(7) = False
                            test.X(8) = -1 : test.Y(8) = -1 : test.Facing(8) = 0 : PosWhere(8) = 7 : PosX(8) = 0 : PosY(8) = 7 : oc(8) = True

                        Case EnumMoveOnType.TRADE_BY_VERT
                            test.X(1) = 1 : test.Y(1) = 3 : test.Facing(1) = 3 : PosWhere(1) = 2 : PosX(1) = 2 : PosY(1) = 5 : oc(1) = True
                            test.X(2) = 1 : test.Y(2) = -3 : test.Facing(2) = 1 : PosWhere(2) = 1 : PosX(2) = -2 : PosY(2) = 6 : oc(2) = False
                            test.X(3) = 1 : test.Y(3) = 1 : test.Facing(3) = 1 : PosWhere(3) = 4 : PosX(3) = 0 : PosY(3) = 4 : oc(3) = False
                            test.X(4) = 1 : test.Y(4) = -1 : test.Facing(4) = 3 : PosWhere(4) = 3 : PosX(4) = 0 : PosY(4) = 3 : oc(4) = True
                            test.X(5) = -1 : test.Y(5) = 3 : test.Facing(5) = 3 : PosWhere(5) = 6 : PosX(5) = 2 : PosY(5) = 1 : oc(5) = False
                            test.X(6) = -1 : test.Y(6) = -3 : test.Facing(6) = 1 : PosWhere(6) = 5 : PosX(6) = -2 : PosY(6) = 2 : oc(6) = True
                            test.X(7) = -1 : test.Y(7) = 1 : test.Facing(7) = 1 : PosWhere(7) = 8 : PosX(7) = 0 : PosY(7) = 8 : oc(7) = True
                            test.X(8) = -1 : test.Y(8) = -1 : test.Facing(8) = 3 : PosWhere(8) = 7 : PosX(8) = 0 : PosY(8) = 7 : oc(8) = False

                        Case EnumMoveOnType.SQUARED_SET_OUT
                            test.X(1) = 3 : test.Y(1) = 1 : test.Facing(1) = 0 : PosWhere(1) = 3 : PosX(1) = 1 : PosY(1) = 2 : oc(1) = False
                            test.X(2) = 3 : test.Y(2) = -1 : test.Facing(2) = 0 : PosWhere(2) = 4 : PosX(2) = 1 : PosY(2) = 1 : oc(2) = True
                            test.X(3) = -3 : test.Y(3) = 1 : test.Facing(3) = 2 : PosWhere(3) = 1 : PosX(3) = -1 : PosY(3) = 4 : oc(3) = True
                            test.X(4) = -3 : test.Y(4) = -1 : test.Facing(4) = 2 : PosWhere(4) = 2 : PosX(4) = -1 : PosY(4) = 3 : oc(4) = False
                            test.X(5) = 1 : test.Y(5) = 3 : test.Facing(5) = 3 : PosWhere(5) = 7 : PosX(5) = 2 : PosY(5) = 6 : oc(5) = True
                            test.X(6) = -1 : test.Y(6) = 3 : test.Facing(6) = 3 : PosWhere(6) = 8 : PosX(6) = 2 : PosY(6) = 5 : oc(6) = False
                            test.X(7) = 1 : test.Y(7) = -3 : test.Facing(7) = 1 : PosWhere(7) = 5 : PosX(7) = -2 : PosY(7) = 8 : oc(7) = True
                            test.X(8) = -1 : test.Y(8) = -3 : test.Facing(8) = 1 : PosWhere(8) = 6 : PosX(8) = -2 : PosY(8) = 7 : oc(8) = False

                    End Select
                    ' Every dancer is read from this snapshot, never from ProgStateData. Writes
                    ' into a neighbouring envelope would otherwise overwrite dancers of that
                    ' envelope before they are read.
                    ReDim ProgStateDataTemp(NRow, NCol)
                    For i = 1 To NRow
                        For j = 1 To NCol
                            ProgStateDataTemp(i, j) = DatabaseCsdsX.CopyOfStateDataRecord(ProgStateData(i, j))
                        Next j
                    Next i

                    'start reading the formation envelopes
                    For i = 1 To NRow
                        For j = 1 To NCol
                            'start processing a formation envelope; put each dancer into correct positions
                            For k = 1 To NDancer
                                tx = test.X(k)
                                ty = test.Y(k)
                                td = StateDataRoutinesX.StateDataFindDancerAtXY(ProgStateDataTemp(i, j), tx, ty, False)

                                tr = i : tc = j
                                ' PosX picks the neighbouring envelope: -2 and +2 step one row up
                                ' or down, -1 and +1 one column left or right, and 0 stays. A step
                                ' off the grid edge is dropped, leaving tr and tc unchanged.
                                Select Case PosX(k)
                                    Case -2
                                        If tr > 1 Then tr -= 1
                                    Case 2
                                        If tr < NRow Then tr += 1
                                    Case 1
                                        If tc < NCol Then tc += 1
                                    Case -1
                                        If tc > 1 Then tc -= 1
                                End Select
                                ' A dancer who should leave but is blocked by the grid edge stays
                                ' in its own envelope, takes slot PosY(k) and turns to face the
                                ' opposite way. Everyone else, including PosX = 0 dancers, takes
                                ' slot PosWhere(k) and keeps their facing. Example with NCol = 3
                                ' in LINES_OUT_ONE: slot 1 at (1, 3) in envelope (1, 2) lands in
                                ' envelope (1, 3) at slot 8, (-1, 3). The same dancer in envelope
                                ' (1, 3) stays there at slot 2, (1, 1), turned round.
                                newcolbig = PosX(k) <> 0
                                bh = tr = i AndAlso tc = j
                                If newcolbig AndAlso bh Then
                                    tp = PosY(k)
                                Else
                                    tp = PosWhere(k)
                                End If
                                tx = test.X(tp)
                                ty = test.Y(tp)

                                ' The target index is found by position in the snapshot of the
                                ' target envelope, so the template spot must be occupied there.
                                ' The dancer's new X and Y are the template coordinates of slot
                                ' tp.
                                r = StateDataRoutinesX.StateDataFindDancerAtXY(ProgStateDataTemp(tr, tc), tx, ty, False)
                                ProgStateData(tr, tc).Couple(r) = ProgStateDataTemp(i, j).Couple(td)
                                ProgStateData(tr, tc).Sex(r) = ProgStateDataTemp(i, j).Sex(td)
                                ProgStateData(tr, tc).X(r) = Convert.ToInt16(tx) : ProgStateData(tr, tc).Y(r) = Convert.ToInt16(ty)
                                If newcolbig AndAlso bh Then
                                    ProgStateData(tr, tc).Facing(r) = CsdsMiscX.FacingGetOpposite(ProgStateDataTemp(i, j).Facing(td))
                                Else
                                    ProgStateData(tr, tc).Facing(r) = ProgStateDataTemp(i, j).Facing(td)
                                End If
                            Next k
                        Next j
                    Next i
                Case SeqType.Trade, SeqType.TradeEndsOnly
                    test.Initialize()
                    test.X(1) = 1 : test.Y(1) = 1 : test.Facing(1) = 0 : PosWhere(1) = 4 : PosX(1) = 1
                    test.X(2) = 1 : test.Y(2) = -1 : test.Facing(2) = 0 : PosWhere(2) = 3 : PosX(2) = 1
                    test.X(3) = -1 : test.Y(3) = -1 : test.Facing(3) = 2 : PosWhere(3) = 2 : PosX(3) = -1
                    test.X(4) = -1 : test.Y(4) = 1 : test.Facing(4) = 2 : PosWhere(4) = 1 : PosX(4) = -1

                    ' This is the same template check as for back-to-back formations, made against
                    ' set 1 only.
                    c = 0
                    For i = 1 To NDancer
                        For k = 1 To NDancer
                            If StateData(1).X(i) = test.X(k) AndAlso StateData(1).Y(i) = test.Y(k) AndAlso StateData(1).Facing(i) = test.Facing(k) Then
                                c += 1
                            End If
                        Next k
                    Next i
                    If c <> NDancer Then
                        MoveOnError("Formation must be Grand Trade By")
                        GoTo NotPossibleM
                    End If

                    ' The x = -1 dancers of each set pass across to the x = +1 spot with the same
                    ' Y in the previous set. Couple, sex and facing are exchanged, so both dancers
                    ' keep their direction while changing sets.
                    oca = False
                    For nc = 1 To NSet
                        For i = 1 To NDancer
                            If StateData(nc).X(i) = -1 Then
                                ' Set 1 has no previous set, so its first x = -1 dancer trades
                                ' with the dancer at the mirrored Y in the same set instead, and
                                ' both turn to facing 0. The oca flag limits this to one swap,
                                ' since the second x = -1 dancer is the partner just swapped.
                                If nc = 1 Then
                                    If Not oca Then
                                        r = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(nc), -1, -StateData(nc).Y(i), False)
                                        If r < 0 Then
                                            MsgBox("Err Prog 12")
                                        Else
                                            oca = True
                                            With StateData(nc)
                                                PasCS = .Couple(i) : PasSex = .Sex(i)
                                                .Couple(i) = StateData(nc).Couple(r) : .Sex(i) = StateData(nc).Sex(r) : .Facing(i) = 0
                                                .Couple(r) = Convert.ToInt16(PasCS) : .Sex(r) = Convert.ToInt16(PasSex) : .Facing(r) = 0
                                            End With
                                        End If
                                    End If
                                Else
                                    r = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(nc - 1), 1, StateData(nc).Y(i), False)
                                    If r < 0 Then
                                        MsgBox("Err Prog 11")
                                    Else
                                        PasCS = StateData(nc).Couple(i) : PasSex = StateData(nc).Sex(i) : PasW = StateData(nc).Facing(i)
                                        StateData(nc).Couple(i) = StateData(nc - 1).Couple(r) : StateData(nc).Sex(i) = StateData(nc - 1).Sex(r) : StateData(nc).Facing(i) = StateData(nc - 1).Facing(r)
                                        StateData(nc - 1).Couple(r) = Convert.ToInt16(PasCS) : StateData(nc - 1).Sex(r) = Convert.ToInt16(PasSex) : StateData(nc - 1).Facing(r) = Convert.ToInt16(PasW)
                                    End If
                                End If
                            End If
                        Next i
                    Next nc
                    ' The x = +1 dancers of the last set have no next set. The first of them
                    ' trades with its mirrored partner and both turn to facing 2, and oca again
                    ' stops a second swap.
                    oca = False
                    nc = NSet
                    For i = 1 To NDancer
                        If StateData(nc).X(i) = 1 AndAlso Not oca Then
                            r = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(nc), 1, -StateData(nc).Y(i), False)
                            If r < 0 Then
                                MsgBox("Err Prog 13")
                            Else
                                oca = True
                                With StateData(nc)
                                    PasCS = .Couple(i) : PasSex = .Sex(i)
                                    .Couple(i) = StateData(nc).Couple(r) : .Sex(i) = StateData(nc).Sex(r) : .Facing(i) = 2
                                    .Couple(r) = Convert.ToInt16(PasCS) : .Sex(r) = Convert.ToInt16(PasSex) : .Facing(r) = 2
                                End With
                            End If
                        End If
                    Next i


                ' Move on is refused for exploding from lines, and the function returns False.
                Case SeqType.ExplodingFourFromLinesOneByOne, SeqType.ExplodingFourFromLinesTwoByTwo, SeqType.ExplodingFourFromLinesThreeByThree
                    MsgBox("MOVE ON is not applicable")
                    GoTo NotPossibleM


                Case SeqType.ExplodingFourFromSquaredSetFourInside

                    Select Case MoveOnType
                            Case EnumMoveOnType.LINES_OUT_ONE
                                Call ExplodingMoveOnHeads(1)
                                ' Heads and sides may move on in either order. The second of the
                                ' two reaches ALL_MOVED_ON and runs MeExplodingAfterAllMovedOn;
                                ' moving the same group twice leaves the state where it was.
                                If ExplodingState = EnumExplodingState.SIDES_MOVED_ON Then
                                    ExplodingState = EnumExplodingState.ALL_MOVED_ON
                                    Me.MeExplodingAfterAllMovedOn()
                                Else
                                    ExplodingState = EnumExplodingState.HEADS_MOVED_ON
                                End If
                            Case EnumMoveOnType.LINES_OUT_TWO
                                Call ExplodingMoveOnSides(1)
                                If ExplodingState = EnumExplodingState.HEADS_MOVED_ON Then
                                    ExplodingState = EnumExplodingState.ALL_MOVED_ON
                                    Me.MeExplodingAfterAllMovedOn()
                                Else
                                    ExplodingState = EnumExplodingState.SIDES_MOVED_ON
                                End If

                            Case EnumMoveOnType.SQUARED_SET_OUT
                                ' Set 9 holds the inner square built by EXPLODING_FOUR_IN. Its
                                ' four pairs go to the opposite edge of one outer set each: top
                                ' pair to the bottom of set 6, right pair to the left of set 7,
                                ' bottom pair to the top of set 8, left pair to the right of set
                                ' 5. Only couple, sex and facing are copied; the receiving slots
                                ' keep their X and Y.
                                If ExplodingState = EnumExplodingState.INNER_SQUARE Then
                                    n = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(9), -1, 3, False)
                                    m = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(6), -1, -3, False)
                                    With StateData(6)
                                        .Couple(m) = StateData(9).Couple(n) : .Sex(m) = StateData(9).Sex(n) : .Facing(m) = 3
                                    End With
                                    n = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(9), 1, 3, False)
                                    m = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(6), 1, -3, False)
                                    With StateData(6)
                                        .Couple(m) = StateData(9).Couple(n) : .Sex(m) = StateData(9).Sex(n) : .Facing(m) = 3
                                    End With

                                    n = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(9), 3, 1, False)
                                    m = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(7), -3, 1, False)
                                    With StateData(7)
                                        .Couple(m) = StateData(9).Couple(n) : .Sex(m) = StateData(9).Sex(n) : .Facing(m) = 0
                                    End With
                                    n = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(9), 3, -1, False)
                                    m = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(7), -3, -1, False)
                                    With StateData(7)
                                        .Couple(m) = StateData(9).Couple(n) : .Sex(m) = StateData(9).Sex(n) : .Facing(m) = 0
                                    End With

                                    n = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(9), 1, -3, False)
                                    m = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(8), 1, 3, False)
                                    With StateData(8)
                                        .Couple(m) = StateData(9).Couple(n) : .Sex(m) = StateData(9).Sex(n) : .Facing(m) = 1
                                    End With
                                    n = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(9), -1, -3, False)
                                    m = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(8), -1, 3, False)
                                    With StateData(8)
                                        .Couple(m) = StateData(9).Couple(n) : .Sex(m) = StateData(9).Sex(n) : .Facing(m) = 1
                                    End With

                                    n = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(9), -3, -1, False)
                                    m = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(5), 3, -1, False)
                                    With StateData(5)
                                        .Couple(m) = StateData(9).Couple(n) : .Sex(m) = StateData(9).Sex(n) : .Facing(m) = 2
                                    End With
                                    n = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(9), -3, 1, False)
                                    m = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(5), 3, 1, False)
                                    With StateData(5)
                                        .Couple(m) = StateData(9).Couple(n) : .Sex(m) = StateData(9).Sex(n) : .Facing(m) = 2
                                    End With

                                    ExplodingState = EnumExplodingState.ALL_MOVED_ON


                                    ' Once the copy is done, the outer sets are advanced with
                                    ' "Press Ahead", parsed with program 9. An unrecognised name
                                    ' or a failed FourSetAddCall ends the method without the grid
                                    ' line.
                                    ReDim ESS(5)
                                    WhatStr2 = String.Empty
                                    CallName = "Press Ahead"
                                    PARSCNAMX.ParseCallName(CallName, CMVV, ESS, IndexLastCall, CallNameRecognized, WhatStr2, TwoPrograms, 9)

                                    If Not CallNameRecognized Then GoTo NotPossibleM

                                    ECTS = ExecuteCall1X.ExecuteCallInit(WhatStr)
                                    Mov = FourSetAddCall(ECTS, ESS, CMVV, 5, 8)

                                    If Not Mov Then
                                        GoTo NotPossibleM
                                    End If

                                Else
                                    ' Outside the inner-square state, heads and sides move on
                                    ' together and the all-moved-on handling runs directly.
                                    Call ExplodingMoveOnHeads(3)
                                    Call ExplodingMoveOnSides(3)
                                    ExplodingState = EnumExplodingState.ALL_MOVED_ON
                                    Me.MeExplodingAfterAllMovedOn()
                                End If

                            Case EnumMoveOnType.EXPLODING_FOUR_IN

                                ' EXPLODING_FOUR_IN first runs "Press Ahead & Trade" on the outer
                                ' sets, and set 9 is rebuilt only if that succeeds.
                                ReDim ESS(5)
                                WhatStr2 = String.Empty
                                CallName = "Press Ahead & Trade"
                                PARSCNAMX.ParseCallName(CallName, CMVV, ESS, IndexLastCall, CallNameRecognized, WhatStr2, TwoPrograms, 9)

                                If Not CallNameRecognized Then GoTo NotPossibleM

                                ECTS = ExecuteCall1X.ExecuteCallInit(WhatStr)
                                Mov = FourSetAddCall(ECTS, ESS, CMVV, 5, 8)

                                If Not Mov Then
                                    GoTo NotPossibleM
                                Else
                                    ' Slots 1 to 8 of set 9 are overwritten in fixed order, two
                                    ' from each of sets 6, 7, 8 and 5. Each new spot is the outer
                                    ' spot turned half round the centre, (x, y) to (-x, -y).
                                    ' Example: (1, -3) in set 6 becomes (-1, 3).
                                    With StateData(9)
                                        g = 1
                                        h = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(6), 1, -3, False)
                                        .Couple(g) = StateData(6).Couple(h) : .Sex(g) = StateData(6).Sex(h) : .X(g) = -1 : .Y(g) = 3 : .Facing(g) = 1
                                        g = 2
                                        h = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(6), -1, -3, False)
                                        .Couple(g) = StateData(6).Couple(h) : .Sex(g) = StateData(6).Sex(h) : .X(g) = 1 : .Y(g) = 3 : .Facing(g) = 1
                                        g = 3
                                        h = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(7), -3, -1, False)
                                        .Couple(g) = StateData(7).Couple(h) : .Sex(g) = StateData(7).Sex(h) : .X(g) = 3 : .Y(g) = 1 : .Facing(g) = 2
                                        g = 4
                                        h = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(7), -3, 1, False)
                                        .Couple(g) = StateData(7).Couple(h) : .Sex(g) = StateData(7).Sex(h) : .X(g) = 3 : .Y(g) = -1 : .Facing(g) = 2
                                        g = 5
                                        h = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(8), -1, 3, False)
                                        .Couple(g) = StateData(8).Couple(h) : .Sex(g) = StateData(8).Sex(h) : .X(g) = 1 : .Y(g) = -3 : .Facing(g) = 3
                                        g = 6
                                        h = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(8), 1, 3, False)
                                        .Couple(g) = StateData(8).Couple(h) : .Sex(g) = StateData(8).Sex(h) : .X(g) = -1 : .Y(g) = -3 : .Facing(g) = 3
                                        g = 7
                                        h = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(5), 3, 1, False)
                                        .Couple(g) = StateData(5).Couple(h) : .Sex(g) = StateData(5).Sex(h) : .X(g) = -3 : .Y(g) = -1 : .Facing(g) = 0
                                        g = 8
                                        h = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(5), 3, -1, False)
                                        .Couple(g) = StateData(5).Couple(h) : .Sex(g) = StateData(5).Sex(h) : .X(g) = -3 : .Y(g) = 1 : .Facing(g) = 0
                                    End With
                                    ' INNER_SQUARE is the state SQUARED_SET_OUT tests before
                                    ' copying the inner square back out.
                                    ExplodingState = EnumExplodingState.INNER_SQUARE

                                End If

                            ' Dancers return from sets 5 to 8 to the outer sets 1 to 4. Set 1
                            ' takes pairs from sets 5 and 6, set 2 from 6 and 7, set 3 from 8 and
                            ' 7, and set 4 from 5 and 8. Only couple, sex and facing move; the
                            ' receiving slots keep their X and Y.
                            Case EnumMoveOnType.EXPLODING_FOUR_OUT

                                i = 1
                                With StateData(i)
                                    h = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(i), -1, -3, False)
                                    m = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(5), -1, 1, False)
                                    .Couple(h) = StateData(5).Couple(m) : .Sex(h) = StateData(5).Sex(m) : .Facing(h) = 3
                                    h = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(i), 1, -3, False)
                                    m = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(5), 1, 1, False)
                                    .Couple(h) = StateData(5).Couple(m) : .Sex(h) = StateData(5).Sex(m) : .Facing(h) = 3

                                    h = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(i), 3, -1, False)
                                    m = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(6), -1, -1, False)
                                    .Couple(h) = StateData(6).Couple(m) : .Sex(h) = StateData(6).Sex(m) : .Facing(h) = 2
                                    h = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(i), 3, 1, False)
                                    m = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(6), -1, 1, False)
                                    .Couple(h) = StateData(6).Couple(m) : .Sex(h) = StateData(6).Sex(m) : .Facing(h) = 2
                                End With

                                i = 2
                                With StateData(i)
                                    h = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(i), -3, 1, False)
                                    m = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(6), 1, 1, False)
                                    .Couple(h) = StateData(6).Couple(m) : .Sex(h) = StateData(6).Sex(m) : .Facing(h) = 0
                                    h = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(i), -3, -1, False)
                                    m = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(6), 1, -1, False)
                                    .Couple(h) = StateData(6).Couple(m) : .Sex(h) = StateData(6).Sex(m) : .Facing(h) = 0

                                    h = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(i), -1, -3, False)
                                    m = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(7), -1, 1, False)
                                    .Couple(h) = StateData(7).Couple(m) : .Sex(h) = StateData(7).Sex(m) : .Facing(h) = 3
                                    h = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(i), 1, -3, False)
                                    m = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(7), 1, 1, False)
                                    .Couple(h) = StateData(7).Couple(m) : .Sex(h) = StateData(7).Sex(m) : .Facing(h) = 3
                                End With

                                i = 3
                                With StateData(i)
                                    h = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(i), -3, -1, False)
                                    m = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(8), 1, -1, False)
                                    .Couple(h) = StateData(8).Couple(m) : .Sex(h) = StateData(8).Sex(m) : .Facing(h) = 0
                                    h = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(i), -3, 1, False)
                                    m = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(8), 1, 1, False)
                                    .Couple(h) = StateData(8).Couple(m) : .Sex(h) = StateData(8).Sex(m) : .Facing(h) = 0

                                    h = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(i), -1, 3, False)
                                    m = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(7), -1, -1, False)
                                    .Couple(h) = StateData(7).Couple(m) : .Sex(h) = StateData(7).Sex(m) : .Facing(h) = 1
                                    h = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(i), 1, 3, False)
                                    m = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(7), 1, -1, False)
                                    .Couple(h) = StateData(7).Couple(m) : .Sex(h) = StateData(7).Sex(m) : .Facing(h) = 1
                                End With

                                i = 4
                                With StateData(i)
                                    h = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(i), -1, 3, False)
                                    m = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(5), -1, -1, False)
                                    .Couple(h) = StateData(5).Couple(m) : .Sex(h) = StateData(5).Sex(m) : .Facing(h) = 1
                                    h = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(i), 1, 3, False)
                                    m = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(5), 1, -1, False)
                                    .Couple(h) = StateData(5).Couple(m) : .Sex(h) = StateData(5).Sex(m) : .Facing(h) = 1

                                    h = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(i), 3, 1, False)
                                    m = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(8), -1, 1, False)
                                    .Couple(h) = StateData(8).Couple(m) : .Sex(h) = StateData(8).Sex(m) : .Facing(h) = 2
                                    h = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(i), 3, -1, False)
                                    m = StateDataRoutinesX.StateDataFindDancerAtXY(StateData(8), -1, -1, False)
                                    .Couple(h) = StateData(8).Couple(m) : .Sex(h) = StateData(8).Sex(m) : .Facing(h) = 2
                                End With

                                ' Resetting to NONE ends the exploding cycle.
                                ExplodingState = EnumExplodingState.NONE

                            Case Else
                                MsgBox("MOVE ON not implemented")
                                GoTo NotPossibleM
                        End Select

            End Select

            ' Sequence types not listed above change no dancer but still reach this point, add the
            ' grid line and return True.
            Call MeGridAddLine(NORMAL_MOVE_ON)
            Call MeDisplayPosition()

            MoveOn = True
        Catch ex As Exception
            ' An exception is reported and the function returns False; focus is still returned to
            ' the edit buffer below.
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
' Every failure jumps here, skipping the grid line and redraw and leaving the result False.
NotPossibleM:

        Call Misc.SetFocusTo(rtfEditBuffer)
    End Function

End Class
