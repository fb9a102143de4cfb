''' <summary>
''' FilenameOnly is 0 and the default. Inserting a member shifts every later value.
''' </summary>
Public Enum HistoryDataType
    FilenameOnly
    HasDescription
    HasData
    HasBothDescriptionAndData
End Enum
