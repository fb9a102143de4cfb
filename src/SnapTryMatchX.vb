Option Strict Off
Option Explicit On
''' <summary>
''' Decides whether one snapshot record applies to the current state, using its flags, its handle
''' list and a formation comparison. When it does, it builds the resulting state. Exact and fuzzy
''' results are kept as best-so-far values across calls.
''' </summary>
Module SnapTryMatchX

    'SnapTryMatchX.bas - All the routines that determine if the snapshot database
    '                    record pointed to by IRec4 match the passed state data

    Public Sub SnapTryMatch(ByVal IRec4 As Integer, ByRef SnapshotMasterId As Integer, ByRef Handl() As Short, ByRef NHandl As Integer, ByRef CurStateData As StateDataRecord, ByRef NewStateData As StateDataRecord, ByVal FormSymmetricFlag As Boolean, ByRef NHandlesMatched As Integer, ByRef ExactMatchFlag As Boolean, ByRef FuzzyMatchFlag As Boolean, ByRef FuzzyNDancer As Integer, ByRef ExactPriority As Short, ByRef FuzzyPriority As Short, ByRef LargestMatch As Integer, ByVal OptionMask As Short, ByVal XeqMask As XEQ)

        '////----////----////----////----////----////----////----////----////
        '
        'This procedure will match every database record for every possible
        'rotation of the current state data record.
        '
        'If a match is found, the record pointed to by IRec4 is analyzed.  If
        'the current formation is a starter formation, or if the record at IRec4
        'contains a starter formation, then compare the current formation to the
        'starter formation found at IRec4.  A match is found when the formations
        'are equal.  Unequal formation at this point prevents the procedure from
        'sucessfully matching the formation in the database.  Equality is only
        'with respect to formation -- it is ok if the handle numbers are
        'different at this point.  Even if the formations are equal, there may
        'be a reason not to consider this record as a match.  If a reason is
        'found, no match occurs.  The reasons are:
        '
        '     1.  "Ripple" people (people marked as lines that turn into
        '         columns!).  A database record can match a formation...but the
        '         ripple flag actually tells which two people we want to
        '         ripple.  Therefore, the formation in the database must
        '         exactly match the current formation or you will not know
        '         which people to ripple.
        '
        '     2.  Partial stars (partstar and ripple only!).  The same example
        '         can be applied to partial stars.
        '
        '     3.  "Hand sex matters".  Some calls, like left-trade-right paired
        '         trade are hand dependent.  These calls can occur from a
        '         variety of formations.  Since hand sex matters here you must
        '         know what sex each dancer is.
        '
        '     4.  "There are effects of hourglass centers or ends".  Some calls
        '         change the handedness of such people and they must be matched
        '         based on starter formation.  This removes any ambiguity in
        '         resolving the final formation.
        '
        '     5.  "The call rotates everyone NOT a specific roll by one".  In
        '         practice, this means that the call rotates everyone except
        '         one person of a particular sex.  In this case, there are
        '         still two choices of handedness for the rest of the people,
        '         so the formation, while unknown, still isn't ambiguous.
        '
        '////----////----////----////----////----////----////----////----////

        Dim DepFlags As DepFlagsType
        Dim RotCw As Boolean
        Dim HandlesArePartFlag As Boolean
        Dim SequenceOkFlag As Boolean
        Dim Ans4 As Boolean
        Dim REPart4 As Integer
        Dim TryRotCw As Short
        Dim IHand(20) As Short
        Dim HandleListMatch As Boolean
        Dim I As Integer
        Dim H As Integer
        Dim P As Integer
        Dim J As Integer
        Dim IDbRec4 As Integer
        Dim Tries As Integer
        Dim MaxTries As Integer
        Dim NMatched As Integer
        Dim TempNDancer As Integer
        Dim NRot As Integer
        Dim SaveStarNumber As Integer
        Dim Best(16) As Integer
        Dim Indexes(16) As Integer
        Dim offsetCw As Short
        Dim SexDependentFlag As Boolean
        Dim BeauCoupFlag As Boolean
        Dim SnapData As SnapDataRecord
        Dim DefaultStateData As StateDataRecord
        Dim TempStateData As StateDataRecord
        Dim ValidInStateData As Boolean
        Dim snapRec As SnapshotRecord
        Dim GoHomeFlag As Boolean

        Try

            ' Only these three outputs are reset on each call. ExactPriority, FuzzyPriority,
            ' FuzzyNDancer and LargestMatch carry the best so far from earlier records, so the
            ' caller sets them before the first record.
            ExactMatchFlag = False
            FuzzyMatchFlag = False
            NHandlesMatched = 0

            ' Get the snapshot record to be tested.  We want to consider matches
            ' with records with a matching number of people.

            snapRec = SnapshotRecordRead(SnapDbFile, IRec4)
            ' Set before any test, so it reports this record even when the record is then
            ' rejected.
            SnapshotMasterId = snapRec.MasterUniqueId

            ' Added 22 Sep 2012
            ' Added ability to lock out the database setup lines used for finding
            ' starters when the caller is a degenerative setup engine.
            ' That is, we shouldn't find a starter formation of two people facing
            ' each other for pair compaction...but this could find
            ' starters for "safety" of a setup...which goes against the intended
            ' purpose for setup lines
            '

            If (snapRec.FlagMask And 4) <> 0 Then
                ' Records flagged as deleted (the same bit the sort drops) never match.
                ValidInStateData = False
            Else
                ValidInStateData = (snapRec.NPosition = CurStateData.NDancer)
            End If

            ' These three MasterUniqueId values are rejected only when NO_DEGENERATIVE is set.
            If (XeqMask And XEQ.NO_DEGENERATIVE) <> 0 Then ValidInStateData = ValidInStateData And (snapRec.MasterUniqueId <> 183 And snapRec.MasterUniqueId <> 19233 And snapRec.MasterUniqueId <> 55664)

            ' Separate the formations in the database by the orig # of dancers.
            ' Match is determined on two criteria:
            '
            '    1.  # people in the formation
            '    2.  # of people who started in the formation.

            If (ValidInStateData) Then
                ' With bit 32 set, the record's position count is checked against the original
                ' dancer count instead. Example: OrigNDancer 16 requires 8 positions, while 12
                ' requires 12.
                If (snapRec.FlagMask And 32) <> 0 Then
                    If CurStateData.OrigNDancer = 16 Then  'earlier versions contained a bug where a select group from an original 8 People still redorded 16 People
                        TempNDancer = 8
                    Else
                        TempNDancer = CurStateData.OrigNDancer
                    End If
                    ValidInStateData = (snapRec.NPosition = TempNDancer)
                End If
            End If

            ' Adding determine hands on hex flags if necessary.

            If (ValidInStateData) Then
                ' The hex bit must agree both ways. A flagged record matches only hex states, and
                ' an unflagged one only non-hex states.
                If (snapRec.FlagMask And 1024) <> 0 Then
                    ValidInStateData = CurStateData.HexFlag
                Else
                    ValidInStateData = (Not CurStateData.HexFlag)
                End If
            End If

            If ValidInStateData Then
                If (XeqMask And XEQ.NO_SAME_SPOT) <> 0 Then
                    If (snapRec.Priority = 2) Then   '3 Oct 2010
                        ValidInStateData = False
                    End If
                End If
            End If

            ' OptionMask bit 2 excludes records that carry bit 8192.
            If (OptionMask And 2) <> 0 Then
                If (snapRec.FlagMask And 8192) <> 0 Then
                    ValidInStateData = False
                End If
            End If

            If Not ValidInStateData Then Exit Sub

            ' Updated only for records that pass every filter above.
            SnapLastRecProcessed4 = IRec4
            '
            ' extract the handle list from this element

            Call SnapRecExtractHandleList(snapRec, REPart4, IHand)
            HandleListMatch = True
            I = 0
            ' Compares the handle lists slot by slot, stopping at the first difference, at NHandl
            ' or at slot 20. When the record's own list has ended there (the slot holds 0), the
            ' number of agreeing slots can still raise LargestMatch even though the record fails.
            Do While (HandleListMatch And I < NHandl And I < 20)
                I = I + 1
                If (Handl(I) <> IHand(I)) Then
                    HandleListMatch = False
                    If (IHand(I) = 0) Then
                        If I - 1 > LargestMatch Then LargestMatch = CShort(I - 1)
                    End If
                End If
            Loop
            NHandlesMatched = CShort(I - 1)
            If HandleListMatch Then NHandlesMatched = I
            ' Only 20 slots are held and compared, so a longer list never matches.
            If NHandl > 20 Then HandleListMatch = False
            If Not HandleListMatch Then Exit Sub
            ' This marks this as a candidate and finer details are considered
            '

            If NHandlesMatched > LargestMatch Then LargestMatch = NHandlesMatched
            ' A record whose list agrees but is longer than NHandl has already raised LargestMatch
            ' above. Only an equal length goes on to the formation test.
            If (NHandl <> snapRec.NHandl) Then Exit Sub

            ' we are now are about to start numerically consuming processor resources.
            ' The following code is executed only when the handle list sequnce matches
            ' one of the pre computed handle list sequensces desired.
            ' first extract the data and state information from this record
            '
            SnapData = SnapRecToSnapData(snapRec)

            ' 25 Mar 2013 - changed this to use the flag setting
            ' (all previously saved data will contain a zero here).
            SexDependentFlag = (snapRec.FlagMask And 16) <> 0 And (OptionMask And 8) = 0

            ' this function gets all of the flags in one call
            MeGetDepFlags(Handl, NHandl, snapRec, DepFlags)

            ' Pass 1 (TryRotCw = 1) yields an exact match and pass 2 (TryRotCw = 0) a fuzzy one.
            ' OptionMask bit 1 or record bit 4096 allows only pass 1.
            If ((OptionMask And 1) <> 0) Then
                NRot = 1
            Else
                If (snapRec.FlagMask And 4096) <> 0 Then
                    NRot = 1
                Else
                    NRot = 2
                End If
            End If
            I = 0
            Do While I < NRot
                I = I + 1
                If (I = 1) Then
                    TryRotCw = 1
                Else
                    TryRotCw = 0
                End If
                ' Keeps the caller's FuzzyNDancer so that a fuzzy candidate losing on priority can
                ' put it back.
                SaveStarNumber = FuzzyNDancer  'the value preset into fuzzydancer
                ' Best maps each current dancer to a record position; it is read later when
                ' building the new state.
                Call SnapDataCompareWithStateData(SnapData, CurStateData, DepFlags, SexDependentFlag, FormSymmetricFlag, Best, Ans4, RotCw, FuzzyNDancer, TryRotCw, XeqMask)
                If (Ans4) Then
                    If (NRot = 2) Then
                        ' A four-dancer star matched with a FuzzyNDancer of 2 is refused.
                        If (CurStateData.NDancer = 4) Then
                            If FormationIsStar(CurStateData) Then
                                If (FuzzyNDancer = 2) Then
                                    Ans4 = False
                                End If
                            End If
                        End If
                        If (HandlesArePartFlag) Then
                            If (FuzzyNDancer > 2) Then
                                Ans4 = False
                            End If
                        End If
                    End If
                End If

                If Ans4 Then
                    ' Priority 2 records need a positive couple number on every dancer.
                    If (snapRec.Priority = 2) Then   '29 Aug 2005
                        For P = 1 To CurStateData.NDancer
                            If (CurStateData.Couple(P) <= 0) Then
                                Ans4 = False
                            End If
                        Next P
                    End If
                End If


                ' at this point, we know if a match has occured.  If so, we want to
                ' determine if this match is an exact match (same priority), or if
                ' we have a match at a different priority (different # of people).
                ' If we already have an exact match, then don't consider any more
                ' fuzzy matches (matches at a different priority).


                If Ans4 Then  'The inner and outer database records possibly match
                    ' A lower priority number is better, and an equal one keeps the earlier
                    ' record. Example: with ExactPriority 3, a priority 2 record wins and sets it
                    ' to 2, and another priority 2 record then loses.
                    If (I = 1) Then
                        'ExactPriority is the main "answer match" priority

                        If ExactPriority <= snapRec.Priority Then
                            'There is already a better exact match
                            Ans4 = False
                        Else
                            ExactPriority = snapRec.Priority
                            ExactMatchFlag = True
                        End If
                    Else  'possible fuzzy match

                        ' A fuzzy match with fewer dancers than before is compared against 5555
                        ' instead of the earlier fuzzy priority, so the earlier priority no longer
                        ' blocks it.
                        If (FuzzyNDancer < SaveStarNumber) Then
                            FuzzyPriority = 5555
                        End If
                        If (FuzzyPriority <= snapRec.Priority) Then 'there is already a better alternate match
                            Ans4 = False
                            FuzzyNDancer = SaveStarNumber
                        Else  'This new alternate match is the best one so far
                            FuzzyPriority = snapRec.Priority
                            FuzzyMatchFlag = True
                        End If

                    End If
                    ' Once the comparison succeeds no further pass runs, even if the priority test
                    ' has just refused the match.
                    I = NRot
                Else
                    HandlesArePartFlag = False
                    If snapRec.NPosition = 4 Then
                        TempStateData = SnapRecToStateData(snapRec, EnumBeforeAfter.BEFORE)
                        If FormationIsDiamond(TempStateData) Then
                            HandlesArePartFlag = True
                        ElseIf FormationIsZ(TempStateData) Then
                            HandlesArePartFlag = True
                        End If
                    End If
                End If
            Loop
            '
            If Ans4 Then
                ' Runs only when the last pass both matched and won on priority. Dancers keep
                ' their current data except where the record's after-positions replace it below.
                NewStateData = DatabaseCsdsX.CopyOfStateDataRecord(CurStateData)
                '
                '   Bring the new state data record up to date.
                '
                For H = 1 To NewStateData.NDancer
                    I = Best(H)
                    NewStateData.X(H) = SnapData.AftX(I)
                    NewStateData.Y(H) = SnapData.AftY(I)
                    NewStateData.HexCcwRot(H) = SnapData.AftHexCcwRot(I)
                    NewStateData.Active(H) = SnapData.AftActive(I)
                    If (NewStateData.Active(H)) Then
                        ' 146 keeps the current roll. 2 and 254 keep a current roll of 1 or 255
                        ' and otherwise force 1 or 255 respectively. Any other value is copied.
                        Select Case SnapData.AftRoll(I)
                            Case 146
                                'Leave the roll alone.
                            Case 2
                                'Undefined rolls.  9 Dec 99
                                Select Case NewStateData.Roll(H)
                                    Case 1, 255
                                        'Leave the roll the way it is.
                                    Case Else
                                        NewStateData.Roll(H) = 1
                                End Select
                            Case 254
                                'Undefined rolls.  9 Dec 99
                                Select Case NewStateData.Roll(H)
                                    Case 1, 255
                                        'Leave the roll the way it is.
                                    Case Else
                                        NewStateData.Roll(H) = 255
                                End Select
                            Case Else
                                NewStateData.Roll(H) = SnapData.AftRoll(I)
                        End Select
                    Else
                        ' For inactive dancers only 1 or 255 is copied; any other value leaves the
                        ' roll as it was.
                        Select Case SnapData.AftRoll(I)
                            Case 1, 255
                                NewStateData.Roll(H) = SnapData.AftRoll(I)
                            Case Else
                                'Should never happen.
                        End Select
                    End If
                    'Check for change in facing direction.
                    Select Case SnapData.AftFacing(I)
                        ' These three facing codes leave the current facing in place.
                        Case 253, 254, 255
                            'Facing direction unknown - don't update.
                        Case Else
                            NewStateData.Facing(H) = SnapData.AftFacing(I)
                    End Select
                Next H
                '
                offsetCw = 0
                ' Bit 2 gives -1 and bit 256 gives +1, and bit 2 wins when both are set. A
                ' clockwise match flips the sign, so bit 256 with RotCw adds -1.
                If (snapRec.FlagMask And 2) <> 0 Then
                    offsetCw = -1
                ElseIf (snapRec.FlagMask And 256) <> 0 Then
                    offsetCw = 1
                End If
                If (RotCw) Then offsetCw = (-offsetCw)
                NewStateData.RotationValue += offsetCw
                ' Overwritten on every match, not only when bit 512 is set.
                NewStateData.CircularFlag = CBool((snapRec.FlagMask And 512) <> 0)

                GoHomeFlag = False
                ' The list counts as ending in a go-home when its last handle is one, or when its
                ' last two handles are 2096 then 1508. The NHandl > 1 test keeps the index at 1 or
                ' above.
                If PARSROUTX.HandleIsGoHome(IHand(snapRec.NHandl)) Then
                    GoHomeFlag = True
                ElseIf IHand(snapRec.NHandl) = 1508 AndAlso snapRec.NHandl > 1 AndAlso IHand(snapRec.NHandl - 1) = 2096 Then
                    GoHomeFlag = True
                End If

                If GoHomeFlag Then
                    ' Four or fewer dancers, and six dancers in a hex, skip the sequence check.
                    If NewStateData.NDancer <= 4 Then
                        SequenceOkFlag = True
                    ElseIf NewStateData.NDancer = 6 And NewStateData.HexFlag Then
                        SequenceOkFlag = True
                    Else
                        StateDataCheckSequence(NewStateData, SequenceOkFlag, 64)
                    End If
                    If Not SequenceOkFlag Then
                        ' Only the flags are cleared here. An ExactPriority or FuzzyPriority
                        ' already lowered for this record stays lowered.
                        ExactMatchFlag = False
                        FuzzyMatchFlag = False
                    Else
                        BeauCoupFlag = False
                        ' Six dancers whose couple numbers are all 3 or less are squared up as
                        ' beau coup.
                        If (CurStateData.NDancer = 6) Then
                            BeauCoupFlag = True
                            For I = 1 To CurStateData.NDancer
                                If (CurStateData.Couple(I) > 3) Then BeauCoupFlag = False
                            Next I
                        End If
                        DefaultStateData = StateDataSquareUp(CurStateData.NDancer, 0, CurStateData.HexFlag, BeauCoupFlag, 0)

                        ' Eight dancers keep their positions as they are. Otherwise the loop stops
                        ' at the first orientation where every dancer stands on a squared-up spot,
                        ' or after 2 tries (6 for hex) without one.
                        If (NewStateData.NDancer <> 8) Then
                            '
                            ' Rotate the new state data until every dancer stands on a
                            ' spot of the squared-up formation (or give up).
                            '
                            MaxTries = 2
                            If NewStateData.HexFlag Then
                                MaxTries = 6
                            End If
                            Tries = 0
                            NMatched = 0
                            Do While Not (NMatched = NewStateData.NDancer) And Tries < MaxTries
                                Tries = Tries + 1
                                NMatched = 0
                                For H = 1 To NewStateData.NDancer
                                    For J = 1 To DefaultStateData.NDancer
                                        If (NewStateData.X(H) = DefaultStateData.X(J)) Then
                                            If (NewStateData.Y(H) = DefaultStateData.Y(J)) Then
                                                If (NewStateData.Facing(H) = DefaultStateData.Facing(J)) Then
                                                    If NewStateData.HexFlag Then
                                                        If (NewStateData.HexCcwRot(H) = DefaultStateData.HexCcwRot(J)) Then
                                                            NMatched = NMatched + 1
                                                        End If
                                                    Else  'not a hexagonal formation do not check beanies
                                                        NMatched = NMatched + 1
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Next J
                                Next H
                                If NMatched <> NewStateData.NDancer Then
                                    If NewStateData.HexFlag Then
                                        For H = 1 To NewStateData.NDancer
                                            ' Each failed hex try advances every dancer's
                                            ' HexCcwRot; the third try also rotates the formation
                                            ' twice.
                                            NewStateData.HexCcwRot(H) = CByte(ZeroOneTwo(CShort(NewStateData.HexCcwRot(H) + 1)))
                                        Next H
                                        If Tries = 3 Then
                                            StateDataConvertByRotating(NewStateData, False)
                                            StateDataConvertByRotating(NewStateData, False)
                                        End If
                                    Else
                                        StateDataConvertByRotating(NewStateData, False)
                                    End If
                                End If
                            Loop
                        End If

                        '  align the results with the reduced problems for the handle list now
                        '
                        I = 0
                        ' Finds the dancer standing on spot 1 of the squared-up formation. If
                        ' several fit, the last one wins.
                        For TempNDancer = 1 To CurStateData.NDancer
                            If (NewStateData.X(TempNDancer) = DefaultStateData.X(1)) Then
                                If (NewStateData.Y(TempNDancer) = DefaultStateData.Y(1)) Then
                                    If (NewStateData.Facing(TempNDancer) = DefaultStateData.Facing(1)) Then
                                        If NewStateData.HexFlag Then
                                            If (NewStateData.HexCcwRot(TempNDancer) = DefaultStateData.HexCcwRot(1)) Then
                                                I = TempNDancer
                                            End If

                                        Else
                                            I = TempNDancer
                                        End If
                                    End If
                                End If
                            End If
                        Next TempNDancer
                        ' No dancer on spot 1, or one with a nonzero Sex, cancels the match.
                        If (I = 0) Then
                            ExactMatchFlag = False
                            FuzzyMatchFlag = False
                        ElseIf (NewStateData.Sex(I) <> 0) Then
                            ExactMatchFlag = False
                            FuzzyMatchFlag = False
                        Else
                            TempStateData = DatabaseCsdsX.CopyOfStateDataRecord(NewStateData)
                            DivideAndConquerX.SixteenNormalize(TempStateData)
                            ' Works on a normalized copy so that NewStateData itself is not
                            ' normalized. Couple 1 on that dancer is taken as a division by two
                            ' already done, and positions are left as they are.
                            If (TempStateData.Couple(I) = 1) Then
                                ' autodivide by two took place
                            Else  ' nodivide by two occured
                                ' Otherwise dancer Indexes(H), the H-th in sequence order, is
                                ' placed on spot H of the squared-up formation.
                                StateDataGetInSeqOrder(TempStateData, Indexes, 0)
                                For H = 1 To CurStateData.NDancer
                                    IDbRec4 = Indexes(H)
                                    NewStateData.X(IDbRec4) = DefaultStateData.X(H)
                                    NewStateData.Y(IDbRec4) = DefaultStateData.Y(H)
                                    NewStateData.HexCcwRot(IDbRec4) = DefaultStateData.HexCcwRot(H)
                                    NewStateData.Facing(IDbRec4) = DefaultStateData.Facing(H)
                                Next H
                            End If
                            ' Set to zero in both branches, replacing the offset added above.
                            NewStateData.RotationValue = 0
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    ' This is a list of things that, for one reason or another, the formation parsing
    ' algorithm can not solve for.


    Public Structure DepFlagsType
        ''' <summary>
        ''' Filled by MeGetDepFlags from the handle list and FlagMask bit 128, then handed to
        ''' SnapDataCompareWithStateData.
        ''' </summary>
        Dim HSDependentFlag As Boolean
        Dim HSCornersDepFlag As Boolean
        Dim DoNotRotateFlag As Boolean
        Dim CoupleNumDepFlag As Boolean
        Dim RippleDepFlag As Boolean
        Dim HanListSexDepFlag As Boolean
        Dim PromHomeFlag As Boolean
        Dim MirrorSameFlag As Boolean
    End Structure

    ''' <summary>
    ''' Every field is reset first, since the caller's structure may still hold an earlier record's
    ''' values. The scan can only set flags, except that 1884 or 1885 clears MirrorSameFlag.
    ''' </summary>
    Private Sub MeGetDepFlags(ByRef Handl() As Short, ByVal NHandl As Integer, ByRef SnapRec As SnapshotRecord, ByRef DepFlags As DepFlagsType)

        Dim IHandPoint As Integer

        Try

            DepFlags.HSDependentFlag = False
            DepFlags.HSCornersDepFlag = False
            DepFlags.DoNotRotateFlag = False
            DepFlags.CoupleNumDepFlag = False
            DepFlags.RippleDepFlag = False
            DepFlags.HanListSexDepFlag = False
            DepFlags.PromHomeFlag = False

            ' Set before the scan so that handles 1884 and 1885 can clear it.
            DepFlags.MirrorSameFlag = CBool((SnapRec.FlagMask And 128) <> 0)
            '
            For IHandPoint = 1 To NHandl
                Select Case Handl(IHandPoint)
                    Case 1431, 1432
                        ' A 1431 or 1432 marks hand-sex dependence for everyone unless the next
                        ' handle is 16 or 2181, which marks the corners instead. The last handle
                        ' has no next one, so it is tested first to stay inside the list.
                        If (IHandPoint = NHandl) Then
                            DepFlags.HSDependentFlag = True
                        Else
                            If (Handl(IHandPoint + 1) = 16) Or (Handl(IHandPoint + 1) = 2181) Then
                                DepFlags.HSCornersDepFlag = True
                            Else
                                DepFlags.HSDependentFlag = True
                            End If
                        End If
                    Case 1295, 1384, 1555, 1826, 2020, 2021, 2022, 481, 694, 1884, 1885
                        ' Stay but add any partners or corners
                        ' stay corners do not rotate left if SnapData is an unswitched
                        ' column or wave formation
                        DepFlags.DoNotRotateFlag = True
                        Select Case Handl(IHandPoint)
                            Case 1884, 1885
                                'OK to return here since Mirror Same is the last thing set above.
                                DepFlags.MirrorSameFlag = False
                            Case Else
                                'Do nothing
                        End Select
                    Case 1515, 1516, 1517, 1518, 1855, 1856, 2025, 2026, 1732, 1950, 1965, 1972
                        DepFlags.CoupleNumDepFlag = True
                    Case 871
                        DepFlags.RippleDepFlag = True
                    Case 1435, 1436
                        DepFlags.HanListSexDepFlag = True
                    Case Else
                        'Do nothing
                End Select
            Next IHandPoint

            ' Only the last handle decides PromHomeFlag.
            If (PARSROUTX.HandleIsGoHome(Handl(NHandl))) Then
                DepFlags.PromHomeFlag = True    ' 29 Oct 2012 added code
                ' This is complicated.  Standard GoHomes always have a full
                ' progression through the handle list to one of the simple
                ' formations.  Some specialty GoHomes (which appear in lower
                ' priority loops) may not.  When this occurs, it is critical
                ' to get the partial match (if performing a Compile and
                ' Remember).  For now, just flag this as a GoHome...
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub
End Module
