Option Strict Off
Option Explicit On

Imports DevExpress.Data
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views
Imports DevExpress.Utils

Friend Class frmLookup
	Inherits System.Windows.Forms.Form
	
	Public FormCaption As String = String.Empty
	Public MilFormIcon As Integer
	
	Public ViewWhat As Integer 'one of VW_SHOT_SHEET, VW_LYRICS VW_ROAD_SHEET
	Public MilViewIcon As Integer
	
    Public FormHeight As Integer = 300
    Public FormWidth As Integer = 500
	
	Public SelectedId As Integer 'can be an index or a unique id
	Public SelectedTitle As String = String.Empty
	Public ReturnValue As MsgBoxResult
	
    Public Const REG_FONT_SIZE As String = "LookupFontSize"

    Private Const FIELDNAME_ID As String = "ID"
    Private Const FIELDNAME_TITLE As String = "Title"
    Private Const FIELDNAME_OTHER As String = "Other"

    Private Enum IM
        VIEW
        GRID_CUSTOMIZE
        dimension
    End Enum

    Private MeGridInfo As clsGridDataInformation
    Private GridDataTable As DataTable

    Private FormLoadIpFlag As Boolean = True
    Private ThisFormFtt As Boolean = True

    Private UnloadFlag As Boolean
    Private NField As Integer
    Private NItemArray As Integer
    Private MaxNItemArray As Integer
    Private ItemArray(,) As String

    Private Structure HeaderInfoRec
        Dim HeaderStr As String
        Dim GifIndex As Integer 'use milicons.gif
        Dim OptionMask As Short
    End Structure
    Private WhatStr As String = String.Empty
    Private HeaderInfo() As HeaderInfoRec
    ''' <summary>
    ''' These slots are indexed by IM and filled by TbInit and TbAdd with the toolbar's own button
    ''' ids.
    ''' </summary>
    Private TB(2) As Integer 'view, actions, viewspecific

    Public Sub SetNFieldAndNItems( _
           ByVal PassedNField As Integer, _
           ByVal PassedMaxNItem As Integer _
        )
        Try
            NField = PassedNField
            MaxNItemArray = PassedMaxNItem
            ' ReDim Preserve can only grow the last dimension, so items run along the second index
            ' and fields along the first. HeaderInfo gets NField+1 slots, and the extra slot at
            ' index NField holds the Find column.
            ReDim ItemArray(NField + 1, MaxNItemArray)
            ReDim HeaderInfo(NField)
            'always create find column
            With HeaderInfo(NField)
                .HeaderStr = "Find"
                .GifIndex = -1
                .OptionMask = 1
            End With
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub SetColumn( _
            ByVal IField As Integer, _
             ByRef HeaderStr As String, _
           ByVal PassedGifIndex As Integer, _
           ByVal OptionMask As Short _
           )
        Try
            With HeaderInfo(IField)
                .HeaderStr = HeaderStr
                .GifIndex = PassedGifIndex
                .OptionMask = OptionMask
            End With
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub AddItem(ByRef ItemToAdd As String)
        Try
            Dim iArray() As String
            Dim I As Integer
            ' The count goes up before the store, so row 0 is never filled and items sit in rows 1
            ' to NItemArray. When full, the array grows by 50 rows at a time.
            NItemArray = NItemArray + 1
            If NItemArray > MaxNItemArray Then
                MaxNItemArray = MaxNItemArray + 50
                ReDim Preserve ItemArray(NField + 1, MaxNItemArray)
            End If
            iArray = FindTok3X.FindTok3(ItemToAdd, vbTab, 0)
            ' Token 1 goes to field 0 (ID) and token 2 to field 1 (Title). Only NField+2 field
            ' slots exist, so a line with more tokens lands in the catch.
            For I = 1 To iArray.Length - 1
                ItemArray(I - 1, NItemArray) = iArray(I)
            Next I
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        MeOk()
    End Sub

    Private Sub MeOk()
        Call SaveAndExit()
    End Sub

    Private Sub MeView()
        Try
            If XtraGridNothingIsSelected(GridControl1) Then Exit Sub
            Dim Id As Integer = XtraGridGetCellValueIntegerFromFocusedRow(GridControl1, FIELDNAME_ID, 0)
            Dim Title As String = XtraGridGetCellValueStringFromFocusedRow(GridControl1, FIELDNAME_TITLE)
            Select Case ViewWhat
                ' Cases 1 and 3 both open a SquareCue document. Only the id prefix tells them
                ' apart.
                Case 1
                    Call MusicDocumentView("SD: " & Id, Title, MusicX.EnumDocViewType.SquareCue, 0)
                Case 2
                    Call MusicDocumentView("LY: " & Id, Title, MusicX.EnumDocViewType.Lyrics, 0)
                Case 3
                    Call MusicDocumentView("RD: " & Id, Title, MusicX.EnumDocViewType.SquareCue, 0)
            End Select
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_Activated( _
            ByVal eventSender As System.Object, _
            ByVal eventArgs As System.EventArgs _
            ) Handles MyBase.Activated, MyBase.Shown
        ' Focus moves to the grid on the first activation only, not each time the dialog becomes
        ' active again.
        If ThisFormFtt Then
            ThisFormFtt = False
            SetFocusTo(GridControl1)
        End If
    End Sub

    Private Sub Me_Load( _
        ByVal eventSender As System.Object, _
        ByVal eventArgs As System.EventArgs _
        ) Handles MyBase.Load

        Dim MyLeft As Integer
        Dim MyTop As Integer
        Dim MyCenterXPlace As Integer
        Dim MyCenterYPlace As Integer

        Try

            FormLoadIpFlag = True
            ThisFormFtt = True

            UnloadFlag = False

            Call MousePush(Me, True)
            Call HandlerAddCloseFormOnEscapeOrControlQ(Me)
            ' Any close other than through SaveAndExit leaves this as Cancel.
            ReturnValue = MsgBoxResult.Cancel
            Me.Text = FormCaption

            Call FormSetIcon(Me, MilFormIcon)

            lblUniqueId.Text = "" 'only for design

            Select Case ViewWhat
                Case 1
                    WhatStr = "Cue Sheet"
                Case 2
                    WhatStr = "Lyrics"
                Case 3
                    WhatStr = "Cue Sheet"
                Case Else
                    MsgBox("frmLookup, ViewWhat=" & ViewWhat)
            End Select

            ' WhatStr must be set before this, because the toolbar and menu texts are built from
            ' it. If ViewWhat is unknown, it stays empty and the text reads "View ".
            Call ToolbarInitialize()

            Call GridInit()

            Call LoadData()

            ' This must come after LoadData, because the incoming SelectedId picks the starting
            ' row from rows that already exist.
            Call XtraGridSelectByUniqueId(GridControl1, SelectedId, 1)

            'note initializes empty grid data
            ReDim ItemArray(0, 0)
            ' The item and header arrays are only needed to fill the grid. They are cleared here,
            ' and the grid keeps the data from now on.
            ReDim Me.HeaderInfo(0)

            'center the form on screen
            MyCenterXPlace = Me.Left + Me.Width \ 2
            ' Keep the same centre while switching to the requested size. Integer division is
            ' used: Left 100 and Width 376 give centre 288, and FormWidth 500 then gives left 38.
            MyCenterYPlace = Me.Top + Me.Height \ 2
            MyLeft = MyCenterXPlace - Me.FormWidth \ 2
            MyTop = MyCenterYPlace - Me.FormHeight \ 2
            Call Me.SetBounds(MyLeft, MyTop, Me.FormWidth, Me.FormHeight)

            ' While the flag is set, AfterNavigate ignores the events the grid raises during
            ' filling. It is called once by hand after the flag is cleared.
            FormLoadIpFlag = False

            Call AfterNavigate()

            Call MousePop(Me)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub Me_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        UnloadFlag = True
        ' The key carries ViewWhat (e.g. "LookupFontSize2"), so each list type keeps its own font
        ' size. GridInit reads the same key back.
        Call RegistryWriteSingle(REG_FONT_SIZE & ViewWhat, XtraGridFontSizeGet(GridControl1))
    End Sub

    Private Sub Me_Resize( _
        ByVal eventSender As System.Object, _
        ByVal eventArgs As System.EventArgs _
        ) Handles MyBase.Resize

        Dim x1 As Integer
        Dim y1 As Integer
        Dim x2 As Integer
        Dim y2 As Integer
        Dim TextW As Integer
        Dim TextH As Integer

        Try
            Call GetScaleWidthHeight(Me, TextW, 67, TextH, 67)

            x1 = 8

            y1 = Toolbar1.Top + Toolbar1.Height + 8
            x2 = TextW - 16
            ' This is a height, not a bottom edge. TextH 300, a toolbar at 0 with height 25 and a
            ' button height of 25 give y1 33 and a grid height of 226.
            y2 = TextH - 16 - y1 - cmdOK.Height
            Call GridControl1.SetBounds(x1, y1, x2, y2)

            y1 = TextH - 8 - cmdCancel.Height
            ' Cancel sits 16 in from the right edge, and OK sits 16 to the left of Cancel.
            x1 = TextW - 16 - cmdCancel.Width
            Call ButtonMove(cmdCancel, x1, y1, -1)

            x1 = cmdCancel.Left - 16 - cmdOK.Width
            Call ButtonMove(cmdOK, x1, y1, -1)

            Call LabelMove(lblUniqueId, 16, TextH - lblUniqueId.Height - 4, -1)


        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub SaveAndExit()
        Try
            ' With no row selected, the form stays open and ReturnValue stays Cancel.
            If XtraGridNothingIsSelected(GridControl1) Then Exit Sub

            ' The ID comes from the focused row's ID column, and 0 is used if it can't be read.
            SelectedId = XtraGridGetCellValueIntegerFromFocusedRow(GridControl1, FIELDNAME_ID, 0)
            SelectedTitle = XtraGridGetCellValueStringFromFocusedRow(GridControl1, FIELDNAME_TITLE)
            Me.ReturnValue = MsgBoxResult.Ok
            Me.Close()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub GridControl1_OnDblClick( _
            ByVal eventSender As System.Object, _
            ByVal eventArgs As System.EventArgs _
            ) Handles GridControl1.DoubleClick
        ' Double clicks are ignored once closing has started.
        If UnloadFlag Then Exit Sub
        If XtraGridDoubleClickOkay(GridControl1) Then
            MeOk()
        End If
    End Sub

    Private Sub AfterNavigate()
        Try

            If FormLoadIpFlag Then Exit Sub

            If XtraGridNothingIsSelected(GridControl1) Then
                lblUniqueId.Text = ""
            Else
                lblUniqueId.Text = "ID: " & XtraGridGetCellValueIntegerFromFocusedRow(GridControl1, FIELDNAME_ID, 0)
            End If

            Dim HasRows As Boolean = Not XtraGridNothingIsSelected(GridControl1)
            ' The View button is enabled only while a row is selected.
            Call TbButtonEnable(Toolbar1, TB(IM.VIEW), HasRows)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub LoadData()
        Try
            Dim N1 As Integer
            Dim RowX As DataRow
            Dim N2 As Integer

            Call XtraGridPopulateBefore(GridControl1, GridDataTable)

            'For display start with 1, first item in data are th
            For N1 = 1 To NItemArray
                With GridDataTable
                    RowX = .NewRow()
                    RowX.Item(FIELDNAME_ID) = ItemArray(0, N1)
                    RowX.Item(FIELDNAME_TITLE) = ItemArray(1, N1)
                    For N2 = 2 To NField - 1
                        RowX.Item(FIELDNAME_OTHER + N2.ToString()) = ItemArray(N2, N1)
                    Next N2
                    .Rows.Add(RowX)
                End With
            Next N1

            Call XtraGridPopulateAfter(GridControl1, GridDataTable)
            Call XtraGridApplyBestFitAllColumns(GridControl1)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub GridInit()
        Try
            Dim ColWidth As Integer
            Dim FieldName As String
            Dim N As Integer

            MeGridInfo = New clsGridDataInformation
            For N = 0 To NField - 1
                If N = 0 Then
                    ' The ID column is still added, with width 0, so the focused row's ID can be
                    ' read and used as the unique key.
                    ColWidth = 0  'always add id column
                Else
                    ColWidth = 66
                End If
                Select Case N
                    Case 0
                        FieldName = FIELDNAME_ID
                    Case 1
                        FieldName = FIELDNAME_TITLE
                    Case Else
                        ' These names must match the ones LoadData writes. For NField 4 the
                        ' columns are ID, Title, Other2 and Other3.
                        FieldName = FIELDNAME_OTHER & N.ToString()
                End Select
                With HeaderInfo(N)
                    Call MeGridInfo.ColumnAdd( _
                      FieldName, _
                      ColWidth, _
                      .GifIndex, _
                      "", _
                      .OptionMask, _
                      .HeaderStr _
                      )
                End With
            Next N

            Call XtraGridInitGridView(GridControl1, "", 65, 3)
            GridDataTable = XtraGridCreateFromGridInfo( _
                GridControl1, _
                MeGridInfo, _
                MainX.GifImageList, _
                FIELDNAME_ID _
                )
            Call XtraGridFontSizePut( _
                GridControl1, _
                RegistryReadSingleWithRange( _
                   REG_FONT_SIZE & ViewWhat, 5, 40, XtraGridFontSizeGet(GridControl1) _
                  ) _
                )
            Call XtraGridSortByColumn( _
                GridControl1, _
                FIELDNAME_TITLE, _
                XtraGridSort.Ascending, _
                True _
                )

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub


    Private Sub ToolbarInitialize()
        Try
            ' -----------------------------------------------------
            Call TbInit(Toolbar1, MasterImageList, TB)
            Call TbAdd(Toolbar1, TB(IM.VIEW), MilViewIcon, "View " & WhatStr)
            Call TbSep(Toolbar1)
            Call TbAdd(Toolbar1, TB(IM.GRID_CUSTOMIZE), 87, "Customize grid")
            Call TbMinimizeWidth(Toolbar1, False)
            'tie the toolbar with the menu right hand popup
            Call MenuSetIcon(mnuPopupView, MilViewIcon)
            mnuPopupView.Text = "View " & WhatStr
            ' -----------------------------------------------------
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Toolbar1_ItemClicked( _
            ByVal eventSender As Object, _
            ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs _
            ) Handles Toolbar1.ItemClicked

        ' The static flag drops clicks that arrive while a view or customise action is still
        ' running.
        Static Dim InHere As Boolean
        Dim Button As Double

        If InHere Then Exit Sub
        InHere = True

        ' Each button's Tag holds its id as text, and Val turns it into a number to compare with
        ' the TB entries.
        Button = Val(eventArgs.ClickedItem.Tag)
        If Button = TB(IM.VIEW) Then
            Call MeView()
        ElseIf Button = TB(IM.GRID_CUSTOMIZE) Then
            Call MeGridCustomize()
        End If

        InHere = False
    End Sub

    Private Sub GridControl1_DoubleClick( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs _
        ) Handles GridControl1.DoubleClick
        If FormLoadIpFlag OrElse UnloadFlag Then Exit Sub
        If XtraGridDoubleClickOkay(GridControl1) Then
            MeOk()
        End If
    End Sub

    Private Sub GridView1_FocusedRowChanged( _
        ByVal sender As Object, _
        ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs _
        ) Handles GridView1.FocusedRowChanged
        Call AfterNavigate()
    End Sub

    Private Sub GridView1_RowCountChanged( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs _
        ) Handles GridView1.RowCountChanged
        Call AfterNavigate()
    End Sub

    Private Sub GridView1_SelectionChanged( _
       ByVal sender As Object, _
       ByVal e As DevExpress.Data.SelectionChangedEventArgs _
        ) Handles GridView1.SelectionChanged
        Call AfterNavigate()
    End Sub

    Private Sub mnuPopupView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupView.Click
        Call MeView()
    End Sub

    Private Sub MeGridCustomize()
        Call XtraGridCustomize(GridControl1, MeGridInfo, "Lookup", OutputFolder)
    End Sub

  
End Class
