Option Strict On
Option Explicit On

Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns

Friend Class frmListHandles
	Inherits System.Windows.Forms.Form
	Private Const GRID_SAVE_SORT As String = "ListHandlesSaveSort"
	
	Private Enum IM As Integer
		GRID_CUSTOMIZE = 0
		dimension = 1
	End Enum
	
	Private Const FIELDNAME_TEXT As String = "Text"
	''' <summary>
	''' The handle column's field name is "ID", while its caption is "Handle".
	''' </summary>
	Private Const FIELDNAME_HANDLE As String = "ID"
	
	Private ThisFormFtt As Boolean = True
	
	Private MeGridInfo As clsGridDataInformation
	
	Private GridDataTable As DataTable
	
	Private TB(1) As Integer
	
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub
	
	Private Sub Me_Activated(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
		
		' Activated fires every time the window regains focus, so navigation, focus and layout run
		' only on the first activation after Load.
		If ThisFormFtt Then
			
			' Cleared before the calls below so an activation raised during them does not repeat
			' them.
			ThisFormFtt = False
			
			XtraGridNavigateTo(GridControl1, EnumXtraGridNavigate.FIRST, 2)
			
			SetFocusTo(GridControl1)
			
			MeResize()
			
		End If
		
	End Sub
	
	Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Try
			
			ThisFormFtt = True
			
			FormSetIcon(Me, 183)
			
			ButtonSetPicture(cmdClose, 117, 0)
			
			HandlerAddCloseFormOnEscapeOrControlQ(Me)
			
			ToolbarInitialize()
			
			GridInit()
			
			LoadData()
			
		Catch ex As Exception
			
			ExceptionMessage(ex, "")
			
		End Try
		
	End Sub
	
	Private Sub Me_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
		
		MeResize()
		
	End Sub
	
	Private Sub MeResize()
		
		Dim ButtonTop As Integer
		Dim ButtonLeft As Integer
		Dim BaseY As Integer
		Dim BaseX As Integer
		Dim LeftX As Integer
		Dim Height As Integer
		
		Dim FrmWid As Integer
		Dim FrmHyt As Integer
		
		Try
			
			Call GetScaleWidthHeight(Me, FrmWid, 360, FrmHyt, 213)
			
			ToolbarMove(Toolbar1, 8, 8, -1)
			
			LeftX = 8
			BaseY = Toolbar1.Top + Toolbar1.Height + 8
			' With the toolbar at top 8 and height 25, BaseY is 41; a client height of 372 and a
			' 25-high button give a grid height of 372 - 41 - 8 - 25 - 8 = 290.
			Height = ZeroOrGreaterInt32(FrmHyt - BaseY - 8 - cmdClose.Height - 8)
			BaseX = FrmWid - LeftX - 8
			
			GridControl1.SetBounds(LeftX, BaseY, BaseX, Height)
			
			ButtonTop = BaseY + Height + 8
			' Aligns the button's right edge with the grid's right edge.
			ButtonLeft = LeftX + BaseX - cmdClose.Width
			
			ButtonMove(cmdClose, ButtonLeft, ButtonTop, -1)
			
		Catch ex As Exception
			
			ExceptionMessage(ex, "")
			
		End Try
		
	End Sub
	
	Private Sub Me_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		
		' Saved under the same key that GridInit restores from, so the two must stay equal.
		XtraGridSortSave(GRID_SAVE_SORT, GridControl1)
		
	End Sub
	
	Private Sub GridInit()
		
		Try
			
			MeGridInfo = New clsGridDataInformation
			
			With MeGridInfo
				.ColumnAdd(FIELDNAME_TEXT, 333, -1, "", 1024, "")
				.ColumnAdd(FIELDNAME_HANDLE, 66, -1, "", 1, "Handle")
			End With
			
			XtraGridInitGridView(GridControl1, "", 65, 2)
			
			GridDataTable = XtraGridCreateFromGridInfo(GridControl1, MeGridInfo, GifImageList, FIELDNAME_HANDLE)
			
			XtraGridSortRestore(GRID_SAVE_SORT, GridControl1, FIELDNAME_TEXT, XtraGridSort.Ascending)
			
		Catch ex As Exception
			
			ExceptionMessage(ex, "")
			
		End Try
		
	End Sub
	
	Private Sub LoadData()
		
		Dim MyRow As DataRow
		Dim I As Integer
		
		Try
			
			XtraGridPopulateBefore(GridControl1, GridDataTable)
			
			' Records are read from index 1 to NRec; when NRec is zero no rows are added.
			For I = 1 To ListDatabase.NRec
				
				With GridDataTable
					
					MyRow = .NewRow()
					
					MyRow(FIELDNAME_TEXT) = MasterListData(I).Text.Trim()
					MyRow(FIELDNAME_HANDLE) = MasterListData(I).Handle
					
					.Rows.Add(MyRow)
					
				End With
				
			Next 
			
			XtraGridPopulateAfter(GridControl1, GridDataTable)
			
		Catch ex As Exception
			
			ExceptionMessage(ex, "")
			
		End Try
		
	End Sub
	
	Private Sub ToolbarInitialize()
		
		Try
			
			TbInit(Toolbar1, MasterImageList, TB)
			
			TbAdd(Toolbar1, TB(IM.GRID_CUSTOMIZE), 87, "Customize grid")
			
			TbMinimizeWidth(Toolbar1, False)
			
		Catch ex As Exception
			
			ExceptionMessage(ex, "")
			
		End Try
		
	End Sub
	
	Private Sub Toolbar1_ItemClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
		
		Static AlreadyHere As Boolean
		
		' Re-entry guard: a second toolbar click while the customize dialog is still open is
		' ignored.
		If AlreadyHere Then Exit Sub
		
		AlreadyHere = True
		
		Select Case Val(eventArgs.ClickedItem.Tag)
			
			Case TB(IM.GRID_CUSTOMIZE)
				
				MeGridCustomize()
				
		End Select
		
		AlreadyHere = False
		
	End Sub
	
	Private Sub MeGridCustomize()
		
		Call XtraGridCustomize(GridControl1, MeGridInfo, "List Handles", OutputFolder)
		
	End Sub
	
End Class
