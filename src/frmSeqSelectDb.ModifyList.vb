Partial Friend Class frmSeqSelectDb

    ''' <summary>
    ''' frmListModify reports the list chosen for the current database: it is stored in the
    ''' database's first record and shown in the grid's list column.
    ''' </summary>
    Public Sub AfterListChange(ByVal ListName As String)
        ' Runs as a callback from the list dialog opened by MeModifyList, after a list has been
        ' chosen.
        Try
            ' Without a current database there is no first record to write the list name into.
            If String.IsNullOrEmpty(CurrentSeqDb) Then Exit Sub
            Dim Ier As SeqIoRoutX.EnumSeqIoError
            Dim F As SeqFirstRecord = Csds2X.SeqDatabaseList.FirstRecGet(CurrentSeqDb, Ier)
            ' Stops on a read failure. It also stops when the stored name (Nothing counts as
            ' empty) already equals ListName, so an unchanged choice writes nothing.
            If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS OrElse If(F.ListName, "") = ListName Then Exit Sub
            F.ListName = ListName
            SeqIoRoutX.SeqDbFirstRecPut(CurrentSeqDb, F)
            ' The list name is already stored at this point; a grid that was never built just
            ' means there is nothing to refresh.
            If GridDataTable Is Nothing Then Exit Sub
            For Each Row As DataRow In GridDataTable.Rows
                ' The name match ignores case (third argument True), and every matching row is
                ' updated, not only the first.
                If String.Compare(CStr(Row(FIELDNAME_DATABASE)), CurrentSeqDb, True) = 0 Then Row(FIELDNAME_LIST) = ListName
            Next
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeModifyList()
        Try
            If String.IsNullOrEmpty(CurrentSeqDb) Then Exit Sub
            Dim Ier As SeqIoRoutX.EnumSeqIoError
            Dim F As SeqFirstRecord = Csds2X.SeqDatabaseList.FirstRecGet(CurrentSeqDb, Ier)
            If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub
            ' Using disposes the dialog once ShowDialog returns. The dialog reaches this form
            ' through CallingForm, and AfterListChange stores the chosen list.
            Using Frm As New frmListModify
                Frm.CallingForm = Me
                Frm.SeqDbName = CurrentSeqDb
                ' Missing description and list name reach the dialog as empty strings; only the
                ' description is trimmed.
                Frm.SeqDbDescription = If(F.Description, "").Trim
                Frm.ListName = If(F.ListName, "")
                Frm.ShowDialog(Me)
            End Using
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuModifyList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuModifyList.Click, mnuModifyList2.Click
        MeModifyList()
    End Sub

End Class
