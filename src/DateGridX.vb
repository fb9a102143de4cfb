Imports DevExpress.XtraGrid

''' <summary>
''' The small grid of the dates a sequence was used on (dance view, sequence view, sequence
''' selection), shown at the bottom right of the sequence text.
''' </summary>
Module DateGridX

    Private Const DG_ID As String = "Id"
    Private Const DG_DATE As String = "Date"
    Private Const DG_GROUP As String = "Group"
    Private Const DG_LOCATION As String = "Location"
    Private Const GRID_SAVE As String = "DateGrid"

    Public Sub DateGridInit(ByRef GridControlDate As GridControl, ByRef DateGridInfo As clsGridDataInformation, ByRef DateGridDataTable As DataTable)
        Try
            DateGridInfo = New clsGridDataInformation
            With DateGridInfo
                .ColumnAdd(DG_ID, 0, -1, "", GridRoutX.WIRTYP.NUMERIC, "")
                .ColumnAdd(DG_DATE, 72, -1, "", GridRoutX.WIRTYP.CHAR, "")
                .ColumnAdd(DG_GROUP, 90, -1, "", GridRoutX.WIRTYP.CHAR, "")
                .ColumnAdd(DG_LOCATION, 90, -1, "", GridRoutX.WIRTYP.CHAR, "")
            End With
            XtraGridInitGridView(GridControlDate, GRID_SAVE, 0, 0)
            DateGridDataTable = XtraGridCreateFromGridInfo(GridControlDate, DateGridInfo, MainX.GifImageList, DG_ID)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the grid with the dates of SeqDbName-SeqIndex and puts its bottom right corner at (X, Y);
    ''' the open/close buttons sit just above that corner.
    ''' </summary>
    Public Sub DateGridPopulate(ByRef GridControlDate As GridControl, ByVal SeqDbName As String, ByVal SeqIndex As Integer,
                                ByRef cmdDateOpen As Button, ByRef cmdDateClose As Button, ByVal X As Integer, ByVal Y As Integer,
                                ByRef DateGridDataTable As DataTable)
        Try
            Dim DateInfo() As clsDatesDatabase.DateInfoRecord = Nothing
            Dim NDates As Integer = 0
            If Not String.IsNullOrEmpty(SeqDbName) AndAlso SeqIndex >= 0 Then
                Csds2X.DatesDatabase.GetInfoForSeq(SeqDbName, SeqIndex, DateInfo, NDates, 0)
            End If
            XtraGridPopulateBefore(GridControlDate, DateGridDataTable)
            For I As Integer = 1 To NDates
                Dim Row As DataRow = DateGridDataTable.NewRow
                Row(DG_ID) = DateInfo(I).Id
                Row(DG_DATE) = DateInfo(I).DateUsed
                Row(DG_GROUP) = DateInfo(I).Group
                Row(DG_LOCATION) = DateInfo(I).Location
                DateGridDataTable.Rows.Add(Row)
            Next
            XtraGridPopulateAfter(GridControlDate, DateGridDataTable)

            ' The grid holds up to six rows, then scrolls.
            DateGridResize(GridControlDate, cmdDateOpen, cmdDateClose, X, Y)
            GridControlDate.BringToFront()
            For Each Cmd As Button In {cmdDateOpen, cmdDateClose}
                If Cmd IsNot Nothing Then Cmd.BringToFront()
            Next
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>The group and location columns are shown only when some date has one.</summary>
    Public Sub DateGridUpdateColumnVisibility(ByRef GridControlDate As GridControl)
        Try
            Dim Table As DataTable = TryCast(GridControlDate.DataSource, DataTable)
            If Table Is Nothing Then Exit Sub
            For Each Field As String In {DG_GROUP, DG_LOCATION}
                Dim AnyFlag As Boolean = False
                For Each Row As DataRow In Table.Rows
                    If Not IsDBNull(Row(Field)) AndAlso CStr(Row(Field)).Trim.Length > 0 Then AnyFlag = True
                Next
                XtraGridColumnVisiblePut(GridControlDate, Field, AnyFlag)
            Next
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
