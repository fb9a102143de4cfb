Imports System.Windows.Forms
Imports csds2

' Sequence database jobs run from frmMain's Sequence menu (or the routine it calls) on a new data
' folder, their windows answered: view a database's sequences in a grid, the databases'
' properties grid, rename and copy, find several sequences (one database or all), call
' frequency count, move sequences (to another database, within one, all, out-of-range),
' proofread (print list, a range of a database, all databases).
Public Class SequenceJobsTests
    Inherits JobTestBase

    ''' <summary>
    ''' The base is given the name seqjobs.
    ''' </summary>
    Public Sub New()
        MyBase.New("seqjobs")
        ' Settings the program's start makes.
        If String.IsNullOrEmpty(CSDS1.DateFormatGrid) Then CSDS1.DateFormatGrid = "MM/dd/yyyy"
    End Sub

    ''' <summary>
    ''' A new dates database for each job; the history is made only when absent.
    ''' </summary>
    Protected Overrides Sub OpenDatabases()
        MyBase.OpenDatabases()
        Csds2X.DatesDatabase = New clsDatesDatabase
        If Csds2X.SeqHistory Is Nothing Then Csds2X.SeqHistory = New clsHistory
    End Sub

    ' The parse database is a file number of this thread: the next job opens its own.
    Protected Overrides Sub CloseDatabases()
        ' The base's CloseDatabases is not called here; only the parse database is closed.
        PARSROUTX.ParseDatabaseClose()
    End Sub

    ' Sequence database Name holding one sequence a text (each in the print list); QTEST is the
    ' default database.
    Private Shared Sub MakeSeqDatabase(ByVal Name As String, ByVal ParamArray Texts() As String)
        ' DefaultSeqDatabaseName is set after each database, so QTEST is the default even when
        ' QTEST2 is made later.
        OpenSeqLists()
        AddSeqDatabase(Name, Texts)
        CSDS1.DefaultSeqDatabaseName = "QTEST"
    End Sub

    ''' <summary>
    ''' Reads the record at Index, with the error code not checked; a sequence left empty gives "".
    ''' </summary>
    Private Shared Function SeqText(ByVal Name As String, ByVal Index As Integer) As String
        Dim Ier As SeqIoRoutX.EnumSeqIoError
        Return SeqRecordRoutX.SeqRecordToSeqText(SeqIoRoutX.SeqDbDataRecGet(Name, Index, 1, Ier))
    End Function

    ' Presses the button Text of the program's question.
    Private Shared Function AnswerButton(ByVal F As Form, ByVal Text As String) As Boolean
        ' Only a visible frmMyMsgBox2 is answered. Text must match exactly, mnemonic included, as
        ' in "&Yes".
        If F.Name <> "frmMyMsgBox2" OrElse Not F.Visible Then Return False
        Dim B As Button = AllControls(F).OfType(Of Button).FirstOrDefault(Function(X) X.Text = Text AndAlso X.Visible)
        If B Is Nothing Then Return False
        ' Queued with BeginInvoke, so the click runs after the caller's tick returns rather than
        ' inside it.
        F.BeginInvoke(New Action(Sub() B.PerformClick()))
        Return True
    End Function

    ' The calls swing thru (1121) and allemande left (1429) in the list and parse databases, and
    ' (WithSnapshots) the snapshots that take the squared set to lines of perm 134545743 and back.
    Private Sub MakeCalls(ByVal WithSnapshots As Boolean, Optional ByVal AllemandeLevel As String = "MS")
        ' The Short handles pair each list call with its parse entry. The out-of-range test passes
        ' "PL" so that allemande left is above a database kept at MS.
        AddListCalls(Tuple.Create(1121S, "Swing Thru", "MS"), Tuple.Create(1429S, "Allemande Left", AllemandeLevel))
        PARSROUTX.ParseDatabaseOpen(0S)
        AddParseCalls(Tuple.Create(1121S, "Swing Thru"), Tuple.Create(1429S, "Allemande Left"))
        If Not WithSnapshots Then Exit Sub
        ' The snapshot database is opened on a new empty file, and WriteSnapshots fills it.
        IO.File.WriteAllBytes(IO.Path.Combine(Folder, "SQPROOF.DB"), New Byte() {})
        SnapDbRout.SnapDatabaseOpen()
        WriteSnapshots()
    End Sub

    ' The values of column Field of an XtraGrid, row by row.
    Private Shared Function GridColumn(ByVal Gv As DevExpress.XtraGrid.Views.Grid.GridView, ByVal Field As String) As List(Of String)
        ' One string per grid row, from row 0 to RowCount - 1, in the view's order.
        Return Enumerable.Range(0, Gv.RowCount).Select(Function(I) CStr(Gv.GetRowCellValue(I, Field))).ToList()
    End Function

    ''' <summary>
    ''' Grid ids carry a six-digit index, as in "QTEST-000001", and a sequence's lines are joined
    ''' with " .. " in the text column.
    ''' </summary>
    <Fact> Public Sub TheSequencesOfADatabaseAreListedInTheGrid()
        Dim Ids As List(Of String) = Nothing, Texts As List(Of String) = Nothing
        RunJob(Sub()
                   MakeSeqDatabase("QTEST", "Heads square thru 4" & vbCrLf & "Swing thru", "Sides pass the ocean")
                   csds2.My.MyProject.Forms.frmMain.mnuSeqViewAllSeqsInDatabase.PerformClick()
               End Sub,
               Function(F)
                   Dim G As frmSeqGridList = TryCast(F, frmSeqGridList)
                   If G Is Nothing Then Return AnswerSeqDbSelect(F)
                   If G.Visible AndAlso G.GridView1.RowCount > 0 Then
                       Ids = GridColumn(G.GridView1, "Sequence") : Texts = GridColumn(G.GridView1, "SeqText")
                       G.Close()
                   End If
                   Return True
               End Function)
        Assert.Equal(New String() {"QTEST-000001", "QTEST-000002"}, Ids.ToArray)
        Assert.Equal(New String() {"Heads square thru 4 .. Swing thru", "Sides pass the ocean"}, Texts.ToArray)
    End Sub

    ''' <summary>
    ''' Stages: 0 reads row 0 and opens Properties; 1 edits the description and presses OK; 2 waits
    ''' for the properties form to be gone, reads the row again and closes the grid.
    ''' </summary>
    <Fact> Public Sub ADatabaseDescriptionEditedInThePropertiesGridIsSaved()
        Dim Stage As Integer = 0
        Dim Before As String = "", After As String = ""
        RunJob(Sub()
                   MakeSeqDatabase("QTEST", "Heads square thru 4")
                   csds2.My.MyProject.Forms.frmMain.mnuSeqAllDatabases.PerformClick()
               End Sub,
               Function(F)
                   Dim P As frmSeqDbProperties = TryCast(F, frmSeqDbProperties)
                   If P IsNot Nothing Then
                       If P.Visible AndAlso Stage = 1 Then
                           Stage = 2
                           P.BeginInvoke(New Action(Sub()
                                                        P.txtDescription.Text = "Edited here"
                                                        P.cmdOK.PerformClick()
                                                    End Sub))
                       End If
                       Return True
                   End If
                   Dim G As frmSeqDatabaseGrid = TryCast(F, frmSeqDatabaseGrid)
                   If G Is Nothing Then Return False
                   ' A grid not yet shown or still empty is left alone and kept.
                   If Not G.Visible OrElse G.GridView1.Rows.Count = 0 Then Return True
                   If Stage = 0 Then
                       Stage = 1
                       ' Cells 0, 1 and 4 of row 0, joined with "|": "QTEST|Test sequences|1".
                       Before = String.Join("|", {0, 1, 4}.Select(Function(I) CStr(G.GridView1.Rows(0).Cells(I).Value)))
                       G.BeginInvoke(New Action(Sub() G.cmdProperties.PerformClick()))
                   ElseIf Stage = 2 AndAlso Not Application.OpenForms.OfType(Of frmSeqDbProperties).Any Then
                       Stage = 3
                       After = CStr(G.GridView1.Rows(0).Cells(1).Value)
                       G.Close()
                   End If
                   Return True
               End Function)
        Assert.Equal("QTEST|Test sequences|1", Before)
        Assert.Equal("Edited here", After)
        Dim Ier As SeqIoRoutX.EnumSeqIoError
        ' The stored description is compared trimmed.
        Assert.Equal("Edited here", Csds2X.SeqDatabaseList.FirstRecGet("QTEST", Ier).Description.Trim)
    End Sub

    ' With the preview closed, Show properties takes the row chosen last (QTEST-3).
    <Fact> Public Sub SequencesHoldingATextAreFound()
        Dim Header As String = "", Summary As String = ""
        Dim Stage As Integer = 0
        RunJob(Sub()
                   ' The search "swing thru" matches sequences 1 and 3; sequence 3's "SWING THRU"
                   ' differs only in case.
                   MakeSeqDatabase("QTEST", "Heads square thru 4" & vbCrLf & "Swing thru", "Sides pass the ocean", "Heads pass thru" & vbCrLf & "SWING THRU")
                   csds2.My.MyProject.Forms.frmMain.mnuSeqFindGeneral.PerformClick()
               End Sub,
               Function(F)
                   Dim S As frmSeqSelectOneOrAll = TryCast(F, frmSeqSelectOneOrAll)
                   If S IsNot Nothing Then
                       ' While ReturnValue is not Ok, the form is taken as not yet answered.
                       ' Single throws unless exactly one control matches.
                       If S.Visible AndAlso S.ReturnValue <> MsgBoxResult.Ok Then
                           S.BeginInvoke(New Action(Sub()
                                                        S.panelFind.Controls.OfType(Of CheckBox).Single(Function(C) C.Text = "Text").Checked = True
                                                        S.panelFind.Controls.OfType(Of TextBox).Single().Text = "swing thru"
                                                        S.cmdOK.PerformClick()
                                                    End Sub))
                       End If
                       Return True
                   End If
                   Dim R As frmSeqFindGeneralResults = TryCast(F, frmSeqFindGeneralResults)
                   If R Is Nothing Then Return False
                   If Not R.Visible OrElse R.GridView1.RowCount = 0 Then Return True
                   If Stage = 0 Then
                       Stage = 1
                       ' Read before the preview is closed and another row chosen.
                       Header = R.SummaryHeader : Summary = R.Summary
                       R.cmdPreviewClose.PerformClick()
                       XtraGridRout1X.XtraGridSelectByUniqueId(R.GridControl1, 2)
                   ElseIf Stage = 1 AndAlso Not R.TimerAfterNavigate.Enabled Then
                       ' The grid has taken row 2.
                       Stage = 2
                       R.BeginInvoke(New Action(Sub() R.mnuShowProperties.PerformClick()))
                   ElseIf Stage = 2 AndAlso Shown.Count > 0 AndAlso Not Application.OpenForms.OfType(Of frmMyMsgBox2).Any Then
                       Stage = 3
                       R.cmdPreviewOpen.PerformClick()
                       R.Close()
                   End If
                   Return True
               End Function)
        Assert.Equal("2 out of 3 sequences match search criteria.", Header)
        ' Found sequences are given as ranges by database.
        Assert.Contains("QTEST" & vbLf & "   1,3", Summary.Replace(vbCr, ""))
        ' The properties message is expected to name QTEST-3.
        Assert.Contains("Sequence QTEST-3" & vbCr, Shown.Single)
    End Sub

    <Fact> Public Sub TheCallsOfADatabaseAreCounted()
        Dim Calls As List(Of String) = Nothing, Counts As List(Of String) = Nothing
        RunJob(Sub()
                   MakeCalls(False)
                   ' Swing thru is in both sequences and allemande left only in the first. The
                   ' grid shows the list database's text, "Swing Thru".
                   MakeSeqDatabase("QTEST", "Swing thru" & vbCrLf & "Allemande left", "Swing thru")
                   csds2.My.MyProject.Forms.frmMain.mnuSeqFreqCount.PerformClick()
               End Sub,
               Function(F)
                   Dim C As frmFreqCount = TryCast(F, frmFreqCount)
                   If C Is Nothing Then Return AnswerSeqDbSelect(F)
                   If C.Visible AndAlso C.GridView1.RowCount > 0 Then
                       Calls = GridColumn(C.GridView1, "Call") : Counts = GridColumn(C.GridView1, "Count")
                       C.Close()
                   End If
                   Return True
               End Function)
        ' Sorted pairs, so the grid's row order does not matter.
        Dim Found = Calls.Zip(Counts, Function(A, B) A & "=" & B).OrderBy(Function(S) S).ToArray
        Assert.Equal(New String() {"Allemande Left=1", "Swing Thru=2"}, Found)
    End Sub

    <Fact> Public Sub ASequenceIsMovedToTheEndOfAnotherDatabase()
        Dim Stage As Integer = 0
        RunJob(Sub()
                   ' QTEST2 is made first with one sequence, so the moved sequence lands at
                   ' QTEST2-2.
                   MakeSeqDatabase("QTEST2", "Sides pass the ocean")
                   MakeSeqDatabase("QTEST", "Heads square thru 4", "Swing thru")
                   Csds2X.SeqPrintList.AddItem("QTEST", 1, 0)
                   csds2.My.MyProject.Forms.frmMain.mnuSeqMoveBetween.PerformClick()
               End Sub,
               Function(F)
                   ' Questions are answered "Move It"; any other form except the move dialog is
                   ' returned False.
                   If AnswerButton(F, "Move It") Then Return True
                   Dim M As frmSeqMoveBetween = TryCast(F, frmSeqMoveBetween)
                   If M Is Nothing Then Return False
                   ' Move is enabled once the source sequence is shown.
                   If Not M.Visible Then Return True
                   If Stage = 0 AndAlso M.cmdMoveIt.Enabled Then
                       Stage = 1
                       M.BeginInvoke(New Action(Sub()
                                                    ' FindString matches a prefix regardless of case.
                                                    ' The trailing space in "QTEST " keeps it from
                                                    ' taking "QTEST2".
                                                    M.comboDatabaseSource.SelectedIndex = M.comboDatabaseSource.FindString("QTEST ")
                                                    M.comboDatabaseDest.SelectedIndex = M.comboDatabaseDest.FindString("QTEST2")
                                                    M.UpDownSourceIndex.Value = 1
                                                    M.optMoveToEnd.Checked = True
                                                    M.cmdMoveIt.PerformClick()
                                                End Sub))
                   ElseIf Shown.Count > 0 Then
                       M.Close()
                   End If
                   Return True
               End Function)
        Assert.Contains("Sequence QTEST-1 moved to QTEST2-2.", Shown(0))
        Assert.Contains("Print list updated.", Shown(0))
        Assert.Equal("Heads square thru 4", SeqText("QTEST2", 2))
        ' The moved sequence's old place is left empty rather than filled by the next one.
        Assert.Equal("", SeqText("QTEST", 1))
        Assert.True(Csds2X.SeqPrintList.ItemIsInList("QTEST2", 2))
        Assert.False(Csds2X.SeqPrintList.ItemIsInList("QTEST", 1))
    End Sub

    ''' <summary>
    ''' Moving 1 to 3 shifts the others up: old 2 becomes 1, old 3 becomes 2, old 1 becomes 3.
    ''' </summary>
    <Fact> Public Sub ASequenceMovedWithinADatabaseShiftsTheOthersAndKeepsItsPrintListPlace()
        Dim Stage As Integer = 0
        Dim Listed As Boolean() = Nothing
        RunJob(Sub()
                   MakeSeqDatabase("QTEST", "Heads square thru 4", "Sides pass the ocean", "Swing thru")
                   ' Leaves sequences 1 and 2 in the print list.
                   Csds2X.SeqPrintList.RemoveItem("QTEST", 3, 0)
                   csds2.My.MyProject.Forms.frmMain.mnuSeqMoveWithinViaDialogBox.PerformClick()
                   ' Read after PerformClick returns, that is after the modal move job has ended.
                   Listed = Enumerable.Range(1, 3).Select(Function(I) Csds2X.SeqPrintList.ItemIsInList("QTEST", I)).ToArray
               End Sub,
               Function(F)
                   If AnswerButton(F, "Move It") Then Return True
                   Dim M As frmSeqMoveWithin = TryCast(F, frmSeqMoveWithin)
                   If M Is Nothing Then Return False
                   If Not M.Visible Then Return True
                   If Stage = 0 Then
                       Stage = 1
                       ' Set directly; the next passes wait for cmdMoveIt to become enabled.
                       M.UpDownSourceIndex.Value = 1
                       M.UpDownDestIndex.Value = 3
                   ElseIf Stage = 1 AndAlso M.cmdMoveIt.Enabled Then
                       ' Move is enabled once both sequences are shown.
                       Stage = 2
                       M.BeginInvoke(New Action(Sub() M.cmdMoveIt.PerformClick()))
                   ElseIf Stage = 2 AndAlso Shown.Count > 0 Then
                       M.Close()
                   End If
                   Return True
               End Function)
        Assert.Contains("Sequence QTEST-1 moved to 3.", Shown(0))
        Assert.Equal(New String() {"Sides pass the ocean", "Swing thru", "Heads square thru 4"}, Enumerable.Range(1, 3).Select(Function(I) SeqText("QTEST", I)).ToArray)
        ' The print list held the first two: it holds them at their new places.
        Assert.Equal(New Boolean() {True, False, True}, Listed)
    End Sub

    <Fact> Public Sub AllSequencesWithTextAreMovedToTheEndOfAnotherDatabase()
        RunJob(Sub()
                   MakeSeqDatabase("QTEST2", "Sides pass the ocean")
                   ' The empty second sequence is not moved, so only 2 are moved and they become
                   ' QTEST2-2 and QTEST2-3.
                   MakeSeqDatabase("QTEST", "Heads square thru 4", "", "Swing thru")
                   csds2.My.MyProject.Forms.frmMain.mnuSeqMoveAll.PerformClick()
               End Sub,
               Function(F)
                   If AnswerButton(F, "&Yes") Then Return True
                   Dim M As frmSeqMoveAll = TryCast(F, frmSeqMoveAll)
                   If M Is Nothing Then Return False
                   ' The source uses "QTEST " with a space, so the prefix match does not take
                   ' QTEST2.
                   If M.Visible Then M.BeginInvoke(New Action(Sub()
                                                                  M.comboDatabaseSource.SelectedIndex = M.comboDatabaseSource.FindString("QTEST ")
                                                                  M.comboDatabaseDest.SelectedIndex = M.comboDatabaseDest.FindString("QTEST2")
                                                                  M.cmdOK.PerformClick()
                                                              End Sub))
                   Return True
               End Function)
        Assert.Contains("2 sequences moved from QTEST to QTEST2.", Shown(0))
        Assert.Equal(New String() {"Sides pass the ocean", "Heads square thru 4", "Swing thru"}, Enumerable.Range(1, 3).Select(Function(I) SeqText("QTEST2", I)).ToArray)
        Dim Ier As SeqIoRoutX.EnumSeqIoError
        ' QTEST is left with no sequences.
        Assert.Equal(0, SeqRout3X.SeqFirstRecGetNSeq(Csds2X.SeqDatabaseList.FirstRecGet("QTEST", Ier)))
    End Sub

    <Fact> Public Sub TheSequencesOfThePrintListAreProofread()
        Dim Ier As SeqIoRoutX.EnumSeqIoError
        Dim Flag As Short
        Dim Closed = RunJob(Sub()
                                MakeCalls(True)
                                MakeSeqDatabase("QTEST", "Swing thru" & vbCrLf & "Allemande left")
                                ' A precondition: MakeSeqDatabase put the sequence in the print
                                ' list.
                                Assert.True(Csds2X.SeqPrintList.ItemIsInList("QTEST", 1))
                                csds2.My.MyProject.Forms.frmMain.mnuProofPrintList.PerformClick()
                                ' Read after the menu job ends; the proofread bit is tested with
                                ' And on FlagMask.
                                Flag = SeqIoRoutX.SeqDbDataRecGet("QTEST", 1, 1, Ier).FlagMask
                                SnapDbRout.SnapDatabaseClose()
                            End Sub,
                            Function(F)
                                Dim P As frmProofReductionType = TryCast(F, frmProofReductionType)
                                If P Is Nothing Then Return False
                                ' The proofread options are accepted as offered. Every other form
                                ' is returned False.
                                If P.Visible Then P.BeginInvoke(New Action(Sub() P.cmdOK.PerformClick()))
                                Return True
                            End Function)
        ' The returned list is expected to hold only the result message window.
        Assert.Equal(New String() {"frmMyMsgBox"}, Closed.ToArray)
        Assert.Contains("1 processed, 1 good, 0 bad.", Shown(0))
        Assert.NotEqual(0, Flag And DatabaseCsdsX.SEQ_PROOFREAD_BIT)
    End Sub

    <Fact> Public Sub ProofreadingAllDatabasesLeavesOutAnIgnoredDatabase()
        Dim Closed = RunJob(Sub()
                                MakeCalls(True)
                                MakeSeqDatabase("QTEST2", "Swing thru")
                                MakeSeqDatabase("QTEST", "Swing thru" & vbCrLf & "Allemande left")
                                Dim Ier As SeqIoRoutX.EnumSeqIoError
                                ' QTEST2's first record gets the ignore flag. SeqDatabaseList is
                                ' refreshed so the list sees the change before the menu job runs.
                                Dim F As SeqFirstRecord = SeqIoRoutX.SeqDbFirstRecGet("QTEST2", 0, Ier)
                                F.IgnoreThisDbFlag = True
                                SeqIoRoutX.SeqDbFirstRecPut("QTEST2", F)
                                Csds2X.SeqDatabaseList.Refresh()
                                csds2.My.MyProject.Forms.frmMain.mnuProofAllSeqDb.PerformClick()
                                SnapDbRout.SnapDatabaseClose()
                            End Sub,
                            Function(F) False)
        Assert.Equal(New String() {"frmMyMsgBox"}, Closed.ToArray)
        Assert.Contains("1 processed, 1 good, 0 bad.", Shown(0))
        ' Only QTEST's one sequence is counted, and the result text does not name QTEST2.
        Assert.DoesNotContain("QTEST2", Shown(0))
    End Sub

    <Fact> Public Sub ADatabaseRenamedTakesItsPrintListEntriesAndATakenNameIsRefused()
        ' One name per frmEditText. The first, QTEST2, is already taken; the second, QNEW, is
        ' free.
        Dim Typed As New Queue(Of String)({"QTEST2", "QNEW"})
        Dim Renamed(1) As Boolean
        RunJob(Sub()
                   MakeSeqDatabase("QTEST2")
                   MakeSeqDatabase("QTEST", "Heads square thru 4")
                   For I As Integer = 0 To 1
                       Dim NewName As String = String.Empty
                       ' Each call renames QTEST. The first is refused, so the second still finds
                       ' QTEST.
                       SeqDbRoutX.SeqDatabaseRename("QTEST", Renamed(I), NewName)
                   Next
               End Sub,
               Function(F)
                   Dim E As frmEditText = TryCast(F, frmEditText)
                   If E Is Nothing Then Return False
                   ' With the queue empty, no further text is typed.
                   If E.Visible AndAlso Typed.Count > 0 Then
                       Dim Name As String = Typed.Dequeue()
                       E.BeginInvoke(New Action(Sub()
                                                    E.Text1.Text = Name
                                                    E.cmdOK.PerformClick()
                                                End Sub))
                   End If
                   Return True
               End Function)
        Assert.Equal(New Boolean() {False, True}, Renamed)
        Assert.Contains("Sequence database QTEST2 already exists.", Shown(0))
        Assert.False(SeqDbRoutX.SeqDatabaseExists("QTEST"))
        Assert.Equal("Heads square thru 4", SeqText("QNEW", 1))
        Assert.True(Csds2X.SeqPrintList.ItemIsInList("QNEW", 1))
        Assert.False(Csds2X.SeqPrintList.ItemIsInList("QTEST", 1))
    End Sub

    <Fact> Public Sub ASequenceAboveTheDatabaseLevelIsListedAndMovedToAnotherDatabase()
        Dim Stage As Integer = 0
        Dim Ids As List(Of String) = Nothing, After As List(Of String) = Nothing
        RunJob(Sub()
                   ' Allemande left at PL, with QTEST's maximum level set to MS below, makes only
                   ' sequence 2 out of range.
                   MakeCalls(True, "PL")
                   MakeSeqDatabase("QTEST2")
                   MakeSeqDatabase("QTEST", "Swing thru", "Swing thru" & vbCrLf & "Allemande left")
                   Dim Ier As SeqIoRoutX.EnumSeqIoError
                   Dim F As SeqFirstRecord = SeqIoRoutX.SeqDbFirstRecGet("QTEST", 0, Ier)
                   F.MaxLevel = LEVROUTX.LevelLeftJustify("MS")
                   SeqIoRoutX.SeqDbFirstRecPut("QTEST", F)
                   Csds2X.SeqDatabaseList.Refresh()
                   ' Parsed, as the parse job (PALLSEQX) leaves them.
                   For I As Integer = 1 To 2
                       ' Each sequence is parsed before the listing, which then finds the
                       ' out-of-range one.
                       PINDSEQX.ParseIndivSeq("QTEST", I, False, {0S}, "", Ier, 0)
                   Next
                   SnapDbRout.SnapDatabaseClose()
                   csds2.My.MyProject.Forms.frmMain.OutofrangeSequencseFromOneDatabaseToAnotherToolStripMenuItem.PerformClick()
               End Sub,
               Function(F)
                   If AnswerButton(F, "Move It") Then Return True
                   Dim M As frmSeqMoveBetween = TryCast(F, frmSeqMoveBetween)
                   If M IsNot Nothing Then
                       If Stage = 1 AndAlso M.Visible AndAlso M.cmdMoveIt.Enabled Then
                           Stage = 2
                           M.BeginInvoke(New Action(Sub()
                                                        ' The source is not set here; the move dialog opens
                                                        ' on the row the grid chose.
                                                        M.comboDatabaseDest.SelectedIndex = M.comboDatabaseDest.FindString("QTEST2")
                                                        M.optMoveToEnd.Checked = True
                                                        M.cmdMoveIt.PerformClick()
                                                    End Sub))
                       End If
                       Return True
                   End If
                   Dim G As frmSeqGridList = TryCast(F, frmSeqGridList)
                   If G Is Nothing Then Return AnswerSeqDbSelect(F)
                   If Not G.Visible OrElse G.GridView1.RowCount = 0 Then Return True
                   If Stage = 0 Then
                       Stage = 1
                       Ids = GridColumn(G.GridView1, "Sequence")
                       G.BeginInvoke(New Action(Sub() G.mnuMove.PerformClick()))
                   ElseIf Stage = 2 AndAlso Not Application.OpenForms.OfType(Of frmSeqMoveBetween).Any Then
                       After = GridColumn(G.GridView1, "Sequence")
                       G.Close()
                   End If
                   Return True
               End Function)
        Assert.Equal(New String() {"QTEST-000002"}, Ids.ToArray)
        ' The grid follows the sequence to its new place.
        Assert.Equal(New String() {"QTEST2-000001"}, After.ToArray)
        Assert.Equal("Swing thru" & vbCrLf & "Allemande left", SeqText("QTEST2", 1))
    End Sub

    <Fact> Public Sub OnlyTheRangeOfADatabaseGivenIsProofread()
        Dim Asked As Boolean
        Dim Closed = RunJob(Sub()
                                MakeCalls(True)
                                ' Sequences 1 and 4 hold Flutter wheel, which MakeCalls does not
                                ' add. The range "2-3" keeps them out, giving 2 processed and 2
                                ' good.
                                MakeSeqDatabase("QTEST", "Flutter wheel", "Swing thru" & vbCrLf & "Allemande left", "Swing thru" & vbCrLf & "Allemande left", "Flutter wheel")
                                csds2.My.MyProject.Forms.frmMain.mnuProofSeq.PerformClick()
                                SnapDbRout.SnapDatabaseClose()
                            End Sub,
                            Function(F)
                                Dim P As frmProofReductionType = TryCast(F, frmProofReductionType)
                                If P Is Nothing Then Return False
                                ' Asked makes the options be filled in only once.
                                If P.Visible AndAlso Not Asked Then Asked = True : P.BeginInvoke(New Action(Sub()
                                                                               P.comboDatabaseName.SelectedIndex = P.comboDatabaseName.FindString("QTEST")
                                                                               P.txtRangeStr.Text = "2-3"
                                                                               P.cmdOK.PerformClick()
                                                                           End Sub))
                                Return True
                            End Function)
        Assert.Equal(New String() {"frmMyMsgBox"}, Closed.ToArray)
        Assert.Contains("2 processed, 2 good, 0 bad.", Shown(0))
    End Sub

    <Fact> Public Sub ATextIsFoundInEveryDatabaseFromTheOneChosen()
        Dim Header As String = "", Summary As String = ""
        RunJob(Sub()
                   MakeSeqDatabase("QTEST2", "Sides pass the ocean", "Heads swing thru")
                   MakeSeqDatabase("QTEST", "Heads square thru 4" & vbCrLf & "Swing thru", "Sides pass the ocean")
                   csds2.My.MyProject.Forms.frmMain.mnuSeqFindGeneral.PerformClick()
               End Sub,
               Function(F)
                   Dim S As frmSeqSelectOneOrAll = TryCast(F, frmSeqSelectOneOrAll)
                   If S IsNot Nothing Then
                       If S.Visible AndAlso S.ReturnValue <> MsgBoxResult.Ok Then
                           S.BeginInvoke(New Action(Sub()
                                                        ' All databases is checked, along with the text
                                                        ' search.
                                                        S.chkAllDatabases.Checked = True
                                                        S.panelFind.Controls.OfType(Of CheckBox).Single(Function(C) C.Text = "Text").Checked = True
                                                        S.panelFind.Controls.OfType(Of TextBox).Single().Text = "swing thru"
                                                        S.cmdOK.PerformClick()
                                                    End Sub))
                       End If
                       Return True
                   End If
                   Dim R As frmSeqFindGeneralResults = TryCast(F, frmSeqFindGeneralResults)
                   If R Is Nothing Then Return False
                   If R.Visible Then Header = R.SummaryHeader : Summary = R.Summary : R.Close()
                   Return True
               End Function)
        Assert.Equal("2 out of 4 sequences match search criteria.", Header)
        ' The vbLf after "1" makes QTEST's entry just 1, not a range beginning with 1.
        Assert.Contains("QTEST" & vbLf & "   1" & vbLf, Summary.Replace(vbCr, ""))
        Assert.Contains("QTEST2" & vbLf & "   2", Summary.Replace(vbCr, ""))
    End Sub

    <Fact> Public Sub ADatabaseIsCopiedAndTheCopyBecomesTheDefault()
        Dim Asked As Boolean
        Dim Copied As Boolean
        Dim Dest As String = String.Empty
        RunJob(Sub()
                   MakeSeqDatabase("QTEST", "Heads square thru 4")
                   ' Dest and Copied are set by the call; the options dialog is driven from the
                   ' handler below.
                   SeqDbRoutX.SeqDatabaseCopy("QTEST", Dest, Copied)
               End Sub,
               Function(F)
                   Dim C As frmSeqDatabaseCopyOptions = TryCast(F, frmSeqDatabaseCopyOptions)
                   If C Is Nothing Then Return False
                   ' Once loaded: the source database chosen.
                   If C.Visible AndAlso C.ComboBoxSource.Text = "QTEST" AndAlso Not Asked Then Asked = True : C.BeginInvoke(New Action(Sub()
                                                                  C.txtDestination.Text = "QCOPY"
                                                                  C.cmdOK.PerformClick()
                                                              End Sub))
                   Return True
               End Function)
        Assert.True(Copied)
        Assert.Contains("Database  QTEST  copied to  ", Shown(0))
        ' The database names by index 1 to NDatabase, expected as QCOPY then QTEST.
        Assert.Equal(New String() {"QCOPY", "QTEST"}, Enumerable.Range(1, Csds2X.SeqDatabaseList.NDatabase).Select(Function(I) Csds2X.SeqDatabaseList.DatabaseNameFromIndex(I)).ToArray)
        Assert.Equal("Heads square thru 4", SeqText("QCOPY", 1))
        Assert.Equal("QCOPY", CSDS1.DefaultSeqDatabaseName)
    End Sub


    <Fact> Public Sub OnlyASequenceThatDoesNotParseIsFoundNotParsed()
        Dim Header As String = "", Summary As String = ""
        RunJob(Sub()
                   MakeCalls(True)
                   ' Flutter wheel is in neither database MakeCalls fills, so sequence 2 cannot
                   ' parse.
                   MakeSeqDatabase("QTEST", "Swing thru" & vbCrLf & "Allemande left", "Flutter wheel")
                   csds2.My.MyProject.Forms.frmMain.mnuSeqFindGeneral.PerformClick()
                   SnapDbRout.SnapDatabaseClose()
               End Sub,
               Function(F)
                   Dim S As frmSeqSelectOneOrAll = TryCast(F, frmSeqSelectOneOrAll)
                   If S IsNot Nothing Then
                       If S.Visible AndAlso S.ReturnValue <> MsgBoxResult.Ok Then
                           S.BeginInvoke(New Action(Sub()
                                                        S.panelFind.Controls.OfType(Of CheckBox).Single(Function(C) C.Text = "Not parsed").Checked = True
                                                        S.cmdOK.PerformClick()
                                                    End Sub))
                       End If
                       Return True
                   End If
                   Dim R As frmSeqFindGeneralResults = TryCast(F, frmSeqFindGeneralResults)
                   If R Is Nothing Then Return False
                   If R.Visible Then Header = R.SummaryHeader : Summary = R.Summary : R.Close()
                   Return True
               End Function)
        ' A sequence not parsed yet is parsed first; only one that does not parse is listed.
        Assert.Equal("1 out of 2 sequences match search criteria.", Header)
        Assert.Contains("QTEST" & vbLf & "   2", Summary.Replace(vbCr, ""))
    End Sub

    ' Database > Copy in the sequence chooser: the description given to the copy in the
    ' properties it offers is the one the chooser then shows, also after Refresh Grid.
    <Fact> Public Sub TheChooserShowsTheDescriptionGivenToACopy()
        ' Stages: 0 chooser opens Database > Copy; 1 copy options get QCOPY; 2 properties get the
        ' description; 3 chooser shows QCOPY and Current is read; 4 refresh runs; 5 Refreshed is
        ' read.
        Dim Stage As Integer = 0
        Dim Current As String = "", Refreshed As String = ""
        RunJob(Sub()
                   MakeSeqDatabase("QTEST", "Heads square thru 4")
                   csds2.My.MyProject.Forms.frmMain.mnuSeqViewAllSeqsInDatabase.PerformClick()
               End Sub,
               Function(F)
                   If AnswerButton(F, "&Yes") Then Return True
                   Dim S As frmSeqSelectDb = TryCast(F, frmSeqSelectDb)
                   If S IsNot Nothing Then
                       If S.Visible AndAlso Stage = 0 Then Stage = 1 : S.BeginInvoke(New Action(Sub() S.mnuDatabaseCopy.PerformClick()))
                       ' Until the label names QCOPY, the chooser is only kept.
                       If Not S.Visible OrElse Stage < 3 OrElse Not S.lblCurrentDatabase.Text.StartsWith("QCOPY") Then Return True
                       If Stage = 3 Then
                           Current = S.lblCurrentDatabase.Text
                           Stage = 4 : S.BeginInvoke(New Action(Sub()
                                                                    S.mnuRefreshDatabaseList.PerformClick()
                                                                    ' Set inside the queued action after the refresh
                                                                    ' click returns, so Refreshed is read only after the
                                                                    ' refresh.
                                                                    Stage = 5
                                                                End Sub))
                           Return True
                       End If
                       If Stage < 5 Then Return True
                       Refreshed = S.lblCurrentDatabase.Text
                       ' Returned False once read; the chooser is left to RunJob.
                       Return False
                   End If
                   Dim C As frmSeqDatabaseCopyOptions = TryCast(F, frmSeqDatabaseCopyOptions)
                   If C IsNot Nothing Then
                       If C.Visible AndAlso Stage = 1 AndAlso C.ComboBoxSource.Text = "QTEST" Then Stage = 2 : C.BeginInvoke(New Action(Sub()
                                                                                                                          C.txtDestination.Text = "QCOPY"
                                                                                                                          C.cmdOK.PerformClick()
                                                                                                                      End Sub))
                       Return True
                   End If
                   Dim P As frmSeqDbProperties = TryCast(F, frmSeqDbProperties)
                   If P Is Nothing Then Return False
                   ' A non-empty description means the properties form has loaded its values
                   ' before they are replaced.
                   If P.Visible AndAlso Stage = 2 AndAlso P.txtDescription.Text <> "" Then Stage = 3 : P.BeginInvoke(New Action(Sub()
                                                                                                                      P.txtDescription.Text = "Copy of the test"
                                                                                                                      P.cmdOK.PerformClick()
                                                                                                                  End Sub))
                   Return True
               End Function)
        Assert.Equal("QCOPY  (Copy of the test)", Current)
        Assert.Equal(Current, Refreshed)
    End Sub

    ' Sequence | Move | Sequences within a database | via Grid: the sequence chosen in the
    ' grid is moved to another place in its database, and the grid shows the new order. With the
    ' preview closed, row 3 is chosen, then row 1 added as the focused row: asked which one, the
    ' move takes row 1 (the focused one), not row 3.
    <Fact> Public Sub ASequenceChosenInTheGridIsMovedWithinItsDatabase()
        ' Stages: 0 closes the preview and chooses row 3; 1 adds row 1 as the focused row and
        ' clicks Move; 2 reads the sequence to move; 3 clicks Move It; 4 closes on the message; 5
        ' reads the grid.
        Dim Stage As Integer = 0, ToMove As Integer = 0
        Dim Listed As List(Of String) = Nothing
        RunJob(Sub()
                   MakeSeqDatabase("QTEST", "Heads square thru 4", "Sides pass the ocean", "Swing thru")
                   csds2.My.MyProject.Forms.frmMain.mnuSeqMoveWithinViaGrid.PerformClick()
               End Sub,
               Function(F)
                   If AnswerButton(F, "Move It") Then Return True
                   ' The "Several items selected" question gets OK, and the form is kept whether
                   ' or not the button was found.
                   If F.Text = "Several items selected" Then AnswerButton(F, "OK") : Return True
                   If TypeOf F Is frmSeqSelectDb Then Return AnswerSeqDbSelect(F)
                   Dim G As frmSeqGridList = TryCast(F, frmSeqGridList)
                   If G IsNot Nothing Then
                       If Not G.Visible OrElse G.GridView1.RowCount = 0 Then Return True
                       If Stage = 0 Then
                           Stage = 1
                           G.cmdPreviewClose.PerformClick()
                           XtraGridRout1X.XtraGridSelectByUniqueId(G.GridControl1, 3)
                       ElseIf Stage = 1 AndAlso Not G.TimerAfterNavigate.Enabled Then
                           ' The grid has taken row 3.
                           Stage = 2
                           XtraGridRout1X.XtraGridSelectByUniqueId(G.GridControl1, 1, 0)
                           Dim B As ToolStripItem = G.Toolbar1.Items.Cast(Of ToolStripItem).Single(Function(I) I.ToolTipText = "Move to another place in the database" AndAlso I.Visible)
                           ' As a mouse click on the button: the toolbar's ItemClicked.
                           G.BeginInvoke(New Action(Sub() G.Toolbar1.GetType.GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(G.Toolbar1, {New ToolStripItemClickedEventArgs(B)})))
                       ElseIf Stage = 5 Then
                           Listed = GridColumn(G.GridView1, "SeqText")
                           G.cmdPreviewOpen.PerformClick()
                           Return False
                       End If
                       Return True
                   End If
                   Dim M As frmSeqMoveWithin = TryCast(F, frmSeqMoveWithin)
                   If M Is Nothing Then Return False
                   If Not M.Visible Then Return True
                   If Stage = 2 Then
                       Stage = 3 : ToMove = M.SeqIndexToMove
                       ' When a row other than 1 is offered, the dialog is closed without moving,
                       ' and the assert on ToMove reports it.
                       If ToMove <> 1 Then Stage = 5 : M.Close() Else M.UpDownDestIndex.Value = 3
                   ElseIf Stage = 3 AndAlso M.cmdMoveIt.Enabled Then
                       Stage = 4
                       M.BeginInvoke(New Action(Sub() M.cmdMoveIt.PerformClick()))
                   ElseIf Stage = 4 AndAlso Shown.Count > 0 Then
                       Stage = 5
                       M.Close()
                   End If
                   Return True
               End Function)
        Assert.Equal(1, ToMove)
        Assert.Contains("Sequence QTEST-1 moved to 3.", Shown(0))
        Dim Order As String() = {"Sides pass the ocean", "Swing thru", "Heads square thru 4"}
        Assert.Equal(Order, Enumerable.Range(1, 3).Select(Function(I) SeqText("QTEST", I)).ToArray)
        ' The grid, read after the move, lists the texts in the new order.
        Assert.Equal(Order, Listed.ToArray)
    End Sub
End Class
