Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports VB_Compatibility
Imports CsdsDbClass


Partial Module MusicX

    Public Sub MusicExtractInfoFromPathname(ByVal FilePathname As String, _
            ByRef YaokoFlag As Boolean, _
            ByRef TitleStr As String, ByRef LabelId As Integer, ByRef LabelNumberStr As String, _
            ByRef Bpm As Integer, _
            ByRef Artist As String, ByRef Album As String, ByRef KeyOf As Integer, _
            ByRef Comments As String, ByRef Track As Integer, _
            ByVal OptionMask As Short)

        Dim RemoveExtraSpacesB1 As Boolean
        Dim FilenameNoExt, KeyOfStr, Str5, Str6, TitleA As String
        Dim x, NumberI, j1, LabelIdX, WordI As Integer
        Dim WordStr() As String
        Dim YaokoLengthX, p1, p2, ListDifficultyLevel As Integer
        Dim MC As Char
        Dim Remove40A As Boolean
        Dim MinorKeyFlag As Boolean
        Dim RetainFlag As Boolean
        Dim RetainTitleFlag As Boolean
        Dim UnknownLabelWord0 As Integer
        Dim WordU As Integer
        Dim Fb6 As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim FbA1 As Boolean
        Dim j0 As Integer
        Dim UnknownLabelWordI As Integer
        Dim UnknownLabelK As Integer
        Dim k0 As Integer = 0
        Dim HyphenX As Integer
        Dim YaokoNumber As Integer
        Dim MsgResult As MsgBoxResult

        TitleStr = String.Empty
        LabelId = 0
        LabelNumberStr = String.Empty
        Bpm = 0
        Artist = String.Empty
        Album = String.Empty
        KeyOf = 0
        Comments = String.Empty
        Track = 0

        RetainTitleFlag = (OptionMask And &H8) <> 0
        RetainFlag = (OptionMask And &H10) <> 0

        Try

            TitleA = FileRoutX.FilenameLessExtensionFromPathname(FilePathname)

            FilenameNoExt = TitleA.Replace("_", " ")

            Call RemoveCharX.RemoveExtraSpaces(FilenameNoExt, 0)

            ' Puts spaces around a run of digits that follows leading capitals, for example
            ' "ABC123Song" becomes "ABC 123 Song". Nothing changes when the digits run to the end
            ' or when no capital comes first.
            If FilenameNoExt.Length > 2 Then
                j0 = 0
                Do While j0 + 1 < FilenameNoExt.Length
                    If FilenameNoExt.Chars(j0) < "A" Or FilenameNoExt.Chars(j0) > "Z" Then Exit Do
                    j0 += 1
                Loop

                If j0 > 0 Then
                    p1 = j0 + 1

                    If IsNumeric(Mid(FilenameNoExt, p1, 1)) Then
                        k0 = p1

                        Do While k0 < FilenameNoExt.Length
                            If Not IsNumeric(Mid(FilenameNoExt, k0 + 1, 1)) Then Exit Do
                            k0 += 1
                        Loop


                        If k0 < FilenameNoExt.Length Then FilenameNoExt = Mid(FilenameNoExt, 1, j0) & " " & _
                                Mid(FilenameNoExt, p1, k0 - p1 + 1) & " " & _
                                Mid(FilenameNoExt, k0 + 1)
                    End If
                End If
            End If


            ' Short prefixes are widened to the full upper-case name before the hyphen and word
            ' tests below. Mid from 3 keeps the separating space; "ESP " is rewritten to itself.
            If FilenameNoExt.StartsWith("BS ") Then
                FilenameNoExt = "BLUESTAR" & Mid(FilenameNoExt, 3)
            ElseIf FilenameNoExt.StartsWith("DR ") Then
                FilenameNoExt = "DANCERANCH" & Mid(FilenameNoExt, 3)
            ElseIf FilenameNoExt.StartsWith("LO ") Then
                FilenameNoExt = "LORE" & Mid(FilenameNoExt, 3)
            ElseIf FilenameNoExt.StartsWith("GR ") Then
                FilenameNoExt = "GRENN" & Mid(FilenameNoExt, 3)
            ElseIf FilenameNoExt.StartsWith("ESP ") Then
                FilenameNoExt = "ESP" & Mid(FilenameNoExt, 4)
            ElseIf FilenameNoExt.StartsWith("SS ") Then
                FilenameNoExt = "SHARPSHOOTER" & Mid(FilenameNoExt, 3)
            ElseIf FilenameNoExt.StartsWith("SD ") Then
                FilenameNoExt = "SHAKEDOWN" & Mid(FilenameNoExt, 3)
            End If

            ' Joins names that contain spaces or hyphens into single tokens, and wraps some names
            ' in " - " so they become hyphen-delimited words of their own.
            Call ReplaceSubstringX.ReplaceSubstring(FilenameNoExt, "- STING ", "-STING-", 2)
            Call ReplaceSubstringX.ReplaceSubstring(FilenameNoExt, "GOLD-N-STAR", "GOLDNSTAR", 2)
            Call ReplaceSubstringX.ReplaceSubstring(FilenameNoExt, "BLUE STAR", "BLUESTAR", 2)
            Call ReplaceSubstringX.ReplaceSubstring(FilenameNoExt, " GP ", " - GP - ", 2)
            Call ReplaceSubstringX.ReplaceSubstring(FilenameNoExt, " ESP ", " - ESP - ", 2)
            Call ReplaceSubstringX.ReplaceSubstring(FilenameNoExt, " Jopat ", " - Jopat - ", 2)

            YaokoFlag = False

            ' NumberI > 0 means a title/label/number layout was found; it stays 0 for a plain
            ' title. Two or more hyphens are taken as "Title-Label-Number" already.
            NumberI = 0
            HyphenX = 0
            For x = 0 To FilenameNoExt.Length - 1
                If FilenameNoExt.Chars(x) = "-" Then HyphenX += 1
            Next x

            If HyphenX >= 2 Then
                NumberI = 1
            Else
                ' Words are read from index 1 up to WordStr.Length - 1, so ListDifficultyLevel is
                ' the word count.
                WordStr = FindTok3X.FindTok3(FilenameNoExt, " ", CaseType.CaseSensitive)
                ListDifficultyLevel = WordStr.Length - 1

                ' "BLUESTAR 123 My Song" becomes "My Song-BLUESTAR-123": the first word must have
                ' no lowercase letters and the second must start with a digit. With a single
                ' hyphen this applies only when the third word is "-" itself.
                If ListDifficultyLevel >= 3 Then
                    If WordStr(1).ToUpper = WordStr(1) And _
                            IsNumeric(Mid(WordStr(2), 1, 1)) Then
                        If HyphenX = 0 Then
                            NumberI = 1
                            Str6 = String.Empty
                            For WordI = 3 To ListDifficultyLevel
                                Str6 = Str6 & " " & WordStr(WordI)
                            Next WordI
                            Str6 = Str6.Trim & "-" & WordStr(1) & "-" & WordStr(2).ToUpper
                            FilenameNoExt = Str6

                        ElseIf WordStr(3) = "-" Then
                            NumberI = 1
                            Str6 = String.Empty
                            For WordI = 4 To ListDifficultyLevel
                                Str6 = Str6 & " " & WordStr(WordI)
                            Next WordI
                            Str6 = Str6.Trim & "-" & WordStr(1) & "-" & WordStr(2).ToUpper
                            FilenameNoExt = Str6
                        End If
                    End If
                End If

                If NumberI <= 0 Then
                    If (WordStr(1).ToUpper = WordStr(1)) AndAlso _
                            Not IsNumeric(Mid(WordStr(1), 1, 1)) Then
                        ' A first word ending in a digit is split at its first digit, so "ABC12"
                        ' followed by "My Song" gives "My Song-ABC-12".
                        If IsNumeric(Mid(WordStr(1), WordStr(1).Length, 1)) Then
                            p1 = 0
                            For x = 0 To WordStr(1).Length - 1
                                If IsNumeric(WordStr(1).Chars(x)) Then
                                    p1 = x + 1
                                    Exit For
                                End If
                            Next x
                            If p1 > 0 Then
                                NumberI = 1
                                Str6 = String.Empty
                                For WordI = 2 To ListDifficultyLevel
                                    Str6 = Str6 & " " & WordStr(WordI)
                                Next WordI
                                Str6 = Str6.Trim & "-" & Mid(WordStr(1), 1, p1 - 1) & "-" & Mid(WordStr(1), p1)
                                FilenameNoExt = Str6
                            End If
                        ElseIf ListDifficultyLevel >= 2 Then
                            p1 = 0
                            For x = 0 To WordStr(2).Length - 1
                                If IsNumeric(WordStr(2).Chars(x)) Then
                                    p1 = x + 1
                                    Exit For
                                End If
                            Next x
                            If p1 > 0 Then
                                NumberI = 1
                                Str6 = String.Empty
                                For WordI = 3 To ListDifficultyLevel
                                    Str6 = Str6 & " " & WordStr(WordI)
                                Next WordI
                                Str6 = Str6.Trim & "-" & WordStr(1) & "-" & WordStr(2)
                                FilenameNoExt = Str6
                            End If
                        End If
                    End If
                End If

                ' Only reached with exactly one hyphen. After the hyphen, capitals followed by
                ' digits ("Song - ABC 123" or "Song-ABC123") get a hyphen before the first digit,
                ' giving "Song-ABC-123". A digit before any capital, or any other character, ends
                ' the scan with no layout found.
                If (NumberI <= 0) AndAlso HyphenX > 0 Then
                    FilenameNoExt = FilenameNoExt.Replace("- ", "-").Replace(" -", "-")
                    p1 = InStr(FilenameNoExt, "-")
                    Fb6 = True
                    FbA1 = False
                    While Fb6
                        If p1 >= FilenameNoExt.Length Then
                            Fb6 = False
                        Else
                            p1 += 1
                            MC = Mid(FilenameNoExt, p1, 1)
                            If (MC >= "A") AndAlso (MC <= "Z") Then
                                FbA1 = True
                            ElseIf MC = " " Then
                                If FbA1 Then
                                    If p1 < FilenameNoExt.Length Then
                                        MC = Mid(FilenameNoExt, p1 + 1, 1)
                                        If (MC >= "0") AndAlso (MC <= "9") Then
                                            ' Removes the space between the letters and the
                                            ' digits; p1 steps back so the digit, now at p1, is
                                            ' examined on the next pass.
                                            FilenameNoExt = Mid(FilenameNoExt, 1, p1 - 1) & Mid(FilenameNoExt, p1 + 1)
                                            p1 -= 1
                                        End If
                                    End If
                                End If
                            ElseIf (MC >= "0") AndAlso (MC <= "9") Then
                                If FbA1 Then
                                    NumberI = 1
                                    Str6 = Mid(FilenameNoExt, 1, p1 - 1) & "-" & Mid(FilenameNoExt, p1)
                                    FilenameNoExt = Str6
                                End If
                                Fb6 = False
                            Else
                                Fb6 = False
                            End If
                        End If
                    End While

                End If
            End If

            ' Detect the Yaoko prefix "00001. " or "00001+A. "
            If FilenameNoExt.Length > 7 Then
                ' "00001. " sets YaokoLengthX to 6 and "00001+A. " to 8, the length up to and
                ' including the dot. Only the five-digit form checks its number, which must be 1
                ' to 99999. NumberI = 3 lets these names past the plain-title exit.
                If Mid(FilenameNoExt, 6, 2) = ". " Then
                    YaokoNumber = NetMisc.ValInt32(Mid(FilenameNoExt, 1, 5))
                    If (YaokoNumber > 0) And (YaokoNumber <= 99999) Then
                        NumberI = 3
                        YaokoFlag = True
                        Comments = "Yaoko " & Mid(FilenameNoExt, 1, 5)
                        YaokoLengthX = 6
                    End If
                ElseIf Mid(FilenameNoExt, 6, 1) = "+" AndAlso _
                        Mid(FilenameNoExt, 8, 2) = ". " Then
                    NumberI = 3
                    YaokoFlag = True
                    Comments = "Yaoko " & Mid(FilenameNoExt, 1, 7)
                    YaokoLengthX = 8
                End If
            End If

            ' With no layout, only TitleStr and possibly YaokoFlag are set; the retain options
            ' still apply after the Try.
            If NumberI <= 0 Then
                TitleStr = FilenameNoExt
                Exit Try
            End If

            ' If "(Vocal)" is in the title move it to the beginning of the title
            p1 = InStr(FilenameNoExt.ToUpper, "(VOCAL)")
            If p1 > 0 Then
                FilenameNoExt = "Vocal-" & FilenameNoExt
                Call ReplaceSubstringX.ReplaceSubstring(FilenameNoExt, "(vocal)", "", 2)
            End If

            ' If "(V)" is in the title move it to the beginning of the title
            p1 = InStr(FilenameNoExt.ToUpper, "(V)")

            If p1 > 0 Then
                FilenameNoExt = "Vocal-" & FilenameNoExt
                Call ReplaceSubstringX.ReplaceSubstring(FilenameNoExt, "(v)", "", 2)
            End If

            ' If (m) or (patter) or (music) is in the title remove it (Makin' N Lovin' (m) - Eddie Rabbitt)
            Call ReplaceSubstringX.ReplaceSubstring(FilenameNoExt, "(m)", "", 2)
            Call ReplaceSubstringX.ReplaceSubstring(FilenameNoExt, "(patter)", "", 2)
            Call ReplaceSubstringX.ReplaceSubstring(FilenameNoExt, "(music)", "", 2)

            Call RemoveCharX.RemoveExtraSpaces(FilenameNoExt, 0)

            FilenameNoExt = FilenameNoExt.Replace(" .", ".")

            RemoveExtraSpacesB1 = False

            ' RemoveExtraSpacesB1 marks names whose label comes first and is space-delimited, so
            ' the space-word lookup below is tried even if the hyphen words found a label.
            If Not YaokoFlag Then
                If FilenameNoExt.StartsWith("DR ") Then
                    FilenameNoExt = "DanceRanch" & Mid(FilenameNoExt, 3)
                    RemoveExtraSpacesB1 = True
                ElseIf FilenameNoExt.StartsWith("BS ") Then
                    FilenameNoExt = "BlueStar" & Mid(FilenameNoExt, 3)
                    RemoveExtraSpacesB1 = True
                ElseIf FilenameNoExt.StartsWith("HH ") Then
                    FilenameNoExt = "HiHat" & Mid(FilenameNoExt, 3)
                    RemoveExtraSpacesB1 = True
                ElseIf FilenameNoExt.StartsWith("LO ") Then
                    FilenameNoExt = "Lore" & Mid(FilenameNoExt, 3)
                    RemoveExtraSpacesB1 = True
                ElseIf FilenameNoExt.StartsWith("ESP ") Then
                    RemoveExtraSpacesB1 = True
                ElseIf FilenameNoExt.StartsWith("GR ") Then
                    FilenameNoExt = "Grenn" & Mid(FilenameNoExt, 3)
                ElseIf FilenameNoExt.StartsWith("SS-") Then
                    ' "SS-12-Song" becomes "Sharpshooter 12-Song", and then its first hyphen
                    ' becomes a space, giving "Sharpshooter 12 Song".
                    FilenameNoExt = "Sharpshooter " & Mid(FilenameNoExt, 4)
                    RemoveExtraSpacesB1 = True
                    p1 = InStr(FilenameNoExt, "-")
                    If p1 > 0 Then
                        Mid(FilenameNoExt, p1, 1) = " "
                    End If
                ElseIf FilenameNoExt.StartsWith("RIV ") Then
                    FilenameNoExt = "Riverboat" & Mid(FilenameNoExt, 4)
                    RemoveExtraSpacesB1 = True
                ElseIf FilenameNoExt.StartsWith("SDB ") Then
                    RemoveExtraSpacesB1 = True
                ElseIf FilenameNoExt.StartsWith("HIP ") Then
                    RemoveExtraSpacesB1 = True
                ElseIf FilenameNoExt.StartsWith("BC ") Then
                    RemoveExtraSpacesB1 = True
                ElseIf FilenameNoExt.StartsWith("CRC ") Then
                    RemoveExtraSpacesB1 = True
                ElseIf FilenameNoExt.StartsWith("LM ") Then
                    RemoveExtraSpacesB1 = True
                ElseIf FilenameNoExt.StartsWith("FT-") Then
                    FilenameNoExt = "FineTune " & Mid(FilenameNoExt, 4)
                    p1 = InStr(FilenameNoExt, "-")
                    If p1 > 0 Then
                        Mid(FilenameNoExt, p1, 1) = " "
                    End If
                    RemoveExtraSpacesB1 = True
                ElseIf FilenameNoExt.StartsWith("GWR-") Then
                    FilenameNoExt = "GoldWing " & Mid(FilenameNoExt, 5)
                    p1 = InStr(FilenameNoExt, "-")
                    If p1 > 0 Then
                        Mid(FilenameNoExt, p1, 1) = " "
                    End If
                    RemoveExtraSpacesB1 = True
                ElseIf FilenameNoExt.StartsWith("CHIC") Then
                    ' Index 4 is the character right after "CHIC", so "CHIC12 Song" becomes "CHIC
                    ' 12 Song".
                    If Char.IsDigit(FilenameNoExt, 4) Then
                        FilenameNoExt = "CHIC " & Mid(FilenameNoExt, 5)
                        RemoveExtraSpacesB1 = True
                    End If
                Else
                    If FilenameNoExt.StartsWith("SD") AndAlso Char.IsDigit(FilenameNoExt, 2) Then
                        FilenameNoExt = "Shakedown " & Mid(FilenameNoExt, 3)
                        RemoveExtraSpacesB1 = True
                    End If
                End If
            End If

            If YaokoFlag Then
                TitleStr = FilenameNoExt

                ' The prefix is blanked with spaces rather than cut, so TitleStr keeps the same
                ' length and positions as FilenameNoExt; the later key, bpm and artist blanking
                ' also works in place for the same reason.
                Mid(TitleStr, 1, YaokoLengthX) = Space(YaokoLengthX)

                ' Extract key (key-D) from " Title (vocal) key-D 100 bpm by Artist"
                p1 = InStr(1, TitleStr, " key-", CompareMethod.Text)
                If p1 > 0 Then
                    p1 += 1
                    ' j1 is the space after the key token. With no space and the token near the
                    ' end, the token runs to the end of the title. The token must be at least five
                    ' characters ("key-" plus a letter).
                    j1 = InStr(p1, TitleStr, " ")
                    If (j1 <= 0) AndAlso (p1 >= TitleStr.Length - 7) Then
                        j1 = TitleStr.Length
                    End If

                    If j1 >= p1 + 4 Then
                        KeyOfStr = Mid(TitleStr, p1, j1 - p1 + 1)
                        MC = Mid(KeyOfStr, 5, 1).ToUpper
                        Remove40A = (InStr(KeyOfStr, "#") > 0)
                        MinorKeyFlag = (InStr(KeyOfStr, "m") > 0)

                        If (MC >= "A") And (MC <= "G") Then
                            ' Worked example of the key code: the letter after "key-" gives A=10,
                            ' B=20 ... G=70, and a "#" anywhere in the token subtracts 1, so
                            ' "key-C#" gives 29. Only a lowercase "m" marks minor, because InStr
                            ' here compares case-sensitively.
                            KeyOf = (Asc(MC) - Asc("A") + 1) * 10
                            If Remove40A Then KeyOf = KeyOf - 1
                        Else
                            ' A letter outside A to G leaves KeyOf at 0 but the token is still
                            ' blanked.
                            MsgBox("Bad KeyOf: " & TitleStr)
                        End If

                        If MinorKeyFlag Then Comments = Comments & " - minor key"

                        Mid(KeyOfStr, 1, 5) = Space(5)

                        KeyOfStr = KeyOfStr.Replace("#", "").Replace("m", "").Trim

                        Mid(TitleStr, p1, j1 - p1 + 1) = Space(j1 - p1 + 1)
                    End If
                End If

                ' Extract Bpm " 100 bpm by Artist"
                p1 = InStr(TitleStr, " bpm")
                If p1 > 4 Then
                    p2 = p1 + 3
                    ' For " 128 bpm", p1 is the space before "bpm", so p1 - 3 is the first tempo
                    ' digit and p2 is the "m"; the seven characters "128 bpm" are blanked. Only a
                    ' three-character tempo is read, and the value is stored times ten (128
                    ' becomes 1280).
                    p1 -= 3

                    Bpm = NetMisc.ValInt16(Mid(TitleStr, p1, 3)) * 10

                    Mid(TitleStr, p1, p2 - p1 + 1) = Space(p2 - p1 + 1)
                Else
                    ' Extract Bpm "100bpm by Artist"
                    p1 = InStr(TitleStr, "bpm")
                    If p1 > 4 Then
                        ' Without the space, p1 is the "b", so p1 - 3 is still the first digit but
                        ' p2 lands one past the "m" and that extra character is blanked too.
                        p2 = p1 + 3
                        p1 -= 3

                        Bpm = NetMisc.ValInt16(Mid(TitleStr, p1, 3)) * 10

                        Mid(TitleStr, p1, p2 - p1 + 1) = Space(p2 - p1 + 1)
                    End If
                End If

                ' Move Artist
                p1 = InStr(TitleStr, " by ")
                If p1 > 0 Then
                    p2 = TitleStr.Length

                    ' Everything from " by " to the end is the artist; the four characters " by "
                    ' are then blanked off the front.
                    Artist = Mid(TitleStr, p1, p2 - p1 + 1)
                    Mid(Artist, 1, 4) = Space(4)

                    Artist = Artist.Trim

                    Mid(TitleStr, p1, p2 - p1 + 1) = Space(p2 - p1 + 1)
                Else
                    TitleStr = TitleStr.Trim

                    p1 = InStr(TitleStr, "(by ")
                    If p1 > 0 Then
                        p2 = TitleStr.Length

                        Artist = Mid(TitleStr, p1, p2 - p1 + 1).Trim
                        Mid(Artist, 1, 3) = Space(3)
                        Artist = Artist.Trim

                        Mid(TitleStr, p1, p2 - p1 + 1) = Space(p2 - p1 + 1)

                        If Artist.Substring(Artist.Length - 1) = ")" Then
                            If Artist.Length = 1 Then
                                Artist = ""
                            Else
                                Artist = Mid(Artist, 1, Artist.Length - 1)
                            End If
                        End If
                    End If
                End If

                TitleStr = RemoveCharX.RemoveExtraSpaces(TitleStr, 0).Trim

                p1 = InStr(FilenameNoExt, ".")
                ' The catalogue number is the prefix before the dot, "00001" or "00001+A", and
                ' only when the first dot is where the prefix ends.
                If p1 = YaokoLengthX Then
                    LabelNumberStr = Mid(FilenameNoExt, 1, YaokoLengthX - 1)
                End If
            Else
                ' These names contain hyphens or spaces that would split them across words in the
                ' hyphen split below.
                Call ReplaceSubstringX.ReplaceSubstring(FilenameNoExt, "4-Bar-B", "4BB", 2)
                Call ReplaceSubstringX.ReplaceSubstring(FilenameNoExt, "Jay-Bar-Kay", "JK", 2)
                Call ReplaceSubstringX.ReplaceSubstring(FilenameNoExt, "Jay-Bar-L", "JL", 2)
                Call ReplaceSubstringX.ReplaceSubstring(FilenameNoExt, "MarLet", "MAR", 2)
                Call ReplaceSubstringX.ReplaceSubstring(FilenameNoExt, "C Bar C", "CBarC", 2)
                Call ReplaceSubstringX.ReplaceSubstring(FilenameNoExt, "Seven C's", "SevenCs", 2)
                Call ReplaceSubstringX.ReplaceSubstring(FilenameNoExt, "SevenSeas", "SevenCs", 2)

                ' Extract Music4 Track Number
                p1 = InStr(1, FilenameNoExt, "-Track", CompareMethod.Text)

                Dim RetainTrackNumberFlag As Boolean = (p1 > 0)

                If RetainTrackNumberFlag Then
                    p2 = p1 + 6
                    Fb6 = True

                    Do While Fb6
                        Fb6 = False
                        If p2 <= FilenameNoExt.Length Then
                            MC = Mid(FilenameNoExt, p2, 1)
                            If (MC >= "0") AndAlso (MC <= "9") Then
                                p2 += 1
                                Fb6 = True
                            End If
                        End If
                    Loop

                    ' p2 now points at the last digit.
                    p2 -= 1

                    If p2 >= p1 + 6 Then
                        Track = NetMisc.ValInt32(Mid(FilenameNoExt, p1 + 6, p1 + 6 + p2 - 1))

                        Str5 = FilenameNoExt.Substring(0, p1 - 1)

                        If p2 >= FilenameNoExt.Length Then
                            Str6 = ""
                        Else
                            Str6 = Mid(FilenameNoExt, p2 + 1)
                        End If

                        FilenameNoExt = Str5 & Str6
                    End If
                End If

                ' Move "-" delimited words from the filename to the TitleStr
                WordStr = FindTok3X.FindTok3(FilenameNoExt, "-", CaseType.CaseSensitive)
                ListDifficultyLevel = WordStr.Length - 1

                ' Handles "Title-ABC123": when the letters before the first digit are a known
                ' label, WordStr is widened to four slots so the label and number become words 2
                ' and 3. KeyOfStr is only scratch here. When every character but the last is a
                ' letter, x ends at Length - 1 and the last character is the one tested.
                If (ListDifficultyLevel = 2) Then
                    Str6 = WordStr(2)

                    If Str6 <> "FH5P2" Then
                        For x = 0 To Str6.Length - 2
                            KeyOfStr = Mid(Str6, x + 1, 1).ToUpper
                            If (KeyOfStr < "A") Or (KeyOfStr > "Z") Then Exit For
                        Next x

                        If x > 0 Then
                            KeyOfStr = Mid(Str6, x + 1, 1)
                            If (KeyOfStr >= "0") And (KeyOfStr <= "9") Then
                                LabelIdX = Csds2X.MusicLabels.NameToLabelId(Mid(Str6, 1, x), "", 1)
                                If LabelIdX > 0 Then
                                    ReDim Preserve WordStr(3)
                                    WordStr(2) = Mid(Str6, 1, x)
                                    WordStr(3) = Mid(Str6, x + 1)
                                    ListDifficultyLevel = 3
                                End If
                            End If
                        End If
                    End If
                End If

                If Not RetainFlag Then
                    ' Look for longest word which is a label name
                    UnknownLabelWord0 = -1
                    UnknownLabelWordI = -1
                    WordU = 1

                    ' WordU is increased before use, so the search starts at word 2. The longest
                    ' matching word wins, ties keep the earlier word, and the search stops once a
                    ' match of five or more characters is found.
                    Do While (WordU < ListDifficultyLevel) And (UnknownLabelWord0 < 5)
                        WordU += 1
                        LabelIdX = Csds2X.MusicLabels.NameToLabelId(WordStr(WordU), FilenameNoExt, OptionMask)

                        If (LabelIdX > 0) AndAlso ((UnknownLabelWord0 = -1) Or _
                                (WordStr(WordU).Length > UnknownLabelWord0)) Then
                            UnknownLabelWordI = WordU
                            LabelId = LabelIdX
                            UnknownLabelWord0 = WordStr(WordU).Length
                        End If

                        ' ELITE is taken only if no other word has matched yet: a following number
                        ' from 101 to 499 picks one label, and one above 999 picks the other.
                        If (UnknownLabelWordI = -1) AndAlso (WordStr(WordU).Length = 5) AndAlso _
                        (WordStr(WordU).ToUpper = "ELITE") AndAlso (WordU < ListDifficultyLevel) Then
                            UnknownLabelK = NetMisc.ValInt16(WordStr(WordU + 1))
                            If (UnknownLabelK > 100) And (UnknownLabelK < 500) Then
                                If (UnknownLabelWord0 = -1) Or (WordStr(WordU).Length > UnknownLabelWord0) Then
                                    UnknownLabelWordI = WordU
                                    LabelId = 238 ' UNIQUE ELITE
                                    UnknownLabelWord0 = WordStr(WordU).Length
                                End If
                            ElseIf (UnknownLabelK > 999) Then
                                If (UnknownLabelWord0 = -1) Or (WordStr(WordU).Length > UnknownLabelWord0) Then
                                    UnknownLabelWordI = WordU
                                    LabelId = 89 ' ELITE
                                    UnknownLabelWord0 = WordStr(WordU).Length
                                End If
                            End If
                        End If
                    Loop

                    ' UnknownLabelWord0 is set only together with UnknownLabelWordI, so it is
                    ' still -1 here and any match on word 1 is taken.
                    If UnknownLabelWordI = -1 Then
                        LabelIdX = Csds2X.MusicLabels.NameToLabelId(WordStr(1), FilenameNoExt, 0)
                        If (LabelIdX > 0) AndAlso ((UnknownLabelWord0 = -1) Or _
                        (WordStr(WordU).Length > UnknownLabelWord0)) Then
                            UnknownLabelWordI = 1
                            LabelId = LabelIdX
                            UnknownLabelWord0 = WordStr(WordU).Length
                        End If
                    End If
                End If

                If Not RetainTitleFlag Then
                    i = UnknownLabelWordI

                    If i <= 0 Then
                        ' With a "-Track" marker, three or more words and no label, the layout is
                        ' read as Title-Artist-Album, and any further words are joined back into
                        ' Album.
                        If RetainTrackNumberFlag And (ListDifficultyLevel >= 3) Then
                            TitleStr = WordStr(1)
                            Artist = WordStr(2)
                            Album = ""
                            For j = 3 To ListDifficultyLevel
                                If j > 3 Then Album = Album & "-"
                                Album = Album & WordStr(j)
                            Next j
                        Else
                            TitleStr = FilenameNoExt
                        End If
                    ElseIf i = 1 Then
                        If ListDifficultyLevel <= 1 Then
                            TitleStr = FilenameNoExt
                        ElseIf ListDifficultyLevel <= 2 Then
                            TitleStr = WordStr(2)
                        Else
                            TitleStr = ""
                            For j = 2 To ListDifficultyLevel - 1
                                If j > 2 Then TitleStr = TitleStr & "-"
                                TitleStr = TitleStr & WordStr(j)
                            Next j
                        End If
                    Else
                        ' "My Song-BLUESTAR-123" gives title "My Song"; the words after the label
                        ' ("123") become LabelNumberStr below.
                        TitleStr = ""
                        For j = 1 To UnknownLabelWordI - 1
                            If j > 1 Then TitleStr = TitleStr & "-"
                            TitleStr = TitleStr & WordStr(j)
                        Next j
                    End If

                    If TitleStr.Length >= 6 Then
                        If TitleStr.StartsWith("vocal-", StringComparison.OrdinalIgnoreCase) Then
                            Call ReplaceSubstringX.ReplaceSubstring(TitleStr, "vocal-", "Vocal - ", 10)
                        End If
                        ' "Vocal Song" becomes "Vocal - Song"; Mid from 7 starts right after
                        ' "Vocal ".
                        If TitleStr.StartsWith("Vocal ", StringComparison.OrdinalIgnoreCase) AndAlso _
                                TitleStr.Length > 6 AndAlso _
                                Mid(TitleStr, 7, 1) <> "-" Then
                            TitleStr = "Vocal - " & Mid(TitleStr, 7)
                        End If
                    End If

                    ' Titles that are all upper case skip the camel-case conversion.
                    If TitleStr.ToUpper <> TitleStr Then
                        TitleStr = CamelCaseRout.ConvertFromCamelCaseRetainUpperTokens(TitleStr).Replace("_ ", "_").Replace("- ", "-")
                    End If

                    TitleStr = RemoveCharX.RemoveExtraSpaces(TitleStr, 0)

                    If TitleStr.StartsWith("' ") Then
                        TitleStr = "'" & Mid(TitleStr, 3)
                    End If

                    TitleStr = TitleStr.Replace("U S A", "USA")
                End If ' If Not RetainTitleFlag Then

                If Not RetainFlag Then
                    If (UnknownLabelWordI > 0) AndAlso (ListDifficultyLevel > UnknownLabelWordI) Then
                        LabelNumberStr = ""
                        For j = UnknownLabelWordI + 1 To ListDifficultyLevel
                            If j > UnknownLabelWordI + 1 Then LabelNumberStr = LabelNumberStr & "-"
                            LabelNumberStr = LabelNumberStr & WordStr(j)
                        Next j
                    End If

                    ' Retries the layout "LABEL number title words", which needs at least three
                    ' space words; this replaces any title and number found from the hyphen words.
                    If (UnknownLabelWordI = -1) Or RemoveExtraSpacesB1 Then
                        WordStr = FindTok3X.FindTok3(FilenameNoExt, " ", CaseType.CaseSensitive)
                        ListDifficultyLevel = WordStr.Length - 1

                        If ListDifficultyLevel >= 3 Then
                            LabelIdX = Csds2X.MusicLabels.NameToLabelId(WordStr(1), FilenameNoExt, 0)
                            If LabelIdX > 0 Then
                                LabelId = LabelIdX
                                LabelNumberStr = WordStr(2)
                                TitleStr = ""
                                For j = 3 To ListDifficultyLevel
                                    If j > 3 Then TitleStr = TitleStr & " "
                                    TitleStr = TitleStr & WordStr(j)
                                Next j
                            End If
                        End If

                        ' The prompt is modal and shown only to admins while the flag is not set.
                        If (LabelId <= 0) AndAlso USERROUTX.UserIsAdmin() AndAlso Not MpEditDbDisableUnknownLabelMessageFlag Then
                            Str6 = FilenameNoExt
                            MsgResult = MyMsgBox2X.MyMsgBox2Checkbox(Str6, MsgBoxStyle.OkOnly, "NORLENIA - Unknown label", "Do not show this prompt again", MpEditDbDisableUnknownLabelMessageFlag, MyMsgBox2X.MMB2.NONE, 2, 0, 0, "", "", "")
                            NetMisc.DoEvents()
                        End If
                    End If

                    ' For label 13, "HD123" becomes "HD-123"; "HD" alone or "HD-..." is left as
                    ' is.
                    If (LabelId = 13) AndAlso (Mid(LabelNumberStr, 1, 2) = "HD") AndAlso _
                        (LabelNumberStr.Length > 2) AndAlso (Mid(LabelNumberStr, 3, 1) <> "-") Then
                        LabelNumberStr = "HD-" & Mid(LabelNumberStr, 3)
                    End If
                End If ' If Not RetainFlag Then

                If (TitleStr.Length > 1) AndAlso (Mid(TitleStr, 1, 1) = "-") Then
                    TitleStr = Mid(TitleStr, 2).Trim
                End If
            End If

            TitleStr = TitleStr.Replace("_", " ")

            ' "Rock&Roll(Live)" becomes "Rock & Roll (Live)": spaces are added around "&" and
            ' before "(" and "#", runs of spaces collapse, and padding inside the brackets is
            ' removed.
            TitleStr = RemoveCharX.RemoveExtraSpaces(TitleStr.Replace("&", " & "). _
                                               Replace("(", " ("). _
                                               Replace("#", " #").Trim, 0). _
                Replace("( ", "(").Replace(" )", ")")

            LabelNumberStr = RemoveCharX.RemoveExtraSpaces(RemoveParenX.RemoveParentheses(LabelNumberStr.Replace("(", " ("), _
                    RemoveParenX.ParenType.NORMAL), 0).Trim

            ' Only the first space-delimited token is kept, so "123 extra" becomes "123".
            p1 = InStr(LabelNumberStr, " ")
            If p1 > 1 Then LabelNumberStr = Mid(LabelNumberStr, 1, p1 - 1)

            ' Move "Vocal" in "Natasha vocal" to the front of TitleStr
            p1 = InStr(TitleStr, " vocal", CompareMethod.Text)
            ' p1 = Length - 5 means " vocal" ends the title: in "Natasha vocal" (13 characters) it
            ' starts at 8. The checks below use the same end-of-title test.
            If (p1 > 0) AndAlso (p1 = TitleStr.Length - 5) Then TitleStr = "Vocal - " & Mid(TitleStr, 1, p1 - 1)

            p1 = InStr(TitleStr, " (vocal)", CompareMethod.Text)
            If (p1 > 0) AndAlso (p1 = TitleStr.Length - 7) Then TitleStr = "Vocal - " & Mid(TitleStr, 1, p1 - 1)

            p1 = InStr(TitleStr, " (v)", CompareMethod.Text)
            If (p1 > 0) AndAlso (p1 = TitleStr.Length - 3) Then TitleStr = "Vocal - " & Mid(TitleStr, 1, p1 - 1)

            p1 = InStr(TitleStr, " (w voc)", CompareMethod.Text)
            If (p1 > 0) AndAlso (p1 = TitleStr.Length - 7) Then TitleStr = "Vocal - " & Mid(TitleStr, 1, p1 - 1)

            ' A trailing V in either case marks a vocal version and is moved off the number, so
            ' "123V" becomes "123". A lone "V" is kept.
            If LabelNumberStr.Length > 1 Then
                Select Case LabelNumberStr(LabelNumberStr.Length - 1).ToString.ToUpper
                    Case "V"
                        TitleStr = "Vocal - " & TitleStr
                        LabelNumberStr = Mid(LabelNumberStr, 1, LabelNumberStr.Length - 1)
                End Select
            End If

            LabelNumberStr = LabelNumberStr.Trim

            ' Replace "GSWM" at the end of "G-S0101-GSWM" with "G-S0101"
            p1 = InStr(LabelNumberStr, "GSWM")
            ' The GSWM test must run before the SWM test; in the other order a "GSWM" ending would
            ' lose only "SWM" and leave a stray "G".
            If p1 > 1 Then
                If p1 = LabelNumberStr.Length - 3 Then
                    LabelNumberStr = Mid(LabelNumberStr, 1, LabelNumberStr.Length - 4)
                    If LabelNumberStr.EndsWith("-") Then LabelNumberStr = Mid(LabelNumberStr, 1, LabelNumberStr.Length - 1)
                End If
            End If

            ' Replace "SWM" at the end of "MMF-MN105-SWM" with "MMF-MN105"
            p1 = InStr(LabelNumberStr, "SWM")
            If p1 > 1 Then
                If p1 = LabelNumberStr.Length - 2 Then
                    LabelNumberStr = Mid(LabelNumberStr, 1, LabelNumberStr.Length - 3)
                    If LabelNumberStr.EndsWith("-") Then LabelNumberStr = Mid(LabelNumberStr, 1, LabelNumberStr.Length - 1)
                End If
            End If

            If (TitleStr.Length > 1) AndAlso (Mid(TitleStr, TitleStr.Length, 1) = "-") Then
                TitleStr = Mid(TitleStr, 1, TitleStr.Length - 1).Trim
            End If

            ' Earlier steps can leave "Vocal -Song"; a space is forced in and any double space is
            ' collapsed next.
            TitleStr = TitleStr.Replace("Vocal -", "Vocal - ")

            TitleStr = RemoveCharX.RemoveExtraSpaces(TitleStr, 0)

        Catch ex As Exception
            ' The error is reported and the outputs keep whatever values they had reached, so a
            ' partial result can be returned.
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

        ' Runs even after an exception. The retained title is the raw file name, with its
        ' underscores not replaced.
        If RetainTitleFlag Then TitleStr = FileRoutX.FilenameLessExtensionFromPathname(FilePathname)
        ' The label outputs are cleared even though the label search was already skipped for this
        ' option.
        If RetainFlag Then
            LabelId = 0
            LabelNumberStr = String.Empty
        End If

    End Sub

End Module
