Module QISORTX

    ''' <summary>
    ''' QI4Sort for Int16 keys: Key(1..N) is left in place and AscNext and DescNext (indices 0..N)
    ''' become the chains of QI4Sort. AscNext(0) is the smallest key's index and AscNext(i) the
    ''' index after i; DescNext runs the other way from DescNext(0), the largest; 0 ends both.
    ''' </summary>
    Public Sub QISort(ByVal Key() As Short, ByVal N As Integer, ByRef AscNext() As Integer, ByRef DescNext() As Integer)
        Dim Keys(Math.Max(N, 0)) As Integer
        For I As Integer = 1 To N
            Keys(I) = Key(I)
        Next I
        QI4SORTX.QI4Sort(Keys, N, AscNext, DescNext)
    End Sub

    Public Sub QISort(ByVal Key() As Integer, ByVal N As Integer, ByRef AscNext() As Integer, ByRef DescNext() As Integer)
        QI4SORTX.QI4Sort(Key, N, AscNext, DescNext)
    End Sub

    ''' <summary>
    ''' Puts Values(1..N) into the order of the chain Fptr (from Fptr(0)) that a sort of the same
    ''' count made, as QI4Sort2 does for Integer arrays; the chain itself is not changed.
    ''' </summary>
    Public Sub QISort2(ByRef Values() As Short, ByVal N As Integer, ByRef Fptr() As Integer, ByRef Bptr() As Integer)
        If N <= 1 OrElse Values Is Nothing Then Exit Sub
        Dim Sorted(N) As Short
        Dim P As Integer = Fptr(0)
        For I As Integer = 1 To N
            If P <= 0 OrElse P > N Then Exit Sub
            Sorted(I) = Values(P)
            P = Fptr(P)
        Next I
        Array.Copy(Sorted, 1, Values, 1, N)
    End Sub

End Module
