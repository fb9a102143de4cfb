Option Strict Off
Option Explicit On
Partial Module PARSROUTX

    ''' <summary>
    ''' Builds the spoken call name from handles HandleArray(1..NHandl). It works on the copy H, so
    ''' the caller's array is never changed. Four reordering passes run first, because the text pass
    ''' below expects each modifier next to the token it governs. The text pass then appends words
    ''' to Result, and a cleanup stage rewrites set phrases. Any exception is reported, and whatever
    ''' Result holds at that point is still returned.
    ''' </summary>
    Function HandleListToCallName(ByRef HandleArray() As Short, ByVal NHandl As Integer) As String

        ' Five extra slots beyond NHandl stay zero. Look-ahead reads such as H(j + 1) on the last
        ' token, or H(j + 2) after a bound check on j + 1, stay in range and see 0 instead of
        ' throwing.
        Dim H(NHandl + 5) As Short
        Dim InGo, Match, NotComp As Boolean
        Dim Temp, CallType As String
        Dim Pos, j, N, Mirror As Integer
        Dim TempH, NewH, SelecH, CurH As Short
        Dim K, SelecStart As Integer
        Dim AddToResult, DoThis As Boolean
        Dim Result As String
        Dim ExtraLetter As String
        Dim ResultStart As String = ""
        Dim ResultEnd As String = ""
        Dim TempString As String = ""
        Dim CallName As String = ""
        Dim Ending As Boolean
        Dim THONRD, MatchSafetyBuffer1, MatchSafetyBuffer2 As Integer
        Result = ""

        Try
            ' An empty or negative count returns "" before any array access.
            If NHandl <= 0 Then
                HandleListToCallName = ""
                Exit Function
            End If

            ' HandleArray is 1-based. Slot 0 is not read.
            For j = 1 To NHandl
                H(j) = HandleArray(j)
            Next j

            'MIRROR REVERSE
            'Swap Mirror last
            j = 0
            Match = False
            ' j stops at NHandl - 1 so that H(j + 1) always exists. After a swap, 679 sits at j +
            ' 1 and is examined again on the next pass. It therefore bubbles right across a run of
            ' F/Y tokens: [679, F1, F2, X] becomes [F1, F2, 679, X]. It stops at a non-F/Y token,
            ' at 1119, or at the end.
            Do While j < NHandl - 1
                j = j + 1
                If H(j) = 679 Then
                    If j = 1 Then
                        CallType = "?"
                    Else
                        CallType = Csds2X.ListDatabase.HandleToCallType(H(j - 1))
                    End If
                    ' A 679 that follows an M-type token keeps its place.
                    If CallType = "M" Then GoTo SkipR
                    NotComp = False
                    TempH = H(j + 1)
                    CallType = Csds2X.ListDatabase.HandleToCallType(TempH)
                    If CallType = "F" Or CallType = "Y" Then
                        Select Case TempH
                            Case 149, 950, 1151
                                NotComp = True
                                ' When 1737 sits three places on, 679 jumps the whole group: [679,
                                ' 149, a, 1737] becomes [149, a, 1737, 679]. The text pass then
                                ' reads 149 with 1737 two places on and writes "Couples". Without
                                ' 1737, 149/950/1151 just swap with 679 like other F/Y tokens.
                                If j + 3 <= NHandl Then
                                    If H(j + 3) = 1737 Then
                                        NotComp = False
                                        H(j) = H(j + 1)
                                        H(j + 1) = H(j + 2)
                                        H(j + 2) = H(j + 3)
                                        H(j + 3) = 679
                                    End If
                                End If
                            Case 1119
                                NotComp = False
                            Case Else
                                NotComp = True
                        End Select
                    End If
                    If NotComp Then
                        H(j + 1) = 679
                        H(j) = TempH
                    End If
                End If
SkipR:
            Loop

            'ANGLE MODIFIER
            'Swap Angle Modifier last
            j = 0
            Match = False
            Do While j < NHandl
                j = j + 1
                TempH = H(j)
                Select Case TempH
                    Case 18, 1631
                        Match = True
                        N = 3
                    Case 1335, 1352, 1353, 1889
                        Match = True
                        N = 4
                End Select
                If Match Then
                    Match = False
                    ' Shifts the N tokens after the modifier left by one and drops the modifier
                    ' behind them. With N = 3, [18, a, b, c, d] becomes [a, b, c, 18, d]. j jumps
                    ' to the modifier's new slot so it is not moved again. Too close to the end,
                    ' it stays where it is.
                    If j + N <= NHandl Then
                        For Pos = j To j + N - 1
                            H(Pos) = H(Pos + 1)
                        Next Pos
                        j = j + N
                        H(j) = TempH
                    End If
                End If
            Loop 'END  j = 0

            'TALL, BEND, HINGE
            'Swap last
            j = 0
            Match = False
            Do While j < NHandl
                j = j + 1
                TempH = H(j)
                Select Case TempH
                    Case 74
                        Match = True
                        Mirror = 1
                    Case 19, 1704
                        Match = True
                        Mirror = 2
                    Case 583, 1447
                        Match = True
                        Mirror = 3
                End Select
                If Match Then
                    Match = False
                    Select Case Mirror
                        Case 1
                            ' 74 moves back one place only when at least two tokens precede it.
                            ' The text pass then prints it as "By" between its neighbours.
                            If j >= 3 Then
                                SwapVariablesX.SwapInt16(H(j - 1), H(j))
                            End If
                        Case 2
                            ' 19/1704 swaps with the next token. j skips past it so that it is not
                            ' swapped again on the next pass.
                            If j + 1 <= NHandl Then
                                SwapVariablesX.SwapInt16(H(j), H(j + 1))
                                j = j + 1
                            End If
                        Case 3
                            ' 583/1447 swaps with the previous token. The text pass then reads it
                            ' first and consumes that token as H(j + 1).
                            If j >= 2 Then
                                SwapVariablesX.SwapInt16(H(j - 1), H(j))
                            End If
                    End Select
                End If
            Loop

            'CIRCULATE TO A WAVE
            'Replace H(j) = 32375 With 719
            NewH = 719 'C/T/ON/N
            SelecH = 32375 'COLON #
            j = 0
            Do While j < NHandl
                j = j + 1
                TempH = H(j)
                If TempH = SelecH Then
                    'Match - now remove extraneous wave stuff
                    SelecStart = j
                    K = SelecStart
                    InGo = True
                    ' Walks K back over the run of I-type tokens before the marker, and over any
                    ' F/Z token preceded by 481, 694, 1884 or 1885, which skips two slots at once.
                    Do While InGo
                        If K <= 1 Then
                            InGo = False
                        Else
                            CallType = Csds2X.ListDatabase.HandleToCallType(H(K - 1))
                            If CallType = "I" Then
                                K = K - 1
                            Else
                                InGo = False
                                If (CallType = "Z" Or CallType = "F") And K - 2 > 0 Then
                                    Select Case H(K - 2)
                                        Case 481, 694, 1884, 1885
                                            InGo = True
                                            K = K - 2
                                    End Select
                                End If
                            End If
                        End If
                    Loop
                    ' Shifts the walked run right by one, overwriting the marker, and puts 719 in
                    ' front: [I1, I2, 32375] becomes [719, I1, I2]. If nothing precedes the marker
                    ' to walk over, it stays in place.
                    If K <> SelecStart Then
                        For Pos = SelecStart To K + 1 Step -1
                            H(Pos) = H(Pos - 1)
                        Next Pos
                        H(K) = NewH
                    End If
                End If
            Loop

            '*** PART 2 BIGGIN - GETS KEY VARIABLES ***
            Select Case H(1)
                ' A leading "Anything" or "ATC" class token adds that word before any other text.
                ' PARSE_MAXLEN_TEXT is compared here as a handle value.
                Case 44, 45, 46, 47, 48, 49, PARSE_MAXLEN_TEXT, 1340, 1672
                    Result = Result & " Anything"
                Case 31, 36, 35, 34, 69, 1350, 1362, 1451, 1522, 1590, 2172
                    Result = Result & " ATC"
            End Select

            'Replace Placement (unnamed on list) in between "["  "]" ...  "FORMATION | ANGLE MODIFIER"
            j = 0
            Do While j < NHandl
                j = j + 1
                TempH = H(j)
                ' CurH keeps the token at the start of this step, because the branches below reuse
                ' TempH for look-ahead. The name lookup at NoMatch and the 977/1101 direction step
                ' both rely on CurH.
                CurH = TempH
                ' Handle 32000 produces no text at all.
                If TempH <> 32000 Then
                    Select Case TempH
                        Case 32350 'OPENING BRACKET
                            Result = Result & " ["
                        Case 32351 'CLOSING BRACKET
                            Result = Result & " ]"
                        Case 32767, 32757, 32753, 32752 'BY
                            Result = Result & " By"
                        Case 32760 'TO
                            Result = Result & " To"
                        Case 32759, 32751 'AND; DOUBLE PRONOUN
                            Result = Result & " And"
                        Case 32766 'THRU
                            Result = Result & " Thru"
                        Case 32763 'UP
                            Result = Result & ""
                        Case 32762, 32761, 32758, 32754
                            Result = Result & " With"
                        Case 32756
                            Result = Result & " Around"
                        Case 1554
                            Result = Result & " 1/4 Tag Formation"
                        Case 1553
                            Result = Result & " 3/4 Tag Formation"
                        Case 1800
                            Result = Result & " Trade By Formation"
                        Case 1463
                            Result = Result & " Basic Swing"
                        Case Else
                            'GO TO H(j), CHECKS FOR MATCH
                            Match = True
                            Temp = ""
                            Select Case H(j)
                                Case 679, 630 'Reverse prefix
                                    'MIRROR, REVERSE
                                    If j >= NHandl Then GoTo NoMatch
                                    TempH = H(j + 1)
                                    Select Case TempH
                                        Case 44, 45, 47, 48, PARSE_MAXLEN_TEXT, 1340, 1672 'Circle by Any
                                            Temp = " Mirror Anything"
                                            Match = False
                                        Case 239, 557, 880, 955, 1750, 1957, 278, 238, 241 'Circler
                                            ' Circler tokens get only the word "Mirror", or
                                            ' "Reverse" for 630. j is not advanced, so the circler
                                            ' prints itself next.
                                            InGo = (H(j) = 630) 'reverse
                                            If InGo Then
                                                Temp = "Reverse"
                                            Else
                                                Temp = "Mirror"
                                            End If
                                            Match = False
                                        Case 85, 87, 91, 109, 110, 113, 137, 139, 156, 203, 204, 217, 218, 219, 225, 226, 270, 371, 374, 422, 624, 625, 648, 649, 674, 686, 708, 729, 730, 768, 770, 793, 806, 808, 809, 816, 933, 1009, 1010, 1011, 1013, 1014, 1015, 1016, 1017, 1305, 1022, 1025, 1027, 1028, 1032, 1033, 1034, 1035, 1036, 1045, 1046, 1047, 1055, 1056, 1057, 1058, 1060, 1078, 1112, 1114, 1115, 1117, 1118, 1119, 1122, 1123, 1125, 1145, 1162, 1163, 1164, 1238, 1245, 1247, 1286, 1287, 1692
                                            ' "Left" is put before the next token, which is not
                                            ' consumed and prints on its own.
                                            Temp = "Left"
                                            Match = False
                                        Case 133 'CHANGE TO ALL 8 LEFT SWING THRU
                                            Temp = "All 8 Left Swing Thru"
                                            Match = False
                                            j = j + 1
                                        Case 529, 530, 550, 1551, 1552
                                            Ending = True
                                            ' After an M-type token the Grand forms are left
                                            ' alone. Match stays True, so the 679/630 name and
                                            ' then the next token print normally.
                                            If j > 1 Then
                                                If Csds2X.ListDatabase.HandleToCallType(H(j - 1)) = "M" Then
                                                    Ending = False
                                                End If
                                            End If
                                            If Ending Then
                                                CallName = Csds2X.ListDatabase.HandleToCallName(TempH)
                                                ReplaceSubstringX.ReplaceSubstring(CallName, "Grand", "Grand Left", 3)
                                                Temp = CallName
                                                Match = False
                                                j = j + 1
                                            End If
                                        Case 531
                                            ' 531 turns into "Grand Left" only when 85 or 109 is
                                            ' two places on. Only 531 itself is consumed.
                                            If j + 2 <= NHandl Then
                                                TempH = H(j + 2)
                                                Select Case TempH
                                                    Case 85, 109
                                                        Ending = True
                                                        If j > 1 Then
                                                            If Csds2X.ListDatabase.HandleToCallType(H(j - 1)) = "M" Then
                                                                Ending = False
                                                            End If
                                                        End If
                                                        If Ending Then
                                                            Temp = "Grand Left"
                                                            Match = False
                                                            j = j + 1
                                                        End If
                                                End Select
                                            End If
                                        Case 594, 595, 602, 603
                                            CallName = Csds2X.ListDatabase.HandleToCallName(TempH)
                                            ReplaceSubstringX.ReplaceSubstring(CallName, "Interlocked", "Interlocked Left", 3)
                                            Temp = CallName
                                            Match = False
                                            j = j + 1
                                        Case 1781
                                            Temp = "First Left, Next Right"
                                            Match = False
                                            j = j + 1
                                    End Select
                                Case 149 'As Couples
                                    If j + 2 <= NHandl Then
                                        TempH = H(j + 2)
                                        If TempH = 1737 Then
                                            Temp = "Couples"
                                            Match = False
                                        End If
                                    End If
                                    If Match Then
                                        Temp = "As Couples"
                                        Match = False
                                    End If
                                Case 2212 '& modifier
                                    If j + 1 < NHandl Then
                                        ' Reads the reordered H, naming the token it consumes. It
                                        ' needs at least two tokens after this one.
                                        Temp = Csds2X.ListDatabase.HandleToCallName(H(j + 1)) & " And"
                                        j = j + 1
                                        Match = False
                                    End If
                                Case 46 '"Like A"
                                    Temp = "Like A"
                                Case 79 '"1 By"
                                    If j >= NHandl Then GoTo NoMatch
                                    If H(j + 1) = 1004 Then
                                        Temp = "1 By"
                                        Match = False
                                    End If
                                Case 1443 'each...
                                    If j >= NHandl Then GoTo NoMatch
                                    TempH = H(j + 1)
                                    Select Case TempH
                                        Case 1597, 1540, 1541, 1542, 1596
                                            Temp = "Each"
                                            Match = False
                                    End Select
                                Case 643 'LINES (sweep lines...)
                                    Temp = "Lines"
                                    Match = False
                                Case 403
                                    ' With 28 next and one of the listed tokens before it, 403 is
                                    ' dropped: Match is cleared and Temp stays empty.
                                    If j <= 1 Or j >= NHandl Then GoTo NoMatch
                                    If H(j + 1) = 28 Then
                                        TempH = H(j - 1)
                                        Select Case TempH
                                            Case 593, 662, 663, 2017, 2033, 2034
                                                Match = False
                                        End Select
                                    End If
                                Case 819 'Replace
                                    Temp = "Replace"
                                    Match = False
                                Case 1336 'Interlace
                                    Temp = "Interlace"
                                    Match = False
                                Case 1883 'Dovetail
                                    Temp = "Dovetail"
                                    Match = False
                                Case 74, 1704
                                    Temp = "By"
                                    Match = False
                                Case 121 'Eight Chain Thru add an Anything
                                    If j >= NHandl Then
                                        Match = False
                                        Temp = "Eight Chain Thru"
                                    Else
                                        TempH = H(j + 1)
                                        CallType = Csds2X.ListDatabase.HandleToCallType(TempH)
                                        ' Before a Z-type token, 121 falls back to its database
                                        ' name.
                                        If CallType <> "Z" Then
                                            Temp = "Eight Chain Thru"
                                            Match = False
                                        End If
                                    End If
                                Case 222 'Lead Right
                                    If j >= NHandl Then GoTo NoMatch
                                    TempH = H(j + 1)
                                    If TempH = 1473 Then 'ROLL LEFT
                                        Temp = "Left Chase"
                                        Match = False
                                        j = j + 1
                                    End If
                                Case 462 'EXPAND THE COLUMN
                                    Temp = "Expand The Column"
                                    Match = False
                                Case 1188 'TRAIL
                                    If j >= NHandl Then GoTo NoMatch
                                    TempH = H(j + 1)
                                    If TempH = 748 Or TempH = 747 Then
                                        Match = False
                                        j = j + 1
                                        CallName = Csds2X.ListDatabase.HandleToCallName(TempH)
                                        ReplaceSubstringX.ReplaceSubstring(CallName, "Peel", "Trail", 2)
                                        Temp = CallName
                                    End If
                                Case 322, 435, 505, 1140, 1171
                                    If j >= NHandl Then GoTo NoMatch
                                    TempH = H(j + 1)
                                    Select Case TempH
                                        Case 30, 31, 32, 33, 34, 40, 54, 68, 1530, 1350, 35, 1522, 52, 1328, 53, 1361, 1645, 1646, 36, 1362, 1590, 2172, 30, 1451, 1521, 1412, 1342, 390, 406, 441, 697
                                            Match = False
                                            Select Case H(j)
                                                Case 505 'FLIP
                                                    Result = Result & " Flip"
                                                Case 322 'CROSS FLIP
                                                    Result = Result & " Cross Flip"
                                                Case 1140 'TAG
                                                    Result = Result & " Tag"
                                                Case 1171 'Track
                                                    Result = Result & " Track"
                                                Case 435 'Double Pass - Pass will not stick together with next token
                                                    Result = Result & " Double Pass"
                                            End Select
                                            ' The last letter of the verb is doubled for Flip,
                                            ' Cross Flip and Tag: "Flip" + "p" + "eroo" gives
                                            ' "Flipperoo", and "Tag" + "g" + "ers" gives
                                            ' "Taggers". Track and Double Pass take the suffix as
                                            ' is. Result is never empty here because a verb was
                                            ' just appended.
                                            If H(j) = 1171 Or H(j) = 435 Then
                                                ExtraLetter = ""
                                            Else
                                                ExtraLetter = Result.Substring(Result.Length - 1)
                                            End If
                                            ' Only 1350 is consumed. After the "ers" forms, and
                                            ' for the other listed tokens, the next token still
                                            ' prints on its own.
                                            Select Case TempH
                                                Case 1350
                                                    j = j + 1
                                                    Result = Result & ExtraLetter & "eroo"
                                                Case 36, 1362, 1590, 2172, 390, 406, 441, 697
                                                    Result = Result & ExtraLetter & "ers"
                                            End Select
                                    End Select
                                Case 226, 334, 610, 656, 998, 1263, 1421, 1981
                                    If j >= NHandl Then GoTo NoMatch
                                    TempH = H(j + 1)
                                    Select Case TempH
                                        Case 1487, 1488, 1489, 1507
                                            Select Case H(j)
                                                Case 656 'LOOP
                                                    Result = Result & " Loop &"
                                                Case 334 'Cross Loop
                                                    Result = Result & " Cross Loop &"
                                                Case 226
                                                    Result = Result & " Chase The"
                                                Case 610
                                                    Result = Result & " Invert The"
                                                Case 1263
                                                    Result = Result & " Vertical"
                                                Case 998
                                                    Result = Result & " Snap The"
                                                Case 1421
                                                    Result = Result & " Circle The"
                                                Case 1981
                                                    Result = Result & " Dixie"
                                            End Select
                                            CallName = Csds2X.ListDatabase.HandleToCallName(TempH)
                                            ' A zero count reads as "0/4 Tag".
                                            If CallName = "0 (number)" Then CallName = "0/4"
                                            Temp = CallName & " Tag"
                                            Match = False
                                            j = j + 1
                                        Case 36, 1362, 1590, 2172, 390, 406, 441, 697
                                            CallName = Csds2X.ListDatabase.HandleToCallName(H(j))
                                            ' The token's name, with parentheses removed and
                                            ' spaces trimmed, takes the "gers" or "geroo" suffix
                                            ' directly.
                                            CallName = RemoveCharX.RemoveExtraSpaces(RemoveParenX.RemoveParentheses(CallName, RemoveParenX.ParenType.NORMAL), 0)
                                            CallName = CallName.TrimEnd()
                                            Temp = CallName & "gers"
                                            Match = False
                                        Case 33, 32, 30, 68, 1530, 1412, 1521
                                            ' Only 226 and 1421 have a short form here. The other
                                            ' tokens keep Match = True and print by name.
                                            Select Case H(j)
                                                Case 226
                                                    Temp = "Chase"
                                                    Match = False
                                                Case 1421
                                                    Temp = "Circle"
                                                    Match = False
                                            End Select
                                        Case 1350
                                            CallName = Csds2X.ListDatabase.HandleToCallName(H(j))
                                            CallName = RemoveCharX.RemoveExtraSpaces(RemoveParenX.RemoveParentheses(CallName, RemoveParenX.ParenType.NORMAL), 0)
                                            CallName = CallName.TrimEnd()
                                            Temp = CallName & "geroo"
                                            j = j + 1
                                            Match = False
                                    End Select
                                Case 583, 1447
                                    ' No bound check is made here. On the last token the read gets
                                    ' the zero padding. The next token is always consumed.
                                    TempH = H(j + 1)
                                    Match = False
                                    j = j + 1
                                    Select Case TempH
                                        Case 562 'THE COMES
                                            Result = Result & " Here Comes"
                                        Case 1002 'SOCK IT TO ME
                                            Result = Result & " Sock It"
                                        Case Else
                                            CallName = Csds2X.ListDatabase.HandleToCallName(TempH)
                                            ' "Circulate" is removed from the consumed name
                                            ' because "To A Wave" or "To A Diamond" follows.
                                            ReplaceSubstringX.ReplaceSubstring(CallName, "Circulate", "", 3)
                                            Result = Result & " " & CallName
                                    End Select
                                    Select Case CurH
                                        Case 583
                                            Temp = "To A Wave"
                                        Case 1447
                                            Temp = "To A Diamond"
                                    End Select
                                Case 1214, 1605, 1657, 1658, 1659, 1660, 2159, 2160, 2166, 2167 'PART 3 - Triple
                                    If j >= NHandl Then GoTo NoMatch
                                    TempH = H(j + 1)
                                    ' Only an F-type token is taken as the formation. Otherwise
                                    ' the multiplier prints by name.
                                    If Csds2X.ListDatabase.HandleToCallType(TempH) <> "F" Then
                                        GoTo NoMatch
                                    End If
                                    Match = False
                                    j = j + 1
                                    Select Case CurH
                                        Case 1214, 1605, 1657
                                            Result = Result & " Triple"
                                        Case 1658, 1659, 1660
                                            Result = Result & " Quadruple"
                                        Case 2159, 2160
                                            Result = Result & " Offset Triple"
                                        Case 2166
                                            Result = Result & " Quintuple"
                                        Case 2167
                                            Result = Result & " Sextuple"
                                    End Select
                                    Select Case TempH
                                        Case 1542 'BOX
                                            Result = Result & " Boxes"
                                        Case 1541 'DIAMOND
                                            Result = Result & " Diamonds"
                                        Case 1540
                                            Result = Result & " Lines"
                                        Case 1596 'COLUMN
                                            Result = Result & " Columns"
                                        Case 1597 'WAVE
                                            Result = Result & " Waves"
                                        Case 1543
                                            Result = Result & " Lines Of 6"
                                        Case 1600
                                            Result = Result & " Single 1/4 Tags"
                                        Case 1865
                                            Result = Result & " Single 3/4 Tags"
                                        Case 1546
                                            Result = Result & " Formations"
                                        Case Else
                                            ' Formations not listed write this placeholder text
                                            ' into the result.
                                            Result = Result & " *ADD FORMATION HERE*"
                                    End Select
                                    Select Case CurH
                                        Case 1214, 1659
                                            Temp = "Working Together"
                                        Case 1605, 1660
                                            Temp = "Working Apart"
                                        Case 1657, 1658, 2160, 2166, 2167
                                            Result = Result & " Working"
                                            ' The direction token is consumed only when it is one
                                            ' of the listed directions.
                                            If j >= NHandl Then GoTo NoMatch
                                            TempH = H(j + 1)
                                            Select Case TempH
                                                Case 1509
                                                    j = j + 1
                                                    Temp = "Forward"
                                                Case 1696
                                                    j = j + 1
                                                    Temp = "Backward"
                                                Case 1470
                                                    j = j + 1
                                                    Temp = "Inward"
                                                Case 1471
                                                    j = j + 1
                                                    Temp = "Outward"
                                            End Select
                                    End Select
                                Case 1413
                                    If j >= NHandl Then GoTo NoMatch
                                    Result = Result & " Grand Working"
                                    Match = False
                                    If j >= NHandl Then GoTo NoMatch
                                    TempH = H(j + 1)
                                    Select Case TempH
                                        Case 1509
                                            j = j + 1
                                            Temp = "Forward"
                                        Case 1696
                                            j = j + 1
                                            Temp = "Backward"
                                    End Select
                                Case 1137, 1449
                                    If j >= NHandl Then GoTo NoMatch
                                    If H(j + 1) = 71 Then
                                        TempH = H(j)
                                        Select Case TempH
                                            Case 1137
                                                Result = Result & " Tag Back To A Wave"
                                            Case 1449
                                                Result = Result & " Vertical Tag Back To A Wave"
                                        End Select
                                        Match = False
                                    End If 'H(j)=71)
                                Case 1692
                                    If j >= NHandl Then GoTo NoMatch
                                    TempH = H(j + 1)
                                    CallType = Csds2X.ListDatabase.HandleToCallType(TempH)
                                    If CallType = "I" Then
                                        CallName = Csds2X.ListDatabase.HandleToCallName(TempH)
                                        ReplaceSubstringX.ReplaceSubstring(CallName, "(s)", "s", 2)
                                        Temp = "Relay The Shadow " & CallName & " Criss Cross It"
                                        Match = False
                                        j = j + 1
                                    End If
                                Case 922, 1851, 1924, 1925
                                    If j >= NHandl Then GoTo NoMatch
                                    TempH = H(j)
                                    Select Case TempH
                                        Case 922, 1851
                                            Result = Result & " Around"
                                        Case 1924, 1925
                                            Result = Result & " Star"
                                    End Select
                                    TempH = H(j + 1)
                                    CallName = Csds2X.ListDatabase.HandleToCallName(TempH)
                                    Select Case H(j)
                                        Case 922
                                            Temp = CallName & " To A Line"
                                        Case 1851
                                            Temp = CallName & " Come Into The Middle"
                                        Case 1924
                                            Temp = CallName & " Less Than Normal"
                                        Case 1925
                                            Temp = CallName & " More Than Normal"
                                    End Select
                                    Match = False
                                    j = j + 1
                                Case 1632
                                    If j >= NHandl Then GoTo NoMatch
                                    TempH = H(j + 1)
                                    CallType = Csds2X.ListDatabase.HandleToCallType(TempH)
                                    If CallType = "I" Then
                                        Result = Result & " Grand Working As"
                                        CallName = Csds2X.ListDatabase.HandleToCallName(TempH)
                                        ReplaceSubstringX.ReplaceSubstring(CallName, "(s)", "s", 2)
                                        Temp = CallName
                                        Match = False
                                        j = j + 1
                                    End If
                                Case 1091, 1092
                                    If j >= NHandl Then GoTo NoMatch
                                    TempH = H(j + 1)
                                    CallType = Csds2X.ListDatabase.HandleToCallType(TempH)
                                    If CallType <> "F" Then
                                        Temp = "Stretched Setup"
                                        Match = False
                                    End If
                                Case 706, 915
                                    If j >= NHandl Then GoTo NoMatch
                                    TempH = H(j + 1)
                                    If TempH = 52 Or TempH = 1328 Or TempH = 53 Or TempH = 1361 Or TempH = 1645 Or TempH = 1646 Then
                                        Match = False
                                        Select Case H(j)
                                            Case 706
                                                Temp = "Open Up"
                                            Case 915
                                                Temp = "Scoot"
                                        End Select
                                    End If
                                Case 986
                                    If j >= NHandl Then GoTo NoMatch
                                    TempH = H(j + 1)
                                    CallName = Csds2X.ListDatabase.HandleToCallName(TempH)
                                    Temp = "Slide " & CallName & " To A Line"
                                    Match = False
                                    j = j + 1
                                Case 2164
                                    If j >= NHandl Then GoTo NoMatch
                                    TempH = H(j + 1)
                                    Select Case TempH
                                        Case 1472, 1473
                                            CallName = Csds2X.ListDatabase.HandleToCallName(TempH)
                                            Temp = "Turn " & CallName & " Single File"
                                            Match = False
                                            j = j + 1
                                    End Select
                                Case 2165
                                    ' Needs two tokens after this one, and both must be 1479/1480.
                                    If j + 1 >= NHandl Then GoTo NoMatch
                                    TempH = H(j + 1)
                                    Dim TempH2 As Short = H(j + 2)
                                    Select Case TempH
                                        Case 1479, 1480
                                            Select Case TempH2
                                                Case 1479, 1480
                                                    Temp = "First Around " & Csds2X.ListDatabase.HandleToCallName(TempH) & " Next Around " & Csds2X.ListDatabase.HandleToCallName(TempH2) & " To A Line"
                                                    Match = False
                                                    j = j + 2
                                            End Select
                                    End Select
                                Case 186
                                    If j >= NHandl Then GoTo NoMatch
                                    TempH = H(j + 1)
                                    If TempH = 1487 Or TempH = 1489 Then
                                        CallName = Csds2X.ListDatabase.HandleToCallName(TempH)
                                        Temp = CallName & " Circle Bring Us Together"
                                        Match = False
                                        j = j + 1
                                    End If
                                Case 2211 'LAST + Formation Member
                                    If j >= NHandl Then GoTo NoMatch
                                    TempH = H(j + 1)
                                    Select Case TempH
                                        Case 1487, 1488, 1489, 1490, 1491, 1492, 1493, 1494, 1495
                                            Temp = "Last"
                                            CallName = Csds2X.ListDatabase.HandleToCallName(TempH)
                                            Temp = Temp & " " & CallName & " Of"
                                            Match = False
                                            j = j + 1
                                    End Select
                                Case 2210 'MIDDLE + Formation Member.
                                    If j >= NHandl Then GoTo NoMatch
                                    TempH = H(j + 1)
                                    Select Case TempH
                                        Case 1487, 1488, 1489, 1490, 1491, 1492, 1493, 1494, 1495
                                            Temp = "Middle"
                                            CallName = Csds2X.ListDatabase.HandleToCallName(TempH)
                                            Temp = Temp & " " & CallName & " Of"
                                            Match = False
                                            j = j + 1
                                    End Select
                                Case 238, 955, 1078, 1957, 2168
                                    If j >= NHandl Then GoTo NoMatch
                                    TempH = H(j + 1)
                                    Select Case TempH
                                        Case 1487, 1488, 1489, 1670 'CIRCLE + FORMATION MEMBER
                                            Select Case H(j)
                                                Case 238
                                                    Result = Result & " Circle"
                                                Case 955, 1957
                                                    Result = Result & " Single Circle"
                                                Case 1078
                                                    Result = Result & " Star"
                                                Case 2168
                                                    Result = Result & " Circle Four"
                                            End Select
                                            CallName = Csds2X.ListDatabase.HandleToCallName(TempH)
                                            Result = Result & " " & CallName
                                            Select Case H(j)
                                                Case 238, 955, 1078
                                                    Temp = "To A Wave"
                                                Case Else
                                                    ' For 1957 and 2168 no trailing phrase is added.
                                                    Temp = ""
                                            End Select
                                            Match = False
                                            j = j + 1
                                    End Select
                                Case 77, 287, 300
                                    If j >= NHandl Then GoTo NoMatch
                                    If H(j) = 287 Then
                                        Result = Result & " Criss Cross"
                                    ElseIf H(j) = 300 Then
                                        Result = Result & " Cross"
                                    End If
                                    Match = False
                                    TempH = H(j + 1)
                                    CallName = Csds2X.ListDatabase.HandleToCallName(TempH)
                                    j = j + 1
                                    Result = Result & " " & CallName
                                    ' The singular is used only when the count token is 1479.
                                    If TempH = 1479 Then Temp = "Step At A Time" Else Temp = "Steps At A Time"
                                Case 1378
                                    ' Needs two following tokens: the text is "X By Y Matrix". The
                                    ' trailing space after "By" is collapsed by the later space
                                    ' cleanup.
                                    If j + 2 <= NHandl Then
                                        TempH = H(j + 1)
                                        CallName = Csds2X.ListDatabase.HandleToCallName(TempH)
                                        Result = Result & " " & CallName & " By "
                                        TempH = H(j + 2)
                                        CallName = Csds2X.ListDatabase.HandleToCallName(TempH)
                                        Temp = CallName & " Matrix"
                                        Match = False
                                        j = j + 2
                                    End If
                                Case 873, 1054
                                    If j <= 1 Then GoTo NoMatch
                                    TempH = H(j - 1)
                                    CallType = Csds2X.ListDatabase.HandleToCallType(TempH)
                                    If CallType = "N" Then
                                        ' After an N-type token, "&" goes before this token's own
                                        ' name.
                                        Temp = "&"
                                    End If
                                Case 171, 742, 952, 1273, 1153  'tap, patch, single bounce, bounce, wave
                                    Match = False
                                    Select Case H(j)
                                        Case 742
                                            Result = Result & " Patch"
                                        Case 171
                                            Result = Result & " Bounce"
                                        Case 952
                                            Result = Result & " Single Bounce"
                                        Case 1153
                                            Result = Result & " Tap"
                                        Case 1273
                                            Result = Result & " Wave"
                                    End Select
                                    ' The verb is already written. As the last token, the branch
                                    ' ends with nothing more added.
                                    If j >= NHandl Then GoTo NoMatch
                                    TempH = H(j + 1)
                                    Select Case TempH
                                        Case 1469
                                        ' 1469 adds nothing and is not consumed.
                                        Case 1467
                                            Temp = "Everybody"
                                            j = j + 1
                                        Case Else
                                            Temp = "The"
                                    End Select
                                Case 299, 1369  'All Cross Tie, Hop
                                    If j >= NHandl Then GoTo NoMatch
                                    Match = False
                                    Result = Result & " Cross"
                                    TempH = H(j + 1)
                                    CallType = Csds2X.ListDatabase.HandleToCallType(TempH)
                                    ' Every consecutive I-type token after the tie/hop is written
                                    ' by name and consumed, up to the end of the list.
                                    Do While CallType = "I"
                                        CallName = Csds2X.ListDatabase.HandleToCallName(TempH)
                                        Result = Result & " " & CallName
                                        j = j + 1
                                        If j < NHandl Then
                                            TempH = H(j + 1)
                                            CallType = Csds2X.ListDatabase.HandleToCallType(TempH)
                                        Else
                                            CallType = "?"
                                        End If
                                    Loop
                                    If CurH = 1369 Then
                                        Temp = "Hop"
                                    ElseIf CurH = 299 Then
                                        Temp = "Tie"
                                    End If
                                Case 605
                                    If j >= NHandl Then GoTo NoMatch
                                    TempH = H(j + 1)
                                    Select Case TempH
                                        Case 604, 592, 594, 595, 602, 603
                                            Match = False
                                            j = j + 1
                                            CallName = Csds2X.ListDatabase.HandleToCallName(TempH)
                                            ReplaceSubstringX.ReplaceSubstring(CallName, "Interlocked", "Interlocked Scoot &", 3)
                                            Temp = CallName
                                    End Select
                                Case 2177
                                    If j >= NHandl Then GoTo NoMatch
                                    Match = False
                                    TempH = H(j + 1)
                                    CallType = Csds2X.ListDatabase.HandleToCallType(TempH)
                                    Select Case TempH
                                        Case 1435
                                            j = j + 1
                                            ' Text is appended with no leading space. If neither
                                            ' 1435 nor 1436 follows, nothing is written for this
                                            ' token.
                                            Result = Result & "Allemande Left Boys Star Girls Promenade"
                                        Case 1436
                                            j = j + 1
                                            Result = Result & "Allemande Left Girls Star Boys Promenade"
                                    End Select
                                Case 1743
                                    If j = 1 Then
                                        Match = False
                                        Temp = "Any Courtesy Turn By"
                                    Else
                                        Match = False
                                        If Csds2X.ListDatabase.HandleToCallType(H(j - 1)) <> "N" Then
                                            Temp = "Any Courtesy Turn By"
                                        Else
                                            Temp = "By"
                                        End If
                                    End If
                                Case 69  'Change "Butterfly To A Diamond" to "Forward Butterfly"
                                    ' Removes a trailing "To A Diamond" (12 characters, compared
                                    ' in upper case) written by the 1447 branch. Match stays True,
                                    ' so 69's own name follows.
                                    If Result.Length > 12 Then
                                        TempString = Result.Substring(Result.Length - 12).ToUpper
                                        If TempString = "TO A DIAMOND" Then
                                            Result = Mid(Result, 1, Result.Length - 12)
                                        End If
                                    End If
                                Case 18, 1335, 1352, 1353, 1631, 1889
                                    ' These angle modifiers were moved behind their tokens by the
                                    ' first pass. Mirror is reused here as a count of spaces to
                                    ' hyphenate: 2 for 18/1631, 3 for the others.
                                    If H(j) = 18 Or H(j) = 1631 Then
                                        Mirror = 2
                                    Else
                                        Mirror = 3
                                    End If
                                    ' The joins are collapsed before parentheses are removed,
                                    ' because they match on the parentheses.
                                    ReplaceSubstringX.ReplaceSubstring(Result, ") By (", "", 2)
                                    ReplaceSubstringX.ReplaceSubstring(Result, ") To (", "", 2)
                                    ReplaceSubstringX.ReplaceSubstring(Result, ") And (", "", 2)
                                    ReplaceSubstringX.ReplaceSubstring(Result, ") For (", "", 2)
                                    Result = RemoveCharX.RemoveExtraSpaces(RemoveParenX.RemoveParentheses(Result, RemoveParenX.ParenType.NORMAL), 0)
                                    Pos = Result.Length
                                    DoThis = True
                                    ' Walks back from the end. The last space is kept, and the
                                    ' next Mirror spaces become hyphens. With Mirror = 2, "X A B
                                    ' C" becomes "X-A-B C". The modifier's own name is appended
                                    ' afterwards.
                                    Do While Pos > 0
                                        If Mid(Result, Pos, 1) = " " Then
                                            If DoThis Then
                                                DoThis = False
                                            Else
                                                Mid(Result, Pos, 1) = "-"
                                                Mirror = Mirror - 1
                                                If Mirror <= 0 Then Pos = 0
                                            End If
                                        End If
                                        Pos = Pos - 1
                                    Loop
                                Case 1943, 1966, 2002, 2018, 2031
                                    If j >= NHandl Then GoTo NoMatch
                                    Select Case H(j)
                                        Case 1943
                                            TempString = "Walk"
                                        Case 1966
                                            TempString = "Cross Walk"
                                        Case 2002
                                            TempString = "Backup"
                                        Case 2018
                                            TempString = "Scoot"
                                        Case 2031
                                            TempString = "Scoot Chain Thru"
                                    End Select
                                    TempH = H(j + 1)
                                    Select Case TempH
                                        Case 1431, 1432, 1435, 1436, 158, 160, 1442
                                            Match = False
                                            j = j + 1
                                            Select Case TempH
                                                Case 1431
                                                    Temp = "Heads " & TempString & " Sides Dodge"
                                                Case 1432
                                                    Temp = "Sides " & TempString & " Heads Dodge"
                                                Case 1435
                                                    Temp = "Boys " & TempString & " Girls Dodge"
                                                Case 1436
                                                    Temp = "Girls " & TempString & " Boys Dodge"
                                                Case 158
                                                    Temp = "Beaus " & TempString & " Belles Dodge"
                                                Case 160
                                                    Temp = "Belles " & TempString & " Beaus Dodge"
                                                Case 1442
                                                    Temp = "Centers " & TempString & " Others Dodge"
                                            End Select
                                    End Select
                                Case 44, 45, 46, 47, 48, 49, PARSE_MAXLEN_TEXT, 1340, 1672
                                    ' "Anything" is added only after a Y- or F-type token. The
                                    ' token's name follows either way.
                                    If j > 1 Then
                                        CallType = Csds2X.ListDatabase.HandleToCallType(H(j - 1))
                                        If CallType = "Y" Or CallType = "F" Then
                                            Result = Result & " Anything"
                                        End If
                                    End If
                                Case Else
                                    ' Turn phrase: 1699/1700, then 1472/1473, then 1703, then
                                    ' 1970/1828. It gives "Turn Partner/Corner <direction> <name>"
                                    ' and consumes all three following tokens.
                                    If j + 3 <= NHandl Then
                                        If H(j) = 1699 Or H(j) = 1700 Then
                                            TempH = H(j + 1)
                                            If TempH = 1472 Or TempH = 1473 Then
                                                If H(j + 2) = 1703 Then
                                                    TempH = H(j + 3)
                                                    Select Case TempH
                                                        Case 1970, 1828
                                                            Result = Result & " Turn"
                                                            If H(j) = 1699 Then
                                                                Result = Result & " Partner"
                                                            ElseIf H(j) = 1700 Then
                                                                Result = Result & " Corner"
                                                            End If
                                                            CallName = Csds2X.ListDatabase.HandleToCallName(H(j + 1))
                                                            Result = Result & " " & CallName
                                                            CallName = Csds2X.ListDatabase.HandleToCallName(H(j + 3))
                                                            Result = Result & " " & CallName
                                                            j = j + 3
                                                            Match = False
                                                    End Select
                                                End If
                                            End If
                                        End If
                                    End If
                                    If Match = True Then
                                        ' An identifier gets "(s)" turned into "s" and is written
                                        ' here only when it stands alone. Before a locator token
                                        ' or another identifier, it falls through to the plain
                                        ' name at NoMatch.
                                        If Csds2X.ListDatabase.HandleToCallType(H(j)) = "I" Then
                                            AddToResult = True
                                            If j < NHandl Then
                                                TempH = H(j + 1)
                                                Select Case TempH
                                                    Case 12 '= " Locator (Pivot) For The Shadow"
                                                        AddToResult = False
                                                    Case 13, 26 '= " Locator (Pivot) For The Outsides"
                                                        AddToResult = False
                                                    Case 573 '= " Locator (Pivot) For The End"
                                                        AddToResult = False
                                                    Case 1547
                                                        AddToResult = False
                                                    Case Else
                                                        If Csds2X.ListDatabase.HandleToCallType(TempH) = "I" Then AddToResult = False
                                                End Select
                                            End If
                                            If AddToResult Then
                                                CallName = Csds2X.ListDatabase.HandleToCallName(H(j))
                                                ReplaceSubstringX.ReplaceSubstring(CallName, "(s)", "s", 2)
                                                Result = Result & " " & CallName
                                                Match = False
                                            End If
                                        End If
                                    End If 'Match=TRUE
                                    If Match = True Then
                                        ' 1433/1434 become "Lead" or "Trailing" only before the
                                        ' listed tokens, which then print on their own. Any other
                                        ' next token gives the plain name.
                                        If H(j) = 1433 Or H(j) = 1434 Then
                                            If j < NHandl Then
                                                TempH = H(j + 1)
                                                Select Case TempH
                                                    Case 1435, 1436, 1441, 1442
                                                        Match = False
                                                        If H(j) = 1433 Then
                                                            Result = Result & " Lead"
                                                        Else
                                                            Result = Result & " Trailing"
                                                        End If
                                                    Case Else
                                                        GoTo NoMatch
                                                End Select
                                            End If
                                        End If
                                    End If
                            End Select 'H(j) = Case
' Every GoTo NoMatch lands here with Temp and Match as they stood. An early exit therefore falls
' back to the plain database name of CurH.
NoMatch:
                            If Temp.Length > 0 Then Result = Result & " " & Temp
                            If Match Then
                                CallName = Csds2X.ListDatabase.HandleToCallName(CurH)
                                Result = Result & " " & CallName
                            End If
                            Select Case CurH
                                Case 977, 1101
                                    ' Direction words are added only when at least two tokens
                                    ' follow.
                                    If j + 2 > NHandl Then Continue Do
                                    TempH = H(j + 1)
                                    Select Case TempH
                                        Case 1472, 1473
                                            j = j + 1
                                            If TempH = 1472 Then Result = Result & " Right" Else Result = Result & " Left"
                                            ' A repeated direction is consumed silently: [977,
                                            ' 1472, 1472] gives "... Right". Two different
                                            ' directions give "... Right And Left".
                                            If H(j + 1) = TempH Then
                                                j = j + 1
                                            Else
                                                TempH = H(j + 1)
                                                Select Case TempH
                                                    Case 1472, 1473
                                                        j = j + 1
                                                        If TempH = 1472 Then Result = Result & " And Right" Else Result = Result & " And Left"
                                                End Select
                                            End If
                                    End Select
                            End Select
                    End Select
                End If
            Loop 'j = 1 to NHandl

            ' These joins must run before RemoveParentheses, since they match on the parentheses.
            ReplaceSubstringX.ReplaceSubstring(Result, ") By (", "", 2)
            ReplaceSubstringX.ReplaceSubstring(Result, ") To (", "", 2)
            ReplaceSubstringX.ReplaceSubstring(Result, ") And (", "", 2)
            ReplaceSubstringX.ReplaceSubstring(Result, ") For (", "", 2)

            Result = RemoveParenX.RemoveParentheses(Result, RemoveParenX.ParenType.NORMAL)
            ' "|" separators become spaces before the category words are stripped.
            ReplaceSubstringX.ReplaceSubstring(Result, "|", " ", 1)
            ReplaceSubstringX.ReplaceSubstring(Result, "IDENTIFIER", "", 1)
            ReplaceSubstringX.ReplaceSubstring(Result, "CONCEPT", "", 1)
            ReplaceSubstringX.ReplaceSubstring(Result, "DIRECTION", "", 1)
            ReplaceSubstringX.ReplaceSubstring(Result, "FORMATION", "", 1)
            ReplaceSubstringX.ReplaceSubstring(Result, "(s)", "s", 2)
            ReplaceSubstringX.ReplaceSubstring(Result, "FORMATION|CONCEPT", "", 1)

            Result = RemoveCharX.RemoveExtraSpaces(Result, 0)
            ReplaceSubstringX.ReplaceSubstring(Result, "Crazy Phantom Phantom", "Crazy Phantom", 3)
            ReplaceSubstringX.ReplaceSubstring(Result, "Centers Girls", "Center Girls", 3)
            ReplaceSubstringX.ReplaceSubstring(Result, "Centers Boys", "Center Boys", 3)
            ReplaceSubstringX.ReplaceSubstring(Result, "Fan Spin", "Fan", 3)
            ReplaceSubstringX.ReplaceSubstring(Result, "Swing Spin Chain", "Swing Chain", 3)
            ReplaceSubstringX.ReplaceSubstring(Result, "Swing Spin Tag", "Swing Tag", 3)
            ReplaceSubstringX.ReplaceSubstring(Result, "Thru And Anything", "And Anything", 3)
            ReplaceSubstringX.ReplaceSubstring(Result, "leaf The Horn", " The Horn", 2)
            ReplaceSubstringX.ReplaceSubstring(Result, "leaf The Wave", " The Wave", 2)
            ReplaceSubstringX.ReplaceSubstring(Result, "Off The Wave", " The Wave", 2)
            ReplaceSubstringX.ReplaceSubstring(Result, "Twin Diamonds", "Diamonds", 2)
            ReplaceSubstringX.ReplaceSubstring(Result, "Star 0", "Don't Turn The Star", 3)
            ' The substitutions above can leave doubled spaces. They are collapsed before hyphen
            ' spacing is tightened.
            Result = RemoveCharX.RemoveExtraSpaces(Result, 0)
            ReplaceSubstringX.ReplaceSubstring(Result, " -", "-", 0)
            ReplaceSubstringX.ReplaceSubstring(Result, "- ", "-", 0)
            ' Runs after the hyphen tightening, which produces the "By-Some" form these patterns
            ' match.
            ReplaceSubstringX.ReplaceSubstring(Result, "By-Some 2", "By 2-Some", 3)
            ReplaceSubstringX.ReplaceSubstring(Result, "By-Some 3", "By 3-Some", 3)
            Result = Result.Replace("[ ", "[").Replace(" ]", "]")

            ' The doubled "Diamond" is collapsed unless one of the Non Center Diamond spellings is
            ' present. InStr returns 0 when the text is not found.
            If InStr(Result, "Diamond Circ") > 0 And
                InStr(Result, "Non Center Diamond Diamond Circ") <= 0 And
                InStr(Result, "Non-Center Diamond Diamond Circ") <= 0 And
                InStr(Result, "Non-Center-Diamond Diamond Circ") <= 0 _
                Then ReplaceSubstringX.ReplaceSubstring(Result, "Diamond Diamond Circ", "Diamond Circ", 2)
            Result = Result.TrimStart

            'Delete the first part of the call if it is contained in the 2nd part of the call...
            'RULE 1: "if A circulate co-er B, delete A"
            Dim TempResult, ResultStart2 As String
            TempResult = Result.ToUpper
            'DO ALL THREE "CIRCULATE"s, "COUNTER ROTATE"s, AND "COUNTER ROTATE 1/4"
            For j = 1 To 3
                Select Case j
                    Case 1
                        'A= "CIRCULATE" W/SPACE
                        ResultStart = "CIRCULATE"
                        TempH = 1
                        THONRD = 9
                    Case 2
                        'A= "COUNTER ROTATE" W/SPACE
                        ResultStart = "COUNTER ROTATE"
                        TempH = 9
                        THONRD = 14
                    Case 3
                        'A= "COUNTER ROTATE 1/4" W/SPACEs
                        ResultStart = "COUNTER ROTATE 1/4"
                        TempH = 9
                        THONRD = 18
                End Select
                If InStr(TempResult, ResultStart) > 0 Then
                    'A FOUND
                    For K = 1 To 9 'LOOP TO SEE IF ANY OF THE 9 WORDS MATCH
                        Select Case K
                            Case 1
                                ResultStart2 = "MOTIVATE"
                            Case 2
                                ResultStart2 = "PERCOLATE"
                            Case 3
                                ResultStart2 = "PERK UP"
                            Case 4
                                ResultStart2 = "CLEAR OUT"
                            Case 5
                                ResultStart2 = "COORDINATE"
                            Case 6
                                'get rid of circulat-y "LIKE A COUPLE UP"
                                If j <> 1 Then ResultStart2 = "LIKE A COUPLE UP"
                            Case 7
                                ResultStart2 = "COVER UP"
                            Case 8
                                ResultStart2 = "STIMULATE"
                            Case 9
                                ResultStart2 = "COOPERATE"
                        End Select
                        ' ToUpper keeps the string length, so a position found in TempResult also
                        ' indexes Result directly. For "Counter Rotate Motivate", Pos = 1. The
                        ' code keeps Mid(Result, 1, 8) = "Counter " and resumes at character 16,
                        ' giving "Counter Motivate".
                        Pos = InStr(TempResult, ResultStart & " " & ResultStart2)
                        If Pos > 0 Then
                            'A IS INSIDE B, by space
                            'THEN, REMOVE A (that, element)
                            MatchSafetyBuffer1 = Pos + TempH - 1
                            MatchSafetyBuffer2 = Pos + THONRD
                            ' "LIKE A " is 7 characters. For "Counter Rotate Like A Couple Up" the
                            ' end cut moves to character 23, leaving "Counter Couple Up".
                            If K = 6 Then MatchSafetyBuffer2 = MatchSafetyBuffer2 + 7
                            If MatchSafetyBuffer1 <= 1 Then
                                ExtraLetter = ""
                            Else
                                ExtraLetter = Mid(Result, 1, MatchSafetyBuffer1 - 1)
                            End If
                            If MatchSafetyBuffer2 >= Result.Length Then
                                ResultEnd = ""
                            Else
                                ResultEnd = Mid(Result, MatchSafetyBuffer2 + 1)
                            End If
                            Result = ExtraLetter & ResultEnd
                            ' The uppercase copy is rebuilt after each deletion so that later
                            ' searches use positions in the shortened text.
                            TempResult = Result.ToUpper
                        End If
                    Next K
                End If

            Next

        Catch ex As Exception
            ' The error is reported and not rethrown, so the partial Result is still returned.
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

        Return Result.Trim()

    End Function

End Module
