''' <summary>
''' OptionMask values of the music record routines (MusicEditItemByUniqueId,
''' MeRecordReadByUniqueId): Normal sets no bit; ModifiedOnly limits the work to a record that was
''' changed.
''' </summary>
Public Enum EditMode
    Normal = 0
    ModifiedOnly = 1
End Enum
