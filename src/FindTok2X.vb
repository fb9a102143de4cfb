Module FindTok2X

    ''' <summary>
    ''' Finds the words of AStr, a word being a run of characters not in Delimiters. NWords gets
    ''' the count (at most MaxWords); FirstColArray(i) and LastColArray(i) get the 1-based first
    ''' and last column of word i. OptionMask 64 is the usual value: runs of delimiters separate
    ''' words once.
    ''' </summary>
    Public Sub FindTok2(ByVal AStr As String, ByRef NWords As Integer, ByVal MaxWords As Integer, ByRef FirstColArray() As Integer, ByRef LastColArray() As Integer, ByVal Delimiters As String, ByVal OptionMask As Integer)
        Dim I As Integer
        Dim InWord As Boolean = False
        NWords = 0
        If AStr Is Nothing Then Exit Sub
        For I = 1 To AStr.Length
            If Delimiters.IndexOf(AStr.Chars(I - 1)) >= 0 Then
                InWord = False
            ElseIf Not InWord Then
                If NWords >= MaxWords Then Exit Sub
                InWord = True
                NWords = NWords + 1
                FirstColArray(NWords) = I
                LastColArray(NWords) = I
            Else
                LastColArray(NWords) = I
            End If
        Next I
    End Sub

End Module
