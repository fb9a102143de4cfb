Option Strict Off
Option Explicit On

Imports csds2
Imports csds2.clsDataTable
Imports System.ComponentModel
Imports DevExpress.Data
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Partial Public Class frmMusicCompositeHistory
    Inherits System.Windows.Forms.Form

    '***ok
    Private Sub Me_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Every shortcut is ignored while LoadDataIpFlag is set.
        If LoadDataIpFlag Then Exit Sub
        Try
            Select Case eventArgs.KeyCode
                Case System.Windows.Forms.Keys.A 'Ctrl + A
                    If eventArgs.Control Then
                        eventArgs.Handled = True
                        XtraGridRout1X.XtraGridSelectAll(GridControl1)
                    End If

                Case System.Windows.Forms.Keys.F 'Ctrl + F
                    If eventArgs.Control Then
                        eventArgs.Handled = True
                        XtraGridRout1X.XtraGridFindPanelSetFocus(GridControl1)
                    End If

                Case System.Windows.Forms.Keys.J 'Ctrl + J
                    If eventArgs.Control Then
                        ' Dance composition is blocked while CSDS1.MusicEditDatabaseIsActiveFlag
                        ' or Csds2X.SeqViewLoadedFlag is set.
                        If CSDS1.MusicEditDatabaseIsActiveFlag = False And Csds2X.SeqViewLoadedFlag = False Then
                            eventArgs.Handled = True
                            DanceCallFromScreen(3)
                        End If
                    End If

                Case System.Windows.Forms.Keys.P 'Ctrl + P
                    If eventArgs.Control Then
                        eventArgs.Handled = True
                        MusicControl1.KeyCodePauseOrPlay()
                    End If

                ' Ctrl+Q closes the window, while Alt+Q adds the selected rows to the quick list.
                Case System.Windows.Forms.Keys.Q 'Ctrl or Alt + Q
                    If eventArgs.Control Then
                        eventArgs.Handled = True
                        Me.Close()

                    ElseIf eventArgs.Alt Then
                        eventArgs.Handled = True
                        MeQuickAddSelected()
                    End If

                Case System.Windows.Forms.Keys.W  'Ctrl + W
                    If eventArgs.Control Then
                        eventArgs.Handled = True
                        MeRewind()
                    End If

                Case System.Windows.Forms.Keys.Delete
                    ' Leaves Delete to the find panel while it has focus, so editing the search
                    ' text never removes list rows.
                    If XtraGridFindPanelHasFocus(Me, GridControl1) Then Exit Sub
                    eventArgs.Handled = True
                    MeRemove()

                Case System.Windows.Forms.Keys.Escape
                    eventArgs.Handled = True
                    Me.Close()

                Case System.Windows.Forms.Keys.Enter
                    ' Enter loads the track only when the grid itself has focus. In other controls
                    ' the key is left to them.
                    If ActiveControl Is GridControl1 Then
                        eventArgs.Handled = True
                        MeMusicLoad()
                    End If

                Case System.Windows.Forms.Keys.F12
                    eventArgs.Handled = True
                    MeListen()
            End Select

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    '***ok
    Private Sub lblArtist_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblArtist.MouseUp
        ' Right-clicking the current-item labels and panel opens the grid's context menu, so its
        ' actions apply to the grid selection.
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            ContextMenuGrid.Show(lblArtist, eventArgs.Location)
        End If

    End Sub

    '***ok
    Private Sub lblCurrentComments_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblCurrentComments.MouseUp
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then ContextMenuGrid.Show(lblCurrentComments, eventArgs.Location)
    End Sub
    '***ok
    Private Sub lblCurrentItem_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblCurrentItem.MouseUp
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then ContextMenuGrid.Show(lblCurrentItem, eventArgs.Location)
    End Sub

    '***ok
    Private Sub lblCurrentLabelAndRec_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblCurrentLabelAndRec.MouseUp
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then ContextMenuGrid.Show(lblCurrentLabelAndRec, eventArgs.Location)
    End Sub

    '***ok
    Private Sub mnuAddGridToQuickList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAddGridToQuickList.Click
        MeQuickAddAll()
    End Sub

    '***ok
    Private Sub mnuAddItemToMusicQueue_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAddItemToMusicQueue.Click
        MeMusicQueueAddSelected()
    End Sub

    '***ok
    Private Sub mnuAddItemToQuickList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAddItemToQuickList.Click
        MeQuickAddSelected()
    End Sub

    '***ok
    Private Sub mnuClearList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuClearList.Click
        MeClear()
    End Sub

    '***ok
    Private Sub mnuCopyMusicFiles_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCopyMusicFiles.Click
        MusicGridFilesCopyToFolder(Me, GridControl1, 45, FIELDNAME_MUSIC_UNIQUE_ID)

    End Sub

    '***ok
    Private Sub mnuCsdsMusicPlayer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCsdsMusicPlayer.Click
        MusicPlayerSetFocus()
    End Sub

    '***ok
    Private Sub mnuRoundCueSheetDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRoundCueSheetDatabase.Click
        RoundCueDatabaseShow()
    End Sub

    '***ok
    Private Sub mnuSquareCueSheetDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSquareCueSheetDatabase.Click
        CueSheetDatabaseShow()
    End Sub

    '***ok
    Private Sub mnuShortReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuShortReport.Click
        MeReportShort()
    End Sub

    '***ok
    Private Sub mnuEditItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditItem.Click
        MeEditItem()
    End Sub

    '***ok
    Private Sub mnuEditSelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditSelectAll.Click
        XtraGridSelectAll(GridControl1)
    End Sub

    '***ok
    Private Sub mnuEditSelectInvert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditSelectInvert.Click
        XtraGridSelectInvert(GridControl1)
    End Sub

    '***ok
    Private Sub mnuEditSelectNone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditSelectNone.Click
        XtraGridSelectNone(GridControl1)
    End Sub

    '***ok
    Private Sub mnuFileClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileClose.Click
        Me.Close()
    End Sub

    '***ok
    Private Sub mnuLyricsDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLyricsDatabase.Click
        LyricsDatabaseShow()
    End Sub

    '***ok
    Private Sub mnuMusicDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicDatabase.Click
        MusicDatabaseSetFocus()
    End Sub

    '***ok
    Private Sub mnuMusicLabels_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicLabels.Click
        MusicLabels.ShowWindow()
    End Sub

    '***ok
    Private Sub mnuMusicQueue_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicQueue.Click
        MusicQueueShow()
    End Sub

    '***ok
    Private Sub mnuMusicQuickList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicQuickList.Click
        QuickListShow()
    End Sub

    '***ok
    Private Sub mnuMusicSpecialEvents_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicSpecialEvents.Click
        MusicSpecialEventsShow()
    End Sub

    '***ok
    Private Sub MeEditItem()
        Try
            If LoadDataIpFlag Then Exit Sub
            ' Editing is refused while CSDS1.MusicEditDatabaseIsActiveFlag is set, the same flag
            ' that blocks Ctrl+J.
            If CSDS1.MusicEditDatabaseIsActiveFlag Then Exit Sub

            If NotOneSelected("Edit", 0) Then Exit Sub
            Dim MusicUniqueId As Integer = GetMusicUniqueId()
            If MusicUniqueId <= 0 Then Exit Sub

            Dim Found As Boolean
            MusicEditItemByUniqueId(MusicUniqueId, Found, 0)
            ' Returns focus to the grid after the edit.
            SetFocusTo(GridControl1)

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    '***ok
    Private Sub MeProperties()
        Try
            If NotOneSelected("Properties", 0) Then Exit Sub
            Dim MusicUniqueId As Integer = GetMusicUniqueId()
            If MusicUniqueId <= 0 Then Exit Sub

            MusicPropertiesShowByUniqueId(MusicUniqueId, False)

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    '***ok
    Private Sub mnuRemoveItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRemoveItem.Click
        MeRemove()
    End Sub

    '***ok
    Private Sub mnuViewCueSheet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewCueSheet.Click
        MeViewCueSheet()
    End Sub

    '***ok
    Private Sub mnuViewLyrics_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewLyrics.Click
        MeViewLyrics()
    End Sub

    '***ok
    Private Sub mnuViewProperties_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewProperties.Click
        MeProperties()
    End Sub

    '***ok
    Private Sub panelCurrentItem_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles panelCurrentItem.MouseUp
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            ContextMenuGrid.Show(panelCurrentItem, eventArgs.Location)
        End If

    End Sub

    '***ok
    Private Sub MeViewLyrics()
        Try
            If NotOneSelected("View Lyrics", 0) Then Exit Sub
            Dim MusicUniqueId As Integer = GetMusicUniqueId()
            If MusicUniqueId <= 0 Then Exit Sub

            LyricsViewByUniqueId(MusicUniqueId)

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    '***ok
    Private Sub MeViewCueSheet()
        Try
            If NotOneSelected("View Cue Sheet", 0) Then Exit Sub
            Dim MusicUniqueId As Integer = GetMusicUniqueId()
            If MusicUniqueId <= 0 Then Exit Sub
            CueSheetViewByUniqueId(MusicUniqueId)

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Toolbar1_ItemClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        If LoadDataIpFlag Then Exit Sub
        ' Static guard so a second toolbar click cannot start while an earlier one is still being
        ' handled. It is cleared only at the end of this handler.
        Static Toolbar1_ItemClickedFlag As Boolean = False
        If Toolbar1_ItemClickedFlag Then Exit Sub
        Toolbar1_ItemClickedFlag = True
        ' Tags are compared as numbers against TB, so each toolbar item's Tag must equal the TB
        ' entry for its action. TB index order does not follow the order of the tests below.
        Dim Tag As Double = Val(eventArgs.ClickedItem.Tag)

        If Tag = TB(0) Then                 'EVENT MUSIC PLAYER
            MusicPlayerSetFocus()

        ElseIf Tag = TB(6) Then             'EVENT COMPOSE DANCE
            DanceCallFromScreen(3)

        ElseIf Tag = TB(2) Then             'EVENT MUSIC DATABASE
            MusicDatabaseSetFocus()

        ElseIf Tag = TB(7) Then             'EVENT MUSIC QUICK LIST
            QuickListShow()

        ElseIf Tag = TB(8) Then             'EVENT MUSIC HISTORY LIST
            MusicHistoryListRoutX.MusicHistoryShow()

        ElseIf Tag = TB(9) Then             'EVENT CUE SHEET DATABASE
            CueSheetDatabaseShow()

        ElseIf Tag = TB(10) Then            'EVENT ROUND CUE SHEET DATABSE
            RoundCueDatabaseShow()

        ElseIf Tag = TB(11) Then            'EVENT LYRICS DATABSE
            LyricsDatabaseShow()

        ElseIf Tag = TB(12) Then            'EVENT MUSIC SPECIAL EVENTS
            MusicSpecialEventsShow()

        ElseIf Tag = TB(13) Then            'EVENT MUSIC QUEUE
            MusicQueueShow()
            '=====>

        ElseIf Tag = TB(14) Then             'SEPARATOR Edit Item
            MeEditItem()
            '=====>

        ElseIf Tag = TB(15) Then            'SEPARATOR Properties
            MeProperties()
            '=====>

        ElseIf Tag = TB(3) Then             'SEPARATOR Add Item To Music Queue
            MeMusicQueueAddSelected()

        ElseIf Tag = TB(4) Then             'SEPARATOR Add Item To Quick List
            MeQuickAddSelected()

        ElseIf Tag = TB(5) Then             'SEPARATOR Add Grid To Quick List" 
            MeQuickAddAll()
            '=====>

        ElseIf Tag = TB(16) Then            'SEPARATOR View Cue Sheet
            MeViewCueSheet()

        ElseIf Tag = TB(17) Then            'SEPARATOR View Lyrics
            MeViewLyrics()

        ElseIf Tag = TB(1) Then             'SEPARATOR Load to Music Player
            MeMusicLoad()

        ElseIf Tag = TB(18) Then            'SEPARATOR Clear List
            MeClear()

        ElseIf Tag = TB(19) Then            'SEPARATOR Remove Item From List
            MeRemove()

        ElseIf Tag = TB(20) Then
            MeReportGema()

        ElseIf Tag = TB(21) Then
            MeGridCustomize()

        End If

        Toolbar1_ItemClickedFlag = False
    End Sub

    '***ok
    Private Sub MeQuickAddAll()
        Try
            If LoadDataIpFlag Then Exit Sub
            If XtraGridDataRowCount(GridControl1) <= 0 Then Exit Sub

            Dim Msg As String
            Dim Sel As MsgBoxResult

            Msg = "Add all grid items to Music Quick List?" & vbCrLf
            Msg = Msg & vbCrLf
            Msg = Msg & Plural(XtraGridDataRowCount(GridControl1), "item", 1) & "."
            Msg = Msg & MusicQuick.FormattedDescription(3)

            ' The default button is No, so pressing Enter does not add the whole grid by accident.
            Sel = MyMsgBox2Owner(Me, Msg, vbYesNo + vbDefaultButton2 + vbQuestion, "Confirm Add Grid to Quick List", MMB2.MUSIC, 512, 0, 0, "", "", "")
            If Sel <> vbYes Then Exit Sub

            ' Uses MusicUniqueId, not the history ID, so the quick list receives music items. A
            ' track with several history rows appears more than once in this array.
            Dim MusicUniqueId() As Integer = XtraGridGetArrayUniqueId(GridControl1, 0, FIELDNAME_MUSIC_UNIQUE_ID)
            MusicQuick.AddSeveralItems(Me, MusicUniqueId)

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    '***ok
    Private Sub MeMusicQueueAddSelected()
        Try
            If LoadDataIpFlag Then Exit Sub

            Dim MusicUniqueId() As Integer = XtraGridGetSelectedArrayUniqueId(GridControl1, FIELDNAME_MUSIC_UNIQUE_ID)
            MusicQueue.AddSeveralItems(Me, MusicUniqueId)

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    '***ok
    Private Sub MeReportShort()
        Try
            If LoadDataIpFlag Then Exit Sub
            Dim sb As New System.Text.StringBuilder
            Dim dr As Integer

            Dim Options(2) As String
            Options(1) = "All Items"
            Options(2) = "Selected Items Only"
            ButtonBoxWithIcon(MasterImageList, 236, "", "Select items for report", 2, Options, dr, 577, 0)

            Dim DoSelectedItemsOnlyFlag As Boolean
            Select Case dr
                Case 1
                    DoSelectedItemsOnlyFlag = False
                Case 2
                    DoSelectedItemsOnlyFlag = True
                Case Else
                    Exit Sub
            End Select

            ' The form stays disabled while the report is built and is re-enabled before the
            ' viewer opens.
            MeEnable(False)

            Dim UniqueId() As Integer
            If DoSelectedItemsOnlyFlag Then
                UniqueId = XtraGridGetSelectedArrayUniqueId(GridControl1, FIELDNAME_UNIQUE_ID)
            Else
                UniqueId = XtraGridGetArrayUniqueId(GridControl1, 0, FIELDNAME_UNIQUE_ID)
            End If

            Dim iMax As Integer = UniqueId.Length - 1

            ' The progress control is started only when there is at least one row.
            If iMax > 0 Then
                With InProgressControl1
                    .IpMessage = "Creating Short Report.."
                    .CancelButtonVisible = True
                    .HourglassCursor = True
                    .CancelMsgboxCaption = Me.Text
                    .CancelPrompt = "Abort?"
                    .GaugeMaxValue = iMax
                    .BeginControl()
                End With
            End If

            Dim RefreshX As New clsRefresh

            ' The ID arrays are 1-based with element 0 unused, so iMax is the row count and the
            ' loop runs 1 to iMax. An empty grid or empty selection gives iMax 0, and the loop
            ' never runs.
            For i As Integer = 1 To iMax
                ' Lets pending UI events, such as a cancel click, run between rows.
                RefreshX.TryDoEvents()

                Dim dtr As DataRow
                ' The array holds MusicHistory row IDs, not MusicUniqueId. One track can have
                ' several history rows, so looking up each row keeps one report line per play,
                ' each with its own LastPlayed.
                dtr = RowGetByUniqueId(GridDataTable, UniqueId(i), 0)
                Dim MusicUniqueId As Integer = ValInt32(dtr.Item(FIELDNAME_MUSIC_UNIQUE_ID).ToString)
                ' A line break goes before every line except the first, so the report ends without
                ' a trailing blank line.
                If i > 1 Then sb.AppendLine()
                Dim LastPlayed As String = dtr.Item(FIELDNAME_LAST_PLAYED).ToString
                Dim Found As Boolean
                Dim MusicRec As DatabaseCsdsX.MusicRecord = MusicDatabase.RecordReadByUniqueId(MusicUniqueId, Found, 0)
                Dim LabelAndRec As String = MusicSoundLabelNumberFromMusicRec(MusicRec)
                Dim Extra As String
                Dim Artist As String = MusicRec.Artist.Trim
                Extra = ""
                ' Builds the optional suffix. Label "ABC 123" and artist "Joe Cool" give "  (ABC
                ' 123; Joe Cool)". Label only gives "  (ABC 123)". Neither gives "".
                If LabelAndRec.Length > 0 Or Artist.Length > 0 Then
                    Extra = LabelAndRec       'EX: "ABC 123"
                    If Artist.Length > 0 Then
                        If Extra.Length > 0 Then Extra = Extra & "; "
                        Extra = Extra & Artist     'ExP: "ABC 123; Joe Cool"
                    End If
                    Extra = "  (" & Extra & ")"
                End If

                ' Each line is LastPlayed, two spaces, the trimmed title, then the suffix. Title
                ' and artist come from the music database record, not from the grid cells.
                sb.Append(LastPlayed & "  " & MusicRec.Title.Trim & Extra)

                InProgressControl1.GaugeValue = i
                ' Cancelling stops the loop, but the lines built so far are still shown in the
                ' viewer.
                If InProgressControl1.IsCancelled Then Exit For
            Next

            InProgressControl1.EndControl()

            RefreshX = Nothing
            MeEnable(True)
            MyTextViewer(-1, -1, MMB2.REPORT, "Music Composite History List - Short Report", "", sb.ToString, "", 12291, 512, 8192)

        Catch ex As Exception
            ' Re-enables the form so an exception partway through does not leave it disabled.
            InProgressControl1.EndControl()
            MeEnable(True)
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    '***ok
    Private Sub MeReportGema()
        Try
            If LoadDataIpFlag Then Exit Sub
            Dim GemaX As GemaRout.GemaOptionsStrut = GemaRout.GemaGetOptions
            ' No report is produced when the options were not specified.
            If Not GemaX.WasSpecifiedFlag Then Exit Sub
            Dim UniqueIdArray() As Integer
            If GemaX.SelectedItemsOnlyFlag Then
                UniqueIdArray = XtraGridGetSelectedArrayUniqueId(GridControl1, FIELDNAME_UNIQUE_ID)
            Else
                UniqueIdArray = XtraGridGetArrayUniqueId(GridControl1, 0, FIELDNAME_UNIQUE_ID)
            End If

            ' idList, tList and iList are sized iMax + 1 and filled from index 1, matching the
            ' 1-based ID array. iCount ends equal to iMax and is passed on as the item count.
            Dim iMax As Integer = UniqueIdArray.Length - 1
            Dim idList(iMax) As Integer
            Dim iList(iMax) As String
            Dim tList(iMax) As String
            Dim iCount As Integer = 0

            For i As Integer = 1 To iMax
                iCount = iCount + 1
                Dim dtr As DataRow
                dtr = RowGetByUniqueId(GridDataTable, UniqueIdArray(i), 0)
                Dim MusicUniqueId As Integer = ValInt32(dtr.Item(FIELDNAME_MUSIC_UNIQUE_ID).ToString)
                idList(iCount) = MusicUniqueId
                ' Unlike the short report, title and label come from the grid cells, which
                ' UpdateAllForMusicUniqueId rewrites from the music database.
                tList(iCount) = dtr.Item(FIELDNAME_TITLE).ToString
                ' Label and number are joined, then trimmed. "ABC" and "123" give "ABC 123", an
                ' empty label gives "123", and both empty give "".
                iList(iCount) = (dtr.Item(FIELDNAME_LABEL).ToString.Trim & " " & dtr.Item(FIELDNAME_LABEL_NUMBER).ToString.Trim).Trim
            Next

            GemaOutputData(GemaX, iCount, idList, tList, iList)


        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try

    End Sub

    '***ok
    Private Sub GridView1_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged  'ChangeOk
        ' Focus, row-count and selection changes all defer to TimerAfterNavigate instead of
        ' calling AfterNavigate directly.
        TimerAfterNavigate.Start()
    End Sub

    '***ok
    Private Sub GridView1_RowCountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView1.RowCountChanged  'ChangeOk
        TimerAfterNavigate.Start()
    End Sub

    '***ok
    Private Sub GridView1_SelectionChanged(ByVal sender As Object, ByVal e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView1.SelectionChanged  'ChangeOk
        TimerAfterNavigate.Start()
    End Sub

    '***ok
    Private Sub TimerAfterNavigate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAfterNavigate.Tick
        ' Timer.Start does nothing on a timer that is already running, so a burst of focus,
        ' row-count and selection events before the tick ends in one AfterNavigate call. The timer
        ' is stopped first so AfterNavigate runs once per burst, not on every interval.
        TimerAfterNavigate.Stop()
        AfterNavigate()
    End Sub

    '***ok
    Private Sub mnuGridCustomize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGridCustomize.Click
        MeGridCustomize()
    End Sub
    '***ok
    Private Sub MeGridCustomize()
        XtraGridCustomize(GridControl1, MeGridInfo, "Music Composite History List", CSDS1.OutputFolder)
    End Sub

    ''' <summary>
    ''' MusicControl1's Play event goes to MePlay, the same routine as the popup Play item.
    ''' </summary>
    Private Sub MusicControl1_Play() Handles MusicControl1.Play
        MePlay()
    End Sub

    Private Sub mnuLoadMusic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLoadMusic.Click
        MeMusicLoad()
    End Sub

    Private Sub mnuPopupEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupEdit.Click
        MeEditItem()
    End Sub

    Private Sub mnuPopupPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupPlay.Click
        MePlay()
    End Sub

    Private Sub mnuRemoveItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemoveItem2.Click
        MeRemove()
    End Sub

    Private Sub mnuViewProperties2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewProperties2.Click
        MeProperties()
    End Sub

    Private Sub mnuAddItemToQuickList2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddItemToQuickList2.Click
        MeQuickAddSelected()
    End Sub

    Private Sub mnuPopupMusicQueueAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupMusicQueueAdd.Click
        MeMusicQueueAddSelected()
    End Sub

    Private Sub cmdListen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdListen.Click
        MeListen()
    End Sub
    Private Sub MeListen()
        Try
            If NotOneSelected("Listen", 0) Then Exit Sub
            Dim MusicUniqueId As Integer = GetMusicUniqueId()
            If MusicUniqueId <= 0 Then Exit Sub

            MusicTestPlay(Me.Text, MusicUniqueId)
            SetFocusTo(GridControl1)

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try

    End Sub


    Private Sub GridView1_GroupLevelStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.GroupLevelStyleEventArgs) Handles GridView1.GroupLevelStyle
        XtraGridGroupButtonsResize(GridControl1, cmdGridExpandAll, cmdGridCollapseAll, ToolTip1)
    End Sub

    Private Sub cmdGridExpandAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGridExpandAll.Click
        XtraGridGroupsExpandAll(GridControl1)
    End Sub

    Private Sub cmdGridCollapseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGridCollapseAll.Click
        XtraGridGroupsCollapseAll(GridControl1)
    End Sub

    Private Sub mnuPopupListen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupListen.Click
        MeListen()
    End Sub

    Private Sub ContextMenuGrid_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuGrid.Opening
        ' The grid menu does not open when XtraGridDoubleClickOkay returns False.
        If Not XtraGridDoubleClickOkay(GridControl1) Then e.Cancel = True
    End Sub

    Private Function LocalNothingSelected() As Boolean
        LocalNothingSelected = XtraGridSelectedCount(GridControl1) <= 0
    End Function

    ''' <summary>
    ''' Returns True when the action must not go ahead: nothing selected, several selected and the
    ''' user cancels, several selected with the focused row not among them, or an exception. Returns
    ''' False for exactly one selected row, or after the user agrees to act on the focused row.
    ''' </summary>
    Private Function NotOneSelected(ByVal ActionStr As String, ByVal OptionMask As Short) As Boolean
        NotOneSelected = True
        Try
            If LocalNothingSelected() Then Return True
            NotOneSelected = (XtraGridSelectedCount(GridControl1) > 1)
            Dim Msg As String
            Dim MsgTitle As String

            If NotOneSelected Then
                'SEVERAL SELECTED
                If XtraGridFocusedRowIsSelected(GridControl1) Then
                    Dim ItemTitle As String = XtraGridGetCellValueStringFromFocusedRow(GridControl1, FIELDNAME_TITLE)
                    Msg = "'" & ItemTitle & "'" & vbCrLf
                    Msg = Msg & "was the last selected item." & vbCrLf
                    Msg = Msg & vbCrLf
                    Msg = Msg & ActionStr & " this item?"
                    MsgTitle = "Several items selected"
                    If MyMsgBox2(Msg, vbOKCancel, MsgTitle, MMB2.NONE, 2, 0, 0, "", "", "") = vbOK Then
                        ' With bit 1 of OptionMask clear, the selection is cut down to the focused
                        ' row. GetMusicUniqueId needs exactly one selected row, so it can then
                        ' return that row's ID. Every caller in this form passes 0.
                        If (OptionMask And 1) = 0 Then
                            XtraGridSelectNone(GridControl1)
                            XtraGridSelectByFocusedRow(GridControl1)
                        End If
                        Return False
                    End If
                Else
                    Msg = "Please select one item only, then try again."
                    MsgTitle = "Several items selected"
                    MyMsgBox2NoReturn(Msg, vbOKOnly, MsgTitle, MMB2.NONE, 0, 0, 0, "", "", "")
                End If
            End If
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Function

    Private Function GetMusicUniqueId() As Integer

        ' Returns -1 unless exactly one row is selected. Callers treat any value <= 0 as nothing
        ' to act on.
        If XtraGridSelectedCount(GridControl1) <> 1 Then Return -1
        Return XtraGridGetCellValueIntegerFromFirstSelectedRow(GridControl1, FIELDNAME_MUSIC_UNIQUE_ID)
    End Function

    Public Sub UpdateAllForMusicUniqueId(ByVal MusicUniqueId As Integer)
        Try
            Dim RowsGrid() As Integer = XtraGridGetArrayUniqueIdByCellValueInteger(GridControl1, FIELDNAME_MUSIC_UNIQUE_ID, MusicUniqueId)
            ' Element 0 of the returned array is unused, so a length of 1 or less means no grid
            ' row holds this track.
            If RowsGrid.Length - 1 <= 0 Then Exit Sub

            Dim Found As Boolean
            Dim MusicRec As DatabaseCsdsX.MusicRecord = MusicDatabase.RecordReadByUniqueId(MusicUniqueId, Found, 0)
            If Not Found Then Exit Sub

            ' The same track can appear in many history rows, and each one gets the new Title,
            ' Label and padded LabelNum. The cells are written to GridDataTable, the table the
            ' grid rows are looked up in.
            For j As Integer = 1 To RowsGrid.Length - 1
                CellPutByUniqueId_String(GridDataTable, RowsGrid(j), FIELDNAME_TITLE, MusicRec.Title, 0)
                CellPutByUniqueId_String(GridDataTable, RowsGrid(j), FIELDNAME_LABEL, MusicLabels.IdToLabelName(MusicRec.LabelId, 4), 0)
                CellPutByUniqueId_String(GridDataTable, RowsGrid(j), FIELDNAME_LABEL_NUMBER, MusicX.PadLabelNumber(MusicRec.LabelNumber), 0)
            Next

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuGemaReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGemaReport.Click
        MeReportGema()
    End Sub

    Private Sub mnuHistoryList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHistoryList.Click
        MusicHistoryListRoutX.MusicHistoryShow()
    End Sub

    Private Sub mnuIdReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIdReport.Click
        MeReportId()
    End Sub

    '***ok
    Private Sub MeReportId()
        Try
            If LoadDataIpFlag Then Exit Sub
            Dim sb As New System.Text.StringBuilder
            Dim Options(2) As String
            Dim dr As Integer

            Options(1) = "All Items"
            Options(2) = "Selected Items Only"
            ButtonBoxWithIcon(MasterImageList, 236, "", "Select items for report", 2, Options, dr, 577, 0)

            Dim DoSelectedItemsOnlyFlag As Boolean
            Select Case dr
                Case 1
                    DoSelectedItemsOnlyFlag = False
                Case 2
                    DoSelectedItemsOnlyFlag = True
                Case Else
                    Exit Sub
            End Select

            MeEnable(False)

            Dim UniqueId() As Integer
            If DoSelectedItemsOnlyFlag Then
                UniqueId = XtraGridGetSelectedArrayUniqueId(GridControl1, FIELDNAME_UNIQUE_ID)
            Else
                UniqueId = XtraGridGetArrayUniqueId(GridControl1, 0, FIELDNAME_UNIQUE_ID)
            End If

            Dim iMax As Integer = UniqueId.Length - 1

            If iMax > 0 Then
                With InProgressControl1
                    .IpMessage = "Creating IDs Only Report.."
                    .CancelButtonVisible = True
                    .HourglassCursor = True
                    .CancelMsgboxCaption = Me.Text
                    .CancelPrompt = "Abort?"
                    .GaugeMaxValue = iMax
                    .BeginControl()
                End With
            End If

            Dim RefreshX As New clsRefresh

            For i As Integer = 1 To iMax
                RefreshX.TryDoEvents()

                Dim dtr As DataRow
                dtr = RowGetByUniqueId(GridDataTable, UniqueId(i), 0)
                Dim MusicUniqueId As Integer = ValInt32(dtr.Item(FIELDNAME_MUSIC_UNIQUE_ID).ToString)
                If i > 1 Then sb.AppendLine()
                sb.Append(MusicUniqueId)

                InProgressControl1.GaugeValue = i
                If InProgressControl1.IsCancelled Then Exit For
            Next

            InProgressControl1.EndControl()

            RefreshX = Nothing
            MeEnable(True)
            MyTextViewer(-1, -1, MMB2.REPORT, "Music Composite History List - IDs Only Report", "", sb.ToString, "", 12291, 512, 8192)

        Catch ex As Exception
            MeEnable(True)
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuGridReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGridReport.Click
        Try
            ' The quick report is given Title, Label and LabelNum as a comma-separated list of
            ' export columns.
            Dim ExportColumns As String = FIELDNAME_TITLE & "," & FIELDNAME_LABEL & "," & FIELDNAME_LABEL_NUMBER
            XtraGridQuicKReport(Me, GridControl1, MeGridInfo, Me.Text, ExportColumns, CSDS1.OutputFolder)

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

End Class
