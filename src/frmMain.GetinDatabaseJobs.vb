Partial Friend Class frmMain

    ' Getin/Getout database and snapshot database jobs that work on whole databases (SqdbJobsX,
    ' SnapJobsX) and parsing several getins/getouts.

    '--- Getin/Getout: databases

    Private Sub mnuSqdbCreateDb_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSqdbCreateDb.Click
        ' Every handler in this file has the same shape: one call inside Try, with any exception
        ' passed to ExceptionRout.ExceptionMessage with an empty second argument, so the click
        ' handler itself returns normally and the form keeps running.
        Try
            ' No argument is passed, so nothing from this form or the click reaches the job; the
            ' other database jobs in this file work the same way, except the getout extraction,
            ' which receives the form.
            SqdbJobsX.SqdbCreateDatabase()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSqdbDeleteDb_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSqdbDeleteDb.Click
        Try
            ' The handler itself asks nothing and checks nothing before the job runs; any choice
            ' of database or confirmation rests with SqdbDeleteDatabase.
            SqdbJobsX.SqdbDeleteDatabase()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSqdbRenameDb_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSqdbRenameDb.Click
        Try
            SqdbJobsX.SqdbRenameDatabase()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSqdbDumpRec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSqdbDumpRec.Click
        Try
            SqdbJobsX.SqdbDumpRecords()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSqdbCapAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSqdbCapAll.Click
        Try
            ' The item's name and the routine's name differ (CapAll against
            ' SqdbConsistentCapitalization); search for the routine name, not the item's, when
            ' tracing this job.
            SqdbJobsX.SqdbConsistentCapitalization()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSqdbFindDup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSqdbFindDup.Click
        Try
            ' The item is named FindDup, yet the routine it runs is SqdbDeleteDuplicates; go by
            ' the routine when changing what this item does.
            SqdbJobsX.SqdbDeleteDuplicates()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSqdbRemoveLeadingAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSqdbRemoveLeadingAll.Click
        Try
            SqdbJobsX.SqdbRemoveLeadingAll()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSqdbImport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSqdbImport.Click
        Try
            SqdbJobsX.SqdbImportFromFile()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSqdbExport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSqdbExport.Click
        Try
            SqdbJobsX.SqdbExport()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuExtractGETOUTsFromSequences_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExtractGETOUTsFromSequences.Click
        Try
            ' Unlike the jobs above, this one receives the form itself (Me), as do three of the
            ' four snapshot jobs below.
            SqdbJobsX.SqdbExtractGetoutsFromSequences(Me)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuParseSquareDb_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuParseSquareDb.Click
        Try
            ' Back to no argument: the parse job, like the other database jobs, gets nothing from
            ' this form.
            SqdbJobsX.SqdbParseDatabase()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '--- Snapshots

    Private Sub mnuSnapImport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSnapImport.Click
        Try
            ' Import and the two validation jobs below each receive the form (Me); only the
            ' undelete job does not.
            SnapJobsX.SnapImport(Me)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSnapValidateHandleLists_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSnapValidateHandleLists.Click
        Try
            SnapJobsX.SnapValidateHandleLists(Me)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSnapValidateRecAccess_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSnapValidateRecAccess.Click
        Try
            SnapJobsX.SnapValidateRecordAccess(Me)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSnapUndeleteAllRecords_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSnapUndeleteAllRecords.Click
        Try
            ' Takes no argument, unlike the three snapshot jobs above it; the handler asks for no
            ' confirmation before calling it, so any prompt belongs to SnapUndeleteAllRecords.
            SnapJobsX.SnapUndeleteAllRecords()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Class
