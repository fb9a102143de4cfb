''' <summary>
''' The music played at one dance: toolbar, layout, keys and the menu commands.
''' </summary>
Partial Public Class frmMusicDanceHistory

    ''' <summary>
    ''' Names the slots of the TB button array. The dimension member follows the last button, so its
    ''' value, 10, equals the number of buttons. The toolbar below adds the buttons in its own
    ''' order, not this one.
    ''' </summary>
    Private Enum IM
        LOAD
        QUEUE_ADD
        QUICK_ADD
        EDIT
        PROPERTIES
        REMOVE
        CUE_SHEET
        LYRICS
        MUSICPLAYER
        QUICKLIST
        dimension
    End Enum

    Private Sub MeToolbarInit(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ToolbarRoutX.TbInit(Toolbar1, MainX.MasterImageList, TB)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.EDIT), 8, "Edit item within music database", mnuEditItem)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.PROPERTIES), 46, "Properties of item", mnuViewProperties)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.REMOVE), 56, "Remove item(s) from list", mnuRemoveItem)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.QUEUE_ADD), 168, "Add item(s) to Music Queue", mnuAddItemToMusicQueue)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.QUICK_ADD), 42, "Add item(s) to Music Quick List  (Alt+Q)", mnuAddItemToQuickList)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.CUE_SHEET), 38, "View Cue Sheet", mnuViewCueSheet)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.LYRICS), 39, "View Lyrics", mnuViewLyrics)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.MUSICPLAYER), 22, "CSDS Music Player", mnuCsdsMusicPlayer)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.LOAD), 116, "Load music for item", mnuLoadMusic)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(IM.QUICKLIST), 41, "Music Quick List", mnuMusicQuickList)
            ToolbarRoutX.TbMinimizeWidth(Toolbar1, False)
            ' The toolbar also handles MyBase.Load, alongside Me_Load. Separators group the edit,
            ' list, view and player commands.
            lblHelp.Visible = False
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ' Every button has its menu item (TbAddWithMenu).
    Private Sub Toolbar1_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
    End Sub

    Private Function MeSelectedMusicIds() As Integer()
        ' The returned array leaves slot 0 unused, the layout that mnuRemoveItem counts with
        ' Length - 1. It is passed unchanged to MusicQueue and MusicQuick.
        Return XtraGridGetSelectedArrayUniqueId(GridControl1, FIELDNAME_MUSIC_UNIQUE_ID)
    End Function

    Private Sub Me_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated, Me.Shown
        ' ThisFormFtt limits the saved size and position restore and the now playing update to the
        ' first activation. The panel refresh and grid focus below run on every activation.
        If ThisFormFtt Then
            ThisFormFtt = False
            FormPropertiesRestoreNew(Me, Me.Name, 0)
            MusicX.MusicUpdateNowPlaying(1, 1)
        End If
        MeAfterNavigate()
        Misc.SetFocusTo(GridControl1)
    End Sub

    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is refused while LoadData is running.
        If LoadDataIpFlag Then e.Cancel = True
    End Sub

    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' Keys are ignored during a load. In each single-line If below, both e.Handled and the
        ' action depend on the condition, so a plain P, a plain Q, or Enter outside the grid stays
        ' unhandled.
        If LoadDataIpFlag Then Exit Sub
        Select Case e.KeyCode
            Case Keys.F12 : e.Handled = True : cmdListen.PerformClick()
            Case Keys.P : If e.Control Then e.Handled = True : MusicControl1.KeyCodePauseOrPlay()
            Case Keys.Q : If e.Alt Then e.Handled = True : MusicQuick.AddSeveralItems(Me, MeSelectedMusicIds())
            Case Keys.Enter : If Me.ActiveControl Is GridControl1 Then e.Handled = True : cmdLoad.PerformClick()
        End Select
    End Sub

    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            ' Layout is skipped while the form is minimized.
            If Me.WindowState = FormWindowState.Minimized Then Exit Sub
            Dim W, H As Integer
            ' W and H receive the scaled width and height that every position below is based on.
            Misc.GetScaleWidthHeight(Me, W, 267, H, 200)
            CenterRout.ToolbarMove(Toolbar1, 8, MainMenu1.Top + MainMenu1.Height, -1)
            ' Controls stack from the top down, each 4 below the one above: toolbar, music panel,
            ' expand and collapse buttons, then the grid.
            Dim Top As Integer = Toolbar1.Top + Toolbar1.Height + 4
            MusicPanel.MusicPanelResize(Me, Top, W)
            Top = panelCurrentItem.Top + panelCurrentItem.Height + 4
            CenterRout.ButtonMove(cmdGridExpandAll, 8, Top, -1)
            CenterRout.ButtonMove(cmdGridCollapseAll, cmdGridExpandAll.Left + cmdGridExpandAll.Width + 4, Top, -1)
            Top += cmdGridExpandAll.Height + 4
            ' The grid takes the height left after the music control, the checkbox panel and 24 of
            ' margins, but never less than 40. Example: H 600, Top 150, music control 60 and
            ' checkbox panel 30 give 600 - 150 - 60 - 30 - 24 = 336.
            Dim GridH As Integer = Math.Max(40, H - Top - MusicControl1.Height - panelCheckboxes.Height - 24)
            GridControl1.SetBounds(8, Top, W - 16, GridH)
            Top += GridH + 8
            CenterRout.PanelMove(panelCheckboxes, 8, Top, -1)
            ' The bottom row is laid out right to left: Close at the right edge, then Load and Add
            ' to Queue, each 16 to the left of the one before.
            CenterRout.ButtonMove(cmdClose, W - 8 - cmdClose.Width, Top, -1)
            CenterRout.ButtonMove(cmdLoad, cmdClose.Left - 16 - cmdLoad.Width, Top, -1)
            CenterRout.ButtonMove(cmdAddToQueue, cmdLoad.Left - 16 - cmdAddToQueue.Width, Top, -1)
            CenterRout.ButtonMove(cmdListen, 8, Top + panelCheckboxes.Height + 4, -1)
            ' Centered, but pulled left so it ends 16 before cmdAddToQueue when the center would
            ' overlap it, and never closer than 16 to the left edge. This needs cmdAddToQueue
            ' placed first.
            MusicControl1.SetBounds(Math.Max(16, Math.Min((W - MusicControl1.Width) \ 2, cmdAddToQueue.Left - 16 - MusicControl1.Width)), _
                Top + panelCheckboxes.Height + 4, 0, 0, BoundsSpecified.Location)
            ' Must follow the MusicControl1 move, since the now playing control is placed relative
            ' to it.
            PositionNowPlaying()
            InProgressControl1.Center(W, H)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub GridView1_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles GridView1.RowCountChanged
        ' A change in row count can change the focused row, so the current item panel is
        ' refreshed.
        MeAfterNavigate()
    End Sub

    Private Sub GridView1_SelectionChanged(ByVal sender As Object, ByVal e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView1.SelectionChanged
        MeAfterNavigate()
    End Sub

    Private Sub GridView1_GroupLevelStyle(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.GroupLevelStyleEventArgs) Handles GridView1.GroupLevelStyle
        XtraGridGroupButtonsResize(GridControl1, cmdGridExpandAll, cmdGridCollapseAll, ToolTip1)
    End Sub

    Private Sub cmdGridExpandAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGridExpandAll.Click
        XtraGridGroupsExpandAll(GridControl1)
    End Sub

    Private Sub cmdGridCollapseAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGridCollapseAll.Click
        XtraGridGroupsCollapseAll(GridControl1)
    End Sub

    ' Play on this window loads and plays the focused item.
    Private Sub MusicControl1_Play() Handles MusicControl1.Play
        Dim Id As Integer = MeFocusedMusicId()
        ' With no music row focused, nothing plays.
        If Id > 0 Then MusicX.MusicPlayViaUniqueId(Id)
    End Sub

    Private Sub lblCurrent_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lblArtist.MouseUp, lblCurrentComments.MouseUp, lblCurrentItem.MouseUp, lblCurrentLabelAndRec.MouseUp, panelCurrentItem.MouseUp
        ' A right click on the current item panel or its labels opens the grid's context menu at
        ' the mouse point, relative to the clicked control.
        If e.Button = MouseButtons.Right Then ContextMenuGrid.Show(DirectCast(sender, Control), e.Location)
    End Sub

    Private Sub mnuAddGridToQuickList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAddGridToQuickList.Click
        ' Seeded with 0 to fill slot 0, matching the selected ID arrays, so Count > 1 means at
        ' least one row. Every row of the table is added, not only the selected ones.
        Dim Ids As New List(Of Integer) From {0}
        For Each Row As DataRow In GridDataTable.Rows
            Ids.Add(CInt(Row(FIELDNAME_MUSIC_UNIQUE_ID)))
        Next
        If Ids.Count > 1 Then MusicQuick.AddSeveralItems(Me, Ids.ToArray)
    End Sub

    Private Sub mnuAddItemToMusicQueue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAddItemToMusicQueue.Click, mnuPopupMusicQueueAdd.Click
        MusicQueue.AddSeveralItems(Me, MeSelectedMusicIds())
    End Sub

    Private Sub mnuAddItemToQuickList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAddItemToQuickList.Click, mnuAddItemToQuickList2.Click
        MusicQuick.AddSeveralItems(Me, MeSelectedMusicIds())
    End Sub

    Private Sub mnuCsdsMusicPlayer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCsdsMusicPlayer.Click
        MusicX.MusicPlayerSetFocus()
    End Sub

    Private Sub mnuEditItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditItem.Click, mnuPopupEdit.Click
        Dim Id As Integer = MeFocusedMusicId()
        Dim Found As Boolean
        ' Editing is skipped while the music edit database is active, the same rule that disables
        ' Load.
        If Id > 0 AndAlso Not CSDS1.MusicEditDatabaseIsActiveFlag Then MusicX.MusicEditItemByUniqueId(Id, Found, 0)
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

    Private Sub mnuFileClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileClose.Click
        Me.Close()
    End Sub

    Private Sub mnuLoadMusic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLoadMusic.Click
        ' Goes through cmdLoad, so the menu runs the same checks and close option as the button.
        cmdLoad.PerformClick()
    End Sub

    Private Sub mnuLyricsDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLyricsDatabase.Click
        LyricsX.LyricsDatabaseShow()
    End Sub

    Private Sub mnuMusicQuickList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMusicQuickList.Click
        MusicQuickListRoutX.QuickListShow()
    End Sub

    Private Sub mnuRoundCueSheetDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRoundCueSheetDatabase.Click
        RoundCueRoutX.RoundCueDatabaseShow()
    End Sub

    Private Sub mnuSquareCueSheetDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSquareCueSheetDatabase.Click
        CueSheetsX.CueSheetDatabaseShow()
    End Sub

    ''' <summary>
    ''' The selected plays leave the dance's music history (the music items stay).
    ''' </summary>
    Private Sub mnuRemoveItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRemoveItem.Click, mnuRemoveItem2.Click
        ' Takes play IDs, not music IDs, so only the chosen plays are removed even when the same
        ' music was played several times.
        Dim Ids() As Integer = XtraGridGetSelectedArrayUniqueId(GridControl1, FIELDNAME_UNIQUE_ID)
        ' Slot 0 is unused, so a length of 1 or less means nothing is selected. Example: three
        ' selected rows give Length 4, and the prompt says 3 plays.
        If Ids.Length <= 1 Then Exit Sub
        If Not MyMsgBox2X.ConfirmDelete(PluralX.Plural(Ids.Length - 1, "play", 0) & " at " & DanceName & vbCrLf & vbCrLf & "Remove from the history?", MyMsgBox2X.MMB2.MUSIC, 512, "History", 0, "Remove") Then Exit Sub
        DanceInfoRout.DanceMusicHistoryRemoveByArray(DanceName, Ids)
        ' Reloads so the removed rows disappear. The -1 asks LoadData to keep the focused row.
        LoadData(-1, 0)
    End Sub

    ''' <summary>
    ''' The plays as text: time, label and number, title.
    ''' </summary>
    Private Sub mnuShortReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuShortReport.Click
        Dim Sb As New System.Text.StringBuilder
        ' Sorted from the table rather than read from the grid, so the report is always newest
        ' first and ignores the grid's sorting and selection.
        For Each Row As DataRow In GridDataTable.Select("", FIELDNAME_PLAYED & " DESC")
            Sb.AppendLine(Format(Row(FIELDNAME_PLAYED), CSDS1.DateFormatGrid & " HH:mm") & vbTab & CStr(Row(FIELDNAME_LABEL)).Trim & " " & CStr(Row(FIELDNAME_LABEL_NUMBER)).Trim & vbTab & CStr(Row(FIELDNAME_TITLE)))
        Next
        ' The heading counts every row in the table.
        MYMSGBOXX.MyTextViewer(-1, -1, MyMsgBox2X.MMB2.MUSIC, Me.Text, PluralX.Plural(GridDataTable.Rows.Count, "play", 0), Sb.ToString, "", 0, 0, 0)
    End Sub

End Class
