Option Strict Off
Option Explicit On

Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils

''' <summary>
''' Dialog that lists the saved quick lists. SelectedListName is both input and output: on entry it
''' names the list already open, which is highlighted and may not be edited or deleted; after OK it
''' holds the list the user picked, with ReturnValue set to Ok.
''' </summary>
Friend Class frmMusicQuickSelect
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Guards LoadData against re-entry while it is repopulating the grid.
	''' </summary>
	Dim LoadDataIpFlag As Boolean = False
	
	' Variables holding output messages (used when mode = LOAD)
	' The form figures out what the return value is.
	Public SelectedListName As String

	Public ReturnValue As MsgBoxResult
	
	Public FormCaption As String
	
	' For my grid:
	Const GRID_SAVE As String = "QuickSelect"
	Private Const FIELDNAME_LISTNAME As String = "List"
	Const FIELDNAME_DESCRIPTION As String = "Description"
	Const FIELDNAME_SIZE As String = "Size"
	Const FIELDNAME_DATETIME As String = "DateTime"
	Const FIELDNAME_ON_LOAD As String = "OnLoad"
	Const FIELDNAME_UNIQUEID As String = "ID"
	Private MeGridInfo As clsGridDataInformation
	Private GridDataTable As DataTable
	
    Private ThisFormFtt As Boolean = True
    ''' <summary>
    ''' Toolbar command slots. dimension must stay last: TB is declared with upper bound
    ''' IM.dimension, so it has one spare entry beyond the real commands.
    ''' </summary>
    Private Enum IM
        [NEW]
        EDIT
        DELETE
        COPY
        GRID_CUSTOMIZE
        dimension
    End Enum
    ''' <summary>
    ''' Holds the value each toolbar button carries in its Tag; Toolbar1_ItemClicked matches
    ''' Val(Tag) against these entries.
    ''' </summary>
    Dim TB(IM.dimension) As Integer
	
	Private Sub GridInit()
		' Initialize my grid.
		
		Try
			MeGridInfo = New clsGridDataInformation()
			With MeGridInfo
				' Columns are looked up by these field names elsewhere, so renaming a constant
				' changes which column every helper reads.
				.ColumnAdd(FIELDNAME_LISTNAME, 96, GridXFORMAT_ENUM.GridXFORMAT_CHECK_BOX, "", GridXALIGN_ENUM.GridXALIGN_DEFAULT, "")
				.ColumnAdd(FIELDNAME_DESCRIPTION, 229, GridXFORMAT_ENUM.GridXFORMAT_TEXT, "", GridXALIGN_ENUM.GridXALIGN_DEFAULT, "")
				.ColumnAdd(FIELDNAME_SIZE, 67, GridXFORMAT_ENUM.GridXFORMAT_NONE, "", GridXALIGN_ENUM.GridXALIGN_RIGHT, "# of Items")
				.ColumnAdd(FIELDNAME_DATETIME, 133, GridXFORMAT_ENUM.GridXFORMAT_DATE_TIME, DateFormatGrid & "  HH:mm", _
						   GridXALIGN_ENUM.GridXALIGN_CENTER, "Date + Time")
				.ColumnAdd(FIELDNAME_ON_LOAD, 140, GridXFORMAT_ENUM.GridXFORMAT_NONE, "", GridXALIGN_ENUM.GridXALIGN_LEFT, "")
				' Width 0 keeps the ID column out of view. LoadData fills it with the list's index
				' in the name array, and selection by unique ID relies on it.
				.ColumnAdd(FIELDNAME_UNIQUEID, 0, GridXFORMAT_ENUM.GridXFORMAT_NONE, "", GridXALIGN_ENUM.GridXALIGN_RIGHT, "")
			End With
			
			XtraGridInitGridView(Me.GridControl1, GRID_SAVE, 3, 2)

			GridDataTable = XtraGridCreateFromGridInfo(Me.GridControl1, MeGridInfo, MainX.GifImageList, FIELDNAME_UNIQUEID)
			
			' When no saved layout exists, rows sort by list name, ascending.
			XtraGridRegistryReadSettings(Me.GridControl1, GRID_SAVE, FIELDNAME_LISTNAME, XtraGridSort.Ascending)
		Catch ex As Exception
			Call ExceptionMessage(ex, "")
		End Try
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	
	''' <summary>
	''' Deletes every selected list except the one that is already open. That list is reported to
	''' the user and skipped, not deleted.
	''' </summary>
	Private Sub MeDelete()
		' Delete the selected quick lists.
		
		Dim ListName As String
		Dim Description As String
		Dim Message As String
		Dim UniqueId As Integer
		Dim I As Integer
		Dim NDelete As Integer
		Dim ListNames() As String
		Dim Descriptions() As String
		Dim UniqueIds() As Integer
		
		If LocalNothingSelected Then Exit Sub
		
		' Static flag: a second call while the confirm box is showing, from a key or menu, returns
		' at once.
		Static IpFlag As Boolean = False
		If IpFlag Then Exit Sub
		IpFlag = True
		
		Try
			MousePush(Me, True)

			NDelete = 0
			' Arrays are used from index 1, and index 0 stays empty. They grow ten slots at a
			' time. For example, the 11th hit makes NDelete 11 > Max 10, so all three arrays are
			' resized to 21 and the earlier entries are kept.
			Dim Max As Integer = 10
			ReDim ListNames(Max)
			ReDim Descriptions(Max)
			ReDim UniqueIds(Max)
			For I = 0 To XtraGridSelectedCount(Me.GridControl1) - 1
				ListName = XtraGridGetCellValueStringFromNthSelectedRow(Me.GridControl1, I, FIELDNAME_LISTNAME)
				Description = XtraGridGetCellValueStringFromNthSelectedRow(Me.GridControl1, I, FIELDNAME_DESCRIPTION)
				UniqueId = XtraGridGetUniqueIdOfNthSelectedRow(Me.GridControl1, I)
				' The comparison ignores case, the same as the check in MeEdit.
				If StrComp(ListName, SelectedListName, CompareMethod.Text) = 0 Then
					Message = "Quick list '" & ListName & "' is currently open, and can not be deleted." & vbCrLf & vbCrLf & "To delete this quick list, close the 'Open Music Quick List' window," & vbCrLf & "then select 'File | Delete' from the Music Quick List window."
					Call MyMsgBox2NoReturn(Message, MsgBoxStyle.Exclamation, "Unable to Delete", MMB2.NONE, 0, 0, 0, "", "", "")
				Else
					NDelete = NDelete + 1
					If NDelete > Max Then
						Max = NDelete + 10
						ReDim Preserve ListNames(Max)
						ReDim Preserve Descriptions(Max)
						ReDim Preserve UniqueIds(Max)
					End If
					ListNames(NDelete) = ListName
					Descriptions(NDelete) = Description
					UniqueIds(NDelete) = UniqueId
				End If
			Next I

			If NDelete > 0 Then
				If NDelete = 1 Then
					ListName = ListNames(1)
					Description = Descriptions(1)
					Message = Description & vbCrLf & vbCrLf & "List = " & ListName & vbCrLf & vbCrLf & "Delete this quick list?"
				Else
					Message = CStr(NDelete) & " quick lists selected." & vbCrLf & vbCrLf & "Delete these quick lists?"
				End If
				If ConfirmDelete(Message, MMB2.MICROPHONE, 4098, "", 0, "") Then
					For I = 1 To NDelete
						ListName = ListNames(I)
						Call MusicQuick.ListDelete(ListName)
					Next I
					' Reloads with no list to highlight, because the lists that were highlighted
					' are gone.
					Call LoadData("")
				End If
			End If
			
			Call MousePop(Me)
		Catch ex As Exception
			Call ExceptionMessage(ex, "")
		End Try
		
		IpFlag = False
	End Sub
	
	''' <summary>
	''' Edits the name, description and on-load flags of exactly one list. The list that is open is
	''' refused.
	''' </summary>
	Private Sub MeEdit()
		' Edit quick list file name + description.
		
		Dim ListName As String
		Dim NewListName As String = String.Empty
		Dim Description As String
		Dim Message As String
		
		Dim FirstRec_Renamed As MusicQuickListRoutX.QuickListFirstRecord
		Dim Ok_Renamed As Boolean
		Dim EditResult As MsgBoxResult
		
		Try
			If NotOneSelected("Edit") Then Exit Sub
			
			ListName = XtraGridGetCellValueStringFromFirstSelectedRow(Me.GridControl1, FIELDNAME_LISTNAME)
			If StrComp(ListName, SelectedListName, CompareMethod.Text) = 0 Then
				Message = "Quick list '" & ListName & "' is currently open, and can not be edited." & vbCrLf & vbCrLf & "To edit info for this quick list, close the 'Open Music Quick List' window," & vbCrLf & "then select 'File | Edit' from the Music Quick List window."
				Call MyMsgBox2NoReturn(Message, MsgBoxStyle.Exclamation, "Unable to Edit Info", MMB2.NONE, 0, 0, 0, "", "", "")
				Exit Sub
			End If

			' Load existing info.
			FirstRec_Renamed = MusicQuick.FirstRecRead(ListName, Ok_Renamed)
			If Not Ok_Renamed Then Exit Sub

			' Edit and get values.
			Dim FormQuickNew As New frmMusicQuickNew
			FormQuickNew.NewFlag = False
			FormQuickNew.QuickListName = ListName
			FormQuickNew.Description = FirstRec_Renamed.Description
			FormQuickNew.RemoveWhenLoadedFlag = FirstRec_Renamed.RemoveWhenLoadedFlag
			FormQuickNew.CloseWindowWhenLoadedFlag = FirstRec_Renamed.CloseWindowWhenLoadedFlag
			FormQuickNew.ShowDialog()
			EditResult = FormQuickNew.ReturnValue
			' Kept in a local, so the form's own ReturnValue, which MeOk sets, is left as it is.
			If EditResult = MsgBoxResult.Ok Then
				NewListName = FormQuickNew.QuickListName
				FirstRec_Renamed.Description = FormQuickNew.Description
				FirstRec_Renamed.RemoveWhenLoadedFlag = FormQuickNew.RemoveWhenLoadedFlag
				FirstRec_Renamed.CloseWindowWhenLoadedFlag = FormQuickNew.CloseWindowWhenLoadedFlag
			End If
			FormQuickNew = Nothing
			
			If EditResult <> MsgBoxResult.Ok Then
				' Didn't edit.
				Exit Sub
			End If

			' A change in case only does not rename the list, because both names are compared
			' upper-cased. In that case the first record is still written under the old name.
			If NewListName.ToUpper <> ListName.ToUpper Then
				' Name changed.
				Call MusicQuick.ListRename(ListName, NewListName, Ok_Renamed)
				If Not Ok_Renamed Then Exit Sub
				' FirstRecWrite below must use the new name once the rename has succeeded.
				ListName = NewListName
			End If

			Call MusicQuick.FirstRecWrite(ListName, FirstRec_Renamed)
			Call LoadData(ListName)
		Catch ex As Exception
			Call ExceptionMessage(ex, "")
		End Try
	End Sub
	
	Private Sub MeNew()
        Dim NewListName As String
        Try
            NewListName = MusicQuick.ListCreate()
            ' An empty name means no list was created, and the grid is left as it is.
            If NewListName.Length > 0 Then
                LoadData(NewListName)
            End If
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		MeOk()
	End Sub
	
	Private Sub Me_Activated(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Activated, MyBase.Shown
		' Runs once, on first activation, after Me_Load has built the grid. SelectedListName is
		' highlighted at that point.
		If ThisFormFtt Then
			ThisFormFtt = False
			Call LoadData(SelectedListName)
		End If
	End Sub
	
	Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Form load.
        Try
            ' Set to Cancel so that any close that does not go through MeOk reports Cancel.
            ThisFormFtt = True

            ' Initialize.
            ReturnValue = MsgBoxResult.Cancel

            ' Add Ctrl+Q handler, so Ctrl+Q = Esc = click cancel button. 1/06/2006
            HandlerAddCloseFormOnEscapeOrControlQ(Me)

            ' Set icon.
            Call FormSetIcon(Me, 41)

            ' Caption.
            Me.Text = FormCaption

            ' Initialize toolbar.
            ToolbarInitialize()
            ' Runs before GridInit and before the saved position is restored. The Resize event
            ' from the restore lays the form out again.
            MeResize()

            ' Initialize grid.
            GridInit()

            ' Get form position and size.
            FormPropertiesRestoreNew(Me, Me.Name, 0)
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub
	
	Private Sub Me_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
		MeResize()
	End Sub
	
	
	Private Sub MeResize()
		' Called by form_resize, form_load.

		Dim FormWidth As Integer
        Dim FormHeight As Integer
		Dim ButtonTop As Integer
		Dim Left_Renamed As Integer
        Dim Top As Integer
        Dim Width As Integer
        Dim Height As Integer
		Dim MinWidth As Integer

		Try
			' With the designer width of 81, this gives 96 + 162 = 258. cmdOK.Width changes in
			' AfterNavigate, so the minimum follows the current caption.
			MinWidth = 96 + 2 * cmdOK.Width
			Call GetScaleWidthHeight(Me, FormWidth, MinWidth, FormHeight, 105)
			
			' Toolbar.
			Call ToolbarMove(Toolbar1, 8, 8, -1)

			' Buttons.
			ButtonTop = FormHeight - 8 - Me.cmdOK.Height
			' Places Cancel 16 px in from the right edge and OK 16 px to its left. AfterNavigate
			' later moves OK to 8 px from Cancel.
			Left_Renamed = FormWidth - 16 - cmdCancel.Width
			Call ButtonMove(Me.cmdCancel, Left_Renamed, ButtonTop, -1)
			Left_Renamed = Left_Renamed - 16 - cmdOK.Width
			Call ButtonMove(Me.cmdOK, Left_Renamed, ButtonTop, -1)
			
			' Grid.
			Left_Renamed = 8
			Top = Me.Toolbar1.Top + Me.Toolbar1.Height + 8
			' The grid fills the space between the toolbar and the buttons, with 8 px gaps.
			Height = Me.cmdOK.Top - Top - 8
			Width = FormWidth - Left_Renamed - 16
			Call Me.GridControl1.SetBounds(Left_Renamed, Top, Width, Height)
		Catch ex As Exception
			Call ExceptionMessage(ex, "")
		End Try
	End Sub
	
	Private Sub Me_FormClosed(ByVal eventSender As Object, ByVal eventArgs As FormClosedEventArgs) Handles MyBase.FormClosed
		' Form unload.

        ' Save grid format and form's last position and layout.
        Try
            XtraGridRegistryWriteSettings(Me.GridControl1, GRID_SAVE)

            ' Save form position and size.
            FormPropertiesSaveNew(Me, Me.Name)
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub
	
	Private Sub MeOk()

        Dim QuickRec As MusicQuickListRoutX.QuickListFirstRecord
        Dim IsOpen As Boolean

		Try
			If LocalNothingSelected Then Exit Sub
			If NotOneSelected("Open") Then Exit Sub

			SelectedListName = XtraGridGetCellValueStringFromFirstSelectedRow(Me.GridControl1, FIELDNAME_LISTNAME)

			' Reading the first record checks that the list can still be read before the dialog
			' reports Ok.
			QuickRec = MusicQuick.FirstRecRead(SelectedListName, IsOpen)
			If Not IsOpen Then Exit Sub

			ReturnValue = MsgBoxResult.Ok
			Me.Close()
		Catch ex As Exception
			Call ExceptionMessage(ex, "")
		End Try
	End Sub
	
    Private Sub LoadData(ByVal ListToHighlight As String)
        ' Load/reload all data.

        If LoadDataIpFlag Then Exit Sub
        LoadDataIpFlag = True

        Dim Row As DataRow
        Dim FirstRec As MusicQuickListRoutX.QuickListFirstRecord
        Dim TempString As String
        Dim FirstRecOk As Boolean
        Dim I As Integer
        Dim NList As Integer
        Dim SelectRow As Integer
        Dim ListNameArray() As String

        Try
            SelectRow = -1
            Call XtraGridPopulateBefore(GridControl1, GridDataTable)

            ' Get array of names.
            ListNameArray = MusicQuick.GetListNameArray()
            ' Index 0 of the name array is not used, so lists run from 1 to Length - 1.
            NList = ListNameArray.Length - 1

            For I = 1 To NList
                ' We could simply add each record to the grid as we get it, but eventually we may want to sort all
                ' the records first.
                FirstRec = MusicQuick.FirstRecRead(ListNameArray(I), FirstRecOk)
                ' A list whose first record cannot be read is left out. This can leave gaps in the
                ' IDs.
                If FirstRecOk Then
                    Row = GridDataTable.NewRow()
                    Row(FIELDNAME_LISTNAME) = ListNameArray(I)
                    Row(FIELDNAME_DESCRIPTION) = FirstRec.Description.Trim
                    Row(FIELDNAME_SIZE) = FirstRec.NItem

                    Row(FIELDNAME_DATETIME) = FirstRec.LastModified
                    TempString = ""
                    If FirstRec.RemoveWhenLoadedFlag Then
                        TempString = "remove item"
                    End If
                    If FirstRec.CloseWindowWhenLoadedFlag Then
                        If TempString.Length > 0 Then
                            TempString = TempString & ", "
                        End If
                        TempString = TempString & "close window"
                    End If
                    Row(FIELDNAME_ON_LOAD) = TempString
                    ' The ID equals the array index, which is why SelectRow can be given to
                    ' XtraGridSelectByUniqueId.
                    Row(FIELDNAME_UNIQUEID) = I
                    GridDataTable.Rows.Add(Row)
                    ' Case-insensitive match. If no list matches, SelectRow stays -1 and the
                    ' fallback selection below applies.
                    If ListNameArray(I).ToUpper = ListToHighlight.ToUpper Then
                        SelectRow = I
                    End If
                End If
            Next I

            Call XtraGridPopulateAfter(GridControl1, GridDataTable)

            ' Select default node if no node is already selected.
            Call XtraGridSelectNodeIfNoneSelected(Me.GridControl1)
            ' Cleared before focus and selection change, so the grid events they raise see a
            ' finished load.
            LoadDataIpFlag = False
            SetFocusTo(GridControl1)
            Call XtraGridSelectByUniqueId(Me.GridControl1, SelectRow, 1)

            Call XtraGridSelectNodeIfNoneSelected(Me.GridControl1)
            Call AfterNavigate()
        Catch ex As Exception
            LoadDataIpFlag = False
            Call ExceptionMessage(ex, "")
        End Try

    End Sub
	
	Private Sub Toolbar1_ItemClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
		' Static flag: stops a toolbar click from running again while a dialog opened by the
		' previous click is still open.
		Static IpFlag As Boolean = False
		If IpFlag Then Exit Sub
		IpFlag = True
		Select Case Val(eventArgs.ClickedItem.Tag)
            Case TB(IM.[NEW])
                Call MeNew()
            Case TB(IM.EDIT)
                Call MeEdit()
            Case TB(IM.DELETE)
                Call MeDelete()
            Case TB(IM.COPY)
                Call MeCopy()
            Case TB(IM.GRID_CUSTOMIZE)
                Call MeGridCustomize()
        End Select
		IpFlag = False
	End Sub
	
	Private Sub ToolbarInitialize()
		' Add buttons to toolbar.
		
		Try
			Call TbInit(Toolbar1, MainX.MasterImageList, TB)

			Call TbAddWithCaption(Toolbar1, TB(IM.[NEW]), 70, "New quick list  (Ctrl+N)", "New")
			Call TbAddWithCaptionAndMenu(Toolbar1, TB(IM.EDIT), 8, "Edit  (Ctrl+E)", "Edit Info", Me.mnuPopupEditInfo)
			Call TbAddWithCaptionAndMenu(Toolbar1, TB(IM.DELETE), 56, "Delete  (Del or Ctrl+D)", "Delete", Me.mnuPopupDelete)
			Call TbSep(Toolbar1)
			Call TbAddWithCaptionAndMenu(Toolbar1, TB(IM.COPY), 108, "Copy", "Copy", Me.mnuPopupCopy)
			Call TbSep(Toolbar1)
			Call TbAddWithCaption(Toolbar1, TB(IM.GRID_CUSTOMIZE), 87, "Customize grid", "Grid")

			Call TbMinimizeWidth(Toolbar1, False)
		Catch ex As Exception
			Call ExceptionMessage(ex, "")
		End Try
	End Sub
	
	''' <summary>
	''' True when no row is selected.
	''' </summary>
	Private Function LocalNothingSelected() As Boolean
		Dim R As Boolean
		' See if nothing is selected.
		
		R = XtraGridSelectedCount(Me.GridControl1) <= 0

        Return R
    End Function
	
	Private Sub GridControl1_OnDblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GridControl1.DoubleClick
        If XtraGridDoubleClickOkay(Me.GridControl1) Then MeOk()
    End Sub
	
	Private Sub Me_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		' Handle form keydown events.
		
		Dim KeyCode As System.Windows.Forms.Keys = eventArgs.KeyCode
		' KeyPreview is on, so the form sees these keys before the grid does.
		If KeyCode = System.Windows.Forms.Keys.A Then
			If eventArgs.Control Then
				eventArgs.Handled = True
				Call XtraGridSelectAll(Me.GridControl1)
			End If
		ElseIf KeyCode = System.Windows.Forms.Keys.D Then 
			If eventArgs.Control Then
				eventArgs.Handled = True
				Call MeDelete()
			End If
		ElseIf KeyCode = System.Windows.Forms.Keys.E Then 
			If eventArgs.Control Then
				eventArgs.Handled = True
				Call MeEdit()
			End If
		ElseIf KeyCode = System.Windows.Forms.Keys.N Then 
			If eventArgs.Control Then
				eventArgs.Handled = True
				Call MeNew()
			End If
		ElseIf KeyCode = System.Windows.Forms.Keys.Delete Then 
			' Delete and Return are acted on only while the grid has focus, so other controls keep
			' those keys.
			If Me.ActiveControl Is GridControl1 Then
				eventArgs.Handled = True
				Call MeDelete()
			End If
		ElseIf KeyCode = System.Windows.Forms.Keys.Return Then 
			If Me.ActiveControl Is GridControl1 Then
				eventArgs.Handled = True
				Call MeOk()
			End If
		End If
	End Sub
	
    Private Sub MeCopy()
        Dim ListName As String
        Dim NewListName As String = String.Empty

        Dim IsOkay As Boolean

        Try
            If NotOneSelected("Copy") Then Exit Sub

            ListName = XtraGridGetCellValueStringFromFirstSelectedRow(GridControl1, FIELDNAME_LISTNAME)
            ' The copy number is 1. On success the grid is reloaded with the new list highlighted.
            Call MusicQuick.CopyList(ListName, NewListName, IsOkay, 1)
            If Not IsOkay Then Exit Sub

            Call LoadData(NewListName)
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub
	
    ''' <summary>
    ''' Returns False only when exactly one row is selected, or when several are selected and the
    ''' user accepts acting on the focused row. Bit 1 of OptionMask keeps the other rows selected in
    ''' that case; by default they are deselected.
    ''' </summary>
    Private Function NotOneSelected(ByVal ActionStr As String, Optional ByVal OptionMask As Short = 0) As Boolean
        ' Return True if nothing selected.
        ' Return False if
        '    (1) one item selected, or
        '    (2) only the focused row is selected and the user agrees to select
        '        only the focused row and do the action.
        ' Return true if more than one object selected.

        Dim Message As String
        Dim MB As MsgBoxResult
        Dim ListName As String
        Dim Description As String

        Try
            ' See if nothing selected.
            If LocalNothingSelected() Then
                NotOneSelected = True
                Exit Function
            End If

            ' Check for more than one selected item.
            NotOneSelected = XtraGridSelectedCount(Me.GridControl1) > 1
            If NotOneSelected Then
                ' The offer to act on one row is made only when the focused row is one of the
                ' selected rows. Otherwise the user must reselect.
                If XtraGridFocusedRowIsSelected(Me.GridControl1) Then
                    ' Focus is on a row which is selected.
                    ListName = XtraGridGetCellValueStringFromFocusedRow(Me.GridControl1, FIELDNAME_LISTNAME)
                    Description = XtraGridGetCellValueStringFromFocusedRow(Me.GridControl1, FIELDNAME_DESCRIPTION)
                    Message = "'" & Description & " (" & ListName & ")'" & vbCrLf & "was the last selected item." & vbCrLf & vbCrLf & ActionStr & " this item?"
                    MB = MyMsgBox2(Message, MsgBoxStyle.OkCancel, "Several items selected", MMB2.NONE, 2, 0, 0, "", "", "")
                    If MB = MsgBoxResult.Ok Then
                        ' Deselect all but last.
                        If (OptionMask And 1) = 0 Then
                            XtraGridSelectNone(GridControl1)
                            XtraGridSelectByFocusedRow(GridControl1)
                        End If
                        NotOneSelected = False
                    End If
                Else
                    ' Focus is not on a selected row.
                    Message = "Please select one item only, then try again."
                    Call MyMsgBox2NoReturn(Message, MsgBoxStyle.OkOnly, "Several items selected", MMB2.NONE, 0, 0, 0, "", "", "")
                End If
            End If
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try

    End Function
	
	Private Sub MeGridCustomize()
        XtraGridCustomize(GridControl1, MeGridInfo, "Quick List Select", OutputFolder)
    End Sub
	
    Private Sub mnuPopupEditInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPopupEditInfo.Click
        MeEdit()
    End Sub
	
    Private Sub mnuPopupDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPopupDelete.Click
        MeDelete()
    End Sub
	
    Private Sub mnuPopupCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPopupCopy.Click
        MeCopy()
    End Sub
    Private Sub GridView1_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        Call AfterNavigate()
    End Sub

    Private Sub GridView1_RowCountChanged(sender As Object, e As EventArgs) Handles GridView1.RowCountChanged
        Call AfterNavigate()
    End Sub

    Private Sub GridView1_SelectionChanged(ByVal sender As Object, ByVal e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView1.SelectionChanged
        Call AfterNavigate()
    End Sub

    ''' <summary>
    ''' Called after any focus, row-count or selection change. Delete needs one or more selected
    ''' rows; Edit, Copy and OK need exactly one.
    ''' </summary>
    Private Sub AfterNavigate()

        Dim NRowSelected As Integer
        Dim OnFlag As Boolean
        Dim W As Integer
        Dim ListName As String
        Dim Title As String

        Try
            NRowSelected = XtraGridSelectedCount(GridControl1)

            ' Set toolbar buttons.
            ' Delete:
            OnFlag = NRowSelected > 0
            Call TbButtonEnable(Toolbar1, TB(IM.DELETE), OnFlag)
            Me.mnuPopupDelete.Enabled = OnFlag
            ' Copy, edit = 1 selected only.
            OnFlag = NRowSelected = 1
            Call TbButtonEnable(Toolbar1, TB(IM.COPY), OnFlag)
            Call TbButtonEnable(Toolbar1, TB(IM.EDIT), OnFlag)
            Me.mnuPopupCopy.Enabled = OnFlag
            Me.mnuPopupEditInfo.Enabled = OnFlag

            '
            ' Set label.
            '
            With cmdOK
                If NRowSelected <> 1 Then
                    ' Nothing selected.
                    .Font = FontChangeBold(.Font, False)
                    .Enabled = False
                    .Text = "OK"
                    .Image = Nothing
                    .Width = cmdCancel.Width
                Else
                    ' One selected.
                    .Font = FontChangeBold(.Font, True)
                    .Enabled = True
                    ListName = XtraGridGetCellValueStringFromFirstSelectedRow(GridControl1, FIELDNAME_LISTNAME)
                    Title = "Open - " & ListName
                    W = FontGetTextWidth(.Font, Title)

                    .Text = Title
                    ' The extra 48 px leaves room for the picture that ButtonSetPicture adds.
                    .Width = W + 48
                    Call ButtonSetPicture(cmdOK, 126, 4)
                End If
                ' The width has just changed, so the left edge is recomputed to keep OK 8 px to
                ' the left of Cancel.
                .Left = cmdCancel.Left - 8 - .Width
            End With
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub
End Class
