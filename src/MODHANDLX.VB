Option Strict On

Module MODHANDLX
   '
   ' MODULE HANDL
   '
   '
   ' ROUTINES:
   '      HandleListCountLeadingIdentifiers
   '      HandleListFromIdDancers
   '      HandleListFromIdDancers2
   '      IdDancersFromHandleList
   '      IdDancersFromHandleList2
   '      IdFromCoords()
   '      IdLeaderTrailerBeauBelle()
   '      NormalizeIdentifiers()
   '      NumericFromNumericHandle()
   '      HandleListExtractLogicalToken()
   '

   '
   ' FLAGS used to id. dancers.
   '
   Const FLAG_CENTER_FOUR As Integer = 1 '                         00000000 00000000 00000000 00000001
   Const FLAG_OUTSIDE_FOUR As Integer = 2
   Const FLAG_SPLIT_CENTERS As Integer = 4
   Const FLAG_CENTER_TWO As Integer = 8
   Const FLAG_OUTSIDE_TWO As Integer = 16
   Const FLAG_SPLIT_ENDS As Integer = 32
   Const FLAG_CENTER_SIX As Integer = 64
   Const FLAG_OUTSIDE_SIX As Integer = 128
   Const FLAG_CENTER_1x6 As Integer = 256
   Const FLAG_CENTER_1x4 As Integer = 512 '                        00000000 00000000 00000010 00000000
   Const FLAG_NON_CENTER_1x4 As Integer = 1024
   Const FLAG_NON_CENTER_1x6 As Integer = 2048
   Const FLAG_CENTER_DIAMOND As Integer = 4096
   Const FLAG_NON_CENTER_DIAMOND As Integer = 8192
   Const FLAG_CENTER_Z As Integer = 16384
   Const FLAG_NON_CENTER_Z As Integer = 32768
   Const FLAG_CENTER_EIGHT As Integer = 65536 '                    00000000 00000001 00000000 00000000
   Const FLAG_BEAU As Integer = 131072
   Const FLAG_BELLE As Integer = 262144
   Const FLAG_LEADER As Integer = 524288
   Const FLAG_TRAILER As Integer = 1048576
   Const FLAG_OUTSIDE_EIGHT As Integer = 2097152


   Public Function HandleListCountLeadingIdentifiers(ByRef Handl() As Short, _
      ByVal NHandl As Integer) As Integer
      '
      ' Counts the number of leading Identifiers.
      '
      Dim CurrentIndex As Int32
      Dim LoopFlag, LeadingIdentifierFlag As Boolean
      '

      Try
         HandleListCountLeadingIdentifiers = 0

         LoopFlag = True
         CurrentIndex = 0
         LeadingIdentifierFlag = False
         Do While LoopFlag
            CurrentIndex = CurrentIndex + 1
            If CurrentIndex > NHandl Then
               LoopFlag = False
            Else
               If Csds2X.ListDatabase.HandleToCallType(Handl(CurrentIndex)) = "I" Then
                  Select Case Handl(CurrentIndex)
                     Case 1556, 1557, 1717, 1732
                        LeadingIdentifierFlag = False

                     Case 1709
                        LeadingIdentifierFlag = True
                        HandleListCountLeadingIdentifiers = HandleListCountLeadingIdentifiers + 1

                     Case Else
                        LeadingIdentifierFlag = False
                        HandleListCountLeadingIdentifiers = HandleListCountLeadingIdentifiers + 1
                  End Select
               Else
                  LoopFlag = False
               End If
            End If
         Loop

         If LeadingIdentifierFlag Then
            ' Check for a following count identifier.
            If CurrentIndex <= NHandl Then
               Select Case Handl(CurrentIndex)
                  Case 1480, 1482, 1484, 1486
                     HandleListCountLeadingIdentifiers = HandleListCountLeadingIdentifiers + 1
               End Select
            End If
         End If

      Catch ex As Exception
         ExceptionRout.ExceptionMessage(ex, "")
      End Try
   End Function


   Public Sub HandleListFromIdDancers(ByRef NewHandl() As Short, _
      ByRef NewNHandl As Integer, ByRef StateData As DatabaseCsdsX.StateDataRecord, _
      ByRef Id() As Integer, ByVal NId As Integer)
      '
      ' Form a Handle List that represents the identified dancers.  If no list can be
      ' found for them, try the complement (the NON-identified dancers) and mark the
      ' result as the non-participants.
      '
      Dim Flag As Boolean
      Dim IdDancer As Int32
      Dim IdComplement(16) As Int32
      Dim NComplement As Int32
      Dim I, K As Int32

      Try
         If NId <= 0 Then
            NewNHandl = 0
            Exit Sub
         End If

         HandleListFromIdDancers2(NewHandl, NewNHandl, StateData, Id, NId)

         If NewNHandl <= 0 Then
            ' Convert to the complement.  That is, the NON-identified dancers.

            NComplement = 0
            For I = 1 To StateData.NDancer
               Flag = False
               For IdDancer = 1 To NId
                  If Id(IdDancer) = I Then
                     Flag = True
                  End If
               Next
               If Not Flag Then
                  NComplement = NComplement + 1
                  IdComplement(NComplement) = I
               End If
            Next

            HandleListFromIdDancers2(NewHandl, NewNHandl, StateData, IdComplement, NComplement)
            If NewNHandl > 0 Then
               NewNHandl = NewNHandl + 1
               For K = NewNHandl To 2 Step -1
                  NewHandl(K) = NewHandl(K - 1)
               Next
               NewHandl(1) = 1833
            End If

         End If
      Catch ex As Exception
         ExceptionRout.ExceptionMessage(ex, "")
      End Try
   End Sub


   Private Sub HandleListFromIdDancers2(ByRef NewHandl() As Short, _
      ByRef NewNHandl As Integer, ByRef StateData As DatabaseCsdsX.StateDataRecord, _
      ByRef Id() As Integer, ByRef NId As Integer)
      '
      ' Form a Handle List that represents the identified dancers.  The simplest
      ' description is tried first: all dancers, a block on one side of the set,
      ' a positional pattern, buddies, boys/girls, heads/sides and couple numbers.
      '
      Dim FormationMask As Short
      Dim TestFlag, ExpectedCount As Int32
      Dim Handle1, Handle2, SexValue, AttemptMask As Short
      Dim J, Count, IX, IY As Int32
      Dim Moving As Boolean
      Dim Flags4(16) As Int32
      Dim IsHead As Boolean
      Dim I, CoupleNumber, K, L, Attempt As Int32
      Dim Flag As Boolean
      Dim Limit As Int32
      Dim MinXIn, MaxXIn, MinYIn, MaxYIn, MinXOut, MaxXOut, MinYOut, MaxYOut As Int32
      Dim Found As Boolean
      Dim NBuddy As Int32
      Dim Ok As Boolean
      Dim IsId(16) As Boolean
      Dim BeauFlag, LeaderFlag As Boolean
      Dim NBoys, NGirls As Int32

      Try
         NewNHandl = 0

         If NId <= 0 Then
            Exit Sub
         End If

         If NId = StateData.NDancer Then
            ' If they're all of them, return the simplest representation.
            NewNHandl = 1
            NewHandl(1) = 1467
            Exit Sub
         End If

         For I = 1 To StateData.NDancer
            IsId(I) = False
         Next
         For I = 1 To NId
            IsId(Id(I)) = True
         Next

         IdFromCoords(StateData, Flags4)

         '
         ' Are the identified dancers all on one side of the others?
         '
         MinXIn = 20000
         MaxXIn = -20000
         MinYIn = 20000
         MaxYIn = -20000
         MinXOut = 20000
         MaxXOut = -20000
         MinYOut = 20000
         MaxYOut = -20000
         For I = 1 To StateData.NDancer
            IX = StateData.X(I)
            IY = StateData.Y(I)
            If IsId(I) Then
               If IX < MinXIn Then MinXIn = IX
               If IX > MaxXIn Then MaxXIn = IX
               If IY < MinYIn Then MinYIn = IY
               If IY > MaxYIn Then MaxYIn = IY
            Else
               If IX < MinXOut Then MinXOut = IX
               If IX > MaxXOut Then MaxXOut = IX
               If IY < MinYOut Then MinYOut = IY
               If IY > MaxYOut Then MaxYOut = IY
            End If
         Next

         If Not StateData.HexFlag Then
            Found = False
            If MinYIn > MaxYOut Then
               NewHandl(1) = 694
               Found = True
            ElseIf MaxYIn < MinYOut Then
               NewHandl(1) = 481
               Found = True
            ElseIf MaxXIn < MinXOut Then
               NewHandl(1) = 1885
               Found = True
            ElseIf MinXIn > MaxXOut Then
               NewHandl(1) = 1884
               Found = True
            End If

            If Found Then
               NewNHandl = 2
               Select Case NId
                  Case 1
                     NewHandl(2) = 1479
                  Case 2
                     NewHandl(2) = 1480
                  Case 3
                     NewHandl(2) = 1481
                  Case 4
                     NewHandl(2) = 1482
                  Case 5
                     NewHandl(2) = 1483
                  Case 6
                     NewHandl(2) = 1484
                  Case 7
                     NewHandl(2) = 1485
                  Case 8
                     NewHandl(2) = 1486
                  Case 9
                     NewHandl(2) = 1681
                  Case 10
                     NewHandl(2) = 1682
                  Case 11
                     NewHandl(2) = 1683
                  Case 12
                     NewHandl(2) = 1684
                  Case Else
                     MsgBox("HandleListFromIdDancers2 NId=" & NId)
               End Select
               Exit Sub
            End If
         End If

         '
         ' Positional patterns, allowed by the size of the set.
         '
         Select Case StateData.NDancer
            Case 2
               FormationMask = 32
            Case 4
               FormationMask = 2
            Case 6
               FormationMask = 8
            Case 8
               FormationMask = 4
            Case 12
               If StateData.HexFlag Then
                  FormationMask = 32
               Else
                  FormationMask = 16
               End If
            Case 16
               FormationMask = 64
         End Select

         For Attempt = 1 To 21
            BeauFlag = False
            LeaderFlag = False
            Select Case Attempt
               Case 1
                  TestFlag = FLAG_SPLIT_CENTERS
                  Handle1 = 1765
                  AttemptMask = 44
               Case 2
                  TestFlag = FLAG_SPLIT_ENDS
                  Handle1 = 1766
                  AttemptMask = 44
               Case 3
                  TestFlag = FLAG_CENTER_1x4
                  Handle1 = 1759
                  AttemptMask = 124
               Case 4
                  TestFlag = FLAG_CENTER_DIAMOND
                  Handle1 = 1758
                  AttemptMask = 124
               Case 5
                  TestFlag = FLAG_NON_CENTER_1x4
                  Handle1 = 1761
                  AttemptMask = 124
               Case 6
                  TestFlag = FLAG_NON_CENTER_DIAMOND
                  Handle1 = 1760
                  AttemptMask = 124
               Case 7
                  TestFlag = FLAG_CENTER_FOUR
                  Handle1 = 1438
                  AttemptMask = 124
               Case 8
                  TestFlag = FLAG_OUTSIDE_FOUR
                  Handle1 = 1437
                  AttemptMask = 124
               Case 9
                  TestFlag = FLAG_CENTER_TWO
                  Handle1 = 1446
                  AttemptMask = 126
               Case 10
                  TestFlag = FLAG_OUTSIDE_TWO
                  Handle1 = 1476
                  AttemptMask = 126
               Case 11
                  TestFlag = FLAG_CENTER_1x6
                  Handle1 = 1764
                  AttemptMask = 116
               Case 12
                  TestFlag = FLAG_CENTER_SIX
                  Handle1 = 1439
                  AttemptMask = 116
               Case 13
                  TestFlag = FLAG_OUTSIDE_SIX
                  Handle1 = 1440
                  AttemptMask = 116
               Case 14
                  TestFlag = FLAG_NON_CENTER_1x6
                  Handle1 = 1767
                  AttemptMask = 116
               Case 15
                  TestFlag = FLAG_CENTER_Z
                  Handle1 = 1791
                  AttemptMask = 124
               Case 16
                  TestFlag = FLAG_NON_CENTER_Z
                  Handle1 = 1792
                  AttemptMask = 124
               Case 17
                  TestFlag = FLAG_CENTER_EIGHT
                  Handle1 = 1857
                  AttemptMask = 80
               Case 18
                  LeaderFlag = True
                  TestFlag = FLAG_LEADER
                  Handle1 = 1433
                  AttemptMask = 102
               Case 19
                  LeaderFlag = True
                  TestFlag = FLAG_TRAILER
                  Handle1 = 1434
                  AttemptMask = 102
               Case 20
                  BeauFlag = True
                  TestFlag = FLAG_BEAU
                  Handle1 = 158
                  AttemptMask = 102
               Case 21
                  BeauFlag = True
                  TestFlag = FLAG_BELLE
                  Handle1 = 160
                  AttemptMask = 102
            End Select

            Flag = Not ((AttemptMask And FormationMask) = 0)
            If Flag Then
               For I = 1 To StateData.NDancer
                  If (Flags4(I) And TestFlag) <> 0 Then
                     If Not IsId(I) Then Flag = False
                  ElseIf IsId(I) Then
                     Flag = False
                  End If
               Next

               If Flag Then
                  ' Every dancer must be either a leader or a trailer.
                  If LeaderFlag Then
                     For I = 1 To StateData.NDancer
                        If (Flags4(I) And (FLAG_LEADER Or FLAG_TRAILER)) = 0 Then Flag = False
                     Next
                  End If

                  ' Every dancer must be either a beau or a belle.
                  If BeauFlag Then
                     For I = 1 To StateData.NDancer
                        If (Flags4(I) And (FLAG_BEAU Or FLAG_BELLE)) = 0 Then Flag = False
                     Next
                  End If
               End If

               If Flag Then
                  NewHandl(1) = Handle1
                  NewNHandl = 1
                  Exit Sub
               End If
            End If
         Next

         '
         ' Buddies: pairs of dancers facing each other.
         '
         If NId \ 2 * 2 = NId Then
            Ok = True
            NBuddy = 0
            I = 0
            While I < StateData.NDancer And Ok
               I = I + 1
               Moving = False
               IX = StateData.X(I)
               IY = StateData.Y(I)
               Select Case StateData.Facing(I)
                  Case 1
                     Moving = True
                     IY = IY - 2
                  Case 3
                     Moving = True
                     IY = IY + 2
                  Case 0
                     Moving = True
                     IX = IX + 2
                  Case 2
                     Moving = True
                     IX = IX - 2
                  Case 255, 254, 253
                     Ok = False
                     I = StateData.NDancer
               End Select

               If Moving Then
                  For K = 1 To StateData.NDancer
                     If K <> I AndAlso StateData.X(K) = IX AndAlso StateData.Y(K) = IY _
                     AndAlso StateData.Facing(K) = CsdsMiscX.FacingGetOpposite(StateData.Facing(I)) Then
                        NBuddy = NBuddy + 1
                        Ok = False
                        For L = 1 To NId
                           If Id(L) = I Then Ok = True
                        Next
                     End If
                  Next
               End If
            End While

            If Ok AndAlso NBuddy = NId Then
               NewHandl(1) = 1601
               NewNHandl = 1
               Exit Sub
            End If
         End If

         '
         ' Boys or girls.
         '
         NBoys = 0
         NGirls = 0
         For I = 1 To StateData.NDancer
            Select Case StateData.Sex(I)
               Case 0
                  NBoys = NBoys + 1
               Case 1
                  NGirls = NGirls + 1
            End Select
         Next

         For Attempt = 1 To 2
            Select Case Attempt
               Case 1
                  SexValue = 0
                  Handle1 = 1435
               Case 2
                  SexValue = 1
                  Handle1 = 1436
            End Select

            Flag = True
            Count = 0
            For I = 1 To StateData.NDancer
               If IsId(I) Then
                  If StateData.Sex(I) = SexValue Then
                     Count = Count + 1
                  Else
                     Flag = False
                  End If
               End If
            Next

            If Flag Then
               If StateData.OrigNDancer = 6 And Not StateData.HexFlag Then
                  ' Special case non-hex groups.
                  If SexValue = 1 Then
                     Ok = (Count = 2)
                  Else
                     Ok = (Count = 4)
                  End If
               ElseIf SexValue = 1 Then
                  Ok = (Count = NGirls)
               Else
                  Ok = (Count = NBoys)
               End If

               If Ok Then
                  NewHandl(1) = Handle1
                  NewNHandl = 1
                  Exit Sub
               End If
            End If
         Next

         If StateData.NDancer = 4 Then
            If NId = 1 Then
               ' Maybe they want to do a one-couple version of the call.

               Flag = True
               If (Flags4(Id(1)) And FLAG_CENTER_TWO) <> 0 Then
                  TestFlag = FLAG_CENTER_TWO
               ElseIf (Flags4(Id(1)) And FLAG_OUTSIDE_TWO) <> 0 Then
                  TestFlag = FLAG_OUTSIDE_TWO
               Else
                  Flag = False
               End If

               If Flag Then
                  J = 0
                  For I = 1 To StateData.NDancer
                     If (Flags4(I) And TestFlag) <> 0 AndAlso StateData.Sex(I) = 0 Then J = J + 1
                  Next

                  If J <> 1 Then Flag = False
               End If

               If Flag Then
                  If TestFlag = FLAG_CENTER_TWO Then
                     NewHandl(1) = 1442
                  Else
                     NewHandl(1) = 1613
                  End If

                  If StateData.Sex(Id(1)) = 0 Then
                     NewHandl(2) = 1435
                  Else
                     NewHandl(2) = 1436
                  End If

                  NewNHandl = 2
                  Exit Sub
               End If
            End If
         ElseIf StateData.NDancer > 4 Then
            ' Maybe they want to do a one-couple version of the call with a possible
            ' extra boy/girl.

            If NId = 2 Then
               If StateData.Sex(Id(1)) = StateData.Sex(Id(2)) Then
                  If Flags4(Id(1)) = Flags4(Id(2)) Then
                     Flag = True
                     If (Flags4(Id(1)) And FLAG_CENTER_FOUR) <> 0 Then
                        TestFlag = FLAG_CENTER_FOUR
                     ElseIf (Flags4(Id(1)) And FLAG_OUTSIDE_FOUR) <> 0 Then
                        TestFlag = FLAG_OUTSIDE_FOUR
                     Else
                        Flag = False
                     End If

                     If Flag Then
                        J = 0
                        For I = 1 To StateData.NDancer
                           If (Flags4(I) And TestFlag) <> 0 AndAlso StateData.Sex(I) = 0 Then J = J + 1
                        Next

                        If J <> 2 Then Flag = False
                     End If

                     If Flag Then
                        If TestFlag = FLAG_CENTER_FOUR Then
                           NewHandl(1) = 1442
                        Else
                           NewHandl(1) = 1613
                        End If

                        If StateData.Sex(Id(1)) = 0 Then
                           NewHandl(2) = 1435
                        Else
                           NewHandl(2) = 1436
                        End If

                        NewNHandl = 2
                        Exit Sub
                     End If
                  End If
               End If
            End If
         End If

         '
         ' Heads or sides, optionally with boys or girls.
         '
         If StateData.OrigNDancer = 8 Or StateData.OrigNDancer = 16 Then
            Limit = 8
         ElseIf StateData.OrigNDancer = 12 Then
            Limit = 0
         Else
            Limit = 6
         End If

         For Attempt = 1 To Limit
            Select Case Attempt
               Case 1
                  Handle1 = 1431
                  Select Case StateData.NDancer
                     Case 16
                        ExpectedCount = 8
                     Case 12
                        If StateData.HexFlag Then
                           ExpectedCount = 6
                        Else
                           ExpectedCount = 8
                        End If
                     Case 13, 15
                        ExpectedCount = 4
                     Case Else
                        ExpectedCount = 4
                  End Select
               Case 2
                  Handle1 = 1432
                  Select Case StateData.NDancer
                     Case 16
                        ExpectedCount = 8
                     Case 12
                        If StateData.HexFlag Then
                           ExpectedCount = 6
                        Else
                           ExpectedCount = 4
                        End If
                     Case 13, 15
                        ExpectedCount = 4
                     Case Else
                        ExpectedCount = 4
                  End Select
               Case 3
                  Handle1 = 1431
                  Handle2 = 1435
                  Select Case StateData.NDancer
                     Case 16
                        ExpectedCount = 4
                     Case 12
                        If StateData.HexFlag Then
                           ExpectedCount = 3
                        Else
                           ExpectedCount = 4
                        End If
                     Case 13, 15
                        ExpectedCount = 2
                     Case Else
                        ExpectedCount = 2
                  End Select
               Case 4
                  Handle1 = 1431
                  Handle2 = 1436
                  Select Case StateData.NDancer
                     Case 16
                        ExpectedCount = 4
                     Case 12
                        If StateData.HexFlag Then
                           ExpectedCount = 3
                        Else
                           ExpectedCount = 4
                        End If
                     Case 13, 15
                        ExpectedCount = 2
                     Case Else
                        ExpectedCount = 2
                  End Select
               Case 5
                  Handle1 = 1432
                  Handle2 = 1435
                  Select Case StateData.NDancer
                     Case 16
                        ExpectedCount = 4
                     Case 12
                        If StateData.HexFlag Then
                           ExpectedCount = 3
                        Else
                           ExpectedCount = 2
                        End If
                     Case 13, 15
                        ExpectedCount = 2
                     Case Else
                        ExpectedCount = 2
                  End Select
               Case 6
                  Handle1 = 1432
                  Handle2 = 1436
                  Select Case StateData.NDancer
                     Case 16
                        ExpectedCount = 4
                     Case 12
                        If StateData.HexFlag Then
                           ExpectedCount = 3
                        Else
                           ExpectedCount = 2
                        End If
                     Case 13, 15
                        ExpectedCount = 2
                     Case Else
                        ExpectedCount = 2
                  End Select
               Case 7
                  Handle1 = 1431
                  Handle2 = 2181
                  ExpectedCount = StateData.NDancer \ 2
                  If StateData.NDancer = 12 Then
                     If StateData.HexFlag Then
                        ExpectedCount = 6
                     End If
                  End If
               Case 8
                  Handle1 = 1432
                  Handle2 = 2181
                  ExpectedCount = StateData.NDancer \ 2
                  If StateData.NDancer = 12 AndAlso StateData.HexFlag Then
                     ExpectedCount = 6
                  End If
            End Select

            Flag = True
            Count = 0

            For I = 1 To StateData.NDancer
               If IsId(I) Then
                  If StateData.NDancer = 12 Then
                     If StateData.HexFlag Then
                        Select Case StateData.Couple(I)
                           Case 1, 3, 5
                              IsHead = True
                           Case Else
                              IsHead = False
                        End Select
                     Else
                        ' non hex case
                        Select Case StateData.Couple(I)
                           Case 1, 2, 4, 5
                              IsHead = True
                           Case 3
                              IsHead = False
                           Case Else
                              IsHead = False
                        End Select
                     End If
                  Else
                     Select Case StateData.Couple(I)
                        Case 1, 3, 5, 7
                           IsHead = True
                        Case Else
                           IsHead = False
                     End Select
                  End If

                  Select Case Attempt
                     Case 1
                        If IsHead Then
                           Count = Count + 1
                        Else
                           Flag = False
                        End If
                     Case 2
                        If Not IsHead Then
                           Count = Count + 1
                        Else
                           Flag = False
                        End If
                     Case 3
                        If IsHead Then
                           If StateData.Sex(I) = 0 Then
                              Count = Count + 1
                           Else
                              Flag = False
                           End If
                        Else
                           Flag = False
                        End If
                     Case 4
                        If IsHead Then
                           If StateData.Sex(I) = 1 Then
                              Count = Count + 1
                           Else
                              Flag = False
                           End If
                        Else
                           Flag = False
                        End If
                     Case 5
                        If Not IsHead Then
                           If StateData.Sex(I) = 0 Then
                              Count = Count + 1
                           Else
                              Flag = False
                           End If
                        Else
                           Flag = False
                        End If
                     Case 6
                        If Not IsHead Then
                           If StateData.Sex(I) = 1 Then
                              Count = Count + 1
                           Else
                              Flag = False
                           End If
                        Else
                           Flag = False
                        End If
                     Case 7
                        If IsHead Then
                           If StateData.Sex(I) = 0 Then
                              Count = Count + 1
                           Else
                              Flag = False
                           End If
                        Else
                           If StateData.Sex(I) = 1 Then
                              Count = Count + 1
                           Else
                              Flag = False
                           End If
                        End If
                     Case 8
                        If Not IsHead Then
                           If StateData.Sex(I) = 0 Then
                              Count = Count + 1
                           Else
                              Flag = False
                           End If
                        Else
                           If StateData.Sex(I) = 1 Then
                              Count = Count + 1
                           Else
                              Flag = False
                           End If
                        End If
                  End Select
               End If
            Next

            If Flag AndAlso Count = ExpectedCount Then
               NewHandl(1) = Handle1
               NewNHandl = 1
               If Attempt > 2 Then
                  NewHandl(2) = Handle2
                  NewNHandl = 2
               End If
               Exit Sub
            End If
         Next

         '
         ' Couple numbers.
         '
         If StateData.NDancer = 16 Then
            Limit = 8
         ElseIf StateData.OrigNDancer = 12 Then
            Limit = 6
         Else
            Limit = 4
         End If
         ExpectedCount = 2

         For Attempt = 1 To Limit
            Select Case Attempt
               Case 1
                  Handle1 = 1515
               Case 2
                  Handle1 = 1516
               Case 3
                  Handle1 = 1517
               Case 4
                  Handle1 = 1518
               Case 5
                  Handle1 = 1855
               Case 6
                  Handle1 = 1856
               Case 7
                  Handle1 = 2025
               Case 8
                  Handle1 = 2026
            End Select

            CoupleNumber = Attempt
            Flag = True
            Count = 0

            For I = 1 To StateData.NDancer
               If IsId(I) Then
                  If StateData.Couple(I) = CoupleNumber Then
                     Count = Count + 1
                  Else
                     Flag = False
                  End If
               End If
            Next

            If Flag AndAlso Count = ExpectedCount Then
               NewHandl(1) = Handle1
               NewNHandl = 1
               Exit Sub
            End If
         Next

      Catch ex As Exception
         ExceptionRout.ExceptionMessage(ex, "")
      End Try
   End Sub


   Public Sub IdDancersFromHandleList(ByRef Handl() As Short, ByRef NHandl As Integer, _
      ByRef StateData As DatabaseCsdsX.StateDataRecord, ByRef Id() As Integer, ByRef NId As Integer, _
      ByRef NHUsed As Integer)
      ' This routine returns in Id the # of each dancer identified by the given Handle List.
      ' The point is that, given a Handle List, it will determine which dancers in the
      ' formation are MEANT, as described in the Handle List.
      ' If the list starts with the non-participants handle, the remaining dancers are returned.
      '
      Dim OtherHandlelist(NHandl) As Short
      Dim NOtherId As Int32
      Dim Flag As Boolean
      Dim OtherId(16) As Int32
      Dim NOtherHandl, K, L As Int32
      '
      '

      Try
         If Handl(1) = 1833 Then

            For K = 2 To NHandl
               OtherHandlelist(K - 1) = Handl(K)
            Next K
            NOtherHandl = NHandl - 1

            IdDancersFromHandleList2(OtherHandlelist, NOtherHandl, _
               StateData, OtherId, NOtherId, NHUsed)

            If NHUsed > 0 Then
               NHUsed = NHUsed + 1
               NId = 0
               For K = 1 To StateData.NDancer
                  Flag = False
                  For L = 1 To NOtherId
                     If OtherId(L) = K Then Flag = True
                  Next L
                  If Not Flag Then
                     NId = NId + 1
                     Id(NId) = K
                  End If
               Next K
            End If
         Else
            IdDancersFromHandleList2(Handl, NHandl, StateData, Id, NId, NHUsed)
         End If

      Catch ex As Exception
         ExceptionRout.ExceptionMessage(ex, "")
      End Try

   End Sub


   Private Sub IdDancersFromHandleList2(ByRef Handl() As Short, ByRef NHandl As Integer, _
      ByRef StateData As DatabaseCsdsX.StateDataRecord, ByRef Id() As Integer, ByRef NId As Integer, _
      ByRef NHUsed As Integer)
      '
      ' This routine returns in Id the # of each dancer identified by the given Handle List.
      ' The point is that, given a Handle List, it will determine which dancers in the
      ' formation are MEANT, as described in the Handle List.  NHUsed returns the number
      ' of handles used for the identification, or 0 if the dancers could not be identified.
      '
      Dim Debug As Boolean = False
      Dim I, J As Int32
      Dim Ix, Iy As Int32
      Dim Flags4(16) As Int32
      Dim FlagA As Short
      Dim FlagB As Short
      Dim FlagC As Int32
      Dim FlagBit As Int32
      Dim FlagStorage(16) As Boolean
      Dim SortMe As Short
      Dim Sorted(16) As Int32
      Dim SortIndex(16) As Int32
      Dim Count, Count2, NActive, NSex, Number, Attempt As Int32
      Dim Pick1, Pick2, Pick3, Pick4 As Int32
      Dim SexValue As Int32
      Dim SexWanted As Short
      Dim Flag, ByRank, Done, ValidFlag As Boolean
      Dim Mask, LTMask, BBMask As Short
      Dim Generalized() As Short
      Dim Generalized2() As Short

      Try

         NId = 0
         NHUsed = 0
         If NHandl <= 0 Then
            Exit Sub
         End If

         If Debug Then ExecDebug.ExecDebugRoutineEnter(Debug, _
             "IdDancersFromHandleList2", StateData, Handl, NHandl, Nothing)

         'Count the # of leading Identifiers.
         NHUsed = HandleListCountLeadingIdentifiers(Handl, NHandl)

         If NHUsed < 2 Then
            ' Nothing.
         Else
            Select Case Handl(NHUsed - 1)
               Case 1438, 1758, 1759
                  Select Case Handl(NHUsed)
                     Case 1433, 1434
                        ' Leaders and trailers stay part of the identifier.
                     Case 1431, 1432, 1435, 1436
                        NHUsed = NHUsed - 1
                  End Select

               Case 1431, 1432, 1435, 1436, 1441, 1442, 1468
                  'One extra check:
                  Select Case Handl(NHUsed)
                     Case 158, 160, 1433, 1434, 1441, 1442
                        NHUsed = NHUsed - 1
                  End Select
            End Select
         End If

         FlagA = Handl(1)
         If NHandl > 1 Then FlagB = Handl(2)
         Select Case FlagA

            Case 1879, 1880

               ' Check for the center group being all boys or all girls.

               If StateData.NDancer > 1 Then

                  For I = 1 To StateData.NDancer
                     Sorted(I) = StateData.X(I) * StateData.X(I) + StateData.Y(I) * StateData.Y(I)
                     SortIndex(I) = I
                  Next I

                  ' Brings the array Sorted() into ascending numerical order.
                  ' SortIndex() follows with the original indices.

                  For I = 1 To StateData.NDancer - 1
                     For J = I + 1 To StateData.NDancer
                        If Sorted(J) < Sorted(I) Then
                           SwapVariablesX.SwapInt32(Sorted(J), Sorted(I))
                           SwapVariablesX.SwapInt32(SortIndex(J), SortIndex(I))
                        End If
                     Next
                  Next

                  ' Find location of the outer group in the set.
                  J = StateData.NDancer
                  While Sorted(J) = Sorted(StateData.NDancer)
                     J = J - 1
                  End While

                  Flag = True
                  SortMe = -1

                  For I = J + 1 To StateData.NDancer
                     If Not (StateData.Sex(SortIndex(I)) = SortMe) Then
                        If SortMe = -1 Then
                           SortMe = CShort(StateData.Sex(SortIndex(I)))
                        Else
                           Flag = False
                        End If
                     End If
                  Next I

                  If Flag Then
                     If SortMe = 0 And FlagA = 1879 Then
                        FlagA = 1476
                     ElseIf SortMe = 1 And FlagA = 1880 Then
                        FlagA = 1476
                     End If
                  End If
               End If
         End Select

         ' Check for a count of active dancers.

         FlagC = -1
         If NHandl >= 2 AndAlso FlagA = 1709 Then
            Select Case FlagB
               Case 1482
                  FlagC = 4
                  If StateData.HexFlag Then FlagC = 6
                  NHUsed = 2
               Case 1480
                  FlagC = 2
                  If StateData.HexFlag Then FlagC = 3
                  NHUsed = 2
               Case 1484
                  FlagC = 6
                  NHUsed = 2
               Case 1486
                  FlagC = 8
                  NHUsed = 2
            End Select
         End If

         If NHUsed <= 0 Then Exit Sub

         For I = 1 To StateData.NDancer
            FlagStorage(I) = False
         Next

         If FlagC <> -1 Then
            If FlagA = 1709 Then
               ' Get the # of active dancers.

               NActive = 0
               For I = 1 To StateData.NDancer
                  If StateData.Active(I) Then NActive = NActive + 1
               Next I

               If NActive <> FlagC Then
                  NHUsed = 0
                  Exit Sub
               End If

               For I = 1 To StateData.NDancer
                  If StateData.Active(I) Then FlagStorage(I) = True
               Next
            End If

         ElseIf Handl(1) = 1601 Then
            NHUsed = 0
            For I = 1 To StateData.NDancer
               Flag = False
               Ix = StateData.X(I)
               Iy = StateData.Y(I)
               Select Case StateData.Facing(I)
                  Case 1
                     Flag = True
                     Iy = Iy - 2
                  Case 3
                     Flag = True
                     Iy = Iy + 2
                  Case 0
                     Flag = True
                     Ix = Ix + 2
                  Case 2
                     Flag = True
                     Ix = Ix - 2
               End Select

               If Flag Then
                  For J = 1 To StateData.NDancer
                     If J <> I AndAlso StateData.X(J) = Ix AndAlso StateData.Y(J) = Iy _
                     AndAlso StateData.Facing(J) = CsdsMiscX.FacingGetOpposite(StateData.Facing(I)) Then
                        FlagStorage(I) = True
                        FlagStorage(J) = True
                        NHUsed = 1
                     End If
                  Next J
               End If
            Next I
         ElseIf NHUsed = 1 Then

            Select Case FlagA
               Case 1435, 1436
                  If FlagA = 1435 Then
                     Pick1 = 0
                  Else
                     Pick1 = 1
                  End If

                  For I = 1 To StateData.NDancer
                     If StateData.Sex(I) = Pick1 Then
                        FlagStorage(I) = True
                     End If
                  Next

               Case 1431, 1432
                  If StateData.OrigNDancer = 12 Then
                     If StateData.HexFlag Then
                        If FlagA = 1431 Then
                           Pick1 = 1
                           Pick2 = 3
                           Pick3 = 5
                           Pick4 = -1
                        Else
                           Pick1 = 2
                           Pick2 = 4
                           Pick3 = 6
                           Pick4 = -1
                        End If
                     Else
                        If FlagA = 1431 Then
                           Pick1 = 1
                           Pick2 = 2
                           Pick3 = 4
                           Pick4 = 5
                        Else
                           Pick1 = 3
                           Pick2 = 6
                           Pick3 = -1
                           Pick4 = -1
                        End If
                     End If
                  ElseIf StateData.HexFlag Then
                     Pick1 = -1
                     Pick2 = -1
                     Pick3 = -1
                     Pick4 = -1
                  Else
                     If FlagA = 1431 Then
                        Pick1 = 1
                        Pick2 = 3
                        If StateData.NDancer = 16 Then
                           Pick3 = 5
                           Pick4 = 7
                        Else
                           Pick3 = -1
                           Pick4 = -1
                        End If
                     Else
                        Pick1 = 2
                        Pick2 = 4
                        If StateData.NDancer = 16 Then
                           Pick3 = 6
                           Pick4 = 8
                        Else
                           Pick3 = -1
                           Pick4 = -1
                        End If
                     End If
                  End If

                  For I = 1 To StateData.NDancer
                     Select Case Convert.ToInt32(StateData.Couple(I))
                        Case Pick1, Pick2, Pick3, Pick4
                           FlagStorage(I) = True
                     End Select
                  Next

               Case 1515, 1516, 1517, 1518, 1855, 1856, 2025, 2026
                  Select Case FlagA
                     Case 1515
                        Pick1 = 1
                     Case 1516
                        Pick1 = 2
                     Case 1517
                        Pick1 = 3
                     Case 1518
                        Pick1 = 4
                     Case 1855
                        Pick1 = 5
                     Case 1856
                        Pick1 = 6
                     Case 2025
                        Pick1 = 7
                     Case 2026
                        Pick1 = 8
                  End Select

                  For I = 1 To StateData.NDancer
                     If StateData.Couple(I) = Pick1 Then
                        FlagStorage(I) = True
                     End If
                  Next

               Case 1468

                  For I = 1 To StateData.NDancer
                     If Not StateData.Active(I) Then FlagStorage(I) = True
                  Next

                  If NHandl >= 2 Then
                     Select Case FlagB
                        Case 1480, 1482, 1484, 1486
                           NHUsed = 2
                     End Select
                  End If

               Case 1441, 1442, 1446, 1438, 1439, 1857, 1476, 1437, 1440, 1968, 1765, 1766
                  IdFromCoords(StateData, Flags4)

                  If StateData.NDancer = 4 Then
                     ' Special fix to make certain 4-dancer operations work.
                     Select Case FlagA
                        Case 1441
                           FlagA = 1476
                        Case 1442
                           FlagA = 1446
                     End Select
                  End If

                  'FlagBit is pattern to search for.
                  Select Case FlagA
                     Case 1446
                        FlagBit = FLAG_CENTER_TWO
                     Case 1438, 1442
                        FlagBit = FLAG_CENTER_FOUR
                     Case 1439
                        FlagBit = FLAG_CENTER_SIX
                     Case 1857
                        FlagBit = FLAG_CENTER_EIGHT
                     Case 1476
                        FlagBit = FLAG_OUTSIDE_TWO
                     Case 1437, 1441
                        FlagBit = FLAG_OUTSIDE_FOUR
                     Case 1440
                        FlagBit = FLAG_OUTSIDE_SIX
                     Case 1968
                        FlagBit = FLAG_OUTSIDE_EIGHT
                     Case 1765
                        FlagBit = FLAG_SPLIT_CENTERS
                     Case 1766
                        FlagBit = FLAG_SPLIT_ENDS
                     Case Else
                        FlagBit = -21846
                  End Select

                  If FlagBit <> -21846 Then
                     Count2 = 0
                     For I = 1 To StateData.NDancer
                        If (Flags4(I) And FlagBit) <> 0 Then
                           FlagStorage(I) = True
                           Count2 = Count2 + 1
                        End If
                     Next

                     If StateData.NDancer = 6 And Not StateData.HexFlag AndAlso Count2 = 0 _
                     AndAlso (FlagA = 1441 Or FlagA = 1442) Then
                        Select Case FlagA
                           Case 1441
                              FlagBit = FLAG_OUTSIDE_TWO
                           Case 1442
                              FlagBit = FLAG_CENTER_TWO
                        End Select

                        For I = 1 To StateData.NDancer
                           If (Flags4(I) And FlagBit) <> 0 Then
                              FlagStorage(I) = True
                           End If
                        Next
                     End If
                  End If

               Case 1810, 1811
                  If StateData.HexFlag And StateData.OrigNDancer = 12 Then
                     For I = 1 To StateData.NDancer
                        If Not (Math.Abs(StateData.X(I)) = 1 And Math.Abs(StateData.Y(I)) = 4) Then
                           NHUsed = 0
                        End If
                     Next

                     If NHUsed <> 0 Then
                        For I = 1 To StateData.NDancer
                           Select Case StateData.Y(I)
                              Case 4
                                 If FlagA = 1810 Then
                                    FlagStorage(I) = True
                                 End If
                              Case -4
                                 If FlagA = 1811 Then
                                    FlagStorage(I) = True
                                 End If
                           End Select
                        Next
                     End If
                  Else
                     For I = 1 To StateData.NDancer
                        If FlagA = 1810 Then
                           Sorted(I) = Math.Abs(StateData.X(I))
                        Else
                           Sorted(I) = Math.Abs(StateData.Y(I))
                        End If
                        SortIndex(I) = I
                     Next

                     For I = 1 To StateData.NDancer - 1
                        For J = I + 1 To StateData.NDancer
                           If Sorted(J) < Sorted(I) Then
                              SwapVariablesX.SwapInt32(Sorted(J), Sorted(I))
                              SwapVariablesX.SwapInt32(SortIndex(J), SortIndex(I))
                           End If
                        Next
                     Next

                     J = StateData.NDancer \ 2
                     If Sorted(J) = Sorted(J + 1) Then
                        NHUsed = 0
                     Else
                        For I = 1 To J
                           FlagStorage(SortIndex(I)) = True
                        Next
                     End If
                  End If

               Case 481, 694, 1884, 1885
                  ' A number of dancers on one side of the set.
                  Number = NumericFromNumericHandle(FlagB, 0)
                  If Number = -1 Or Number >= StateData.NDancer Then
                     NHUsed = 0
                  Else
                     NHUsed = 2
                     For I = 1 To StateData.NDancer
                        Select Case FlagA
                           Case 694, 481
                              Sorted(I) = StateData.Y(I)
                           Case 1884, 1885
                              Sorted(I) = StateData.X(I)
                        End Select
                        SortIndex(I) = I
                     Next

                     For I = 1 To StateData.NDancer - 1
                        For J = I + 1 To StateData.NDancer
                           If Sorted(J) < Sorted(I) Then
                              SwapVariablesX.SwapInt32(Sorted(J), Sorted(I))
                              SwapVariablesX.SwapInt32(SortIndex(J), SortIndex(I))
                           End If
                        Next
                     Next

                     Select Case FlagA
                        Case 481, 1885
                           J = Number
                           If Sorted(J) = Sorted(J + 1) Then
                              NHUsed = 0
                           Else
                              For I = 1 To Number
                                 FlagStorage(SortIndex(I)) = True
                              Next
                           End If
                        Case 694, 1884
                           J = StateData.NDancer - Number
                           If Sorted(J) = Sorted(J + 1) Then
                              NHUsed = 0
                           Else
                              For I = StateData.NDancer To J + 1 Step -1
                                 FlagStorage(SortIndex(I)) = True
                              Next
                           End If
                     End Select
                  End If

               Case 1758, 1759, 1760, 1761, 1764, 1767, 1791, 1792
                  IdFromCoords(StateData, Flags4)

                  Select Case FlagA
                     Case 1758
                        FlagBit = FLAG_CENTER_DIAMOND
                     Case 1759
                        FlagBit = FLAG_CENTER_1x4
                     Case 1760
                        FlagBit = FLAG_NON_CENTER_DIAMOND
                     Case 1761
                        FlagBit = FLAG_NON_CENTER_1x4
                     Case 1764
                        FlagBit = FLAG_CENTER_1x6
                     Case 1767
                        FlagBit = FLAG_NON_CENTER_1x6
                     Case 1791
                        FlagBit = FLAG_CENTER_Z
                     Case 1792
                        FlagBit = FLAG_NON_CENTER_Z
                  End Select

                  Count = 0
                  For I = 1 To StateData.NDancer
                     If (Flags4(I) And FlagBit) <> 0 Then
                        Count = Count + 1
                        FlagStorage(I) = True
                     End If
                  Next

                  If Count <= 0 Then
                     NHUsed = 0
                  Else
                     NHUsed = 1
                  End If

               Case 1555, 1826

                  If StateData.RotationValue <> 0 Then
                     NHUsed = 0
                  Else
                     Count = 0
                     For I = 1 To StateData.NDancer
                        Select Case StateData.Facing(I)
                           Case 3
                              If FlagA = 1555 Then
                                 Count = Count + 1
                                 FlagStorage(I) = True
                              End If
                           Case 0, 1, 2
                              If FlagA = 1826 Then
                                 Count = Count + 1
                                 FlagStorage(I) = True
                              End If
                        End Select
                     Next I

                     If Count <= 0 Then
                        NHUsed = 0
                     Else
                        NHUsed = 1
                     End If
                  End If

               Case 1822, 1823
                  Count = 0
                  For I = 1 To StateData.NDancer
                     Select Case StateData.Facing(I)
                        Case 1
                           Select Case FlagA
                              Case 1822
                                 If StateData.Y(I) > 0 Then
                                    Count = Count + 1
                                    FlagStorage(I) = True
                                 End If
                              Case 1823
                                 If StateData.Y(I) < 0 Then
                                    Count = Count + 1
                                    FlagStorage(I) = True
                                 End If
                           End Select
                        Case 3
                           Select Case FlagA
                              Case 1822
                                 If StateData.Y(I) < 0 Then
                                    Count = Count + 1
                                    FlagStorage(I) = True
                                 End If
                              Case 1823
                                 If StateData.Y(I) > 0 Then
                                    Count = Count + 1
                                    FlagStorage(I) = True
                                 End If
                           End Select
                        Case 0
                           Select Case FlagA
                              Case 1822
                                 If StateData.X(I) < 0 Then
                                    Count = Count + 1
                                    FlagStorage(I) = True
                                 End If
                              Case 1823
                                 If StateData.X(I) > 0 Then
                                    Count = Count + 1
                                    FlagStorage(I) = True
                                 End If
                           End Select
                        Case 2
                           Select Case FlagA
                              Case 1822
                                 If StateData.X(I) > 0 Then
                                    Count = Count + 1
                                    FlagStorage(I) = True
                                 End If
                              Case 1823
                                 If StateData.X(I) < 0 Then
                                    Count = Count + 1
                                    FlagStorage(I) = True
                                 End If
                           End Select
                     End Select
                  Next I

                  If Count <= 0 Then
                     NHUsed = 0
                  Else
                     NHUsed = 1
                  End If

               Case 1433, 1434, 158, 160
                  IdLeaderTrailerBeauBelle(FlagA, StateData, FlagStorage, ValidFlag)
                  If ValidFlag Then
                     NHUsed = 1
                  Else
                     NHUsed = 0
                     ReDim Generalized(StateData.NDancer)
                     ExecuteCallSupportRout.DetermineLeaderTrailerBeauBelleGeneralized(StateData, Generalized)

                     Select Case FlagA
                        Case 1433
                           Mask = 1
                        Case 1434
                           Mask = 2
                        Case 158
                           Mask = 8
                        Case 160
                           Mask = 16
                     End Select

                     For I = 1 To StateData.NDancer
                        If (Generalized(I) And Mask) <> 0 Then
                           NHUsed = 1
                           FlagStorage(I) = True
                        End If
                     Next
                  End If

               Case Else
                  NHUsed = 0
            End Select
         ElseIf NHUsed = 2 Then
            Flag = False

            Select Case FlagA

               Case 1431, 1432, 1515, 1516, 1517, 1518, 1855, 1856, 2025, 2026

                  Select Case FlagB
                     Case 1435
                        SexValue = 0
                        Flag = True
                     Case 1436
                        SexValue = 1
                        Flag = True
                     Case Else
                        Select Case FlagA
                           Case 1515, 1516, 1517, 1518, 1855, 1856, 2025, 2026
                              Select Case FlagB
                                 Case 1515, 1516, 1517, 1518, 1855, 1856, 2025, 2026
                                    ' Two couple numbers.
                                    NId = 0
                                    Select Case FlagA
                                       Case 1515
                                          Pick1 = 1
                                       Case 1516
                                          Pick1 = 2
                                       Case 1517
                                          Pick1 = 3
                                       Case 1518
                                          Pick1 = 4
                                       Case 1855
                                          Pick1 = 5
                                       Case 1856
                                          Pick1 = 6
                                       Case 2025
                                          Pick1 = 7
                                       Case 2026
                                          Pick1 = 8
                                    End Select

                                    For I = 1 To StateData.NDancer
                                       If StateData.Couple(I) = Pick1 Then
                                          NId = NId + 1
                                          Id(NId) = I
                                          FlagStorage(I) = True
                                       End If
                                    Next

                                    Select Case FlagB
                                       Case 1515
                                          Pick1 = 1
                                       Case 1516
                                          Pick1 = 2
                                       Case 1517
                                          Pick1 = 3
                                       Case 1518
                                          Pick1 = 4
                                       Case 1855
                                          Pick1 = 5
                                       Case 1856
                                          Pick1 = 6
                                       Case 2025
                                          Pick1 = 7
                                       Case 2026
                                          Pick1 = 8
                                    End Select

                                    For I = 1 To StateData.NDancer
                                       If StateData.Couple(I) = Pick1 AndAlso Not FlagStorage(I) Then
                                          NId = NId + 1
                                          Id(NId) = I
                                          FlagStorage(I) = True
                                       End If
                                    Next

                                    NHUsed = 2
                                    Exit Sub
                              End Select
                        End Select
                  End Select

                  If Flag Then
                     Select Case FlagA
                        Case 1431, 1432
                           If StateData.OrigNDancer = 12 Then
                              If StateData.HexFlag Then
                                 If FlagA = 1431 Then
                                    Pick1 = 1
                                    Pick2 = 3
                                    Pick3 = 5
                                    Pick4 = -1
                                 Else
                                    Pick1 = 2
                                    Pick2 = 4
                                    Pick3 = 6
                                    Pick4 = -1
                                 End If
                              Else
                                 If FlagA = 1431 Then
                                    Pick1 = 1
                                    Pick2 = 2
                                    Pick3 = 4
                                    Pick4 = 5
                                 Else
                                    Pick1 = 3
                                    Pick2 = 6
                                    Pick3 = -1
                                    Pick4 = -1
                                 End If
                              End If
                           ElseIf StateData.HexFlag Then
                              Pick1 = -1
                              Pick2 = -1
                              Pick3 = -1
                              Pick4 = -1
                           Else
                              If FlagA = 1431 Then
                                 Pick1 = 1
                                 Pick2 = 3
                                 If StateData.NDancer = 16 Then
                                    Pick3 = 5
                                    Pick4 = 7
                                 Else
                                    Pick3 = -1
                                    Pick4 = -1
                                 End If
                              Else
                                 Pick1 = 2
                                 Pick2 = 4
                                 If StateData.NDancer = 16 Then
                                    Pick3 = 6
                                    Pick4 = 8
                                 Else
                                    Pick3 = -1
                                    Pick4 = -1
                                 End If
                              End If
                           End If

                        Case Else
                           Select Case FlagA
                              Case 1515
                                 Pick1 = 1
                              Case 1516
                                 Pick1 = 2
                              Case 1517
                                 Pick1 = 3
                              Case 1518
                                 Pick1 = 4
                              Case 1855
                                 Pick1 = 5
                              Case 1856
                                 Pick1 = 6
                              Case 2025
                                 Pick1 = 7
                              Case 2026
                                 Pick1 = 8
                           End Select
                           Pick2 = -1
                           Pick3 = -1
                           Pick4 = -1
                     End Select

                     For I = 1 To StateData.NDancer
                        If StateData.Sex(I) = SexValue Then
                           Select Case Convert.ToInt32(StateData.Couple(I))
                              Case Pick1, Pick2, Pick3, Pick4
                                 FlagStorage(I) = True
                           End Select
                        End If
                     Next
                  End If

               Case 1822, 1823

                  Select Case FlagB
                     Case 1435
                        SexValue = 0
                     Case 1436
                        SexValue = 1
                  End Select

                  For I = 1 To StateData.NDancer
                     If StateData.Sex(I) = SexValue Then
                        Select Case StateData.Facing(I)
                           Case 1
                              Select Case FlagA
                                 Case 1822
                                    If StateData.Y(I) > 0 Then
                                       Flag = True
                                       FlagStorage(I) = True
                                    End If
                                 Case 1823
                                    If StateData.Y(I) < 0 Then
                                       Flag = True
                                       FlagStorage(I) = True
                                    End If
                              End Select
                           Case 3
                              Select Case FlagA
                                 Case 1822
                                    If StateData.Y(I) < 0 Then
                                       Flag = True
                                       FlagStorage(I) = True
                                    End If
                                 Case 1823
                                    If StateData.Y(I) > 0 Then
                                       Flag = True
                                       FlagStorage(I) = True
                                    End If
                              End Select
                           Case 0
                              Select Case FlagA
                                 Case 1822
                                    If StateData.X(I) < 0 Then
                                       Flag = True
                                       FlagStorage(I) = True
                                    End If
                                 Case 1823
                                    If StateData.X(I) > 0 Then
                                       Flag = True
                                       FlagStorage(I) = True
                                    End If
                              End Select
                           Case 2
                              Select Case FlagA
                                 Case 1822
                                    If StateData.X(I) > 0 Then
                                       Flag = True
                                       FlagStorage(I) = True
                                    End If
                                 Case 1823
                                    If StateData.X(I) < 0 Then
                                       Flag = True
                                       FlagStorage(I) = True
                                    End If
                              End Select
                        End Select
                     End If
                  Next

               Case 1433, 1434
                  Select Case FlagA
                     Case 1433
                        LTMask = 1
                     Case 1434
                        LTMask = 2
                  End Select

                  Select Case FlagB
                     Case 158
                        BBMask = 8
                     Case 160
                        BBMask = 16
                  End Select

                  ReDim Generalized2(StateData.NDancer)
                  ExecuteCallSupportRout.DetermineLeaderTrailerBeauBelleGeneralized(StateData, Generalized2)

                  Select Case FlagB
                     Case 1435, 1436
                        Select Case FlagB
                           Case 1435
                              SexValue = 0
                           Case 1436
                              SexValue = 1
                        End Select

                        For I = 1 To StateData.NDancer
                           If StateData.Sex(I) = SexValue AndAlso (Generalized2(I) And LTMask) <> 0 Then
                              Flag = True
                              FlagStorage(I) = True
                           End If
                        Next
                     Case 158, 160
                        For I = 1 To StateData.NDancer
                           If (Generalized2(I) And LTMask) <> 0 AndAlso (Generalized2(I) And BBMask) <> 0 Then
                              Flag = True
                              FlagStorage(I) = True
                           End If
                        Next
                  End Select
            End Select

            If Not Flag Then
               Select Case FlagA
                  Case 1468
                     Select Case FlagB
                        Case 1435
                           Pick1 = 0
                        Case 1436
                           Pick1 = 1
                        Case Else
                           Pick1 = -21846
                     End Select

                     If Pick1 <> -21846 Then
                        Flag = True
                        For I = 1 To StateData.NDancer
                           If Not StateData.Active(I) AndAlso StateData.Sex(I) = Pick1 Then
                              FlagStorage(I) = True
                           End If
                        Next
                     End If

                  Case 1709
                     Select Case FlagB
                        Case 1435
                           Pick1 = 0
                        Case 1436
                           Pick1 = 1
                        Case Else
                           Pick1 = -21846
                     End Select

                     If Pick1 <> -21846 Then
                        Flag = True
                        For I = 1 To StateData.NDancer
                           If StateData.Active(I) AndAlso StateData.Sex(I) = Pick1 Then
                              FlagStorage(I) = True
                           End If
                        Next
                     End If

                  Case 1437, 1441, 1442, 1613, 1720, 1798
                     Select Case FlagB
                        Case 1435
                           SexWanted = 0
                        Case 1436
                           SexWanted = 1
                        Case Else
                           SexWanted = -21846
                     End Select

                     If SexWanted <> -21846 Then
                        ByRank = (FlagA = 1720 Or FlagA = 1798)
                        If Not ByRank Then
                           IdFromCoords(StateData, Flags4)
                           Done = False
                           Attempt = 0
                           While Attempt < 2 And Not Done
                              Attempt = Attempt + 1
                              If Attempt = 1 Then
                                 If FlagA = 1442 Then
                                    FlagBit = FLAG_CENTER_FOUR
                                 Else
                                    FlagBit = FLAG_OUTSIDE_FOUR
                                 End If
                              Else
                                 If FlagA = 1442 Then
                                    FlagBit = FLAG_CENTER_TWO
                                 Else
                                    FlagBit = FLAG_OUTSIDE_TWO
                                 End If
                              End If

                              Count = 0
                              NSex = 0
                              For I = 1 To StateData.NDancer
                                 If StateData.Sex(I) = SexWanted Then
                                    NSex = NSex + 1
                                    If (Flags4(I) And FlagBit) <> 0 Then
                                       Count = Count + 1
                                    End If
                                 End If
                              Next

                              If Count <> NSex AndAlso Count > 0 Then
                                 Done = True
                                 Flag = True
                                 For I = 1 To StateData.NDancer
                                    If (Flags4(I) And FlagBit) <> 0 AndAlso StateData.Sex(I) = SexWanted Then
                                       FlagStorage(I) = True
                                    End If
                                 Next
                              End If
                           End While

                           If Not Done Then
                              ByRank = True
                              If FlagA = 1442 Then
                                 FlagA = 1720
                              Else
                                 FlagA = 1798
                              End If
                           End If
                        End If

                        If ByRank AndAlso StateData.NDancer <= 4 Then
                           ByRank = False
                        End If

                        If ByRank Then
                           ' Rank the dancers of that sex by distance from the center.
                           J = 0
                           For I = 1 To StateData.NDancer
                              If StateData.Sex(I) = SexWanted Then
                                 J = J + 1
                                 Sorted(J) = Math.Abs(StateData.X(I)) + Math.Abs(StateData.Y(I))
                                 SortIndex(J) = I
                              End If
                           Next

                           For I = 1 To 3
                              For J = I + 1 To 4
                                 If Sorted(J) < Sorted(I) Then
                                    SwapVariablesX.SwapInt32(Sorted(J), Sorted(I))
                                    SwapVariablesX.SwapInt32(SortIndex(J), SortIndex(I))
                                 End If
                              Next
                           Next

                           Select Case FlagA
                              Case 1720
                                 If Sorted(1) = Sorted(2) Then
                                    If Sorted(2) < Sorted(3) Then
                                       For I = 1 To 2
                                          FlagStorage(SortIndex(I)) = True
                                       Next
                                       Flag = True
                                    End If
                                 End If
                              Case 1798
                                 If Sorted(3) = Sorted(4) Then
                                    If Sorted(2) < Sorted(3) Then
                                       For I = 3 To 4
                                          FlagStorage(SortIndex(I)) = True
                                       Next
                                       Flag = True
                                    End If
                                 End If
                           End Select
                        End If
                     End If

                  Case Else
                     If FlagB = 16 Or FlagB = 2181 Then
                        If StateData.NDancer = 8 Then
                           Select Case FlagA
                              Case 1431
                                 Pick1 = 1
                                 Pick2 = 3
                              Case 1432
                                 Pick1 = 2
                                 Pick2 = 4
                              Case Else
                                 Pick1 = -21846
                           End Select

                           If Pick1 <> -21846 Then
                              For I = 1 To StateData.NDancer
                                 Select Case StateData.Sex(I)
                                    Case 0
                                       If StateData.Couple(I) = Pick1 Or StateData.Couple(I) = Pick2 Then
                                          FlagStorage(I) = True
                                       End If
                                    Case 1
                                       If Not (StateData.Couple(I) = Pick1) And Not (StateData.Couple(I) = Pick2) Then
                                          FlagStorage(I) = True
                                       End If
                                 End Select
                              Next
                              Flag = True
                           End If
                        End If
                     ElseIf FlagB = 17 Then
                        Select Case FlagA
                           Case 1431
                              Pick1 = 1
                              Pick2 = 3
                           Case 1432
                              Pick1 = 0
                              Pick2 = 2
                           Case Else
                              Pick1 = -21846
                        End Select

                        If Pick1 <> -21846 Then
                           For I = 1 To StateData.NDancer
                              Select Case Convert.ToInt32(StateData.Facing(I))
                                 Case Pick1, Pick2
                                    FlagStorage(I) = True
                              End Select
                           Next
                           Flag = True
                        End If
                     End If
               End Select

               If Not Flag Then
                  NHUsed = 0
               End If
            End If
         End If

         For I = 1 To StateData.NDancer
            If FlagStorage(I) Then
               NId = NId + 1
               Id(NId) = I
            End If
         Next

         If Debug Then
            MsgBox("NId = " & NId)
         End If

      Catch ex As Exception
         ExceptionRout.ExceptionMessage(ex, "")
      End Try
   End Sub


   Private Sub IdFromCoords(ByRef StateData As DatabaseCsdsX.StateDataRecord, ByRef Flags4() As Int32)
      '
      ' Produces pattern-type flags for rel. position in linear formations.
      ' These are:
      ' center4, outside4, split centers, center2, outside 2, split ends, center six, outside six,
      ' center 1x6, NonCenter 1x6, Center 1x4, NonCenter 1x4, center diamond, non center diamond,
      ' center Z, non center Z, center eight, outside eight, leader, trailer, beau, belle.
      Dim Flag As Boolean
      Dim SortIndex(16) As Int32
      Dim SortCIndex(16) As Int32
      Dim Strnt As Boolean
      Dim Prev, Id1, Id2 As Int32
      Dim SortVal(16) As Int32
      Dim J As Int32
      Dim SortNext(16) As Int32
      Dim SortC(16) As Int32
      Dim IX, Group, Pass, IdDancer, IdDancer2, JY As Int32
      Dim BoundryDimension As Short
      Dim SortIndexB(16) As Int32
      Dim Sorted(16) As Short
      Dim SortNextB(16) As Int32
      Dim XMax, YMax, XMin, YMin As Int32
      Dim Searching As Boolean
      Dim NCenter, NGroup As Int32
      Dim ColumnSetup, HasSplit As Boolean
      Dim CspECA As DatabaseCsdsX.StateDataRecord = New DatabaseCsdsX.StateDataRecord
      Dim ParseIdXSort(16), ParseIdX(16), ParseIdY(16) As Int32
      Dim NCtr1x4, NCtr1x6, NCtr As Short
      Dim ParseId(16) As Int32
      Dim Vert1, Vert2 As Boolean
      Dim IsLeader() As Boolean
      Dim ValidFlag As Boolean

      CspECA.Initialize()

      Try
         For IX = 1 To StateData.NDancer
            Flags4(IX) = 0
         Next

         Strnt = False
         Flag = True

         Pass = 1
         While Flag
            Flag = False

            ' Rank each dancer by distance from the center.
            For IX = 1 To StateData.NDancer
               SortVal(IX) = Math.Abs(StateData.X(IX)) + Math.Abs(StateData.Y(IX))
               If Pass = 2 Then
                  ' Tagging problem for column representation setups.
                  If (Not StateData.X(IX) = 0) And (Not StateData.Y(IX) = 0) Then
                     SortVal(IX) = SortVal(IX) + 1
                  End If
               End If
            Next

            QI4SORTX.QI4Sort(SortVal, StateData.NDancer, SortNext, SortIndex)

            If Pass = 1 Then
               ' Find out all about the shape.  Is it a column setup, like 2x4 or 1x6?

               XMin = 0
               XMax = 0
               YMin = 0
               YMax = 0
               For IX = 1 To StateData.NDancer
                  If StateData.X(IX) < XMin Then
                     XMin = StateData.X(IX)
                  ElseIf StateData.X(IX) > XMax Then
                     XMax = StateData.X(IX)
                  End If

                  If StateData.Y(IX) < YMin Then
                     YMin = StateData.Y(IX)
                  ElseIf StateData.Y(IX) > YMax Then
                     YMax = StateData.Y(IX)
                  End If
               Next
               If XMax - XMin = YMax - YMin Then
                  BoundryDimension = 0
               ElseIf XMax - XMin > YMax - YMin Then
                  BoundryDimension = 1
               Else
                  BoundryDimension = -1
               End If

               If BoundryDimension <> 0 Then
                  ' Sort by distance along the long axis.
                  For IX = 1 To StateData.NDancer
                     If BoundryDimension = 1 Then
                        Sorted(IX) = Math.Abs(StateData.X(IX))
                     Else
                        Sorted(IX) = Math.Abs(StateData.Y(IX))
                     End If
                  Next

                  QISORTX.QISort(Sorted, StateData.NDancer, SortNextB, SortIndexB)
               End If

               ColumnSetup = False
               Select Case StateData.NDancer
                  Case 6, 8
                     If Not StateData.HexFlag Then ColumnSetup = True
                  Case 12
                     If StateData.HexFlag Then ColumnSetup = True
               End Select

               If ColumnSetup Then
                  ' Count the groups of dancers along the long axis.
                  IdDancer = SortNextB(0)
                  NGroup = 1
                  Prev = Sorted(IdDancer)
                  For IX = 2 To StateData.NDancer
                     IdDancer = SortNextB(IdDancer)
                     If Sorted(IdDancer) > Prev + 1 Then
                        NGroup = NGroup + 1
                     End If
                     Prev = Sorted(IdDancer)
                  Next

                  If NGroup = 3 Or NGroup = 4 Then
                     ' The first and last group are split ends, the others split centers.
                     Group = 1
                     IdDancer = SortNextB(0)
                     Prev = Sorted(IdDancer)
                     Flags4(IdDancer) = Flags4(IdDancer) Or FLAG_SPLIT_ENDS
                     For IX = 2 To StateData.NDancer
                        IdDancer = SortNextB(IdDancer)
                        If Sorted(IdDancer) > Prev + 1 Then
                           Group = Group + 1
                        End If
                        Prev = Sorted(IdDancer)
                        If Group = 1 Or Group = NGroup Then
                           Flags4(IdDancer) = Flags4(IdDancer) Or FLAG_SPLIT_ENDS
                        Else
                           Flags4(IdDancer) = Flags4(IdDancer) Or FLAG_SPLIT_CENTERS
                        End If
                     Next
                  End If
               End If

               J = 2
               If StateData.HexFlag Then J = 3
               IdDancer = SortNext(0)
               For IX = 1 To J
                  JY = IdDancer
                  IdDancer = SortNext(IdDancer)
               Next

               If SortVal(JY) <> SortVal(IdDancer) Then
                  ' Set center 2.

                  IdDancer = SortNext(0)
                  For IX = 1 To J
                     Flags4(IdDancer) = Flags4(IdDancer) Or FLAG_CENTER_TWO
                     IdDancer = SortNext(IdDancer)
                  Next

                  ' Look for center 1x6 or center 1x4.
                  ' We measure distance along the long axis.

                  If StateData.NDancer >= 6 Then

                     If StateData.X(SortNext(0)) = 0 Then
                        For IX = 1 To StateData.NDancer
                           ParseIdX(IX) = StateData.X(IX)
                           ParseIdY(IX) = StateData.Y(IX)
                        Next
                     ElseIf StateData.Y(SortNext(0)) = 0 Then
                        For IX = 1 To StateData.NDancer
                           ParseIdX(IX) = StateData.Y(IX)
                           ParseIdY(IX) = StateData.X(IX)
                        Next
                     Else
                        ParseIdX(SortNext(0)) = -1
                     End If

                     If ParseIdX(SortNext(0)) = 0 Then

                        If StateData.NDancer = 12 And StateData.HexFlag Then
                           NCtr = 3
                           NCtr1x4 = 6
                           NCtr1x6 = 9
                        Else
                           NCtr = 2
                           NCtr1x4 = 4
                           NCtr1x6 = 6
                        End If

                        For IX = 1 To StateData.NDancer
                           If ParseIdX(IX) = 0 Then
                              ParseIdXSort(IX) = Math.Abs(ParseIdY(IX))
                           Else
                              ParseIdXSort(IX) = 10000
                           End If
                        Next

                        QI4SORTX.QI4Sort(ParseIdXSort, StateData.NDancer, SortC, SortCIndex)

                        ' First dancers beyond the center group.
                        IdDancer = SortC(SortC(SortC(0)))
                        IdDancer2 = SortC(IdDancer)
                        If NCtr1x4 = 6 Then
                           IdDancer = SortC(SortC(IdDancer))
                           IdDancer2 = SortC(SortC(IdDancer2))
                        End If

                        'Verify above is a center line.
                        If ParseIdX(IdDancer) = 0 And ParseIdX(IdDancer2) = 0 Then
                           IdDancer = SortC(0)

                           For IX = 1 To NCtr1x4 'Value = 4 or 6
                              Flags4(IdDancer) = Flags4(IdDancer) Or FLAG_CENTER_1x4
                              IdDancer = SortC(IdDancer)
                           Next

                           For IX = 1 To NCtr1x4 'Value = 4 or 6
                              Flags4(IdDancer) = Flags4(IdDancer) Or FLAG_NON_CENTER_1x4
                              IdDancer = SortC(IdDancer)
                           Next
                        End If

                        'Check for center 1x6.
                        HasSplit = False
                        If StateData.NDancer = 8 Then
                           HasSplit = True
                        End If
                        If HasSplit Then
                           IdDancer = SortC(SortC(SortC(SortC(SortC(0)))))
                           IdDancer2 = SortC(IdDancer)
                           If NCtr1x6 = 9 Then
                              IdDancer = SortC(SortC(SortC(IdDancer)))
                              IdDancer2 = SortC(SortC(SortC(IdDancer2)))
                           End If

                           'Verify above is a center line.
                           If ParseIdX(IdDancer) = 0 And ParseIdX(IdDancer2) = 0 Then
                              IdDancer = SortC(0)

                              For IX = 1 To NCtr1x6 'Value = 6 or 9
                                 Flags4(IdDancer) = Flags4(IdDancer) Or FLAG_CENTER_1x6
                                 IdDancer = SortC(IdDancer)
                              Next

                              For IX = 1 To NCtr 'Value = 2 or 3
                                 Flags4(IdDancer) = Flags4(IdDancer) Or FLAG_NON_CENTER_1x6
                                 IdDancer = SortC(IdDancer)
                              Next
                           End If
                        End If

                        ' Now do it for centers of diamonds.

                        For IX = 1 To StateData.NDancer
                           If ParseIdY(IX) = 0 Then
                              ParseIdXSort(IX) = Math.Abs(ParseIdX(IX))
                           Else
                              ParseIdXSort(IX) = 10000
                           End If
                        Next

                        QI4SORTX.QI4Sort(ParseIdXSort, StateData.NDancer, SortC, SortCIndex)

                        IdDancer = SortC(0)
                        IdDancer2 = SortC(IdDancer)

                        If ParseIdY(IdDancer) = 0 And ParseIdY(IdDancer2) = 0 Then
                           'Set diamond centers.

                           IdDancer = SortC(0)
                           For IX = 1 To NCtr
                              Flags4(IdDancer) = Flags4(IdDancer) Or FLAG_CENTER_DIAMOND
                              IdDancer = SortC(IdDancer)
                           Next

                           IdDancer = SortNext(0)
                           For IX = 1 To NCtr
                              Flags4(IdDancer) = Flags4(IdDancer) Or FLAG_CENTER_DIAMOND
                              IdDancer = SortNext(IdDancer)
                           Next

                           For IX = 1 To StateData.NDancer
                              If (Flags4(IX) And FLAG_CENTER_DIAMOND) = 0 Then
                                 Flags4(IX) = Flags4(IX) Or FLAG_NON_CENTER_DIAMOND
                              End If
                           Next
                        End If

                        For IX = 1 To StateData.NDancer
                           If ParseIdX(IX) = 0 Or ParseIdY(IX) = 0 Then
                              ParseIdXSort(IX) = 10000
                           ElseIf ParseIdY(IX) = ParseIdY(SortNext(0)) _
                           Or ParseIdY(IX) = ParseIdY(SortNext(SortNext(0))) Then
                              ParseIdXSort(IX) = Math.Abs(ParseIdX(IX))
                           Else
                              ParseIdXSort(IX) = 10000
                           End If
                        Next

                        QI4SORTX.QI4Sort(ParseIdXSort, StateData.NDancer, SortC, SortCIndex)

                        IdDancer = SortC(0)
                        IdDancer2 = SortC(IdDancer)

                        ' Now form the box/Z group.

                        If ParseIdXSort(IdDancer) <> 10000 _
                        AndAlso ParseIdXSort(IdDancer) = ParseIdXSort(IdDancer2) _
                        AndAlso ParseIdXSort(IdDancer) <> ParseIdXSort(SortC(IdDancer2)) Then

                           IdDancer = SortC(0)
                           For IX = 1 To NCtr
                              Flags4(IdDancer) = Flags4(IdDancer) Or FLAG_CENTER_Z
                              IdDancer = SortC(IdDancer)
                           Next

                           IdDancer = SortNext(0)
                           For IX = 1 To NCtr
                              Flags4(IdDancer) = Flags4(IdDancer) Or FLAG_CENTER_Z
                              IdDancer = SortNext(IdDancer)
                           Next

                           For IX = 1 To StateData.NDancer
                              If (Flags4(IX) And FLAG_CENTER_Z) = 0 Then
                                 Flags4(IX) = Flags4(IX) Or FLAG_NON_CENTER_Z
                              End If
                           Next

                           ' Is it really a Z?
                           CspECA.NDancer = 0
                           For IX = 1 To StateData.NDancer
                              If (Flags4(IX) And FLAG_CENTER_Z) <> 0 Then
                                 CspECA.NDancer = CShort(CspECA.NDancer + 1)
                                 CspECA.X(CspECA.NDancer) = StateData.X(IX)
                                 CspECA.Y(CspECA.NDancer) = StateData.Y(IX)
                              End If
                           Next IX
                           If Not FormationIsX.FormationIsZ(CspECA) Then
                              For IX = 1 To StateData.NDancer
                                 Flags4(IX) = Flags4(IX) And Not (FLAG_CENTER_Z Or FLAG_NON_CENTER_Z)
                              Next IX
                           End If
                        End If

                     End If
                  End If
               End If

               If StateData.NDancer > 6 AndAlso Not StateData.HexFlag Then
                  IdDancer = SortNext(0)
                  For IX = 1 To StateData.NDancer - 6
                     JY = IdDancer
                     IdDancer = SortNext(IdDancer)
                  Next
                  If SortVal(JY) <> SortVal(IdDancer) Then
                     For IX = 1 To 6
                        ' Set outside 6.
                        Flags4(IdDancer) = Flags4(IdDancer) Or FLAG_OUTSIDE_SIX
                        IdDancer = SortNext(IdDancer)
                     Next
                  End If
               End If

               If StateData.NDancer > 8 AndAlso Not StateData.HexFlag Then
                  IdDancer = SortNext(0)
                  For IX = 1 To StateData.NDancer - 8
                     JY = IdDancer
                     IdDancer = SortNext(IdDancer)
                  Next
                  If SortVal(JY) <> SortVal(IdDancer) Then
                     For IX = 1 To 8
                        ' Set outside 8.
                        Flags4(IdDancer) = Flags4(IdDancer) Or FLAG_OUTSIDE_EIGHT
                        IdDancer = SortNext(IdDancer)
                     Next
                  End If
               End If

               If StateData.NDancer > 6 AndAlso Not StateData.HexFlag Then
                  IdDancer = SortNext(0)
                  For IX = 1 To 6
                     JY = IdDancer
                     IdDancer = SortNext(IdDancer)
                  Next
                  If SortVal(JY) <> SortVal(IdDancer) Then
                     Strnt = True
                     IdDancer = SortNext(0)
                     For IX = 1 To 6
                        ' Set center 6.
                        Flags4(IdDancer) = Flags4(IdDancer) Or FLAG_CENTER_SIX
                        IdDancer = SortNext(IdDancer)
                     Next
                  End If
               End If

               If StateData.NDancer > 8 AndAlso Not StateData.HexFlag Then
                  IdDancer = SortNext(0)
                  For IX = 1 To 8
                     JY = IdDancer
                     IdDancer = SortNext(IdDancer)
                  Next
                  If SortVal(JY) <> SortVal(IdDancer) Then
                     Strnt = True
                     IdDancer = SortNext(0)
                     For IX = 1 To 8
                        ' Set center eight.
                        Flags4(IdDancer) = Flags4(IdDancer) Or FLAG_CENTER_EIGHT
                        IdDancer = SortNext(IdDancer)
                     Next
                  End If
               End If

               J = 2
               If StateData.HexFlag Then J = 3
               IdDancer = SortNext(0)
               For IX = 1 To StateData.NDancer - J
                  JY = IdDancer
                  IdDancer = SortNext(IdDancer)
               Next

               If SortVal(JY) <> SortVal(IdDancer) Then
                  ' The outermost dancers are outside 2.
                  IdDancer = SortNext(0)
                  For IX = 1 To StateData.NDancer - J
                     IdDancer = SortNext(IdDancer)
                  Next
                  For IX = 1 To J
                     Flags4(IdDancer) = Flags4(IdDancer) Or FLAG_OUTSIDE_TWO
                     IdDancer = SortNext(IdDancer)
                  Next
               ElseIf StateData.NDancer > 4 Then

                  For IX = 1 To StateData.NDancer
                     ParseIdX(IX) = Math.Abs(StateData.X(IX))
                     ParseIdY(IX) = Math.Abs(StateData.Y(IX))
                  Next

                  QI4SORTX.QI4Sort(ParseIdX, StateData.NDancer, SortC, SortCIndex)

                  IdDancer = SortCIndex(SortCIndex(0))
                  IdDancer2 = SortCIndex(IdDancer)
                  If ParseIdX(IdDancer) > ParseIdX(IdDancer2) Then
                     ' Two dancers stand out along X.
                     Vert1 = True
                     Id1 = SortCIndex(0)
                     Id2 = SortCIndex(Id1)
                  Else
                     Vert1 = False
                  End If

                  QI4SORTX.QI4Sort(ParseIdY, StateData.NDancer, SortC, SortCIndex)

                  IdDancer = SortCIndex(SortCIndex(0))
                  IdDancer2 = SortCIndex(IdDancer)
                  If ParseIdY(IdDancer) > ParseIdY(IdDancer2) Then
                     ' Two dancers stand out along Y.
                     Vert2 = True
                     Id1 = SortCIndex(0)
                     Id2 = SortCIndex(Id1)
                  Else
                     Vert2 = False
                  End If

                  If Vert1 <> Vert2 Then
                     Flags4(Id1) = Flags4(Id1) Or FLAG_OUTSIDE_TWO
                     Flags4(Id2) = Flags4(Id2) Or FLAG_OUTSIDE_TWO
                     If StateData.NDancer = 8 Then
                        For IX = 1 To StateData.NDancer
                           If Not (IX = Id1) And Not (IX = Id2) Then
                              Flags4(IX) = Flags4(IX) Or FLAG_CENTER_SIX
                           End If
                        Next
                     End If
                  End If
               End If
            End If

            If StateData.NDancer > 4 Then
               NCenter = 4
               If StateData.NDancer = 12 And StateData.HexFlag Then NCenter = 6

               IdDancer = SortNext(0)
               For IX = 1 To NCenter
                  JY = IdDancer
                  IdDancer = SortNext(IdDancer)
               Next

               If SortVal(JY) = SortVal(IdDancer) Then
                  ' No clear center group; try again with the corner dancers moved out.
                  Pass = Pass + 1
                  If StateData.NDancer = 8 Or StateData.NDancer = 12 And StateData.HexFlag Then
                     If Pass <= 2 Then
                        Flag = True
                     End If
                  End If
               Else
                  IdDancer = SortNext(0)
                  For IX = 1 To NCenter
                     ' Set center 4.
                     Flags4(IdDancer) = Flags4(IdDancer) Or FLAG_CENTER_FOUR
                     IdDancer = SortNext(IdDancer)
                  Next
                  For IX = 1 To StateData.NDancer - NCenter
                     Select Case StateData.NDancer
                        Case 6
                           Flags4(IdDancer) = Flags4(IdDancer) Or FLAG_OUTSIDE_TWO
                        Case 8
                           Flags4(IdDancer) = Flags4(IdDancer) Or FLAG_OUTSIDE_FOUR
                        Case 12
                           If StateData.HexFlag Then
                              Flags4(IdDancer) = Flags4(IdDancer) Or FLAG_OUTSIDE_FOUR
                           End If
                     End Select
                     IdDancer = SortNext(IdDancer)
                  Next
               End If
            End If

            If StateData.NDancer = 6 And Not StateData.HexFlag Then
               NCenter = 2

               IdDancer = SortNext(0)
               For IX = 1 To NCenter
                  JY = IdDancer
                  IdDancer = SortNext(IdDancer)
               Next

               If SortVal(JY) <> SortVal(IdDancer) Then
                  IdDancer = SortNext(0)
                  For IX = 1 To NCenter
                     ' Set center 2.
                     Flags4(IdDancer) = Flags4(IdDancer) Or FLAG_CENTER_TWO
                     IdDancer = SortNext(IdDancer)
                  Next
                  For IX = 1 To StateData.NDancer - NCenter
                     Select Case StateData.NDancer
                        Case 6
                           Flags4(IdDancer) = Flags4(IdDancer) Or FLAG_OUTSIDE_FOUR
                     End Select
                     IdDancer = SortNext(IdDancer)
                  Next
               End If
            End If

            If StateData.NDancer = 12 Then
               IdDancer = SortNext(0)
               For IX = 1 To StateData.NDancer - 4
                  JY = IdDancer
                  IdDancer = SortNext(IdDancer)
               Next
               If SortVal(JY) <> SortVal(IdDancer) Then
                  For IX = 1 To 4
                     Flags4(IdDancer) = Flags4(IdDancer) Or FLAG_OUTSIDE_FOUR
                     IdDancer = SortNext(IdDancer)
                  Next
               End If
            End If
         End While

         '*********************************************
         ' Leaders, trailers, beaus, belles.
         '*********************************************

         ReDim IsLeader(StateData.NDancer)

         IdLeaderTrailerBeauBelle(1433, StateData, IsLeader, ValidFlag)
         If ValidFlag Then
            For IX = 1 To StateData.NDancer
               If IsLeader(IX) Then
                  Flags4(IX) = Flags4(IX) Or FLAG_LEADER
               End If
            Next
         End If

         IdLeaderTrailerBeauBelle(1434, StateData, IsLeader, ValidFlag)
         If ValidFlag Then
            For IX = 1 To StateData.NDancer
               If IsLeader(IX) Then
                  Flags4(IX) = Flags4(IX) Or FLAG_TRAILER
               End If
            Next
         End If

         IdLeaderTrailerBeauBelle(158, StateData, IsLeader, ValidFlag)
         If ValidFlag Then
            For IX = 1 To StateData.NDancer
               If IsLeader(IX) Then
                  Flags4(IX) = Flags4(IX) Or FLAG_BEAU
               End If
            Next
         End If

         IdLeaderTrailerBeauBelle(160, StateData, IsLeader, ValidFlag)
         If ValidFlag Then
            For IX = 1 To StateData.NDancer
               If IsLeader(IX) Then
                  Flags4(IX) = Flags4(IX) Or FLAG_BELLE
               End If
            Next
         End If

         If StateData.NDancer = 8 Then
            ' Handle beau splits - it's center 6 for them.

            If Not Strnt Then
               IdDancer = SortNext(0)
               For IX = 1 To StateData.NDancer
                  ParseId(IX) = IdDancer
                  IdDancer = SortNext(IdDancer)
               Next

               If SortVal(ParseId(5)) = SortVal(ParseId(8)) _
               AndAlso SortVal(ParseId(5)) <> SortVal(ParseId(4)) _
               AndAlso SortVal(ParseId(2)) <> SortVal(ParseId(3)) _
               AndAlso SortVal(ParseId(3)) = SortVal(ParseId(4)) Then
                  ' Must have beau/belle split pattern.

                  Searching = Not Strnt
                  IX = 0
                  While Searching
                     IX = IX + 1
                     If IX = 3 Then IX = 5 'Skip the middle dancers.
                     If Math.Abs(StateData.X(ParseId(IX))) >= Math.Abs(StateData.X(ParseId(3))) Then
                        Searching = False
                     ElseIf Math.Abs(StateData.X(ParseId(IX))) >= Math.Abs(StateData.X(ParseId(4))) Then
                        Searching = False
                     ElseIf IX = 8 Then
                        Searching = False
                        Strnt = True
                     End If
                  End While

                  Searching = Not Strnt
                  IX = 0
                  While Searching
                     IX = IX + 1
                     If IX = 3 Then IX = 5 'Skip the middle dancers.
                     If Math.Abs(StateData.Y(ParseId(IX))) >= Math.Abs(StateData.Y(ParseId(3))) Then
                        Searching = False
                     ElseIf Math.Abs(StateData.Y(ParseId(IX))) >= Math.Abs(StateData.Y(ParseId(4))) Then
                        Searching = False
                     ElseIf IX = 8 Then
                        Searching = False
                        Strnt = True
                     End If
                  End While

                  If Strnt Then
                     IX = 0
                     While IX < 8
                        IX = IX + 1
                        If IX = 3 Then IX = 5 'Skip the middle dancers.
                        ' Set center six.
                        Flags4(ParseId(IX)) = Flags4(ParseId(IX)) Or FLAG_CENTER_SIX
                     End While
                  End If
               End If
            End If
         End If
         '
         ' Some odd assignments to make 4-dancer normalization work as expected.
         '

         If StateData.NDancer = 4 Then
            HasSplit = False
            For IX = 1 To StateData.NDancer
               If (Flags4(IX) And (FLAG_SPLIT_CENTERS Or FLAG_SPLIT_ENDS)) <> 0 Then
                  HasSplit = True
               End If
            Next

            If Not HasSplit Then
               For IX = 1 To StateData.NDancer
                  If (Flags4(IX) And FLAG_CENTER_FOUR) <> 0 Then
                     Flags4(IX) = Flags4(IX) Or FLAG_SPLIT_CENTERS
                  End If
                  If (Flags4(IX) And FLAG_OUTSIDE_FOUR) <> 0 Then
                     Flags4(IX) = Flags4(IX) Or FLAG_SPLIT_ENDS
                  End If
               Next
            End If
         End If

      Catch ex As Exception
         ExceptionRout.ExceptionMessage(ex, "")
      End Try
   End Sub


   Public Sub NormalizeIdentifiers(ByRef Handl() As Short, ByRef NHandl As Integer, _
      ByVal NDancer As Short, ByVal OrigNDancer As Short, ByVal HexFlag As Boolean, ByRef DCouple() As Short, ByRef DSex() As Short, ByRef DFacing() As Short, ByRef XCoord() As Short, ByRef YCoord() As Short, _
      ByRef HexCcwRot() As Byte, ByRef DActive() As Boolean)
      '
      ' Given a Handle List, simplify any leading identifiers.
      '
      Dim Flag, Debug As Boolean
      Dim IA As Int32
      Dim Id(16) As Int32
      Dim NId, NHUsed, NewNHandl As Int32
      Dim LimitHandl As Int32 = Handl.Length - 1
      Dim NewHandl(LimitHandl) As Short
      Dim S As String = String.Empty
      Dim Changed As Boolean
      Dim StateData As DatabaseCsdsX.StateDataRecord
      Dim S1, S3 As Short

      Debug = False

      Try
         StateData = New DatabaseCsdsX.StateDataRecord
         StateData.Initialize()
         StateData.NDancer = NDancer
         StateData.OrigNDancer = OrigNDancer
         StateData.HexFlag = HexFlag

         For IA = 1 To StateData.NDancer
            StateData.Couple(IA) = DCouple(IA)
            StateData.Sex(IA) = DSex(IA)
            StateData.Facing(IA) = DFacing(IA)
            StateData.X(IA) = XCoord(IA)
            StateData.Y(IA) = YCoord(IA)
            StateData.HexCcwRot(IA) = HexCcwRot(IA)
            StateData.Active(IA) = DActive(IA)
         Next

         S1 = Handl(1)
         IdDancersFromHandleList(Handl, NHandl, StateData, Id, NId, NHUsed)

         ' Form a Handle List that represents the identified dancers and
         ' replace the leading identifiers with it.

         If NId > 0 And NHUsed > 0 Then
            If Debug Then
               S = "NormalizeIdentifiers" & ControlChars.NewLine & "NHUsed = " & NHUsed & ControlChars.NewLine & _
                  "NId = " & NId & ControlChars.NewLine & ControlChars.NewLine & "BEFORE" & ControlChars.NewLine & _
                  PARSROUTX.HandleListToCallListFormatted(Handl, NHandl, 78, 1, -1)
            End If

            Call HandleListFromIdDancers(NewHandl, NewNHandl, StateData, Id, NId)

            If NewNHandl > 1 Then
               If Handl(1) = 1822 Or Handl(1) = 1823 Then
                  If Handl(2) = 1435 Or Handl(2) = 1436 Then
                     If NewHandl(1) = 1431 Or NewHandl(1) = 1432 Then
                        NewNHandl = 0
                     End If
                  End If
               End If
            End If

            Changed = False
            If NewNHandl > 0 Then
               For IA = 1 To NHUsed
                  If Handl(IA) <> NewHandl(IA) Then
                     Changed = True
                     Exit For
                  End If
               Next IA
            End If

            If Debug Then
               If Changed Then
                  S = S & ControlChars.NewLine & "CONVERTED TO" & _
                     ControlChars.NewLine & PARSROUTX.HandleListToCallListFormatted(NewHandl, NewNHandl, 78, 1, -1)
               Else
                  S = S & ControlChars.NewLine & "NO CHANGE" & ControlChars.NewLine
               End If
            End If

            If NewNHandl > 0 Then

               Select Case Handl(1)
                  Case 1468, 1709
                     For IA = 1 To StateData.NDancer
                        DActive(IA) = True
                     Next IA
               End Select

               Flag = False
               If NewNHandl = 1 Then
                  If NewHandl(1) = 1467 Then
                     If Handl(NHUsed + 1) <> 1408 Then
                        NewNHandl = 0
                        Flag = True
                     End If
                  End If
               End If

               If Flag Then
                  If NHandl > 1 Then
                     If HandleListFixUpX.HandleUsuallyRequiresLeadingIdentifier(Handl(2)) Then
                        NewNHandl = 1
                        NewHandl(1) = 1910
                     End If
                  End If
               End If

               If NHandl - NHUsed + NewNHandl <= LimitHandl Then

                  NHandl = NHandl - NHUsed
                  For IA = 1 To NHandl
                     Handl(IA) = Handl(IA + NHUsed)
                  Next IA

                  If NewNHandl > 0 Then
                     NHandl = NHandl + NewNHandl
                     For IA = NHandl To (NewNHandl + 1) Step -1
                        Handl(IA) = Handl(IA - NewNHandl)
                     Next IA
                     For IA = 1 To NewNHandl
                        Handl(IA) = NewHandl(IA)
                     Next IA
                  End If

                  For IA = (NHandl + 1) To LimitHandl
                     Handl(IA) = 0
                  Next

                  If Flag Then
                     For IA = 1 To StateData.NDancer
                        DActive(IA) = True
                     Next IA
                  End If

                  ' If the side of the set changed, rotate the side handles in the
                  ' list until the original side is back in front.
                  If S1 <> Handl(1) Then
                     Select Case S1
                        Case 694, 481, 1884, 1885
                           Select Case Handl(1)
                              Case 694, 481, 1884, 1885
                                 S3 = Handl(1)
                                 Handl(1) = S1
                                 While Handl(1) <> S3
                                    For IA = 1 To NHandl
                                       Select Case Handl(IA)
                                          Case 694
                                             Handl(IA) = 1884
                                          Case 1885
                                             Handl(IA) = 694
                                          Case 481
                                             Handl(IA) = 1885
                                          Case 1884
                                             Handl(IA) = 481
                                       End Select
                                    Next IA
                                 End While
                           End Select
                     End Select
                  End If

                  ' Handl array containing Handle List
                  ' NHandl number of handles in Handl()
                  Call PARSROUTX.ParsePostProc(NHandl, Handl)
               End If
            End If

            If Debug Then
               If Changed Then
                  S = S & ControlChars.NewLine & "AFTER" & ControlChars.NewLine & PARSROUTX.HandleListToCallListFormatted(Handl, NHandl, 78, 1, -1)
               End If
               Call MyMsgBox2X.MyMsgBox2NoReturn(S, MsgBoxStyle.OkOnly, "Debug", MyMsgBox2X.MMB2.DEBUG, 8202, 1040, 0, "", "", "")
               TimingCodeRout.TimingCodeStart()
            End If
         End If

      Catch ex As Exception
         ExceptionRout.ExceptionMessage(ex, "")
      End Try

   End Sub


   Private Sub IdLeaderTrailerBeauBelle(ByVal FirstHandl As Short, _
      ByRef StateData As DatabaseCsdsX.StateDataRecord, ByRef TagFlag() As Boolean, ByRef ValidFlag As Boolean)
      ' Mark leaders, trailers, beaus, or belles.
      Dim I, J, IX, IY As Int32
      Dim NearStateData As DatabaseCsdsX.StateDataRecord

      ValidFlag = False

      Try

         NearStateData = DatabaseCsdsX.CopyOfStateDataRecord(StateData)
         For I = 1 To NearStateData.NDancer
            TagFlag(I) = False
         Next I

         For I = 1 To NearStateData.NDancer
            Select Case NearStateData.Facing(I)
               Case 0, 1, 2, 3

               Case Else
                  Exit Sub
            End Select
         Next I

         If Not FormationIsX.LongAxisIsX(NearStateData) Then
            StateDataRoutinesX.StateDataConvertByRotating(NearStateData, True)
         End If

         Select Case NearStateData.NDancer

            Case 8
               If FormationIsX.FormationIs1xN(StateData, FormationIsX.EnumFormationType.Any) Then
                  ' 1x8 code.
                  J = 0
                  For I = 1 To NearStateData.NDancer
                     IX = NearStateData.X(I)
                     IY = NearStateData.Y(I)

                     Select Case NearStateData.Facing(I)
                        Case 1
                           Select Case FirstHandl
                              Case 158
                                 Select Case IX
                                    Case -7, -3, 1, 5
                                       J = J + 1
                                       TagFlag(I) = True
                                 End Select
                              Case 160
                                 Select Case IX
                                    Case -5, -1, 3, 7
                                       J = J + 1
                                       TagFlag(I) = True
                                 End Select
                           End Select
                        Case 3
                           Select Case FirstHandl
                              Case 158
                                 Select Case IX
                                    Case -5, -1, 3, 7
                                       J = J + 1
                                       TagFlag(I) = True
                                 End Select
                              Case 160
                                 Select Case IX
                                    Case -7, -3, 1, 5
                                       J = J + 1
                                       TagFlag(I) = True
                                 End Select
                           End Select
                        Case 0
                           Select Case FirstHandl
                              Case 1433
                                 Select Case IX
                                    Case -5, -1, 3, 7
                                       J = J + 1
                                       TagFlag(I) = True
                                 End Select
                              Case 1434
                                 Select Case IX
                                    Case -7, -3, 1, 5
                                       J = J + 1
                                       TagFlag(I) = True
                                 End Select
                           End Select
                        Case 2
                           Select Case FirstHandl
                              Case 1433
                                 Select Case IX
                                    Case -7, -3, 1, 5
                                       J = J + 1
                                       TagFlag(I) = True
                                 End Select
                              Case 1434
                                 Select Case IX
                                    Case -5, -1, 3, 7
                                       J = J + 1
                                       TagFlag(I) = True
                                 End Select
                           End Select
                     End Select
                  Next I

                  If J > 0 Then ValidFlag = True
               ElseIf FormationIsX.FormationIs2x4(StateData) Then
                  ' 2x4 code.
                  J = 0
                  For I = 1 To NearStateData.NDancer
                     IX = NearStateData.X(I)
                     IY = NearStateData.Y(I)

                     Select Case NearStateData.Facing(I)
                        Case 1
                           Select Case FirstHandl
                              Case 1433
                                 If IY = -1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 1434
                                 If IY = 1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 158
                                 If IX = -3 Or IX = 1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 160
                                 If IX = -1 Or IX = 3 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                           End Select
                        Case 3
                           Select Case FirstHandl
                              Case 1433
                                 If IY = 1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 1434
                                 If IY = -1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 158
                                 If IX = -1 Or IX = 3 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 160
                                 If IX = -3 Or IX = 1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                           End Select
                        Case 0
                           Select Case FirstHandl
                              Case 1433
                                 If IX = -1 Or IX = 3 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 1434
                                 If IX = -3 Or IX = 1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 158
                                 If IY = -1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 160
                                 If IY = 1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                           End Select
                        Case 2
                           Select Case FirstHandl
                              Case 1433
                                 If IX = -3 Or IX = 1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 1434
                                 If IX = -1 Or IX = 3 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 158
                                 If IY = 1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 160
                                 If IY = -1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                           End Select
                     End Select
                  Next I

                  If J > 0 Then ValidFlag = True
               End If

            Case 4

               ' 1x4 code.
               If FormationIsX.FormationIs1xN(StateData, FormationIsX.EnumFormationType.Any) Then
                  J = 0
                  For I = 1 To NearStateData.NDancer
                     IX = NearStateData.X(I)
                     IY = NearStateData.Y(I)

                     Select Case NearStateData.Facing(I)
                        Case 1
                           Select Case FirstHandl
                              Case 158
                                 If IX = -3 Or IX = 1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 160
                                 If IX = -1 Or IX = 3 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                           End Select
                        Case 3
                           Select Case FirstHandl
                              Case 158
                                 If IX = -1 Or IX = 3 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 160
                                 If IX = -3 Or IX = 1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                           End Select
                        Case 0
                           Select Case FirstHandl
                              Case 1433
                                 If IX = -1 Or IX = 3 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 1434
                                 If IX = -3 Or IX = 1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                           End Select
                        Case 2
                           Select Case FirstHandl
                              Case 1433
                                 If IX = -3 Or IX = 1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 1434
                                 If IX = -1 Or IX = 3 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                           End Select
                     End Select
                  Next I

                  If J > 0 Then ValidFlag = True
               ElseIf FormationIsX.FormationIsBox(StateData) Then
                  ' BOX CODE

                  J = 0
                  For I = 1 To NearStateData.NDancer
                     IX = NearStateData.X(I)
                     IY = NearStateData.Y(I)

                     Select Case NearStateData.Facing(I)
                        Case 1
                           Select Case FirstHandl
                              Case 1433
                                 If IY = -1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 1434
                                 If IY = 1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 158
                                 If IX = -1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 160
                                 If IX = 1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                           End Select
                        Case 3
                           Select Case FirstHandl
                              Case 1433
                                 If IY = 1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 1434
                                 If IY = -1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 158
                                 If IX = 1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 160
                                 If IX = -1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                           End Select
                        Case 0
                           Select Case FirstHandl
                              Case 1433
                                 If IX = 1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 1434
                                 If IX = -1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 158
                                 If IY = -1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 160
                                 If IY = 1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                           End Select
                        Case 2
                           Select Case FirstHandl
                              Case 1433
                                 If IX = -1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 1434
                                 If IX = 1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 158
                                 If IY = 1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 160
                                 If IY = -1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                           End Select
                     End Select
                  Next I

                  If J > 0 Then ValidFlag = True
               End If


            Case 2
               ' 2 dancer code.

               If FormationIsX.FormationIs1xN(StateData, FormationIsX.EnumFormationType.Any) Then
                  J = 0
                  For I = 1 To NearStateData.NDancer
                     IX = NearStateData.X(I)
                     IY = NearStateData.Y(I)

                     Select Case NearStateData.Facing(I)
                        Case 1
                           Select Case FirstHandl
                              Case 158
                                 If IX = -1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 160
                                 If IX = 1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                           End Select
                        Case 3
                           Select Case FirstHandl
                              Case 158
                                 If IX = 1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 160
                                 If IX = -1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                           End Select
                        Case 0
                           Select Case FirstHandl
                              Case 1433
                                 If IX = 1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 1434
                                 If IX = -1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                           End Select
                        Case 2
                           Select Case FirstHandl
                              Case 1433
                                 If IX = -1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                              Case 1434
                                 If IX = 1 Then
                                    J = J + 1
                                    TagFlag(I) = True
                                 End If
                           End Select
                     End Select
                  Next I

                  If J > 0 Then ValidFlag = True
               End If
         End Select

         ' If we didn't win, unmark the dancers.
         If Not ValidFlag Then
            For I = 1 To NearStateData.NDancer
               TagFlag(I) = False
            Next I
         End If

      Catch ex As Exception
         ExceptionRout.ExceptionMessage(ex, "")
      End Try
   End Sub


   ' Returns the number for a numeric handle, or -1 if it is not one.

   Public Function NumericFromNumericHandle(ByVal NumericHandle As Short, _
       ByVal OptionMask As Short) As Integer

      Select Case NumericHandle
         Case 1507
            If (OptionMask And 1) <> 0 Then
               Return 0
            End If
         Case 1479
            Return 1
         Case 1480
            Return 2
         Case 1481
            Return 3
         Case 1482
            Return 4
         Case 1483
            Return 5
         Case 1484
            Return 6
         Case 1485
            Return 7
         Case 1486
            Return 8
         Case 1681
            Return 9
         Case 1682
            Return 10
         Case 1683
            Return 11
         Case 1684
            Return 12
      End Select
      Return -1
   End Function

   Public Sub HandleListExtractLogicalToken(ByRef Handl() As Short, _
       ByVal NHandl As Integer, ByVal FirstIndex As Integer, ByRef LastIndex As Integer)
      Dim NextIndex As Int32
      Dim I As Int32
      Dim Flag As Boolean

      Try
         LastIndex = FirstIndex
         If LastIndex >= NHandl Then
            Exit Sub
         End If

         If Csds2X.ListDatabase.HandleToCallType(Handl(FirstIndex)) = "M" Then ' Munge.
            NextIndex = FirstIndex + 1
            HandleListExtractLogicalToken(Handl, NHandl, NextIndex, LastIndex)
            Exit Sub
         End If

         Select Case Handl(FirstIndex)

            Case 141
               Flag = False
               I = LastIndex
               While I < NHandl And Not Flag
                  I = I + 1
                  If Handl(I) = 32755 Then Flag = True
               End While

               If Flag Then
                  LastIndex = I
               End If

            Case 175, 269, 1031, 2190
               Select Case Handl(FirstIndex + 1)
                  Case 1487, 1488, 1489
                     LastIndex = FirstIndex + 1
               End Select

            Case 1487, 1488, 1489
               Select Case Handl(FirstIndex + 1)
                  Case 73, 282, 830
                     LastIndex = FirstIndex + 1
               End Select

            Case 1037
               Select Case Handl(FirstIndex + 1)
                  Case 1558, 1559
                     LastIndex = FirstIndex + 1
               End Select

            Case 397, 411, 660, 1073, 1213, 1457, 1513
               Select Case Handl(FirstIndex + 1)
                  Case 1540, 1542, 1596, 1597
                     LastIndex = FirstIndex + 1
               End Select

            Case 149, 950, 1151
               Select Case Handl(FirstIndex + 1)
                  Case 1487, 1488, 1489
                     Select Case Handl(FirstIndex + 2)
                        Case 1737
                           LastIndex = FirstIndex + 2
                     End Select
               End Select

            Case 79
               Select Case Handl(FirstIndex + 1)
                  Case 1481
                     LastIndex = FirstIndex + 1
               End Select

            Case 1657, 1658, 2160, 2166, 2167
               If LastIndex + 1 <= NHandl Then
                  If Csds2X.ListDatabase.HandleToCallType(Handl(LastIndex + 1)) = "F" Then
                     LastIndex = LastIndex + 1
                     If LastIndex + 1 <= NHandl AndAlso Csds2X.ListDatabase.HandleToCallType(Handl(LastIndex + 1)) = "D" Then
                        LastIndex = LastIndex + 1
                     End If
                  End If
               End If

            Case 10, 597, 699, 754, 758, 1037, 1091, 1092, 1226, 1413, 1632
               LastIndex = FirstIndex + 1

            Case 231, 828
               Flag = False
               I = LastIndex
               While I < NHandl And Not Flag
                  I = I + 1
                  If Handl(I) = 32764 Then Flag = True
               End While

               If Flag Then
                  LastIndex = I
               End If

         End Select

         If LastIndex < NHandl Then
            If Handl(LastIndex + 1) = 1529 Then
               LastIndex = LastIndex + 1
            End If
         End If
      Catch ex As Exception
         ExceptionRout.ExceptionMessage(ex, "")
      End Try

   End Sub

End Module
