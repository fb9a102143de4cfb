''' <summary>
''' Computes where eight dancers in two rows of four stand after one of a fixed set of calls.
''' Extrapolate2x4To2x4Call validates its input, rotates a vertical layout into the horizontal frame
''' on a copy, and turns each dancer's facing into a range. Each combination of those ranges runs
''' through the call's move table, keyed on the dancer's start X and Y, until one passes both the
''' table's own rejections and the shared-spot test; that one is rotated back and returned.
''' AdjustPhantomsToEmptySpots moves entries whose Sex is -1 onto free spots of a before-move
''' layout.
''' </summary>
Module Extrapolate2x4To2x4
    ''' <summary>
    ''' This runs a call on eight dancers in a 2x4 by table and returns the first facing combination
    ''' whose result puts every dancer on its own spot. It requires NDancer = 8, a 2x4 formation,
    ''' and a handle count of 1, or 1 or 2 for calls 1487 to 1489. FoundFlag and NewStateData are
    ''' the outputs.
    ''' </summary>
    Public Sub Extrapolate2x4To2x4Call(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef PassedHandl() As Short, ByRef PassedNHandl As Integer, ByRef FoundFlag As Boolean, ByVal XeqMask As ExecuteCall1X.XEQ)
        ' This is pushed once here and popped once at ExitTheProc. Every path, including the GoTo
        ' exits and the Catch, falls through to that pop, so a new early exit must also jump to
        ' ExitTheProc.
        ExecuteCall1X.CalLStackPush("Extrapolate2x4To2x4Call")
        ' The prototype is declared outside the Try, but it is first read only after the copy made
        ' at the top of each combination inside the loops. Whatever Initialize leaves in it
        ' therefore never reaches a table. During the search it holds the before-move picture that
        ' every table rule tests, while NewStateData receives the moved dancers, so the two
        ' records must stay separate.
        Dim CurrentToDatePrototype As DatabaseCsdsX.StateDataRecord
        CurrentToDatePrototype.Initialize()
        ' CurrentStateData is the template for the whole search. It receives the copy of
        ' PassedStateData, then the optional rotation and the 129 rewrite, and after that it is
        ' only read, as the source each combination is copied from. Its Initialize values are
        ' replaced by that copy before anything reads them.
        Dim CurrentStateData As DatabaseCsdsX.StateDataRecord
        CurrentStateData.Initialize()

        ' Everything from the first handle read to the final GoTo sits inside this Try. An
        ' exception raised by GetFacingRange, ExecuteRoll, a copy routine or the spot test
        ' therefore ends the whole search, not just the current combination. Visual Basic allows a
        ' GoTo out of a Try block, which is how both the early exits and the success path reach
        ' the pop after End Try.
        Try
            ' A holds the code that replaces 129, either 131 or 130. It is read only inside the
            ' rewrite loop, which runs only when ShouldRoll is True, and both branches that set
            ' ShouldRoll also set A, so the zero default of A never reaches a dancer.
            Dim A As Short
            Dim Cnt As Integer
            Dim DancerNum As Short
            ' FirstDancerX1 is the index of three separate passes over dancers 1 to 8: the facing
            ' count, the 129 rewrite and the GetFacingRange calls. Each For starts it again at 1,
            ' so no value carries from one pass to the next.
            Dim FirstDancerX1 As Short
            ' FacingPerson1 to FacingPerson8 are the control variables of the eight nested facing
            ' loops, one per dancer index. They are Short, like the range arrays that drive them,
            ' so any start, finish or step that GetFacingRange returns has to fit in Short.
            Dim FacingPerson1 As Short
            Dim FacingPerson2 As Short
            Dim FacingPerson3 As Short
            Dim FacingPerson4 As Short
            Dim FacingPerson5 As Short
            Dim FacingPerson6 As Short
            Dim FacingPerson7 As Short
            Dim FacingPerson8 As Short
            Dim I As Integer
            ' NewFacingPerson, NewRollPerson, NewXpos and NewYpos are scratch values for one
            ' dancer in one table. Every table that uses them loads them at the top of the
            ' dancer's pass and stores them at the bottom, so nothing set for one dancer leaks
            ' into the next.
            Dim NewFacingPerson As Short
            Dim NewRollPerson As Short
            ' NewXpos and NewYpos are Integer while the record's X and Y are stored as Short. The
            ' table arithmetic, such as X + 6 or -4 - X, is therefore done in Integer and narrowed
            ' only by CShort when the dancer is written back.
            Dim NewXpos As Integer
            Dim NewYpos As Integer
            Dim NumberToIgnoreInSearchInt As Short
            Dim NumHorizontal As Integer
            ' RequestedCall is taken from the first handle and chooses which table runs. It is not
            ' changed during the search, so every combination is judged by the same table.
            Dim RequestedCall As Short
            Dim RequestedCall2 As Short
            Dim ShouldRoll As Boolean
            ' Square is True only for the horizontal layout that the tables are written for. When
            ' it is False, the copy is rotated before the search and the accepted result is
            ' rotated back. NewStateData is thus handed back in the orientation of PassedStateData
            ' whichever way the layout lay.
            Dim Square As Boolean

            ' FoundFlag is cleared first so every early exit, including the count and formation
            ' checks, reports no result.
            FoundFlag = False

            ' Every table below indexes dancers 1 to 8, so any other count exits before anything
            ' is copied or rotated.
            If PassedStateData.NDancer <> 8 Then GoTo ExitTheProc

            '=====================================================================================
            'START of addition.
            RequestedCall = PassedHandl(1)
            ' RequestedCall comes from index 1 of PassedHandl. If the array has no element 1, the
            ' read throws, the Catch below reports it, and FoundFlag stays False. The handle count
            ' must equal NumberToIgnoreInSearchInt, which is 1 and is raised to 2 only for calls
            ' 1487 to 1489.
            NumberToIgnoreInSearchInt = 1
            ' The raise applies only when more than one handle was passed, so 1487 to 1489 are
            ' also accepted with a single handle.
            If (PassedNHandl > 1) Then
                Select Case RequestedCall
                    Case 1487, 1488, 1489  'Big Block only.
                        ' PassedHandl(2) is read only on this path, where PassedNHandl is above 1,
                        ' so a call with a single handle never reads past index 1 of the array.
                        RequestedCall2 = PassedHandl(2)   'We're assuming he calls "big block things": 2x4 to 2x4 call in some way.
                        NumberToIgnoreInSearchInt = 2
                End Select
            End If

            ' Examples: call 123 with one handle continues and with two handles exits. Call 1488
            ' with one or two handles continues and with three exits. An exit here leaves
            ' FoundFlag False and NewStateData untouched.
            If PassedNHandl <> NumberToIgnoreInSearchInt Then GoTo ExitTheProc
            '=====================================================================================

            If Not FormationIsX.FormationIs2x4(PassedStateData) Then GoTo ExitTheProc

            ' Any result other than 1, not only 0, counts as vertical, because Square below tests
            ' only for 1. Such a layout is rotated before the search and rotated back after it.
            I = StateDataRoutinesX.StateDataToLongAxisIndicator(PassedStateData)    'This tells us whether we are working with a horizontal 2x4 or a vertical 2x4.
            '        1 is horizontal, 0 is vertical.
            Square = (I = 1)

            ' WhatStr is written only when DebugFlag is set, and only after the count, handle and
            ' formation checks have passed. In debug runs it therefore names this extrapolation
            ' even when the search later accepts no combination.
            If ECR.DebugFlag Then ECR.WhatStr = "2x4 TO 2x4 CALL extrapolation"

            'Now rotate everybody to be 1/0/0/1.
            CurrentStateData = DatabaseCsdsX.CopyOfStateDataRecord(PassedStateData)
            ' The tables handle only the horizontal box. A vertical one is rotated on the copy
            ' with True and rotated back with False after success, so the rotation is applied to
            ' the copy, not to PassedStateData.
            If Not Square Then StateDataRoutinesX.StateDataConvertByRotating(CurrentStateData, True)

            ' Cnt counts dancers facing 1 or 3, and NumHorizontal counts those facing 0 or 2. Any
            ' other code, 129 included, is counted in neither. The counting runs after the
            ' rotation, so the pairs refer to the rotated frame.
            Cnt = 0
            ' Both counters start at 0 on every call. They are read only by the If below that
            ' picks A, and the count is taken once for the whole search rather than once per
            ' combination.
            NumHorizontal = 0
            For FirstDancerX1 = 1 To 8
                Select Case CurrentStateData.Facing((FirstDancerX1))
                    Case 1, 3 : Cnt += 1
                    Case 0, 2 : NumHorizontal += 1
                End Select
            Next FirstDancerX1

            ShouldRoll = False
            ' Facing 129 is rewritten only when every dancer with a facing in 0..3 falls in one
            ' pair. All in 1/3 gives 131, and all in 0/2 gives 130. A mix, or no dancer in 0..3 at
            ' all, leaves 129 for GetFacingRange as it is. Example: facings 1,3,1,129,3,1,129,3
            ' give Cnt = 6 and NumHorizontal = 0, so both 129s become 131.
            If Cnt > 0 AndAlso NumHorizontal = 0 Then
                ShouldRoll = True
                A = 131
            ElseIf NumHorizontal > 0 AndAlso Cnt = 0 Then
                ShouldRoll = True
                A = 130
            End If
            ' The rewrite is made on CurrentStateData before any range is taken. GetFacingRange
            ' therefore sees 131 or 130 in place of 129, and every combination copied from
            ' CurrentStateData carries the replaced code. The tables dispatch only on facings 0 to
            ' 3, so they see only what those ranges yield.
            If ShouldRoll Then
                For FirstDancerX1 = 1 To 8
                    ' Only 129 is rewritten; a 130 or 131 already present stays as it is.
                    If CurrentStateData.Facing((FirstDancerX1)) = 129 Then CurrentStateData.Facing(FirstDancerX1) = A
                Next FirstDancerX1
            End If

            '=============================================================================================

            Dim FacingStart(8) As Short
            ' The three range arrays are declared 0 to 8, and only slots 1 to 8 are filled and
            ' read. They are filled once, before the first combination, and the facing loops read
            ' them only when each loop is entered.
            Dim FacingFinish(8) As Short
            Dim FacingAdd(8) As Short

            ' The extra parentheses pass the facing as a value, so GetFacingRange cannot change
            ' the copy's facing through this argument. It writes only the start, finish and step
            ' slots for this dancer.
            For FirstDancerX1 = 1 To 8
                ' Each dancer's facing, after the 129 rewrite, becomes a For range of start,
                ' finish and step. Every facing code goes through the same call, so the loops
                ' below need no special case.
                ExecuteCallSupportRout.GetFacingRange((CurrentStateData.Facing(FirstDancerX1)), FacingStart(FirstDancerX1), FacingFinish(FirstDancerX1), FacingAdd(FirstDancerX1))
            Next FirstDancerX1

            ' Dancer 8 varies fastest and dancer 1 slowest. The first accepted layout wins, so
            ' changing the nesting order or the direction of a range can change which result is
            ' returned. If each range yields k values, up to k^8 combinations are tried; four
            ' values each gives 4^8 = 65,536 table runs. If any dancer's range is empty, no
            ' combination runs and FoundFlag stays False.
            For FacingPerson1 = FacingStart(1) To FacingFinish(1) Step FacingAdd(1)
                ' Visual Basic evaluates the start, finish and step of a For once, when that loop
                ' is entered. Each inner loop therefore restarts from its own FacingStart every
                ' time an outer facing steps, and the inner ranges are identical for every outer
                ' combination.
                For FacingPerson2 = FacingStart(2) To FacingFinish(2) Step FacingAdd(2)
                    For FacingPerson3 = FacingStart(3) To FacingFinish(3) Step FacingAdd(3)
                        For FacingPerson4 = FacingStart(4) To FacingFinish(4) Step FacingAdd(4)
                            For FacingPerson5 = FacingStart(5) To FacingFinish(5) Step FacingAdd(5)
                                For FacingPerson6 = FacingStart(6) To FacingFinish(6) Step FacingAdd(6)
                                    For FacingPerson7 = FacingStart(7) To FacingFinish(7) Step FacingAdd(7)
                                        ' A rejection can arrive after some dancers of this
                                        ' combination have already been written to NewStateData.
                                        ' Those partial writes do no harm, because the next
                                        ' combination begins by copying the prototype over the
                                        ' whole of NewStateData.
                                        For FacingPerson8 = FacingStart(8) To FacingFinish(8) Step FacingAdd(8)
                                            ' Each combination gets a fresh copy. The prototype
                                            ' holds this combination's before-move picture, and
                                            ' the tables only read it. Every case tests the
                                            ' prototype's original X and Y, because NewXpos and
                                            ' NewYpos may already have been changed earlier in the
                                            ' same branch.
                                            CurrentToDatePrototype = DatabaseCsdsX.CopyOfStateDataRecord(CurrentStateData)

                                            'Enumerate the possible facing directions for all eight people.
                                            CurrentToDatePrototype.Facing(1) = FacingPerson1
                                            ' Only Facing is set for each combination. Every other
                                            ' field of the prototype is whatever
                                            ' CopyOfStateDataRecord produced from
                                            ' CurrentStateData, so the positions are the same for
                                            ' all combinations.
                                            CurrentToDatePrototype.Facing(2) = FacingPerson2
                                            CurrentToDatePrototype.Facing(3) = FacingPerson3
                                            CurrentToDatePrototype.Facing(4) = FacingPerson4
                                            CurrentToDatePrototype.Facing(5) = FacingPerson5
                                            CurrentToDatePrototype.Facing(6) = FacingPerson6
                                            CurrentToDatePrototype.Facing(7) = FacingPerson7
                                            CurrentToDatePrototype.Facing(8) = FacingPerson8

                                            ' NewStateData starts as the same picture, and each
                                            ' dancer's entry is overwritten in place. A dancer
                                            ' writes only its own index, so later dancers still
                                            ' read their own starting values.
                                            NewStateData = DatabaseCsdsX.CopyOfStateDataRecord(CurrentToDatePrototype)

                                            ' A call number with no Case below leaves NewStateData
                                            ' as the plain copy with the chosen facings. It is
                                            ' still tested for shared spots and can be returned.
                                            Select Case RequestedCall
                                                ' A facing 0 dancer at X = -3 or a facing 2 dancer
                                                ' at X = 3 rejects the whole combination for this
                                                ' call.
                                                Case 123 'SPIN TO A LINE
                                                    ' Each dancer starts with its current facing, roll 0
                                                    ' and position, so a branch that sets nothing
                                                    ' returns the dancer unchanged. The nested Selects
                                                    ' key on X in -3, -1, 1, 3 and Y in -1, 1. A dancer
                                                    ' at any other spot, for example X = 0, matches no
                                                    ' inner case and keeps its position, though some
                                                    ' branches still apply ExecuteRoll to it. Facing 1
                                                    ' and 3 dancers are sorted by row (Y), facing 0 and
                                                    ' 2 by column (X).
                                                    For DancerNum = 1 To 8
                                                        ' The branches below change only these four locals.
                                                        ' NewStateData for this dancer is not written until
                                                        ' the write-back at the end of the pass, so a GoTo
                                                        ' out of a branch leaves this dancer's entry at its
                                                        ' starting values.
                                                        NewFacingPerson = NewStateData.Facing(DancerNum)
                                                        ' Roll is reset to 0 for every dancer. A branch that
                                                        ' records no roll value therefore stores 0 at
                                                        ' write-back, not whatever Roll the copy carried in
                                                        ' from the before-move layout.
                                                        NewRollPerson = 0
                                                        NewXpos = NewStateData.X(DancerNum)
                                                        NewYpos = NewStateData.Y(DancerNum)
                                                        ' The Select expression is evaluated once per
                                                        ' dancer, so a facing changed inside a branch by
                                                        ' ExecuteRoll never sends the dancer into a second
                                                        ' branch. A facing code outside 0 to 3 matches no
                                                        ' case, and the dancer is written back with facing
                                                        ' and position unchanged and Roll 0.
                                                        Select Case NewFacingPerson
                                                            ' Facing 1 in row Y = -1 mirrors X and rolls by
                                                            ' half: 1 on the left (X < 0), 255 on the right.
                                                            ' Example: (-3, -1) ends at (3, -1) with roll 1. In
                                                            ' row Y = 1 the ends only flip to Y = -1 with no
                                                            ' roll, while the centers mirror X and roll as the
                                                            ' other row does.
                                                            Case 1
                                                                Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                    Case -1
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            ' The roll value is picked by half from the start X
                                                                            ' before the mirror below runs. The left-hand start
                                                                            ' spots -3 and -1 therefore record 1 even though
                                                                            ' they finish on the right-hand side of the row.
                                                                            Case -3, -1 : NewRollPerson = 1
                                                                            Case 1, 3 : NewRollPerson = 255
                                                                        End Select
                                                                        NewXpos = -NewXpos
                                                                        ' The mirror and the turn run for every facing 1
                                                                        ' dancer in row Y = -1, including one at an X that
                                                                        ' neither inner arm lists. Such a dancer keeps Roll
                                                                        ' 0 but is still mirrored and turned.
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    Case 1
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            ' Example: facing 1 at (3, 1) ends at (3, -1) with
                                                                            ' its facing unchanged and Roll 0, because the ends
                                                                            ' of this row are neither turned nor given a roll
                                                                            ' value.
                                                                            Case -3, 3 : NewYpos = -NewYpos
                                                                            Case -1, 1
                                                                                ' This inner Select tests the same X that the outer
                                                                                ' Case has already narrowed to -1 or 1, so exactly
                                                                                ' one of its two arms runs.
                                                                                Select Case CurrentToDatePrototype.X(DancerNum)
                                                                                    Case -1 : NewRollPerson = 1
                                                                                    Case 1 : NewRollPerson = 255
                                                                                End Select
                                                                                NewXpos = -NewXpos
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                        End Select
                                                                    ' Case 0 is an empty arm, so a facing 1 dancer at Y
                                                                    ' = 0 keeps its facing, position and Roll 0. Any
                                                                    ' other Y, such as 3, matches nothing either and
                                                                    ' gives the same result.
                                                                    Case 0
                                                                End Select

                                                            ' Facing 3 repeats facing 1 with the rows exchanged
                                                            ' and the roll values swapped: row Y = 1 mirrors X
                                                            ' and the left half rolls 255, and in row Y = -1 the
                                                            ' ends flip to Y = 1.
                                                            Case 3
                                                                Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                    Case 1
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -3, -1 : NewRollPerson = 255
                                                                            Case 1, 3 : NewRollPerson = 1
                                                                        End Select
                                                                        NewXpos = -NewXpos
                                                                        ' Example: facing 3 at (1, 1) takes roll 1 from the
                                                                        ' right half, has X mirrored to -1 and is turned,
                                                                        ' ending at (-1, 1).
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    Case -1
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            ' Example: facing 3 at (-3, -1) ends at (-3, 1),
                                                                            ' with its facing unchanged and Roll 0.
                                                                            Case -3, 3 : NewYpos = -NewYpos
                                                                            Case -1, 1
                                                                                Select Case CurrentToDatePrototype.X(DancerNum)
                                                                                    Case -1 : NewRollPerson = 255
                                                                                    Case 1 : NewRollPerson = 1
                                                                                End Select
                                                                                NewXpos = -NewXpos
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                        End Select
                                                                    Case 0
                                                                End Select

                                                            Case 0
                                                                ' The rejection jumps out before this dancer's
                                                                ' write-back, so its entry in NewStateData keeps the
                                                                ' combination's start values until the next
                                                                ' combination's copy replaces the whole record.
                                                                If CurrentToDatePrototype.X(DancerNum) = -3 Then GoTo NextConfiguration

                                                                ' Every other facing 0 dancer changes row and keeps
                                                                ' X, rolling 1 from Y = -1 and 255 from Y = 1.
                                                                ' Example: (1, -1) goes to (1, 1) with roll 1.
                                                                Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                    ' A facing 0 dancer at a Y other than -1 or 1, such
                                                                    ' as 0, gets no roll value but is still negated in Y
                                                                    ' and turned; negating 0 leaves it at Y = 0.
                                                                    Case -1 : NewRollPerson = 1
                                                                    Case 1 : NewRollPerson = 255
                                                                End Select
                                                                NewYpos = -NewYpos
                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)

                                                            Case 2
                                                                ' Facing 2 is the mirror image: it is rejected at X
                                                                ' = 3, and otherwise changes row with roll 255 from
                                                                ' Y = -1 and 1 from Y = 1.
                                                                If CurrentToDatePrototype.X(DancerNum) = 3 Then GoTo NextConfiguration

                                                                ' Example: facing 2 at (-1, 1) keeps X = -1, moves
                                                                ' to row Y = -1, records roll 1 and is turned.
                                                                Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                    Case -1 : NewRollPerson = 255
                                                                    Case 1 : NewRollPerson = 1
                                                                End Select
                                                                NewYpos = -NewYpos
                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                        End Select
                                                        ' This writes back the dancer. Active is set True
                                                        ' for every dancer a call processes. Starting from X
                                                        ' in -3..3 and Y in -1..1 on odd spots, every table
                                                        ' here lands between -3 and 3, well inside Short for
                                                        ' CShort.
                                                        NewStateData.Facing(DancerNum) = NewFacingPerson
                                                        NewStateData.Roll(DancerNum) = NewRollPerson
                                                        NewStateData.Active(DancerNum) = True
                                                        NewStateData.X(DancerNum) = CShort(NewXpos)
                                                        NewStateData.Y(DancerNum) = CShort(NewYpos)
                                                    Next DancerNum

                                                ' Ends facing 0 or 2 (X = -3 or 3) reject the
                                                ' combination for this call.
                                                Case 205 'PERFECT CALL.
                                                    ' Each facing 1 or 3 result in this table lands on
                                                    ' an odd X from -3 to 3 in row -1 or 1, and facing 0
                                                    ' and 2 dancers reach the table only from X = -1 or
                                                    ' 1. The values handed to CShort at write-back
                                                    ' therefore stay within -3 to 3.
                                                    For DancerNum = 1 To 8
                                                        NewFacingPerson = NewStateData.Facing(DancerNum)
                                                        NewRollPerson = 0
                                                        NewXpos = NewStateData.X((DancerNum))
                                                        NewYpos = NewStateData.Y((DancerNum))
                                                        Select Case NewFacingPerson
                                                            ' Facing 1 in row Y = -1 moves along the row, -3 to
                                                            ' -1, -1 to 3, 1 to -3 and 3 to 1, rolling 1 from
                                                            ' the left half and 255 from the right. In row Y = 1
                                                            ' the ends move one spot in (-3 to -1, 3 to 1) with
                                                            ' a roll. The centers slide to the ends of row Y =
                                                            ' -1 with no ExecuteRoll, so (-1, 1) becomes (-3,
                                                            ' -1).
                                                            Case 1
                                                                Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                    Case -1
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            ' Within row Y = -1 the four odd X values are
                                                                            ' permuted, -3 to -1, -1 to 3, 1 to -3 and 3 to 1.
                                                                            ' Two facing 1 dancers who start in that row
                                                                            ' therefore never finish on the same X.
                                                                            Case -3 : NewXpos = -1 : NewRollPerson = 1
                                                                            Case -1 : NewXpos = 3 : NewRollPerson = 1
                                                                            Case 1 : NewXpos = -3 : NewRollPerson = 255
                                                                            Case 3 : NewXpos = 1 : NewRollPerson = 255
                                                                        End Select
                                                                        ' The turn follows the inner Select, so it also
                                                                        ' applies to a facing 1 dancer in this row at an X
                                                                        ' that no arm lists; that dancer keeps its X and
                                                                        ' Roll 0.
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    Case 1
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            ' Example: facing 1 at (-3, 1) moves one spot in to
                                                                            ' (-1, 1), records roll 1 and is turned; each end of
                                                                            ' this row has its own ExecuteRoll inside its arm.
                                                                            Case -3
                                                                                NewXpos = -1 : NewRollPerson = 1
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                            ' These centers keep their facing and Roll 0; only X
                                                                            ' and Y change. Example: facing 1 at (1, 1) ends at
                                                                            ' (3, -1).
                                                                            Case -1 : NewXpos = -3 : NewYpos = -1
                                                                            Case 1 : NewXpos = 3 : NewYpos = -1
                                                                            Case 3
                                                                                NewXpos = 1 : NewRollPerson = 255
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                        End Select
                                                                    ' Empty arm: a dancer at Y = 0, or at any Y other
                                                                    ' than -1 and 1, keeps its facing, position and Roll
                                                                    ' 0.
                                                                    Case 0
                                                                End Select

                                                            ' Facing 3 uses the same X moves with the rows
                                                            ' exchanged and the roll values swapped. Its centers
                                                            ' from row Y = -1 go to the ends of row Y = 1.
                                                            Case 3
                                                                Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                    Case 1
                                                                        Select Case CurrentToDatePrototype.X((DancerNum))
                                                                            ' Example: facing 3 at (1, 1) ends at (-3, 1) with
                                                                            ' roll 1 and is turned. The four odd X values are
                                                                            ' permuted the same way as for facing 1, so dancers
                                                                            ' from this row do not meet.
                                                                            Case -3 : NewXpos = -1 : NewRollPerson = 255
                                                                            Case -1 : NewXpos = 3 : NewRollPerson = 255
                                                                            Case 1 : NewXpos = -3 : NewRollPerson = 1
                                                                            Case 3 : NewXpos = 1 : NewRollPerson = 1
                                                                        End Select
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    Case -1
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -3
                                                                                NewXpos = -1 : NewRollPerson = 255
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                            ' Example: facing 3 at (-1, -1) ends at (-3, 1),
                                                                            ' with its facing unchanged and Roll 0.
                                                                            Case -1 : NewXpos = -3 : NewYpos = 1
                                                                            Case 1 : NewXpos = 3 : NewYpos = 1
                                                                            Case 3
                                                                                NewXpos = 1 : NewRollPerson = 1
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                        End Select
                                                                    Case 0
                                                                End Select

                                                            ' Facing 0 centers step 2 along X and change row
                                                            ' with no roll, so (-1, 1) becomes (1, -1). Even X
                                                            ' values are listed but leave the dancer where it
                                                            ' is.
                                                            Case 0
                                                                ' Ends are rejected before anything moves. Example:
                                                                ' facing 0 at (1, -1) moves 2 right and changes row,
                                                                ' ending at (3, 1) with Roll 0 and no turn.
                                                                Select Case CurrentToDatePrototype.X(DancerNum)
                                                                    Case -3, 3 : GoTo NextConfiguration
                                                                    Case -1, 1
                                                                        NewXpos = NewXpos + 2
                                                                        NewYpos = -NewYpos
                                                                    ' The even arm has no statements. X values that
                                                                    ' appear in no arm at all, such as 5, also leave the
                                                                    ' dancer unchanged in the same way.
                                                                    Case -2, 0, 2
                                                                End Select
                                                            ' Facing 2 centers step 2 the other way, so (1, -1)
                                                            ' becomes (-1, 1).
                                                            Case 2
                                                                ' Facing 2 has no even arm, but an even X falls
                                                                ' through this Select with the same effect as the
                                                                ' empty arm for facing 0: position, facing and Roll
                                                                ' 0 are kept.
                                                                Select Case CurrentToDatePrototype.X(DancerNum)
                                                                    Case -3, 3 : GoTo NextConfiguration
                                                                    Case -1, 1
                                                                        ' Example: facing 2 at (-1, -1) subtracts 2 to reach
                                                                        ' X = -3 and changes row, ending at (-3, 1) with
                                                                        ' Roll 0 and no turn.
                                                                        NewXpos = NewXpos - 2
                                                                        NewYpos = -NewYpos
                                                                End Select
                                                        End Select
                                                        NewStateData.Facing(DancerNum) = NewFacingPerson
                                                        NewStateData.Roll(DancerNum) = NewRollPerson
                                                        NewStateData.Active(DancerNum) = True
                                                        NewStateData.X(DancerNum) = CShort(NewXpos)
                                                        NewStateData.Y(DancerNum) = CShort(NewYpos)
                                                    Next DancerNum

                                                ' Here Y can leave the -1..1 rows, because facing 1
                                                ' and 3 centers end on Y = -3 or 3. This table
                                                ' rejects no combination; only the shared-spot test
                                                ' can.
                                                Case 215 'TRADE THE WAVE.
                                                    For DancerNum = 1 To 8
                                                        NewFacingPerson = NewStateData.Facing((DancerNum))
                                                        NewRollPerson = 0
                                                        NewXpos = NewStateData.X(DancerNum)
                                                        NewYpos = NewStateData.Y(DancerNum)
                                                        Select Case NewFacingPerson
                                                            ' In facing 1 row Y = -1, every dancer gets
                                                            ' ExecuteRoll 73. The ends move to row Y = 1 one
                                                            ' spot in, (-3, -1) to (-1, 1) and (3, -1) to (1,
                                                            ' 1), with no roll value. The centers mirror X and
                                                            ' drop 2 in Y, so (-1, -1) goes to (1, -3) with roll
                                                            ' 1. In row Y = 1 the ends move to row Y = -1 one
                                                            ' spot in with a roll, and the centers keep X and go
                                                            ' to Y = -3 with no ExecuteRoll.
                                                            Case 1
                                                                Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                    Case -1
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -3 : NewXpos = -1 : NewYpos = 1
                                                                            ' NewXpos and NewYpos still hold the start values
                                                                            ' here, so -NewXpos mirrors the start X and NewYpos
                                                                            ' - 2 takes row -1 to Y = -3. Example: facing 1 at
                                                                            ' (1, -1) ends at (-1, -3) with roll 255 and is
                                                                            ' turned.
                                                                            Case -1 : NewXpos = -NewXpos : NewYpos = NewYpos - 2 : NewRollPerson = 1
                                                                            Case 1 : NewXpos = -NewXpos : NewYpos = NewYpos - 2 : NewRollPerson = 255
                                                                            Case 3 : NewXpos = 1 : NewYpos = 1
                                                                        End Select
                                                                        ' The turn covers every facing 1 dancer in row Y =
                                                                        ' -1, the ends included, and also a dancer at an X
                                                                        ' that no arm lists, which then keeps its position
                                                                        ' and Roll 0.
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    Case 1
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            ' A colon keeps the ExecuteRoll on the next line
                                                                            ' inside Case -3, so in row Y = 1 only this end and
                                                                            ' the end at X = 3 are turned; the centers are not.
                                                                            Case -3 : NewXpos = -1 : NewYpos = -1 : NewRollPerson = 1
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                            Case -1, 1
                                                                                ' Centers keep their X, their facing and Roll 0.
                                                                                ' Example: facing 1 at (1, 1) ends at (1, -3).
                                                                                NewYpos = -3
                                                                            Case 3 : NewXpos = 1 : NewYpos = -1 : NewRollPerson = 255
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                        End Select
                                                                    ' Empty arm: a facing 1 dancer at Y = 0 is left
                                                                    ' exactly as it was.
                                                                    Case 0
                                                                End Select

                                                            ' Facing 3 reflects this. In row Y = 1 the ends go
                                                            ' to row Y = -1 one spot in, and the centers swap to
                                                            ' the other center X and rise to Y = 3. In row Y =
                                                            ' -1 the ends go to row Y = 1 with a roll, and the
                                                            ' centers go to Y = 3.
                                                            Case 3
                                                                Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                    Case 1
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            ' Example: facing 3 at (-3, 1) ends at (-1, -1) with
                                                                            ' Roll 0, and is turned by the ExecuteRoll that
                                                                            ' follows this Select.
                                                                            Case -3 : NewXpos = -1 : NewYpos = -1
                                                                            ' Example: facing 3 at (-1, 1) swaps to X = 1 and
                                                                            ' rises to Y = 3 with roll 255 and a turn.
                                                                            Case -1 : NewXpos = 1 : NewYpos = 3 : NewRollPerson = 255
                                                                            Case 1 : NewXpos = -1 : NewYpos = 3 : NewRollPerson = 1
                                                                            Case 3 : NewXpos = 1 : NewYpos = -1
                                                                        End Select
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    Case -1
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            ' Example: facing 3 at (-3, -1) ends at (-1, 1) with
                                                                            ' roll 255; the ExecuteRoll on the next line belongs
                                                                            ' to this arm alone.
                                                                            Case -3 : NewXpos = -1 : NewYpos = 1 : NewRollPerson = 255
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                            ' Centers in row Y = -1 keep X, facing and Roll 0.
                                                                            ' Example: facing 3 at (1, -1) ends at (1, 3).
                                                                            Case -1, 1
                                                                                NewYpos = 3
                                                                            Case 3 : NewXpos = 1 : NewYpos = 1 : NewRollPerson = 1
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                        End Select
                                                                    Case 0
                                                                End Select

                                                            ' Facing 0 depends on X. From -3 or 1 the dancer
                                                            ' steps 2 right and changes row with a roll by row.
                                                            ' From -1 it jumps to X = 3, keeping its row, with
                                                            ' no roll. From 3 it goes to X = 1, changes row and
                                                            ' gets ExecuteRoll 73 while Roll stays 0. Example:
                                                            ' (-3, 1) becomes (-1, -1) with roll 255.
                                                            Case 0
                                                                Select Case CurrentToDatePrototype.X(DancerNum)
                                                                    ' Example: facing 0 at (1, 1) ends at (3, -1) with
                                                                    ' roll 255 and a turn, and facing 0 at (-3, -1) ends
                                                                    ' at (-1, 1) with roll 1 and a turn.
                                                                    Case -3, 1 : NewXpos = NewXpos + 2 : NewYpos = -NewYpos
                                                                        Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                            Case -1 : NewRollPerson = 1
                                                                            Case 1 : NewRollPerson = 255
                                                                        End Select
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    Case -1 : NewXpos = 3
                                                                    Case 3
                                                                        NewXpos = 1 : NewYpos = -NewYpos
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    ' The even arm is empty, so a facing 0 dancer at an
                                                                    ' even X keeps its facing, position and Roll 0.
                                                                    Case -2, 0, 2
                                                                End Select

                                                            ' Facing 2 mirrors it. From -1 or 3 the dancer steps
                                                            ' 2 left and changes row, rolling 255 from Y = -1
                                                            ' and 1 from Y = 1. From 1 it jumps to -3, and from
                                                            ' -3 it goes to -1 with a row change.
                                                            Case 2
                                                                Select Case CurrentToDatePrototype.X(DancerNum)
                                                                    Case -1, 3
                                                                        ' Example: facing 2 at (3, 1) steps to X = 1 and
                                                                        ' changes row, ending at (1, -1) with roll 1 and a
                                                                        ' turn.
                                                                        NewXpos = NewXpos - 2 : NewYpos = -NewYpos
                                                                        Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                            Case -1 : NewRollPerson = 255
                                                                            Case 1 : NewRollPerson = 1
                                                                        End Select
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    Case 1 : NewXpos = -3
                                                                    Case -3
                                                                        ' Example: facing 2 at (-3, 1) ends at (-1, -1),
                                                                        ' turned, with Roll 0.
                                                                        NewXpos = -1 : NewYpos = -NewYpos
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                End Select
                                                        End Select
                                                        NewStateData.Facing(DancerNum) = NewFacingPerson
                                                        NewStateData.Roll(DancerNum) = NewRollPerson
                                                        NewStateData.Active(DancerNum) = True
                                                        NewStateData.X(DancerNum) = CShort(NewXpos)
                                                        ' After the center moves Y can be -3 or 3, which
                                                        ' still fits in Short for CShort. The shared-spot
                                                        ' test below then compares these off-row spots with
                                                        ' the positions of the other dancers.
                                                        NewStateData.Y(DancerNum) = CShort(NewYpos)
                                                    Next DancerNum

                                                ' Facing 1 in row Y = -1 and facing 3 in row Y = 1
                                                ' mirror X with a roll by half; the other row only
                                                ' changes rows. Facing 0 at X = 3 and facing 2 at X
                                                ' = -3 change row and roll. Every other facing 0
                                                ' dancer adds 2 to X, and every other facing 2
                                                ' dancer subtracts 2. Case Else also catches even X,
                                                ' so facing 0 at X = 2 would land on 4. Example:
                                                ' facing 0 at (-1, 1) ends at (1, 1) with no roll.
                                                Case 242 'WRONG WAY RIGAMAROLE.
                                                    ' This table has no GoTo, so no spot rejects a
                                                    ' combination for call 242; only the shared-spot
                                                    ' test after the Select can.
                                                    For DancerNum = 1 To 8
                                                        NewFacingPerson = NewStateData.Facing((DancerNum))
                                                        NewRollPerson = 0
                                                        NewXpos = NewStateData.X((DancerNum))
                                                        NewYpos = NewStateData.Y((DancerNum))
                                                        Select Case NewFacingPerson
                                                            Case 1
                                                                ' For row Y = -1 the rule matches call 123: the roll
                                                                ' value is picked by half and X is mirrored. The
                                                                ' other row here only changes rows, with no X mirror
                                                                ' for the centers.
                                                                Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                    Case -1
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -3, -1 : NewRollPerson = 1
                                                                            Case 1, 3 : NewRollPerson = 255
                                                                        End Select
                                                                        ' Example: facing 1 at (-3, -1) ends at (3, -1) with
                                                                        ' roll 1 and is turned.
                                                                        NewXpos = -NewXpos
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    ' Example: facing 1 at (-1, 1) ends at (-1, -1),
                                                                    ' with its facing unchanged and Roll 0.
                                                                    Case 1 : NewYpos = -NewYpos
                                                                    Case 0
                                                                End Select

                                                            Case 3
                                                                Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                    Case 1
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -3, -1 : NewRollPerson = 255
                                                                            Case 1, 3 : NewRollPerson = 1
                                                                        End Select
                                                                        NewXpos = -NewXpos
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    ' Example: facing 3 at (3, -1) ends at (3, 1), with
                                                                    ' its facing unchanged and Roll 0.
                                                                    Case -1 : NewYpos = -NewYpos
                                                                    Case 0
                                                                End Select

                                                            Case 0
                                                                ' X = 3 is the only special spot for facing 0. Case
                                                                ' Else covers -3, -1 and 1, as well as even and
                                                                ' off-grid values, and moves each of them 2 to the
                                                                ' right within its own row.
                                                                Select Case CurrentToDatePrototype.X(DancerNum)
                                                                    Case 3
                                                                        Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                            ' Example: facing 0 at (3, -1) stays at X = 3, moves
                                                                            ' to row 1, records roll 1 and is turned.
                                                                            Case -1 : NewRollPerson = 1
                                                                            Case 1 : NewRollPerson = 255
                                                                        End Select
                                                                        NewYpos = -NewYpos
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    Case Else
                                                                        ' Example: facing 0 at (1, 1) ends at (3, 1) with
                                                                        ' Roll 0 and no turn. Whether that spot is free is
                                                                        ' decided only by the shared-spot test.
                                                                        NewXpos = NewXpos + 2
                                                                End Select

                                                            Case 2
                                                                Select Case CurrentToDatePrototype.X(DancerNum)
                                                                    ' Example: facing 2 at (-3, 1) ends at (-3, -1) with
                                                                    ' roll 1 and a turn.
                                                                    Case -3
                                                                        Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                            Case -1 : NewRollPerson = 255
                                                                            Case 1 : NewRollPerson = 1
                                                                        End Select
                                                                        NewYpos = -NewYpos
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    Case Else
                                                                        ' Example: facing 2 at (3, -1) ends at (1, -1) with
                                                                        ' no turn. Starting from an odd X other than -3,
                                                                        ' every facing 2 result here stays within -3 to 3.
                                                                        NewXpos = NewXpos - 2
                                                                End Select
                                                        End Select
                                                        NewStateData.Facing(DancerNum) = NewFacingPerson
                                                        NewStateData.Roll(DancerNum) = NewRollPerson
                                                        NewStateData.Active(DancerNum) = True
                                                        NewStateData.X(DancerNum) = CShort(NewXpos)
                                                        NewStateData.Y(DancerNum) = CShort(NewYpos)
                                                    Next DancerNum

                                                ' Facing 1 in row Y = -1 mirrors X; the centers also
                                                ' change row, while the ends get ExecuteRoll. In row
                                                ' Y = 1 every dancer changes row and gets
                                                ' ExecuteRoll, and the centers also mirror X. The
                                                ' roll value is then set for every facing 1 dancer
                                                ' by half, 1 on the left and 255 on the right, even
                                                ' where no ExecuteRoll happened.
                                                Case 244 'MIRROR MATRIX FORMS AND GRIPES.
                                                    ' This table has no GoTo, so for call 244 every
                                                    ' combination runs all eight dancers, and only the
                                                    ' shared-spot test can reject it.
                                                    For DancerNum = 1 To 8
                                                        NewFacingPerson = NewStateData.Facing((DancerNum))
                                                        NewRollPerson = 0
                                                        NewXpos = NewStateData.X((DancerNum))
                                                        NewYpos = NewStateData.Y((DancerNum))
                                                        Select Case NewFacingPerson
                                                            Case 1
                                                                Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                    Case -1
                                                                        ' X is negated before the inner Select, but that
                                                                        ' Select reads the prototype's X, so it still sees
                                                                        ' the start spot and picks the correct arm.
                                                                        NewXpos = -NewXpos
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            ' Example: facing 1 at (-1, -1) ends at (1, 1) with
                                                                            ' roll 1 and no turn, because the centers of this
                                                                            ' row change row instead of being turned.
                                                                            Case -1, 1 : NewYpos = -NewYpos
                                                                            Case -3, 3
                                                                                ' Example: facing 1 at (3, -1) ends at (-3, -1) with
                                                                                ' roll 255 and a turn.
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                            Case -2, 0, 2
                                                                        End Select
                                                                    ' Example: facing 1 at (1, 1) ends at (-1, -1) with
                                                                    ' roll 255 and a turn, and facing 1 at (-3, 1) ends
                                                                    ' at (-3, -1) with roll 1 and a turn.
                                                                    Case 1 : NewYpos = -NewYpos
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -1, 1 : NewXpos = -NewXpos
                                                                        End Select
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                End Select
                                                                ' This roll Select runs after the row Select for
                                                                ' every facing 1 dancer, including one at Y = 0 that
                                                                ' matched no row arm and did not move.
                                                                Select Case CurrentToDatePrototype.X(DancerNum)
                                                                    Case -3, -1 : NewRollPerson = 1
                                                                    Case 1, 3 : NewRollPerson = 255
                                                                    Case -2, 0, 2
                                                                End Select

                                                            ' Facing 3 is the same with the rows exchanged,
                                                            ' rolling 255 on the left and 1 on the right.
                                                            Case 3
                                                                ' Example: facing 3 at (1, 1) ends at (-1, -1) with
                                                                ' roll 1 and no turn, and facing 3 at (-3, -1) ends
                                                                ' at (-3, 1) with roll 255 and a turn.
                                                                Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                    Case 1
                                                                        NewXpos = -NewXpos
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -1, 1 : NewYpos = -NewYpos
                                                                            Case -3, 3
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                            Case -2, 0, 2
                                                                        End Select
                                                                    Case -1 : NewYpos = -NewYpos
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -1, 1 : NewXpos = -NewXpos
                                                                        End Select
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                End Select
                                                                Select Case CurrentToDatePrototype.X(DancerNum)
                                                                    Case -3, -1 : NewRollPerson = 255
                                                                    Case 1, 3 : NewRollPerson = 1
                                                                    Case -2, 0, 2
                                                                End Select

                                                            ' Facing 0 always gets ExecuteRoll 73 and a roll by
                                                            ' row, 1 from Y = -1 and 255 from Y = 1. X moves as
                                                            ' follows: 3 stays and changes row, 1 goes to 3, -1
                                                            ' goes to 1 and changes row, and -3 goes to 1.
                                                            ' Example: (-3, -1) ends at (1, -1) with roll 1.
                                                            Case 0
                                                                Select Case CurrentToDatePrototype.X(DancerNum)
                                                                    ' Example: facing 0 at (3, 1) keeps X = 3, moves to
                                                                    ' row -1, records roll 255 from its start row and is
                                                                    ' turned.
                                                                    Case 3 : NewYpos = -NewYpos
                                                                    ' Example: facing 0 at (1, 1) ends at (3, 1) in its
                                                                    ' own row, with roll 255 and a turn.
                                                                    Case 1 : NewXpos = NewXpos + 2
                                                                    Case -1 : NewXpos = NewXpos + 2 : NewYpos = -NewYpos
                                                                    Case -3 : NewXpos = NewXpos + 4
                                                                End Select
                                                                ' The roll is chosen from the prototype's Y, so the
                                                                ' row change just applied to NewYpos does not flip
                                                                ' it.
                                                                Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                    Case -1 : NewRollPerson = 1
                                                                    Case 1 : NewRollPerson = 255
                                                                End Select
                                                                ' The turn is unconditional for facing 0, so even a
                                                                ' dancer at an X that matched no arm, such as 0, is
                                                                ' turned while keeping its position.
                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)

                                                            ' Facing 2 mirrors it: -3 stays and changes row, -1
                                                            ' goes to -3, 1 goes to -1 and changes row, and 3
                                                            ' goes to -1. It rolls 1 from Y = 1 and 255 from Y =
                                                            ' -1.
                                                            Case 2
                                                                ' Example: facing 2 at (3, -1) ends at (-1, -1) with
                                                                ' roll 255 and a turn, and facing 2 at (1, 1) ends
                                                                ' at (-1, -1) with roll 1 and a turn.
                                                                Select Case CurrentToDatePrototype.X(DancerNum)
                                                                    Case -3 : NewYpos = -NewYpos
                                                                    Case -1 : NewXpos = NewXpos - 2
                                                                    Case 1 : NewXpos = NewXpos - 2 : NewYpos = -NewYpos
                                                                    Case 3 : NewXpos = NewXpos - 4
                                                                End Select
                                                                Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                    Case 1 : NewRollPerson = 1
                                                                    Case -1 : NewRollPerson = 255
                                                                End Select
                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                        End Select
                                                        NewStateData.Facing(DancerNum) = NewFacingPerson
                                                        NewStateData.Roll(DancerNum) = NewRollPerson
                                                        NewStateData.Active(DancerNum) = True
                                                        NewStateData.X(DancerNum) = CShort(NewXpos)
                                                        NewStateData.Y(DancerNum) = CShort(NewYpos)
                                                    Next DancerNum

                                                ' Facing 0 at X = 3 and facing 2 at X = -3 reject
                                                ' the combination. Every other facing 0 or 2 dancer
                                                ' steps 2 along X and changes row with no roll.
                                                Case 368 'RIGHT SWING THROUGH
                                                    For DancerNum = 1 To 8
                                                        NewFacingPerson = NewStateData.Facing((DancerNum))
                                                        NewRollPerson = 0
                                                        NewXpos = NewStateData.X((DancerNum))
                                                        NewYpos = NewStateData.Y((DancerNum))
                                                        Select Case NewFacingPerson
                                                            ' In facing 1 row Y = -1, left-half dancers add 4 to
                                                            ' X and roll 1, and right-half dancers subtract 4
                                                            ' and roll 255, so -3 goes to 1 and 1 goes to -3. In
                                                            ' row Y = 1 the dancer moves to Y = -1 and swaps
                                                            ' places within its half, using -4 - X on the left
                                                            ' and 4 - X on the right, so -3 goes to -1 and 3
                                                            ' goes to 1, with no roll.
                                                            Case 1
                                                                Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                    Case -1
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            ' Example: facing 1 at (-1, -1) ends at (3, -1) with
                                                                            ' roll 1, and facing 1 at (3, -1) ends at (-1, -1)
                                                                            ' with roll 255; both are turned.
                                                                            Case -3, -1 : NewRollPerson = 1 : NewXpos = NewXpos + 4
                                                                            Case 1, 3 : NewRollPerson = 255 : NewXpos = NewXpos - 4
                                                                        End Select
                                                                        ' As in the other rows that turn, an X matching
                                                                        ' neither arm keeps its position and Roll 0 but is
                                                                        ' still turned.
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    Case 1
                                                                        NewYpos = -NewYpos
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            ' -4 - X also maps -1 to -3, and 4 - X maps 1 to 3,
                                                                            ' so each half's pair swaps. Example: facing 1 at
                                                                            ' (1, 1) ends at (3, -1) with no turn.
                                                                            Case -3, -1 : NewXpos = -4 - NewXpos
                                                                            Case 1, 3 : NewXpos = 4 - NewXpos
                                                                        End Select
                                                                    Case 0
                                                                End Select
                                                            ' Facing 3 repeats this with the rows exchanged and
                                                            ' the roll values swapped.
                                                            Case 3
                                                                Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                    Case 1
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            ' Example: facing 3 at (1, 1) subtracts 4 to reach X
                                                                            ' = -3, records roll 1 and is turned.
                                                                            Case -3, -1 : NewRollPerson = 255 : NewXpos = NewXpos + 4
                                                                            Case 1, 3 : NewRollPerson = 1 : NewXpos = NewXpos - 4
                                                                        End Select
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    Case -1
                                                                        NewYpos = -NewYpos
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            ' Example: facing 3 at (-1, -1) ends at (-3, 1),
                                                                            ' with its facing unchanged and Roll 0.
                                                                            Case -3, -1 : NewXpos = -4 - NewXpos
                                                                            Case 1, 3 : NewXpos = 4 - NewXpos
                                                                        End Select
                                                                    Case 0
                                                                End Select
                                                            Case 0
                                                                Select Case CurrentToDatePrototype.X(DancerNum)
                                                                    ' Only X = 3 rejects. Case Else moves every other X
                                                                    ' 2 to the right into the other row, even values
                                                                    ' included, so a dancer at (2, 1) would land on (4,
                                                                    ' -1).
                                                                    Case 3 : GoTo NextConfiguration
                                                                    Case Else
                                                                        ' Example: facing 0 at (-3, 1) ends at (-1, -1) with
                                                                        ' Roll 0 and no turn.
                                                                        NewXpos = NewXpos + 2
                                                                        NewYpos = -NewYpos
                                                                End Select

                                                            Case 2
                                                                Select Case CurrentToDatePrototype.X(DancerNum)
                                                                    Case -3 : GoTo NextConfiguration
                                                                    Case Else
                                                                        ' Example: facing 2 at (1, -1) ends at (-1, 1) with
                                                                        ' Roll 0 and no turn.
                                                                        NewXpos = NewXpos - 2
                                                                        NewYpos = -NewYpos
                                                                End Select

                                                        End Select
                                                        NewStateData.Facing(DancerNum) = NewFacingPerson
                                                        NewStateData.Roll(DancerNum) = NewRollPerson
                                                        NewStateData.Active(DancerNum) = True
                                                        NewStateData.X(DancerNum) = CShort(NewXpos)
                                                        NewStateData.Y(DancerNum) = CShort(NewYpos)
                                                    Next DancerNum

                                                ' Some branches here call ExecuteRoll twice, first
                                                ' with 73 and then with the roll value just chosen,
                                                ' in that order. Other branches pass 1 or 255
                                                ' straight to ExecuteRoll and leave Roll at 0. This
                                                ' table rejects no combination.
                                                Case 377  'FOLLOW YOUR NEIGHBOR.
                                                    For DancerNum = 1 To 8
                                                        NewFacingPerson = NewStateData.Facing(DancerNum)
                                                        NewRollPerson = 0
                                                        NewXpos = NewStateData.X(DancerNum)
                                                        NewYpos = NewStateData.Y(DancerNum)
                                                        Select Case NewFacingPerson
                                                            ' Facing 1 in row Y = -1 mirrors X, moves to row Y =
                                                            ' 1 and records a roll by half before both
                                                            ' ExecuteRoll calls. In row Y = 1 the dancer stays
                                                            ' put and is turned with 255 on the left half and 1
                                                            ' on the right. Example: (-1, -1) ends at (1, 1)
                                                            ' with roll 1.
                                                            Case 1
                                                                Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                    Case -1
                                                                        NewXpos = -NewXpos
                                                                        NewYpos = 1
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -3, -1 : NewRollPerson = 1
                                                                            Case 1, 3 : NewRollPerson = 255
                                                                        End Select
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                        ' If the start X matched neither arm above,
                                                                        ' NewRollPerson is still 0, and that 0 is the value
                                                                        ' this second ExecuteRoll receives.
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, NewRollPerson)
                                                                    Case 1
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            ' These dancers keep their position and Roll 0. The
                                                                            ' value passed to ExecuteRoll is chosen by half but
                                                                            ' is not recorded in Roll. Example: facing 1 at (-3,
                                                                            ' 1) stays put and is turned with 255.
                                                                            Case -3, -1 : ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 255)
                                                                            Case 1, 3 : ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 1)
                                                                        End Select
                                                                    Case 0
                                                                End Select

                                                            ' Facing 3 reflects this: row Y = 1 moves to Y = -1
                                                            ' with X mirrored, and row Y = -1 stays put, turned
                                                            ' with 1 on the left and 255 on the right.
                                                            Case 3
                                                                Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                    Case 1
                                                                        NewXpos = -NewXpos
                                                                        NewYpos = -1
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -3, -1 : NewRollPerson = 255
                                                                            Case 1, 3 : NewRollPerson = 1
                                                                        End Select
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                        ' Example: facing 3 at (-1, 1) ends at (1, -1) with
                                                                        ' roll 255, turned first with 73 and then with 255.
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, NewRollPerson)
                                                                    Case -1
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            ' Example: facing 3 at (1, -1) stays put with Roll 0
                                                                            ' and is turned with 255.
                                                                            Case -3, -1 : ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 1)
                                                                            Case 1, 3 : ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 255)
                                                                        End Select
                                                                    Case 0
                                                                End Select

                                                            ' Facing 0 at X = -3 or 1 stays put and is turned by
                                                            ' row. At -1 and 3 both coordinates are negated and
                                                            ' a roll by row is recorded, with an extra
                                                            ' ExecuteRoll 73 first only at 3. Example: (3, 1)
                                                            ' ends at (-3, -1) with roll 255.
                                                            Case 0
                                                                Select Case CurrentToDatePrototype.X(DancerNum)
                                                                    Case -3, 1
                                                                        Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                            ' Example: facing 0 at (-3, -1) stays at (-3, -1)
                                                                            ' with Roll 0 and is turned with 255.
                                                                            Case -1 : ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 255)
                                                                            Case 1 : ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 1)
                                                                        End Select
                                                                    Case -1
                                                                        ' Example: facing 0 at (-1, -1) ends at (1, 1) with
                                                                        ' roll 255 and a single turn, which uses 255.
                                                                        NewXpos = -NewXpos : NewYpos = -NewYpos
                                                                        Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                            Case -1 : NewRollPerson = 255
                                                                            Case 1 : NewRollPerson = 1
                                                                        End Select
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, NewRollPerson)
                                                                    Case 3
                                                                        NewXpos = -NewXpos
                                                                        NewYpos = -NewYpos
                                                                        Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                            ' Example: facing 0 at (3, -1) ends at (-3, 1) with
                                                                            ' roll 1, turned first with 73 and then with 1.
                                                                            Case -1 : NewRollPerson = 1
                                                                            Case 1 : NewRollPerson = 255
                                                                        End Select
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, NewRollPerson)
                                                                End Select
                                                            ' Facing 2 mirrors it. At -3 and 1 both coordinates
                                                            ' are negated with a recorded roll, and only -3 gets
                                                            ' the 73 turn. At -1 and 3 the dancer stays put and
                                                            ' is turned by row.
                                                            Case 2
                                                                Select Case CurrentToDatePrototype.X(DancerNum)
                                                                    Case -3
                                                                        NewXpos = -NewXpos
                                                                        NewYpos = -NewYpos
                                                                        Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                            Case -1 : NewRollPerson = 255
                                                                            Case 1 : NewRollPerson = 1
                                                                        End Select
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                        ' Example: facing 2 at (-3, 1) ends at (3, -1) with
                                                                        ' roll 1, turned first with 73 and then with 1.
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, NewRollPerson)
                                                                    Case 1
                                                                        NewXpos = -NewXpos
                                                                        NewYpos = -NewYpos
                                                                        Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                            Case -1 : NewRollPerson = 1
                                                                            Case 1 : NewRollPerson = 255
                                                                        End Select
                                                                        ' Example: facing 2 at (1, -1) ends at (-1, 1) with
                                                                        ' roll 1 and a single turn, which uses 1.
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, NewRollPerson)
                                                                    Case -1, 3
                                                                        Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                            ' Example: facing 2 at (3, 1) stays put with Roll 0
                                                                            ' and is turned with 255.
                                                                            Case -1 : ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 1)
                                                                            Case 1 : ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 255)
                                                                        End Select
                                                                End Select
                                                        End Select
                                                        NewStateData.Facing(DancerNum) = NewFacingPerson
                                                        NewStateData.Roll(DancerNum) = NewRollPerson
                                                        NewStateData.Active(DancerNum) = True
                                                        NewStateData.X(DancerNum) = CShort(NewXpos)
                                                        NewStateData.Y(DancerNum) = CShort(NewYpos)
                                                    Next DancerNum

                                                ' Every facing 1 and 3 dancer changes row and gets
                                                ' ExecuteRoll 73. Its X maps -3 to -1, -1 to 3, 1 to
                                                ' -3 and 3 to 1, read from NewXpos, which still
                                                ' holds the starting X at that point. Only facing 1
                                                ' in row Y = 1 and facing 3 in row Y = -1 record a
                                                ' roll value. This table rejects no combination.
                                                Case 442  'DIVE THRU.
                                                    For DancerNum = 1 To 8
                                                        NewFacingPerson = NewStateData.Facing((DancerNum))
                                                        NewRollPerson = 0
                                                        NewXpos = NewStateData.X((DancerNum))
                                                        NewYpos = NewStateData.Y((DancerNum))
                                                        Select Case NewFacingPerson
                                                            Case 1
                                                                ' Only row Y = 1 sets a roll value for facing 1. Any
                                                                ' other Y leaves Roll 0, while the turn, the X map
                                                                ' and the row change below still apply.
                                                                Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                    Case 1
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -3, -1 : NewRollPerson = 1
                                                                            Case 1, 3 : NewRollPerson = 255
                                                                        End Select
                                                                End Select

                                                                ' The turn applies to every facing 1 dancer,
                                                                ' whatever its row or X.
                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                ' The map is a permutation of the four odd X values,
                                                                ' so two facing 1 dancers from the same row never
                                                                ' share an X afterward. An X not listed, such as 0,
                                                                ' is kept.
                                                                Select Case NewXpos
                                                                    Case -3 : NewXpos = -1
                                                                    Case -1 : NewXpos = 3
                                                                    Case 1 : NewXpos = -3
                                                                    Case 3 : NewXpos = 1
                                                                End Select
                                                                ' Example: facing 1 at (-1, 1) ends at (3, -1) with
                                                                ' roll 1, and facing 1 at (1, -1) ends at (-3, 1)
                                                                ' with Roll 0; both are turned.
                                                                NewYpos = -NewYpos

                                                            Case 3
                                                                Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                    Case -1
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -3, -1 : NewRollPerson = 255
                                                                            Case 1, 3 : NewRollPerson = 1
                                                                        End Select
                                                                End Select
                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                Select Case NewXpos
                                                                    Case -3 : NewXpos = -1
                                                                    Case -1 : NewXpos = 3
                                                                    Case 1 : NewXpos = -3
                                                                    Case 3 : NewXpos = 1
                                                                End Select
                                                                ' Example: facing 3 at (1, -1) ends at (-3, 1) with
                                                                ' roll 1 and a turn.
                                                                NewYpos = -NewYpos

                                                            ' Facing 0 at X = 3, 1 and -3 is turned with 73, and
                                                            ' at -1 it is not; rolls are recorded only at 1 and
                                                            ' -3. Every facing 0 dancer except the one at X = 1
                                                            ' changes row. X then maps -3 to -1, both -1 and 1
                                                            ' to 3, and 3 to 1. Example: (-1, 1) ends at (3, -1)
                                                            ' and (1, 1) ends at (3, 1), so they share X and
                                                            ' differ only by row.
                                                            Case 0
                                                                Select Case CurrentToDatePrototype.X(DancerNum)
                                                                    Case 3
                                                                        ' At X = 3 the dancer is turned but records no roll
                                                                        ' value; it then moves to (1, -y) below.
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    Case 1
                                                                        Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                            Case -1 : NewRollPerson = 255
                                                                            Case 1 : NewRollPerson = 1
                                                                        End Select
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    Case -3
                                                                        Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                            Case -1 : NewRollPerson = 1
                                                                            Case 1 : NewRollPerson = 255
                                                                        End Select
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                End Select
                                                                ' This reads the prototype's X, so it is not
                                                                ' affected by the X rewrite that follows.
                                                                If CurrentToDatePrototype.X(DancerNum) <> 1 Then NewYpos = -NewYpos
                                                                ' Nothing above changes NewXpos for facing 0, so
                                                                ' this Select reads the start X.
                                                                Select Case NewXpos
                                                                    Case -3 : NewXpos = -1
                                                                    Case -1, 1 : NewXpos = 3
                                                                    Case 3 : NewXpos = 1
                                                                End Select

                                                            ' Facing 2 mirrors it, with the dancer at X = -1
                                                            ' kept in its row and the one at X = 1 not turned. X
                                                            ' maps -3 to -1, both -1 and 1 to -3, and 3 to 1.
                                                            Case 2
                                                                ' Example: facing 2 at (-3, -1) ends at (-1, 1),
                                                                ' turned, with Roll 0, and facing 2 at (3, 1) ends
                                                                ' at (1, -1) with roll 1 and a turn.
                                                                Select Case CurrentToDatePrototype.X(DancerNum)
                                                                    Case -3
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    Case -1
                                                                        Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                            Case -1 : NewRollPerson = 1
                                                                            Case 1 : NewRollPerson = 255
                                                                        End Select
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    Case 3
                                                                        Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                            Case -1 : NewRollPerson = 255
                                                                            Case 1 : NewRollPerson = 1
                                                                        End Select
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                End Select
                                                                If CurrentToDatePrototype.X(DancerNum) <> -1 Then NewYpos = -NewYpos
                                                                ' Example: facing 2 at (1, -1) ends at (-3, 1) with
                                                                ' Roll 0 and no turn, and facing 2 at (-1, 1) ends
                                                                ' at (-3, 1) with roll 255 and a turn. Those two
                                                                ' share a spot, so a combination holding both is
                                                                ' rejected by the spot test.
                                                                Select Case NewXpos
                                                                    Case -3 : NewXpos = -1
                                                                    Case -1, 1 : NewXpos = -3
                                                                    Case 3 : NewXpos = 1
                                                                End Select
                                                        End Select
                                                        NewStateData.Facing(DancerNum) = NewFacingPerson
                                                        NewStateData.Roll(DancerNum) = NewRollPerson
                                                        NewStateData.Active(DancerNum) = True
                                                        NewStateData.X(DancerNum) = CShort(NewXpos)
                                                        NewStateData.Y(DancerNum) = CShort(NewYpos)
                                                    Next DancerNum

                                                ' Facing 0 at X = 3 and facing 2 at X = -3 reject
                                                ' the combination. Facing 0 and 2 centers move out
                                                ' to Y = -3 or 3.
                                                Case 454
                                                    For DancerNum = 1 To 8
                                                        NewFacingPerson = NewStateData.Facing(DancerNum)
                                                        NewRollPerson = 0
                                                        NewXpos = NewStateData.X(DancerNum)
                                                        NewYpos = NewStateData.Y(DancerNum)
                                                        Select Case NewFacingPerson
                                                            ' In facing 1 row Y = -1, X maps -3 to 1, -1 to -3,
                                                            ' 1 to 3 and 3 to -1, with rolls 1, 255, 1, 255 from
                                                            ' left to right. In row Y = 1 the ends move one spot
                                                            ' in to row Y = -1 with no roll. The centers go to
                                                            ' the outer spot of their half, -1 to -3 and 1 to 3,
                                                            ' with a roll.
                                                            Case 1
                                                                Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                    Case -1
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            ' Example: facing 1 at (1, -1) ends at (3, -1) with
                                                                            ' roll 1 and a turn. The four odd X values are
                                                                            ' permuted, so no two dancers from this row meet.
                                                                            Case -3 : NewXpos = 1 : NewRollPerson = 1
                                                                            Case -1 : NewXpos = -3 : NewRollPerson = 255
                                                                            Case 1 : NewXpos = 3 : NewRollPerson = 1
                                                                            Case 3 : NewXpos = -1 : NewRollPerson = 255
                                                                        End Select
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    Case 1
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            ' Ends in row Y = 1 get neither a roll value nor a
                                                                            ' turn. Example: facing 1 at (3, 1) ends at (1, -1).
                                                                            Case -3 : NewXpos = -1 : NewYpos = -1
                                                                            ' The ExecuteRoll on the next line belongs to this
                                                                            ' arm, and the one after Case 1 to that arm, so only
                                                                            ' the two centers of this row are turned.
                                                                            Case -1 : NewXpos = -3 : NewRollPerson = 255
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                            Case 1 : NewXpos = 3 : NewRollPerson = 1
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                            Case 3 : NewXpos = 1 : NewYpos = -1
                                                                        End Select
                                                                    Case 0
                                                                End Select

                                                            ' Facing 3 uses the same X moves with the rows
                                                            ' exchanged, and rolls 255, 1, 255, 1 from left to
                                                            ' right in row Y = 1.
                                                            Case 3
                                                                Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                    Case 1
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -3 : NewXpos = 1 : NewRollPerson = 255
                                                                            Case -1 : NewXpos = -3 : NewRollPerson = 1
                                                                            Case 1 : NewXpos = 3 : NewRollPerson = 255
                                                                            Case 3 : NewXpos = -1 : NewRollPerson = 1
                                                                        End Select
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    Case -1
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -3 : NewXpos = -1 : NewYpos = 1
                                                                            ' Example: facing 3 at (-1, -1) ends at (-3, -1)
                                                                            ' with roll 1 and a turn.
                                                                            Case -1 : NewXpos = -3 : NewRollPerson = 1
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                            Case 1 : NewXpos = 3 : NewRollPerson = 255
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                            Case 3 : NewXpos = 1 : NewYpos = 1
                                                                        End Select
                                                                    Case 0
                                                                End Select

                                                            ' Facing 0 at -3 steps to -1 and changes row. The
                                                            ' centers keep X and move out to Y = -3 with roll
                                                            ' 255, or to Y = 3 with roll 1. Example: (1, -1)
                                                            ' ends at (1, -3).
                                                            Case 0
                                                                Select Case CurrentToDatePrototype.X(DancerNum)
                                                                    ' Example: facing 0 at (-3, 1) ends at (-1, -1) with
                                                                    ' Roll 0 and no turn.
                                                                    Case -3 : NewXpos = NewXpos + 2 : NewYpos = -NewYpos
                                                                    Case -1, 1
                                                                        Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                            Case -1 : NewYpos = -3 : NewRollPerson = 255
                                                                            Case 1 : NewYpos = 3 : NewRollPerson = 1
                                                                        End Select
                                                                        ' The turn runs for both centers. A center at a Y
                                                                        ' other than -1 or 1 is turned but keeps its Y and
                                                                        ' Roll 0.
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    Case 3 : GoTo NextConfiguration
                                                                    ' Empty even arm; an X that matches no arm also
                                                                    ' leaves the dancer unchanged.
                                                                    Case -2, 0, 2
                                                                End Select

                                                            ' Facing 2 centers move out with roll 1 from Y = -1
                                                            ' and 255 from Y = 1. X = 3 steps to 1 and changes
                                                            ' row.
                                                            Case 2
                                                                Select Case CurrentToDatePrototype.X(DancerNum)
                                                                    Case -3 : GoTo NextConfiguration
                                                                    Case -1, 1
                                                                        Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                            ' Example: facing 2 at (-1, 1) moves out to (-1, 3)
                                                                            ' with roll 255 and a turn.
                                                                            Case -1 : NewYpos = -3 : NewRollPerson = 1
                                                                            Case 1 : NewYpos = 3 : NewRollPerson = 255
                                                                        End Select
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    ' Example: facing 2 at (3, -1) ends at (1, 1) with
                                                                    ' Roll 0 and no turn.
                                                                    Case 3 : NewXpos = NewXpos - 2 : NewYpos = -NewYpos
                                                                End Select
                                                        End Select
                                                        NewStateData.Facing(DancerNum) = NewFacingPerson
                                                        NewStateData.Roll(DancerNum) = NewRollPerson
                                                        NewStateData.Active(DancerNum) = True
                                                        NewStateData.X(DancerNum) = CShort(NewXpos)
                                                        ' Facing 0 and 2 centers can reach Y = -3 or 3 here,
                                                        ' which fits in Short. The spot test then compares
                                                        ' those spots with the others.
                                                        NewStateData.Y(DancerNum) = CShort(NewYpos)
                                                    Next DancerNum

                                                ' Every dancer's X is negated and Y kept, whatever
                                                ' its facing; NewXpos and NewYpos are not used.
                                                ' Facing 0 and 2 dancers always get ExecuteRoll 73,
                                                ' and facing 1 and 3 dancers keep their facing.
                                                ' Rolls are recorded only for facing 1 in row Y = 1,
                                                ' facing 3 in row Y = -1, facing 0 at X = -3 and
                                                ' facing 2 at X = 3. Example: facing 0 at (-3, -1)
                                                ' ends at (3, -1) with roll 255.
                                                Case 458  'TAW. NOTE:  TAW IS THE 4x2 IN THE NEW BIG BLOCK WORLD.
                                                    ' This table has no GoTo, so no spot rejects a
                                                    ' combination for call 458; only the shared-spot
                                                    ' test can.
                                                    For DancerNum = 1 To 8
                                                        NewFacingPerson = NewStateData.Facing(DancerNum)
                                                        NewRollPerson = 0
                                                        Select Case NewFacingPerson
                                                            Case 1
                                                                ' For facing 1 only row Y = 1 records a roll,
                                                                ' alternating by X: 255 at -3 and 1, and 1 at -1 and
                                                                ' 3. Facing 1 and 3 dancers are never passed to
                                                                ' ExecuteRoll in this table.
                                                                If CurrentToDatePrototype.Y(DancerNum) = 1 Then
                                                                    Select Case CurrentToDatePrototype.X(DancerNum)
                                                                        Case -3, 1 : NewRollPerson = 255
                                                                        Case -1, 3 : NewRollPerson = 1
                                                                    End Select
                                                                End If

                                                            Case 3
                                                                If CurrentToDatePrototype.Y(DancerNum) = -1 Then
                                                                    Select Case CurrentToDatePrototype.X(DancerNum)
                                                                        Case -3, 1 : NewRollPerson = 1
                                                                        Case -1, 3 : NewRollPerson = 255
                                                                    End Select
                                                                End If

                                                            Case 0
                                                                ' Example: facing 0 at (1, 1) ends at (-1, 1) with
                                                                ' Roll 0, still turned by the ExecuteRoll below.
                                                                If CurrentToDatePrototype.X(DancerNum) = -3 Then
                                                                    Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                        Case -1 : NewRollPerson = 255
                                                                        Case 1 : NewRollPerson = 1
                                                                    End Select
                                                                End If
                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)

                                                            Case 2
                                                                ' Example: facing 2 at (3, 1) ends at (-3, 1) with
                                                                ' roll 255 and a turn.
                                                                If CurrentToDatePrototype.X(DancerNum) = 3 Then
                                                                    Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                        Case -1 : NewRollPerson = 1
                                                                        Case 1 : NewRollPerson = 255
                                                                    End Select
                                                                End If
                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)

                                                        End Select
                                                        NewStateData.Facing(DancerNum) = NewFacingPerson
                                                        NewStateData.Roll(DancerNum) = NewRollPerson
                                                        NewStateData.Active(DancerNum) = True
                                                        ' The new X is read from NewStateData, which for
                                                        ' this index still holds the start X because no
                                                        ' earlier step of this pass wrote it. A start X of
                                                        ' -3 gives 3.
                                                        NewStateData.X(DancerNum) = CShort(-NewStateData.X(DancerNum))   'NOTE THAT THIS HAS NOT BEEN CORRECTED FOR A 1x4 FORMATION.
                                                        NewStateData.Y(DancerNum) = NewStateData.Y(DancerNum)            'THIS IS CHECKED AGAIN LATER; SHOULD BE HANDLED.
                                                    Next DancerNum

                                                ' Facing 1 in row Y = 1 moves to row Y = -1, the
                                                ' centers mirroring X, with no turn. Facing 1 in the
                                                ' other row pairs up: -3 and 1 step 2 right with
                                                ' roll 1, -1 and 3 step 2 left with roll 255, and
                                                ' all are turned with 73. Example: (1, -1) ends at
                                                ' (3, -1) with roll 1.
                                                Case 1487 'SPLIT ZOOM. (ONLY IN BIG BLOCK).
                                                    ' This table has no GoTo, so for call 1487 every
                                                    ' combination runs all eight dancers, and only the
                                                    ' shared-spot test can reject it.
                                                    For DancerNum = 1 To 8
                                                        NewFacingPerson = NewStateData.Facing(DancerNum)
                                                        NewRollPerson = 0
                                                        NewXpos = NewStateData.X((DancerNum))
                                                        NewYpos = NewStateData.Y((DancerNum))
                                                        Select Case NewFacingPerson
                                                            Case 1
                                                                ' Any Y other than 1, including 0, takes the Else
                                                                ' arm, so that arm is not limited to row Y = -1.
                                                                If CurrentToDatePrototype.Y(DancerNum) = 1 Then
                                                                    Select Case CurrentToDatePrototype.X(DancerNum)
                                                                        ' Example: facing 1 at (-1, 1) ends at (1, -1) and
                                                                        ' facing 1 at (3, 1) ends at (3, -1), both with Roll
                                                                        ' 0 and no turn.
                                                                        Case -1, 1 : NewXpos = -NewXpos
                                                                    End Select
                                                                    NewYpos = -NewYpos
                                                                Else
                                                                    Select Case CurrentToDatePrototype.X(DancerNum)
                                                                        ' Example: facing 1 at (-1, -1) ends at (-3, -1)
                                                                        ' with roll 255 and a turn. The pairs -3 with -1 and
                                                                        ' 1 with 3 swap within their halves.
                                                                        Case -3, 1 : NewXpos = NewXpos + 2 : NewRollPerson = 1
                                                                        Case -1, 3 : NewXpos = NewXpos - 2 : NewRollPerson = 255
                                                                    End Select
                                                                    ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                End If
                                                            ' Facing 3 is the same with the rows exchanged and
                                                            ' the roll values swapped.
                                                            Case 3
                                                                If CurrentToDatePrototype.Y(DancerNum) = -1 Then
                                                                    Select Case CurrentToDatePrototype.X(DancerNum)
                                                                        ' Example: facing 3 at (1, -1) ends at (-1, 1) with
                                                                        ' Roll 0 and no turn.
                                                                        Case -1, 1 : NewXpos = -NewXpos
                                                                    End Select
                                                                    NewYpos = -NewYpos
                                                                Else
                                                                    Select Case CurrentToDatePrototype.X(DancerNum)
                                                                        ' Example: facing 3 at (-3, 1) ends at (-1, 1) with
                                                                        ' roll 255 and a turn.
                                                                        Case -3, 1 : NewXpos = NewXpos + 2 : NewRollPerson = 255
                                                                        Case -1, 3 : NewXpos = NewXpos - 2 : NewRollPerson = 1
                                                                    End Select
                                                                    ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                End If
                                                            ' Facing 0 at X = 3 changes row and rolls by row.
                                                            ' The others step 2 right, and only the one from -1
                                                            ' changes row: (-3, 1) goes to (-1, 1), (-1, 1) to
                                                            ' (1, -1) and (1, 1) to (3, 1).
                                                            Case 0
                                                                ' Example: facing 0 at (3, -1) ends at (3, 1) with
                                                                ' roll 1 and a turn.
                                                                If CurrentToDatePrototype.X(DancerNum) = 3 Then
                                                                    Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                        Case -1 : NewRollPerson = 1
                                                                        Case 1 : NewRollPerson = 255
                                                                    End Select
                                                                    NewYpos = -NewYpos
                                                                    ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                Else
                                                                    ' Every X other than 3 moves 2 to the right, even
                                                                    ' values included, and is not turned; Roll stays 0.
                                                                    NewXpos = NewXpos + 2
                                                                    If CurrentToDatePrototype.X(DancerNum) = -1 Then NewYpos = -NewYpos
                                                                End If

                                                            ' Facing 2 mirrors it: -3 changes row with a roll,
                                                            ' and the others step 2 left, with only the one from
                                                            ' 1 changing row.
                                                            Case 2
                                                                ' Example: facing 2 at (-3, 1) ends at (-3, -1) with
                                                                ' roll 1 and a turn.
                                                                If CurrentToDatePrototype.X(DancerNum) = -3 Then
                                                                    Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                        Case -1 : NewRollPerson = 255
                                                                        Case 1 : NewRollPerson = 1
                                                                    End Select
                                                                    NewYpos = -NewYpos
                                                                    ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                Else
                                                                    NewXpos = NewXpos - 2
                                                                    ' Example: facing 2 at (1, -1) ends at (-1, 1), and
                                                                    ' facing 2 at (3, 1) ends at (1, 1), both without a
                                                                    ' turn.
                                                                    If CurrentToDatePrototype.X(DancerNum) = 1 Then NewYpos = -NewYpos
                                                                End If
                                                        End Select
                                                        NewStateData.Facing(DancerNum) = NewFacingPerson
                                                        NewStateData.Roll(DancerNum) = NewRollPerson
                                                        NewStateData.Active(DancerNum) = True
                                                        NewStateData.X(DancerNum) = CShort(NewXpos)
                                                        NewStateData.Y(DancerNum) = CShort(NewYpos)
                                                    Next DancerNum

                                                Case 1488 'SINGLE ZOOM.  NOTE:  THIS WORKS ONLY WHEN NOT SPLIT READY.     NOTE: CAREFUL: ISSUE.
                                                    'The facing direction of the Y guys must either roll in or out.
                                                    For DancerNum = 1 To 8
                                                        ' The table for call 1488 has no GoTo, so only the
                                                        ' shared-spot test can reject a combination.
                                                        NewFacingPerson = NewStateData.Facing(DancerNum)
                                                        NewRollPerson = 0
                                                        NewXpos = NewStateData.X((DancerNum))
                                                        NewYpos = NewStateData.Y((DancerNum))
                                                        ' Facing 1 and 3 dancers always change row and get
                                                        ' ExecuteRoll 73. In row Y = 1 for facing 1, or Y =
                                                        ' -1 for facing 3, X maps -3 to -1, -1 to 3, 1 to -3
                                                        ' and 3 to 1 with a roll by half. In the other row X
                                                        ' maps -3 to 1, -1 to -3, 1 to 3 and 3 to -1 with no
                                                        ' roll value.
                                                        Select Case NewFacingPerson
                                                            Case 1
                                                                ' Example: facing 1 at (-1, 1) ends at (3, -1) with
                                                                ' roll 1 and a turn.
                                                                If CurrentToDatePrototype.Y(DancerNum) = 1 Then
                                                                    Select Case CurrentToDatePrototype.X(DancerNum)
                                                                        Case -3 : NewXpos = -1 : NewRollPerson = 1
                                                                        Case -1 : NewXpos = 3 : NewRollPerson = 1
                                                                        Case 1 : NewXpos = -3 : NewRollPerson = 255
                                                                        Case 3 : NewXpos = 1 : NewRollPerson = 255
                                                                        ' An even X keeps its X and Roll 0 but still changes
                                                                        ' row and is turned after this If.
                                                                        Case -2, 0, 2
                                                                    End Select
                                                                Else
                                                                    ' The Else takes every Y other than 1. Example:
                                                                    ' facing 1 at (-1, -1) ends at (-3, 1), turned, with
                                                                    ' Roll 0.
                                                                    Select Case CurrentToDatePrototype.X(DancerNum)
                                                                        Case -3 : NewXpos = 1
                                                                        Case -1 : NewXpos = -3
                                                                        Case 1 : NewXpos = 3
                                                                        Case 3 : NewXpos = -1
                                                                    End Select
                                                                End If
                                                                ' The row change and the turn follow the If for
                                                                ' every facing 1 dancer, so even a dancer at Y = 0
                                                                ' is turned, and negating 0 keeps it at 0.
                                                                NewYpos = -NewYpos
                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                            Case 3
                                                                If CurrentToDatePrototype.Y(DancerNum) = -1 Then
                                                                    Select Case CurrentToDatePrototype.X(DancerNum)
                                                                        ' Example: facing 3 at (1, -1) ends at (-3, 1) with
                                                                        ' roll 1 and a turn.
                                                                        Case -3 : NewXpos = -1 : NewRollPerson = 255
                                                                        Case -1 : NewXpos = 3 : NewRollPerson = 255
                                                                        Case 1 : NewXpos = -3 : NewRollPerson = 1
                                                                        Case 3 : NewXpos = 1 : NewRollPerson = 1
                                                                        Case -2, 0, 2
                                                                    End Select
                                                                Else
                                                                    Select Case CurrentToDatePrototype.X(DancerNum)
                                                                        Case -3 : NewXpos = 1
                                                                        Case -1 : NewXpos = -3
                                                                        Case 1 : NewXpos = 3
                                                                        Case 3 : NewXpos = -1
                                                                    End Select
                                                                End If
                                                                NewYpos = -NewYpos
                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                            ' Facing 0 always changes row. X at -3 and -1 adds
                                                            ' 4, giving 1 and 3. X at 1 adds 2 with a roll by
                                                            ' row. X at 3 drops 2 and is turned with 73 while
                                                            ' Roll stays 0. Even X values keep X but still
                                                            ' change row. Example: (-3, 1) ends at (1, -1).
                                                            Case 0
                                                                Select Case CurrentToDatePrototype.X(DancerNum)
                                                                    ' -3 + 4 = 1 and -1 + 4 = 3. Neither dancer is
                                                                    ' turned or given a roll value.
                                                                    Case -3, -1 : NewXpos = NewXpos + 4
                                                                    ' Example: facing 0 at (1, -1) ends at (3, 1) with
                                                                    ' roll 1 and a turn.
                                                                    Case 1 : NewXpos = NewXpos + 2
                                                                        Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                            Case -1 : NewRollPerson = 1
                                                                            Case 1 : NewRollPerson = 255
                                                                        End Select
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    ' Example: facing 0 at (3, 1) ends at (1, -1),
                                                                    ' turned, with Roll 0.
                                                                    Case 3 : NewXpos = NewXpos - 2
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                End Select
                                                                NewYpos = -NewYpos
                                                            ' Facing 2 mirrors it: -3 adds 2 and is turned, -1
                                                            ' drops 2 with a roll by row, and 1 and 3 drop 4.
                                                            Case 2
                                                                Select Case CurrentToDatePrototype.X(DancerNum)
                                                                    ' Example: facing 2 at (-3, -1) ends at (-1, 1),
                                                                    ' turned, with Roll 0.
                                                                    Case -3 : NewXpos = NewXpos + 2
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    ' Example: facing 2 at (-1, 1) ends at (-3, -1) with
                                                                    ' roll 1 and a turn.
                                                                    Case -1 : NewXpos = NewXpos - 2
                                                                        Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                            Case -1 : NewRollPerson = 255
                                                                            Case 1 : NewRollPerson = 1
                                                                        End Select
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    ' 1 - 4 = -3 and 3 - 4 = -1, with no roll and no
                                                                    ' turn. The row change that follows applies to every
                                                                    ' facing 2 dancer.
                                                                    Case 1, 3 : NewXpos = NewXpos - 4
                                                                End Select
                                                                NewYpos = -NewYpos
                                                        End Select
                                                        NewStateData.Facing(DancerNum) = NewFacingPerson
                                                        NewStateData.Roll(DancerNum) = NewRollPerson
                                                        NewStateData.Active(DancerNum) = True
                                                        NewStateData.X(DancerNum) = CShort(NewXpos)
                                                        NewStateData.Y(DancerNum) = CShort(NewYpos)
                                                    Next DancerNum

                                                ' Facing 1 in row Y = 1 keeps its row and maps X -3
                                                ' to 1, -1 to 3, 1 to -3 and 3 to -1. It is turned
                                                ' with 73 but records no roll. In the other row the
                                                ' dancer changes row, the ends mirror X, and a roll
                                                ' by half is recorded with no ExecuteRoll: 255 on
                                                ' the left and 1 on the right.
                                                Case 1489 'OUTSWING THROUGH. (ONLY IN BIG BLOCK).
                                                    ' This table has no GoTo, so for call 1489 only the
                                                    ' shared-spot test can reject a combination.
                                                    For DancerNum = 1 To 8
                                                        NewFacingPerson = NewStateData.Facing(DancerNum)
                                                        NewRollPerson = 0
                                                        NewXpos = NewStateData.X(DancerNum)
                                                        NewYpos = NewStateData.Y(DancerNum)
                                                        Select Case NewFacingPerson
                                                            Case 1
                                                                ' Example: facing 1 at (-1, 1) goes to (3, 1) in the
                                                                ' same row, turned, with Roll 0.
                                                                If CurrentToDatePrototype.Y(DancerNum) = 1 Then
                                                                    Select Case CurrentToDatePrototype.X(DancerNum)
                                                                        Case -3 : NewXpos = 1
                                                                        Case -1 : NewXpos = 3
                                                                        Case 1 : NewXpos = -3
                                                                        Case 3 : NewXpos = -1
                                                                    End Select
                                                                    ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                Else
                                                                    Select Case CurrentToDatePrototype.X(DancerNum)
                                                                        ' Only the ends mirror, and the centers keep X.
                                                                        ' Example: facing 1 at (-3, -1) ends at (3, 1) with
                                                                        ' roll 255 and no turn; facing 1 at (1, -1) ends at
                                                                        ' (1, 1) with roll 1.
                                                                        Case -3, 3 : NewXpos = -NewXpos
                                                                    End Select
                                                                    Select Case CurrentToDatePrototype.X(DancerNum)
                                                                        Case -3, -1 : NewRollPerson = 255
                                                                        Case 1, 3 : NewRollPerson = 1
                                                                    End Select
                                                                    NewYpos = -NewYpos
                                                                End If
                                                            ' Facing 3 turns in row Y = -1 instead, and in the
                                                            ' other row rolls 1 on the left and 255 on the
                                                            ' right.
                                                            Case 3
                                                                If CurrentToDatePrototype.Y(DancerNum) = -1 Then
                                                                    Select Case CurrentToDatePrototype.X(DancerNum)
                                                                        ' Example: facing 3 at (3, -1) ends at (-1, -1),
                                                                        ' turned, with Roll 0.
                                                                        Case -3 : NewXpos = 1
                                                                        Case -1 : NewXpos = 3
                                                                        Case 1 : NewXpos = -3
                                                                        Case 3 : NewXpos = -1
                                                                    End Select
                                                                    ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                Else
                                                                    Select Case CurrentToDatePrototype.X(DancerNum)
                                                                        ' Example: facing 3 at (-1, 1) ends at (-1, -1) with
                                                                        ' roll 1 and no turn.
                                                                        Case -3, 3 : NewXpos = -NewXpos
                                                                    End Select
                                                                    Select Case CurrentToDatePrototype.X(DancerNum)
                                                                        Case -3, -1 : NewRollPerson = 1
                                                                        Case 1, 3 : NewRollPerson = 255
                                                                    End Select
                                                                    NewYpos = -NewYpos
                                                                End If
                                                            ' Facing 0 at -3 crosses to 3 (plus 6) and changes
                                                            ' row. At -1 it goes to 3 with a roll by row. At 1
                                                            ' it changes row. At 3 it goes to -1. Only -3 is not
                                                            ' turned. Example: (-1, 1) ends at (3, 1) with roll
                                                            ' 1.
                                                            Case 0
                                                                Select Case CurrentToDatePrototype.X(DancerNum)
                                                                    Case -3 : NewXpos = NewXpos + 6 : NewYpos = -NewYpos
                                                                    ' Example: facing 0 at (-1, -1) ends at (3, -1) with
                                                                    ' roll 255 and a turn.
                                                                    Case -1 : NewXpos = NewXpos + 4
                                                                        Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                            Case -1 : NewRollPerson = 255
                                                                            Case 1 : NewRollPerson = 1
                                                                        End Select
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    Case 1 : NewYpos = -NewYpos
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    ' 3 - 4 = -1, in the same row, turned, with Roll 0.
                                                                    Case 3 : NewXpos = NewXpos - 4
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    ' The even arm is empty, so a facing 0 dancer at an
                                                                    ' even X keeps its facing, position and Roll 0.
                                                                    Case -2, 0, 2
                                                                End Select
                                                            ' Facing 2 mirrors it: 3 crosses to -3 with a row
                                                            ' change, 1 goes to -3 with a roll by row, -1
                                                            ' changes row, and -3 goes to 1.
                                                            Case 2
                                                                Select Case CurrentToDatePrototype.X(DancerNum)
                                                                    ' -3 + 4 = 1, in the same row, turned, with Roll 0.
                                                                    Case -3 : NewXpos = NewXpos + 4
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    Case -1 : NewYpos = -NewYpos
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    ' Example: facing 2 at (1, 1) ends at (-3, 1) with
                                                                    ' roll 255 and a turn.
                                                                    Case 1 : NewXpos = NewXpos - 4
                                                                        Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                            Case -1 : NewRollPerson = 1
                                                                            Case 1 : NewRollPerson = 255
                                                                        End Select
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    ' 3 - 6 = -3 with a row change, no turn and Roll 0.
                                                                    Case 3 : NewXpos = NewXpos - 6 : NewYpos = -NewYpos
                                                                End Select
                                                        End Select
                                                        NewStateData.Facing(DancerNum) = NewFacingPerson
                                                        NewStateData.Roll(DancerNum) = NewRollPerson
                                                        NewStateData.Active(DancerNum) = True
                                                        NewStateData.X(DancerNum) = CShort(NewXpos)
                                                        NewStateData.Y(DancerNum) = CShort(NewYpos)
                                                    Next DancerNum

                                                ' Facing 1 in row Y = -1 swaps places within each
                                                ' half, -3 with -1 and 1 with 3. Only the centers
                                                ' roll, 255 from -1 and 1 from 1. Facing 1 in row Y
                                                ' = 1 changes row and keeps X, with the centers
                                                ' rolling the same way. Facing 3 uses the opposite
                                                ' rows and swapped roll values. Ends that do not
                                                ' roll keep Roll 0 and get no ExecuteRoll.
                                                Case 527 'WAVE OF FOUR.
                                                    ' This table has no GoTo, so for call 527 only the
                                                    ' shared-spot test can reject a combination.
                                                    For DancerNum = 1 To 8
                                                        NewFacingPerson = NewStateData.Facing(DancerNum)
                                                        NewRollPerson = 0
                                                        NewXpos = NewStateData.X(DancerNum)
                                                        NewYpos = NewStateData.Y(DancerNum)
                                                        Select Case NewFacingPerson
                                                            Case 1
                                                                Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                    Case -1
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            ' Example: facing 1 at (-3, -1) ends at (-1, -1)
                                                                            ' with Roll 0 and no turn; only the centers of this
                                                                            ' row are turned.
                                                                            Case -3 : NewXpos = -1
                                                                            Case -1 : NewXpos = -3
                                                                            Case 1 : NewXpos = 3
                                                                            Case 3 : NewXpos = 1
                                                                        End Select
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            ' Example: facing 1 at (-1, -1) ends at (-3, -1)
                                                                            ' with roll 255 and a turn.
                                                                            Case -1 : NewRollPerson = 255
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                            Case 1 : NewRollPerson = 1
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                        End Select
                                                                    Case 1
                                                                        ' Example: facing 1 at (1, 1) ends at (1, -1) with
                                                                        ' roll 1 and a turn, and facing 1 at (3, 1) ends at
                                                                        ' (3, -1) with no turn and Roll 0.
                                                                        NewYpos = -NewYpos
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -1 : NewRollPerson = 255
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                            Case 1 : NewRollPerson = 1
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                        End Select
                                                                    Case 0
                                                                End Select

                                                            Case 3
                                                                Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                    Case 1
                                                                        ' Example: facing 3 at (1, 1) ends at (3, 1) with
                                                                        ' roll 255 and a turn.
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -3 : NewXpos = -1
                                                                            Case -1 : NewXpos = -3
                                                                            Case 1 : NewXpos = 3
                                                                            Case 3 : NewXpos = 1
                                                                        End Select
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -1 : NewRollPerson = 1
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                            Case 1 : NewRollPerson = 255
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                        End Select
                                                                    Case -1
                                                                        ' Example: facing 3 at (-1, -1) ends at (-1, 1) with
                                                                        ' roll 1 and a turn.
                                                                        NewYpos = -NewYpos
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -1 : NewRollPerson = 1
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                            Case 1 : NewRollPerson = 255
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                        End Select
                                                                    Case 0
                                                                End Select

                                                            ' Facing 0 at -3 moves to -1. At -1 it changes row
                                                            ' with a roll by row. At 1 it moves to 3 with a roll
                                                            ' by row. At 3 it changes row. Example: (1, -1) ends
                                                            ' at (3, -1) with roll 1. Facing 2 is the mirror,
                                                            ' moving 3 to 1 and -1 to -3.
                                                            Case 0
                                                                Select Case CurrentToDatePrototype.X(DancerNum)
                                                                    ' The end at -3 moves to -1 in its own row with Roll
                                                                    ' 0 and no turn.
                                                                    Case -3 : NewXpos = -1
                                                                    Case -1 : NewYpos = -NewYpos
                                                                        ' Each row arm carries its own ExecuteRoll, so a
                                                                        ' facing 0 dancer at X = -1 and a Y other than -1 or
                                                                        ' 1 gets no roll and no turn.
                                                                        Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                            Case -1 : NewRollPerson = 1
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                            Case 1 : NewRollPerson = 255
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                        End Select
                                                                    Case 1 : NewXpos = 3
                                                                        Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                            Case -1 : NewRollPerson = 1
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                            Case 1 : NewRollPerson = 255
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                        End Select
                                                                    ' X = 3 changes row but keeps X, with Roll 0 and no
                                                                    ' turn.
                                                                    Case 3
                                                                        NewYpos = -NewYpos
                                                                    ' The even arm is empty, so a facing 0 dancer at an
                                                                    ' even X keeps its facing, position and Roll 0.
                                                                    Case -2, 0, 2
                                                                End Select

                                                            Case 2
                                                                Select Case CurrentToDatePrototype.X(DancerNum)
                                                                    Case 3 : NewXpos = 1
                                                                    Case 1 : NewYpos = -NewYpos
                                                                        ' Example: facing 2 at (1, 1) ends at (1, -1) with
                                                                        ' roll 1 and a turn.
                                                                        Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                            Case -1 : NewRollPerson = 255
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                            Case 1 : NewRollPerson = 1
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                        End Select
                                                                    Case -1 : NewXpos = -3
                                                                        ' Example: facing 2 at (-1, -1) ends at (-3, -1)
                                                                        ' with roll 255 and a turn.
                                                                        Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                            Case -1 : NewRollPerson = 255
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                            Case 1 : NewRollPerson = 1
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                        End Select
                                                                    ' The end at -3 changes row with Roll 0 and no turn.
                                                                    Case -3
                                                                        NewYpos = -NewYpos
                                                                End Select
                                                        End Select
                                                        NewStateData.Facing(DancerNum) = NewFacingPerson
                                                        NewStateData.Roll(DancerNum) = NewRollPerson
                                                        NewStateData.Active(DancerNum) = True
                                                        NewStateData.X(DancerNum) = CShort(NewXpos)
                                                        NewStateData.Y(DancerNum) = CShort(NewYpos)
                                                    Next DancerNum

                                                ' This is laid out like 527, but the centers pass
                                                ' their own roll value, 1 or 255, to ExecuteRoll
                                                ' instead of 73. The ends that move within row Y =
                                                ' -1 (facing 1) or Y = 1 (facing 3) also record a
                                                ' roll and are turned with 73.
                                                Case 633 'CENTER SWING THROUGH.
                                                    ' This table has no GoTo, so for call 633 only the
                                                    ' shared-spot test can reject a combination.
                                                    For DancerNum = 1 To 8
                                                        NewFacingPerson = NewStateData.Facing((DancerNum))
                                                        NewRollPerson = 0
                                                        NewXpos = NewStateData.X((DancerNum))
                                                        NewYpos = NewStateData.Y((DancerNum))
                                                        Select Case NewFacingPerson
                                                            Case 1
                                                                Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                    Case -1
                                                                        ' Example: facing 1 at (-3, -1) ends at (-1, -1)
                                                                        ' with roll 1 and a 73 turn, and at (-1, -1) ends at
                                                                        ' (-3, -1) with roll 255 and a 255 turn.
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            ' Three Selects on the same start X run in turn: the
                                                                            ' roll value, the new X, then the turn. None of them
                                                                            ' reads NewXpos, so their order does not change the
                                                                            ' result.
                                                                            Case -3, 1 : NewRollPerson = 1
                                                                            Case -1, 3 : NewRollPerson = 255
                                                                        End Select
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -3 : NewXpos = -1
                                                                            Case -1 : NewXpos = -3
                                                                            Case 1 : NewXpos = 3
                                                                            Case 3 : NewXpos = 1
                                                                        End Select
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            ' Ends are turned with 73 and centers with their own
                                                                            ' roll value, so the center at -1 passes 255 and the
                                                                            ' one at 1 passes 1.
                                                                            Case -3, 3 : ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                            Case -1 : ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 255)
                                                                            Case 1
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 1)
                                                                            ' An even X records no roll, keeps its X and is not
                                                                            ' turned.
                                                                            Case -2, 0, 2
                                                                        End Select
                                                                    Case 1
                                                                        ' Only the centers of this row get a roll value and
                                                                        ' a turn; the ends just change row with Roll 0.
                                                                        ' Example: facing 1 at (1, 1) ends at (1, -1) with
                                                                        ' roll 1, turned with 1.
                                                                        NewYpos = -NewYpos
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -1 : NewRollPerson = 255
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 255)
                                                                            Case 1 : NewRollPerson = 1
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 1)
                                                                        End Select
                                                                    Case 0
                                                                End Select

                                                            Case 3
                                                                Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                    Case 1
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            ' Example: facing 3 at (-3, 1) ends at (-1, 1) with
                                                                            ' roll 255 and a turn using 73.
                                                                            Case -3, 1 : NewRollPerson = 255
                                                                            Case -1, 3 : NewRollPerson = 1
                                                                        End Select
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -3 : NewXpos = -1
                                                                            Case -1 : NewXpos = -3
                                                                            Case 1 : NewXpos = 3
                                                                            Case 3 : NewXpos = 1
                                                                        End Select
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -3, 3 : ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                            Case -1 : ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 1)
                                                                            Case 1
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 255)
                                                                            Case -2, 0, 2
                                                                        End Select
                                                                    Case -1
                                                                        NewYpos = -NewYpos
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            ' Example: facing 3 at (-1, -1) ends at (-1, 1) with
                                                                            ' roll 1, turned with 1.
                                                                            Case -1 : NewRollPerson = 1
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 1)
                                                                            Case 1 : NewRollPerson = 255
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 255)
                                                                        End Select
                                                                    Case 0
                                                                End Select

                                                            ' Facing 0 at -3 moves to -1 unturned. At -1 it
                                                            ' changes row, at 1 it moves to 3, and at 3 it
                                                            ' changes row and is turned with 73. Every branch
                                                            ' except -3 records a roll, 1 from Y = -1 and 255
                                                            ' from Y = 1.
                                                            Case 0
                                                                Select Case CurrentToDatePrototype.X(DancerNum)
                                                                    ' The end at -3 moves to -1 in its own row with Roll
                                                                    ' 0 and no turn.
                                                                    Case -3
                                                                        NewXpos = -1
                                                                    Case -1 : NewYpos = -NewYpos
                                                                        Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                            Case -1 : NewRollPerson = 1
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 1)
                                                                            Case 1 : NewRollPerson = 255
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 255)
                                                                        End Select
                                                                    ' Example: facing 0 at (1, -1) ends at (3, -1) with
                                                                    ' roll 1, turned with 1.
                                                                    Case 1 : NewXpos = 3
                                                                        Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                            Case -1 : NewRollPerson = 1
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 1)
                                                                            Case 1 : NewRollPerson = 255
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 255)
                                                                        End Select
                                                                    Case 3
                                                                        ' Example: facing 0 at (3, 1) ends at (3, -1) with
                                                                        ' roll 255 and a turn using 73.
                                                                        NewYpos = -NewYpos
                                                                        Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                            Case -1 : NewRollPerson = 1
                                                                            Case 1 : NewRollPerson = 255
                                                                        End Select
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    Case -2, 0, 2
                                                                End Select

                                                            ' Facing 2 mirrors it, with rolls of 255 from Y = -1
                                                            ' and 1 from Y = 1, and X = 3 moving to 1 unturned.
                                                            Case 2
                                                                Select Case CurrentToDatePrototype.X(DancerNum)
                                                                    ' The end at 3 moves to 1 in its own row with Roll 0
                                                                    ' and no turn.
                                                                    Case 3 : NewXpos = 1
                                                                    Case 1 : NewYpos = -NewYpos
                                                                        Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                            Case -1 : NewRollPerson = 255
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 255)
                                                                            Case 1 : NewRollPerson = 1
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 1)
                                                                        End Select
                                                                    ' Example: facing 2 at (-1, 1) ends at (-3, 1) with
                                                                    ' roll 1, turned with 1.
                                                                    Case -1 : NewXpos = -3
                                                                        Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                            Case -1 : NewRollPerson = 255
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 255)
                                                                            Case 1 : NewRollPerson = 1
                                                                                ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 1)
                                                                        End Select
                                                                    Case -3
                                                                        ' Example: facing 2 at (-3, -1) ends at (-3, 1) with
                                                                        ' roll 255 and a turn using 73.
                                                                        NewYpos = -NewYpos
                                                                        Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                            Case -1 : NewRollPerson = 255
                                                                            Case 1 : NewRollPerson = 1
                                                                        End Select
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                End Select
                                                        End Select
                                                        NewStateData.Facing(DancerNum) = NewFacingPerson
                                                        NewStateData.Roll(DancerNum) = NewRollPerson
                                                        NewStateData.Active(DancerNum) = True
                                                        NewStateData.X(DancerNum) = CShort(NewXpos)
                                                        NewStateData.Y(DancerNum) = CShort(NewYpos)
                                                    Next DancerNum

                                                Case 899 'OUTSWING THE DEAL. NOTE that this one in choreo should be 391 to Bihand.
                                                    ' This table has no GoTo, so for call 899 no spot
                                                    ' rejects a combination; only the shared-spot test
                                                    ' can.
                                                    For DancerNum = 1 To 8
                                                        NewFacingPerson = NewStateData.Facing(DancerNum)
                                                        NewRollPerson = 0
                                                        NewXpos = NewStateData.X(DancerNum)
                                                        NewYpos = NewStateData.Y(DancerNum)
                                                        Select Case NewFacingPerson
                                                            ' Facing 1 in row Y = -1 maps X -3 to -1, -1 to 3, 1
                                                            ' to -3 and 3 to 1 with a roll by half. In row Y = 1
                                                            ' it changes row, the centers mirroring X, with no
                                                            ' turn. Facing 3 is the same with the rows exchanged
                                                            ' and the roll values swapped.
                                                            Case 1
                                                                Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                    Case -1
                                                                        ' Example: facing 1 at (1, -1) ends at (-3, -1) with
                                                                        ' roll 255 and a turn.
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -3, -1 : NewRollPerson = 1
                                                                            Case 1, 3 : NewRollPerson = 255
                                                                        End Select
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -3 : NewXpos = -1
                                                                            Case -1 : NewXpos = 3
                                                                            Case 1 : NewXpos = -3
                                                                            Case 3 : NewXpos = 1
                                                                        End Select
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    Case 1
                                                                        ' Example: facing 1 at (-3, 1) ends at (-3, -1) and
                                                                        ' facing 1 at (1, 1) ends at (-1, -1), both with
                                                                        ' Roll 0 and no turn.
                                                                        NewYpos = -NewYpos
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -1, 1 : NewXpos = -NewXpos
                                                                        End Select
                                                                    Case 0
                                                                End Select
                                                            Case 3
                                                                Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                    Case 1
                                                                        ' Example: facing 3 at (-1, 1) ends at (3, 1) with
                                                                        ' roll 255 and a turn.
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -3, -1 : NewRollPerson = 255
                                                                            Case 1, 3 : NewRollPerson = 1
                                                                        End Select
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -3 : NewXpos = -1
                                                                            Case -1 : NewXpos = 3
                                                                            Case 1 : NewXpos = -3
                                                                            Case 3 : NewXpos = 1
                                                                        End Select
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    Case -1
                                                                        NewYpos = -NewYpos
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -1, 1 : NewXpos = -NewXpos
                                                                        End Select
                                                                    Case 0
                                                                End Select
                                                            ' Facing 0 at X = 3 changes row with a roll by row.
                                                            ' The others step 2 right, and only the centers
                                                            ' change row: (-3, 1) goes to (-1, 1), and (1, 1)
                                                            ' goes to (3, -1). Facing 2 mirrors this from X =
                                                            ' -3.
                                                            Case 0
                                                                ' Example: facing 0 at (3, 1) ends at (3, -1) with
                                                                ' roll 255 and a turn.
                                                                If CurrentToDatePrototype.X(DancerNum) = 3 Then
                                                                    Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                        Case -1 : NewRollPerson = 1
                                                                        Case 1 : NewRollPerson = 255
                                                                    End Select
                                                                    NewYpos = -NewYpos
                                                                    ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                Else
                                                                    ' Every X other than 3 moves 2 to the right, even
                                                                    ' values included, with Roll 0 and no turn; an X of
                                                                    ' 2 would land on 4.
                                                                    NewXpos = NewXpos + 2
                                                                    Select Case CurrentToDatePrototype.X(DancerNum)
                                                                        Case -1, 1 : NewYpos = -NewYpos
                                                                    End Select
                                                                End If
                                                            Case 2
                                                                ' Example: facing 2 at (-3, -1) ends at (-3, 1) with
                                                                ' roll 255 and a turn.
                                                                If CurrentToDatePrototype.X(DancerNum) = -3 Then
                                                                    Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                        Case -1 : NewRollPerson = 255
                                                                        Case 1 : NewRollPerson = 1
                                                                    End Select
                                                                    NewYpos = -NewYpos
                                                                    ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                Else
                                                                    ' Example: facing 2 at (-1, 1) ends at (-3, -1), and
                                                                    ' facing 2 at (3, 1) ends at (1, 1), both with Roll
                                                                    ' 0 and no turn.
                                                                    NewXpos = NewXpos - 2
                                                                    Select Case CurrentToDatePrototype.X(DancerNum)
                                                                        Case -1, 1 : NewYpos = -NewYpos
                                                                    End Select
                                                                End If
                                                        End Select
                                                        NewStateData.Facing(DancerNum) = NewFacingPerson
                                                        NewStateData.Roll(DancerNum) = NewRollPerson
                                                        NewStateData.Active(DancerNum) = True
                                                        NewStateData.X(DancerNum) = CShort(NewXpos)
                                                        NewStateData.Y(DancerNum) = CShort(NewYpos)
                                                    Next DancerNum

                                                ' Facing 0 is accepted only at X = -3 or -1, and
                                                ' facing 2 only at X = 3 or 1. Any other spot,
                                                ' including even X, rejects the combination.
                                                Case 526 'WORLD'S WORST CENTER ROLL TO A LINE.
                                                    For DancerNum = 1 To 8
                                                        NewFacingPerson = NewStateData.Facing(DancerNum)
                                                        NewRollPerson = 0
                                                        NewXpos = NewStateData.X(DancerNum)
                                                        NewYpos = NewStateData.Y(DancerNum)
                                                        Select Case NewFacingPerson
                                                            ' Facing 1 in row Y = -1 maps -3 to 1, -1 to -3, 1
                                                            ' to 3 and 3 to -1, rolling 1 from -3 and 1 and 255
                                                            ' from -1 and 3. In row Y = 1 it changes row, the
                                                            ' centers mirroring X.
                                                            Case 1
                                                                Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                    Case -1
                                                                        ' Example: facing 1 at (-1, -1) ends at (-3, -1)
                                                                        ' with roll 255 and a turn.
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -3, 1 : NewRollPerson = 1
                                                                            Case -1, 3 : NewRollPerson = 255
                                                                        End Select
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -3 : NewXpos = 1
                                                                            Case -1 : NewXpos = -3
                                                                            Case 1 : NewXpos = 3
                                                                            Case 3 : NewXpos = -1
                                                                        End Select
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    Case 1
                                                                        ' Example: facing 1 at (3, 1) ends at (3, -1), and
                                                                        ' facing 1 at (-1, 1) ends at (1, -1), both with
                                                                        ' Roll 0 and no turn.
                                                                        NewYpos = -NewYpos
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -1, 1 : NewXpos = -NewXpos
                                                                        End Select
                                                                    Case 0
                                                                End Select

                                                            Case 3
                                                                Select Case CurrentToDatePrototype.Y(DancerNum)
                                                                    Case 1
                                                                        ' Example: facing 3 at (1, 1) ends at (3, 1) with
                                                                        ' roll 255 and a turn.
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -3, 1 : NewRollPerson = 255
                                                                            Case -1, 3 : NewRollPerson = 1
                                                                        End Select
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -3 : NewXpos = 1
                                                                            Case -1 : NewXpos = -3
                                                                            Case 1 : NewXpos = 3
                                                                            Case 3 : NewXpos = -1
                                                                        End Select
                                                                        ProcessIntrinsic.ExecuteRoll(NewFacingPerson, 73)
                                                                    Case -1
                                                                        NewYpos = -NewYpos
                                                                        Select Case CurrentToDatePrototype.X(DancerNum)
                                                                            Case -1, 1 : NewXpos = -NewXpos
                                                                        End Select
                                                                    Case 0
                                                                End Select

                                                            ' Facing 0 at -3 moves to -1 in its row, and at -1
                                                            ' it moves to 1 and changes row, with no roll.
                                                            ' Example: (-1, 1) ends at (1, -1).
                                                            Case 0
                                                                Select Case CurrentToDatePrototype.X(DancerNum)
                                                                    Case -3 : NewXpos = -1
                                                                    Case -1 : NewXpos = 1
                                                                        NewYpos = -NewYpos
                                                                    ' Case Else rejects every spot except -3 and -1,
                                                                    ' including X = 1, X = 3 and even values.
                                                                    Case Else : GoTo NextConfiguration
                                                                End Select

                                                            Case 2
                                                                Select Case CurrentToDatePrototype.X(DancerNum)
                                                                    ' Example: facing 2 at (3, -1) ends at (1, -1), and
                                                                    ' facing 2 at (1, 1) ends at (-1, -1), both with
                                                                    ' Roll 0 and no turn.
                                                                    Case 3 : NewXpos = 1
                                                                    Case 1 : NewXpos = -1
                                                                        NewYpos = -NewYpos
                                                                    Case Else : GoTo NextConfiguration
                                                                End Select
                                                        End Select
                                                        NewStateData.Facing(DancerNum) = NewFacingPerson
                                                        NewStateData.Roll(DancerNum) = NewRollPerson
                                                        NewStateData.Active(DancerNum) = True
                                                        NewStateData.X(DancerNum) = CShort(NewXpos)
                                                        NewStateData.Y(DancerNum) = CShort(NewYpos)
                                                    Next DancerNum
                                            End Select
                                            ' A layout in which two dancers share a spot is
                                            ' rejected here, and the search moves on to the next
                                            ' facing combination. Only a layout with every dancer
                                            ' on a different spot gets past this test.
                                            If StateDataRoutinesX.StateDataDancersAreOnSameSpot(NewStateData) Then
                                                If Not StateDataRoutinesX.StateDataDancersAreOnSameSpot(NewStateData) Then
                                                    AdjustPhantomsToEmptySpots(CurrentToDatePrototype, NewStateData)
                                                Else
                                                    GoTo NextConfiguration
                                                End If
                                            End If

                                            ' The answer is the first combination, in loop order,
                                            ' whose table run finishes without a GoTo and whose
                                            ' layout passes the spot test. Later combinations are
                                            ' never tried.
                                            FoundFlag = True
                                            'WE NOW WANT TO CONVERT THE CALL BACK INTO THE ORIGINAL FORMATION.
                                            If Not Square Then StateDataRoutinesX.StateDataConvertByRotating(NewStateData, False)

                                            ' The debug output receives NewStateData after the
                                            ' rotation back, so it shows the result in the
                                            ' caller's orientation.
                                            If ECR.DebugFlag Then
                                                If FoundFlag Then ExecDebug.ExecDebugOne("Extrapolate2x4To2x4Call", ECR, XeqMask, NewStateData, "Extrapolate2x4To2x4Call", 3)
                                            End If
                                            ' This leaves all eight loops at once, and the call
                                            ' stack is popped at ExitTheProc.
                                            GoTo ExitTheProc
' Every rejection lands here and advances the innermost loop, which is dancer 8's facing. When
' that range runs out, the next outer dancer's facing steps, so the whole product of ranges is
' walked in order.
NextConfiguration:
                                        Next FacingPerson8
                                    Next FacingPerson7
                                Next FacingPerson6
                            Next FacingPerson5
                        Next FacingPerson4
                    Next FacingPerson3
                Next FacingPerson2
            Next FacingPerson1

        Catch excp As System.Exception
            ' Any exception is reported and not rethrown, and control falls through to
            ' ExitTheProc. FoundFlag keeps whatever value it had, and NewStateData may be partly
            ' written.
            ExceptionRout.ExceptionMessage(excp, "")
        End Try
' When the loops run out without an accepted combination, control arrives here with FoundFlag
' False. If any combination ran, NewStateData holds the last one tried: possibly only partly
' written, and still in the rotated frame for a vertical layout. Callers must therefore rely on
' FoundFlag rather than on NewStateData.
ExitTheProc:
        ExecuteCall1X.CallStackPop("Extrapolate2x4To2x4Call")
    End Sub

    ''' <summary>
    ''' This moves entries whose Sex is -1 onto spots of OldStateData that no other dancer's new
    ''' position occupies, in index order, and sets their facing to 255. Entries with any other Sex
    ''' are not moved.
    ''' </summary>
    Private Sub AdjustPhantomsToEmptySpots(ByRef OldStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord)
        Try
            Dim DancerNum As Integer
            Dim DancerNum1 As Integer
            Dim NDancer As Integer
            Dim NumAssigned As Integer
            ' OldFoundStatus(k) is True when old spot k is taken, either by a dancer whose new
            ' position matches it or by a Sex -1 entry already placed there.
            Dim OldFoundStatus() As Boolean
            Dim OldXposa() As Integer
            Dim OldYposa() As Integer
            Dim XposA As Integer
            Dim YposA As Integer

            ' The spot arrays are sized from OldStateData.NDancer, while the dancers below are
            ' walked by NewStateData.NDancer.
            NDancer = OldStateData.NDancer
            ' ReDim to NDancer gives indexes 0..NDancer, and slot 0 is unused.
            ReDim OldFoundStatus(NDancer)
            ReDim OldXposa(NDancer)
            ReDim OldYposa(NDancer)
            ' Slots 1 to NDancer are cleared and filled before either pass, so both passes share
            ' one set of marks.
            For DancerNum = 1 To NDancer
                OldFoundStatus(DancerNum) = False
                OldXposa(DancerNum) = OldStateData.X((DancerNum))
                OldYposa(DancerNum) = OldStateData.Y((DancerNum))
            Next DancerNum
            NumAssigned = 0
            ' The first pass must finish before the second starts, so every other dancer's landing
            ' spot is marked before any Sex -1 entry picks one. In a single merged loop, an entry
            ' could take a spot that a later dancer then lands on.
            For DancerNum = 1 To NewStateData.NDancer
                ' In the first pass, each entry whose Sex is not -1 marks the first old spot with
                ' the same X and Y. The match does not check OldFoundStatus, so two dancers on one
                ' spot both mark the same entry. A dancer whose new spot matches no old spot marks
                ' nothing.
                If NewStateData.Sex((DancerNum)) <> -1 Then
                    XposA = NewStateData.X((DancerNum))
                    ' DancerNum1 is reset to 0 for each dancer, and the While adds 1 before
                    ' reading, so the search covers old spots 1 to NDancer.
                    YposA = NewStateData.Y(DancerNum) : DancerNum1 = 0
                    While DancerNum1 < NDancer
                        DancerNum1 += 1
                        ' A match needs both X and Y to be equal. A dancer that ends off the old
                        ' spots, for example at Y = 3, marks nothing, which leaves one more old
                        ' spot free for the second pass.
                        If XposA = OldStateData.X(DancerNum1) AndAlso YposA = OldStateData.Y(DancerNum1) Then
                            OldFoundStatus(DancerNum1) = True
                            NumAssigned += 1
                            ' The search stops at the first match, so one dancer marks at most one
                            ' spot.
                            GoTo FoundOne
                        End If
                    End While
' Reached either by the GoTo after a match or by the While ending without one; in both cases the
' If closes and the next dancer follows.
FoundOne:
                End If
            Next DancerNum
            For DancerNum = 1 To NewStateData.NDancer
                ' In the second pass, each entry whose Sex is -1 takes the lowest-numbered
                ' unmarked old spot and marks it, so no two of them get the same spot. When none
                ' is left, the entry keeps its position and facing. Example: with real dancers
                ' landing on old spots 2, 3, 5, 6, 7 and 8, the first such entry goes to spot 1
                ' and the second to spot 4.
                If NewStateData.Sex((DancerNum)) = -1 Then
                    DancerNum1 = 0
                    While DancerNum1 < NDancer
                        DancerNum1 += 1
                        If Not OldFoundStatus(DancerNum1) Then
                            OldFoundStatus(DancerNum1) = True
                            ' The entry takes only X and Y from the old spot; its facing is then
                            ' set to 255, not copied from the old layout.
                            NewStateData.X((DancerNum)) = OldStateData.X(DancerNum1)
                            NewStateData.Y((DancerNum)) = OldStateData.Y(DancerNum1)
                            NewStateData.Facing(DancerNum) = 255
                            GoTo FilledIn
                        End If
                    End While
                End If
' The label sits before Next, so after placing one entry the loop continues with the next dancer.
FilledIn:
            Next DancerNum

        Catch excp As System.Exception
            ' Errors are reported and swallowed, and entries already moved stay moved.
            ExceptionRout.ExceptionMessage(excp, "")
        End Try
    End Sub
End Module
