''' <summary>
''' Parses many sequences, or many getin/getout records, in one run behind a cancellable progress
''' form. ParseAllSequences fills a clsPrintList with database ranges for the chosen option and asks
''' frmParseAll for the filters. For all databases it builds the list only after that dialog, from
''' each database's first record. It then hands the list to ParseSeqList, which parses each sequence
''' and can skip old ones. ParseSeqList tallies results, adds the calls used to a list's use counts,
''' writes those counts back and shows a summary. ParseAllSqdb does the same for the records of one
''' opened getin/getout database; both call PARSROUTX.ParseAllBegin once before their loop.
''' </summary>
Module PALLSEQX

    ''' <summary>
    ''' Which sequences "parse several" works on.
    ''' </summary>
    Public Enum EnumParseAll As Integer
        ONE_DATABASE = 1
        ALL_DATABASES = 2
        PRINT_LIST = 3
        DATE_USED = 4
    End Enum

    ''' <summary>
    ''' Parses several sequences (PINDSEQX.ParseIndivSeq): those of one database, of all databases
    ''' (by author and level, frmParseAll), of the print list, or of a date. With "within the last
    ''' N years" only sequences changed since then are parsed; with a call list chosen, the calls
    ''' of the sequences parsed are added to that list's use counts. Ends with a summary and the
    ''' sequences that failed.
    ''' </summary>
    Public Sub ParseAllSequences(ByVal OptionType As EnumParseAll)
        Dim SeqList As New clsPrintList
        Dim UserId As Short = -1
        Dim StartLevelIndex, EndLevelIndex, WithinLastNYears As Integer
        Dim ListName As String = ""
        Dim Title As String = "Parse Sequences"
        Try
            SeqList.Init(8)
            ' Each case fills SeqList before the dialog except ALL_DATABASES, whose list depends
            ' on the author and level filters chosen in it.
            Select Case OptionType
                Case EnumParseAll.ONE_DATABASE
                    Dim DbName As String = String.Empty
                    Dim First, Last As Integer
                    Dim Ok As Boolean
                    SeqRout2X.SeqDatabaseSelect("Parse", DbName, First, Last, Ok, 512)
                    ' A cancelled database choice ends the run before the options dialog is shown.
                    If Not Ok Then Exit Sub
                    SeqList.AddRange(DbName, First, Last, 1)
                    Title = "Parse sequences of " & DbName
                Case EnumParseAll.ALL_DATABASES
                    Title = "Parse sequences of all databases"
                Case EnumParseAll.PRINT_LIST
                    Dim Db As String = String.Empty
                    Dim First, Last As Integer
                    ' Entries are read from index 1, and those with an empty database name add
                    ' nothing.
                    For I As Integer = 1 To Csds2X.SeqPrintList.GetNEntry
                        Csds2X.SeqPrintList.GetEntryByIndex(I, Db, First, Last)
                        If Db.Length > 0 Then SeqList.AddRange(Db, First, Last, 1)
                    Next I
                    Title = "Parse sequences of the print list"
                Case EnumParseAll.DATE_USED
                    Dim DateId As Integer
                    Csds2X.DatesDatabase.SelectDate(DateId, 0)
                    ' A DateId of zero or less means no date was chosen.
                    If DateId <= 0 Then Exit Sub
                    Dim DateStr As String = "", Loc As String = "", Grp As String = ""
                    Dim Names() As String = Nothing, Ranges() As String = Nothing
                    Dim NDb As Integer
                    Csds2X.DatesDatabase.PrimaryDataRead(DateId, DateStr, Loc, Grp, Names, Ranges, NDb)
                    Dim Combined As New System.Text.StringBuilder
                    ' Names and Ranges are read from index 1, one pair per database; Names(1) "X"
                    ' and Ranges(1) "1-10" add "X", a line break, three spaces, "1-10" and a line
                    ' break, which AddFromStr then reads.
                    For I As Integer = 1 To NDb
                        Combined.Append(Names(I) & vbCrLf & Space(3) & Ranges(I) & vbCrLf)
                    Next I
                    Dim AddError As Boolean
                    ' When the date lists no database nothing is added, and ParseSeqList reports
                    ' that there is nothing to parse.
                    If Combined.Length > 0 Then SeqList.AddFromStr(Combined.ToString, AddError, "", 9)
                    Title = "Parse sequences used " & DateStr
            End Select
            With New frmParseAll
                .FormCaption = "Parse Sequences"
                .Title = Title
                .OptionType = OptionType
                .ShowDialog()
                ' Any result other than OK ends without parsing, for every option.
                If .ReturnValue <> MsgBoxResult.Ok Then Exit Sub
                UserId = .UserId
                StartLevelIndex = .StartLevelIndex
                EndLevelIndex = .EndLevelIndex
                WithinLastNYears = .WithinLastNYears
                ' Nothing becomes "", so ParseSeqList can test ListName.Length.
                ListName = If(.ListName, "")
            End With
            If OptionType = EnumParseAll.ALL_DATABASES Then
                Dim Names() As String = SeqRout2X.GetSeqDbNameArray()
                ' Starts at 1, so slot 0 of the name array is never used.
                For I As Integer = 1 To Names.Length - 1
                    Dim Ier As SeqIoRoutX.EnumSeqIoError
                    Dim First As DatabaseCsdsX.SeqFirstRecord = SeqIoRoutX.SeqDbFirstRecGet(Names(I), 0, Ier)
                    ' A database whose first record cannot be read, or that is marked to be
                    ' ignored, adds nothing.
                    If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS OrElse First.IgnoreThisDbFlag Then Continue For
                    ' A negative UserId, the value kept when the dialog sets none, takes databases
                    ' of every author.
                    If UserId >= 0 AndAlso First.UserId <> UserId Then Continue For
                    Dim Lev As Integer = LEVROUTX.LevelIndexFromLevelStr(If(First.MaxLevel, "").Trim)
                    ' The level filter applies only when StartLevelIndex is above 0 and the
                    ' database's level is known; an EndLevelIndex of 0 sets no upper bound. With 2
                    ' to 4, level 5 is skipped and an unknown level 0 is kept.
                    If StartLevelIndex > 0 AndAlso Lev > 0 AndAlso (Lev < StartLevelIndex OrElse (EndLevelIndex > 0 AndAlso Lev > EndLevelIndex)) Then Continue For
                    ' A start of 0 or below is raised to 1, so start 0 and end 12 add sequences 1
                    ' to 12; a range with end below start, or end 0, adds nothing.
                    If First.EndSeqIndex >= First.StartSeqIndex AndAlso First.EndSeqIndex > 0 Then SeqList.AddRange(Names(I), Math.Max(1, First.StartSeqIndex), First.EndSeqIndex, 1)
                Next I
            End If
            ParseSeqList(SeqList, Title, WithinLastNYears, ListName)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Parses every sequence of SeqList (see ParseAllSequences) and shows the summary.</summary>
    Public Sub ParseSeqList(ByVal SeqList As clsPrintList, ByVal Title As String, ByVal WithinLastNYears As Integer, ByVal ListName As String)
        Dim InProgressForm As New clsInProgress
        Dim NOk, NFail, NSkip As Integer
        Dim Failures As New System.Text.StringBuilder
        Dim UseCounts() As Short = Nothing
        Try
            ' The use counts are read only when a call list was chosen, and are indexed by call
            ' handle.
            If ListName.Length > 0 Then UseCounts = Csds2X.ListDatabase.UseCountArrayGet(ListName)
            Dim NTotal As Integer = SeqList.GetNItems
            ' An empty list gives a message and returns before the progress form opens.
            If NTotal <= 0 Then
                MyMsgBox2X.MyMsgBox2NoReturn("No sequences to parse.", MsgBoxStyle.Information, Title, MyMsgBox2X.MMB2.ME)
                Exit Sub
            End If
            With InProgressForm
                .SetCallingForm(Form.ActiveForm)
                .IpMessage = Title
                .CancelButtonVisible = True
                .GaugeMaxValue = NTotal
                .GaugeVisible = True
                .BeginForm()
            End With
            ' ParseAllBegin runs once, before the first sequence is parsed.
            PARSROUTX.ParseAllBegin()
            Dim Count As Integer = 0
            ' MinYear 0 turns the age filter off; with N = 3 it is the current year minus 3.
            Dim MinYear As Integer = If(WithinLastNYears > 0, Today.Year - WithinLastNYears, 0)
            For E As Integer = 1 To SeqList.GetNEntry
                Dim Db As String = String.Empty
                Dim First, Last As Integer
                SeqList.GetEntryByIndex(E, Db, First, Last)
                For SeqIndex As Integer = First To Last
                    Count += 1
                    InProgressForm.CounterValue = Count
                    If InProgressForm.IsCancelled Then Exit For
                    Dim Ier As SeqIoRoutX.EnumSeqIoError
                    If MinYear > 0 Then
                        Dim Rec As DatabaseCsdsX.SeqRecord = SeqIoRoutX.SeqDbDataRecGet(Db, SeqIndex, 1, Ier)
                        ' Only a record read without error and carrying a known year older than
                        ' MinYear is skipped; such ones count in NSkip, not in NOk or NFail.
                        If Ier = SeqIoRoutX.EnumSeqIoError.SUCCESS AndAlso Rec.LastModifiedYear > 0 AndAlso Rec.LastModifiedYear < MinYear Then NSkip += 1 : Continue For
                    End If
                    Dim Handl() As Short = Nothing
                    Dim Msg As String = ""
                    PINDSEQX.ParseIndivSeq(Db, SeqIndex, False, Handl, Msg, Ier, 0)
                    ' Success is judged only by an empty Msg; each failure adds a line
                    ' "database-index:  message" to the summary.
                    If Msg.Length = 0 Then NOk += 1 Else NFail += 1 : Failures.AppendLine(Db & "-" & SeqIndex & ":  " & Msg)
                    If UseCounts IsNot Nothing AndAlso Handl IsNot Nothing AndAlso Msg.Length = 0 Then
                        For K As Integer = 1 To Handl.Length - 1
                            Dim H As Integer = Handl(K)
                            ' Handles are read from index 1, and a handle listed twice is counted
                            ' twice. Handles out of range and negative counts are left alone, and
                            ' a count stops rising at 9999.
                            If H > 0 AndAlso H < UseCounts.Length AndAlso UseCounts(H) >= 0 AndAlso UseCounts(H) < 9999 Then UseCounts(H) += 1S
                        Next K
                    End If
                Next SeqIndex
                If InProgressForm.IsCancelled Then Exit For
            Next E
            InProgressForm.EndForm()
            ' Counts are written back even after a cancel, covering the sequences parsed until
            ' then.
            If UseCounts IsNot Nothing Then Csds2X.ListDatabase.UseCountArrayPut(ListName, UseCounts)
            Dim Summary As String = NOk & " sequence(s) parsed, " & NFail & " failed" & If(NSkip > 0, ", " & NSkip & " older ones skipped", "") & "."
            If NFail > 0 Then Summary &= vbCrLf & vbCrLf & Failures.ToString
            MyMsgBox2X.MyMsgBox2NoReturn(Summary, If(NFail > 0, MsgBoxStyle.Exclamation, MsgBoxStyle.Information), Title, MyMsgBox2X.MMB2.ME)
        Catch ex As Exception
            InProgressForm.EndForm()
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Parses several getin/getout records (PINDSQDBX.ParseIndivSqdb): a database and a
    ''' range of records (or all of them) are chosen; the records whose handles or level changed
    ''' are written back. Ends with a summary and the records that failed.
    ''' </summary>
    Public Sub ParseAllSqdb()
        Dim InProgressForm As New clsInProgress
        Try
            Dim ProcessAll, OpenError As Boolean
            Dim First, Last As Integer
            SQDBRT2X.SqdbDatabasePromptForThenOpen(512 Or 1024 Or 2048 Or 256, 65, ProcessAll, First, Last, OpenError)
            If OpenError Then Exit Sub
            ' With ProcessAll, or no valid first record, the whole database from record 1 is
            ' parsed.
            If ProcessAll OrElse First <= 0 Then First = 1 : Last = SQDBRT2X.SqdbDatabaseNRec4
            ' Keeps the range within the records the database holds.
            Last = Math.Min(Last, SQDBRT2X.SqdbDatabaseNRec4)
            Dim Title As String = "Parse " & SQDBRT2X.SqdbDatabaseName & " records"
            Dim NOk, NFail, NChanged As Integer
            Dim Failures As New System.Text.StringBuilder
            With InProgressForm
                .SetCallingForm(Form.ActiveForm)
                .IpMessage = Title
                .CancelButtonVisible = True
                ' At least 1, so an empty range still gives the gauge a positive maximum.
                .GaugeMaxValue = Math.Max(1, Last - First + 1)
                .GaugeVisible = True
                .BeginForm()
            End With
            PARSROUTX.ParseAllBegin()
            For IRec4 As Integer = First To Last
                InProgressForm.CounterValue = IRec4 - First + 1
                If InProgressForm.IsCancelled Then Exit For
                ' Deleted records are skipped without being counted as parsed or failed.
                If SQDBRT2X.SqdbRecordIsDeleted(SQDBRT2X.SqdbRecordReadByRecIndex(IRec4)) Then Continue For
                Dim Msg As String = ""
                Dim Changed, Ok As Boolean
                PINDSQDBX.ParseIndivSqdb(IRec4, Msg, Changed, Ok, 0)
                If Ok Then NOk += 1 Else NFail += 1 : Failures.AppendLine("# " & IRec4 & ":  " & Msg.Trim)
                ' NChanged is counted apart from success, so a record may be both failed and
                ' changed.
                If Changed Then NChanged += 1
            Next IRec4
            InProgressForm.EndForm()
            Dim Summary As String = NOk & " record(s) parsed (" & NChanged & " changed), " & NFail & " failed."
            If NFail > 0 Then Summary &= vbCrLf & vbCrLf & Failures.ToString
            MyMsgBox2X.MyMsgBox2NoReturn(Summary, If(NFail > 0, MsgBoxStyle.Exclamation, MsgBoxStyle.Information), Title, MyMsgBox2X.MMB2.ME)
            SQDBRT2X.SqdbDatabaseClose()
        Catch ex As Exception
            InProgressForm.EndForm()
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
