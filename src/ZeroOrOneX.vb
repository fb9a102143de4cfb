Partial Module T_OR_FX
    ' The reverse of BooleanToZeroOrOne: 0 gives False, any other value True.
    Public Function ZeroOrOne32ToBoolean(ByVal Value As Integer) As Boolean
        Return Value <> 0
    End Function
End Module
