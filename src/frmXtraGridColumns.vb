Option Strict Off
Option Explicit On

Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Data
Imports DevExpress.Utils

''' <summary>
''' Dialog that edits the column layout of PassedGridControl through a local table of one row per
''' column. Edits stay local until ApplyChanges writes them back.
''' </summary>
Friend Class frmXtraGridColumns
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' GridInfo and PassedGridControl must be set before the form loads, because LoadData reads
	''' both. GridName only adds a suffix to the title.
	''' </summary>
	Public GridInfo As clsGridDataInformation
	Public PassedGridControl As DevExpress.XtraGrid.GridControl
	Public GridName As String = String.Empty
	
	''' <summary>
	''' Names of the local table's columns. ID holds the field id from GridInfo and is the key that
	''' Rows.Find uses.
	''' </summary>
	Private Const FIELDNAME_HIDDEN_ID As String		= "ID"
	Private Const FIELDNAME_POSITION As String		= "Position"
	Private Const FIELDNAME_COLUMN As String		= "Column"
	Private Const FIELDNAME_WIDTH As String 		= "Width"
	Private Const FIELDNAME_VISIBLE As String		= "Visible"
	Private Const FIELDNAME_HIDDEN_FIELDNAME As String = "HiddenFieldName"
	Private Const FIELDNAME_FIXED As String			= "FixedLeft"
	Private Const FIELDNAME_DEFAULT_WIDTH As String = "DefaultWidth"
	
	Private DirtyFlag As Boolean    = False
	''' <summary>
	''' Starts True so that handlers fired while the form is built and loaded do not write to the
	''' table or mark it dirty.
	''' </summary>
	Private LoadIpFlag As Boolean   = True
	Private MoveIpFlag As Boolean   = False
	''' <summary>
	''' Set while AfterNavigate copies the focused row into the width box and check boxes, so their
	''' change handlers do not write those values back.
	''' </summary>
	Private NavIpFlag As Boolean    = False
	Private ThisFormFtt As Boolean  = True
	
	Private LastPosition As Integer
    Private NCols As Integer

    Private LocalGridInfo As New clsGridDataInformation
    Private LocalGridDataTable As DataTable
	
	''' <summary>
	''' Width of each column at load, indexed by the column's index in the passed view. SaveHiddenId
	''' holds the matching field id at the same index.
	''' </summary>
	Private SaveWidth() As Integer
	Private SaveHiddenId() As Integer
	
	
	''' <summary>
	''' Puts every field back to its GridInfo default. Its position becomes its field id, and it is
	''' visible only when its default width is above zero.
	''' </summary>
	Private Sub MeDefaultAll()
		' MoveIpFlag blocks re-entry while the table is being rewritten. It is cleared after the
		' Try, so an exception cannot leave it set.
		If MoveIpFlag Then Exit Sub
		MoveIpFlag = True
		MousePointerX.MousePush(Me, True)
		
		Try
			Dim Defrec As New GridDataRecord
			Dim defcolumnwidth, HiddenId As Integer
			With GridInfo
				For HiddenId = .MinFieldId To .MaxFieldId
					.GetValuesFromFieldId(HiddenId, Defrec, defcolumnwidth)
					
					Dim CurrentRow As Integer = HiddenId
					Dim r As Integer
					With LocalGridDataTable
						For r = 0 To .Rows.Count - 1
							Dim dr As DataRow = .Rows(r)
							If dr(FIELDNAME_HIDDEN_FIELDNAME).ToString.Equals(Defrec.FieldName) Then
								dr.BeginEdit()
								dr(FIELDNAME_VISIBLE) = (Defrec.DefaultWidth > 0)
								dr(FIELDNAME_POSITION) = CurrentRow
								dr(FIELDNAME_WIDTH) = Defrec.DefaultWidth
								dr(FIELDNAME_FIXED) = Defrec.FixedLeftFlag
								dr(FIELDNAME_DEFAULT_WIDTH) = Defrec.DefaultWidth
								dr.EndEdit()
							End If
						Next 
					End With 
				Next 
			End With
			' Re-sort after renumbering so the grid rows follow the new positions.
			XtraGridSortByColumn(Me.GridControl1, FIELDNAME_POSITION, XtraGridSort.Ascending, True)
			UpdateMoveToButtons()
			ChangeWasMade()
			NavIpFlag = True
			UpdateWidth()
			NavIpFlag = False
			Call SetFocusTo(Me.GridControl1)
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try	
		
		MousePointerX.MousePop(Me)
		MoveIpFlag = False
	End Sub
	
	''' <summary>
	''' Throws away local edits by reloading from the passed grid, then refocuses the same field by
	''' its unique id.
	''' </summary>
	Private Sub MeReset()
		Try
			Dim uniqueid As Integer = XtraGridGetUniqueIdOfFocusedRow(Me.GridControl1)
			Call LoadData()
			XtraGridSelectByUniqueId(Me.GridControl1, uniqueid, 2)
			DirtyFlag = False
			UpdateButtons()
			UpdateWidth()
			Call SetFocusTo(Me.GridControl1)
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try		
	End Sub
	
	Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
		Try
			' First activation only. DirtyFlag is cleared here so that nothing fired during load
			' counts as a user change.
			If ThisFormFtt Then
				ThisFormFtt = False
				DirtyFlag = False
				MeResize()
				UpdateButtons()
				Call SetFocusTo(GridControl1)
			End If
			UpdateWidth()
			UpdateMoveToButtons()
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try			
	End Sub
	
	
	Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			' LoadIpFlag is cleared after the Try, so the handlers work even if loading failed.
			ThisFormFtt = True
			LoadIpFlag = True
			
			' Clears the designer's placeholder text.
			Me.txtWidth.Text = String.Empty
            Call BlueOrBlackInitCheckBox(chkVisible, 1)
            Call BlueOrBlackInitCheckBox(chkFixed, 1)
			Call HandlerAddCloseFormOnEscapeOrControlQ(Me)
			
			Dim tname As String = "Grid Column Editor"
			If GridName.Length > 0 Then tname &= " - " & GridName
			Me.Text = tname
			
            Call GridInit()
            Call LoadData()
			
			XtraGridColumnWidthPut(Me.GridControl1, FIELDNAME_COLUMN, 10000)
			XtraGridColumnWidthPut(Me.GridControl1, FIELDNAME_POSITION, 40)
			XtraGridColumnWidthPut(Me.GridControl1, FIELDNAME_WIDTH, 60)
			XtraGridColumnWidthPut(Me.GridControl1, FIELDNAME_VISIBLE, 70)
			XtraGridColumnWidthPut(Me.GridControl1, FIELDNAME_FIXED, 70)
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try			
		LoadIpFlag = False
	End Sub
	
	Private Sub Me_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		Try
			' Yes applies and closes, and No closes without applying. Cancel, or any other result,
			' keeps the dialog open.
			If DirtyFlag Then
				Dim result As MsgBoxResult
				Dim msg As String = "Column positions and sizes have changed." & vbNewLine & vbNewLine & "Do you want to save the changes?"
				result = MyMsgBox2(msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel, Me.Text, MMB2.NONE, 0, 0, 0, "", "", "")
				
				Select Case result
					Case MsgBoxResult.Yes 
						Call ApplyChanges()
					Case MsgBoxResult.No 
					Case Else
						eventArgs.Cancel = True
				End Select
			End If
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try		
	End Sub
	
	Private Sub Me_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		' Drops the reference to the caller's grid once the dialog is gone.
		Me.PassedGridControl = Nothing
	End Sub
	
	
	''' <summary>
	''' Swaps the focused row with the next one. For example, from 3 the focused row becomes 4 and
	''' the row at 4 becomes 3, so positions stay unique.
	''' </summary>
	Private Sub MoveDownOne()
		Dim POSITION_FROM As Integer = XtraGridGetCellValueIntegerFromFocusedRow(Me.GridControl1, FIELDNAME_POSITION, 0)
		' These bounds checks run before the re-entry guard. They assume positions run from 0 to
		' LastPosition.
		If POSITION_FROM >= LastPosition Then Exit Sub
		If MoveIpFlag Then Exit Sub
		MoveIpFlag = True
		
		Dim POSITION_TO As Integer
		Try
			With LocalGridDataTable
                Dim r As Integer
				For r = 0 To .Rows.Count - 1
					Dim dr As DataRow = LocalGridDataTable.Rows(r)
					Dim changeflag As Boolean = False
                    POSITION_TO = Convert.ToInt32(dr(FIELDNAME_POSITION))
					If POSITION_TO = POSITION_FROM Then
						changeflag = True
						POSITION_TO = POSITION_FROM + 1
					ElseIf POSITION_TO = POSITION_FROM + 1 Then 
						changeflag = True
						POSITION_TO = POSITION_FROM
					End If
					If changeflag Then
						dr.BeginEdit()
						dr(FIELDNAME_POSITION) = POSITION_TO
						dr.EndEdit()
					End If
				Next 
			End With 
			
			XtraGridSortByColumn(Me.GridControl1, FIELDNAME_POSITION, XtraGridSort.Ascending, True)
			Call ChangeWasMade()
			Call UpdateMoveToButtons()
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try		
		MoveIpFlag = False	
	End Sub
	
	''' <summary>
	''' Mirror of MoveDownOne. For example, from 3 the focused row becomes 2 and the row at 2
	''' becomes 3.
	''' </summary>
	Private Sub MoveUpOne()
		Dim POSITION_FROM As Integer = XtraGridGetCellValueIntegerFromFocusedRow(Me.GridControl1, FIELDNAME_POSITION, 0)
		If POSITION_FROM <= 0 Then Exit Sub
		If MoveIpFlag Then Exit Sub
		MoveIpFlag = True
		
		Dim POSITION_TO As Integer
		Try
			With LocalGridDataTable
                Dim r As Integer
				For r = 0 To .Rows.Count - 1
					Dim dr As DataRow = LocalGridDataTable.Rows(r)
					Dim changeflag As Boolean = False
                    POSITION_TO = Convert.ToInt32(dr(FIELDNAME_POSITION))
					If POSITION_TO = POSITION_FROM Then
						changeflag = True
						POSITION_TO = POSITION_FROM - 1
					ElseIf POSITION_TO = POSITION_FROM - 1 Then 
						changeflag = True
						POSITION_TO = POSITION_FROM
					End If
					If changeflag Then
						dr.BeginEdit()
						dr(FIELDNAME_POSITION) = POSITION_TO
						dr.EndEdit()
					End If
				Next 
			End With 
			
			XtraGridSortByColumn(Me.GridControl1, FIELDNAME_POSITION, XtraGridSort.Ascending, True)
			Call ChangeWasMade()
			Call UpdateMoveToButtons()
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try		
		MoveIpFlag = False
	End Sub
	
	Private Sub UpdateMoveToButtons()
		If LoadIpFlag Then Exit Sub
		
		Try
			Dim POSITION_CURRENT As Integer = XtraGridGetCellValueIntegerFromFocusedRow(Me.GridControl1, FIELDNAME_POSITION, 0)
			
			' Up and First are enabled above position 0, and Next and Last below NCols - 1.
			Dim enablemoveuptopflag As Boolean = (POSITION_CURRENT > 0)
			Me.cmdMoveUp.Enabled = enablemoveuptopflag
			Me.cmdMoveTop.Enabled = enablemoveuptopflag
			
			Dim enablemovedownbottomflag As Boolean = (POSITION_CURRENT < (NCols - 1))
			Me.cmdMoveDown.Enabled = enablemovedownbottomflag
			Me.cmdMoveBottom.Enabled = enablemovedownbottomflag
			
			Dim defaultwidth As Integer = XtraGridGetCellValueIntegerFromFocusedRow(Me.GridControl1, FIELDNAME_DEFAULT_WIDTH, 0)
			Me.ToolTip1.SetToolTip(Me.cmdDefault, "Set field width = " & defaultwidth.ToString & "  (default size)")
			' Enabled only when the typed width differs from the default. For example, default 80
			' with "80" in the box disables it.
			Me.cmdDefault.Enabled = (defaultwidth <> ValInt32(Me.txtWidth.Text.Trim))
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try		
	End Sub
	
	''' <summary>
	''' AcceptsReturn is True, so Enter reaches this handler, which consumes it and returns focus to
	''' the grid.
	''' </summary>
	Private Sub txtWidth_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWidth.KeyDown
        Dim KeyCode As System.Windows.Forms.Keys = e.KeyCode
		Select Case KeyCode
            Case System.Windows.Forms.Keys.Enter
				e.Handled = True
                Call SetFocusTo(Me.GridControl1)
        End Select
	End Sub
	
	''' <summary>
	''' Programmatic text changes land here too. Only KeyPress marks the form dirty, so refreshing
	''' the box never sets DirtyFlag.
	''' </summary>
	Private Sub txtWidth_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtWidth.TextChanged
		If LoadIpFlag Then Exit Sub
		If NavIpFlag Then Exit Sub
		
		Try
			Dim uniqueid As Integer = XtraGridGetCellValueIntegerFromFocusedRow(Me.GridControl1, FIELDNAME_HIDDEN_ID, 0)
			Dim newvalue As Integer = ValInt32(Me.txtWidth.Text)
			' Empty or non-positive text leaves the stored width unchanged.
			If newvalue <= 0 Then Exit Sub
			
			Dim hid As Integer = ArraySearchX.IndexOfValueInInt32Array(uniqueid, SaveHiddenId, 0, NCols - 1)
			If hid >= 0 Then SaveWidth(hid) = newvalue
			
			With LocalGridDataTable.Rows.Find(uniqueid)
				.BeginEdit()
				.Item(FIELDNAME_WIDTH) = newvalue
				.EndEdit()
			End With
			UpdateMoveToButtons()
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try					
	End Sub
	
	Private Sub txtWidth_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtWidth.Enter
		' One-shot: Tick stops the timer before highlighting, so the text is highlighted once, 20
		' ms after the box gets focus.
		Me.Timer1.Enabled = True
	End Sub
	
	
	Private Sub UpdateWidth()
		Try
			Dim width As Integer = XtraGridGetCellValueIntegerFromFocusedRow(Me.GridControl1, FIELDNAME_WIDTH, 0)
			' Matches lblWidthRange and the box's MaxLength of 3. Any other stored width,
			' including a hidden column's, shows as an empty box.
			If (width >= 1) And (width <= 999) Then
				Me.txtWidth.Text = width.ToString
			Else
				Me.txtWidth.Text = String.Empty
			End If
			
			Dim fixedflag As Boolean = XtraGridGetCellValueBooleanFromFocusedRow(Me.GridControl1, FIELDNAME_FIXED, 0)
			Me.chkFixed.Checked = fixedflag
			
			Dim visibleflag As Boolean = XtraGridGetCellValueBooleanFromFocusedRow(Me.GridControl1, FIELDNAME_VISIBLE, 0)
			Me.chkVisible.Checked = visibleflag
			' Width editing is disabled, and the default button hidden, for a hidden column.
			Me.lblWidth.Enabled = visibleflag
			Me.txtWidth.Enabled = visibleflag
			Me.lblWidthRange.Enabled = visibleflag
			Me.cmdDefault.Visible = visibleflag
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try		
	End Sub
	
	''' <summary>
	''' Writes the local layout back to PassedGridControl. Every array is indexed by field id, not
	''' grid row, so field ids must lie in 0 to NCols - 1.
	''' </summary>
	Private Sub ApplyChanges()
        Dim uniqueid As Integer
		Try
			MousePointerX.MousePush(Me, True)
			
            Dim xtragridband() As EnumXtragridBand
            Dim position(NCols - 1) As Integer
            Dim width(NCols - 1) As Integer
            Dim FieldNames(NCols - 1) As String
            ReDim xtragridband(NCols - 1)
			Dim r As Integer
			' Reads by row handle 0 to NCols - 1, which assumes the grid shows exactly NCols rows.
			For r = 0 To (NCols - 1)
                uniqueid = XtraGridGetCellValueIntegerByRowHandle(Me.GridControl1, r, FIELDNAME_HIDDEN_ID)
                FieldNames(uniqueid) = XtraGridGetCellValueStringByRowHandle(Me.GridControl1, r, FIELDNAME_HIDDEN_FIELDNAME)

                Dim fixevalue As Boolean = XtraGridGetCellValueBooleanByRowHandle(Me.GridControl1, r, FIELDNAME_FIXED)
                If fixevalue Then
                    xtragridband(uniqueid) = EnumXtragridBand.FixedLeft
                Else
                    xtragridband(uniqueid) = EnumXtragridBand.Normal
                End If

                position(uniqueid) = XtraGridGetCellValueIntegerByRowHandle(Me.GridControl1, r, FIELDNAME_POSITION)
                width(uniqueid) = XtraGridGetCellValueIntegerByRowHandle(Me.GridControl1, r, FIELDNAME_WIDTH)
            Next 

            XtraGridColumnsRestore2(Me.PassedGridControl, FieldNames, xtragridband, position, width, 1)
			
			DirtyFlag = False
			UpdateButtons()
		Catch ex As Exception
			ExceptionMessage(ex, "")
		Finally
			MousePointerX.MousePop((Me))
		End Try		
	End Sub
	
	Private Sub ChangeWasMade()
		DirtyFlag = True
		UpdateButtons()
	End Sub
	
	Private Sub UpdateButtons()
		Me.cmdReset.Enabled = DirtyFlag
		Me.cmdApply.Enabled = DirtyFlag
	End Sub
	
	Private Sub cmdMoveUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMoveUp.Click
		Call MoveUpOne()
		Call SetFocusTo(Me.GridControl1)
	End Sub
	
	Private Sub cmdMoveDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMoveDown.Click
		Call MoveDownOne()
		Call SetFocusTo(Me.GridControl1)
	End Sub
	
	Private Sub cmdReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReset.Click
		Call MeReset()
	End Sub
	
	Private Sub cmdDefaultAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDefaultAll.Click
		Call MeDefaultAll()
	End Sub
	
	Private Sub cmdApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApply.Click
		Call ApplyChanges()
		Call SetFocusTo(Me.GridControl1)
	End Sub
	
	Private Sub cmdDefault_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDefault.Click
		Try
			Dim uniqueid As Integer = XtraGridGetCellValueIntegerFromFocusedRow(Me.GridControl1, FIELDNAME_HIDDEN_ID, 0)
			Dim defaultwidth As Integer = GridInfo.DefaultWidthFromFieldId(uniqueid)
			' A default width of zero or less means the field is hidden by default, and its width
			' is stored as DBNull.
			Dim visibleflag As Boolean = (defaultwidth > 0)
			With LocalGridDataTable.Rows.Find(uniqueid)
				.BeginEdit()
				If visibleflag Then
					.Item(FIELDNAME_WIDTH) = defaultwidth
				Else
					.Item(FIELDNAME_WIDTH) = System.DBNull.Value
				End If
				.Item(FIELDNAME_VISIBLE) = visibleflag
				.EndEdit()
			End With
			UpdateWidth()
			ChangeWasMade()
			Call SetFocusTo(Me.GridControl1)
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try			
	End Sub
	
	''' <summary>
	''' Rebuilds the local table from the passed view's columns and gives each one a position from 0
	''' to NCols - 1.
	''' </summary>
	Private Sub LoadData()
		Try
            XtraGridPopulateBefore(Me.GridControl1, LocalGridDataTable)
			Dim gridview As DevExpress.XtraGrid.Views.Base.ColumnView = CType(PassedGridControl.MainView, DevExpress.XtraGrid.Views.Base.ColumnView)
			With gridview
				NCols = .Columns.Count
				LastPosition = NCols - 1
				ReDim SaveWidth(NCols)
				ReDim SaveHiddenId(NCols)
                Dim prio(NCols - 1) As Integer
				Dim classx(NCols - 1) As Integer
                Dim Position As Integer
                Dim cid As Integer
				Dim r As Integer
				' Sort key: fixed-left columns come first (base 0, otherwise 1000), and hidden or
				' zero-width columns add 500, plus VisibleIndex. For example, fixed at index 2
				' gives 2 and unfixed at index 0 gives 1000.
				For r = 0 To NCols - 1
					With .Columns.Item(r)
						If .Fixed = FixedStyle.Left Then
							cid = 0
						Else
							cid = 1000
						End If
						If Not .Visible Then
							cid = cid + 500
						ElseIf .Width <= 0 Then 
							cid = cid + 500
						End If
						cid = cid + .VisibleIndex
					End With 
                    prio(r) = cid
					classx(r) = 0
				Next 
				
				' Selection pass: each round takes the smallest remaining key and gives it the
				' next position. Ties go to the lower column index. 20000 is above any key, and a
				' taken key becomes 30000 so it is never picked again.
				Dim cp As Integer
				For cp = 0 To NCols - 1
					cid = 20000
					Dim k, ck As Integer
					ck = 0
                    For k = 0 To NCols - 1
                        If prio(k) < cid Then
                            cid = prio(k)
                            ck = k
                        End If
                    Next 
                    classx(ck) = cp
                    prio(ck) = 30000
                Next 
                For r = 0 To NCols - 1
                    Dim gc As GridColumn = .Columns.Item(r)
                    SaveWidth(r) = gc.Width
                    Dim fixed As Boolean = (gc.Fixed = FixedStyle.Left)
                    Position = classx(r)
                    Dim width As Integer
                    If gc.Visible Then
                        width = gc.Width
                    Else
                        width = 0
                    End If
                    Dim col As String = gc.GetCaption
                    Dim fieldname As String = gc.FieldName
                    Dim hiddenid As Integer = GridInfo.FieldIdFromFieldName(fieldname)
                    SaveHiddenId(r) = hiddenid
                    ' Only fields known to GridInfo get a row. Their positions were still counted
                    ' over all NCols columns.
                    If hiddenid <> -1 Then
                        Dim visibleflag As Boolean = (width > 0)
                        With LocalGridDataTable
                            Dim dr As DataRow = .NewRow
                            dr(FIELDNAME_HIDDEN_ID) = hiddenid
                            dr(FIELDNAME_VISIBLE) = visibleflag
                            dr(FIELDNAME_COLUMN) = col
                            dr(FIELDNAME_POSITION) = Position
                            ' Hidden fields store DBNull as their width, so the width cell shows
                            ' empty.
                            If visibleflag Then
                                dr(FIELDNAME_WIDTH) = width
                            Else
                                dr(FIELDNAME_WIDTH) = System.DBNull.Value
                            End If
                            dr(FIELDNAME_HIDDEN_FIELDNAME) = fieldname
                            dr(FIELDNAME_FIXED) = fixed
                            dr(FIELDNAME_DEFAULT_WIDTH) = GridInfo.DefaultWidthFromFieldId(hiddenid)
                            .Rows.Add(dr)
                        End With
                    End If
                Next 
			End With 
            XtraGridPopulateAfter(Me.GridControl1, LocalGridDataTable)
			XtraGridSortByColumn(GridControl1, FIELDNAME_POSITION, XtraGridSort.Ascending, True)
			XtraGridApplyBestFitAllColumns(GridControl1)
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try		
		Call AfterNavigate()
	End Sub
	
	Private Sub cmdMoveTop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMoveTop.Click
		Call MoveToTop()
		Call SetFocusTo(Me.GridControl1)
	End Sub
	
	Private Sub cmdMoveBottom_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMoveBottom.Click
		Call MoveToBottom()
		Call SetFocusTo(Me.GridControl1)
	End Sub
	
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub
	
	Private Sub GridInit()
		Try
			With Me.LocalGridInfo
                .ColumnAdd(FIELDNAME_HIDDEN_ID, 0, -1, "", 129, "")
                .ColumnAdd(FIELDNAME_POSITION, 40, -1, "", 129, "#")
                .ColumnAdd(FIELDNAME_COLUMN, 10000, -1, "", 2, "Field")
                .ColumnAdd(FIELDNAME_WIDTH, 60, -1, "", 129, "")
                .ColumnAdd(FIELDNAME_VISIBLE, 70, -1, "", 512, FIELDNAME_VISIBLE)
                .ColumnAdd(FIELDNAME_HIDDEN_FIELDNAME, 0, -1, "", 2, "")
                .ColumnAdd(FIELDNAME_FIXED, 70, -1, "", 512, "")
                .ColumnAdd(FIELDNAME_DEFAULT_WIDTH, 0, -1, "", 129, "")
			End With
            Call XtraGridInitGridView(Me.GridControl1, "", 1537, 20)
            ' FIELDNAME_HIDDEN_ID is passed as the key column. Rows.Find(uniqueid) elsewhere
            ' depends on the table having that primary key.
            Me.LocalGridDataTable = XtraGridCreateFromGridInfo(Me.GridControl1, Me.LocalGridInfo, Me.GifImageList, FIELDNAME_HIDDEN_ID)
			Call XtraGridFontSizePut(Me.GridControl1, 10)
			Call XtraGridColumnEditablePut(Me.GridControl1, FIELDNAME_VISIBLE, True)
			Call XtraGridColumnEditablePut(Me.GridControl1, FIELDNAME_FIXED, True)
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try			
	End Sub
	
	Private Sub AfterNavigate()
		' Suppresses the write-back handlers while the focused row's values are copied into the
		' controls.
		NavIpFlag = True
		Call XtraGridFocusedRowMakeVisible(GridControl1)
		Call UpdateWidth
		Call UpdateMoveToButtons()
		NavIpFlag = False
	End Sub
	
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
		Me.Timer1.Stop()
		TextBoxHighlight(Me.txtWidth)
	End Sub
	
	''' <summary>
	''' Sends the focused row to LastPosition and shifts every later row up by one. For example,
	''' with 0 to 4, moving 1 gives 2→1, 3→2, 4→3 and 1→4.
	''' </summary>
	Private Sub MoveToBottom()
		Dim POSITION_FROM As Integer = XtraGridGetCellValueIntegerFromFocusedRow(Me.GridControl1, FIELDNAME_POSITION, 0)
		If POSITION_FROM >= LastPosition Then Exit Sub
		If MoveIpFlag Then Exit Sub
		MoveIpFlag = True
		
		Dim POSITION_TO As Integer
		Try
			With LocalGridDataTable
                Dim r As Integer
				For r = 0 To .Rows.Count - 1
					Dim dr As DataRow = LocalGridDataTable.Rows(r)
					Dim changeflag As Boolean = False
                    POSITION_TO = Convert.ToInt32(dr(FIELDNAME_POSITION))
					If POSITION_TO = POSITION_FROM Then
						changeflag = True
						POSITION_TO = LastPosition
					ElseIf POSITION_TO > POSITION_FROM Then 
						changeflag = True
						POSITION_TO = POSITION_TO - 1
					End If
					If changeflag Then
						dr.BeginEdit()
						dr(FIELDNAME_POSITION) = POSITION_TO
						dr.EndEdit()
					End If
				Next 
			End With 
			
			XtraGridSortByColumn(Me.GridControl1, FIELDNAME_POSITION, XtraGridSort.Ascending, True)
			XtraGridFocusedRowMakeVisible(GridControl1)
			ChangeWasMade()
			UpdateMoveToButtons()
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try	
		MoveIpFlag = False
	End Sub
	
	''' <summary>
	''' Sends the focused row to 0 and shifts every earlier row down by one. For example, moving 3
	''' gives 0→1, 1→2, 2→3 and 3→0.
	''' </summary>
	Private Sub MoveToTop()
		Dim POSITION_FROM As Integer = XtraGridGetCellValueIntegerFromFocusedRow(Me.GridControl1, FIELDNAME_POSITION, 0)
		If POSITION_FROM <= 0 Then Exit Sub
		If MoveIpFlag Then Exit Sub
		MoveIpFlag = True
		
		Dim POSITION_TO As Integer
		Try
			With LocalGridDataTable
                Dim r As Integer
				For r = 0 To .Rows.Count - 1
					Dim dr As DataRow = LocalGridDataTable.Rows(r)
					Dim changeflag As Boolean = False
                    POSITION_TO = Convert.ToInt32(dr(FIELDNAME_POSITION))
					If POSITION_TO = POSITION_FROM Then
						changeflag = True
						POSITION_TO = 0
					ElseIf POSITION_TO < POSITION_FROM Then 
						changeflag = True
						POSITION_TO = POSITION_TO + 1
					End If
					If changeflag Then
						dr.BeginEdit()
						dr(FIELDNAME_POSITION) = POSITION_TO
						dr.EndEdit()
					End If
				Next 
			End With 
			
			XtraGridSortByColumn(Me.GridControl1, FIELDNAME_POSITION, XtraGridSort.Ascending, True)
			XtraGridFocusedRowMakeVisible(GridControl1)
			ChangeWasMade()
			UpdateMoveToButtons()
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try		
		MoveIpFlag = False
	End Sub
	
	Private Sub chkFixed_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFixed.CheckedChanged
		If LoadIpFlag Then Exit Sub
		If NavIpFlag Then Exit Sub
		
		Try
			Dim uniqueid As Integer = XtraGridGetCellValueIntegerFromFocusedRow(Me.GridControl1, FIELDNAME_HIDDEN_ID, 0)
			Dim newvalue As Boolean = CheckBoxRoutX.CheckBoxIsChecked(chkFixed)
			With LocalGridDataTable.Rows.Find(uniqueid)
				.BeginEdit()
				.Item(FIELDNAME_FIXED) = newvalue
				.EndEdit()
			End With
			Call ChangeWasMade()
			UpdateMoveToButtons()
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try					
	End Sub
	
    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Call MeResize()
    End Sub

    ''' <summary>
    ''' Lays out from the client size. At 563x426 the move buttons sit at x=509 with 8 px gaps from
    ''' y=32. The grid is 493 wide, and the bottom panel starts at y=335, which makes the grid 319
    ''' high.
    ''' </summary>
    Private Sub MeResize()
        Try
            With Me.ClientRectangle
                Dim width As Integer = .Width
                Dim height As Integer = .Height
                Dim Top As Integer = 32
                Dim Left As Integer = width - cmdMoveTop.Width - 8
                ButtonMove(Me.cmdMoveTop, Left, Top, -1)
                Top = Top + Me.cmdMoveTop.Height + 8
                ButtonMove(Me.cmdMoveUp, Left, Top, -1)
                Top = Top + Me.cmdMoveUp.Height + 8
                ButtonMove(Me.cmdMoveDown, Left, Top, -1)
                Top = Top + Me.cmdMoveDown.Height + 8
                ButtonMove(Me.cmdMoveBottom, Left, Top, -1)
                Dim buttoncontrolwidth As Integer = Left - 16
                Top = height - 8 - Me.cmdClose.Height
                Left = width - 8 - Me.cmdClose.Width
                ButtonMove(Me.cmdClose, Left, Top, -1)
                Left = Left - Me.cmdApply.Width - 8
                ButtonMove(Me.cmdApply, Left, Top, -1)
                Me.cmdApply.BringToFront()
                Top = height - 8 - Me.PanelBottomLeft.Height
                Me.PanelBottomLeft.SetBounds(8, Top, 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
                Dim GridControlHeight As Integer = Top - 16
                Me.GridControl1.SetBounds(8, 8, buttoncontrolwidth, GridControlHeight)
                ' Right-aligns the check box panel with the grid's right edge, at the same Top as
                ' the bottom-left panel.
                Left = (Me.GridControl1.Left + buttoncontrolwidth) - Me.PanelCheckboxes.Width
                PanelMove(Me.PanelCheckboxes, Left, Top, -1)
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

	Private Sub txtWidth_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWidth.KeyPress
        ' Only keys that the numeric filter lets through count as a change.
        KeyPressForceNumericValue(e, 0)
        If Not e.Handled Then
            ChangeWasMade()
        End If
	End Sub
	
    Private Sub GridView1_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        AfterNavigate()
    End Sub

	
    Private Sub GridView1_RowCountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView1.RowCountChanged
        AfterNavigate()
    End Sub
	
    Private Sub GridView1_SelectionChanged(ByVal sender As Object, ByVal e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView1.SelectionChanged
        AfterNavigate()
    End Sub
	
	''' <summary>
	''' KeyPreview is on, so these shortcuts work from any control. The F1 and F5 toggles go through
	''' the check boxes' CheckedChanged handlers, which update the row.
	''' </summary>
	Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.F1
                e.Handled = True
                CheckBoxRoutX.CheckBoxToggleValue(chkVisible)
            Case System.Windows.Forms.Keys.F5
                e.Handled = True
                CheckBoxRoutX.CheckBoxToggleValue(chkFixed)
            Case System.Windows.Forms.Keys.F11
                If e.Control Then
                    Call MoveToTop()
                Else
                    Call MoveUpOne()
                End If
                e.Handled = True
                Call SetFocusTo(Me.GridControl1)
            Case System.Windows.Forms.Keys.F12
                If e.Control Then
                    Call MoveToBottom()
                Else
                    Call MoveDownOne()
                End If
                e.Handled = True
                Call SetFocusTo(Me.GridControl1)
        End Select
	End Sub
	
	Private Sub chkVisible_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkVisible.CheckedChanged
		If LoadIpFlag Then Exit Sub
		If NavIpFlag Then Exit Sub
		
		Try
			Dim uniqueid As Integer = XtraGridGetCellValueIntegerFromFocusedRow(Me.GridControl1, FIELDNAME_HIDDEN_ID, 0)
			Dim newvalue As Boolean = CheckBoxRoutX.CheckBoxIsChecked(chkVisible)
			Dim defaultwidth As Integer = 0
			If newvalue Then
				Dim hid As Integer = ArraySearchX.IndexOfValueInInt32Array(uniqueid, SaveHiddenId, 0, NCols - 1)
				' A newly shown column gets its width from load time if one was saved, and
				' otherwise its GridInfo default.
				If hid >= 0 Then
					defaultwidth = SaveWidth(hid)
				Else
					defaultwidth = GridInfo.DefaultWidthFromFieldId(uniqueid)
				End If
			End If
			With LocalGridDataTable.Rows.Find(uniqueid)
				.BeginEdit()
				If newvalue Then
					.Item(FIELDNAME_WIDTH) = defaultwidth
				Else
					.Item(FIELDNAME_WIDTH) = System.DBNull.Value
				End If
				.Item(FIELDNAME_VISIBLE) = newvalue
				.EndEdit()
			End With
			ChangeWasMade()
			UpdateWidth()
			Call SetFocusTo(Me.GridControl1)
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try			
	End Sub
	
	
    ''' <summary>
    ''' Applies in-grid Visible and Fixed edits while they are still changing, with the same width
    ''' rules as the check boxes. Edits to any other column return before the form is marked dirty.
    ''' </summary>
    Private Sub GridView1_CellValueChanging(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView1.CellValueChanging
        Try
            Dim uniqueid As Integer = XtraGridGetUniqueIdOfFocusedRow(Me.GridControl1)
            If uniqueid < 0 Then Exit Sub
            Select Case e.Column.FieldName
                Case Is = FIELDNAME_VISIBLE
                    Dim newvalue As Boolean = CBool(e.Value)
                    clsDataTable.CellPutByUniqueId_Boolean(LocalGridDataTable, uniqueid, FIELDNAME_VISIBLE, newvalue, 0)
                    Dim defaultwidth As Integer = 0
                    If newvalue Then
                        Dim hid As Integer = ArraySearchX.IndexOfValueInInt32Array(uniqueid, SaveHiddenId, 0, NCols - 1)
                        If hid >= 0 Then
                            defaultwidth = SaveWidth(hid)
                        Else
                            defaultwidth = GridInfo.DefaultWidthFromFieldId(uniqueid)
                        End If
                    End If
                    If newvalue Then
                        clsDataTable.CellPutByUniqueId_Integer(LocalGridDataTable, uniqueid, FIELDNAME_WIDTH, defaultwidth, 0)
                    Else
                        clsDataTable.CellPutByUniqueId_DbNull(LocalGridDataTable, uniqueid, FIELDNAME_WIDTH, 0)
                    End If
                Case Is = FIELDNAME_FIXED
                    Dim newvalue As Boolean = CBool(e.Value)
                    clsDataTable.CellPutByUniqueId_Boolean(LocalGridDataTable, uniqueid, FIELDNAME_FIXED, newvalue, 0)
                Case Else
                    Exit Sub
            End Select
            GridView1.Invalidate()
            ' The table has already been updated by this point, so the editor is closed.
            GridView1.CloseEditor()
            UpdateMoveToButtons()
            UpdateWidth()
            ChangeWasMade()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
End Class
