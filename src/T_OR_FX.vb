''' <summary>
''' Converts a Boolean to the integer 1 or 0, or to the text "True" or "False".
''' </summary>
Module T_OR_FX

    Public Function BooleanToZeroOrOne(ByVal Value As Boolean) As Integer
        If Value Then Return 1
        Return 0
    End Function

    Public Function BooleanToStrTrueOrFalse(ByVal Value As Boolean) As String
        If Value Then Return "True"
        Return "False"
    End Function

End Module
