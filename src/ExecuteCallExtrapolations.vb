''' <summary>
''' Chooses and runs one extrapolation strategy for a call whose handle list carries concepts.
''' Handlers report success through FoundInfoRec.FoundFlag.
''' </summary>
Module ExecuteCallExtrapolations

#Region "ET"

    ''' <summary>
    ''' Strategy codes, private to this module. They are never stored or compared numerically here,
    ''' so adding or reordering members changes only the ToString text in debug output.
    ''' </summary>
    Private Enum ET
        NONE
        AS_COUPLES
        BIG_BLOCK
        CHECKPOINT
        CENTERS
        CHECKERBOARD
        CRAZY
        HUBS_RIMS_TRADE_ANYTHING
        PARALLELOGRAM
        STAGGER
        SPLIT_PHANTOM
        STABLE
        TWO_BOXES
        ONCE_REMOVED
        NEAR_FAR
        MIRROR
        STRETCH
        STRETCHED_SETUP
        DISTORTED_1X4
        SPLIT
        ALL_FOUR_COUPLES
        TRIPLE_SETUP
        CONCENTRIC
        FOUR_PHANTOM
        C1_PHANTOM
        QQUN_STABLE_ALL
        COUNTER_ROTATE
        QUADRUPLE_SETUP
        REVERSE_ORDER
        NOSE
        NTHLY
        NTHLY_ADD
        NTHLY_USE
        NTIMES
        FIRST_MIDDLE_LAST_HALF
        INTERRUPT_OR_REPLACE
        INTERLACE
        SHIFT
        TRIPLE_WORKING
        GRAND_WORKING
        PHANTOM
        INTERLOCKED_PHANTOM
        [SINGLE]
        SANDWICH
        PHANTOM_TANDEM
        REVERSE_CHECKPOINT
        DO_YOUR_PART
        OUTSIDES_COUNTER_ROTATE
        WING
        DISCONNECTED
        OUTSIDES
        GRUESOME_TWOSOME
        SAME_SEX_DISCONNECTED
        DISTORTED_2X2
        THAR_TO_O
        O_TO_THAR
        RELEASE
        TRADE
        QUADRUPLE_WORKING
        PHANTOM_1BYN
        BEING_OWNED
        COMMON_SPOT
        INTERLOCKED_PAIRS
        IDENTIFIER_PHANTOM_WLC
        LIKEA
        OFFSET_TRIPLE
        START_WHEEL_THE
        CALLS_WITH_PARTS
        ANYTHING_THE_WAVE
    End Enum

#End Region

#Region "ExecuteCallTryExtrapolation"
    ''' <summary>
    ''' Handl is read from index 1 up to NHandl, and Handl(1) is read before any NHandl check, so at
    ''' least one handle must be present. There are at most two passes. The first runs
    ''' ExtrapolationType1, which is set from what follows the leading identifiers or from a thar or
    ''' O formation. The second runs XTP, set from the concept table, and only if the first pass
    ''' found nothing. TryAsCouplesAfterFlag is only ever set to True here and never cleared, so the
    ''' caller must reset it before calling.
    ''' </summary>
    Public Sub ExecuteCallTryExtrapolation(ByRef ECR As ExecuteCall1X.ExecuteCallRecord,
                                           ByRef PassedStateData As DatabaseCsdsX.StateDataRecord,
                                           ByRef NewStateData As DatabaseCsdsX.StateDataRecord,
                                           ByRef Handl() As Int16,
                                           ByRef NHandl As Int32,
                                           ByRef FoundInfoRec As ExecuteCall1X.FoundInfoRecord,
                                           ByVal XeqMask As ExecuteCall1X.XEQ,
                                           ByRef TryAsCouplesAfterFlag As Boolean)

        Dim ExtrapolationType1 As ET
        Dim ExtrapolationType2 As ET
        Dim I As Int32

        Dim Ncpl As Int32
        Dim OkayToDivideFlag As Boolean
        Dim LX As Int32
        Dim NoAsCouplesFlag As Boolean
        Dim RecursionLevel As Int32
        Dim XEQ1 As XEQ
        ' Bracketed because CType is a Visual Basic keyword.
        Dim [Ctype] As String

        ' This is the number of passes of the dispatch loop, one per strategy variable, not a
        ' recursion depth. Above 2, every extra pass would rerun XTP.
        Const RecursionLevelMax As Int32 = 2
        ' The push sits before the Try and the pop after End Try, so the pop still runs when an
        ' exception is caught. Keep both outside the Try so they stay balanced.
        ExecuteCall1X.CalLStackPush("ExecuteCallTryExtrapolations")
        Dim Debug As Boolean = False

        ' The dispatch loop runs only while FoundFlag is False, so the record must start cleared.
        FoundInfoClear(FoundInfoRec, 123400146)

        ' Each later rule below sets XTP only while it is still NONE. Precedence is therefore: the
        ' Handl(1) table, then parts, wave, identifier phantom, trade, and finally interrupt or
        ' replace.
        Dim XTP As ET = ET.NONE
        Try
            If (Debug) Then ExecDebugMsg("ExecuteCallTryExtrapolations", "Enter")

            ' Selects on the first handle. Most branches require NHandl to cover the concept plus
            ' the handles that must follow it before Handl(2) or Handl(3) is inspected.
            Select Case Handl(1)
                ' These first handles prefix the crazy concept. A second handle of 282 or 830
                ' gives CRAZY, which needs one more handle than the unprefixed form below.
                Case 1487, 1488, 1489
                    If NHandl >= 3 Then
                        Select Case Handl(2)
                            Case 282, 830
                                XTP = ET.CRAZY
                        End Select
                    End If
                Case 282, 830
                    If NHandl >= 2 Then
                        XTP = ET.CRAZY
                    End If
                Case 127, 129
                    If NHandl >= 2 Then
                        XTP = ET.ALL_FOUR_COUPLES
                    End If
                Case 4, 5, 189, 1072
                    If NHandl >= 2 Then
                        XTP = ET.STAGGER
                    End If

                Case 826
                    If NHandl >= 2 Then
                        XTP = ET.REVERSE_ORDER
                    End If
                Case 1870
                    If NHandl >= 4 Then XTP = ET.SANDWICH

                ' A second handle of 1841 picks the add variant and 1949 the use variant. Any
                ' other second handle gives plain NTHLY.
                Case 1807, 1827, 1872, 1873, 1911, 2157,
                    795, 843, 765
                    If NHandl >= 3 Then
                        Select Case Handl(2)
                            Case 1841
                                XTP = ET.NTHLY_ADD
                            Case 1949
                                XTP = ET.NTHLY_USE
                            Case Else
                                XTP = ET.NTHLY
                        End Select
                    End If

                ' The AS_COUPLES dispatch below repeats this list, plus 1680, to stop as-couples
                ' from deferring. Keep the two lists in step.
                Case 1249, 1501, 1502, 1946, 1497, 1498, 1499, 1500,
                    1819, 1820, 1821, 1775, 1776, 1777, 1778,
                    2030, 2173, 1886, 2174, 1887, 2175
                    If NHandl >= 2 Then
                        XTP = ET.NTIMES
                    End If

                Case 1994, 2023, 1995
                    If NHandl >= 3 Then
                        XTP = ET.FIRST_MIDDLE_LAST_HALF
                    End If

                Case 1860, 491
                    If NHandl >= 2 Then XTP = ET.LIKEA

                ' Handle 10 extrapolates only with a second handle of 1558 or 1559 (BIG_BLOCK) or
                ' 1595 (STAGGER). Any other second handle leaves XTP NONE.
                Case 10
                    If NHandl >= 3 Then
                        Select Case Handl(2)
                            Case 1558, 1559
                                XTP = ET.BIG_BLOCK
                            Case 1595
                                XTP = ET.STAGGER
                        End Select
                    End If

                Case 692
                    If NHandl > 2 Then
                        Select Case Handl(2)
                            Case 1213, 1215, 1217, 1219, 1226, 1757
                                XTP = ET.TRIPLE_SETUP
                        End Select
                    End If

                ' Re-selects on Handl(1) because each of these concepts accepts a different set of
                ' second handles. 1215, 1217 and 1219 need no second handle at all.
                Case 1213, 1215, 1217, 1219, 1226, 1757
                    Select Case Handl(1)

                        Case 1215, 1217, 1219
                            XTP = ET.TRIPLE_SETUP

                        Case 1213
                            If NHandl > 2 Then
                                Select Case Handl(2)
                                    Case 1540, 1543, 1891, 1597, 1674,
                                        1890, 1596, 1721, 1892
                                        XTP = ET.TRIPLE_SETUP
                                End Select
                            End If
                        Case 1226
                            If NHandl > 2 Then
                                Select Case Handl(2)
                                    Case 1558, 1559, 1595
                                        XTP = ET.TRIPLE_SETUP
                                End Select
                            End If
                        Case 1757
                            If NHandl > 2 Then
                                Select Case Handl(2)
                                    Case 8, 1147, 1600, 1865
                                        XTP = ET.TRIPLE_SETUP
                                End Select
                            End If
                    End Select

                Case 1457
                    If NHandl > 2 Then
                        Select Case Handl(2)
                            Case 8, 1540, 1541, 1542, 1596, 1597, 1673
                                XTP = ET.QUADRUPLE_SETUP
                        End Select
                    End If

                ' AS_COUPLES is suppressed when the third handle is 1737 or 1825. That handle is
                ' only read when NHandl is at least 4.
                Case 149, 273, 948, 950, 982, 983, 1150, 1151
                    NoAsCouplesFlag = False
                    If NHandl > 3 Then
                        Select Case Handl(3)
                            Case 1737, 1825
                                NoAsCouplesFlag = True
                        End Select
                    End If
                    If NoAsCouplesFlag Then
                        XTP = ET.NONE
                    Else
                        XTP = ET.AS_COUPLES
                    End If

                ' BIG_BLOCK from 166 is set with no NHandl check.
                Case 166
                    XTP = ET.BIG_BLOCK

                Case 227, 228, 1562, 1563, 1567, 1587
                    If NHandl >= 2 Then
                        XTP = ET.CHECKERBOARD
                    End If

                Case 481, 694, 1884, 1885
                    If NHandl >= 3 Then
                        Select Case Handl(2)
                            Case 8, 103, 1198, 1479, 1480, 1481, 1482, 1483, 1484, 1485, 1486,
                                1681, 1682, 1683, 1684, 1540, 1541, 1542, 1589, 1596, 1597, 1713
                                XTP = ET.NEAR_FAR
                        End Select
                    End If

                Case 1527, 1877, 1878
                    If NHandl >= 3 Then
                        Select Case Handl(2)
                            Case 1540, 1541, 1596, 1597, 1600, 1865
                                XTP = ET.CHECKERBOARD
                        End Select
                    End If

                Case 397, 411, 1073
                    If NHandl >= 3 Then
                        Select Case Handl(2)
                            Case 1540, 1596, 1597
                                XTP = ET.DISTORTED_1X4
                            Case 1542
                                ' Only 411 maps a second handle of 1542 to DISTORTED_2X2. For 397
                                ' and 1073 that handle leaves XTP NONE.
                                If Handl(1) = 411 Then XTP = ET.DISTORTED_2X2
                            Case 1595
                                XTP = ET.STAGGER
                        End Select
                    End If

                Case 8, 169, 396, 596, 616, 1074, 1198, 1208
                    If NHandl >= 2 Then
                        XTP = ET.TWO_BOXES
                    End If

                Case 1472, 1473, 1696
                    If NHandl >= 3 Then
                        Select Case Handl(2)
                            Case 616
                                XTP = ET.TWO_BOXES
                            Case 1932
                                ' Only 1472 and 1473 map 1932 to WING.
                                If Handl(1) <> 1696 Then XTP = ET.WING
                            Case 2209
                                XTP = ET.NOSE
                        End Select
                    End If

                ' MIRROR is set even for a lone handle. Only a second handle of 1022 cancels it.
                Case 679
                    XTP = ET.MIRROR
                    If NHandl >= 2 Then
                        If Handl(2) = 1022 Then XTP = ET.NONE
                    End If

                ' Requires exactly two handles, unlike 813 below, which must stand alone.
                Case 269
                    If NHandl = 2 Then
                        Select Case Handl(2)
                            Case 1487, 1488, 1489
                                XTP = ET.COUNTER_ROTATE
                        End Select
                    End If

                Case 409
                    If NHandl >= 2 Then
                        Select Case Handl(2)
                            Case 1540, 1542, 1596, 1597, 1558, 1559, 1595
                                ' With one of these second handles, DISCONNECTED needs at least
                                ' three handles. Any other second handle is enough with two.
                                If NHandl > 2 Then XTP = ET.DISCONNECTED
                            Case Else
                                XTP = ET.DISCONNECTED
                        End Select
                    End If

                Case 1475
                    If NHandl >= 3 Then
                        If Handl(2) = 409 Then XTP = ET.SAME_SEX_DISCONNECTED
                    End If

                Case 2159, 2160
                    If NHandl >= 3 Then
                        Select Case Handl(2)
                            Case 1542, 1540, 1597, 1596
                                XTP = ET.OFFSET_TRIPLE
                        End Select
                    End If

                Case 555
                    If NHandl >= 2 Then
                        XTP = ET.GRUESOME_TWOSOME
                    End If

                Case 813
                    If NHandl = 1 Then
                        XTP = ET.COUNTER_ROTATE
                    End If

                Case 828
                    If NHandl >= 3 Then
                        XTP = ET.REVERSE_CHECKPOINT
                    End If

                Case 699
                    If NHandl >= 3 Then
                        Select Case Handl(2)
                            Case 1540, 1596, 1597, 1558, 1559, 1595
                                XTP = ET.PARALLELOGRAM
                        End Select
                    End If

                Case 700
                    If NHandl >= 3 Then
                        Select Case Handl(2)
                            Case 1, 4, 189, 1040, 1525, 1532, 1543, 1553,
                                1554, 1674, 1721, 1890, 1891, 1892
                                XTP = ET.PARALLELOGRAM
                        End Select
                    End If

                Case 725, 726
                    If NHandl >= 2 Then XTP = ET.PARALLELOGRAM

                ' C1_PHANTOM is the default. The listed second handles, with a third handle
                ' present, switch it to PHANTOM_1BYN.
                Case 755
                    If NHandl >= 2 Then
                        XTP = ET.C1_PHANTOM
                        If NHandl >= 3 Then
                            Select Case Handl(2)
                                Case 1674, 1890, 1543, 1891, 1721, 1892
                                    XTP = ET.PHANTOM_1BYN
                            End Select
                        End If
                    End If

                Case 1037, 1038
                    If NHandl >= 3 Then
                        Select Case Handl(2)
                            Case 1553, 1558, 1559, 1788, 1789
                                XTP = ET.SPLIT_PHANTOM
                        End Select
                    End If

                Case 1039, 1040, 1041
                    If NHandl >= 2 Then XTP = ET.SPLIT_PHANTOM

                Case 1418
                    If NHandl >= 3 Then XTP = ET.SPLIT_PHANTOM

                Case 754
                    If NHandl >= 3 Then
                        Select Case Handl(2)
                            Case 1558, 1559
                                XTP = ET.PHANTOM
                        End Select
                    End If

                Case 756, 761, 762
                    If NHandl >= 2 Then XTP = ET.PHANTOM

                Case 1718
                    If NHandl >= 3 Then
                        XTP = ET.PHANTOM
                    End If

                ' 1612 prefixes the phantom concepts handled by 756, 1718 and 754, shifting them
                ' one place right. Each therefore needs one more handle: 756 needs 3 instead of 2,
                ' and 1718 and 754 need 4 instead of 3.
                Case 1612
                    Select Case Handl(2)
                        Case 756, 761, 762
                            If NHandl >= 3 Then XTP = ET.PHANTOM
                        Case 1718
                            If NHandl >= 4 Then XTP = ET.PHANTOM
                        Case 754
                            Select Case Handl(3)
                                Case 1558, 1559
                                    If NHandl >= 4 Then XTP = ET.PHANTOM
                            End Select
                    End Select

                Case 597
                    If NHandl >= 3 Then
                        Select Case Handl(2)
                            Case 1558, 1559, 1595
                                XTP = ET.INTERLOCKED_PHANTOM
                        End Select
                    End If

                Case 600, 601
                    If NHandl >= 2 Then XTP = ET.INTERLOCKED_PHANTOM

                Case 452, 1069
                    If NHandl >= 2 Then
                        XTP = ET.STABLE
                    End If

                Case 231
                    If NHandl >= 3 Then
                        XTP = ET.CHECKPOINT
                    End If

                Case 577, 866
                    If NHandl >= 2 Then
                        XTP = ET.HUBS_RIMS_TRADE_ANYTHING
                    End If

                Case 255, 312, 956, 959
                    If NHandl >= 2 Then
                        XTP = ET.CONCENTRIC
                    End If

                Case 953
                    If NHandl >= 2 Then
                        XTP = ET.SINGLE
                    End If

                Case 760, 1583, 1636, 1639
                    If NHandl >= 2 Then XTP = ET.PHANTOM_TANDEM

                Case 1355
                    If NHandl >= 2 Then
                        XTP = ET.DO_YOUR_PART
                    End If

                Case 1091
                    If NHandl >= 3 Then
                        Select Case Handl(2)
                            Case 1541
                                XTP = ET.STRETCHED_SETUP
                        End Select
                    End If

                Case 1092
                    If NHandl >= 3 Then
                        Select Case Handl(2)
                            Case 1540, 1546, 1596, 1597
                                XTP = ET.STRETCHED_SETUP
                        End Select
                    End If

                Case 1093
                    If NHandl >= 2 Then
                        XTP = ET.STRETCHED_SETUP
                    End If

                Case 1094
                    If NHandl >= 2 Then
                        XTP = ET.STRETCH
                    End If

                Case 2076
                    If NHandl >= 2 Then
                        XTP = ET.INTERLOCKED_PAIRS
                    End If

                Case 1443, 1693
                    If NHandl >= 2 Then
                        XTP = ET.SPLIT
                    End If

                ' SPLIT from these handles is set with no NHandl check, unlike 1443 and 1693
                ' above.
                Case 1030, 1031, 1322, 1323, 1325, 1687, 1783, 1784
                    XTP = ET.SPLIT

                ' Any handle in the list with list flag 256 vetoes CENTERS, including the first
                ' handle and the call itself. Second handles 32375 and 1408 are excluded here. The
                ' same values select BEING_OWNED and START_WHEEL_THE further down when they follow
                ' the leading identifiers.
                Case 1446, 1438, 1439, 1857, 1758, 1759, 1764, 1791
                    If NHandl > 1 Then
                        If Handl(2) <> 32375 AndAlso
                            Handl(2) <> 1408 Then

                            XTP = ET.CENTERS
                            For I = 1 To NHandl
                                If HandleHasListFlagSet(Handl(I), 256) Then XTP = ET.NONE
                            Next I
                        End If
                    End If

                Case 703, 704
                    If NHandl >= 2 Then
                        XTP = ET.ONCE_REMOVED
                    End If

                ' Handl(3) is read only when NHandl is at least 4, so at least one more handle
                ' follows the list below.
                Case 1717
                    If NHandl > 3 Then
                        If Handl(2) = 755 Then
                            Select Case Handl(3)
                                Case 1, 4, 1818, 1512, 1496, 169, 189, 1526, 1532,
                                    1553, 1554, 1890, 1891, 1892, 1511, 2205
                                    XTP = ET.SPLIT_PHANTOM
                            End Select
                        End If
                    End If

                ' 1657 needs four handles, while 1214 and 1605 need three. The next group follows
                ' the same pattern, with 1658 as the one needing four.
                Case 1214, 1605, 1657
                    If Handl(1) = 1657 Then
                        If NHandl > 3 Then XTP = ET.TRIPLE_WORKING
                    ElseIf NHandl > 2 Then
                        XTP = ET.TRIPLE_WORKING
                    End If

                Case 1658, 1659, 1660
                    If Handl(1) = 1658 Then
                        If NHandl > 3 Then XTP = ET.QUADRUPLE_WORKING
                    ElseIf NHandl > 2 Then
                        XTP = ET.QUADRUPLE_WORKING
                    End If

                Case 1413, 1632
                    If NHandl > 2 Then
                        XTP = ET.GRAND_WORKING
                    End If

                ' FOUR_PHANTOM is the default. For 758, only second handles 1558, 1559 and 1595
                ' keep it.
                Case 757, 758, 1531, 1734
                    If NHandl >= 2 Then
                        XTP = ET.FOUR_PHANTOM
                        If Handl(1) = 758 Then
                            ' The empty Case keeps XTP for these values.
                            Select Case Handl(2)
                                Case 1558, 1559, 1595
                                Case Else
                                    XTP = ET.NONE
                            End Select
                        End If
                    End If

                Case 254
                    If NHandl >= 2 Then
                        Select Case Handl(2)
                            Case 1595, 1559
                                XTP = ET.COMMON_SPOT
                        End Select
                    End If

                Case 1336
                    If NHandl >= 4 Then XTP = ET.INTERLACE

                Case 1414
                    If NHandl >= 3 Then XTP = ET.SHIFT

                Case 811
                    If NHandl >= 2 Then XTP = ET.RELEASE

                Case 1175, 1064
                    If NHandl = 1 Then XTP = ET.TRADE

                ' Specific second handles are mapped first. Only if none matched does the fallback
                ' below try OUTSIDES.
                Case 1476, 1437, 1440, 1968, 1760, 1761, 1767, 1792

                    Select Case Handl(2)
                        Case 255, 1998
                            XTP = ET.CONCENTRIC

                        Case 269
                            XTP = ET.OUTSIDES_COUNTER_ROTATE

                        Case 1215
                            If Handl(1) = 1437 Then
                                XTP = ET.TRIPLE_SETUP
                            End If

                        Case 1213, 1217
                            If Handl(1) = 1761 Then
                                XTP = ET.TRIPLE_SETUP
                            End If

                    End Select

                    ' OUTSIDES is vetoed by any handle with list flag 256 or any handle of call
                    ' type "F". Both loops scan the whole list, so their order does not matter.
                    If XTP = ET.NONE Then
                        Select Case Handl(1)
                            Case 1437, 1760, 1761, 1792

                                If NHandl > 1 Then
                                    If Handl(2) <> 32375 Then
                                        Dim XTP2 As ET = ET.OUTSIDES
                                        For I = 1 To NHandl
                                            If HandleHasListFlagSet(Handl(I), 256) Then
                                                XTP2 = ET.NONE
                                            End If
                                        Next I
                                        For I = 1 To NHandl
                                            Dim Classification As String = Csds2X.ListDatabase.HandleToCallType(Handl(I))
                                            If Classification = "F" Then
                                                XTP2 = ET.NONE
                                            End If
                                        Next I
                                        XTP = XTP2
                                    End If
                                End If
                        End Select
                    End If
            End Select '# Handl(1)

            ' A lone call with at least two parts, or a "Z" type handle followed by such a call,
            ' is run part by part. With three or more handles this rule never fires.
            If (XTP = ET.NONE) Then
                Dim NPart As Int32

                If (NHandl = 1) Then
                    NPart = Csds2X.ListDatabase.HandleToNPart(Handl(1))
                    If (NPart >= 2) Then XTP = ET.CALLS_WITH_PARTS
                ElseIf _
                        (NHandl = 2 AndAlso Csds2X.ListDatabase.HandleToCallType(Handl(1)) = "Z") Then
                    NPart = Csds2X.ListDatabase.HandleToNPart(Handl(2))
                    If (NPart >= 2) Then XTP = ET.CALLS_WITH_PARTS
                End If
            End If


            ' Handle 66 anywhere in the list selects ANYTHING_THE_WAVE. The loop stops at the
            ' first match.
            If (XTP = ET.NONE) Then
                Dim AnythingTheWaveFlag As Boolean
                Dim AnythingTheWaveHandle As Int32

                AnythingTheWaveFlag = False
                AnythingTheWaveHandle = 0
                While AnythingTheWaveHandle < NHandl AndAlso Not AnythingTheWaveFlag
                    AnythingTheWaveHandle += 1

                    If (Handl(AnythingTheWaveHandle) = 66) Then AnythingTheWaveFlag = True
                End While

                If (AnythingTheWaveFlag) Then XTP = ET.ANYTHING_THE_WAVE
            End If

            ' LX counts leading identifiers and is also used for ExtrapolationType1, so it is
            ' computed whatever XTP holds. Example: with identifiers in places 1 and 2 and NHandl
            ' = 4, LX = 2 and Handl(3) is the handle tested.
            LX = HandleListCountLeadingIdentifiers(Handl, NHandl)
            If (XTP = ET.NONE AndAlso LX > 0 AndAlso LX < NHandl) Then

                Select Case Handl(LX + 1)
                    Case 597, 600, 754, 756, 761, 1037, 1039, 1040, 1041, 1226
                        XTP = ET.IDENTIFIER_PHANTOM_WLC
                End Select
            End If

            ' Matches identifiers followed by exactly one handle. With LX = 0 and NHandl = 1, this
            ' repeats the 1175/1064 rule in the table.
            If (XTP = ET.NONE AndAlso LX + 1 = NHandl) Then

                Select Case Handl(NHandl)
                    Case 1175, 1064
                        XTP = ET.TRADE
                End Select
            End If


            If (Debug) Then ExecDebugMsg("ExecuteCallTryExtrapolations", "ExtrapolationType = " & XTP.ToString)

            '# Set ExtrapolationType1, 2, if called from a loop.
            ExtrapolationType1 = ET.NONE
            ' Set whatever XTP holds. A match here runs on the first pass, ahead of XTP.
            If LX > 0 AndAlso LX < NHandl Then
                Select Case Handl(LX + 1)
                    Case 1069
                        ' 1069 becomes QQUN_STABLE_ALL only when 1467 follows it and at least one
                        ' more handle follows 1467.
                        If LX + 2 < NHandl Then
                            If Handl(LX + 2) = 1467 Then
                                ExtrapolationType1 = ET.QQUN_STABLE_ALL
                            End If
                        End If
                    Case 1355
                        ExtrapolationType1 = ET.DO_YOUR_PART
                    Case 32375
                        ExtrapolationType1 = ET.BEING_OWNED
                    Case 269
                        ExtrapolationType1 = ET.COUNTER_ROTATE ' outsides counter rotate (both sets)
                    Case 1408
                        If LX + 1 < NHandl Then
                            Select Case Handl(LX + 2)
                                Case 1289, 1290, 1293, 1337

                                    ExtrapolationType1 = ET.START_WHEEL_THE
                            End Select
                        End If
                End Select
            End If

            '# Extrapolate 2 by 2's or 3 by 3's from anything.

            If XTP = ET.NONE AndAlso ExtrapolationType1 = ET.NONE _
                AndAlso PassedStateData.NDancer = 8 Then

                ' Applies only to plain calls on exactly 8 dancers, where neither variable was
                ' set. A thar or O with a call that needs 2 dancers and may be divided goes to
                ' THAR_TO_O or O_TO_THAR on the first pass. XTP stays NONE, so the second pass
                ' does nothing.
                If FormationIsThar(PassedStateData) Then
                    Ncpl = GetNDancersRequired(Handl, NHandl)
                    OkayToDivideFlag = GetOkayToDivideFlag(PassedStateData.NDancer, Ncpl, Handl, NHandl)
                    If Ncpl = 2 Then
                        If (OkayToDivideFlag) Then
                            ExtrapolationType1 = ET.THAR_TO_O
                        End If
                    End If
                ElseIf FormationIsO(PassedStateData) Then
                    Ncpl = GetNDancersRequired(Handl, NHandl)
                    OkayToDivideFlag = GetOkayToDivideFlag(PassedStateData.NDancer, Ncpl, Handl, NHandl)
                    If Ncpl = 2 Then
                        If (OkayToDivideFlag) Then
                            ExtrapolationType1 = ET.O_TO_THAR
                        End If
                    End If
                End If
            End If

            '# Remove Interrupt or REPLACE from extrapolation.
            If (XTP = ET.NONE) Then
                ' Handle 608 or 819 anywhere in the list sets this. It is checked last, so any
                ' earlier rule takes precedence.
                For I = 1 To NHandl
                    If (Handl(I) = 608 OrElse Handl(I) = 819) Then
                        XTP = ET.INTERRUPT_OR_REPLACE
                    End If

                Next I
            End If
            '# Try to extrapolate the concept.

            RecursionLevel = 0
            ' Pass 1 runs ExtrapolationType1 and pass 2 runs XTP. NONE makes a pass a no-op, and
            ' the loop ends as soon as a handler sets FoundFlag.
            While RecursionLevel < RecursionLevelMax AndAlso Not FoundInfoRec.FoundFlag
                RecursionLevel += 1
                If (RecursionLevel = 1) Then
                    ExtrapolationType2 = ExtrapolationType1
                Else
                    ExtrapolationType2 = XTP
                End If
                Select Case ExtrapolationType2
                    Case ET.NONE
                    Case ET.COUNTER_ROTATE _
                        : ExtrapolateCounterRotate(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.TRADE _
                        : ExtrapolateTrade(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.MIRROR _
                        : ExtrapolateMirror(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.PARALLELOGRAM _
                        : ExtrapolateParallelogram(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.DISCONNECTED _
                        : ExtrapolateDisconnected(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.SAME_SEX_DISCONNECTED _
                        : ExtrapolateSameSexDisconnected(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec,
                                                         XeqMask)
                    Case ET.STAGGER _
                        : ExtrapolateStagger(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.BIG_BLOCK _
                        : ExtrapolateBigBlock(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.CENTERS _
                        : ExtrapolateCenters(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.CRAZY _
                        : ExtrapolateCrazy(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.CHECKERBOARD _
                        : ExtrapolateCheckerboard(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.DISTORTED_1X4 _
                        : ExtrapolateDistorted1x4(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.DISTORTED_2X2 _
                        : ExtrapolateDistorted2x2(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.THAR_TO_O _
                        : ExtrapolateTharToO(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.O_TO_THAR _
                        : ExtrapolateOToThar(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.DO_YOUR_PART _
                        : ExtrapolateDoYourPart(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.BEING_OWNED _
                        : ExtrapolateBeingOwned(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.GRUESOME_TWOSOME _
                        : ExtrapolateGruesomeTwosome(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec,
                                                     XeqMask)
                    Case ET.NTHLY _
                        : ExtrapolateNthly(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.NTHLY_ADD
                        ExtrapolateNthlyAdd(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.NTHLY_USE
                        ExtrapolateNthlyUse(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.NTIMES _
                        : ExtrapolateNtimes(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.FIRST_MIDDLE_LAST_HALF _
                        : ExtrapolateFirstMiddleLastHalf(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec,
                                                         XeqMask)
                    Case ET.INTERRUPT_OR_REPLACE _
                        : ExtrapolateInterruptOrReplace(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec,
                                                        XeqMask)
                    Case ET.INTERLACE
                        ExtrapolateInterlace(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.SHIFT
                        ExtrapolateShift(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.REVERSE_ORDER _
                        : ExtrapolateReverseOrder(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.LIKEA
                        ExtrapolateLikeA(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.NEAR_FAR _
                        : ExtrapolateNearFar(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.SPLIT_PHANTOM _
                        : ExtrapolateSplitPhantom(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.PHANTOM _
                        : ExtrapolatePhantom(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.PHANTOM_TANDEM _
                        : ExtrapolatePhantomTandem(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.INTERLOCKED_PHANTOM _
                        : ExtrapolateInterlockedPhantom(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec,
                                                        XeqMask)
                    Case ET.TRIPLE_SETUP _
                        : ExtrapolateTripleSetup(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.QUADRUPLE_SETUP _
                        : ExtrapolateQuadrupleSetup(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.REVERSE_CHECKPOINT _
                        : ExtrapolateReverseCheckpoint(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec,
                                                       XeqMask)
                    Case ET.SANDWICH _
                        : ExtrapolateSandwich(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.SINGLE _
                        : ExtrapolateSingle(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.STABLE _
                        : ExtrapolateStable(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.CALLS_WITH_PARTS
                        ' FoundFlag is reset before dividing, so only this attempt's result
                        ' decides whether the part-by-part fallback runs.
                        Ncpl = GetNDancersRequired(Handl, NHandl)
                        OkayToDivideFlag = GetOkayToDivideFlag(PassedStateData.NDancer, Ncpl, Handl, NHandl)
                        FoundInfoRec.FoundFlag = False
                        If (OkayToDivideFlag) Then
                            ' The halves run with NO_EXTRAPOLATE added to the mask. NDancer \ 2 is
                            ' integer division: 8 dancers gives groups of 4, and an odd count
                            ' rounds down.
                            XEQ1 = XeqMask Or XEQ.NO_EXTRAPOLATE

                            DivideAndConquer(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec,
                                             PassedStateData.NDancer \ 2, False, False, XEQ1)
                        End If
                        If Not FoundInfoRec.FoundFlag Then
                            ' The part-by-part fallback is skipped when the caller's mask has
                            ' NO_PARTS set.
                            If (XeqMask And XEQ.NO_PARTS) = 0 Then
                                ExtrapolateCallsWithParts(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec,
                                                          XeqMask)
                            End If
                        End If

                    Case ET.STRETCH, ET.STRETCHED_SETUP, ET.SPLIT, ET.INTERLOCKED_PAIRS
                        ' Unlike CALLS_WITH_PARTS, the halves get the caller's mask unchanged and
                        ' there is no fallback.
                        DivideAndConquer(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, PassedStateData.NDancer \ 2,
                                         False,
                                         False, XeqMask)

                    Case ET.AS_COUPLES
                        Ncpl = GetNDancersRequired(Handl, NHandl)
                        OkayToDivideFlag = GetOkayToDivideFlag(PassedStateData.NDancer, Ncpl, Handl, NHandl)
                        ' A divisible call is deferred to the caller through TryAsCouplesAfterFlag
                        ' instead of running now. Any N-times handle (the NTIMES list plus 1680)
                        ' or a second handle of call type "I" forces an immediate
                        ' ExtrapolateAsCouples instead.
                        If (OkayToDivideFlag) Then
                            For I = 1 To NHandl
                                Select Case Handl(I)

                                    Case 1249, 1497, 1498, 1499, 1500, 1501, 1502, 1680,
                                        1775, 1776, 1777, 1778, 1819, 1820, 1821, 1946,
                                        2030, 2173, 1886, 2174, 1887, 2175

                                        OkayToDivideFlag = False

                                End Select

                            Next I

                        End If
                        If (OkayToDivideFlag) Then
                            [Ctype] = Csds2X.ListDatabase.HandleToCallType(Handl(2))

                            If ([Ctype] = "I") Then
                                OkayToDivideFlag = False
                            End If
                        End If
                        If (OkayToDivideFlag) Then
                            ' FoundFlag stays False here. This is always the XTP pass, so the loop
                            ' still ends after it.
                            TryAsCouplesAfterFlag = True

                        Else
                            ExtrapolateAsCouples(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                        End If
                    Case ET.TWO_BOXES _
                        : ExtrapolateTwoBoxes(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.ONCE_REMOVED _
                        : ExtrapolateOnceRemoved(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.OUTSIDES _
                        : ExtrapolateOutsides(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.OUTSIDES_COUNTER_ROTATE _
                        : ExtrapolateOutsidesCounterRotate(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec,
                                                           XeqMask)
                    Case ET.CHECKPOINT _
                        : ExtrapolateCheckpoint(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.HUBS_RIMS_TRADE_ANYTHING
                        ExtrapolateHubsRimsTradeAnything(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec,
                                                         XeqMask)
                    Case ET.ALL_FOUR_COUPLES _
                        : ExtrapolateAllFourCouples(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.CONCENTRIC _
                        : ExtrapolateConcentric(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.FOUR_PHANTOM _
                        : ExtrapolateFourPhantom(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.COMMON_SPOT _
                        : ExtrapolateCommonSpot(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.C1_PHANTOM _
                        : ExtrapolateC1Phantom(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.TRIPLE_WORKING _
                        : ExtrapolateTripleWorking(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.QQUN_STABLE_ALL _
                        : ExtrapolateQQunStableAll(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.WING _
                        : ExtrapolateWing(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.NOSE _
                        : ExtrapolateNose(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.RELEASE _
                        : ExtrapolateRelease(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.QUADRUPLE_WORKING _
                        : ExtrapolateQuadrupleWorking(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.GRAND_WORKING _
                        : ExtrapolateGrandWorking(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.PHANTOM_1BYN _
                        : ExtrapolatePhantomOneByN(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.IDENTIFIER_PHANTOM_WLC _
                        : ExtrapolateIdentifierPhantomWlc(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.OFFSET_TRIPLE _
                        : ExtrapolateOffsetTriple(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.START_WHEEL_THE _
                        : ExtrapolateStartWheelThe(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)
                    Case ET.ANYTHING_THE_WAVE _
                        : ExtrapolateAnythingTheWave(ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)

                End Select

            End While

            ' Debug is a local constant False, so this exit trace and the entry trace are off
            ' unless edited.
            If (Debug) Then ExecDebugRoutineExit(ECR.DebugFlag, "ExecuteCallTryExtrapolations", ECR, PassedStateData, NewStateData, Handl, NHandl, FoundInfoRec, XeqMask)

        Catch EX As Exception
            ' Errors are reported and swallowed. FoundInfoRec keeps whatever state the failing
            ' handler left, and the call-stack pop below still runs.
            ExceptionMessage(EX, "")
        End Try
        CallStackPop("ExecuteCallTryExtrapolations")
    End Sub

#End Region

End Module
