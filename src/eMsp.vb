''' <summary>
''' Pictures of the master image list (MainX.MasterImageList) for the menu items that open the
''' square and round dance cue sheet databases and the lyrics database.
''' </summary>
Public Enum eMsp
    iMspCsds2 = 38                  'square dance cue sheet database
    iMspRdcs3 = 38                  'round dance cue sheet database
    iMspLds = 39                    'lyrics database
End Enum
