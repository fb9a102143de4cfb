''' <summary>
''' The music history window: toolbar, layout, keys and the menu commands.
''' </summary>
Partial Friend Class frmMusicHistory

    Private Sub ToolbarInitialize()
        Try
            ' TB maps each IM member to the tag its toolbar button carries; Toolbar1_ItemClicked
            ' compares clicked tags against the same TB values.
            ToolbarRoutX.TbInit(Toolbar1, MainX.MasterImageList, TB)
            ' Every TbAddWithMenu button is paired with a menu item whose Click handler does the
            ' work, so the toolbar needs no code of its own for them.
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.LIST_VIEW_LIST), 177, "Title, Label and Number only", mnuListViewList)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.[NEW]), 70, "Add items from the music database", mnuNewItem)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.EDIT), 8, "Edit item within music database", mnuEditItem)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.PROPERTIES), 46, "Properties of item", mnuViewProperties)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.REMOVE), 56, "Remove item(s) from list", mnuRemoveItem)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.CLEAR), 98, "Clear list", mnuClearList)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.MUSIC_QUEUE_ADD), 168, "Add item(s) to Music Queue", mnuAddItemToMusicQueue)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.QUICK_ADD), 42, "Add item(s) to Music Quick List  (Alt+Q)", mnuAddItemToQuickList)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.QUICK_ADD_ALL), 43, "Add all items in grid to Music Quick List", mnuAddGridToQuickList)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.CUE_SHEET), 38, "View Cue Sheet  (Ctrl+C)", mnuViewCueSheet)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.LYRICS), 39, "View Lyrics  (Ctrl+V)", mnuViewLyrics)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.MUSICPLAYER), 22, "CSDS Music Player  (Ctrl+M)", mnuCsdsMusicPlayer)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.MUSIC_LOAD), 116, "Load music for item", mnuLoadMusic)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.DATABASE), 40, "Music Database  (Ctrl+D)", mnuMusicDatabase)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.QUICKLIST), 41, "Music Quick List", mnuMusicQuickList)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.SQUARE_CUE_DATABASE), 154, "Square Dance Cue Sheet Database  (Ctrl+G)", mnuSquareCueSheetDatabase)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.ROUND_CUE_DATABASE), 156, "Round Dance Cue Sheet Database", mnuRoundCueSheetDatabase)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.LYRICS_DATABASE), 155, "Lyrics Database", mnuLyricsDatabase)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.SPECIAL_EVENTS), 163, "Music Special Events  (Ctrl+E)", mnuMusicSpecialEvents)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.MUSIC_QUEUE), 167, "Music Queue  (Ctrl+I)", mnuMusicQueue)
            ' Call from Screen and Help are added without a menu item, so Toolbar1_ItemClicked has
            ' to handle them itself.
            ToolbarRoutX.TbAdd(Toolbar1, TB(IM.CALLFROMSCREEN), 0, "Call from Screen  (Ctrl+J)")
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.SETTINGS), 29, "Music Preferences...", mnuPreferences)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.GRID_CUSTOMIZE), 87, "Customize grid", mnuGridCustomize)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAdd(Toolbar1, TB(IM.HELP), 232, "Help")
            ' Help is given its own button style and text, unlike the other image-only buttons.
            ToolbarRoutX.TbButtonStyle(Toolbar1, TB(IM.HELP), "Help", 65)
            ToolbarRoutX.TbMinimizeWidth(Toolbar1, False)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Toolbar1_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        ' Val turns a missing or non-numeric tag into 0 instead of throwing, so such a click falls
        ' through the Select Case.
        Select Case CInt(Val(e.ClickedItem.Tag))
            ' Only buttons without a paired menu item act here; the rest are served by their menu
            ' handlers.
            Case TB(IM.CALLFROMSCREEN) : DanceRoutines.DanceCallFromScreen(3)
            Case TB(IM.HELP) : MeHelp()
            Case TB(IM.SETTINGS), TB(IM.GRID_CUSTOMIZE)
                ' Their menu items do the work (TbAddWithMenu).
        End Select
    End Sub

    ''' <summary>
    ''' Handles both Activated and Shown, so ThisFormFtt limits the saved size and position restore
    ''' and the now-playing update to the first run.
    ''' </summary>
    Private Sub Me_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated, Me.Shown
        If ThisFormFtt Then
            ThisFormFtt = False
            FormPropertiesRestoreNew(Me, Me.Name, 0)
            lblHelp.Visible = False
            MusicX.MusicUpdateNowPlaying(1, 1)
        End If
        ' Checked on every activation, so the queue button and player controls follow the current
        ' music-database edit state; MeAfterNavigate then sets cmdLoad from the same flag.
        Dim NotEditing As Boolean = Not CSDS1.MusicEditDatabaseIsActiveFlag
        cmdAddToQueue.Visible = NotEditing
        MusicControl1.Visible = NotEditing
        MeAfterNavigate()
        Misc.SetFocusTo(GridControl1)
    End Sub

    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' A load of the list in progress finishes first.
        If LoadDataIpFlag Then e.Cancel = True
    End Sub

    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' Keys are ignored while LoadData fills the grid.
        If LoadDataIpFlag Then Exit Sub
        Select Case e.KeyCode
            Case Keys.F12 : e.Handled = True : MeListen()
            ' In a one-line If, every statement after Then belongs to it, so both the Handled flag
            ' and the action need Ctrl here (Alt for Q); F12 needs no modifier.
            Case Keys.F : If e.Control Then e.Handled = True : XtraGridFindPanelSetFocus(GridControl1)
            Case Keys.P : If e.Control Then e.Handled = True : MusicControl1.KeyCodePauseOrPlay()
            Case Keys.W : If e.Control Then e.Handled = True : MusicX.MusicPlayerControl(MusicX.Mpc.STOP_AND_REWIND)
            Case Keys.Q : If e.Alt Then e.Handled = True : MeQuickAddSelected()
            Case Keys.Enter
                ' Enter loads only when the grid is the active control, so Enter in other controls
                ' keeps its usual behaviour.
                If Me.ActiveControl Is GridControl1 Then e.Handled = True : MeMusicLoad()
        End Select
    End Sub

    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        MeResize()
    End Sub

    ''' <summary>
    ''' Toolbar and item panel on top, the grid filling the middle, the buttons, the checkbox and
    ''' the music controls below it.
    ''' </summary>
    Private Sub MeResize()
        Try
            ' Skipped when minimized, so the controls are not laid out against a near-zero client
            ' area.
            If Me.WindowState = FormWindowState.Minimized Then Exit Sub
            Dim W, H As Integer
            Misc.GetScaleWidthHeight(Me, W, 267, H, 200)
            CenterRout.ToolbarMove(Toolbar1, 8, MainMenu1.Top + MainMenu1.Height, -1)
            ' Top grows downward as each band is placed: toolbar, current-item panel, expand and
            ' collapse buttons, grid, then the checkbox row.
            Dim Top As Integer = Toolbar1.Top + Toolbar1.Height + 4
            MusicPanel.MusicPanelResize(Me, Top, W)
            Top = panelCurrentItem.Top + panelCurrentItem.Height + 4
            CenterRout.ButtonMove(cmdGridExpandAll, 8, Top, -1)
            CenterRout.ButtonMove(cmdGridCollapseAll, cmdGridExpandAll.Left + cmdGridExpandAll.Width + 4, Top, -1)
            Top += cmdGridExpandAll.Height + 4
            ' The grid gets what remains after the player controls, the checkbox panel and 24 of
            ' margin, never less than 40: H 600, Top 150, MusicControl1 60 and panelCheckboxes 30
            ' give 600 - 150 - 60 - 30 - 24 = 336.
            Dim GridH As Integer = Math.Max(40, H - Top - MusicControl1.Height - panelCheckboxes.Height - 24)
            GridControl1.SetBounds(8, Top, W - 16, GridH)
            Top += GridH + 8
            CenterRout.PanelMove(panelCheckboxes, 8, Top, -1)
            ' Close, Load and Add to Queue are chained from the right edge leftward, 16 apart, so
            ' each depends on the one placed before it.
            CenterRout.ButtonMove(cmdClose, W - 8 - cmdClose.Width, Top, -1)
            CenterRout.ButtonMove(cmdLoad, cmdClose.Left - 16 - cmdLoad.Width, Top, -1)
            CenterRout.ButtonMove(cmdAddToQueue, cmdLoad.Left - 16 - cmdAddToQueue.Width, Top, -1)
            CenterRout.ButtonMove(cmdListen, 8, Top + panelCheckboxes.Height + 4, -1)
            ' Centered, but kept left of cmdAddToQueue and no further left than 16: with W 800, a
            ' 300-wide MusicControl1 and cmdAddToQueue.Left 500, the center 250 is limited to 500
            ' - 16 - 300 = 184.
            Dim X As Integer = Math.Max(16, Math.Min((W - MusicControl1.Width) \ 2, cmdAddToQueue.Left - 16 - MusicControl1.Width))
            MusicControl1.SetBounds(X, Top + panelCheckboxes.Height + 4, 0, 0, BoundsSpecified.Location)
            ' Must follow the MusicControl1 move, because PositionNowPlaying places its control
            ' from MusicControl1's new bounds.
            PositionNowPlaying()
            InProgressControl1.Center(W, H)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeQuickAddSelected()
        MusicQuick.AddSeveralItems(Me, XtraGridGetSelectedArrayUniqueId(GridControl1, "ID"))
    End Sub

    Private Sub MeQuickAddAll()
        ' An empty grid asks nothing.
        If XtraGridDataRowCount(GridControl1) <= 0 Then Exit Sub
        ' The question defaults to No, and any answer but Yes leaves the Quick List unchanged.
        If MyMsgBox2X.MyMsgBox2Owner(Me, MusicQuick.FormattedDescription(2) & vbCrLf & vbCrLf & "Add all grid items to Music Quick List?" & vbCrLf & vbCrLf & _
                PluralX.Plural(XtraGridDataRowCount(GridControl1), "item", 1) & ".", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, _
                "Confirm Add Grid to Quick List", MyMsgBox2X.MMB2.MUSIC, 514, 0, 0, "", "", "") <> MsgBoxResult.Yes Then Exit Sub
        ' Takes every grid row, not only the selection that MeQuickAddSelected uses.
        MusicQuick.AddSeveralItems(Me, XtraGridGetArrayUniqueId(GridControl1, 0, "ID"))
    End Sub

    Private Sub MeEditItem()
        ' Editing is blocked while a music database edit is active, the same flag that disables
        ' cmdLoad.
        If CSDS1.MusicEditDatabaseIsActiveFlag Then Exit Sub
        Dim Id As Integer = MusicGridGetUniqueId(GridControl1, "Edit", 1)
        If Id <= 0 Then Exit Sub
        Dim Found As Boolean
        MusicX.MusicEditItemByUniqueId(Id, Found, 0)
        Misc.SetFocusTo(GridControl1)
    End Sub

    ''' <summary>
    ''' Items picked in the music database join the history (most recent first).
    ''' </summary>
    Private Sub MeNewItem()
        Dim Ids() As Integer = MusicDatabaseRoutX.MusicDatabaseSelectMultipleItems(Me)
        ' The returned ids start at index 1, so a length of 1 or less means nothing was picked.
        If Ids.Length <= 1 Then Exit Sub
        For I As Integer = 1 To Ids.Length - 1
            ' Items are added one at a time with False, then AfterAddSeveralItems runs once after
            ' the loop.
            MusicHistory.AddItem(Ids(I), False)
        Next
        MusicHistory.AfterAddSeveralItems()
        ' Focuses the last id picked: an array of length 4 adds Ids(1) to Ids(3) and focuses
        ' Ids(3).
        LoadData(Ids(Ids.Length - 1), 0)
    End Sub

    ''' <summary>
    ''' The list as text: label and number, title and artist of each item.
    ''' </summary>
    Private Sub MeShortReport()
        Try
            Dim Sb As New System.Text.StringBuilder
            For I As Integer = 1 To MusicHistory.NRec
                Dim Found As Boolean
                Dim Rec As DatabaseCsdsX.MusicRecord = MusicDatabase.RecordReadByUniqueId(MusicHistory(I), Found, 0)
                ' Items whose records are missing are left out, and a Nothing artist is written as
                ' an empty string.
                If Found Then Sb.AppendLine(MusicX.MusicSoundLabelNumberFromMusicRec(Rec) & vbTab & Rec.Title & vbTab & If(Rec.Artist, ""))
            Next
            MYMSGBOXX.MyTextViewer(-1, -1, MyMsgBox2X.MMB2.MUSIC, "Music History", PluralX.Plural(MusicHistory.NRec, "item", 0), Sb.ToString, "", 0, 0, 0)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub lblCurrent_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lblArtist.MouseUp, lblCurrentComments.MouseUp, lblCurrentItem.MouseUp, lblCurrentLabelAndRec.MouseUp, panelCurrentItem.MouseUp
        ' A right-click on the current-item panel or its labels shows the grid's context menu at
        ' the click point, so the same Opening check can still cancel it.
        If e.Button = MouseButtons.Right Then ContextMenuGrid.Show(DirectCast(sender, Control), e.Location)
    End Sub

    Private Sub mnuAddGridToQuickList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAddGridToQuickList.Click
        MeQuickAddAll()
    End Sub

    Private Sub mnuAddItemToQuickList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAddItemToQuickList.Click, mnuAddItemToQuickList2.Click
        MeQuickAddSelected()
    End Sub

    Private Sub mnuCopyMusicFiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCopyMusicFiles.Click
        MusicGridFilesCopyToFolder(Me, GridControl1, 44, "ID")
    End Sub

    Private Sub mnuCsdsMusicPlayer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCsdsMusicPlayer.Click
        MusicX.MusicPlayerSetFocus()
    End Sub

    Private Sub mnuEditItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditItem.Click, mnuPopupEdit.Click
        MeEditItem()
    End Sub

    Private Sub mnuEditSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditSelectAll.Click
        XtraGridSelectAll(GridControl1)
    End Sub

    Private Sub mnuEditSelectInvert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditSelectInvert.Click
        XtraGridSelectInvert(GridControl1)
    End Sub

    Private Sub mnuEditSelectNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditSelectNone.Click
        XtraGridSelectNone(GridControl1)
    End Sub

    Private Sub mnuListViewList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuListViewList.Click
        Dim ModifiedFlag As Boolean
        MusicX.MusicListViewList(2, GridControl1, False, ModifiedFlag)
    End Sub

    Private Sub mnuLyricsDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLyricsDatabase.Click
        LyricsX.LyricsDatabaseShow()
    End Sub

    Private Sub mnuMusicDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMusicDatabase.Click
        MusicX.MusicLoadFromDatabaseShow()
    End Sub

    Private Sub mnuMusicLabels_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMusicLabels.Click
        MusicLabels.ShowWindow()
    End Sub

    Private Sub mnuMusicQueue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMusicQueue.Click
        MusicX.MusicQueueShow()
    End Sub

    Private Sub mnuMusicQuickList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMusicQuickList.Click
        MusicQuickListRoutX.QuickListShow()
    End Sub

    Private Sub mnuMusicSpecialEvents_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMusicSpecialEvents.Click
        MusicX.MusicSpecialEventsShow()
    End Sub

    Private Sub mnuNewItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewItem.Click
        MeNewItem()
    End Sub

    Private Sub mnuRoundCueSheetDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRoundCueSheetDatabase.Click
        RoundCueRoutX.RoundCueDatabaseShow()
    End Sub

    Private Sub mnuShortReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuShortReport.Click
        MeShortReport()
    End Sub

    Private Sub mnuSquareCueSheetDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSquareCueSheetDatabase.Click
        CueSheetsX.CueSheetDatabaseShow()
    End Sub

    Private Sub mnuViewCueSheet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewCueSheet.Click
        MusicGridViewCueSheet(GridControl1)
    End Sub

    Private Sub mnuViewLyrics_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewLyrics.Click
        MusicGridViewLyrics(GridControl1)
    End Sub

    Private Sub mnuPopupPlay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopupPlay.Click
        MusicGridX.MusicGridPlay(GridControl1)
    End Sub

    Private Sub mnuPopupComments_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopupComments.Click
        ' Uses the focused row alone, even when several rows are selected.
        Dim Id As Integer = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
        If Id > 0 Then MusicX.MusicEditCommentsByUniqueId(Id)
    End Sub

    Private Sub mnuPopupFlags_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopupFlags.Click
        Dim Id As Integer = MusicGridGetUniqueId(GridControl1, "Update flags for", 0)
        Dim UpdateFlag As Boolean
        ' UpdateFlag stays False when no id was returned, so the panel is refreshed only after
        ' flags were actually edited.
        If Id > 0 Then MusicFlags.EditFlagsByMusicUniqueId(Me, Id, UpdateFlag)
        If UpdateFlag Then MeAfterNavigate()
    End Sub

    Private Sub mnuGridCustomize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGridCustomize.Click
        XtraGridCustomize(GridControl1, MusicGridInfo, "Music History", CSDS1.OutputFolder)
        ' Customizing can show or hide the comment preview, so the flag and the menu check mark
        ' are re-read from the grid afterwards.
        PreviewCommentsFlag = XtraGridPreviewIsVisible(GridControl1)
        mnuPreviewComments.Checked = PreviewCommentsFlag
    End Sub

End Class
