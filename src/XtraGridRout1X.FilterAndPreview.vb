Imports System.Text
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Card
Imports DevExpress.XtraGrid.Views.Card.ViewInfo
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.Utils
Imports System.Data

Partial Module XtraGridRout1X

    ''' <summary>
    ''' Only the first sorted column is reported, and any further sort columns are dropped. When the
    ''' view is not found, the ByRef arguments keep whatever the caller passed in.
    ''' </summary>
    Public Sub XtraGridFilterGet(ByVal GridControl As GridControl, ByRef FindStr As String, ByRef ColumnFilterStr As String, ByRef SortFieldName As String, _
            ByRef SortOrder As XtraGridSort)

        Dim GridView As GridView
        Dim SortColumn As GridColumn
        Dim ColumnSortOrder As DevExpress.Data.ColumnSortOrder

        Try
            GridView = XtraGridViewGetGridView(GridControl)
            If (GridView Is Nothing) Then Exit Sub

            With GridView
                FindStr = .FindFilterText
                ColumnFilterStr = .ActiveFilterString
                ' With no sort, this yields an empty field name and Ascending, which are the same
                ' values the registry restore defaults to.
                If (.SortedColumns.Count <= 0) Then
                    SortFieldName = String.Empty
                    SortOrder = XtraGridSort.Ascending
                Else
                    SortColumn = .SortedColumns(0)
                    SortFieldName = SortColumn.FieldName
                    ColumnSortOrder = SortColumn.SortOrder
                    If (ColumnSortOrder = DevExpress.Data.ColumnSortOrder.Descending) Then
                        SortOrder = XtraGridSort.Descending
                    Else
                        SortOrder = XtraGridSort.Ascending
                    End If
                End If
            End With

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

    End Sub


    ''' <summary>
    ''' All three settings are applied inside one BeginUpdate/EndUpdate so the grid redraws once.
    ''' When ModifyFindPanelFlag is False, the current find text is left as it is.
    ''' </summary>
    Public Sub XtraGridFilterPut(ByVal GridControl As GridControl, ByVal FindStr As String, ByVal ColumnFilterStr As String, ByVal SortFieldname As String, _
            ByVal SortOrder As XtraGridSort, Optional ByVal ModifyFindPanelFlag As Boolean = True)

        Dim ColumnView As ColumnView

        Try
            ColumnView = XtraGridViewGetColumnView(GridControl)
            If (ColumnView Is Nothing) Then Exit Sub

            GridControl.BeginUpdate()
            Try
                With ColumnView
                    If (ModifyFindPanelFlag) Then
                        .ApplyFindFilter(FindStr)
                    End If
                    .ActiveFilterString = ColumnFilterStr
                    XtraGridSortByColumn(GridControl, SortFieldname, SortOrder, True)
                End With
            Finally
                GridControl.EndUpdate()
            End Try

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

    End Sub


    Public Sub XtraGridActiveFilterPut(ByVal GridControl As GridControl, ByVal ColumnFilterStr As String)

        Dim ColumnView As ColumnView

        Try
            ColumnView = XtraGridViewGetColumnView(GridControl)
            If (ColumnView Is Nothing) Then Exit Sub

            GridControl.BeginUpdate()
            Try
                With ColumnView
                    .ActiveFilterString = ColumnFilterStr
                End With
            Finally
                GridControl.EndUpdate()
            End Try

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

    End Sub


    ''' <summary>
    ''' This returns an empty string when there is no column view or the read fails.
    ''' </summary>
    Public Function XtraGridActiveFilterGet(ByVal GridControl As GridControl) As String

        XtraGridActiveFilterGet = ""

        Try
            Dim ColumnView As ColumnView
            ColumnView = XtraGridViewGetColumnView(GridControl)
            If (ColumnView Is Nothing) Then GoTo ExitTag
            XtraGridActiveFilterGet = ColumnView.ActiveFilterString

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

ExitTag:

    End Function


    ''' <summary>
    ''' Keys are the prefix plus "1" to "4": find text, column filter, sort field and an ascending
    ''' flag. XtraGridFilterRegistryRestore reads the same suffixes, so both must change together.
    ''' Because the order is stored as a Boolean, only ascending or descending survives.
    ''' </summary>
    Public Sub XtraGridFilterRegistrySave(ByVal GridControl As GridControl, ByVal RegistryPrefix As String)

        Dim FindStr As String
        Dim ColumnFilterStr As String
        Dim SortFieldName As String
        Dim SortOrder As XtraGridSort

        Try
            ' These start empty so that blank strings get written when there is no grid view.
            ' XtraGridFilterGet exits without assigning in that case.
            FindStr = String.Empty
            ColumnFilterStr = String.Empty
            SortFieldName = String.Empty
            XtraGridFilterGet(GridControl, FindStr, ColumnFilterStr, SortFieldName, SortOrder)

            RegistryWriteString(RegistryPrefix & "1", FindStr)
            RegistryWriteString(RegistryPrefix & "2", ColumnFilterStr)
            RegistryWriteString(RegistryPrefix & "3", SortFieldName)
            RegistryWriteBoolean(RegistryPrefix & "4", (SortOrder = XtraGridSort.Ascending))

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

    End Sub


    Public Sub XtraGridFilterRegistryRestore(ByVal GridControl As GridControl, ByVal RegistryPrefix As String)

        Dim FindStr As String
        Dim ColumnFilterStr As String
        Dim SortFieldName As String
        Dim SortAscendingFlag As Boolean
        Dim SortOrder As XtraGridSort

        Try
            FindStr = RegistryReadString(RegistryPrefix & "1", "")
            ColumnFilterStr = RegistryReadString(RegistryPrefix & "2", "")
            SortFieldName = RegistryReadString(RegistryPrefix & "3", "")
            ' The defaults match an unfiltered, unsorted grid: no find text, no filter, no sort
            ' field, ascending.
            SortAscendingFlag = RegistryReadBoolean(RegistryPrefix & "4", True)
            If (SortAscendingFlag) Then
                SortOrder = XtraGridSort.Ascending
            Else
                SortOrder = XtraGridSort.Descending
            End If
            XtraGridFilterPut(GridControl, FindStr, ColumnFilterStr, SortFieldName, SortOrder, True)

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

    End Sub


    Public Sub XtraGridRowHeightPut(ByVal GridControl As GridControl, ByVal RowHeight As Integer)

        Dim GridView As GridView

        Try
            GridView = XtraGridViewGetGridView(GridControl)
            If (GridView Is Nothing) Then Exit Sub
            GridView.RowHeight = RowHeight

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

    End Sub


    Public Sub XtraGridColumnHeaderHeightPut(ByVal GridControl As GridControl, ByVal RowHeight As Integer)

        Dim GridView As GridView

        Try
            GridView = XtraGridViewGetGridView(GridControl)
            If (GridView Is Nothing) Then Exit Sub
            GridView.ColumnPanelRowHeight = RowHeight

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

    End Sub


    ''' <summary>
    ''' Bit 1 of OptionMask selects Courier New and bit 8 selects 10 point; other bits are ignored
    ''' here. For example, a mask of 9 gives Courier New 10 pt, and a mask of 0 uses the module
    ''' defaults for both.
    ''' </summary>
    Public Sub XtraGridPreviewInit(ByVal GridControl As GridControl, ByVal FieldName As String, ByVal VisibleFlag As Boolean, ByVal OptionMask As Short)

        Dim GridView As GridView
        Dim FontName As String
        Dim FontSize As Single

        Try
            GridView = XtraGridViewGetGridView(GridControl)
            If (GridView Is Nothing) Then Exit Sub

            If (OptionMask And 1) Then : FontName = "Courier New"
            Else : FontName = DEFAULT_PREVIEW_FONTNAME
            End If

            If (OptionMask And 8) Then : FontSize = 10.0F
            Else : FontSize = DEFAULT_PREVIEW_FONTSIZE
            End If

            With GridView
                .PreviewFieldName = FieldName
                .PreviewIndent = 16
                With .Appearance.Preview
                    .Font = New Font(FontName, FontSize, FontStyle.Regular)
                    .ForeColor = DEFAULT_PREVIEW_FORECOLOR
                    .BackColor = DEFAULT_PREVIEW_BACKCOLOR
                End With
                ' This lets the height of each preview row follow the length of its text.
                .OptionsView.AutoCalcPreviewLineCount = True
                .OptionsView.ShowPreview = VisibleFlag
            End With

        Catch Ex As Exception
            ExceptionMessage(Ex, "FieldName = " & FieldName)
        End Try

    End Sub

    Public Sub XtraGridPreviewVisiblePut(ByVal GridControl As GridControl, ByVal VisibleFlag As Boolean)

        Dim GridView As GridView

        Try
            GridView = XtraGridViewGetGridView(GridControl)
            If (GridView Is Nothing) Then Exit Sub
            GridView.OptionsView.ShowPreview = VisibleFlag

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

    End Sub


    ''' <summary>
    ''' Showing the preview toggles it off and then on inside one update batch, so preview rows are
    ''' laid out again but drawn once. Hiding needs no such toggle.
    ''' </summary>
    Public Sub XtraGridPreviewVisiblePutWithForceRefresh(ByVal GridControl As GridControl, ByVal VisibleFlag As Boolean)

        Try
            If (VisibleFlag) Then
                GridControl.BeginUpdate()
                XtraGridPreviewVisiblePut(GridControl, False)
                XtraGridPreviewVisiblePut(GridControl, True)
                GridControl.EndUpdate()
            Else
                XtraGridPreviewVisiblePut(GridControl, False)
            End If

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

    End Sub


    Public Function XtraGridPreviewIsVisible(ByVal GridControl As GridControl) As Boolean

        Try
            ' Card views have no preview rows, so the answer is False without looking up a grid
            ' view.
            If (XtraGridIsCardView(GridControl)) Then Return (False)

            Dim GridView As GridView
            GridView = XtraGridViewGetGridView(GridControl)
            If (GridView Is Nothing) Then Return (False)

            Return (GridView.OptionsView.ShowPreview)

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
            Return (False)
        End Try

    End Function


    ''' <summary>
    ''' A preview field counts as set only when PreviewFieldName is neither Nothing nor empty.
    ''' </summary>
    Public Function XtraGridPreviewFieldNameIsValid(ByVal GridControl As GridControl) As Boolean

        Dim GridView As GridView

        Try
            GridView = XtraGridViewGetGridView(GridControl)
            If (GridView Is Nothing) Then Return (False)

            Return (Not (String.IsNullOrEmpty(GridView.PreviewFieldName)))

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
            Return (False)
        End Try

    End Function


    ''' <summary>
    ''' When there is no grid view, ForeColor and BackColor keep the values the caller passed in.
    ''' </summary>
    Public Sub XtraGridPreviewColorGet(ByVal GridControl As GridControl, ByRef ForeColor As Color, ByRef BackColor As Color)

        Dim GridView As GridView

        Try
            GridView = XtraGridViewGetGridView(GridControl)
            If (GridView Is Nothing) Then Exit Sub

            With GridView.Appearance.Preview
                ForeColor = .ForeColor
                BackColor = .BackColor
            End With

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

    End Sub

    Public Sub XtraGridPreviewColorPut(ByVal GridControl As GridControl, ByVal ForeColor As Color, ByVal BackColor As Color)

        Dim GridView As GridView

        Try
            GridView = XtraGridViewGetGridView(GridControl)
            If (GridView Is Nothing) Then Exit Sub

            With GridView.Appearance.Preview
                .ForeColor = ForeColor
                .BackColor = BackColor
            End With

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

    End Sub


    ''' <summary>
    ''' When bit 1 of OptionMask is set, each column goes on its own line as "FieldName = value" and
    ''' Delimiter is ignored. Otherwise the values are joined by Delimiter. Every column in the
    ''' collection is included, in collection order. On failure, the text built so far is returned.
    ''' </summary>
    Public Function XtraGridGetRowDataDelimited(ByVal GridControl As GridControl, ByVal RowHandle As Integer, ByVal Delimiter As String, ByVal OptionMask As Short) As String

        Dim Builder As StringBuilder
        Dim ColumnView As ColumnView
        Dim MustInsertDelimiterFlag As Boolean
        Dim Column As GridColumn

        Builder = New StringBuilder

        Try
            ColumnView = XtraGridViewGetColumnView(GridControl)
            If (ColumnView Is Nothing) Then GoTo ExitTag

            With ColumnView
                ' A delimiter goes before every value except the first, so there is no trailing
                ' one. For example, A, B and C with ";" give "A;B;C".
                MustInsertDelimiterFlag = False
                For Each Column In .Columns
                    If (OptionMask And 1) Then
                        If (MustInsertDelimiterFlag) Then
                            Builder.AppendLine()
                        End If
                        Builder.Append(Column.FieldName & " = ")
                    Else
                        If (MustInsertDelimiterFlag) Then
                            Builder.Append(Delimiter)
                        End If
                    End If
                    Builder.Append(.GetRowCellValue(RowHandle, Column).ToString)
                    MustInsertDelimiterFlag = True
                Next
            End With

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

ExitTag:
        Return (Builder.ToString)

    End Function


    ''' <summary>
    ''' Values come from the focused row, one entry per column in collection order. With no view, or
    ''' on failure, the result is a one-element array whose entry is Nothing. With zero columns,
    ''' ReDim to -1 gives an empty array.
    ''' </summary>
    Public Function XtraGridGetRowDataToStrArray(ByVal GridControl As GridControl) As String()

        Dim StrArray(0) As String
        Dim ColumnView As ColumnView
        Dim ColumnCount As Integer
        Dim ColumnIndex As Integer

        Try
            ColumnView = XtraGridViewGetColumnView(GridControl)
            If (ColumnView Is Nothing) Then GoTo ExitTag

            With ColumnView
                ColumnCount = .Columns.Count
                ' An upper bound of ColumnCount - 1 makes the array length equal ColumnCount.
                ReDim StrArray(ColumnCount - 1)
                For ColumnIndex = 0 To (ColumnCount - 1)
                    StrArray(ColumnIndex) = XtraGridGetCellValueStringFromFocusedRow(GridControl, .Columns(ColumnIndex).FieldName)
                Next
            End With

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
            ReDim StrArray(0)
        End Try

ExitTag:
        Return (StrArray)

    End Function


    ''' <summary>
    ''' Both flags stay False unless the focused row handle is valid.
    ''' </summary>
    Public Sub XtraGridCanNavigate(ByVal GridControl As GridControl, ByRef PrevOkayFlag As Boolean, ByRef NextOkayFlag As Boolean)

        PrevOkayFlag = False
        NextOkayFlag = False
        Dim ColumnView As ColumnView
        Try
            ColumnView = XtraGridViewGetColumnView(GridControl)
            If (ColumnView Is Nothing) Then Exit Sub
            With ColumnView
                If (.IsValidRowHandle(.FocusedRowHandle)) Then
                    PrevOkayFlag = Not (.IsFirstRow)
                    NextOkayFlag = Not (.IsLastRow)
                End If
            End With
        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

    End Sub


    ''' <summary>
    ''' This returns Integer.MinValue when there is no view, the focus is not on a valid row, the
    ''' focused row is first, or an error occurs, so callers must test for it. Otherwise the result
    ''' is the focused handle minus one.
    ''' </summary>
    Public Function XtraGridGetRowHandleOfPreviousRow(ByVal GridControl As GridControl) As Integer

        Dim ColumnView As ColumnView
        Dim FocusedRowHandle As Integer

        Try
            ColumnView = XtraGridViewGetColumnView(GridControl)
            If (ColumnView Is Nothing) Then GoTo ExitTag

            With ColumnView
                FocusedRowHandle = .FocusedRowHandle
                If (.IsValidRowHandle(FocusedRowHandle)) Then
                    If (Not (.IsFirstRow)) Then
                        Return (FocusedRowHandle - 1)
                    End If
                End If
            End With

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

ExitTag:
        Return (Integer.MinValue)

    End Function


    ''' <summary>
    ''' This returns Integer.MinValue when there is no view, the focus is not on a valid row, the
    ''' focused row is last, or an error occurs. Otherwise the result is the focused handle plus
    ''' one.
    ''' </summary>
    Public Function XtraGridGetRowHandleOfNextRow(ByVal GridControl As GridControl) As Integer

        Dim ColumnView As ColumnView
        Dim FocusedRowHandle As Integer

        Try
            ColumnView = XtraGridViewGetColumnView(GridControl)
            If (ColumnView Is Nothing) Then GoTo ExitTag

            With ColumnView
                FocusedRowHandle = .FocusedRowHandle
                If (.IsValidRowHandle(FocusedRowHandle)) Then
                    If (Not (.IsLastRow)) Then
                        Return (FocusedRowHandle + 1)
                    End If
                End If
            End With

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

ExitTag:
        Return (Integer.MinValue)

    End Function


    ''' <summary>
    ''' Pair this with XtraGridPopulateAfter. Detaching DataSource before clearing keeps the grid
    ''' from reacting to each row change. The BeginUpdate here is only balanced by the EndUpdate
    ''' there, so call After exactly once for each Before. Table is ByRef so a newly created table
    ''' reaches the caller. An existing table loses its rows but keeps its columns.
    ''' </summary>
    Public Sub XtraGridPopulateBefore(ByVal GridControl As GridControl, ByRef Table As DataTable)

        Try
            With GridControl
                .DataSource = Nothing
                .BeginUpdate()
            End With

            If (Table Is Nothing) Then
                Table = New DataTable
            End If
            Table.Clear()

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

    End Sub


    ''' <summary>
    ''' This rebinds the table and ends the update that XtraGridPopulateBefore started.
    ''' </summary>
    Public Sub XtraGridPopulateAfter(ByVal GridControl As GridControl, ByRef Table As DataTable)

        Try
            With GridControl
                .DataSource = Table
                .EndUpdate()
            End With

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

    End Sub


    ''' <summary>
    ''' This switches to single-cell focus: the focused row is no longer highlighted, only one cell
    ''' can be selected, and the focused cell is painted in the system highlight colours.
    ''' </summary>
    Public Sub XtraGridSelectionModeByCell(ByVal GridControl As GridControl)

        Dim GridView As GridView

        Try
            GridView = XtraGridViewGetGridView(GridControl)
            If (GridView Is Nothing) Then Exit Sub

            With GridView
                .FocusRectStyle = DrawFocusRectStyle.CellFocus
                With .OptionsSelection
                    .MultiSelectMode = GridMultiSelectMode.CellSelect
                    .EnableAppearanceFocusedRow = False
                    .MultiSelect = False
                    .EnableAppearanceFocusedCell = True
                End With
                With .Appearance.FocusedCell
                    .BackColor = SystemColors.Highlight
                    .ForeColor = SystemColors.HighlightText
                End With
            End With

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

    End Sub


    ''' <summary>
    ''' The position comes from Control.MousePosition at call time, not from an event argument, so
    ''' call this while the click is being handled. Both handles stay -1 when the point is not on a
    ''' field or cell, or on failure.
    ''' </summary>
    Public Sub XtraGridGetClickedUponCell(ByVal GridControl As GridControl, ByRef RowHandle As Integer, ByRef ColumnHandle As Integer)

        RowHandle = -1
        ColumnHandle = -1
        Dim CardView As CardView
        Dim CardHit As CardHitInfo
        Dim CardPoint As Point
        Dim GridView As GridView
        Dim GridHit As GridHitInfo
        Dim GridPoint As Point

        Try
            If (XtraGridIsCardView(GridControl)) Then
                CardView = XtraGridViewGetCardView(GridControl)
                If (CardView Is Nothing) Then Exit Sub

                With CardView
                    CardPoint = .GridControl.PointToClient(Control.MousePosition)
                    CardHit = .CalcHitInfo(CardPoint)
                    If (CardHit.InField) Then
                        ColumnHandle = CardHit.Column.ColumnHandle
                        RowHandle = CardHit.RowHandle
                    End If
                End With
            Else
                GridView = XtraGridViewGetGridView(GridControl)
                If (GridView Is Nothing) Then Exit Sub

                With GridView
                    GridPoint = .GridControl.PointToClient(Control.MousePosition)
                    GridHit = .CalcHitInfo(GridPoint)
                    ' InRow can be true where the hit has no column. Reading Column then throws
                    ' before anything is assigned, and the inner Catch leaves both handles at -1
                    ' without reporting it.
                    If (GridHit.InRow OrElse GridHit.InRowCell) Then
                        Try
                            ColumnHandle = GridHit.Column.ColumnHandle
                            RowHandle = GridHit.RowHandle
                        Catch InnerEx As Exception
                        End Try
                    End If
                End With
            End If

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

    End Sub


    Public Sub XtraGridColumnHeadersCenterAll(ByVal GridControl As GridControl)

        Dim ColumnView As ColumnView
        Dim ColumnIndex As Integer

        Try
            ColumnView = XtraGridViewGetColumnView(GridControl)
            If (ColumnView Is Nothing) Then Exit Sub

            With ColumnView
                For ColumnIndex = 0 To (.Columns.Count - 1)
                    .Columns(ColumnIndex).AppearanceHeader.TextOptions.HAlignment = HorzAlignment.Center
                Next
            End With

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

    End Sub

    Public Sub XtraGridColumnHeadersMultiLine(ByVal GridControl As GridControl)

        Dim GridView As GridView

        Try
            GridView = XtraGridViewGetGridView(GridControl)
            If (GridView Is Nothing) Then Exit Sub

            With GridView
                .OptionsView.AllowHtmlDrawHeaders = True
                .Appearance.HeaderPanel.TextOptions.WordWrap = WordWrap.NoWrap
            End With

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

    End Sub


    Public Sub XtraGridColumnContextMenuEnable(ByVal GridControl As GridControl, ByVal EnableFlag As Boolean)

        Dim GridView As GridView

        Try
            GridView = XtraGridViewGetGridView(GridControl)
            If (GridView Is Nothing) Then Exit Sub

            GridView.OptionsMenu.EnableColumnMenu = EnableFlag

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

    End Sub


    ''' <summary>
    ''' This returns the view's focused display text only when the first entry of the selection is a
    ''' valid group row. In every other case it returns an empty string.
    ''' </summary>
    Public Function XtraGridGetGroupTextFromFirstSelectedRow(ByVal GridControl As GridControl) As String

        Dim GridView As GridView
        Dim RowHandle As Integer

        Try
            GridView = XtraGridViewGetGridView(GridControl)
            If (GridView Is Nothing) Then GoTo ExitTag
            With GridView
                If (.SelectedRowsCount > 0) Then
                    RowHandle = .GetSelectedRows()(0)
                    If (.IsValidRowHandle(RowHandle)) Then
                        If (.IsGroupRow(RowHandle)) Then
                            Return (.GetFocusedDisplayText.ToString)
                        End If
                    End If
                End If
            End With

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

ExitTag:
        Return (String.Empty)

    End Function


    ''' <summary>
    ''' Columns typed Object get the format plus a time part, while DateTime columns get the format
    ''' as given. For example, "dd/MM/yyyy" gives "dd/MM/yyyy  HH:mm:ss" (two spaces) on Object
    ''' columns. Columns of other types are left unchanged.
    ''' </summary>
    Public Sub XtraGridColumnsDateFormatUpdate(ByVal GridControl As GridControl, ByVal DisplayFormat As String)

        Dim ColumnView As ColumnView
        Dim ColumnHandle As Integer
        Dim Column As GridColumn

        Try
            ColumnView = XtraGridViewGetColumnView(GridControl)
            If (ColumnView Is Nothing) Then Exit Sub

            With ColumnView
                For ColumnHandle = (.Columns.Count - 1) To 0 Step -1
                    Column = .Columns(ColumnHandle)
                    ' The match is on the exact full type name, so only these two types are
                    ' affected.
                    Select Case Column.ColumnType.ToString
                        Case "System.Object"
                            Column.DisplayFormat.FormatString = DisplayFormat & "  HH:mm:ss"
                        Case "System.DateTime"
                            Column.DisplayFormat.FormatString = DisplayFormat
                    End Select
                Next
            End With

        Catch Ex As Exception
            ExceptionMessage(Ex, "")
        End Try

    End Sub


End Module
