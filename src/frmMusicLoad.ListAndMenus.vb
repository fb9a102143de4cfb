#Region "Imports"

Imports VB = Microsoft.VisualBasic
Imports DevExpress.XtraGrid
Imports dao
Imports DevExpress.XtraGrid.Views.Grid
Imports System.Math
Imports System.Drawing.Imaging
Imports csds2.DatabaseHelperStandardX
Imports csds2.MiscX
Imports csds2.DatabaseLoadRoutX
Imports csds2.DatabaseRoutX
Imports csds2.DatabaseCsdsX
Imports csds2.ExceptionRout
Imports csds2.RecordCsdsX
Imports csds2.WindowPlacementX
Imports DevExpress.XtraGrid.Views.Base
Imports csds2.XtraGridRout1X
Imports csds2.Mpstring
Imports csds2.XtraGridRoutX

#End Region

Partial Friend Class frmMusicLoad
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' The Static flag is per form instance and is never reset, so a second FormClosed for the same
	''' form returns at once and the saves below run only once. Grid filter, layout, preview flag,
	''' current row and checkbox state are written to the registry before MusicUnloadForm runs.
	''' </summary>
	Private Sub Me_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		
		Static pp As Boolean
		
		If pp Then
			Exit Sub
		End If
		
		pp = True
		
		Try
			
			'Save grid layout
			XtraGridFilterRegistrySave(GridControl1, REG_SAVE_FILTER)
			XtraGridRegistryWriteSettings(GridControl1, GRID_SAVE)
			
			'Save preview flags
			RegistryWriteBoolean(REG_PREVIEW_COMMENTS, PreviewCommentsFlag)
			
			'Save current row
			Dim PassedUniqueId As Integer
			PassedUniqueId = XtraGridGetUniqueIdOfOnlySelectedRow(GridControl1)
			' Only a positive id is written. With no usable selected row, the previously stored id
			' stays in the registry for the next load.
			If PassedUniqueId > 0 Then
				RegistryWriteInt32(CUR_UNIQUE_ID, PassedUniqueId)
			End If
			
			'Check box values
			CloseWindowWhenLoadedFlag = CheckBoxIsChecked(chkCloseWindowWhenLoaded)
			' The checkbox is copied into the shared flag first, so the flag and the registry
			' value agree after closing.
			RegistryWriteBoolean(CLOSE_WHEN_LOADED, CloseWindowWhenLoadedFlag)
			
			FormPropertiesSaveNew(Me, Me.Name)
			
			MusicLoadFromDbLoadedFlag = False
			
			MusicUnloadForm()
			
		Catch excep As System.Exception
			
			ExceptionMessage(excep, "")
			
		End Try
		
		' This sits outside the Try, so the form reference is dropped even when one of the save
		' steps above throws.
		FormMusicLoadFromDb = Nothing
		
	End Sub
	
	''' <summary>
	''' Right-clicks on the current-item labels and panel reuse the grid's context menu. Its Opening
	''' handler still runs, so XtraGridDoubleClickOkay decides whether the menu actually appears.
	''' </summary>
	Private Sub lblArtist_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblArtist.MouseUp
		If eventArgs.Button = Windows.Forms.MouseButtons.Right Then
			ContextMenuGrid.Show(lblArtist, eventArgs.Location)
		End If
	End Sub
	
	Private Sub lblCurrentComments_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblCurrentComments.MouseUp
		
		If eventArgs.Button = Windows.Forms.MouseButtons.Right Then
			ContextMenuGrid.Show(lblCurrentComments, eventArgs.Location)
		ElseIf eventArgs.Button = Windows.Forms.MouseButtons.Left Then
			' A left-click on the comments label opens the comment editor for the grid's focused
			' row.
			MeEditComments()
		End If
		
	End Sub
	
	Private Sub lblCurrentItem_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblCurrentItem.MouseUp
		If eventArgs.Button = Windows.Forms.MouseButtons.Right Then
			ContextMenuGrid.Show(lblCurrentItem, eventArgs.Location)
		End If
	End Sub
	
	Private Sub lblCurrentLabelAndRec_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblCurrentLabelAndRec.MouseUp
		If eventArgs.Button = Windows.Forms.MouseButtons.Right Then
			ContextMenuGrid.Show(lblCurrentLabelAndRec, eventArgs.Location)
		End If
	End Sub
	
	''' <summary>
	''' Refills the grid from the music database. OptionMask bit 1 clears the grid filters before
	''' reading and bit 2 focuses the grid afterwards, so 3 does both and 0 does neither. The UI is
	''' disabled and AfterNavigate is suppressed during the scan. Selection and scroll position are
	''' restored afterwards, and then AfterNavigate runs once.
	''' </summary>
	Public Sub LoadData(ByVal PassedUniqueId As Integer, ByVal OptionMask As Short)
		
		' The reentry guard matters because TryDoEvents inside the loop lets other events, such as
		' a grid double-click, run while loading. A nested call returns without doing anything.
		If LoadDataIpFlag Then Exit Sub
		LoadDataIpFlag = True
		' This records whether MeEnable(False) has run, so the Catch calls MeEnable(True) only to
		' match it and keeps MeEnable's push count balanced.
		Dim DisabledFlag As Boolean = False
		Dim R1 As dao.Recordset = Nothing
		
		Try
			
			MeEnable(False)
			DisabledFlag = True
			' Adding rows raises grid events that start TimerAfterNavigate, and TryDoEvents can
			' let it tick. While this flag is set, those ticks return at once.
			SkipAfterNavigateFlag = True
			
			Dim TempUniqueId As Integer
			
			Dim TempScrollRowCount As Integer
			
			' With ThisFormFtt set, the passed id is used directly and no scroll position is saved
			' or restored. Otherwise XtraGridPositionSave fills TempUniqueId and
			' TempScrollRowCount, also using PassedUniqueId.
			If ThisFormFtt Then
				TempUniqueId = PassedUniqueId
			Else
				XtraGridPositionSave(GridControl1, TempUniqueId, TempScrollRowCount, PassedUniqueId)
			End If
			
			With InProgressControl1
				.IpMessage = "Reading Music Database..."
				.HourglassCursor = True
				.CancelButtonVisible = True
				.CancelMsgboxCaption = Me.Text
				.CancelPrompt = "Abort scan?"
				' The gauge maximum is the database's record count, and the loop raises GaugeValue
				' by one per record read.
				.GaugeMaxValue = MusicDatabase.NRec
				.BeginControl()
			End With
			
			' A new clsRefresh is created for each load and released after the scan.
			MeClassRefresh = New clsRefresh
			XtraGridPopulateBefore(GridControl1, GridDataTable)
			
			If (OptionMask And 1) <> 0 Then
				XtraGridFiltersClear(GridControl1, True)
			End If
			
			Dim r As DatabaseCsdsX.MusicRecord
			R1 = MusicDatabase.ScanBegin(0, False)
			
			Dim NRec As Integer
			
			NRec = 0
			
			' The loop stops at end of recordset, on cancel, or when UnloadMeFlag is set. The rows
			' read so far stay and still go through XtraGridPopulateAfter. NRec is passed before
			' it is incremented, so the first record gets 0.
			Do While UnloadMeFlag = False
				If R1.EOF Then Exit Do
				If InProgressControl1.IsCancelled Then Exit Do
				MeClassRefresh.TryDoEvents()
				r = MusicDatabase.RecordsetRead(R1, 0)
				MusicGridDatasetRecordUpdate(True, GridControl1, GridDataTable, r, NRec)
				NRec = NRec + 1
				InProgressControl1.GaugeValue = NRec
				R1.MoveNext()
			Loop 
			
			' This ends the scan on the normal path. The Catch also ends it when an error occurs
			' after R1 was opened.
			MusicDatabase.ScanEnd(R1)
			
			XtraGridPopulateAfter(GridControl1, GridDataTable)
			
			'Select unique id
			XtraGridSelectByUniqueId(GridControl1, TempUniqueId, 1)
			
			'Select first row if selected row not found
			XtraGridSelectNodeIfNoneSelected(GridControl1)
			
			' The scroll position is restored only in the case where it was saved above.
			If ThisFormFtt = False Then
				XtraGridPositionRestore(GridControl1, TempUniqueId, TempScrollRowCount)
			End If
			
			' The flag is cleared before this single AfterNavigate call, so menus and the panel
			' reflect the restored selection.
			SkipAfterNavigateFlag = False
			AfterNavigate()
			
			InProgressControl1.EndControl()
			MeClassRefresh = Nothing
			MeResize()
			MeEnable(True)
			DisabledFlag = False
			
			' Bit 2 of OptionMask gives the grid the focus once the form is enabled again.
			If (OptionMask And 2) <> 0 Then
				SetFocusTo(GridControl1)
			End If
			
		Catch excep As System.Exception
			
			ExceptionMessage(excep, "")
			' On failure the suppression is lifted and an open scan is ended. The progress control
			' and UI are re-enabled only if MeEnable(False) had already run.
			SkipAfterNavigateFlag = False
			If R1 IsNot Nothing Then MusicDatabase.ScanEnd(R1)
			If DisabledFlag Then
				InProgressControl1.EndControl()
				MeEnable(True)
			End If
			
		End Try
		
		' The guard is cleared outside the Try, so a failed load does not block later loads.
		LoadDataIpFlag = False
		
		' A close requested during the load is carried out here, after the guard is cleared and
		' the scan has stopped.
		If UnloadMeFlag Then
			Me.Close()
		End If
		
	End Sub
	
	''' <summary>
	''' Nothing happens while a music database edit session is active, matching AfterNavigate, which
	''' disables Edit in that state. After a successful edit, the edited row is reselected by id and
	''' scrolled into view. The grid gets focus either way.
	''' </summary>
	Private Sub MeEditItem()
		
		Try
			
			If MusicEditDatabaseIsActiveFlag Then Exit Sub
			
			Dim PassedUniqueId As Integer
			PassedUniqueId = MusicGridGetUniqueId(GridControl1, "Edit", 1)
			
			If PassedUniqueId <= 0 Then
				Exit Sub
			End If
			
			Dim UpdateFlag As Boolean
			MusicEditItemByUniqueId(PassedUniqueId, UpdateFlag, 0)
			
			If UpdateFlag Then
				XtraGridSelectByUniqueId(GridControl1, PassedUniqueId, 1)
				XtraGridFocusedRowMakeVisible(GridControl1)
			End If
			
			'Give grid the focus
			SetFocusTo(GridControl1)
			
		Catch excep As System.Exception
			
			ExceptionMessage(excep, "")
			
		End Try
		
	End Sub
	
	Private Sub MeProperties()
		
		MusicGridShowProperties(GridControl1)
		
	End Sub
	
	''' <summary>
	''' Each TB(n) passed here is matched against the clicked item's Tag in Toolbar1_ItemClicked and
	''' is enabled or disabled by AfterNavigate. TbAddWithMenu ties a button to a menu item, while
	''' TB(7), TB(5) and TB(21) are added without one.
	''' </summary>
	Private Sub ToolbarInitialize()
		
		Try
			
			TbInit(Toolbar1, MasterImageList, TB)
			
			TbAddWithMenu(Toolbar1, TB(19), 177, "Title, Label and Number only", mnuListViewList)
			
			TbSep(Toolbar1)
			TbAddWithMenu(Toolbar1, TB(15), 8, "Edit item within music database", mnuEditItem)
			TbAddWithMenu(Toolbar1, TB(16), 46, "Properties of item", mnuViewProperties)
			
			TbSep(Toolbar1)
			TbAddWithMenu(Toolbar1, TB(2), 168, "Add item(s) to Music Queue", mnuAddItemToMusicQueue)
			TbAddWithMenu(Toolbar1, TB(3), 42, "Add item(s) to Music Quick List  (Alt+Q)", mnuAddItemToQuickList)
			TbAddWithMenu(Toolbar1, TB(4), 43, "Add all items in grid to Music Quick List", mnuAddGridToQuickList)
			
			TbSep(Toolbar1)
			TbAddWithMenu(Toolbar1, TB(17), 38, "View Cue Sheet  (Ctrl+C)", mnuViewCueSheet)
			TbAddWithMenu(Toolbar1, TB(18), 39, "View Lyrics  (Ctrl+V)", mnuViewLyrics)
			
			TbSep(Toolbar1)
			TbAddWithMenu(Toolbar1, TB(0), 22, "CSDS Music Player  (Ctrl+M)", mnuCsdsMusicPlayer)
			
			TbSep(Toolbar1)
			TbAddWithMenu(Toolbar1, TB(1), 116, "Load music for item", mnuLoadMusic)
			
			TbSep(Toolbar1)
			TbAdd(Toolbar1, TB(7), 40, "Music Database  (Ctrl+D)")
			TbAddWithMenu(Toolbar1, TB(8), 41, "Music Quick List", mnuMusicQuickList)
			TbAddWithMenu(Toolbar1, TB(9), 44, "Music History List  (Ctrl+H)", mnuMusicHistoryList)
			TbAddWithMenu(Toolbar1, TB(10), 154, "Square Dance Cue Sheet Database  (Ctrl+G)", mnuSquareCueSheetDatabase)
			TbAddWithMenu(Toolbar1, TB(11), 156, "Round Dance Cue Sheet Database", mnuRoundCueSheetDatabase)
			TbAddWithMenu(Toolbar1, TB(12), 155, "Lyrics Database", mnuLyricsDatabase)
			TbAddWithMenu(Toolbar1, TB(13), 163, "Music Special Events  (Ctrl+E)", mnuMusicSpecialEvents)
			TbAddWithMenu(Toolbar1, TB(14), 167, "Music Queue  (Ctrl+I)", mnuMusicQueue)
			TbAdd(Toolbar1, TB(5), 0, "Call from Screen  (Ctrl+J)")
			TbAddWithMenu(Toolbar1, TB(6), 29, "Music Preferences...", mnuPreferences)
			
			TbSep(Toolbar1)
			TbAddWithMenu(Toolbar1, TB(20), 87, "Customize grid", mnuGridCustomize)
			
			TbSep(Toolbar1)
			TbAdd(Toolbar1, TB(21), 232, "Help")
			' The Help button gets its own style and text after it is added, and TbMinimizeWidth
			' runs only after every button exists.
			TbButtonStyle(Toolbar1, TB(21), "Help", 65)
			
			TbMinimizeWidth(Toolbar1, False)
			
			'Set up icons on menus
			MenuSetIcon(mnuMusicLabels, 239)
			MenuSetIcon(mnuSelectRandomRow, 252)
			MenuSetIcon(mnuEditSelectAll, 73)
			MenuSetIcon(mnuEditSelectInvert, 76)
			MenuSetIcon(mnuEditSelectNone, 75)
			MenuSetIcon(mnuPopupComments, 152)
			MenuSetIcon(mnuPopupRating, 225)
			MenuSetIcon(mnuPopupFlags, 95)
			MenuSetIcon(mnuPopupEdit, 8)
			MenuSetIcon(mnuPopupProperties, 46)
			MenuSetIcon(mnuPopupQuickListAdd, 42)
			
			MenuSetIcon(mnuPopupMusicQueueAdd, 168)
			MenuSetIcon(mnuPopupPlay, 48)
			
			MenuSetIcon(mnuFileClose, 117)
			MenuSetIcon(mnuPopupListen, 229)
			MenuSetIcon(mnuPopupLoad, 116)
			MenuSetIcon(mnuGridReport, 109)
			
		Catch excep As System.Exception
			
			ExceptionMessage(excep, "")
			
		End Try
		
	End Sub
	
	Private Sub mnuAddGridToQuickList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAddGridToQuickList.Click
		MeQuickAddAll()
	End Sub
	
	Private Sub mnuAddItemToMusicQueue_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAddItemToMusicQueue.Click
		MeMusicQueueAddSelected()
	End Sub
	
	Private Sub mnuAddItemToQuickList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAddItemToQuickList.Click
		MeQuickAddSelected()
	End Sub
	
	Private Sub mnuCopyMusicFiles_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCopyMusicFiles.Click
		
		MusicGridFilesCopyToFolder(Me, GridControl1, 40, "ID")
		
	End Sub
	
	Private Sub mnuCsdsMusicPlayer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCsdsMusicPlayer.Click
		MusicPlayerSetFocus()
	End Sub
	
	''' <summary>
	''' After a flags update, the skip flag is cleared and AfterNavigate runs at once, so the panel
	''' shows the new flags without waiting for a grid event. The selection is reset to the focused
	''' row whether or not anything changed.
	''' </summary>
	Private Sub MeEditFlags()
		
		Try
			
			Dim PassedUniqueId As Integer
			PassedUniqueId = MusicGridGetUniqueId(GridControl1, "Update flags for", 0)
			
			If PassedUniqueId <= 0 Then
				Exit Sub
			End If
			
			Dim UpdateFlag As Boolean
			MusicFlags.EditFlagsByMusicUniqueId(Me, PassedUniqueId, UpdateFlag)
			
			If UpdateFlag Then
				SkipAfterNavigateFlag = False
				AfterNavigate()
			End If
			
			XtraGridSelectByFocusedRow(GridControl1)
			
		Catch excep As System.Exception
			
			ExceptionMessage(excep, "")
			
		End Try
		
	End Sub
	
	Private Sub mnuListViewList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuListViewList.Click
		MeListViewList()
	End Sub
	
	Private Sub mnuRoundCueSheetDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRoundCueSheetDatabase.Click
		RoundCueDatabaseShow()
	End Sub
	
	Private Sub mnuSquareCueSheetDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSquareCueSheetDatabase.Click
		CueSheetDatabaseShow()
	End Sub
	
	Private Sub mnuEditItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditItem.Click
		MeEditItem()
	End Sub
	
	Private Sub mnuFileClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileClose.Click
		Me.Close()
	End Sub
	
	Private Sub mnuLyricsDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLyricsDatabase.Click
		LyricsDatabaseShow()
	End Sub
	
	Private Sub mnuMusicHistoryList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicHistoryList.Click
		MusicHistoryShow()
	End Sub
	
	Private Sub mnuMusicLabels_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicLabels.Click
		MusicLabels.ShowWindow()
	End Sub
	
	Private Sub mnuMusicQueue_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicQueue.Click
		MusicQueueShow()
	End Sub
	
	Private Sub mnuMusicQuickList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicQuickList.Click
		QuickListShow()
	End Sub
	
	Private Sub mnuMusicSpecialEvents_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicSpecialEvents.Click
		MusicSpecialEventsShow()
	End Sub
	
	Private Sub mnuViewCueSheet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewCueSheet.Click
		MeViewCueSheet()
	End Sub
	
	Private Sub mnuViewLyrics_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewLyrics.Click
		MeViewLyrics()
	End Sub
	
	Private Sub mnuViewProperties_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewProperties.Click
		MeProperties()
	End Sub
	
	Private Sub MusicControl1_Play() Handles MusicControl1.Play
		MePlay()
	End Sub
	
	Private Sub panelCurrentItem_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles panelCurrentItem.MouseUp
		If eventArgs.Button = Windows.Forms.MouseButtons.Right Then
			ContextMenuGrid.Show(panelCurrentItem, eventArgs.Location)
		End If
	End Sub
	
	''' <summary>
	''' The Static flag blocks a second toolbar click while one is still being handled. It is reset
	''' after the Try, so an exception does not lock the toolbar. The Tag is converted with Val and
	''' compared with the TB entries used in ToolbarInitialize.
	''' </summary>
	Private Sub Toolbar1_ItemClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
		
		Static pq As Boolean
		
		If pq Then
			Exit Sub
		End If
		pq = True
		
		Try
			
			Select Case VB.Val(eventArgs.ClickedItem.Tag)
				Case TB(0)
					MusicPlayerSetFocus()
				Case TB(5)
					DanceCallFromScreen(3)
				Case TB(6)
					ShowPreferences(8)
				Case TB(7)
				Case TB(8)
					QuickListShow()
				Case TB(9)
					MusicHistoryShow()
				Case TB(10)
					CueSheetDatabaseShow()
				Case TB(11)
					RoundCueDatabaseShow()
				Case TB(12)
					LyricsDatabaseShow()
				Case TB(13)
					MusicSpecialEventsShow()
				Case TB(14)
					MusicQueueShow()
				Case TB(15)
					MeEditItem()
				Case TB(16)
					MeProperties()
				Case TB(2)
					MeMusicQueueAddSelected()
				Case TB(3)
					MeQuickAddSelected()
				Case TB(4)
					MeQuickAddAll()
				Case TB(17)
					MeViewCueSheet()
				Case TB(18)
					MeViewLyrics()
				Case TB(1)
					MeMusicLoad()
				Case TB(19)
					MeListViewList()
				Case TB(20)
					MeGridCustomize()
				Case TB(21)
					MeHelp()
			End Select
			
		Catch excep As System.Exception
			
			ExceptionMessage(excep, "")
			
		End Try
		
		pq = False
		
	End Sub
	
	''' <summary>
	''' Sets menus, toolbar buttons and the current-item panel from the grid selection. It is called
	''' after the navigate timer fires, after loads, flag edits and rating changes.
	''' SkipAfterNavigateFlag is tested before the reentry guard, so suppressed calls change
	''' nothing.
	''' </summary>
	Public Sub AfterNavigate()
		
		'Update menus, toolbar and panel for the current row
		
		If SkipAfterNavigateFlag Then Exit Sub
		
		Static pr As Boolean
		
		If pr Then
			Exit Sub
		End If
		pr = True
		
		Try
			
			'Finding selected row(s) info
			
			Dim NSelectedRows As Integer
			NSelectedRows = XtraGridSelectedCount(GridControl1)
			
			Dim PassedUniqueId As Integer
			PassedUniqueId = XtraGridGetUniqueIdOfOnlySelectedRow(GridControl1)
			
			Dim TempRecord As DatabaseCsdsX.MusicRecord
			Dim Text2 As String
			Dim ItemSelectedFlag As Boolean
			Dim NotFoundFlag As Boolean
			
			' With a positive id, the record's title goes into the Load menu text. Otherwise an
			' initialized blank record is used, so the cue sheet and lyrics checks and the panel
			' still get a record.
			If PassedUniqueId > 0 Then
				TempRecord = MusicDatabase.RecordReadByUniqueId(PassedUniqueId, NotFoundFlag, 0)
				Text2 = "Load Music - " & TempRecord.Title
				ItemSelectedFlag = True
			Else
				TempRecord = New DatabaseCsdsX.MusicRecord
				TempRecord.Initialize()
				Text2 = "Load Music"
				ItemSelectedFlag = False
			End If
			mnuLoadMusic.Text = Text2
			mnuPopupLoad.Text = Text2
			
			mnuPopupListen.Enabled = ItemSelectedFlag
			cmdListen.Enabled = ItemSelectedFlag
			
			Dim FunctionAllowedFlag As Boolean
			
			'Enable / Disable Caller button on toolbar
			FunctionAllowedFlag = (Not MusicEditDatabaseIsActiveFlag) And (SeqViewLoadedFlag = False)
			TbButtonEnable(Toolbar1, TB(5), FunctionAllowedFlag)
			
			' Properties, Edit and Load need no active edit session and a positive id from
			' XtraGridGetUniqueIdOfOnlySelectedRow.
			FunctionAllowedFlag = (Not MusicEditDatabaseIsActiveFlag) And (PassedUniqueId > 0)
			TbButtonEnable(Toolbar1, TB(16), FunctionAllowedFlag)
			TbButtonEnable(Toolbar1, TB(15), FunctionAllowedFlag)
			mnuViewProperties.Enabled = FunctionAllowedFlag
			mnuEditItem.Enabled = FunctionAllowedFlag
			
			TbButtonEnable(Toolbar1, TB(1), FunctionAllowedFlag)
			mnuPopupLoad.Enabled = FunctionAllowedFlag
			cmdLoad.Enabled = FunctionAllowedFlag
			
			' This assignment replaces the one made above, so the Listen button follows the
			' exactly-one-selected rule while the popup Listen item keeps the positive-id rule.
			cmdListen.Enabled = (NSelectedRows = 1)
			
			FunctionAllowedFlag = (NSelectedRows > 0)
			TbButtonEnable(Toolbar1, TB(3), FunctionAllowedFlag) 'Add the selected item to the Quick List
			mnuAddItemToQuickList.Enabled = FunctionAllowedFlag
			TbButtonEnable(Toolbar1, TB(2), FunctionAllowedFlag) 'Add the selected item to the Music Control Queue
			mnuAddItemToMusicQueue.Enabled = FunctionAllowedFlag
			mnuPopupMusicQueueAdd.Enabled = FunctionAllowedFlag
			cmdAddToQueue.Enabled = FunctionAllowedFlag
			
			' Adding the whole grid needs at least one data row, not a selection.
			FunctionAllowedFlag = (XtraGridDataRowCount(GridControl1) > 0)
			TbButtonEnable(Toolbar1, TB(4), FunctionAllowedFlag) 'Add all items in the grid to the Quick List
			mnuAddGridToQuickList.Enabled = FunctionAllowedFlag
			
			FunctionAllowedFlag = MusicRecGotCueSheet(TempRecord)
			TbButtonEnable(Toolbar1, TB(17), FunctionAllowedFlag)
			mnuViewCueSheet.Enabled = FunctionAllowedFlag
			
			FunctionAllowedFlag = MusicRecGotLyrics(TempRecord)
			TbButtonEnable(Toolbar1, TB(18), FunctionAllowedFlag)
			mnuViewLyrics.Enabled = FunctionAllowedFlag
			
			'Fill in the current item panel
			MusicPanelCurrentItemUpdate(Me, GridControl1, TempRecord)
			
			Dim ShowCheckedFlag As Boolean
			' Comments and flags need exactly one selected row with a positive id, and are also
			' blocked during an edit session.
			ShowCheckedFlag = (XtraGridSelectedCount(GridControl1) = 1) And (PassedUniqueId > 0)
			
			mnuPopupComments.Enabled = (Not MusicEditDatabaseIsActiveFlag) And ShowCheckedFlag
			mnuPopupFlags.Enabled = (Not MusicEditDatabaseIsActiveFlag) And ShowCheckedFlag
			
			FunctionAllowedFlag = (Not LocalNothingSelected())
			mnuPopupEdit.Enabled = FunctionAllowedFlag
			mnuPopupPlay.Enabled = FunctionAllowedFlag
			mnuPopupQuickListAdd.Enabled = FunctionAllowedFlag
			mnuPopupProperties.Enabled = FunctionAllowedFlag
			
			FunctionAllowedFlag = (NSelectedRows > 0)
			mnuToolsClearGenreFlags.Enabled = FunctionAllowedFlag
			mnuToolsSetGenreFlags.Enabled = FunctionAllowedFlag
			mnuClearGenreFlags2.Enabled = FunctionAllowedFlag
			mnuSetGenreFlags2.Enabled = FunctionAllowedFlag
			
		Catch excep As System.Exception
			
			ExceptionMessage(excep, "")
			
		End Try
		
		pr = False
		
	End Sub
	
	Private Sub MeViewCueSheet()
		MusicGridViewCueSheet(GridControl1)
	End Sub
	
	Private Sub MeViewLyrics()
		
		Try
			
			' The View Lyrics shortcut, shown as Ctrl+V in the toolbar tooltip, pastes the
			' clipboard text into the grid's find panel when that panel has focus, and only
			' otherwise opens lyrics.
			If XtraGridFindPanelHasFocus(Me, GridControl1) Then
				
				XtraGridFindPanelTextPut(GridControl1, Clipboard.GetText())
				
			Else
				
				MusicGridViewLyrics(GridControl1)
				
			End If
			
		Catch excep As System.Exception
			
			ExceptionMessage(excep, "")
			
		End Try
		
	End Sub
	
	Private Function LocalNothingSelected() As Boolean
		
		Dim NSelectedRows As Integer
		NSelectedRows = XtraGridSelectedCount(GridControl1)
		LocalNothingSelected = (NSelectedRows <= 0)
		
	End Function
	
	Public Sub PositionNowPlaying()
		
		Try
			
			Dim Xpos As Integer
			Dim Ypos As Integer
			
			With MusicControl1
				' Centres the now-playing control under MusicControl1 and keeps its left edge at
				' 16 or more. For example, left 10, width 200 and control width 300 give 10 +
				' (-100) \ 2 = -40, which is raised to 16.
				Xpos = .Left + (.Width - NowPlayingControl1.Width) \ 2
				If Xpos < 16 Then
					Xpos = 16
				End If
				Ypos = .Top + .Height
			End With
			
			' BoundsSpecified.Location means only the position changes, so the zero width and
			' height are ignored.
			NowPlayingControl1.SetBounds(Xpos, Ypos, 0, 0, BoundsSpecified.Location)
			
		Catch excep As System.Exception
			
			ExceptionMessage(excep, "")
			
		End Try
		
	End Sub
	
	Private Sub ChangeRating(ByVal NewRating As Integer)
		
		Try
			
			' A rating change with no selected rows does nothing.
			If LocalNothingSelected() Then
				Exit Sub
			End If
			
			MousePush(Me, True)
			' AfterNavigate is suppressed while several records are rewritten, then run once, so
			' the panel shows the new rating of the selected row.
			SkipAfterNavigateFlag = True
			
			MusicDatabaseChangeSeveralRatings(GridControl1, NewRating)
			
			SkipAfterNavigateFlag = False
			AfterNavigate()
			MousePop(Me)
			
		Catch excep As System.Exception
			
			ExceptionMessage(excep, "")
			
		End Try
		
	End Sub
	
	Private Sub MeMusicQueueAddSelected()
		
		Try
			
			Dim MA1() As Integer
			' Ids are taken from the "ID" column, the same column name passed to
			' XtraGridCreateFromGridInfo in GridInit.
			MA1 = XtraGridGetSelectedArrayUniqueId(GridControl1, "ID")
			MusicQueue.AddSeveralItems(Me, MA1)
			
		Catch excep As System.Exception
			
			ExceptionMessage(excep, "")
			
		End Try
		
	End Sub
	
	Private Sub GridInit()
		
		Try
			
			XtraGridInitGridView(GridControl1, GRID_SAVE, 70, 3)
			
			' The DataTable built here is the one LoadData fills and UpdateUniqueId refreshes. Its
			' columns come from MusicGridInfo.
			GridDataTable = XtraGridCreateFromGridInfo(GridControl1, MusicGridInfo, GifImageList, "ID")
			
			XtraGridColumnVisiblePut(GridControl1, "HiddenRecIndex", False)
			
			' The preview flag uses True as its default when read from the registry, and the menu
			' check mark is set to match it.
			PreviewCommentsFlag = RegistryReadBoolean(REG_PREVIEW_COMMENTS, True)
			XtraGridPreviewInit(GridControl1, "Comments", PreviewCommentsFlag, 0)
			mnuPreviewComments.Checked = PreviewCommentsFlag
			
			' Saved grid settings are read last, after the columns exist, with Title ascending
			' passed as the default sort.
			XtraGridRegistryReadSettings(GridControl1, GRID_SAVE, "Title", XtraGridSort.Ascending)
			
		Catch excep As System.Exception
			
			ExceptionMessage(excep, "")
			
		End Try
		
	End Sub
	
	Private Sub GridControl1_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GridControl1.DoubleClick
		
		' Double-clicks are ignored during LoadData. Otherwise they load music only where
		' XtraGridDoubleClickOkay accepts the click, the same test that gates the grid context
		' menu.
		If LoadDataIpFlag Then
			Exit Sub
		End If
		
		If XtraGridDoubleClickOkay(GridControl1) Then
			MeMusicLoad()
		End If
		
	End Sub
	
	''' <summary>
	''' Counted disabling: each False call adds one and each True call removes one, and the controls
	''' are enabled only when the count is back to 0. For example, False, False, True leaves the
	''' count at 1, so the form stays disabled.
	''' </summary>
	Private Sub MeEnable(ByVal PassedBoolVal As Boolean)
		
		Static PushCount As Integer
		
		Try
			
			If PassedBoolVal Then
				If PushCount <= 0 Then
					' A True call with nothing to undo shows a message and leaves the count at 0
					' instead of going negative.
					MsgBox("MeEnable - PushCount <= 0")
				Else
					PushCount = PushCount - 1
				End If
			Else
				PushCount = PushCount + 1
				MousePush(Me, True)
			End If
			
			Dim Mybool As Boolean
			Mybool = (PushCount <= 0)
			
			Toolbar1.Enabled = Mybool
			mnuFile.Enabled = Mybool
			mnuEditTop.Enabled = Mybool
			mnuMusic.Enabled = Mybool
			mnuGrid.Enabled = Mybool
			mnuTools.Enabled = Mybool
			mnuView.Enabled = Mybool
			
			GridControl1.Enabled = Mybool
			
			' On a disabling call the MousePush above is matched here, so each call leaves the
			' mouse stack as it found it.
			If PassedBoolVal = False Then
				MousePop(Me)
			End If

		Catch excep As System.Exception
			
			ExceptionMessage(excep, "")
			
		End Try
		
	End Sub
	
	Private Sub MeListViewList()
		Dim ListFlag As Boolean
		MusicListViewList(3, GridControl1, False, ListFlag)
	End Sub
	
End Class
