''' <summary>
''' Sizes of the music player window, the values of MusicX.MusicPlayerHeight.
''' </summary>
Public Enum PlayerWidths
    Small = 1
    Medium = 2
    Large = 3
End Enum
