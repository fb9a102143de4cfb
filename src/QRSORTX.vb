Module QRSORTX

    ''' <summary>
    ''' The sort of QI4Sort for real keys: Key(1..N) is left in place and AscNext and DescNext
    ''' (indices 0..N) become the ascending and descending chains, each starting at index 0 and
    ''' ending at 0. Equal keys keep their index order.
    ''' </summary>
    Public Sub QRSort(ByVal Key() As Single, ByVal N As Integer, ByRef AscNext() As Integer, ByRef DescNext() As Integer)
        If N < 0 Then N = 0
        If AscNext Is Nothing OrElse AscNext.Length < N + 1 Then ReDim Preserve AscNext(N)
        If DescNext Is Nothing OrElse DescNext.Length < N + 1 Then ReDim Preserve DescNext(N)
        Dim Prev As Integer = 0
        For Each I As Integer In Enumerable.Range(1, N).OrderBy(Function(K) Key(K))
            AscNext(Prev) = I
            DescNext(I) = Prev
            Prev = I
        Next
        AscNext(Prev) = 0
        DescNext(0) = Prev
    End Sub

End Module
