Imports System.Text   'Needed for StringBuilder

Module AddLineNumbersX
    Public Function AddLineNumbers(PassedStr As String) As String

        Dim SB As New StringBuilder
        Dim LenIncr As Integer      'Length of a single line ending
        Dim LenStr As Integer       'Length of overall string
        Dim LineNum As Integer      'Overall Line number
        Dim J As Integer
        Dim M As Integer
        Dim NumChars As Integer     'Number of character need to print line number
        Dim NewStart As Integer     'Start of segment following line ending
        Dim S() As String           'Individual lines


        Try
            '
            '
            If String.IsNullOrEmpty(PassedStr) Then
                ' Null or empty input returns an empty string with no numbers.
                AddLineNumbers = String.Empty
                Exit Function
            End If
            'Otherwise process the string
            '
            LenIncr = vbLf.Length
            LenStr = PassedStr.Length
            LineNum = 0
            If LenStr > 0 Then
                NewStart = 1
                ' Counts line feeds (each CrLf pair ends in one), and NewStart ends just past the last one. Any text after it
                ' counts as one more line, so "a"+CrLf+"b" is 2 lines and "a"+CrLf is 1.
                J = InStr(1, PassedStr, vbLf)
                Do While J > 0
                    LineNum += 1
                    NewStart = J + LenIncr        'new starting point
                    J = InStr(J + 1, PassedStr, vbLf)
                Loop
                'If the last character of the string is a line ending, then we
                'already counted the last line.  If not, there are more characters
                'to process.  If so, increment number of lines.
                If NewStart <= LenStr Then
                    LineNum += 1
                End If
            End If
            '
            'Determine number of characters needed to print number of lines
            NumChars = LineNum.ToString.Length
            '
            If LenStr > 0 Then
                'Convert any CrLf pairs to LF characters (do individually instead
                'of throughout string)
                S = FindTok3(PassedStr.Replace(vbCrLf, vbLf), vbLf, 0)
                ' S(0) is skipped, and lines are taken from index 1.
                For M = 1 To S.Length - 1
                    SB.Append(M.ToString.PadLeft(NumChars))
                    SB.Append(":  ")
                    ' AppendLine ends every line with a line break, the last one included.
                    SB.AppendLine(S(M))
                Next M
            End If
        Catch MyException As Exception
            ExceptionRout.ExceptionMessage(MyException, "")
        End Try

        AddLineNumbers = SB.ToString()
    End Function

End Module
