Partial Module PluralX
    ' Named bits of Plural's OptionMask.
    Public Enum PW As Short
        PAD_SPACE = &H200S          'a trailing space, for a string that follows
    End Enum
End Module
