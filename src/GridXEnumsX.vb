''' <summary>
''' Column formats and alignments of the older grid, as frmMusicQuickSelect passes them to
''' clsGridDataInformation.ColumnAdd. A format takes the GifIndex place, where any negative value
''' means no image. An alignment is a ColumnAdd OptionMask: the old grid aligned text left, numbers
''' right and dates centred, so each alignment carries the matching type bit (1 Int32, 2 String,
''' 4 Date) with the alignment bit (128 right, 256 centre).
''' </summary>
Module GridXEnumsX
    Public Enum GridXFORMAT_ENUM
        GridXFORMAT_NONE = -1
        GridXFORMAT_TEXT = -2
        GridXFORMAT_CHECK_BOX = -3
        GridXFORMAT_DATE_TIME = -4
    End Enum

    Public Enum GridXALIGN_ENUM As Short
        GridXALIGN_DEFAULT = 2
        GridXALIGN_LEFT = 2
        GridXALIGN_RIGHT = 129
        GridXALIGN_CENTER = 260
    End Enum
End Module
