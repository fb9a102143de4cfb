Module ArraySearchX

    ''' <summary>
    ''' Index of the first element from Lo to Hi that equals Value, or -1 when none does.
    ''' </summary>
    Public Function IndexOfValueInInt32Array(ByVal Value As Integer, ByVal IntArray() As Integer, ByVal Lo As Integer, ByVal Hi As Integer) As Integer
        If IntArray Is Nothing Then Return -1
        If Hi > IntArray.Length - 1 Then Hi = IntArray.Length - 1
        For I As Integer = Math.Max(Lo, 0) To Hi
            If IntArray(I) = Value Then Return I
        Next I
        Return -1
    End Function

    Public Function IndexOfValueInInt16Array(ByVal Value As Short, ByVal IntArray() As Short, ByVal Lo As Integer, ByVal Hi As Integer) As Integer
        If IntArray Is Nothing Then Return -1
        If Hi > IntArray.Length - 1 Then Hi = IntArray.Length - 1
        For I As Integer = Math.Max(Lo, 0) To Hi
            If IntArray(I) = Value Then Return I
        Next I
        Return -1
    End Function

    ''' <summary>
    ''' Index of the first element from Lo to Hi that equals Value, or -1. OptionMask 1 compares
    ''' without regard to case.
    ''' </summary>
    Public Function IndexOfValueInStringArray(ByVal Value As String, ByVal StrArray() As String, ByVal Lo As Integer, ByVal Hi As Integer, ByVal OptionMask As Integer) As Integer
        If StrArray Is Nothing Then Return -1
        Dim Cmp As StringComparison = If((OptionMask And 1) <> 0, StringComparison.OrdinalIgnoreCase, StringComparison.Ordinal)
        If Hi > StrArray.Length - 1 Then Hi = StrArray.Length - 1
        For I As Integer = Math.Max(Lo, 0) To Hi
            If String.Equals(If(StrArray(I), ""), If(Value, ""), Cmp) Then Return I
        Next I
        Return -1
    End Function

End Module
