Module DanceRoutines
    ''' <summary>
    ''' Which job opened frmDanceEdit.
    ''' </summary>
    Public Enum EnumDanceEditCalledFrom
        DANCE_VIEW_EDIT
        DANCE_VIEW_NEW
        DANCE_MOVE_USED_SEQS_TO_DATE
    End Enum
End Module
