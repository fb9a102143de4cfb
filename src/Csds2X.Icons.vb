Partial Module Csds2X
    ' Pictures of the master image list (MainX.MasterImageList): form icons of the music windows
    ' and the 16x16 button pictures.
    Public Enum IconFileIndexEnum
        GenreFlags = 95
    End Enum

    Public Enum Button16X16Enum
        Edit = 8
        Eraser = 32
        DeleteX = 56
        CheckMarkGreen = 126
        RedX = 127
    End Enum
End Module
