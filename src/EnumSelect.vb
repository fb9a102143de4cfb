''' <summary>
''' How the check routines set a Boolean column: every row on, every row off, or each row
''' flipped.
''' </summary>
Public Enum EnumSelect
    None = 0
    All = 1
    Invert = 2
End Enum
