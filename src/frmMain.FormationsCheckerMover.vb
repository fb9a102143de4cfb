''' <summary>
''' frmMain's Sequence menu items: redo formation pictures and the checker mover.
''' </summary>
Partial Friend Class frmMain

    ''' <summary>
    ''' The pictures of (#formation#) lines are drawn when a sequence is proofread, so the
    ''' sequences of a database that hold such a line are proofread again.
    ''' </summary>
    Private Sub mnuSeqRedoFormationPictures_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSeqRedoFormationPictures.Click
        Try
            Dim SeqDbName As String = String.Empty
            Dim SeqList As clsPrintList = MeSeqListOfDatabase("Redo Formation Pictures", SeqDbName)
            If SeqList Is Nothing Then Exit Sub
            Dim PictList As New clsPrintList
            Dim Ier As SeqIoRoutX.EnumSeqIoError
            Dim F As SeqFirstRecord = Csds2X.SeqDatabaseList.FirstRecGet(SeqDbName, Ier)
            For I As Integer = F.StartSeqIndex To F.EndSeqIndex
                Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet(SeqDbName, I, 1, Ier)
                If Ier = SeqIoRoutX.EnumSeqIoError.SUCCESS AndAlso SeqRecordRoutX.SeqRecordToSeqText(R).Contains("(#formation#)") Then PictList.AddRange(SeqDbName, I, I, 1)
            Next
            If PictList.GetNEntry <= 0 Then MyMsgBox2X.MyMsgBoxOk("No sequence of " & SeqDbName & " holds a (#formation#) line.") : Exit Sub
            Dim Flags As ProofSequencesX.StructProofFlags
            Flags.Initialize()
            ProofSequencesX.ProofreadSequencesViaList(PictList, Flags, "Redoing formation pictures", SeqDbName & " - Formation Pictures")
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The snapshot editor on its own, starting from a squared set, to move the dancers about.
    ''' </summary>
    Private Sub mnuCheckerMover_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCheckerMover.Click
        Try
            Dim SD As DatabaseCsdsX.StateDataRecord = StateDataSquareUp(8)
            Dim TempSnap As New DatabaseCsdsX.SnapDataRecord
            TempSnap.Initialize()
            XYZTOXYZX.StateDataToSnapData(SD, TempSnap)
            SnapEditRecX.SnapEditingRec = New DatabaseCsdsX.SnapshotRecord
            SnapEditRecX.SnapEditingRec.Initialize()
            SnapEditRecX.SnapEditingRec.UserId = USERROUTX.CurrentUserId
            SnapEditRecX.SnapEditingRec.Tag = ""
            SnapEditRecX.SnapEditingRec.UnusedOne = ""
            SnapEditRecX.SnapEditingRec.TLM = ""
            XYZTOXYZX.SnapRecInsertFields(SnapEditRecX.SnapEditingRec, TempSnap)
            SNAPROUTX.SnapRecUpdateDependentFields(SnapEditRecX.SnapEditingRec)
            Using Frm As New frmSnapEditRec
                Frm.EditMode = SnapEditRecX.EnumSnapEditMode.CheckerMoverStandalone
                Frm.FormCaption = "Checker Mover"
                Frm.ShowDialog(Me)
            End Using
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Class
