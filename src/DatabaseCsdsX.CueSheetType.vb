Partial Public Module DatabaseCsdsX
    Partial Public Structure CueSheetRecord
        ' The kinds of file a cue sheet record is written to (CueSheetsX.CueSheetCreateFile).
        Public Enum eCueSheetTypeEnum
            TEXT = CueSheetsX.CUESHEET_TYPE_TEXT
            RTF = CueSheetsX.CUESHEET_TYPE_RTF
            HTML = CueSheetsX.CUESHEET_TYPE_HTML
        End Enum
    End Structure
End Module
