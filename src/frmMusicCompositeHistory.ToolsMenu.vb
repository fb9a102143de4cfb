Partial Public Class frmMusicCompositeHistory
    Inherits System.Windows.Forms.Form
    'VERSION CSDS. Global
    'module level constants and enums

#Region "Class-level Declarations"

    Private Enum IM     'for the toolbar
        MUSICPLAYER
        MUSIC_LOAD
        DATABASE
        MUSIC_QUEUE_ADD
        QUICK_ADD
        QUICK_ADD_ALL
        CALLFROMSCREEN
        QUICKLIST
        HISTORYLIST
        SQUARE_CUE_DATABASE
        ROUND_CUE_DATABASE
        LYRICS_DATABASE
        SPECIAL_EVENTS
        MUSIC_QUEUE
        EDIT
        PROPERTIES
        CUE_SHEET
        LYRICS
        CLEAR
        REMOVE
        EXPORT
        GRID_CUSTOMIZE
        dimension
    End Enum

#End Region

    Private Sub mnuToolsMostRecent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsMostRecent.Click
        Try
            ' Menu clicks are ignored while LoadDataIpFlag is set, so nothing is asked or removed.
            If LoadDataIpFlag Then Exit Sub

            Dim msg As String = "This function removes duplicates for each dance," & vbCrLf & "leaving only the most recent instance of each item." & vbCrLf & vbCrLf & "Do you wish to continue?"
            Dim result As MsgBoxResult = MyMsgBox2X.MyMsgBox2(msg, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Confirm Remove Duplicates", MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
            ' Any result other than Ok leaves the history untouched.
            If result <> MsgBoxResult.Ok Then Exit Sub

            Dim removed_count As Integer
            ' removed_count comes back through the ByRef argument and may be zero.
            Csds2X.MusicDatabase.MusicCompositeHistoryRemoveDuplicates(removed_count)
            ' The grid is reloaded only when something was removed, but the count is still
            ' reported, including zero.
            If removed_count > 0 Then LoadData(-1, 2)

            MyMsgBox2X.MyMsgBox2NoReturn("Removed count = " & removed_count, MsgBoxStyle.OkOnly, "Remove duplicates for each dance", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuPopupCopyMusicFilesToFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopupCopyMusicFilesToFolder.Click
        MusicGridX.MusicGridFilesCopyToFolder(Me, GridControl1, 45, FIELDNAME_MUSIC_UNIQUE_ID)
    End Sub

    Private Sub mnuToolsRemoveAllButMostRecent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsRemoveAllButMostRecent.Click
        Try
            If LoadDataIpFlag Then Exit Sub

            Dim msg As String = "This function removes all but the most recent instance of each music item,"
            msg = msg & vbCrLf & vbCrLf & "Do you wish to continue?"
            Dim result As MsgBoxResult = MyMsgBox2X.MyMsgBox2(msg, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Confirm Remove All But Most Recent", MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
            ' Any result other than Ok leaves the history untouched.
            If result <> MsgBoxResult.Ok Then Exit Sub

            Dim removed_count As Integer
            Csds2X.MusicDatabase.MusicCompositeHistoryRemoveAllButMostRecent(removed_count)
            ' The grid is reloaded only when rows went away, and the count is shown either way.
            If removed_count > 0 Then LoadData(-1, 2)

            MyMsgBox2X.MyMsgBox2NoReturn("Removed count = " & removed_count, MsgBoxStyle.OkOnly, "Remove all but most recent", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Class
