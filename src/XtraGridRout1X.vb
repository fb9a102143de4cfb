Imports DevExpress.Utils.Menu

Imports DevExpress.Data
Imports DevExpress.Data.Filtering

Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository

Imports System.Text
Imports System.Windows.Forms

Partial Module XtraGridRout1X

#Region "Variable Declarations"
    ''' <summary>
    ''' This is the default field read for record IDs. It is also the field compared against
    ''' SelectedList when restoring the selection.
    ''' </summary>
    Public Const GLOBAL_FIELDNAME_ID As String = "ID"

    ' These strings are used to store the preview font settings to the Registry.
    Private Const REG_PREVIEW_FONTNAME As String = "GridPreviewFontName"
    Private Const REG_PREVIEW_FONTSIZE As String = "GridPreviewFontSize"
    Private Const REG_PREVIEW_FORECOLOR As String = "GridPreviewForeColor"
    Private Const REG_PREVIEW_BACKCOLOR As String = "GridPreviewBackColor"

    ''' <summary>
    ''' These separate the ExpandedList entries and each value from its group level. Group values
    ''' containing either string would not restore correctly.
    ''' </summary>
    Private Const EXPANDED_LIST_DELIMITER As String = "@@@"
    Private Const EXPANDED_LIST_SUB_DELIMITER As String = ":::"

    ' If you want to change any of these REG_SUFFIX_ constants then you
    ' will need to change the names in the Registry Editor
    ' (under the application's key) too.
    Private Const REG_SUFFIX_COLS As String = "SaveCols"
    Private Const REG_SUFFIX_SORT As String = "SaveSort"
    Private Const REG_SUFFIX_FONTSIZE As String = "SaveFontsize"
    Private Const REG_SUFFIX_FONTSIZE_GROUP_ROW As String = "SaveFontsizeGroupRow"
    Private Const REG_SUFFIX_FONTSIZE_HEADER As String = "SaveFontsizeHeader"
    Private Const REG_SUFFIX_AUTO_HEIGHT As String = "SaveAutoHeight"
    Private Const REG_SUFFIX_SPAN_AVAILABLE As String = "SpanAvailable"
    Private Const REG_SUFFIX_FIND_PANEL As String = "FindPanel"
    Private Const REG_SUFFIX_GROUP_PANEL As String = "GroupPanel"
    Private Const REG_SUFFIX_NAVIGATION_PANEL As String = "NavPanel"
    Private Const REG_SUFFIX_AUTO_FILTER_ROW As String = "AutoFilterRow"
    Private Const REG_SUFFIX_FTT As String = "Ftt"

    Private Const REG_SUFFIX_CUR_ID As String = "CurId"
    Private Const REG_SUFFIX_TOP_ROW_INDEX As String = "TopRowIndex"

    ''' <summary>
    ''' These are the fallbacks for preview settings missing from the Registry.
    ''' </summary>
    Private ReadOnly DEFAULT_PREVIEW_FONTNAME As String
    Private ReadOnly DEFAULT_PREVIEW_FONTSIZE As Single
    Private ReadOnly DEFAULT_PREVIEW_FORECOLOR As Color
    Private ReadOnly DEFAULT_PREVIEW_BACKCOLOR As System.Drawing.Color

    ''' <summary>
    ''' This is the fallback cell font size when no saved value is found.
    ''' </summary>
    Private DefaultFontSize As Single

#End Region

    ''' <summary>Retrieves and selects any expanded groups, then sets the row focus.</summary>
    Public Sub XtraGridSelectRestore(GridControl As GridControl, ByRef XtraGridSelectRec As XtraGridSelectRecord)
        Dim de As Exception
        Dim bIsSelected As Boolean
        Dim strId As String
        Try
            ' Do not proceed if the view has not been linked yet
            If XtraGridTopRowIndexGet(GridControl) = -1 Then Return

            Dim ColView = XtraGridViewGetGridView(GridControl)
            If ColView Is Nothing Then Exit Sub
            With ColView

                ' ExpandedList holds entries separated by "@@@", each "groupValue:::groupLevel",
                ' for example "North:::0@@@17:::1". Every non-empty entry must contain ":::".
                ' Otherwise Substring throws, and the catch ends the whole restore, so selection,
                ' focus and scroll are not restored either.
                Dim expandedSplit As String() = Split(XtraGridSelectRec.ExpandedList, EXPANDED_LIST_DELIMITER)
                For Each ExpandedListString As String In expandedSplit
                    ' It's possible that the split string can give us empty strings.
                    If ExpandedListString.Length > 0 Then
                        Dim pos = ExpandedListString.IndexOf(EXPANDED_LIST_SUB_DELIMITER)
                        Dim dataStr = ExpandedListString.Substring(0, pos)
                        ' The number after ":::" serves both as the index into GroupedColumns and
                        ' as the row level the group row must reach below.
                        Dim intGroupCol = NetMisc.ValInt32(ExpandedListString.Substring(pos + EXPANDED_LIST_SUB_DELIMITER.Length))
                        ' The value is first searched as text. If LocateByValue returns
                        ' Integer.MinValue (not found), it is searched again as an integer for
                        ' grouped columns that hold numbers.
                        Dim RowHandle = ColView.LocateByValue(0, ColView.GroupedColumns(intGroupCol), dataStr)
                        If RowHandle = Integer.MinValue Then
                            RowHandle = ColView.LocateByValue(0, ColView.GroupedColumns(intGroupCol), NetMisc.ValInt32(dataStr))
                        End If
                        If RowHandle <> Integer.MinValue Then
                            Dim i As Integer = 0
                            Dim GroupRowHandle = .GetParentRowHandle(RowHandle)
                            ' This climbs from the data row's parent until it reaches the group
                            ' row at the saved level. The 20-step cap stops the loop when that
                            ' level is never reached; the last handle reached is then expanded.
                            Do While i < 20 And .GetRowLevel(GroupRowHandle) <> intGroupCol
                                GroupRowHandle = .GetParentRowHandle(GroupRowHandle)
                                i = i + 1
                            Loop
                            .SetRowExpanded(GroupRowHandle, True)
                        End If
                    End If
                Next

                ' ok, here we are gonna restore selected rows
                ColView.ClearSelection()

                ' Only visible rows are walked, so rows inside collapsed groups are never
                ' reselected. That is why the groups are expanded above before this loop runs.
                Dim vRowHandle As Integer = .GetVisibleRowHandle(0)
                Do Until vRowHandle = GridControl.InvalidRowHandle
                    If Not .IsGroupRow(vRowHandle) Then
                        If Not .IsFilterRow(vRowHandle) Then
                            If .IsValidRowHandle(vRowHandle) AndAlso Not IsDBNull(.GetRowCellValue(vRowHandle, GLOBAL_FIELDNAME_ID)) Then
                                ' The ID is wrapped in commas so only whole IDs match; ",12," is
                                ' not found inside ",112,". SelectedList must therefore be
                                ' comma-delimited with a comma at both ends, for example ",5,12,".
                                strId = "," & .GetRowCellValue(vRowHandle, GLOBAL_FIELDNAME_ID).ToString & ","
                                bIsSelected = XtraGridSelectRec.SelectedList.Contains(strId)
                                If bIsSelected Then
                                    .SelectRow(vRowHandle)
                                End If
                            End If
                        End If
                    End If
                    vRowHandle = .GetNextVisibleRow(vRowHandle)
                Loop
            End With

            ' The top row index is applied after focusing, so the saved scroll position is the one
            ' left in effect.
            XtraGridSetRowFocusByUniqueId(GridControl, XtraGridSelectRec.FocusedId)
            XtraGridTopRowIndexPut(GridControl, XtraGridSelectRec.TopRowIndex)
        Catch de
            ExceptionMessage(de, "")
        End Try
    End Sub

    Public Sub XtraGridPositionSave(GridControl As GridControl, _
                                    ByRef OrigUniqueId As Integer, _
                                    ByRef TopRowIndex As Integer, _
                                    ByVal DesiredOrigUniqueId As Integer)
        Try
            ' A DesiredOrigUniqueId above zero overrides the current selection. Zero or a negative
            ' value takes the ID of the first selected row.
            If DesiredOrigUniqueId > 0 Then
                OrigUniqueId = DesiredOrigUniqueId
            Else
                OrigUniqueId = XtraGridGetUniqueIdOfFirstSelectedRow(GridControl)
            End If
            TopRowIndex = XtraGridTopRowIndexGet(GridControl)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub XtraGridPositionRestore(GridControl As GridControl, ByVal OrigUniqueId As Integer, _
            ByVal TopRowIndex As Integer)
        Try
            ' The top row is set before selecting. Making the focused row visible last may scroll
            ' again if that row lies outside the restored window.
            XtraGridTopRowIndexPut(GridControl, TopRowIndex)
            XtraGridSelectByUniqueId(GridControl, OrigUniqueId, 1)
            XtraGridSelectNodeIfNoneSelected(GridControl)
            XtraGridFocusedRowMakeVisible(GridControl)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Function XtraGridGetArrayUniqueId(GridControl As GridControl, _
            Optional OptionMask As Int16 = 0, _
            Optional FieldName As String = GLOBAL_FIELDNAME_ID) As Int32()
        Dim arr(0) As Int32
        Try
            Dim ColView = XtraGridViewGetGridView(GridControl)
            If ColView Is Nothing Then Exit Try
            With ColView
                Dim bOptPrependSelected As Boolean = (OptionMask And 1) <> 0

                Dim intId As Int32
                ' Element 0 is left unused, and the data row values occupy indexes 1 to
                ' DataRowCount. An empty grid gives a one-element array. A null or non-numeric
                ' value throws, and the catch below resets the result to {0}.
                ReDim arr(.DataRowCount)
                For i = 0 To .DataRowCount - 1
                    intId = Convert.ToInt32(.GetRowCellValue(i, FieldName))
                    ' When bit 1 of OptionMask is set, selected rows are returned as negated IDs.
                    ' For example, IDs 7 and 9 with 9 selected give {0, 7, -9}. A row with ID 0
                    ' cannot be marked this way.
                    If bOptPrependSelected AndAlso .IsRowSelected(i) Then intId = -intId
                    arr(i + 1) = intId
                Next
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
            ReDim arr(0)
        End Try

        Return arr
    End Function

    Public Sub XtraGridFocusedRowMakeVisible(GridControl As GridControl)
        Try
            Dim ColView = XtraGridViewGetGridView(GridControl)
            If ColView Is Nothing Then Exit Sub
            With ColView
                Dim CurRow As Int32 = .FocusedRowHandle
                If .IsValidRowHandle(CurRow) Then
                    .MakeRowVisible(CurRow)
                End If
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Function XtraGridFocusedRowIsLeafNode(GridControl As GridControl) As Boolean
        Try
            ' In this context, a leaf node is either a data row or an unexpanded group row
            Dim ColView = XtraGridViewGetGridView(GridControl)
            ' With no view, Exit Function returns False, the Boolean default.
            If ColView Is Nothing Then Exit Function
            Return RowHandleIsLeafNode(ColView, ColView.FocusedRowHandle)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        Return False
    End Function

    Public Function XtraGridFocusedRowIsSelected(GridControl As GridControl) As Boolean
        Try
            Dim ColView = XtraGridViewGetGridView(GridControl)
            If ColView Is Nothing Then Exit Function
            With ColView
                Dim intCurRowHandle As Integer = .FocusedRowHandle
                If RowHandleIsLeafNode(ColView, intCurRowHandle) Then
                    Return .IsRowSelected(intCurRowHandle)
                End If
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        Return False
    End Function

    ''' <summary>
    ''' This method retrieves the values of a field for the selected
    ''' rows.  The default value of the FieldName param is "ID".  The
    ''' values are retrieved and stored in an integer array.
    ''' </summary>
    ''' <param name="GridControl">The grid to process.</param>
    ''' <param name="FieldName">The field to fetch the values for the selected rows.</param>
    ''' <returns>The selected fieldname values stored in an integer array.</returns>
    Public Function XtraGridGetSelectedArrayUniqueId(GridControl As GridControl, _
            Optional FieldName As String = GLOBAL_FIELDNAME_ID) As Int32()
        Dim arr(0) As Int32
        ' Element 0 holds -1 and is never a real value; callers read from index 1. With nothing
        ' selected, or no view, the result is {-1}.
        arr(0) = -1
        Dim arrelem As Integer = 0
        Try

            Dim ColView = XtraGridViewGetGridView(GridControl)
            If ColView Is Nothing Then Exit Try
            With ColView

                Dim x As Integer()   ' array to store the selected rows
                x = .GetSelectedRows()       ' get the collection of selected rows
                ReDim Preserve arr(.SelectedRowsCount)     ' resize where the array size = # of selected rows.

                For Each i As Integer In x   ' loop through the selected rows.
                    ' Group rows have negative handles and are skipped, so fewer values than
                    ' SelectedRowsCount may be stored. For example, 3 selected rows including one
                    ' group row give {-1, a, b}.
                    If i >= 0 Then
                        arrelem = arrelem + 1       ' increment to the next element of array as it fills
                        arr(arrelem) = Convert.ToInt32(.GetRowCellValue(i, FieldName))  ' add the selected row's FieldName value to the array
                    End If
                Next
            End With
        Catch ex As Exception
            Dim strMessage As String = "FieldName = " & FieldName
            ExceptionMessage(ex, strMessage)
        End Try

        ' This trims the unused tail. If an exception stopped the loop, the values collected so
        ' far are still returned.
        ReDim Preserve arr(arrelem)
        Return arr
    End Function

    Public Function XtraGridGetSelectedArrayStr(GridControl As GridControl, _
                                                FieldName As String) As String()
        Dim arrelem As Integer = 0
        Dim arr(0) As String
        arr(0) = String.Empty
        Try
            Dim ColView = XtraGridViewGetGridView(GridControl)
            If ColView Is Nothing Then Exit Try
            With ColView
                Dim selRows As Integer()   ' array to store the selected row handles
                selRows = .GetSelectedRows()       ' get the collection of selected rows
                ReDim Preserve arr(.SelectedRowsCount)     ' resize where the array size = # of selected rows.
                For Each RowHandle As Integer In selRows   ' loop through the selected rows.
                    If RowHandle >= 0 Then
                        arrelem = arrelem + 1       ' increment to the next element of array as it fills
                        ' A null cell makes ToString throw, and the catch then returns only the
                        ' values gathered before it.
                        arr(arrelem) = .GetRowCellValue(RowHandle, FieldName).ToString()
                    End If
                Next
            End With
        Catch ex As Exception
            Dim strMessage As String = "FieldName = " & FieldName
            ExceptionMessage(ex, strMessage)
        End Try

        ReDim Preserve arr(arrelem)
        Return arr
    End Function

    ''' <summary>
    ''' This method returns a comma separated list of idstring.
    ''' </summary>
    ''' <param name="GridControl">The grid to process.</param>
    ''' <returns>Comma seperated list of id.</returns>
    Public Function XtraGridGetSelectedUniqueIdListCsv(GridControl As GridControl) As String
        Try
            Dim sb As New Text.StringBuilder
            Dim Ids() As Integer = XtraGridGetSelectedArrayUniqueId(GridControl, GLOBAL_FIELDNAME_ID)
            ' The loop starts at 1 to skip the -1 placeholder. No selection gives an empty string.
            For i As Integer = 1 To Ids.Length - 1
                If i > 1 Then sb.Append(",")
                sb.Append(Ids(i).ToString)
            Next
            Return sb.ToString
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return String.Empty
    End Function

    ''' <summary>
    ''' This method finds the first selected row of the grid
    ''' and makes it visible.
    ''' </summary>
    ''' <param name="GridControl">The grid to process.</param>
    Public Sub XtraGridSelectedRowMakeVisible(GridControl As GridControl)
        Try
            Dim ColView = XtraGridViewGetGridView(GridControl)
            If ColView Is Nothing Then Exit Sub
            With ColView
                ' Only proceed if there is a selected row.
                If .SelectedRowsCount > 0 Then

                    ' retrieve the first selected row.
                    Dim RowHandle = .GetSelectedRows()(0)
                    If .IsValidRowHandle(RowHandle) Then

                        ' the grid is grouped, make the row's group visible first.
                        If XtraGridIsGrouped(GridControl) Then

                            Dim GroupRowHandle = .GetParentRowHandle(RowHandle)
                            If .IsValidRowHandle(GroupRowHandle) Then
                                ' The parent group row is made visible before the row itself, so a
                                ' row inside a group is brought into view along with its group.
                                .MakeRowVisible(GroupRowHandle)
                            End If

                        End If

                        ' make the row visible
                        .MakeRowVisible(RowHandle)
                    End If
                End If
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub XtraGridExpandIfAllCollapsed(GridControl As GridControl)
        Try
            If Not XtraGridIsGrouped(GridControl) Then Exit Sub
            Dim ColView = XtraGridViewGetGridView(GridControl)
            If ColView Is Nothing Then Exit Sub
            Dim bFoundExpandedRow As Boolean = False
            With ColView
                Dim i As Integer = -1
                ' Group row handles run -1, -2, and so on. The walk continues until GetRow returns
                ' Nothing, noting whether any group row is expanded.
                Do While Not .GetRow(i) Is Nothing
                    If .GetRowExpanded(i) = True Then bFoundExpandedRow = True
                    i = i - 1
                Loop
            End With
            If Not bFoundExpandedRow Then XtraGridGroupsExpandAll(GridControl)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub XtraGridRegistryWriteSettings(GridControl As GridControl, RegistryPrefix As String)
        Try
            ' Save the configuration (cols, sorting, font, auto height, span width, preview settings) to the Registry
            XtraGridInternalColumnsSave(RegistryPrefix & REG_SUFFIX_COLS, GridControl)
            XtraGridSortSave(RegistryPrefix & REG_SUFFIX_SORT, GridControl)
            RegistryWriteSingle(RegistryPrefix & REG_SUFFIX_FONTSIZE, XtraGridFontSizeGet(GridControl))
            RegistryWriteSingle(RegistryPrefix & REG_SUFFIX_FONTSIZE_GROUP_ROW, XtraGridGroupRowFontSizeGet(GridControl))
            RegistryWriteSingle(RegistryPrefix & REG_SUFFIX_FONTSIZE_HEADER, XtraGridHeaderFontSizeGet(GridControl))
            RegistryWriteBoolean(RegistryPrefix & REG_SUFFIX_AUTO_HEIGHT, XtraGridLineWrapEnabledGet(GridControl))
            RegistryWriteBoolean(RegistryPrefix & REG_SUFFIX_SPAN_AVAILABLE, XtraGridSpanAvailableWidthGet(GridControl))

            ' Save UI objects to the Registry
            RegistryWriteBoolean(RegistryPrefix & REG_SUFFIX_FIND_PANEL, XtraGridFindPanelIsVisible(GridControl))
            RegistryWriteBoolean(RegistryPrefix & REG_SUFFIX_GROUP_PANEL, XtraGridGroupPanelIsVisible(GridControl))
            RegistryWriteBoolean(RegistryPrefix & REG_SUFFIX_NAVIGATION_PANEL, XtraGridNavigationPanelIsVisible(GridControl))
            RegistryWriteBoolean(RegistryPrefix & REG_SUFFIX_AUTO_FILTER_ROW, XtraGridAutoFilterRowIsVisible(GridControl))
            ' This key is always written as True. On the next read it stops the one-time best fit
            ' of all columns.
            RegistryWriteBoolean(RegistryPrefix & REG_SUFFIX_FTT, True)

            ' Store the preview settings to the Registry
            Dim fontPreview As Font = XtraGridPreviewFontGet(GridControl)
            Dim colorForePreview As System.Drawing.Color
            Dim colorBackPreview As System.Drawing.Color
            XtraGridPreviewColorGet(GridControl, colorForePreview, colorBackPreview)

            RegistryWriteString(RegistryPrefix & REG_PREVIEW_FONTNAME, fontPreview.Name)
            RegistryWriteSingle(RegistryPrefix & REG_PREVIEW_FONTSIZE, fontPreview.Size)
            RegistryWriteColor(RegistryPrefix & REG_PREVIEW_FORECOLOR, colorForePreview)
            RegistryWriteColor(RegistryPrefix & REG_PREVIEW_BACKCOLOR, colorBackPreview)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub XtraGridRegistryWriteAdditionalSettings(ByVal GridControl As GridControl, _
                                                       ByVal RegistryPrefix As String)
        Try
            ' Save additional settings (row focus, top row index) to the Registry
            Dim CurId As Integer = XtraGridGetUniqueIdOfFocusedRow(GridControl)
            ' Nothing is written unless the focused row has an ID above zero. The top row index is
            ' written only together with the ID, and not when it is -1. In those cases the values
            ' from an earlier save stay in the Registry.
            If CurId > 0 Then
                RegistryWriteInt32(RegistryPrefix & REG_SUFFIX_CUR_ID, CurId)
                Dim TopRowIndex As Integer = XtraGridTopRowIndexGet(GridControl)
                If TopRowIndex <> -1 Then
                    RegistryWriteInt32(RegistryPrefix & REG_SUFFIX_TOP_ROW_INDEX, TopRowIndex)
                End If
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub XtraGridRegistryReadAdditionalSettings(ByVal GridControl As GridControl, _
                                                      ByVal RegistryPrefix As String, _
                                                      ByRef CurId As Integer, _
                                                      ByRef TopRowIndex As Integer)
        Try
            ' Read the misc info (row focus, top row index) from the Registry
            CurId = RegistryReadInt32(RegistryPrefix & REG_SUFFIX_CUR_ID, -1)
            TopRowIndex = RegistryReadInt32(RegistryPrefix & REG_SUFFIX_TOP_ROW_INDEX, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub XtraGridRegistryReadOptionMask(RegistryPrefix As String, _
                                               ByRef OptMask1 As Int16, _
                                               ByRef OptMask2 As Int16)
        Try
            Dim RegstryStr As String

            ' Restore the UI objects from the Registry
            RegstryStr = RegistryPrefix & REG_SUFFIX_AUTO_HEIGHT
            ' Each flag changes only if its key exists. Without the key, the caller's mask bit is
            ' kept as passed.
            If RegistryHasKey(RegstryStr) Then
                ' The Registry stores whether line wrap is enabled, so the value is inverted to
                ' set the "don't wrap lines" flag.
                FlagUpdate(OptMask1,
                           XtraGridOptionMask1X.GRD_PRF_OPT1_OPV_DONT_WRAP_LINES,
                           Not RegistryReadBoolean(RegstryStr, False))
            End If

            RegstryStr = RegistryPrefix & REG_SUFFIX_SPAN_AVAILABLE
            If RegistryHasKey(RegstryStr) Then
                FlagUpdate(OptMask1,
                           XtraGridOptionMask1X.GRD_PRF_OPT1_OPV_EXTEND_LAST_COL,
                           RegistryReadBoolean(RegstryStr, False))
            End If

            RegstryStr = RegistryPrefix & REG_SUFFIX_GROUP_PANEL
            If RegistryHasKey(RegstryStr) Then
                FlagUpdate(OptMask1,
                           XtraGridOptionMask1X.GRD_PRF_OPT1_OPV_SHOW_GROUP_PANEL,
                           RegistryReadBoolean(RegstryStr, False))
            End If

            RegstryStr = RegistryPrefix & REG_SUFFIX_FIND_PANEL
            If RegistryHasKey(RegstryStr) Then
                FlagUpdate(OptMask2,
                           XtraGridOptionMask2X.GRD_PRF_OPT2_OPV_SHOW_FIND_PANEL,
                           RegistryReadBoolean(RegstryStr, False))
            End If

            RegstryStr = RegistryPrefix & REG_SUFFIX_NAVIGATION_PANEL
            If RegistryHasKey(RegstryStr) Then
                FlagUpdate(OptMask2,
                           XtraGridOptionMask2X.GRD_PRF_OPT2_OPV_SHOW_NAVIGATION_PANEL,
                           RegistryReadBoolean(RegstryStr, False))
            End If

            RegstryStr = RegistryPrefix & REG_SUFFIX_AUTO_FILTER_ROW
            If RegistryHasKey(RegstryStr) Then
                FlagUpdate(OptMask2,
                           XtraGridOptionMask2X.GRD_PRF_OPT2_OPV_SHOW_AUTO_FILTER_ROW,
                           RegistryReadBoolean(RegstryStr, False))
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub XtraGridRegistryReadSettings(ByVal GridControl As GridControl, _
                                            ByVal RegistryPrefix As String, _
                                            ByVal DefaultSortFieldName As String, _
                                            ByVal DefaultSortOrder As XtraGridSort)
        Try

            ' Read the font size, preview settings, colors, and the grid's columns, sort, and options
            ' from the Registry.

            XtraGridFontSizePut(GridControl, _
                                RegistryReadSingleWithRange(RegistryPrefix & REG_SUFFIX_FONTSIZE, 5.0!, 40.0!, DefaultFontSize))
            XtraGridGroupRowFontSizePut(GridControl, _
                                        RegistryReadSingleWithRange(RegistryPrefix & REG_SUFFIX_FONTSIZE_GROUP_ROW, 5.0!, 40.0!, 8.25!))
            XtraGridHeaderFontSizePut(GridControl, _
                                      RegistryReadSingleWithRange(RegistryPrefix & REG_SUFFIX_FONTSIZE_HEADER, 5.0!, 40.0!, 8.25!))

            Dim strFontNamePreview As String = RegistryReadString(RegistryPrefix & REG_PREVIEW_FONTNAME, DEFAULT_PREVIEW_FONTNAME)
            Dim sglFontSizePreview As Single = RegistryReadSingle(RegistryPrefix & REG_PREVIEW_FONTSIZE, DEFAULT_PREVIEW_FONTSIZE)
            Dim colorForePreview As Color = RegistryReadColor(RegistryPrefix & REG_PREVIEW_FORECOLOR, DEFAULT_PREVIEW_FORECOLOR)
            Dim colorBackPreview As Color = RegistryReadColor(RegistryPrefix & REG_PREVIEW_BACKCOLOR, DEFAULT_PREVIEW_BACKCOLOR)

            XtraGridPreviewFontPut(GridControl, _
                                   New System.Drawing.Font(strFontNamePreview, _
                                                           sglFontSizePreview, _
                                                           Drawing.FontStyle.Regular))

            XtraGridPreviewColorPut(GridControl, _
                                    colorForePreview, _
                                    colorBackPreview)
            ' Columns are restored before sort, so the sort can refer to the restored columns.
            XtraGridInternalColumnsRestore(RegistryPrefix & REG_SUFFIX_COLS, GridControl)
            XtraGridSortRestore(RegistryPrefix & REG_SUFFIX_SORT, GridControl, DefaultSortFieldName, DefaultSortOrder)

            ' Best fit runs only when the key has never been written, which is before the first
            ' save for this prefix. It runs after columns and sort are restored, so it sizes the
            ' restored layout.
            If Not RegistryReadBoolean(RegistryPrefix & REG_SUFFIX_FTT, False) Then XtraGridApplyBestFitAllColumns(GridControl)

            XtraGridScrollLeft(GridControl)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub XtraGridScrollLeft(GridControl As GridControl)
        Try
            Dim ColView = XtraGridViewGetGridView(GridControl)
            If ColView IsNot Nothing Then ColView.LeftCoord = 0
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' This method finds the only selected row of the grid
    ''' and writes the value of its ID to the Registry.
    ''' </summary>
    ''' <param name="GridControl">The grid to process.</param>
    Public Sub XtraGridRegistryWriteUniqueId(GridControl As GridControl, RegistryStr As String)
        Dim OnlyId As Integer

        OnlyId = XtraGridGetUniqueIdOfOnlySelectedRow(GridControl)
        ' A result of -1 writes nothing, so any earlier value under RegistryStr is left as it was.
        If OnlyId = -1 Then Exit Sub

        RegistryWriteInt32(RegistryStr, OnlyId)
    End Sub

    ''' <summary>
    ''' This method selects all the rows of the passed in grid.
    ''' </summary>
    ''' <param name="GridControl">The grid to process.</param>
    Public Sub XtraGridSelectAll(GridControl As GridControl)
        Try
            Dim ColView = XtraGridViewGetGridView(GridControl)
            If ColView Is Nothing Then Exit Sub
            ColView.SelectAll()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' This method invokes the view's ClearSelection method.
    ''' </summary>
    ''' <param name="GridControl">The grid to process.</param>
    Public Sub XtraGridSelectNone(GridControl As GridControl)
        Try
            Dim ColView = XtraGridViewGetGridView(GridControl)
            If ColView Is Nothing Then Exit Sub
            ColView.ClearSelection()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' This method inverts the selection of the passed in grid.
    ''' </summary>
    ''' <param name="GridControl">The grid to process.</param>
    Public Sub XtraGridSelectInvert(GridControl As GridControl)
        Try
            Dim ColView = XtraGridViewGetGridView(GridControl)
            If ColView Is Nothing Then Exit Sub
            With ColView
                .BeginSelection()

                ' get the array of selected rows
                Dim SelectedRows As Integer() = .GetSelectedRows

                ' select everything in the grid
                .SelectAll()

                ' then unselect the originally selected rows.
                For Each Selected As Integer In SelectedRows
                    .UnselectRow(Selected)
                Next

                .EndSelection()
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' This method returns the number of selected rows of the passed in grid.
    ''' </summary>
    ''' <param name="GridControl">The grid to process.</param>
    ''' <returns>The number of selected rows.</returns>
    Public Function XtraGridSelectedCount(GridControl As GridControl) As Int32
        Try
            ' A card view always reports 1, whatever is selected.
            If XtraGridIsCardView(GridControl) Then Return 1
            Dim ColView = XtraGridViewGetGridView(GridControl)
            If ColView Is Nothing Then Exit Try
            Return ColView.SelectedRowsCount
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' -1 means there is no view or the count could not be read.
        Return -1
    End Function

    Public Function XtraGridTopRowIndexGet(GridControl As GridControl) As Integer
        Try
            Dim ColView = XtraGridViewGetGridView(GridControl)
            If ColView Is Nothing Then Exit Try
            Return ColView.TopRowIndex
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' -1 signals that no view is available. XtraGridSelectRestore uses it to skip restoring on
        ' an unlinked grid.
        Return -1
    End Function

    Public Sub XtraGridTopRowIndexPut(GridControl As GridControl, TopRowIndex As Integer)
        Try
            Dim ColView = XtraGridViewGetGridView(GridControl)
            If ColView Is Nothing Then Exit Sub
            ColView.TopRowIndex = TopRowIndex
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
