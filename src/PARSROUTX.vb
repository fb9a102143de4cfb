Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Data.OleDb
Partial Module PARSROUTX

    ''' <summary>
    ''' Rewrites HandleArray in place. Slots 1 to NHandl hold the handles, and NHandl is updated as
    ''' handles are removed or inserted. Each block below is one rule pass over the current list,
    ''' and later passes see the results of earlier ones.
    ''' </summary>
    Friend Sub ParsePostProc(ByRef NHandl As Integer, ByRef HandleArray() As Short)

        Try

            Dim Limit_NHandl As Integer
            Dim i As Integer
            Dim J As Integer
            Dim k As Integer
            Dim Position As Integer
            Dim RemovedCount As Integer
            Dim Handle_i As Short
            Dim VariableTypeHandle_i As Short
            Dim CallType As String
            Dim Moved As Short
            Dim NewHandle As Short
            Dim ReplacementHandle As Short
            Dim Index_of_Handle_i_in_i1Array As Short
            Dim i1Array() As Short 'Priority of each handle. Highest numbers are moved to the start.
            Dim ContinueFlag As Boolean
            Dim ContinueFlag2 As Boolean
            Dim DebugByPass As Boolean = False
            If DebugByPass Then
                HandleListFormattedToMsgBox("Before ParsePostProc", HandleArray, NHandl)
            End If

            ' Highest usable index. Handles occupy slots 1 to NHandl, and every insertion below
            ' must keep NHandl within this limit.
            Limit_NHandl = HandleArray.Length - 1

            'Remove handles 32000 from the end of blocks
            'Change 32000 to 1470 when followed by 1151

            i = 0 'Will be incremented at start of loop
            ' i is not stepped back after a removal.
            Do While i < NHandl
                i += 1
                ' Depending on the handle that follows, a 32000 is either kept as a new code or
                ' removed. Before 630 it is removed and the 630 becomes 1473, so 32000 630 becomes
                ' 1473. Before 631, the pair becomes 1473 1121.
                If HandleArray(i) = 32000 Then
                    ContinueFlag = True
                    If i < NHandl Then
                        VariableTypeHandle_i = HandleArray(i + 1)
                        Select Case VariableTypeHandle_i
                            Case 630
                                HandleArray(i + 1) = 1473
                            Case 1151
                                HandleArray(i) = 1470
                                ContinueFlag = False
                            Case 1121
                                ContinueFlag = False
                                HandleArray(i) = 1472
                            Case 631
                                ContinueFlag = False
                                HandleArray(i) = 1473
                                HandleArray(i + 1) = 1121
                        End Select
                    End If

                    If ContinueFlag Then
                        NHandl = NHandl - 1
                        ' NHandl has already been reduced, so the last read, HandleArray(NHandl +
                        ' 1), takes the old last handle.
                        For J = i To NHandl
                            HandleArray(J) = HandleArray(J + 1)
                        Next J
                    End If
                End If
            Loop

            'Sort finish parts
            For i = 1 To NHandl
                Handle_i = HandleArray(i)
                ' Pattern: 1022 or 67, a separator 1435 or 1436, X, a separator, Y. X and Y become
                ' 1473 when they are 679, 630 or 1506. Y is checked only when the second separator
                ' is also present.
                If Handle_i = 1022 OrElse Handle_i = 67 Then
                    If i + 2 > NHandl Then Continue For
                    Select Case HandleArray(i + 1)
                        Case 1435, 1436
                        Case Else
                            Continue For
                    End Select
                    VariableTypeHandle_i = HandleArray(i + 2)
                    If VariableTypeHandle_i = 679 OrElse VariableTypeHandle_i = 630 OrElse VariableTypeHandle_i = 1506 Then
                        HandleArray(i + 2) = 1473
                    End If
                    If i + 4 > NHandl Then Continue For
                    Select Case HandleArray(i + 3)
                        Case 1435, 1436
                        Case Else
                            Continue For
                    End Select
                    VariableTypeHandle_i = HandleArray(i + 4)
                    If VariableTypeHandle_i = 679 OrElse VariableTypeHandle_i = 630 OrElse VariableTypeHandle_i = 1506 Then
                        HandleArray(i + 4) = 1473
                    End If
                End If
            Next i

            If DebugByPass Then
                HandleListFormattedToMsgBox("WWW", HandleArray, NHandl)
            End If

            'Sort handles 1431 and 1432 pattern
            i = 0 'Will be incremented at start of loop
            ' The limit keeps i + 3 within the list. Four handles collapse to two: 1431 1435 1432
            ' 1436 becomes 1431 2181, and 1431 1436 1432 1435 becomes 1432 2181. The starting 1432
            ' cases give the opposite handle.
            Do While i < NHandl - 3
                i += 1
                ContinueFlag = False
                Handle_i = HandleArray(i)
                Select Case Handle_i
                    Case 1431
                        If HandleArray(i + 2) = 1432 Then
                            If HandleArray(i + 1) = 1435 Then
                                If HandleArray(i + 3) = 1436 Then
                                    ContinueFlag = True
                                    HandleArray(i) = 1431
                                End If
                            Else
                                If HandleArray(i + 1) = 1436 Then
                                    If HandleArray(i + 3) = 1435 Then
                                        ContinueFlag = True
                                        HandleArray(i) = 1432
                                    End If
                                End If
                            End If
                        End If
                    Case 1432
                        If HandleArray(i + 2) = 1431 Then
                            If HandleArray(i + 1) = 1435 Then
                                If HandleArray(i + 3) = 1436 Then
                                    ContinueFlag = True
                                    HandleArray(i) = 1432
                                End If
                            Else
                                If HandleArray(i + 1) = 1436 Then
                                    If HandleArray(i + 3) = 1435 Then
                                        ContinueFlag = True
                                        HandleArray(i) = 1431
                                    End If
                                End If
                            End If
                        End If
                End Select
                If ContinueFlag Then 'Adjust HandleList
                    HandleArray(i + 1) = 2181
                    i += 2
                    NHandl = NHandl - 2
                    ' The two handles at the old i + 2 and i + 3 are dropped.
                    For J = i To NHandl
                        HandleArray(J) = HandleArray(J + 2)
                    Next J
                End If
            Loop

            If DebugByPass Then
                HandleListFormattedToMsgBox("XXX", HandleArray, NHandl)
            End If

            'Define the ends of loops of equations
            'Delete unwanted 32765 handles
            i = 0 'Will be incremented at start of loop
            Do While i < NHandl
                i += 1
                ' After 567, each of 1487, 1488 and 1489 in a chain maps to 1479, 1480 or 1481. A
                ' 32765 directly after a mapped handle is deleted, and the chain continues only
                ' while such a 32765 was found.
                If HandleArray(i) = 567 Then 'Start of equation
                    If i < NHandl Then
                        ContinueFlag2 = True
                        Do While ContinueFlag2
                            ContinueFlag2 = False
                            ContinueFlag = False
                            Select Case HandleArray(i + 1)
                                Case 1489
                                    ContinueFlag = True
                                    HandleArray(i + 1) = 1481
                                Case 1488
                                    ContinueFlag = True
                                    HandleArray(i + 1) = 1480
                                Case 1487
                                    ContinueFlag = True
                                    HandleArray(i + 1) = 1479
                            End Select
                            If ContinueFlag Then
                                i += 2
                                If i <= NHandl Then
                                    If HandleArray(i) = 32765 Then
                                        For J = i To NHandl - 1
                                            HandleArray(J) = HandleArray(J + 1)
                                        Next J
                                        ' The vacated tail slot is zeroed because the next pass of
                                        ' this loop reads HandleArray(i + 1) with no bound check.
                                        ' When the deleted 32765 was the last handle, that read
                                        ' lands on this 0, which matches no case and ends the
                                        ' chain.
                                        HandleArray(NHandl) = 0
                                        NHandl = NHandl - 1
                                        ' This steps back onto the mapped handle, so the next pass
                                        ' tests the handle that has just moved in behind it.
                                        ' Example: 567 1489 32765 1488 32765 becomes 567 1481
                                        ' 1480.
                                        i -= 1
                                        ContinueFlag2 = True
                                    End If
                                End If
                            End If
                        Loop
                    End If
                End If
            Loop
            'Change ^ to ** depending on next handle
            i = 0 'Index incremented at start of loop
            Do While (i + 1) < NHandl
                i += 1
                If HandleArray(i) = 1368 Then
                    ' i > 1 keeps i - 1 from reaching index 0.
                    If i > 1 AndAlso (HandleArray(i - 1) = 4 OrElse HandleArray(i - 1) = 189) Then
                        HandleArray(i) = 661
                    End If
                    ' Skips fraction handles and the listed modifier handles to find the handle
                    ' that decides the form. The scan stops at NHandl, so the last handle is
                    ' tested even if it is in the skip list.
                    J = i + 1
                    ContinueFlag = True
                    Do While ContinueFlag
                        If J >= NHandl Then
                            ContinueFlag = False
                        Else
                            If IsFractionLessThanOne(HandleArray(J)) Then
                                J += 1
                            Else
                                Select Case HandleArray(J)
                                    Case 74, 531, 630, 679, 1467, 1479, 1480, 1481, 1504
                                        J += 1
                                    Case Else
                                        ContinueFlag = False
                                End Select
                            End If
                        End If
                    Loop
                    ' If the deciding handle is in neither list, the result from the
                    ' previous-handle test stands.
                    Select Case HandleArray(J)
                        Case 77, 121, 213, 215, 230, 242, 244, 263, 264, 272, 279, 300, _
                             305, 307, 317, 327, 336, 340, 439, 442, 527, 532, 556, 611, 633, _
                             675, 705, 706, 737, 738, 788, 790, 791, 820, 865, 882, 884, _
                             1005, 1030, 1031, 1057, 1088, 1161, 1172, 1173, 1192, 2171, _
                              1193, 1194, 1195, 1221, 1222, 1267, 1269, 1271, 1302, 1320
                            HandleArray(i) = 661

                        Case 380, 402, 502
                            HandleArray(i) = 662
                    End Select
                End If
            Loop

            If DebugByPass Then
                HandleListFormattedToMsgBox("ZZZ", HandleArray, NHandl)
            End If

            'Insert blank handles 32765 if the equation is driven by other equations outside the block
            i = 0 'Will be incremented at start of loop
            Do While i < NHandl 'Now it can insert handles
                i += 1
                If HandleArray(i) = 567 AndAlso i + 2 <= NHandl Then 'Start of equation
                    If Csds2X.ListDatabase.HandleToCallType(HandleArray(i + 1)) = "Z" Then
                        CallType = Csds2X.ListDatabase.HandleToCallType(HandleArray(i + 2))
                        If CallType = "Z" Then

                            J = i + 2
                            k = i
                            'K ends at the last "Z" handle of the pattern
                            Do While CallType = "Z"
                                If k >= NHandl Then
                                    CallType = "?"
                                Else
                                    CallType = Csds2X.ListDatabase.HandleToCallType(HandleArray(k + 1))
                                    If CallType = "Z" Then
                                        k += 1
                                    End If
                                End If
                            Loop
                            ' The insertions are made all together or not at all: one 32765 goes
                            ' before each "Z" from i + 2 through k. Example: 567 Z1 Z2 Z3 becomes
                            ' 567 Z1 32765 Z2 32765 Z3. The first "Z" gets no marker.
                            If NHandl + (k - J + 1) <= Limit_NHandl Then
                                ' Working from the highest position down means each insertion does
                                ' not shift the positions still to be filled.
                                For J = k To i + 2 Step -1
                                    NHandl = NHandl + 1
                                    For k = NHandl To J + 1 Step -1
                                        HandleArray(k) = HandleArray(k - 1)
                                    Next k
                                    HandleArray(J) = 32765
                                Next J
                            End If
                        End If
                    End If
                End If
            Loop

            'Insert handles before the handles found
            For i = 1 To 7
                Select Case i
                    Case 1
                        J = 3
                        Moved = 94
                        NewHandle = 18
                    Case 2
                        J = 4
                        Moved = 95
                        NewHandle = 1335
                    Case 3
                        J = 4
                        Moved = 219
                        NewHandle = 1353
                    Case 4
                        J = 4
                        Moved = 809
                        NewHandle = 1352
                    Case 5
                        J = 3
                        Moved = 137
                        NewHandle = 1631
                    Case 6
                        J = 3
                        Moved = 139
                        NewHandle = 18
                    Case 7
                        J = 4
                        Moved = 1014
                        NewHandle = 1889
                End Select

                ' Starting at J + 1 keeps Position - J at index 1 or above.
                For Position = J + 1 To NHandl
                    If HandleArray(Position) = Moved Then
                        ContinueFlag = True
                        ' Every one of the J handles directly before Moved must be 1479 to 1482 or
                        ' 1507.
                        For k = Position - J To Position - 1
                            Select Case HandleArray(k)
                                Case 1479, 1480, 1481, 1482, 1507
                                Case Else
                                    ContinueFlag = False
                            End Select
                        Next k
                        If ContinueFlag Then
                            ' Moved is overwritten and NewHandle goes in front of the J handles,
                            ' so the list length is unchanged. Example with J = 3 and Moved = 94:
                            ' 1479 1480 1481 94 becomes 18 1479 1480 1481.
                            For k = Position To Position - J + 1 Step -1
                                HandleArray(k) = HandleArray(k - 1)
                            Next k
                            HandleArray(Position - J) = NewHandle
                        End If
                    End If
                Next Position
            Next i

            For i = 1 To 16
                Select Case i
                    Case 1
                        Moved = 689
                        NewHandle = 48
                    Case 2
                        Moved = 752
                        NewHandle = 49
                    Case 3
                        Moved = 753
                        NewHandle = PARSE_MAXLEN_TEXT
                    Case 4
                        Moved = 244
                        NewHandle = 44
                    Case 5
                        Moved = 264
                        NewHandle = 45
                    Case 6
                        Moved = 272
                        NewHandle = 46
                    Case 7
                        Moved = 279
                        NewHandle = 47
                    Case 8
                        Moved = 1088
                        NewHandle = 1340
                    Case 9
                        Moved = 798
                        NewHandle = 53
                    Case 10
                        Moved = 339
                        NewHandle = 1361
                    Case 11
                        Moved = 263
                        NewHandle = 1672
                    Case 12
                        Moved = 924
                        NewHandle = 1608
                    Case 13
                        Moved = 1345
                        NewHandle = 1645
                    Case 14
                        Moved = 1346
                        NewHandle = 1646
                    Case 15
                        Moved = 211
                        NewHandle = 52
                    Case 16
                        Moved = 306
                        NewHandle = 1328
                End Select

                ' Scans back from each Moved handle to the first handle that decides the case,
                ' then replaces Moved with NewHandle or leaves it. Handles in the 32749 to 32767
                ' range decide at once: only 32763 and 32766 replace. 66, 71 and "N" handles
                ' replace. For "I" or "F" handles, the result depends on the handle before them.
                ' Invalid handles and other call types are skipped. Reaching the start leaves
                ' Moved unchanged.
                For Position = 1 To NHandl
                    If HandleArray(Position) = Moved Then 'Swap handle depending on the handles before it
                        J = Position
                        ContinueFlag = True
                        Do While ContinueFlag
                            J -= 1
                            If J = 0 Then
                                ContinueFlag = False
                            Else
                                Dim f As Short = HandleArray(J)
                                If (f <= 32767 And f >= 32749) Then
                                    If f = 32763 Or f = 32766 Then
                                        HandleArray(Position) = NewHandle
                                    End If
                                    ContinueFlag = False
                                Else
                                    If f = 1504 Or f = 1686 Or f = 1019 Or f = 1707 Then
                                        ContinueFlag = False
                                    Else
                                        If f = 66 Or f = 71 Then
                                            ContinueFlag = False
                                            HandleArray(Position) = NewHandle
                                        Else
                                            If f = 465 Or f = 464 Or f = 1751 Then
                                                ContinueFlag = False
                                            Else
                                                If f = 2188 Or f = 32351 Then
                                                    ContinueFlag = False
                                                Else
                                                    If Csds2X.ListDatabase.HandleIsValid(f) Then
                                                        CallType = Csds2X.ListDatabase.HandleToCallType(f)
                                                        If CallType = "I" Then
                                                            ContinueFlag = False
                                                            J -= 1
                                                            If J > 0 Then
                                                                Select Case HandleArray(J)
                                                                    Case 171, 742, 952, 1153, 1273, 1588
                                                                        HandleArray(Position) = NewHandle
                                                                End Select
                                                            End If

                                                        Else
                                                            If CallType = "F" Then
                                                                ContinueFlag = False
                                                                J -= 1
                                                                If J > 0 Then
                                                                    If HandleArray(J) = 1259 Then
                                                                        HandleArray(Position) = NewHandle
                                                                    End If
                                                                End If
                                                            Else
                                                                If CallType = "P" OrElse CallType = "Y" OrElse CallType = "M" Then

                                                                    ContinueFlag = False

                                                                Else
                                                                    If CallType = "N" Then 'Numbers
                                                                        HandleArray(Position) = NewHandle
                                                                        ContinueFlag = False
                                                                    Else
                                                                        ' A "Z" handle may replace Moved but does not end
                                                                        ' the scan, so the search continues further back.
                                                                        If CallType = "Z" Then
                                                                            If J > 1 Then
                                                                                Select Case HandleArray(J - 1)
                                                                                    Case 32765, 32767
                                                                                        HandleArray(Position) = NewHandle
                                                                                End Select
                                                                            End If
                                                                        End If
                                                                    End If
                                                                End If

                                                            End If
                                                        End If

                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Loop

                    End If
                Next Position
            Next i

            'Change handle 30 to 28 depending on the handles before it
            For Position = 1 To NHandl
                ' Handle 30 becomes 28 unless the nearest valid handle before it is in the list
                ' below and is not itself preceded by 1487, 1488, 1489 or 1507. Reaching the
                ' start, or hitting a handle in 32749 to 32767, also gives 28. Invalid handles are
                ' skipped.
                If HandleArray(Position) = 30 Then
                    J = Position    'Create new index for searching
                    ContinueFlag = True
                    Do While ContinueFlag
                        J -= 1
                        If J = 0 Then
                            ContinueFlag = False
                            HandleArray(Position) = 28
                        Else
                            If HandleArray(J) <= 32767 And HandleArray(J) >= 32749 Then
                                ContinueFlag = False
                                HandleArray(Position) = 28
                            Else
                                If Csds2X.ListDatabase.HandleIsValid(HandleArray(J)) Then
                                    ContinueFlag = False
                                    Select Case HandleArray(J)
                                        Case 40, 32, 226, 334, 435, 505, 611, 327, 322, 729, 998, 1171, _
                                             610, 656, 1140, 1141, 1263, 1421, 1425, 1981, 2136
                                            J -= 1
                                            If J > 0 Then
                                                Select Case HandleArray(J)
                                                    Case 1487, 1488, 1489, 1507
                                                        HandleArray(Position) = 28

                                                End Select
                                            End If

                                        Case Else
                                            HandleArray(Position) = 28
                                    End Select
                                End If
                            End If
                        End If
                    Loop
                End If
            Next Position

            'Handles 1479 to 1482 after certain handles
            J = 0
            ' A 1479 is deleted, and 1480 to 1482 are renamed, but only after the listed handles
            ' and only when no "Z" handle follows.
            Do While J < NHandl

                J += 1
                Select Case HandleArray(J)
                    Case 1479, 1480, 1481, 1482
                        If J > 1 Then
                            ContinueFlag = False
                            Select Case HandleArray(J - 1)
                                Case 1311, 1252, 1316, 1050, 1030, 1138, 1179, 899, 994, 708, 709, 883, _
                                     582, 576, 524, 735, 733, 403, 274, 164, 163, 767, 368, 242, 174
                                    ContinueFlag = True

                            End Select
                            If ContinueFlag AndAlso J < NHandl Then
                                If Csds2X.ListDatabase.HandleToCallType(HandleArray(J + 1)) = "Z" Then
                                    ContinueFlag = False
                                End If
                            End If
                            If ContinueFlag Then
                                If HandleArray(J) = 1479 Then
                                    'Delete handle 1479
                                    For Position = J To NHandl - 1
                                        HandleArray(Position) = HandleArray(Position + 1)
                                    Next Position
                                    NHandl = NHandl - 1
                                    ' This steps back so the handle shifted into slot J is tested.
                                    J -= 1
                                Else
                                    Select Case HandleArray(J)
                                        Case 1480
                                            HandleArray(J) = 1249
                                        Case 1481
                                            HandleArray(J) = 1501
                                        Case 1482
                                            HandleArray(J) = 1502
                                        Case 1483
                                            HandleArray(J) = 1946
                                    End Select
                                End If
                            End If
                        End If

                End Select
            Loop

            'Combine handles 1462, 1508 to 2180
            J = 0
            ' 1462 1508 becomes 2180. The shift overwrites 1462 with 1508, which is then replaced.
            Do While J < NHandl - 1
                J += 1
                Select Case HandleArray(J)
                    Case 1462
                        ContinueFlag = False
                        Select Case HandleArray(J + 1)
                            Case 1508
                                ContinueFlag = True
                        End Select
                        If ContinueFlag Then
                            For Position = J To NHandl - 1
                                HandleArray(Position) = HandleArray(Position + 1)
                            Next Position
                            HandleArray(J) = 2180
                            NHandl = NHandl - 1
                            ' This steps back so a new pair starting at J is also found.
                            J -= 1
                        End If
                End Select
            Loop

            'Change 129 to 1467 when followed by 508, 842 or 519
            J = 0
            Do While J + 1 < NHandl
                J += 1
                If HandleArray(J) = 129 Then
                    Select Case HandleArray(J + 1)
                        Case 508, 842, 519
                            HandleArray(J) = 1467
                    End Select
                End If
            Loop

            'Delete handle 1433 in certain patterns
            J = 0
            ' 1433 is deleted before 304, 200 or 624 unless 719 or 2008 precedes it. It is also
            ' deleted before the pair 630 624. 1472 and 1473 leave it in place.
            Do While J + 1 < NHandl
                J += 1
                If HandleArray(J) = 1433 Then
                    ContinueFlag = False
                    Select Case HandleArray(J + 1)
                        Case 304, 200, 624
                            ContinueFlag = True
                            If J > 1 Then
                                Select Case HandleArray(J - 1)
                                    Case 719, 2008
                                        ContinueFlag = False
                                End Select
                            End If

                        Case Else
                            If J + 2 <= NHandl Then
                                Select Case HandleArray(J + 1)
                                    Case 1472, 1473
                                    Case 630
                                        If HandleArray(J + 2) = 624 Then
                                            ContinueFlag = True
                                        End If
                                End Select
                            End If
                    End Select
                    If ContinueFlag Then
                        For Position = J To NHandl - 1
                            HandleArray(Position) = HandleArray(Position + 1)
                        Next Position
                        NHandl = NHandl - 1
                        J -= 1
                    End If
                End If
            Loop

            'Replace handle 1504 and the next handle by one handle
            J = 0
            ' 1504 and the next handle become one handle: 1504 1058 becomes 1047. The other listed
            ' followers are kept as they are.
            Do While J + 1 < NHandl
                J += 1
                If HandleArray(J) = 1504 Then
                    ContinueFlag = False
                    Select Case HandleArray(J + 1)
                        Case 1058
                            ContinueFlag = True
                            NewHandle = 1047
                        Case 1032
                            ContinueFlag = True
                            NewHandle = 1032
                        Case 1033, 1028, 1034, 1025, 1035, 1036, 1046, 1027, 1045, 1047
                            ContinueFlag = True 'Normal Case
                            NewHandle = HandleArray(J + 1)
                    End Select
                    If ContinueFlag Then
                        For Position = J To NHandl - 1
                            HandleArray(Position) = HandleArray(Position + 1)
                        Next Position
                        NHandl = NHandl - 1
                        HandleArray(J) = NewHandle
                        J -= 1
                    End If
                End If
            Loop

            'Remove handle 1408 and the brackets before it when followed by certain handles
            J = 0
            ' Removes the 1408 together with the run of "I" handles directly before it, keeping
            ' the optional 630 or 679. Example: I I 1408 630 417 becomes 630 417 (RemovedCount =
            ' 3).
            Do While J + 1 < NHandl
                J += 1
                If HandleArray(J) = 1408 Then
                    k = J
                    Select Case HandleArray(J + 1)
                        Case 630, 679
                            J += 1
                    End Select
                    If J + 1 <= NHandl Then
                        ContinueFlag = False
                        Select Case HandleArray(J + 1)
                            Case 417, 418, 419, 420, 421, 422, 423, 424, 425, 1650
                                ContinueFlag = True

                        End Select
                        If ContinueFlag = True Then
                            i = k
                            'Finds the start of the bracket
                            ContinueFlag2 = True
                            Do While ContinueFlag2
                                If Csds2X.ListDatabase.HandleToCallType(HandleArray(i - 1)) <> "I" Then
                                    ContinueFlag2 = False
                                Else
                                    If i = 1 Then
                                        ContinueFlag2 = False
                                    Else
                                        i -= 1
                                    End If
                                End If
                            Loop

                            RemovedCount = k - i + 1
                            For Position = i To NHandl - RemovedCount
                                HandleArray(Position) = HandleArray(Position + RemovedCount)
                            Next Position
                            NHandl = NHandl - RemovedCount
                            ' J is first advanced over the optional 630 or 679, then moved back by
                            ' the number of handles removed.
                            J -= RemovedCount 'Decrement by removed handles
                        End If
                    End If
                End If
            Loop

            'Delete 1433 1408 before certain handles
            J = 0
            ' 1433 1408 is removed as a pair when it comes before 1289, 1290, 1293 or 1337.
            Do While J + 2 < NHandl
                J += 1
                If HandleArray(J) = 1433 Then
                    If HandleArray(J + 1) = 1408 Then
                        Select Case HandleArray(J + 2)
                            Case 1289, 1290, 1293, 1337

                                For i = J To NHandl - 2
                                    HandleArray(i) = HandleArray(i + 2)
                                Next i
                                NHandl = NHandl - 2 'Reduce length of handle list by 2
                        End Select
                    End If
                End If
            Loop

            'Combine 1693 and the next handle after 1871 or 1908
            J = 0
            ' 1871|1908 1693 X becomes 1871|1908 Y, where Y depends on X. Example: 1871 1693 754
            ' becomes 1871 1037. ReplacementHandle stays -1, so nothing changes, for any other X.
            Do While J + 2 < NHandl
                J += 1
                Select Case HandleArray(J)
                    Case 1871, 1908
                        If HandleArray(J + 1) = 1693 Then
                            ReplacementHandle = -1
                            Select Case HandleArray(J + 2)
                                Case 754
                                    ReplacementHandle = 1037
                                Case 756
                                    ReplacementHandle = 1039
                                Case 761
                                    ReplacementHandle = 1040
                                Case 762
                                    ReplacementHandle = 1041
                                Case 1718
                                    ReplacementHandle = 1418
                                Case 755
                                    ReplacementHandle = 1038
                            End Select
                            If ReplacementHandle > 0 Then
                                For i = J + 1 To NHandl - 1
                                    HandleArray(i) = HandleArray(i + 1)
                                Next i
                                NHandl = NHandl - 1
                                HandleArray(J + 1) = ReplacementHandle
                            End If
                        End If
                End Select
            Loop

            'Change 961 to 1861 when followed by certain handles
            J = 0
            ' The optional 630 or 679 is skipped before the test. Only the 961 at k is changed.
            Do While J + 1 < NHandl
                J += 1
                If HandleArray(J) = 961 Then
                    k = J
                    Select Case HandleArray(J + 1)
                        Case 630, 679
                            J += 1

                    End Select
                    If J + 1 <= NHandl Then
                        Select Case HandleArray(J + 1)
                            Case 417, 418, 419, 420, 421, 422, 423, 424, 425, 1650
                                HandleArray(k) = 1861
                        End Select
                    End If
                End If
            Loop

            'Insert 1025 after 1693 when followed by certain handles
            J = 0
            ' The lookahead handle moves back one slot and 1025 takes its place, so no handle is
            ' added. Example: 1693 630 417 becomes 630 1025 417.
            Do While J + 1 < NHandl
                J += 1
                If HandleArray(J) = 1693 Then
                    k = J
                    Select Case HandleArray(J + 1)
                        Case 630, 679
                            J += 1
                    End Select
                    If J + 1 <= NHandl Then
                        Select Case HandleArray(J + 1)
                            Case 417, 418, 419, 420, 422, 424, 1057, 1060, 1061, 1238, 1650
                                HandleArray(k) = HandleArray(J)
                                HandleArray(J) = 1025
                        End Select
                    End If
                End If
            Loop

            'Delete 1589 after 1152 or 1274
            J = 1 'Start
            ' J starts at 1 so that J - 1 is at least 1.
            Do While J + 1 < NHandl
                J += 1
                If HandleArray(J) = 1589 Then
                    Select Case HandleArray(J - 1)
                        Case 1152
                            For i = J To NHandl - 1
                                HandleArray(i) = HandleArray(i + 1)
                            Next i
                            NHandl = NHandl - 1
                            J -= 1
                        Case 1274
                            For i = J To NHandl - 1
                                HandleArray(i) = HandleArray(i + 1)
                            Next i
                            NHandl = NHandl - 1
                            J -= 1
                    End Select
                End If
            Loop

            'Delete 1723 before an "I" handle
            J = 0
            Do While J + 1 < NHandl
                J += 1
                If HandleArray(J) = 1723 Then
                    If Csds2X.ListDatabase.HandleToCallType(HandleArray(J + 1)) = "I" Then

                        For i = J To NHandl - 1
                            HandleArray(i) = HandleArray(i + 1)
                        Next i
                        NHandl = NHandl - 1
                        J -= 1
                    End If
                End If
            Loop

            'Delete 1354 before 873
            J = 0
            Do While J + 1 < NHandl
                J += 1
                If HandleArray(J) = 1354 Then
                    If HandleArray(J + 1) = 873 Then
                        For i = J To NHandl - 1
                            HandleArray(i) = HandleArray(i + 1)
                        Next i
                        NHandl = NHandl - 1
                    End If
                End If
            Loop

            'Delete 1435 or 1436 after 1446 or 1476
            J = 0
            ' Only the separator directly after 1446 or 1476 is removed.
            Do While J < NHandl - 1
                J += 1
                Select Case HandleArray(J)
                    Case 1446, 1476
                        ContinueFlag = False
                        Select Case HandleArray(J + 1)
                            Case 1435, 1436
                                ContinueFlag = True
                        End Select

                        If ContinueFlag Then
                            For i = J + 1 To NHandl - 1
                                HandleArray(i) = HandleArray(i + 1)
                            Next i
                            NHandl = NHandl - 1
                        End If
                End Select
            Loop

            'Handle 32400: moved after the following "I" handles and changed to 1355
            J = 0
            ' Example: 32400 I1 I2 X becomes I1 I2 1355 X. When no "I" follows, the 32400 is left
            ' as it is.
            Do While J < NHandl - 1
                J += 1
                If HandleArray(J) = 32400 Then
                    k = J
                    ContinueFlag = True
                    Do While ContinueFlag
                        If k >= NHandl Then
                            ContinueFlag = False
                        Else
                            If Csds2X.ListDatabase.HandleToCallType(HandleArray(k + 1)) = "I" Then
                                k += 1
                            Else
                                ContinueFlag = False
                            End If
                        End If
                    Loop
                    If k <> J Then
                        For i = J To k - 1
                            HandleArray(i) = HandleArray(i + 1)
                        Next i
                        HandleArray(k) = 1355
                    End If
                End If
            Loop

            'Insert 403 or 242 before handle 28 in certain cases
            J = 1 'Start index
            ' J starts at 1 so that J - 1 is at least 1. After an insertion, J is advanced past
            ' the shifted 28 so it is not handled twice. Nothing is inserted once NHandl reaches
            ' Limit_NHandl.
            Do While J < NHandl
                J += 1
                If NHandl < Limit_NHandl AndAlso HandleArray(J) = 28 Then
                    Select Case HandleArray(J - 1)
                        Case 662, 663, 593, 2017, 2033, 2034
                            For i = NHandl + 1 To J + 1 Step -1
                                HandleArray(i) = HandleArray(i - 1)
                            Next i
                            HandleArray(J) = 403
                            NHandl = NHandl + 1
                            J += 1
                        Case Else
                            If CStr(Csds2X.ListDatabase.HandleToCallType(HandleArray(J - 1))) = "F" Then
                                For i = NHandl + 1 To J + 1 Step -1
                                    HandleArray(i) = HandleArray(i - 1)
                                Next i
                                HandleArray(J) = 242
                                NHandl = NHandl + 1
                                J += 1
                            End If
                    End Select

                End If
            Loop
            J = 0
            'Insert handle 1482 after certain handles
            Do While J < NHandl
                J += 1
                Select Case HandleArray(J)
                    Case 523, 1058, 1060, 1061, 1047
                        ContinueFlag = True
                        If J = NHandl Then
                            ContinueFlag = True
                        Else
                            If HandleArray(J + 1) = 1059 Then
                                ContinueFlag = False
                            Else
                                If CStr(Csds2X.ListDatabase.HandleToCallType(HandleArray(J + 1))) = "I" Then
                                    ContinueFlag = True
                                    k = J + 1
                                    Do While k < NHandl And ContinueFlag
                                        k += 1

                                        Select Case CStr(Csds2X.ListDatabase.HandleToCallType(HandleArray(k)))
                                            Case "I"
                                            Case "Z"
                                                ContinueFlag = False
                                            Case Else

                                                ' Setting k to NHandl ends the loop while leaving
                                                ' ContinueFlag True, so a non-"I", non-"Z" handle
                                                ' after the run still allows the insertion.
                                                k = NHandl 'To exit loop
                                        End Select
                                    Loop
                                Else
                                    If CStr(Csds2X.ListDatabase.HandleToCallType(HandleArray(J + 1))) = "Z" Then
                                        ContinueFlag = False
                                    Else
                                        ContinueFlag = True
                                    End If
                                End If
                            End If
                        End If
                        If ContinueFlag AndAlso NHandl < Limit_NHandl Then
                            For k = NHandl + 1 To J + 2 Step -1
                                HandleArray(k) = HandleArray(k - 1)
                            Next k
                            HandleArray(J + 1) = 1482
                            NHandl = NHandl + 1
                        End If
                End Select

            Loop
            'Change 32763 "Z" "Z" to "Z" 32763
            J = 0
            ' Once swapped, 32763 sits at J + 1, which the loop visits next, so it keeps moving
            ' along a run of "Z" handles. It stops in front of the last "Z". Example: 32763 Z1 Z2
            ' Z3 becomes Z1 Z2 32763 Z3. Only the first swap can see a preceding 183.
            Do While J < NHandl - 2
                J += 1
                If HandleArray(J) = 32763 Then
                    If CStr(Csds2X.ListDatabase.HandleToCallType(HandleArray(J + 1))) = "Z" Then
                        If CStr(Csds2X.ListDatabase.HandleToCallType(HandleArray(J + 2))) = "Z" Then
                            ' i holds the value for the swap, which is why the loop counter i is
                            ' not used here.
                            i = HandleArray(J)
                            HandleArray(J) = HandleArray(J + 1)
                            HandleArray(J + 1) = i
                            If J > 1 AndAlso HandleArray(J - 1) = 183 Then
                                HandleArray(J - 1) = 184
                            End If
                        End If
                    End If
                End If
            Loop
            'Insert handle 1469 after handle 171 or 952
            J = 0
            ' The inserted 1469 is the next handle visited. It is not in the case list, so it is
            ' not processed again.
            Do While J < NHandl
                J += 1
                i = HandleArray(J)
                Select Case i
                    Case 171, 952
                        ContinueFlag = False
                        If J = NHandl Then
                            ContinueFlag = True
                        Else
                            If CStr(Csds2X.ListDatabase.HandleToCallType(HandleArray(J + 1))) <> "I" Then
                                ContinueFlag = True
                            End If
                        End If
                        If ContinueFlag AndAlso NHandl < Limit_NHandl Then
                            For k = NHandl + 1 To J + 2 Step -1
                                HandleArray(k) = HandleArray(k - 1)
                            Next k
                            HandleArray(J + 1) = 1469
                            NHandl = NHandl + 1
                        End If
                End Select

            Loop
            'Insert handle 1472 after handle 1017
            J = 0
            ' 1472 is added after 1017 unless a "D" handle follows. At the end of the list it is
            ' always added, subject to capacity.
            Do While J < NHandl
                J += 1
                i = HandleArray(J)
                Select Case i
                    Case 1017
                        ContinueFlag = False
                        If J = NHandl Then
                            ContinueFlag = True
                        Else
                            If CStr(Csds2X.ListDatabase.HandleToCallType(HandleArray(J + 1))) <> "D" Then
                                ContinueFlag = True
                            End If
                        End If
                        If ContinueFlag AndAlso NHandl < Limit_NHandl Then
                            For k = NHandl + 1 To J + 2 Step -1
                                HandleArray(k) = HandleArray(k - 1)
                            Next k
                            HandleArray(J + 1) = 1472
                            NHandl = NHandl + 1
                        End If
                End Select

            Loop
            ' The flag is cleared here and again after each use. The 1511 and 1512 cases do not
            ' set it, which keeps them from also being changed to 403.
            ContinueFlag = False
            'Change handle 242 depending on the handle before it
            J = 1
            Do While J < NHandl
                J += 1
                If HandleArray(J) = 242 Then
                    Select Case HandleArray(J - 1)
                        Case 1219
                            ContinueFlag = True
                        Case 704, 593, 1041, 601, _
                             662, 663, 718, 762, 1532, 101, 1541, _
                             2017, 2033, 2034
                            ContinueFlag = True
                        Case 1511
                            HandleArray(J) = 576
                        Case 1512
                            HandleArray(J) = 524
                    End Select
                    If ContinueFlag Then
                        ContinueFlag = False
                        HandleArray(J) = 403
                    End If
                End If
            Loop
            'Reverse handles 30 and 40
            For J = 1 To NHandl - 1
                If HandleArray(J) = 30 AndAlso HandleArray(J + 1) = 40 Then
                    SwapVariablesX.SwapInt16(HandleArray(J), HandleArray(J + 1))
                End If
            Next J
            'After handle 984, change the last 1743 to 32757 if no 32757 follows
            For J = 1 To NHandl - 1
                ' The search covers everything after the 984 to the end of the list, not just up
                ' to the next 984. A 1743 changed here counts as a following 32757 for any later
                ' 984.
                If HandleArray(J) = 984 Then
                    ContinueFlag = False
                    k = -1
                    For i = J + 1 To NHandl
                        Select Case HandleArray(i)
                            Case 32757
                                ContinueFlag = True
                            Case 1743
                                k = i
                        End Select
                    Next i
                    If Not ContinueFlag AndAlso k <> -1 Then
                        HandleArray(k) = 32757
                    End If
                End If
            Next J
            ' 1429 1275 becomes 1429 1276. 1429 1828 becomes 135, and the list gets one shorter.
            J = 0
            Do While J + 1 < NHandl
                J += 1
                If HandleArray(J) = 1429 Then
                    ContinueFlag = False
                    Select Case HandleArray(J + 1)
                        Case 1275
                            HandleArray(J + 1) = 1276
                        Case 1828
                            HandleArray(J) = 135
                            For i = J + 1 To NHandl - 1
                                HandleArray(i) = HandleArray(i + 1)
                            Next i
                            NHandl = NHandl - 1
                    End Select
                End If
            Loop

            'Change 1506 to 630 when followed by 239 or 1957
            For i = 1 To NHandl - 1
                If HandleArray(i) = 1506 Then
                    Select Case HandleArray(i + 1)
                        Case 1957, 239
                            HandleArray(i) = 630
                    End Select
                End If
            Next i

            ' NHandl >= 2 keeps NHandl - 1 at index 1 or above.
            If NHandl >= 2 Then
                If HandleArray(NHandl) = 1779 Then
                    If CStr(Csds2X.ListDatabase.HandleToCallType(HandleArray(NHandl - 1))) = "I" Then
                        HandleArray(NHandl) = 13
                    End If
                End If
            End If

            ' Sized like HandleArray so that i1Array(i) is the priority of HandleArray(i). A value
            ' of -1 means the handle is not moved.
            ReDim i1Array(Limit_NHandl)


            ' Pass 1 sorts by the first priority table, then pass 2 recomputes priorities from the
            ' already reordered list and sorts again. Example for pass 1: handles 679 273 950 with
            ' priorities 1 2 2 become 273 950 679.
            For J = 1 To 2
                If J = 1 Then
                    ContinueFlag2 = False
                    i = 0
                    Do While i < NHandl
                        i += 1
                        Index_of_Handle_i_in_i1Array = -1
                        If Not ContinueFlag2 Then
                            Select Case HandleArray(i)
                                Case 679
                                    Index_of_Handle_i_in_i1Array = 1
                                Case 273, 149, 858, 982, 983, 703, 1150, 1151, 1347, 948, 950, 1004, 1825
                                    Index_of_Handle_i_in_i1Array = 2
                                ' Handle 1737 and the two handles before it all get priority 2.
                                ' This lets the group of three move ahead of a preceding
                                ' priority-1 handle, so 679 X Y 1737 becomes X Y 1737 679.
                                Case 1737 'The two preceding handles get the same priority
                                    Index_of_Handle_i_in_i1Array = 2
                                    If i > 1 Then i1Array(i - 1) = Index_of_Handle_i_in_i1Array
                                    If i > 2 Then i1Array(i - 2) = Index_of_Handle_i_in_i1Array
                            End Select
                        End If
                        i1Array(i) = Index_of_Handle_i_in_i1Array
                        Select Case HandleArray(i)
                            ' After one of these handles, the next handle keeps priority -1 even
                            ' if it is in the table, so it never moves.
                            Case 1872, 1807, 843, 1827, 765, 795, 1873, 1911, 1994, 1995, 2023, 2157
                                'The next handle is not given a priority
                                ContinueFlag2 = True
                            Case Else
                                ContinueFlag2 = False
                        End Select
                    Loop
                Else
                    ContinueFlag2 = False
                    For i = 1 To NHandl
                        Index_of_Handle_i_in_i1Array = -1
                        If Not ContinueFlag2 Then
                            Select Case HandleArray(i)
                                Case 1069
                                    Index_of_Handle_i_in_i1Array = 1
                                Case 703, 1150, 273, 948
                                    Index_of_Handle_i_in_i1Array = 2
                            End Select
                        End If
                        i1Array(i) = Index_of_Handle_i_in_i1Array
                        Select Case HandleArray(i)
                            Case 1872, 1807, 843, 1827, 765, 795, 1873, 1911, 1994, 1995, 2023, 2157
                                'The next handle is not given a priority
                                ContinueFlag2 = True
                            Case Else
                                ContinueFlag2 = False
                        End Select
                    Next i
                End If

                'Sort by priority
                ContinueFlag = True
                Do While ContinueFlag
                    ContinueFlag = False
                    For i = 1 To NHandl - 1
                        ' Only pairs where both priorities are positive are swapped. A -1 entry
                        ' therefore acts as a barrier, so marked handles only reorder within a
                        ' contiguous marked run. The comparison is strict, so equal priorities
                        ' keep their order.
                        If i1Array(i) > 0 And i1Array(i + 1) > 0 AndAlso i1Array(i + 1) > i1Array(i) Then
                            ContinueFlag = True
                            SwapVariablesX.SwapInt16(i1Array(i), i1Array(i + 1))
                            SwapVariablesX.SwapInt16(HandleArray(i), HandleArray(i + 1))
                        End If
                    Next i
                Loop 'Sort loop
            Next J
            ReDim i1Array(0) 'Release memory
            If DebugByPass Then
                HandleListFormattedToMsgBox("After ParsePostProc", HandleArray, NHandl)
            End If
        Catch ex As Exception
            ' The exception is reported rather than thrown, so HandleArray and NHandl keep
            ' whatever state the passes had reached.
            ExceptionMessage(ex, "")

        End Try

    End Sub

End Module
