Option Strict Off
Option Explicit On

Imports DevExpress.XtraEditors.Controls
Imports DevExpress.Data
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraEditors

Partial Public Class frmMusicCompositeHistory
	Inherits System.Windows.Forms.Form

#Region "Delegate subs"
	''' <summary>
	''' Activated fires every time the window regains focus. BusyFlag stops a message box or focus
	''' change inside this handler from re-entering it.
	''' </summary>
	Private Sub Me_Activated(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.Activated, Me.Shown
		Static BusyFlag As Boolean = False
		
		If BusyFlag Then Exit Sub
		BusyFlag = True
		
		Try

            ' The one-time setup clears ThisFormFtt only at its end. If an exception or a pending
            ' close leaves it early, the setup runs again on the next activation.
            If ThisFormFtt Then
                MousePointerX.MousePush(Me, True)
                MeResize()
                Dim LastUniqueId As Integer
                LastUniqueId = RegistryX.RegistryReadInt32(CUR_UNIQUE_ID, -1)

                MusicX.MusicUpdateNowPlaying(6, 1)

                ' This balances the push above before LoadData runs its own progress display.
                MousePointerX.MousePop(Me)
                ' Option 6 sets bits 2 and 4 but not bit 1. The saved grid filters are therefore
                ' kept, and focus goes to the grid after loading.
                LoadData(LastUniqueId, 6)

                ' LoadData may already have closed the form, so the grid must not be touched.
                If CloseMeFlag Then Exit Try
                XtraGridRout1X.XtraGridApplyBestFitAllColumns(GridControl1)
                XtraGridRout1X.XtraGridSelectFirstRow(GridControl1)
                ThisFormFtt = False
            End If

            ' This is checked on every activation, not only the first, because the edit database
            ' can be opened or closed while this window is inactive.
            Dim EditFlag As Boolean = (Not CSDS1.MusicEditDatabaseIsActiveFlag)
            cmdLoad.Visible = EditFlag
            cmdAddToQueue.Visible = EditFlag
            MusicControl1.Visible = EditFlag

            ToolbarRoutX.TbButtonSetTooltip(Toolbar1, TB(6), DanceRoutines.DanceToolTip(0) & "  (Ctrl+J)")
            Misc.SetFocusTo(GridControl1)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

        BusyFlag = False
    End Sub

    Private Sub Me_Resize(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.Resize
        MeResize()
    End Sub

    Private Sub MeResize()
        Try

            'figure out minimum width of music labels
            Dim TopMostWidth As Integer = 2 * cmdClose.Width + MusicControl1.Width + 32 + 16

            Dim ClientWidth As Integer
            Dim ClientHeight As Integer
            Misc.GetScaleWidthHeight(Me, ClientWidth, TopMostWidth, ClientHeight, 210)

            CenterRout.ToolbarMove(Toolbar1, 8, MainMenu1.Top + MainMenu1.Height, -1)
            Dim ButtonTop As Integer = Toolbar1.Top + Toolbar1.Height + 4

            MusicPanel.MusicPanelResize(Me, ButtonTop, ClientWidth)
            ButtonTop = ButtonTop + panelCurrentItem.Height + 4

            ' lblHelp is centred horizontally and sits in a 24-pixel band. Example: ClientWidth
            ' 800 and a label 300 wide give Left 250. A label 16 high gets a top offset of 4.
            Dim LeftMargin As Integer = (ClientWidth - lblHelp.Width) \ 2
            CenterRout.LabelMove(lblHelp, LeftMargin, ButtonTop + (24 - lblHelp.Height) \ 2, -1)

            ' The grid starts 4 pixels below the 24-pixel help band.
            Dim lblHelpBottom As Integer = ButtonTop + 24 + 4
            'GridControl is between bottom of lblHelp and near the bottom of form
            Dim GridHeight As Integer = ClientHeight - lblHelpBottom - MusicControl1.Height - 32

            ' Leaves 8 pixels on the left and 12 on the right.
            Dim GridWidth As Integer = ClientWidth - 8 - 12
            GridControl1.SetBounds(8, lblHelpBottom, GridWidth, GridHeight)

            Dim ControlsTop As Integer
            ControlsTop = lblHelpBottom + GridHeight + 8

            CenterRout.PanelMove(panelCheckboxes, 8, ButtonTop, -1)

            ControlsTop = lblHelpBottom + GridHeight + 8
            ' Buttons are laid out from the right edge of the grid leftward, with 16-pixel gaps.
            CenterRout.ButtonMove(cmdClose, 8 + GridWidth - cmdClose.Width, ControlsTop, -1)
            CenterRout.ButtonMove(cmdLoad, cmdClose.Left - 16 - cmdLoad.Width, ControlsTop, -1)
            CenterRout.ButtonMove(cmdAddToQueue, cmdLoad.Left - 16 - cmdAddToQueue.Width, ControlsTop, -1)
            CenterRout.ButtonMove(cmdListen, 8, ControlsTop + 20, -1)

            LeftMargin = ((ClientWidth - MusicControl1.Width) \ 2)
            ' This is the leftmost position that still clears the three right-aligned buttons.
            ' Example: ClientWidth 1000, MusicControl1 400 wide, buttons 100 wide each. Centring
            ' gives 300, this gives 236, so 236 is used.
            Dim NewLeft As Integer = (ClientWidth - MusicControl1.Width - 16 - cmdClose.Width - 16 - cmdLoad.Width - 16 - cmdAddToQueue.Width - 16)
            If LeftMargin > NewLeft Then LeftMargin = NewLeft 'don't overlay buttons centered on right side of form
            ' The 16-pixel left margin wins over the button clearance when the window is too
            ' narrow for both.
            If LeftMargin < 16 Then LeftMargin = 16
            MusicControl1.SetBounds(LeftMargin, ControlsTop, 0, 0, BoundsSpecified.Location)
            ' Must follow the MusicControl1 move, because the position is taken from it.
            PositionNowPlaying()

            InProgressControl1.Center(ClientWidth, ClientHeight)

            ' During a load, the grid is disabled and being refilled, so scrolling and focus wait
            ' until the load finishes.
            If Not LoadDataIpFlag Then
                XtraGridRout1X.XtraGridSelectedRowMakeVisible(GridControl1)
                Misc.SetFocusTo(GridControl1)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
#End Region

    Private Sub ToolbarInitialize()
        Try
            ' Buttons appear in call order, which differs from TB index order. Refer to a button
            ' by its TB index, not its position.
            ToolbarRoutX.TbInit(Toolbar1, MainX.MasterImageList, TB)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(14), 8, "Edit item within music database", mnuEditItem)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(20), 109, "GEMA Report", mnuGemaReport)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(15), 46, "Properties of item", mnuViewProperties)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(19), 98, "Remove item(s) from list", mnuRemoveItem)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(18), 32, "Clear the composite history list", mnuClearList)
            ToolbarRoutX.TbSep(Toolbar1)

            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(3), 168, "Add item(s) to Music Queue", mnuAddItemToMusicQueue)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(4), 42, "Add item(s) to Music Quick List  (Alt+Q)", mnuAddItemToQuickList)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(5), 43, "Add all items in grid to Music Quick List", mnuAddGridToQuickList)
            ToolbarRoutX.TbSep(Toolbar1)

            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(16), 38, "View Cue Sheet  (Ctrl+C)", mnuViewCueSheet)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(17), 39, "View Lyrics  (Ctrl+V)", mnuViewLyrics)
            ToolbarRoutX.TbSep(Toolbar1)

            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(0), 22, "CSDS Music Player  (Ctrl+M)", mnuCsdsMusicPlayer)
            ToolbarRoutX.TbSep(Toolbar1)

            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(1), 116, "Load music for item", mnuLoadMusic)
            ToolbarRoutX.TbSep(Toolbar1)

            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(2), 40, "Music Database  (Ctrl+D)", mnuMusicDatabase)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(7), 41, "Music Quick List", mnuMusicQuickList)
            ToolbarRoutX.TbAdd(Toolbar1, TB(8), 44, "Music History List  (Ctrl+H)")
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(9), 154, "Square Dance Cue Sheet Database  (Ctrl+G)", mnuSquareCueSheetDatabase)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(10), 156, "Round Dance Cue Sheet Database", mnuRoundCueSheetDatabase)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(11), 155, "Lyrics Database", mnuLyricsDatabase)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(12), 163, "Music Special Events  (Ctrl+E)", mnuMusicSpecialEvents)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(13), 167, "Music Queue  (Ctrl+I)", mnuMusicQueue)
            ToolbarRoutX.TbAdd(Toolbar1, TB(6), 0, "Call from Screen  (Ctrl+J)")

            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(21), 87, "Customize grid", mnuGridCustomize)

            ToolbarRoutX.TbMinimizeWidth(Toolbar1, False)

            'set menu icons
            SetPictureRout.MenuSetIcon(mnuHistoryList, 44)
            SetPictureRout.MenuSetIcon(mnuShortReport, 109)
            SetPictureRout.MenuSetIcon(mnuIdReport, 109)
            SetPictureRout.MenuSetIcon(mnuMusicLabels, 239)
            SetPictureRout.MenuSetIcon(mnuEditSelectAll, 73)
            SetPictureRout.MenuSetIcon(mnuEditSelectInvert, 76)
            SetPictureRout.MenuSetIcon(mnuEditSelectNone, 75)
            SetPictureRout.MenuSetIcon(mnuPopupListen, 229)
            SetPictureRout.MenuSetIcon(mnuPopupEdit, 8)
            SetPictureRout.MenuSetIcon(mnuRemoveItem2, 98)
            SetPictureRout.MenuSetIcon(mnuViewProperties2, 46)
            SetPictureRout.MenuSetIcon(mnuAddItemToQuickList2, 42)
            SetPictureRout.MenuSetIcon(mnuPopupMusicQueueAdd, 168)
            SetPictureRout.MenuSetIcon(mnuPopupPlay, 48)
            SetPictureRout.MenuSetIcon(mnuFileClose, 117)
            SetPictureRout.MenuSetIcon(mnuGridReport, 109)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Centres the control under MusicControl1, with at least 16 pixels from the left edge.
    ''' Example: MusicControl1 at Left 236 and 400 wide, NowPlayingControl1 300 wide, gives Left
    ''' 286.
    ''' </summary>
    Public Sub PositionNowPlaying()
        Try
            With MusicControl1
                Dim NewLeft As Integer = .Left + ((.Width - NowPlayingControl1.Width) \ 2)
                If NewLeft < 16 Then NewLeft = 16
                Dim NewTop As Integer = .Top + .Height
                NowPlayingControl1.SetBounds(NewLeft, NewTop, 0, 0, BoundsSpecified.Location)
            End With
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Option bits: 1 clears grid filters, 2 focuses the grid afterwards. A PassedUniqueId above 0
    ''' selects that history entry after the refill. Otherwise the row selected before the refill is
    ''' reselected. LoadDataIpFlag also makes other handlers refuse to act during the scan.
    ''' </summary>
    Public Sub LoadData(ByVal PassedUniqueId As Integer, ByVal OptionMask As Short)
        If LoadDataIpFlag = True Then Exit Sub
        LoadDataIpFlag = True
        Dim DisabledFlag As Boolean = False
        Dim Rs As dao.Recordset = Nothing

        Try
            MeEnable(False)
            DisabledFlag = True

            If (OptionMask And 1) Then XtraGridRout1X.XtraGridFiltersClear(GridControl1, True)
            Dim GridEmpty As Boolean = False
            If (OptionMask And 4) Then GridEmpty = True

            Dim CurrentUniqueId As Integer
            If PassedUniqueId > 0 Then
                CurrentUniqueId = PassedUniqueId
            Else
                CurrentUniqueId = XtraGridRout1X.XtraGridGetUniqueIdOfOnlySelectedRow(GridControl1)
            End If

            Rs = Csds2X.MusicDatabase.MusicCompositeHistoryScanBegin()

            ' DAO's RecordCount counts only records accessed so far unless the recordset is
            ' table-type or fully populated. Here it serves only as an empty test and as the gauge
            ' maximum.
            Dim TotalRecords As Integer = Rs.RecordCount
            With InProgressControl1
                If TotalRecords > 0 Then
                    .IpMessage = "Reading Music Composite History List.." & vbNewLine & PluralX.Plural(TotalRecords, "item", 0)
                    .CancelButtonVisible = True
                    .HourglassCursor = True
                    .CancelMsgboxCaption = Me.Text
                    .CancelPrompt = "Abort scan?"
                    .GaugeMaxValue = TotalRecords
                    .BeginControl()
                End If
            End With

            ' Any exception before EndControl is handled in the Catch block, which ends the
            ' progress control and re-enables the form.
            Dim Ref As New clsRefresh

            XtraGridRout1X.XtraGridPopulateBefore(GridControl1, GridDataTable)
            With Rs
                If .RecordCount > 0 Then
                    Dim RecordCounter As Integer
                    RecordCounter = 0 'initialize counter to 0
                    .MoveFirst()

                    ' CloseMeFlag and the cancel state are checked on each record. Stopping early
                    ' keeps the rows read so far and still reaches ScanEnd and PopulateAfter.
                    Do While Not .EOF
                        If CloseMeFlag Then Exit Do
                        If InProgressControl1.IsCancelled Then Exit Do
                        RecordCounter = RecordCounter + 1
                        Ref.TryDoEvents()

                        Dim MusicCompositeHistoryRec As DatabaseCsdsX.MusicCompositeHistoryRecord = Csds2X.MusicDatabase.MusicCompositeHistoryRecordsetRead(Rs)
                        AddRecord(MusicCompositeHistoryRec)
                        .MoveNext()

                        InProgressControl1.GaugeValue = RecordCounter
                    Loop
                End If
            End With

            Csds2X.MusicDatabase.MusicCompositeHistoryScanEnd(Rs)
            Rs = Nothing

            XtraGridRout1X.XtraGridPopulateAfter(GridControl1, GridDataTable)

            ' If that entry no longer exists, the next line falls back to selecting a row.
            XtraGridRout1X.XtraGridSelectByUniqueId(GridControl1, CurrentUniqueId, 1)
            XtraGridRout1X.XtraGridSelectNodeIfNoneSelected(GridControl1)
            MeEnable(True)
            DisabledFlag = False
            InProgressControl1.EndControl()

            Ref = Nothing

            If (OptionMask And 2) Then Misc.SetFocusTo(GridControl1)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
            If DisabledFlag Then
                MeEnable(True)
                InProgressControl1.EndControl()
            End If
            If Rs IsNot Nothing Then Csds2X.MusicDatabase.MusicCompositeHistoryScanEnd(Rs)
        End Try

        LoadDataIpFlag = False
        ' Completes a close that FormClosing cancelled during the load. Otherwise the menus and
        ' toolbar are refreshed once, because AfterNavigate skips itself while LoadDataIpFlag is
        ' set.
        If CloseMeFlag Then Me.Close() Else AfterNavigate()
    End Sub

    ''' <summary>
    ''' Title, dance and label come from the history record, while rating and flags come from the
    ''' current music record. A failing row is reported and skipped, and the scan continues.
    ''' </summary>
    Friend Sub AddRecord(ByVal MusicCompositeHistoryRec As DatabaseCsdsX.MusicCompositeHistoryRecord)
        Dim NotFoundFlag As Boolean
        Try
            Dim MusicRec As DatabaseCsdsX.MusicRecord = Csds2X.MusicDatabase.RecordReadByUniqueId(MusicCompositeHistoryRec.MusicUniqueId, NotFoundFlag, 64)
            With GridDataTable
                Dim GridRow As System.Data.DataRow = .NewRow
                GridRow.Item(FIELDNAME_MUSIC_UNIQUE_ID) = MusicCompositeHistoryRec.MusicUniqueId
                GridRow.Item(FIELDNAME_LAST_PLAYED) = MusicCompositeHistoryRec.TimeLastPlayed
                GridRow.Item(FIELDNAME_DANCE_NAME) = MusicCompositeHistoryRec.DanceName
                GridRow.Item(FIELDNAME_TITLE) = MusicCompositeHistoryRec.Title
                GridRow.Item(FIELDNAME_LABEL) = Csds2X.MusicLabels.IdToLabelName(MusicCompositeHistoryRec.LabelId, 4)
                GridRow.Item(FIELDNAME_LABEL_NUMBER) = MusicX.PadLabelNumber(MusicCompositeHistoryRec.LabelNumber)
                GridRow.Item(FIELDNAME_RATING) = PhaseRatingRhythmX.RatingToFancyStr(MusicRec.Rating, 6)
                GridRow.Item(FIELDNAME_FLAGS) = Csds2X.MusicFlags.BitValueToStr(MusicRec, 1)
                ' This column holds the history entry id, not the music id. Selection, removal and
                ' the saved CUR_UNIQUE_ID all use it, while queue and quick-list actions read
                ' FIELDNAME_MUSIC_UNIQUE_ID.
                GridRow.Item(FIELDNAME_UNIQUE_ID) = MusicCompositeHistoryRec.CompositeHistoryId
                .Rows.Add(GridRow)
            End With
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub AfterNavigate()
        Dim NotFoundFlag As Boolean
        If LoadDataIpFlag Then Exit Sub
        Static BusyFlag As Boolean = False
        If BusyFlag Then Exit Sub
        BusyFlag = True

        Try

            Dim SelectedCount As Integer = XtraGridRout1X.XtraGridSelectedCount(GridControl1)

            Dim CurrentUniqueId As Integer = XtraGridRout1X.XtraGridGetUniqueIdOfOnlySelectedRow(GridControl1)
            Dim CurrentMusicUniqueId As Integer
            Dim CurrentMusicRec As DatabaseCsdsX.MusicRecord
            Dim CurrentHasCueSheet As Boolean
            Dim CurrentHasLyrics As Boolean
            If CurrentUniqueId > 0 Then 'record selected
                CurrentMusicUniqueId = GetMusicUniqueId()
                CurrentMusicRec = Csds2X.MusicDatabase.RecordReadByUniqueId(CurrentMusicUniqueId, NotFoundFlag, 0)
                mnuLoadMusic.Text = "Load Music - " & CurrentMusicRec.Title
                CurrentHasCueSheet = MusicX.MusicRecGotCueSheet(CurrentMusicRec)
                CurrentHasLyrics = MusicX.MusicRecGotLyrics(CurrentMusicRec)
            Else
                mnuLoadMusic.Text = "Load Music"
                ' With no single row selected, an empty record is passed to the panel so it shows
                ' no current item.
                CurrentMusicRec = Nothing
                CurrentMusicRec.Initialize()
                CurrentHasCueSheet = False
                CurrentHasLyrics = False
            End If

            ToolTip1.SetToolTip(cmdLoad, mnuLoadMusic.Text)

            ' EditFlag is reassigned below for each group of controls. Each group depends on a
            ' different condition.
            Dim EditFlag As Boolean = (Not CSDS1.MusicEditDatabaseIsActiveFlag) And SelectedCount > 0
            cmdLoad.Enabled = EditFlag
            cmdAddToQueue.Enabled = EditFlag
            mnuLoadMusic.Enabled = EditFlag

            mnuEditItem.Enabled = EditFlag
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(14), EditFlag)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(1), EditFlag)

            Dim ListFlag As Boolean = XtraGridRout1X.XtraGridDataTableRowCount(GridControl1) > 0
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(18), ListFlag)
            mnuClearList.Enabled = ListFlag

            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(20), ListFlag)
            mnuGemaReport.Enabled = ListFlag
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(5), ListFlag)
            mnuAddGridToQuickList.Enabled = ListFlag

            mnuShortReport.Enabled = ListFlag
            mnuCopyMusicFiles.Enabled = ListFlag
            mnuPopupCopyMusicFilesToFolder.Enabled = ListFlag

            'for sequence viewer
            EditFlag = (Not CSDS1.MusicEditDatabaseIsActiveFlag) And (Not Csds2X.SeqViewLoadedFlag)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(6), EditFlag)

            EditFlag = SelectedCount > 0
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(15), EditFlag)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(3), EditFlag)
            mnuPopupMusicQueueAdd.Enabled = EditFlag
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(4), EditFlag)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(19), EditFlag)
            mnuRemoveItem.Enabled = EditFlag
            mnuRemoveItem2.Enabled = EditFlag
            mnuAddItemToQuickList.Enabled = EditFlag
            mnuAddItemToQuickList2.Enabled = EditFlag
            mnuAddItemToMusicQueue.Enabled = EditFlag
            mnuViewProperties.Enabled = EditFlag
            mnuViewProperties2.Enabled = EditFlag

            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(16), CurrentHasCueSheet)
            mnuViewCueSheet.Enabled = CurrentHasCueSheet
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(17), CurrentHasLyrics)
            mnuViewLyrics.Enabled = CurrentHasLyrics

            MusicPanel.MusicPanelCurrentItemUpdate(Me, GridControl1, CurrentMusicRec)

            ' The popup menu depends on whether anything is selected, not on the selected count
            ' used above.
            EditFlag = (Not CSDS1.MusicEditDatabaseIsActiveFlag) And (Not XtraGridRout1X.XtraGridNothingIsSelected(GridControl1))
            mnuPopupEdit.Enabled = EditFlag
            mnuPopupPlay.Enabled = EditFlag

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

        BusyFlag = False
    End Sub

    ''' <summary>
    ''' Nested disable counter. Controls come back only when every False call has a matching True
    ''' call. For example, False, False, True leaves the form disabled, since the count is 1. An
    ''' unmatched True shows a message and leaves the count at 0.
    ''' </summary>
    Private Sub MeEnable(ByVal PassedBoolVal As Boolean)
        Static PushCount As Integer = 0

        Try
			If PassedBoolVal Then
                If PushCount <= 0 Then
                    MsgBox("MeEnable - PushCount <= 0")
                Else
                    PushCount = PushCount - 1
                End If
            Else
                PushCount = PushCount + 1
                MousePointerX.MousePush(Me, True)
            End If

            Dim EditFlag As Boolean = PushCount <= 0
            Toolbar1.Enabled = EditFlag
            mnuFile.Enabled = EditFlag
            mnuPopupEdit.Enabled = EditFlag
			mnuMusic.Enabled = EditFlag
            mnuGrid.Enabled = EditFlag
            mnuTools.Enabled = EditFlag
            mnuView.Enabled = EditFlag

            GridControl1.Enabled = EditFlag

            If Not PassedBoolVal Then MousePointerX.MousePop(Me)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
	
    ''' <summary>
    ''' A close request while disabled or loading is cancelled, but CloseMeFlag stays set, so
    ''' LoadData calls Close itself when the scan ends.
    ''' </summary>
    Private Sub Me_FormClosing(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            CloseMeFlag = True
            If Not Me.Enabled Then eventArgs.Cancel = True : Exit Try
            If LoadDataIpFlag Then eventArgs.Cancel = True : Exit Try

            ' Static locals in an instance method belong to this form instance, so settings are
            ' saved only on the first FormClosing that gets this far.
            Static ClosingFlag As Boolean = False
            If ClosingFlag Then Exit Try
            ClosingFlag = True

            If XtraGridRout1X.XtraGridSelectedCount(GridControl1) > 0 Then
                Dim CurrentUniqueId As Integer = XtraGridRout1X.XtraGridGetUniqueIdOfOnlySelectedRow(GridControl1)
                ' Saved so the next first activation reselects this history entry.
                If CurrentUniqueId > 0 Then RegistryX.RegistryWriteInt32(CUR_UNIQUE_ID, CurrentUniqueId)
            End If
            XtraGridRout1X.XtraGridRegistryWriteSettings(GridControl1, GRID_SAVE)

            FormPropertiesNewX.FormPropertiesSaveNew(Me, Me.Name)
            RegistryX.RegistryWriteBoolean(CLOSE_WHEN_LOADED, CheckBoxRoutX.CheckBoxIsChecked(chkCloseWindowWhenLoaded))

            Csds2X.MusicCompositeHistoryLoadedFlag = False
            MusicX.MusicUnloadForm()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

        If Not eventArgs.Cancel Then Csds2X.FormMusicCompositeHistory = Nothing
    End Sub

    Private Sub cmdAddToQueue_Click(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles cmdAddToQueue.Click
        MeMusicQueueAddSelected()
        Misc.SetFocusTo(GridControl1)
    End Sub

	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub

    Private Sub MeClear()
        Try
            If LoadDataIpFlag Then Exit Sub

            Dim Response As MsgBoxResult
            Dim Msg As String = "Clear the music composite history list?"
            Response = MyMsgBox2X.MyMsgBox2(Msg, MsgBoxStyle.Question Or MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2, "Confirm Clear", MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
            If Response = MsgBoxResult.Ok Then
                ' The history is cleared in the database first. The reload with option 1 then also
                ' drops any grid filters.
                Csds2X.MusicDatabase.MusicCompositeHistoryClear()
                LoadData(-1, 1)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MePlay()
        Try
            If NotOneSelected("Play", 0) Then Exit Sub
            Dim MusicUniqueId As Integer = GetMusicUniqueId()
            If MusicUniqueId <= 0 Then Exit Sub
            If Not Csds2X.MusicDatabase.UniqueIdIsValid(MusicUniqueId) Then Exit Sub
            Misc.SetFocusTo(GridControl1)

            MusicX.MusicPlayViaUniqueId(MusicUniqueId)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdLoad_Click(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles cmdLoad.Click
        MeMusicLoad()
    End Sub

    Private Sub MeMusicLoad()
        Dim AbortFlag As Boolean
        Static BusyFlag As Boolean = False
        If BusyFlag Then Exit Sub
        BusyFlag = True

        Try
            If CSDS1.MusicEditDatabaseIsActiveFlag Then Exit Try
            Misc.SetFocusTo(GridControl1)

            If NotOneSelected("Load music for", 0) Then Exit Try
            Dim MusicUniqueId As Integer = GetMusicUniqueId()
            If MusicUniqueId <= 0 Then Exit Try
            If Not Csds2X.MusicDatabase.UniqueIdIsValid(MusicUniqueId) Then Exit Try

            MusicX.MusicUpdateModifiedParameters(AbortFlag)
            If AbortFlag Then Exit Try

            ' Hiding happens before the load starts, so a window shown by the load is not covered.
            If CheckBoxRoutX.CheckBoxIsChecked(chkCloseWindowWhenLoaded) Then Me.Visible = False

            MusicX.MusicLoadFromUniqueId(MusicUniqueId, MusicX.MLM.MUSIC_COMPOSITE_HISTORY)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

        BusyFlag = False
    End Sub

    Private Sub MeRemove()
        If LoadDataIpFlag Then Exit Sub 'load is in progress

        If XtraGridRout1X.XtraGridNothingIsSelected(GridControl1) Then Exit Sub

        Static BusyFlag As Boolean = False
        If BusyFlag Then Exit Sub
        BusyFlag = True

        Try
            MousePointerX.MousePush(Me, True)
            Dim ScreenTopRowIndex As Integer = XtraGridRout1X.XtraGridTopRowIndexGet(GridControl1)
            ' Captured before anything is removed, because afterwards the neighbouring rows it is
            ' based on may be gone.
            Dim UniqueIdToSelectAfterDelete As Integer = XtraGridRout1X.XtraGridUniqueIdAfterDelete(GridControl1)

            Dim Arr() As Integer = XtraGridRout1X.XtraGridGetSelectedArrayUniqueId(GridControl1, FIELDNAME_UNIQUE_ID)
            ' Arr.Length - 1 is taken as the count. From 1 to 20, rows are removed from the grid
            ' in place. More than 20 triggers a full reload instead. Zero or less does nothing.
            Select Case Arr.Length - 1
                Case 1 To 20
                    XtraGridRout1X.XtraGridDataTableRemoveByArrayUniqueId(Arr, GridDataTable)
                    Csds2X.MusicDatabase.MusicCompositeHistoryRemoveSeveralItems(Arr)
                    XtraGridRout1X.XtraGridPositionRestore(GridControl1, UniqueIdToSelectAfterDelete, ScreenTopRowIndex)
                Case Is > 0
                    Csds2X.MusicDatabase.MusicCompositeHistoryRemoveSeveralItems(Arr)
                    LoadData(UniqueIdToSelectAfterDelete, 0)
                    ' LoadData may have closed the form during the reload.
                    If CloseMeFlag Then Exit Try
                    XtraGridRout1X.XtraGridTopRowIndexPut(GridControl1, ScreenTopRowIndex)
            End Select

            Misc.SetFocusTo(GridControl1)
            MousePointerX.MousePop(Me)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

        BusyFlag = False
    End Sub

    Private Sub MeQuickAddSelected()
        Try
            If LoadDataIpFlag Then Exit Try
            ' The quick list is given music ids, so one song played several times can appear more
            ' than once in Arr.
            Dim Arr() As Integer = XtraGridRout1X.XtraGridGetSelectedArrayUniqueId(GridControl1, FIELDNAME_MUSIC_UNIQUE_ID)
            Csds2X.MusicQuick.AddSeveralItems(Me, Arr)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeRewind()
        MusicX.MusicPlayerControl(MusicX.Mpc.STOP_AND_REWIND)
        Misc.SetFocusTo(GridControl1)
    End Sub

    Private Sub GridControl1_OnDblClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles GridControl1.DoubleClick
        ' A double-click during a load is ignored, because the rows are being replaced.
        If LoadDataIpFlag Then Exit Sub
        If XtraGridRout1X.XtraGridDoubleClickOkay(GridControl1) Then MeMusicLoad()
    End Sub
End Class
