Option Strict Off
Option Explicit On

Module DanceViewHighlightLineX

    Public Sub DanceViewHighlightLine(ByRef RichTextBox1 As System.Windows.Forms.RichTextBox, _
                               ByVal LineToHighlight As Integer, _
                               ByRef HighlightedLine As Integer)

        ' highlights requested line, and returns actual line number highlighted
        ' works only for dance view
        'do not call this routine directly if there is a chance the call stack will come back here

        Dim Blanks As Boolean
        Dim CharPos As Integer
        Dim Cnt As Integer
        Dim CueLen As Integer
        Dim CueLine As String
        Dim CueText As String
        Dim FirstChar As Integer
        Dim HighlightLength As Integer
        Dim Lines() As String
        Dim Txt As String
        Dim VisBottom As Integer
        Dim VisTop As Integer

        Try

            If RichTextBox1 Is Nothing Then Exit Sub

            If RichTextBox1.IsDisposed Then Exit Sub

            With RichTextBox1
                RtfUpdateBegin(.Handle)

                If LineToHighlight <= 1 Then
                    ' required in case starting from highlight popup previous line item
                    ' otherwise screen does not scroll back to top
                    RtfScrollToTop(RichTextBox1)
                End If

                ' get two lines of text, look for sequence and figure out cue line
                Txt = .Text

                ' does an admin line exist at start
                Cnt = Txt.Length
                ' InStr is 1-based and Chars is 0-based, so the scan begins just after Chr(1) and
                ' skips spaces and control characters. The result is also the base offset of the
                ' selection.
                FirstChar = InStr(Txt, Chr(1))

                Do While FirstChar < Cnt
                    ' skip past admin line
                    If (Asc(Txt.Chars(FirstChar))) > 32 Then
                        Exit Do
                    Else
                        FirstChar += 1
                    End If
                Loop

                If FirstChar > 0 Then
                    If FirstChar = Cnt Then
                        Txt = String.Empty
                    Else
                        Txt = Mid(Txt, FirstChar + 1)
                    End If
                End If

                ' sometimes dance and figure do not start on new line
                ' hence dance text does not contain correct lines
                ' so must join actual text lines and split by new cue lines
                ' join up all lines until next line starts with a number
                Lines = Split(Txt, Chr(10), , CompareMethod.Binary)
                Cnt = Lines.Length

                If Cnt > 0 Then
                    ' A final "." line is not counted as a call.
                    If Lines(Cnt - 1) = "." Then
                        Cnt -= 1
                    End If
                End If

                Dim CntX As Integer = Cnt
                ' Walking backwards, a line that is at most one character long or whose second
                ' character is a space or control character is appended to the line before it,
                ' keeping the Chr(10), and later lines shift down. For example, "12 A", "   B",
                ' "13 C" becomes "12 A" & Chr(10) & "   B", then "13 C". The first line is never
                ' merged.
                Do While CntX > 1
                    Blanks = False
                    If Lines(CntX - 1).Length <= 1 Then
                        Blanks = True
                    Else
                        If (Asc(Lines(CntX - 1).Chars(1))) <= 32 Then
                            Blanks = True
                        End If
                    End If
                    If Blanks Then
                        Lines(CntX - 1 - 1) += (Chr(10) & Lines(CntX - 1))
                        Cnt -= 1
                        For J As Integer = CntX To Cnt
                            Lines(J - 1) = Lines(J)
                        Next
                    End If
                    CntX -= 1
                Loop

                ' Keeps the reported line within 1 to Cnt.
                If LineToHighlight <= 0 Then
                    HighlightedLine = 1
                ElseIf LineToHighlight > Cnt Then
                    HighlightedLine = Cnt
                Else
                    HighlightedLine = LineToHighlight
                End If

                For Cnt = 1 To HighlightedLine - 1
                    FirstChar = FirstChar + Lines(Cnt - 1).Length + Chr(10).ToString.Length
                Next Cnt


                ' loop back from end until find end of cue line
                HighlightLength = (Lines(HighlightedLine - 1).Length) - 1
                If HighlightLength < 0 Then HighlightLength = 0
                CueLen = HighlightLength
                CueText = Lines(HighlightedLine - 1)

                ' due to different line feed for dance lines
                ' can find a blank line and dance returns at the end
                Dim CueLines As String()
                CueLines = Split(CueText, Chr(10), , CompareMethod.Binary)
                Cnt = CueLines.Length - 1
                Do While Cnt > 0
                    If CueLines(Cnt).Trim.Length <= 0 Then
                        CueLen -= (CueLines(Cnt).Length + Chr(10).ToString.Length)
                        Cnt -= 1
                    Else
                        ' only does this test if text exists
                        If Not SdFormationText(CueLines(Cnt)) Then
                            Exit Do
                        Else
                            CueLen -= (CueLines(Cnt).Length + Chr(10).ToString.Length)
                            Cnt -= 1
                        End If
                    End If
                Loop


                ' scroll to left because when a figure is selected at bottom of screen
                ' selectionstart would go need to scroll screen beyond automatic scroll when text selected
                ' (and does not go who knows why). This way when text selected the screen scrolls automatically
                RtfScrollFarLeft(RichTextBox1)

                .SelectionStart = 0     ' coz requested top if page 1
                .SelectionStart = FirstChar
                .SelectionLength = CueLen

                ' if found item at bottom of screen or further down the screen, scroll until found item visible
                ' in case it is at bottom of screen just not fully visible, so go down 4 lines from visible bottom
                VisBottom = RtfGetBottomLine(RichTextBox1)
                ' This is the line holding the end of the cue, not its start.
                VisTop = .GetLineFromCharIndex(FirstChar + HighlightLength)
                Dim VisScroll As Integer = .GetLineFromCharIndex(RichTextBox1.TextLength - 1)

                ' Only when the cue end is within 4 lines of the visible bottom. It scrolls the
                ' smaller of 4 and the lines left below, so if the last line is 100 and the bottom
                ' is 97, it scrolls 3.
                If VisBottom - VisTop <= 4 Then
                    ' scroll only 4 lines from visible bottom
                    ' or scroll to last line if not enough lines for so go down 4 lines
                    VisScroll -= VisBottom
                    If VisScroll > 4 Then VisScroll = 4
                    If VisScroll > 0 Then RtfScrollByLineCount(RichTextBox1, VisScroll)
                End If

                .HideSelection = False ' so highlights when lose focus
                RtfUpdateEnd(.Handle)
                .Refresh()
            End With

        Catch SysExcept As Exception
            ' Error 5 is ignored silently.
            If Err.Number <> 5 Then
                ExceptionMessage(SysExcept, String.Empty)
            End If
            If RichTextBox1 IsNot Nothing AndAlso Not RichTextBox1.IsDisposed Then
                RtfUpdateEnd(RichTextBox1.Handle)
            End If
        End Try

    End Sub
End Module
