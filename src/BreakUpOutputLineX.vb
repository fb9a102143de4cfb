Option Explicit On
Option Strict On
''' <summary>
''' Each pass builds one output line: skip leading blanks, jump ahead by the width, then walk back
''' to a break point.
''' </summary>
Module BreakUpOutputLineX
    '-------------------------------------------------------------
    'Positions are 1-based, as in the first character is at position 1
    'Lines are broken after spaces (and optionally commas) to fit exactly to CPL
    '-------------------------------------------------------------
    Public Function BreakUpOutputLine(ByVal PassedStr As String, ByVal Indentation As Integer, ByVal IndentationOffset As Integer, ByVal Cpl As Integer, ByVal OptionMask As Short) As String
        'Indentation is the left indentation level for each line.  IndentationOffset is a number of characters
        '  that the other lines are to be indented WITH RESPECT TO the first line.
        Dim sb As New System.Text.StringBuilder
        Try
            Dim NextComma As Boolean
            Dim Char1 As Integer
            Dim Done As Boolean
            Dim SoFar As Integer
            Dim DontProceed As Boolean
            Dim LenPassedStr, Pos1, Pos4 As Integer
            Dim IndentationCurrent As Integer
            Dim FirstLineFlag As Boolean

            LenPassedStr = PassedStr.Length
            Pos1 = 0
            FirstLineFlag = True
            IndentationCurrent = Indentation
            While Pos1 < LenPassedStr
                Pos4 = Pos1                                                    ' set starting point for this string into found
                DontProceed = True
                ' Characters with codes up to 32 count as blanks. If only blanks remain, Exit Try
                ' ends with the lines already built, so trailing blanks add no line and an
                ' all-blank string gives an empty result.
                While DontProceed                                               'skip any spaces
                    Pos4 = Pos4 + 1
                    If Pos4 > LenPassedStr Then
                        DontProceed = False
                        Exit Try
                    End If
                    If (Asc(PassedStr.Chars(Pos4 - 1))) > 32 Then DontProceed = False
                End While
                ' With Pos4 = 1, Cpl = 20 and Indentation = 4, Pos1 becomes 17. Later lines also
                ' subtract IndentationOffset.
                Pos1 = Pos4 + Cpl - Indentation             'Indentation amount is subtracted off from the total count to account for the indentation
                If Not FirstLineFlag Then
                    Pos1 = Pos1 - IndentationOffset         'do for second and subsequent lines
                End If
                SoFar = Pos1
                Done = False
                If Pos1 >= LenPassedStr Then
                    Pos1 = LenPassedStr
                Else
                    ' The character just past the window is tested first, so a word ending exactly
                    ' at the window edge stays whole.
                    Pos1 = Pos1 + 1
                    NextComma = True
                    While NextComma
                        DontProceed = False
                        Char1 = (Asc(PassedStr.Chars(Pos1 - 1)))
                        If Char1 <= 32 Then
                            DontProceed = True
                        Else
                            ' With bit 1 a comma is also a break point. It stays at the end of the
                            ' line because the trim below only removes blanks.
                            If ((OptionMask And 1) <> 0) AndAlso Char1 = 44 Then
                                DontProceed = True                      '44 is the ASCII code for comma ,
                            End If
                        End If
                        If Not DontProceed AndAlso Not Done Then
                            Pos1 = Pos1 - 1
                            ' Walking back past Pos4 means the window has no break point. The line
                            ' is then cut hard at SoFar and the rest of the word starts the next
                            ' line; bit 8 also shows the cut text.
                            If Pos1 < Pos4 Then
                                Done = True
                                If (OptionMask And 8) <> 0 Then
                                    Dim msg As String = "BreakUpOutputLine: Word too long" & vbCrLf & vbCrLf & "     " & PassedStr.Substring(Pos4 - 1, SoFar - Pos4 + 1)
                                    MyMsgBoxExclamation(msg)
                                End If
                                Pos1 = Pos4
                            End If
                        Else
                            NextComma = False
                        End If
                    End While
                End If
                If Done Then
                    Pos1 = SoFar
                Else
                    ' Drops blanks before the break point; this stops at Pos4 at the latest, since
                    ' that character is non-blank.
                    While (PassedStr.Chars(Pos1 - 1)) <= " "
                        Pos1 = Pos1 - 1
                    End While
                End If
                ' Breaks go only between lines, never after the last one.
                If sb.Length > 0 Then sb.AppendLine()
                If IndentationCurrent > 0 Then
                    sb.Append(Space(IndentationCurrent))
                End If
                sb.Append(PassedStr.Substring(Pos4 - 1, Pos1 - Pos4 + 1))    'string from pos4 to pos1 inclusive
                If FirstLineFlag Then
                    FirstLineFlag = False
                    IndentationCurrent = Indentation + IndentationOffset        'set the indentation the 2nd, 3rd, etc.
                End If
            End While
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        BreakUpOutputLine = sb.ToString
    End Function
End Module
