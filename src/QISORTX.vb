Module QISORTX

    ''' <summary>
    ''' Sorts the keys Key(1) to Key(N) without moving them. The order comes back as two chains
    ''' through the indices 1..N, with 0 as both head and end: AscNext(0) is the index of the
    ''' smallest key and AscNext(i) the index after i in ascending order; DescNext runs the
    ''' other way, from DescNext(0), the largest. Equal keys keep their index order (ascending).
    ''' </summary>
    Public Sub QISort(ByVal Key() As Short, ByVal N As Integer, ByRef AscNext() As Integer, ByRef DescNext() As Integer)
        Dim Keys(N) As Double
        For I As Integer = 1 To N
            Keys(I) = Key(I)
        Next I
        SortChains(Keys, N, AscNext, DescNext)
    End Sub

    Public Sub QISort(ByVal Key() As Integer, ByVal N As Integer, ByRef AscNext() As Integer, ByRef DescNext() As Integer)
        Dim Keys(N) As Double
        For I As Integer = 1 To N
            Keys(I) = Key(I)
        Next I
        SortChains(Keys, N, AscNext, DescNext)
    End Sub

    ''' <summary>
    ''' Builds the two chains described at QISort for Keys(1..N).
    ''' </summary>
    Friend Sub SortChains(ByVal Keys() As Double, ByVal N As Integer, ByRef AscNext() As Integer, ByRef DescNext() As Integer)
        If N < 0 Then N = 0
        If AscNext Is Nothing OrElse AscNext.Length < N + 1 Then ReDim Preserve AscNext(N)
        If DescNext Is Nothing OrElse DescNext.Length < N + 1 Then ReDim Preserve DescNext(N)
        Dim Order As New List(Of Integer)
        For I As Integer = 1 To N
            Order.Add(I)
        Next I
        ' A stable sort: equal keys stay in index order.
        Dim Sorted As List(Of Integer) = Order.OrderBy(Function(I) Keys(I)).ToList
        Dim Prev As Integer = 0
        For Each I As Integer In Sorted
            AscNext(Prev) = I
            DescNext(I) = Prev
            Prev = I
        Next
        AscNext(Prev) = 0
        DescNext(0) = Prev
    End Sub

End Module
