''' <summary>
''' frmMain's Sequence menu items not in frmMain.SequenceParseMenus.vb: move within via grid, move all, print
''' incomplete sequences, proofread all databases and the tools of SeqToolsX,
''' out-of-range moves and optimizing.
''' </summary>
Partial Friend Class frmMain

    ''' <summary>
    ''' The sequences of a database in the sequence grid, where one can be moved to another place
    ''' in the database (or to another database).
    ''' </summary>
    Private Sub mnuSeqMoveWithinViaGrid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSeqMoveWithinViaGrid.Click
        Try
            Dim SeqDbName As String = String.Empty
            Dim SeqList As clsPrintList = MeSeqListOfDatabase("Move Sequences Within a Database", SeqDbName)
            If SeqList Is Nothing Then Exit Sub
            Using Frm As New frmSeqGridList
                Frm.FormCaption = SeqDbName & " - Move Sequences"
                Frm.NameOfList = Frm.FormCaption
                Frm.ShowMoveToAnotherDbFlag = True
                Frm.ShowMoveWithinDbFlag = True
                Frm.PopulateFromList(SeqList)
                Frm.ShowDialog(Me)
            End Using
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSeqMoveAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSeqMoveAll.Click
        Using Frm As New frmSeqMoveAll
            Frm.ShowDialog(Me)
            ' The dialog only asks and confirms; the move is the caller's.
            If Frm.ReturnValue = MsgBoxResult.Ok Then SeqToolsX.SeqMoveAll(Frm.SourceSeqDb, Frm.DestSeqDb)
        End Using
    End Sub

    ''' <summary>
    ''' Prints the incomplete (not proofread) sequences of the print list.
    ''' </summary>
    Private Sub mnuSeqPrintNotDonePL_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSeqPrintNotDonePL.Click
        Try
            If Csds2X.SeqPrintList.GetNEntry <= 0 Then MyMsgBoxExclamation("Sequence print list is empty.") : Exit Sub
            SEQPRINTX.SeqPrintNotDone(Csds2X.SeqPrintList, "the sequence print list")
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Prints the incomplete (not proofread) sequences of a database the user picks.
    ''' </summary>
    Private Sub mnuSeqPrintNotDoneReg_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSeqPrintNotDoneReg.Click
        Try
            Dim SeqDbName As String = String.Empty
            Dim SeqList As clsPrintList = MeSeqListOfDatabase("Print Incomplete Sequences", SeqDbName)
            If SeqList Is Nothing Then Exit Sub
            SEQPRINTX.SeqPrintNotDone(SeqList, "sequence database " & SeqDbName)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Proofreads every sequence of every database that is not marked to be ignored.
    ''' </summary>
    Private Sub mnuProofAllSeqDb_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuProofAllSeqDb.Click
        Try
            Dim AllList As New clsPrintList
            Dim Ier As SeqIoRoutX.EnumSeqIoError
            For I As Integer = 1 To Csds2X.SeqDatabaseList.NDatabase
                Dim Name As String = Csds2X.SeqDatabaseList.DatabaseNameFromIndex(I)
                Dim F As SeqFirstRecord = Csds2X.SeqDatabaseList.FirstRecGet(Name, Ier)
                If Ier = SeqIoRoutX.EnumSeqIoError.SUCCESS AndAlso Not F.IgnoreThisDbFlag AndAlso F.EndSeqIndex >= F.StartSeqIndex Then
                    AllList.AddRange(Name, F.StartSeqIndex, F.EndSeqIndex, 1)
                End If
            Next
            If AllList.GetNEntry <= 0 Then MyMsgBox2X.MyMsgBoxOk("There are no sequences to proofread.") : Exit Sub
            Dim Flags As ProofSequencesX.StructProofFlags
            Flags.Initialize()
            ProofSequencesX.ProofreadSequencesViaList(AllList, Flags, "Proofreading all sequence databases", "All Sequence Databases", ProofSequencesX.NorleniaPromptGenerateWebDataFlag())
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSeqCap_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSeqCap.Click
        SeqToolsX.SeqConsistentCapitalization(Me)
    End Sub

    Private Sub mnuSeqFindDup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSeqFindDup.Click
        SeqToolsX.SeqFindDuplicates(Me)
    End Sub

    Private Sub mnuSeqFindSequencesNotAtLevelOfDatabase_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSeqFindSequencesNotAtLevelOfDatabase.Click
        SeqToolsX.SeqFindOutsideDatabaseLevel(Me)
    End Sub

    Private Sub OutofrangeSequencseFromOneDatabaseToAnotherToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OutofrangeSequencseFromOneDatabaseToAnotherToolStripMenuItem.Click
        SeqToolsX.SeqMoveOutOfRange(Me)
    End Sub

    Private Sub mnuSeqToolsOptimizeDatabases_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSeqToolsOptimizeDatabases.Click
        SeqToolsX.SeqOptimizeDatabases(Me)
    End Sub

End Class
