#Region "Option Statements"
Option Strict On
Option Explicit On
#End Region

''' <summary>
''' Modal editor for a single-column lookup table. Before showing it, the caller sets dbs,
''' TableName, IdFieldName, TextFieldName and, optionally, ParentTable and SelectedId.
''' </summary>
Friend Class frmDatesSingleColumnTableModal

#Region "Variables (public)"

    Public dbs As dao.Database

    Public TableName As String
    Public IdFieldName As String
    Public TextFieldName As String

    Public ParentTable As String

    ''' <summary>
    ''' In: if greater than 0, the row to focus on load. Out: the ID selected at close, or -1.
    ''' </summary>
    Public SelectedId As Integer
    Public FormCaption As String = "?FormCaption?"
    Public WhatStr As String = "?what?"
    ''' <summary>
    ''' Set true after any add, rename or delete, so the caller knows to refresh.
    ''' </summary>
    Public ChangesMadeFlag As Boolean

    Public SelectedText As String
    Public OptionMask As Short = 0s

#End Region

#Region "Variables (private)"

    Private Enum IM As Integer
        [NEW] = 0
        EDIT
        DELETE
        LISTING
        GRID_CUSTOMIZE
        dimension
    End Enum
    ''' <summary>
    ''' Holds the toolbar button IDs, indexed by IM. IM.dimension only sizes the array.
    ''' </summary>
    Private TB(IM.dimension) As Integer
    Private Const NEW_NAME As String = "<new>"
    ''' <summary>
    ''' Registry key for the grid layout. It is the same for every table this form edits.
    ''' </summary>
    Private Const GRID_SAVE As String = "Sctm"
    Private ThisFormFtt As Boolean = True

    Private MaxNNoDelete As Integer
    Private NNoDelete As Integer
    Private NoDeleteIdArray() As Integer

    Private LocalRecordSet As dao.Recordset
    Private Structure CountRecord
        Dim Id As Integer
        Dim Count As Integer
    End Structure
    ''' <summary>
    ''' 1-based; element 0 is unused. Holds NCountArray entries.
    ''' </summary>
    Private CountArray() As CountRecord
    Private NCountArray As Integer = 0

    Private Const FIELDNAME_TEXT As String = "Text"
    Private Const FIELDNAME_COUNT As String = "Count"
    Private Const FIELDNAME_ID As String = "ID"
    Private MeGridInfo As clsGridDataInformation
    Private GridDataTable As System.Data.DataTable

#End Region

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
        ' Only the first activation moves focus to the grid; later reactivations keep the user's
        ' focus.
        If ThisFormFtt Then
            ThisFormFtt = False
            SetFocusTo(GridControl1)
        End If
    End Sub

    Private Sub Me_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As System.Windows.Forms.Keys = eventArgs.KeyCode

        Select Case KeyCode
            Case System.Windows.Forms.Keys.Delete
                ' Keyboard shortcuts follow the toolbar button state, so a key cannot delete an
                ' entry that is referenced or not selected.
                If TbButtonIsEnabled(Me.Toolbar1, TB(IM.DELETE)) Then
                    eventArgs.Handled = True
                    MeDelete()
                End If
            Case System.Windows.Forms.Keys.D
                If eventArgs.Control Then
                    If TbButtonIsEnabled(Me.Toolbar1, TB(IM.DELETE)) Then
                        eventArgs.Handled = True
                        MeDelete()
                    End If
                End If
            Case System.Windows.Forms.Keys.E
                If eventArgs.Control Then
                    If TbButtonIsEnabled(Me.Toolbar1, TB(IM.EDIT)) Then
                        eventArgs.Handled = True
                        MeEdit()
                    End If
                End If
            Case System.Windows.Forms.Keys.N
                If eventArgs.Control Then
                    If TbButtonIsEnabled(Me.Toolbar1, TB(IM.[NEW])) Then
                        eventArgs.Handled = True
                        MeNew()
                    End If
                End If
        End Select

    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            ThisFormFtt = True

            ChangesMadeFlag = False

            HandlerAddCloseFormOnEscapeOrControlQ(Me)

            Select Case Me.TableName
                Case "LocationTable"
                    FormSetIcon(Me, Enums.IconSmallEnum.IconSmallLocation)
                Case "GroupTable"
                    FormSetIcon(Me, Enums.IconSmallEnum.IconSmallGroup)
            End Select

            Me.Text = Me.FormCaption

            ButtonSetPicture(Me.cmdClose, Enums.IconEnum.Cancel, 0)
            lblCanNotBeDeleted.Visible = False
            panelBottom.BackColor = System.Drawing.Color.Transparent

            ToolbarInitialize()
            GridInit()

            Dim Sql As String = "SELECT " & IdFieldName & ", " & TextFieldName & " FROM " & TableName
            Dim Flag As Boolean
            LocalRecordSet = RecordsetOpenSql(dbs, Sql, Flag, 0)
            ' A true Flag means the table could not be opened; the dialog closes without loading
            ' anything.
            If (Flag) Then
                Me.Close()
                Exit Sub
            End If

            ' Both lists must be built before LoadData, because LoadData calls GetCount and
            ' AfterNavigate reads the no-delete list.
            MeGetItemsThatCanNotBeDeleted()

            MeGetCounts()

            LoadData()
            If SelectedId > 0 Then
                PositionToId(SelectedId)
            End If

            ' Fixed start size. The Resize handler lays out the controls from it.
            Me.Height = 418
            Me.Width = 380

        Catch ex As System.Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub ToolbarInitialize()
        Try
            TbInit(Me.Toolbar1, MainX.MasterImageList, TB)
            TbAdd(Me.Toolbar1, TB(IM.[NEW]), Enums.IconEnum.NewNote, "New  (Ctrl+N)")
            TbAdd(Me.Toolbar1, TB(IM.EDIT), Enums.IconEnum.Edit, "Edit  (Ctrl+E)")
            TbAdd(Me.Toolbar1, TB(IM.DELETE), Enums.IconEnum.Delete, "Delete  (Ctrl+D)")
            TbSep(Me.Toolbar1)
            TbAdd(Me.Toolbar1, TB(IM.LISTING), Enums.IconEnum.Print, "Export")
            TbSep(Me.Toolbar1)
            TbAdd(Me.Toolbar1, TB(IM.GRID_CUSTOMIZE), Enums.IconEnum.GridCustomize, "Customize grid")
            TbMinimizeWidth(Me.Toolbar1, False)
        Catch ex As System.Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub AfterNavigate()
        Try
            Dim Id As Integer = XtraGridGetUniqueIdOfOnlySelectedRow(Me.GridControl1)
            ' An ID of 0 or less is treated as no selection.
            Dim BSelectedRecord As Boolean = (Id > 0)

            If BSelectedRecord Then
                lblId.Text = "ID:" & CStr(Id)
            Else
                lblId.Text = ""
            End If

            TbButtonEnable(Me.Toolbar1, TB(IM.EDIT), BSelectedRecord)
            TbButtonEnable(Me.Toolbar1, TB(IM.LISTING), BSelectedRecord)

            Dim BCanBeDeleted As Boolean = BSelectedRecord
            If BSelectedRecord Then
                ' The search runs over elements 1 to NNoDelete. A positive index means the ID is
                ' referenced, so the entry must not be deleted.
                Dim Index As Integer = ArraySearchX.IndexOfValueInInt32Array(Id, Me.NoDeleteIdArray, 1, NNoDelete)
                If Index > 0 Then BCanBeDeleted = False
            End If

            TbButtonEnable(Me.Toolbar1, TB(IM.DELETE), BCanBeDeleted)

            ' The warning shows only when a row is selected and that row is referenced.
            lblCanNotBeDeleted.Visible = ((Id > 0) And (Not BCanBeDeleted))

        Catch ex As System.Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Try
            Dim ThisFormWidthInTwips As Integer
            Dim ThisFormHeightInTwips As Integer
            GetScaleWidthHeight(Me, ThisFormWidthInTwips, 266, ThisFormHeightInTwips, 200)

            ToolbarMove(Me.Toolbar1, 8, 8, -1)

            Dim NLeft As Integer = ThisFormWidthInTwips - 8 - cmdClose.Width
            Dim NTop As Integer = 8
            ButtonMove(cmdClose, NLeft, NTop, -1)

            Dim MarginX As Integer = 8
            ' Worked example: with a scale height of 384, a 25-high button and a 17-high panel,
            ' the grid top is 41 and its height is 384-41-17-8 = 318.
            Dim NormalControlsTop As Integer = cmdClose.Height + (2 * 8)
            Dim TestHeight As Integer = ThisFormHeightInTwips - NormalControlsTop - panelBottom.Height - (1 * 8)
            Dim TestWidth As Integer = ThisFormWidthInTwips - (2 * 8)
            GridControl1.SetBounds(MarginX, NormalControlsTop, TestWidth, TestHeight)

            PanelMove(Me.panelBottom, 8, NormalControlsTop + TestHeight + 8, TestWidth)

        Catch ex As System.Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' The layout is saved on every close, whatever the selection is.
            XtraGridRegistryWriteSettings(GridControl1, GRID_SAVE)
            ' After closing, the caller reads SelectedId and SelectedText: -1 and an empty string
            ' when no row is selected.
            Dim Id As Integer = XtraGridGetUniqueIdOfOnlySelectedRow(GridControl1)
            If Id <= 0 Then
                SelectedId = -1
                SelectedText = ""
            Else
                SelectedId = Id
                SelectedText = XtraGridGetCellValueStringByUniqueId(Me.GridControl1, Id, FIELDNAME_TEXT)
            End If
            RecordsetClose(LocalRecordSet)
        Catch ex As System.Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub LoadData()
        Try
            ' The current selection is read before the grid is refilled, so the same entry is
            ' focused again afterwards.
            Dim PositionId As Integer = XtraGridGetUniqueIdOfOnlySelectedRow(GridControl1)

            XtraGridPopulateBefore(GridControl1, GridDataTable)

            With LocalRecordSet
                If .RecordCount > 0 Then
                    .MoveFirst()
                    Do While (Not .EOF)
                        Dim Id As Integer = RsGet_Int32OrNegOne(LocalRecordSet, IdFieldName)
                        With GridDataTable
                            Dim dr As System.Data.DataRow = .NewRow
                            dr.Item(FIELDNAME_TEXT) = RsGet_TextOrEmpty(LocalRecordSet, TextFieldName)
                            dr.Item(FIELDNAME_COUNT) = GetCount(Id)
                            dr.Item(FIELDNAME_ID) = Id

                            .Rows.Add(dr)
                        End With
                        .MoveNext()
                    Loop
                End If
            End With

            XtraGridPopulateAfter(GridControl1, GridDataTable)

            PositionToId(PositionId)

        Catch ex As System.Exception
            ExceptionMessage(ex, "")
        End Try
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

    Private Sub GridControl1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridControl1.DoubleClick
        ' This OptionMask bit stops a double-click from closing the dialog.
        If (OptionMask And Enums.XtraGridX.OMC.NO_DOUBLE_CLICK_OK) <> 0 Then Return

        If XtraGridDoubleClickOkay(Me.GridControl1) Then
            Me.Close()
        End If
    End Sub

    Private Sub Toolbar1_ItemClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        ' Blocks re-entry: a click that arrives while an action's dialog is open is ignored until
        ' that action returns.
        Static ThruFlag As Boolean = False

        If ThruFlag Then Exit Sub
        ThruFlag = True

        ' Tag values are the button IDs that TbAdd stored in TB.
        Select Case Val(eventArgs.ClickedItem.Tag)
            Case TB(IM.[NEW]) : MeNew()
            Case TB(IM.EDIT) : MeEdit()
            Case TB(IM.DELETE) : MeDelete()
            Case TB(IM.LISTING) : MeListing()
            Case TB(IM.GRID_CUSTOMIZE) : MeGridCustomize()
        End Select

        ThruFlag = False
    End Sub

    Private Sub MeDelete()
        Try
            Dim Id As Integer = XtraGridGetUniqueIdOfOnlySelectedRow(GridControl1)
            If Id <= 0 Then Exit Sub

            Dim Temp As Boolean = RecordsetLocateByFieldAndInt32(LocalRecordSet, IdFieldName, Id, 1)
            If (Not Temp) Then Exit Sub

            Dim Text As String = RsGet_TextOrEmpty(LocalRecordSet, TextFieldName) & vbCrLf & vbCrLf & "Delete this record?"
            If Not ConfirmDelete(Text, MyMsgBox2X.MMB2.NONE, 4098, "Record", 0, "") Then Exit Sub

            MousePush(Me, True)
            Try

            ' The record is located again after the confirmation so the recordset's current record
            ' is the one deleted, whatever moved the cursor while the dialog was open.
            Temp = RecordsetLocateByFieldAndInt32(LocalRecordSet, IdFieldName, Id, 1)
            If (Not Temp) Then Exit Sub

            ' The destination row is worked out while the deleted row is still in the grid, so the
            ' selection can move to a neighbour afterwards.
            Dim DestinationId As Integer = XtraGridUniqueIdAfterDelete(Me.GridControl1)

            LocalRecordSet.Delete()

            XtraGridDeleteRowByUniqueId(Me.GridControl1, Id)
            XtraGridSelectByUniqueId(Me.GridControl1, DestinationId, 0)

            Me.ChangesMadeFlag = True

            Finally
                MousePop(Me)
            End Try

            AfterNavigate()

        Catch ex As System.Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeNew()
        Try
            Dim S1 As String = NEW_NAME
            Dim Flag As Boolean

            EditTextOwner(Me, "New " & WhatStr, "Edit " & WhatStr, S1, -1, Flag, EditTextX.EnumEditTextIconIndex.PENCIL, "", 4110)
            If (Flag = False) Then Exit Sub
            ' If the placeholder text comes back unchanged, no record is added.
            If S1 = NEW_NAME Then Exit Sub

            Dim LocalBFail As Boolean
            Dim rs_vb6 As dao.Recordset = RecordsetOpenTable(Me.dbs, TableName, LocalBFail, 0)
            If LocalBFail Then Exit Sub
            With rs_vb6
                Try
                    .AddNew()
                    RsUpdate_Text(rs_vb6, Me.TextFieldName, S1)
                    .Update(, False)
                Catch
                    RecordsetClose(rs_vb6)
                    Throw
                End Try
                ' The new ID is read back from the database after Update and is used to focus the
                ' new row once the grid is reloaded.
                Dim Id As Integer = DbLastAutoIncrementValue(Me.dbs, TableName, IdFieldName)
                RecordsetClose(rs_vb6)
                Me.ChangesMadeFlag = True

                ' Requery so LocalRecordSet holds the new row before LoadData rebuilds the grid
                ' from it.
                RecordSetRequery(Me.LocalRecordSet)

                LoadData()
                PositionToId(Id)
            End With

        Catch ex As System.Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeEdit()
        Try
            Dim Id As Integer = XtraGridGetUniqueIdOfOnlySelectedRow(GridControl1)
            If Id <= 0 Then Exit Sub

            Dim CurrentValue As String = XtraGridGetCellValueStringByUniqueId(Me.GridControl1, Id, FIELDNAME_TEXT)
            Dim S1 As String = CurrentValue

            Dim Flag As Boolean
            EditTextOwner(Me, "Edit " & WhatStr, "Edit " & WhatStr, S1, -1, Flag, EditTextX.EnumEditTextIconIndex.PENCIL, "", 4110)
            If (Flag = False) Then Exit Sub
            ' An unchanged text writes nothing and leaves ChangesMadeFlag as it was.
            If S1 = CurrentValue Then Exit Sub

            Flag = RecordsetLocateByFieldAndInt32(LocalRecordSet, IdFieldName, Id, 1)
            If Not Flag Then Exit Sub

            With LocalRecordSet
                .Edit()
                RsUpdate_Text(LocalRecordSet, Me.TextFieldName, S1)
                .Update(, False)
            End With

            ' Only the grid's data table is changed in place; a rename leaves the usage count as
            ' it was, so no reload is needed.
            clsDataTable.CellPutByUniqueId_String(GridDataTable, Id, FIELDNAME_TEXT, S1, 0)

            ChangesMadeFlag = True

            PositionToId(Id)

        Catch ex As System.Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeListing()
        XtraGridExport2(Me.GridControl1, Me.Text, CSDS1.OutputFolder)
    End Sub

    Private Sub MeGetItemsThatCanNotBeDeleted()
        Try
            NNoDelete = 0
            ' Arrays are 1-based and element 0 is unused. Capacity grows in steps of 100, so 250
            ' referencing IDs leave an upper bound of 300.
            MaxNNoDelete = 100
            ReDim NoDeleteIdArray(MaxNNoDelete)

            ' With no ParentTable, nothing counts as referenced and every entry can be deleted.
            If String.IsNullOrEmpty(ParentTable) Then Exit Sub

            ' DISTINCT lists each referenced ID once. The SQL uses the table and field names
            ' exactly as the caller set them.
            Dim Sql As String = "SELECT DISTINCT " & IdFieldName & " FROM " & ParentTable & " ORDER BY " & IdFieldName

            Dim Flag As Boolean
            Dim rs_vb6 As dao.Recordset = RecordsetOpenSql(Me.dbs, Sql, Flag, 0)
            If Flag Then Exit Sub

            With rs_vb6
                If .RecordCount > 0 Then
                    .MoveFirst()
                    Do While (Not .EOF)
                        NNoDelete = NNoDelete + 1
                        If NNoDelete > MaxNNoDelete Then
                            MaxNNoDelete = MaxNNoDelete + 100
                            ReDim Preserve NoDeleteIdArray(MaxNNoDelete)
                        End If
                        ' A null ID is stored as -1.
                        NoDeleteIdArray(NNoDelete) = RsGet_Int32OrNegOne(rs_vb6, IdFieldName)
                        .MoveNext()
                    Loop
                End If
            End With
            RecordsetClose(rs_vb6)

        Catch ex As System.Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub GridInit()
        Try
            MeGridInfo = New clsGridDataInformation

            With MeGridInfo
                .ColumnAdd(FIELDNAME_TEXT, 133, -1, "", 66, WhatStr)
                .ColumnAdd(FIELDNAME_COUNT, 50, -1, "", 129, "")
                .ColumnAdd(FIELDNAME_ID, 50, -1, "", 129, "")
            End With

            XtraGridInitGridView(Me.GridControl1, GRID_SAVE, 4161, 2)

            GridDataTable = XtraGridCreateFromGridInfo(GridControl1, MeGridInfo, MainX.GifImageList, FIELDNAME_ID)

            XtraGridRegistryReadSettings(GridControl1, GRID_SAVE, FIELDNAME_TEXT, XtraGridRout1X.XtraGridSort.Ascending)
            XtraGridSortByColumn(Me.GridControl1, FIELDNAME_TEXT, XtraGridRout1X.XtraGridSort.Ascending, True)

        Catch ex As System.Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeGridCustomize()
        XtraGridCustomize(GridControl1, MeGridInfo, Me.Text, CSDS1.OutputFolder)
    End Sub

    Private Sub PositionToId(ByVal PassedId As Integer)
        XtraGridSelectByUniqueId(Me.GridControl1, PassedId, 1)
        AfterNavigate()
    End Sub

#Region "Counts"

    Private Sub MeGetCounts()
        Try
            NCountArray = 0

            ' The alias Count must match FIELDNAME_COUNT, which is used below to read the value.
            ' GROUP BY gives one row per referenced ID.
            Dim Sql As String = "SELECT " & IdFieldName & ", COUNT(" & IdFieldName & ") AS Count" & " FROM " & ParentTable & " GROUP BY " & IdFieldName

            Dim Flag As Boolean
            Dim rs_vb6 As dao.Recordset = RecordsetOpenSql(dbs, Sql, Flag, 0)
            If Flag Then Exit Sub

            With rs_vb6
                If .RecordCount > 0 Then
                    NCountArray = .RecordCount
                    ' 1-based, the same as the no-delete array.
                    ReDim CountArray(NCountArray)
                    .MoveFirst()
                    For i As Integer = 1 To NCountArray
                        With CountArray(i)
                            .Id = RsGet_Int32OrNegOne(rs_vb6, IdFieldName)
                            .Count = RsGet_Int32OrNegOne(rs_vb6, FIELDNAME_COUNT)
                        End With
                        .MoveNext()
                    Next
                End If
            End With
            RecordsetClose(rs_vb6)
        Catch ex As System.Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Linear search. IDs that ParentTable does not reference get a count of 0.
    ''' </summary>
    Private Function GetCount(ByVal Id As Integer) As Integer
        For i As Integer = 1 To NCountArray
            If CountArray(i).Id = Id Then
                Return CountArray(i).Count
            End If
        Next
        Return 0
    End Function

#End Region

End Class
