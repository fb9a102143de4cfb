Module FIRSTCHRX

    ''' <summary>
    ''' Column (1-based) of the first character that is not a space or a tab. A line with no such
    ''' character gives its length plus one, so an empty line gives 1. Callers read 1 as text
    ''' starting at column 1 and larger values as an indented line.
    ''' </summary>
    Public Function FirstTextChar(ByVal TextLine As String) As Integer
        Dim I As Integer
        If TextLine Is Nothing Then Return 1
        For I = 1 To TextLine.Length
            Select Case TextLine.Chars(I - 1)
                Case " "c, ControlChars.Tab
                Case Else
                    Return I
            End Select
        Next I
        Return TextLine.Length + 1
    End Function

End Module
