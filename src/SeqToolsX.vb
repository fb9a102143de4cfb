''' <summary>
''' The Sequence - Tools jobs that work through whole databases: consistent capitalization,
''' duplicate sequences, optimizing, sequences above their database's level and
''' moving them.
''' </summary>
Module SeqToolsX

    ''' <summary>
    ''' Asks for a database; False when cancelled or it has no sequences.
    ''' </summary>
    Private Function MeSelectDatabase(ByVal CaptionStr As String, ByRef SeqDbName As String, ByRef StartIndex As Integer, ByRef EndIndex As Integer) As Boolean
        Dim OkFlag As Boolean
        ' The name is reset on each call rather than carried over from the caller's variable.
        SeqDbName = String.Empty
        SeqRout2X.SeqDatabaseSelect(CaptionStr, SeqDbName, StartIndex, EndIndex, OkFlag, 512)
        ' A database with no sequences can come back accepted, with EndIndex below StartIndex (for
        ' example Start 1, End 0). That case is reported and turned into False, so callers can
        ' loop from StartIndex to EndIndex without a guard.
        If OkFlag AndAlso EndIndex < StartIndex Then
            MyMsgBox2X.MyMsgBoxOk("Database " & SeqDbName & " has no sequences.")
            OkFlag = False
        End If
        Return OkFlag
    End Function

    ''' <summary>
    ''' Shows the sequences of SeqList in the sequence grid, or Msg when there are none.
    ''' </summary>
    Private Sub MeShowList(ByVal OwnerForm As Form, ByVal SeqList As clsPrintList, ByVal Caption As String, ByVal Msg As String)
        ' An empty list gives the message instead of an empty grid.
        If SeqList.GetNEntry <= 0 Then
            MyMsgBox2X.MyMsgBoxOk(Msg)
            Exit Sub
        End If
        Using Frm As New frmSeqGridList
            Frm.FormCaption = Caption
            Frm.NameOfList = Caption
            ' The grid offers moving its sequences to another database, and SeqMoveOutOfRange
            ' relies on this for its moving.
            Frm.ShowMoveToAnotherDbFlag = True
            Frm.PopulateFromList(SeqList)
            Frm.ShowDialog(OwnerForm)
        End Using
    End Sub

    ''' <summary>
    ''' Makes every line of every sequence of a database consistent (ConsistentLine), with
    ''' capitalization on whatever the preference says. SD-formatted sequences are left as they are.
    ''' </summary>
    Public Sub SeqConsistentCapitalization(ByVal OwnerForm As Form)
        ' Db is created before the Try so the close after End Try also runs after an exception.
        ' The preference is kept so it can be restored at that point too.
        Dim Db As New clsSeqDatabase
        Dim KeepCapFlag As Boolean = ConsistentCapitalizationFlag
        Try
            Dim SeqDbName As String = String.Empty
            Dim StartIndex, EndIndex As Integer
            If Not MeSelectDatabase("Consistent Capitalization", SeqDbName, StartIndex, EndIndex) Then Exit Sub
            Dim Msg As String = "Make the capitalization of every sequence in " & SeqDbName & " consistent with the call list?"
            If MyMsgBox2X.MyMsgBox2(Msg, MsgBoxStyle.Question Or MsgBoxStyle.OkCancel, "Consistent Capitalization", MyMsgBox2X.MMB2.DATABASE, 0, 0, 0, "", "", "") <> MsgBoxResult.Ok Then Exit Sub
            Dim Ier As SeqIoRoutX.EnumSeqIoError
            Db.DatabaseOpen(SeqDbName, 1, Ier)
            If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub
            MousePush(OwnerForm, True)
            ' The flag is forced on for the loop so ConsistentLine capitalizes whatever the user's
            ' preference is; the kept value is restored after the Try.
            ConsistentCapitalizationFlag = True
            Dim NChanged As Integer = 0
            For SeqIndex As Integer = StartIndex To EndIndex
                Dim R As SeqRecord = Db.DataRecGet(SeqIndex, Ier, 1)
                ' Unreadable records, sequences without text and SD-formatted ones are passed over
                ' and not counted.
                If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS OrElse R.LenText <= 0 OrElse (R.FlagMask And SEQ_SD_STYLE_BIT) <> 0 Then Continue For
                Dim Lines() As String = SeqRecordRoutX.SeqTextArrayFromSeqRec(R, 0)
                Dim ChangedFlag As Boolean = False
                ' Lines are used from index 1: element 0 is left out here and again in the count
                ' Lines.Length - 1 given at the rebuild below.
                For I As Integer = 1 To Lines.Length - 1
                    Dim L As String = Lines(I)
                    ConsistentLine(L)
                    ' ConsistentLine changes its argument, so comparing the result with the stored
                    ' line shows whether this line changed.
                    If L <> Lines(I) Then Lines(I) = L : ChangedFlag = True
                Next
                ' Only a sequence with at least one changed line is rebuilt and written back, so
                ' NChanged counts real changes only.
                If Not ChangedFlag Then Continue For
                SeqRecordRoutX.SeqRecordInsertText(R, SeqRout2X.SequenceTextFromArray(Lines.Length - 1, Lines, 0))
                Db.DataRecPut(R, SeqIndex, Ier)
                NChanged += 1
            Next
            MousePop(OwnerForm)
            MyMsgBox2X.MyMsgBoxOk(PluralX.Plural(NChanged, "sequence", 0) & " changed in " & SeqDbName & ".")
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ConsistentCapitalizationFlag = KeepCapFlag
        Db.DatabaseClose()
    End Sub

    ''' <summary>
    ''' Lists the sequences of a database whose text (ignoring case and spacing) is the same as
    ''' another's there.
    ''' </summary>
    Public Sub SeqFindDuplicates(ByVal OwnerForm As Form)
        ' Db is created before the Try so the close after End Try also runs after an exception. On
        ' success the database is already closed before the grid opens.
        Dim Db As New clsSeqDatabase
        Try
            Dim SeqDbName As String = String.Empty
            Dim StartIndex, EndIndex As Integer
            If Not MeSelectDatabase("Find Duplicates", SeqDbName, StartIndex, EndIndex) Then Exit Sub
            Dim Ier As SeqIoRoutX.EnumSeqIoError
            Db.DatabaseOpen(SeqDbName, 0, Ier)
            If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub
            Dim ByText As New Dictionary(Of String, List(Of Integer))
            For SeqIndex As Integer = StartIndex To EndIndex
                Dim R As SeqRecord = Db.DataRecGet(SeqIndex, Ier, 1)
                If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS OrElse R.LenText <= 0 Then Continue For
                ' To build the key, runs of whitespace (line breaks included) become one space,
                ' then the text is trimmed and upper-cased. So "heads  square thru" and "HEADS
                ' SQUARE THRU" share a key, while a single changed word does not.
                Dim Key As String = Text.RegularExpressions.Regex.Replace(SeqRecordRoutX.SeqRecordToSeqText(R), "\s+", " ").Trim.ToUpper
                ' Text made only of whitespace gives an empty key and is not compared.
                If Key.Length = 0 Then Continue For
                If Not ByText.ContainsKey(Key) Then ByText.Add(Key, New List(Of Integer))
                ByText(Key).Add(SeqIndex)
            Next
            Dim Found As New clsPrintList
            Found.Init(8)
            For Each Indexes As List(Of Integer) In ByText.Values
                ' Only texts shared by two or more sequences are listed, and every member of the
                ' group goes in, the first one included, in ascending index order.
                If Indexes.Count > 1 Then
                    For Each I As Integer In Indexes
                        Found.AddItem(SeqDbName, I, 1)
                    Next
                End If
            Next
            ' The database is closed before the modal grid so it is not held open while the user
            ' works there.
            Db.DatabaseClose()
            MeShowList(OwnerForm, Found, "Duplicate sequences in " & SeqDbName, "No duplicate sequences in " & SeqDbName & ".")
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Db.DatabaseClose()
    End Sub

    ''' <summary>
    ''' Adds to Found the sequences of SeqDbName with a call above the database's level.
    ''' </summary>
    Private Sub MeAddOutsideLevel(ByVal SeqDbName As String, ByVal Found As clsPrintList)
        Dim Ier As SeqIoRoutX.EnumSeqIoError
        Dim F As SeqFirstRecord = Csds2X.SeqDatabaseList.FirstRecGet(SeqDbName, Ier)
        ' If the first record can't be read, nothing is added and the caller gets no message; a
        ' failed open below also adds nothing.
        If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub
        Dim MaxLevelStr As String = String.Empty
        Dim MaxLevelIndex As Integer
        ' MaxLevelIndex, filled here, is the bound each sequence's level index is compared with.
        SeqIoRoutX.SeqDbMaxLevelGet(SeqDbName, MaxLevelStr, MaxLevelIndex, 0)
        Dim Db As New clsSeqDatabase
        Db.DatabaseOpen(SeqDbName, 0, Ier)
        If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub
        ' The range comes from the first record, not from the caller, so both callers scan the
        ' whole database.
        For SeqIndex As Integer = F.StartSeqIndex To F.EndSeqIndex
            Dim R As SeqRecord = Db.DataRecGet(SeqIndex, Ier, 1)
            ' The test is strictly greater, so a sequence exactly at the database's level is not
            ' listed.
            If Ier = SeqIoRoutX.EnumSeqIoError.SUCCESS AndAlso R.LenText > 0 AndAlso SeqRecordRoutX.SeqRecordToLevelIndex(R) > MaxLevelIndex Then
                Found.AddItem(SeqDbName, SeqIndex, 1)
            End If
        Next
        Db.DatabaseClose()
    End Sub

    ''' <summary>
    ''' Lists, over every database not marked to be ignored, the sequences with a call above the
    ''' database's level.
    ''' </summary>
    Public Sub SeqFindOutsideDatabaseLevel(ByVal OwnerForm As Form)
        Try
            Dim Found As New clsPrintList
            Found.Init(8)
            Dim Ier As SeqIoRoutX.EnumSeqIoError
            MousePush(OwnerForm, True)
            For DbIndex As Integer = 1 To Csds2X.SeqDatabaseList.NDatabase
                Dim SeqDbName As String = Csds2X.SeqDatabaseList.DatabaseNameFromIndex(DbIndex)
                ' The error from this read isn't checked here; MeAddOutsideLevel reads the first
                ' record again and skips a database it can't read.
                If Not Csds2X.SeqDatabaseList.FirstRecGet(SeqDbName, Ier).IgnoreThisDbFlag Then MeAddOutsideLevel(SeqDbName, Found)
            Next
            MousePop(OwnerForm)
            MeShowList(OwnerForm, Found, "Sequences outside their database's level", "Every sequence is within its database's level.")
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The sequences of one database above its level, in the sequence grid, where they are moved
    ''' to another database.
    ''' </summary>
    Public Sub SeqMoveOutOfRange(ByVal OwnerForm As Form)
        Try
            Dim SeqDbName As String = String.Empty
            Dim StartIndex, EndIndex As Integer
            If Not MeSelectDatabase("Move Out-of-range Sequences", SeqDbName, StartIndex, EndIndex) Then Exit Sub
            Dim Found As New clsPrintList
            Found.Init(8)
            ' Unlike SeqFindOutsideDatabaseLevel, only this one database is scanned, and its
            ' ignore mark is not checked.
            MeAddOutsideLevel(SeqDbName, Found)
            MeShowList(OwnerForm, Found, "Out-of-range sequences in " & SeqDbName, "Every sequence of " & SeqDbName & " is within its level.")
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Compacts every sequence database (DatabaseCompactAndRepair, keeping no backup).
    ''' </summary>
    Public Sub SeqOptimizeDatabases(ByVal OwnerForm As Form)
        Try
            Dim N As Integer = Csds2X.SeqDatabaseList.NDatabase
            ' With no databases the user is told and asked nothing.
            If N <= 0 Then MyMsgBox2X.MyMsgBoxOk("There are no sequence databases.") : Exit Sub
            Dim Msg As String = "Compact all " & PluralX.Plural(N, "sequence database", 0) & "?"
            If MyMsgBox2X.MyMsgBox2(Msg, MsgBoxStyle.Question Or MsgBoxStyle.OkCancel, "Optimize Databases", MyMsgBox2X.MMB2.DATABASE, 0, 0, 0, "", "", "") <> MsgBoxResult.Ok Then Exit Sub
            ' Each database name is turned into its file pathname, which is what the compaction
            ' works on.
            For DbIndex As Integer = 1 To N
                Dim Pathname As String = SeqIoRoutX.SeqDatabasePathnameFromSeqDbName(Csds2X.SeqDatabaseList.DatabaseNameFromIndex(DbIndex))
                DatabaseCompactAndRepairX.DatabaseCompactAndRepair(OwnerForm, Pathname, 3)
            Next
            ' The count is N whatever each compaction did, since no result is collected in the
            ' loop.
            MyMsgBox2X.MyMsgBoxOk(PluralX.Plural(N, "sequence database", 0) & " compacted.")
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Moves every sequence with text of SourceDb to the end of DestDb, in order (frmSeqMoveAll
    ''' asks which and confirms); dates, dances and the print list follow.
    ''' </summary>
    Public Sub SeqMoveAll(ByVal SourceDb As String, ByVal DestDb As String)
        Try
            Dim Ier As SeqIoRoutX.EnumSeqIoError
            ' The source range is read once and walked in order, so moved sequences keep their
            ' relative order at the destination.
            Dim F As SeqFirstRecord = Csds2X.SeqDatabaseList.FirstRecGet(SourceDb, Ier)
            If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub
            Dim NMoved, NDance, NDate As Integer
            Dim Copied, PrintListFlag As Boolean
            For I As Integer = F.StartSeqIndex To F.EndSeqIndex
                Dim R As SeqRecord = SeqIoRoutX.SeqDbDataRecGet(SourceDb, I, 1, Ier)
                ' A sequence that can't be read, or whose text is only whitespace, is left in the
                ' source and not counted.
                If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS OrElse SeqRecordRoutX.SeqRecordToSeqText(R).Trim.Length = 0 Then Continue For
                ' The destination's first record is read again each time because every move
                ' appends at EndSeqIndex + 1. UpdateValuesForDatabase below refreshes the
                ' destination's values before the next read, so a destination ending at 40 gets
                ' sequences at 41, then 42.
                Dim D As SeqFirstRecord = Csds2X.SeqDatabaseList.FirstRecGet(DestDb, Ier)
                If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit For
                Dim DanceCount, DateCount As Integer
                SeqRout2X.SeqMoveOneSequenceBetween(SourceDb, I, DestDb, D.EndSeqIndex + 1, Copied, DanceCount, DateCount, PrintListFlag)
                ' The first failed copy or failed destination read ends the loop. Sequences
                ' already moved stay moved, and the message counts only them.
                If Not Copied Then Exit For
                Csds2X.SeqDatabaseList.UpdateValuesForDatabase(DestDb)
                NMoved += 1 : NDance += DanceCount : NDate += DateCount
            Next
            ' The whole list is refreshed once after the loop, so the source's changed values show
            ' as well.
            Csds2X.SeqDatabaseList.Refresh()
            MyMsgBox2X.MyMsgBoxOk(PluralX.Plural(NMoved, "sequence", 0) & " moved from " & SourceDb & " to " & DestDb & "." & vbCrLf & vbCrLf & _
                NDate & " dates updated." & vbCrLf & NDance & " dances updated.")
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
