Module QSSORT2X

    ''' <summary>
    ''' Puts Values(1..N) into the order of the chain Fptr (from Fptr(0)) that a sort of the same
    ''' count made, as QI4Sort2 does for Integer arrays; the chain itself is not changed. Parallel
    ''' arrays reordered with the same chain stay paired.
    ''' </summary>
    Public Sub QSSort2(ByRef Values() As String, ByVal N As Integer, ByRef Fptr() As Integer, ByRef Bptr() As Integer)
        If N <= 1 OrElse Values Is Nothing Then Exit Sub
        Dim Sorted(N) As String
        Dim P As Integer = Fptr(0)
        For I As Integer = 1 To N
            If P <= 0 OrElse P > N Then Exit Sub
            Sorted(I) = Values(P)
            P = Fptr(P)
        Next I
        Array.Copy(Sorted, 1, Values, 1, N)
    End Sub

End Module
