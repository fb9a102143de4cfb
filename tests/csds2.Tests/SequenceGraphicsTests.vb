Imports System.Windows.Forms
Imports csds2

' Sequences in the graphics editor and the sequence database chooser: a call typed into
' the edit buffer is danced and drawn, a call the parser does not know stays in the buffer, the
' sequence is saved to its database and shown again when reopened; the chooser returns the
' database and sequence picked.
Public Class SequenceGraphicsTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh folder per test instance: the Guid in "N" form is 32 hex digits with no hyphens, so
    ''' tests run together or one after another never share data files.
    ''' </summary>
    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "seqgraf-" & Guid.NewGuid().ToString("N"))

    ''' <summary>
    ''' Every data folder the program reads from shared settings points at Folder before any test
    ''' touches a database. The grid date format is set only when empty, so a value already set
    ''' stays.
    ''' </summary>
    Public Sub New()
        IO.Directory.CreateDirectory(Folder)
        CSDS1.SeqFolder = Folder : AppDataFolderX.AppDataFolder = Folder
        CSDS1.MdbFolder = Folder : CSDS1.AbbrevFolder = Folder : CSDS1.ParseFolder = Folder
        If String.IsNullOrEmpty(CSDS1.DateFormatGrid) Then CSDS1.DateFormatGrid = "MM/dd/yyyy"
    End Sub

    ''' <summary>
    ''' The folder is deleted with all it holds. An IOException, such as a file still held open,
    ''' leaves the folder behind rather than failing the test; other exceptions still propagate.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            IO.Directory.Delete(Folder, True)
        Catch ex As IO.IOException
        End Try
    End Sub

    ' The list database with the call Trade (handle 1175), the parse database with its name, and
    ' a sequence database QTEST with an empty sequence 1.
    Private Sub MakeData()
        ' The list database is made anew on each call; the abbreviation database and history below
        ' are made only when absent.
        Csds2X.ListDatabase = New clsListDatabase
        Csds2X.ListDatabase.DatabaseOpen(0)
        ' The record is staged in the master edit array, inserted, and then written to the list
        ' database by UpdateFromEdit. The space is freed only after that write.
        MASTERX.MasterInit(0, MASTERX.EnumMasterWhoInd.LIST)
        Dim P As Integer = MASTERX.MasterGetNewPointer()
        Dim R As New DatabaseCsdsX.ListDbRecord
        ' Handle 1175 is the number the parse record below points to through HandleArray(1).
        R.Handle = 1175 : R.Text = "Trade" : R.LevelStr = LEVROUTX.LevelLeftJustify("MS") : R.CallType = "N" : R.NDancer = 8
        MASTERX.EditListDbMasterRec(P) = R
        MASTERX.MasterInsert(P)
        Csds2X.ListDatabase.UpdateFromEdit()
        MASTERX.MasterDeallocateSpace()
        PARSROUTX.ParseDatabaseOpen(0)
        Dim PR As New PARSROUTX.ParseRecord
        PR.Initialize()
        ' The parse text is upper case and LenText is its length, 5 for "TRADE". It is written at
        ' NRec + 1, after the last record.
        PR.Text = "TRADE" : PR.LenText = 5 : PR.HandleArray(1) = 1175 : PR.Unused = ""
        PARSROUTX.ParseRecordWriteByRecIndex(PARSROUTX.ParseDatabaseGetNRec() + 1, PR)
        If Csds2X.AbbreviationDatabase Is Nothing Then Csds2X.AbbreviationDatabase = New clsAbbreviationDatabase
        If Csds2X.SeqHistory Is Nothing Then Csds2X.SeqHistory = New clsHistory
        Csds2X.SeqDatabaseList = New clsSeqDatabaseList
        ' The print list is new on each call and its file is in Folder, so Dispose deletes it with
        ' the rest.
        Csds2X.SeqPrintList = New clsPrintList
        Csds2X.SeqPrintList.Init(8)
        Csds2X.SeqPrintList.OpenIt(IO.Path.Combine(Folder, "PrintList.dat"))
        Dim Ier As SeqIoRoutX.EnumSeqIoError
        ' Created in lower case; every later call and assert names it QTEST.
        SeqDbRoutX.SeqDatabaseCreate2("qtest", "Test sequences", Ier, 1)
        Csds2X.SeqDatabaseList.Refresh()
        Dim SeqIndex As Integer, ErrorFlag As Boolean
        ' SeqIndex and ErrorFlag are not checked. The tests expect the new sequence to be index 1.
        SEQEDITX.SeqEditCreateNewSequence("QTEST", SeqIndex, ErrorFlag)
    End Sub

    ''' <summary>
    ''' Binds by name to a non-public instance method. A missing name makes GetMethod return Nothing
    ''' and Invoke fail with NullReferenceException, and an overloaded name raises
    ''' AmbiguousMatchException. An exception thrown inside the method arrives wrapped in
    ''' TargetInvocationException.
    ''' </summary>
    Private Shared Sub CallPrivate(ByVal O As Object, ByVal Name As String, ParamArray Args() As Object)
        O.GetType.GetMethod(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(O, Args)
    End Sub

    ' Runs Job on an STA thread whose timer closes every other window (answering No or Cancel) and
    ' returns the names of the windows closed.
    Private Function RunJob(ByVal Job As Action(Of Func(Of Form, Boolean)), Optional ByVal KeepType As Type = Nothing) As List(Of String)
        ' Seen and Failure are written on the worker thread and read here only after Join has
        ' returned.
        Dim Seen As New List(Of String)
        Dim Failure As Exception = Nothing
        Dim Worker As New Threading.Thread(
            Sub()
                Dim Mine As Form = Nothing
                ' A Windows Forms timer ticks on this thread's message loop. That loop runs only
                ' while a modal window such as ShowDialog is pumping, so windows are closed from
                ' inside those loops.
                Dim Watch As New Timer With {.Interval = 100}
                AddHandler Watch.Tick, Sub()
                                           ' ToList takes a snapshot, because closing a form
                                           ' removes it from OpenForms during the loop.
                                           For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
                                               ' Mine holds only the form handed over last, so Frm2
                                               ' replaces Frm. KeepType spares every form of its
                                               ' type.
                                               If F Is Mine OrElse (KeepType IsNot Nothing AndAlso KeepType.IsInstanceOfType(F)) Then Continue For
                                               ' The name and caption are recorded before closing;
                                               ' the asserts look for a message window by its
                                               ' caption.
                                               Seen.Add(F.Name & ":" & F.Text)
                                               F.Close()
                                           Next
                                       End Sub
                Watch.Start()
                Try
                    ' The function handed to Job always returns True.
                    Job(Function(F As Form)
                            Mine = F
                            Return True
                        End Function)
                Catch ex As Exception
                    ' The exception is kept so Assert.Null reports it on the test thread rather
                    ' than losing it on the worker.
                    Failure = ex
                End Try
                Watch.Stop()
                Watch.Dispose()
                GC.Collect()
                GC.WaitForPendingFinalizers()
            End Sub)
        ' Windows Forms modal dialogs need a single-threaded apartment, so the state is set before
        ' Start.
        Worker.SetApartmentState(Threading.ApartmentState.STA)
        ' As a background thread, a job still hung after the Join timeout does not keep the test
        ' process alive.
        Worker.IsBackground = True
        Worker.Start()
        ' 120000 ms, two minutes for the whole job.
        Assert.True(Worker.Join(120000), "the job did not return")
        Assert.Null(Failure)
        Return Seen
    End Function

    ' Shows Frm modally and runs Act once it is visible, then closes it.
    Private Shared Sub ShowAndDo(ByVal Frm As Form, ByVal Act As Action)
        ' Ticks every 300 ms on the message loop that ShowDialog below runs.
        Dim T As New Timer With {.Interval = 300}
        Dim Done As Boolean = False, Shown As Boolean = False
        ' Shown, Visible and Done together make Act run exactly once, after the form's own Shown
        ' handlers.
        AddHandler Frm.Shown, Sub() Shown = True
        AddHandler T.Tick, Sub()
                               If Not Shown OrElse Not Frm.Visible OrElse Done Then Exit Sub
                               Done = True
                               Act()
                               ' Act may already have closed the form. Closing it ends ShowDialog,
                               ' and with it this Sub.
                               If Frm.Visible Then Frm.Close()
                           End Sub
        T.Start()
        Frm.ShowDialog()
        T.Stop()
        T.Dispose()
    End Sub

    ''' <summary>
    ''' Trace: the two lines "Trade" are danced one per ForwardOneLine, which empties the buffer.
    ''' "Nonsense call" is not recognized, so its message window is closed by the RunJob timer and
    ''' the text stays in the buffer.
    ''' </summary>
    <Fact> Public Sub ACallTypedInTheGraphicsEditorIsDancedDrawnSavedAndShownAgain()
        Dim Processed As String = "", Buffer As String = "", AfterLabel As String = "", Reopened As String = ""
        Dim Drawn As Boolean
        Dim Seen As List(Of String) = RunJob(
            Sub(Keep)
                MakeData()
                ' The database name and index are set before the form is shown, so it opens on
                ' QTEST sequence 1.
                Dim Frm As New frmSeqEditGraphics With {.PrSeqDbName = "QTEST", .PrSeqIndex4 = 1}
                ' Kept so the RunJob timer does not close the editor itself.
                Keep(Frm)
                ShowAndDo(Frm, Sub()
                                   Frm.rtfEditBuffer.Text = "Trade" & vbLf & "Trade"
                                   CallPrivate(Frm, "ForwardOneLine")
                                   CallPrivate(Frm, "ForwardOneLine")
                                   Frm.rtfEditBuffer.Text = "Nonsense call"
                                   CallPrivate(Frm, "ForwardOneLine")
                                   ' All values are read inside Act, because ShowAndDo closes the
                                   ' form right after.
                                   Processed = Frm.rtfProcessed.Text
                                   Buffer = Frm.rtfEditBuffer.Text
                                   AfterLabel = Frm.lblAfter.Text
                                   Drawn = Frm.PictureAfter.Image IsNot Nothing
                                   CallPrivate(Frm, "SaveThisSequence", False)
                               End Sub)
                Frm.Dispose()
                ' A second editor on the same sequence shows what the save wrote.
                Dim Frm2 As New frmSeqEditGraphics With {.PrSeqDbName = "QTEST", .PrSeqIndex4 = 1}
                Keep(Frm2)
                ShowAndDo(Frm2, Sub() Reopened = Frm2.rtfProcessed.Text)
                Frm2.Dispose()
                ' Both databases are closed on the worker thread that opened them.
                Csds2X.ListDatabase.DatabaseClose()
                PARSROUTX.ParseDatabaseClose()
            End Sub)
        ' Each processed line is numbered, for example "  1  Trade".
        Assert.Equal("  1  Trade" & vbLf & "  2  Trade", Processed)
        Assert.Equal("Nonsense call", Buffer)
        Assert.Equal("After Trade", AfterLabel)
        Assert.True(Drawn)
        Assert.Contains(Seen, Function(S) S.Contains("Call Not Recognized"))
        Dim Ier As SeqIoRoutX.EnumSeqIoError
        ' The stored text joins lines with vbCrLf, where the edit controls' text uses vbLf.
        Assert.Equal("Trade" & vbCrLf & "Trade", SeqRecordRoutX.SeqRecordToSeqText(SeqIoRoutX.SeqDbDataRecGet("QTEST", 1, 1, Ier)))
        Assert.Equal(Processed, Reopened)
    End Sub

    <Fact> Public Sub TheChooserReturnsTheDatabaseAndSequencePicked()
        Dim Shown As String = "", Db As String = "", Index As Integer, EndIndex As Integer, Ok As Boolean
        ' frmSeqSelectDb is spared by the RunJob timer, since the timer below drives it.
        RunJob(Sub(Keep)
                   MakeData()
                   ' The timer is made before SeqDatabaseSelect, whose modal chooser pumps the
                   ' messages that fire its ticks.
                   Dim T As New Timer With {.Interval = 300}
                   Dim Waited As Boolean = False
                   AddHandler T.Tick, Sub()
                                          Dim Sel As frmSeqSelectDb = Application.OpenForms.OfType(Of frmSeqSelectDb).FirstOrDefault
                                          If Sel Is Nothing OrElse Not Sel.Visible Then Exit Sub
                                          ' One tick more, for its Shown work to be done.
                                          If Not Waited Then Waited = True : Exit Sub
                                          T.Stop()
                                          Shown = Sel.lblSeqId.Text
                                          ' OK ends the chooser, and SeqDatabaseSelect then
                                          ' returns with Db, Index, EndIndex and Ok set.
                                          Sel.cmdOK.PerformClick()
                                      End Sub
                   T.Start()
                   SeqRout2X.SeqDatabaseSelect("View", Db, Index, EndIndex, Ok, 0)
                   T.Dispose()
                   Csds2X.ListDatabase.DatabaseClose()
                   PARSROUTX.ParseDatabaseClose()
               End Sub, GetType(frmSeqSelectDb))
        Assert.Equal("QTEST-1", Shown)
        Assert.True(Ok)
        Assert.Equal("QTEST", Db)
        Assert.Equal(1, Index)
        Assert.Equal(1, EndIndex)
    End Sub

    ' A sequence whose lines can't all be danced (the rest stays in the edit buffer) is not
    ' offered for saving while unchanged, also with every danced line undone into the buffer; its
    ' difficulty changed and saved, or the editor closed, it keeps every line. A new text saved is
    ' then the unchanged one: undone into the buffer it is not offered for saving again.
    <Fact> Public Sub ASequenceClosedUnchangedKeepsTheLinesLeftInTheEditBuffer()
        ' Trace: on opening, "Trade" is danced and "Nonsense call" stops the dancing, so the
        ' buffer keeps "Nonsense call" and the last "Trade". Seen stays empty, so this stop shows
        ' no message window.
        Dim Text As String = "Trade" & vbCrLf & "Nonsense call" & vbCrLf & "Trade"
        Dim Buffer As String = "", StayedOpen As Boolean, Stored As String = "", StoredFirst As String = ""
        Dim SaveOffered As Boolean, SaveOfferedAfterUndo As Boolean = True, SaveOfferedAfterChange As Boolean, Difficulty As Integer, StoredDifficulty As Integer
        Dim SaveOfferedAfterTextChange As Boolean, SaveOfferedAfterSavedUndo As Boolean = True
        Dim Seen As List(Of String) = RunJob(
            Sub(Keep)
                MakeData()
                Dim Ier As SeqIoRoutX.EnumSeqIoError
                Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet("QTEST", 1, 1, Ier)
                SeqRecordRoutX.SeqRecordInsertText(R, Text)
                SeqIoRoutX.SeqDbDataRecPut("QTEST", 1, R)
                Dim Frm As New frmSeqEditGraphics With {.PrSeqDbName = "QTEST", .PrSeqIndex4 = 1}
                Keep(Frm)
                ShowAndDo(Frm, Sub()
                                   ' As a mouse click on a button: its toolbar's ItemClicked.
                                   Dim Click As Action(Of ToolStripItem) = Sub(Item) Item.Owner.GetType.GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Item.Owner, {New ToolStripItemClickedEventArgs(Item)})
                                   Buffer = Frm.rtfEditBuffer.Text
                                   ' Toolbar1's first item is used as the save button: clicking it
                                   ' writes the record that StoredFirst reads back.
                                   SaveOffered = Frm.Toolbar1.Items(0).Enabled
                                   ' First throws when no item has that tooltip, which makes the
                                   ' test fail.
                                   Dim UndoAll As ToolStripItem = Frm.ToolbarEditBottom.Items.Cast(Of ToolStripItem).First(Function(I) I.ToolTipText = "Undo all lines")
                                   Click(UndoAll)
                                   SaveOfferedAfterUndo = Frm.Toolbar1.Items(0).Enabled
                                   ' The next difficulty, wrapping to 0 after the last. With 4
                                   ' items, index 3 becomes (3 + 1) Mod 4 = 0, and -1 (none
                                   ' chosen) becomes 0.
                                   Frm.comboDifficulty.SelectedIndex = (Frm.comboDifficulty.SelectedIndex + 1) Mod Frm.comboDifficulty.Items.Count
                                   Difficulty = ComboBoxRoutX.ComboBoxGetSelectedItemId(Frm.comboDifficulty)
                                   SaveOfferedAfterChange = Frm.Toolbar1.Items(0).Enabled
                                   Click(Frm.Toolbar1.Items(0))
                                   StoredFirst = SeqRecordRoutX.SeqRecordToSeqText(SeqIoRoutX.SeqDbDataRecGet("QTEST", 1, 1, Ier))
                                   ' The buffer is replaced by the single line, which is then
                                   ' danced. The save after it stores just "Trade", and undoing
                                   ' that line must not offer a save again.
                                   Frm.rtfEditBuffer.Text = "Trade"
                                   CallPrivate(Frm, "ForwardOneLine")
                                   SaveOfferedAfterTextChange = Frm.Toolbar1.Items(0).Enabled
                                   Click(Frm.Toolbar1.Items(0))
                                   Click(UndoAll)
                                   SaveOfferedAfterSavedUndo = Frm.Toolbar1.Items(0).Enabled
                                   Frm.Close()
                                   ' A question answered Cancel keeps the editor open: it is then left unsaved.
                                   StayedOpen = Frm.Visible
                                   ' The field is looked up by name. ShowAndDo then closes the
                                   ' still visible form.
                                   If StayedOpen Then Frm.GetType.GetField("CloseWithoutUpdateFlag", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(Frm, True)
                               End Sub)
                Frm.Dispose()
                ' Read after Dispose, so this is what closing left in the database.
                R = SeqIoRoutX.SeqDbDataRecGet("QTEST", 1, 1, Ier)
                Stored = SeqRecordRoutX.SeqRecordToSeqText(R)
                StoredDifficulty = R.Difficulty
                Csds2X.ListDatabase.DatabaseClose()
                PARSROUTX.ParseDatabaseClose()
            End Sub)
        Assert.Equal("Nonsense call" & vbLf & "Trade", Buffer)
        Assert.False(SaveOffered)
        Assert.False(SaveOfferedAfterUndo)
        Assert.True(SaveOfferedAfterChange)
        Assert.Equal(Difficulty, StoredDifficulty)
        Assert.Equal(Text, StoredFirst)
        Assert.True(SaveOfferedAfterTextChange)
        Assert.False(SaveOfferedAfterSavedUndo)
        Assert.False(StayedOpen)
        Assert.Empty(Seen)
        Assert.Equal("Trade", Stored)
    End Sub
End Class
