Partial Friend Class frmMusicQuicklist
	Inherits System.Windows.Forms.Form
	
	'======================================================================================================
	'   MODULE NOTES:
	'
	'   7/11/08
	'       Added chkPlaylistMode control and toggle code
	'
	'
	'======================================================================================================
	
	
	
	
	'================================================================================
	'   MUSIC QUICK LIST ACTIVATION AND PLAY BUTTONS
	'================================================================================

    Private Sub chkPlaylistMode_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPlaylistMode.CheckStateChanged
        Try

            CSDS1.MusicQuickPlaylistActiveFlag = CheckBoxIsChecked(chkPlaylistMode)

            '   Disable commands and checkboxes associated with the quicklist
            Dim bTemp As Boolean
            bTemp = Not CSDS1.MusicQuickPlaylistActiveFlag
            ' In playlist mode the list is played rather than loaded or queued, so the load and
            ' queue controls are disabled.
            chkRemoveWhenLoaded.Enabled = bTemp
            chkCloseWindowWhenLoaded.Enabled = bTemp
            cmdLoad.Enabled = bTemp
            cmdAddToQueue.Enabled = bTemp

            '   Change back and fore color of grid and reset modified flag
            MusicUpdateAfterModeChange(False)

            '   Music quicklist                        NOT               playlist
            If CSDS1.MusicQuickPlaylistActiveFlag Then
                ' The selected record's uid is captured before regrouping and re-sorting, so the
                ' same record can be focused again once the rows have been reordered.
                Dim uid As Integer
                uid = XtraGridGetUniqueIdOfOnlySelectedRow(GridControl1)
                XtraGridGroupPanelVisiblePut(GridControl1, False)
                ' Grouping is cleared and the grid is sorted by HiddenRecIndex ascending. That
                ' shows the true list order, which the move commands require before they will act.
                XtraGridGroupClear(GridControl1)
                XtraGridSortByColumn(GridControl1, "HiddenRecIndex", XtraGridRout1X.XtraGridSort.Ascending, True)
                ' Move button state is not updated while data is still loading.
                If Not LoadDataIpFlag Then UpdateMoveToButtons()
                XtraGridSetRowFocusByUniqueId(GridControl1, uid)
                XtraGridSelectByFocusedRow(GridControl1)
            Else
                ' Leaving playlist mode only restores the group panel. The sort order and grouping
                ' set for playlist mode are left as they are.
                XtraGridGroupPanelVisiblePut(GridControl1, True)
            End If

            XtraGridSelectNodeIfNoneSelected(GridControl1)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

	
	
	'================================================================================
	'   MOVE QUICKLIST ENTRY BETWEEN TOP AND BOTTOM
	'================================================================================
	
	Private Sub MoveDownOne()
		Try
			
			'   GET FOCUSED CELL FROM XTRAGRID
			If LocalNothingSelected Then Exit Sub
			' Moves work on list positions read from HiddenRecIndex. They only make sense when
			' grid row order equals list order, so any other sort or grouping blocks the move.
			If Not XtraGridIsSortedByColumn(GridControl1, "HiddenRecIndex", False) Then Exit Sub
			Dim uid As Integer
			uid = XtraGridGetUniqueIdOfFirstSelectedRow(GridControl1)
			If uid <= 0 Then Exit Sub
			Dim iRecGridSelected As Integer
			iRecGridSelected = XtraGridGetCellValueIntegerFromFirstSelectedRow(GridControl1, "HiddenRecIndex")
            ' HiddenRecIndex runs from 1 to NRec, so the last entry cannot move down.
            If iRecGridSelected >= MusicQuick.NRec Then Exit Sub
			
			'   AVOID RE-ENTRANCE
			If MoveIpFlag Then Exit Sub
			' The flag is set only after all checks pass, so an early exit never leaves it set.
			MoveIpFlag = True
			
			'   SWAP FOCUSED RECORD WITH RECORD BELOW FOCUSED RECORD
			Dim kup1 As Integer
            kup1 = iRecGridSelected + 1
            ' Only two entries change position here. Their two grid rows are rewritten in place
            ' rather than reloading the whole grid. Example: entry 3 of 5 swaps with 4, and rows 3
            ' and 4 get their new records.
            MusicQuick.SwapTwoItems(iRecGridSelected, kup1)
			MusicGridDatasetRecordUpdate(False, GridControl1, GridDataTable, MusicQuick.MusicRecFromIndex(iRecGridSelected), iRecGridSelected)
            MusicGridDatasetRecordUpdate(False, GridControl1, GridDataTable, MusicQuick.MusicRecFromIndex(kup1), kup1)
			SetFocusTo(GridControl1)
			
			'   CLEAR RE-ENTRANCE FLAG AND UPDATE GRID
			MoveIpFlag = False
			
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
	End Sub
	Private Sub MoveToBottom()
		Try
			
			'   GET FOCUSED CELL FROM XTRAGRID
			If LocalNothingSelected Then Exit Sub
			If Not XtraGridIsSortedByColumn(GridControl1, "HiddenRecIndex", False) Then Exit Sub
			Dim uid As Integer
			uid = XtraGridGetUniqueIdOfFirstSelectedRow(GridControl1)
			If uid <= 0 Then Exit Sub
			Dim iRecGridSelected As Integer
			iRecGridSelected = XtraGridGetCellValueIntegerFromFirstSelectedRow(GridControl1, "HiddenRecIndex")
            Dim NRecMaxIndex As Integer
            NRecMaxIndex = MusicQuick.NRec
            If iRecGridSelected >= NRecMaxIndex Then Exit Sub
			
			'   AVOID RE-ENTRANCE
			If MoveIpFlag Then Exit Sub
			MoveIpFlag = True
			
			'   MOVE FOCUSED RECORD TO BOTTOM OF LIST
			Dim irec As Integer
			' Bubbles the entry down one slot per swap, so every entry below it shifts up by one.
			' Example: entry 2 of 5 swaps (2,3), (3,4), (4,5) and ends at 5.
			For irec = iRecGridSelected To NRecMaxIndex - 1
                MusicQuick.SwapTwoItems(irec, irec + 1)
			Next 
			
			'   RELOAD THE GRID
			LoadData(uid, 2)
			
			'   CLEAR RE-ENTRANCE FLAG AND UPDATE GRID
			MoveIpFlag = False
			
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
	End Sub
	Private Sub MoveToTop()
		Try
			
			'   GET FOCUSED CELL FROM XTRAGRID
			If LocalNothingSelected Then Exit Sub
			If Not XtraGridIsSortedByColumn(GridControl1, "HiddenRecIndex", False) Then Exit Sub
			Dim uid As Integer
			uid = XtraGridGetUniqueIdOfFirstSelectedRow(GridControl1)
			If uid <= 0 Then Exit Sub
			Dim iRecGridSelected As Integer
			iRecGridSelected = XtraGridGetCellValueIntegerFromFirstSelectedRow(GridControl1, "HiddenRecIndex")
			' Position 1 is already the top, so there is nothing to move.
			If iRecGridSelected <= 1 Then Exit Sub
			
			'   AVOID RE-ENTRANCE
			If MoveIpFlag Then Exit Sub
			MoveIpFlag = True
			
			'   MOVE FOCUSED RECORD TO TOP OF LIST
			Dim irec As Integer
			' Bubbles the entry up one slot per swap, so every entry above it shifts down by one.
			' Example: entry 4 swaps (4,3), (3,2), (2,1) and ends at 1.
			For irec = iRecGridSelected To 2 Step -1
                MusicQuick.SwapTwoItems(irec, irec - 1)
			Next 
			
			'   RELOAD THE GRID
			LoadData(uid, 2)
			
			'   CLEAR RE-ENTRANCE FLAG AND UPDATE GRID
			MoveIpFlag = False
			
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
	End Sub
	Private Sub MoveUpOne()
		Try
			
			'   GET FOCUSED CELL FROM XTRAGRID
			If LocalNothingSelected Then Exit Sub
			If Not XtraGridIsSortedByColumn(GridControl1, "HiddenRecIndex", False) Then Exit Sub
			Dim uid As Integer
			uid = XtraGridGetUniqueIdOfFirstSelectedRow(GridControl1)
			If uid <= 0 Then Exit Sub
			Dim iRecGridSelected As Integer
			iRecGridSelected = XtraGridGetCellValueIntegerFromFirstSelectedRow(GridControl1, "HiddenRecIndex")
			' Position 1 is already the top, so there is nothing to move up.
			If iRecGridSelected <= 1 Then Exit Sub
			
			'   AVOID RE-ENTRANCE
			If MoveIpFlag Then Exit Sub
			MoveIpFlag = True
			
			'   SWAP FOCUSED RECORD WITH RECORD ABOVE FOCUSED RECORD
			Dim kup1 As Integer
			kup1 = iRecGridSelected - 1
            MusicQuick.SwapTwoItems(iRecGridSelected, kup1)
			MusicGridDatasetRecordUpdate(False, GridControl1, GridDataTable, MusicQuick.MusicRecFromIndex(iRecGridSelected), iRecGridSelected)
            MusicGridDatasetRecordUpdate(False, GridControl1, GridDataTable, MusicQuick.MusicRecFromIndex(kup1), kup1)
			SetFocusTo(GridControl1)
			
			'   CLEAR RE-ENTRANCE FLAG AND UPDATE GRID
			MoveIpFlag = False
			
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
	End Sub
	Private Sub MoveSelect()
		Try
			
			'   GET CURRENT LOCATION AND SPECIFY NEW LOCATION
			If LocalNothingSelected Then Exit Sub
			If Not XtraGridIsSortedByColumn(GridControl1, "HiddenRecIndex", False) Then Exit Sub
			Dim uid As Integer
			uid = XtraGridGetUniqueIdOfFirstSelectedRow(GridControl1)
			If uid <= 0 Then Exit Sub
			Dim iRecGridSelected As Integer
			iRecGridSelected = XtraGridGetCellValueIntegerFromFirstSelectedRow(GridControl1, "HiddenRecIndex")
			Dim newLoc As Integer
			newLoc = iRecGridSelected
			
			Dim Ok As Boolean
            ' The dialog limits the answer to 1 through NRec and starts at the current position.
            AskInt32("Move to specified position", "Select new position for item", newLoc, Ok, 1, MusicQuick.NRec, 6, AskIntNewX.Ask2IconIndex.NONE)
			If Not Ok Then Exit Sub
			' Choosing the current position changes nothing.
			If newLoc = iRecGridSelected Then Exit Sub
			
			'   AVOID RE-ENTRANCE
			If MoveIpFlag Then Exit Sub
			MoveIpFlag = True
			
			'   MOVE THE ITEM TO THE NEW POSITION
            If iRecGridSelected < newLoc Then
                Dim irec As Integer
                ' Moving down swaps forward from the current slot to the target. Example: 2 to 5
                ' swaps (2,3), (3,4), (4,5), and the entries that were at 3 to 5 each move up one.
                For irec = iRecGridSelected To newLoc - 1
                    MusicQuick.SwapTwoItems(irec, irec + 1)
                Next
            Else
                Dim irec As Integer
                ' Moving up swaps backward from the current slot to the target. Example: 5 to 2
                ' swaps (5,4), (4,3), (3,2).
                For irec = iRecGridSelected To newLoc + 1 Step -1
                    MusicQuick.SwapTwoItems(irec, irec - 1)
                Next
            End If
			
			'   RELOAD THE GRID
			LoadData(uid, 2)
			
			'   CLEAR RE-ENTRANCE FLAG AND UPDATE GRID
			MoveIpFlag = False
			
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
	End Sub
	
	
	'================================================================================
	'   UPDATE BY UNIQUE ID , REMOVE FROM GRIDVIEW BY UNIQUE ID
	'================================================================================
	
	Public Sub UpdateUniqueId(ByVal UniqueId As Integer)
		Try
            Dim IRec As Integer
            ' MusicQuick is indexed here by uid, not by list position.
            IRec = MusicQuick(UniqueId)
            ' Refreshes just this one grid row from the list's current record.
            MusicGridUpdateItemByUniqueId(GridControl1, GridDataTable, UniqueId, IRec)
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
	End Sub

	
	'================================================================================
	'   POPUP MENU FOR QUICKLIST GRID
	'================================================================================
	
    Private Sub mnuPopupComments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupComments.Click
        MeEditComments()
    End Sub

    Private Sub mnuPopupFlags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupFlags.Click
        MeEditFlags()
    End Sub

    Private Sub mnuPopupRating_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupRating.Click
        MeRating()
    End Sub

    Private Sub mnuPopupEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupEdit.Click
        MeEditItem()
    End Sub

    Private Sub mnuPopupPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupPlay.Click
        MePlay()
    End Sub

    Private Sub mnuPopupRemoveFromGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupRemoveFromGrid.Click
        MeRemoveItems()
    End Sub

    Private Sub mnuPopupProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupProperties.Click
        MeProperties()
    End Sub

    Private Sub mnuPopupMusicQueueAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupMusicQueueAdd.Click
        MeMusicQueueAddSelected()
    End Sub

    Private Sub GridView1_EndSorting(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridView1.EndSorting
        UpdateMoveToButtons()
    End Sub

    Private Sub GridView1_FocusedRowChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        ' FocusedRowChanged, RowCountChanged and SelectionChanged all start the same timer. Events
        ' that arrive before the tick lead to a single AfterNavigate call.
        TimerAfterNavigate.Start()
    End Sub

    Private Sub GridView1_RowCountChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridView1.RowCountChanged
        TimerAfterNavigate.Start()
    End Sub

    Private Sub GridView1_SelectionChanged(ByVal sender As System.Object, ByVal e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView1.SelectionChanged
        TimerAfterNavigate.Start()
    End Sub

    Private Sub TimerAfterNavigate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAfterNavigate.Tick
        ' Stopping first makes the timer one-shot, so AfterNavigate runs once per burst of grid
        ' events.
        TimerAfterNavigate.Stop()
        AfterNavigate()
    End Sub

    Private Sub MeRating()
        Try
            Dim OneItemSelected As Boolean
            ' The flag is True only when exactly one row is selected. Only then is a current
            ' rating shown.
            OneItemSelected = XtraGridSelectedCount(GridControl1) = 1

            Dim uid As Integer
            uid = XtraGridGetUniqueIdOfFocusedRow(GridControl1)

            ' SET itemrec
            Dim rating As Integer
            Dim ItemTitle As String
            Dim found As Boolean
            If OneItemSelected Then
                Dim itemrec As DatabaseCsdsX.MusicRecord
                itemrec = MusicDatabase.RecordReadByUniqueId(uid, found, 0)
                ' If the record cannot be read from the database, no dialog is shown.
                If Not found Then Exit Sub
                rating = itemrec.Rating
                ItemTitle = MusicGetIdStr(itemrec)
            Else
                ' With several rows selected there is no single current rating, so -1 is passed
                ' and the title shows the count.
                rating = -1
                ItemTitle = CStr(XtraGridSelectedCount(GridControl1)) & " music items selected"
            End If
            Dim uidArray() As Integer
            ' The selected uids are captured before the dialog so the same selection can be
            ' restored after ChangeRating.
            uidArray = XtraGridGetSelectedArrayUniqueId(GridControl1, "ID")

            Dim RatingForm As New frmRatingItem
            RatingForm.ItemTitle = ItemTitle
            RatingForm.RatingVal = rating
            RatingForm.ShowDialog()
            Dim Ok As Boolean
            ' A ReturnValue of 1 means the user accepted the dialog. Any other value leaves
            ' ratings unchanged.
            Ok = RatingForm.ReturnValue = 1
            rating = RatingForm.RatingVal
            RatingForm.Dispose()
            RatingForm = Nothing

            If Ok Then
                ChangeRating(rating)
                XtraGridSelectByArrayUniqueId(GridControl1, uidArray, 1, 1, -1)
            End If
            SetFocusTo(GridControl1)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

	'================================================================================
	'   GRID CUSTOMIZATION HOOKS
	'================================================================================
	
    Private Sub mnuGridCustomize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGridCustomize.Click
        MeGridCustomize()
    End Sub
    Private Sub MeGridCustomize()
        XtraGridCustomize(GridControl1, MusicGridX.MusicGridInfo, "Music Quicklist", CSDS1.OutputFolder)
        ' The customize dialog can show or hide the preview pane, so the flag and menu check are
        ' read back from the grid.
        PreviewCommentsFlag = XtraGridPreviewIsVisible(GridControl1)
        mnuPreviewComments.Checked = PreviewCommentsFlag
    End Sub
	
	
	'================================================================================
	'   SHORTCUT MENU FOR "NOTHING SELECTED"
	'================================================================================
	
    Private Sub mnuLoadMusic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLoadMusic.Click
        MeMusicLoad()
    End Sub

    Private Sub mnuAddItemToMusicQueue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddItemToMusicQueue.Click
        MeMusicQueueAddSelected()
    End Sub

	
	'================================================================================
	'   EDIT ITEM AND LISTEN BUTTONS
	'================================================================================
	
	
    Private Sub mnuEditItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditItem.Click
        MeEditItem()
    End Sub


    Private Sub cmdListen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdListen.Click
        MeListen()
    End Sub
    Private Sub MeListen()
        MusicGridListen(Me, GridControl1)
    End Sub


	
	
	'================================================================================
	'   MOVE BUTTONS AND MENU ITEMS
	'================================================================================
	
    Private Sub mnuMoveTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMoveTop.Click
        MoveToTop()
    End Sub

    Private Sub mnuMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMoveUp.Click
        MoveUpOne()
    End Sub

    Private Sub mnuMoveSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMoveSelect.Click
        MoveSelect()
    End Sub

    Private Sub mnuMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMoveDown.Click
        MoveDownOne()
    End Sub

    Private Sub mnuMoveBottom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMoveBottom.Click
        MoveToBottom()
    End Sub

	'================================================================================
	'   FILTER BUTTON PANEL
	'================================================================================

    Private Sub FilterButtonInitializeControlArrays()
        Try
            Dim eventHandler2 As System.Windows.Forms.MouseEventHandler = New System.Windows.Forms.MouseEventHandler(AddressOf Me.cmdFilterButtonMouseUp)
            MusicDatabase.FilterButtonArrayInit(Me, Me.cmdFilterButton, Me.panelFilterButton, Me.ToolTip1, eventHandler2)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub cmdFilterButtonMouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)

        Try

            '   Index in button array that was clicked on
            CurFilterButtonIndex = ControlArrayIndex(eventSender, "cmdFilterButton")

            '   Specific filter button uses only the right-mouse-click
            '       functions so we will not fire left-mouse-click event
            '       on the global filter button like frmMusic
            If eventArgs.Button = Windows.Forms.MouseButtons.Right Then

                '   Filter button has no action assigned to it
                If CurFilterButtonIndex <= 3 Then Exit Sub
                ' Button indices above 3 map to filter slots. Example: button 5 is slot F2. The
                ' context menu handlers act on this slot number.
                CurFilterButtonIndex = CurFilterButtonIndex - 3

                mnuFilterButtonSetToGridFilter.Text = "Set button to current filter"
                mnuFilterButtonEditCaption.Text = "Edit caption"
                mnuFilterButtonClear.Text = "Clear filter"
                mnuFilterButtonSwap.Text = "Swap F" & CStr(CurFilterButtonIndex) & " with another button"

                '   Check if button has no action assigned to it
                CurFilterRec = MusicDatabase.FilterButtonNthItemGet(CurFilterButtonIndex)
                Dim ItemIsEmpty As Boolean
                Dim Caption As String
                Caption = "Apply filter"
                ' A slot with an empty caption has no filter stored. Only "Set button to current
                ' filter" stays enabled for it.
                ItemIsEmpty = CurFilterRec.Caption.Length <= 0
                If Not ItemIsEmpty Then Caption = Caption & "  -->  " & CurFilterRec.Caption
                mnuFilterButtonInvoke.Text = Caption
                mnuFilterButtonInvoke.Enabled = Not ItemIsEmpty
                mnuFilterButtonEditCaption.Enabled = Not ItemIsEmpty
                mnuFilterButtonClear.Enabled = Not ItemIsEmpty
                mnuFilterButtonSwap.Enabled = Not ItemIsEmpty

                '   Open context menu at mouse location
                ContextMenuFilterButton.Show(TryCast(eventSender, Button), eventArgs.Location)

            ElseIf eventArgs.Button = Windows.Forms.MouseButtons.Left Then

                '   Common mouse menu commands for buttons 1 - 3
                Select Case CurFilterButtonIndex
                    Case 1
                        XtraGridFiltersClear(GridControl1, True)
                    Case 2
                        XtraGridFilterEditorShow(GridControl1)
                    Case 3
                        MusicDatabase.FilterHelp()
                    Case Else

                        '   Button clicked is a music filter item
                        CurFilterButtonIndex = CurFilterButtonIndex - 3
                        MeFilterButtonApply(CurFilterButtonIndex)

                End Select

                '   Put focus on gridview
                SetFocusTo(GridControl1)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


    Private Sub FilterButtonRefresh()
        Try
            ' Filter buttons are not laid out while the form is still loading.
            If FormLoadIpFlag Then Exit Sub
            MusicDatabase.FilterButtonArrayUpdate(Me.cmdFilterButton, MeScaleWidth, Me.panelFilterButton, Me.ToolTip1)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


    Private Sub mnuFilterButtonEditCaption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilterButtonEditCaption.Click
        MusicDatabase.FilterButtonEditCaption(CurFilterButtonIndex)
    End Sub
    Private Sub mnuFilterButtonSetToGridFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilterButtonSetToGridFilter.Click
        MeSetFilterButtonToGridFilter()
    End Sub
    Private Sub MeSetFilterButtonToGridFilter()
        Dim FilterSet As Boolean
        MusicDatabase.FilterButtonSetToGridFilter(GridControl1, CurFilterButtonIndex, FilterSet)
        ' If nothing was stored in the slot, nothing is applied.
        If Not FilterSet Then Exit Sub
        MeFilterButtonApply(CurFilterButtonIndex)
    End Sub
    Private Sub mnuFilterButtonClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilterButtonClear.Click
        MusicDatabase.FilterButtonClear(CurFilterButtonIndex, 0)
    End Sub

    Private Sub mnuFilterButtonSwap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilterButtonSwap.Click
        MusicDatabase.FilterButtonSwap(CurFilterButtonIndex)
    End Sub
	
	Private Sub mnuFilterButtonInvoke_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilterButtonInvoke.Click
		MeFilterButtonApply(CurFilterButtonIndex)
	End Sub
	Private Sub MeFilterButtonApply(ByVal ButtonIndex As Integer)
        Try
            Dim IsSet As Boolean
            MusicDatabase.FilterButtonApply(GridControl1, lblFilter, ButtonIndex, IsSet)
            If IsSet Then
                ' The label text may have changed with the filter, so it is centered again.
                RepositionFilterLabel()
                Exit Sub
            End If
            Dim Prompt As String
            Prompt = "F" & CStr(ButtonIndex) & "  -  " & "Music filter button is not set." & vbCrLf & vbCrLf & "Set button to current filter?"
            Dim Response As MsgBoxResult
            ' The prompt defaults to No, so pressing Enter does not overwrite the slot.
            Response = MyMsgBox2(Prompt, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Filter button not set", MMB2.MUSIC, 512, 0, 0, "", "", "")
            If Response = MsgBoxResult.Yes Then
                ' MeSetFilterButtonToGridFilter reads the slot from CurFilterButtonIndex, so it is
                ' set first.
                CurFilterButtonIndex = ButtonIndex
                MeSetFilterButtonToGridFilter()
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub RepositionFilterLabel()
		Try
			Dim pt As New System.Drawing.Point
            ' Centers the label using integer division. Example: width 600 and label 200 give X =
            ' 200. The label sits 4 pixels below the button panel.
            pt.X = (MeScaleWidth - Me.lblFilter.Width) \ 2
			pt.Y = Me.panelFilterButton.Top + Me.panelFilterButton.Height + 4
            LabelMove(Me.lblFilter, pt.X, pt.Y, -1)
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
	End Sub
	
	
	'================================================================================
	'   NEW MENU ITEMS FOR FILTER BUTTON CONTEXT MENU
	'================================================================================

    Private Sub mnuPreferences_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPreferences.Click
        ShowPreferences(8)
    End Sub
	
	'================================================================================
	'   QUICK LIST HISTORY
	'================================================================================
	
	Private Sub mnuFileHistoryClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Try
			
			'   Element of history array that was clicked on
			Dim newFileIndex As Integer
			newFileIndex = HistoryMenuIndex(eventSender)
			' Indices of 0 or less do not name a history entry.
			If newFileIndex <= 0 Then Exit Sub
			
			'   Save any modifications to current list before changing to other list
			MeSaveData()
			
			'   Get name of new file
			Dim newFilename As String
			newFilename = QuickListHistory(newFileIndex)
			
			'   See if it still exists
            If Not MusicQuick.ListExists(newFilename) Then
				Dim Prompt As String
				Prompt = newFilename & vbCrLf & vbCrLf & "The selected quick list does not exist."
				MyMsgBox2NoReturn(Prompt, MsgBoxStyle.OkOnly, Me.Text, MMB2.MUSIC, 0, 0, 0, "", "", "")
				' All missing lists are pruned, not just the one clicked, and the menu is then
				' rebuilt from the pruned history.
				RemoveItemsNotFoundFromHistoryList()
                HistoryMenuUpdate(QuickListHistory, QuickListHistoryMenuItems, Me.mnuDashFileHistory)
				Exit Sub
			End If
			
			'   Change playlist
            MusicQuick.ChangeList(newFilename, 0)
			
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
    End Sub

    Private Sub mnuImportFromFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MusicQuick.Import(Me, REG_EXPORT_PATHNAME)
    End Sub

    Private Sub mnuPreviewComments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PreviewCommentsFlag = Not PreviewCommentsFlag
        XtraGridPreviewVisiblePut(GridControl1, PreviewCommentsFlag)
        mnuPreviewComments.Checked = PreviewCommentsFlag
    End Sub

    Private Sub GridView1_GroupLevelStyle(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.GroupLevelStyleEventArgs) Handles GridView1.GroupLevelStyle
        XtraGridGroupButtonsResize(GridControl1, cmdGridExpandAll, cmdGridCollapseAll, ToolTip1)
    End Sub
    Private Sub cmdGridExpandAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        XtraGridGroupsExpandAll(GridControl1)
    End Sub
    Private Sub cmdGridCollapseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        XtraGridGroupsCollapseAll(GridControl1)
    End Sub

    Private Sub mnuFilterColorBackground_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MusicDatabase.FilterButtonEditColor(CurFilterButtonIndex, 1)
    End Sub

    Private Sub mnuFilterColorText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MusicDatabase.FilterButtonEditColor(CurFilterButtonIndex, 2)
    End Sub
    Private Sub mnuFilterColorUseDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MusicDatabase.FilterButtonEditColor(CurFilterButtonIndex, 3)
    End Sub

	
	'================================================================================
	'   MODULE SUBROUTINES
	'================================================================================

    Private Sub RemoveItemsNotFoundFromHistoryList()
        Try
            Dim index As Integer
            ' History indices are 1-based. The scan runs from the last entry down to entry 1.
            index = QuickListHistory.NHistory + 1
            Do While index > 1
                index = index - 1
                If Not MusicQuick.ListExists(QuickListHistory(index)) Then
                    QuickListHistory.DeleteByIndex(index)
                    ' A deletion shifts the later entries, so the scan restarts from the new end.
                    ' Example: deleting entry 3 of 4 restarts at the new last entry, 3.
                    index = QuickListHistory.NHistory + 1
                End If
            Loop
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeHelp()
        HelpDatabase.ShowUniqueId(96, 0)
    End Sub
    Private Sub MeSaveData()
        Try
            With MusicQuick
                ' The checkbox states are copied into MusicQuick before DataWrite so they are
                ' saved with the list.
                .RemoveWhenLoadedFlag = CheckBoxIsChecked(Me.chkRemoveWhenLoaded)
                .CloseWindowWhenLoadedFlag = CheckBoxIsChecked(Me.chkCloseWindowWhenLoaded)
                .DataWrite()
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub mnuFileRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim NewName As String = String.Empty
        Dim Ok As Boolean
        Try
            ' Pending changes are written under the current name before the rename.
            MeSaveData()
            MusicQuick.RenameList(MusicQuick.ListName, NewName, Ok, 0)
            ' If the rename is cancelled or fails, the current list stays open.
            If Not Ok Then Exit Sub
            MusicQuick.ChangeList(NewName, 1)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub MeExport()
        Try
            ' Export is skipped while the grid is still loading data.
            If LoadDataIpFlag Then Exit Sub
            MusicQuick.Export(REG_EXPORT_PATHNAME)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuEditComments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MeEditComments()
    End Sub

    Private Sub mnuEditGenreFlags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MeEditFlags()
    End Sub

    Private Sub mnuEditRating_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MeRating()
    End Sub

    Private Sub mnuPopupListen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MeListen()
    End Sub

    Private Sub GridView1_ColumnFilterChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridView1.ColumnFilterChanged
        Try
            XtraGridColumnFilterChanged(GridControl1, lblFilter)
            RepositionFilterLabel()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSelectRandomRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        XtraGridSelectRandomRow(GridControl1)
    End Sub

#Region "Context menu items for filter button"

    Private Sub mnuFilterSortByTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MusicDatabase.FilterButtonSortByTitle(CurFilterButtonIndex)
    End Sub

    Private Sub ContextMenuFilterButton_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuFilterButton.Opening
        Try
            Dim p As MusicDatabaseRoutX.MusicFilterRecordNew
            p = MusicDatabase.FilterButtonNthItemGet(CurFilterButtonIndex)

            Dim show As Boolean
            show = True
            ' Sorting by title is offered only when the slot is not already sorted by Title with
            ' SortOrder 1.
            If p.SortFieldName = "Title" AndAlso p.SortOrder = 1 Then show = False
            mnuFilterSortByTitle.Enabled = show
        Catch ex As Exception

        End Try
    End Sub


#End Region


    Private Sub mnuMusicCompositeHistoryList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MusicCompositeHistoryShow()
    End Sub

End Class
