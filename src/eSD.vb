''' <summary>
''' Pictures of the master image list (MainX.MasterImageList) of the lookup windows: the form
''' icon (folder) and the view command (record) of the round dance cue sheets.
''' </summary>
Public Enum eSD
    ilsRoundsFolder = 38
    ilsRoundsRecord = 38
End Enum
