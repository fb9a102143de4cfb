''' <summary>
''' frmMain's Music menu items for the cue sheet and lyrics databases.
''' </summary>
Partial Friend Class frmMain

    Private Sub mnuSquareCueSheetDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSquareCueSheetDatabase.Click
        ' Like the two handlers below, it ignores both event arguments and wraps the call in no
        ' Try block, so an exception from the Show routine is not caught in this handler.
        CueSheetDatabaseShow()
    End Sub

    Private Sub mnuRoundCueSheetDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRoundCueSheetDatabase.Click
        RoundCueDatabaseShow()
    End Sub

    Private Sub mnuLyricsDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLyricsDatabase.Click
        LyricsDatabaseShow()
    End Sub

End Class
