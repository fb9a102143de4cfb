Option Explicit On
Option Strict On

Imports csds2
Partial Module BigEditX
    ''' <summary>
    ''' Values run from 0 (DOCUMENT) to 7 (TEXT); NONE is -1.
    ''' </summary>
    Public Enum EnumBigEditIconIndex
        NONE = -1
        DOCUMENT
        PENCIL
        ADD_NOTE
        HTML
        WRENCH
        DATA
        NOTE
        TEXT
    End Enum
End Module
