''' <summary>
''' Comparison choice passed as an option mask to the token routines; CaseSensitive sets no bit.
''' </summary>
Public Enum CaseType
    CaseSensitive = 0
End Enum
