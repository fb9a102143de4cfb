Friend Class frmListModify
	Inherits System.Windows.Forms.Form

	Public CallingForm As frmSeqSelectDb

	''' <summary>
	''' The buttons' tag values are stored in TS, indexed by these members. dimension is the last
	''' member and sizes TS, so any new button must be added before it.
	''' </summary>
	Private Enum ISS
		CLEAR
		VIEW
		[NEW]
		DELETE
		RESET_LIST
		EDIT_USE
		EDIT
		dimension
	End Enum
	Public SeqDbName As String = String.Empty
	Public SeqDbDescription As String = String.Empty
	Public ListName As String
	''' <summary>
	''' Starts True so that filling the combo during Load does not report a selection to
	''' CallingForm; Load sets it False only after the combo holds its initial list.
	''' </summary>
	Private SkipUpdateFlag As Boolean = True
	Private TS(ISS.dimension) As Integer

	Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)
			SetPictureRout.FormSetIcon((Me), 183)
			Dim DbFull As String = SeqDbName
			' The separator is added only when there is a description.
			If SeqDbDescription.Length > 0 Then
				DbFull = DbFull & " -- " & SeqDbDescription
			End If
			Label2.Text = DbFull
			Dim TableUseTypeEnum As Integer = 16
			Csds2X.ListDatabase.ListPopulateComboBox(Me.ComboListName, TableUseTypeEnum)
			ComboBoxRoutX.ComboBoxAutoIncrementEnable(ComboListName)
			ComboBoxRoutX.ComboBoxSetListIndexByItem(ComboListName, ListName)
			Call ToolbarInitialize()
			SkipUpdateFlag = False
		Catch ex As System.Exception
			Call ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub
	Private Sub ToolbarInitialize()
		Dim K As Integer
		ToolbarRoutX.TbInit(ToolbarList, MainX.MasterImageList, TS)
		'call tbadd(toolbarname, index, image, tooltip)

		ToolbarRoutX.TbAdd(Me.ToolbarList, TS(ISS.CLEAR), 32, "Clear list - set to <none>")
		ToolbarRoutX.TbSep(Me.ToolbarList)

		ToolbarRoutX.TbAdd(Me.ToolbarList, TS(ISS.VIEW), 124, "View list")
		ToolbarRoutX.TbSep(Me.ToolbarList)

		ToolbarRoutX.TbAdd(Me.ToolbarList, TS(ISS.[NEW]), 70, "New list")
		ToolbarRoutX.TbAdd(Me.ToolbarList, TS(ISS.DELETE), 56, "Delete list")
		ToolbarRoutX.TbSep(Me.ToolbarList)

		ToolbarRoutX.TbAdd(Me.ToolbarList, TS(ISS.RESET_LIST), 190, "Clear use counts  (i.e, Reset list)")
		ToolbarRoutX.TbSep(Me.ToolbarList)

		ToolbarRoutX.TbAdd(Me.ToolbarList, TS(ISS.EDIT_USE), 266, "Edit use count range")
		ToolbarRoutX.TbSep(Me.ToolbarList)

		ToolbarRoutX.TbAdd(Me.ToolbarList, TS(ISS.EDIT), 8, "Edit list")
		ToolbarRoutX.TbMinimizeWidth(Me.ToolbarList, False)
	End Sub
	Private Sub ToolbarList_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarList.ItemClicked
		Static AlreadyInThisProcedureFlag As Boolean
		If AlreadyInThisProcedureFlag Then Exit Sub
		AlreadyInThisProcedureFlag = True
		' The static flag ignores a second click while an earlier action is still running, such as
		' one that opens another dialog.
		Select Case Val(eventArgs.ClickedItem.Tag)
			Case TS(ISS.CLEAR)
				Call MeClear()
			Case TS(ISS.VIEW)
				Call MeView()
			Case TS(ISS.[NEW])
				Call MeNew()
			Case TS(ISS.DELETE)
				Call MeDelete()
			Case TS(ISS.RESET_LIST)
				Call MeReset()
			Case TS(ISS.EDIT_USE)
				Call MeUseEdit()
			Case TS(ISS.EDIT)
				Call MeEdit()
		End Select
		AlreadyInThisProcedureFlag = False
	End Sub
	Private Sub UpdateToolbarList()
		Try
			Dim Enabled As Boolean
			Enabled = (ComboListName.SelectedIndex > 0)
			Dim ReturnCode As Boolean
			ToolbarRoutX.TbButtonEnable(Me.ToolbarList, TS(ISS.VIEW), Enabled)
			ToolbarRoutX.TbButtonEnable(Me.ToolbarList, TS(ISS.DELETE), Enabled)
			ToolbarRoutX.TbButtonEnable(Me.ToolbarList, TS(ISS.RESET_LIST), Enabled)
			ToolbarRoutX.TbButtonEnable(Me.ToolbarList, TS(ISS.EDIT_USE), Enabled)
			ToolbarRoutX.TbButtonEnable(Me.ToolbarList, TS(ISS.EDIT), Enabled)
		Catch ex As System.Exception
			Call ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub
	Private Sub comboListName_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboListName.SelectedIndexChanged
		Dim ReturnCode As Boolean
		Call MeUpdateCaller()
		' Clear is disabled when none is already selected.
		ToolbarRoutX.TbButtonEnable(Me.ToolbarList, TS(ISS.CLEAR), (ComboListName.SelectedIndex <> 0))
	End Sub
	Private Sub MeUpdateCaller()
		Try
			If SkipUpdateFlag Then Exit Sub
			' Index 0 is the none entry, so it is reported as an empty name rather than as its
			' text.
			If ComboListName.SelectedIndex = 0 Then
				ListName = ""
			Else
				ListName = ComboListName.Text.Trim
			End If
			' CallingForm must be set before this form is shown; otherwise the call fails and the
			' exception handler shows the error.
			CallingForm.AfterListChange(ListName)
		Catch ex As System.Exception
			Call ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub
	Private Sub MeNew()
		Dim ComboListNameFound As Boolean
		Try
			Dim ListNameNew As String
			ListNameNew = LISTROUTX.ListCreate()
			If ListNameNew.Length <= 0 Then Exit Sub
			Dim MmButton As MsgBoxResult
			Dim MmMsg As String
			MmMsg = ListNameNew & vbNewLine & vbNewLine & "Use the newly-created list?"
			Dim MmTitle As String
			MmTitle = "Use new list?"
			MmButton = MyMsgBox2X.MyMsgBox2(MmMsg, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, MmTitle, MyMsgBox2X.MMB2.ME, 2, 0, 0, "", "", "")
			' If the user declines, the previous selection's text is reselected after the combo is
			' refilled.
			If MmButton <> MsgBoxResult.Yes Then
				ListNameNew = ComboListName.Text
			End If
			' Suppresses reports while the combo is refilled, so the caller receives a single
			' update afterwards.
			SkipUpdateFlag = True
			' Same list type value as in Load, so the refilled combo holds the same lists.
			Csds2X.ListDatabase.ListPopulateComboBox(Me.ComboListName, 16)
			ComboBoxRoutX.ComboBoxSetListIndexByItem(ComboListName, ListNameNew, ComboListNameFound, 4)
			SkipUpdateFlag = False
			Call MeUpdateCaller()
		Catch ex As System.Exception
			Call ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub
	Private Sub MeReset()
		If ComboListName.SelectedIndex <= 0 Then Exit Sub
		Dim ListName As String
		ListName = ComboListName.Text
		LISTROUTX.ListUseCountsClear(ListName, 1)
	End Sub
	Private Sub MeUseEdit()
		If ComboListName.SelectedIndex <= 0 Then Exit Sub
		Dim ListName As String
		ListName = ComboListName.Text
		Dim DataChanges As Boolean
		LISTROUTX.ListEditUseRange(ListName, DataChanges)
	End Sub
	Private Sub MeDelete()
		' The deleted list's entry is gone, so selection falls back to none and is reported once.
		SkipUpdateFlag = True
		LISTROUTX.ListDeleteWithinComboBox(ComboListName)
		ComboListName.SelectedIndex = 0
		SkipUpdateFlag = False
		Call MeUpdateCaller()
	End Sub
	Private Sub MeView()
		' Skips both the none entry and no selection at all (-1).
		If ComboListName.SelectedIndex <= 0 Then Exit Sub
		Dim ListName As String
		ListName = ComboListName.Text
		LISTVIEWX.ListViewList(ListName)
	End Sub
	Private Sub MeEdit()
		If ComboListName.SelectedIndex <= 0 Then Exit Sub
		Dim ListName As String
		ListName = ComboListName.Text
		Dim DataChanges As Boolean
		LISTEDITX.ListEdit(ListName, False, DataChanges)
	End Sub
	Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub
	Private Sub MeClear()
		ComboListName.SelectedIndex = 0
	End Sub
End Class
