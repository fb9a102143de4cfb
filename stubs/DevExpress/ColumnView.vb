' Stands in for DevExpress.XtraGrid.Views.Base.ColumnView (DevExpress XtraGrid, not to be had
' here): the rows of the data source (a DataTable or DataView) as the view shows them.
' Data rows get handles 0, 1, ... in shown order (after filter, find text, grouping and sorting);
' group rows get -1, -2, ...; GridControl.InvalidRowHandle means no row. The view keeps the focused
' row, the selection (multi-select or not), the sorted, grouped and shown columns, the active filter
' and the find text, raises the events the real view raises, and shows it all through its
' GridControl's DataGridView (virtual mode; group rows show their text in the first column).
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraGrid.Views.Base

    Public Class ColumnView
        Inherits BaseView

        Private Const INVALID As Integer = GridControl.InvalidRowHandle

        Friend Class GroupNode
            Public Handle, Level, FirstData, DataCount As Integer
            Public Column As GridColumn
            Public Value As Object
            Public Parent As GroupNode
            Public Key As String
            Public ReadOnly Children As New List(Of Integer)
        End Class

        Private mTable As DataTable
        Private mDv As DataView
        Private mBaseFilter As String = ""
        Private ReadOnly mRows As New List(Of DataRow)
        Private ReadOnly mRowIndex As New Dictionary(Of DataRow, Integer)
        Private ReadOnly mGroups As New List(Of GroupNode)
        Private ReadOnly mVisible As New List(Of Integer)
        Private ReadOnly mVisPos As New Dictionary(Of Integer, Integer)
        Private ReadOnly mExpanded As New HashSet(Of String)
        Private ReadOnly mSelRows As New HashSet(Of DataRow)
        Private ReadOnly mSelGroups As New HashSet(Of String)
        Private mFocused As Integer = INVALID
        Private mFocusedRow As DataRow
        Private mFocusedGroupKey As String
        Private mFocusedColumn As GridColumn
        Private mFilter As String = ""
        Private mFilterEnabled As Boolean = True
        Private mFind As String = ""
        Private mSortLock, mSelLock As Integer
        Private mSortPending, mSelPending, mSyncing, mInPush, mAttached, mInRefresh As Boolean
        Private mBoldFont As Font
        Private mPreviewHeight As Integer
        Private mLayoutKey As String = ""
        Private mLastDataCount As Integer = -1

        Public Sub New()
            Columns = New GridColumnCollection(Me)
            ActiveFilter = New ViewFilter(Me)
        End Sub

        ' ---------------------------------------------------------------- public settings
        Public ReadOnly Property Columns As GridColumnCollection
        Public ReadOnly Property ActiveFilter As ViewFilter
        Public ReadOnly Property Appearance As New GridViewAppearances
        Public ReadOnly Property OptionsView As New GridOptionsView
        Public ReadOnly Property OptionsSelection As New GridOptionsSelection
        Public ReadOnly Property OptionsCustomization As New GridOptionsCustomization
        Public ReadOnly Property OptionsBehavior As New ColumnViewOptionsBehavior
        Public ReadOnly Property OptionsFind As New ColumnViewOptionsFind
        Public ReadOnly Property OptionsMenu As New GridOptionsMenu
        Public ReadOnly Property OptionsPrint As New GridOptionsPrint
        Public Property FocusRectStyle As DrawFocusRectStyle = DrawFocusRectStyle.CellFocus
        Public Property PreviewFieldName As String = ""
        Public Property PreviewIndent As Integer = -1
        Public Property RowHeight As Integer = -1
        Public Property ColumnPanelRowHeight As Integer = -1
        Public Property ViewCaptionHeight As Integer = -1
        Public Property GroupFormat As String = "{0}: {1}"

        ' ---------------------------------------------------------------- events
        Public Event FocusedRowChanged As FocusedRowChangedEventHandler
        Public Event SelectionChanged As SelectionChangedEventHandler
        Public Event RowCountChanged As EventHandler
        Public Event ColumnFilterChanged As EventHandler
        Public Event StartSorting As EventHandler
        Public Event EndSorting As EventHandler
        Public Event FocusedColumnChanged As EventHandler
        Public Event CustomDrawCell(ByVal sender As Object, ByVal e As RowCellCustomDrawEventArgs)
        Public Event CustomDrawGroupRow(ByVal sender As Object, ByVal e As RowObjectCustomDrawEventArgs)
        Public Event CustomDrawColumnHeader(ByVal sender As Object, ByVal e As ColumnHeaderCustomDrawEventArgs)
        Public Event CustomDrawFilterPanel(ByVal sender As Object, ByVal e As CustomDrawObjectEventArgs)
        Public Event GroupLevelStyle(ByVal sender As Object, ByVal e As GroupLevelStyleEventArgs)
        Public Event RowStyle(ByVal sender As Object, ByVal e As RowStyleEventArgs)
        Public Event CellValueChanging(ByVal sender As Object, ByVal e As CellValueChangedEventArgs)
        Public Event CellValueChanged(ByVal sender As Object, ByVal e As CellValueChangedEventArgs)
        Public Event ShowFilterPopupListBox(ByVal sender As Object, ByVal e As FilterPopupListBoxEventArgs)
        Public Event Click As EventHandler
        Public Event DoubleClick As EventHandler
        Public Event KeyDown As KeyEventHandler
        Public Event KeyUp As KeyEventHandler
        Public Event KeyPress As KeyPressEventHandler
        Public Event MouseDown As MouseEventHandler
        Public Event MouseUp As MouseEventHandler
        Public Event MouseMove As MouseEventHandler
        Public Event GotFocus As EventHandler
        Public Event LostFocus As EventHandler

        Friend Sub RaiseRowStyle(ByVal e As RowStyleEventArgs)
            RaiseEvent RowStyle(Me, e)
        End Sub
        Friend Sub RaiseCustomDrawFilterPanel(ByVal e As CustomDrawObjectEventArgs)
            RaiseEvent CustomDrawFilterPanel(Me, e)
        End Sub

        ' ---------------------------------------------------------------- data source
        Friend Overrides Sub SetDataSource(ByVal source As Object)
            If mDv IsNot Nothing Then RemoveHandler mDv.ListChanged, AddressOf DataListChanged
            mTable = Nothing : mDv = Nothing : mBaseFilter = ""
            If TypeOf source Is DataTable Then
                mTable = CType(source, DataTable)
            ElseIf TypeOf source Is DataView Then
                ' A DataView source only passes on its RowFilter text, copied once into a new
                ' DataView over the same table. The source view's Sort and RowStateFilter are not
                ' used, and later changes to its RowFilter are not followed. DevExpress binds to
                ' the given DataView itself and lists its rows in that view's order.
                mTable = CType(source, DataView).Table : mBaseFilter = If(CType(source, DataView).RowFilter, "")
            ElseIf TypeOf source Is DataSet AndAlso CType(source, DataSet).Tables.Count > 0 Then
                mTable = CType(source, DataSet).Tables(0)
            End If
            If mTable IsNot Nothing Then
                mDv = New DataView(mTable)
                AddHandler mDv.ListChanged, AddressOf DataListChanged
                If Columns.Count = 0 AndAlso OptionsBehavior.AutoPopulateColumns Then PopulateColumns()
            End If
            mFocusedRow = Nothing : mFocusedGroupKey = Nothing : mFocused = INVALID
            RefreshData()
        End Sub

        ''' <summary>Makes a shown column for each field of the data source.</summary>
        Public Sub PopulateColumns()
            If mTable Is Nothing Then Return
            BeginUpdate()
            Columns.Clear()
            For Each dc As DataColumn In mTable.Columns
                Dim c As New GridColumn With {.FieldName = dc.ColumnName, .Name = "col" & dc.ColumnName}
                If dc.Caption <> dc.ColumnName Then c.Caption = dc.Caption
                Columns.Add(c)
                c.Visible = True
            Next
            EndUpdate()
        End Sub

        Friend Function BoundColumn(ByVal fieldName As String) As DataColumn
            If mTable Is Nothing OrElse String.IsNullOrEmpty(fieldName) OrElse Not mTable.Columns.Contains(fieldName) Then Return Nothing
            Return mTable.Columns(fieldName)
        End Function

        Private Sub DataListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)
            If mInRefresh Then Return
            If mInPush Then mDirty = True : Return
            Dim plain = mFilter = "" AndAlso mFind = "" AndAlso SortedColumns.Count = 0
            If e.ListChangedType = ListChangedType.ItemChanged AndAlso plain Then
                Invalidate()
            ElseIf e.ListChangedType = ListChangedType.ItemAdded AndAlso plain AndAlso mLock = 0 AndAlso e.NewIndex = mRows.Count AndAlso
                    mDv.RowFilter = mBaseFilter AndAlso mBaseFilter = "" Then
                ' a row added at the end of an unsorted, unfiltered view: append it alone
                Dim r = mDv(e.NewIndex).Row
                mRowIndex(r) = mRows.Count : mRows.Add(r)
                mVisPos(mRows.Count - 1) = mVisible.Count : mVisible.Add(mRows.Count - 1)
                Dim g = Dgv
                If g IsNot Nothing Then
                    mSyncing = True
                    Try
                        If g.Columns.Count > 0 Then g.RowCount = mVisible.Count
                    Finally
                        mSyncing = False
                    End Try
                End If
                If mFocused = INVALID Then
                    SetFocusedCore(0, False)
                    SyncFocusToGrid()
                End If
                mLastDataCount = mRows.Count
                RaiseEvent RowCountChanged(Me, EventArgs.Empty)
            Else
                RefreshData()
            End If
        End Sub

        Public ReadOnly Property DataSource As Object
            Get
                Return If(GridControl Is Nothing, Nothing, GridControl.DataSource)
            End Get
        End Property

        ' ---------------------------------------------------------------- row model
        Public Overrides Sub RefreshData()
            If mLock > 0 Then mDirty = True : Return
            mDirty = False
            If mInRefresh Then Return
            mInRefresh = True
            Try
                RefreshRows()
            Finally
                mInRefresh = False
            End Try
        End Sub

        Private Sub RefreshRows()
            Dim prevFocus = mFocused, prevRow = mFocusedRow
            Dim prevVis = If(mVisPos.ContainsKey(mFocused), mVisPos(mFocused), 0)
            Dim prevSel = SelectionKey()
            mRows.Clear() : mRowIndex.Clear() : mGroups.Clear() : mVisible.Clear() : mVisPos.Clear()
            If mDv IsNot Nothing Then
                Dim s = SortString()
                Try
                    If mDv.Sort <> s Then mDv.Sort = s
                Catch ex As Exception
                    mDv.Sort = ""
                End Try
                Dim f = CombineFilter(mBaseFilter, If(mFilterEnabled, CriteriaToRowFilter(mFilter), ""))
                Try
                    If mDv.RowFilter <> f Then mDv.RowFilter = f
                Catch ex As Exception
                    mDv.RowFilter = mBaseFilter
                End Try
                ' Find text is split only at spaces, and each word is matched as a plain substring
                ' of the cell text. Quotes and column prefixes such as "Name:", which the
                ' DevExpress find panel reads as search syntax, are searched for literally here.
                Dim words = mFind.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                For Each drv As DataRowView In mDv
                    If words.Length = 0 OrElse FindMatch(drv.Row, words) Then
                        mRowIndex(drv.Row) = mRows.Count : mRows.Add(drv.Row)
                    End If
                Next
            End If
            BuildGroups()
            ' selection: drop rows no longer shown
            mSelRows.RemoveWhere(Function(r) Not mRowIndex.ContainsKey(r))
            Dim keys As New HashSet(Of String)(From g In mGroups Select g.Key)
            mSelGroups.RemoveWhere(Function(k) Not keys.Contains(k))
            ' focus: the same row if still there, else the row now at the same place
            Dim nf = INVALID
            If mFocusedRow IsNot Nothing AndAlso mRowIndex.ContainsKey(mFocusedRow) Then
                nf = mRowIndex(mFocusedRow)
            ElseIf mFocusedGroupKey IsNot Nothing AndAlso keys.Contains(mFocusedGroupKey) Then
                nf = mGroups.First(Function(g) g.Key = mFocusedGroupKey).Handle
            ElseIf mVisible.Count > 0 Then
                nf = mVisible(Math.Min(Math.Max(prevVis, 0), mVisible.Count - 1))
            End If
            mFocused = nf : RememberFocus()
            If Not OptionsSelection.MultiSelect Then SelectOnlyFocused()
            UpdateDisplay()
            If mFocused <> prevFocus OrElse Not Object.ReferenceEquals(prevRow, mFocusedRow) Then RaiseEvent FocusedRowChanged(Me, New FocusedRowChangedEventArgs(prevFocus, mFocused))
            If mLastDataCount <> mRows.Count Then
                mLastDataCount = mRows.Count
                RaiseEvent RowCountChanged(Me, EventArgs.Empty)
            End If
            If SelectionKey() <> prevSel Then OnSelectionChanged(CollectionChangeAction.Refresh, INVALID)
        End Sub

        Private Function SelectionKey() As String
            Return String.Join(",", From h In GetSelectedRows() Select CStr(h)) & "|" & mSelRows.Count
        End Function

        Private Sub RememberFocus()
            mFocusedRow = Nothing : mFocusedGroupKey = Nothing
            If mFocused >= 0 AndAlso mFocused < mRows.Count Then mFocusedRow = mRows(mFocused)
            Dim g = Group(mFocused)
            If g IsNot Nothing Then mFocusedGroupKey = g.Key
        End Sub

        Private Function SortString() As String
            Dim parts As New List(Of String)
            For Each c In SortedColumns
                If BoundColumn(c.FieldName) Is Nothing Then Continue For
                parts.Add("[" & c.FieldName.Replace("]", "\]") & "]" & If(c.SortOrder = ColumnSortOrder.Descending, " DESC", " ASC"))
            Next
            Return String.Join(", ", parts)
        End Function

        Private Shared Function CombineFilter(ByVal a As String, ByVal b As String) As String
            If a = "" Then Return b
            If b = "" Then Return a
            Return "(" & a & ") AND (" & b & ")"
        End Function

        ''' <summary>The view's criteria language in DataView.RowFilter terms (Contains/StartsWith/EndsWith
        ''' become LIKE, Between becomes two comparisons, #date# stays).</summary>
        Friend Shared Function CriteriaToRowFilter(ByVal criteria As String) As String
            If String.IsNullOrEmpty(criteria) Then Return ""
            Dim s = criteria
            ' Only Contains, StartsWith, EndsWith, Between and IsNullOrEmpty on a bracketed column
            ' are rewritten; all other criteria text goes to DataView.RowFilter unchanged. A
            ' function RowFilter does not know makes the assignment throw, and the catch then
            ' drops the whole active filter. The match is not literal, unlike in DevExpress,
            ' because * and % are LIKE wildcards in RowFilter. For example, Contains([Code], '5%')
            ' becomes [Code] LIKE '%5%%' and so also matches 51 or 5x.
            s = Regex.Replace(s, "Contains\(\s*(\[[^\]]+\])\s*,\s*'((?:[^']|'')*)'\s*\)", "$1 LIKE '%$2%'", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "StartsWith\(\s*(\[[^\]]+\])\s*,\s*'((?:[^']|'')*)'\s*\)", "$1 LIKE '$2%'", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "EndsWith\(\s*(\[[^\]]+\])\s*,\s*'((?:[^']|'')*)'\s*\)", "$1 LIKE '%$2'", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "(\[[^\]]+\])\s+Between\s*\(\s*([^,]+?)\s*,\s*([^)]+?)\s*\)", "($1 >= $2 AND $1 <= $3)", RegexOptions.IgnoreCase)
            s = Regex.Replace(s, "IsNullOrEmpty\(\s*(\[[^\]]+\])\s*\)", "ISNULL($1, '') = ''", RegexOptions.IgnoreCase)
            Return s
        End Function

        Private Function FindMatch(ByVal r As DataRow, ByVal words() As String) As Boolean
            Dim texts As New List(Of String)
            For Each c In Columns
                If Not c.Visible Then Continue For
                If OptionsFind.FindFilterColumns <> "*" AndAlso Not (";" & OptionsFind.FindFilterColumns & ";").Contains(";" & c.FieldName & ";") Then Continue For
                If BoundColumn(c.FieldName) IsNot Nothing Then texts.Add(CellText(c, r(c.FieldName)))
            Next
            For Each w In words
                Dim found = False
                For Each t In texts
                    If t.IndexOf(w, StringComparison.CurrentCultureIgnoreCase) >= 0 Then found = True : Exit For
                Next
                If Not found Then Return False
            Next
            Return True
        End Function

        Private Sub BuildGroups()
            Dim gcols = GroupedColumns.Where(Function(c) BoundColumn(c.FieldName) IsNot Nothing).ToList
            If gcols.Count = 0 Then
                For i = 0 To mRows.Count - 1
                    mVisPos(i) = mVisible.Count : mVisible.Add(i)
                Next
                Return
            End If
            Dim top As New List(Of Integer)
            Dim open(gcols.Count - 1) As GroupNode
            For i = 0 To mRows.Count - 1
                Dim r = mRows(i)
                For lv = 0 To gcols.Count - 1
                    Dim v = r(gcols(lv).FieldName)
                    If open(lv) Is Nothing OrElse Not Object.Equals(open(lv).Value, v) Then
                        Dim g As New GroupNode With {.Level = lv, .Column = gcols(lv), .Value = v, .FirstData = i,
                            .Parent = If(lv > 0, open(lv - 1), Nothing), .Handle = -(mGroups.Count + 1)}
                        g.Key = If(g.Parent Is Nothing, "", g.Parent.Key & ChrW(1)) & lv & ":" & Convert.ToString(v)
                        mGroups.Add(g)
                        If g.Parent Is Nothing Then top.Add(g.Handle) Else g.Parent.Children.Add(g.Handle)
                        open(lv) = g
                        For k = lv + 1 To gcols.Count - 1
                            open(k) = Nothing
                        Next
                    End If
                    open(lv).DataCount += 1
                Next
                open(gcols.Count - 1).Children.Add(i)
            Next
            If OptionsBehavior.AutoExpandAllGroups Then
                For Each g In mGroups
                    mExpanded.Add(g.Key)
                Next
            End If
            AddVisible(top)
        End Sub

        Private Sub AddVisible(ByVal rowHandles As List(Of Integer))
            For Each h In rowHandles
                mVisPos(h) = mVisible.Count : mVisible.Add(h)
                Dim g = Group(h)
                If g IsNot Nothing AndAlso mExpanded.Contains(g.Key) Then AddVisible(g.Children)
            Next
        End Sub

        Friend Function Group(ByVal rowHandle As Integer) As GroupNode
            If rowHandle >= 0 OrElse rowHandle = INVALID Then Return Nothing
            Dim i = -rowHandle - 1
            If i < mGroups.Count Then Return mGroups(i)
            Return Nothing
        End Function

        Private Sub Regroup()
            ' expanded groups stay expanded when the visible list is rebuilt
            mVisible.Clear() : mVisPos.Clear()
            If mGroups.Count = 0 Then
                For i = 0 To mRows.Count - 1
                    mVisPos(i) = mVisible.Count : mVisible.Add(i)
                Next
            Else
                AddVisible((From g In mGroups Where g.Parent Is Nothing Select g.Handle).ToList)
            End If
            ' a focused row hidden in a collapsed group hands the focus to its shown group row
            If mFocused <> INVALID AndAlso Not mVisPos.ContainsKey(mFocused) Then
                Dim p = GetParentRowHandle(mFocused)
                While p <> INVALID AndAlso Not mVisPos.ContainsKey(p)
                    p = GetParentRowHandle(p)
                End While
                If p <> INVALID Then SetFocusedCore(p, False)
            End If
            UpdateDisplay()
        End Sub

        ' ---------------------------------------------------------------- rows
        ''' <summary>Number of data rows (after filtering).</summary>
        Public ReadOnly Property DataRowCount As Integer
            Get
                Return mRows.Count
            End Get
        End Property
        ''' <summary>Number of rows shown (group rows and the data rows of expanded groups).</summary>
        Public ReadOnly Property RowCount As Integer
            Get
                Return mVisible.Count
            End Get
        End Property
        Public Function IsValidRowHandle(ByVal rowHandle As Integer) As Boolean
            Return (rowHandle >= 0 AndAlso rowHandle < mRows.Count) OrElse Group(rowHandle) IsNot Nothing
        End Function
        Public Function IsGroupRow(ByVal rowHandle As Integer) As Boolean
            Return Group(rowHandle) IsNot Nothing
        End Function
        Public Function IsDataRow(ByVal rowHandle As Integer) As Boolean
            Return rowHandle >= 0 AndAlso rowHandle < mRows.Count
        End Function
        Public Function IsFilterRow(ByVal rowHandle As Integer) As Boolean
            Return rowHandle = GridControl.AutoFilterRowHandle
        End Function
        Public Function IsNewItemRow(ByVal rowHandle As Integer) As Boolean
            Return rowHandle = GridControl.NewItemRowHandle
        End Function
        Public Function GetDataRow(ByVal rowHandle As Integer) As DataRow
            If IsDataRow(rowHandle) Then Return mRows(rowHandle)
            Return Nothing
        End Function
        ''' <summary>The data source object of a row (its DataRowView), or for a group row its value.</summary>
        Public Function GetRow(ByVal rowHandle As Integer) As Object
            If IsDataRow(rowHandle) Then
                For Each drv As DataRowView In mDv
                    If drv.Row Is mRows(rowHandle) Then Return drv
                Next
                Return Nothing
            End If
            Dim g = Group(rowHandle)
            Return If(g Is Nothing, Nothing, g.Value)
        End Function
        ''' <summary>
        ''' The index is taken in mTable.Rows even when the source was a DataView, whose own row
        ''' order can differ. DevExpress counts positions in the bound list itself, which for a
        ''' DataTable is its DefaultView. So the two numbers differ once that view is sorted or
        ''' filtered.
        ''' </summary>
        Public Function GetDataSourceRowIndex(ByVal rowHandle As Integer) As Integer
            If Not IsDataRow(rowHandle) Then Return -1
            Return mTable.Rows.IndexOf(mRows(rowHandle))
        End Function
        ''' <summary>
        ''' Uses the same DataTable.Rows index as GetDataSourceRowIndex, not a position in the bound
        ''' list.
        ''' </summary>
        Public Function GetRowHandle(ByVal dataSourceIndex As Integer) As Integer
            If mTable Is Nothing OrElse dataSourceIndex < 0 OrElse dataSourceIndex >= mTable.Rows.Count Then Return INVALID
            Dim r = mTable.Rows(dataSourceIndex)
            Return If(mRowIndex.ContainsKey(r), mRowIndex(r), INVALID)
        End Function

        Private Function ColumnOf(ByVal column As Object) As GridColumn
            If TypeOf column Is GridColumn Then Return CType(column, GridColumn)
            If column Is Nothing Then Return Nothing
            Return Columns(column.ToString)
        End Function
        Private Function FieldOf(ByVal column As Object) As String
            If TypeOf column Is GridColumn Then Return CType(column, GridColumn).FieldName
            Return If(column Is Nothing, "", column.ToString)
        End Function

        ''' <summary>A cell's value (column as GridColumn or field name). For a group row, the group's
        ''' value in its column; Nothing elsewhere.</summary>
        Public Function GetRowCellValue(ByVal rowHandle As Integer, ByVal column As Object) As Object
            Dim f = FieldOf(column)
            If IsDataRow(rowHandle) Then
                If BoundColumn(f) Is Nothing Then Return Nothing
                Return mRows(rowHandle)(f)
            End If
            Dim g = Group(rowHandle)
            If g IsNot Nothing AndAlso String.Equals(g.Column.FieldName, f, StringComparison.OrdinalIgnoreCase) Then Return g.Value
            Return Nothing
        End Function
        Public Function GetRowCellDisplayText(ByVal rowHandle As Integer, ByVal column As Object) As String
            Dim c = ColumnOf(column)
            If c Is Nothing Then Return ""
            Return CellText(c, GetRowCellValue(rowHandle, column))
        End Function
        Public Sub SetRowCellValue(ByVal rowHandle As Integer, ByVal column As Object, ByVal value As Object)
            ' Only data rows take a value here. The new-item row handle, which DevExpress accepts,
            ' is ignored, as are group rows.
            If Not IsDataRow(rowHandle) Then Return
            Dim c = ColumnOf(column)
            Dim f = FieldOf(column)
            If BoundColumn(f) Is Nothing Then Return
            mRows(rowHandle)(f) = If(value, DBNull.Value)
            RaiseEvent CellValueChanged(Me, New CellValueChangedEventArgs(rowHandle, c, value))
        End Sub
        Public Function GetFocusedRowCellValue(ByVal column As Object) As Object
            Return GetRowCellValue(mFocused, column)
        End Function
        Public Function GetFocusedDataRow() As DataRow
            Return GetDataRow(mFocused)
        End Function
        Public Function GetFocusedRow() As Object
            Return GetRow(mFocused)
        End Function
        ''' <summary>Text of the focused cell.</summary>
        Public Function GetFocusedDisplayText() As String
            Dim c = If(FocusedColumn, ShownColumns.FirstOrDefault)
            If c Is Nothing Then Return ""
            Return GetRowCellDisplayText(mFocused, c)
        End Function

        ''' <summary>The text shown for a value of a column (editor item text, display format, date, or
        ''' the value's own text).</summary>
        Friend Function CellText(ByVal c As GridColumn, ByVal value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then
                If TypeOf c.ColumnEdit Is RepositoryItemLookUpEdit Then Return CType(c.ColumnEdit, RepositoryItemLookUpEdit).NullText
                Return ""
            End If
            If c.ColumnEdit IsNot Nothing Then Return c.ColumnEdit.GetDisplayText(value)
            If c.DisplayFormat.FormatString <> "" Then Return c.DisplayFormat.GetDisplayText(value)
            If TypeOf value Is Date Then
                Dim d = CDate(value)
                Return If(d.TimeOfDay = TimeSpan.Zero, d.ToShortDateString, d.ToString)
            End If
            Return value.ToString
        End Function

        ''' <summary>Handle of the first data row, from startRowHandle on, whose cell holds the value;
        ''' Integer.MinValue if none.</summary>
        Public Function LocateByValue(ByVal startRowHandle As Integer, ByVal column As Object, ByVal value As Object) As Integer
            Dim f = FieldOf(column)
            If BoundColumn(f) Is Nothing Then Return INVALID
            For h = Math.Max(startRowHandle, 0) To mRows.Count - 1
                If SameValue(mRows(h)(f), value) Then Return h
            Next
            Return INVALID
        End Function
        Public Function LocateByValue(ByVal fieldName As String, ByVal value As Object) As Integer
            Return LocateByValue(0, fieldName, value)
        End Function
        Public Function LocateByDisplayText(ByVal startRowHandle As Integer, ByVal column As GridColumn, ByVal text As String) As Integer
            For h = Math.Max(startRowHandle, 0) To mRows.Count - 1
                If GetRowCellDisplayText(h, column) = text Then Return h
            Next
            Return INVALID
        End Function
        Private Shared Function SameValue(ByVal cell As Object, ByVal value As Object) As Boolean
            If cell Is Nothing OrElse IsDBNull(cell) Then Return value Is Nothing OrElse IsDBNull(value)
            If value Is Nothing OrElse IsDBNull(value) Then Return False
            If cell.Equals(value) Then Return True
            If IsNumber(cell) AndAlso IsNumber(value) Then Return Convert.ToDecimal(cell) = Convert.ToDecimal(value)
            Return False
        End Function
        Private Shared Function IsNumber(ByVal v As Object) As Boolean
            Return TypeOf v Is Integer OrElse TypeOf v Is Short OrElse TypeOf v Is Long OrElse TypeOf v Is Byte OrElse TypeOf v Is Decimal OrElse
                TypeOf v Is Double OrElse TypeOf v Is Single OrElse TypeOf v Is UInteger OrElse TypeOf v Is ULong OrElse TypeOf v Is UShort
        End Function

        ' ---------------------------------------------------------------- visible order and groups
        Public Function GetVisibleIndex(ByVal rowHandle As Integer) As Integer
            Return If(mVisPos.ContainsKey(rowHandle), mVisPos(rowHandle), -1)
        End Function
        Public Function GetVisibleRowHandle(ByVal visibleIndex As Integer) As Integer
            If visibleIndex < 0 OrElse visibleIndex >= mVisible.Count Then Return INVALID
            Return mVisible(visibleIndex)
        End Function
        Public Function GetNextVisibleRow(ByVal rowHandle As Integer) As Integer
            Dim vi = GetVisibleIndex(rowHandle)
            If vi < 0 Then Return INVALID
            Return GetVisibleRowHandle(vi + 1)
        End Function
        Public Function GetPrevVisibleRow(ByVal rowHandle As Integer) As Integer
            Dim vi = GetVisibleIndex(rowHandle)
            If vi <= 0 Then Return INVALID
            Return GetVisibleRowHandle(vi - 1)
        End Function
        Public ReadOnly Property IsFirstRow As Boolean
            Get
                Return mVisible.Count > 0 AndAlso GetVisibleIndex(mFocused) = 0
            End Get
        End Property
        Public ReadOnly Property IsLastRow As Boolean
            Get
                Return mVisible.Count > 0 AndAlso GetVisibleIndex(mFocused) = mVisible.Count - 1
            End Get
        End Property
        Public Sub MoveFirst()
            FocusedRowHandle = GetVisibleRowHandle(0)
        End Sub
        Public Sub MoveLast()
            FocusedRowHandle = GetVisibleRowHandle(mVisible.Count - 1)
        End Sub
        Public Sub MoveNext()
            Dim h = GetNextVisibleRow(mFocused)
            If h <> INVALID Then FocusedRowHandle = h
        End Sub
        Public Sub MovePrev()
            Dim h = GetPrevVisibleRow(mFocused)
            If h <> INVALID Then FocusedRowHandle = h
        End Sub

        ''' <summary>Grouping columns in GroupIndex order.</summary>
        Public ReadOnly Property GroupedColumns As GridColumnReadOnlyCollection
            Get
                Return New GridColumnReadOnlyCollection((From c In Columns Where c.mGroupIndex >= 0 Order By c.mGroupIndex).ToList)
            End Get
        End Property
        ''' <summary>Sorting columns: the grouping columns first, then the others in SortIndex order.</summary>
        Public ReadOnly Property SortedColumns As GridColumnReadOnlyCollection
            Get
                Dim l = GroupedColumns.ToList
                l.AddRange(From c In Columns Where c.mSortIndex >= 0 AndAlso c.mGroupIndex < 0 AndAlso c.SortOrder <> ColumnSortOrder.None Order By c.mSortIndex)
                Return New GridColumnReadOnlyCollection(l)
            End Get
        End Property
        Public ReadOnly Property GroupCount As Integer
            Get
                Return GroupedColumns.Count
            End Get
        End Property
        Public Function GetRowLevel(ByVal rowHandle As Integer) As Integer
            Dim g = Group(rowHandle)
            If g IsNot Nothing Then Return g.Level
            If IsDataRow(rowHandle) Then Return mGroups.Where(Function(x) x.Parent Is Nothing).Count.CompareTo(0) * GroupedLevels()
            Return 0
        End Function
        Private Function GroupedLevels() As Integer
            If mGroups.Count = 0 Then Return 0
            Return mGroups.Max(Function(g) g.Level) + 1
        End Function
        Public Function GetParentRowHandle(ByVal rowHandle As Integer) As Integer
            Dim g = Group(rowHandle)
            If g IsNot Nothing Then Return If(g.Parent Is Nothing, INVALID, g.Parent.Handle)
            If IsDataRow(rowHandle) Then
                For Each x In mGroups
                    If x.Level = GroupedLevels() - 1 AndAlso rowHandle >= x.FirstData AndAlso rowHandle < x.FirstData + x.DataCount Then Return x.Handle
                Next
            End If
            Return INVALID
        End Function
        Public Function GetChildRowCount(ByVal rowHandle As Integer) As Integer
            Dim g = Group(rowHandle)
            Return If(g Is Nothing, 0, g.Children.Count)
        End Function
        Public Function GetChildRowHandle(ByVal rowHandle As Integer, ByVal childIndex As Integer) As Integer
            Dim g = Group(rowHandle)
            If g Is Nothing OrElse childIndex < 0 OrElse childIndex >= g.Children.Count Then Return INVALID
            Return g.Children(childIndex)
        End Function
        ''' <summary>The first data row inside a group row.</summary>
        Public Function GetDataRowHandleByGroupRowHandle(ByVal groupRowHandle As Integer) As Integer
            Dim g = Group(groupRowHandle)
            If g Is Nothing Then Return If(IsDataRow(groupRowHandle), groupRowHandle, INVALID)
            Return g.FirstData
        End Function
        Public Function GetRowExpanded(ByVal rowHandle As Integer) As Boolean
            Dim g = Group(rowHandle)
            Return g IsNot Nothing AndAlso mExpanded.Contains(g.Key)
        End Function
        Public Sub SetRowExpanded(ByVal rowHandle As Integer, ByVal expanded As Boolean)
            SetRowExpanded(rowHandle, expanded, False)
        End Sub
        Public Sub SetRowExpanded(ByVal rowHandle As Integer, ByVal expanded As Boolean, ByVal recursive As Boolean)
            Dim g = Group(rowHandle)
            If g Is Nothing Then Return
            SetExpandedCore(g, expanded, recursive)
            Regroup()
        End Sub
        Private Sub SetExpandedCore(ByVal g As GroupNode, ByVal expanded As Boolean, ByVal recursive As Boolean)
            If expanded Then mExpanded.Add(g.Key) Else mExpanded.Remove(g.Key)
            If recursive Then
                For Each h In g.Children
                    Dim c = Group(h)
                    If c IsNot Nothing Then SetExpandedCore(c, expanded, True)
                Next
            End If
        End Sub
        Public Sub ExpandGroupRow(ByVal rowHandle As Integer)
            SetRowExpanded(rowHandle, True)
        End Sub
        Public Sub CollapseGroupRow(ByVal rowHandle As Integer)
            SetRowExpanded(rowHandle, False)
        End Sub
        Public Sub ExpandAllGroups()
            For Each g In mGroups
                mExpanded.Add(g.Key)
            Next
            Regroup()
        End Sub
        Public Sub CollapseAllGroups()
            mExpanded.Clear()
            Regroup()
        End Sub
        Public Sub ClearGrouping()
            BeginSort()
            For Each c In Columns
                c.mGroupIndex = -1
            Next
            EndSort()
        End Sub
        ''' <summary>Expands the groups holding the row and scrolls it into sight.</summary>
        Public Sub MakeRowVisible(ByVal rowHandle As Integer)
            MakeRowVisible(rowHandle, False)
        End Sub
        Public Sub MakeRowVisible(ByVal rowHandle As Integer, ByVal invalidate As Boolean)
            If Not IsValidRowHandle(rowHandle) Then Return
            If Not mVisPos.ContainsKey(rowHandle) Then
                Dim p = GetParentRowHandle(rowHandle)
                While p <> INVALID
                    mExpanded.Add(Group(p).Key) : p = GetParentRowHandle(p)
                End While
                Regroup()
            End If
            Dim g = Dgv
            Dim vi = GetVisibleIndex(rowHandle)
            If g Is Nothing OrElse vi < 0 OrElse g.RowCount = 0 Then Return
            Try
                Dim first = Math.Max(g.FirstDisplayedScrollingRowIndex, 0)
                Dim shown = Math.Max(g.DisplayedRowCount(False), 1)
                If vi < first OrElse vi >= first + shown Then g.FirstDisplayedScrollingRowIndex = Math.Max(0, If(vi < first, vi, vi - shown + 1))
            Catch ex As Exception
            End Try
        End Sub
        Public Property TopRowIndex As Integer
            Get
                Dim g = Dgv
                If g Is Nothing OrElse g.RowCount = 0 Then Return 0
                Return Math.Max(g.FirstDisplayedScrollingRowIndex, 0)
            End Get
            Set(ByVal value As Integer)
                Dim g = Dgv
                If g Is Nothing OrElse g.RowCount = 0 Then Return
                Try
                    g.FirstDisplayedScrollingRowIndex = Math.Min(Math.Max(value, 0), g.RowCount - 1)
                Catch ex As Exception
                End Try
            End Set
        End Property
        Public Property LeftCoord As Integer
            Get
                Return If(Dgv Is Nothing, 0, Dgv.HorizontalScrollingOffset)
            End Get
            Set(ByVal value As Integer)
                If Dgv IsNot Nothing Then
                    Try
                        Dgv.HorizontalScrollingOffset = Math.Max(value, 0)
                    Catch ex As Exception
                    End Try
                End If
            End Set
        End Property

        ' ---------------------------------------------------------------- focus
        Public Property FocusedRowHandle As Integer
            Get
                Return mFocused
            End Get
            Set(ByVal value As Integer)
                If Not IsValidRowHandle(value) OrElse value = mFocused Then Return
                If value <> INVALID AndAlso Not mVisPos.ContainsKey(value) Then MakeRowVisible(value)
                SetFocusedCore(value, False)
                SyncFocusToGrid()
            End Set
        End Property
        Private Sub SetFocusedCore(ByVal value As Integer, ByVal fromGrid As Boolean)
            If value = mFocused Then Return
            Dim prev = mFocused
            mFocused = value : RememberFocus()
            If Not OptionsSelection.MultiSelect Then
                SelectOnlyFocused()
            ElseIf fromGrid Then
                ReadSelectionFromGrid()
            End If
            Invalidate()
            If GridControl IsNot Nothing Then GridControl.NavigatorUpdate()
            RaiseEvent FocusedRowChanged(Me, New FocusedRowChangedEventArgs(prev, value))
        End Sub
        Public Property FocusedColumn As GridColumn
            Get
                Return mFocusedColumn
            End Get
            Set(ByVal value As GridColumn)
                If value Is mFocusedColumn Then Return
                mFocusedColumn = value
                SyncFocusToGrid()
                RaiseEvent FocusedColumnChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ' ---------------------------------------------------------------- selection
        Private Sub SelectOnlyFocused()
            mSelRows.Clear() : mSelGroups.Clear()
            If IsDataRow(mFocused) Then mSelRows.Add(mRows(mFocused))
            Dim g = Group(mFocused)
            If g IsNot Nothing Then mSelGroups.Add(g.Key)
        End Sub
        Public Function IsRowSelected(ByVal rowHandle As Integer) As Boolean
            If IsDataRow(rowHandle) Then Return mSelRows.Contains(mRows(rowHandle))
            Dim g = Group(rowHandle)
            Return g IsNot Nothing AndAlso mSelGroups.Contains(g.Key)
        End Function
        ''' <summary>Handles of the selected rows in shown order (rows inside collapsed groups last).</summary>
        Public Function GetSelectedRows() As Integer()
            Dim l As New List(Of Integer)
            For Each h In mVisible
                If IsRowSelected(h) Then l.Add(h)
            Next
            For Each r In mSelRows
                Dim h = mRowIndex(r)
                If Not mVisPos.ContainsKey(h) Then l.Add(h)
            Next
            Return l.ToArray
        End Function
        Public ReadOnly Property SelectedRowsCount As Integer
            Get
                Return mSelRows.Count + mSelGroups.Count
            End Get
        End Property
        Public Sub SelectRow(ByVal rowHandle As Integer)
            If Not IsValidRowHandle(rowHandle) OrElse IsRowSelected(rowHandle) Then Return
            If Not OptionsSelection.MultiSelect Then
                FocusedRowHandle = rowHandle : Return
            End If
            If IsDataRow(rowHandle) Then mSelRows.Add(mRows(rowHandle)) Else mSelGroups.Add(Group(rowHandle).Key)
            OnSelectionChanged(CollectionChangeAction.Add, rowHandle)
        End Sub
        Public Sub UnselectRow(ByVal rowHandle As Integer)
            If Not IsRowSelected(rowHandle) OrElse Not OptionsSelection.MultiSelect Then Return
            If IsDataRow(rowHandle) Then mSelRows.Remove(mRows(rowHandle)) Else mSelGroups.Remove(Group(rowHandle).Key)
            OnSelectionChanged(CollectionChangeAction.Remove, rowHandle)
        End Sub
        Public Sub SelectRange(ByVal startRowHandle As Integer, ByVal endRowHandle As Integer)
            Dim a = GetVisibleIndex(startRowHandle), b = GetVisibleIndex(endRowHandle)
            If a < 0 OrElse b < 0 Then Return
            BeginSelection()
            For i = Math.Min(a, b) To Math.Max(a, b)
                SelectRow(mVisible(i))
            Next
            EndSelection()
        End Sub
        Public Sub SelectAll()
            If Not OptionsSelection.MultiSelect Then Return
            For Each h In mVisible
                If IsDataRow(h) Then mSelRows.Add(mRows(h)) Else mSelGroups.Add(Group(h).Key)
            Next
            OnSelectionChanged(CollectionChangeAction.Refresh, INVALID)
        End Sub
        Public Sub ClearSelection()
            If Not OptionsSelection.MultiSelect OrElse SelectedRowsCount = 0 Then Return
            mSelRows.Clear() : mSelGroups.Clear()
            OnSelectionChanged(CollectionChangeAction.Refresh, INVALID)
        End Sub
        Public Sub InvertRowSelection(ByVal rowHandle As Integer)
            If IsRowSelected(rowHandle) Then UnselectRow(rowHandle) Else SelectRow(rowHandle)
        End Sub
        ''' <summary>Holds SelectionChanged until EndSelection, which raises it once.</summary>
        Public Sub BeginSelection()
            mSelLock += 1
        End Sub
        Public Sub EndSelection()
            If mSelLock = 0 Then Return
            mSelLock -= 1
            If mSelLock = 0 AndAlso mSelPending Then mSelPending = False : OnSelectionChanged(CollectionChangeAction.Refresh, INVALID)
        End Sub
        Private Sub OnSelectionChanged(ByVal action As CollectionChangeAction, ByVal rowHandle As Integer)
            If mSelLock > 0 Then mSelPending = True : Return
            SyncSelectionToGrid()
            Invalidate()
            If OptionsSelection.MultiSelect Then RaiseEvent SelectionChanged(Me, New SelectionChangedEventArgs(action, rowHandle))
        End Sub

        ' ---------------------------------------------------------------- sorting, grouping, columns
        ''' <summary>Holds re-sorting until EndSort.</summary>
        Public Sub BeginSort()
            mSortLock += 1
        End Sub
        Public Sub EndSort()
            If mSortLock = 0 Then Return
            mSortLock -= 1
            If mSortLock = 0 AndAlso mSortPending Then mSortPending = False : SortChanged()
        End Sub
        Public Sub ClearSorting()
            BeginSort()
            For Each c In Columns
                If c.mGroupIndex < 0 Then c.SortOrder = ColumnSortOrder.None
            Next
            mSortPending = True
            EndSort()
        End Sub
        Private Sub SortChanged()
            If mSortLock > 0 Then mSortPending = True : Return
            RaiseEvent StartSorting(Me, EventArgs.Empty)
            RefreshData()
            RaiseEvent EndSorting(Me, EventArgs.Empty)
            UpdateDisplay()
        End Sub
        Friend Sub SetSortIndex(ByVal col As GridColumn, ByVal index As Integer)
            Dim l = (From c In Columns Where c IsNot col AndAlso c.mSortIndex >= 0 Order By c.mSortIndex).ToList
            If index >= 0 Then
                l.Insert(Math.Min(index, l.Count), col)
                If col.SortOrder = ColumnSortOrder.None Then col.mSort = ColumnSortOrder.Ascending
            Else
                col.mSortIndex = -1 : col.mSort = ColumnSortOrder.None
            End If
            For i = 0 To l.Count - 1
                l(i).mSortIndex = i
            Next
            SortChanged()
        End Sub
        Friend Sub SetGroupIndex(ByVal col As GridColumn, ByVal index As Integer)
            Dim l = (From c In Columns Where c IsNot col AndAlso c.mGroupIndex >= 0 Order By c.mGroupIndex).ToList
            If index >= 0 Then l.Insert(Math.Min(index, l.Count), col) Else col.mGroupIndex = -1
            For i = 0 To l.Count - 1
                l(i).mGroupIndex = i
            Next
            SortChanged()
        End Sub
        Friend Sub MoveColumn(ByVal col As GridColumn, ByVal index As Integer)
            Dim l = (From c In Columns Where c IsNot col AndAlso c.mVisibleIndex >= 0 Order By c.mVisibleIndex).ToList
            If index >= 0 Then l.Insert(Math.Min(index, l.Count), col) Else col.mVisibleIndex = -1
            For i = 0 To l.Count - 1
                l(i).mVisibleIndex = i
            Next
            If mFind <> "" Then RefreshData() Else UpdateDisplay()
        End Sub
        Friend Sub OnColumnChanged(ByVal col As GridColumn, ByVal data As Boolean)
            If data Then RefreshData() Else UpdateDisplay()
        End Sub
        Friend Sub OnColumnsListChanged()
            RefreshData()
        End Sub
        ''' <summary>Shown columns in VisibleIndex order (grouping columns left out).</summary>
        Public ReadOnly Property VisibleColumns As GridColumnReadOnlyCollection
            Get
                Return New GridColumnReadOnlyCollection((From c In Columns Where c.mVisibleIndex >= 0 Order By c.mVisibleIndex).ToList)
            End Get
        End Property
        Friend Function ShownColumns() As List(Of GridColumn)
            Dim l = (From c In Columns Where c.mVisibleIndex >= 0 AndAlso (c.mGroupIndex < 0 OrElse OptionsView.ShowGroupedColumns) Order By c.mVisibleIndex).ToList
            Return (From c In l Where c.Fixed = FixedStyle.Left).Concat(From c In l Where c.Fixed <> FixedStyle.Left).ToList
        End Function
        Public Function GetColumnCaption(ByVal column As GridColumn) As String
            Return column.GetCaption
        End Function
        Friend Function BestWidth(ByVal c As GridColumn) As Integer
            Dim f = If(Appearance.Row.FontIsSet, Appearance.Row.Font, If(GridControl IsNot Nothing, GridControl.Font, AppearanceObject.DefaultFont))
            Dim w = TextRenderer.MeasureText(c.GetCaption, If(Appearance.HeaderPanel.FontIsSet, Appearance.HeaderPanel.Font, f)).Width + 24
            For i = 0 To Math.Min(mRows.Count, 2000) - 1
                If BoundColumn(c.FieldName) IsNot Nothing Then w = Math.Max(w, TextRenderer.MeasureText(CellText(c, mRows(i)(c.FieldName)), f).Width + 10)
            Next
            Return w
        End Function
        Public Sub BestFitColumns()
            BeginUpdate()
            For Each c In Columns
                If c.Visible Then c.Width = BestWidth(c)
            Next
            EndUpdate()
            UpdateDisplay()
        End Sub

        ' ---------------------------------------------------------------- filter and find
        ''' <summary>The filter in the view's criteria language, e.g. "[Level] = 3 And Contains([Name], 'x')".</summary>
        Public Property ActiveFilterString As String
            Get
                Return mFilter
            End Get
            Set(ByVal value As String)
                value = If(value, "")
                For Each c In Columns
                    c.FilterInfoCore = ColumnFilterInfo.Empty
                Next
                SetFilterCore(value)
            End Set
        End Property
        Friend Sub SetFilterCore(ByVal value As String)
            If value = mFilter Then Return
            mFilter = value
            RefreshData()
            If GridControl IsNot Nothing Then GridControl.Filter.Invalidate()
            RaiseEvent ColumnFilterChanged(Me, EventArgs.Empty)
        End Sub
        Public Property ActiveFilterEnabled As Boolean
            Get
                Return mFilterEnabled
            End Get
            Set(ByVal value As Boolean)
                If value = mFilterEnabled Then Return
                mFilterEnabled = value : RefreshData()
            End Set
        End Property
        Public Sub ClearColumnsFilter()
            ActiveFilter.Clear()
        End Sub
        ''' <summary>Text the filter panel shows (empty when no filter is active).</summary>
        Public ReadOnly Property FilterPanelText As String
            Get
                If mFilter = "" Then Return ""
                Return ActiveFilter.DisplayText
            End Get
        End Property
        Public ReadOnly Property FindFilterText As String
            Get
                Return mFind
            End Get
        End Property
        ''' <summary>Shows only the rows whose shown text holds every word of the text.</summary>
        Public Sub ApplyFindFilter(ByVal text As String)
            text = If(text, "")
            If GridControl IsNot Nothing AndAlso GridControl.Find.Box.Text <> text Then GridControl.Find.Box.Text = text
            If text = mFind Then Return
            mFind = text
            RefreshData()
        End Sub
        Public Sub ShowFindPanel()
            If GridControl IsNot Nothing Then GridControl.Find.Visible = True
        End Sub
        Public Sub HideFindPanel()
            If GridControl Is Nothing Then Return
            GridControl.Find.Visible = OptionsFind.AlwaysVisible
            If Not OptionsFind.AlwaysVisible Then ApplyFindFilter("")
        End Sub
        Public ReadOnly Property IsFindPanelVisible As Boolean
            Get
                Return GridControl IsNot Nothing AndAlso (GridControl.Find.Visible OrElse OptionsFind.AlwaysVisible)
            End Get
        End Property
        ''' <summary>Puts the keyboard focus in the find panel's text box.</summary>
        Public Sub FindPanelFocus()
            If GridControl Is Nothing Then Return
            ShowFindPanel()
            GridControl.Find.Box.Focus()
        End Sub

        ' ---------------------------------------------------------------- editing
        Public Overrides Sub PostEditor()
            Dim g = Dgv
            If g IsNot Nothing AndAlso g.IsCurrentCellInEditMode Then g.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End Sub
        Public Sub CloseEditor()
            Dim g = Dgv
            If g IsNot Nothing AndAlso g.IsCurrentCellInEditMode Then
                g.CommitEdit(DataGridViewDataErrorContexts.Commit) : g.EndEdit()
            End If
        End Sub
        Public Sub ShowEditor()
            Dim g = Dgv
            If g IsNot Nothing AndAlso g.CurrentCell IsNot Nothing Then g.BeginEdit(True)
        End Sub
        Public Sub HideEditor()
            Dim g = Dgv
            If g IsNot Nothing Then g.CancelEdit()
        End Sub
        Public Sub UpdateCurrentRow()
            CloseEditor()
        End Sub
        Public Overrides Sub LayoutChanged()
            UpdateDisplay()
        End Sub
        Public Sub RefreshRow(ByVal rowHandle As Integer)
            Dim vi = GetVisibleIndex(rowHandle)
            If Dgv IsNot Nothing AndAlso vi >= 0 AndAlso vi < Dgv.RowCount Then Dgv.InvalidateRow(vi)
        End Sub

        ' ---------------------------------------------------------------- hit test
        ''' <summary>What lies under a point given in the GridControl's client coordinates.</summary>
        Public Function CalcHitInfo(ByVal pt As Point) As GridHitInfo
            Return CalcHitInfoCore(Of GridHitInfo)(pt)
        End Function
        Friend Function CalcHitInfoCore(Of T As {GridHitInfo, New})(ByVal pt As Point) As T
            ' Only InColumn, Column, InRow, InGroupRow, InRowCell and RowHandle are ever set.
            ' Areas that the DevExpress hit info tells apart, such as the row indicator, the
            ' filter panel or the group panel, are not recognized. The point is moved into the
            ' DataGridView's coordinates by subtracting its Left and Top within the GridControl.
            Dim r As New T With {.HitPoint = pt}
            Dim g = Dgv
            If g Is Nothing Then Return r
            Dim ht = g.HitTest(pt.X - g.Left, pt.Y - g.Top)
            If ht.Type = DataGridViewHitTestType.ColumnHeader Then
                r.InColumn = True : r.Column = TryCast(g.Columns(ht.ColumnIndex).Tag, GridColumn)
            ElseIf ht.RowIndex >= 0 AndAlso ht.RowIndex < mVisible.Count Then
                r.RowHandle = mVisible(ht.RowIndex)
                r.InGroupRow = IsGroupRow(r.RowHandle)
                r.InRow = True
                If ht.Type = DataGridViewHitTestType.Cell Then
                    r.InRowCell = Not r.InGroupRow
                    r.Column = TryCast(g.Columns(ht.ColumnIndex).Tag, GridColumn)
                End If
            End If
            Return r
        End Function

        ' ================================================================ display (DataGridView)
        Friend ReadOnly Property Dgv As DataGridView
            Get
                If GridControl Is Nothing OrElse GridControl.MainView IsNot Me Then Return Nothing
                Return GridControl.Grid
            End Get
        End Property

        Friend Sub Attach()
            Dim g = GridControl.Grid
            If mAttached Then Return
            mAttached = True
            AddHandler g.CellValueNeeded, AddressOf GridCellValueNeeded
            AddHandler g.CellValuePushed, AddressOf GridCellValuePushed
            AddHandler g.CellFormatting, AddressOf GridCellFormatting
            AddHandler g.CellPainting, AddressOf GridCellPainting
            AddHandler g.RowPostPaint, AddressOf GridRowPostPaint
            AddHandler g.Paint, AddressOf GridPaint
            AddHandler g.CurrentCellChanged, AddressOf GridCurrentCellChanged
            AddHandler g.SelectionChanged, AddressOf GridSelectionChanged
            AddHandler g.ColumnHeaderMouseClick, AddressOf GridHeaderClick
            AddHandler g.ColumnWidthChanged, AddressOf GridColumnWidthChanged
            AddHandler g.ColumnDisplayIndexChanged, AddressOf GridColumnDisplayIndexChanged
            AddHandler g.CurrentCellDirtyStateChanged, AddressOf GridDirtyStateChanged
            AddHandler g.CellDoubleClick, AddressOf GridCellDoubleClick
            AddHandler g.DataError, AddressOf GridDataError
            AddHandler g.Click, AddressOf GridClick
            AddHandler g.DoubleClick, AddressOf GridDoubleClick
            AddHandler g.KeyDown, AddressOf GridKeyDown
            AddHandler g.KeyUp, AddressOf GridKeyUp
            AddHandler g.KeyPress, AddressOf GridKeyPress
            AddHandler g.MouseDown, AddressOf GridMouseDown
            AddHandler g.MouseUp, AddressOf GridMouseUp
            AddHandler g.MouseMove, AddressOf GridMouseMove
            AddHandler g.GotFocus, AddressOf GridGotFocus
            AddHandler g.LostFocus, AddressOf GridLostFocus
            UpdateDisplay()
        End Sub
        Friend Sub Detach()
            If Not mAttached OrElse GridControl Is Nothing Then Return
            Dim g = GridControl.Grid
            mAttached = False
            RemoveHandler g.CellValueNeeded, AddressOf GridCellValueNeeded
            RemoveHandler g.CellValuePushed, AddressOf GridCellValuePushed
            RemoveHandler g.CellFormatting, AddressOf GridCellFormatting
            RemoveHandler g.CellPainting, AddressOf GridCellPainting
            RemoveHandler g.RowPostPaint, AddressOf GridRowPostPaint
            RemoveHandler g.Paint, AddressOf GridPaint
            RemoveHandler g.CurrentCellChanged, AddressOf GridCurrentCellChanged
            RemoveHandler g.SelectionChanged, AddressOf GridSelectionChanged
            RemoveHandler g.ColumnHeaderMouseClick, AddressOf GridHeaderClick
            RemoveHandler g.ColumnWidthChanged, AddressOf GridColumnWidthChanged
            RemoveHandler g.ColumnDisplayIndexChanged, AddressOf GridColumnDisplayIndexChanged
            RemoveHandler g.CurrentCellDirtyStateChanged, AddressOf GridDirtyStateChanged
            RemoveHandler g.CellDoubleClick, AddressOf GridCellDoubleClick
            RemoveHandler g.DataError, AddressOf GridDataError
            RemoveHandler g.Click, AddressOf GridClick
            RemoveHandler g.DoubleClick, AddressOf GridDoubleClick
            RemoveHandler g.KeyDown, AddressOf GridKeyDown
            RemoveHandler g.KeyUp, AddressOf GridKeyUp
            RemoveHandler g.KeyPress, AddressOf GridKeyPress
            RemoveHandler g.MouseDown, AddressOf GridMouseDown
            RemoveHandler g.MouseUp, AddressOf GridMouseUp
            RemoveHandler g.MouseMove, AddressOf GridMouseMove
            RemoveHandler g.GotFocus, AddressOf GridGotFocus
            RemoveHandler g.LostFocus, AddressOf GridLostFocus
        End Sub

        Public Overrides Sub Invalidate()
            If Dgv IsNot Nothing AndAlso mLock = 0 Then Dgv.Invalidate()
        End Sub

        ''' <summary>Lays the DataGridView out from the view: columns, row count, fonts, colours,
        ''' selection and focus.</summary>
        Friend Sub UpdateDisplay()
            Dim g = Dgv
            If g Is Nothing OrElse mLock > 0 Then Return
            Dim was = mSyncing
            mSyncing = True
            Try
                If g.IsCurrentCellInEditMode Then g.CancelEdit()
                mLayoutKey = LayoutKey()
                g.DefaultCellStyle.Font = If(Appearance.Row.FontIsSet, Appearance.Row.Font, g.Font)
                Dim rf = g.DefaultCellStyle.Font
                ' preview text: a band under each data row's cells
                mPreviewHeight = 0
                If OptionsView.ShowPreview AndAlso BoundColumn(PreviewFieldName) IsNot Nothing Then
                    Dim lines = 1
                    If OptionsView.AutoCalcPreviewLineCount Then
                        Dim w = Math.Max(g.ClientSize.Width - If(g.RowHeadersVisible, g.RowHeadersWidth, 0) - Math.Max(PreviewIndent, 0) - 20, 50)
                        For i = 0 To Math.Min(mRows.Count, 500) - 1
                            Dim t = Convert.ToString(mRows(i)(PreviewFieldName))
                            If t <> "" Then lines = Math.Max(lines, CInt(Math.Ceiling(TextRenderer.MeasureText(t, Appearance.Preview.Font, New Size(w, 0), TextFormatFlags.WordBreak).Height / Appearance.Preview.Font.Height)))
                        Next
                        lines = Math.Min(lines, 8)
                    End If
                    mPreviewHeight = lines * Appearance.Preview.Font.Height + 4
                End If
                g.DefaultCellStyle.Padding = New Padding(0, 0, 0, mPreviewHeight)
                SyncColumns(g)
                g.DefaultCellStyle.WrapMode = If(OptionsView.RowAutoHeight, DataGridViewTriState.True, DataGridViewTriState.False)
                g.AutoSizeRowsMode = If(OptionsView.RowAutoHeight, DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders, DataGridViewAutoSizeRowsMode.None)
                Dim rowH = If(RowHeight > 0, RowHeight, rf.Height + 6) + mPreviewHeight
                Dim shownRows = If(g.Columns.Count = 0, 0, mVisible.Count)
                If g.RowCount <> shownRows OrElse g.RowTemplate.Height <> rowH Then
                    ' No current cell while the rows go: Mono moves it row by row and fails when scrolled.
                    g.CurrentCell = Nothing
                    g.RowCount = 0
                    g.RowTemplate.Height = rowH
                    g.RowCount = shownRows
                End If
                g.ColumnHeadersVisible = OptionsView.ShowColumnHeaders
                g.RowHeadersVisible = OptionsView.ShowIndicator
                g.MultiSelect = OptionsSelection.MultiSelect
                g.SelectionMode = If(OptionsSelection.MultiSelectMode = GridMultiSelectMode.CellSelect, DataGridViewSelectionMode.CellSelect, DataGridViewSelectionMode.FullRowSelect)
                g.AllowUserToOrderColumns = OptionsCustomization.AllowColumnMoving
                g.AllowUserToResizeColumns = OptionsCustomization.AllowColumnResizing
                g.ColumnHeadersDefaultCellStyle.Font = If(Appearance.HeaderPanel.FontIsSet, Appearance.HeaderPanel.Font, g.Font)
                If Not Appearance.HeaderPanel.BackColor.IsEmpty Then g.ColumnHeadersDefaultCellStyle.BackColor = Appearance.HeaderPanel.BackColor
                If Not Appearance.HeaderPanel.ForeColor.IsEmpty Then g.ColumnHeadersDefaultCellStyle.ForeColor = Appearance.HeaderPanel.ForeColor
                g.ColumnHeadersDefaultCellStyle.WrapMode = If(Appearance.HeaderPanel.TextOptions.WordWrap = WordWrap.Wrap, DataGridViewTriState.True, DataGridViewTriState.False)
                If ColumnPanelRowHeight > 0 Then g.ColumnHeadersHeight = ColumnPanelRowHeight Else g.ColumnHeadersHeight = g.ColumnHeadersDefaultCellStyle.Font.Height * If(g.ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True, 2, 1) + 9
                GridControl.UpdatePanels(Me)
                GridControl.Filter.Visible = OptionsView.ShowFilterPanelMode = ShowFilterPanelMode.ShowAlways OrElse (mFilter <> "" AndAlso OptionsView.ShowFilterPanelMode = ShowFilterPanelMode.Default)
                GridControl.Filter.Font = Appearance.FilterPanel.Font
                GridControl.Filter.Invalidate()
                If OptionsFind.AlwaysVisible Then GridControl.Find.Visible = True
                SyncSelectionToGrid()
                SyncFocusToGrid()
                GridControl.NavigatorUpdate()
                g.Invalidate()
            Finally
                mSyncing = was
            End Try
        End Sub

        Private Sub SyncColumns(ByVal g As DataGridView)
            Dim want = ShownColumns()
            Dim same = g.Columns.Count = want.Count
            If same Then
                For i = 0 To want.Count - 1
                    If g.Columns(i).Tag IsNot want(i) OrElse (TypeOf g.Columns(i) Is DataGridViewCheckBoxColumn) <> IsCheckColumn(want(i)) Then same = False : Exit For
                Next
            End If
            If Not same Then
                g.Columns.Clear()
                For Each c In want
                    Dim dc As DataGridViewColumn
                    If IsCheckColumn(c) Then dc = New DataGridViewCheckBoxColumn Else dc = New DataGridViewTextBoxColumn
                    dc.Tag = c : dc.SortMode = DataGridViewColumnSortMode.Programmatic
                    g.Columns.Add(dc)
                Next
            End If
            Dim lastFixed = -1
            ' fill weights share the width in proportion to the column widths (their sum must stay under 65535)
            Dim totalWidth = Math.Max(want.Sum(Function(c) Math.Max(c.Width, 1)), 1)
            Dim scale = If(totalWidth > 30000, 30000.0 / totalWidth, 1.0)
            For i = 0 To want.Count - 1
                Dim c = want(i), dc = g.Columns(i)
                dc.HeaderText = c.GetCaption
                dc.ToolTipText = c.ToolTip
                If OptionsView.ColumnAutoWidth Then
                    dc.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill : dc.FillWeight = CSng(Math.Max(Math.Max(c.Width, 1) * scale, 0.01))
                Else
                    dc.AutoSizeMode = DataGridViewAutoSizeColumnMode.None : dc.Width = Math.Max(c.Width, 2)
                End If
                dc.MinimumWidth = 2
                dc.ReadOnly = Not (OptionsBehavior.Editable AndAlso Not OptionsBehavior.ReadOnly AndAlso c.OptionsColumn.AllowEdit AndAlso Not c.OptionsColumn.ReadOnly AndAlso BoundColumn(c.FieldName) IsNot Nothing)
                dc.HeaderCell.SortGlyphDirection = If(c.SortOrder = ColumnSortOrder.Ascending, SortOrder.Ascending, If(c.SortOrder = ColumnSortOrder.Descending, SortOrder.Descending, SortOrder.None))
                dc.DefaultCellStyle.Alignment = ToAlign(c.AppearanceCell.TextOptions.HAlignment, ColumnIsNumeric(c))
                If TypeOf dc Is DataGridViewCheckBoxColumn Then dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                dc.HeaderCell.Style.Alignment = ToAlign(c.AppearanceHeader.TextOptions.HAlignment, False)
                dc.HeaderCell.Style.BackColor = c.AppearanceHeader.BackColor
                dc.HeaderCell.Style.ForeColor = c.AppearanceHeader.ForeColor
                dc.HeaderCell.Style.Font = If(c.AppearanceHeader.FontIsSet, c.AppearanceHeader.Font, Nothing)
                dc.DefaultCellStyle.BackColor = c.AppearanceCell.BackColor
                dc.DefaultCellStyle.ForeColor = c.AppearanceCell.ForeColor
                If c.Fixed = FixedStyle.Left Then lastFixed = i
            Next
            For i = 0 To want.Count - 1
                g.Columns(i).Frozen = i <= lastFixed
            Next
        End Sub
        Private Function IsCheckColumn(ByVal c As GridColumn) As Boolean
            Return c.ColumnEdit Is Nothing AndAlso c.ColumnType Is GetType(Boolean)
        End Function
        Private Function ColumnIsNumeric(ByVal c As GridColumn) As Boolean
            Dim t = c.ColumnType
            Return c.ColumnEdit Is Nothing AndAlso (t Is GetType(Integer) OrElse t Is GetType(Long) OrElse t Is GetType(Short) OrElse t Is GetType(Double) OrElse t Is GetType(Single) OrElse t Is GetType(Decimal) OrElse t Is GetType(UInteger))
        End Function
        Private Shared Function ToAlign(ByVal h As HorzAlignment, ByVal numeric As Boolean) As DataGridViewContentAlignment
            Select Case h
                Case HorzAlignment.Center : Return DataGridViewContentAlignment.MiddleCenter
                Case HorzAlignment.Far : Return DataGridViewContentAlignment.MiddleRight
                Case HorzAlignment.Near : Return DataGridViewContentAlignment.MiddleLeft
            End Select
            Return If(numeric, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.MiddleLeft)
        End Function

        Friend Sub SyncFocusToGrid()
            Dim g = Dgv
            If g Is Nothing OrElse mLock > 0 OrElse g.Columns.Count = 0 Then Return
            Dim was = mSyncing
            mSyncing = True
            Try
                Dim vi = GetVisibleIndex(mFocused)
                If vi < 0 OrElse vi >= g.RowCount Then
                    If g.CurrentCell IsNot Nothing Then g.CurrentCell = Nothing
                Else
                    Dim ci = 0
                    For i = 0 To g.Columns.Count - 1
                        If g.Columns(i).Tag Is mFocusedColumn Then ci = i
                    Next
                    If g.CurrentCell Is Nothing OrElse g.CurrentCell.RowIndex <> vi OrElse g.CurrentCell.ColumnIndex <> ci Then g.CurrentCell = g(ci, vi)
                End If
                SyncSelectionToGrid()
            Catch ex As Exception
            Finally
                mSyncing = was
            End Try
        End Sub

        Private Sub SyncSelectionToGrid()
            Dim g = Dgv
            If g Is Nothing OrElse mLock > 0 Then Return
            Dim was = mSyncing
            mSyncing = True
            Try
                If g.SelectionMode = DataGridViewSelectionMode.FullRowSelect Then
                    For i = 0 To Math.Min(g.RowCount, mVisible.Count) - 1
                        Dim want = IsRowSelected(mVisible(i))
                        If ((g.Rows.GetRowState(i) And DataGridViewElementStates.Selected) <> 0) <> want Then g.Rows(i).Selected = want
                    Next
                End If
            Catch ex As Exception
            Finally
                mSyncing = was
            End Try
        End Sub

        Private Sub ReadSelectionFromGrid()
            Dim g = Dgv
            If g Is Nothing Then Return
            ' rows inside collapsed groups keep their selection
            mSelRows.RemoveWhere(Function(r) mVisPos.ContainsKey(mRowIndex(r)))
            Dim keep As New HashSet(Of String)(From g2 In mGroups Where Not mVisPos.ContainsKey(g2.Handle) AndAlso mSelGroups.Contains(g2.Key) Select g2.Key)
            mSelGroups.Clear() : mSelGroups.UnionWith(keep)
            Dim rows As New HashSet(Of Integer)
            If g.SelectionMode = DataGridViewSelectionMode.FullRowSelect Then
                For Each r As DataGridViewRow In g.SelectedRows
                    rows.Add(r.Index)
                Next
            Else
                For Each c As DataGridViewCell In g.SelectedCells
                    rows.Add(c.RowIndex)
                Next
            End If
            For Each vi In rows
                If vi < 0 OrElse vi >= mVisible.Count Then Continue For
                Dim h = mVisible(vi)
                If IsDataRow(h) Then mSelRows.Add(mRows(h)) Else mSelGroups.Add(Group(h).Key)
            Next
        End Sub

        Private Sub GridSelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
            If mSyncing OrElse Not OptionsSelection.MultiSelect Then Return
            Dim before = SelectionKey()
            ReadSelectionFromGrid()
            If SelectionKey() <> before Then
                Invalidate()
                RaiseEvent SelectionChanged(Me, New SelectionChangedEventArgs(CollectionChangeAction.Refresh, INVALID))
            End If
        End Sub

        Private Sub GridCurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs)
            If mSyncing Then Return
            Dim g = Dgv
            If g Is Nothing OrElse g.CurrentCell Is Nothing Then Return
            Dim col = TryCast(g.Columns(g.CurrentCell.ColumnIndex).Tag, GridColumn)
            If col IsNot mFocusedColumn Then mFocusedColumn = col : RaiseEvent FocusedColumnChanged(Me, EventArgs.Empty)
            Dim vi = g.CurrentCell.RowIndex
            If vi >= 0 AndAlso vi < mVisible.Count Then SetFocusedCore(mVisible(vi), True)
        End Sub

        Private Sub GridCellValueNeeded(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs)
            If e.RowIndex < 0 OrElse e.RowIndex >= mVisible.Count Then Return
            Dim h = mVisible(e.RowIndex)
            Dim c = TryCast(Dgv.Columns(e.ColumnIndex).Tag, GridColumn)
            If c Is Nothing Then Return
            If IsDataRow(h) Then
                Dim v = If(BoundColumn(c.FieldName) Is Nothing, Nothing, mRows(h)(c.FieldName))
                If IsCheckColumn(c) Then e.Value = (TypeOf v Is Boolean AndAlso CBool(v)) Else e.Value = CellText(c, v)
            ElseIf e.ColumnIndex = GroupTextColumn() Then
                e.Value = GroupRowText(h)
            Else
                e.Value = Nothing
            End If
        End Sub
        Private Function GroupTextColumn() As Integer
            Dim g = Dgv
            For i = 0 To g.Columns.Count - 1
                If Not TypeOf g.Columns(i) Is DataGridViewCheckBoxColumn Then Return i
            Next
            Return 0
        End Function

        ''' <summary>The text of a group row ("Caption: value"), after CustomDrawGroupRow handlers.</summary>
        Friend Function GroupRowText(ByVal rowHandle As Integer) As String
            Dim gr = Group(rowHandle)
            If gr Is Nothing Then Return ""
            Dim info As New GridGroupRowInfo With {.Column = gr.Column, .RowHandle = rowHandle, .Level = gr.Level, .EditValue = gr.Value,
                .GroupExpanded = mExpanded.Contains(gr.Key), .Appearance = Appearance.GroupRow}
            ' The third format argument, which DevExpress fills with the group summary text, is
            ' always passed empty here.
            info.GroupText = String.Format(GroupFormat, gr.Column.GetCaption, CellText(gr.Column, gr.Value), "")
            Dim e As New RowObjectCustomDrawEventArgs With {.RowHandle = rowHandle, .Info = info, .Appearance = Appearance.GroupRow}
            ' This event is raised whenever the text is built (each value fetch and each row
            ' post-paint), not while the row is painted. No Graphics or bounds are supplied, and
            ' only info.GroupText and info.GroupExpanded are read back afterwards. DevExpress
            ' raises it during painting and lets a handler draw the row itself.
            RaiseEvent CustomDrawGroupRow(Me, e)
            Return New String(" "c, gr.Level * 4) & If(info.GroupExpanded, "[-] ", "[+] ") & info.GroupText
        End Function

        Private Sub GridCellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs)
            If e.RowIndex < 0 OrElse e.RowIndex >= mVisible.Count Then Return
            Dim g = Dgv
            Dim h = mVisible(e.RowIndex)
            Dim c = TryCast(g.Columns(e.ColumnIndex).Tag, GridColumn)
            Dim ap As New AppearanceObject
            Dim sel = IsRowSelected(h)
            Dim focused = h = mFocused
            If IsGroupRow(h) Then
                ap.Assign(Appearance.GroupRow)
                Dim rowFont = If(e.CellStyle.Font, g.Font)
                If mBoldFont Is Nothing OrElse mBoldFont.Size <> rowFont.Size OrElse mBoldFont.Name <> rowFont.Name Then mBoldFont = New Font(rowFont, FontStyle.Bold)
                If Not ap.FontIsSet Then ap.Font = mBoldFont
                RaiseEvent GroupLevelStyle(Me, New GroupLevelStyleEventArgs(Group(h).Level, ap))
                If ap.BackColor.IsEmpty Then ap.BackColor = SystemColors.Control
                If sel OrElse focused Then ap.BackColor = SystemColors.Highlight : ap.ForeColor = SystemColors.HighlightText
            Else
                ap.Assign(Appearance.Row)
                If OptionsView.EnableAppearanceEvenRow AndAlso h Mod 2 = 0 Then Overlay(ap, Appearance.EvenRow)
                If OptionsView.EnableAppearanceOddRow AndAlso h Mod 2 = 1 Then Overlay(ap, Appearance.OddRow)
                If c IsNot Nothing Then Overlay(ap, c.AppearanceCell)
                Dim rs As New RowStyleEventArgs(h, ap)
                ' RowStyle is raised from CellFormatting, so it fires once for every cell each
                ' time that cell is formatted, with the column's cell appearance already overlaid.
                ' DevExpress raises it once per row as the row is painted. HighPriority is
                ' honoured: when set, the selection and focused-cell colours below are not
                ' applied.
                RaiseEvent RowStyle(Me, rs)
                If Not rs.HighPriority Then
                    Dim singleSel = Not OptionsSelection.MultiSelect
                    Dim focusCell = focused AndAlso c IsNot Nothing AndAlso c Is mFocusedColumn AndAlso OptionsSelection.EnableAppearanceFocusedCell AndAlso (FocusRectStyle = DrawFocusRectStyle.CellFocus OrElse Not OptionsSelection.EnableAppearanceFocusedRow)
                    If sel AndAlso Not (singleSel AndAlso Not OptionsSelection.EnableAppearanceFocusedRow) Then
                        ap.BackColor = If(Appearance.SelectedRow.BackColor.IsEmpty, SystemColors.Highlight, Appearance.SelectedRow.BackColor)
                        ap.ForeColor = If(Appearance.SelectedRow.ForeColor.IsEmpty, SystemColors.HighlightText, Appearance.SelectedRow.ForeColor)
                    End If
                    If focusCell AndAlso Not Appearance.FocusedCell.BackColor.IsEmpty Then ap.BackColor = Appearance.FocusedCell.BackColor
                    If focusCell AndAlso Not Appearance.FocusedCell.ForeColor.IsEmpty Then ap.ForeColor = Appearance.FocusedCell.ForeColor
                End If
                If c IsNot Nothing AndAlso IsDataRow(h) Then
                    Dim v = If(BoundColumn(c.FieldName) Is Nothing, Nothing, mRows(h)(c.FieldName))
                    Dim cd As New RowCellCustomDrawEventArgs With {.RowHandle = h, .Column = c, .CellValue = v, .DisplayText = CellText(c, v), .Appearance = ap,
                        .Bounds = Rectangle.Empty}
                    Dim before = cd.DisplayText
                    ' CustomDrawCell is raised from CellFormatting with Bounds empty and no
                    ' Graphics, so a handler cannot draw. Only a changed DisplayText (read back
                    ' next, except in check-box columns) and changes to the shared appearance take
                    ' effect. DevExpress raises this event while painting the cell and lets the
                    ' handler paint it.
                    RaiseEvent CustomDrawCell(Me, cd)
                    If Not IsCheckColumn(c) AndAlso cd.DisplayText <> before Then e.Value = cd.DisplayText : e.FormattingApplied = True
                End If
            End If
            If ap.BackColor.IsEmpty Then ap.BackColor = SystemColors.Window
            If ap.ForeColor.IsEmpty Then ap.ForeColor = SystemColors.WindowText
            e.CellStyle.BackColor = ap.BackColor : e.CellStyle.SelectionBackColor = ap.BackColor
            e.CellStyle.ForeColor = ap.ForeColor : e.CellStyle.SelectionForeColor = ap.ForeColor
            If ap.FontIsSet Then e.CellStyle.Font = ap.Font
        End Sub
        Private Shared Sub Overlay(ByVal ap As AppearanceObject, ByVal over As AppearanceObject)
            If over.Options.UseBackColor AndAlso Not over.BackColor.IsEmpty Then ap.BackColor = over.BackColor
            If over.Options.UseForeColor AndAlso Not over.ForeColor.IsEmpty Then ap.ForeColor = over.ForeColor
            If over.FontIsSet Then ap.Font = over.Font
        End Sub

        Private Sub GridCellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs)
            Dim g = Dgv
            If e.RowIndex = -1 AndAlso e.ColumnIndex >= 0 Then
                Dim c = TryCast(g.Columns(e.ColumnIndex).Tag, GridColumn)
                If c Is Nothing Then Return
                Dim info As New DevExpress.Utils.Drawing.HeaderObjectInfoArgs With {.Bounds = e.CellBounds, .Caption = c.GetCaption, .Text = c.GetCaption, .Appearance = c.AppearanceHeader}
                Dim shape As DevExpress.Utils.Drawing.DrawElementInfo = Nothing
                If c.SortOrder <> ColumnSortOrder.None Then
                    shape = New DevExpress.Utils.Drawing.DrawElementInfo(New DevExpress.Utils.Drawing.SortedShapeObjectInfoArgs With {.Ascending = c.SortOrder = ColumnSortOrder.Ascending})
                    info.InnerElements.Add(shape)
                End If
                Dim a As New ColumnHeaderCustomDrawEventArgs With {.Column = c, .Info = info, .Bounds = e.CellBounds, .Graphics = e.Graphics,
                    .Appearance = c.AppearanceHeader, .Cache = New DevExpress.Utils.Drawing.GraphicsCache(e.Graphics), .Painter = New DevExpress.Utils.Drawing.ObjectPainter}
                RaiseEvent CustomDrawColumnHeader(Me, a)
                If a.Handled Then
                    e.Handled = True
                ElseIf shape IsNot Nothing AndAlso Not info.InnerElements.Contains(shape) Then
                    ' the sort glyph was taken out: paint the header without it
                    e.Paint(e.ClipBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border)
                    TextRenderer.DrawText(e.Graphics, c.GetCaption, e.CellStyle.Font, Rectangle.Inflate(e.CellBounds, -4, 0), e.CellStyle.ForeColor,
                        TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or If(e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter, TextFormatFlags.HorizontalCenter, TextFormatFlags.Left))
                    e.Handled = True
                End If
            ElseIf mPreviewHeight > 0 AndAlso e.RowIndex >= 0 AndAlso e.RowIndex < mVisible.Count AndAlso e.ColumnIndex >= 0 AndAlso
                    IsDataRow(mVisible(e.RowIndex)) AndAlso TypeOf g.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then
                ' the check box on the cells' line, above the preview band
                e.PaintBackground(e.ClipBounds, False)
                Dim side = 13
                Dim box As New Rectangle(e.CellBounds.X + (e.CellBounds.Width - side) \ 2, e.CellBounds.Y + (e.CellBounds.Height - mPreviewHeight - side) \ 2, side, side)
                ControlPaint.DrawCheckBox(e.Graphics, box, If(TypeOf e.Value Is Boolean AndAlso CBool(e.Value), ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
                e.Handled = True
            ElseIf e.RowIndex >= 0 AndAlso e.RowIndex < mVisible.Count AndAlso e.ColumnIndex >= 0 AndAlso IsGroupRow(mVisible(e.RowIndex)) Then
                ' group rows: the background here, one band of text over the whole row in RowPostPaint
                e.PaintBackground(e.ClipBounds, False)
                e.Handled = True
            End If
        End Sub

        Private Sub GridRowPostPaint(ByVal sender As Object, ByVal e As DataGridViewRowPostPaintEventArgs)
            If e.RowIndex < 0 OrElse e.RowIndex >= mVisible.Count Then Return
            Dim g = Dgv
            If mPreviewHeight > 0 AndAlso IsDataRow(mVisible(e.RowIndex)) Then
                Dim px = e.RowBounds.X + If(g.RowHeadersVisible, g.RowHeadersWidth, 0) - g.HorizontalScrollingOffset
                Dim band As New Rectangle(px, e.RowBounds.Bottom - mPreviewHeight - 1, e.RowBounds.Right - px, mPreviewHeight)
                Dim back = If(Appearance.Preview.BackColor.IsEmpty, SystemColors.Window, Appearance.Preview.BackColor)
                Using b As New SolidBrush(back)
                    e.Graphics.FillRectangle(b, band)
                End Using
                band.X += Math.Max(PreviewIndent, 0) : band.Width -= Math.Max(PreviewIndent, 0)
                TextRenderer.DrawText(e.Graphics, Convert.ToString(mRows(mVisible(e.RowIndex))(PreviewFieldName)), Appearance.Preview.Font, band,
                    If(Appearance.Preview.ForeColor.IsEmpty, SystemColors.GrayText, Appearance.Preview.ForeColor), TextFormatFlags.WordBreak Or TextFormatFlags.Left Or TextFormatFlags.Top Or TextFormatFlags.EndEllipsis)
            End If
            If Not IsGroupRow(mVisible(e.RowIndex)) Then Return
            If g.Columns.Count = 0 Then Return
            Dim textCol = GroupTextColumn()
            Dim cell = g.GetCellDisplayRectangle(textCol, e.RowIndex, False)
            Dim x = If(cell.Width > 0, cell.X, e.RowBounds.X + If(g.RowHeadersVisible, g.RowHeadersWidth, 0))
            Dim r As New Rectangle(x + 2, e.RowBounds.Y, e.RowBounds.Right - x - 2, e.RowBounds.Height - 1)
            Dim st = g.Rows(e.RowIndex).Cells(textCol).InheritedStyle
            Dim fmt As New DataGridViewCellFormattingEventArgs(textCol, e.RowIndex, GroupRowText(mVisible(e.RowIndex)), GetType(String), st)
            GridCellFormatting(g, fmt)
            TextRenderer.DrawText(e.Graphics, CStr(fmt.Value), If(fmt.CellStyle.Font, g.Font), r, fmt.CellStyle.ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
        End Sub

        ''' <summary>Key of everything the layout depends on; a paint that finds it changed (an option
        ''' set in code) lays the view out again.</summary>
        Private Function LayoutKey() As String
            Dim sb As New System.Text.StringBuilder
            For Each o In New Object() {OptionsView, OptionsSelection, OptionsCustomization, OptionsBehavior, OptionsFind}
                For Each p In o.GetType.GetProperties
                    sb.Append(p.GetValue(o, Nothing)).Append(","c)
                Next
            Next
            For Each a In Appearance.All
                sb.Append(a.BackColor.ToArgb).Append(a.ForeColor.ToArgb).Append(If(a.FontIsSet, a.Font.ToString, "")).Append(a.TextOptions.HAlignment).Append(a.TextOptions.WordWrap).Append(","c)
            Next
            sb.Append(PreviewFieldName).Append(PreviewIndent).Append(RowHeight).Append(ColumnPanelRowHeight).Append(FocusRectStyle).Append(ViewCaption).Append(ViewCaptionHeight)
            For Each c In Columns
                sb.Append(c.OptionsColumn.AllowEdit).Append(c.OptionsColumn.ReadOnly)
            Next
            If GridControl IsNot Nothing Then sb.Append(GridControl.Font.ToString)
            Return sb.ToString
        End Function
        Private Sub GridPaint(ByVal sender As Object, ByVal e As PaintEventArgs)
            If mLock > 0 OrElse mSyncing OrElse GridControl Is Nothing OrElse Not GridControl.IsHandleCreated Then Return
            ' An option or appearance changed in code is noticed only when the grid next paints.
            ' The relayout is then posted through BeginInvoke, so it lands one message later.
            ' DevExpress applies such a change when it is set.
            If LayoutKey() <> mLayoutKey Then GridControl.BeginInvoke(New MethodInvoker(AddressOf UpdateDisplay))
        End Sub

        Private Sub GridHeaderClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs)
            Dim g = Dgv
            Dim c = TryCast(g.Columns(e.ColumnIndex).Tag, GridColumn)
            If c Is Nothing Then Return
            If e.Button = MouseButtons.Right Then
                ShowColumnMenu(c, g.GetCellDisplayRectangle(e.ColumnIndex, -1, False).Location + New Size(e.X, e.Y))
                Return
            End If
            If e.Button <> MouseButtons.Left OrElse Not OptionsCustomization.AllowSort OrElse c.OptionsColumn.AllowSort = DefaultBoolean.False Then Return
            BeginSort()
            If (Control.ModifierKeys And Keys.Control) = Keys.Control Then
                c.SortOrder = ColumnSortOrder.None
            Else
                If (Control.ModifierKeys And Keys.Shift) <> Keys.Shift Then
                    For Each o In Columns
                        If o IsNot c AndAlso o.mGroupIndex < 0 Then o.SortOrder = ColumnSortOrder.None
                    Next
                End If
                c.SortOrder = If(c.SortOrder = ColumnSortOrder.Ascending, ColumnSortOrder.Descending, ColumnSortOrder.Ascending)
            End If
            mSortPending = True
            EndSort()
        End Sub

        ''' <summary>The column menu of a header (sort, group, and the column's filter list of its values).</summary>
        Private Sub ShowColumnMenu(ByVal c As GridColumn, ByVal location As Point)
            Dim menu As New ContextMenuStrip
            Dim filterItems = FilterMenuItems(c)
            If OptionsMenu.EnableColumnMenu Then
                If OptionsCustomization.AllowSort AndAlso c.OptionsColumn.AllowSort <> DefaultBoolean.False Then
                    AddHandler menu.Items.Add("Sort Ascending").Click, Sub() SortBy(c, ColumnSortOrder.Ascending)
                    AddHandler menu.Items.Add("Sort Descending").Click, Sub() SortBy(c, ColumnSortOrder.Descending)
                    AddHandler menu.Items.Add("Clear Sorting").Click, Sub() ClearSorting()
                End If
                If OptionsCustomization.AllowGroup AndAlso c.OptionsColumn.AllowGroup <> DefaultBoolean.False Then
                    If menu.Items.Count > 0 Then menu.Items.Add(New ToolStripSeparator)
                    If c.GroupIndex < 0 Then
                        AddHandler menu.Items.Add("Group By This Column").Click, Sub() c.GroupIndex = GroupCount
                    Else
                        AddHandler menu.Items.Add("UnGroup").Click, Sub() c.GroupIndex = -1
                    End If
                End If
                If filterItems.Count > 0 Then
                    If menu.Items.Count > 0 Then menu.Items.Add(New ToolStripSeparator)
                    Dim filterMenu As New ToolStripMenuItem("Filter")
                    filterMenu.DropDownItems.AddRange(filterItems.ToArray)
                    menu.Items.Add(filterMenu)
                End If
            Else
                menu.Items.AddRange(filterItems.ToArray)
            End If
            If menu.Items.Count > 0 Then menu.Show(Dgv, location)
        End Sub
        Private Sub SortBy(ByVal c As GridColumn, ByVal order As ColumnSortOrder)
            BeginSort()
            For Each o In Columns
                If o IsNot c AndAlso o.mGroupIndex < 0 Then o.SortOrder = ColumnSortOrder.None
            Next
            c.SortOrder = order
            mSortPending = True
            EndSort()
        End Sub

        ''' <summary>The column's filter list (its values, after ShowFilterPopupListBox handlers); picking
        ''' one filters on it.</summary>
        Private Function FilterMenuItems(ByVal c As GridColumn) As List(Of ToolStripItem)
            Dim res As New List(Of ToolStripItem)
            If Not OptionsCustomization.AllowFilter OrElse Not c.OptionsFilter.AllowFilter OrElse BoundColumn(c.FieldName) Is Nothing Then Return res
            Dim combo As New RepositoryItemComboBox
            combo.Items.Add(New FilterItem("(All)", Nothing))
            Dim seen As New HashSet(Of String)
            For Each drv As DataRowView In New DataView(mTable, mBaseFilter, "[" & c.FieldName & "] ASC", DataViewRowState.CurrentRows)
                Dim v = drv(c.FieldName)
                If seen.Add(Convert.ToString(v)) AndAlso seen.Count <= 1000 Then combo.Items.Add(New FilterItem(CellText(c, v), v))
            Next
            RaiseEvent ShowFilterPopupListBox(Me, New FilterPopupListBoxEventArgs(c, combo))
            For Each o In combo.Items
                Dim fi = TryCast(o, FilterItem)
                If fi Is Nothing Then Continue For
                Dim it As New ToolStripMenuItem(fi.Text)
                AddHandler it.Click, Sub()
                                         If fi.Value Is Nothing Then
                                             c.FilterInfo = ColumnFilterInfo.Empty
                                         ElseIf IsDBNull(fi.Value) Then
                                             c.FilterInfo = New ColumnFilterInfo("[" & c.FieldName & "] Is Null", "[" & c.GetCaption & "] Is Blank")
                                         Else
                                             c.FilterInfo = New ColumnFilterInfo("[" & c.FieldName & "] = " & CriteriaValue(fi.Value), "[" & c.GetCaption & "] = '" & fi.Text & "'")
                                         End If
                                     End Sub
                res.Add(it)
            Next
            Return res
        End Function
        Friend Shared Function CriteriaValue(ByVal v As Object) As String
            If TypeOf v Is String Then Return "'" & CStr(v).Replace("'", "''") & "'"
            If TypeOf v Is Date Then Return "#" & CDate(v).ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#"
            If TypeOf v Is Boolean Then Return If(CBool(v), "True", "False")
            Return Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)
        End Function

        Private Sub GridColumnWidthChanged(ByVal sender As Object, ByVal e As DataGridViewColumnEventArgs)
            If mSyncing OrElse OptionsView.ColumnAutoWidth Then Return
            Dim c = TryCast(e.Column.Tag, GridColumn)
            If c IsNot Nothing Then mSyncing = True : c.Width = e.Column.Width : mSyncing = False
        End Sub
        Private Sub GridColumnDisplayIndexChanged(ByVal sender As Object, ByVal e As DataGridViewColumnEventArgs)
            If mSyncing Then Return
            Dim g = Dgv
            Dim order = (From dc As DataGridViewColumn In g.Columns Order By dc.DisplayIndex Select TryCast(dc.Tag, GridColumn)).ToList
            Dim i = 0
            For Each c In order
                If c IsNot Nothing Then c.mVisibleIndex = i : i += 1
            Next
        End Sub

        Private Sub GridDirtyStateChanged(ByVal sender As Object, ByVal e As EventArgs)
            Dim g = Dgv
            If g.IsCurrentCellDirty AndAlso TypeOf g.CurrentCell Is DataGridViewCheckBoxCell Then g.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End Sub
        Private Sub GridCellValuePushed(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs)
            If e.RowIndex < 0 OrElse e.RowIndex >= mVisible.Count Then Return
            Dim h = mVisible(e.RowIndex)
            Dim c = TryCast(Dgv.Columns(e.ColumnIndex).Tag, GridColumn)
            If c Is Nothing OrElse Not IsDataRow(h) Then Return
            Dim dc = BoundColumn(c.FieldName)
            If dc Is Nothing Then Return
            Dim v As Object = e.Value
            Try
                If c.ColumnEdit IsNot Nothing AndAlso TypeOf v Is String Then v = c.ColumnEdit.ParseText(CStr(v))
                If v Is Nothing OrElse (TypeOf v Is String AndAlso CStr(v) = "" AndAlso dc.DataType IsNot GetType(String)) Then
                    v = DBNull.Value
                ElseIf dc.DataType IsNot GetType(Object) Then
                    v = Convert.ChangeType(v, dc.DataType)
                End If
            Catch ex As Exception
                ' A value that cannot be parsed or converted to the field's type is dropped
                ' silently, and the cell keeps its old value. DevExpress reports such a value
                ' through its editor validation, which by default shows an error to the user.
                Return
            End Try
            mInPush = True
            Try
                ' CellValueChanging is raised once, just before the converted value is written,
                ' and carries that converted value. DevExpress raises it while the user is still
                ' changing the editor's value, before anything is posted.
                RaiseEvent CellValueChanging(Me, New CellValueChangedEventArgs(h, c, v))
                If IsDataRow(h) AndAlso Not Object.Equals(mRows(h)(dc), v) Then mRows(h)(dc) = v
                RaiseEvent CellValueChanged(Me, New CellValueChangedEventArgs(h, c, v))
            Finally
                mInPush = False
            End Try
            If mDirty AndAlso GridControl.IsHandleCreated Then GridControl.BeginInvoke(New MethodInvoker(AddressOf RefreshData))
        End Sub
        Private Sub GridDataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs)
            e.ThrowException = False
        End Sub

        Private Sub GridCellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
            If e.RowIndex >= 0 AndAlso e.RowIndex < mVisible.Count AndAlso IsGroupRow(mVisible(e.RowIndex)) Then
                Dim h = mVisible(e.RowIndex)
                SetRowExpanded(h, Not GetRowExpanded(h))
            End If
        End Sub
        Private Sub GridClick(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent Click(Me, e)
        End Sub
        Private Sub GridDoubleClick(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent DoubleClick(Me, e)
        End Sub
        Private Sub GridKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            RaiseEvent KeyDown(Me, e)
            If e.Handled Then Return
            Dim g = Group(mFocused)
            If g IsNot Nothing Then
                Select Case e.KeyCode
                    Case Keys.Right, Keys.Add : SetRowExpanded(mFocused, True) : e.Handled = True
                    Case Keys.Left, Keys.Subtract : SetRowExpanded(mFocused, False) : e.Handled = True
                End Select
            End If
            If e.Control AndAlso e.KeyCode = Keys.F AndAlso OptionsFind.ShowFindButton Then FindPanelFocus() : e.Handled = True
        End Sub
        Private Sub GridKeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
            RaiseEvent KeyUp(Me, e)
        End Sub
        Private Sub GridKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
            RaiseEvent KeyPress(Me, e)
        End Sub
        Private Sub GridMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
            If e.Button = MouseButtons.Right Then
                Dim hi = CalcHitInfo(New Point(e.X + Dgv.Left, e.Y + Dgv.Top))
                If hi.InRow AndAlso Not IsRowSelected(hi.RowHandle) Then FocusedRowHandle = hi.RowHandle
            End If
            RaiseEvent MouseDown(Me, e)
        End Sub
        Private Sub GridMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
            RaiseEvent MouseUp(Me, e)
            If e.Button = MouseButtons.Right AndAlso Dgv.HitTest(e.X, e.Y).Type <> DataGridViewHitTestType.ColumnHeader Then GridControl.ShowContextMenu(e.Location)
        End Sub
        Private Sub GridMouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
            RaiseEvent MouseMove(Me, e)
        End Sub
        Private Sub GridGotFocus(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent GotFocus(Me, e)
        End Sub
        Private Sub GridLostFocus(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent LostFocus(Me, e)
        End Sub
    End Class

    ''' <summary>The view's column filters (each column's FilterInfo), joined with And into
    ''' ActiveFilterString.</summary>
    Public Class ViewFilter
        Private ReadOnly mView As ColumnView
        Friend Sub New(ByVal view As ColumnView)
            mView = view
        End Sub
        Public Sub Add(ByVal column As GridColumn, ByVal filter As ColumnFilterInfo)
            If column Is Nothing Then Return
            column.FilterInfo = filter
        End Sub
        Public Sub Remove(ByVal column As GridColumn)
            If column IsNot Nothing Then column.FilterInfo = ColumnFilterInfo.Empty
        End Sub
        Public Sub Clear()
            For Each c In mView.Columns
                c.FilterInfoCore = ColumnFilterInfo.Empty
            Next
            mView.SetFilterCore("")
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return mView.Columns.Where(Function(c) c.FilterInfo.FilterString <> "").Count
            End Get
        End Property
        Public ReadOnly Property Expression As String
            Get
                Return mView.ActiveFilterString
            End Get
        End Property
        Public ReadOnly Property DisplayText As String
            Get
                Dim l = (From c In mView.Columns Where c.FilterInfo.FilterString <> "" Select t = c.FilterInfo.DisplayText).ToList
                If l.Count = 0 Then Return mView.ActiveFilterString
                Return String.Join(" And ", l)
            End Get
        End Property
        Friend Sub OnColumnFilterChanged()
            Dim l = (From c In mView.Columns Where c.FilterInfo.FilterString <> "" Select "(" & c.FilterInfo.FilterString & ")").ToList
            mView.SetFilterCore(String.Join(" And ", l))
        End Sub
    End Class

End Namespace
