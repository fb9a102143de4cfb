''' <summary>
''' Modal picker over the music database grid. The caller reads ReturnValue, then UniqueIdList and
''' NUniqueId.
''' </summary>
Friend Class frmMusicDbSelectItem
	Inherits System.Windows.Forms.Form
	Public OneItemOnlyFlag As Boolean 'If True, only get one single leaf-node

	Public UniqueIdForFocus As Integer 'Try to restore row focus to this item
	Public ReturnValue As MsgBoxResult

	Public UniqueIdList As String 'MeOk() populates these
	Public NUniqueId As Integer 'MeOk() populates these

	Private Const GRID_SAVE_SORT As String = "MusicDbSelectItemSaveSort"
	Private Const GRID_SAVE As String = "MusicDbSelect"
	Private Const FIELDNAME_TITLE As String = "Title"
	Private Const FIELDNAME_LABEL As String = "Label"
	Private Const FIELDNAME_NUMBER As String = "Number"
	Private Const FIELDNAME_FLAGS As String = "GenreFlags"
	Private Const FIELDNAME_RATING As String = "Rating"
	Private Const FIELDNAME_DURATION As String = "Duration"
	Private Const FIELDNAME_UNIQUEID As String = "ID"

	Private MeGridInfo As clsGridDataInformation
	Private GridDataTable As DataTable
	Private FormLoadIpFlag As Boolean = True
	Private LoadDataIpFlag As Boolean = False
	Private ThisFormFtt As Boolean = True

	Private SaveTopIndex As Integer = -1

	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	
	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
		MeOk()
	End Sub

	Private Sub MeOk()
		Try
			If LoadDataIpFlag Then Exit Sub
			If XtraGridRout1X.XtraGridNothingIsSelected(Me.GridControl1) Then Exit Sub

			' Outputs are reset on every attempt. Ids are comma-terminated: ids 12 and 57 give
			' "12,57," with NUniqueId = 2.
			Me.NUniqueId = 0
			Me.UniqueIdList = ""

			If OneItemOnlyFlag Then
				Dim FocusedUniqueId As Integer
				FocusedUniqueId = XtraGridRout1X.XtraGridGetUniqueIdOfFocusedRow(Me.GridControl1)
				' An id of zero or less means no usable focused row, so the dialog stays open.
				If FocusedUniqueId <= 0 Then Exit Sub

				Me.NUniqueId = 1
				Me.UniqueIdList = Me.UniqueIdList & CStr(FocusedUniqueId) & ","
			Else
				Dim iaUniqueId() As Integer
				iaUniqueId = XtraGridRout1X.XtraGridGetSelectedArrayUniqueId(Me.GridControl1, FIELDNAME_UNIQUEID)
				Dim i As Integer
				For i = 1 To iaUniqueId.Length - 1
					Me.NUniqueId = Me.NUniqueId + 1
					Me.UniqueIdList = Me.UniqueIdList & CStr(iaUniqueId(i)) & ","
				Next
			End If

			Me.ReturnValue = MsgBoxResult.Ok
			Me.Close()

		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub


	Private Sub Me_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If LoadDataIpFlag Then Exit Sub
		' While the find panel has focus, keys belong to its text box, so Ctrl-A selects text
		' there rather than rows.
		If XtraGridRout1X.XtraGridFindPanelHasFocus(Me, Me.GridControl1) Then Exit Sub

		Select Case eventArgs.KeyCode
			Case System.Windows.Forms.Keys.A

				If eventArgs.Control Then 'CTRL-A = select all
					eventArgs.Handled = True

					XtraGridRout1X.XtraGridSelectAll(Me.GridControl1)
					AfterNavigate()
				End If

			Case System.Windows.Forms.Keys.Return
				' Enter acts only when the grid has focus, so Enter on a button keeps its normal
				' behaviour.
				If Me.ActiveControl Is Me.GridControl1 Then
					eventArgs.Handled = True
					MeOk()
				End If

			Case System.Windows.Forms.Keys.F12
				eventArgs.Handled = True

				MeListen()

		End Select
	End Sub

	''' <summary>
	''' Data loads on the first activation rather than in Load, so the form is already visible
	''' behind the progress control. ThisFormFtt is cleared before LoadData, so a reactivation
	''' during its event pumping does not start a second load.
	''' </summary>
	Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated, Me.Shown
		Try
			If ThisFormFtt Then
				ThisFormFtt = False

				LoadData()
				Misc.SetFocusTo(Me.GridControl1)
			End If

		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
		Try
			' Cancel is the default, so closing by any path other than MeOk (Cancel button,
			' Escape, title bar) reports Cancel.
			Me.ReturnValue = MsgBoxResult.Cancel

			FormLoadIpFlag = True
			ThisFormFtt = True

			CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)

			Me.Text = "Add items from Music Database"
			Me.InProgressControl1.ViaFormLoad()
			Me.InProgressControl1.HalfWidth = True

			If Me.UniqueIdForFocus <= 0 Then
				' The focus row and top index from the last session are restored only when the
				' caller gave no item to focus.
				XtraGridRout1X.XtraGridRegistryReadAdditionalSettings(Me.GridControl1, GRID_SAVE, Me.UniqueIdForFocus, Me.SaveTopIndex)
			End If


			SetPictureRout.FormSetIcon(Me, 23)
			SetPictureRout.ButtonSetPicture(cmdListen, 229, 0)

			GridInit()

			FormPropertiesNewX.FormPropertiesRestoreNew(Me, Me.Name, 0)

			' The flag is cleared before AfterNavigate, because AfterNavigate ignores calls while
			' the form is still loading.
			FormLoadIpFlag = False

			AfterNavigate()

		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Sub Me_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		If Not Me.Enabled Then
			eventArgs.Cancel = True
			Exit Sub
		End If

        ' Closing is refused while LoadData runs, because the scan loop would keep writing to the
        ' grid of a closing form. The user cancels through the progress control instead.
        If LoadDataIpFlag Then eventArgs.Cancel = True
    End Sub

	Private Sub Me_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
		Dim Left, Top, GridHeight, LeftEdit, GridTop, EditWidth, Height, Width As Integer
        Try
            GetScaleWidthHeight(Me, Width, 200, Height, 200)

            LeftEdit = 8
            GridTop = 8

            ' For a client height of 343 with 25-high buttons, the grid height is 343 - 8 - 25 -
            ' 16 = 294.
            GridHeight = Height - GridTop - cmdOK.Height - 16
            EditWidth = Width - 16

			Me.GridControl1.SetBounds(LeftEdit, GridTop, EditWidth, GridHeight)

			' Cancel sits 8 from the right edge, and OK sits 16 to its left. For width 628: Cancel
			' left = 628 - 8 - 81 = 539, OK left = 539 - 16 - 81 = 442.
			Left = Width - 8 - Me.cmdCancel.Width
			Top = Height - 8 - Me.cmdCancel.Height
			CenterRout.ButtonMove(Me.cmdCancel, Left, Top, -1)
			Left = Left - 16 - Me.cmdOK.Width
			CenterRout.ButtonMove(Me.cmdOK, Left, Top, -1)

			CenterRout.ButtonMove(Me.cmdListen, LeftEdit, Top, -1)

			Me.InProgressControl1.Center(Width, Height)

		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Sub GridInit()
		Try
			Me.MeGridInfo = New clsGridDataInformation
			With Me.MeGridInfo
				.ColumnAdd(FIELDNAME_TITLE, 100, 14, "", 66, "")
				.ColumnAdd(FIELDNAME_LABEL, 67, -1, "", 2, "")
				.ColumnAdd(FIELDNAME_NUMBER, 53, -1, "", 2, "No.")
				.ColumnAdd(FIELDNAME_FLAGS, 80, 17, "", 1024, "")
				.ColumnAdd(FIELDNAME_RATING, 67, 20, "", 2, "")
				.ColumnAdd(FIELDNAME_DURATION, 73, -1, "", 2, "")
				.ColumnAdd(FIELDNAME_UNIQUEID, 0, -1, "", 129, "")
			End With

			Dim DrawFocusedRowFlag As Short
			If Me.OneItemOnlyFlag Then
				' The multi-select value is the single-select value plus 2.
				DrawFocusedRowFlag = 8261
			Else
				DrawFocusedRowFlag = 8263
			End If
			XtraGridRout1X.XtraGridInitGridView(Me.GridControl1, "", DrawFocusedRowFlag, 3)

			Me.GridDataTable = XtraGridRout1X.XtraGridCreateFromGridInfo(Me.GridControl1, Me.MeGridInfo, MainX.GifImageList, FIELDNAME_UNIQUEID)
			XtraGridRout1X.XtraGridSortRestore(GRID_SAVE_SORT, Me.GridControl1, FIELDNAME_TITLE, XtraGridRout1X.XtraGridSort.Ascending)

		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Sub LoadData()
		Dim DataRow As DataRow
		Dim Rec As DatabaseCsdsX.MusicRecord
		Dim nCount, iRow As Integer
		Dim Refresh As clsRefresh

		Try
			If LoadDataIpFlag Then Exit Sub
			LoadDataIpFlag = True

			Try
				Refresh = New clsRefresh
				nCount = Csds2X.MusicDatabase.NRec
				If nCount > 0 Then
					With Me.InProgressControl1
						.IpMessage = "Populating grid..."
						.CancelButtonVisible = True
						.HourglassCursor = True
						.CancelMsgboxCaption = Me.Text
						.CancelPrompt = "Abort scan?"
						.GaugeMaxValue = nCount
						.BeginControl()
					End With
				End If

				Call XtraGridRout1X.XtraGridPopulateBefore(Me.GridControl1, Me.GridDataTable)
				Me.GridControl1.Enabled = False

				iRow = 0

				Dim RS As dao.Recordset
				RS = Csds2X.MusicDatabase.ScanBegin(13, False)

                ' Refresh.TryDoEvents pumps messages inside this loop, so clicks and keys can
                ' arrive mid-scan. LoadDataIpFlag and the disabled grid keep them from acting on a
                ' half-filled table.
                While Not RS.EOF And Not Me.InProgressControl1.IsCancelled
                    Refresh.TryDoEvents()

                    Rec = Csds2X.MusicDatabase.RecordsetRead(RS, 13)

                    With Me.GridDataTable
                        DataRow = .NewRow()

                        DataRow.Item(FIELDNAME_TITLE) = Rec.Title

                        ' Unrated tracks leave the Rating cell empty.
                        If Rec.Rating > 0 Then DataRow.Item(FIELDNAME_RATING) = PhaseRatingRhythmX.RatingToFancyStr(Rec.Rating, 0)

                        DataRow.Item(FIELDNAME_LABEL) = Csds2X.MusicLabels.IdToLabelName(Rec.LabelId, 2)
                        DataRow.Item(FIELDNAME_FLAGS) = Csds2X.MusicFlags.BitValueToStr(Rec, 1)
                        DataRow.Item(FIELDNAME_NUMBER) = Rec.LabelNumber
                        ' MillisecondsToStr takes milliseconds, so the stored seconds are scaled
                        ' first.
                        DataRow.Item(FIELDNAME_DURATION) = MsecToStrX.MillisecondsToStr(Rec.DurationSec * MusicX.SECONDS_TO_MILLISEC, 8)
                        DataRow.Item(FIELDNAME_UNIQUEID) = Rec.UniqueId
                        .Rows.Add(DataRow)

                    End With
                    iRow = iRow + 1

                    Me.InProgressControl1.GaugeValue = iRow

					RS.MoveNext()
				End While

				Csds2X.MusicDatabase.ScanEnd(RS)

				XtraGridRout1X.XtraGridPopulateAfter(Me.GridControl1, Me.GridDataTable)

				Call XtraGridRout1X.XtraGridSetRowFocusByUniqueId(Me.GridControl1, Me.UniqueIdForFocus)
				Call XtraGridRout1X.XtraGridSelectByFocusedRow(Me.GridControl1)

				' -1 means no saved top row. It is reset after use, so the scroll position is
				' applied only once.
				If Me.SaveTopIndex <> -1 Then
					XtraGridRout1X.XtraGridTopRowIndexPut(Me.GridControl1, Me.SaveTopIndex)
					Me.SaveTopIndex = -1
				End If

				Me.InProgressControl1.EndControl()
				Refresh = Nothing

				Me.GridControl1.Enabled = True

			Catch ex As System.Exception
				ExceptionRout.ExceptionMessage(ex, "")
			End Try
			' The flag is cleared outside the inner Try, so an exception while loading still lets
			' the form close and accept OK.
			Me.LoadDataIpFlag = False
			AfterNavigate()

		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Sub GridControl1_OnDblClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles GridControl1.DoubleClick
		If LoadDataIpFlag Then Exit Sub
		If XtraGridRout1X.XtraGridDoubleClickOkay(Me.GridControl1) Then MeOk()
	End Sub

	Private Sub Me_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Try
			' Sort, grid settings and form position are saved on every close, whether OK or
			' Cancel.
			XtraGridRout1X.XtraGridSortSave(GRID_SAVE_SORT, Me.GridControl1)
			XtraGridRout1X.XtraGridRegistryWriteAdditionalSettings(Me.GridControl1, GRID_SAVE)
			FormPropertiesNewX.FormPropertiesSaveNew(Me, Me.Name)

		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub


	Private Sub AfterNavigate()
		Try
			If FormLoadIpFlag Then Exit Sub
			If LoadDataIpFlag Then Exit Sub

			Dim EnableFlag As Boolean

			EnableFlag = False
			If XtraGridRout1X.XtraGridNothingIsSelected(Me.GridControl1) Then
			Else
				If Not XtraGridRout1X.XtraGridFocusedRowIsLeafNode(Me.GridControl1) Then
				Else
					' In single-item mode a focused leaf row is enough. Otherwise at least one row
					' must be selected. Listen follows the same rule as OK.
					EnableFlag = (XtraGridRout1X.XtraGridSelectedCount(Me.GridControl1) > 0 Or Me.OneItemOnlyFlag = True)
				End If
			End If

			Me.cmdOK.Enabled = EnableFlag
			Me.cmdListen.Enabled = EnableFlag

		Catch ex As System.Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub


	Private Sub cmdListen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdListen.Click
		MeListen()
	End Sub
	Private Sub MeListen()
		Call MusicGridX.MusicGridListen(Me, Me.GridControl1)
	End Sub

	Private Sub GridView1_FocusedRowChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
		AfterNavigate()
	End Sub

	Private Sub GridView1_RowCountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView1.RowCountChanged
		AfterNavigate()
	End Sub

	Private Sub GridView1_SelectionChanged(ByVal sender As System.Object, ByVal e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView1.SelectionChanged
		AfterNavigate()
	End Sub
End Class
