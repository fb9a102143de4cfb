Partial Class frmListDatabaseEdit
    ''' <summary>
    ''' Indexes into MainX.MasterImageList (the same images other forms use for these commands).
    ''' BLACK_RIGHT_16 is the option mask given to BlueOrBlackInitAll.
    ''' </summary>
    Private Enum IL
        BLACK_RIGHT_16 = 1
        EDIT_16 = 8
        EDIT_24 = 8
        DELETE_16 = 56
        DELETE_24 = 56
        NEW_24 = 70
        GRID_CUSTOMIZE_24 = 87
        DEFINITION_16 = 88
        DEFINITION_24 = 88
        CLOSE_16 = 117
        CHECKMARK_16 = 126
        CANCEL_16 = 127
        GLOSSARY_24 = 181
        XREF_16 = 231
        XREF_24 = 231
    End Enum
End Class
