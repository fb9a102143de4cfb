Partial Friend Class frmMain

    ' The Sequence, Parse and Specialty menus: each item runs the routine of its job.

    '--- Sequence | New / Edit  (SEQEDITX.SeqEditOldOrNew: 1 new, 2 graphics, 16 last, 32 given, 512 easy select)

    Private Sub mnuSeqCreateGraphics_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeqCreateGraphics.Click
        ' Each handler wraps its call in Try so that an exception from the routine it calls is
        ' shown by ExceptionRout.ExceptionMessage and does not escape the Click event. The same
        ' pattern repeats for every menu item below.
        Try
            ' The mask 1S Or 2S is 3, which sets both the new and graphics bits. The empty name
            ' and index -1 pass no sequence from the caller.
            SEQEDITX.SeqEditOldOrNew("", -1, 1S Or 2S)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSeqEditGraphics_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeqEditGraphics.Click
        Try
            ' The mask is 2 alone: the graphics bit without new, last or given, so no sequence is
            ' named here.
            SEQEDITX.SeqEditOldOrNew("", -1, 2S)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSeqEditGraphicsQuick_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeqEditGraphicsQuick.Click
        Try
            ' The mask 2 Or 512 is 514: graphics editing with easy select.
            SEQEDITX.SeqEditOldOrNew("", -1, 2S Or 512S)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSeqReEditGraphics_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeqReEditGraphics.Click
        Try
            ' The mask 2 Or 16 is 18: graphics editing of the last sequence.
            SEQEDITX.SeqEditOldOrNew("", -1, 2S Or 16S)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSeqReEditHistoryGraphics_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeqReEditHistoryGraphics.Click
        Try
            ' MeSeqEditRecent adds bit 32, so this 2S reaches SeqEditOldOrNew as 34: graphics
            ' editing of the sequence picked from the history.
            MeSeqEditRecent(2S)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSeqCreateText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeqCreateText.Click
        Try
            ' The mask is 1 alone: the text counterpart of mnuSeqCreateGraphics_Click, which sends
            ' 3.
            SEQEDITX.SeqEditOldOrNew("", -1, 1S)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSeqEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeqEdit.Click
        Try
            ' The mask is 0 with no bit set, so none of the new, graphics, last, given or
            ' easy-select options apply.
            SEQEDITX.SeqEditOldOrNew("", -1, 0S)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSeqEditTextQuick_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeqEditTextQuick.Click
        Try
            ' The mask is 512 alone: easy select without the graphics bit.
            SEQEDITX.SeqEditOldOrNew("", -1, 512S)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSeqReEditText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeqReEditText.Click
        Try
            ' The mask is 16 alone: the last sequence, without the graphics bit.
            SEQEDITX.SeqEditOldOrNew("", -1, 16S)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSeqReEditHistoryText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeqReEditHistoryText.Click
        Try
            ' 0S becomes 0 Or 32 = 32 in MeSeqEditRecent: the history pick without the graphics
            ' bit.
            MeSeqEditRecent(0S)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ' "Recent": a sequence picked from the sequence history, edited as the given sequence (bit 32).
    Private Sub MeSeqEditRecent(ByVal OptionMask As Short)
        ' There is no Try here, so any exception goes to the Try of the calling handler,
        ' mnuSeqReEditHistoryGraphics_Click or mnuSeqReEditHistoryText_Click.
        Dim ItemIndex As Integer
        Dim SeqDbName As String = String.Empty
        Dim SeqIndex As Integer
        SeqRout2X.SeqHistorySelectItem(ItemIndex, 0S)
        ' An ItemIndex of 0 or less from the history selection counts as no pick, and the sub ends
        ' before any lookup.
        If ItemIndex <= 0 Then Exit Sub
        SeqRout2X.SeqHistoryGetItemByIndex(ItemIndex, SeqDbName, SeqIndex)
        ' An empty database name stops here, so SeqEditOldOrNew is never called with bit 32 and no
        ' database.
        If SeqDbName.Length <= 0 Then Exit Sub
        ' The caller's bits are kept and 32 is added, so 2 becomes 34 and 0 becomes 32.
        SEQEDITX.SeqEditOldOrNew(SeqDbName, SeqIndex, OptionMask Or 32S)
    End Sub

    Private Sub mnuSeqNewSDSeq_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeqNewSDSeq.Click
        Try
            SEQEDITX.SeqNewSDSeq()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '--- Sequence | View, find, count

    Private Sub mnuSeqView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeqView.Click
        Try
            SeqViewX.SeqViewPromptForThenViewSequence()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSeqViewAllSeqsInDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeqViewAllSeqsInDatabase.Click
        Try
            Dim SeqDbName As String = String.Empty
            ' MeSeqListOfDatabase handles both the choice of database and the empty check. Nothing
            ' covers both a cancel and an empty database, and for the empty case the message has
            ' already been shown.
            Dim SeqList As clsPrintList = MeSeqListOfDatabase("View All Sequences", SeqDbName)
            If SeqList Is Nothing Then Exit Sub
            ' Using disposes the modal form once ShowDialog returns, so each click builds a fresh
            ' grid from the current list.
            Using Frm As New frmSeqGridList
                Frm.FormCaption = SeqDbName & " - All Sequences"
                Frm.FormIcon = MainX.MIL.EDIT_ITEM
                ' The list name is the caption, so database Main gives "Main - All Sequences" for
                ' both.
                Frm.NameOfList = Frm.FormCaption
                ' This grid offers adding to the print list, adding to a dance and moving to
                ' another database. It does not set ShowMoveWithinDbFlag, unlike the grid opened
                ' by mnuSeqMoveWithinViaGrid_Click.
                Frm.ShowAddToPrintListFlag = True
                Frm.ShowAddToDanceFlag = True
                Frm.ShowMoveToAnotherDbFlag = True
                Frm.PopulateFromList(SeqList)
                ' With the main window as owner, ShowDialog blocks this handler until the grid is
                ' closed.
                Frm.ShowDialog(Me)
            End Using
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ' All sequences of a database the user picks, as a list; Nothing when cancelled or empty.
    Private Function MeSeqListOfDatabase(ByVal CaptionStr As String, ByRef SeqDbName As String) As clsPrintList
        ' StartIndex and EndIndex are filled by SeqDatabaseSelect and then used as the range given
        ' to AddRange.
        Dim StartIndex, EndIndex As Integer
        Dim OkFlag As Boolean
        ' SeqDbName is ByRef and goes into the selection already holding the default database
        ' name. The caller reads the name back from it for captions and messages.
        SeqDbName = CSDS1.DefaultSeqDatabaseName
        SeqRout2X.SeqDatabaseSelect(CaptionStr, SeqDbName, StartIndex, EndIndex, OkFlag, 512)
        ' When OkFlag is False the selection was not confirmed, and Nothing is returned with no
        ' message. Callers cannot tell this apart from the empty case.
        If Not OkFlag Then Return Nothing
        ' A start of 0 or less, or an end below the start, counts as no sequences. For example, 1
        ' and 0 gives the message and Nothing, while 5 and 5 gives a list of one sequence.
        If StartIndex <= 0 OrElse EndIndex < StartIndex Then
            MyMsgBox2X.MyMsgBoxExclamation("Sequence database " & SeqDbName & " holds no sequences.")
            Return Nothing
        End If
        Dim SeqList As New clsPrintList
        ' One range covers the chosen database, with the same last argument 1 that
        ' mnuProofAllSeqDb_Click passes when it builds its own list.
        SeqList.AddRange(SeqDbName, StartIndex, EndIndex, 1S)
        Return SeqList
    End Function

    Private Sub mnuSeqAllDatabases_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeqAllDatabases.Click
        Try
            SeqDbRoutX.SeqDatabaseGrid()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSeqFindGeneral_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeqFindGeneral.Click
        Try
            SeqFindGeneralX.SeqFindGeneral()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSeqFreqCount_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeqFreqCount.Click
        Try
            Dim SeqDbName As String = String.Empty
            Dim SeqList As clsPrintList = MeSeqListOfDatabase("Frequency Count", SeqDbName)
            If SeqList Is Nothing Then Exit Sub
            ' The picked database name goes into the title of the frequency count display.
            FreqCountX.SeqListFreqCountScanAndDisplay(Me, SeqList, "Frequency Count - " & SeqDbName)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '--- Sequence | Import, print, move

    Private Sub mnuSeqImport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeqImport.Click
        Try
            ' The window in Csds2X.FormSeqImport is reused while it exists and is not disposed.
            ' After it has been closed and disposed, a new one is made, so this menu item brings
            ' back the same import window instead of opening a second one.
            Dim LoadedFlag As Boolean = Csds2X.FormSeqImport IsNot Nothing AndAlso Not Csds2X.FormSeqImport.IsDisposed
            If Not LoadedFlag Then Csds2X.FormSeqImport = New frmSeqImport
            ' LoadedFlag tells FormEnsureVisible whether it is showing a window that was already
            ' there or one just created.
            FormSizeX.FormEnsureVisible(LoadedFlag, Csds2X.FormSeqImport)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSeqPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeqPrint.Click
        Try
            Using Frm As New frmSeqPrint
                Frm.ShowDialog(Me)
            End Using
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSeqMoveBetween_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeqMoveBetween.Click
        Try
            Using Frm As New frmSeqMoveBetween
                Frm.ShowDialog(Me)
            End Using
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSeqMoveWithinViaDialogBox_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeqMoveWithinViaDialogBox.Click
        Try
            Using Frm As New frmSeqMoveWithin
                ' No database and index given: the form offers the ones it used last.
                Frm.PassedSeqDb = String.Empty
                Frm.SeqIndexToMove = 0
                Frm.ShowDialog(Me)
            End Using
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '--- Sequence | Proofread

    Private Sub mnuProofPrintList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProofPrintList.Click
        Try
            PRFPLISTX.ProofSeqPrintList()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuProofSeq_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProofSeq.Click
        Try
            ProofSequencesX.ProofSequences()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '--- Sequence | Tools, find and replace text

    Private Sub ResolveDuplicateSequencesToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ResolveDuplicateSequencesToolStripMenuItem.Click
        Try
            Using Frm As New frmSeqResolveDuplicate
                Frm.ShowDialog(Me)
            End Using
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSeqDatabaseCompact_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeqDatabaseCompact.Click
        Try
            SeqDbRoutX.SeqDatabaseCompact(Me)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSeqSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeqSearch.Click
        Try
            ' mnuSeqSubstitution_Click calls the same routine on the sequence databases; the two
            ' items differ only in this Boolean, False here and True there.
            CsdsMisc2X.TextSearchOrReplace(CSDS1.DatabaseType.Sequence, False)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSeqSubstitution_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeqSubstitution.Click
        Try
            CsdsMisc2X.TextSearchOrReplace(CSDS1.DatabaseType.Sequence, True)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '--- Parse

    Private Sub mnuParseParseString_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuParseParseString.Click
        Try
            ' Unlike the import window, this test also uses the shared Csds2X.ParseStrLoadedFlag.
            ' A new frmParseStr is made when that flag is off, or when the form is missing or
            ' disposed.
            If Not Csds2X.ParseStrLoadedFlag OrElse Csds2X.FormParseStr Is Nothing OrElse Csds2X.FormParseStr.IsDisposed Then Csds2X.FormParseStr = New frmParseStr
            ' The shared flag is passed exactly as it is; this handler does not change it, even
            ' after it has created a new form.
            FormSizeX.FormEnsureVisible(Csds2X.ParseStrLoadedFlag, Csds2X.FormParseStr)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuParseDatabaseEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuParseDatabaseEdit.Click
        Try
            Dim ModifiedFlag As Boolean
            PARSEDDBX.ParseDatabaseEdit(ModifiedFlag)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuParseDatabaseDumpShort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuParseDatabaseDumpShort.Click
        Try
            ' The short and long dump items differ only in this value, 0S here and 1S in
            ' mnuParseDatabaseDumpLong_Click.
            PARSEDDBX.ParseDatabaseDump(Me, 0S)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuParseDatabaseDumpLong_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuParseDatabaseDumpLong.Click
        Try
            PARSEDDBX.ParseDatabaseDump(Me, 1S)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuParseOneSqdbRec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuParseOneSqdbRec.Click
        Try
            PARSESINX.ParseSqdbRecord()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuParseOneSeqRec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuParseOneSeqRec.Click
        Try
            PARSESINX.ParseSequence()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ' Several sequences: one database, all databases, the print list or those used on a date.
    Private Sub mnuParseSeq_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuParseSeq.Click
        Try
            ' The four parse handlers call the same routine and differ only in the EnumParseAll
            ' value they pass.
            PALLSEQX.ParseAllSequences(PALLSEQX.EnumParseAll.ONE_DATABASE)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuParseSeqAllDb_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuParseSeqAllDb.Click
        ' ALL_DATABASES in place of ONE_DATABASE; the rest of the call is the same as in
        ' mnuParseSeq_Click.
        Try
            PALLSEQX.ParseAllSequences(PALLSEQX.EnumParseAll.ALL_DATABASES)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuParseSeqPrintList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuParseSeqPrintList.Click
        Try
            PALLSEQX.ParseAllSequences(PALLSEQX.EnumParseAll.PRINT_LIST)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuParseSeqDate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuParseSeqDate.Click
        Try
            PALLSEQX.ParseAllSequences(PALLSEQX.EnumParseAll.DATE_USED)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuPermute_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPermute.Click
        Try
            PERMUTEX.PermuteMain()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    '--- Specialty: a new square of each kind (no database or index given) in frmSpecialtySquares

    Private Sub mnuSpecialty_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
            Handles mnuSpecialtyProgressive.Click, mnuSpecialtyKaleidoscope.Click, mnuSpecialtyKaleidoscopeVic.Click, _
            mnuSpecialtyTandem.Click, mnuSpecialtyHex.Click, mnuSpecialtyTriangle.Click, mnuSpecialtyRectangle.Click, _
            mnuSpecialtyContraImproper.Click, mnuSpecialtyContraBecket.Click, mnuSpecialtySicilianCircle.Click, mnuSpecialtyExploding.Click
        ' One handler serves all eleven Specialty items. eventSender is compared by reference
        ' against each menu item to find the type of square.
        Try
            Dim SeqType As Integer
            If eventSender Is mnuSpecialtyProgressive Then
                SeqType = DatabaseCsdsX.SEQ_TYPE_PROGRESSIVE
            ElseIf eventSender Is mnuSpecialtyKaleidoscope Then
                ' The plain Kaleidoscope item maps to SEQ_TYPE_KALEIDOSCOPE_ROTH and the Vic item
                ' to SEQ_TYPE_KALEIDOSCOPE_VIC, so the two items give different types.
                SeqType = DatabaseCsdsX.SEQ_TYPE_KALEIDOSCOPE_ROTH
            ElseIf eventSender Is mnuSpecialtyKaleidoscopeVic Then
                SeqType = DatabaseCsdsX.SEQ_TYPE_KALEIDOSCOPE_VIC
            ElseIf eventSender Is mnuSpecialtyTandem Then
                SeqType = DatabaseCsdsX.SEQ_TYPE_TANDEM
            ElseIf eventSender Is mnuSpecialtyHex Then
                SeqType = DatabaseCsdsX.SEQ_TYPE_HEX
            ElseIf eventSender Is mnuSpecialtyTriangle Then
                SeqType = DatabaseCsdsX.SEQ_TYPE_TRIANGLE
            ElseIf eventSender Is mnuSpecialtyRectangle Then
                SeqType = DatabaseCsdsX.SEQ_TYPE_RECTANGLE
            ElseIf eventSender Is mnuSpecialtyContraImproper Then
                SeqType = DatabaseCsdsX.SEQ_TYPE_CONTRA_IMPROPER
            ElseIf eventSender Is mnuSpecialtyContraBecket Then
                SeqType = DatabaseCsdsX.SEQ_TYPE_CONTRA_BECKET
            ElseIf eventSender Is mnuSpecialtySicilianCircle Then
                SeqType = DatabaseCsdsX.SEQ_TYPE_SICILIAN_CIRCLE
            Else
                ' Else catches mnuSpecialtyExploding, the only item left in the Handles list. An
                ' item added to Handles without its own branch would also get SEQ_TYPE_EXPLODING.
                SeqType = DatabaseCsdsX.SEQ_TYPE_EXPLODING
            End If
            Dim SeqDbName As String = String.Empty
            Dim SeqIndex As Integer = -1
            ' SpecialtySquare receives the type chosen above; for example, a click on
            ' mnuSpecialtyHex passes SEQ_TYPE_HEX with the empty name and index -1.
            SpecialtySquaresX.SpecialtySquare(SeqType, SeqDbName, SeqIndex)
        Catch ex As Exception
            ' Errors from building the square are shown here like those of every other menu item,
            ' and the main window stays open.
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Class
