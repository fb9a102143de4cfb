''' <summary>
''' The music queue: items waiting to be loaded into the music player, in order. Loading an item
''' takes it off the queue; when the player stops, the next item is loaded (clsMusicList.AttemptLoad).
''' </summary>
Friend Class frmMusicQueue
    Inherits frmMusicList

    Public Sub New()
        MyBase.New()
        MeList = MusicQueue
        RemoveWhenLoadedFlag = True
        Me.Text = "Music Queue"
        Me.Name = "frmMusicQueue"
    End Sub

    Protected Overrides Sub MeSetLoadedFlag(ByVal LoadedFlag As Boolean)
        MusicQueueLoadedFlag = LoadedFlag
    End Sub

End Class
