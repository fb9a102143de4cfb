''' <summary>
''' Lists the music genre flags and adds, edits (frmMusicFlagItemEdit) and deletes them.
''' ModifiedFlag tells the caller that the flags changed.
''' </summary>
Friend Class frmMusicFlags
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set whenever a flag is added, edited or deleted; nothing in this form resets it.
    ''' </summary>
    Public ModifiedFlag As Boolean = False
    ''' <summary>
    ''' Bit index of each list entry.
    ''' </summary>
    Private ListBitIndex As New List(Of Integer)

    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadData()
    End Sub

    Private Sub LoadData()
        Try
            ' The current position is kept so that the list can reselect the same place, or the
            ' nearest one, after reloading.
            Dim Keep As Integer = lstFlags.SelectedIndex
            lstFlags.Items.Clear()
            ListBitIndex.Clear()
            ' Bit indexes with an empty prose name are skipped, so list positions and bit indexes
            ' can differ. For example, if bit 2 has no name, list entry 2 is bit 3, and
            ' ListBitIndex holds this mapping in list order.
            For BitIndex As Integer = 0 To MusicFlags.MaxNFlag - 1
                Dim Name As String = MusicFlags.BitIndexToProseName(BitIndex)
                If Name.Length > 0 Then
                    lstFlags.Items.Add(Name & "  (" & MusicFlags.BitIndexToAbbreviation(BitIndex) & ")")
                    ListBitIndex.Add(BitIndex)
                End If
            Next
            ' The kept position is clamped: -1 on the first load becomes 0, and after the last
            ' entry is deleted it drops to the new last entry.
            If lstFlags.Items.Count > 0 Then lstFlags.SelectedIndex = Math.Max(0, Math.Min(Keep, lstFlags.Items.Count - 1))
            MeUpdateButtons()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Function MeSelectedBitIndex() As Integer
        ' -1 means no entry is selected, and every caller checks for a negative value before using
        ' the result.
        If lstFlags.SelectedIndex < 0 Then Return -1
        Return ListBitIndex(lstFlags.SelectedIndex)
    End Function

    ''' <summary>
    ''' Patter, Singer and Round (bit indexes 0, 1 and 3) are built in and cannot be deleted.
    ''' </summary>
    Private Sub MeUpdateButtons()
        Dim B As Integer = MeSelectedBitIndex()
        cmdEdit.Enabled = B >= 0
        cmdDelete.Enabled = B >= 0 AndAlso B <> 0 AndAlso B <> 1 AndAlso B <> 3
    End Sub

    Private Sub lstFlags_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFlags.SelectedIndexChanged
        MeUpdateButtons()
    End Sub

    Private Sub MeEditBitIndex(ByVal BitIndex As Integer)
        Dim F As New frmMusicFlagItemEdit
        F.BitIndex = BitIndex
        F.ShowDialog()
        ' The list is reloaded only when the edit form reports a change, and that change is also
        ' passed up to the caller through ModifiedFlag.
        If F.ModifiedFlag Then
            ModifiedFlag = True
            LoadData()
        End If
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        ' A negative result means every bit index below MaxNFlag already has a flag.
        Dim B As Integer = MusicFlags.UnusedBitIndex
        If B < 0 Then
            MyMsgBox2X.MyMsgBox2NoReturn("All " & MusicFlags.MaxNFlag & " genre flags are in use.", MsgBoxStyle.Information, _
                                         "Genre Flags", MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
            Exit Sub
        End If
        MeEditBitIndex(B)
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        ' The button is disabled when nothing is selected, but the same check is kept here so that
        ' both edit paths behave alike.
        If MeSelectedBitIndex() >= 0 Then MeEditBitIndex(MeSelectedBitIndex())
    End Sub

    Private Sub lstFlags_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFlags.DoubleClick
        If MeSelectedBitIndex() >= 0 Then MeEditBitIndex(MeSelectedBitIndex())
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            Dim B As Integer = MeSelectedBitIndex()
            If B < 0 Then Exit Sub
            ' The flag is deleted only after the user confirms, with the flag's name shown in the
            ' prompt.
            If MeConfirmDelete(MusicFlags.BitIndexToProseName(B)) = False Then Exit Sub
            MusicFlags.DatabaseDeleteByBitIndex(B)
            ModifiedFlag = True
            LoadData()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Function MeConfirmDelete(ByVal Name As String) As Boolean
        Return MyMsgBox2X.ConfirmDelete("Genre flag: " & Name & vbCrLf & vbCrLf & "Delete this genre flag?", _
                                        MyMsgBox2X.MMB2.MUSIC, 512, "Genre Flag", 0, "")
    End Function

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
