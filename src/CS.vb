''' <summary>
''' Options for opening the program's databases.
''' </summary>
Module CS
    Public Enum OpenFlagEnum
        NORMAL = 0
    End Enum
End Module
