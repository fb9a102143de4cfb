Imports System.Windows.Forms
Imports csds2

' Sequences: the kinds of sequence database, the call-type names, and the job "type a sequence
' into a new database and print the print list to a text file" (jobs Q3, Q12).
Public Class SequenceTests
    Implements IDisposable

    Private ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "seqtest-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly SaveSeqFolder As String = CSDS1.SeqFolder
    Private ReadOnly SaveAppDataFolder As String = AppDataFolderX.AppDataFolder

    Public Sub New()
        IO.Directory.CreateDirectory(Folder)
        CSDS1.SeqFolder = Folder
        AppDataFolderX.AppDataFolder = Folder
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CSDS1.SeqFolder = SaveSeqFolder
        AppDataFolderX.AppDataFolder = SaveAppDataFolder
        Try
            IO.Directory.Delete(Folder, True)
        Catch ex As IO.IOException
        End Try
    End Sub

    <Fact> Public Sub TheSquareKindsAreProofreadAndTheSpecialtyKindsAreNot()
        Assert.Equal(DatabaseCsdsX.SEQ_TYPE_NORMAL, CShort(DatabaseCsdsX.ESeqType.SQUARE_DANCE))
        Assert.Equal(DatabaseCsdsX.SEQ_TYPE_SCS_RH_LADY, CShort(DatabaseCsdsX.ESeqType.Z_Z))
        ' The specialty range is the one the graphics editor sends to frmSpecialtySquares (6 to 16).
        Assert.Equal(6S, CShort(DatabaseCsdsX.ESeqType.FIGURE_FILE))
        Assert.Equal(16S, CShort(DatabaseCsdsX.ESeqType.CAR_LIN))
        Assert.True(DatabaseCsdsX.ESeqType.SIGNED_STANDARD < DatabaseCsdsX.ESeqType.SQUARE_DANCE)
    End Sub

    <Fact> Public Sub ACallTypeLetterIsNamed()
        Assert.Equal("Call", CallTypeStrX.CallTypeStr(DatabaseCsdsX.CT_CALL))
        Assert.Equal("Formation", CallTypeStrX.CallTypeStr(DatabaseCsdsX.CT_FORMATION))
        Assert.Equal("Q", CallTypeStrX.CallTypeStr("Q"))
    End Sub

    <Fact> Public Sub ATypedSequenceIsSavedAndPrintedToATextFile()
        Dim Failure As Exception = Nothing
        Dim OutFile As String = IO.Path.Combine(Folder, "out.txt")
        Dim Seen As New List(Of String)
        Dim Worker As New Threading.Thread(
            Sub()
                Try
                    Csds2X.SeqDatabaseList = New clsSeqDatabaseList
                    Csds2X.SeqPrintList = New clsPrintList
                    Csds2X.SeqPrintList.Init(8)
                    Csds2X.SeqPrintList.OpenIt(IO.Path.Combine(Folder, "PrintList.dat"))
                    Dim Ier As SeqIoRoutX.EnumSeqIoError
                    SeqDbRoutX.SeqDatabaseCreate2("qtest", "Test sequences", Ier, 1)
                    Assert.Equal(SeqIoRoutX.EnumSeqIoError.SUCCESS, Ier)
                    Csds2X.SeqDatabaseList.Refresh()

                    ' A new sequence goes one past the end, then its text is stored.
                    Dim SeqIndex As Integer
                    Dim ErrorFlag As Boolean
                    SEQEDITX.SeqEditCreateNewSequence("QTEST", SeqIndex, ErrorFlag)
                    Assert.False(ErrorFlag)
                    Assert.Equal(1, SeqIndex)
                    Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet("QTEST", SeqIndex, 1, Ier)
                    SeqRecordRoutX.SeqRecordInsertText(R, "Heads square thru 4" & vbCrLf & "Swing thru")
                    SeqIoRoutX.SeqDbDataRecPut("QTEST", SeqIndex, R)
                    Assert.Equal("Heads square thru 4" & vbCrLf & "Swing thru",
                                 SeqRecordRoutX.SeqRecordToSeqText(SeqIoRoutX.SeqDbDataRecGet("QTEST", 1, 1, Ier)))
                    Assert.True(Csds2X.SeqPrintList.ItemIsInList("QTEST", 1))

                    ' Print the print list to one text file; the "open the file?" question is declined.
                    Dim Frm As New frmSeqPrint
                    Dim Watch As New Timer With {.Interval = 100}
                    AddHandler Watch.Tick,
                        Sub()
                            For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
                                If F Is Frm Then Continue For
                                Seen.Add(F.Name)
                                F.Close()
                            Next
                        End Sub
                    Frm.Show()
                    Frm.optFormatOneTextFile.Checked = True
                    CheckBoxRoutX.CheckBoxSetValue(Frm.chkDoubleSpace, False)
                    CheckBoxRoutX.CheckBoxSetValue(Frm.chkOnlyProofed, False)
                    Frm.txtOutputPathname.Text = OutFile
                    Watch.Start()
                    Frm.cmdPrint.PerformClick()
                    Watch.Stop()
                    Frm.Close()
                Catch ex As Exception
                    Failure = ex
                End Try
            End Sub)
        Worker.SetApartmentState(Threading.ApartmentState.STA)
        Worker.IsBackground = True
        Worker.Start()
        Assert.True(Worker.Join(120000), "printing did not return")
        Assert.Null(Failure)
        Dim Lines() As String = IO.File.ReadAllLines(OutFile)
        Assert.Equal(New String() {"QTEST-1", "Heads square thru 4", "Swing thru", ""}, Lines)
    End Sub

End Class
