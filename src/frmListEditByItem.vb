Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing
Friend Class frmListEditByItem
	Inherits System.Windows.Forms.Form
    Public ListName As String
    Public ModifiedFlag As Boolean = False
    ''' <summary>
    ''' One entry per item handle, at the same index as the list's use-count column. Entry 0 is
    ''' unused.
    ''' </summary>
    Private Structure SaveDataRecord
        Dim ListDbRecIndex As Integer
        Dim CheckedFlag As Boolean ' List membership
        Dim UseCount As Short
        Dim TextStr As String
        Dim LevelStr As String
        Dim LevelIndex As Short ' index into Levels array
        Dim CallType As String
    End Structure
    ''' <summary>
    ''' chkLevel is sized to this, so level checkboxes exist only for indexes 1 to MAX_LEVEL_INDEX.
    ''' </summary>
    Const MAX_LEVEL_INDEX As Short = 100 ' Arbitrary. Not sure if it needs to be this high.
    Private Const CHECK_LEVEL_WIDTH As Short = 64 ' Width in points for each Level checkbox
    Private Const GRID_SAVE_FONT As String = "ListEditByItemSaveFontsize"
    Private DirtyFlag As Boolean = False
    ''' <summary>
    ''' True while several level checkboxes are being set at once, or while the form is loading. It
    ''' stops each CheckStateChanged from rebuilding the grid and stops resizing before the controls
    ''' exist.
    ''' </summary>
    Private InitIpFlag As Boolean = True
    ''' <summary>
    ''' Set while the grid is being repopulated, so double-clicks during that time are ignored.
    ''' </summary>
    Private LoadDataIpFlag As Boolean = False
    ''' <summary>
    ''' Cleared by OK and Cancel so FormClosing does not ask again.
    ''' </summary>
    Private PromptToSaveFlag As Boolean = True

    Private ThisFormFtt As Boolean = True ' First time flag
	Dim SaveData() As SaveDataRecord ' membership and use count
	Private TB(1) As Integer ' Toolbar indexes

    ''' <summary>
    ''' Writes membership and use counts back into the list's use-count column, then the trimmed
    ''' description into the list's first record. An unchecked item is stored as its count plus
    ''' 10000, e.g. count 37 unchecked is saved as 10037. Me_Load decodes this the same way, so both
    ''' places must change together.
    ''' </summary>
    Private Sub MeSave()
        Dim NewUseCount As Short
        Dim NotSetFlag As Boolean
        Try
            MousePointerX.MousePush(Me, True)
            ' This column is indexed by the same handle as SaveData. Index 0 is never written, so
            ' it keeps whatever the database returned.
            Dim UseCountCol() As Short = ListDatabase.UseCountArrayGet(ListName)
            For I As Integer = 1 To SaveData.Length - 1
                With SaveData(I)
                    ' Handles whose item is not in the list get 0, so no hidden or count value is
                    ' kept for them.
                    If .ListDbRecIndex <= 0 Then
                        NewUseCount = 0
                    Else
                        NewUseCount = .UseCount
                        If Not .CheckedFlag Then ' Hide by adding 10000
                            NewUseCount = NewUseCount + 10000
                        End If
                    End If
                    UseCountCol(I) = NewUseCount
                End With
            Next
            ListDatabase.UseCountArrayPut(ListName, UseCountCol)

            Dim FR As LDFROUTX.LdfFirstRecord = ListDatabase.LdfFirstRecordRead(ListName, NotSetFlag)
            ' The description is saved only when the first record could be read; otherwise only
            ' the use counts are written.
            If NotSetFlag = False Then
                FR.Description = Me.txtDescription.Text.Trim
                ListDatabase.LdfFirstRecordWrite(FR)
            End If
            MousePointerX.MousePop(Me)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
	End Sub

    Private Sub chkLevelCheckStateChanged(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs)
        LoadData()
        If Not InitIpFlag Then SetFocusTo(GridControl1)
    End Sub

	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        PromptToSaveFlag = False ' Cancel button promising no save.
        Me.Close()
	End Sub

	Private Sub cmdLevelClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLevelClearAll.Click
        Dim I As Integer
        ' Each CheckBoxSetValue fires chkLevelCheckStateChanged. With the flag set, those calls
        ' skip LoadData, and the grid is rebuilt once afterwards.
        InitIpFlag = True
        For I = 1 To LevelsMaxLevelIndex()
            CheckBoxSetValue(chkLevel(I), False)
        Next
        InitIpFlag = False
        LoadData()
    End Sub

	Private Sub cmdLevelInvertAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLevelInvertAll.Click
        Dim I As Integer
        InitIpFlag = True
        For I = 1 To LevelsMaxLevelIndex()
            CheckBoxSetValue(chkLevel(I), False = CheckBoxIsChecked(chkLevel(I)))
        Next
        InitIpFlag = False
        LoadData()
	End Sub

	Private Sub cmdMainClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMainClearAll.Click
        XtraGridCheckByViewable(GridControl1, GridDataTable, FIELDNAME_CHECKED, EnumSelect.None)
        UpdateSaveData()
    End Sub

    Private Sub cmdMainInvertAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMainInvertAll.Click
        XtraGridCheckByViewable(GridControl1, GridDataTable, FIELDNAME_CHECKED, EnumSelect.Invert)
        UpdateSaveData()
    End Sub

	Private Sub cmdMainSetAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMainSetAll.Click
        XtraGridCheckByViewable(GridControl1, GridDataTable, FIELDNAME_CHECKED, EnumSelect.All)
        UpdateSaveData()
	End Sub

    ''' <summary>
    ''' Copies the checked state of every data row in the view back into SaveData by its ID column.
    ''' This is needed after the bulk set, clear and invert helpers, which change only the grid
    ''' table.
    ''' </summary>
    Private Sub UpdateSaveData()
        Try
            Dim ListGridView As DevExpress.XtraGrid.Views.Grid.GridView = XtraGridViewGetGridView(GridControl1)
            If ListGridView Is Nothing Then Exit Sub
            Dim C As Integer = ListGridView.DataRowCount
            Dim A(C) As String
            With ListGridView
                Dim Handle As Integer
                For I As Integer = 0 To .DataRowCount - 1
                    If .IsValidRowHandle(I) Then
                        Handle = CInt(.GetRowCellValue(I, FIELDNAME_HANDLE))
                        ' Handle 0 never refers to an item, so it is skipped.
                        If Handle > 0 Then SaveData(Handle).CheckedFlag = CBool(.GetRowCellValue(I, FIELDNAME_CHECKED))
                    End If
                Next
            End With
            SetDirtyFlag()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        MeSave()
        ' Tells the caller the list was written.
        Me.ModifiedFlag = True
        ' Cleared before Close so FormClosing does not prompt to save a second time.
        PromptToSaveFlag = False
        Me.Close()
    End Sub

	Private Sub cmdLevelSetAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLevelSetAll.Click
        Dim I As Integer
        InitIpFlag = True
        For I = 1 To LevelsMaxLevelIndex()
            CheckBoxSetValue(chkLevel(I), True)
        Next
        InitIpFlag = False
        LoadData()
    End Sub

	Private Sub cmdUseCountClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUseCountClear.Click
        txtUseCount.Text = "0"
        UpdateUseCountInGrid()
    End Sub

	Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
        Try
            ' The grid gets focus only on the first activation. The item details are refreshed on
            ' every activation.
            If ThisFormFtt Then
                ThisFormFtt = False
                SetFocusTo(GridControl1)
            End If
            AfterNavigate()
            XtraGridSelectedRowMakeVisible(GridControl1)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

	Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim NotSetFlag As Boolean
        Try
            ' Stays True until the grid has been filled at the end of Load, so resize and level
            ' events do nothing before then.
            InitIpFlag = True
            ThisFormFtt = True
            Me.Text = "List - Edit by Item - " & ListDatabase.ListNameAndDescription(ListName)
            Dim Header As LDFROUTX.LdfFirstRecord = ListDatabase.LdfFirstRecordRead(ListName, NotSetFlag)

            Me.txtListName.Text = ListName
            Me.txtDescription.Text = Header.Description

            Me.lblItem.Text = ""
            Me.txtUseCount.Text = ""
            Dim S As String
            ' 9999 is the largest count the user may enter. Counts of 10000 and more would be read
            ' back as hidden items.
            S = Format(9999, "")
            Me.lblMax.Text = "(max=" & S & ")"
            ' Limits typing to the four digits of 9999. KeyPressForceNumericValue uses the same 4.
            txtUseCount.MaxLength = S.Length

            InitializeControlArrays()

            FormSetIcon(Me, 184)

            ButtonSetPicture(cmdMainSetAll, 73, 0)
            ButtonSetPicture(cmdMainClearAll, 75, 0)
            ButtonSetPicture(cmdMainInvertAll, 76, 0)

            ButtonSetPicture(cmdLevelSetAll, 73, 0)
            ButtonSetPicture(cmdLevelClearAll, 75, 0)
            ButtonSetPicture(cmdLevelInvertAll, 76, 0)

            ButtonSetPicture(cmdUseCountClear, 32, 0)

            MenuSetIcon(Me.mnuSetSelected, 73)
            MenuSetIcon(Me.mnuClearSelected, 75)
            MenuSetIcon(Me.mnuInvertSelected, 76)

            SelectAllOnEnterTextBox(txtUseCount)

            ' Warns when the number of levels reaches the size of the chkLevel array.
            If LevelsMaxLevelIndex() >= MAX_LEVEL_INDEX Then
                MsgBox("LevelsMaxLevelIndex() >= " & MAX_LEVEL_INDEX)
            End If
            With Me
                For I As Integer = 1 To LevelsMaxLevelIndex()
                    With chkLevel(I)
                        .Text = LevelIndToLevelStr(I, 0)
                        .Visible = True
                    End With
                Next
                HandlerAddCloseFormOnEscapeOrControlQ(Me)

                ToolbarInitialize()

                GridInit()

                '------------------------------------------
                ' Populate data arrays
                '------------------------------------------
                Dim UseCountArray() As Short = ListDatabase.UseCountArrayGet(ListName)
                ' Sized to match the use-count column, so a handle indexes both the same way.
                ReDim SaveData(UseCountArray.Length - 1) ' SaveData for each Item
                Dim LevelInUse(LevelsMaxLevelIndex()) As Boolean ' whether or not Any Items have that Level
                For I As Integer = 1 To LevelsMaxLevelIndex()
                    LevelInUse(I) = False
                Next
                For I As Short = 1 To CShort(SaveData.Length - 1)
                    With SaveData(I)
                        .UseCount = UseCountArray(I) ' Get UseCount
                        .ListDbRecIndex = ListDatabase.HandleToListDbRecIndex(I)
                        ' Items not in this list keep ListDbRecIndex = -1, and LoadData and MeSave
                        ' then treat them as absent.
                        If .ListDbRecIndex = -1 Then GoTo NextItem ' Item not in List
                        .CheckedFlag = True
                        ' Decodes the stored count. Negative becomes 0. Above 19998 is reported to
                        ' admins and reset to 0. From 10000 up the item is unchecked and the count
                        ' is the value minus 10000, e.g. 10037 becomes unchecked with 37.
                        Select Case .UseCount
                            Case Is < 0
                                .UseCount = 0
                            Case Is > 19998
                                If UserIsAdmin() Then
                                    MsgBox("Unexpected UseCount = " & .UseCount, , "NORLENIA Unexpected Error")
                                End If
                                .UseCount = 0
                            Case Is >= 10000 ' Hide
                                .CheckedFlag = False
                                .UseCount = .UseCount - 10000
                            Case Else
                                ' Normal count
                        End Select
                        Dim Ldr As DatabaseCsdsX.ListDbRecord = DatabaseCsdsX.MasterListData(SaveData(I).ListDbRecIndex)
                        Dim Text As String = Ldr.Text
                        Dim LevelStr As String = Ldr.LevelStr
                        Dim CallType As String = Ldr.CallType
                        .TextStr = Text
                        .LevelStr = LevelStr.Trim
                        .LevelIndex = LevelIndexFromLevelStr(.LevelStr)
                        .CallType = CallType
                        ' A level starts ticked only if at least one checked item uses it.
                        ' Unchecked items at other levels start out filtered from view.
                        If .CheckedFlag Then LevelInUse(.LevelIndex) = True
NextItem:
                    End With
                Next
                '-----------------------------------------------------
                ' Initialize Level checkboxes
                '-----------------------------------------------------
                For I As Integer = 1 To LevelsMaxLevelIndex()
                    CheckBoxSetValue(chkLevel(I), LevelInUse(I))
                Next
                ' Cleared only after all level checkboxes are set, so the grid is filled once here
                ' rather than once per checkbox.
                InitIpFlag = False
                LoadData()
                ' Reset because filling the form is not a user change.
                Me.ModifiedFlag = False
                FormPropertiesRestoreNew(Me, Me.Name, 0)
            End With
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
	End Sub

	Private Sub Me_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        MeResize()
	End Sub

    Private Sub MeResize()
        Try
            ' Skipped during Load, before the level checkboxes and grid are ready.
            If InitIpFlag Then Exit Sub
            Dim SW As Integer
            Dim SH As Integer
            Misc.GetScaleWidthHeight(Me, SW, 484, SH, 266)
            Dim Y As Integer = 102
            ToolbarMove(Toolbar1, 8, Y, -1)
            Dim X As Integer = Toolbar1.Left + Toolbar1.Width + 16
            LabelMove(lblHelp, X, Y, -1)

            Const LeftMargin As Integer = 8
            Const RightMargin As Integer = 8
            Dim Top As Integer = (Toolbar1.Top + Toolbar1.Height) + 8
            Dim GridW As Integer = SW - (LeftMargin + RightMargin)
            ' Whatever height is left after the item line and the levels group box goes to the
            ' grid. The value is clamped so a small window never gives a negative height.
            Dim GridH As Integer = Misc.ZeroOrGreaterInt32(SH - Top - 16 - lblItem.Height - 16 - GroupBoxLevels.Height - 16)
            GridControl1.SetBounds(LeftMargin, Top, GridW, GridH)
            Top = Top + GridH + 8
            LabelMove(Me.lblItemHeader, 16, Top, -1)
            ' The use-count box and its clear button sit against the right edge, with the
            ' use-count labels aligned above and below them.
            X = SW - (16 + Me.txtUseCount.Width + Me.cmdUseCountClear.Width)
            LabelMove(Me.lblUseCountHeader, X, Top, -1)
            TextBoxMove(Me.txtUseCount, X, Top + Me.lblUseCountHeader.Height, -1)
            ButtonMove(Me.cmdUseCountClear, X + Me.txtUseCount.Width, Top + Me.lblUseCountHeader.Height, -1)
            LabelMove(Me.lblMax, X, Me.txtUseCount.Top + Me.txtUseCount.Height, -1)
            X = X - 16
            LabelMove(Me.lblItem, 16, Top + Me.lblItemHeader.Height, (X - 16) - 16 - 8)
            X = Me.lblItem.Left
            Top = Me.lblItem.Top + Me.lblItem.Height + 8
            Dim W As Integer = Me.lblItem.Width
            GroupBoxMove(Me.GroupBoxLevels, X, Top, W)

            ' Buttons on the right
            X = SW - (16 + cmdCancel.Width)
            ButtonMove(cmdCancel, X, SH - 16 - cmdCancel.Height, -1)
            ButtonMove(cmdOK, X, cmdCancel.Top - cmdOK.Height - 8, -1)
            ButtonMove(cmdPrimaryLevels, X, cmdOK.Top - cmdPrimaryLevels.Height - 8, -1)
            PanelMove(Me.PanelMainButtons, LeftMargin + GridW - PanelMainButtons.Width, Y, -1)

            ' Place Level checkboxes verically starting in the upper-left of the Level groupbox.
            Const NUMBER_OF_COLUMNS As Short = 5
            ' The result is calculated here but not read by the placement loop below.
            Dim ColCount As Integer = CInt(((GroupBoxLevels.Width - 24) \ CHECK_LEVEL_WIDTH))
            If ColCount <= 0 Then
                ColCount = 1
            ElseIf ColCount > (LevelsMaxLevelIndex() + (NUMBER_OF_COLUMNS - 1)) / CDbl(NUMBER_OF_COLUMNS) Then
                ColCount = CInt((LevelsMaxLevelIndex() + (NUMBER_OF_COLUMNS - 1)) / CDbl(NUMBER_OF_COLUMNS))
            End If
            Dim J As Integer = 1
            Dim Col As Integer = 1
            Dim I As Integer
            Dim LeftMargin2 As Integer
            Dim TopMargin2 As Integer
            For I = 1 To LevelsMaxLevelIndex()
                With chkLevel(I)
                    ' Checkboxes fill columns top to bottom, NUMBER_OF_COLUMNS to a column, each
                    ' column CHECK_LEVEL_WIDTH wide and each row 20 apart. For example, level 7
                    ' gets J=2 and Col=2, so it is placed at left 88, top 52.
                    If J <= NUMBER_OF_COLUMNS Then
                        LeftMargin2 = 24 + ((Col - 1) * CHECK_LEVEL_WIDTH)
                        TopMargin2 = 32 + ((J - 1) * 20)
                        CheckBoxMove(chkLevel(I), LeftMargin2, TopMargin2)
                        .Visible = True
                    Else
                        .Visible = False
                    End If
                End With
                J = J + 1
                If J > NUMBER_OF_COLUMNS Then
                    J = 1
                    Col = Col + 1
                End If
            Next
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub


	Private Sub Me_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Keeps the user's grid font size for next time. GridInit reads it back, limited to 5 to
        ' 40.
        RegistryWriteSingle(GRID_SAVE_FONT, XtraGridFontSizeGet(GridControl1))

        FormPropertiesSaveNew(Me, Me.Name)
    End Sub

	Private Sub txtUseCount_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtUseCount.TextChanged
        ' The clear button is enabled only when there is a nonzero value to clear.
        cmdUseCountClear.Enabled = (txtUseCount.Text.Length <> 0) And (txtUseCount.Text <> "0")
    End Sub

	Private Sub txtUseCount_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtUseCount.KeyUp
        UpdateUseCountInGrid()
    End Sub

    ''' <summary>
    ''' Copies the typed count into the focused grid row and its SaveData entry. Only values from 0
    ''' to 9999 are taken, because 10000 and up mean hidden when saved.
    ''' </summary>
    Private Sub UpdateUseCountInGrid()
        Try
            Dim UseCount As Integer = ValInt32(txtUseCount.Text)
            If UseCount >= 0 And UseCount < 10000 Then
                If XtraGridNothingIsSelected(GridControl1) Then Exit Sub
                Dim FocusedUniqueId As Integer = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
                clsDataTable.CellPutByUniqueId_Integer(GridDataTable, FocusedUniqueId, FIELDNAME_USE_COUNT, UseCount, 0)
                ' The grid row's unique id is the SaveData handle stored in the ID column.
                If Not InitIpFlag Then SaveData(FocusedUniqueId).UseCount = CShort(UseCount)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The item text and use-count controls are shown only while a row is focused, and they are
    ''' filled from that row.
    ''' </summary>
    Private Sub AfterNavigate()
        Try
            Dim SomethingSelectedFlag As Boolean = Not XtraGridNothingIsSelected(GridControl1)
            If SomethingSelectedFlag Then
                lblItem.Text = Ampersand(XtraGridGetCellValueStringFromFocusedRow(GridControl1, FIELDNAME_TEXT))
                txtUseCount.Text = XtraGridGetCellValueIntegerFromFocusedRow(GridControl1, FIELDNAME_USE_COUNT, 0).ToString
            End If
            lblItemHeader.Visible = SomethingSelectedFlag
            lblItem.Visible = SomethingSelectedFlag
            lblUseCountHeader.Visible = SomethingSelectedFlag
            txtUseCount.Visible = SomethingSelectedFlag
            cmdUseCountClear.Visible = SomethingSelectedFlag
            lblMax.Visible = SomethingSelectedFlag
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from SaveData, showing list items whose level checkbox is ticked. Focus,
    ''' top row and selection are captured first and restored afterwards, so filtering does not move
    ''' the user's place.
    ''' </summary>
    Private Sub LoadData()
        If InitIpFlag Then Exit Sub
        LoadDataIpFlag = True
        Try
            Dim FocusedRowUniqueId As Integer = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
            Dim ViewTopRowIndex As Integer = XtraGridTopRowIndexGet(GridControl1)
            Dim sr As XtraGridSelectRecord = XtraGridGetSelectRecord(GridControl1)
            XtraGridPopulateBefore(GridControl1, GridDataTable)
            For I As Integer = 1 To SaveData.Length - 1
                If SaveData(I).ListDbRecIndex <= 0 Then GoTo NextRow ' If not the List
                ' Items whose level string gave no level index have no checkbox and are never
                ' shown.
                If SaveData(I).LevelIndex <= 0 Then GoTo NextRow
                If Not CheckBoxIsChecked(chkLevel(SaveData(I).LevelIndex)) Then GoTo NextRow
                With GridDataTable
                    Dim NewRowDataTable As DataRow = .NewRow
                    With SaveData(I)
                        NewRowDataTable.Item(FIELDNAME_CHECKED) = .CheckedFlag
                        NewRowDataTable.Item(FIELDNAME_TEXT) = .TextStr
                        NewRowDataTable.Item(FIELDNAME_CALLTYPE) = CallTypeStr(.CallType)
                        NewRowDataTable.Item(FIELDNAME_LEVELIND) = .LevelIndex
                        Dim CW As Integer = ListDatabase.HandleToCoopWeek(I)
                        ' Week and module cells are left empty when there is no value above zero.
                        If CW > 0 Then NewRowDataTable.Item(FIELDNAME_COOP_WEEK) = CW
                        Dim CM As Integer = ListDatabase.HandleToCoopModule(I)
                        If CM > 0 Then NewRowDataTable.Item(FIELDNAME_COOP_MODULE) = CM
                        NewRowDataTable.Item(FIELDNAME_USE_COUNT) = .UseCount
                        ' The handle is stored so every edit path can find the matching SaveData
                        ' entry.
                        NewRowDataTable.Item(FIELDNAME_HANDLE) = I
                    End With
                    .Rows.Add(NewRowDataTable)
                End With
NextRow:
            Next
            XtraGridPopulateAfter(GridControl1, GridDataTable)
            XtraGridTopRowIndexPut(GridControl1, ViewTopRowIndex)
            XtraGridSelectRestore(GridControl1, sr)
            XtraGridSelectByUniqueId(GridControl1, FocusedRowUniqueId, 2)
            XtraGridSelectedRowMakeVisible(GridControl1)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        LoadDataIpFlag = False
    End Sub
#Region "Code behind Form Designer"
    Private Const PREFIX_CHK_LEVEL = "chkLevel"

    ''' <summary>
    ''' Indexes 1 to MAX_LEVEL_INDEX. Index 0 is unused.
    ''' </summary>
    Private chkLevel() As System.Windows.Forms.CheckBox

    Private Sub InitializeControlArrays()
        Dim i As Short
        'Create the control arrays.  In each case add the events the control
        'responds to.  Also set up the default properties for the control.
        'You can tailor the events and properties as needed.
        Try
            Me.SuspendLayout()
            ' All checkboxes are created hidden. Me_Load shows and labels only those up to
            ' LevelsMaxLevelIndex().
            ReDim chkLevel(MAX_LEVEL_INDEX)
            Dim FontL As New Font("Courier New", 9)
            For i = 1 To MAX_LEVEL_INDEX
                Me.chkLevel(i) = New System.Windows.Forms.CheckBox
                With Me.chkLevel(i)
                    .BackColor = System.Drawing.Color.Transparent
                    .Cursor = System.Windows.Forms.Cursors.Default
                    .Font = FontL
                    .ForeColor = System.Drawing.SystemColors.ControlText
                    .Location = New System.Drawing.Point(24, 16)
                    .Name = PREFIX_CHK_LEVEL & CStr(i)
                    .RightToLeft = System.Windows.Forms.RightToLeft.No
                    .Size = New System.Drawing.Size(CHECK_LEVEL_WIDTH, 17)
                    .Text = "ABCD"
                    .UseVisualStyleBackColor = False
                    .Visible = False
                    ' Every checkbox rebuilds the grid when toggled, unless InitIpFlag is set.
                    AddHandler .CheckStateChanged, AddressOf chkLevelCheckStateChanged
                End With
                BlueOrBlackInitCheckBox(chkLevel(i), 1)
                Me.GroupBoxLevels.Controls.Add(Me.chkLevel(i))
            Next
            Me.ResumeLayout()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub txtUseCount_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUseCount.KeyPress
        KeyPressForceNumericValue(e, 4)
    End Sub

    Private MeGridInfo As clsGridDataInformation
    Private Const FIELDNAME_CHECKED As String = "Checked"
    Private Const FIELDNAME_TEXT As String = "Text"
    Private Const FIELDNAME_LEVELIND As String = "Level"
    Private Const FIELDNAME_COOP_WEEK As String = "CoopWeek"
    Private Const FIELDNAME_COOP_MODULE As String = "CoopModule"
    Private Const FIELDNAME_CALLTYPE As String = "Type"
    Private Const FIELDNAME_USE_COUNT As String = "UseCount"
    ''' <summary>
    ''' The item handle. XtraGridCreateFromGridInfo uses this column as the unique id that the edit
    ''' paths look rows up by.
    ''' </summary>
    Private Const FIELDNAME_HANDLE As String = "ID"
    Private GridDataTable As DataTable
	Private Sub GridInit()
        Try
            MeGridInfo = New clsGridDataInformation
            With MeGridInfo
                .ColumnAdd(FIELDNAME_CHECKED, 20, -1, "", 576, " ")
                .ColumnAdd(FIELDNAME_TEXT, 113, -1, "", 2, "")
                .ColumnAdd(FIELDNAME_LEVELIND, 50, -1, "", 1, "")
                .ColumnAdd(FIELDNAME_CALLTYPE, 50, -1, "", 2, "")
                .ColumnAdd(FIELDNAME_USE_COUNT, 50, -1, "", 1, "")
                ' Width 0 keeps the handle column out of the visible layout while it still holds
                ' the id.
                .ColumnAdd(FIELDNAME_HANDLE, 0, -1, "", 1, "")
                .ColumnAdd(FIELDNAME_COOP_WEEK, 50, -1, "", 1, "Coop Week")
                .ColumnAdd(FIELDNAME_COOP_MODULE, 50, -1, "", 1, "Coop Module")
            End With
            XtraGridInitGridView(GridControl1, "", 1603, 1)
            Me.GridDataTable = XtraGridCreateFromGridInfo(GridControl1, MeGridInfo, MainX.GifImageList, FIELDNAME_HANDLE)

            XtraGridSortByColumn(GridControl1, FIELDNAME_TEXT, XtraGridSort.Ascending, True)
            XtraGridFontSizePut(GridControl1, RegistryReadSingleWithRange(GRID_SAVE_FONT, 5, 40, XtraGridFontSizeGet(GridControl1)))

            ' Only the checked column is made editable. Use counts are changed through
            ' txtUseCount.
            XtraGridColumnEditablePut(GridControl1, FIELDNAME_CHECKED, True)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the new check state to the table and SaveData as soon as it changes, not when editing
    ''' ends, so SaveData always matches what is shown.
    ''' </summary>
    Private Sub GridView1_CellValueChanging(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs) Handles GridView1.CellValueChanging
        Try
            Dim FieldName As String = e.Column.FieldName
            Select Case FieldName
                Case FIELDNAME_CHECKED
                    Dim B As Boolean = CBool(e.Value)
                    Dim UniqueId As Integer = XtraGridGetCellValueIntegerByRowHandle(GridControl1, e.RowHandle, FIELDNAME_HANDLE)
                    clsDataTable.CellPutByUniqueId_Boolean(GridDataTable, UniqueId, FIELDNAME_CHECKED, B, 0)
                    SaveData(UniqueId).CheckedFlag = B
            End Select
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub GridView1_CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        Try
            Dim ItemChecked As Boolean = XtraGridGetCellValueBooleanByRowHandle(GridControl1, e.RowHandle, FIELDNAME_CHECKED)
            If ItemChecked Then e.Appearance.Font = FontChangeBold(e.Appearance.Font, True)
            LevelCustomDrawCell(sender, e, FIELDNAME_LEVELIND)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub GridControl1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridControl1.DoubleClick
        Try
            ' Ignores double-clicks while the grid is being rebuilt.
            If LoadDataIpFlag Then Exit Sub
            If XtraGridDoubleClickOkay(GridControl1) Then
                Dim FocusedUniqueId As Integer = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
                ' A unique id of 0 or less means no item row is focused.
                If FocusedUniqueId > 0 Then
                    Dim B As Boolean = XtraGridGetCellValueBooleanFromFocusedRow(GridControl1, FIELDNAME_CHECKED, 0)
                    B = Not B
                    clsDataTable.CellPutByUniqueId_Boolean(GridDataTable, FocusedUniqueId, FIELDNAME_CHECKED, B, 0)
                    SaveData(FocusedUniqueId).CheckedFlag = B
                End If
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Toolbar1_ItemClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        ' A static flag blocks a second click from starting the action again while one is still
        ' running.
        Static IpFlag3917 As Boolean = False
        If IpFlag3917 Then Exit Sub
        IpFlag3917 = True
        Dim TagValue As Double = Val(eventArgs.ClickedItem.Tag)
        Select Case TagValue
            Case Me.TB(IM.GRID_CUSTOMIZE)
                Me.MeGridCustomize()
        End Select
        IpFlag3917 = False
    End Sub

    Private Enum IM
        GRID_CUSTOMIZE
        ''' <summary>
        ''' Used only to size TB; GRID_CUSTOMIZE is its single entry.
        ''' </summary>
        dimension
    End Enum

    Private Sub ToolbarInitialize()
        Try
            TbInit(Toolbar1, MainX.MasterImageList, TB)
            TbAdd(Toolbar1, TB(IM.GRID_CUSTOMIZE), 87, "Customize grid")
            TbMinimizeWidth(Toolbar1, False)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub MeGridCustomize()
        XtraGridCustomize(GridControl1, MeGridInfo, "List - Edit by Item", CSDS1.OutputFolder)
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


    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Asked only when the form closes without OK or Cancel. Cancel keeps the form open,
            ' Yes saves, and any other answer closes without saving.
            If PromptToSaveFlag Then
                Select Case MyMsgBox2X.MyMsgBox2("Save changes to this list?", VB.MsgBoxStyle.AbortRetryIgnore Or VB.MsgBoxStyle.OkCancel Or VB.MsgBoxStyle.Question, _
                                                 "List - " & Me.ListName, _
                                                 MyMsgBox2X.MMB2.ME, _
                                                 16640, 0, 0, "", "", "")
                    Case VB.MsgBoxResult.Cancel
                        e.Cancel = True
                        Exit Sub
                    Case VB.MsgBoxResult.Yes
                        Me.MeSave()
                        Me.ModifiedFlag = True
                End Select
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdPrimaryLevels_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrimaryLevels.Click
        ListSelectPrimaryLevels(Me.ListName)
    End Sub

    Private Sub txtDescription_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescription.TextChanged
        If InitIpFlag Then Exit Sub
        SetDirtyFlag()
        UpdateFormCaption()
    End Sub

    Private Sub UpdateFormCaption()
        Try
            Dim Caption As String = "List - Edit by Item - " & Me.ListName
            If DirtyFlag Then Caption = "* " & Caption
            If Me.txtDescription.Text.Trim.Length > 0 Then Caption = Caption & " - " & Me.txtDescription.Text.Trim
            Text = Caption
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub SetDirtyFlag()
        Dim OldFlag As Boolean = DirtyFlag
        DirtyFlag = True
        ' The caption is refreshed here only when the flag was not set before this call.
        If OldFlag Then Exit Sub
        UpdateFormCaption()
    End Sub

    Private Sub mnuSetSelected_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSetSelected.Click
        XtraGridCheckBySelected(GridControl1, GridDataTable, FIELDNAME_CHECKED, EnumSelect.All)
        UpdateSaveData()
    End Sub

    Private Sub mnuClearSelected_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClearSelected.Click
        XtraGridCheckBySelected(GridControl1, GridDataTable, FIELDNAME_CHECKED, EnumSelect.None)
        UpdateSaveData()
    End Sub

    Private Sub mnuInvertSelected_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuInvertSelected.Click
        XtraGridCheckBySelected(GridControl1, GridDataTable, FIELDNAME_CHECKED, EnumSelect.Invert)
        UpdateSaveData()
    End Sub
#End Region
End Class
