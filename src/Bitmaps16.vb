''' <summary>
''' Indexes into MainX.MasterImageList (16 x 16 icons) under the names the dance find results use.
''' </summary>
Public Enum Bitmaps16
    X16_FIND = 2
    X16_REMOVE_FROM_DANCE = 98
    X16_FIND_RESULTS = 192
    X16_MOVE = 240
    X16_JUMP_TO_SEQUENCE = 25
End Enum

''' <summary>
''' Indexes into MainX.MasterImageList for the sequence commands (same icons as the other sequence
''' toolbars).
''' </summary>
Public Enum Bitmaps16X
    EDIT_TEXT = 9
    EDIT_GRAPHIC = 10
    PRINT = 20
    FONT = 33
    NOTE_INFORMATION_32 = 46
    SEQ_TEXT_COLORS = 61
    CUST_RECT_RIGHT_ARROW = 87
    X_RED = 117
    PROBLEM = 125
    EDIT_SEQUENCE_PROPERTIES = 138
    DATE_OF_SEQUENCE = 139
    UPLOAD_TO_ELLAVAN = 171
    PROOFREAD_SEQUENCE = 200
    PROGRESSION_FORM = 205
    PARSE_SEQUENCE = 237
End Enum

Module IconX
    ''' <summary>Form icons of the dance find window (MasterImageList indexes).</summary>
    Public Enum ENUM_ICON
        MATCH = 2
        FIND_ALL = 191
    End Enum
End Module

''' <summary>Form icons of the dance edit dialogs (MasterImageList indexes).</summary>
Public Enum SetIconX_Directory
    SIXD_SEQLIST = 8
End Enum
