Module QRSORTX

    ''' <summary>
    ''' QISort for real keys: Key(1) to Key(N) are left in place and the ascending and descending
    ''' chains come back in AscNext and DescNext, each starting at index 0 and ending at 0.
    ''' </summary>
    Public Sub QRSort(ByVal Key() As Single, ByVal N As Integer, ByRef AscNext() As Integer, ByRef DescNext() As Integer)
        Dim Keys(N) As Double
        For I As Integer = 1 To N
            Keys(I) = Key(I)
        Next I
        QISORTX.SortChains(Keys, N, AscNext, DescNext)
    End Sub

End Module
