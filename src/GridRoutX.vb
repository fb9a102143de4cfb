''' <summary>
''' Column types of the older grid routines. Each value is the OptionMask that
''' clsGridDataInformation.ColumnAdd takes: 1 Int32, 2 String, 128 right, 256 centre aligned.
''' </summary>
Module GridRoutX
    Public Enum WIRTYP As Short
        NUMERIC = 129
        [CHAR] = 2
        ALIGN_CENTER = 258
        ' The level index is stored; the grid draws it as the level name (LevelCustomDrawCell).
        LEVEL_NAME = 1
    End Enum
End Module
