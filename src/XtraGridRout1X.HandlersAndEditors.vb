Imports csds2.MyMsgBox2X
Imports csds2.ToolTip2X
Imports csds2.Utils2X


Imports System.Data.SqlClient
Imports System.Windows.Forms.ToolTip

Imports DevExpress.Data
Imports DevExpress.Data.Filtering
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.XtraEditors.Popup
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Card
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo

Partial Module XtraGridRout1X

    '****************************************************************************************************************
    'column date format update for all forms and all grid in the same form
    '****************************************************************************************************************
    Public Sub XtraGridColumnsDateFormatUpdateAllFormsAllGrids(ByVal DisplayFormat As String)

        Try
            For Each F As Form In Application.OpenForms
                ' Forms owned by another thread are skipped, since touching their controls from
                ' here would be a cross-thread call. Forms without a handle are skipped too.
                If F.InvokeRequired = True Then Continue For
                If Not F.IsHandleCreated Then Continue For

                For Each Ctrl As Control In F.Controls
                    If TypeOf Ctrl Is GridControl Then
                        XtraGridColumnsDateFormatUpdate(CType(Ctrl, GridControl), DisplayFormat)

                    ElseIf TypeOf Ctrl Is TabControl Then

                        Dim Tabs As TabControl = CType(Ctrl, TabControl)
                        ' The TabPages are walked explicitly and the recursion starts on each
                        ' page's children, so grids on every page are reached, not just the
                        ' visible one.
                        For Each Tb As TabPage In Tabs.TabPages

                            For Each Ctrlx As Control In Tb.Controls
                                DateFormatUpdateAllFormsAllGridsRecursion(Ctrlx, DisplayFormat)
                            Next

                        Next
                        Tabs = Nothing

                    Else
                        If Ctrl.HasChildren = True Then
                            DateFormatUpdateAllFormsAllGridsRecursion(Ctrl, DisplayFormat)
                        End If
                    End If
                Next Ctrl

            Next

        Catch exc As Exception
            ExceptionMessage(exc)
        End Try

    End Sub

    ''' <summary>
    ''' Same walk as the top-level loop, but errors are swallowed silently. A failure skips the
    ''' remaining siblings in this container only, and the outer walk carries on.
    ''' </summary>
    Private Sub DateFormatUpdateAllFormsAllGridsRecursion(ByVal PassedControl As Control, ByVal DisplayFormat As String)

        Try
            For Each Ctrl As Control In PassedControl.Controls
                If TypeOf Ctrl Is GridControl Then
                    XtraGridColumnsDateFormatUpdate(CType(Ctrl, GridControl), DisplayFormat)

                ElseIf TypeOf Ctrl Is TabControl Then

                    Dim Tabs As TabControl = CType(Ctrl, TabControl)
                    For Each Tb As TabPage In Tabs.TabPages

                        For Each Ctrlx As Control In Tb.Controls
                            DateFormatUpdateAllFormsAllGridsRecursion(Ctrlx, DisplayFormat)
                        Next

                    Next
                    Tabs = Nothing

                Else
                    If Ctrl.HasChildren = True Then
                        DateFormatUpdateAllFormsAllGridsRecursion(Ctrl, DisplayFormat)
                    End If
                End If
            Next Ctrl

        Catch ex As Exception
        End Try

    End Sub

    '****************************************************************************************************************
    'extract one column of the grid, mainly used with stock movement
    '****************************************************************************************************************
    Public Function XtraGridGetColumnArrayText(ByVal GridControl As GridControl, ByVal FieldName As String) As String()

        Dim Grid As GridView
        Dim i As Integer
        Dim ArrayResult(0) As String
        Dim DebugString As String

        Try
            Grid = XtraGridViewGetGridView(GridControl)
            If Grid Is Nothing Then GoTo ExitSub

            With Grid
                ReDim ArrayResult(.DataRowCount)

                ' Only rows that pass the current filter are read, in the current sort order.
                For i = 0 To .DataRowCount - 1
                    ' Results are 1-based: slot 0 stays Nothing and row i goes to slot i + 1. For
                    ' example, 3 data rows give an array of length 4 with slots 1 to 3 filled. A
                    ' cell value of Nothing makes ToString throw, and the whole result then falls
                    ' back to the one-element array.
                    ArrayResult(i + 1) = .GetRowCellValue(i, FieldName).ToString
                Next
            End With

        Catch ex As Exception
            DebugString = "FieldName = " & FieldName
            ExceptionMessage(ex, DebugString)

            ReDim ArrayResult(0)
        End Try

ExitSub:
        Return ArrayResult

    End Function

#Region "HandleGridViewCustomDrawCell"
    Private Sub HandlerGridViewCustomDrawCell(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs)
        Dim Flag As Boolean
        Try
            Dim View As GridView = CType(sender, GridView)

            ' Selected cells get the system highlight colours. All other cells keep the view's own
            ' appearance.
            Flag = View.IsRowSelected(e.RowHandle)
            If Flag Then
                With e.Appearance
                    .BackColor = System.Drawing.SystemColors.Highlight
                    .ForeColor = System.Drawing.SystemColors.HighlightText
                End With
            End If
        Catch exc As Exception
            ExceptionMessage(exc)
        End Try
    End Sub
#End Region

#Region "HandleColumnFilterChanged"
    Private Sub HandlerColumnFilterChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim View As GridView
        Dim hi As GridHitInfo
        Dim MousePoint As Point

        Try
            View = CType(sender, GridView)
            If View Is Nothing Then Return

            With View
                'auto filter row handle
                If .FocusedRowHandle = -999997 Then
                    ' MousePosition is in screen coordinates, and CalcHitInfo needs grid client
                    ' coordinates.
                    MousePoint = .GridControl.PointToClient(Control.MousePosition)
                    hi = .CalcHitInfo(MousePoint)
                    If hi.InRow OrElse hi.InRowCell Then
                        If hi.Column IsNot Nothing Then
                            .FocusedColumn = hi.Column
                        End If
                    End If
                End If
            End With

        Catch exc As Exception
            ExceptionMessage(exc)
        End Try
    End Sub
#End Region

#Region "Sort"
    Private Sub HandlerEndSorting(ByVal sender As System.Object, ByVal e As EventArgs)
        Dim Grid As GridView
        Dim i As Integer
        Dim ColumnStr As String
        Dim Flag As Boolean
        Dim BackColorBk, ForeColorBk As Color

        Try
            Grid = CType(sender, GridView)
            If Grid Is Nothing Then Return

            With Grid
                ' Headers are matched to sorted columns by FieldName. Every sorted column gets
                ' focus in turn, so with several sorted columns the last one in Columns order ends
                ' up focused. Unsorted headers are reset to the view's header colours, which
                ' clears earlier highlights.
                For Each Column As GridColumn In .Columns
                    Flag = False
                    'why? with columns positioning there is a mimatch
                    If .SortedColumns.Count > 0 Then
                        ColumnStr = Column.FieldName
                        For i = 0 To .SortedColumns.Count - 1
                            If .SortedColumns(i).FieldName = ColumnStr Then
                                Flag = True
                                Exit For
                            End If
                        Next
                    End If

                    If Flag Then
                        BackColorBk = SystemColors.ActiveCaption
                        ForeColorBk = SystemColors.ActiveCaptionText
                        .FocusedColumn = Column
                    Else
                        BackColorBk = Grid.Appearance.HeaderPanel.BackColor
                        ForeColorBk = Grid.Appearance.HeaderPanel.ForeColor
                    End If
                    With Column.AppearanceHeader
                        .BackColor = BackColorBk
                        .ForeColor = ForeColorBk
                    End With
                Next
            End With

        Catch exc As Exception
            ExceptionMessage(exc)
        End Try
    End Sub

    Private Sub HandlerGridViewCustomDrawColumnHeader(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.ColumnHeaderCustomDrawEventArgs)
        'with Render2010 the sort ascending/descending icon is not on the same position and it disappear because it is  out of the column header
        'this procedure remove the native icon. we have the icon customized 
        Try
            If e.Column Is Nothing Then Return

            ' The CType throws if Info is not header info, and the empty Catch absorbs that.
            Dim drawObjectInfoArgs As DevExpress.Utils.Drawing.HeaderObjectInfoArgs = CType(e.Info, DevExpress.Utils.Drawing.HeaderObjectInfoArgs)

            For Each element As DevExpress.Utils.Drawing.DrawElementInfo In drawObjectInfoArgs.InnerElements
                If TypeOf element.ElementInfo Is DevExpress.Utils.Drawing.SortedShapeObjectInfoArgs Then
                    ' The loop must exit right after Remove, because carrying on through a
                    ' collection after changing it normally throws. Only the first sort shape is
                    ' removed, and Handled stays False, so the header is still drawn by default,
                    ' just without the native sort icon.
                    drawObjectInfoArgs.InnerElements.Remove(element)
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "HandleGridViewRowStyle"
    Private Sub HandlerGridViewRowStyle(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.RowStyleEventArgs)

        Try
            'auto filter row handle
            If e.RowHandle <> -999997 Then
                Return
            End If

            ' These colours stay Color.Empty until the public fields are assigned.
            e.Appearance.BackColor = ColorGridAutoFilterRowBack
            e.Appearance.ForeColor = ColorGridAutoFilterRowFore

            ' HighPriority lets these colours win over the focused and selected row appearance, so
            ' the auto filter row keeps its colours while focused.
            e.HighPriority = True
        Catch exc As Exception
        End Try
    End Sub

    Public ColorGridAutoFilterRowBack, ColorGridAutoFilterRowFore As System.Drawing.Color
#End Region

#Region "HandleCustomDrawFilterPanel"
    Private Sub HandlerCustomDrawFilterPanel(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.CustomDrawObjectEventArgs)
        Try
            With e.Appearance
                .BackColor = ColorGridFilterPanelBack
                .ForeColor = ColorGridFilterPanelFore
                .Font = FilterPanelFont
            End With

            ' The default panel is drawn with the changed appearance first, then the border on
            ' top. Handled = True stops a second default paint from covering the border.
            DevExpress.Utils.Drawing.ObjectPainter.DrawObject(e.Cache, e.Painter, e.Info)
            ControlPaint.DrawBorder3D(e.Graphics, e.Bounds, Border3DStyle.RaisedInner)

            e.Handled = True
        Catch
        End Try
    End Sub

    Public ColorGridFilterPanelBack, ColorGridFilterPanelFore As System.Drawing.Color
    Private FilterPanelFont As New System.Drawing.Font("Tahoma", 10)
#End Region

    '****************************************************************************************************************
    'set the grid caption text, shold be called on each grid data source change
    '****************************************************************************************************************
    Public Sub XtraGridCaption(ByVal GridControl As GridControl, ByVal CaptionStr As String, ByVal CaptionHeight As Integer, ByVal OptionMask As Short)
        Dim View As ColumnView
        Dim Grid As GridView
        Dim AppearanceX As AppearanceObject
        Dim TextOptionsX As TextOptions

        Try
            Grid = XtraGridViewGetGridView(GridControl)
            If Grid Is Nothing Then Return

            ' Both views are needed: the caption text and height are set on the ColumnView, the
            ' appearance on the GridView. If either is missing, nothing is set.
            View = XtraGridViewGetColumnView(GridControl)
            If View Is Nothing Then Return

            With View
                .ViewCaption = CaptionStr
                .OptionsView.ShowViewCaption = True
                .ViewCaptionHeight = CaptionHeight
            End With

            With Grid.Appearance
                AppearanceX = .ViewCaption
                With AppearanceX
                    .Font = New System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold)

                    TextOptionsX = .TextOptions
                    With TextOptionsX
                        'Bit 0x01
                        If (OptionMask And &H1) <> 0 Then
                            .HAlignment = HorzAlignment.Center
                        Else
                            .HAlignment = HorzAlignment.Near
                        End If

                        .VAlignment = VertAlignment.Top
                    End With
                End With
            End With

        Catch exc As Exception
            ExceptionMessage(exc)
        End Try
    End Sub

    Public Function XtraGridFilterPanelTextIsVisible(ByVal GridControl As GridControl) As Boolean
        Dim View As ColumnView

        Try
            View = XtraGridViewGetColumnView(GridControl)
            If View Is Nothing Then GoTo ExitSub

            ' FilterPanelText is empty when no filter is active. An error also gives False.
            Return (View.FilterPanelText.Length > 0)

        Catch exc As Exception
            ExceptionMessage(exc)
            GoTo ExitSub
        End Try
ExitSub:
        Return False
    End Function

    '****************************************************************************************************************
    'group select
    '****************************************************************************************************************
    Public Sub XtraGridGroupSelectByStr(ByVal GridControl As GridControl, _
                                        ByVal FieldName As String, ByVal FieldValue As String)
        Dim Grid As GridView
        Dim intRow, ParentRow As Integer
        Dim DebugString As String

        Try
            Grid = XtraGridViewGetGridView(GridControl)
            If Grid Is Nothing Then Return

            With Grid
                ' LocateByValue gives an invalid handle when no row matches, and then nothing
                ' changes.
                intRow = .LocateByValue(FieldName, FieldValue)
                If .IsValidRowHandle(intRow) Then
                    .FocusedRowHandle = intRow
                    'maximum grouping: collapse all and then expand the group containing the row
                    XtraGridGroupsCollapseAll(GridControl)
                    ParentRow = .GetParentRowHandle(intRow)
                    If .IsValidRowHandle(ParentRow) Then .ExpandGroupRow(ParentRow)
                    If .IsValidRowHandle(ParentRow) Then .TopRowIndex = .GetVisibleIndex(ParentRow)
                End If
            End With

        Catch exc As Exception
            DebugString = "FieldName = " & FieldName
            ExceptionMessage(exc, DebugString)
        End Try
    End Sub

    ''' <summary>
    ''' Integer twin of XtraGridGroupSelectByStr. Keep both in step.
    ''' </summary>
    Public Sub XtraGridGroupSelectByInt(ByVal GridControl As GridControl, _
                                        ByVal FieldName As String, ByVal FieldValue As Integer)
        Dim Grid As GridView
        Dim intRow, ParentRow As Integer
        Dim DebugString As String

        Try
            Grid = XtraGridViewGetGridView(GridControl)
            If Grid Is Nothing Then Return

            With Grid
                intRow = .LocateByValue(FieldName, FieldValue)
                If .IsValidRowHandle(intRow) Then
                    .FocusedRowHandle = intRow
                    'maximum grouping: collapse all and then expand the group containing the row
                    XtraGridGroupsCollapseAll(GridControl)
                    ParentRow = .GetParentRowHandle(intRow)
                    If .IsValidRowHandle(ParentRow) Then .ExpandGroupRow(ParentRow)
                    If .IsValidRowHandle(ParentRow) Then .TopRowIndex = .GetVisibleIndex(ParentRow)
                End If
            End With

        Catch exc As Exception
            DebugString = "FieldName = " & FieldName
            ExceptionMessage(exc, DebugString)
        End Try
    End Sub

    '****************************************************************************************************************
    'filter by column - Used in Projects Material Request
    '****************************************************************************************************************
    Public Sub XtraGridFilterByFieldAndIdList(ByVal GridControl As GridControl, _
                                             ByVal FieldName As String, ByVal IdList As String, ByVal DisplayText As String)

        Dim Grid As GridView
        Dim FilterInfoX1 As ColumnFilterInfo
        Dim DebugString As String

        Try
            Grid = XtraGridViewGetGridView(GridControl)
            If Grid Is Nothing Then Return

            ' IdList goes into the criteria verbatim, so it must already be a comma-separated
            ' list. For example, Id with "3,7,12" gives "Id IN (3,7,12)". DisplayText is what the
            ' filter panel shows.
            FilterInfoX1 = New ColumnFilterInfo(FieldName & " IN (" & IdList & ")", DisplayText)
            With Grid
                ' All existing column filters are cleared, so afterwards only this one is active.
                .ActiveFilter.Clear()
                .ActiveFilter.Add(.Columns(FieldName), FilterInfoX1)
            End With

        Catch exc As Exception
            DebugString = "FieldName = " & FieldName
            ExceptionMessage(exc, DebugString)
        End Try

    End Sub

    '****************************************************************************************************************
    'Combo Box Immagine initializazizaion
    '****************************************************************************************************************
    Public Sub XtraGridImageComboInitialize(ByVal GridControl As GridControl, _
          ByVal FieldName As String, _
          ByVal PassedImageList As ImageList, _
          ByVal NItem As Integer, _
          ByRef MilArray() As Integer, _
          ByRef TextArray() As String, _
          ByRef IntArray() As Integer)

        Dim View As ColumnView
        Dim ImageList As ImageCollection
        Dim EditorX As RepositoryItemImageComboBox
        Dim i As Integer
        Dim DebugString As String

        Try
            ImageList = New ImageCollection()
            With ImageList
                .ImageSize = New System.Drawing.Size(16, 16)
                For i = 0 To NItem - 1
                    ' MilArray picks images from PassedImageList by index. Image i in the
                    ' collection serves item i. For example, MilArray = {5, 2} makes image 0 list
                    ' image 5. All three arrays need at least NItem entries.
                    .AddImage(PassedImageList.Images(MilArray(i)))
                Next i
            End With

            ' Every call adds a new repository item to the grid, so repeated calls accumulate
            ' items.
            EditorX = TryCast(GridControl.RepositoryItems.Add("ImageComboBoxEdit"), RepositoryItemImageComboBox)

            With EditorX
                .SmallImages = ImageList
                For i = 0 To NItem - 1
                    ' IntArray(i) is the value stored in the cell, and i is the index of its
                    ' image.
                    .Items.Add(New ImageComboBoxItem(TextArray(i), IntArray(i), i))
                Next i

                .GlyphAlignment = HorzAlignment.Near
                .AutoComplete = False
                .HotTrackItems = False
            End With

            View = XtraGridViewGetColumnView(GridControl)
            If View Is Nothing Then Return
            With View
                .Columns(FieldName).ColumnEdit = EditorX
            End With

        Catch exc As Exception
            DebugString = "FieldName = " & FieldName
            ExceptionMessage(exc, DebugString)
        End Try
    End Sub

    '****************************************************************************************************************
    'Radio group Initializazizaion
    '****************************************************************************************************************
    Public Sub XtraGridRadioGroupInitialize(ByVal GridControl As GridControl, _
          ByVal FieldName As String, ByVal NItem As Integer, _
            ByRef IntArray() As Integer, _
            ByRef TextArray() As String)

        Dim View As ColumnView
        Dim EditorX As RepositoryItemRadioGroup
        Dim i As Integer
        Dim DebugString As String

        Try
            EditorX = TryCast(GridControl.RepositoryItems.Add("RadioGroup"), RepositoryItemRadioGroup)
            With EditorX
                For i = 0 To NItem - 1
                    .Items.Add(New RadioGroupItem(IntArray(i), TextArray(i)))
                Next i
            End With

            ' PostEditor saves each change to the data source straight away instead of waiting for
            ' the cell to be left. LayoutChanged then redraws.
            AddHandler EditorX.EditValueChanged, AddressOf HandlerRadioEditValueChanged

            View = XtraGridViewGetColumnView(GridControl)
            If View Is Nothing Then Return
            With View
                .Columns(FieldName).ColumnEdit = EditorX
            End With

        Catch exc As Exception
            DebugString = "FieldName = " & FieldName
            ExceptionMessage(exc, DebugString)
        End Try
    End Sub

    Private Sub HandlerRadioEditValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim Radio As RadioGroup
        Dim GridControl As GridControl


        Radio = CType(sender, RadioGroup)
        ' The cast assumes the in-place editor's parent is the GridControl. There is no Try here,
        ' so a failed cast propagates out of the event.
        GridControl = CType(Radio.Parent, GridControl)
        With GridControl
            .MainView.PostEditor()
            .MainView.LayoutChanged()
        End With
    End Sub

    '****************************************************************************************************************
    'InPlaceEditorInitializeLookupEdit 
    '****************************************************************************************************************
    Public Sub XtraGridInPlaceEditorInitializeLookupEdit(ByVal GridControl As GridControl, _
         ByVal FieldName As String, _
         ByVal NItem As Integer, _
         ByRef TextArray() As String, _
         ByRef IntArray() As Integer)

        Dim View As ColumnView
        Dim DataColumnText, DataColumnNumber As DataColumn
        Dim DataRowX As DataRow
        Dim DataTableX As DataTable
        Dim EditorX As RepositoryItemLookUpEdit
        Dim i As Integer
        Dim DebugString As String
        Dim StrErr As String
        Try
            DataTableX = New DataTable()
            ' The Value column is String, so the IntArray values are stored as text.
            DataColumnNumber = New DataColumn("Value", GetType(System.String))
            DataColumnText = New DataColumn("Text", GetType(System.String))

            DataTableX.Columns.Add(DataColumnText) : DataTableX.Columns.Add(DataColumnNumber)

            EditorX = TryCast(GridControl.RepositoryItems.Add("LookUpEdit"), RepositoryItemLookUpEdit)
            With EditorX
                For i = 0 To NItem - 1
                    DataRowX = DataTableX.NewRow()
                    DataRowX.Item("Value") = IntArray(i)
                    DataRowX.Item("Text") = TextArray(i)
                    DataTableX.Rows.Add(DataRowX)
                Next i
                .DataSource = DataTableX
                .DisplayMember = "Text"
                .ValueMember = "Value"
                ' An empty NullText shows blank for null cells.
                .NullText = String.Empty
            End With

            View = XtraGridViewGetColumnView(GridControl)
            If View Is Nothing Then Return

            With View
                ' A missing column is reported in a message box rather than thrown, and the editor
                ' added above stays in the repository.
                If .Columns(FieldName) Is Nothing Then
                    StrErr = "Field not found" & vbCrLf & vbCrLf & _
                      "FieldName = " & FieldName & vbCrLf & _
                      "NItem=" & NItem
                    MyMsgBox2NoReturn(StrErr, MsgBoxStyle.OkOnly, "XtraGridInPlaceEditorInitializeLookupEdit")
                Else
                    .Columns(FieldName).ColumnEdit = EditorX
                End If
            End With

        Catch exc As Exception
            DebugString = "FieldName = " & FieldName & vbCrLf & _
                "NItem=" & NItem
            ExceptionMessage(exc, DebugString)
        End Try
    End Sub

    '****************************************************************************************************************
    'grid header visibility put
    '****************************************************************************************************************
    Public Sub XtraGridColumnHeadersVisiblePut(ByVal GridControl As GridControl, ByVal VisibleFlag As Boolean)
        Dim Grid As GridView

        Try
            Grid = XtraGridViewGetGridView(GridControl)
            If Grid Is Nothing Then Return

            Grid.OptionsView.ShowColumnHeaders = VisibleFlag

        Catch exc As Exception
            ExceptionMessage(exc)
        End Try
    End Sub
    '****************************************************************************************************************
    'remove only selected row: only the selected row is removed, shift keys does not work
    '****************************************************************************************************************
    Public Sub XtraGridDataTableRemoveOnlySelectedRow(ByVal GridControl As GridControl, ByRef GridDataTable As DataTable)

        Try
            ' The row to remove is found by its unique id and removed from the DataTable, and the
            ' grid follows through its binding.
            clsDataTable.RowRemoveByUniqueId(GridDataTable, XtraGridGetUniqueIdOfOnlySelectedRow(GridControl))

        Catch exc As Exception
            ExceptionMessage(exc)
        End Try
    End Sub
    Public Sub XtraGridDataTableRemoveByArrayUniqueId(ByRef ArrayUniqueId() As Integer, ByRef GridDataTable As DataTable)

        Dim i As Integer
        Try
            ' Starts at 1 because slot 0 is unused, matching the 1-based layout returned by
            ' XtraGridGetColumnArrayText. An exception stops the loop part-way, and rows already
            ' removed stay removed.
            For i = 1 To ArrayUniqueId.Length - 1
                clsDataTable.RowRemoveByUniqueId(GridDataTable, ArrayUniqueId(i))
            Next i

        Catch exc As Exception
            ExceptionMessage(exc)
        End Try
    End Sub
End Module
