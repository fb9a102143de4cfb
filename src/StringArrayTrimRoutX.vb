Module StringArrayTrimRoutX

    ''' <summary>
    ''' Removes the blank lines (empty or spaces only) from the 1-based lines 1..N of TextLine,
    ''' keeping the order of the rest, and sets N to the number left.
    ''' </summary>
    Public Sub StringArrayRemoveBlankLines(ByRef TextLine() As String, ByRef N As Integer)
        If TextLine Is Nothing Then N = 0 : Exit Sub
        Dim J As Integer = 0
        For I As Integer = 1 To Math.Min(N, TextLine.Length - 1)
            If Not String.IsNullOrEmpty(TextLine(I)) AndAlso TextLine(I).Trim.Length > 0 Then
                J += 1
                TextLine(J) = TextLine(I)
            End If
        Next I
        For I As Integer = J + 1 To Math.Min(N, TextLine.Length - 1)
            TextLine(I) = String.Empty
        Next I
        N = J
    End Sub

    ''' <summary>
    ''' Removes the blank lines at the start and at the end of the 1-based lines 1..N of TextLine;
    ''' blank lines between text lines stay. N is set to the number left.
    ''' </summary>
    Public Sub StringArrayTrimBlankLines(ByRef TextLine() As String, ByRef N As Integer)
        If TextLine Is Nothing Then N = 0 : Exit Sub
        N = Math.Min(N, TextLine.Length - 1)
        Do While N > 0 AndAlso If(TextLine(N), "").Trim.Length = 0
            N -= 1
        Loop
        Dim First As Integer = 1
        Do While First <= N AndAlso If(TextLine(First), "").Trim.Length = 0
            First += 1
        Loop
        If First = 1 Then Exit Sub
        For I As Integer = First To N
            TextLine(I - First + 1) = TextLine(I)
        Next I
        N -= First - 1
    End Sub

End Module
