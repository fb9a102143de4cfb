Module IntArrayRoutX

    ''' <summary>
    ''' Removes elements First to Last of a 1-based list of N elements. The elements after the
    ''' range move down and N drops by the number removed. A range outside 1..N is clipped.
    ''' </summary>
    Public Sub Int16ArrayRemoveRange(ByRef IntArray() As Short, ByRef N As Integer, ByVal First As Integer, ByVal Last As Integer)
        If First < 1 Then First = 1
        If Last > N Then Last = N
        If IntArray Is Nothing OrElse Last < First Then Exit Sub
        Dim Count As Integer = Last - First + 1
        For I As Integer = Last + 1 To N
            IntArray(I - Count) = IntArray(I)
        Next I
        N -= Count
    End Sub

End Module
