Partial Module ExecuteCall3X
    ''' <summary>Values a dancer is given while it stands in as a phantom (see ExtrapolateDoYourPartTwo).</summary>
    Private Enum SEX As Short
        NEITHER = -1
        BOY = 0
        GIRL = 1
    End Enum
    Private Enum DIR As Short
        EAST = 0
        NORTH = 1
        WEST = 2
        SOUTH = 3
    End Enum
    Private Enum ROLL As Short
        NONE = 0
        CW = 1
        CCW = 255
    End Enum
End Module
