''' <summary>
''' Edits the user's private music labels (label ids 20000 and up): add, edit
''' (frmMusicLabelsPrivateEditItem) and delete; OK writes them all back to the music database.
''' ModifiedFlag tells the caller that the labels changed.
''' </summary>
Friend Class frmMusicLabelsPrivateEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Private label ids start here, and new ids are never below it.
    ''' </summary>
    Private Const FIRST_PRIVATE_LABEL_ID As Integer = 20000

    ''' <summary>
    ''' Read by the caller after the dialog closes. It is set only after OK has written changes to
    ''' the database.
    ''' </summary>
    Public ModifiedFlag As Boolean = False
    ''' <summary>
    ''' Zero-based working copy of the private labels. Add, edit and delete change only this list
    ''' until OK.
    ''' </summary>
    Private Labels As New List(Of DatabaseCsdsX.MusicLabelRecord)
    ''' <summary>
    ''' Set by add, edit and delete. OK writes to the database only when it is set.
    ''' </summary>
    Private ChangedFlag As Boolean = False

    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim N As Integer = MusicDatabase.PrivateLabelNRec
            ' Sized N+1 because the array is used from index 1. The loop below reads slots 1 to
            ' Last, and slot 0 is never copied.
            Dim Arr(N) As DatabaseCsdsX.MusicLabelRecord
            Dim Last As Integer = 0
            MusicDatabase.PrivateLabelAddToArray(Arr, Last)
            For I As Integer = 1 To Last
                Labels.Add(Arr(I))
            Next
            MeFillList(0)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeFillList(ByVal SelIndex As Integer)
        lstLabels.Items.Clear()
        For Each L As DatabaseCsdsX.MusicLabelRecord In Labels
            lstLabels.Items.Add(L.LabelName & "  (" & L.AbbreviationList & ")")
        Next
        ' Clamps SelIndex into the list. For example, deleting index 2 of three labels calls
        ' MeFillList(2) with two left, which selects index 1. An empty list selects nothing, so
        ' Edit and Delete end up disabled.
        If lstLabels.Items.Count > 0 Then lstLabels.SelectedIndex = Math.Max(0, Math.Min(SelIndex, lstLabels.Items.Count - 1))
        cmdEdit.Enabled = lstLabels.SelectedIndex >= 0
        cmdDelete.Enabled = lstLabels.SelectedIndex >= 0
    End Sub

    ''' <summary>
    ''' Shows the item dialog for Rec; True when the user pressed OK with a name.
    ''' </summary>
    Private Function MeEditItem(ByVal Caption As String, ByRef Rec As DatabaseCsdsX.MusicLabelRecord) As Boolean
        Dim F As New frmMusicLabelsPrivateEditItem
        F.FormCaption = Caption
        F.LabelName = If(Rec.LabelName, "")
        F.AbbrevList = If(Rec.AbbreviationList, "")
        F.WebSite = If(Rec.WebSiteUrl, "")
        F.ShowDialog()
        ' A blank name counts as a cancel. Rec is written only after this check, so a cancelled
        ' dialog leaves it untouched.
        If F.ReturnValue <> MsgBoxResult.Ok OrElse F.LabelName.Trim.Length = 0 Then Return False
        Rec.LabelName = F.LabelName.Trim
        Rec.AbbreviationList = F.AbbrevList.Trim
        Rec.WebSiteUrl = F.WebSite.Trim
        Return True
    End Function

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim Rec As New DatabaseCsdsX.MusicLabelRecord
        ' The new id is one more than the highest id present, and at least 20000. For example, ids
        ' 20000 and 20003 give 20004, so a gap left by a deleted label is not reused.
        Dim NewId As Integer = FIRST_PRIVATE_LABEL_ID
        For Each L As DatabaseCsdsX.MusicLabelRecord In Labels
            If L.LabelId >= NewId Then NewId = L.LabelId + 1
        Next
        Rec.LabelId = NewId
        Rec.FamilyId = -1
        ' The id is worked out before the dialog, and a cancel simply discards it.
        If MeEditItem("Add Private Label", Rec) = False Then Exit Sub
        Labels.Add(Rec)
        ChangedFlag = True
        ' Selects the newly added label, which is the last one in the list.
        MeFillList(Labels.Count - 1)
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEdit.Click, lstLabels.DoubleClick
        Dim I As Integer = lstLabels.SelectedIndex
        If I < 0 Then Exit Sub
        ' Written back to the list only after OK, so a cancel leaves the list entry as it was.
        Dim Rec As DatabaseCsdsX.MusicLabelRecord = Labels(I)
        If MeEditItem("Edit Private Label", Rec) = False Then Exit Sub
        Labels(I) = Rec
        ChangedFlag = True
        MeFillList(I)
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim I As Integer = lstLabels.SelectedIndex
        If I < 0 Then Exit Sub
        If MyMsgBox2X.ConfirmDelete("Private label: " & Labels(I).LabelName & vbCrLf & vbCrLf & "Delete this label?", _
                                    MyMsgBox2X.MMB2.MUSIC, 512, "Label", 0, "") = False Then Exit Sub
        Labels.RemoveAt(I)
        ChangedFlag = True
        ' The same index now selects the label after the deleted one, or the new last label after
        ' clamping.
        MeFillList(I)
    End Sub

    Private Sub lstLabels_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstLabels.SelectedIndexChanged
        cmdEdit.Enabled = lstLabels.SelectedIndex >= 0
        cmdDelete.Enabled = lstLabels.SelectedIndex >= 0
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            If ChangedFlag Then
                ' One-based copy for PrivateLabelsReplace, with Labels(0) placed in Arr(1) and
                ' Arr(0) unused. For example, two labels give Arr(0 To 2).
                Dim Arr(Labels.Count) As DatabaseCsdsX.MusicLabelRecord
                For I As Integer = 1 To Labels.Count
                    Arr(I) = Labels(I - 1)
                Next
                ' Replaces the whole set of private labels with the list's contents.
                MusicDatabase.PrivateLabelsReplace(Arr, Labels.Count)
                ModifiedFlag = True
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ' Runs even if the write threw, in which case ModifiedFlag stays False.
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Closes without writing, so every change in Labels is discarded.
        Me.Close()
    End Sub

End Class
