''' <summary>
''' Exchanges the values of two Short or two Integer variables in place, using ByRef parameters and
''' one temporary.
''' </summary>
Module SwapVariablesX

    Public Sub SwapInt16(ByRef A As Short, ByRef B As Short)
        Dim T As Short = A
        A = B
        B = T
    End Sub

    Public Sub SwapInt32(ByRef A As Integer, ByRef B As Integer)
        Dim T As Integer = A
        A = B
        B = T
    End Sub

End Module
