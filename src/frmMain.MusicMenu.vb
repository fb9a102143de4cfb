Partial Friend Class frmMain

    ' The Music menu and the music controls of the main window; each opens its window through
    ' MusicX and the music list routines.

    ' The music controls get their buttons with the window (as in the other music windows).
    Private Sub MeMusicControlInit(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        MusicControl1.Initialize()
    End Sub

    ' Play on the main window has no selection of its own: it plays or pauses the loaded music.
    Private Sub MusicControl1_Play() Handles MusicControl1.Play
        MusicX.MusicPlayerControl(MusicX.Mpc.PAUSE_OR_PLAY)
    End Sub

    Private Sub mnuMusicPlayer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicPlayer.Click
        MusicX.MusicPlayerSetFocus()
    End Sub

    Private Sub mnuMusicDatabaseEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicDatabaseEdit.Click
        MusicX.MusicEditDatabaseShow()
    End Sub

    Private Sub mnuMusicLoadFromDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicLoadFromDatabase.Click
        MusicX.MusicLoadFromDatabaseShow()
    End Sub

    Private Sub mnuMusicLoadFromQuickList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicLoadFromQuickList.Click
        MusicQuickListRoutX.QuickListShow()
    End Sub

    Private Sub mnuMusicLoadFromHistoryList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicLoadFromHistoryList.Click
        MusicHistoryListRoutX.MusicHistoryShow()
    End Sub

    Private Sub mnuMusicCompositeHistoryList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicCompositeHistoryList.Click
        MusicHistoryListRoutX.MusicCompositeHistoryShow()
    End Sub

    Private Sub mnuMusicLoadFromFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicLoadFromFile.Click
        MusicX.MusicLoadFromFile()
    End Sub

    Private Sub mnuMusicSpecialEvents_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicSpecialEvents.Click
        MusicX.MusicSpecialEventsShow()
    End Sub

    Private Sub mnuMusicQueue_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicQueue.Click
        MusicX.MusicQueueShow()
    End Sub

    ' After a change MusicGenreFlagsEdit reloads the music windows itself.
    Private Sub mnuMusicGenreFlags_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicGenreFlags.Click
        Dim ModifiedFlag As Boolean
        MusicX.MusicGenreFlagsEdit(ModifiedFlag)
    End Sub

    Private Sub mnuMusicLabels_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicLabels.Click
        Csds2X.MusicLabels.ShowWindow()
    End Sub

    Private Sub PrivateLabelsToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PrivateLabelsToolStripMenuItem.Click
        Csds2X.MusicLabels.PrivateEdit()
    End Sub

    Private Sub mnuMusicRecorder_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicRecorder.Click
        MusicX.MusicRecorderShow()
    End Sub

End Class
