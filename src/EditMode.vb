''' <summary>
''' OptionMask values of the music record routines (MusicEditItemByUniqueId,
''' MeRecordReadByUniqueId): Normal sets no bit; ModifiedOnly, a bit the record read does not
''' otherwise use, asks for a record that is to be written back only where it changed.
''' </summary>
Public Enum EditMode
    Normal = 0
    ModifiedOnly = 16
End Enum
