Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Card
Imports DevExpress.XtraGrid.Views.Grid

' Part of module XtraGridRout1X: its types, getting the view, building the grid from a
' clsGridDataInformation, and reading, selecting and focusing rows by their unique id (field "ID").
Partial Module XtraGridRout1X

#Region "Types"
    ''' <summary>Sort direction of a grid column. The values are stored (filter buttons), so keep them.</summary>
    Public Enum XtraGridSort
        None = 0
        Ascending = 1
        Descending = 2
    End Enum

    ''' <summary>Where a column sits: pinned at the left, or with the scrolling columns.</summary>
    Public Enum EnumXtragridBand
        Normal = 0
        FixedLeft = 1
    End Enum

    ''' <summary>
    ''' A grid's selection as saved by XtraGridGetSelectRecord and put back by XtraGridSelectRestore:
    ''' SelectedList ",id,id,", the expanded groups "value:::level@@@...", the focused id and the top row.
    ''' </summary>
    Public Structure XtraGridSelectRecord
        Public SelectedList As String
        Public ExpandedList As String
        Public FocusedId As Integer
        Public TopRowIndex As Integer
    End Structure

    ' Colours of the fixed columns and of the group rows (frmXtraGridColors reads them with "()").
    Public Property ColorGridFixedColumnsBack As System.Drawing.Color
    Public Property ColorGridFixedColumnsFore As System.Drawing.Color
    Public Property ColorGridGroupingBack As System.Drawing.Color
    Public Property ColorGridGroupingFore As System.Drawing.Color

    ''' <summary>Focus rectangle kinds, numbered as the grid's DrawFocusRectStyle (passed by older
    ''' callers as XtraGridInitGridView's view options).</summary>
    Public Enum FocusRectStyle As Short
        NONE = 0
        CELL_FOCUS = 1
        ROW_FOCUS = 2
        ROW_FULL_FOCUS = 3
    End Enum

    ''' <summary>Column kinds for clsGridDataInformation.ColumnAdd (its OptionMask type bits).</summary>
    Public Enum GridCellStyleEnum As Short
        NotSet_Number = 1
        NotSet_String = 2
    End Enum

    ''' <summary>XtraGridInitGridView grid options: All = every XtraGridOptionMask1X bit.</summary>
    Public Enum GridViewOptionsEnum As Short
        All = XtraGridOptionMask1X.GRD_PRF_OPT1_OPV_EXTEND_LAST_COL Or XtraGridOptionMask1X.GRD_PRF_OPT1_OPV_MULTI_SELECT Or _
              XtraGridOptionMask1X.GRD_PRF_OPT1_OPV_DONT_WRAP_LINES Or XtraGridOptionMask1X.GRD_PRF_OPT1_OPV_SHOW_GROUP_PANEL Or _
              XtraGridOptionMask1X.GRD_PRF_OPT1_OPV_EDIT_CHECK_BOXES
    End Enum

    ''' <summary>XtraGridInitGridView view options: ColumnHeader = none of the panels (only the column headers).</summary>
    Public Enum GridColumnAutoSizeMode As Short
        ColumnHeader = 0
    End Enum
#End Region

    ''' <summary>The fallbacks of XtraGridRout1X.vb: the grid's own default font (Tahoma 8.25) for cells
    ''' and preview, the preview in grey text on the window colour.</summary>
    Sub New()
        DEFAULT_PREVIEW_FONTNAME = "Tahoma"
        DEFAULT_PREVIEW_FONTSIZE = 8.25!
        DEFAULT_PREVIEW_FORECOLOR = SystemColors.GrayText
        DEFAULT_PREVIEW_BACKCOLOR = SystemColors.Window
        DefaultFontSize = 8.25!
    End Sub

#Region "View"
    Public Function XtraGridViewGetGridView(ByVal GridControl As GridControl) As GridView
        If GridControl Is Nothing Then Return Nothing
        Return TryCast(GridControl.MainView, GridView)
    End Function

    Public Function XtraGridViewGetColumnView(ByVal GridControl As GridControl) As ColumnView
        If GridControl Is Nothing Then Return Nothing
        Return TryCast(GridControl.MainView, ColumnView)
    End Function

    Public Function XtraGridViewGetCardView(ByVal GridControl As GridControl) As CardView
        If GridControl Is Nothing Then Return Nothing
        Return TryCast(GridControl.MainView, CardView)
    End Function

    Public Function XtraGridIsCardView(ByVal GridControl As GridControl) As Boolean
        Return GridControl IsNot Nothing AndAlso TypeOf GridControl.MainView Is CardView
    End Function

    ''' <summary>A leaf node is a data row or a group row that is not expanded.</summary>
    Public Function RowHandleIsLeafNode(ByVal View As ColumnView, ByVal RowHandle As Integer) As Boolean
        If View Is Nothing OrElse Not View.IsValidRowHandle(RowHandle) Then Return False
        If View.IsGroupRow(RowHandle) Then Return Not View.GetRowExpanded(RowHandle)
        Return Not View.IsFilterRow(RowHandle)
    End Function
#End Region

#Region "Create and initialize"
    ''' <summary>
    ''' Sets up the view of a grid before XtraGridCreateFromGridInfo. OptMask1 holds the
    ''' XtraGridOptionMask1X bits, OptMask2 the XtraGridOptionMask2X bits. With a RegistryPrefix,
    ''' the settings the user saved for this grid replace the passed bits.
    ''' </summary>
    Public Sub XtraGridInitGridView(ByVal GridControl As GridControl, ByVal RegistryPrefix As String, _
                                    ByVal OptMask1 As Short, ByVal OptMask2 As Short)
        Try
            Dim View = XtraGridViewGetGridView(GridControl)
            If View Is Nothing Then Exit Sub

            If Not String.IsNullOrEmpty(RegistryPrefix) Then XtraGridRegistryReadOptionMask(RegistryPrefix, OptMask1, OptMask2)

            With View
                .OptionsSelection.MultiSelect = (OptMask1 And XtraGridOptionMask1X.GRD_PRF_OPT1_OPV_MULTI_SELECT) <> 0
                .OptionsView.ColumnAutoWidth = (OptMask1 And XtraGridOptionMask1X.GRD_PRF_OPT1_OPV_EXTEND_LAST_COL) <> 0
                .OptionsView.ShowGroupPanel = (OptMask1 And XtraGridOptionMask1X.GRD_PRF_OPT1_OPV_SHOW_GROUP_PANEL) <> 0
                ' Only check-box columns are edited in place, and only when asked for.
                .OptionsBehavior.Editable = (OptMask1 And XtraGridOptionMask1X.GRD_PRF_OPT1_OPV_EDIT_CHECK_BOXES) <> 0
                .Appearance.GroupRow.BackColor = ColorGridGroupingBack
                .Appearance.GroupRow.ForeColor = ColorGridGroupingFore

                ' The shared handlers of this module; removed first so a second call adds none twice.
                RemoveHandler .CustomDrawCell, AddressOf HandlerGridViewCustomDrawCell
                RemoveHandler .ColumnFilterChanged, AddressOf HandlerColumnFilterChanged
                RemoveHandler .EndSorting, AddressOf HandlerEndSorting
                RemoveHandler .CustomDrawColumnHeader, AddressOf HandlerGridViewCustomDrawColumnHeader
                RemoveHandler .RowStyle, AddressOf HandlerGridViewRowStyle
                RemoveHandler .CustomDrawFilterPanel, AddressOf HandlerCustomDrawFilterPanel
                AddHandler .CustomDrawCell, AddressOf HandlerGridViewCustomDrawCell
                AddHandler .ColumnFilterChanged, AddressOf HandlerColumnFilterChanged
                AddHandler .EndSorting, AddressOf HandlerEndSorting
                AddHandler .CustomDrawColumnHeader, AddressOf HandlerGridViewCustomDrawColumnHeader
                AddHandler .RowStyle, AddressOf HandlerGridViewRowStyle
                AddHandler .CustomDrawFilterPanel, AddressOf HandlerCustomDrawFilterPanel
            End With

            XtraGridLineWrapEnabledPut(GridControl, (OptMask1 And XtraGridOptionMask1X.GRD_PRF_OPT1_OPV_DONT_WRAP_LINES) = 0)
            XtraGridFindPanelVisiblePut(GridControl, (OptMask2 And XtraGridOptionMask2X.GRD_PRF_OPT2_OPV_SHOW_FIND_PANEL) <> 0)
            XtraGridNavigationPanelVisiblePut(GridControl, (OptMask2 And XtraGridOptionMask2X.GRD_PRF_OPT2_OPV_SHOW_NAVIGATION_PANEL) <> 0)
            XtraGridAutoFilterRowVisiblePut(GridControl, (OptMask2 And XtraGridOptionMask2X.GRD_PRF_OPT2_OPV_SHOW_AUTO_FILTER_ROW) <> 0)
        Catch ex As Exception
            ExceptionMessage(ex, "RegistryPrefix = " & RegistryPrefix)
        End Try
    End Sub

    ''' <summary>
    ''' Makes the grid's columns and an empty table from GridInfo (one column per field, in FieldId
    ''' order), binds the table and returns it. IdFieldName is the table's primary key. A field of
    ''' DefaultWidth 0 is in the table but not shown.
    ''' </summary>
    Public Function XtraGridCreateFromGridInfo(ByVal GridControl As GridControl, ByVal GridInfo As clsGridDataInformation, _
                                               ByVal ImageList As ImageList, ByVal IdFieldName As String) As DataTable
        Dim Table As New DataTable
        Dim FieldInfo As GridDataRecord = Nothing
        Dim I As Integer
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            If View Is Nothing Then Return Table

            View.BeginUpdate()
            Try
                GridControl.DataSource = Nothing
                View.Columns.Clear()
                For FieldId = GridInfo.MinFieldId To GridInfo.MaxFieldId
                    GridInfo.GetValuesFromFieldId(FieldId, FieldInfo, I)
                    If I < 0 Then Continue For
                    With FieldInfo
                        Dim ColumnType As Type
                        Select Case .xftType
                            Case XftTypeEnum.xftInt32 : ColumnType = GetType(Integer)
                            Case XftTypeEnum.xftDate : ColumnType = GetType(Date)
                            Case XftTypeEnum.xftBoolean : ColumnType = GetType(Boolean)
                            Case XftTypeEnum.xftDouble : ColumnType = GetType(Double)
                            Case XftTypeEnum.xftUInt32 : ColumnType = GetType(UInteger)
                            Case XftTypeEnum.xftInt64 : ColumnType = GetType(Long)
                            Case Else : ColumnType = GetType(String)
                        End Select
                        Table.Columns.Add(.FieldName, ColumnType)

                        Dim Column As New GridColumn
                        Column.FieldName = .FieldName
                        Column.Name = "col" & .FieldName
                        Column.Caption = .ColumnCaption
                        Column.Width = .DefaultWidth
                        If .FixedLeftFlag Then
                            Column.Fixed = FixedStyle.Left
                            Column.AppearanceCell.BackColor = ColorGridFixedColumnsBack
                            Column.AppearanceCell.ForeColor = ColorGridFixedColumnsFore
                        End If
                        Select Case .Alignment
                            Case HorizontalAlignment.Right : Column.AppearanceCell.TextOptions.HAlignment = HorzAlignment.Far
                            Case HorizontalAlignment.Center : Column.AppearanceCell.TextOptions.HAlignment = HorzAlignment.Center
                        End Select
                        If .DisplayFormat.Length > 0 Then
                            Column.DisplayFormat.FormatType = If(.xftType = XftTypeEnum.xftDate, FormatType.DateTime, FormatType.Custom)
                            Column.DisplayFormat.FormatString = .DisplayFormat
                        End If
                        Column.OptionsColumn.AllowEdit = (.xftType = XftTypeEnum.xftBoolean)
                        View.Columns.Add(Column)
                        Column.Visible = .DefaultWidth > 0
                    End With
                Next

                If Not String.IsNullOrEmpty(IdFieldName) AndAlso Table.Columns.Contains(IdFieldName) Then
                    Table.PrimaryKey = New DataColumn() {Table.Columns(IdFieldName)}
                End If
                GridControl.DataSource = Table
            Finally
                View.EndUpdate()
            End Try
        Catch ex As Exception
            ExceptionMessage(ex, "IdFieldName = " & IdFieldName)
        End Try
        Return Table
    End Function

    ''' <summary>Lets the user edit the cells of one column (True) or not (False).</summary>
    Public Sub XtraGridColumnEditablePut(ByVal GridControl As GridControl, ByVal FieldName As String, ByVal EditableFlag As Boolean)
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            If View Is Nothing OrElse View.Columns(FieldName) Is Nothing Then Exit Sub
            If EditableFlag Then View.OptionsBehavior.Editable = True
            View.Columns(FieldName).OptionsColumn.AllowEdit = EditableFlag
            View.LayoutChanged()
        Catch ex As Exception
            ExceptionMessage(ex, "FieldName = " & FieldName)
        End Try
    End Sub
#End Region

#Region "Rows and unique ids"
    ''' <summary>The "ID" of a data row; -1 for a group row, an invalid handle or an empty id.</summary>
    Private Function RowUniqueId(ByVal View As ColumnView, ByVal RowHandle As Integer) As Integer
        If View Is Nothing OrElse Not View.IsDataRow(RowHandle) Then Return -1
        Dim Value = View.GetRowCellValue(RowHandle, GLOBAL_FIELDNAME_ID)
        If Value Is Nothing OrElse IsDBNull(Value) Then Return -1
        Return Convert.ToInt32(Value)
    End Function

    ''' <summary>Handle of the data row whose "ID" is UniqueId, or GridControl.InvalidRowHandle.</summary>
    Private Function RowHandleOfUniqueId(ByVal View As ColumnView, ByVal UniqueId As Integer) As Integer
        If View Is Nothing Then Return GridControl.InvalidRowHandle
        Return View.LocateByValue(0, GLOBAL_FIELDNAME_ID, UniqueId)
    End Function

    ''' <summary>The selected data rows (group rows left out) in shown order.</summary>
    Private Function SelectedDataRows(ByVal View As ColumnView) As List(Of Integer)
        If View Is Nothing Then Return New List(Of Integer)
        Return View.GetSelectedRows().Where(Function(H) View.IsDataRow(H)).ToList
    End Function

    Public Function XtraGridDataRowCount(ByVal GridControl As GridControl) As Integer
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            If View IsNot Nothing Then Return View.DataRowCount
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return 0
    End Function

    ''' <summary>Rows of the bound table, whatever the filter shows.</summary>
    Public Function XtraGridDataTableRowCount(ByVal GridControl As GridControl) As Integer
        Try
            Dim Table = TryCast(GridControl.DataSource, DataTable)
            If Table Is Nothing AndAlso TypeOf GridControl.DataSource Is DataView Then Table = CType(GridControl.DataSource, DataView).Table
            If Table IsNot Nothing Then Return Table.Select().Length
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return 0
    End Function

    Public Function XtraGridNothingIsSelected(ByVal GridControl As GridControl) As Boolean
        Try
            Return SelectedDataRows(XtraGridViewGetColumnView(GridControl)).Count = 0
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return True
    End Function

    Public Function XtraGridMultiSelectEnabledGet(ByVal GridControl As GridControl) As Boolean
        Dim View = XtraGridViewGetColumnView(GridControl)
        Return View IsNot Nothing AndAlso View.OptionsSelection.MultiSelect
    End Function

    Public Function XtraGridRowHandleIsSelected(ByVal GridControl As GridControl, ByVal RowHandle As Integer) As Boolean
        Dim View = XtraGridViewGetColumnView(GridControl)
        Return View IsNot Nothing AndAlso View.IsRowSelected(RowHandle)
    End Function

    Public Function XtraGridGetUniqueIdOfFocusedRow(ByVal GridControl As GridControl) As Integer
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            If View IsNot Nothing Then Return RowUniqueId(View, View.FocusedRowHandle)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return -1
    End Function

    ''' <summary>The id when exactly one data row is selected, else -1.</summary>
    Public Function XtraGridGetUniqueIdOfOnlySelectedRow(ByVal GridControl As GridControl) As Integer
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            Dim Rows = SelectedDataRows(View)
            If Rows.Count = 1 Then Return RowUniqueId(View, Rows(0))
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return -1
    End Function

    Public Function XtraGridGetRowHandleOfOnlySelectedRow(ByVal GridControl As GridControl) As Integer
        Try
            Dim Rows = SelectedDataRows(XtraGridViewGetColumnView(GridControl))
            If Rows.Count = 1 Then Return Rows(0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return GridControl.InvalidRowHandle
    End Function

    Public Function XtraGridGetUniqueIdOfFirstSelectedRow(ByVal GridControl As GridControl) As Integer
        Return XtraGridGetUniqueIdOfNthSelectedRow(GridControl, 0)
    End Function

    ''' <summary>The id of the selected data row number N (0 = first), or -1.</summary>
    Public Function XtraGridGetUniqueIdOfNthSelectedRow(ByVal GridControl As GridControl, ByVal N As Integer) As Integer
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            Dim Rows = SelectedDataRows(View)
            If N >= 0 AndAlso N < Rows.Count Then Return RowUniqueId(View, Rows(N))
        Catch ex As Exception
            ExceptionMessage(ex, "N = " & N)
        End Try
        Return -1
    End Function

    Public Function XtraGridGetRowHandleOfLastRow(ByVal GridControl As GridControl) As Integer
        Dim View = XtraGridViewGetColumnView(GridControl)
        If View Is Nothing OrElse View.RowCount = 0 Then Return GridControl.InvalidRowHandle
        Return View.GetVisibleRowHandle(View.RowCount - 1)
    End Function

    ''' <summary>Value of a field as text in a row; "" when the row or value is missing.</summary>
    Private Function CellString(ByVal View As ColumnView, ByVal RowHandle As Integer, ByVal FieldName As String) As String
        If View Is Nothing OrElse Not View.IsDataRow(RowHandle) Then Return String.Empty
        Dim Value = View.GetRowCellValue(RowHandle, FieldName)
        If Value Is Nothing OrElse IsDBNull(Value) Then Return String.Empty
        Return Value.ToString
    End Function

    ''' <summary>Value of a field as an integer in a row; -1 when the row or value is missing.</summary>
    Private Function CellInteger(ByVal View As ColumnView, ByVal RowHandle As Integer, ByVal FieldName As String) As Integer
        If View Is Nothing OrElse Not View.IsDataRow(RowHandle) Then Return -1
        Dim Value = View.GetRowCellValue(RowHandle, FieldName)
        If Value Is Nothing OrElse IsDBNull(Value) Then Return -1
        Return Convert.ToInt32(Val(Value))
    End Function

    Public Function XtraGridGetCellValueStringFromFocusedRow(ByVal GridControl As GridControl, ByVal FieldName As String) As String
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            If View IsNot Nothing Then Return CellString(View, View.FocusedRowHandle, FieldName)
        Catch ex As Exception
            ExceptionMessage(ex, "FieldName = " & FieldName)
        End Try
        Return String.Empty
    End Function

    Public Function XtraGridGetCellValueStringFromFirstSelectedRow(ByVal GridControl As GridControl, ByVal FieldName As String) As String
        Return XtraGridGetCellValueStringFromNthSelectedRow(GridControl, 0, FieldName)
    End Function

    Public Function XtraGridGetCellValueStringFromNthSelectedRow(ByVal GridControl As GridControl, ByVal N As Integer, ByVal FieldName As String) As String
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            Dim Rows = SelectedDataRows(View)
            If N >= 0 AndAlso N < Rows.Count Then Return CellString(View, Rows(N), FieldName)
        Catch ex As Exception
            ExceptionMessage(ex, "FieldName = " & FieldName)
        End Try
        Return String.Empty
    End Function

    Public Function XtraGridGetCellValueIntegerFromFirstSelectedRow(ByVal GridControl As GridControl, ByVal FieldName As String) As Integer
        Return XtraGridGetCellValueIntegerFromNthSelectedRow(GridControl, 0, FieldName)
    End Function

    Public Function XtraGridGetCellValueIntegerFromNthSelectedRow(ByVal GridControl As GridControl, ByVal N As Integer, ByVal FieldName As String) As Integer
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            Dim Rows = SelectedDataRows(View)
            If N >= 0 AndAlso N < Rows.Count Then Return CellInteger(View, Rows(N), FieldName)
        Catch ex As Exception
            ExceptionMessage(ex, "FieldName = " & FieldName)
        End Try
        Return -1
    End Function

    Public Function XtraGridGetCellValueStringByUniqueId(ByVal GridControl As GridControl, ByVal UniqueId As Integer, ByVal FieldName As String) As String
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            Return CellString(View, RowHandleOfUniqueId(View, UniqueId), FieldName)
        Catch ex As Exception
            ExceptionMessage(ex, "FieldName = " & FieldName)
        End Try
        Return String.Empty
    End Function

    Public Function XtraGridGetCellValueIntegerByUniqueId(ByVal GridControl As GridControl, ByVal UniqueId As Integer, ByVal FieldName As String) As Integer
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            Return CellInteger(View, RowHandleOfUniqueId(View, UniqueId), FieldName)
        Catch ex As Exception
            ExceptionMessage(ex, "FieldName = " & FieldName)
        End Try
        Return -1
    End Function

    Public Function XtraGridContainsUniqueId(ByVal GridControl As GridControl, ByVal UniqueId As Integer) As Boolean
        Dim View = XtraGridViewGetColumnView(GridControl)
        Return View IsNot Nothing AndAlso View.IsDataRow(RowHandleOfUniqueId(View, UniqueId))
    End Function

    ''' <summary>Ids of the shown data rows whose field holds Value; slot 0 unused (ids at 1..n).</summary>
    Public Function XtraGridGetArrayUniqueIdByCellValueInteger(ByVal GridControl As GridControl, ByVal FieldName As String, ByVal Value As Integer) As Integer()
        Return ArrayUniqueIdByCellValue(GridControl, FieldName, Value)
    End Function

    Public Function XtraGridGetArrayUniqueIdByCellValueBoolean(ByVal GridControl As GridControl, ByVal FieldName As String, ByVal Value As Boolean) As Integer()
        Return ArrayUniqueIdByCellValue(GridControl, FieldName, Value)
    End Function

    Private Function ArrayUniqueIdByCellValue(ByVal GridControl As GridControl, ByVal FieldName As String, ByVal Value As Object) As Integer()
        Dim Ids As New List(Of Integer) From {0}
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            If View IsNot Nothing Then
                For RowHandle = 0 To View.DataRowCount - 1
                    Dim Cell = View.GetRowCellValue(RowHandle, FieldName)
                    If Cell IsNot Nothing AndAlso Not IsDBNull(Cell) AndAlso Cell.Equals(Convert.ChangeType(Value, Cell.GetType)) Then
                        Ids.Add(RowUniqueId(View, RowHandle))
                    End If
                Next
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "FieldName = " & FieldName)
        End Try
        Return Ids.ToArray
    End Function

    ''' <summary>
    ''' The id to select once the selected rows are deleted: the first shown data row after the
    ''' last selected one, else the last one before the first selected one, else -1.
    ''' </summary>
    Public Function XtraGridUniqueIdAfterDelete(ByVal GridControl As GridControl) As Integer
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            If View Is Nothing Then Return -1
            Dim Selected = SelectedDataRows(View)
            If Selected.Count = 0 AndAlso View.IsDataRow(View.FocusedRowHandle) Then Selected.Add(View.FocusedRowHandle)
            If Selected.Count = 0 Then Return -1
            Dim Positions = Selected.Select(Function(H) View.GetVisibleIndex(H)).Where(Function(P) P >= 0).ToList
            If Positions.Count = 0 Then Return -1
            For P = Positions.Max + 1 To View.RowCount - 1
                Dim H = View.GetVisibleRowHandle(P)
                If View.IsDataRow(H) AndAlso Not View.IsRowSelected(H) Then Return RowUniqueId(View, H)
            Next
            For P = Positions.Min - 1 To 0 Step -1
                Dim H = View.GetVisibleRowHandle(P)
                If View.IsDataRow(H) AndAlso Not View.IsRowSelected(H) Then Return RowUniqueId(View, H)
            Next
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return -1
    End Function
#End Region

#Region "Select and focus"
    ''' <summary>Focuses a row, selects it (alone when ClearFlag) and scrolls it into sight.</summary>
    Private Sub SelectRowHandle(ByVal View As ColumnView, ByVal RowHandle As Integer, ByVal ClearFlag As Boolean)
        With View
            .BeginSelection()
            Try
                If ClearFlag Then .ClearSelection()
                .FocusedRowHandle = RowHandle
                .SelectRow(RowHandle)
            Finally
                .EndSelection()
            End Try
            .MakeRowVisible(RowHandle)
        End With
    End Sub

    ''' <summary>
    ''' Selects and focuses the row whose "ID" is UniqueId. OptionMask bit 1: the other rows are
    ''' unselected first. Bit 2: when no row has the id, the first row is selected instead.
    ''' Returns whether the id was found.
    ''' </summary>
    Public Function XtraGridSelectByUniqueId(ByVal GridControl As GridControl, ByVal UniqueId As Integer, _
                                             Optional ByVal OptionMask As Short = 1) As Boolean
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            If View Is Nothing Then Return False
            Dim RowHandle = RowHandleOfUniqueId(View, UniqueId)
            If View.IsDataRow(RowHandle) Then
                SelectRowHandle(View, RowHandle, (OptionMask And 1) <> 0)
                Return True
            End If
            If (OptionMask And 2) <> 0 Then XtraGridSelectFirstRow(GridControl)
        Catch ex As Exception
            ExceptionMessage(ex, "UniqueId = " & UniqueId)
        End Try
        Return False
    End Function

    ''' <summary>Moves the focus to the row whose "ID" is UniqueId (the selection follows only in
    ''' single-select grids).</summary>
    Public Sub XtraGridSetRowFocusByUniqueId(ByVal GridControl As GridControl, ByVal UniqueId As Integer)
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            If View Is Nothing Then Exit Sub
            Dim RowHandle = RowHandleOfUniqueId(View, UniqueId)
            If Not View.IsDataRow(RowHandle) Then Exit Sub
            View.FocusedRowHandle = RowHandle
            View.MakeRowVisible(RowHandle)
        Catch ex As Exception
            ExceptionMessage(ex, "UniqueId = " & UniqueId)
        End Try
    End Sub

    ''' <summary>
    ''' Selects the rows whose ids are ArrayUniqueId(StartIndex .. EndIndex) (EndIndex -1: to the
    ''' end). OptionMask bit 1: the other rows are unselected first. The first row found gets the focus.
    ''' </summary>
    Public Sub XtraGridSelectByArrayUniqueId(ByVal GridControl As GridControl, ByVal ArrayUniqueId() As Integer, _
                                             ByVal StartIndex As Integer, ByVal OptionMask As Short, ByVal EndIndex As Integer)
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            If View Is Nothing OrElse ArrayUniqueId Is Nothing Then Exit Sub
            If EndIndex < 0 OrElse EndIndex > ArrayUniqueId.Length - 1 Then EndIndex = ArrayUniqueId.Length - 1
            Dim FirstHandle = GridControl.InvalidRowHandle
            With View
                .BeginSelection()
                Try
                    If (OptionMask And 1) <> 0 Then .ClearSelection()
                    For I = Math.Max(StartIndex, 0) To EndIndex
                        Dim RowHandle = RowHandleOfUniqueId(View, ArrayUniqueId(I))
                        If Not .IsDataRow(RowHandle) Then Continue For
                        If FirstHandle = GridControl.InvalidRowHandle Then
                            FirstHandle = RowHandle
                            .FocusedRowHandle = RowHandle
                        End If
                        .SelectRow(RowHandle)
                    Next
                Finally
                    .EndSelection()
                End Try
                If FirstHandle <> GridControl.InvalidRowHandle Then .MakeRowVisible(FirstHandle)
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Selects the first shown row whose field reads Value (case ignored). OptionMask bit 1: the
    ''' other rows are unselected first. Bit 2: when no row matches, the first row is selected.
    ''' </summary>
    Public Sub XtraGridSelectByFieldAndValue(ByVal GridControl As GridControl, ByVal FieldName As String, _
                                             ByVal Value As String, ByVal OptionMask As Short)
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            If View Is Nothing Then Exit Sub
            For P = 0 To View.RowCount - 1
                Dim RowHandle = View.GetVisibleRowHandle(P)
                If View.IsDataRow(RowHandle) AndAlso String.Equals(CellString(View, RowHandle, FieldName), Value, StringComparison.CurrentCultureIgnoreCase) Then
                    SelectRowHandle(View, RowHandle, (OptionMask And 1) <> 0)
                    Exit Sub
                End If
            Next
            If (OptionMask And 2) <> 0 Then XtraGridSelectFirstRow(GridControl)
        Catch ex As Exception
            ExceptionMessage(ex, "FieldName = " & FieldName)
        End Try
    End Sub

    ''' <summary>Selects and focuses a row. OptionMask bit 1: the other rows are unselected first.</summary>
    Public Sub XtraGridSelectByRowHandle(ByVal GridControl As GridControl, ByVal RowHandle As Integer, ByVal OptionMask As Short)
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            If View Is Nothing OrElse Not View.IsValidRowHandle(RowHandle) Then Exit Sub
            SelectRowHandle(View, RowHandle, (OptionMask And 1) <> 0)
        Catch ex As Exception
            ExceptionMessage(ex, "RowHandle = " & RowHandle)
        End Try
    End Sub

    ''' <summary>Makes the focused row the only selected row.</summary>
    Public Sub XtraGridSelectByFocusedRow(ByVal GridControl As GridControl)
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            If View Is Nothing OrElse Not View.IsValidRowHandle(View.FocusedRowHandle) Then Exit Sub
            SelectRowHandle(View, View.FocusedRowHandle, True)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>With nothing selected, selects the focused row, or else the first row.</summary>
    Public Sub XtraGridSelectNodeIfNoneSelected(ByVal GridControl As GridControl)
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            If View Is Nothing OrElse View.SelectedRowsCount > 0 OrElse View.RowCount = 0 Then Exit Sub
            If View.IsValidRowHandle(View.FocusedRowHandle) Then
                SelectRowHandle(View, View.FocusedRowHandle, False)
            Else
                XtraGridSelectFirstRow(GridControl)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub XtraGridSelectFirstRow(ByVal GridControl As GridControl)
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            If View Is Nothing OrElse View.RowCount = 0 Then Exit Sub
            SelectRowHandle(View, View.GetVisibleRowHandle(0), True)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private ReadOnly RandomRow As New Random

    ''' <summary>Selects one data row picked at random.</summary>
    Public Sub XtraGridSelectRandomRow(ByVal GridControl As GridControl)
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            If View Is Nothing OrElse View.DataRowCount = 0 Then Exit Sub
            SelectRowHandle(View, RandomRow.Next(View.DataRowCount), True)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>The selection as XtraGridSelectRestore takes it back.</summary>
    Public Function XtraGridGetSelectRecord(ByVal GridControl As GridControl) As XtraGridSelectRecord
        Dim Rec As New XtraGridSelectRecord With {.SelectedList = ",", .ExpandedList = String.Empty, .FocusedId = -1, .TopRowIndex = 0}
        Try
            Dim View = XtraGridViewGetGridView(GridControl)
            If View Is Nothing Then Return Rec
            With View
                For Each RowHandle In SelectedDataRows(View)
                    Rec.SelectedList &= RowUniqueId(View, RowHandle) & ","
                Next
                Dim Sb As New System.Text.StringBuilder
                For P = 0 To .RowCount - 1
                    Dim RowHandle = .GetVisibleRowHandle(P)
                    If .IsGroupRow(RowHandle) AndAlso .GetRowExpanded(RowHandle) Then
                        Dim Level = .GetRowLevel(RowHandle)
                        Sb.Append(Convert.ToString(.GetRowCellValue(RowHandle, .GroupedColumns(Level))) & EXPANDED_LIST_SUB_DELIMITER & Level & EXPANDED_LIST_DELIMITER)
                    End If
                Next
                Rec.ExpandedList = Sb.ToString
                Rec.FocusedId = RowUniqueId(View, .FocusedRowHandle)
                Rec.TopRowIndex = .TopRowIndex
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return Rec
    End Function

    ''' <summary>
    ''' True when the mouse is on a data row (not a header, group row or empty space), so a
    ''' double-click or a row menu applies to that row.
    ''' </summary>
    Public Function XtraGridDoubleClickOkay(ByVal GridControl As GridControl) As Boolean
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            If View Is Nothing Then Return False
            Dim Hit = View.CalcHitInfo(GridControl.PointToClient(Control.MousePosition))
            Return Hit.InRow AndAlso View.IsDataRow(Hit.RowHandle)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return False
    End Function
#End Region

#Region "Check boxes"
    ''' <summary>Sets the Boolean field of the selected rows (all True, all False, or flipped).</summary>
    Public Sub XtraGridCheckBySelected(ByVal GridControl As GridControl, ByVal Table As DataTable, ByVal FieldName As String, ByVal Mode As EnumSelect)
        Dim View = XtraGridViewGetColumnView(GridControl)
        If View Is Nothing Then Exit Sub
        CheckRows(View, SelectedDataRows(View), FieldName, Mode)
    End Sub

    ''' <summary>Sets the Boolean field of every shown data row (all True, all False, or flipped).</summary>
    Public Sub XtraGridCheckByViewable(ByVal GridControl As GridControl, ByVal Table As DataTable, ByVal FieldName As String, ByVal Mode As EnumSelect)
        Dim View = XtraGridViewGetColumnView(GridControl)
        If View Is Nothing Then Exit Sub
        CheckRows(View, Enumerable.Range(0, View.DataRowCount).ToList, FieldName, Mode)
    End Sub

    Private Sub CheckRows(ByVal View As ColumnView, ByVal RowHandles As List(Of Integer), ByVal FieldName As String, ByVal Mode As EnumSelect)
        Try
            Dim Rows = RowHandles.Select(Function(H) View.GetDataRow(H)).Where(Function(R) R IsNot Nothing).ToList
            View.BeginUpdate()
            Try
                For Each Row In Rows
                    Select Case Mode
                        Case EnumSelect.All : Row(FieldName) = True
                        Case EnumSelect.None : Row(FieldName) = False
                        Case EnumSelect.Invert : Row(FieldName) = Not (Not IsDBNull(Row(FieldName)) AndAlso CBool(Row(FieldName)))
                    End Select
                Next
            Finally
                View.EndUpdate()
            End Try
        Catch ex As Exception
            ExceptionMessage(ex, "FieldName = " & FieldName)
        End Try
    End Sub
#End Region

End Module
