Imports DevExpress.XtraGrid

Module XtraGridQuicKReportX
    ''' <summary>
    ''' Asks the user which columns to export, shows only those, exports the grid to OutputFolder,
    ''' then puts the saved column settings back.
    ''' </summary>
    Sub XtraGridQuicKReport(ByVal CallingForm As System.Windows.Forms.Form, ByVal GridControl As GridControl, ByRef GridInfo As clsGridDataInformation, ByVal GridName As String, ByVal SelectedStr As String, ByVal OutputFolder As String)
        Dim I As Integer
        Try
            ' Save Internal columns
            Call XtraGridInternalColumnsSave("XtraGridQuick", GridControl)

            ' First get list of GridColumns selected for export
            Dim ItemsSelected() As String
            ' An empty SelectedStr still yields one element, an empty name.
            ItemsSelected = Split(SelectedStr, ",")
            Dim NItemsSelected As Integer
            NItemsSelected = ItemsSelected.Length
            ' Sized NItemsSelected+1 so ids sit at 1..n and index 0 stays unused.
            Dim ItemsSelectedInt(NItemsSelected) As Integer
            Dim X As Integer
            For X = 0 To NItemsSelected - 1
                ItemsSelectedInt(X + 1) = GridInfo.FieldIdFromFieldName(ItemsSelected(X)) 'Set array to go from 1 to n
            Next X

            ' Create a selectfields dialog and proceed
            Dim NItem As Integer
            Dim FieldName() As String
            Dim Caption() As String
            Dim ColumnWidth() As Integer
            Dim ColumnDisplaySeq() As Integer
            Dim ColumnVisible() As Boolean
            NItem = GridInfo.NItem
            ' Each array gets NItem+1 slots, so field ids from MinFieldId to MaxFieldId must lie
            ' within 0..NItem.
            ReDim FieldName(NItem), Caption(NItem), ColumnWidth(NItem), ColumnVisible(NItem)
            With GridInfo
                For I = .MinFieldId To .MaxFieldId
                    FieldName(I) = GridInfo.FieldNameFromFieldId(I)
                    Caption(I) = GridInfo.ColumnCaptionFromFieldId(I)
                    ColumnWidth(I) = XtraGridColumnWidthGet(GridControl, FieldName(I))
                    ColumnVisible(I) = XtraGridColumnIsVisible(GridControl, FieldName(I))
                Next I
            End With
            ReDim ColumnDisplaySeq(NItem)
            Dim SaveCaption() As String
            Dim SaveSelectedFlag() As Boolean
            ReDim SaveCaption(NItem)
            ReDim SaveSelectedFlag(NItem)
            With GridInfo
                For I = .MinFieldId To .MaxFieldId
                    ColumnDisplaySeq(I) = I
                    SaveCaption(I) = Caption(I)
                    SaveSelectedFlag(I) = False
                Next I
                Dim FieldId As Integer
                For X = 1 To NItemsSelected
                    FieldId = ItemsSelectedInt(X)
                    ' Names that map outside the field id range are skipped, so no column starts
                    ' out ticked for them.
                    If (FieldId >= .MinFieldId And FieldId <= .MaxFieldId) Then SaveSelectedFlag(FieldId) = True
                Next X
            End With

            Dim MsgBoxResult As MsgBoxResult

            Dim Frm As New csds2.frmXtraGridSelectFields
            Frm.FormCaption = GridName
            Frm.PromptStr = "Select Fields to Export"
            Frm.NItem = NItem
            Frm.CaptionArray = SaveCaption
            Frm.SelectedFlag = SaveSelectedFlag
            Frm.ShowDialog(CallingForm)
            MsgBoxResult = Frm.ReturnValue
            ' Read back after the modal dialog closes, because it holds the user's ticks.
            SaveSelectedFlag = Frm.SelectedFlag
            Frm.Dispose()
            Frm = Nothing

            If (MsgBoxResult <> MsgBoxResult.Ok) Then Exit Sub

            ' Set the grid columns appropriately
            For X = 0 To NItem - 1
                Call XtraGridColumnVisiblePut(GridControl, FieldName(ColumnDisplaySeq(X)), SaveSelectedFlag(X))
            Next X

            ' now write out the data
            Call XtraGridExportX.XtraGridExport2(GridControl, GridName, OutputFolder)

            ' and restore Internal columns
            Call XtraGridInternalColumnsRestore("XtraGridQuick", GridControl)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
