''' <summary>
''' A window listing music items (title, label and number, artist, length) with buttons to load
''' an item into the music player and, for a stored list (MeList), to remove, move and clear
''' items. frmMusicQueue, frmMusicSpecialEvents and frmMusicResults are such windows.
''' </summary>
Friend Class frmMusicList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The stored list shown, or Nothing for a fixed set of ids (MeIds).
    ''' </summary>
    Protected MeList As clsMusicList
    ''' <summary>
    ''' One-based like MeList. The default has only the unused slot 0, so MeCount gives 0 and the
    ''' window is empty.
    ''' </summary>
    Protected MeIds() As Integer = {0}
    ''' <summary>
    ''' Loading an item takes it off the list (the queue).
    ''' </summary>
    Protected RemoveWhenLoadedFlag As Boolean
    Protected HelpId As Integer

    ''' <summary>
    ''' Hook for derived windows to record that they are open. Load calls it with True and
    ''' FormClosed with False, and the base version does nothing.
    ''' </summary>
    Protected Overridable Sub MeSetLoadedFlag(ByVal LoadedFlag As Boolean)
    End Sub

    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Remove, Up, Down and Clear act on MeList, so they are shown only when there is one. A
        ' fixed set of ids can only be viewed and loaded.
        Dim ListFlag As Boolean = MeList IsNot Nothing
        cmdRemove.Visible = ListFlag
        cmdUp.Visible = ListFlag
        cmdDown.Visible = ListFlag
        cmdClear.Visible = ListFlag
        MeSetLoadedFlag(True)
        LoadData(-1)
    End Sub

    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        MeSetLoadedFlag(False)
    End Sub

    Private Function MeCount() As Integer
        If MeList IsNot Nothing Then Return MeList.NRec
        ' Slot 0 is not counted, so both sources give positions 1 to MeCount.
        Return MeIds.Length - 1
    End Function

    Private Function MeIdAt(ByVal IRec As Integer) As Integer
        If MeList IsNot Nothing Then Return MeList.UniqueIdFromIRec(IRec)
        Return MeIds(IRec)
    End Function

    Private Sub MeSetRow(ByVal Item As ListViewItem, ByVal UniqueId As Integer)
        Dim SuccessFlag As Boolean
        Dim Rec As DatabaseCsdsX.MusicRecord = MusicDatabase.RecordReadByUniqueId(UniqueId, SuccessFlag, 1)
        ' Needed because UpdateItemByUniqueId passes in rows that are already filled.
        Item.SubItems.Clear()
        Item.Tag = UniqueId
        If SuccessFlag = False Then
            ' An unreadable record still gets a row, so list rows stay in step with positions 1 to
            ' MeCount.
            Item.Text = "?  (" & UniqueId & ")"
            Exit Sub
        End If
        Item.Text = Rec.Title
        Item.SubItems.Add(MusicX.MusicSoundLabelNumberFromMusicRec(Rec))
        Item.SubItems.Add(Rec.Artist)
        ' A duration of 0 or less shows as a blank column.
        Item.SubItems.Add(If(Rec.DurationSec > 0, MsecToStrX.MillisecondsToStr(Rec.DurationSec * MusicX.SECONDS_TO_MILLISEC, 8).Trim, ""))
    End Sub

    ''' <summary>
    ''' Fills the window again. SelectUniqueId -1 keeps the selected position.
    ''' </summary>
    Public Sub LoadData(ByVal SelectUniqueId As Integer)
        Try
            ' Keep is a zero-based row index, and it starts at the current selection or at the
            ' first row.
            Dim Keep As Integer = If(lvItems.SelectedIndices.Count > 0, lvItems.SelectedIndices(0), 0)
            lvItems.BeginUpdate()
            lvItems.Items.Clear()
            For I As Integer = 1 To MeCount()
                Dim Item As New ListViewItem
                MeSetRow(Item, MeIdAt(I))
                lvItems.Items.Add(Item)
                ' Row I-1 holds position I. A match moves Keep to that row; otherwise the earlier
                ' position is kept.
                If MeIdAt(I) = SelectUniqueId Then Keep = I - 1
            Next
            lvItems.EndUpdate()
            If lvItems.Items.Count > 0 Then
                ' Keeps the position inside a list that got shorter. For example, row 5 in a list
                ' now of three rows becomes row 2.
                Keep = Math.Min(Keep, lvItems.Items.Count - 1)
                lvItems.Items(Keep).Selected = True
                lvItems.Items(Keep).Focused = True
            End If
            lblCount.Text = PluralX.Plural(lvItems.Items.Count, "item", 0)
            MeUpdateButtons()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the item again after its record changed.
    ''' </summary>
    Public Sub UpdateItemByUniqueId(ByVal UniqueId As Integer)
        ' Refreshes every row whose Tag matches, in case the id appears more than once.
        For Each Item As ListViewItem In lvItems.Items
            If CInt(Item.Tag) = UniqueId Then MeSetRow(Item, UniqueId)
        Next
    End Sub

    Private Function MeSelectedIRec() As Integer
        If lvItems.SelectedIndices.Count = 0 Then Return -1
        ' Converts the zero-based row index to the one-based position used by MeIdAt and MeList.
        ' With several rows selected, the first one is used.
        Return lvItems.SelectedIndices(0) + 1
    End Function

    Private Sub MeUpdateButtons()
        Dim I As Integer = MeSelectedIRec()
        cmdLoad.Enabled = I > 0
        cmdRemove.Enabled = I > 0
        cmdUp.Enabled = I > 1
        cmdDown.Enabled = I > 0 AndAlso I < lvItems.Items.Count
        cmdClear.Enabled = lvItems.Items.Count > 0
    End Sub

    Private Sub lvItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvItems.SelectedIndexChanged
        MeUpdateButtons()
    End Sub

    Private Sub cmdLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLoad.Click, lvItems.DoubleClick
        Try
            Dim I As Integer = MeSelectedIRec()
            If I <= 0 Then Exit Sub
            Dim UniqueId As Integer = MeIdAt(I)
            Dim ExitFlag As Boolean
            ' When ExitFlag comes back set, the load is abandoned before anything is removed from
            ' the list.
            MusicX.MusicUpdateModifiedParameters(ExitFlag)
            If ExitFlag Then Exit Sub
            ' In queue-style windows the item is removed from the list before it is loaded.
            If RemoveWhenLoadedFlag AndAlso MeList IsNot Nothing Then MeList.RemoveItem(UniqueId)
            MusicX.MusicLoadFromUniqueId(UniqueId, 0)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        Dim I As Integer = MeSelectedIRec()
        ' MeList is not Nothing here, because this button is visible only when there is a list.
        If I > 0 Then MeList.RemoveItem(MeIdAt(I))
    End Sub

    Private Sub cmdUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUp.Click
        Dim I As Integer = MeSelectedIRec()
        If I > 1 Then
            ' The id is kept before the move so that LoadData can select the same item at its new
            ' position. For example, moving position 3 up selects row index 1.
            Dim Id As Integer = MeIdAt(I)
            MeList.MoveItem(I, -1)
            LoadData(Id)
        End If
    End Sub

    Private Sub cmdDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDown.Click
        Dim I As Integer = MeSelectedIRec()
        ' Only the lower limit is checked here. MeUpdateButtons disables Down on the last row.
        If I > 0 Then
            Dim Id As Integer = MeIdAt(I)
            MeList.MoveItem(I, 1)
            LoadData(Id)
        End If
    End Sub

    Private Sub cmdClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        ' DefaultButton2 makes Cancel the default button, so pressing Enter does not clear the
        ' list.
        If MyMsgBox2X.MyMsgBox2Owner(Me, "Remove all items from " & Me.Text & "?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or _
                MsgBoxStyle.DefaultButton2, "Confirm Clear", MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "") = MsgBoxResult.Ok Then MeList.Clear()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
