''' <summary>
''' The music history window: the items played, most recent first (MusicHistory), with the
''' commands to load, listen, rate and report them.
''' </summary>
Partial Friend Class frmMusicHistory

    ''' <summary>
    ''' FormLoadIpFlag stays True while the grid and controls are built, so MeAfterNavigate ignores
    ''' the FocusedRowChanged events raised meanwhile; it is cleared again before LoadData so the
    ''' first navigation update does run.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            FormLoadIpFlag = True
            SetPictureRout.FormSetIcon(Me, 44)
            MusicControl1.Initialize()
            ToolbarInitialize()
            NowPlayingControl1.Visible = False
            InProgressControl1.ViaFormLoad()
            panelCheckboxes.BackColor = Color.Transparent
            ' GRID_SAVE names the stored grid layout, which Me_FormClosed writes back with
            ' XtraGridRegistryWriteSettings.
            XtraGridInitGridView(GridControl1, GRID_SAVE, 70, 3)
            ' GridDataTable is created here and nowhere earlier, and LoadData exits while it is
            ' Nothing, so any LoadData call before this line does nothing.
            GridDataTable = XtraGridCreateFromGridInfo(GridControl1, MusicGridInfo, MainX.GifImageList, "ID")
            ' Comment preview defaults to visible when nothing is stored; mnuPreviewComments_Click
            ' and mnuGridCustomize_Click keep this flag in step afterwards.
            PreviewCommentsFlag = RegistryX.RegistryReadBoolean(REG_PREVIEW_COMMENTS, True)
            XtraGridPreviewInit(GridControl1, "Comments", PreviewCommentsFlag, 0)
            ' Defaults to unchecked; the checkbox state is saved back under the same key when the
            ' form closes.
            CheckBoxRoutX.CheckBoxSetValue(chkCloseWindowWhenLoaded, RegistryX.RegistryReadBoolean(CLOSE_WHEN_LOADED, False))
            ' The handlers in frmMusicHistory.GridMenu.vb carry no Handles clause; they are attached here.
            AddHandler cmdListen.Click, AddressOf cmdListen_Click
            AddHandler mnuPopupListen.Click, AddressOf mnuPopupListen_Click
            AddHandler mnuPreferences.Click, AddressOf mnuPreferences_Click
            AddHandler mnuPreviewComments.Click, AddressOf mnuPreviewComments_Click
            AddHandler GridView1.GroupLevelStyle, AddressOf GridView1_GroupLevelStyle
            AddHandler cmdGridExpandAll.Click, AddressOf cmdGridExpandAll_Click
            AddHandler cmdGridCollapseAll.Click, AddressOf cmdGridCollapseAll_Click
            AddHandler ContextMenuGrid.Opening, AddressOf ContextMenuGrid_Opening
            AddHandler mnuMusicCompositeHistoryList.Click, AddressOf mnuMusicCompositeHistoryList_Click
            AddHandler mnuGemaReport.Click, AddressOf mnuGemaReport_Click
            AddHandler mnuGridReport.Click, AddressOf mnuGridReport_Click
            AddHandler mnuPopupCopyMusicFilesToFolder.Click, AddressOf mnuPopupCopyMusicFilesToFolder_Click
            ' Set True here and back to False in Me_FormClosed.
            MusicHistoryLoadedFlag = True
            FormLoadIpFlag = False
            ' Refocuses the item that had focus when the window last closed; with nothing stored
            ' the default -1 makes LoadData keep whatever row has focus.
            LoadData(RegistryX.RegistryReadInt32(CUR_UNIQUE_ID, -1), 0)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ' Repeated after the Try so an exception in the steps above cannot leave MeAfterNavigate
        ' blocked for good.
        FormLoadIpFlag = False
    End Sub

    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' Saving the focused id here pairs with the read of CUR_UNIQUE_ID in Me_Load.
            RegistryX.RegistryWriteBoolean(CLOSE_WHEN_LOADED, CheckBoxRoutX.CheckBoxIsChecked(chkCloseWindowWhenLoaded))
            RegistryX.RegistryWriteInt32(CUR_UNIQUE_ID, XtraGridGetUniqueIdOfFocusedRow(GridControl1))
            XtraGridRout1X.XtraGridRegistryWriteSettings(GridControl1, GRID_SAVE)
            MusicHistoryLoadedFlag = False
            MusicX.MusicUnloadForm()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the grid with the history, most recent first. SelectUniqueId -1 keeps the focused
    ''' item.
    ''' </summary>
    Public Sub LoadData(ByVal SelectUniqueId As Integer, ByVal OptionMask As Short)
        ' Re-entry guard: a LoadData call made while another is filling the grid, or before
        ' Me_Load created GridDataTable, returns at once.
        If LoadDataIpFlag OrElse GridDataTable Is Nothing Then Exit Sub
        LoadDataIpFlag = True
        Try
            ' The focused id is read before the grid is cleared, since repopulating loses the
            ' focus.
            If SelectUniqueId < 0 Then SelectUniqueId = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
            XtraGridPopulateBefore(GridControl1, GridDataTable)
            For I As Integer = 1 To MusicHistory.NRec
                Dim Found As Boolean
                Dim Rec As DatabaseCsdsX.MusicRecord = MusicDatabase.RecordReadByUniqueId(MusicHistory(I), Found, 0)
                If Found Then MusicGridDatasetRecordUpdate(True, GridControl1, GridDataTable, Rec, I)
            Next
            XtraGridPopulateAfter(GridControl1, GridDataTable)
            ' A value of 0 here, passed in or read from the grid, leaves focus wherever the
            ' repopulated grid puts it.
            If SelectUniqueId > 0 Then XtraGridSetRowFocusByUniqueId(GridControl1, SelectUniqueId)
            XtraGridSelectByFocusedRow(GridControl1)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        LoadDataIpFlag = False
        ' Runs only after LoadDataIpFlag is cleared, because MeAfterNavigate returns early while
        ' that flag is set.
        MeAfterNavigate()
    End Sub

    ''' <summary>
    ''' The record of an item in the list changed: its row shows it.
    ''' </summary>
    Public Sub UpdateUniqueId(ByVal UniqueId As Integer)
        ' A result of 0 or less means the id is not in the history, and the grid is left alone.
        Dim IRec As Integer = MusicHistory.UniqueIdToIRec(UniqueId)
        If IRec > 0 Then MusicGridUpdateItemByUniqueId(GridControl1, GridDataTable, UniqueId, IRec)
    End Sub

    Private Sub MeAfterNavigate()
        ' Skipped during form load and grid filling; both callers run it again once their flag is
        ' cleared.
        If LoadDataIpFlag OrElse FormLoadIpFlag Then Exit Sub
        Dim Id As Integer = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
        Dim Found As Boolean
        Dim Rec As DatabaseCsdsX.MusicRecord
        ' With no focused row Found stays False, so the panel gets a freshly initialized empty
        ' record instead of a stale one.
        If Id > 0 Then Rec = MusicDatabase.RecordReadByUniqueId(Id, Found, 0)
        If Not Found Then
            Rec = New DatabaseCsdsX.MusicRecord
            Rec.Initialize()
        End If
        MusicPanel.MusicPanelCurrentItemUpdate(Me, GridControl1, Rec)
        ' Loading needs a record that exists and no music database edit in progress; Listen needs
        ' exactly one selected row, and the queue one or more.
        cmdLoad.Enabled = Found AndAlso Not CSDS1.MusicEditDatabaseIsActiveFlag
        cmdListen.Enabled = XtraGridSelectedCount(GridControl1) = 1
        cmdAddToQueue.Enabled = XtraGridSelectedCount(GridControl1) > 0
    End Sub

    Private Sub GridView1_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        MeAfterNavigate()
    End Sub

    Public Sub PositionNowPlaying()
        With MusicControl1
            ' Centers NowPlayingControl1 under MusicControl1 but never left of 16: with Left 100,
            ' Width 300 and a 200-wide NowPlayingControl1 it lands at 100 + 50 = 150. Width and
            ' height are ignored because only the location is specified.
            NowPlayingControl1.SetBounds(Math.Max(16, .Left + (.Width - NowPlayingControl1.Width) \ 2), .Top + .Height, 0, 0, BoundsSpecified.Location)
        End With
    End Sub

    Private Sub ChangeRating(ByVal NewRating As Integer)
        ' Nothing to change with an empty selection.
        If XtraGridSelectedCount(GridControl1) <= 0 Then Exit Sub
        MousePointerX.MousePush(Me, True)
        MusicDatabaseRoutX.MusicDatabaseChangeSeveralRatings(GridControl1, NewRating)
        MousePointerX.MousePop(Me)
        ' Refreshes the current-item panel so it shows the new rating.
        MeAfterNavigate()
    End Sub

    ''' <summary>
    ''' Loads the focused item into the music player (the window closes first when asked).
    ''' </summary>
    Private Sub MeMusicLoad()
        Dim Id As Integer = MusicGridGetUniqueId(GridControl1, "Load", 1)
        ' Ids of 0 or less, or ids the music database no longer holds, load nothing.
        If Id <= 0 OrElse Not MusicDatabase.UniqueIdIsValid(Id) Then Exit Sub
        Dim Cancel As Boolean
        ' Cancel set here means the load is abandoned before the window closes.
        MusicX.MusicUpdateModifiedParameters(Cancel)
        If Cancel Then Exit Sub
        ' Closing first runs Me_FormClosed, which saves the focused id, layout and checkbox before
        ' the music loads.
        If CheckBoxRoutX.CheckBoxIsChecked(chkCloseWindowWhenLoaded) Then Me.Close()
        MusicX.MusicLoadFromUniqueId(Id, 128)
    End Sub

    ''' <summary>
    ''' The played items of the list with their last play and label, for the music rights
    ''' society (GEMA) report, as text to save or print.
    ''' </summary>
    Private Sub MeGemaReport()
        Try
            Dim Sb As New System.Text.StringBuilder
            ' Missing records are skipped, while the heading below still counts all
            ' MusicHistory.NRec entries.
            For I As Integer = 1 To MusicHistory.NRec
                Dim Found As Boolean
                Dim Rec As DatabaseCsdsX.MusicRecord = MusicDatabase.RecordReadByUniqueId(MusicHistory(I), Found, 0)
                If Not Found Then Continue For
                ' One tab-separated line per item: last play time, title, artist (empty when
                ' Nothing), label number, and duration, left empty when DurationSec is 0 or less.
                Sb.AppendLine(Format(Rec.TimeLastPlayed, CSDS1.DateFormatGrid & " HH:mm") & vbTab & Rec.Title & vbTab & _
                              If(Rec.Artist, "") & vbTab & MusicX.MusicSoundLabelNumberFromMusicRec(Rec) & vbTab & _
                              If(Rec.DurationSec > 0, MusicX.TimeInSecToStr(Rec.DurationSec, 0), ""))
            Next
            MYMSGBOXX.MyTextViewer(-1, -1, MyMsgBox2X.MMB2.MUSIC, "Music Report", PluralX.Plural(MusicHistory.NRec, "item", 0) & " played", _
                                   Sb.ToString, "", 0, 0, 0)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The button, a grid double-click and the Load menu all load the focused item the same way.
    ''' </summary>
    Private Sub cmdLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLoad.Click, GridControl1.DoubleClick, mnuLoadMusic.Click
        MeMusicLoad()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click, mnuFileClose.Click
        Me.Close()
    End Sub

    Private Sub cmdAddToQueue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddToQueue.Click, mnuAddItemToMusicQueue.Click, mnuPopupMusicQueueAdd.Click
        ' Acts on every selected row, unlike Load, which takes one item.
        MusicQueue.AddSeveralItems(Me, XtraGridGetSelectedArrayUniqueId(GridControl1, "ID"))
    End Sub

    Private Sub MusicControl1_Play() Handles MusicControl1.Play
        ' The grid gets focus before play starts, so the keys handled in Me_KeyDown go on working.
        Misc.SetFocusTo(GridControl1)
        MusicGridX.MusicGridPlay(GridControl1)
    End Sub

    Private Sub mnuClearList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClearList.Click
        ' The history is cleared only when the confirmation returns True.
        If MyMsgBox2X.ConfirmDelete("All items of the music history" & vbCrLf & vbCrLf & "Clear the history?", MyMsgBox2X.MMB2.MUSIC, 512, "History", 0, "Clear") Then MusicHistory.Clear()
    End Sub

    Private Sub mnuRemoveItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRemoveItem.Click, mnuRemoveItem2.Click
        Dim Ids() As Integer = XtraGridGetSelectedArrayUniqueId(GridControl1, "ID")
        ' The array is treated like the one in MeNewItem, whose ids start at index 1, so a length
        ' of 1 or less counts as nothing selected.
        If Ids.Length <= 1 Then Exit Sub
        MusicHistory.RemoveSeveralItems(Ids)
        ' -1 asks LoadData to refocus the row that had focus before the reload.
        LoadData(-1, 0)
    End Sub

    Private Sub mnuPopupRating_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPopupRating.Click
        MeRating()
    End Sub

    Private Sub mnuViewProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewProperties.Click, mnuViewProperties2.Click
        MusicGridShowProperties(GridControl1)
    End Sub

End Class
