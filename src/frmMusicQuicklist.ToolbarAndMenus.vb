''' <summary>
''' The music quick list window: toolbar, keys and the menu commands not handled elsewhere.
''' </summary>
Partial Friend Class frmMusicQuicklist

    ''' <summary>
    ''' The handlers of frmMusicQuicklist.MoveAndFilters.vb and frmMusicQuicklist.ToolsMenu.vb that carry no Handles clause.
    ''' </summary>
    Private Sub MeJoinHandlers()
        ' Each AddHandler adds one more subscription, so calling MeJoinHandlers a second time
        ' would make every one of these handlers run twice per event.
        AddHandler mnuImportFromFile.Click, AddressOf mnuImportFromFile_Click
        AddHandler mnuPreviewComments.Click, AddressOf mnuPreviewComments_Click
        AddHandler cmdGridExpandAll.Click, AddressOf cmdGridExpandAll_Click
        AddHandler cmdGridCollapseAll.Click, AddressOf cmdGridCollapseAll_Click
        AddHandler mnuFilterColorBackground.Click, AddressOf mnuFilterColorBackground_Click
        AddHandler mnuFilterColorText.Click, AddressOf mnuFilterColorText_Click
        AddHandler mnuFilterColorUseDefault.Click, AddressOf mnuFilterColorUseDefault_Click
        AddHandler mnuFileRename.Click, AddressOf mnuFileRename_Click
        AddHandler mnuEditComments.Click, AddressOf mnuEditComments_Click
        AddHandler mnuEditGenreFlags.Click, AddressOf mnuEditGenreFlags_Click
        AddHandler mnuEditRating.Click, AddressOf mnuEditRating_Click
        AddHandler mnuPopupListen.Click, AddressOf mnuPopupListen_Click
        AddHandler mnuSelectRandomRow.Click, AddressOf mnuSelectRandomRow_Click
        AddHandler mnuFilterSortByTitle.Click, AddressOf mnuFilterSortByTitle_Click
        AddHandler mnuMusicCompositeHistoryList.Click, AddressOf mnuMusicCompositeHistoryList_Click
        AddHandler mnuToolsTagReaderTest.Click, AddressOf mnuToolsTagReaderTest_Click
        AddHandler mnuGridReport.Click, AddressOf mnuGridReport_Click
        AddHandler mnuPopupCopyMusicFilesToFolder.Click, AddressOf mnuPopupCopyMusicFilesToFolder_Click
        ' This is a grid view styling event rather than a menu click, and it is wired the same way
        ' as the menu handlers.
        AddHandler GridView1.GroupLevelStyle, AddressOf GridView1_GroupLevelStyle
        ' The second set of move menu items shares the handlers of the first set, so both menus
        ' move rows in exactly the same way.
        AddHandler mnuMoveTop2.Click, AddressOf mnuMoveTop_Click
        AddHandler mnuMoveUp2.Click, AddressOf mnuMoveUp_Click
        AddHandler mnuMoveSelect2.Click, AddressOf mnuMoveSelect_Click
        AddHandler mnuMoveDown2.Click, AddressOf mnuMoveDown_Click
        AddHandler mnuMoveBottom2.Click, AddressOf mnuMoveBottom_Click
    End Sub

    Private Sub ToolbarInitialize()
        Try
            ' TbInit must run before any button is added, because every later call looks up its
            ' button through TB and draws from the master image list.
            ToolbarRoutX.TbInit(Toolbar1, MainX.MasterImageList, TB)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.FILE_NEW), 19, "New quick list", mnuFileNew)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.FILE_OPEN), 41, "Open quick list", mnuFileOpen)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.LIST_VIEW_LIST), 177, "Title, Label and Number only", mnuListViewList)
            ' TbSep only adds a divider between groups of buttons, and it has no click action of
            ' its own.
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.[NEW]), 70, "Add items from the music database", mnuNewItem)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.EDIT), 8, "Edit item within music database", mnuEditItem)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.PROPERTIES), 46, "Properties of item", mnuViewProperties)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.REMOVE), 56, "Remove item(s) from list", mnuEditRemoveItem)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.CLEAR), 98, "Clear list", mnuEditClearList)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.MOVE_TOP), 201, "Move to top", mnuMoveTop)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.MOVE_UP), 202, "Move up", mnuMoveUp)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.MOVE_SELECT), 203, "Move to...", mnuMoveSelect)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.MOVE_DOWN), 204, "Move down", mnuMoveDown)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.MOVE_BOTTOM), 205, "Move to bottom", mnuMoveBottom)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.SHUFFLE), 252, "Shuffle", mnuEditShuffle)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.CUE_SHEET), 38, "View Cue Sheet  (Ctrl+C)", mnuViewCueSheet)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.LYRICS), 39, "View Lyrics  (Ctrl+V)", mnuViewLyrics)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.MUSICPLAYER), 22, "CSDS Music Player  (Ctrl+M)", mnuCsdsMusicPlayer)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.MUSIC_LOAD), 116, "Load music for item", mnuLoadMusic)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.MUSIC_QUEUE_ADD), 168, "Add item(s) to Music Queue", mnuAddItemToMusicQueue)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.DATABASE), 40, "Music Database  (Ctrl+D)", mnuMusicDatabase)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.HISTORYLIST), 44, "Music History List  (Ctrl+H)", mnuMusicHistoryList)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.SQUARE_CUE_DATABASE), 154, "Square Dance Cue Sheet Database  (Ctrl+G)", mnuSquareCueSheetDatabase)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.ROUND_CUE_DATABASE), 156, "Round Dance Cue Sheet Database", mnuRoundCueSheetDatabase)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.LYRICS_DATABASE), 155, "Lyrics Database", mnuLyricsDatabase)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.SPECIAL_EVENTS), 163, "Music Special Events  (Ctrl+E)", mnuMusicSpecialEvents)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.MUSIC_QUEUE), 167, "Music Queue  (Ctrl+I)", mnuMusicQueue)
            ' Call from Screen is added with TbAdd and no menu item, so its click is dispatched in
            ' Toolbar1_ItemClicked by the TB value it was given.
            ToolbarRoutX.TbAdd(Toolbar1, TB(IM.CALLFROMSCREEN), 0, "Call from Screen  (Ctrl+J)")
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.SETTINGS), 29, "Music Preferences...", mnuPreferences)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.EXPORT), 109, "Export quick list to file", mnuExportToFile)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.IMPORT), 110, "Import quick list from file", mnuImportFromFile)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.GRID_CUSTOMIZE), 87, "Customize grid", mnuGridCustomize)
            ToolbarRoutX.TbSep(Toolbar1)
            ' Help, like Call from Screen, has no menu item and relies on Toolbar1_ItemClicked.
            ToolbarRoutX.TbAdd(Toolbar1, TB(IM.HELP), 232, "Help")
            ToolbarRoutX.TbButtonStyle(Toolbar1, TB(IM.HELP), "Help", 65)
            ' TbMinimizeWidth comes last so that it acts on the finished set of buttons.
            ToolbarRoutX.TbMinimizeWidth(Toolbar1, False)
        Catch ex As Exception
            ' A failure in any call above is reported here, and the buttons that would have
            ' followed the failing call are never added.
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Toolbar1_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        ' Val turns the clicked item's Tag into a number, so a Tag without leading digits gives 0.
        ' Buttons tied to a menu item match no case here and do nothing in this handler.
        Select Case CInt(Val(e.ClickedItem.Tag))
            Case TB(IM.CALLFROMSCREEN) : DanceRoutines.DanceCallFromScreen(3)
            Case TB(IM.HELP) : MeHelp()
        End Select
    End Sub

    ''' <summary>
    ''' The handler runs on both Activated and Shown. ThisFormFtt limits the restore of the window
    ''' layout and the now-playing update to the first of these, while the rest runs on every
    ''' activation.
    ''' </summary>
    Private Sub Me_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated, Me.Shown
        If ThisFormFtt Then
            ThisFormFtt = False
            FormPropertiesRestoreNew(Me, Me.Name, 0)
            MusicX.MusicUpdateNowPlaying(1, 1)
        End If
        ' While the music database is being edited, the queue button and the music control are
        ' hidden. They reappear at the next activation after editing ends.
        Dim NotEditing As Boolean = Not CSDS1.MusicEditDatabaseIsActiveFlag
        cmdAddToQueue.Visible = NotEditing
        MusicControl1.Visible = NotEditing
        AfterNavigate()
        ' Focus goes to the grid only after AfterNavigate has run, so the keyboard lands on the
        ' refreshed grid.
        Misc.SetFocusTo(GridControl1)
    End Sub

    ''' <summary>
    ''' The list and its two checkboxes are saved as the window closes.
    ''' </summary>
    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' During a load the close is refused and MeSaveData is skipped. The user has to close
        ' again once LoadDataIpFlag is cleared.
        If LoadDataIpFlag Then
            e.Cancel = True
            Exit Sub
        End If
        MeSaveData()
    End Sub

    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' No shortcut acts while a load is in progress.
        If LoadDataIpFlag Then Exit Sub
        Select Case e.KeyCode
            ' F1 to F10 are consecutive key codes, so each maps to a filter button number. For
            ' example, F3 gives Keys.F3 - Keys.F1 + 1 = 3.
            Case Keys.F1 To Keys.F10 : e.Handled = True : MeFilterButtonApply(e.KeyCode - Keys.F1 + 1)
            Case Keys.F12 : e.Handled = True : MeListen()
            ' In these single-line If statements, every statement after Then belongs to the If.
            ' Without Ctrl held, the key is therefore neither marked handled nor acted on.
            Case Keys.F : If e.Control Then e.Handled = True : XtraGridFindPanelSetFocus(GridControl1)
            Case Keys.P : If e.Control Then e.Handled = True : MusicControl1.KeyCodePauseOrPlay()
            Case Keys.W : If e.Control Then e.Handled = True : MusicX.MusicPlayerControl(MusicX.Mpc.STOP_AND_REWIND)
            ' Delete and Enter act only when the grid has focus, so other controls keep their
            ' normal handling of these keys.
            Case Keys.Delete : If Me.ActiveControl Is GridControl1 Then e.Handled = True : MeRemoveItems()
            Case Keys.Enter
                ' Enter loads the grid's current item into the player instead of moving to the
                ' next row.
                If Me.ActiveControl Is GridControl1 Then e.Handled = True : MeMusicLoad()
        End Select
    End Sub

    Private Sub lblCurrent_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lblArtist.MouseUp, lblCurrentComments.MouseUp, lblCurrentItem.MouseUp, lblCurrentLabelAndRec.MouseUp, panelCurrentItem.MouseUp
        ' Right-clicking any of the current-item labels or their panel opens the grid's context
        ' menu at the mouse point. The point is measured relative to the control that was clicked.
        If e.Button = MouseButtons.Right Then ContextMenuGrid.Show(DirectCast(sender, Control), e.Location)
    End Sub

    Private Sub mnuCopyMusicFiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCopyMusicFiles.Click
        MusicGridFilesCopyToFolder(Me, GridControl1, 41, "ID")
    End Sub

    Private Sub mnuEditSelectInvert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditSelectInvert.Click
        XtraGridSelectInvert(GridControl1)
    End Sub

    Private Sub mnuEditSelectNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditSelectNone.Click
        XtraGridSelectNone(GridControl1)
    End Sub

    Private Sub mnuFileCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileCopy.Click
        Dim NewName As String = String.Empty
        Dim Ok As Boolean
        ' The open list is saved before it is copied, so the copy includes changes not yet
        ' written. NewName and Ok are passed by reference to CopyList, but their values are not
        ' used afterwards.
        MeSaveData()
        MusicQuick.CopyList(MusicQuick.ListName, NewName, Ok, 0)
    End Sub

    ''' <summary>
    ''' Deletes the open quick list and opens the list chosen next (the default list if none is).
    ''' </summary>
    Private Sub mnuFileDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileDelete.Click
        Dim Name As String = MusicQuick.ListName
        ' When the user declines, nothing is deleted and the current list stays open.
        If Not MyMsgBox2X.ConfirmDelete("Quick List " & Name & vbCrLf & vbCrLf & "Delete this quick list?", MyMsgBox2X.MMB2.MUSIC, 512, "Quick List", 0, "Delete") Then Exit Sub
        ' The deletion uses the name captured before the dialog, which is the list that was open
        ' when the command was chosen.
        MusicQuick.ListDelete(Name)
        ' ChangeList must make another list active before AfterChangeActiveList runs, so the
        ' window refreshes against a list that still exists.
        MusicQuick.ChangeList("default", 1)
        AfterChangeActiveList()
    End Sub

    Private Sub mnuListViewList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuListViewList.Click
        Dim ModifiedFlag As Boolean
        ' The state of the remove-when-loaded checkbox is handed to the title view along with the
        ' grid.
        MusicX.MusicListViewList(1, GridControl1, CheckBoxIsChecked(chkRemoveWhenLoaded), ModifiedFlag)
    End Sub

    Private Sub mnuLyricsDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLyricsDatabase.Click
        LyricsX.LyricsDatabaseShow()
    End Sub

    ''' <summary>
    ''' Items picked in the music database join the quick list.
    ''' </summary>
    Private Sub mnuNewItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewItem.Click
        Dim Ids() As Integer = MusicDatabaseRoutX.MusicDatabaseSelectMultipleItems(Me)
        ' The id arrays in this program start at slot 1, as in the {0, id} array built for
        ' RemoveSeveralItems, so a Length above 1 means at least one item was picked. For example,
        ' picking one item gives {0, id}, with Length 2.
        If Ids.Length > 1 Then MusicQuick.AddSeveralItems(Me, Ids)
    End Sub

    Private Sub mnuRoundCueSheetDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRoundCueSheetDatabase.Click
        RoundCueRoutX.RoundCueDatabaseShow()
    End Sub

    Private Sub mnuSquareCueSheetDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSquareCueSheetDatabase.Click
        CueSheetsX.CueSheetDatabaseShow()
    End Sub

    Private Sub mnuViewCueSheet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewCueSheet.Click
        ' The cue sheet is looked up from the grid, so which item it shows depends on the grid's
        ' current row.
        MusicGridViewCueSheet(GridControl1)
    End Sub

    Private Sub mnuViewLyrics_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewLyrics.Click
        ' The lyrics are found through the grid in the same way as the cue sheet above.
        MusicGridViewLyrics(GridControl1)
    End Sub

End Class
