''' <summary>
''' The music quick list window: its start and close, the list shown in the grid (from
''' MusicQuick, in list order in the HiddenRecIndex column) and its commands.
''' </summary>
Partial Friend Class frmMusicQuicklist

    ''' <summary>
    ''' FormLoadIpFlag makes AfterNavigate return early while the controls are being set up. It is
    ''' cleared at the end of the setup, just before AfterChangeActiveList, so the first grid fill
    ''' also updates the current-item panel and the command buttons.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            FormLoadIpFlag = True
            ThisFormFtt = True
            SetPictureRout.FormSetIcon(Me, 41)
            MusicControl1.Initialize()
            MeJoinHandlers()
            ToolbarInitialize()
            FilterButtonInitializeControlArrays()
            NowPlayingControl1.Visible = False
            lblFilter.Text = "All"
            InProgressControl1.ViaFormLoad()
            panelCheckboxes.BackColor = Color.Transparent
            ' GridDataTable is created here. LoadData does nothing while it is Nothing, so the
            ' grid cannot be filled before this step.
            XtraGridInitGridView(GridControl1, GRID_SAVE, 70, 3)
            GridDataTable = XtraGridCreateFromGridInfo(GridControl1, MusicGridInfo, MainX.GifImageList, "ID")
            ' Comment previews default to on when the registry has no value.
            PreviewCommentsFlag = RegistryX.RegistryReadBoolean(REG_PREVIEW_COMMENTS, True)
            XtraGridPreviewInit(GridControl1, "Comments", PreviewCommentsFlag, 0)
            ' The two "when loaded" boxes start from the MusicQuick flags and are copied back to
            ' them in Me_FormClosed. The playlist-mode box is set from CSDS1 and is not written
            ' back in this file.
            CheckBoxRoutX.CheckBoxSetValue(chkRemoveWhenLoaded, MusicQuick.RemoveWhenLoadedFlag)
            CheckBoxRoutX.CheckBoxSetValue(chkCloseWindowWhenLoaded, MusicQuick.CloseWindowWhenLoadedFlag)
            CheckBoxRoutX.CheckBoxSetValue(chkPlaylistMode, CSDS1.MusicQuickPlaylistActiveFlag)
            ' Me_Resize calls MeResize only while this flag is set, so resize events raised
            ' earlier during setup are ignored.
            MusicQuickListLoadedFlag = True
            FormLoadIpFlag = False
            AfterChangeActiveList()
            MeResize()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        FormLoadIpFlag = False
    End Sub

    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' The check-box states are copied into MusicQuick first, then the list data, its
            ' registry settings and the grid layout are written.
            MusicQuick.RemoveWhenLoadedFlag = CheckBoxRoutX.CheckBoxIsChecked(chkRemoveWhenLoaded)
            MusicQuick.CloseWindowWhenLoadedFlag = CheckBoxRoutX.CheckBoxIsChecked(chkCloseWindowWhenLoaded)
            MusicQuick.DataWrite()
            MusicQuick.RegistryWrite()
            XtraGridRout1X.XtraGridRegistryWriteSettings(GridControl1, GRID_SAVE)
            ' Clearing the flag stops Me_Resize from laying out a window that is closing.
            MusicQuickListLoadedFlag = False
            MusicX.MusicUnloadForm()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If MusicQuickListLoadedFlag Then MeResize()
    End Sub

    ''' <summary>
    ''' Toolbar, current item, filter buttons, grid, check boxes and the player buttons, top down.
    ''' </summary>
    Public Sub MeResize()
        Try
            ' This sets MeScaleWidth and MeScaleHeight, which every position below is measured
            ' from.
            Misc.GetScaleWidthHeight(Me, MeScaleWidth, 267, MeScaleHeight, 200)
            CenterRout.ToolbarMove(Toolbar1, 8, MainMenu1.Top + MainMenu1.Height, -1)
            Dim Top As Integer = Toolbar1.Top + Toolbar1.Height + 4
            MusicPanel.MusicPanelResize(Me, Top, MeScaleWidth)
            ' The filter buttons are placed under panelCurrentItem's own bottom edge, not under
            ' the Top value computed above.
            Top = panelCurrentItem.Top + panelCurrentItem.Height + 4
            CenterRout.PanelMove(panelFilterButton, 0, Top, MeScaleWidth)
            FilterButtonRefresh()
            RepositionFilterLabel()
            Top = lblFilter.Top + lblFilter.Height + 4
            ' The grid gets whatever height is left after the player buttons, the check boxes and
            ' a 40-pixel margin. For example, with height 600, Top 150, MusicControl1 60 and
            ' panelCheckboxes 30, H = 600-150-60-30-40 = 320. A very small window gives a negative
            ' H, and Math.Max then keeps the grid 40 high.
            Dim H As Integer = MeScaleHeight - Top - MusicControl1.Height - panelCheckboxes.Height - 40
            GridControl1.SetBounds(8, Top, MeScaleWidth - 16, Math.Max(40, H))
            Top = GridControl1.Top + GridControl1.Height + 8
            CenterRout.PanelMove(panelCheckboxes, 8, Top, -1)
            MusicControl1.Top = panelCheckboxes.Top + panelCheckboxes.Height + 4
            ' This centres the player buttons but never puts them less than 8 from the left. For
            ' example, width 400 and a 300-wide control give (400-300)\2 = 50.
            MusicControl1.Left = Math.Max(8, (MeScaleWidth - MusicControl1.Width) \ 2)
            PositionNowPlaying()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Another quick list became the current one: caption and grid follow.
    ''' </summary>
    Public Sub AfterChangeActiveList()
        Me.Text = "Music " & MusicQuick.FormattedDescription(6)
        ' -1 keeps the focused item, and mask 0 re-sorts the grid by list order.
        LoadData(-1, 0)
    End Sub

    ''' <summary>
    ''' Fills the grid with the quick list, in list order. SelectUniqueId -1 keeps the focused
    ''' item. OptionMask 2: keep the sorting (after a move).
    ''' </summary>
    Public Sub LoadData(ByVal SelectUniqueId As Integer, ByVal OptionMask As Short)
        ' This guards against re-entry and against being called before Me_Load has created
        ' GridDataTable.
        If LoadDataIpFlag OrElse GridDataTable Is Nothing Then Exit Sub
        LoadDataIpFlag = True
        Try
            If SelectUniqueId < 0 Then SelectUniqueId = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
            XtraGridPopulateBefore(GridControl1, GridDataTable)
            For I As Integer = 1 To MusicQuick.NRec
                Dim Rec As DatabaseCsdsX.MusicRecord = MusicQuick.MusicRecFromIndex(I)
                If Rec.UniqueId > 0 Then MusicGridDatasetRecordUpdate(True, GridControl1, GridDataTable, Rec, I)
            Next
            XtraGridPopulateAfter(GridControl1, GridDataTable)
            ' Bit 2 set keeps the user's sort. For example, OptionMask 2 gives 2 And 2 = 2, so no
            ' re-sort happens. Mask 0 sorts ascending by HiddenRecIndex, back to list order.
            If (OptionMask And 2) = 0 Then XtraGridSortByColumn(GridControl1, "HiddenRecIndex", XtraGridRout1X.XtraGridSort.Ascending, True)
            If SelectUniqueId > 0 Then XtraGridSetRowFocusByUniqueId(GridControl1, SelectUniqueId)
            XtraGridSelectByFocusedRow(GridControl1)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ' The flag is cleared outside the Try so an exception cannot leave LoadData blocked.
        ' AfterNavigate must run after the flag is cleared, because it exits while the flag is
        ' set.
        LoadDataIpFlag = False
        UpdateMoveToButtons()
        AfterNavigate()
    End Sub

    Private Function LocalNothingSelected() As Boolean
        Return XtraGridSelectedCount(GridControl1) <= 0
    End Function

    ''' <summary>
    ''' Items can be moved only while the grid shows the list order.
    ''' </summary>
    Private Sub UpdateMoveToButtons()
        ' Moving only makes sense while rows appear in list order, so both sets of move commands,
        ' main and context, need a HiddenRecIndex sort and at least one selected row.
        Dim Ok As Boolean = XtraGridIsSortedByColumn(GridControl1, "HiddenRecIndex", False) AndAlso Not LocalNothingSelected()
        For Each M As ToolStripMenuItem In New ToolStripMenuItem() {mnuMoveTop, mnuMoveUp, mnuMoveSelect, mnuMoveDown, mnuMoveBottom, _
                                                                    mnuMoveTop2, mnuMoveUp2, mnuMoveSelect2, mnuMoveDown2, mnuMoveBottom2}
            If M IsNot Nothing Then M.Enabled = Ok
        Next
    End Sub

    ''' <summary>
    ''' Shows the focused item and enables the commands that need one.
    ''' </summary>
    Private Sub AfterNavigate()
        ' This skips the work while the grid is being filled or the form is loading, because the
        ' focused row is not settled yet.
        If LoadDataIpFlag OrElse FormLoadIpFlag Then Exit Sub
        Try
            Dim Id As Integer = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
            Dim Found As Boolean
            Dim Rec As DatabaseCsdsX.MusicRecord
            ' Found stays False when no row is focused, so the panel then shows a freshly
            ' initialized empty record.
            If Id > 0 Then Rec = MusicDatabase.RecordReadByUniqueId(Id, Found, 0)
            If Not Found Then
                Rec = New DatabaseCsdsX.MusicRecord
                Rec.Initialize()
            End If
            MusicPanel.MusicPanelCurrentItemUpdate(Me, GridControl1, Rec)
            Dim One As Boolean = XtraGridSelectedCount(GridControl1) = 1
            ' Load needs the focused item to exist in the music database and the music edit
            ' database to be inactive. Listen needs exactly one selected row, and Add to Queue
            ' needs at least one.
            cmdLoad.Enabled = Found AndAlso Not CSDS1.MusicEditDatabaseIsActiveFlag
            cmdListen.Enabled = One
            cmdAddToQueue.Enabled = Not LocalNothingSelected()
            UpdateMoveToButtons()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub PositionNowPlaying()
        With MusicControl1
            ' This centres NowPlayingControl1 just under the player buttons, at least 16 from the
            ' left. BoundsSpecified.Location leaves the size unchanged, so the zero width and
            ' height are ignored.
            NowPlayingControl1.SetBounds(Math.Max(16, .Left + (.Width - NowPlayingControl1.Width) \ 2), .Top + .Height, 0, 0, BoundsSpecified.Location)
        End With
    End Sub

    Private Sub ChangeRating(ByVal NewRating As Integer)
        If LocalNothingSelected() Then Exit Sub
        MousePointerX.MousePush(Me, True)
        MusicDatabaseRoutX.MusicDatabaseChangeSeveralRatings(GridControl1, NewRating)
        MousePointerX.MousePop(Me)
        ' This refreshes the current-item panel so it shows the new rating.
        AfterNavigate()
    End Sub

    ''' <summary>
    ''' Loads the focused item into the music player; with "remove when loaded" it leaves the
    ''' list, with "close when loaded" the window closes.
    ''' </summary>
    Private Sub MeMusicLoad()
        ' The Static flag lasts between calls. Because both the Load button and a grid
        ' double-click arrive here, it stops a second load from starting while the first is still
        ' running.
        Static Busy As Boolean
        If Busy Then Exit Sub
        Busy = True
        Try
            Dim Id As Integer = MusicGridGetUniqueId(GridControl1, "Load", 1)
            If Id > 0 AndAlso MusicDatabase.UniqueIdIsValid(Id) Then
                Dim Cancel As Boolean
                ' If this sets Cancel, nothing is removed, closed or loaded.
                MusicX.MusicUpdateModifiedParameters(Cancel)
                If Not Cancel Then
                    If CheckBoxRoutX.CheckBoxIsChecked(chkRemoveWhenLoaded) Then
                        ' The single id goes in slot 1 of the array. This matches the selection
                        ' array in MeRemoveItems, whose item count is Length - 1.
                        MusicQuick.RemoveSeveralItems(New Integer() {0, Id})
                        MusicQuick.DataWrite()
                        LoadData(-1, 0)
                    End If
                    ' Closing comes before the load. Id is a local, so the load still runs after
                    ' the window is closed.
                    If CheckBoxRoutX.CheckBoxIsChecked(chkCloseWindowWhenLoaded) Then Me.Close()
                    MusicX.MusicLoadFromUniqueId(Id, 128)
                End If
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Busy = False
    End Sub

    Private Sub MePlay()
        ' The grid gets focus before playing.
        Misc.SetFocusTo(GridControl1)
        MusicGridX.MusicGridPlay(GridControl1)
    End Sub

    ''' <summary>
    ''' Takes the selected items off the quick list (not out of the music database).
    ''' </summary>
    Private Sub MeRemoveItems()
        If LocalNothingSelected() Then Exit Sub
        Dim Ids() As Integer = XtraGridGetSelectedArrayUniqueId(GridControl1, "ID")
        ' The count shown is Ids.Length - 1, so a four-element array from the grid reports three
        ' items. Answering no leaves the list unchanged.
        If MyMsgBox2X.ConfirmDelete(PluralX.Plural(Ids.Length - 1, "item", 0) & vbCrLf & vbCrLf & "Remove from the quick list?", _
                                    MyMsgBox2X.MMB2.MUSIC, 512, "Quick List Item", 0, "Remove") = False Then Exit Sub
        ' Items leave only the quick list. The list is written and the grid refilled so the grid
        ' matches the stored list.
        MusicQuick.RemoveSeveralItems(Ids)
        MusicQuick.DataWrite()
        LoadData(-1, 0)
    End Sub

    Private Sub MeProperties()
        MusicGridShowProperties(GridControl1)
    End Sub

    Private Sub MeEditComments()
        Dim Id As Integer = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
        If Id <= 0 Then Exit Sub
        MusicX.MusicEditCommentsByUniqueId(Id)
        ' The focused row is reselected after the comments editor returns.
        XtraGridSelectByFocusedRow(GridControl1)
    End Sub

    Private Sub MeEditFlags()
        Dim Id As Integer = MusicGridGetUniqueId(GridControl1, "Update flags for", 0)
        If Id <= 0 Then Exit Sub
        Dim Updated As Boolean
        MusicFlags.EditFlagsByMusicUniqueId(Me, Id, Updated)
        ' The row is refreshed only when the flag editor reports a change.
        If Updated Then UpdateUniqueId(Id)
    End Sub

    Private Sub MeMusicQueueAddSelected()
        ' The selected unique ids are passed to MusicQueue, the list shown by frmMusicQueue.
        MusicQueue.AddSeveralItems(Me, XtraGridGetSelectedArrayUniqueId(GridControl1, "ID"))
    End Sub

    '---------------------------------------------------------------- buttons and menus
    Private Sub cmdLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLoad.Click, GridControl1.DoubleClick
        MeMusicLoad()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click, mnuFileClose.Click
        Me.Close()
    End Sub

    Private Sub cmdAddToQueue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddToQueue.Click
        MeMusicQueueAddSelected()
    End Sub

    Private Sub MusicControl1_Play() Handles MusicControl1.Play
        MePlay()
    End Sub

    Private Sub mnuEditRemoveItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditRemoveItem.Click
        MeRemoveItems()
    End Sub

    Private Sub mnuEditClearList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditClearList.Click
        MusicQuick.ClearList()
    End Sub

    Private Sub mnuEditShuffle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditShuffle.Click
        ' The new order is written first, then LoadData with mask 0 re-sorts by HiddenRecIndex so
        ' the shuffled order is visible.
        MusicQuick.Shuffle()
        MusicQuick.DataWrite()
        LoadData(-1, 0)
    End Sub

    Private Sub mnuEditSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditSelectAll.Click
        XtraGridSelectAll(GridControl1)
    End Sub

    Private Sub mnuFileNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileNew.Click
        MusicQuick.ListNew()
    End Sub

    Private Sub mnuFileOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click
        Dim F As New frmMusicQuickSelect
        F.SelectedListName = MusicQuick.ListName
        F.FormCaption = "Select Music Quick List"
        F.ShowDialog()
        ' The list changes only when the dialog returns Ok.
        If F.ReturnValue = MsgBoxResult.Ok Then MusicQuick.ChangeList(F.SelectedListName, 0)
    End Sub

    Private Sub mnuFileEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileEdit.Click
        Dim Ok, ShowMsg As Boolean, Msg As String = "", Style As MsgBoxStyle, Title As String = "Quick List"
        ' Edit fills in the flag, message, style and title through its ByRef arguments. The
        ' caption and grid are refreshed whether or not the edit succeeded.
        MusicQuick.Edit(Ok, ShowMsg, Msg, Style, Title)
        If ShowMsg Then MyMsgBox2X.MyMsgBox2NoReturn(Msg, Style, Title, MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
        AfterChangeActiveList()
    End Sub

    Private Sub mnuExportToFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuExportToFile.Click
        MusicQuick.Export(REG_EXPORT_PATHNAME)
    End Sub

    Private Sub mnuViewProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewProperties.Click
        MeProperties()
    End Sub

    Private Sub mnuMusicDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMusicDatabase.Click
        MusicX.MusicLoadFromDatabaseShow()
    End Sub

    Private Sub mnuMusicHistoryList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMusicHistoryList.Click
        MusicHistoryListRoutX.MusicHistoryShow()
    End Sub

    Private Sub mnuMusicQueue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMusicQueue.Click
        MusicX.MusicQueueShow()
    End Sub

    Private Sub mnuMusicSpecialEvents_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMusicSpecialEvents.Click
        MusicX.MusicSpecialEventsShow()
    End Sub

    Private Sub mnuMusicLabels_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMusicLabels.Click
        MusicLabels.ShowWindow()
    End Sub

    Private Sub mnuCsdsMusicPlayer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCsdsMusicPlayer.Click
        MusicX.MusicPlayerSetFocus()
    End Sub

    Private Sub MeEditItem()
        ' A non-positive id means no item was chosen, and nothing is edited.
        Dim Id As Integer = MusicGridGetUniqueId(GridControl1, "Edit", 0)
        If Id <= 0 Then Exit Sub
        Dim Found As Boolean
        MusicX.MusicEditItemByUniqueId(Id, Found, 0)
    End Sub

End Class
