Imports System.Windows.Forms
Imports csds2

' Sequences: the kinds of sequence database, the call-type names, and the jobs "type a sequence
' into a new database in the text editor", "view it and the next one", "print the
' print list to a text file", "add an SD-formatted sequence", "print its incomplete sequences", "import from a text
' file" and a database name in any case.
Public Class SequenceTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own folder under the temp path. The "N" format gives the Guid as
    ''' 32 hex digits with no hyphens, so repeated or parallel runs do not collide.
    ''' </summary>
    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "seqtest-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' These four shared paths are read before the constructor changes any of them, so that Dispose
    ''' can put them back after each test.
    ''' </summary>
    Private ReadOnly SaveSeqFolder As String = CSDS1.SeqFolder
    Private ReadOnly SaveAppDataFolder As String = AppDataFolderX.AppDataFolder
    Private ReadOnly SaveMdbFolder As String = CSDS1.MdbFolder
    Private ReadOnly SaveAbbrevFolder As String = CSDS1.AbbrevFolder

    ''' <summary>
    ''' Points the sequence folder and the app-data folder at the temp folder. MdbFolder and
    ''' AbbrevFolder are changed only by the tests that need them, but Dispose restores all four
    ''' paths.
    ''' </summary>
    Public Sub New()
        IO.Directory.CreateDirectory(Folder)
        CSDS1.SeqFolder = Folder
        AppDataFolderX.AppDataFolder = Folder
    End Sub

    ''' <summary>
    ''' Restores the shared paths first, then deletes the folder recursively. An IOException, such
    ''' as one from a file still held open, is swallowed so that cleanup cannot fail a test that
    ''' passed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CSDS1.SeqFolder = SaveSeqFolder
        AppDataFolderX.AppDataFolder = SaveAppDataFolder
        CSDS1.MdbFolder = SaveMdbFolder
        CSDS1.AbbrevFolder = SaveAbbrevFolder
        Try
            IO.Directory.Delete(Folder, True)
        Catch ex As IO.IOException
        End Try
    End Sub

    ''' <summary>
    ''' Checks that the enum values agree with the SEQ_TYPE constants, that the specialty kinds span
    ''' 6 to 16, and that SIGNED_STANDARD sorts below SQUARE_DANCE.
    ''' </summary>
    <Fact> Public Sub TheSquareKindsAreProofreadAndTheSpecialtyKindsAreNot()
        Assert.Equal(DatabaseCsdsX.SEQ_TYPE_NORMAL, CShort(DatabaseCsdsX.ESeqType.SQUARE_DANCE))
        Assert.Equal(DatabaseCsdsX.SEQ_TYPE_SCS_RH_LADY, CShort(DatabaseCsdsX.ESeqType.Z_Z))
        ' The specialty range is the one the graphics editor sends to frmSpecialtySquares (6 to 16).
        Assert.Equal(6S, CShort(DatabaseCsdsX.ESeqType.FIGURE_FILE))
        Assert.Equal(16S, CShort(DatabaseCsdsX.ESeqType.CAR_LIN))
        Assert.True(DatabaseCsdsX.ESeqType.SIGNED_STANDARD < DatabaseCsdsX.ESeqType.SQUARE_DANCE)
    End Sub

    ''' <summary>
    ''' The two known call-type constants come back as words, while an unrecognized letter such as
    ''' "Q" comes back unchanged.
    ''' </summary>
    <Fact> Public Sub ACallTypeLetterIsNamed()
        Assert.Equal("Call", CallTypeStrX.CallTypeStr(DatabaseCsdsX.CT_CALL))
        Assert.Equal("Formation", CallTypeStrX.CallTypeStr(DatabaseCsdsX.CT_FORMATION))
        Assert.Equal("Q", CallTypeStrX.CallTypeStr("Q"))
    End Sub

    ''' <summary>
    ''' Creates QTEST through MakeDatabase, reads sequence 1 back to check the stored text, then
    ''' prints the print list as one text file. The file is read only after RunJob returns, so the
    ''' job thread has finished writing it by then.
    ''' </summary>
    <Fact> Public Sub ATypedSequenceIsSavedAndPrintedToATextFile()
        Dim OutFile As String = IO.Path.Combine(Folder, "out.txt")
        ' Keep marks the print form as the one window the watcher timer in RunJob must leave open.
        ' Any other window that appears while printing is closed, and its Name is added to Seen.
        Dim Seen As List(Of String) = RunJob(
            Sub(Keep)
                MakeDatabase("Heads square thru 4" & vbCrLf & "Swing thru")
                Dim Ier As SeqIoRoutX.EnumSeqIoError
                Assert.Equal("Heads square thru 4" & vbCrLf & "Swing thru",
                             SeqRecordRoutX.SeqRecordToSeqText(SeqIoRoutX.SeqDbDataRecGet("QTEST", 1, 1, Ier)))
                ' A new sequence goes into the print list.
                Assert.True(Csds2X.SeqPrintList.ItemIsInList("QTEST", 1))
                Dim Frm As New frmSeqPrint
                Keep(Frm)
                ' The form is shown modelessly so that the job keeps running on this thread and
                ' can set the form's controls directly before pressing Print.
                Frm.Show()
                Frm.optFormatOneTextFile.Checked = True
                CheckBoxRoutX.CheckBoxSetValue(Frm.chkDoubleSpace, False)
                CheckBoxRoutX.CheckBoxSetValue(Frm.chkOnlyProofed, False)
                Frm.txtOutputPathname.Text = OutFile
                Frm.cmdPrint.PerformClick()
                Frm.Close()
            End Sub)
        ' The expected lines are the "QTEST-1" header, one line per call, and an empty last entry,
        ' which means a blank line follows the sequence.
        Assert.Equal(New String() {"QTEST-1", "Heads square thru 4", "Swing thru", ""}, IO.File.ReadAllLines(OutFile))
        ' The program offered to open the file it wrote.
        Assert.Contains("frmMyMsgBox2", Seen)
    End Sub

    ''' <summary>
    ''' Builds three sequences in three states, then runs the print-incomplete job on the print
    ''' list. The printing form is driven from a timer tick, because that form appears during the
    ''' SeqPrintNotDone call.
    ''' </summary>
    <Fact> Public Sub OnlyTheIncompleteSequencesOfTheListArePrinted()
        Dim OutFile As String = IO.Path.Combine(Folder, "notdone.txt")
        ' These values are written on the job thread and read only after RunJob has joined it.
        Dim Caption As String = String.Empty, ListShown As String = String.Empty
        Dim KeptAfter, NoDbError As Boolean
        RunJob(Sub(Keep)
                   MakeDatabase("Heads square thru 4")
                   Dim SeqIndex As Integer, ErrorFlag As Boolean, Ier As SeqIoRoutX.EnumSeqIoError
                   ' QTEST-1 proofread, QTEST-2 typed in but not proofread, QTEST-3 empty.
                   Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet("QTEST", 1, 1, Ier)
                   ' Setting the proofread bit on QTEST-1 is what excludes it from the incomplete
                   ' list.
                   R.FlagMask = R.FlagMask Or DatabaseCsdsX.SEQ_PROOFREAD_BIT
                   SeqIoRoutX.SeqDbDataRecPut("QTEST", 1, R)
                   SEQEDITX.SeqEditCreateNewSequence("QTEST", SeqIndex, ErrorFlag)
                   R = SeqIoRoutX.SeqDbDataRecGet("QTEST", SeqIndex, 1, Ier)
                   SeqRecordRoutX.SeqRecordInsertText(R, "Sides lead right" & vbCrLf & "Veer left")
                   SeqIoRoutX.SeqDbDataRecPut("QTEST", SeqIndex, R)
                   ' This third sequence is created but given no text.
                   SEQEDITX.SeqEditCreateNewSequence("QTEST", SeqIndex, ErrorFlag)
                   ' A database that does not exist gets no new sequence: the error is reported.
                   SEQEDITX.SeqEditCreateNewSequence("NOSUCHDB", SeqIndex, ErrorFlag)
                   NoDbError = ErrorFlag
                   ' The timer ticks every 200 ms until a visible frmSeqPrint exists. It stops on
                   ' its first useful tick, so the form is filled and printed once.
                   Dim Act As New Timer With {.Interval = 200}
                   AddHandler Act.Tick,
                       Sub()
                           Dim Frm As frmSeqPrint = Application.OpenForms.OfType(Of frmSeqPrint)().FirstOrDefault()
                           If Frm Is Nothing OrElse Not Frm.Visible Then Exit Sub
                           Act.Stop()
                           Caption = Frm.Text
                           ListShown = Frm.txtPrintList.Text
                           Frm.optFormatOneTextFile.Checked = True
                           CheckBoxRoutX.CheckBoxSetValue(Frm.chkDoubleSpace, False)
                           CheckBoxRoutX.CheckBoxSetValue(Frm.chkOnlyProofed, False)
                           ' With the comment header off, the output file starts directly with the
                           ' "QTEST-2" line that the assert below expects.
                           CheckBoxRoutX.CheckBoxSetValue(Frm.chkIncludeCommentHeader, False)
                           Frm.txtOutputPathname.Text = OutFile
                           Frm.cmdPrint.PerformClick()
                           Frm.Close()
                       End Sub
                   Act.Start()
                   ' As frmMain's Sequence | Print incomplete | Print list does.
                   SEQPRINTX.SeqPrintNotDone(Csds2X.SeqPrintList, "the sequence print list")
                   ' Disposing the timer after the call returns is valid because the form has been
                   ' printed and closed inside the call.
                   Act.Dispose()
                   KeptAfter = Csds2X.SeqPrintList.ItemIsInList("QTEST", 1)
               End Sub, GetType(frmSeqPrint))
        Assert.StartsWith("Print Incomplete Sequences", Caption)
        ' The form lists only QTEST-2: QTEST-1 is proofread and QTEST-3 is empty.
        Dim Shown As String() = ListShown.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal(2, Shown.Length)
        Assert.StartsWith("QTEST", Shown(0))
        Assert.Equal("2", Shown(1).Trim)
        Assert.Equal(New String() {"QTEST-2", "Sides lead right", "Veer left", ""}, IO.File.ReadAllLines(OutFile))
        ' The print list itself is as it was.
        Assert.True(KeptAfter)
        Assert.True(NoDbError)
    End Sub

    ' A new database QTEST with sequence 1 holding Text (on the thread that runs the job).
    Private Sub MakeDatabase(ByVal Text As String)
        ' Both shared lists are replaced with new objects, so no state from an earlier test
        ' carries over. The print list is opened on a file inside the temp folder.
        Csds2X.SeqDatabaseList = New clsSeqDatabaseList
        Csds2X.SeqPrintList = New clsPrintList
        Csds2X.SeqPrintList.Init(8)
        Csds2X.SeqPrintList.OpenIt(IO.Path.Combine(Folder, "PrintList.dat"))
        Dim Ier As SeqIoRoutX.EnumSeqIoError
        ' The database is created as "qtest" but used as "QTEST" from here on. The last test in
        ' this file checks that a name in either case reaches the same file.
        SeqDbRoutX.SeqDatabaseCreate2("qtest", "Test sequences", Ier, 1)
        Assert.Equal(SeqIoRoutX.EnumSeqIoError.SUCCESS, Ier)
        ' Refresh is called so the list knows the new database before SeqEditCreateNewSequence
        ' looks it up.
        Csds2X.SeqDatabaseList.Refresh()
        Dim SeqIndex As Integer
        Dim ErrorFlag As Boolean
        SEQEDITX.SeqEditCreateNewSequence("QTEST", SeqIndex, ErrorFlag)
        Assert.False(ErrorFlag)
        ' In a freshly created database, the first new sequence must get index 1; the callers rely
        ' on this when they read "QTEST", 1.
        Assert.Equal(1, SeqIndex)
        Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet("QTEST", SeqIndex, 1, Ier)
        SeqRecordRoutX.SeqRecordInsertText(R, Text)
        SeqIoRoutX.SeqDbDataRecPut("QTEST", SeqIndex, R)
    End Sub

    ' Runs Job on an STA thread whose timer closes every other window (answering its question
    ' with No or Cancel), and returns the names of the windows closed.
    Private Function RunJob(ByVal Job As Action(Of Func(Of Form, Boolean)), Optional ByVal KeepType As Type = Nothing, Optional ByVal KeepType2 As Type = Nothing) As List(Of String)
        ' Seen and Failure are filled on the worker thread and read here only after Join, so the
        ' values seen are the finished ones.
        Dim Seen As New List(Of String)
        Dim Failure As Exception = Nothing
        Dim Worker As New Threading.Thread(
            Sub()
                ' Mine is set by the callback handed to Job, so the one form the job passes to
                ' Keep is skipped by the watcher.
                Dim Mine As Form = Nothing
                Dim Watch As New Timer With {.Interval = 100}
                AddHandler Watch.Tick,
                    Sub()
                        ' The window list is copied first, because closing a form removes it from
                        ' Application.OpenForms while the loop runs.
                        For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
                            ' Forms that are instances of KeepType or KeepType2 are left for the
                            ' job's own timers to handle.
                            If F Is Mine OrElse (KeepType IsNot Nothing AndAlso KeepType.IsInstanceOfType(F)) OrElse (KeepType2 IsNot Nothing AndAlso KeepType2.IsInstanceOfType(F)) Then Continue For
                            Seen.Add(F.Name)
                            F.Close()
                        Next
                    End Sub
                Watch.Start()
                ' Any exception, including a failed Assert, is caught and stored.
                ' Assert.Null(Failure) then fails the test on the test thread, instead of an
                ' unhandled exception ending the process from a background thread.
                Try
                    Job(Function(F As Form)
                            Mine = F
                            Return True
                        End Function)
                Catch ex As Exception
                    Failure = ex
                End Try
                Watch.Stop()
                Watch.Dispose()
                ' Windows left undisposed must be finalized while the display is still open.
                GC.Collect()
                GC.WaitForPendingFinalizers()
            End Sub)
        ' The thread is set to STA because Windows Forms windows and their controls need a
        ' single-threaded apartment.
        Worker.SetApartmentState(Threading.ApartmentState.STA)
        ' As a background thread, a job that never returns does not keep the test process alive.
        ' Join waits up to 120000 ms, which is two minutes.
        Worker.IsBackground = True
        Worker.Start()
        Assert.True(Worker.Join(120000), "the job did not return")
        Assert.Null(Failure)
        Return Seen
    End Function

    <Fact> Public Sub ASequenceTypedInTheTextEditorIsSaved()
        Dim Shown As String = String.Empty
        ' The list and abbreviation databases opened by the job are created in the temp folder.
        CSDS1.MdbFolder = Folder
        CSDS1.AbbrevFolder = Folder
        Dim KeepCapFlag As Boolean = CSDS1.ConsistentCapitalizationFlag
        Dim KeepFormatFlag As Boolean = CSDS1.ConsistentFormatFlag
        ' With capitalization off, the typed case is kept; with consistent format on, the doubled
        ' space is collapsed. Both flags are shared, so they are restored in the Finally block.
        CSDS1.ConsistentCapitalizationFlag = False
        CSDS1.ConsistentFormatFlag = True
        Try
            RunJob(Sub(Keep)
                       Csds2X.ListDatabase = New clsListDatabase
                       Csds2X.ListDatabase.DatabaseOpen(0)
                       If Csds2X.AbbreviationDatabase Is Nothing Then Csds2X.AbbreviationDatabase = New clsAbbreviationDatabase
                       If Csds2X.SeqHistory Is Nothing Then Csds2X.SeqHistory = New clsHistory
                       MakeDatabase("Heads square thru 4" & vbCrLf & "Swing thru")
                       Dim Frm As New frmSeqEditText With {.SeqDbName = "QTEST", .SeqIndex = 1, .OptionMask = 7}
                       Keep(Frm)
                       ' ShownDone waits for the Shown event, so the timer does not read
                       ' RichTextBox1 before the form has loaded the sequence. Stage 1 reads the
                       ' text, types the new text and saves it, and the next tick closes the form.
                       Dim Stage As Integer = 0, ShownDone As Boolean = False
                       AddHandler Frm.Shown, Sub() ShownDone = True
                       Dim Act As New Timer With {.Interval = 300}
                       AddHandler Act.Tick,
                           Sub()
                               If Not ShownDone OrElse Not Frm.Visible Then Exit Sub
                               Stage += 1
                               If Stage = 1 Then
                                   Shown = Frm.RichTextBox1.Text
                                   Frm.RichTextBox1.Text = "Heads  square thru 4" & vbCrLf & "Swing thru" & vbCrLf & "Allemande left"
                                   Frm.mnuEditSaveChanges.PerformClick()
                               Else
                                   Frm.Close()
                               End If
                           End Sub
                       Act.Start()
                       ' ShowDialog runs a modal message loop, and that loop is what lets both
                       ' this timer and the watcher in RunJob tick.
                       Frm.ShowDialog()
                       Act.Stop()
                       Act.Dispose()
                       Frm.Dispose()
                       Csds2X.ListDatabase.DatabaseClose()
                   End Sub)
        Finally
            CSDS1.ConsistentCapitalizationFlag = KeepCapFlag
            CSDS1.ConsistentFormatFlag = KeepFormatFlag
        End Try
        ' Line breaks are compared as LF, because a RichTextBox reports its line breaks as LF.
        Assert.Equal("Heads square thru 4" & vbLf & "Swing thru", Shown.Replace(vbCrLf, vbLf))
        Dim Ier As SeqIoRoutX.EnumSeqIoError
        ' Saved as typed, with the doubled space made single (consistent formatting).
        Assert.Equal("Heads square thru 4" & vbCrLf & "Swing thru" & vbCrLf & "Allemande left",
                     SeqRecordRoutX.SeqRecordToSeqText(SeqIoRoutX.SeqDbDataRecGet("QTEST", 1, 1, Ier)))
    End Sub

    ' Edits in the text editor are saved (answer Yes) before it goes to a sequence picked from the history list.
    <Fact> Public Sub ASequenceEditedInTheTextEditorIsSavedBeforeTheHistoryListGoesToAnother()
        CSDS1.MdbFolder = Folder
        CSDS1.AbbrevFolder = Folder
        Dim KeepCapFlag As Boolean = CSDS1.ConsistentCapitalizationFlag
        Dim KeepFormatFlag As Boolean = CSDS1.ConsistentFormatFlag
        CSDS1.ConsistentCapitalizationFlag = False
        CSDS1.ConsistentFormatFlag = True
        Dim Asked As New List(Of String)
        Try
            RunJob(Sub(Keep)
                       Csds2X.ListDatabase = New clsListDatabase
                       Csds2X.ListDatabase.DatabaseOpen(0)
                       If Csds2X.AbbreviationDatabase Is Nothing Then Csds2X.AbbreviationDatabase = New clsAbbreviationDatabase
                       ' A new history is made unconditionally, so the history list holds only
                       ' QTEST@2, which it shows as "QTEST-2".
                       Csds2X.SeqHistory = New clsHistory
                       MakeDatabase("Heads square thru 4")
                       Dim SeqIndex As Integer, ErrorFlag As Boolean, Ier As SeqIoRoutX.EnumSeqIoError
                       SEQEDITX.SeqEditCreateNewSequence("QTEST", SeqIndex, ErrorFlag)
                       Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet("QTEST", SeqIndex, 1, Ier)
                       SeqRecordRoutX.SeqRecordInsertText(R, "Sides pass the ocean")
                       SeqIoRoutX.SeqDbDataRecPut("QTEST", SeqIndex, R)
                       Csds2X.SeqHistory.Add("QTEST@2", "", "")
                       Dim Frm As New frmSeqEditText With {.SeqDbName = "QTEST", .SeqIndex = 1, .OptionMask = 7}
                       Keep(Frm)
                       Dim Stage As Integer = 0, ShownDone As Boolean = False
                       AddHandler Frm.Shown, Sub() ShownDone = True
                       Dim Act As New Timer With {.Interval = 300}
                       AddHandler Act.Tick,
                           Sub()
                               If Not ShownDone Then Exit Sub
                               ' This tick handles every visible window itself. It picks QTEST-2
                               ' in the history list, answers the save question with Yes, and
                               ' closes any other window.
                               For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If F Is Frm OrElse Not F.Visible Then Continue For
                                   If F.Text = "Sequence History" Then ' the history list: QTEST-2
                                       Dim L As ListBox = F.Controls.OfType(Of ListBox).Single()
                                       L.SelectedIndex = L.Items.IndexOf("QTEST-2")
                                       Dim OK As Button = F.Controls.OfType(Of Button).First(Function(B) B.Text = "&OK")
                                       ' The click is queued with BeginInvoke, so the dialog's OK
                                       ' handling runs after the tick returns rather than inside
                                       ' the timer callback.
                                       F.BeginInvoke(New MethodInvoker(AddressOf OK.PerformClick))
                                   ElseIf TypeOf F Is frmMyMsgBox2 AndAlso CType(F, frmMyMsgBox2).lblMessage.Text.EndsWith("Do you want to save the changes?") Then
                                       Dim M As frmMyMsgBox2 = CType(F, frmMyMsgBox2)
                                       Asked.Add(M.lblMessage.Text)
                                       ' The Yes button is found by its text with the "&"
                                       ' accelerator removed, whichever of the three buttons
                                       ' carries it.
                                       Dim Yes As Button = New Button() {M.cmdButton1, M.cmdButton2, M.cmdButton3}.First(Function(B) B.Text.Replace("&", "") = "Yes")
                                       F.BeginInvoke(New MethodInvoker(AddressOf Yes.PerformClick))
                                   Else
                                       F.Close()
                                   End If
                               Next
                               ' Stage counts the ticks on which the editor is visible. Stage 1
                               ' edits the text and opens the history list. After that, the editor
                               ' closes once its caption shows QTEST-2, or after 40 ticks (about
                               ' 12 seconds at 300 ms) so the test always ends.
                               If Not Frm.Visible Then Exit Sub
                               Stage += 1
                               If Stage = 1 Then
                                   Frm.RichTextBox1.Text = "Heads square thru 4" & vbCrLf & "Swing thru"
                                   Frm.BeginInvoke(New MethodInvoker(AddressOf Frm.mnuSeqHistoryList.PerformClick))
                               ElseIf Frm.Text.StartsWith("QTEST-2") OrElse Stage > 40 Then
                                   Frm.Close()
                               End If
                           End Sub
                       Act.Start()
                       Frm.ShowDialog()
                       Act.Stop()
                       Act.Dispose()
                       Frm.Dispose()
                       Csds2X.ListDatabase.DatabaseClose()
                   End Sub, GetType(Form))
        Finally
            CSDS1.ConsistentCapitalizationFlag = KeepCapFlag
            CSDS1.ConsistentFormatFlag = KeepFormatFlag
        End Try
        ' Exactly one save question must have been asked, and it must be about QTEST-1.
        Assert.Equal(New String() {"Sequence QTEST-1 modified." & vbCrLf & vbCrLf & "Do you want to save the changes?"}, Asked.ToArray)
        Dim Ier2 As SeqIoRoutX.EnumSeqIoError
        Assert.Equal("Heads square thru 4" & vbCrLf & "Swing thru",
                     SeqRecordRoutX.SeqRecordToSeqText(SeqIoRoutX.SeqDbDataRecGet("QTEST", 1, 1, Ier2)))
    End Sub

    <Fact> Public Sub AnSdSequencePastedIsAddedWithItsHardAndTimeLinesInParentheses()
        CSDS1.MdbFolder = Folder
        CSDS1.AbbrevFolder = Folder
        ' The date format of the chooser's grid, as the start reads it.
        If String.IsNullOrEmpty(CSDS1.DateFormatGrid) Then CSDS1.DateFormatGrid = "MM/dd/yyyy"
        RunJob(Sub(Keep)
                   Csds2X.ListDatabase = New clsListDatabase
                   Csds2X.ListDatabase.DatabaseOpen(0)
                   If Csds2X.AbbreviationDatabase Is Nothing Then Csds2X.AbbreviationDatabase = New clsAbbreviationDatabase
                   If Csds2X.SeqHistory Is Nothing Then Csds2X.SeqHistory = New clsHistory
                   MakeDatabase("Heads square thru 4")
                   ' The destination chooser is answered OK once (then closed); the pasted text is saved in the editor.
                   Dim NChooser As Integer = 0
                   Dim Act As New Timer With {.Interval = 300}
                   AddHandler Act.Tick,
                       Sub()
                           For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
                               If Not F.Visible Then Continue For
                               If TypeOf F Is frmSeqSel3 Then
                                   NChooser += 1
                                   If NChooser = 1 Then CType(F, frmSeqSel3).cmdOK.PerformClick() Else F.Close()
                               ElseIf TypeOf F Is frmBigEdit Then
                                   ' The editor is given a HARD line, a time line and one call;
                                   ' saving it and then closing it completes the paste.
                                   CType(F, frmBigEdit).RichTextBox1.Text = "HARD" & vbCrLf & "9:41:07 AM  Tuesday" & vbCrLf & "Heads square thru 4"
                                   CType(F, frmBigEdit).mnuSave.PerformClick()
                                   F.Close()
                               End If
                           Next
                       End Sub
                   Act.Start()
                   ' SeqNewSDSeq runs the whole chooser-then-editor sequence, and the timer
                   ' answers each window as it appears.
                   SEQEDITX.SeqNewSDSeq()
                   Act.Stop()
                   Act.Dispose()
                   Csds2X.ListDatabase.DatabaseClose()
               End Sub, GetType(frmSeqSel3), GetType(frmBigEdit))
        Dim Ier As SeqIoRoutX.EnumSeqIoError
        ' The pasted sequence is index 2, because MakeDatabase already filled index 1.
        Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet("QTEST", 2, 1, Ier)
        ' The HARD line and the time line are stored wrapped in parentheses, the call line is
        ' stored as is, and the SD-style bit is set on the record.
        Assert.Equal("(HARD)" & vbCrLf & "(9:41:07 AM  Tuesday)" & vbCrLf & "Heads square thru 4", SeqRecordRoutX.SeqRecordToSeqText(R))
        Assert.NotEqual(0, R.FlagMask And DatabaseCsdsX.SEQ_SD_STYLE_BIT)
    End Sub

    <Fact> Public Sub ASequenceIsViewedAndTheNextOneShown()
        Dim Shown As New List(Of String)
        CSDS1.MdbFolder = Folder
        CSDS1.AbbrevFolder = Folder
        ' No dates database here, so the viewer shows no dates.
        RegistryX.RegistryWriteBoolean("SeqViewDisplayDates", False)
        RunJob(Sub(Keep)
                   Csds2X.ListDatabase = New clsListDatabase
                   Csds2X.ListDatabase.DatabaseOpen(0)
                   If Csds2X.SeqHistory Is Nothing Then Csds2X.SeqHistory = New clsHistory
                   MakeDatabase("Heads square thru 4" & vbCrLf & "Swing thru")
                   Dim SeqIndex As Integer, ErrorFlag As Boolean, Ier As SeqIoRoutX.EnumSeqIoError
                   SEQEDITX.SeqEditCreateNewSequence("QTEST", SeqIndex, ErrorFlag)
                   Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet("QTEST", SeqIndex, 1, Ier)
                   SeqRecordRoutX.SeqRecordInsertText(R, "Sides pass the ocean")
                   SeqIoRoutX.SeqDbDataRecPut("QTEST", SeqIndex, R)
                   Dim Frm As New frmSeqView With {.SeqViewDatabaseName = "QTEST", .SeqViewSeqIndex = 1}
                   Keep(Frm)
                   Dim Stage As Integer = 0
                   Dim Act As New Timer With {.Interval = 300}
                   AddHandler Act.Tick,
                       Sub()
                           If Not Frm.Visible Then Exit Sub
                           Stage += 1
                           If Stage = 1 Then
                               ' The caption and text are captured before and after Next within
                               ' the same tick, so Shown holds exactly two entries and the
                               ' following tick closes the viewer.
                               Shown.Add(Frm.Text & vbLf & Frm.RichTextBox1.Text)
                               Frm.mnuNextSeq.PerformClick()
                               Shown.Add(Frm.Text & vbLf & Frm.RichTextBox1.Text)
                           Else
                               Frm.Close()
                           End If
                       End Sub
                   Act.Start()
                   Frm.ShowDialog()
                   Act.Stop()
                   Act.Dispose()
                   Frm.Dispose()
                   Csds2X.ListDatabase.DatabaseClose()
               End Sub)
        Assert.Equal(2, Shown.Count)
        Assert.StartsWith("QTEST-1", Shown(0))
        Assert.Contains("Heads square thru 4", Shown(0))
        Assert.Contains("Swing thru", Shown(0))
        Assert.StartsWith("QTEST-2", Shown(1))
        Assert.Contains("Sides pass the ocean", Shown(1))
    End Sub

    <Fact> Public Sub SequencesAreImportedFromATextFile()
        Dim Source As String = IO.Path.Combine(Folder, "import.txt")
        ' The source file holds a "#HARD#" line, a two-line block, a blank line and a one-line
        ' block.
        IO.File.WriteAllText(Source, "#HARD#" & vbCrLf & "Heads lead right" & vbCrLf & "Veer left" & vbCrLf & vbCrLf & "Sides roll away" & vbCrLf)
        CSDS1.MdbFolder = Folder
        RunJob(Sub(Keep)
                   Csds2X.ListDatabase = New clsListDatabase
                   Csds2X.ListDatabase.DatabaseOpen(0)
                   If Csds2X.AbbreviationDatabase Is Nothing Then Csds2X.AbbreviationDatabase = New clsAbbreviationDatabase
                   MakeDatabase("Heads square thru 4")
                   ' As frmMain's Import handler does: the import reports to this form.
                   Dim Frm As New frmSeqImport
                   ' The import reports to the form stored in this shared field, so the field is
                   ' set before the import runs.
                   Csds2X.FormSeqImport = Frm
                   Keep(Frm)
                   Frm.Show()
                   ' Pending messages are pumped so the shown form finishes loading, including its
                   ' destination list, before the test sets its controls.
                   For I As Integer = 1 To 20
                       Application.DoEvents()
                   Next
                   Frm.optTextFileBlankLine.Checked = True
                   CheckBoxRoutX.CheckBoxSetValue(Frm.chkProofread, False)
                   ' The first entry of the destination list is picked; the asserts below expect
                   ' the imported sequences to land in QTEST.
                   Frm.comboDestDbName.SelectedIndex = 0
                   Frm.txtSourcePathname.Text = Source
                   Frm.cmdImport.PerformClick()
                   Frm.Close()
                   Csds2X.ListDatabase.DatabaseClose()
               End Sub)
        ' Each block of lines between blank lines is a new sequence at the end of the database.
        Dim Ier As SeqIoRoutX.EnumSeqIoError
        ' The two blocks become sequences 2 and 3, after the existing sequence 1, and the "#HARD#"
        ' line does not appear in either text.
        Assert.Equal("Heads lead right" & vbCrLf & "Veer left", SeqRecordRoutX.SeqRecordToSeqText(SeqIoRoutX.SeqDbDataRecGet("QTEST", 2, 1, Ier)))
        Assert.Equal("Sides roll away", SeqRecordRoutX.SeqRecordToSeqText(SeqIoRoutX.SeqDbDataRecGet("QTEST", 3, 1, Ier)))
        ' #HARD# marks the sequence after it; the next one takes the default, medium.
        Assert.Equal(DatabaseCsdsX.SEQ_DL_HARD, CShort(SeqIoRoutX.SeqDbDataRecGet("QTEST", 2, 1, Ier).Difficulty))
        Assert.Equal(DatabaseCsdsX.SEQ_DL_MEDIUM, CShort(SeqIoRoutX.SeqDbDataRecGet("QTEST", 3, 1, Ier).Difficulty))
    End Sub

    <Fact> Public Sub ADatabaseNameTypedInLowerCaseFindsItsFile()
        ' This test needs no windows, so it runs without RunJob, on a fresh database list.
        Csds2X.SeqDatabaseList = New clsSeqDatabaseList
        Dim Ier As SeqIoRoutX.EnumSeqIoError
        SeqDbRoutX.SeqDatabaseCreate2("qlow", "Lower case", Ier, 1)
        Assert.Equal(SeqIoRoutX.EnumSeqIoError.SUCCESS, Ier)
        ' The file is named in capitals; the name as typed still leads to it.
        Assert.True(IO.File.Exists(SeqIoRoutX.SeqDatabasePathnameFromSeqDbName("qlow")))
        ' The description is looked up under the lower-case name and compared after Trim.
        Assert.Equal("Lower case", Csds2X.SeqDatabaseList.FirstRecGet("qlow", Ier).Description.Trim)
    End Sub

End Class
