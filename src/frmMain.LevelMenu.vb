Partial Friend Class frmMain

    ' The List menu's level items: change the level of calls, and edit the levels themselves.

    Private Sub mnuLevelsChange_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLevelsChange.Click
        Try
            LEVROUTX.LevelsChangeCallLevels(Me)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuListModLevels_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuListModLevels.Click
        Try
            LEVROUTX.LevelsEdit(Me)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Class
