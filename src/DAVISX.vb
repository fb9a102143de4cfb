Module DAVISX

    '**********************************************************************************************************************
    Public Sub FasrStrToPermNumber(ByVal FasrStr As String, ByRef PermNumber4 As Integer,
                                   ByRef PermOkayFlag As Boolean)
        '
        ' Input:  FasrStr      - Permutation code in string format, for example B1p, 1/2L3c, 3W2o, 4Q4r
        ' Output: PermNumber4  - Permutation number
        '         PermOkayFlag - False when the code is not recognized
        '
        '     Optional prefix:  1/2, 0, 3, 4
        '
        '     Capitol one letter code: B,F,L,W,P,Q
        '
        '     Numeral:  1,2,3,4
        '
        '     Last letter:  p,o,r,c
        '
        Dim pos1, digit1, pos2, digit2, pos3, digit3 As Integer
        ' Converts a code in three stages. The letter and prefix choose a layout template, the
        ' numeral and suffix supply three plank digits for it, and the filled layout is split into
        ' per-group arrays for the permutation calculation.
        Dim prefixNum As Integer
        Dim workStr, ch As String
        ' These arrays are declared with (4), so they hold elements 0 to 4. Only elements 1 to 4
        ' are filled, one per group, and element 0 stays 0.
        Dim plankNum(4) As Short
        Dim letterCode, suffixCode, numeralCode As String
        Dim dirCode(4) As Short
        Dim baseIdx, charPos, groupIdx, fieldIdx As Integer
        Dim layoutStr As String
        Dim sideFlag(4) As Short

        layoutStr = String.Empty
        ' The flag starts True, and each parsing stage below can clear it. Once it is False, every
        ' later stage is skipped.
        PermOkayFlag = True
        ' PermNumber4 stays 0 unless the conversion gets as far as SqdbCalcPerm.
        PermNumber4 = 0
        Try
            ' ToUpper makes matching case-insensitive, so "b1p" and "B1P" give the same result.
            ' The six padding spaces keep Substring(0, 1) and Mid from running past the end on an
            ' empty or one-character code. They are trimmed off again before the length check.
            workStr = FasrStr.Trim.ToUpper & Space(6)
            prefixNum = 0
            ' The three-character "1/2" prefix is stored as prefixNum 5, which keeps it apart from
            ' the single-digit prefixes.
            If Mid(workStr, 1, 3) = "1/2" Then
                prefixNum = 5
                workStr = Mid(workStr, 4)
            Else
                ch = workStr.Substring(0, 1)
                Select Case ch
                    ' Prefix "0" gives prefixNum 0, the same as no prefix, so "0B1p" and "B1p"
                    ' convert identically.
                    Case "0", "3", "4"
                        ' Subtracting 48 turns a digit character into its value, for example "3"
                        ' gives 51 - 48 = 3.
                        prefixNum = Asc(ch) - 48
                        workStr = Mid(workStr, 2)
                End Select
            End If
            workStr = workStr.Trim
            ' After the prefix is removed, exactly a letter, a numeral and a suffix must remain.
            ' "1B1p" leaves four characters and fails, because "1" alone is not a prefix. A space
            ' inside the code, as in "B 1p", also fails.
            If workStr.Length <> 3 Then
                PermOkayFlag = False
            End If
            If PermOkayFlag Then
                letterCode = Mid(workStr, 1, 1)
                numeralCode = Mid(workStr, 2, 1)
                suffixCode = Mid(workStr, 3, 1)
                ' Each template starts with a base letter, followed by four three-character groups
                ' of plank, side and direction. For example, "B3MR-LL-LR-ML" splits into B, 3MR,
                ' -LL, -LR, -ML. A '-' marks a plank slot to be filled below. pos1 to pos3 are the
                ' 1-based positions of those slots, and a negative position means that digit is
                ' shifted by two before it is written.
                Select Case letterCode
                    Case "B"
                        Select Case prefixNum
                            Case 0
                                layoutStr = "B3MR-LL-LR-ML"
                                pos1 = -5
                                pos2 = 11
                                pos3 = 8
                            Case 5
                                layoutStr = "B-LR3ML-MR-LL"
                                pos1 = -2
                                pos2 = 8
                                pos3 = 11
                            Case 3
                                layoutStr = "B3MR-LL-MR-LL"
                                pos1 = -5
                                pos2 = 8
                                pos3 = 11
                            Case 4
                                layoutStr = "B-LR3ML-LR-ML"
                                pos1 = -2
                                pos2 = 11
                                pos3 = 8
                            Case 1, 2
                        End Select
                    Case "F"
                        Select Case prefixNum
                            Case 0
                                layoutStr = "B-MU-LU1MU-LU"
                                pos1 = 11
                                pos2 = 2
                                pos3 = 5
                            Case 5
                                layoutStr = "B-LU-MU-LU1MU"
                                pos1 = 8
                                pos2 = 5
                                pos3 = 2
                            Case 3
                                layoutStr = "B-LU-MU1MU-LU"
                                pos1 = 11
                                pos2 = 5
                                pos3 = 2
                            Case 4
                                layoutStr = "B-MU-LU-LU1MU"
                                pos1 = 8
                                pos2 = 2
                                pos3 = 5
                            Case 1, 2
                        End Select
                    Case "L"
                        Select Case prefixNum
                            Case 0
                                layoutStr = "B-LD-MD1MU-LU"
                                pos1 = 11
                                pos2 = 5
                                pos3 = 2
                            Case 5
                                layoutStr = "B-MD-LD-LU1MU"
                                pos1 = 8
                                pos2 = 2
                                pos3 = 5
                            Case 3
                                layoutStr = "B-MD-LD1MU-LU"
                                pos1 = 11
                                pos2 = 2
                                pos3 = 5
                            Case 4
                                layoutStr = "B-LD-MD-LU1MU"
                                pos1 = 8
                                pos2 = 5
                                pos3 = 2
                            Case 1, 2
                        End Select
                    Case "W"
                        Select Case prefixNum
                            Case 0
                                layoutStr = "B-MU-LD1MU-LD"
                                pos1 = 11
                                pos2 = 2
                                pos3 = 5
                            Case 5
                                layoutStr = "B-LU-MD-LU1MD"
                                pos1 = 8
                                pos2 = 5
                                pos3 = 2
                            Case 3
                                layoutStr = "B-LU-MD1MU-LD"
                                pos1 = 11
                                pos2 = 5
                                pos3 = 2
                            Case 4
                                layoutStr = "B-MU-LD-LU1MD"
                                pos1 = 8
                                pos2 = 2
                                pos3 = 5
                            Case 1, 2
                        End Select
                    Case "P"
                        Select Case prefixNum
                            Case 0
                                layoutStr = "B1MR-MR-LR-LR"
                                pos1 = 8
                                pos2 = 5
                                pos3 = -11
                            Case 5
                                layoutStr = "B-LR-LR1MR-MR"
                                pos1 = 2
                                pos2 = -11
                                pos3 = 5
                            Case 3
                                layoutStr = "B1MR-LR-LR-MR"
                                pos1 = 8
                                pos2 = -11
                                pos3 = 5
                            Case 4
                                layoutStr = "B-LR-MR1MR-LR"
                                pos1 = 2
                                pos2 = 5
                                pos3 = -11
                            Case 1, 2
                        End Select
                    Case "Q"
                        Select Case prefixNum
                            Case 0
                                layoutStr = "C-MU-LD1MU-LU"
                                pos1 = 11
                                pos2 = 2
                                pos3 = 5
                            Case 5
                                layoutStr = "C-LU-MD-LU1MU"
                                pos1 = 8
                                pos2 = 5
                                pos3 = 2
                            Case 3
                                layoutStr = "C-LU-MD1MU-LU"
                                pos1 = 11
                                pos2 = 5
                                pos3 = 2
                            Case 4
                                layoutStr = "C-MU-LD-LU1MU"
                                pos1 = 8
                                pos2 = 2
                                pos3 = 5
                            Case 1, 2
                        End Select
                    Case Else
                        PermOkayFlag = False
                End Select
                ' The suffix sets digit1: p gives 1, r gives 2, o gives 3 and c gives 4. Suffixes
                ' are compared in uppercase because the input was uppercased.
                If PermOkayFlag Then
                    Select Case suffixCode
                        Case "C"
                            digit1 = 4
                        Case "O"
                            digit1 = 3
                        Case "P"
                            digit1 = 1
                        Case "R"
                            digit1 = 2
                        Case Else
                            PermOkayFlag = False
                    End Select
                End If
                ' The numeral sets digit2 to 4 for numerals 1 and 3, or to 2 for numerals 2 and 4.
                ' It sets digit3 to digit1 - 1 for numerals 1 and 4, or to digit1 + 1 for numerals
                ' 2 and 3.
                If PermOkayFlag Then
                    Select Case numeralCode
                        Case "1"
                            digit2 = 4
                            digit3 = digit1 - 1
                        Case "2"
                            digit2 = 2
                            digit3 = digit1 + 1
                        Case "3"
                            digit2 = 4
                            digit3 = digit1 + 1
                        Case "4"
                            digit2 = 2
                            digit3 = digit1 - 1
                        Case Else
                            PermOkayFlag = False
                    End Select
                    If PermOkayFlag Then
                        ' This wraps digit3 back into 1 to 4. For example, suffix p with numeral 1
                        ' gives 0, which becomes 4, and suffix c with numeral 2 gives 5, which
                        ' becomes 1.
                        If digit3 < 1 Then
                            digit3 += 4
                        ElseIf digit3 > 4 Then
                            digit3 -= 4
                        End If
                        ' A negative slot position shifts its digit by two around the cycle 1 to
                        ' 4, so 1 becomes 3, 2 becomes 4, 3 becomes 1 and 4 becomes 2. The sign is
                        ' then dropped so the value can be used as a Mid position.
                        If pos1 < 0 Then
                            pos1 = -pos1
                            digit1 += 2
                            If digit1 > 4 Then
                                digit1 -= 4
                            End If
                        End If
                        If pos2 < 0 Then
                            pos2 = -pos2
                            digit2 += 2
                            If digit2 > 4 Then
                                digit2 -= 4
                            End If
                        End If
                        If pos3 < 0 Then
                            pos3 = -pos3
                            digit3 += 2
                            If digit3 > 4 Then
                                digit3 -= 4
                            End If
                        End If
                        ' Chr(48 + digit) writes the characters "1" to "4" into the slots. For
                        ' example, "B1p" gives digit1 1, digit2 4 and digit3 0, which wraps to 4.
                        ' pos1 = -5 then shifts digit1 to 3, so the template becomes
                        ' "B3MR3LL4LR4ML".
                        Mid(layoutStr, pos1, 1) = Chr(48 + digit1)
                        Mid(layoutStr, pos2, 1) = Chr(48 + digit2)
                        Mid(layoutStr, pos3, 1) = Chr(48 + digit3)
                    End If
                End If
            End If
            If PermOkayFlag Then
                ' The first template character gives the base index: B gives 1 and C gives 2. The
                ' Q templates are the only ones that start with C.
                baseIdx = Asc(layoutStr.Substring(0, 1)) - 65
                ' groupIdx starts at 0 and fieldIdx starts at 3, so the first character read, at
                ' position 2, opens group 1. Positions 2 to 13 cover exactly four groups of three
                ' characters.
                groupIdx = 0
                fieldIdx = 3
                For charPos = 2 To 13
                    fieldIdx += 1
                    If fieldIdx > 3 Then
                        fieldIdx = 1
                        groupIdx += 1
                    End If
                    ch = Mid(layoutStr, charPos, 1)
                    If fieldIdx = 1 Then
                        ' The plank character of each group is stored as its digit value.
                        plankNum(groupIdx) = Convert.ToInt16(Asc(ch) - 48)
                    ElseIf fieldIdx = 2 Then
                        ' In the templates the side character is M or L. M gives 0 and L gives 1.
                        If ch = "B" Or ch = "M" Then
                            sideFlag(groupIdx) = 0
                        Else
                            sideFlag(groupIdx) = 1
                        End If
                    Else
                        ' The direction letters map R or E to 0, U or N to 1, L or W to 2, and D
                        ' or S to 3. Any other character leaves the element at 0.
                        Select Case ch
                            Case "R", "E"
                                dirCode(groupIdx) = 0
                            Case "U", "N"
                                dirCode(groupIdx) = 1
                            Case "L", "W"
                                dirCode(groupIdx) = 2
                            Case "D", "S"
                                dirCode(groupIdx) = 3
                        End Select
                    End If
                Next
                ' Both calls receive the same base index and the group arrays built above, with
                ' element 1 holding group 1. PermNumber4 is passed to SqdbCalcPerm, and the 0 set
                ' at the start stands unless that call changes it.
                SQDBROUTX.SqdbNormalize(baseIdx, plankNum, sideFlag, dirCode)
                SQDBROUTX.SqdbCalcPerm(PermNumber4, baseIdx, plankNum, sideFlag, dirCode)
            End If
        Catch ex As Exception
            ' Exceptions, including one from a null FasrStr, are reported here and not rethrown.
            ' Both outputs keep whatever values they held when the exception was raised.
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    '
    '**********************************************************************************************************************
    '
    Public Function PermNumberToFasrStr(ByVal PermNumber4 As Integer) As String
        '
        ' Input:  PermNumber4 - Permutation number
        ' Output: Permutation code in string format, or "" when the number is not recognized
        '
        Select Case PermNumber4
            '
            '     B strings codes
            '
            Case 67502474 : Return "B1p"
            Case 67503002 : Return "B2p"
            Case 67502986 : Return "B3p"
            Case 67502490 : Return "B4p"
                '
            Case 69075082 : Return "B1c"
            Case 69075610 : Return "B2c"
            Case 69075594 : Return "B3c"
            Case 69075098 : Return "B4c"
                '
            Case 68551562 : Return "B1o"
            Case 68551066 : Return "B2o"
            Case 68551050 : Return "B3o"
            Case 68551578 : Return "B4o"
                '
            Case 68027018 : Return "B1r"
            Case 68026522 : Return "B2r"
            Case 68026506 : Return "B3r"
            Case 68027034 : Return "B4r"
                '
                '    These are for 1/2B
                '
            Case 75628814 : Return "1/2B1p"
            Case 75629342 : Return "1/2B2p"
            Case 75628830 : Return "1/2B3p"
            Case 75629326 : Return "1/2B4p"
                '
            Case 76153358 : Return "1/2B1c"
            Case 76152862 : Return "1/2B2c"
            Case 76153374 : Return "1/2B3c"
            Case 76152846 : Return "1/2B4c"
                '
            Case 76677902 : Return "1/2B1o"
            Case 76677406 : Return "1/2B2o"
            Case 76677918 : Return "1/2B3o"
            Case 76677390 : Return "1/2B4o"
                '
            Case 77201422 : Return "1/2B1r"
            Case 77201950 : Return "1/2B2r"
            Case 77201438 : Return "1/2B3r"
            Case 77201934 : Return "1/2B4r"
                '
                '
            Case 67502350 : Return "3B1p"
            Case 67502878 : Return "3B2p"
            Case 67502366 : Return "3B3p"
            Case 67502862 : Return "3B4p"
                '
            Case 69075206 : Return "3B1c"
            Case 69075734 : Return "3B2c"
            Case 69075222 : Return "3B3c"
            Case 69075718 : Return "3B4c"
                '
            Case 68550942 : Return "3B1o"
            Case 68551438 : Return "3B2o"
            Case 68550926 : Return "3B3o"
            Case 68551454 : Return "3B4o"
                '
            Case 68026646 : Return "3B1r"
            Case 68027142 : Return "3B2r"
            Case 68026630 : Return "3B3r"
            Case 68027158 : Return "3B4r"
                '
                '
            Case 75628938 : Return "4B1p"
            Case 75629466 : Return "4B2p"
            Case 75629450 : Return "4B3p"
            Case 75628954 : Return "4B4p"
                '
            Case 76153234 : Return "4B1c"
            Case 76153730 : Return "4B2c"
            Case 76153746 : Return "4B3c"
            Case 76153218 : Return "4B4c"
                '
            Case 76677530 : Return "4B1o"
            Case 76678026 : Return "4B2o"
            Case 76678042 : Return "4B3o"
            Case 76677514 : Return "4B4o"
                '
            Case 77201794 : Return "4B1r"
            Case 77202322 : Return "4B2r"
            Case 77202306 : Return "4B3r"
            Case 77201810 : Return "4B4r"
                '
                '    These are for L cases
                '
            Case 81985837 : Return "L1p"
            Case 81986365 : Return "L2p"
            Case 83034941 : Return "L3p"
            Case 83034413 : Return "L4p"
                '
            Case 82510381 : Return "L1c"
            Case 82509885 : Return "L2c"
            Case 83558461 : Return "L3c"
            Case 83558957 : Return "L4c"
                '
            Case 83034925 : Return "L1o"
            Case 83034429 : Return "L2o"
            Case 81985853 : Return "L3o"
            Case 81986349 : Return "L4o"
                '
            Case 83558445 : Return "L1r"
            Case 83558973 : Return "L2r"
            Case 82510397 : Return "L3r"
            Case 82509869 : Return "L4r"
                '
                '
            Case 73859497 : Return "1/2L1p"
            Case 73860025 : Return "1/2L2p"
            Case 74908073 : Return "1/2L3p"
            Case 74908601 : Return "1/2L4p"
                '
            Case 75432105 : Return "1/2L1c"
            Case 75432633 : Return "1/2L2c"
            Case 74383529 : Return "1/2L3c"
            Case 74384057 : Return "1/2L4c"
                '
            Case 74908585 : Return "1/2L1o"
            Case 74908089 : Return "1/2L2o"
            Case 73860009 : Return "1/2L3o"
            Case 73859513 : Return "1/2L4o"
                '
            Case 74384041 : Return "1/2L1r"
            Case 74383545 : Return "1/2L2r"
            Case 75432617 : Return "1/2L3r"
            Case 75432121 : Return "1/2L4r"
                '
            Case 73859373 : Return "3L1p"
            Case 73859901 : Return "3L2p"
            Case 74907949 : Return "3L3p"
            Case 74908477 : Return "3L4p"
                '
            Case 75432229 : Return "3L1c"
            Case 75432757 : Return "3L2c"
            Case 74383653 : Return "3L3c"
            Case 74384181 : Return "3L4c"
                '
            Case 74907965 : Return "3L1o"
            Case 74908461 : Return "3L2o"
            Case 73859389 : Return "3L3o"
            Case 73859885 : Return "3L4o"
                '
            Case 74383669 : Return "3L1r"
            Case 74384165 : Return "3L2r"
            Case 75432245 : Return "3L3r"
            Case 75432741 : Return "3L4r"
                '
            Case 81985961 : Return "4L1p"
            Case 81986489 : Return "4L2p"
            Case 83035065 : Return "4L3p"
            Case 83034537 : Return "4L4p"
                '
            Case 82510257 : Return "4L1c"
            Case 82510753 : Return "4L2c"
            Case 83559329 : Return "4L3c"
            Case 83558833 : Return "4L4c"
                '
            Case 83034553 : Return "4L1o"
            Case 83035049 : Return "4L2o"
            Case 81986473 : Return "4L3o"
            Case 81985977 : Return "4L4o"
                '
            Case 83558817 : Return "4L1r"
            Case 83559345 : Return "4L2r"
            Case 82510769 : Return "4L3r"
            Case 82510241 : Return "4L4r"
                '
                '
                '    F cases
                '
            Case 69533997 : Return "F1p"
            Case 69534525 : Return "F2p"
            Case 70582573 : Return "F3p"
            Case 70583101 : Return "F4p"
                '
            Case 71106853 : Return "F1c"
            Case 71107381 : Return "F2c"
            Case 70058277 : Return "F3c"
            Case 70058805 : Return "F4c"
                '
            Case 70582589 : Return "F1o"
            Case 70583085 : Return "F2o"
            Case 69534013 : Return "F3o"
            Case 69534509 : Return "F4o"
                '
            Case 70058293 : Return "F1r"
            Case 70058789 : Return "F2r"
            Case 71106869 : Return "F3r"
            Case 71107365 : Return "F4r"
                '
                '
                '    These are for 1/2F
                '
            Case 77660585 : Return "1/2F1p"
            Case 77661113 : Return "1/2F2p"
            Case 78709689 : Return "1/2F3p"
            Case 78709161 : Return "1/2F4p"
                '
            Case 78184881 : Return "1/2F1c"
            Case 78185377 : Return "1/2F2c"
            Case 79233953 : Return "1/2F3c"
            Case 79233457 : Return "1/2F4c"
                '
            Case 78709177 : Return "1/2F1o"
            Case 78709673 : Return "1/2F2o"
            Case 77661097 : Return "1/2F3o"
            Case 77660601 : Return "1/2F4o"
                '
            Case 79233441 : Return "1/2F1r"
            Case 79233969 : Return "1/2F2r"
            Case 78185393 : Return "1/2F3r"
            Case 78184865 : Return "1/2F4r"
                '
                '
            Case 77660461 : Return "3F1p"
            Case 77660989 : Return "3F2p"
            Case 78709565 : Return "3F3p"
            Case 78709037 : Return "3F4p"
                '
            Case 78185005 : Return "3F1c"
            Case 78184509 : Return "3F2c"
            Case 79233085 : Return "3F3c"
            Case 79233581 : Return "3F4c"
                '
            Case 78709549 : Return "3F1o"
            Case 78709053 : Return "3F2o"
            Case 77660477 : Return "3F3o"
            Case 77660973 : Return "3F4o"
                '
            Case 79233069 : Return "3F1r"
            Case 79233597 : Return "3F2r"
            Case 78185021 : Return "3F3r"
            Case 78184493 : Return "3F4r"
                '
            Case 69534121 : Return "4F1p"
            Case 69534649 : Return "4F2p"
            Case 70582697 : Return "4F3p"
            Case 70583225 : Return "4F4p"
                '
            Case 71106729 : Return "4F1c"
            Case 71107257 : Return "4F2c"
            Case 70058153 : Return "4F3c"
            Case 70058681 : Return "4F4c"
                '
            Case 70583209 : Return "4F1o"
            Case 70582713 : Return "4F2o"
            Case 69534633 : Return "4F3o"
            Case 69534137 : Return "4F4o"
                '
            Case 70058665 : Return "4F1r"
            Case 70058169 : Return "4F2r"
            Case 71107241 : Return "4F3r"
            Case 71106745 : Return "4F4r"
                '
            Case 69665071 : Return "W1p"
            Case 69665599 : Return "W2p"
            Case 70713647 : Return "W3p"
            Case 70714175 : Return "W4p"
                '
            Case 71237927 : Return "W1c"
            Case 71238455 : Return "W2c"
            Case 70189351 : Return "W3c"
            Case 70189879 : Return "W4c"
                '
            Case 70713663 : Return "W1o"
            Case 70714159 : Return "W2o"
            Case 69665087 : Return "W3o"
            Case 69665583 : Return "W4o"
                '
            Case 70189367 : Return "W1r"
            Case 70189863 : Return "W2r"
            Case 71237943 : Return "W3r"
            Case 71238439 : Return "W4r"
                '
                '
                '    1/2W
                '
            Case 77791659 : Return "1/2W1p"
            Case 77792187 : Return "1/2W2p"
            Case 78840763 : Return "1/2W3p"
            Case 78840235 : Return "1/2W4p"
                '
            Case 78315955 : Return "1/2W1c"
            Case 78316451 : Return "1/2W2c"
            Case 79365027 : Return "1/2W3c"
            Case 79364531 : Return "1/2W4c"
                '
            Case 78840251 : Return "1/2W1o"
            Case 78840747 : Return "1/2W2o"
            Case 77792171 : Return "1/2W3o"
            Case 77791675 : Return "1/2W4o"
                '
            Case 79364515 : Return "1/2W1r"
            Case 79365043 : Return "1/2W2r"
            Case 78316467 : Return "1/2W3r"
            Case 78315939 : Return "1/2W4r"
                '
                '
            Case 77791535 : Return "3W1p"
            Case 77792063 : Return "3W2p"
            Case 78840639 : Return "3W3p"
            Case 78840111 : Return "3W4p"
                '
            Case 78316079 : Return "3W1c"
            Case 78315583 : Return "3W2c"
            Case 79364159 : Return "3W3c"
            Case 79364655 : Return "3W4c"
                '
            Case 78840623 : Return "3W1o"
            Case 78840127 : Return "3W2o"
            Case 77791551 : Return "3W3o"
            Case 77792047 : Return "3W4o"
                '
                '
            Case 79364143 : Return "3W1r"
            Case 79364671 : Return "3W2r"
            Case 78316095 : Return "3W3r"
            Case 78315567 : Return "3W4r"
                '
            Case 69665195 : Return "4W1p"
            Case 69665723 : Return "4W2p"
            Case 70713771 : Return "4W3p"
            Case 70714299 : Return "4W4p"
                '
            Case 71237803 : Return "4W1c"
            Case 71238331 : Return "4W2c"
            Case 70189227 : Return "4W3c"
            Case 70189755 : Return "4W4c"
                '
            Case 70714283 : Return "4W1o"
            Case 70713787 : Return "4W2o"
            Case 69665707 : Return "4W3o"
            Case 69665211 : Return "4W4o"
                '
            Case 70189739 : Return "4W1r"
            Case 70189243 : Return "4W2r"
            Case 71238315 : Return "4W3r"
            Case 71237819 : Return "4W4r"
                '
                '
            Case 136773933 : Return "Q1p"
            Case 136774461 : Return "Q2p"
            Case 137822509 : Return "Q3p"
            Case 137823037 : Return "Q4p"
                '
            Case 138346789 : Return "Q1c"
            Case 138347317 : Return "Q2c"
            Case 137298213 : Return "Q3c"
            Case 137298741 : Return "Q4c"
                '
            Case 137822525 : Return "Q1o"
            Case 137823021 : Return "Q2o"
            Case 136773949 : Return "Q3o"
            Case 136774445 : Return "Q4o"
                '
            Case 137298229 : Return "Q1r"
            Case 137298725 : Return "Q2r"
            Case 138346805 : Return "Q3r"
            Case 138347301 : Return "Q4r"
                '
            Case 144900521 : Return "1/2Q1p"
            Case 144901049 : Return "1/2Q2p"
            Case 145949625 : Return "1/2Q3p"
            Case 145949097 : Return "1/2Q4p"
                '
            Case 145424817 : Return "1/2Q1c"
            Case 145425313 : Return "1/2Q2c"
            Case 146473889 : Return "1/2Q3c"
            Case 146473393 : Return "1/2Q4c"
                '
            Case 145949113 : Return "1/2Q1o"
            Case 145949609 : Return "1/2Q2o"
            Case 144901033 : Return "1/2Q3o"
            Case 144900537 : Return "1/2Q4o"
                '
            Case 146473377 : Return "1/2Q1r"
            Case 146473905 : Return "1/2Q2r"
            Case 145425329 : Return "1/2Q3r"
            Case 145424801 : Return "1/2Q4r"
                '
            Case 144900397 : Return "3Q1p"
            Case 144900925 : Return "3Q2p"
            Case 145949501 : Return "3Q3p"
            Case 145948973 : Return "3Q4p"
                '
            Case 145424941 : Return "3Q1c"
            Case 145424445 : Return "3Q2c"
            Case 146473021 : Return "3Q3c"
            Case 146473517 : Return "3Q4c"
                '
                '
            Case 145949485 : Return "3Q1o"
            Case 145948989 : Return "3Q2o"
            Case 144900413 : Return "3Q3o"
            Case 144900909 : Return "3Q4o"
                '
            Case 146473005 : Return "3Q1r"
            Case 146473533 : Return "3Q2r"
            Case 145424957 : Return "3Q3r"
            Case 145424429 : Return "3Q4r"
                '
            Case 136774057 : Return "4Q1p"
            Case 136774585 : Return "4Q2p"
            Case 137822633 : Return "4Q3p"
            Case 137823161 : Return "4Q4p"
                '
            Case 138346665 : Return "4Q1c"
            Case 138347193 : Return "4Q2c"
            Case 137298089 : Return "4Q3c"
            Case 137298617 : Return "4Q4c"
                '
            Case 137823145 : Return "4Q1o"
            Case 137822649 : Return "4Q2o"
            Case 136774569 : Return "4Q3o"
            Case 136774073 : Return "4Q4o"
                '
            Case 137298601 : Return "4Q1r"
            Case 137298105 : Return "4Q2r"
            Case 138347177 : Return "4Q3r"
            Case 138346681 : Return "4Q4r"
        End Select

        ' Any number not listed returns an empty string. Codes come back with lowercase suffixes
        ' and with the prefixes "1/2", "3" or "4", never "0". There are no P entries, so a number
        ' produced for a P code also returns an empty string. Within each letter and prefix block,
        ' the rows run in suffix order p, c, o, r, and each row lists numerals 1 to 4.
        Return ""
    End Function


End Module
