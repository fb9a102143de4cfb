Option Strict Off
Option Explicit On

''' <summary>
''' Every routine here treats Handl as 1-based, with entries Handl(1) to Handl(NHandl).
''' </summary>
Module CLEANHANX
    ''' <summary>
    ''' Runs its passes in a fixed order on slots 1 to NHandl and changes Handl and NHandl in place.
    ''' Later passes depend on codes written by earlier ones, so reordering the passes changes the
    ''' result.
    ''' </summary>
    Public Sub HandleListCleanUp(ByRef Handl() As Short, ByRef NHandl As Integer, ByVal OptionMask As Short)

        Dim I, J, K, L, M, N As Integer
        Dim TempB As Boolean
        Dim CharB As Boolean
        Dim FoundB As Boolean
        Dim QuoteB As Boolean
        Dim SwapB As Boolean
        Dim SwapOkB As Boolean
        Dim TempBB As Boolean
        Dim Temp9 As Short
        ' Set to True to report the list at each labelled spot between passes.
        Dim DEBUGME As Boolean = False
        Dim BT As Short
        Dim TempI As Integer
        Dim CT As String
        Dim X As String
        Dim TempXX As Short

        ' clean up list saved in option 102 (dimensioned to hold 80 elements)
        ' exprmanip will at times create elements after the first 79, which can
        ' cause a crash since the list will be longer than 80.

        ' clean up option 102 by removing handles which should never follow each other.

        Dim SearchList As DatabaseCsdsX.ListDbRecord

        ' An exception ends the cleanup at that point. Changes already made to Handl and NHandl
        ' stay, and the slots past NHandl are not zeroed.
        Try

            If DEBUGME Then
                X = "BEFORE" & vbCrLf & vbCrLf & PARSROUTX.HandleListToCallListFormatted(Handl, NHandl, 102, 1, -1)
                ExecDebug.ExecDebugMsg("HandleListCleanUp", X)
            End If

            ' N is the last usable slot. Insertions below only happen while NHandl < N, and the
            ' final loop zeroes slots NHandl+1 to N.
            N = UBound(Handl)

            ' With bit 8 set the loop starts at 2, which skips the 1467 check. M = 3 sets no code,
            ' so TempXX keeps 1723; without bit 8 the passes check 1467, 1723 and then 1723 again.
            If (OptionMask And 8) Then
                I = 2
            Else
                I = 1
            End If

            For M = I To 3
                If NHandl >= 1 Then
                    Select Case M
                        Case 1
                            TempXX = 1467
                        Case 2
                            TempXX = 1723
                    End Select

                    If Handl(1) = TempXX Then
                        IntArrayRoutX.Int16ArrayRemoveRange(Handl, NHandl, 1, 1)
                    End If
                End If
            Next

            J = 1
            ' J starts at 2 because Handl(J-1) is read. The test comes before the increment, so
            ' J+1 stays within NHandl.
            While J + 1 < NHandl
                J = J + 1
                ' A 1467 followed by 242 is removed only when the entry before it has call type @,
                ' I, F or P.
                If Handl(J) = 1467 Then
                    If Handl(J + 1) = 242 Then
                        Select Case Csds2X.ListDatabase.HandleToCallType(Handl(J - 1))
                            Case "@", "I", "F", "P"
                                IntArrayRoutX.Int16ArrayRemoveRange(Handl, NHandl, J, J)
                        End Select
                    End If
                End If
            End While

            If DEBUGME Then MyMsgBox2X.MyMsgBox2NoReturn("HandleListCleanUp Spot B" & vbCrLf & vbCrLf & PARSROUTX.HandleListToCallListFormatted(Handl, NHandl, 0, 1, -1), MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")

            J = 0

            While J < NHandl
                J = J + 1

                Select Case Handl(J)
                    Case 630, 1506 ' char or precip

                        CharB = True
                        ' Guards the look-ahead at the last entry. A 630 or 1506 in the last slot
                        ' always becomes 679.
                        If J < NHandl Then
                            Select Case Handl(J + 1)
                                Case 1022, 67
                                    ' hed char following precip
                                    CharB = False
                            End Select
                        End If
                        If CharB Then
                            Handl(J) = 679
                        End If
                    Case 29
                        Handl(J) = 480
                    Case 122
                        Handl(J) = 1751
                    Case 559
                        Handl(J) = 315
                    Case 727, 963
                        Handl(J) = 564
                    Case 996
                        Handl(J) = 728
                    Case 1748
                        Handl(J) = 209
                    Case 1770, 63
                        Handl(J) = 653
                    Case 1771
                        Handl(J) = 333
                    Case 773
                        Handl(J) = 470
                    Case 1109
                        If NHandl < N Then
                            ' Copying runs from the end down, so no entry is overwritten before it
                            ' has moved. Example: a,1109,b with NHandl 3 becomes a,679,179,b with
                            ' NHandl 4.
                            NHandl = NHandl + 1

                            ' move everything over
                            For L = NHandl To J + 2 Step -1
                                Handl(L) = Handl(L - 1)
                            Next
                            Handl(J) = 679
                            Handl(J + 1) = 179
                            ' Skips the second inserted code so it is not matched again. When the
                            ' list is already full (NHandl = N), the code is left as it is.
                            J = J + 1
                        End If
                    Case 1341
                        If NHandl < N Then
                            NHandl = NHandl + 1
                            ' move everything over
                            For L = NHandl To J + 2 Step -1
                                Handl(L) = Handl(L - 1)
                            Next
                            Handl(J) = 703
                            Handl(J + 1) = 703
                            J = J + 1
                        End If
                    Case 211, 306, 638, 1148

                        ' get next handle
                        ' if next handle is small X (819)
                        '   then get next handle
                        ' if next handl is raised tiny x (201), col 2

                        If J + 4 <= NHandl Then
                            ' small x, raised tiny x col 2
                            If Handl(J + 1) = 819 AndAlso Handl(J + 2) = 201 Then
                                If Handl(J + 3) = 1489 Then
                                    If Handl(J + 4) = &H7FF9 Then
                                        ' Four entries become one, so X,819,201,1489,&H7FF9,y
                                        ' becomes X,1529,y. The three freed slots at the end keep
                                        ' stale values until the final zeroing.
                                        Handl(J + 1) = 1529 ' for raised tiny x col1
                                        ' remove the 3 handles which follow
                                        NHandl = NHandl - 3
                                        For L = J + 2 To NHandl
                                            Handl(L) = Handl(L + 3)
                                        Next L

                                    End If
                                End If
                            End If
                        End If

                    Case 1140
                        If J >= 3 Then
                            If Handl(J - 2) = 1262 Then
                                Select Case Handl(J - 1)
                                    ' The substitution pass runs left to right, so the entry at
                                    ' J-1 has already been substituted. A 630 only remains there
                                    ' when it was followed by 1022 or 67.
                                    Case 679, 630
                                        Handl(J) = 435
                                End Select
                            End If
                        End If
                    Case 2080

                        If NHandl < N Then
                            NHandl = NHandl + 1
                            ' move everything over
                            For L = NHandl To J + 2 Step -1
                                Handl(L) = Handl(L - 1)
                            Next
                            Handl(J) = 129
                            Handl(J + 1) = 480
                            J = J + 1
                        End If
                    Case 2081
                        Handl(J) = 131
                    Case 2087
                        If NHandl < N Then
                            NHandl = NHandl + 1
                            ' move everything over
                            For L = NHandl To J + 2 Step -1
                                Handl(L) = Handl(L - 1)
                            Next
                            Handl(J) = 1442
                            Handl(J + 1) = 891
                            J = J + 1
                        End If
                    Case 2069
                        Handl(J) = 251
                    Case 2086
                        Handl(J) = 303
                    Case 2105
                        Handl(J) = 1429
                    Case 2099
                        Handl(J) = 712
                    Case 2100
                        Handl(J) = 721
                    Case 2095
                        Handl(J) = 992
                    Case 2108
                        Handl(J) = 1030
                    Case 2070
                        Handl(J) = 1054
                    Case 2107
                        Handl(J) = 1086
                    Case 2072
                        Handl(J) = 1102
                    Case 2093
                        Handl(J) = 1245
                    Case 2082
                        Handl(J) = 1315
                End Select
            End While

            If DEBUGME Then MyMsgBox2X.MyMsgBox2NoReturn("HandleListCleanUp Spot C" & vbCrLf & vbCrLf & PARSROUTX.HandleListToCallListFormatted(Handl, NHandl, 0, 1, -1), MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
            J = 0
            ' This runs after the substitution pass, so the 679 entries written there for 630,
            ' 1506 and 1109 are examined too.
            While J < NHandl
                J = J + 1
                If J < NHandl AndAlso Handl(J) = 679 AndAlso Handl(J + 1) <> 1467 Then
                    K = J + 1
                    TempB = True
                    While TempB
                        TempB = False
                        ' Entries of call types other than N and P are skipped. A 1472 or 1473, or
                        ' an N or P entry without flag 64, ends the search with no change.
                        Select Case Handl(K)
                            Case 1472, 1473
                                TempB = False
                            Case Else
                                CT = Csds2X.ListDatabase.HandleToCallType(Handl(K))
                                If CT <> "N" And CT <> "P" Then
                                    K = K + 1
                                    If K <= NHandl Then
                                        TempB = True
                                    End If
                                Else
                                    If PARSROUTX.HandleHasListFlagSet(Handl(K), 64) Then
                                        ' within a quote.
                                        ' look for an end quote, exit loop if find a non-quoted
                                        ' character.
                                        QuoteB = True
                                        ' Rescans from the 679. QuoteB stays True, and the 679 is
                                        ' removed, unless an N or P entry without flag 64 turns up
                                        ' before an entry of another call type or the end of the
                                        ' list.
                                        K = J
                                        While QuoteB And K < NHandl
                                            K = K + 1
                                            CT = Csds2X.ListDatabase.HandleToCallType(Handl(K))
                                            If CT <> "N" And CT <> "P" Then
                                                ' jumped out of quoted section
                                                K = NHandl ' skip out of loop.
                                            Else
                                                If PARSROUTX.HandleHasListFlagSet(Handl(K), 64) Then
                                                    ' continue.
                                                Else
                                                    ' turn off looking for closequote.
                                                    QuoteB = False
                                                End If
                                            End If
                                        End While

                                        If QuoteB Then
                                            ' found a quote character.
                                            IntArrayRoutX.Int16ArrayRemoveRange(Handl, NHandl, J, J)
                                            ' Steps back so that slot J is examined again on the
                                            ' next pass of the loop.
                                            J = J - 1
                                        End If
                                    End If
                                End If
                        End Select
                    End While
                End If
            End While


            If DEBUGME Then MyMsgBox2X.MyMsgBox2NoReturn("HandleListCleanUp Spot D" & vbCrLf & vbCrLf & PARSROUTX.HandleListToCallListFormatted(Handl, NHandl, 0, 1, -1), MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
            J = 0
            ' Label rewriting starts after the last &H7FF3 marker. With no marker, J stays 0 and
            ' the whole list is scanned.
            For L = 1 To NHandl
                If Handl(L) = &H7FF3 Then
                    J = L
                End If
            Next L

            While J < NHandl
                J = J + 1

                ' only handle the "-" style labels
                Select Case Handl(J)
                    ' &H31B, &H34B and &H86D are 795, 843 and 2157, the same values matched in
                    ' decimal below. 1807 and 1827 end a search but are never rewritten
                    ' themselves.
                    Case &H31B, &H34B, 1860, 1872, 1873, 1911, &H86D, 765
                    Case Else
                        Continue While
                End Select

                FoundB = False
                K = J
                While Not FoundB And K < NHandl
                    K = K + 1
                    BT = Handl(K)
                    Select Case BT
                        ' Reaching another label first leaves the current label unchanged.
                        Case &H31B, &H34B, 1807, 1827, 1860, 1872, 1873, 1911, &H86D, 765
                            FoundB = True
                        Case Else
                            SearchList = Csds2X.ListDatabase.HandleToListDbRecord(BT)
                            If SearchList.CallType = "N" Then ' this is an ornament
                                ' exit the whole while loop soon
                                FoundB = True
                                ' Nothing is rewritten when the N entry is &H237, or when it is
                                ' directly followed by a second N entry.
                                If BT <> &H237 Then
                                    ' check for the case of N followed by N, within a "-" label section.
                                    TempBB = False
                                    If K < NHandl Then
                                        ' consider cases of two notes in a row.
                                        If Csds2X.ListDatabase.HandleToListDbRecord(Handl(K + 1)).CallType = "N" Then
                                            TempBB = True
                                        End If
                                    End If
                                    ' change "-" to first permissible setting.
                                    If Not TempBB Then
                                        ' Only the combinations listed change the label. Any other
                                        ' NPart or label code leaves it as it is.
                                        Select Case SearchList.NPart
                                            Case 2
                                                Select Case Handl(J)
                                                    Case 795
                                                        Handl(J) = &H70F
                                                    Case 843
                                                        Handl(J) = &H723
                                                    Case 1872
                                                        Handl(J) = &H723
                                                    Case 1860
                                                        Handl(J) = &H1EB
                                                    Case Else
                                                End Select
                                            Case 3
                                                Select Case Handl(J)
                                                    Case 843
                                                        Handl(J) = &H750
                                                    Case 1873
                                                        Handl(J) = &H723
                                                    Case Else
                                                End Select
                                            Case 4
                                                Select Case Handl(J)
                                                    Case 1911
                                                        Handl(J) = &H723
                                                    Case Else
                                                End Select
                                            Case 5
                                                Select Case Handl(J)
                                                    Case 2157
                                                        Handl(J) = &H723
                                                    Case Else
                                                End Select
                                            Case Else
                                        End Select
                                    End If
                                End If
                            End If
                    End Select
                End While
            End While


            If DEBUGME Then MyMsgBox2X.MyMsgBox2NoReturn("HandleListCleanUp Spot E" & vbCrLf & vbCrLf & PARSROUTX.HandleListToCallListFormatted(Handl, NHandl, 0, 1, -1), MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")

            J = 0
            Do While J < NHandl
                J = J + 1
                If Handl(J) = 719 Then
                    Temp9 = -1
                    K = J
                    TempB = True
                    Do While TempB
                        K = K + 1
                        If K > NHandl Then
                            TempB = False
                        Else
                            CT = Csds2X.ListDatabase.HandleToCallType(Handl(K))
                            Select Case CT
                                Case "I"
                                    Select Case Handl(K)
                                        Case 1601
                                            K = K + 1
                                            TempB = False
                                        Case &H9E, &HA0 ' < >
                                            If K + 1 <= NHandl Then
                                                Select Case Handl(K + 1)
                                                    Case &H9E, &HA0 ' < >
                                                        K = K + 1
                                                        TempB = False
                                                End Select
                                            End If
                                    End Select
                                Case "Z", "F"
                                    TempB = False
                                    If K > 1 Then
                                        Select Case Handl(K - 1)
                                            Case 481, 694, 1884, 1885
                                                TempB = True
                                            Case Else
                                        End Select
                                    End If
                                Case Else
                                    TempB = False
                            End Select
                        End If
                    Loop
                    ' Each stop above leaves K one past the run, so stepping back makes K the
                    ' run's last slot. A 1601 ends the run and stays in it; of a < > pair only the
                    ' first is kept in it.
                    K = K - 1

                    TempI = K - J
                    If TempI > 1 AndAlso K < NHandl Then
                        ' A run of two or more entries leaves its last entry in place when the
                        ' entry after the run is one of these codes.
                        Select Case Handl(K + 1)
                            Case 573, 1369, 26, 299
                                K = K - 1
                        End Select
                    End If
eNextB2:
                    ' The 719 itself is dropped: the run moves one slot left and 32375 takes the
                    ' run's last slot. Example: J = 1, K = 3 turns 719,a,b,c into a,b,32375,c.
                    ' Since 32375 is not 719, the loop does not pick that spot up again.
                    If K > J Then
                        For L = J To K - 1
                            Handl(L) = Handl(L + 1)
                        Next L
                        Handl(K) = 32375
                    End If
                End If
            Loop
            If DEBUGME Then MyMsgBox2X.MyMsgBox2NoReturn("HandleListCleanUp Spot F" & vbCrLf & vbCrLf & PARSROUTX.HandleListToCallListFormatted(Handl, NHandl, 0, 1, -1), MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")

            ' Runs after the 719 pass and before the fraction pass, so fractions are placed
            ' against the already reordered list.
            Call HandleListCleanUpNTimes(Handl, NHandl)
            If DEBUGME Then MyMsgBox2X.MyMsgBox2NoReturn("HandleListCleanUp Spot G" & vbCrLf & vbCrLf & PARSROUTX.HandleListToCallListFormatted(Handl, NHandl, 0, 1, -1), MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")

            J = 1
            ' J starts at 2 because Handl(J-1) is read. After a swap the fraction sits at J-1, so
            ' it is not examined again.
            While J < NHandl
                J = J + 1
                If IsFractionLessThanOne(Handl(J)) Then ' handle for a fraction
                    If Not FractionFollowsCall(Handl(J - 1)) Then

                        ' A fraction after a code that does not take one is normally moved in
                        ' front of the entry before it. A following 282 or 830 keeps it in place,
                        ' and so does a 1507 after one of the codes below.
                        SwapB = True
                        If J < NHandl Then
                            Select Case Handl(J + 1)
                                Case 282, 830
                                    SwapB = False
                            End Select
                        End If

                        Select Case Handl(J - 1)
                            Case 77, 184, 300, 657, 1145, 1171
                                If Handl(J) = 1507 Then
                                    SwapB = False
                                End If
                            Case Else
                        End Select


                        If SwapB Then
                            Select Case Csds2X.ListDatabase.HandleToCallType(Handl(J - 1))
                                Case "N"
                                    ' A fraction swaps with an N entry only at the list end,
                                    ' before &H7E5F, or before an entry of call type @, I, F, Y, M
                                    ' or P.
                                    SwapOkB = False
                                    If J = NHandl Then
                                        SwapOkB = True
                                    Else
                                        If Handl(J + 1) = &H7E5F Then
                                            SwapOkB = True
                                        Else
                                            Select Case Csds2X.ListDatabase.HandleToCallType(Handl(J + 1))
                                                Case "@", "I", "F", "Y", "M", "P"
                                                    SwapOkB = True
                                                Case Else
                                            End Select
                                        End If
                                    End If
                                    If SwapOkB Then
                                        ' swap fraction with the n.
                                        SwapVariablesX.SwapInt16(Handl(J), Handl(J - 1))
                                    End If
                                Case "I"
                                    If J - 2 > 0 Then
                                        If Handl(J - 2) = 1153 Then
                                            ' Rotates the fraction in front of the 1153: 1153,i,f
                                            ' becomes f,1153,i.
                                            SwapVariablesX.SwapInt16(Handl(J), Handl(J - 1))
                                            SwapVariablesX.SwapInt16(Handl(J - 1), Handl(J - 2))
                                        End If
                                    End If
                            End Select
                        End If
                    End If
                End If
            End While
            If DEBUGME Then MyMsgBox2X.MyMsgBox2NoReturn("HandleListCleanUp Spot H" & vbCrLf & vbCrLf & PARSROUTX.HandleListToCallListFormatted(Handl, NHandl, 0, 1, -1), MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")

            ' OptionMask 0 here means this call never moves a fraction past a 1467.
            Call HandleListCleanUp2(Handl, NHandl, 0)

            If (NHandl > 0) Then
                ' Only one trailing &H5E6 is dropped.
                If Handl(NHandl) = &H5E6 Then
                    NHandl = NHandl - 1
                End If
            End If

            ' Set any handles beyond NHandl to zero.
            ' These are handles that remain from before.
            For J = NHandl + 1 To N
                Handl(J) = 0
            Next J


            If DEBUGME Then
                X = "AFTER" & vbCrLf & vbCrLf & PARSROUTX.HandleListToCallListFormatted(Handl, NHandl, 102, 1, -1)
                ExecDebug.ExecDebugMsg("HandleListCleanUp", X)
            End If


        Catch excep As Exception
            ' always comes to here for improper handles.
            ExceptionRout.ExceptionMessage(excep, "")


        End Try


        Exit Sub
    End Sub


    ''' <summary>
    ''' Moves a fraction code past the entry that follows it, or past the next two entries for the
    ''' paired codes below. Bit 1 of OptionMask allows the move past a 1467.
    ''' </summary>
    Public Sub HandleListCleanUp2(ByRef Handl() As Short, ByRef NHandl As Integer, ByVal OptionMask As Short)

        ' more cleanups which should appear in handlestringcleanup
        ' but wont cuz they are shift handles.

        Dim CT As Integer
        Dim TempL As Boolean
        Const DEBUGME As Boolean = False


        Try
            CT = 0
            While CT < NHandl
                CT = CT + 1
                Select Case Handl(CT)
                    Case &H721
                        ' A &H721 and the three entries after it are skipped untouched.
                        CT = CT + 3
                    Case Else
                        If IsFractionLessThanOne(Handl(CT)) Then
                            TempL = True
                            ' A fraction stays put when it is in the last slot, or when it follows
                            ' one of the codes below or a code that takes fractions.
                            If CT >= NHandl Then TempL = False
                            If CT > 1 Then
                                Select Case Handl(CT - 1)
                                    Case 1995, 765, 795, 843, 1706, 1807, 1827, 1872, 1873, 1911, 2157

                                        TempL = False
                                    Case &H7CA, &H7E7 ' up pinch,chad,
                                        TempL = False
                                    Case Else
                                        If FractionFollowsCall(Handl(CT - 1)) Then TempL = False
                                End Select
                            End If
                            If TempL Then

                                Select Case Handl(CT + 1)
                                    Case 1, 4, 96, 97, 129, 149, 189, 255, 409, 411, 589, 590, 591, 661, 679, 703, _
                                         715, 717, 726, 755, 756, 760, 948, 950, 982, 983, 1039, 1040, 1041, 1151, _
                                         1215, 1217, 1274, 1354, 1583, 1589, 1597, 1673, 1674
                                        ' The fraction lands on a slot the loop still visits, so
                                        ' it can keep moving right past several listed codes in a
                                        ' row: f,1,4 becomes 1,4,f.
                                        Call SwapVariablesX.SwapInt16(Handl(CT), Handl(CT + 1))
                                    Case 1467
                                        If (OptionMask And 1) Then
                                            Call SwapVariablesX.SwapInt16(Handl(CT), Handl(CT + 1))
                                        End If
                                    Case 1037
                                        ' CT+1 < NHandl makes sure Handl(CT+2) is in the list
                                        ' before the two-step move. Example: f,1037,1558 becomes
                                        ' 1037,1558,f.
                                        If CT + 1 < NHandl Then
                                            Select Case Handl(CT + 2)
                                                Case 1558, 1559
                                                    Call SwapVariablesX.SwapInt16(Handl(CT), Handl(CT + 1))
                                                    Call SwapVariablesX.SwapInt16(Handl(CT + 1), Handl(CT + 2))
                                                Case Else
                                            End Select
                                        End If
                                    Case 397, 411, 660, 1073, 1213, 1513
                                        If CT + 1 < NHandl Then
                                            Select Case Handl(CT + 2)
                                                Case 1540, 1597
                                                    Call SwapVariablesX.SwapInt16(Handl(CT), Handl(CT + 1))
                                                    Call SwapVariablesX.SwapInt16(Handl(CT + 1), Handl(CT + 2))
                                                Case Else
                                            End Select
                                        End If
                                    Case 1214
                                        If CT + 1 < NHandl Then
                                            Select Case Handl(CT + 2)
                                                Case 1541
                                                    Call SwapVariablesX.SwapInt16(Handl(CT), Handl(CT + 1))
                                                    Call SwapVariablesX.SwapInt16(Handl(CT + 1), Handl(CT + 2))
                                                Case Else
                                            End Select
                                        End If
                                    Case 254
                                        If CT + 1 < NHandl Then
                                            Select Case Handl(CT + 2)
                                                Case 1532, 1558, 1559
                                                    Call SwapVariablesX.SwapInt16(Handl(CT), Handl(CT + 1))
                                                    Call SwapVariablesX.SwapInt16(Handl(CT + 1), Handl(CT + 2))
                                                Case Else
                                            End Select
                                        End If
                                    Case &H4F
                                        If CT + 1 < NHandl Then
                                            Select Case Handl(CT + 2)
                                                Case 1480, 1481
                                                    Call SwapVariablesX.SwapInt16(Handl(CT), Handl(CT + 1))
                                                    Call SwapVariablesX.SwapInt16(Handl(CT + 1), Handl(CT + 2))
                                                Case Else
                                            End Select
                                        End If
                                    Case Else
                                End Select
                            End If
                        End If
                End Select
            End While

        Catch excep As Exception
            ' always comes to here for improper handles.
            ExceptionRout.ExceptionMessage(excep, "")


        End Try


        Exit Sub

    End Sub

    ''' <summary>
    ''' True means a fraction belongs after this code, so the reordering passes leave it in place.
    ''' </summary>
    Private Function FractionFollowsCall(ByVal HandleToCheck As Short) As Boolean

        ' note that the sd table fractional field is used
        ' instead of this routine.

        ' for now, assume fractional handles occur only after ornaments
        Select Case HandleToCheck
            Case 38, 142, 175, 186, 201, 226, 238, 239, 2168
                Return True
            Case 243, 259
                Return True
            Case 260, 266, 269, 334, 610, 622, 624, 656, 782, 955, 1957
                Return True
            Case 998, 1031, 2190
                Return True
            Case 1078, 1110, 1112, 1141, 1162, 1164, 1260, 1263, 1304, 1322
                Return True
            Case 1323, 1421, 1474, 1503, 1753
                Return True
            Case 1754, 1755, 1756, 1783, 1784, 1957, 1964, 1981
                Return True
        End Select

        Return False

    End Function

    ''' <summary>
    ''' Moves 1249, 1501, 1502 or 1946 forward to just after the next N or P entry. This happens
    ''' only when no call precedes it and the entry before it is not one of the codes listed below.
    ''' An @ entry ends the search with no move.
    ''' </summary>
    Public Sub HandleListCleanUpNTimes(ByRef Handl() As Short, ByRef NHandl As Integer)

        ' remove multiple consecutive handle
        Dim CT As Integer
        Dim BT As Short
        Dim TempL As Boolean
        Dim MaxPL As Short
        Dim L, NewN As Integer
        Dim DEBUGME As Boolean = False
        Dim X, Y As String

        Try
            ' With one entry or none there is nothing to reorder.
            If NHandl <= 1 Then
                Exit Sub
            End If

            If DEBUGME Then
                Y = "BEFORE" & vbCrLf & vbCrLf & PARSROUTX.HandleListToCallListFormatted(Handl, NHandl, 102, 1, -1)
                ExecDebug.ExecDebugMsg("HandleListCleanUpNTimes", Y)
            End If

            CT = 0
            While CT < NHandl
                CT = CT + 1
                BT = Handl(CT)
                Select Case BT
                    Case 1249, 1501, 1502, 1946
                        If CT = 1 Then
                            ' A first-slot entry has no predecessor, and 0 falls to Case Else.
                            MaxPL = 0
                        Else
                            MaxPL = Handl(CT - 1)
                        End If

                        Select Case MaxPL
                            Case &H31B, &H34B ' temp [] [] precip
                            Case 765, 1807, 1827, 1872
                            Case 1873, 1911, 2157
                            Case 1994, 2023
                            Case 1995, 32762, 32754
                            Case Else
                                If CHKHLISTX.HandleListContainsACall(Handl, 1, CT - 1) = True Then
                                Else
                                    ' nothing to do if first call.
                                    L = CT
                                    TempL = False
                                    While L < NHandl And Not TempL
                                        L = L + 1
                                        Select Case Csds2X.ListDatabase.HandleToCallType(Handl(L))
                                            Case "N", "P"
                                                ' found second ornament.
                                                TempL = True
                                                Select Case Handl(L)
                                                    Case &H1D9, &H52
                                                        ' After &H1D9 or &H52, a following 1470 to 1473
                                                        ' stays with it, so the moved code goes after that
                                                        ' entry as well.
                                                        Select Case If(L < NHandl, Handl(L + 1), 0)
                                                            Case 1470, 1471, 1472, 1473
                                                                ' if the next one is any raised delta-beat.
                                                                L = L + 1
                                                        End Select
                                                End Select
                                            Case "@"
                                                L = NHandl ' done with search
                                        End Select
                                    End While
                                    If TempL Then
                                        ' Shifts slots CT+1 to L one slot left and puts the code
                                        ' at L: 1501,a,n,b with n at slot 3 becomes a,n,1501,b.
                                        For NewN = CT To L - 1
                                            Handl(NewN) = Handl(NewN + 1)
                                        Next NewN
                                        Handl(L) = BT
                                    End If
                                End If
                        End Select
                End Select
            End While


            If DEBUGME Then
                X = "AFTER" & vbCrLf & vbCrLf & PARSROUTX.HandleListToCallListFormatted(Handl, NHandl, 102, 1, -1)
                ExecDebug.ExecDebugMsg("HandleListCleanUpNTimes", X)
            End If

        Catch excep As Exception
            ' always comes to here for improper handles.
            ExceptionRout.ExceptionMessage(excep, "")


        End Try


        Exit Sub

    End Sub

    ''' <summary>
    ''' Membership test for the fraction codes that both fraction passes reorder.
    ''' </summary>
    Public Function IsFractionLessThanOne(ByVal PassedHandle As Short) As Boolean

        Select Case PassedHandle
            Case 1488, 1490, 1491, 1487, 1489, 1507, 1492, 1493, 1494, 1495, 1985, 1716, _
                 1986, 1987, 1988, 1989, 1990, 1991, 1591, 1592, 1593, 1561
                Return True
        End Select

        Return False

    End Function
End Module
