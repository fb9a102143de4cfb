''' <summary>
''' Sequence flags the dance view tests when it turns a sequence into RTF.
''' </summary>
Module VTPRTF
  Public Enum EnumSeqFlagMask As Short
    SDFORMAT = SEQ_SD_STYLE_BIT
  End Enum
End Module
