Partial Module ExecuteCall3X

    ''' <summary>Executes a call that starts with a Hershey bend handle on six or eight dancers.
    ''' The dancers' spots are matched against known patterns, the dancers are split into groups,
    ''' the rest of the call is executed on each group as four dancers, and the results are put
    ''' back together in the second state data.</summary>
    ''' <param name="ECR">Execute Call Record, within which this is being done.</param>
    ''' <param name="PassedStateData">The state data to act on.</param>
    ''' <param name="NewStateData">The resulting state data.</param>  
    ''' <param name="PassedHandl">Handles to execute.</param>
    ''' <param name="PassedNHandl">Number of handles.</param>
    ''' <param name="FoundInfoRec">Receives whether the call could be executed.</param>
    ''' <param name="XeqMask">Bit masks controlling particulars of operation.</param>
    Public Sub ExtrapolateGrandWorking(ByRef ECR As ExecuteCallRecord, _
                                ByRef PassedStateData As StateDataRecord, _
                                ByRef NewStateData As StateDataRecord, _
                                ByRef PassedHandl() As Short, _
                                ByRef PassedNHandl As Integer, _
                                ByRef FoundInfoRec As FoundInfoRecord, _
                                ByVal XeqMask As XEQ)

        Const RoutineName As String = "ExtrapolateGrandWorking"

        CalLStackPush(RoutineName)

        Dim DebugBoundary As Boolean = False

        Dim CaseDone As Boolean = True

        Dim Index As Integer, J As Integer, K As Integer
        Dim N As Integer, JnkNum As Integer
        Dim GroupDancers(,) As Integer
        Dim GroupDir As Integer
        Dim DNum() As Integer
        Dim XAct() As Integer, YAct() As Integer

        Dim FirstActiveIndex As Integer, LastActiveIndex As Integer
        Dim NumInGroup1 As Integer, NumInGroup2 As Integer
        Dim NumInGroup3 As Integer
        Dim JunkStr As String
        Dim Facing As Short

        ' Active is indexed by pattern spot, not by dancer.
        Dim Active(8) As Boolean
        Dim Handl() As Short
        Dim FirstXY As String = "", SecondXY As String = ""
        Dim AFlag As Boolean

        Dim SD As StateDataRecord, AD As StateDataRecord
        Dim Temp As StateDataRecord

        Handl = New Short(80) {}
        SD.Initialize()
        AD.Initialize()
        Temp.Initialize()

        ' GroupDancers is indexed by (group 1-3, member 1-4), so a group holds at most four
        ' dancers. XAct and YAct are indexed by spot, and DNum by dancer.
        ReDim GroupDancers(3, 4), XAct(8), YAct(8), DNum(16)

        AFlag = False

        Dim SaveCN As Integer, SaveSex As Integer
        Dim MaxGroupDancers As Integer

        Dim SaveIndex1 As Integer, SaveIndex2 As Integer
        Dim FirstPattern As Integer, LastPattern As Integer
        Dim K7 As Integer
        Dim SaveYesType As Boolean, SaveNoType As Boolean
        Dim FoundInfo1 As FoundInfoRecord

        Dim XEQMask2 As XEQ

        Try
            If AFlag Or ECR.DebugFlag Then
                ExecDebug.ExecDebugRoutineEnter(AFlag, RoutineName, PassedStateData, PassedHandl, PassedNHandl, XeqMask)
            End If

            ' Clear the result first so every early exit reports the call as not done.
            ' FoundInfoRec is set only at the end, after all groups succeed.
            ExecuteCallSupportRout.FoundInfoClear(FoundInfoRec, 123400157)

            ' Only 6 or 8 dancers fit the patterns below.
            Select Case PassedStateData.NDancer
                Case 6, 8
                Case Else
                    GoTo ExitRoutine
            End Select

            ' The first handle must be 1413 or 1632. N takes the second handle, which selects the
            ' grouping rules. K = 2 removes both handles before the rest is run on each group.
            Select Case PassedHandl(1)
                Case 1413 : K = 2 : N = PassedHandl(2)
                Case 1632 : K = 2 : N = PassedHandl(2)
                Case Else
                    GoTo ExitRoutine
            End Select

            XEQMask2 = XeqMask

            ExecuteCallSupportRout.RemoveLeadingTokens(K, PassedHandl, PassedNHandl, Handl, JnkNum)

            '............................................................

            SD = CopyOfStateDataRecord(PassedStateData)

            ' A value of 0 refuses the call. Any value other than 1 rotates the copy before
            ' matching, and CaseDone False makes ExitRoutine rotate the result back.
            Dim TempLongAxisIndicator As Integer = StateDataToLongAxisIndicator(SD)

            If TempLongAxisIndicator = 0 Then
                GoTo ExitRoutine
            End If

            CaseDone = (TempLongAxisIndicator = 1)

            If Not CaseDone Then
                StateDataConvertByRotating(SD, True)
            End If

            ExecuteCallSupportRout.FoundInfoClear(FoundInfo1, 123400196)

            FirstPattern = 1
            LastPattern = 2
            SaveIndex2 = FirstPattern - 1

            ' Try pattern 1, then pattern 2, stopping at the first one on which every dancer
            ' stands. SaveYesType marks pattern 1 and SaveNoType marks pattern 2 for the handle
            ' check below.
            Do While Not FoundInfo1.FoundFlag AndAlso SaveIndex2 < LastPattern
                SaveIndex2 += 1

                Select Case PassedStateData.NDancer

                    Case 6

                        Select Case SaveIndex2

                            Case 1
                                'Code left to right, back to front, to 1 to 6.
                                FirstXY = " -2, -2,  0,  0,  2,  2,"
                                SecondXY = "  1, -1, -1,  1,  1, -1,"
                                SaveYesType = True : SaveNoType = False

                            Case 2
                                'Code all to zeros and all to ones.
                                FirstXY = " -5, -3, -1,  1,  3,  5,"
                                SecondXY = "  0,  0,  0,  0,  0,  0,"
                                SaveYesType = False : SaveNoType = True

                        End Select

                    Case 8

                        Select Case SaveIndex2

                            Case 1
                                'Code left to right, back to front, to 1 to 6.
                                FirstXY = " -3, -3, -1, -1,  1,  1,  3,  3,"
                                SecondXY = "  1, -1, -1,  1,  1, -1,  1, -1,"
                                SaveYesType = True : SaveNoType = False

                            Case 2
                                'Code all to zeros and all to ones.
                                FirstXY = " -7, -5, -3, -1,  1,  3,  5,  7,"
                                SecondXY = "  0,  0,  0,  0,  0,  0,  0,  0,"
                                SaveYesType = False : SaveNoType = True

                        End Select

                End Select

                ' Each pattern entry is four characters: a three-character number followed by a
                ' comma. Mid reads 3 characters and L1 steps by 4, so " -2, -2," yields -2 at
                ' position 1 and -2 at position 5. Entry i is spot i, so keep this width when
                ' editing the strings.
                Dim L1 As Integer = 1
                For Index = 1 To PassedStateData.NDancer
                    XAct(Index) = NetMisc.ValInt16(Mid(FirstXY, L1, 3))
                    YAct(Index) = NetMisc.ValInt16(Mid(SecondXY, L1, 3))
                    L1 += 4
                Next

                SaveCN = 0
                SaveIndex1 = 0

                Dim FoundSomething As Boolean = True

                ' Stop at the first dancer standing on no pattern spot. SaveCN then falls short of
                ' NDancer and the pattern fails.
                Do While FoundSomething AndAlso (SaveIndex1 < PassedStateData.NDancer)

                    FoundSomething = False
                    SaveIndex1 += 1
                    J = SD.X(SaveIndex1)
                    K = SD.Y(SaveIndex1)
                    SaveSex = 0

                    Do While SaveSex < PassedStateData.NDancer
                        SaveSex += 1

                        If J = XAct(SaveSex) AndAlso K = YAct(SaveSex) Then
                            SaveCN += 1
                            FoundSomething = True
                            ' DNum maps a dancer number to its pattern spot number, and the
                            ' grouping below is driven by it.
                            DNum(SaveIndex1) = SaveSex
                            Exit Do
                        End If
                    Loop
                Loop

                FoundInfo1.FoundFlag = (SaveCN = PassedStateData.NDancer)

            Loop

            'And at this point the stuff we found is dependent on where we find ourselves.
            'If we were dancing Hershey bends with left hand column dancers, then our success is determined by a pattern search.

            Select Case N
                ' Some second handles require a particular pattern: 1677, 1678, 158, 160, 1433 and
                ' 1434 need pattern 1, while 1441 and 1442 need pattern 2. Any other value accepts
                ' either pattern.
                Case 1677, 1678
                    If Not SaveYesType Then
                        ExecuteCallSupportRout.FoundInfoClear(FoundInfo1, 123400160)
                    End If

                Case 1441, 1442
                    If Not SaveNoType Then
                        ExecuteCallSupportRout.FoundInfoClear(FoundInfo1, 123400161)
                    End If

                Case 158, 160, 1433, 1434
                    If Not SaveYesType Then
                        ExecuteCallSupportRout.FoundInfoClear(FoundInfo1, 123400161)
                    End If
            End Select

            If Not FoundInfo1.FoundFlag Then
                GoTo ExitRoutine
            End If

            ' Number of groups: two for 6 dancers, three for 8.
            Select Case PassedStateData.NDancer
                Case 6
                    MaxGroupDancers = 2
                Case 8
                    MaxGroupDancers = 3
            End Select

            NumInGroup1 = 0
            NumInGroup2 = 0
            NumInGroup3 = 0

            For SaveCN = 1 To PassedStateData.NDancer
                ' The two spots at each end always belong to the end groups: spots 1-2 go to group
                ' 1 and the last two go to group 2.
                If DNum(SaveCN) <= 2 Then
                    NumInGroup1 += 1
                    GroupDancers(1, NumInGroup1) = SaveCN
                    Continue For
                End If

                If DNum(SaveCN) >= PassedStateData.NDancer - 1 Then
                    NumInGroup2 += 1
                    GroupDancers(2, NumInGroup2) = SaveCN
                    Continue For
                End If

                ' Facing is read from SD, which may have been rotated, so the facing values tested
                ' below are in that frame.
                Facing = SD.Facing(SaveCN)

                Select Case PassedStateData.NDancer
                    Case 8

                        ' With 8 dancers, spots 3-4 go to group 1 or 3 and spots 5-6 go to group 2
                        ' or 3. The choice is made by facing, or by spot number for 1677, 1678,
                        ' 1441 and 1442. A dancer whose facing has no branch joins no group, and
                        ' the count check below then fails the call.
                        Select Case DNum(SaveCN)
                            Case 3, 4

                                Select Case N

                                    Case 1509
                                        Select Case Facing
                                            Case 0
                                                NumInGroup3 += 1 : GroupDancers(3, NumInGroup3) = SaveCN
                                            Case 1
                                            Case 2
                                                NumInGroup1 += 1 : GroupDancers(1, NumInGroup1) = SaveCN
                                        End Select

                                    Case 1696
                                        Select Case Facing
                                            Case 0
                                                NumInGroup1 += 1 : GroupDancers(1, NumInGroup1) = SaveCN
                                            Case 1
                                            Case 2
                                                NumInGroup3 += 1 : GroupDancers(3, NumInGroup3) = SaveCN
                                        End Select

                                    Case 1472
                                        Select Case Facing
                                            Case 3
                                                NumInGroup1 += 1 : GroupDancers(1, NumInGroup1) = SaveCN
                                            Case 1
                                                NumInGroup3 += 1 : GroupDancers(3, NumInGroup3) = SaveCN
                                            Case 2
                                        End Select

                                    Case 1473
                                        Select Case Facing
                                            Case 3
                                                NumInGroup3 += 1 : GroupDancers(3, NumInGroup3) = SaveCN
                                            Case 1
                                                NumInGroup1 += 1 : GroupDancers(1, NumInGroup1) = SaveCN
                                            Case 2
                                        End Select

                                    Case 1677
                                        Select Case DNum(SaveCN)
                                            Case 3
                                                NumInGroup3 += 1 : GroupDancers(3, NumInGroup3) = SaveCN
                                            Case 4
                                                NumInGroup1 += 1 : GroupDancers(1, NumInGroup1) = SaveCN
                                        End Select

                                    Case 1678
                                        Select Case DNum(SaveCN)
                                            Case 3
                                                NumInGroup1 += 1 : GroupDancers(1, NumInGroup1) = SaveCN
                                            Case 4
                                                NumInGroup3 += 1 : GroupDancers(3, NumInGroup3) = SaveCN
                                        End Select

                                    Case 1441
                                        Select Case DNum(SaveCN)
                                            Case 3
                                                NumInGroup3 += 1 : GroupDancers(3, NumInGroup3) = SaveCN
                                            Case 4
                                                NumInGroup1 += 1 : GroupDancers(1, NumInGroup1) = SaveCN
                                        End Select

                                    Case 1442
                                        Select Case DNum(SaveCN)
                                            Case 3
                                                NumInGroup1 += 1 : GroupDancers(1, NumInGroup1) = SaveCN
                                            Case 4
                                                NumInGroup3 += 1 : GroupDancers(3, NumInGroup3) = SaveCN
                                        End Select

                                    Case 158
                                        Select Case Facing
                                            Case 1
                                                NumInGroup3 += 1 : GroupDancers(3, NumInGroup3) = SaveCN
                                            Case 3
                                                NumInGroup1 += 1 : GroupDancers(1, NumInGroup1) = SaveCN
                                            Case 2
                                        End Select

                                    Case 160
                                        Select Case Facing
                                            Case 1
                                                NumInGroup1 += 1 : GroupDancers(1, NumInGroup1) = SaveCN
                                            Case 3
                                                NumInGroup3 += 1 : GroupDancers(3, NumInGroup3) = SaveCN
                                            Case 2
                                        End Select

                                    Case 1433
                                        Select Case Facing
                                            Case 0
                                                NumInGroup1 += 1 : GroupDancers(1, NumInGroup1) = SaveCN
                                            Case 1
                                            Case 2
                                                NumInGroup3 += 1 : GroupDancers(3, NumInGroup3) = SaveCN
                                        End Select

                                    Case 1434
                                        Select Case Facing
                                            Case 0
                                                NumInGroup3 += 1 : GroupDancers(3, NumInGroup3) = SaveCN
                                            Case 2
                                                NumInGroup1 += 1 : GroupDancers(1, NumInGroup1) = SaveCN
                                        End Select
                                End Select


                            Case 5, 6

                                Select Case N

                                    Case 1509
                                        Select Case Facing
                                            Case 0
                                                NumInGroup2 += 1 : GroupDancers(2, NumInGroup2) = SaveCN
                                            Case 1
                                            Case 2
                                                NumInGroup3 += 1 : GroupDancers(3, NumInGroup3) = SaveCN
                                        End Select

                                    Case 1696
                                        Select Case Facing
                                            Case 0
                                                NumInGroup3 += 1 : GroupDancers(3, NumInGroup3) = SaveCN
                                            Case 1
                                            Case 2
                                                NumInGroup2 += 1 : GroupDancers(2, NumInGroup2) = SaveCN
                                        End Select

                                    Case 1472
                                        Select Case Facing
                                            Case 3
                                                NumInGroup3 += 1 : GroupDancers(3, NumInGroup3) = SaveCN
                                            Case 1
                                                NumInGroup2 += 1 : GroupDancers(2, NumInGroup2) = SaveCN
                                            Case 2
                                        End Select

                                    Case 1473
                                        Select Case Facing
                                            Case 3
                                                NumInGroup2 += 1 : GroupDancers(2, NumInGroup2) = SaveCN
                                            Case 1
                                                NumInGroup3 += 1 : GroupDancers(3, NumInGroup3) = SaveCN
                                            Case 2
                                        End Select

                                    Case 1677
                                        Select Case DNum(SaveCN)
                                            Case 5
                                                NumInGroup3 += 1 : GroupDancers(3, NumInGroup3) = SaveCN
                                            Case 6
                                                NumInGroup2 += 1 : GroupDancers(2, NumInGroup2) = SaveCN
                                        End Select

                                    Case 1678
                                        Select Case DNum(SaveCN)
                                            Case 5
                                                NumInGroup2 += 1 : GroupDancers(2, NumInGroup2) = SaveCN
                                            Case 6
                                                NumInGroup3 += 1 : GroupDancers(3, NumInGroup3) = SaveCN
                                        End Select

                                    Case 1441
                                        Select Case DNum(SaveCN)
                                            Case 5
                                                NumInGroup2 += 1 : GroupDancers(2, NumInGroup2) = SaveCN
                                            Case 6
                                                NumInGroup3 += 1 : GroupDancers(3, NumInGroup3) = SaveCN
                                        End Select

                                    Case 1442
                                        Select Case DNum(SaveCN)
                                            Case 5
                                                NumInGroup3 += 1 : GroupDancers(3, NumInGroup3) = SaveCN
                                            Case 6
                                                NumInGroup2 += 1 : GroupDancers(2, NumInGroup2) = SaveCN
                                        End Select

                                    Case 158
                                        Select Case Facing
                                            Case 1
                                                NumInGroup2 += 1 : GroupDancers(2, NumInGroup2) = SaveCN
                                            Case 3
                                                NumInGroup3 += 1 : GroupDancers(3, NumInGroup3) = SaveCN
                                            Case 2
                                        End Select

                                    Case 160
                                        Select Case Facing
                                            Case 1
                                                NumInGroup3 += 1 : GroupDancers(3, NumInGroup3) = SaveCN
                                            Case 3
                                                NumInGroup2 += 1 : GroupDancers(2, NumInGroup2) = SaveCN
                                            Case 2
                                        End Select

                                    Case 1433
                                        Select Case Facing
                                            Case 0
                                                NumInGroup3 += 1 : GroupDancers(3, NumInGroup3) = SaveCN
                                            Case 1
                                            Case 2
                                                NumInGroup2 += 1 : GroupDancers(2, NumInGroup2) = SaveCN
                                        End Select

                                    Case 1434
                                        Select Case Facing
                                            Case 0
                                                NumInGroup2 += 1 : GroupDancers(2, NumInGroup2) = SaveCN
                                            Case 2
                                                NumInGroup3 += 1 : GroupDancers(3, NumInGroup3) = SaveCN
                                        End Select

                                End Select
                        End Select

                    ' With 6 dancers there is no group 3, and spots 3-4 go to group 1 or 2.
                    Case 6

                        Select Case N
                            Case 1509
                                Select Case Facing
                                    Case 0
                                        NumInGroup2 += 1
                                        GroupDancers(2, NumInGroup2) = SaveCN
                                    Case 1
                                    Case 2
                                        NumInGroup1 += 1
                                        GroupDancers(1, NumInGroup1) = SaveCN
                                End Select

                            Case 1696
                                Select Case Facing
                                    Case 0
                                        NumInGroup1 += 1
                                        GroupDancers(1, NumInGroup1) = SaveCN
                                    Case 1
                                    Case 2
                                        NumInGroup2 += 1
                                        GroupDancers(2, NumInGroup2) = SaveCN
                                End Select

                            Case 1472
                                Select Case Facing
                                    Case 3
                                        NumInGroup1 += 1
                                        GroupDancers(1, NumInGroup1) = SaveCN
                                    Case 1
                                        NumInGroup2 += 1
                                        GroupDancers(2, NumInGroup2) = SaveCN
                                    Case 2
                                End Select

                            Case 1473
                                Select Case Facing
                                    Case 3
                                        NumInGroup2 += 1
                                        GroupDancers(2, NumInGroup2) = SaveCN
                                    Case 1
                                        NumInGroup1 += 1
                                        GroupDancers(1, NumInGroup1) = SaveCN
                                    Case 2
                                End Select

                            Case 1677
                                Select Case DNum(SaveCN)
                                    Case 3
                                        NumInGroup2 += 1
                                        GroupDancers(2, NumInGroup2) = SaveCN
                                    Case 4
                                        NumInGroup1 += 1
                                        GroupDancers(1, NumInGroup1) = SaveCN
                                End Select

                            Case 1678
                                Select Case DNum(SaveCN)
                                    Case 3
                                        NumInGroup1 += 1
                                        GroupDancers(1, NumInGroup1) = SaveCN
                                    Case 4
                                        NumInGroup2 += 1
                                        GroupDancers(2, NumInGroup2) = SaveCN
                                End Select

                            Case 1441
                                Select Case DNum(SaveCN)
                                    Case 3
                                        NumInGroup2 += 1
                                        GroupDancers(2, NumInGroup2) = SaveCN
                                    Case 4
                                        NumInGroup1 += 1
                                        GroupDancers(1, NumInGroup1) = SaveCN
                                End Select

                            Case 1442
                                Select Case DNum(SaveCN)
                                    Case 3
                                        NumInGroup1 += 1
                                        GroupDancers(1, NumInGroup1) = SaveCN
                                    Case 4
                                        NumInGroup2 += 1
                                        GroupDancers(2, NumInGroup2) = SaveCN
                                End Select

                            Case 158
                                Select Case Facing
                                    Case 1
                                        NumInGroup2 += 1
                                        GroupDancers(2, NumInGroup2) = SaveCN
                                    Case 3
                                        NumInGroup1 += 1
                                        GroupDancers(1, NumInGroup1) = SaveCN
                                    Case 2
                                End Select

                            Case 160
                                Select Case Facing
                                    Case 1
                                        NumInGroup1 += 1
                                        GroupDancers(1, NumInGroup1) = SaveCN
                                    Case 3
                                        NumInGroup2 += 1
                                        GroupDancers(2, NumInGroup2) = SaveCN
                                    Case 2
                                End Select

                            Case 1433
                                Select Case Facing
                                    Case 0
                                        NumInGroup1 += 1
                                        GroupDancers(1, NumInGroup1) = SaveCN
                                    Case 1
                                    Case 2
                                        NumInGroup2 += 1
                                        GroupDancers(2, NumInGroup2) = SaveCN
                                End Select

                            Case 1434
                                Select Case Facing
                                    Case 0
                                        NumInGroup2 += 1
                                        GroupDancers(2, NumInGroup2) = SaveCN
                                    Case 2
                                        NumInGroup1 += 1
                                        GroupDancers(1, NumInGroup1) = SaveCN
                                End Select

                        End Select

                End Select

            Next SaveCN

            If AFlag Then

                Dim Msg As String = ""

                For GroupDir = 1 To MaxGroupDancers

                    Msg += "Group " & CStr(GroupDir) & vbCrLf

                    Select Case GroupDir
                        Case 1 : N = NumInGroup1 : FirstActiveIndex = 1 : LastActiveIndex = 4
                        Case 2 : N = NumInGroup2 : FirstActiveIndex = PassedStateData.NDancer - 3 : LastActiveIndex = PassedStateData.NDancer
                        Case 3 : N = NumInGroup3 : FirstActiveIndex = 3 : LastActiveIndex = 6
                    End Select

                    For J = 1 To N
                        K = GroupDancers(GroupDir, J)

                        Msg += "   " + _
                            JustifyRoutX.LeftJustify(PRFROUT2X.GetDancerIdStr(SD.Couple(K), SD.Sex(K), 0), 7) + "  " + _
                            JustifyRoutX.RightJustify(Str(SD.X(K)), 3) + "," + _
                            JustifyRoutX.RightJustify(Str(SD.Y(K)), 3) + "  " + _
                            FacingDirToFacingStrFive(SD.Facing(K)) + vbCrLf
                    Next
                    Msg += vbCrLf
                Next GroupDir

                ExecDebugMsg(RoutineName, Msg)

            End If
            '............................................................

            If NumInGroup1 + NumInGroup2 + NumInGroup3 <> PassedStateData.NDancer Then
                'Dancers aren't all accounted for.
                GoTo ExitRoutine
            End If

            FoundInfo1.FoundFlag = True

            GroupDir = 0
            Do While GroupDir < MaxGroupDancers
                GroupDir += 1

                Dim TempActiveString As String

                Select Case GroupDir
                    ' Each group works on a window of four consecutive pattern spots: group 1
                    ' takes spots 1-4, group 2 the last four, and group 3 spots 3-6. With 6
                    ' dancers group 2 is spots 3-6. With 8, group 3's window overlaps both of the
                    ' others.
                    Case 1 : N = NumInGroup1 : FirstActiveIndex = 1 : LastActiveIndex = 4
                    Case 2 : N = NumInGroup2 : FirstActiveIndex = PassedStateData.NDancer - 3 : LastActiveIndex = PassedStateData.NDancer
                    Case 3 : N = NumInGroup3 : FirstActiveIndex = 3 : LastActiveIndex = 6
                End Select

                ' Reset the window's spots; the loop below marks each spot held by a group member.
                For SaveIndex1 = FirstActiveIndex To LastActiveIndex
                    Active(SaveIndex1) = False
                Next

                For SaveIndex1 = 1 To N
                    K = GroupDancers(GroupDir, SaveIndex1)
                    StateDataAssignItem(Temp, SaveIndex1, SD, K)
                    Temp.Active(SaveIndex1) = True
                    Active(DNum(K)) = True
                Next SaveIndex1

                Temp.RotationValue = SD.RotationValue

                Temp.HexFlag = SD.HexFlag
                Temp.NDancer = 4
                Temp.OrigNDancer = 4

                Facing = 129

                SaveIndex1 = N
                ' Fill each window spot that no group member holds with a phantom placed at that
                ' spot's pattern position. A phantom has Couple and Sex -1 and facing 129. This
                ' way the sub-call always sees four dancers, provided the members sit on distinct
                ' spots inside the window.
                For K7 = FirstActiveIndex To LastActiveIndex
                    If Not Active(K7) Then
                        SaveIndex1 += 1
                        Temp.Couple(SaveIndex1) = -1
                        Temp.Sex(SaveIndex1) = -1
                        Temp.Facing(SaveIndex1) = Facing
                        Temp.Roll(SaveIndex1) = 0
                        Temp.Active(SaveIndex1) = True
                        Temp.X(SaveIndex1) = CShort(XAct(K7))
                        Temp.Y(SaveIndex1) = CShort(YAct(K7))
                    End If
                Next K7

                ' Centre of the window's four pattern spots, used to move the group to the origin.
                ' With 8 dancers on pattern 1, group 1 spots X -3,-3,-1,-1 give XCen -2, group 2
                ' gives 2 and group 3 gives 0. On pattern 2 the groups give -4, 4 and 0. YCen
                ' comes to 0 for every window of both patterns, which is why only X is moved back
                ' after the call.
                Dim XCen As Single = 0.0F
                Dim YCen As Single = 0.0F

                For Index = FirstActiveIndex To LastActiveIndex
                    XCen += XAct(Index)
                    YCen += YAct(Index)
                Next Index
                XCen = XCen / 4
                YCen = YCen / 4

                ' Shift the group so its window is centred on the origin before the sub-call.
                For SaveIndex1 = 1 To PassedStateData.NDancer
                    Temp.X(SaveIndex1) -= CShort(XCen)
                    Temp.Y(SaveIndex1) -= CShort(YCen)
                Next

                Temp.NDancer = 4
                Temp.OrigNDancer = 4
                If ECR.DebugFlag Then ECR.WhatStr = RoutineName
                ' Run the remaining handles on the four-dancer group. AD receives the result and
                ' FoundInfo1 records whether it worked.
                ExecuteCall1X.ExecuteCall(ECR, Temp, AD, Handl, JnkNum, FoundInfo1, XEQMask2)

                If Not FoundInfo1.FoundFlag Then
                    If AFlag Or ECR.DebugFlag Then
                        ExecDebugOneWithHandles(RoutineName, ECR, XEQMask2, Temp, Handl, JnkNum, "Group " & CStr(GroupDir) & " - BEFORE ExecuteCall", 1)
                    End If

                Else
                    If AFlag Or ECR.DebugFlag Then ExecDebugTwo(AFlag, RoutineName, ECR, Temp, AD, Handl, JnkNum, FoundInfo1, XeqMask, "After ExecuteCall")

                    ' A group result whose rotation value differs in magnitude from the input's is
                    ' rejected, so every group merged below keeps the same rotation magnitude.
                    If Math.Abs(AD.RotationValue) <> Math.Abs(Temp.RotationValue) Then
                        ExecuteCallSupportRout.FoundInfoClear(FoundInfo1, 123400162)
                    End If

                    If FoundInfo1.FoundFlag Then
                        Dim MinX As Integer, MaxX As Integer, MinY As Integer, MaxY As Integer

                        StateDataGetMinMaxXY(AD, MinX, MaxX, MinY, MaxY)

                        ' AD entry i is taken as the result for group member i, and the phantoms
                        ' after N are dropped. Each member goes back into its own dancer slot of
                        ' NewStateData.
                        For SaveIndex1 = 1 To N
                            StateDataAssignItem(NewStateData, GroupDancers(GroupDir, SaveIndex1), AD, SaveIndex1)
                        Next

                        ' Each group overwrites this value, so the last group processed sets the
                        ' one kept.
                        NewStateData.RotationValue = AD.RotationValue

                        ' Restore the full dancer count, since AD held only four.
                        NewStateData.NDancer = SD.NDancer
                        NewStateData.OrigNDancer = SD.OrigNDancer

                        Dim XDelta As Integer = MaxX - MinX
                        Dim YDelta As Integer = MaxY - MinY

                        ' Put the group back beside the others, choosing the offset from the width
                        ' of its result: group 1 goes left, group 2 goes right and group 3 stays
                        ' centred. With 8 dancers, a result 2 wide moves by 2, or by 4 if it is
                        ' also 4 deep; a result 6 wide moves by 4; a result 0 wide moves by 2.
                        ' With 6 dancers each shift is halved. For any other width, XCen still
                        ' holds the window centre from above, so the group returns by the amount
                        ' it was moved.
                        Select Case GroupDir

                            Case 1
                                If XDelta = 2 Then

                                    If PassedStateData.NDancer = 6 Then XCen = -1 Else XCen = -2

                                    If YDelta = 4 Then
                                        If PassedStateData.NDancer = 6 Then XCen = -2 Else XCen = -4
                                    End If

                                ElseIf XDelta = 6 Then
                                    If PassedStateData.NDancer = 6 Then XCen = -2 Else XCen = -4

                                ElseIf XDelta = 0 Then
                                    If PassedStateData.NDancer = 6 Then XCen = -1 Else XCen = -2

                                End If
                            Case 2
                                If XDelta = 2 Then
                                    If PassedStateData.NDancer = 6 Then XCen = 1 Else XCen = 2

                                    If YDelta = 4 Then
                                        If PassedStateData.NDancer = 6 Then XCen = 2 Else XCen = 4
                                    End If

                                ElseIf XDelta = 6 Then

                                    If PassedStateData.NDancer = 6 Then XCen = 2 Else XCen = 4
                                ElseIf XDelta = 0 Then
                                    If PassedStateData.NDancer = 6 Then XCen = 1 Else XCen = 2
                                End If
                            Case 3 : XCen = 0.0
                        End Select

                        If DebugBoundary And AFlag Then
                            TempActiveString = "IGroup = " & CStr(GroupDir) & vbCrLf & _
                                "XDelta = " & CStr(XDelta) & vbCrLf & _
                                "YDelta = " & CStr(YDelta) & vbCrLf & _
                                "XCen = " & CStr(XCen) & vbCrLf & _
                                "YCen = " & CStr(YCen)
                            ExecDebugMsg(RoutineName, TempActiveString)
                        End If

                        For SaveIndex1 = 1 To N
                            K = GroupDancers(GroupDir, SaveIndex1)
                            NewStateData.X(K) = NewStateData.X(K) + CShort(XCen)
                        Next SaveIndex1

                    End If

                    If AFlag Or ECR.DebugFlag Then ExecDebugTwo(AFlag, RoutineName & " after Group " & CStr(GroupDir), ECR, Temp, NewStateData, Handl, JnkNum, FoundInfo1, XeqMask, "After ExecuteCall")

                End If

                ' One failing group fails the whole call, and FoundInfoRec stays cleared.
                If Not FoundInfo1.FoundFlag Then GoTo ExitRoutine

            Loop

            ' Group 3's window overlaps groups 1 and 2, so merged results can collide, and such a
            ' result is rejected. With NO_PROMPT set it exits without the message.
            If StateDataDancersAreOnSameSpot(NewStateData) Then
                If (XEQMask2 And XEQ.NO_PROMPT) <> 0 Then GoTo ExitRoutine
                JunkStr = "Dancers end on same spot." & vbCrLf & vbCrLf & StateDataDebugGetStr(NewStateData, XEQMask2, 0)
                ExecDebugMsg(RoutineName, JunkStr)
                GoTo ExitRoutine
            End If

            ' Reached only when every group succeeded and no two dancers share a spot.
            FoundInfoRec = FoundInfo1

            If ECR.DebugFlag Then
                ExecDebugOne(RoutineName, ECR, XeqMask, NewStateData, "ExtrapolateGrandWorking", 3)
            End If

        Catch ex As Exception
            ' After an exception, control goes on to ExitRoutine with FoundInfoRec as last set.
            ExceptionMessage(ex, "")
        End Try

ExitRoutine:

        ' Undo the rotation made at the start; this runs on every exit path.
        If Not CaseDone Then
            StateDataConvertByRotating(NewStateData, False)
        End If

        If AFlag Then ExecDebugRoutineExit(ECR.DebugFlag, RoutineName, ECR, SD, NewStateData, PassedHandl, PassedNHandl, FoundInfoRec, XeqMask)

        ' Every path ends here, which keeps the call-stack push and pop paired.
        CallStackPop(RoutineName)

    End Sub

End Module
