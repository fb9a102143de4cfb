Imports System.Windows.Forms
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports csds2

' The grid routines the forms drive their grids through (XtraGridRout1X...), on a grid set up as the
' forms' designers set theirs up: populate from a DataTable, sort, filter, select by unique id,
' focused-row changes, groups.
Public Class GridTests
    Implements IDisposable

    ''' <summary>
    ''' The host form is shown in the constructor so the grid gets a window handle and lays out its
    ''' rows like a grid on a real form.
    ''' </summary>
    Private ReadOnly F As New Form
    Private ReadOnly Gc As New GridControl With {.Dock = DockStyle.Fill}
    Private ReadOnly Gv As New GridView
    Private ReadOnly Table As DataTable
    ''' <summary>
    ''' Row handles reported by each FocusedRowChanged event, in order; the first test checks that
    ''' selecting by id fires at least one.
    ''' </summary>
    Private ReadOnly FocusLog As New List(Of Integer)

    Public Sub New()
        ' BeginInit/EndInit around the view assignment mirrors the designer code, so the view is
        ' attached before the grid finishes initializing.
        CType(Gc, System.ComponentModel.ISupportInitialize).BeginInit()
        Gc.MainView = Gv
        Gc.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Gv})
        Gv.GridControl = Gc
        F.Controls.Add(Gc)
        CType(Gc, System.ComponentModel.ISupportInitialize).EndInit()
        AddHandler Gv.FocusedRowChanged, Sub(s, e) FocusLog.Add(e.FocusedRowHandle)
        F.Show()
        Dim Info As New clsGridDataInformation
        Info.ColumnAdd("ID", 40, -1, "", 1, "")
        Info.ColumnAdd("Name", 120, -1, "", 2, "")
        Info.ColumnAdd("Level", 60, -1, "", 1, "")
        XtraGridInitGridView(Gc, "",
                             XtraGridOptionMask1X.GRD_PRF_OPT1_OPV_EXTEND_LAST_COL Or XtraGridOptionMask1X.GRD_PRF_OPT1_OPV_MULTI_SELECT Or XtraGridOptionMask1X.GRD_PRF_OPT1_OPV_SHOW_GROUP_PANEL,
                             XtraGridOptionMask2X.GRD_PRF_OPT2_OPV_SHOW_FIND_PANEL)
        ' The ID column is the unique id that the select-by-id and focused-id routines below read
        ' and match.
        Table = XtraGridCreateFromGridInfo(Gc, Info, Nothing, "ID")
        XtraGridPopulateBefore(Gc, Table)
        ' Level is I Mod 3, so Carl 0, Anna 1, Bob 2, Dora 0, Eve 1, Abe 2 (IDs 1 to 6); the
        ' counts asserted below follow from this.
        Dim Names() As String = {"Carl", "Anna", "Bob", "Dora", "Eve", "Abe"}
        For I As Integer = 0 To Names.Length - 1
            Table.Rows.Add(I + 1, Names(I), I Mod 3)
        Next
        XtraGridPopulateAfter(Gc, Table)
        ' Lets the shown form process its pending messages so the grid's rows exist before any
        ' test reads them.
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        F.Close()
    End Sub

    <Fact> Public Sub RowsAreShownSortedAndSelectedByUniqueId()
        Assert.Equal(6, XtraGridDataRowCount(Gc))
        Assert.Equal(1, XtraGridGetUniqueIdOfFocusedRow(Gc))
        XtraGridSortByColumn(Gc, "Name", XtraGridRout1X.XtraGridSort.Ascending)
        Assert.Equal("Abe", Gv.GetRowCellValue(0, "Name").ToString())
        ' Ascending by name puts Carl (ID 1) fourth: Abe, Anna, Bob, Carl, Dora, Eve.
        Assert.Equal(1, XtraGridGetUniqueIdOfFocusedRow(Gc)) ' the focused record stays focused
        ' Cleared so that only focus changes caused by the select below are counted.
        FocusLog.Clear()
        Assert.True(XtraGridSelectByUniqueId(Gc, 3, 1))
        Assert.Equal(3, XtraGridGetUniqueIdOfOnlySelectedRow(Gc))
        Assert.Equal(3, XtraGridGetUniqueIdOfFocusedRow(Gc))
        Assert.NotEmpty(FocusLog)
    End Sub

    <Fact> Public Sub FilterAndFindShowOnlyTheMatchingRows()
        Gv.ActiveFilterString = "[Level] = 1"
        ' Anna and Eve are the only rows with Level 1.
        Assert.Equal(2, XtraGridDataRowCount(Gc))
        XtraGridFiltersClear(Gc, True)
        Assert.Equal(6, XtraGridDataRowCount(Gc))
        XtraGridFindPanelTextPut(Gc, "bo")
        ' Of the six names, only Bob contains "bo" when letter case is ignored.
        Assert.Equal(1, XtraGridDataRowCount(Gc))
    End Sub

    <Fact> Public Sub GroupsCollapseAndTheSelectionIsRestored()
        ' ID 0 matches no row, so only IDs 2, 4 and 6 are selected, one in each Level group.
        XtraGridSelectByArrayUniqueId(Gc, {0, 2, 4, 6}, 1, 1, -1)
        Assert.Equal(3, Gv.SelectedRowsCount)
        XtraGridGroupByFieldName(Gc, "Level")
        XtraGridGroupsExpandAll(Gc)
        ' Three group rows plus six data rows.
        Assert.Equal(9, Gv.RowCount)
        Dim Saved = XtraGridGetSelectRecord(Gc)
        XtraGridGroupsCollapseAll(Gc)
        Assert.Equal(3, Gv.RowCount)
        XtraGridSelectRestore(Gc, Saved)
        ' Each group holds one saved selected row, so restoring the selection expands all three
        ' groups again.
        Assert.Equal(9, Gv.RowCount)
        Assert.Equal(3, Gv.SelectedRowsCount)
    End Sub
End Class
