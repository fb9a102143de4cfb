Partial Friend Class frmMain

    ' The Getin/Getout (square database) and Snapshot menus: each item runs the routine of its job.

    '--- Getin/Getout: records

    Private Sub mnuSqdbAddRec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSqdbAddRec.Click
        ' As in every handler of this file, the job runs inside Try so that an exception is
        ' reported by ExceptionRout.ExceptionMessage instead of leaving the click handler.
        Try
            ' SqdbAddRecord asks for the database and leaves it open.
            Dim ModifiedFlag As Boolean
            ' The 0, empty string and 0S arguments are fixed for this menu item; ModifiedFlag is
            ' declared only to fill the routine's last argument, and this handler never reads it.
            SQDBEDITX.SqdbAddRecord(0, "", 0S, ModifiedFlag)
            ' Kept directly after the add so that the database the add opened is closed by the
            ' same click; it runs whether or not ModifiedFlag was set.
            SQDBRT2X.SqdbDatabaseClose()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSqdbFindRec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSqdbFindRec.Click
        Try
            ' The finder receives the form (Me); the record view and proofread items below receive
            ' nothing.
            SQDBFINDX.SqdbFindRecords(Me)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSqdbViewRec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSqdbViewRec.Click
        Try
            SqdbDisplayRecordX.SqdbViewRecord()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuProofSqdb_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProofSqdb.Click
        Try
            PRFGOX.ProofGetInOut()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '--- Getin/Getout: database functions

    Private Sub mnuSqdbSortDb_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSqdbSortDb.Click
        Try
            ' Database only (512), no "None" button (256).
            Dim DatabaseName As String = SQDBRT3X.SqdbDatabaseSelect(512S Or 256S)
            ' The two flags above join as 512 Or 256 = 768, one Short with both bits set; an empty
            ' name from the selection ends the job here, so SqdbDatabaseSort never runs without a
            ' database name.
            If DatabaseName.Length <= 0 Then Exit Sub
            ' The two Boolean arguments are fixed by the menu item; the user chooses only the
            ' database.
            SQDBRT3X.SqdbDatabaseSort(DatabaseName, True, False)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSqdbMoveProofreadNewgo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSqdbMoveProofreadNewgo.Click
        Try
            ' The three move items differ only in their pair of names: the first follows the item
            ' (NEWGO, XTRCTGO, NEWGETIN), and the second is GETOUT for both getout sources and
            ' GETIN for the getin one.
            SqdbMoveProofreadRecordsX.SqdbMoveProofreadRecords("NEWGO", "GETOUT")
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSqdbMoveProofreadExtractGo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSqdbMoveProofreadExtractGo.Click
        Try
            SqdbMoveProofreadRecordsX.SqdbMoveProofreadRecords("XTRCTGO", "GETOUT")
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSqdbMoveProofreadNewGetin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSqdbMoveProofreadNewGetin.Click
        Try
            SqdbMoveProofreadRecordsX.SqdbMoveProofreadRecords("NEWGETIN", "GETIN")
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '--- Getin/Getout: validate

    Private Sub mnuSqdbValidateRec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSqdbValidateRec.Click
        Try
            ' Validation takes no argument; of the validate items, only the level check below is
            ' steered by a flag.
            SqdbValidateX.SqdbValidate()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSqdbVerifyLvl_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSqdbVerifyLvl.Click
        Try
            ' Bit 1 clear: the user picks the database and the range.
            SqdbVerifyLevelX.SqdbVerifyLevel("", 0S)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSqdbUpdateMasterIDs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSqdbUpdateMasterIDs.Click
        Try
            ' Both arguments are fixed: an empty string and False; the snapshot counterpart
            ' further down, SnapUpdateMasterIDs, takes only the False.
            SQDBROUTX.SqdbUpdateMasterIDs("", False)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '--- Getin/Getout: statistics, text, generate

    Private Sub mnuSqdbStatistics_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSqdbStatistics.Click
        Try
            SqdbStatisticsX.SqdbStatistics()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSqdbSearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSqdbSearText.Click
        Try
            ' Search and substitution share one routine: the database type is fixed to GetinOut in
            ' both items, and the Boolean is False here for search and True in the substitution
            ' item below.
            CsdsMisc2X.TextSearchOrReplace(CSDS1.DatabaseType.GetinOut, False)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSqdbSubstitution_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSqdbSubstitution.Click
        Try
            CsdsMisc2X.TextSearchOrReplace(CSDS1.DatabaseType.GetinOut, True)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSqdbGenGetouts_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSqdbGenGetouts.Click
        Try
            ' Listed with the Getin/Getout items, yet the routine comes from the snapshot side
            ' (SnapGenerateGetoutX) and takes no argument.
            SnapGenerateGetoutX.SnapGenerateGetout()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuAutoGen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAutoGen.Click
        Try
            ' GenBig receives the form (Me), unlike the getout generator just above.
            GENBIGX.GenBig(Me)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '--- Getin/Getout: <Getin tree>, <Special report>

    Private Sub mnuMakeGetinTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMakeGetinTree.Click
        Try
            ' The tree items are separate clicks: this form keeps no state between updating the
            ' tree from sequences and adding getins from it, so any order between them is left to
            ' ADDGETINX.
            ADDGETINX.GetinTreeUpdateFromSeqs()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuGenGetin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGenGetin.Click
        Try
            ADDGETINX.GetinTreeAddGetinsFromTree()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuGetinTreeDumpDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuGetinTreeDumpDatabase.Click
        Try
            ' Of the three tree items, only the dump receives the form.
            ADDGETINX.GetinTreeDumpDatabase(Me)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSqdbSpecialReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSqdbSpecialReport.Click
        Try
            ' ShowDialog(Me) blocks until the report window closes, with frmMain as its owner; a
            ' form shown with ShowDialog is not disposed when closed, so Using disposes it on the
            ' way out, even if ShowDialog throws.
            Using Frm As New frmSqdbSpecialReport
                Frm.ShowDialog(Me)
            End Using
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '--- Snapshot  (SnapshotDatabaseView: 0 the last record viewed, 1 find by master id, 2 ask the record #)

    Private Sub mnuSnapViewRec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSnapViewRec.Click
        Try
            ' All three view items pass 0 as the first argument; only the Short mode after it
            ' differs, as the section comment lists.
            SNAPVIEWX.SnapshotDatabaseView(0, 0S)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSnapFindByMasterId_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSnapFindByMasterId.Click
        Try
            SNAPVIEWX.SnapshotDatabaseView(0, 1S)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSnapFindByRecNumber_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSnapFindByRecNumber.Click
        Try
            SNAPVIEWX.SnapshotDatabaseView(0, 2S)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSnapExport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSnapExport.Click
        Try
            ' The empty string and False are fixed for this item; the form (Me) comes first.
            SnapExportX.SnapExport(Me, "", False)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSnapUpdateMasterIDs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSnapUpdateMasterIDs.Click
        Try
            ' False is fixed here, as in the Getin/Getout master id item, whose call also passes
            ' an empty string first.
            SNAPROUTX.SnapUpdateMasterIDs(False)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSnapSortDb_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSnapSortDb.Click
        Try
            ' The sort receives the form and a fixed False, unlike the Getin/Getout sort, which
            ' selects its database in the handler first.
            SNAPSORTX.SnapDatabaseSort(Me, False)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Class
