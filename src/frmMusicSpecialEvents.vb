''' <summary>
''' The special events list: music kept at hand for special moments (birthdays, anniversaries),
''' shown with the music player when the music settings ask for it.
''' </summary>
Friend Class frmMusicSpecialEvents
    Inherits frmMusicList

    Public Sub New()
        MyBase.New()
        MeList = MusicSpecialEvents
        Me.Text = "Music Special Events"
        Me.Name = "frmMusicSpecialEvents"
    End Sub

    Protected Overrides Sub MeSetLoadedFlag(ByVal LoadedFlag As Boolean)
        MusicSpecialEventsLoadedFlag = LoadedFlag
    End Sub

End Class
