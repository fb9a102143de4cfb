''' <summary>
''' Shows the titles of a music list in large type, to pick the next one at a dance. The caller
''' sets FromWhere (a MusicX.EnumMusicListType), UniqueIdArray (slots 1 to NUniqueId) and
''' RemoveWhenLoadedFlag, and reads LoadUniqueId (0 when nothing was chosen) and ModifiedFlag (the
''' chosen item was taken off the quick list).
''' </summary>
Friend Class frmMusicTitleListView
    Inherits System.Windows.Forms.Form

    Public FromWhere As Integer
    Public NUniqueId As Integer
    Public UniqueIdArray() As Integer
    Public RemoveWhenLoadedFlag As Boolean
    Public LoadUniqueId As Integer = 0
    Public ModifiedFlag As Boolean = False

    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            lstTitles.Items.Clear()
            For I As Integer = 1 To NUniqueId
                Dim SuccessFlag As Boolean
                Dim Rec As DatabaseCsdsX.MusicRecord = MusicDatabase.RecordReadByUniqueId(UniqueIdArray(I), SuccessFlag, 1)
                lstTitles.Items.Add(If(SuccessFlag, MusicX.MusicGetIdStr(Rec), "?  (" & UniqueIdArray(I) & ")"))
            Next
            If lstTitles.Items.Count > 0 Then lstTitles.SelectedIndex = 0
            cmdLoad.Enabled = lstTitles.Items.Count > 0
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeLoad()
        Dim I As Integer = lstTitles.SelectedIndex + 1
        If I < 1 OrElse I > NUniqueId Then Exit Sub
        LoadUniqueId = UniqueIdArray(I)
        If RemoveWhenLoadedFlag AndAlso FromWhere = MusicX.EnumMusicListType.QuickList Then
            MusicQuick.RemoveSeveralItems(New Integer() {0, LoadUniqueId})
            ModifiedFlag = True
        End If
        Me.Close()
    End Sub

    Private Sub cmdLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLoad.Click, lstTitles.DoubleClick
        MeLoad()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
