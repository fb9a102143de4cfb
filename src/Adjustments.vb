Imports System.Math
Imports csds2.ExceptionRout
Imports csds2.DatabaseCsdsX

Module Adjustments

    ''' <summary>
    ''' Every check runs before the last loop writes anything. Any Exit Sub therefore leaves
    ''' CurStateData as it was.
    ''' </summary>
    Public Sub AdjustDiamondToQuarterTag(ByRef CurStateData As StateDataRecord, ByVal OptionMask As Int16)

        Try

            'Adjusts diamonds to quarter tag if appropriate
            'OptionMask can indicate whether to force the adjustment or not.

            Dim AdjustedFlag As Boolean

            'Adjusts a diamond to a quarter tag if all the centers only move forward/backward or right/left and the
            'ends only move left/right or forward/backward respectively

            If Not CurStateData.NDancer = 8 Then Exit Sub
            ' Index 0 is unused. A value of 1 marks a dancer on an axis at an odd coordinate, and
            ' 2 marks a dancer off both axes.
            Dim RowTypeArray(8) As Int32 'Similar to XXArray except 1 = row while  2 = col

            Dim CenterX, CenterY As Int32
            Dim RowType As Int32
            Dim CenterRows, CenterCols As Int32
            Dim EndsRows, EndsCols As Int32

            CenterRows = 0
            CenterCols = 0
            EndsRows = 0
            EndsCols = 0

            For i As Int32 = 1 To CurStateData.NDancer
                RowType = 0

                CenterX = CurStateData.X(i)
                CenterY = CurStateData.Y(i)

                'First decide who is a center
                If CenterX = 0 Then
                    EndsRows = EndsRows + 1
                    Select Case CenterY
                        Case -3, -1, 1, 3
                            RowType = 1
                        Case -2, 0, 2
                    End Select
                ElseIf CenterY = 0 Then
                    EndsCols = EndsCols + 1
                    Select Case CenterX
                        Case -3, -1, 1, 3
                            RowType = 1
                        Case -2, 0, 2
                    End Select
                Else
                    RowType = 2 'Some dancers have neither X nor Y = 0 -- a strange phantom was seen
                End If

                ' An axis dancer at an even coordinate, including the origin, leaves RowType 0 and
                ' ends the check.
                If RowType = 0 Then Exit Sub
                If RowType = 1 Then
                    CenterRows = CenterRows + 1
                    ' With exactly 8 dancers, capping each count at 4 means a finished loop has
                    ' exactly four of each type.
                    If CenterRows > 4 Then Exit Sub
                Else
                    CenterCols = CenterCols + 1
                    If CenterCols > 4 Then Exit Sub
                End If

                RowTypeArray(i) = RowType

            Next i

            Dim CenterRow As Boolean = False

            'Now we've got all the centers and we should also have all the ends.

            If EndsRows = 0 AndAlso EndsCols = 4 Then
                'center row
                CenterRow = True
            ElseIf EndsRows = 4 AndAlso EndsCols = 0 Then
                CenterRow = False
            Else
                Exit Sub  'Not a valid diamond set. 
            End If

            Dim CenterRowCount As Int32 = 0
            Dim CenterColCount As Int32 = 0
            Dim EndsRowCount As Int32 = 0
            Dim EndsColCount As Int32 = 0
            Dim lp As Int16

            For i As Int32 = 1 To CurStateData.NDancer
                If RowTypeArray(i) = 1 Then
                    lp = CurStateData.Facing(i)
                    Select Case lp
                        Case 1, 3, 253
                            CenterColCount = CenterColCount + 1

                        Case 0, 2, 254
                            CenterRowCount = CenterRowCount + 1

                    End Select
                Else
                    Dim j As Int32
                    If CenterRow Then
                        j = CurStateData.Y(i) 'should be -2 or +2
                    Else
                        j = CurStateData.X(i) 'should be -2 or +2
                    End If

                    ' Off-axis dancers must sit at ±2 across the line of axis dancers, and at ±1
                    ' or ±2 along it.
                    If Abs(j) <> 2 Then Exit Sub
                    lp = CurStateData.Facing(i)
                    Select Case lp
                        Case 1, 3, 253
                            EndsColCount = EndsColCount + 1

                        Case 0, 2, 254
                            EndsRowCount = EndsRowCount + 1

                    End Select
                    If CenterRow Then
                        j = CurStateData.X(i) 'should be -2, -1, +1, or +2
                    Else
                        j = CurStateData.Y(i) 'should be -2, -1, +1, or +2
                    End If
                    Select Case j
                        Case -2, -1, 1, 2
                            'ok

                        Case 0
                            Exit Sub 'This shouldn't happen

                        Case Else
                            Exit Sub
                    End Select
                End If
            Next i
            ' Bit 1 forces no widening and takes priority over bit 2, which forces widening. With
            ' neither bit set, the decision depends on facing.
            If (OptionMask And 1) <> 0 Then
                AdjustedFlag = False
            ElseIf (OptionMask And 2) <> 0 Then
                AdjustedFlag = True
            Else
                AdjustedFlag = False
                ' Widening happens only when all four off-axis dancers face one group of codes (0,
                ' 2, 254 or 1, 3, 253) and all four axis dancers face the other group.
                If CenterRow Then
                    If EndsRowCount = 4 AndAlso EndsColCount = 0 Then
                        If CenterColCount = 4 Then
                            AdjustedFlag = True
                        End If
                    End If
                Else
                    If EndsColCount = 4 AndAlso EndsRowCount = 0 Then
                        If CenterRowCount = 4 Then
                            AdjustedFlag = True
                        End If
                    End If
                End If
            End If
            Dim XY As Int16
            If AdjustedFlag Then
                XY = 2
            Else
                XY = 1
            End If

            For i As Int32 = 1 To CurStateData.NDancer
                If RowTypeArray(i) = 2 Then

                    Dim j As Int32

                    If CenterRow Then
                        j = CurStateData.X(i) 'should be -1, +1
                    Else  'we could adjust here but if another difference is noted over/under then diamond tag it
                        j = CurStateData.Y(i) 'should be -1, +1
                    End If
                    ' XY is 2 when adjusted and 1 otherwise. For example, with CenterRow true, (1,
                    ' 2) becomes (2, 2) when adjusted, and (2, -2) becomes (1, -2) when not
                    ' adjusted.
                    If Abs(j) <> XY Then
                        j = Sign(j) * XY
                        If CenterRow Then
                            CurStateData.X(i) = j
                        Else
                            CurStateData.Y(i) = j
                        End If
                    End If
                End If
            Next i
        Catch ex As Exception

            ' Exceptions are reported but not rethrown. The caller cannot tell an exception from a
            ' normal return, and any changes already written stay in place.
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Every exit path, including the exception handler, reaches label 1000.
    ''' </summary>
    Public Sub AdjustToParallelogram(ByRef CurStateData As StateDataRecord, ByRef HandleArray() As Int16, ByVal NHandl As Int32)

        Dim AdjustAny As Boolean = False

        Try
            Dim j, X, Y, winner1, winner2 As Int32

            Dim Count1 As Int32

            If Not CurStateData.NDancer = 8 Then GoTo 1000

            If AdjustAny = True Then ExecDebug.ExecDebugMsg("AdjustTtoParallelograM EnTER")

            ' If any of these handle codes appears in HandleArray(1 to NHandl), the layout is left
            ' unchanged.
            For i As Int32 = 1 To NHandl
                Select Case HandleArray(i)
                    Case 1037, 1039, 1040, 1041, 1418

                        GoTo 1000
                End Select
            Next i

            Dim WinnerArray(0 To 8) As Int32

            winner1 = 0
            winner2 = 0
            Dim Count2 As Int32
            Count2 = 0
            Count1 = 0

            For i As Int32 = 1 To CurStateData.NDancer
                j = 0 'winner
                X = CurStateData.X(i)
                Y = CurStateData.Y(i)

                ' Dancers at (±1, ±1) count as winner1. A dancer with one coordinate at 1 or 2 and
                ' the other at 3 or 5 counts as winner2. Any other spot ends the adjustment.
                If (Abs(X) = 1) AndAlso (Abs(Y) = 1) Then
                    j = 1
                ElseIf (Abs(X) = 2) Or (Abs(X) = 1) Or (Abs(Y) = 2) Or (Abs(Y) = 1) Then
                    If (Abs(X) = 3) Or (Abs(X) = 5) Then
                        Count1 = Count1 + 1
                        j = 2

                    ElseIf (Abs(Y) = 3) Or (Abs(Y) = 5) Then

                        Count2 = Count2 + 1
                        j = 2
                    End If

                End If

                If j = 0 Then GoTo 1000

                If j = 1 Then
                    winner1 = winner1 + 1
                    If winner1 > 4 Then
                        GoTo 1000
                    End If
                Else
                    winner2 = winner2 + 1
                    If winner2 > 4 Then
                        GoTo 1000
                    End If
                End If

                WinnerArray(i) = j

            Next i

            ' Passes only when exactly four outer dancers exist and all of them have their large
            ' coordinate on the same axis. That means 4 and 0, or 0 and 4.
            If ((Count1 <> 0) OrElse (Count2 <> 4)) AndAlso ((Count1 <> 4) OrElse (Count2 <> 0)) Then
                GoTo 1000
            End If

            Dim AdjustXFlag As Boolean
            AdjustXFlag = Count2 > 0

            For i As Int32 = 1 To CurStateData.NDancer

                If WinnerArray(i) = 2 Then
                    If AdjustXFlag Then

                        Y = CurStateData.X(i)
                    Else

                        Y = CurStateData.Y(i)
                    End If

                    ' Only a ±2 coordinate is squeezed. For example, with AdjustXFlag true, (2, 3)
                    ' becomes (1, 3).
                    If Abs(Y) = 2 Then

                        Y = Sign(Y) * 1
                        If AdjustXFlag Then
                            CurStateData.X(i) = Y

                        Else
                            CurStateData.Y(i) = Y

                        End If
                    End If
                End If


            Next i

        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try
1000:     'return

        If AdjustAny = True Then ExecDebug.ExecDebugMsg("AdjustTtoParallelograM EnTER")
    End Sub

    Public Sub AdjustTo2x4(ByRef CurStateData As StateDataRecord)
        Try
            If Not CurStateData.NDancer = 8 Then Exit Sub

            Dim RowType As Int32

            Dim BowFlag(0 To 8) As Boolean
            Dim WinnerArray(0 To 8) As Int32
            Dim JustifyingValue As Int32
            Dim RowCount As Int32
            Dim ColCount As Int32


            RowCount = 0
            ColCount = 0

            For i As Int32 = 1 To CurStateData.NDancer

                If (Abs(CurStateData.X(i)) = 1) AndAlso (Abs(CurStateData.Y(i)) = 1) Then
                    RowType = 1
                    RowCount = RowCount + 1
                    If RowCount > 4 Then Exit Sub

                Else
                    RowType = 2
                    ColCount = ColCount + 1
                    If ColCount > 4 Then Exit Sub

                End If
                WinnerArray(i) = RowType
            Next i

            ' This validation pass completes before the write loop, so an invalid outer dancer
            ' leaves every dancer unmoved.
            For i As Int32 = 1 To CurStateData.NDancer

                If WinnerArray(i) = 2 Then

                    ' A dancer with |X| = 3 is treated as BowFlag and justified on Y. If both
                    ' coordinates are 3, the justifying value of 3 fails the next check.
                    If Abs(CurStateData.X(i)) = 3 Then
                        BowFlag(i) = True
                    ElseIf Abs(CurStateData.Y(i)) = 3 Then
                        BowFlag(i) = False
                    Else
                        'Illegal layout
                        Exit Sub
                    End If

                    If BowFlag(i) Then
                        JustifyingValue = CurStateData.Y(i)
                    Else
                        JustifyingValue = CurStateData.X(i)
                    End If

                    Select Case Abs(JustifyingValue)
                        Case 1, 2

                        Case Else
                            'Shouldn't be here
                            Exit Sub
                    End Select
                End If


            Next i

            For i As Int32 = 1 To CurStateData.NDancer
                If WinnerArray(i) = 2 Then

                    If BowFlag(i) Then
                        JustifyingValue = CurStateData.Y(i)
                    Else
                        JustifyingValue = CurStateData.X(i)
                    End If

                    ' For example, (3, -2) becomes (3, -1), while (3, -1) is left as is.
                    If Abs(JustifyingValue) = 2 Then

                        JustifyingValue = Sign(JustifyingValue)
                        If BowFlag(i) Then
                            CurStateData.Y(i) = JustifyingValue

                        Else
                            CurStateData.X(i) = JustifyingValue

                        End If
                    End If

                End If

            Next i
        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try


    End Sub

    Public Sub AdjustC1Phantom(ByRef CurStateData As StateDataRecord)
        Try
            If Not CurStateData.NDancer = 8 Then Exit Sub

            Dim j, X, Y As Int32

            Dim SetXIndex(0 To 8) As Int32 'This is the original Setup Index
            Dim ExpectedDirection(0 To 8) As Int32

            Dim DirectionArraySub, Count As Int32
            Dim ExpectedXArray(0 To 8) As Int32

            'Step 1  see if all 8 dancers are C1Phantom center X / Y case the disposition and return if not.

            For i As Int32 = 1 To 8
                X = CurStateData.X(i)
                Y = CurStateData.Y(i)

                ' Every coordinate must lie in 1 to 3 in absolute value. Any dancer outside that
                ' range, or on an axis, leaves the layout unchanged.
                If Abs(X) < 1 OrElse Abs(X) > 3 OrElse Abs(Y) < 1 OrElse Abs(Y) > 3 Then Exit Sub
            Next i


            'Try each of the translations

            For ExtDirectionCase As Int32 = 1 To 4

                ' The cases are cumulative and must run in order. Case 2 negates X of case 1, case
                ' 3 swaps X and Y of case 2, and case 4 negates Y of case 3. ExpectedDirection
                ' holds the expected Y value here.
                Select Case ExtDirectionCase
                    Case 1
                        'Facing in

                        ExpectedXArray(1) = -2
                        ExpectedDirection(1) = -1
                        ExpectedXArray(2) = -2
                        ExpectedDirection(2) = -3
                        ExpectedXArray(3) = 2
                        ExpectedDirection(3) = 1
                        ExpectedXArray(4) = 2
                        ExpectedDirection(4) = 3
                        ExpectedXArray(5) = -1
                        ExpectedDirection(5) = 1
                        ExpectedXArray(6) = -3
                        ExpectedDirection(6) = 1
                        ExpectedXArray(7) = 1
                        ExpectedDirection(7) = -1
                        ExpectedXArray(8) = 3
                        ExpectedDirection(8) = -1

                    Case 2
                        'invert
                        For i As Int32 = 1 To 8

                            ExpectedXArray(i) = -ExpectedXArray(i)

                        Next i
                    Case 3
                        ' flip the axis
                        For i As Int32 = 1 To 8
                            DirectionArraySub = ExpectedXArray(i)
                            ExpectedXArray(i) = ExpectedDirection(i)
                            ExpectedDirection(i) = DirectionArraySub
                        Next i

                    Case 4
                        'invert
                        For i As Int32 = 1 To 8
                            ExpectedDirection(i) = -ExpectedDirection(i)
                        Next i

                    Case Else
                        'Error
                End Select

                Count = 0

                For i As Int32 = 1 To 8
                    X = CurStateData.X(i)
                    Y = CurStateData.Y(i)
                    For j = 1 To 8
                        If (X = ExpectedXArray(j)) AndAlso (Y = ExpectedDirection(j)) Then

                            Count = Count + 1
                            SetXIndex(j) = i
                        End If
                    Next j
                Next i

                ' Count reaches 8 only when every dancer stands on a template spot.
                If Count = 8 Then
                    Select Case ExtDirectionCase
                        Case 1, 2
                            ' Entries 5 to 8 are the template spots at ±1 on the axis being
                            ' doubled. For example, in case 1 the dancer at (-3, 1) moves to (-3,
                            ' 2).
                            For i As Int32 = 5 To 8
                                CurStateData.Y(SetXIndex(i)) = CurStateData.Y(SetXIndex(i)) * 2
                            Next i
                        Case 3, 4
                            For i As Int32 = 5 To 8
                                CurStateData.X(SetXIndex(i)) = CurStateData.X(SetXIndex(i)) * 2
                            Next i
                        Case Else
                            'Error
                    End Select
                    Exit Sub 'return
                End If

            Next ExtDirectionCase
        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try


    End Sub

    ''' <summary>
    ''' DanIndex(side, 1 to 4) lists the dancer numbers of each side's four dancers. Each side is
    ''' matched and adjusted independently.
    ''' </summary>
    Public Sub AdjustUndoC1PhantomDC(ByRef CurStateData As StateDataRecord, ByRef DanIndex(,) As Int32)

        Try

            If Not CurStateData.NDancer = 8 Then Exit Sub

            Dim j, X, Y, direction As Int32

            Dim SetXIndex(0 To 8) As Int32 'This is the original Setup Index
            Dim ExpectedDirection(0 To 4) As Int32

            Dim Count As Int32
            Dim ExpectedXArray(0 To 4) As Int32

            'Step 1  see if all 8 dancers are C1Phantom center X / Y case the disposition and return if not.

            For i As Int32 = 1 To 8
                X = CurStateData.X(i)
                Y = CurStateData.Y(i)

                If Abs(X) < 1 OrElse Abs(X) > 3 OrElse Abs(Y) < 1 OrElse Abs(Y) > 3 Then Exit Sub
            Next i


            'Try each of the translations

            For side As Int32 = 1 To 2
                direction = 0
                Do While direction < 8
                    direction += 1
                    Select Case direction
                        Case 2, 3, 4, 6, 7, 8

                            'Swap the X and direction values for the 4 dancers on this end 

                            For i As Int32 = 1 To 4
                                ' Each call turns the template a quarter turn, mapping (x, y) to
                                ' (y, -x). The turns build on one another, so direction 2 turns
                                ' the direction 1 template, 3 turns that result, and so on.
                                ' Direction 5 loads a mirrored template and 6 to 8 turn it in the
                                ' same way. For example, (-2, -1) becomes (-1, 2) at direction 2
                                ' and (2, 1) at direction 3.
                                SwapVariablesX.SwapInt32(ExpectedXArray(i), ExpectedDirection(i))
                                ExpectedDirection(i) = -ExpectedDirection(i)
                            Next i

                        Case 1
                            ExpectedXArray(1) = -2
                            ExpectedDirection(1) = -1
                            'Dancer on the outside facing out
                            ExpectedXArray(2) = -2
                            ExpectedDirection(2) = -3

                            'dancer on the end facing in
                            ExpectedXArray(3) = 1
                            ExpectedDirection(3) = -2
                            ExpectedXArray(4) = 3
                            ExpectedDirection(4) = -2

                        Case 5
                            ExpectedXArray(1) = 2
                            ExpectedDirection(1) = -1
                            'Dancer on the outside facing out
                            ExpectedXArray(2) = 2
                            ExpectedDirection(2) = -3

                            'dancer on the end facing in
                            ExpectedXArray(3) = -1
                            ExpectedDirection(3) = -2
                            ExpectedXArray(4) = -3
                            ExpectedDirection(4) = -2

                    End Select


                    Count = 0

                    For i As Int32 = 1 To 4

                        X = CurStateData.X(DanIndex(side, i))
                        Y = CurStateData.Y(DanIndex(side, i))

                        For j = 1 To 4

                            If (X = ExpectedXArray(j)) AndAlso (Y = ExpectedDirection(j)) Then

                                Count = Count + 1
                                ' SetXIndex holds the position within the side (1 to 4), not the
                                ' dancer number. It is mapped through DanIndex when the write
                                ' happens.
                                SetXIndex(j) = i
                            End If
                        Next j

                    Next i

                    If Count = 4 Then

                        ' Only the first two template entries are pulled in. These are the ones
                        ' whose ±2 coordinate is halved to ±1. Under the quarter-turn sequence
                        ' that coordinate is X for odd directions and Y for even ones, which the
                        ' Select below follows.
                        For i As Int32 = 1 To 2
                            j = DanIndex(side, SetXIndex(i))
                            ' Only positive dancer numbers are written.
                            If j > 0 Then
                                Select Case direction
                                    Case 1, 3, 5, 7
                                        ' Integer division of ±2 by 2 gives exactly ±1.
                                        CurStateData.X(j) = CurStateData.X(j) \ 2
                                    Case 2, 6
                                        CurStateData.Y(j) = CurStateData.Y(j) \ 2
                                    Case 4, 8
                                        CurStateData.Y(j) = CurStateData.Y(j) \ 2

                                End Select

                            End If
                        Next i
                        ' Ends the Do loop for this side once a match is written, so at most one
                        ' orientation is applied per side. The next side then restarts at
                        ' direction 1, which reloads the template.
                        direction = 8
                    End If


                Loop
            Next side
        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try


    End Sub

    Public Sub AdjustUndoC1PhantomEasy(ByRef CurStateData As StateDataRecord)
        'step 0  check boundaries 
        Try
            If Not CurStateData.NDancer = 8 Then Exit Sub

            Dim j As Int32

            For i As Int32 = 1 To 8
                j = CurStateData.X(i)

                ' Checks all dancers before changing any, so one out-of-range dancer leaves the
                ' layout unchanged.
                If Abs(j) < 1 OrElse Abs(j) > 3 Then Exit Sub
                j = CurStateData.Y(i)
                If Abs(j) < 1 OrElse Abs(j) > 3 Then Exit Sub
            Next i


            For i As Int32 = 1 To CurStateData.NDancer

                ' Any ±2 coordinate becomes ±1. For example, (2, -3) becomes (1, -3).
                Select Case CurStateData.X(i)
                    Case 2
                        CurStateData.X(i) = 1
                    Case -2
                        CurStateData.X(i) = -1
                End Select

                Select Case CurStateData.Y(i)
                    Case -2
                        CurStateData.Y(i) = -1
                    Case 2
                        CurStateData.Y(i) = 1
                End Select

            Next i

        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try

    End Sub

    Public Sub AdjustMatrixPhantomsToC1Phantoms(ByRef CurStateData As StateDataRecord)

        'It has been helpful to convert matrix phantoms positions to C1phantom. The enables many subsequent functions
        'which only handle C1Phantoms (in theory :-) to function.

        Dim j, X, Y As Int32
        Dim TempStateData As StateDataRecord
        Dim TempCanBeFixed As Boolean

        Try
            If Not CurStateData.NDancer = 8 Then Exit Sub

            'copy current state data to temp.

            TempStateData = CopyOfStateDataRecord(CurStateData)

            ' All work happens on TempStateData. CurStateData is reassigned only at the end, after
            ' every dancer has passed, so each earlier Exit Sub skips that assignment.
            For i As Int32 = 1 To 8
                X = TempStateData.X(i)
                Y = TempStateData.Y(i)

                If Abs(X) < 1 OrElse Abs(X) > 3 OrElse Abs(Y) < 1 OrElse Abs(Y) > 3 Then Exit Sub
            Next i


            'Convert middle startup positions to actual
            For i As Int32 = 1 To TempStateData.NDancer
                ' This must run before the pairing loop, because corners take their ±2 value from
                ' these dancers. For example, (1, 3) becomes (2, 3), while (3, 3) is unchanged.
                If Abs(TempStateData.Y(i)) = 3 Then
                    Select Case TempStateData.X(i)
                        Case 1
                            TempStateData.X(i) = 2
                        Case -1
                            TempStateData.X(i) = -2
                    End Select
                End If


                If Abs(TempStateData.X(i)) = 3 Then
                    Select Case TempStateData.Y(i)
                        Case 1
                            TempStateData.Y(i) = 2
                        Case -1
                            TempStateData.Y(i) = -2
                    End Select
                End If
            Next i

            'Pair off the corners and the outside positions from the phantom interface

            For i As Int32 = 1 To TempStateData.NDancer
                'Pair off corners


                If Abs(TempStateData.Y(i)) = 1 AndAlso Abs(TempStateData.X(i)) = 1 Then
                    'using a corner dancer
                    TempCanBeFixed = False

                    j = 0
                    Do While j < TempStateData.NDancer
                        j += 1
                        If j <> i Then
                            'compare XY array

                            If Sign(TempStateData.X(i)) = Sign(TempStateData.X(j)) Then
                                If Sign(TempStateData.Y(i)) = Sign(TempStateData.Y(j)) Then
                                    'we should be set to copy
                                    If Abs(TempStateData.X(j)) = 2 Then
                                        TempStateData.X(i) = TempStateData.X(j)

                                    ElseIf Abs(TempStateData.Y(j)) = 2 Then
                                        TempStateData.Y(i) = TempStateData.Y(j)
                                    Else
                                        'not a proper setup
                                        Exit Sub
                                    End If

                                    TempCanBeFixed = True
                                    Exit Do

                                End If
                            End If

                        End If
                    Loop
                    ' A corner with no usable partner abandons the whole conversion.
                    If Not TempCanBeFixed Then Exit Sub

                End If
            Next i

            CurStateData = CopyOfStateDataRecord(TempStateData)
        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try

    End Sub

    Public Sub AdjustToHourglass(ByRef CurStateData As StateDataRecord)
        Try
            If Not CurStateData.NDancer = 8 Then Exit Sub

            Dim j, X, Y As Int32

            Dim SetXIndex(0 To 8) As Int32 'This is the original Setup Index
            Dim ExpectedDirection(0 To 8) As Int32

            Dim DirectionArraySub, Count As Int32
            Dim ExpectedXArray(0 To 8) As Int32

            'Try each of the translations

            For ExtDirectionCase As Int32 = 1 To 2

                Select Case ExtDirectionCase
                    Case 1
                        'Facing in

                        ExpectedXArray(1) = -1
                        ExpectedDirection(1) = -3
                        ExpectedXArray(2) = 0
                        ExpectedDirection(2) = -1
                        ExpectedXArray(3) = 1
                        ExpectedDirection(3) = -3
                        ExpectedXArray(4) = -1
                        ExpectedDirection(4) = 3
                        ExpectedXArray(5) = 0
                        ExpectedDirection(5) = 1
                        ExpectedXArray(6) = 1
                        ExpectedDirection(6) = 3
                        ExpectedXArray(7) = -3
                        ExpectedDirection(7) = 0
                        ExpectedXArray(8) = 3
                        ExpectedDirection(8) = 0


                    Case 2

                        For i As Int32 = 1 To 8

                            DirectionArraySub = ExpectedXArray(i)
                            ExpectedXArray(i) = ExpectedDirection(i)
                            ExpectedDirection(i) = DirectionArraySub
                        Next i

                    Case Else
                        'Error
                End Select


                Count = 0

                For i As Int32 = 1 To 8
                    ' -5555 marks a template spot that is still unclaimed. A second dancer on the
                    ' same spot drives Count to -1000, so it can no longer reach 8.
                    SetXIndex(i) = -5555
                Next i

                For i As Int32 = 1 To 8
                    X = CurStateData.X(i)
                    Y = CurStateData.Y(i)
                    For j = 1 To 8
                        If (X = ExpectedXArray(j)) AndAlso (Y = ExpectedDirection(j)) Then
                            Select Case SetXIndex(j)
                                Case -5555
                                    Count = Count + 1
                                    SetXIndex(j) = i

                                Case Else
                                    Count = -1000


                            End Select

                        End If
                    Next j
                Next i

                If Count = 8 Then
                    Select Case ExtDirectionCase
                        Case 1
                            ' Entries 7 and 8 are the two points at ±3 on the axis. They are
                            ' pulled in to ±2, so for example (3, 0) becomes (2, 0).
                            For i As Int32 = 7 To 8
                                CurStateData.X(SetXIndex(i)) = Sign(CurStateData.X(SetXIndex(i))) * 2
                            Next i
                        Case 2
                            For i As Int32 = 7 To 8
                                CurStateData.Y(SetXIndex(i)) = Sign(CurStateData.Y(SetXIndex(i))) * 2
                            Next i
                        Case Else
                            'Error
                    End Select
                    Exit Sub 'return
                End If

            Next ExtDirectionCase
        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try

    End Sub

    Public Sub AdjustToLargeHourglass(ByRef CurStateData As StateDataRecord)
        Try
            If Not CurStateData.NDancer = 8 Then Exit Sub

            Dim j, X, Y As Int32

            Dim SetXIndex(0 To 8) As Int32 'This is the original Setup Index
            Dim ExpectedDirection(0 To 8) As Int32

            Dim DirectionArraySub, Count As Int32
            Dim ExpectedXArray(0 To 8) As Int32

            'Try each of the translations

            For ExtDirectionCase As Int32 = 1 To 2

                Select Case ExtDirectionCase
                    Case 1
                        'Facing in



                        ExpectedXArray(1) = -3
                        ExpectedDirection(1) = -1
                        ExpectedXArray(2) = -3
                        ExpectedDirection(2) = 1
                        ExpectedXArray(3) = -1
                        ExpectedDirection(3) = 0
                        ExpectedXArray(4) = 1
                        ExpectedDirection(4) = 0
                        ExpectedXArray(5) = 3
                        ExpectedDirection(5) = -1
                        ExpectedXArray(6) = 3
                        ExpectedDirection(6) = 1
                        ExpectedXArray(7) = 0
                        ExpectedDirection(7) = -2
                        ExpectedXArray(8) = 0
                        ExpectedDirection(8) = 2


                    ' Case 2 is the case 1 template with X and Y swapped. The write below
                    ' therefore uses X instead of Y.
                    Case 2

                        For i As Int32 = 1 To 8

                            DirectionArraySub = ExpectedXArray(i)
                            ExpectedXArray(i) = ExpectedDirection(i)
                            ExpectedDirection(i) = DirectionArraySub
                        Next i

                    Case Else
                        'Error
                End Select


                Count = 0

                For i As Int32 = 1 To 8
                    X = CurStateData.X(i)
                    Y = CurStateData.Y(i)
                    For j = 1 To 8
                        If (X = ExpectedXArray(j)) AndAlso (Y = ExpectedDirection(j)) Then

                            Count = Count + 1
                            SetXIndex(j) = i
                        End If
                    Next j
                Next i

                If Count = 8 Then
                    Select Case ExtDirectionCase
                        Case 1
                            ' Entries 7 and 8 are the two points at ±2 on the center line. They
                            ' are pushed out to ±3, so for example (0, -2) becomes (0, -3).
                            For i As Int32 = 7 To 8
                                CurStateData.Y(SetXIndex(i)) = Sign(CurStateData.Y(SetXIndex(i))) * 3
                            Next i
                        Case 2
                            For i As Int32 = 7 To 8
                                CurStateData.X(SetXIndex(i)) = Sign(CurStateData.X(SetXIndex(i))) * 3
                            Next i
                        Case Else
                            'Error
                    End Select
                    Exit Sub 'return
                End If

            Next ExtDirectionCase
        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try

    End Sub

    Public Sub AdjustHexTo2x4(ByRef CurStateData As StateDataRecord)
        Try
            If Not CurStateData.NDancer = 12 Then Exit Sub
            If Not CurStateData.HexFlag Then Exit Sub

            ' Only dancers with |X| of 1 or 3 are checked here. Those dancers need |Y| of 2 or 3.
            For i As Int32 = 1 To CurStateData.NDancer
                Select Case Abs(CurStateData.X(i))
                    Case 1, 3
                        Select Case Abs(CurStateData.Y(i))
                            Case 2, 3
                                'okay
                            Case Else
                                'Can't handle this one
                                Exit Sub
                        End Select
                End Select
            Next i


            ' This pass moves every dancer with |Y| = 2 to ±3, including dancers the check above
            ' did not test. For example, (1, -2) becomes (1, -3).
            For i As Int32 = 1 To CurStateData.NDancer
                'Find a hex column working across a row the hex column would be.
                'X= -3, -2, 2 OrElse 3         Or X = -3, -1, 1 OrElse 3
                'First find which columns are present

                Select Case Abs(CurStateData.Y(i))
                    Case 2
                        CurStateData.Y(i) = Sign(CurStateData.Y(i)) * 3
                    Case 3
                        'No adjustment necessary
                End Select
            Next i

        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try


    End Sub

    Public Sub AdjustHexToDiamonds(ByRef CurStateData As StateDataRecord)
        Try
            If Not CurStateData.NDancer = 12 Then Exit Sub
            If Not CurStateData.HexFlag Then Exit Sub

            ' Every dancer must be at |X| = 2 with |Y| of 2 or 3, or at X = 0 with |Y| of 1 or 3.
            ' Any other spot leaves the layout unchanged.
            For i As Int32 = 1 To CurStateData.NDancer
                Select Case Abs(CurStateData.X(i))
                    Case 2
                        Select Case Abs(CurStateData.Y(i))
                            Case 2, 3
                                'okay
                            Case Else
                                'Can't handle this one
                                Exit Sub
                        End Select
                    Case 0
                        Select Case Abs(CurStateData.Y(i))
                            Case 1, 3
                                'okay
                            Case 2
                                Exit Sub
                            Case Else
                                'Can't handle this one
                                Exit Sub
                        End Select
                    Case 1
                        'Can't handle this one
                        Exit Sub
                    Case Else
                        Exit Sub
                End Select
            Next i


            For i As Int32 = 1 To CurStateData.NDancer
                'Find a hex column working across a row the hex column would be.
                'X= -3, -2, 2 OrElse 3         Or X = -3, -1, 1 OrElse 3
                'First find which columns are present

                Select Case Abs(CurStateData.X(i))
                    Case 2
                        ' |Y| is 2 or 3 here, so Sign is never 0. For example, (2, 3) becomes (2,
                        ' 2).
                        CurStateData.Y(i) = Sign(CurStateData.Y(i)) * 2

                End Select
            Next i

        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub AdjustHexAfterCenters(ByRef CurStateData As StateDataRecord, ByRef AdjustedFlag As Boolean)
        Try
            ' Cleared before any check, so the caller sees False on every early exit. It also
            ' stays False when no dancer has |X| = 1.
            AdjustedFlag = False
            If Not CurStateData.NDancer = 12 Then Exit Sub
            If Not CurStateData.HexFlag Then Exit Sub

            'Undo a 3 Diamonds by starting with X = +/1 1,YY = +/i 1 GoTo X = +/i3 and YY = +/i 3 
            'Find the current Y value corresponding to X = +/i3

            Dim TestVal As Int32
            Dim YValue As Int16
            TestVal = -1
            Dim PosFound, NegFound, LeftFound, RightFound As Boolean
            PosFound = False
            NegFound = False
            LeftFound = False
            RightFound = False

            ' Every dancer must have |X| = 1, or X = 0 with |Y| of 1 or 3.
            For i As Int32 = 1 To CurStateData.NDancer
                Select Case Abs(CurStateData.X(i))
                    Case 1
                        ' TestVal starts at -1 so that the first |X| = 1 dancer sets it. Every
                        ' later |X| = 1 dancer must then have the same |Y|.
                        If TestVal = -1 Then
                            TestVal = Abs(CurStateData.Y(i))
                        ElseIf Abs(CurStateData.Y(i)) <> TestVal Then
                            'Can't handle this one
                            Exit Sub
                        End If
                        If CurStateData.Y(i) < 0 Then
                            LeftFound = True
                        Else
                            RightFound = True
                        End If

                    Case 0
                        Select Case Abs(CurStateData.Y(i))
                            Case 1, 3
                                If CurStateData.Y(i) < 0 Then
                                    PosFound = True
                                Else
                                    NegFound = True
                                End If

                            Case 2
                                Exit Sub
                            Case Else
                                Exit Sub
                        End Select
                    Case Else
                        Exit Sub
                End Select
            Next i

            'check if the hex appears to be invalid
            If PosFound AndAlso NegFound Then Exit Sub
            'Check to see of the column is missing and can be calculated.

            If LeftFound AndAlso RightFound Then Exit Sub

            'Only one side is present, so we can calculate the answer.
            If PosFound AndAlso LeftFound Then
                ' Gives 5 when the axis dancers and the |X| = 1 dancers lie on the same side of Y,
                ' and 3 otherwise. For example, with dancers at (0, -1) and (1, -1), the |X| = 1
                ' dancer moves to (1, -5).
                YValue = 5
            ElseIf NegFound AndAlso RightFound Then
                YValue = 5
            Else
                YValue = 3
            End If

            For i As Int32 = 1 To CurStateData.NDancer
                Select Case Abs(CurStateData.X(i))
                    Case 1
                        AdjustedFlag = True
                        CurStateData.Y(i) = Sign(CurStateData.Y(i)) * YValue
                End Select
            Next i


        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try

    End Sub

End Module
