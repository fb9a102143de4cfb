Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

' Part of module XtraGridRout1X: columns (visibility, width, layout saved to the Registry),
' sorting saved and restored, grouping, the find/group/navigation panels, filters and the grid colours.
Partial Module XtraGridRout1X

    ' Registry keys of the grid colours (frmXtraGridColors).
    Private Const REG_COLOR_FIXED_COLUMNS_BACK As String = "XtraGridColorFixedColumnsBack"
    ''' <summary>
    ''' Each grid part has a back key and a fore key. XtraGridColorsRegistryRead and
    ''' XtraGridColorsRegistryWrite handle all eight in the same order, so a new colour needs a key
    ''' here and a line in both.
    ''' </summary>
    Private Const REG_COLOR_FIXED_COLUMNS_FORE As String = "XtraGridColorFixedColumnsFore"
    Private Const REG_COLOR_GROUPING_BACK As String = "XtraGridColorGroupingBack"
    Private Const REG_COLOR_GROUPING_FORE As String = "XtraGridColorGroupingFore"
    Private Const REG_COLOR_AUTO_FILTER_ROW_BACK As String = "XtraGridColorAutoFilterRowBack"
    Private Const REG_COLOR_AUTO_FILTER_ROW_FORE As String = "XtraGridColorAutoFilterRowFore"
    Private Const REG_COLOR_FILTER_PANEL_BACK As String = "XtraGridColorFilterPanelBack"
    Private Const REG_COLOR_FILTER_PANEL_FORE As String = "XtraGridColorFilterPanelFore"

    ' Separators of the column layout and sort strings kept in the Registry:
    ' "FieldName|VisibleIndex|Width|Fixed;..." and "FieldName|SortOrder;...".
    Private Const LAYOUT_ITEM_DELIMITER As Char = ";"c
    ''' <summary>
    ''' Field names are written without escaping, so a saved layout or sort reads back correctly
    ''' only for field names that contain neither ';' nor '|'.
    ''' </summary>
    Private Const LAYOUT_FIELD_DELIMITER As Char = "|"c

#Region "Columns"
    ''' <summary>
    ''' An unknown field name or a missing view gives False instead of an error, so callers can ask
    ''' about columns that a grid may not have.
    ''' </summary>
    Public Function XtraGridColumnIsVisible(ByVal GridControl As GridControl, ByVal FieldName As String) As Boolean
        Dim View = XtraGridViewGetColumnView(GridControl)
        Return View IsNot Nothing AndAlso View.Columns(FieldName) IsNot Nothing AndAlso View.Columns(FieldName).Visible
    End Function

    Public Sub XtraGridColumnVisiblePut(ByVal GridControl As GridControl, ByVal FieldName As String, ByVal VisibleFlag As Boolean)
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            ' A field name the view does not have is ignored, and nothing is reported.
            If View Is Nothing OrElse View.Columns(FieldName) Is Nothing Then Exit Sub
            View.Columns(FieldName).Visible = VisibleFlag
        Catch ex As Exception
            ExceptionMessage(ex, "FieldName = " & FieldName)
        End Try
    End Sub

    ''' <summary>Width of a column; 0 when it is hidden or missing.</summary>
    Public Function XtraGridColumnWidthGet(ByVal GridControl As GridControl, ByVal FieldName As String) As Integer
        Dim View = XtraGridViewGetColumnView(GridControl)
        ' A hidden column keeps its Width but reports 0 here. If that 0 is passed to
        ' XtraGridColumnsRestore2, the column is hidden again, because a width of 0 or less hides
        ' it there.
        If View Is Nothing OrElse View.Columns(FieldName) Is Nothing OrElse Not View.Columns(FieldName).Visible Then Return 0
        Return View.Columns(FieldName).Width
    End Function

    Public Sub XtraGridColumnWidthPut(ByVal GridControl As GridControl, ByVal FieldName As String, ByVal Width As Integer)
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            If View Is Nothing OrElse View.Columns(FieldName) Is Nothing Then Exit Sub
            ' Only the width changes; a hidden column stays hidden.
            View.Columns(FieldName).Width = Width
        Catch ex As Exception
            ExceptionMessage(ex, "FieldName = " & FieldName)
        End Try
    End Sub

    ''' <summary>
    ''' Lays the columns out from arrays indexed alike: FieldNames, the band (fixed left or not),
    ''' the position (shown order, lowest first) and the width (0 or less hides the column).
    ''' Entries without a field name are skipped. OptionMask is not used.
    ''' </summary>
    Public Sub XtraGridColumnsRestore2(ByVal GridControl As GridControl, ByVal FieldNames() As String, _
                                       ByVal Bands() As EnumXtragridBand, ByVal Positions() As Integer, _
                                       ByVal Widths() As Integer, ByVal OptionMask As Short)
        ' Bands, Positions and Widths are read at each index of FieldNames, so each must be at
        ' least as long as FieldNames.
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            If View Is Nothing Then Exit Sub
            ' Holds only the columns to show, each paired with its requested position, so they can
            ' be ordered after the loop.
            Dim Order As New List(Of KeyValuePair(Of Integer, GridColumn))
            ' BeginUpdate holds the redraw until every column is set. The EndUpdate in Finally
            ' runs even when a lookup throws, so the view is never left locked.
            View.BeginUpdate()
            Try
                For I = 0 To FieldNames.Length - 1
                    If String.IsNullOrEmpty(FieldNames(I)) Then Continue For
                    Dim Column = View.Columns(FieldNames(I))
                    If Column Is Nothing Then Continue For
                    ' The band is set before the visibility check, so even a column that ends up
                    ' hidden keeps its fixed-left state.
                    Column.Fixed = If(Bands(I) = EnumXtragridBand.FixedLeft, FixedStyle.Left, FixedStyle.None)
                    If Widths(I) > 0 Then
                        Column.Width = Widths(I)
                        Order.Add(New KeyValuePair(Of Integer, GridColumn)(Positions(I), Column))
                    Else
                        Column.Visible = False
                    End If
                Next
                ' The requested positions are only ranks. Sorting them and numbering from 0 closes
                ' gaps: positions 5, 2 and 9 give VisibleIndex 1, 0 and 2. OrderBy is stable, so
                ' equal positions keep their array order.
                Dim Index = 0
                For Each Item In Order.OrderBy(Function(K) K.Key)
                    Item.Value.VisibleIndex = Index
                    Index += 1
                Next
            Finally
                View.EndUpdate()
            End Try
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Saves each column's place, width and band under RegistryStr.</summary>
    Public Sub XtraGridInternalColumnsSave(ByVal RegistryStr As String, ByVal GridControl As GridControl)
        ' Every column is written, the hidden ones too, with the VisibleIndex the view reports for
        ' them.
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            If View Is Nothing Then Exit Sub
            Dim Items As New List(Of String)
            For Each Column As GridColumn In View.Columns
                ' One item per column, for example "Name|0|120|1" for a fixed column shown first
                ' that is 120 wide. The last field is 1 for fixed left and 0 otherwise.
                Items.Add(Column.FieldName & LAYOUT_FIELD_DELIMITER & Column.VisibleIndex & LAYOUT_FIELD_DELIMITER & _
                          Column.Width & LAYOUT_FIELD_DELIMITER & If(Column.Fixed = FixedStyle.Left, 1, 0))
            Next
            ' Items are joined with ';', for example "Name|0|120|1;Date|-1|80|0".
            RegistryWriteString(RegistryStr, String.Join(LAYOUT_ITEM_DELIMITER, Items))
        Catch ex As Exception
            ExceptionMessage(ex, "RegistryStr = " & RegistryStr)
        End Try
    End Sub

    ''' <summary>Puts back the layout XtraGridInternalColumnsSave wrote; columns not named keep theirs.</summary>
    Public Sub XtraGridInternalColumnsRestore(ByVal RegistryStr As String, ByVal GridControl As GridControl)
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            If View Is Nothing Then Exit Sub
            ' With nothing saved, the layout is left exactly as designed.
            Dim Saved As String = RegistryReadString(RegistryStr, String.Empty)
            If Saved.Length = 0 Then Exit Sub
            Dim Order As New List(Of KeyValuePair(Of Integer, GridColumn))
            View.BeginUpdate()
            Try
                For Each Item In Saved.Split(LAYOUT_ITEM_DELIMITER)
                    Dim Parts = Item.Split(LAYOUT_FIELD_DELIMITER)
                    ' An item with fewer than four fields, such as an empty one, is skipped.
                    If Parts.Length < 4 Then Continue For
                    Dim Column = View.Columns(Parts(0))
                    If Column Is Nothing Then Continue For
                    ' The width is put back even for a column that the next lines hide, so its
                    ' width is kept for when it is shown again.
                    Column.Width = NetMisc.ValInt32(Parts(2))
                    Column.Fixed = If(Parts(3) = "1", FixedStyle.Left, FixedStyle.None)
                    Dim Position = NetMisc.ValInt32(Parts(1))
                    ' A negative saved position, as in "Date|-1|80|0", hides the column. Any other
                    ' position ranks it among the columns shown.
                    If Position >= 0 Then Order.Add(New KeyValuePair(Of Integer, GridColumn)(Position, Column)) Else Column.Visible = False
                Next
                ' Saved positions are renumbered from 0 in rank order, the same way
                ' XtraGridColumnsRestore2 does it.
                Dim Index = 0
                For Each Item In Order.OrderBy(Function(K) K.Key)
                    Item.Value.VisibleIndex = Index
                    Index += 1
                Next
            Finally
                View.EndUpdate()
            End Try
        Catch ex As Exception
            ExceptionMessage(ex, "RegistryStr = " & RegistryStr)
        End Try
    End Sub

    Public Sub XtraGridApplyBestFitAllColumns(ByVal GridControl As GridControl)
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            ' BestFitColumns sizes each column to its content.
            If View IsNot Nothing Then View.BestFitColumns()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Columns share out the grid's width (True) or keep their own widths and scroll.</summary>
    Public Sub XtraGridSpanAvailableWidthPut(ByVal GridControl As GridControl, ByVal SpanFlag As Boolean)
        ' The options below belong to the grid view, so nothing is done when no grid view is
        ' found.
        Dim View = XtraGridViewGetGridView(GridControl)
        If View Is Nothing Then Exit Sub
        View.OptionsView.ColumnAutoWidth = SpanFlag
        ' LayoutChanged makes the view lay out and redraw with the new option.
        View.LayoutChanged()
    End Sub

    Public Function XtraGridSpanAvailableWidthGet(ByVal GridControl As GridControl) As Boolean
        Dim View = XtraGridViewGetGridView(GridControl)
        Return View IsNot Nothing AndAlso View.OptionsView.ColumnAutoWidth
    End Function

    ''' <summary>Long cell texts wrap onto more lines and rows grow to fit (True), or stay one line.</summary>
    Public Sub XtraGridLineWrapEnabledPut(ByVal GridControl As GridControl, ByVal WrapFlag As Boolean)
        Dim View = XtraGridViewGetGridView(GridControl)
        If View Is Nothing Then Exit Sub
        ' Wrapping takes both settings: the row appearance wraps the text, and RowAutoHeight lets
        ' each row grow to the wrapped lines.
        View.OptionsView.RowAutoHeight = WrapFlag
        View.Appearance.Row.TextOptions.WordWrap = If(WrapFlag, WordWrap.Wrap, WordWrap.NoWrap)
        View.LayoutChanged()
    End Sub

    Public Function XtraGridLineWrapEnabledGet(ByVal GridControl As GridControl) As Boolean
        Dim View = XtraGridViewGetGridView(GridControl)
        ' Reads RowAutoHeight alone, one of the two settings that XtraGridLineWrapEnabledPut
        ' changes together.
        Return View IsNot Nothing AndAlso View.OptionsView.RowAutoHeight
    End Function

    ''' <summary>Shows the selected and focused rows in the row colours (False), or highlighted (True).</summary>
    Public Sub XtraGridRowSelectionVisiblePut(ByVal GridControl As GridControl, ByVal VisibleFlag As Boolean)
        Dim View = XtraGridViewGetGridView(GridControl)
        If View Is Nothing Then Exit Sub
        With View
            .OptionsSelection.EnableAppearanceFocusedRow = VisibleFlag
            .OptionsSelection.EnableAppearanceFocusedCell = VisibleFlag
            .OptionsSelection.EnableAppearanceHideSelection = VisibleFlag
            ' With False, the focus rectangle around the focused row is dropped as well.
            .FocusRectStyle = If(VisibleFlag, DrawFocusRectStyle.RowFocus, DrawFocusRectStyle.None)
            .LayoutChanged()
        End With
    End Sub

    ''' <summary>No selection or focus is drawn (a grid that only shows a table).</summary>
    Public Sub XtraGridSelectionStyleNone(ByVal GridControl As GridControl)
        ' The same as XtraGridRowSelectionVisiblePut with False.
        XtraGridRowSelectionVisiblePut(GridControl, False)
    End Sub
#End Region

#Region "Sort"
    ''' <summary>Saves the sorted columns and their orders under RegistryStr.</summary>
    Public Sub XtraGridSortSave(ByVal RegistryStr As String, ByVal GridControl As GridControl)
        Try
            Dim View = XtraGridViewGetGridView(GridControl)
            If View Is Nothing Then Exit Sub
            Dim Items As New List(Of String)
            ' SortedColumns also holds the grouped columns. Those are skipped, so the saved text
            ' holds only the plain sort and no grouping.
            For Each Column As GridColumn In View.SortedColumns
                If Column.GroupIndex >= 0 Then Continue For
                ' Each item is the field name and the XtraGridSort value as an integer, in sort
                ' priority order, joined with ';'.
                Items.Add(Column.FieldName & LAYOUT_FIELD_DELIMITER & _
                          CInt(If(Column.SortOrder = ColumnSortOrder.Descending, XtraGridSort.Descending, XtraGridSort.Ascending)))
            Next
            ' With no plain sort, an empty string is written, and XtraGridSortRestore then falls
            ' back to its default.
            RegistryWriteString(RegistryStr, String.Join(LAYOUT_ITEM_DELIMITER, Items))
        Catch ex As Exception
            ExceptionMessage(ex, "RegistryStr = " & RegistryStr)
        End Try
    End Sub

    ''' <summary>
    ''' Sorts as XtraGridSortSave saved under RegistryStr; with nothing saved (or a saved column now
    ''' missing), by DefaultSortFieldName in DefaultSortOrder.
    ''' </summary>
    Public Sub XtraGridSortRestore(ByVal RegistryStr As String, ByVal GridControl As GridControl, _
                                   ByVal DefaultSortFieldName As String, ByVal DefaultSortOrder As XtraGridSort)
        Try
            Dim View = XtraGridViewGetGridView(GridControl)
            If View Is Nothing Then Exit Sub
            Dim Saved As String = RegistryReadString(RegistryStr, String.Empty)
            ' RemoveEmptyEntries turns an empty saved string into zero items.
            Dim Items = Saved.Split(New Char() {LAYOUT_ITEM_DELIMITER}, StringSplitOptions.RemoveEmptyEntries)
            ' Every saved field must still exist. If one is missing, for example a column that was
            ' removed, the whole saved sort is dropped rather than applied in part.
            Dim Usable = Items.Count(Function(S) View.Columns(S.Split(LAYOUT_FIELD_DELIMITER)(0)) IsNot Nothing) = Items.Length
            If Items.Length = 0 OrElse Not Usable Then
                XtraGridSortByColumn(GridControl, DefaultSortFieldName, DefaultSortOrder, True)
                Exit Sub
            End If
            With View
                ' Between BeginSort and EndSort the rows are re-sorted once. The EndSort in
                ' Finally runs even when a step throws.
                .BeginSort()
                Try
                    ' Clearing first unsorts any columns that are sorted now but not saved.
                    .ClearSorting()
                    ' Sort orders are set in the saved order, so the first saved field is the
                    ' first sort key.
                    For Each Item In Items
                        Dim Parts = Item.Split(LAYOUT_FIELD_DELIMITER)
                        ' A missing order field means Ascending; any value other than Descending
                        ' also sorts ascending.
                        Dim Order = If(Parts.Length > 1, CType(NetMisc.ValInt32(Parts(1)), XtraGridSort), XtraGridSort.Ascending)
                        .Columns(Parts(0)).SortOrder = If(Order = XtraGridSort.Descending, ColumnSortOrder.Descending, ColumnSortOrder.Ascending)
                    Next
                Finally
                    .EndSort()
                End Try
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "RegistryStr = " & RegistryStr)
        End Try
    End Sub
#End Region

#Region "Groups"
    Public Function XtraGridIsGrouped(ByVal GridControl As GridControl) As Boolean
        Dim View = XtraGridViewGetGridView(GridControl)
        ' XtraGridGroupButtonsResize shows its expand and collapse buttons only while this is
        ' True.
        Return View IsNot Nothing AndAlso View.GroupedColumns.Count > 0
    End Function

    ''' <summary>Groups the rows by one field (and by it alone).</summary>
    Public Sub XtraGridGroupByFieldName(ByVal GridControl As GridControl, ByVal FieldName As String)
        Try
            Dim View = XtraGridViewGetGridView(GridControl)
            ' An unknown field leaves the current grouping as it is.
            If View Is Nothing OrElse View.Columns(FieldName) Is Nothing Then Exit Sub
            View.BeginSort()
            Try
                ' Clearing first makes FieldName the one grouping; GroupIndex 0 then groups by it.
                View.ClearGrouping()
                View.Columns(FieldName).GroupIndex = 0
            Finally
                View.EndSort()
            End Try
        Catch ex As Exception
            ExceptionMessage(ex, "FieldName = " & FieldName)
        End Try
    End Sub

    ''' <summary>The first grouping: its GroupIndex and field name (-1 and "" when not grouped).</summary>
    Public Sub XtraGridGroupGet(ByVal GridControl As GridControl, ByRef GroupIndex As Integer, ByRef GroupByStr As String)
        ' The not-grouped results are set first, so every early exit returns -1 and "".
        GroupIndex = -1
        GroupByStr = String.Empty
        Dim View = XtraGridViewGetGridView(GridControl)
        If View Is Nothing OrElse View.GroupedColumns.Count = 0 Then Exit Sub
        ' GroupedColumns(0) is the outermost grouping; any further levels are not reported.
        GroupIndex = View.GroupedColumns(0).GroupIndex
        GroupByStr = View.GroupedColumns(0).FieldName
    End Sub

    Public Sub XtraGridGroupClear(ByVal GridControl As GridControl)
        Try
            Dim View = XtraGridViewGetGridView(GridControl)
            ' Only the grouping is removed; the sorts of the columns stay.
            If View IsNot Nothing Then View.ClearGrouping()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub XtraGridGroupsExpandAll(ByVal GridControl As GridControl)
        Try
            Dim View = XtraGridViewGetGridView(GridControl)
            ' Opens every group row, nested levels included, so all data rows show.
            If View IsNot Nothing Then View.ExpandAllGroups()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub XtraGridGroupsCollapseAll(ByVal GridControl As GridControl)
        Try
            Dim View = XtraGridViewGetGridView(GridControl)
            ' Closes every group row, so only the group rows show.
            If View IsNot Nothing Then View.CollapseAllGroups()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
#End Region

#Region "Panels"
    Public Sub XtraGridFindPanelVisiblePut(ByVal GridControl As GridControl, ByVal VisibleFlag As Boolean)
        Dim View = XtraGridViewGetColumnView(GridControl)
        If View Is Nothing Then Exit Sub
        ' AlwaysVisible is set along with the panel so the two agree. ShowFindPanel or
        ' HideFindPanel then makes the change at once.
        View.OptionsFind.AlwaysVisible = VisibleFlag
        If VisibleFlag Then View.ShowFindPanel() Else View.HideFindPanel()
    End Sub

    Public Function XtraGridFindPanelIsVisible(ByVal GridControl As GridControl) As Boolean
        Dim View = XtraGridViewGetColumnView(GridControl)
        ' Reports the panel as it is now, whether it was opened here or by the user.
        Return View IsNot Nothing AndAlso View.IsFindPanelVisible
    End Function

    ''' <summary>Milliseconds between the last key typed in the find panel and the filtering.</summary>
    Public Sub XtraGridFindPanelSetDelay(ByVal GridControl As GridControl, ByVal DelayMs As Integer)
        Dim View = XtraGridViewGetColumnView(GridControl)
        ' For example, 500 filters the rows half a second after the last key press.
        If View IsNot Nothing Then View.OptionsFind.FindDelay = DelayMs
    End Sub

    Public Sub XtraGridFindPanelSetFocus(ByVal GridControl As GridControl)
        Dim View = XtraGridViewGetColumnView(GridControl)
        ' Puts the keyboard focus in the find panel's text box.
        If View IsNot Nothing Then View.FindPanelFocus()
    End Sub

    ''' <summary>
    ''' True when the active control of Form is the grid's find panel text box: a text box inside
    ''' the GridControl but not inside its rows (where a cell editor would be).
    ''' </summary>
    Public Function XtraGridFindPanelHasFocus(ByVal Form As Form, ByVal GridControl As GridControl) As Boolean
        If Form Is Nothing OrElse GridControl Is Nothing Then Return False
        Dim Active As Control = Form.ActiveControl
        ' ActiveControl of a form can be a container that has its own ActiveControl. The loop goes
        ' down that chain and stops at the GridControl or at the innermost control.
        While TypeOf Active Is ContainerControl AndAlso CType(Active, ContainerControl).ActiveControl IsNot Nothing AndAlso Not TypeOf Active Is GridControl
            Active = CType(Active, ContainerControl).ActiveControl
        End While
        ' From Form to UserControl to GridControl, the find text box is the GridControl's own
        ' ActiveControl.
        If TypeOf Active Is GridControl Then Active = CType(Active, GridControl).ActiveControl
        If Not TypeOf Active Is TextBox Then Return False
        Dim Parent As Control = Active.Parent
        While Parent IsNot Nothing AndAlso Parent IsNot GridControl
            ' A text box found under a DataGridView on the way up does not count as the find
            ' panel.
            If TypeOf Parent Is DataGridView Then Return False
            Parent = Parent.Parent
        End While
        ' True only when the walk up from the text box reaches this GridControl; a text box
        ' elsewhere on the form gives False.
        Return Parent Is GridControl
    End Function

    Public Function XtraGridFindPanelTextGet(ByVal GridControl As GridControl) As String
        Dim View = XtraGridViewGetColumnView(GridControl)
        If View Is Nothing Then Return String.Empty
        ' The text that now filters the rows; empty when there is no find filter.
        Return View.FindFilterText
    End Function

    ''' <summary>Puts the text in the find panel and filters the rows by it.</summary>
    Public Sub XtraGridFindPanelTextPut(ByVal GridControl As GridControl, ByVal FindText As String)
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            If View Is Nothing Then Exit Sub
            ' The panel is shown first, so the user sees the text that filters the rows.
            View.ShowFindPanel()
            View.ApplyFindFilter(FindText)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub XtraGridGroupPanelVisiblePut(ByVal GridControl As GridControl, ByVal VisibleFlag As Boolean)
        Dim View = XtraGridViewGetGridView(GridControl)
        If View Is Nothing Then Exit Sub
        ' The group panel is where column headers can be dragged to group by them.
        View.OptionsView.ShowGroupPanel = VisibleFlag
        View.LayoutChanged()
    End Sub

    Public Function XtraGridGroupPanelIsVisible(ByVal GridControl As GridControl) As Boolean
        Dim View = XtraGridViewGetGridView(GridControl)
        Return View IsNot Nothing AndAlso View.OptionsView.ShowGroupPanel
    End Function

    Public Sub XtraGridNavigationPanelVisiblePut(ByVal GridControl As GridControl, ByVal VisibleFlag As Boolean)
        ' The navigator belongs to the GridControl itself, so no view is needed.
        If GridControl IsNot Nothing Then GridControl.UseEmbeddedNavigator = VisibleFlag
    End Sub

    Public Function XtraGridNavigationPanelIsVisible(ByVal GridControl As GridControl) As Boolean
        Return GridControl IsNot Nothing AndAlso GridControl.UseEmbeddedNavigator
    End Function

    Public Sub XtraGridAutoFilterRowVisiblePut(ByVal GridControl As GridControl, ByVal VisibleFlag As Boolean)
        Dim View = XtraGridViewGetGridView(GridControl)
        If View Is Nothing Then Exit Sub
        ' The auto filter row lets the user type a filter under each column header.
        View.OptionsView.ShowAutoFilterRow = VisibleFlag
        View.LayoutChanged()
    End Sub

    Public Function XtraGridAutoFilterRowIsVisible(ByVal GridControl As GridControl) As Boolean
        Dim View = XtraGridViewGetGridView(GridControl)
        Return View IsNot Nothing AndAlso View.OptionsView.ShowAutoFilterRow
    End Function
#End Region

#Region "Filters"
    Public Function XtraGridIsFiltered(ByVal GridControl As GridControl) As Boolean
        Dim View = XtraGridViewGetColumnView(GridControl)
        ' A column filter and a find text each count, so False needs both to be empty.
        Return View IsNot Nothing AndAlso (View.ActiveFilterString.Length > 0 OrElse View.FindFilterText.Length > 0)
    End Function

    ''' <summary>Clears the column filters, and the find panel's text too when ClearFindFlag.</summary>
    Public Sub XtraGridFiltersClear(ByVal GridControl As GridControl, ByVal ClearFindFlag As Boolean)
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            If View Is Nothing Then Exit Sub
            ' Removes the column filter criteria only. The find text is a separate filter and is
            ' cleared on the next line.
            View.ActiveFilter.Clear()
            ' Applying an empty text removes the find filter.
            If ClearFindFlag Then View.ApplyFindFilter(String.Empty)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Lets the user edit the filter as text in the grid's criteria language.</summary>
    Public Sub XtraGridFilterEditorShow(ByVal GridControl As GridControl)
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            If View Is Nothing Then Exit Sub
            ' Lists the visible columns as hints in the criteria syntax, for example "[Name],
            ' [Date]".
            Dim Fields = String.Join(", ", View.Columns.Cast(Of GridColumn).Where(Function(C) C.Visible).Select(Function(C) "[" & C.FieldName & "]"))
            Dim NewFilter As String = InputBox("Filter, for example [Field] = 'text' And Contains([Field], 'part')" & vbCrLf & vbCrLf & Fields, _
                                               "Filter Editor", View.ActiveFilterString)
            ' Unchanged text leaves the filter alone, so OK without edits does not apply it again.
            If NewFilter = View.ActiveFilterString Then Exit Sub
            View.ActiveFilterString = NewFilter
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Shows the active filter in a label under the grid's caption, or hides the label.</summary>
    Public Sub XtraGridColumnFilterChanged(ByVal GridControl As GridControl, ByVal FilterLabel As Label)
        Try
            Dim View = XtraGridViewGetColumnView(GridControl)
            If View Is Nothing OrElse FilterLabel Is Nothing Then Exit Sub
            ' FilterPanelText is the filter as the grid's filter panel would show it; it is empty
            ' when there is no filter, and the label is then hidden.
            FilterLabel.Text = View.FilterPanelText
            FilterLabel.Visible = FilterLabel.Text.Length > 0
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
#End Region

#Region "Colours"
    ''' <summary>Reads the grid colours from the Registry (defaults where none is saved).</summary>
    Public Sub XtraGridColorsRegistryRead()
        Try
            ' Each colour falls back to a system colour when nothing is saved under its key. These
            ' are the same defaults that XtraGridColorsSetDefault sets.
            ColorGridFixedColumnsBack = RegistryReadColor(REG_COLOR_FIXED_COLUMNS_BACK, SystemColors.Control)
            ColorGridFixedColumnsFore = RegistryReadColor(REG_COLOR_FIXED_COLUMNS_FORE, SystemColors.ControlText)
            ColorGridGroupingBack = RegistryReadColor(REG_COLOR_GROUPING_BACK, SystemColors.Control)
            ColorGridGroupingFore = RegistryReadColor(REG_COLOR_GROUPING_FORE, SystemColors.ControlText)
            ColorGridAutoFilterRowBack = RegistryReadColor(REG_COLOR_AUTO_FILTER_ROW_BACK, SystemColors.Info)
            ColorGridAutoFilterRowFore = RegistryReadColor(REG_COLOR_AUTO_FILTER_ROW_FORE, SystemColors.InfoText)
            ColorGridFilterPanelBack = RegistryReadColor(REG_COLOR_FILTER_PANEL_BACK, SystemColors.Info)
            ColorGridFilterPanelFore = RegistryReadColor(REG_COLOR_FILTER_PANEL_FORE, SystemColors.InfoText)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub XtraGridColorsRegistryWrite()
        Try
            ' Writes the shared colour variables, so any change made by XtraGridColorDialog is
            ' kept only once this runs.
            RegistryWriteColor(REG_COLOR_FIXED_COLUMNS_BACK, ColorGridFixedColumnsBack)
            RegistryWriteColor(REG_COLOR_FIXED_COLUMNS_FORE, ColorGridFixedColumnsFore)
            RegistryWriteColor(REG_COLOR_GROUPING_BACK, ColorGridGroupingBack)
            RegistryWriteColor(REG_COLOR_GROUPING_FORE, ColorGridGroupingFore)
            RegistryWriteColor(REG_COLOR_AUTO_FILTER_ROW_BACK, ColorGridAutoFilterRowBack)
            RegistryWriteColor(REG_COLOR_AUTO_FILTER_ROW_FORE, ColorGridAutoFilterRowFore)
            RegistryWriteColor(REG_COLOR_FILTER_PANEL_BACK, ColorGridFilterPanelBack)
            RegistryWriteColor(REG_COLOR_FILTER_PANEL_FORE, ColorGridFilterPanelFore)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub XtraGridColorsSetDefault()
        ' Only the shared variables change. Nothing is written to the Registry and no grid
        ' repaints until XtraGridColorsRegistryWrite and XtraGridColorsUpdateAllWindows run.
        ColorGridFixedColumnsBack = SystemColors.Control
        ColorGridFixedColumnsFore = SystemColors.ControlText
        ColorGridGroupingBack = SystemColors.Control
        ColorGridGroupingFore = SystemColors.ControlText
        ColorGridAutoFilterRowBack = SystemColors.Info
        ColorGridAutoFilterRowFore = SystemColors.InfoText
        ColorGridFilterPanelBack = SystemColors.Info
        ColorGridFilterPanelFore = SystemColors.InfoText
    End Sub

    ''' <summary>Lets the user pick one of the grid colours.</summary>
    Public Sub XtraGridColorDialog(ByVal ColorToChange As XgColor)
        Try
            Using Dialog As New ColorDialog
                Select Case ColorToChange
                    ' The dialog opens on the current colour of the part chosen.
                    Case XgColor.FixedColumnsBack : Dialog.Color = ColorGridFixedColumnsBack
                    Case XgColor.FixedColumnsFore : Dialog.Color = ColorGridFixedColumnsFore
                    Case XgColor.GroupingBack : Dialog.Color = ColorGridGroupingBack
                    Case XgColor.GroupingFore : Dialog.Color = ColorGridGroupingFore
                    Case XgColor.AutoFilterRowBack : Dialog.Color = ColorGridAutoFilterRowBack
                    Case XgColor.AutoFilterRowFore : Dialog.Color = ColorGridAutoFilterRowFore
                    Case XgColor.FilterPanelBack : Dialog.Color = ColorGridFilterPanelBack
                    Case XgColor.FilterPanelFore : Dialog.Color = ColorGridFilterPanelFore
                End Select
                ' FullOpen opens the dialog with its custom colour section showing.
                Dialog.FullOpen = True
                ' Cancel leaves every colour as it was.
                If Dialog.ShowDialog() <> DialogResult.OK Then Exit Sub
                Select Case ColorToChange
                    ' Only the shared variable changes; open grids take the new colour through
                    ' XtraGridColorsUpdateAllWindows.
                    Case XgColor.FixedColumnsBack : ColorGridFixedColumnsBack = Dialog.Color
                    Case XgColor.FixedColumnsFore : ColorGridFixedColumnsFore = Dialog.Color
                    Case XgColor.GroupingBack : ColorGridGroupingBack = Dialog.Color
                    Case XgColor.GroupingFore : ColorGridGroupingFore = Dialog.Color
                    Case XgColor.AutoFilterRowBack : ColorGridAutoFilterRowBack = Dialog.Color
                    Case XgColor.AutoFilterRowFore : ColorGridAutoFilterRowFore = Dialog.Color
                    Case XgColor.FilterPanelBack : ColorGridFilterPanelBack = Dialog.Color
                    Case XgColor.FilterPanelFore : ColorGridFilterPanelFore = Dialog.Color
                End Select
            End Using
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Gives every grid of every open window the current grid colours.</summary>
    Public Sub XtraGridColorsUpdateAllWindows()
        Try
            ' Application.OpenForms holds only this program's open forms.
            For Each OpenForm As Form In Application.OpenForms
                ColorsUpdateControls(OpenForm.Controls)
            Next
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub ColorsUpdateControls(ByVal Controls As Control.ControlCollection)
        For Each Ctl As Control In Controls
            ' Containers that are not grids are searched through their children at any depth; a
            ' grid's own child controls are not searched.
            Dim Grid = TryCast(Ctl, GridControl)
            If Grid Is Nothing Then
                ColorsUpdateControls(Ctl.Controls)
                Continue For
            End If
            Dim View = XtraGridViewGetColumnView(Grid)
            If View Is Nothing Then Continue For
            ' Only group rows and fixed-left cells are coloured here. The auto filter row and
            ' filter panel colours are read and written but not applied in this routine.
            View.Appearance.GroupRow.BackColor = ColorGridGroupingBack
            View.Appearance.GroupRow.ForeColor = ColorGridGroupingFore
            For Each Column As GridColumn In View.Columns
                ' Columns that are not fixed left keep their cell colours.
                If Column.Fixed <> FixedStyle.Left Then Continue For
                Column.AppearanceCell.BackColor = ColorGridFixedColumnsBack
                Column.AppearanceCell.ForeColor = ColorGridFixedColumnsFore
            Next
            View.LayoutChanged()
            ' Invalidate(True) repaints the grid and its child controls.
            Grid.Invalidate(True)
        Next
    End Sub
#End Region

End Module
