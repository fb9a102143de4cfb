Option Strict Off
Option Explicit On

Partial Module ExecuteCall3X

    ''' <summary>
    ''' Runs a call for 2 or 4 dancers by replacing each dancer with two twins, running the rest of
    ''' the call on the 4- or 8-dancer setup, and merging each twin pair back into one dancer at
    ''' their midpoint. Layouts are tried in turn. The first one where the call works and every twin
    ''' pair ends facing the same way is used.
    ''' </summary>
    Public Sub ExtrapolateSingle(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef PassedHandl() As Short, ByRef PassedNHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        ' ---------------------------------------------------------
        ' Subroutine: ExtrapolateSingle
        '
        ' This is the Single command.
        '   Note that the Single command for 4 dancer formations is different, it is handled here.
        ' ---------------------------------------------------------
        Call CalLStackPush("ExtrapolateSingle")
        '
        Const N_XY_DATA As Integer = 4
        ' Indexed 1..4 by canonical spot; index 0 is not used.
        Dim IActualDancer(N_XY_DATA) As Integer
        Dim IDancer(N_XY_DATA) As Integer
        Dim ExpandedCall(MAX_N_HANDL) As Short
        Dim ExpandedStateData, ExpandedNewStateData As StateDataRecord
        ExpandedStateData.Initialize()
        ExpandedNewStateData.Initialize()

        Dim FirstToken As Short
        Dim I As Integer
        Dim J As Integer
        Dim DanceType As Short
        Dim LongAxisIndicator As Integer
        Dim LongAxisIs1 As Boolean

        Dim CopyXP As String
        Dim N As Integer
        Dim IXY As Integer
        Dim ILast As Integer
        Dim NTokens As Integer
        Dim K As Integer
        Dim TempI As Integer
        Dim Tx As Integer
        Dim Ty As Integer
        Dim DancerNum As Integer
        Dim ActualDancerNum As Integer

        Dim FoundInfo As FoundInfoRecord
        Dim XeqInherited As ExecuteCall1X.XEQ
        Dim ExpandedNHandl As Integer
        Dim XP As String = ""
        Dim YP As String = ""
        Dim DebugFlag As Boolean = False

        Try
            ' DebugFlag is fixed at False here, so only ECR.DebugFlag turns on the trace.
            If DebugFlag Or ECR.DebugFlag Then
                Call ExecDebugRoutineEnter(DebugFlag, "ExtrapolateSingle", PassedStateData, PassedHandl, PassedNHandl, XeqMask)
            End If

            ' -----------------------------------------------------
            ' Clear the output FoundInfoRec.
            '
            Call ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400075L)

            ' Only 2- and 4-dancer setups are handled. Any other count goes to the exit with
            ' FoundInfoRec still cleared.
            If PassedStateData.NDancer = 2 OrElse PassedStateData.NDancer = 4 Then
                ' -----------------------------------------------------
                ' Copy the call info and remove leading tokens.
                '
                FirstToken = PassedHandl(1)
                XeqInherited = XeqMask
                NTokens = 1
                Call RemoveLeadingTokens(NTokens, PassedHandl, PassedNHandl, ExpandedCall, ExpandedNHandl)
                ' Figure out what the possibilities might be for this formation and calls.
                LongAxisIndicator = StateDataToLongAxisIndicator(PassedStateData)
                ' The spot tables below assume the long axis runs along X. Otherwise X and Y are
                ' swapped, both for the input and in the layout strings, so one set of tables
                ' serves both orientations.
                LongAxisIs1 = LongAxisIndicator = 1

                ' DanceType picks which four spots are matched and which layouts are tried. For
                ' 2-dancer setups it is not used.
                If PassedStateData.NDancer = 4 Then
                    If FormationIs1xN(PassedStateData, FormationIsX.EnumFormationType.Any) Then
                        DanceType = 1
                    ElseIf FormationIsBox(PassedStateData) Then
                        DanceType = 2
                    ElseIf FormationIsZ(PassedStateData) Then
                        DanceType = 3
                    ElseIf FormationIsDiamond(PassedStateData) Then
                        DanceType = 4
                    Else
                        ' A 4-dancer formation that is not a line, box, Z or diamond cannot be
                        ' extrapolated.
                        GoTo Quit_ExtrapolateSingle
                    End If
                End If


                ' Determine what individual dancers are the points of the lines or final box.
                ' Just determine the dancer number.
TryAgain6or3:

                ' Reset on every pass, including the retry as DanceType 6, so matches left from
                ' the failed case 3 pass are not kept.
                For I = 1 To PassedStateData.NDancer
                    IDancer(I) = CInt(-1)
                    IActualDancer(I) = CInt(-1)
                Next I
                ' IDancer(k) gets the number of the dancer on canonical spot k, in the
                ' long-axis-along-X frame. Because of the ElseIf chains, each dancer fills at most
                ' one spot.
                For I = 1 To PassedStateData.NDancer
                    Tx = PassedStateData.X(I)
                    Ty = PassedStateData.Y(I)
                    If LongAxisIs1 = False Then
                        TempI = Tx
                        Tx = Ty
                        Ty = TempI
                    End If

                    If PassedStateData.NDancer = 2 Then

                        If (Tx = -1 AndAlso Ty = 0) Then
                            IDancer(1) = I
                        ElseIf (Tx = 1 AndAlso Ty = 0) Then
                            IDancer(2) = I
                        End If

                    ElseIf PassedStateData.NDancer = 4 Then

                        Select Case DanceType
                            Case 1
                                If (Tx = -3 AndAlso Ty = 0) Then
                                    IDancer(1) = I
                                ElseIf (Tx = -1 AndAlso Ty = 0) Then
                                    IDancer(2) = I
                                ElseIf (Tx = 1 AndAlso Ty = 0) Then
                                    IDancer(3) = I
                                ElseIf (Tx = 3 AndAlso Ty = 0) Then
                                    IDancer(4) = I
                                End If
                            Case 2
                                If (Tx = -1 AndAlso Ty = -1) Then
                                    IDancer(1) = I
                                ElseIf (Tx = 1 AndAlso Ty = -1) Then
                                    IDancer(2) = I
                                ElseIf (Tx = -1 AndAlso Ty = 1) Then
                                    IDancer(3) = I
                                ElseIf (Tx = 1 AndAlso Ty = 1) Then
                                    IDancer(4) = I
                                End If
                            Case 3
                                If (Tx = -2 AndAlso Ty = -1) Then
                                    IDancer(1) = I
                                ElseIf (Tx = 0 AndAlso Ty = -1) Then
                                    IDancer(2) = I
                                ElseIf (Tx = 0 AndAlso Ty = 1) Then
                                    IDancer(3) = I
                                ElseIf (Tx = 2 AndAlso Ty = 1) Then
                                    IDancer(4) = I
                                End If
                            Case 4
                                If (Tx = -2 AndAlso Ty = 0) Then
                                    IDancer(1) = I
                                ElseIf (Tx = 0 AndAlso Ty = -1) Then
                                    IDancer(2) = I
                                ElseIf (Tx = 0 AndAlso Ty = 1) Then
                                    IDancer(3) = I
                                ElseIf (Tx = 2 AndAlso Ty = 0) Then
                                    IDancer(4) = I
                                End If
                            ' Mirror of case 3: the same X values, but the two end spots have the
                            ' opposite Y.
                            Case 6
                                If (Tx = -2 AndAlso Ty = 1) Then
                                    IDancer(1) = I
                                ElseIf (Tx = 0 AndAlso Ty = -1) Then
                                    IDancer(2) = I
                                ElseIf (Tx = 0 AndAlso Ty = 1) Then
                                    IDancer(3) = I
                                ElseIf (Tx = 2 AndAlso Ty = -1) Then
                                    IDancer(4) = I
                                End If

                        End Select

                    End If
                Next I

                ' Every canonical spot must be filled. A Z that misses the case 3 spots is retried
                ' once as case 6, and any other gap abandons the command. Since each dancer fills
                ' at most one spot, a full match gives a one-to-one map of spots to dancers.
                For I = 1 To PassedStateData.NDancer
                    If IDancer(I) = CInt(-1) Then
                        If DanceType = 3 Then
                            DanceType = 6
                            GoTo TryAgain6or3
                        Else
                            GoTo Quit_ExtrapolateSingle
                        End If
                    End If
                Next I
                ' ---------------------------------
                ' Loop through all possible extrapolations.

                If PassedStateData.NDancer = 2 Then
                    ' IXY..ILast is the inclusive range of layout numbers below that fit this
                    ' formation: 1-3 for two dancers, and a range per DanceType for four.
                    IXY = 1
                    ILast = 3
                ElseIf PassedStateData.NDancer = 4 Then
                    Select Case DanceType
                        Case 1
                            IXY = 4
                            ILast = 5
                        Case 2
                            IXY = 6
                            ILast = 10
                        Case 3
                            IXY = 11
                            ILast = 12
                        Case 6
                            IXY = 13
                            ILast = 14
                        Case 4
                            IXY = 15
                            ILast = 19
                        Case 5
                            GoTo Quit_ExtrapolateSingle
                        Case Else
                            GoTo Quit_ExtrapolateSingle
                    End Select
                Else
                    GoTo Quit_ExtrapolateSingle
                End If


                ' Zero the found flag and loop.
                I = IXY - 1
                ' The loop stops at the first layout that succeeds with every twin pair facing the
                ' same way. Otherwise it ends after layout ILast with FoundInfo cleared.
                Call ExecuteCallSupportRout.FoundInfoClear(FoundInfo, 123400073L)
                Do While I < ILast AndAlso FoundInfo.FoundFlag = False
                    I = I + 1
                    ' Need an "xy" description of how to do it.
                    Select Case I
                        Case 1 : XP = " -1, -1,  1,  1,"
                            YP = " -1,  1, -1,  1,"
                        Case 2 : XP = " -3,  1, -1,  3,"
                            YP = "  0,  0,  0,  0,"
                        Case 3 : XP = " -3, -1,  1,  3,"
                            YP = "  0,  0,  0,  0,"
                        Case 4
                            XP = " -3, -3, -1, -1,  1,  1,  3,  3,"
                            YP = " -1,  1, -1,  1, -1,  1, -1,  1,"
                        Case 5
                            XP = " -7, -5, -3, -1,  1,  3,  5,  7,"
                            YP = "  0,  0,  0,  0,  0,  0,  0,  0,"
                        Case 6
                            XP = " -3, -1,  1,  3, -3, -1,  1,  3,"
                            YP = " -1, -1, -1, -1,  1,  1,  1,  1,"
                        Case 7
                            XP = " -1, -1,  1,  1, -1, -1,  1,  1,"
                            YP = " -3, -1, -3, -1,  1,  3,  1,  3,"
                        Case 8
                            XP = " -3,  1, -1,  3, -3,  1, -1,  3,"
                            YP = " -1, -1, -1, -1,  1,  1,  1,  1,"
                        Case 9
                            XP = " -1, -1,  1,  1, -1, -1,  1,  1,"
                            YP = " -3,  1, -3,  1, -1,  3, -1,  3,"
                        Case 10
                            XP = " -2, -2,  1,  3, -3, -1,  2,  2,"
                            YP = " -3, -1, -2, -2,  2,  2,  1,  3,"
                        Case 11
                            XP = " -5, -3, -1,  1, -1,  1,  3,  5,"
                            YP = " -1, -1, -1, -1,  1,  1,  1,  1,"
                        Case 12
                            XP = " -2, -2,  0,  0,  0,  0,  2,  2,"
                            YP = " -3, -1, -3, -1,  1,  3,  1,  3,"
                        Case 13
                            XP = " -5, -3, -1,  1, -1,  1,  3,  5,"
                            YP = "  1,  1, -1, -1,  1,  1, -1, -1,"
                        Case 14
                            XP = " -2, -2,  0,  0,  0,  0,  2,  2,"
                            YP = "  3,  1, -3, -1,  1,  3, -1, -3,"
                        Case 15
                            XP = " -2, -2,  0,  0,  0,  0,  2,  2,"
                            YP = " -1,  1, -1, -3,  1,  3, -1,  1,"
                        Case 16
                            XP = " -2, -2,  0,  0,  0,  0,  2,  2,"
                            YP = " -1,  1, -3,  1, -1,  3, -1,  1,"
                        Case 17
                            XP = " -3, -3, -1,  1, -1,  1,  3,  3,"
                            YP = " -1,  1, -1, -1,  1,  1, -1,  1,"
                        Case 18
                            XP = " -4, -2,  0,  0,  0,  0,  2,  4,"
                            YP = "  0,  0, -3, -1,  1,  3,  0,  0,"
                        Case 19
                            XP = " -5, -3, -1,  1, -1,  1,  3,  5,"
                            YP = "  0,  0, -1, -1,  1,  1,  0,  0,"
                    End Select

                    ' Same swap as for the input, so the layout follows the formation's actual
                    ' orientation.
                    If LongAxisIs1 = False Then
                        CopyXP = XP
                        XP = YP
                        YP = CopyXP
                    End If

                    ' Every entry is exactly four characters wide. Mid$ reads the three-character
                    ' number starting at N, then N moves on by 4 past the comma. For " -3, -1,"
                    ' the reads are " -3" and then " -1". A new layout must keep this width and
                    ' have at least NDancer * 2 entries.
                    N = 1
                    For J = 1 To PassedStateData.NDancer * 2
                        ExpandedStateData.X(J) = ValInt16(Mid$(XP, N, 3))
                        ExpandedStateData.Y(J) = ValInt16(Mid$(YP, N, 3))
                        N = N + 4
                    Next J
                    ' ------------------------------------
                    ' Rearrange the Couple, Facing, Roll, etc. arrays for the expanded state data.
                    '   Create indices for the dancers.
                    '
                    For J = 1 To PassedStateData.NDancer * 2
                        ' Both twins of a spot copy the dancer on that spot: J = 1 and 2 take
                        ' IDancer(1), and J = 3 and 4 take IDancer(2).
                        K = IDancer((J + 1) \ 2)
                        ExpandedStateData.Couple(J) = PassedStateData.Couple(K)
                        ExpandedStateData.Sex(J) = PassedStateData.Sex(K)
                        ExpandedStateData.Facing(J) = PassedStateData.Facing(K)
                        ExpandedStateData.Roll(J) = PassedStateData.Roll(K)
                    Next J



                    ' -----------------------------------------------------
                    ' Copy the rotation value.
                    '
                    ExpandedStateData.RotationValue = PassedStateData.RotationValue
                    ExpandedStateData.HexFlag = PassedStateData.HexFlag
                    ExpandedStateData.OrigNDancer = PassedStateData.OrigNDancer
                    '---------------
                    ' Info for debug.
                    If ECR.DebugFlag Then
                        ECR.WhatStr = "ExtrapolateSingle"
                    End If
                    ' Only entries 1..NDancer*2 are rewritten on each pass. Later entries keep the
                    ' values set by Initialize.
                    ExpandedStateData.NDancer = PassedStateData.NDancer * 2
                    ExpandedStateData.OrigNDancer = PassedStateData.OrigNDancer

                    ' -----------------------------------------------------
                    ' Now try to get the call to work.
                    '
                    Call ExecuteCall1X.ExecuteCall(ECR, ExpandedStateData, ExpandedNewStateData, ExpandedCall, ExpandedNHandl, FoundInfo, XeqInherited)
                    If DebugFlag Then
                        Call ExecDebugTwo(DebugFlag, "ExtrapolateSingle", ECR, PassedStateData, NewStateData, ExpandedCall, ExpandedNHandl, FoundInfoRec, XeqInherited, "After ExecuteCall")
                    End If

                    ' At this point, "FoundInfo.FoundFlag" tells us whether it worked.

                    If FoundInfo.FoundFlag Then
                        ' For each original dancer J, the inner search finds the spot N that holds
                        ' J. That dancer's twins are expanded dancers 2N-1 and 2N.
                        For J = 1 To PassedStateData.NDancer
                            DancerNum = CInt(-1)
                            ActualDancerNum = CInt(-1)
                            For N = 1 To PassedStateData.NDancer
                                If IDancer(N) = J Then
                                    DancerNum = N * 2 - 1
                                    ActualDancerNum = DancerNum + 1
                                End If
                            Next N
                            If DancerNum = CInt(-1) Then
                                Call ExecDebugMsg("ExtrapolateSingle", "Error")
                            End If
                            ' Twins that end facing different ways cannot be merged, so this
                            ' layout is rejected. The copies below still run, but the loop then
                            ' tries the next layout.
                            If ExpandedNewStateData.Facing(DancerNum) <> ExpandedNewStateData.Facing(ActualDancerNum) Then
                                Call ExecuteCallSupportRout.FoundInfoClear(FoundInfo, 123400078L)
                            End If
                            NewStateData.Couple(J) = ExpandedNewStateData.Couple(DancerNum)
                            NewStateData.Sex(J) = ExpandedNewStateData.Sex(DancerNum)
                            ' The merged dancer stands at the twins' midpoint. Integer division
                            ' truncates toward zero: (-3,0) and (-1,0) give (-2,0), while 0 and -1
                            ' give 0, not -1.
                            NewStateData.X(J) = (ExpandedNewStateData.X(DancerNum) + ExpandedNewStateData.X(ActualDancerNum)) \ 2
                            NewStateData.Y(J) = (ExpandedNewStateData.Y(DancerNum) + ExpandedNewStateData.Y(ActualDancerNum)) \ 2
                            NewStateData.Facing(J) = ExpandedNewStateData.Facing(DancerNum)
                            ' If the twins' rolls differ, the roll is set to 0 instead of taking
                            ' either twin's value.
                            If ExpandedNewStateData.Roll(DancerNum) = ExpandedNewStateData.Roll(ActualDancerNum) Then
                                NewStateData.Roll(J) = ExpandedNewStateData.Roll(DancerNum)
                            Else
                                NewStateData.Roll(J) = CShort(0)
                            End If
                            ' Couple, Sex, Facing and Active come from the first twin only. Facing
                            ' was already checked against the second twin.
                            NewStateData.Active(J) = ExpandedNewStateData.Active(DancerNum)
                        Next J
                        ' NDancer and OrigNDancer are set back to the caller's counts, so the
                        ' merged result has the original size.
                        NewStateData.RotationValue = ExpandedNewStateData.RotationValue
                        NewStateData.NDancer = PassedStateData.NDancer
                        NewStateData.OrigNDancer = PassedStateData.OrigNDancer

                        ' Now must do a little clearing up for ease of use.
                        Select Case PassedStateData.NDancer
                            ' Two merged dancers land on +/-2. Halving moves them to +/-1, the
                            ' spacing of a 2-dancer setup. Other values are left as they are.
                            Case 2
                                For J = 1 To PassedStateData.NDancer
                                    If NewStateData.X(J) = CShort(-2) OrElse NewStateData.X(J) = CShort(2) Then
                                        NewStateData.X(J) = CShort(NewStateData.X(J) \ 2)
                                    End If
                                    If NewStateData.Y(J) = CShort(-2) OrElse NewStateData.Y(J) = CShort(2) Then
                                        NewStateData.Y(J) = CShort(NewStateData.Y(J) \ 2)
                                    End If
                                Next J
                            ' Four merged dancers have their spacing closed by BreatheInward
                            ' instead of by halving.
                            Case 4
                                ' now we have to push in to get right
                                Call ExecuteCallSupportRout.BreatheInward(NewStateData)
                        End Select

                    End If
                Loop

                ' Only a successful layout is copied out. On failure FoundInfoRec stays cleared,
                ' and NewStateData may hold the merged result of the last layout tried, so check
                ' FoundFlag before using it.
                If FoundInfo.FoundFlag Then
                    FoundInfoRec = FoundInfo
                End If
            End If
        Catch ex As Exception
            ' An exception is reported and control falls through to the exit code, so the call
            ' stack entry is still popped.
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
' Reached from every GoTo exit as well as from the normal path. The debug exit and CallStackPop
' run on all of them.
Quit_ExtrapolateSingle:
        ' ---------------------------------------------------------
        ' Exit gracefully ...

        If DebugFlag Or ECR.DebugFlag Then
            Call ExecDebugRoutineExit(ECR.DebugFlag, "ExtrapolateSingle", ECR, PassedStateData, NewStateData, PassedHandl, PassedNHandl, FoundInfoRec, XeqMask)
        End If

        Call CallStackPop("ExtrapolateSingle")
    End Sub

    ''' <summary>
    ''' Runs a phantom tandem, split tandem, columns or lines command on a 4x4 or 2x8 matrix. Every
    ''' empty spot gets a phantom, and each real dancer is shifted one spot to find the spot that
    ''' pairs with it. Phantoms on those spots take the dancer's facing, and the replacement call
    ''' runs on all 16 positions.
    ''' </summary>
    Public Sub ExtrapolatePhantomTandem(ByRef ECR As ExecuteCall1X.ExecuteCallRecord, ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByRef NewStateData As DatabaseCsdsX.StateDataRecord, ByRef PassedHandl() As Short, ByRef PassedNHandl As Integer, ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord, ByVal XeqMask As ExecuteCall1X.XEQ)
        ' ---------------------------------------------------------
        ' Subroutine: ExtrapolatePhantomTandem
        '
        ' This is the Phantom Tandem command.
        ' ---------------------------------------------------------
        Call CalLStackPush("ExtrapolatePhantomTandem")
        Dim FirstToken As Short
        Dim NewPassedNHandl As Integer
        Dim NRemoved As Integer
        '
        Dim DancerIsSplit As Boolean
        Dim DancerIsTilted As Boolean
        Dim Searching As Boolean
        Dim FacingDir As Integer
        Dim RShift As Boolean
        Dim LongAxisX As Boolean
        Dim AllVertical As Boolean
        Dim IsMixed As Boolean
        Dim X As Integer
        Dim Y As Integer
        Dim XMin As Integer
        Dim XMax As Integer
        Dim YMin As Integer
        Dim YMax As Integer
        Dim I As Integer
        Dim J As Integer
        Dim LastDancer As Integer
        Dim NewHandl(MAX_N_HANDL) As Short
        Dim TempStateData As StateDataRecord
        TempStateData.Initialize()
        Dim NewNDancer As Short
        Dim FoundInfo As FoundInfoRecord
        Dim XeqInherited As ExecuteCall1X.XEQ

        Try
            ' Clear the output FoundInfoRec.
            '
            Call ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400080L)
            FirstToken = PassedHandl(1)
            XeqInherited = XeqMask

            ' Copy the call.
            NewPassedNHandl = (PassedNHandl - NRemoved)
            For I = 1 To NewPassedNHandl
                NewHandl(I) = PassedHandl(I)
            Next I

            For I = (NewPassedNHandl + 1) To MAX_N_HANDL
                NewHandl(I) = CShort(0)
            Next I

            ' Replace phantom token with some other call.
            Select Case FirstToken
                Case 760
                    ' "phantom tandem".
                    NewHandl(1) = CShort(1151)
                    DancerIsSplit = True
                Case 1583
                    ' "phantom split tandem".
                    NewHandl(1) = CShort(1150)
                    DancerIsSplit = True
                Case 1636
                    ' "phantom columns".
                    NewHandl(1) = CShort(149)
                    DancerIsSplit = False
                Case 1639
                    ' "phantom lines".
                    NewHandl(1) = CShort(273)
                    DancerIsSplit = False
                Case Else
                    Call ExecDebugMsg("ExtrapolatePhantomTandem", "Unexpected FirstToken = " & CStr(FirstToken))
                    GoTo Quit_ExtrapolatePhantomTandem
            End Select

            ' ----------------------------
            ' Figure out the empty setup that we have.
            If FormationIs4x4Matrix(PassedStateData) Then
                NewNDancer = 1
                XMin = -3
                XMax = 3
                YMin = -3
                YMax = 3
            ElseIf FormationIs2x8Matrix(PassedStateData) Then
                NewNDancer = 2
                LongAxisX = LongAxisIsX(PassedStateData)
                If LongAxisX Then
                    XMin = -7
                    XMax = 7
                    YMin = -1
                    YMax = 1
                Else
                    XMin = -1
                    XMax = 1
                    YMin = -7
                    YMax = 7
                End If
            Else
                GoTo Quit_ExtrapolatePhantomTandem
            End If
            ' -------------------------------------------------
            ' Build the substitute state data.
            '
            TempStateData = CopyOfStateDataRecord(PassedStateData)

            ' Phantoms are added after the real dancers, so entries 1..NDancer remain the real
            ' dancers. LastDancer reaches 16 when each real dancer sits on a different matrix
            ' spot.
            LastDancer = PassedStateData.NDancer
            For X = XMin To XMax Step 2
                For Y = YMin To YMax Step 2
                    Searching = True
                    I = 0
                    ' Searches the real dancers for this spot. Going past the last real dancer
                    ' means the spot is empty.
                    While Searching
                        I = I + 1
                        If I > PassedStateData.NDancer Then
                            ' This spot is empty, put a phantom dancer there.
                            LastDancer = LastDancer + 1
                            TempStateData.X(LastDancer) = Convert.ToInt16(X)
                            TempStateData.Y(LastDancer) = Convert.ToInt16(Y)
                            TempStateData.Active(LastDancer) = True
                            TempStateData.Couple(LastDancer) = CShort(-1)
                            ' &H81 marks a phantom whose facing is not yet set. The partner check
                            ' and the fill after it look for this value.
                            TempStateData.Facing(LastDancer) = CShort(&H81)
                            TempStateData.Roll(LastDancer) = CShort(0)
                            TempStateData.Sex(LastDancer) = CShort(-1)
                            Searching = False
                        ElseIf TempStateData.X(I) = X AndAlso TempStateData.Y(I) = Y Then
                            ' This spot is not empty.
                            Searching = False
                        End If
                    End While
                Next Y
            Next X

            ' Loop thru the real dancers and see how the lines have been tilted and
            ' how the columns have been split, if at all.
            For I = 1 To PassedStateData.NDancer
                X = TempStateData.X(I)
                Y = TempStateData.Y(I)
                FacingDir = TempStateData.Facing(I)
                ' Codes 0, 2 and &H82 form one facing group, and 1, 3 and &H83 the other. RShift
                ' records which group. Any other code marks the dancer as not tilted, so it is not
                ' shifted.
                Select Case FacingDir
                    Case 0, 2, &H82
                        ' Dancer is facing N or S or is leaning N/S.
                        DancerIsTilted = True
                        RShift = True
                        GoTo CaseSolved
                    Case 1, 3, &H83
                        ' Dancer is facing E or W or is leaning E/W.
                        DancerIsTilted = True
                        RShift = False
                        GoTo CaseSolved
                End Select
                DancerIsTilted = False
CaseSolved:
                If DancerIsTilted Then
                    ' Split tandems shift a dancer in the first group along X. Columns and lines
                    ' shift along the other axis, so RShift is flipped for the shift and flipped
                    ' back after it, restoring the group for the check below.
                    If Not DancerIsSplit Then RShift = Not RShift

                    ' Do the shift.
                    If RShift Then
                        ' Each odd coordinate trades with its neighbour in the same pair: -3 with
                        ' -1 and 1 with 3, plus -7 with -5 and 5 with 7 on the long 2x8 axis. The
                        ' dancer therefore never leaves its half. On the short 2x8 axis the only
                        ' swap is -1 with 1. Even coordinates are not moved.
                        Select Case NewNDancer
                            ' Horizontal shift.
                            Case 1
                                Select Case X
                                    Case -3 : X = -1
                                    Case -1 : X = -3
                                    Case 1 : X = 3
                                    Case 3 : X = 1
                                    Case -2, 0, 2
                                    Case Else
                                End Select

                            Case 2
                                If LongAxisX Then
                                    ' Longitudinal shift, i.e. in direction of long axis.
                                    Select Case X
                                        Case -7 : X = -5
                                        Case -5 : X = -7
                                        Case -3 : X = -1
                                        Case -1 : X = -3
                                        Case 1 : X = 3
                                        Case 3 : X = 1
                                        Case 5 : X = 7
                                        Case 7 : X = 5
                                        Case -6, -4, -2, 0, 2, 4, 6
                                        Case Else
                                    End Select
                                Else
                                    ' Transverse shift, i.e. in direction of short axis.
                                    Select Case X
                                        Case -1 : X = 1
                                        Case 1 : X = -1
                                    End Select
                                End If
                        End Select
                    Else
                        ' Vertical shift.
                        Select Case NewNDancer
                            Case 1
                                Select Case Y
                                    Case -3 : Y = -1
                                    Case -1 : Y = -3
                                    Case 1 : Y = 3
                                    Case 3 : Y = 1
                                    Case -2, 0, 2
                                    Case Else
                                End Select

                            Case 2
                                If LongAxisX Then
                                    ' Short axis shift.
                                    Select Case Y
                                        Case -1 : Y = 1
                                        Case 1 : Y = -1
                                        Case 0
                                        Case Else
                                    End Select
                                Else
                                    ' Long axis shift.
                                    Select Case Y
                                        Case -7 : Y = -5
                                        Case -5 : Y = -7
                                        Case -3 : Y = -1
                                        Case -1 : Y = -3
                                        Case 1 : Y = 3
                                        Case 3 : Y = 1
                                        Case 5 : Y = 7
                                        Case 7 : Y = 5
                                        Case Else
                                    End Select
                                End If
                        End Select
                    End If

                    If Not DancerIsSplit Then RShift = Not RShift
                End If

                ' Finds the entry on the shifted spot. Going past 16 means no dancer or phantom is
                ' there, and the command is abandoned.
                Searching = True
                J = 0
                While Searching
                    J = J + 1
                    If J > 16 Then GoTo Quit_ExtrapolatePhantomTandem
                    If TempStateData.X(J) = X AndAlso TempStateData.Y(J) = Y Then
                        Searching = False
                        ' The entry on the shifted spot must be in the same facing group as this
                        ' dancer, otherwise the command is abandoned. Here RShift is again this
                        ' dancer's own group. A phantom still marked &H81 takes this dancer's
                        ' facing.
                        Select Case TempStateData.Facing(J)
                            Case 0, 2, &H82
                                If RShift Then
                                    If J > PassedStateData.NDancer Then TempStateData.Facing(J) = Convert.ToInt16(FacingDir)
                                Else
                                    GoTo Quit_ExtrapolatePhantomTandem
                                End If
                            Case 1, 3, &H83
                                If Not RShift Then
                                    If J > PassedStateData.NDancer Then TempStateData.Facing(J) = Convert.ToInt16(FacingDir)
                                Else
                                    GoTo Quit_ExtrapolatePhantomTandem
                                End If
                            Case &H81
                                ' The spot is still empty, give it the facing of the dancer.
                                TempStateData.Facing(J) = Convert.ToInt16(FacingDir)
                        End Select
                    End If
                End While
            Next I

            ' Phantoms not paired with a real dancer still hold &H81. They get a default facing
            ' only when the setup is not mixed: &H83 if all dancers are vertical, &H82 otherwise.
            ' In a mixed setup they keep &H81.
            Call StateDataAllVerticalOrNot(TempStateData, AllVertical, IsMixed)
            If Not IsMixed Then
                ' Fill in all 16 positions.
                For I = 1 To 16
                    If TempStateData.Facing(I) = CShort(&H81) Then
                        If AllVertical Then
                            TempStateData.Facing(I) = &H83
                        Else
                            TempStateData.Facing(I) = &H82
                        End If
                    End If
                Next I
            End If

            ' Info for debug.
            If ECR.DebugFlag Then
                ECR.WhatStr = "ExtrapolatePhantomTandem"
            End If
            ' All 16 entries, real and phantom, take part in the call.
            TempStateData.NDancer = 16
            Call ExecuteCall1X.ExecuteCall(ECR, TempStateData, NewStateData, NewHandl, NewPassedNHandl, FoundInfo, XeqInherited)
            If FoundInfo.FoundFlag Then
                FoundInfoRec = FoundInfo
                ' On input only entries 1..NDancer were real dancers. Setting NDancer back to that
                ' count drops the phantoms from the result.
                NewStateData.NDancer = PassedStateData.NDancer
                NewStateData.OrigNDancer = PassedStateData.OrigNDancer

                If ECR.DebugFlag Then Call ExecDebugOne("ExtrapolatePhantomTandem", ECR, XeqMask, NewStateData, "PHANTOM TANDEM", 3)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
Quit_ExtrapolatePhantomTandem:

        ' Exit gracefully.
        Call CallStackPop("ExtrapolatePhantomTandem")
    End Sub

End Module
