''' <summary>
''' Lists the music labels known to the program (public ones, then the user's private ones, ids
''' 20000 and up) with their abbreviations, owner and notes. Private labels are edited from here.
''' </summary>
Friend Class frmMusicLabels
    Inherits System.Windows.Forms.Form

    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MusicLabelsLoadedFlag = True
        MusicLabels.RefreshData()
        LoadData()
    End Sub

    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        MusicLabelsLoadedFlag = False
    End Sub

    ''' <summary>
    ''' Fills the list from MusicLabels (rebuilt by clsMusicLabels.RefreshData).
    ''' </summary>
    Public Sub LoadData()
        Try
            lvLabels.BeginUpdate()
            lvLabels.Items.Clear()
            For I As Integer = 1 To MusicLabels.GetNLabel
                Dim Id As Integer = MusicLabels.GetNthLabelId(I)
                If Id < 0 Then Continue For
                Dim Item As New ListViewItem(MusicLabels.IdToLabelName(Id, 0))
                Item.SubItems.Add(MusicLabels.IdToAbbreviationList(Id))
                Item.SubItems.Add(MusicLabels.IdToOwner(Id))
                Item.SubItems.Add(If(Id >= 20000, "Private", MusicLabels.IdToBlurb(Id)))
                Item.Tag = Id
                lvLabels.Items.Add(Item)
            Next
            lvLabels.EndUpdate()
            lblCount.Text = PluralX.Plural(lvLabels.Items.Count, "label", 0)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdPrivate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrivate.Click
        MusicLabels.PrivateEdit()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
