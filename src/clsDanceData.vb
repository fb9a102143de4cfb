''' <summary>
''' One dance database, DanceFolder\DanceName.DanMdb: the info record with its 20 frame headers, the
''' linked frame records (record index 1...), the 12 documents, the excluded dates and the music
''' played at the dance. DatabaseOpen, the calls, then DatabaseClose.
''' </summary>
Friend Class clsDanceData

    ''' <summary>
    ''' These table names are shared by the readers and writers here and by CreateTables, so the
    ''' file layout and its access code use one spelling.
    ''' </summary>
    Private Const TABLE_INFO As String = "InfoTable"
    Private Const TABLE_FRAME_HEADER As String = "FrameHeaderTable"
    Private Const TABLE_FRAME_RECORD As String = "FrameRecordTable"
    Private Const TABLE_DOCUMENT As String = "DocumentTable"
    Private Const TABLE_EXCLUDED_DATE As String = "ExcludedDateTable"
    Private Const TABLE_MUSIC_HISTORY As String = "MusicHistoryTable"

    ''' <summary>
    ''' Key columns passed to DbTableRecordCount and used in SQL text. FR_ID is the record number
    ''' that FrmRead uses as the array index.
    ''' </summary>
    Private Const FR_ID As String = "FrameRecId"
    Private Const MH_ID As String = "MusicHistoryId"

    ''' <summary>
    ''' Set by DatabaseOpen. Every other member uses it as is, so DatabaseOpen must have succeeded
    ''' before any read or write.
    ''' </summary>
    Private dbs As dao.Database
    ''' <summary>
    ''' Lets DatabaseOpen close the previous dance before opening another.
    ''' </summary>
    Private OpenFlag As Boolean = False

    ''' <summary>
    ''' ErrorFlag True means the dance could not be opened (nothing is shown for a missing dance).
    ''' With MustExistFlag False a missing dance database is created first.
    ''' </summary>
    Public Sub DatabaseOpen(ByVal DanceName As String, ByVal MustExistFlag As Boolean, ByRef ErrorFlag As Boolean)
        ' Pessimistic default: each early exit and each exception leaves ErrorFlag True, and only
        ' MdbDatabaseOpen can clear it.
        ErrorFlag = True
        Try
            ' One dance is open at a time per instance; opening another closes the current one
            ' first.
            If OpenFlag Then DatabaseClose()
            Dim Pathname As String = DanceRout3.DanMdbPathname(DanceName)
            If Not NorleniaMisc.ExistFile(Pathname) Then
                If MustExistFlag Then Exit Sub      ' the callers advise
                Dim ErrorNum As Integer
                ' The new file gets its tables from CreateTables, through DanMdbCreateDatabase,
                ' before the open below.
                DanceRout3.DanMdbCreateDatabase(DanceName, ErrorNum)
                If ErrorNum <> 0 Then Exit Sub
            End If
            dbs = DatabaseRout2X.MdbDatabaseOpen(Pathname, ErrorFlag)
            If ErrorFlag Then Exit Sub      ' already advised
            ' Set only after a successful open.
            OpenFlag = True
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "Dance = " & DanceName)
        End Try
    End Sub

    Public Sub DatabaseClose()
        OpenFlag = False
        DatabaseRout2X.MdbDatabaseClose(dbs)
    End Sub

    '----------------------------------------------------------------------------------------
    ' Info record and frame headers
    '----------------------------------------------------------------------------------------
    Public Function InfoRead() As DanceInfoRout.DanceInfoRecord
        Dim Rec As New DanceInfoRout.DanceInfoRecord
        ' Starts from the initialized record, so a missing or empty info table returns those
        ' defaults, and frames with no header row keep them too.
        DanceInfoRout.DanceInfoRecInit(Rec)
        Dim rst As dao.Recordset = Nothing
        Dim ErrorFlag As Boolean
        Try
            rst = DatabaseRout2X.RecordsetOpenTable(dbs, TABLE_INFO, ErrorFlag, 0)
            ' Only the first row of the info table is read; InfoWrite keeps the table to one row.
            If Not ErrorFlag AndAlso rst.RecordCount > 0 Then
                rst.MoveFirst()
                With Rec
                    .DanceDescription = DatabaseRoutX.RsGet_TextOrEmpty(rst, "DanceDescription")
                    .LeftFrameIndex = DatabaseRoutX.RsGet_Int32OrNegOne(rst, "LeftFrameIndex")
                    .RightFrameIndex = DatabaseRoutX.RsGet_Int32OrNegOne(rst, "RightFrameIndex")
                    .ActiveFrameIndex = DatabaseRoutX.RsGet_Int32OrZero(rst, "ActiveFrameIndex")
                    .UsedFirstPtr = DatabaseRoutX.RsGet_Int32OrNegOne(rst, "UsedFirstPtr")
                    .HeldFirstPtr = DatabaseRoutX.RsGet_Int32OrNegOne(rst, "HeldFirstPtr")
                    .ExcludeMask = DatabaseRoutX.RsGet_Int16OrZero(rst, "ExcludeMask")
                    .DeSeqProblemFilterMask = DatabaseRoutX.RsGet_Int16OrZero(rst, "DeSeqProblemFilterMask")
                    .DeActiveFrameIndex = DatabaseRoutX.RsGet_Int32OrZero(rst, "DeActiveFrameIndex")
                    .DvScreenMode = DatabaseRoutX.RsGet_Int32OrZero(rst, "DvScreenMode")
                    .DvShowEmptySeqFramesFlag = DatabaseRoutX.RsGet_BooleanOrFalse(rst, "DvShowEmptySeqFramesFlag")
                    .DanceDate = DatabaseRoutX.RsGet_Date(rst, "DanceDate")
                    .Location = DatabaseRoutX.RsGet_TextOrEmpty(rst, "Location")
                    .GroupName = DatabaseRoutX.RsGet_TextOrEmpty(rst, "GroupName")
                    .QuickListName = DatabaseRoutX.RsGet_TextOrEmpty(rst, "QuickListName")
                    .TipSeconds = DatabaseRoutX.RsGet_Int32OrZero(rst, "TipSeconds")
                    .BreakSeconds = DatabaseRoutX.RsGet_Int32OrZero(rst, "BreakSeconds")
                    .SightListName = DatabaseRoutX.RsGet_TextOrEmpty(rst, "SightListName")
                    .GetoutType = DatabaseRoutX.RsGet_Int16OrZero(rst, "GetoutType")
                    .GetoutMinLevel = DatabaseRoutX.RsGet_TextOrEmpty(rst, "GetoutMinLevel")
                    .GetoutMaxLevel = DatabaseRoutX.RsGet_TextOrEmpty(rst, "GetoutMaxLevel")
                    .RemovedSeqSeqDbName = DatabaseRoutX.RsGet_TextOrEmpty(rst, "RemovedSeqSeqDbName")
                    .RemovedSeqSeqIndex = DatabaseRoutX.RsGet_Int32OrNegOne(rst, "RemovedSeqSeqIndex")
                    .RemovedSeqFrameIndex = DatabaseRoutX.RsGet_Int32OrZero(rst, "RemovedSeqFrameIndex")
                    .SeqSel2MinLevelIndex = DatabaseRoutX.RsGet_Int32OrNegOne(rst, "SeqSel2MinLevelIndex")
                    .SeqSel2MaxLevelIndex = DatabaseRoutX.RsGet_Int32OrNegOne(rst, "SeqSel2MaxLevelIndex")
                    .SeqSel2SeqDb = DatabaseRoutX.RsGet_TextOrEmpty(rst, "SeqSel2SeqDb")
                    .DanceLevel = DatabaseRoutX.RsGet_TextOrEmpty(rst, "DanceLevel")
                    .NewDanceOptionMask = DatabaseRoutX.RsGet_Int16OrZero(rst, "NewDanceOptionMask")
                    .NewDanceTemplate = DatabaseRoutX.RsGet_TextOrEmpty(rst, "NewDanceTemplate")
                    .NumberOfSquares = DatabaseRoutX.RsGet_Int32OrNegOne(rst, "NumberOfSquares")
                    .Income = DatabaseRoutX.RsGet_SingleOrNegOne(rst, "Income")
                    .PlaneFare = DatabaseRoutX.RsGet_SingleOrNegOne(rst, "PlaneFare")
                    .LodgingCost = DatabaseRoutX.RsGet_SingleOrNegOne(rst, "LodgingCost")
                    .Mileage = DatabaseRoutX.RsGet_Int32OrNegOne(rst, "Mileage")
                    .OtherExpensesStr = DatabaseRoutX.RsGet_TextOrEmpty(rst, "OtherExpensesStr")
                    .SharedProgramWith = DatabaseRoutX.RsGet_TextOrEmpty(rst, "SharedProgramWith")
                    .PerDiemDays = DatabaseRoutX.RsGet_SingleOrNegOne(rst, "PerDiemDays")
                    .PerDiemLocation = DatabaseRoutX.RsGet_TextOrEmpty(rst, "PerDiemLocation")
                    .WithSpouseFlag = DatabaseRoutX.RsGet_BooleanOrFalse(rst, "WithSpouseFlag")
                    .NotesStr = DatabaseRoutX.RsGet_TextOrEmpty(rst, "NotesStr")
                End With
            End If
            ' The same variable is reused for the header table; the close after the Catch covers a
            ' recordset still open when an exception occurs.
            DatabaseRout2X.RecordsetClose(rst)

            ' frame headers, one row per frame 0 to 19
            rst = DatabaseRout2X.RecordsetOpenTable(dbs, TABLE_FRAME_HEADER, ErrorFlag, 0)
            If Not ErrorFlag AndAlso rst.RecordCount > 0 Then
                rst.MoveFirst()
                Do While Not rst.EOF
                    Dim n As Integer = DatabaseRoutX.RsGet_Int32OrNegOne(rst, "FrameIndex")
                    ' FrameIndex values outside 0 to 19 are skipped, which keeps the write into
                    ' Rec.Frame within the 20 frames that InfoWrite stores.
                    If n >= 0 AndAlso n <= 19 Then
                        With Rec.Frame(n)
                            .Title = DatabaseRoutX.RsGet_TextOrEmpty(rst, "Title")
                            .LastSeqDb = DatabaseRoutX.RsGet_TextOrEmpty(rst, "LastSeqDb")
                            .LastSeqIndex = DatabaseRoutX.RsGet_Int32OrNegOne(rst, "LastSeqIndex")
                            .FirstPtr = DatabaseRoutX.RsGet_Int32OrNegOne(rst, "FirstPtr")
                            .SeqFilterMask = DatabaseRoutX.RsGet_Int16OrZero(rst, "SeqFilterMask")
                            .BackgroundColor = DatabaseRoutX.RsGet_ColorOrWhite(rst, "BackgroundColor")
                        End With
                    End If
                    rst.MoveNext()
                Loop
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ' Closes the header recordset on both the normal path and the exception path.
        DatabaseRout2X.RecordsetClose(rst)
        Return Rec
    End Function

    ''' <summary>ErrorCode 0 = written, 1 = a table could not be opened, 2 = exception.</summary>
    Public Sub InfoWrite(ByRef Rec As DanceInfoRout.DanceInfoRecord, ByRef ErrorCode As Integer)
        Dim rst As dao.Recordset = Nothing
        Dim ErrorFlag As Boolean
        ' 1 is preset so that a table that cannot be opened exits with the right code without
        ' another assignment.
        ErrorCode = 1
        Try
            rst = DatabaseRout2X.RecordsetOpenTable(dbs, TABLE_INFO, ErrorFlag, 0)
            If ErrorFlag Then Exit Sub
            ' Edits the single existing row or adds it the first time, so this method never puts a
            ' second row in the table.
            If rst.RecordCount > 0 Then
                rst.MoveFirst()
                rst.Edit()
            Else
                rst.AddNew()
            End If
            With Rec
                DatabaseRoutX.RsUpdate_Text(rst, "DanceDescription", .DanceDescription)
                DatabaseRoutX.RsUpdate_Int32(rst, "LeftFrameIndex", .LeftFrameIndex)
                DatabaseRoutX.RsUpdate_Int32(rst, "RightFrameIndex", .RightFrameIndex)
                DatabaseRoutX.RsUpdate_Int32(rst, "ActiveFrameIndex", .ActiveFrameIndex)
                DatabaseRoutX.RsUpdate_Int32(rst, "UsedFirstPtr", .UsedFirstPtr)
                DatabaseRoutX.RsUpdate_Int32(rst, "HeldFirstPtr", .HeldFirstPtr)
                DatabaseRoutX.RsUpdate_Int16(rst, "ExcludeMask", .ExcludeMask)
                DatabaseRoutX.RsUpdate_Int16(rst, "DeSeqProblemFilterMask", .DeSeqProblemFilterMask)
                DatabaseRoutX.RsUpdate_Int32(rst, "DeActiveFrameIndex", .DeActiveFrameIndex)
                DatabaseRoutX.RsUpdate_Int32(rst, "DvScreenMode", .DvScreenMode)
                DatabaseRoutX.RsUpdate_Boolean(rst, "DvShowEmptySeqFramesFlag", .DvShowEmptySeqFramesFlag)
                DatabaseRoutX.RsUpdate_Date(rst, "DanceDate", .DanceDate, 1)
                DatabaseRoutX.RsUpdate_Text(rst, "Location", .Location)
                DatabaseRoutX.RsUpdate_Text(rst, "GroupName", .GroupName)
                DatabaseRoutX.RsUpdate_Text(rst, "QuickListName", .QuickListName)
                DatabaseRoutX.RsUpdate_Int32(rst, "TipSeconds", .TipSeconds)
                DatabaseRoutX.RsUpdate_Int32(rst, "BreakSeconds", .BreakSeconds)
                DatabaseRoutX.RsUpdate_Text(rst, "SightListName", .SightListName)
                DatabaseRoutX.RsUpdate_Int16(rst, "GetoutType", .GetoutType)
                DatabaseRoutX.RsUpdate_Text(rst, "GetoutMinLevel", .GetoutMinLevel)
                DatabaseRoutX.RsUpdate_Text(rst, "GetoutMaxLevel", .GetoutMaxLevel)
                DatabaseRoutX.RsUpdate_Text(rst, "RemovedSeqSeqDbName", .RemovedSeqSeqDbName)
                DatabaseRoutX.RsUpdate_Int32(rst, "RemovedSeqSeqIndex", .RemovedSeqSeqIndex)
                DatabaseRoutX.RsUpdate_Int32(rst, "RemovedSeqFrameIndex", .RemovedSeqFrameIndex)
                DatabaseRoutX.RsUpdate_Int32(rst, "SeqSel2MinLevelIndex", .SeqSel2MinLevelIndex)
                DatabaseRoutX.RsUpdate_Int32(rst, "SeqSel2MaxLevelIndex", .SeqSel2MaxLevelIndex)
                DatabaseRoutX.RsUpdate_Text(rst, "SeqSel2SeqDb", .SeqSel2SeqDb)
                DatabaseRoutX.RsUpdate_Text(rst, "DanceLevel", .DanceLevel)
                DatabaseRoutX.RsUpdate_Int16(rst, "NewDanceOptionMask", .NewDanceOptionMask)
                DatabaseRoutX.RsUpdate_Text(rst, "NewDanceTemplate", .NewDanceTemplate)
                DatabaseRoutX.RsUpdate_Int32(rst, "NumberOfSquares", .NumberOfSquares)
                DatabaseRoutX.RsUpdate_Single(rst, "Income", .Income)
                DatabaseRoutX.RsUpdate_Single(rst, "PlaneFare", .PlaneFare)
                DatabaseRoutX.RsUpdate_Single(rst, "LodgingCost", .LodgingCost)
                DatabaseRoutX.RsUpdate_Int32(rst, "Mileage", .Mileage)
                DatabaseRoutX.RsUpdate_Text(rst, "OtherExpensesStr", .OtherExpensesStr)
                DatabaseRoutX.RsUpdate_Text(rst, "SharedProgramWith", .SharedProgramWith)
                DatabaseRoutX.RsUpdate_Single(rst, "PerDiemDays", .PerDiemDays)
                DatabaseRoutX.RsUpdate_Text(rst, "PerDiemLocation", .PerDiemLocation)
                DatabaseRoutX.RsUpdate_Boolean(rst, "WithSpouseFlag", .WithSpouseFlag)
                DatabaseRoutX.RsUpdate_Text(rst, "NotesStr", .NotesStr)
            End With
            ' Committed before the header table is touched, so the info row stays saved even if
            ' the header writes below fail, in which case ErrorCode reports that failure.
            rst.Update(dao.UpdateTypeEnum.dbUpdateRegular, False)
            DatabaseRout2X.RecordsetClose(rst)

            ' frame headers are replaced as a whole
            DatabaseRout2X.TableClearContents(dbs, TABLE_FRAME_HEADER)
            ' FrameIndex is the primary key of the header table, so the old rows are cleared
            ' first; adding the 20 rows again would otherwise collide with them.
            rst = DatabaseRout2X.RecordsetOpenTable(dbs, TABLE_FRAME_HEADER, ErrorFlag, 0)
            If ErrorFlag Then Exit Sub
            ' All 20 headers are written, empty ones included, so InfoRead finds a row for every
            ' frame.
            For n As Integer = 0 To 19
                rst.AddNew()
                DatabaseRoutX.RsUpdate_Int32(rst, "FrameIndex", n)
                With Rec.Frame(n)
                    DatabaseRoutX.RsUpdate_Text(rst, "Title", .Title)
                    DatabaseRoutX.RsUpdate_Text(rst, "LastSeqDb", .LastSeqDb)
                    DatabaseRoutX.RsUpdate_Int32(rst, "LastSeqIndex", .LastSeqIndex)
                    DatabaseRoutX.RsUpdate_Int32(rst, "FirstPtr", .FirstPtr)
                    DatabaseRoutX.RsUpdate_Int16(rst, "SeqFilterMask", .SeqFilterMask)
                    DatabaseRoutX.RsUpdate_Color(rst, "BackgroundColor", .BackgroundColor)
                End With
                rst.Update(dao.UpdateTypeEnum.dbUpdateRegular, False)
            Next
            ' Reached only after all 20 header rows are written; an exception before that gives 2.
            ErrorCode = 0
        Catch ex As Exception
            ErrorCode = 2
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        DatabaseRout2X.RecordsetClose(rst)
    End Sub

    ''' <summary>Linked records in frames 0 to 19 that are neither used nor held.</summary>
    Public Function UnusedCount() As Integer
        ' The three counts are disjoint: used wins over held, and unused needs neither flag.
        ' Unused also requires FrameIndex 0 to 19, whereas Used and Held only exclude the unlinked
        ' value -1.
        Return DatabaseRout2X.DbTableRecordCount(dbs, TABLE_FRAME_RECORD, FR_ID,
            " WHERE FrameIndex >= 0 AND FrameIndex <= 19 AND IsUsedFlag = False AND IsHeldFlag = False")
    End Function

    Public Function UsedCount() As Integer
        ' A record that is both used and held counts here only.
        Return DatabaseRout2X.DbTableRecordCount(dbs, TABLE_FRAME_RECORD, FR_ID, " WHERE FrameIndex <> -1 AND IsUsedFlag = True")
    End Function

    Public Function HeldCount() As Integer
        Return DatabaseRout2X.DbTableRecordCount(dbs, TABLE_FRAME_RECORD, FR_ID,
            " WHERE FrameIndex <> -1 AND IsHeldFlag = True AND IsUsedFlag = False")
    End Function

    '----------------------------------------------------------------------------------------
    ' Frame records: element 0 is not a record, records are 1 to N
    '----------------------------------------------------------------------------------------
    Public Function FrmRead() As DanceInfoRout.DanceFrameRecord()
        ' Element 0 is a cleared placeholder, so an empty table returns a one-element array.
        Dim Ary(0) As DanceInfoRout.DanceFrameRecord
        MeFrameRecClear(Ary(0))
        Dim rst As dao.Recordset = Nothing
        Dim ErrorFlag As Boolean
        Try
            ' Ordering by id means the array only ever grows at its end, so each ReDim extends it
            ' and never overwrites a record already placed.
            rst = DatabaseRout2X.RecordsetOpenSql(dbs, "SELECT * FROM " & TABLE_FRAME_RECORD & " ORDER BY " & FR_ID, ErrorFlag, 0)
            If Not ErrorFlag AndAlso rst.RecordCount > 0 Then
                rst.MoveFirst()
                Do While Not rst.EOF
                    Dim n As Integer = DatabaseRoutX.RsGet_Int32OrZero(rst, FR_ID)
                    ' Ids of zero or less have no slot and are skipped.
                    If n > 0 Then
                        If n > Ary.Length - 1 Then
                            Dim OldLast As Integer = Ary.Length - 1
                            ' The array length becomes the id plus 1. For example, ids 1, 2 and 5
                            ' give elements 0 to 5, with 3 and 4 filled as cleared records by the
                            ' loop below.
                            ReDim Preserve Ary(n)
                            ' records missing in the table are unlinked
                            For i As Integer = OldLast + 1 To n - 1
                                MeFrameRecClear(Ary(i))
                            Next
                        End If
                        ' Element n is overwritten here, which is why the gap loop stops at n - 1.
                        Ary(n) = MeFrameRecFromRecordset(rst)
                    End If
                    rst.MoveNext()
                Loop
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        DatabaseRout2X.RecordsetClose(rst)
        ' After an exception, the records read so far are still returned.
        Return Ary
    End Function

    ''' <summary>Replaces all frame records with FrameRecArray(1 to NFrameRec).</summary>
    Public Sub FrmWrite(ByVal NFrameRec As Integer, ByRef FrameRecArray() As DanceInfoRout.DanceFrameRecord, ByRef ErrorCode As Integer)
        Dim rst As dao.Recordset = Nothing
        Dim ErrorFlag As Boolean
        ErrorCode = 1
        Try
            ' Cleared first, because FR_ID is the primary key and the ids restart at 1 on each
            ' write; NFrameRec 0 leaves the table empty.
            DatabaseRout2X.TableClearContents(dbs, TABLE_FRAME_RECORD)
            rst = DatabaseRout2X.RecordsetOpenTable(dbs, TABLE_FRAME_RECORD, ErrorFlag, 0)
            If ErrorFlag Then Exit Sub
            ' FrameRecArray must have at least NFrameRec + 1 elements. Element 0 is not stored,
            ' and the ids written run from 1 to NFrameRec, so FrmRead gives the same array back.
            For n As Integer = 1 To NFrameRec
                rst.AddNew()
                DatabaseRoutX.RsUpdate_Int32(rst, FR_ID, n)
                MeFrameRecToRecordset(rst, FrameRecArray(n))
                rst.Update(dao.UpdateTypeEnum.dbUpdateRegular, False)
            Next
            ErrorCode = 0
        Catch ex As Exception
            ErrorCode = 2
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        DatabaseRout2X.RecordsetClose(rst)
    End Sub

    ''' <summary>Record IRec; an unlinked record (FrameIndex -1) when there is none.</summary>
    Public Function FrameRecordRead(ByVal IRec As Integer) As DanceInfoRout.DanceFrameRecord
        Dim Rec As DanceInfoRout.DanceFrameRecord
        MeFrameRecClear(Rec)
        Dim rst As dao.Recordset = Nothing
        Dim ErrorFlag As Boolean
        Try
            ' IRec is an Integer, so concatenating it into the SQL yields a plain number.
            rst = DatabaseRout2X.RecordsetOpenSql(dbs, "SELECT * FROM " & TABLE_FRAME_RECORD & " WHERE " & FR_ID & " = " & IRec, ErrorFlag, 0)
            ' With no matching row, Rec stays cleared, with FrameIndex -1.
            If Not ErrorFlag AndAlso rst.RecordCount > 0 Then
                rst.MoveFirst()
                Rec = MeFrameRecFromRecordset(rst)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "IRec = " & IRec)
        End Try
        DatabaseRout2X.RecordsetClose(rst)
        Return Rec
    End Function

    ''' <summary>Writes record IRec, adding it when it is new.</summary>
    Public Sub FrameRecordWrite(ByRef Rec As DanceInfoRout.DanceFrameRecord, ByVal IRec As Integer)
        Dim rst As dao.Recordset = Nothing
        Dim ErrorFlag As Boolean
        Try
            rst = DatabaseRout2X.RecordsetOpenSql(dbs, "SELECT * FROM " & TABLE_FRAME_RECORD & " WHERE " & FR_ID & " = " & IRec, ErrorFlag, 0)
            ' Failures are reported only through the helper's message or the Catch; the caller
            ' gets no error code.
            If ErrorFlag Then Exit Sub
            If rst.RecordCount > 0 Then
                rst.MoveFirst()
                rst.Edit()
            Else
                rst.AddNew()
                ' The key is set only when adding; an existing row keeps its id.
                DatabaseRoutX.RsUpdate_Int32(rst, FR_ID, IRec)
            End If
            MeFrameRecToRecordset(rst, Rec)
            rst.Update(dao.UpdateTypeEnum.dbUpdateRegular, False)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "IRec = " & IRec)
        End Try
        DatabaseRout2X.RecordsetClose(rst)
    End Sub

    ''' <summary>
    ''' The cleared state has no sequence database, -1 for SeqIndex, FrameIndex, Bptr and Fptr, and
    ''' neither flag set. FrmRead uses it for gaps and FrameRecordRead for a missing record.
    ''' </summary>
    Private Shared Sub MeFrameRecClear(ByRef Rec As DanceInfoRout.DanceFrameRecord)
        Rec.SeqDb = ""
        Rec.SeqIndex = -1
        Rec.FrameIndex = -1
        Rec.IsUsedFlag = False
        Rec.IsHeldFlag = False
        Rec.Bptr = -1
        Rec.Fptr = -1
    End Sub

    ''' <summary>
    ''' Reads the current row without moving. FR_ID is not read, because the caller knows the record
    ''' number from the record's position.
    ''' </summary>
    Private Shared Function MeFrameRecFromRecordset(ByVal rst As dao.Recordset) As DanceInfoRout.DanceFrameRecord
        Dim Rec As DanceInfoRout.DanceFrameRecord
        Rec.SeqDb = DatabaseRoutX.RsGet_TextOrEmpty(rst, "SeqDb")
        Rec.SeqIndex = DatabaseRoutX.RsGet_Int32OrNegOne(rst, "SeqIndex")
        Rec.FrameIndex = DatabaseRoutX.RsGet_Int32OrNegOne(rst, "FrameIndex")
        Rec.IsUsedFlag = DatabaseRoutX.RsGet_BooleanOrFalse(rst, "IsUsedFlag")
        Rec.IsHeldFlag = DatabaseRoutX.RsGet_BooleanOrFalse(rst, "IsHeldFlag")
        Rec.Bptr = DatabaseRoutX.RsGet_Int32OrNegOne(rst, "Bptr")
        Rec.Fptr = DatabaseRoutX.RsGet_Int32OrNegOne(rst, "Fptr")
        Return Rec
    End Function

    ''' <summary>
    ''' Leaves FR_ID alone; callers set the key themselves on AddNew.
    ''' </summary>
    Private Shared Sub MeFrameRecToRecordset(ByVal rst As dao.Recordset, ByRef Rec As DanceInfoRout.DanceFrameRecord)
        ' A Nothing SeqDb is stored as "", with outer blanks trimmed.
        DatabaseRoutX.RsUpdate_Text(rst, "SeqDb", If(Rec.SeqDb, "").Trim)
        DatabaseRoutX.RsUpdate_Int32(rst, "SeqIndex", Rec.SeqIndex)
        DatabaseRoutX.RsUpdate_Int32(rst, "FrameIndex", Rec.FrameIndex)
        DatabaseRoutX.RsUpdate_Boolean(rst, "IsUsedFlag", Rec.IsUsedFlag)
        DatabaseRoutX.RsUpdate_Boolean(rst, "IsHeldFlag", Rec.IsHeldFlag)
        DatabaseRoutX.RsUpdate_Int32(rst, "Bptr", Rec.Bptr)
        DatabaseRoutX.RsUpdate_Int32(rst, "Fptr", Rec.Fptr)
    End Sub

    '----------------------------------------------------------------------------------------
    ' Documents 1 to 12
    '----------------------------------------------------------------------------------------
    Public Sub DocumentsRead(ByRef DocTitle() As String, ByRef DocPathname() As String, ByRef ErrorCode As Integer)
        Dim rst As dao.Recordset = Nothing
        Dim ErrorFlag As Boolean
        ErrorCode = 1
        Try
            rst = DatabaseRout2X.RecordsetOpenTable(dbs, TABLE_DOCUMENT, ErrorFlag, 0)
            If ErrorFlag Then Exit Sub
            ' Slots with no row keep whatever the caller put there, because DocumentsWrite stores
            ' no row for an empty entry.
            If rst.RecordCount > 0 Then
                rst.MoveFirst()
                Do While Not rst.EOF
                    Dim n As Integer = DatabaseRoutX.RsGet_Int32OrNegOne(rst, "DocIndex")
                    ' DocIndex must be at least 1 and fit both arrays; other rows are skipped.
                    If n >= 1 AndAlso n <= DocTitle.Length - 1 AndAlso n <= DocPathname.Length - 1 Then
                        DocTitle(n) = DatabaseRoutX.RsGet_TextOrEmpty(rst, "Title")
                        DocPathname(n) = DatabaseRoutX.RsGet_TextOrEmpty(rst, "Pathname")
                    End If
                    rst.MoveNext()
                Loop
            End If
            ErrorCode = 0
        Catch ex As Exception
            ErrorCode = 2
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        DatabaseRout2X.RecordsetClose(rst)
    End Sub

    ''' <summary>Writes documents 1 to 12; entries with neither title nor pathname are not stored.</summary>
    Public Sub DocumentsWrite(ByRef DocTitle() As String, ByRef DocPathname() As String, ByRef ErrorCode As Integer)
        Dim rst As dao.Recordset = Nothing
        Dim ErrorFlag As Boolean
        ErrorCode = 1
        Try
            ' DocIndex is the primary key, so the table is cleared before the slots are written
            ' again.
            DatabaseRout2X.TableClearContents(dbs, TABLE_DOCUMENT)
            rst = DatabaseRout2X.RecordsetOpenTable(dbs, TABLE_DOCUMENT, ErrorFlag, 0)
            If ErrorFlag Then Exit Sub
            ' The upper bound is 12 or the last index both arrays have, whichever is smaller. For
            ' example, arrays of 13 elements give 1 to 12, and arrays of 8 give 1 to 7.
            For n As Integer = 1 To Math.Min(12, Math.Min(DocTitle.Length, DocPathname.Length) - 1)
                Dim T As String = If(DocTitle(n), "").Trim
                Dim P As String = If(DocPathname(n), "").Trim
                ' Title and pathname are trimmed before this test and are stored trimmed.
                If T.Length > 0 OrElse P.Length > 0 Then
                    rst.AddNew()
                    DatabaseRoutX.RsUpdate_Int32(rst, "DocIndex", n)
                    DatabaseRoutX.RsUpdate_Text(rst, "Title", T)
                    DatabaseRoutX.RsUpdate_Text(rst, "Pathname", P)
                    rst.Update(dao.UpdateTypeEnum.dbUpdateRegular, False)
                End If
            Next
            ErrorCode = 0
        Catch ex As Exception
            ErrorCode = 2
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        DatabaseRout2X.RecordsetClose(rst)
    End Sub

    '----------------------------------------------------------------------------------------
    ' Excluded dates: element 0 unused, ids from 1
    '----------------------------------------------------------------------------------------
    Public Function ExcludedDatesRead(ByRef ErrorCode As Integer) As Integer()
        Dim Ids As New List(Of Integer)
        ' Element 0 is a placeholder, so the number of dates is the array length minus 1. A
        ' failure returns only this element, with ErrorCode 1 or 2.
        Ids.Add(0)
        Dim rst As dao.Recordset = Nothing
        Dim ErrorFlag As Boolean
        ErrorCode = 1
        Try
            ' Rows come back ordered by the table's key, not by DateId.
            rst = DatabaseRout2X.RecordsetOpenSql(dbs, "SELECT DateId FROM " & TABLE_EXCLUDED_DATE & " ORDER BY ExcludedDateId", ErrorFlag, 0)
            If Not ErrorFlag Then
                If rst.RecordCount > 0 Then
                    rst.MoveFirst()
                    Do While Not rst.EOF
                        Ids.Add(DatabaseRoutX.RsGet_Int32OrNegOne(rst, "DateId"))
                        rst.MoveNext()
                    Loop
                End If
                ErrorCode = 0
            End If
        Catch ex As Exception
            ErrorCode = 2
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        DatabaseRout2X.RecordsetClose(rst)
        Return Ids.ToArray
    End Function

    Public Sub ExcludedDatesWrite(ByRef DateIdArray() As Integer, ByVal NDate As Integer, ByRef ErrorCode As Integer)
        Dim rst As dao.Recordset = Nothing
        Dim ErrorFlag As Boolean
        ErrorCode = 1
        Try
            DatabaseRout2X.TableClearContents(dbs, TABLE_EXCLUDED_DATE)
            rst = DatabaseRout2X.RecordsetOpenTable(dbs, TABLE_EXCLUDED_DATE, ErrorFlag, 0)
            If ErrorFlag Then Exit Sub
            ' Math.Min stops an NDate larger than the array from indexing past its end. Element 0
            ' is not stored, and NDate 0 only clears the table.
            For n As Integer = 1 To Math.Min(NDate, DateIdArray.Length - 1)
                rst.AddNew()
                DatabaseRoutX.RsUpdate_Int32(rst, "DateId", DateIdArray(n))
                rst.Update(dao.UpdateTypeEnum.dbUpdateRegular, False)
            Next
            ErrorCode = 0
        Catch ex As Exception
            ErrorCode = 2
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        DatabaseRout2X.RecordsetClose(rst)
    End Sub

    '----------------------------------------------------------------------------------------
    ' Music played at the dance
    '----------------------------------------------------------------------------------------
    Public Sub MusicHistoryAdd(ByVal MusicUniqueId As Integer, ByRef ErrorCode As Integer)
        Dim rst As dao.Recordset = Nothing
        Dim ErrorFlag As Boolean
        ErrorCode = 1
        Try
            ' Appends without looking for an earlier entry, so playing the same music twice gives
            ' two rows.
            rst = DatabaseRout2X.RecordsetOpenTable(dbs, TABLE_MUSIC_HISTORY, ErrorFlag, 0)
            If ErrorFlag Then Exit Sub
            rst.AddNew()
            DatabaseRoutX.RsUpdate_Int32(rst, "MusicId", MusicUniqueId)
            ' The time is taken when the row is added, not passed in.
            DatabaseRoutX.RsUpdate_Date(rst, "TimePlayed", Now)
            rst.Update(dao.UpdateTypeEnum.dbUpdateRegular, False)
            ' 0 only after the row is committed.
            ErrorCode = 0
        Catch ex As Exception
            ErrorCode = 2
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        DatabaseRout2X.RecordsetClose(rst)
    End Sub

    Public Function MusicHistoryCount() As Integer
        ' Counts all rows, one for each play recorded by MusicHistoryAdd.
        Return DatabaseRout2X.DbTableRecordCount(dbs, TABLE_MUSIC_HISTORY, MH_ID, "")
    End Function

    ''' <summary>Items 1 to N in the order played; element 0 is unused.</summary>
    Public Function MusicHistoryRead() As DanceInfoRout.DanceMusicItem()
        Dim Items As New List(Of DanceInfoRout.DanceMusicItem)
        ' A default item sits at element 0 so that the played items start at index 1.
        Items.Add(New DanceInfoRout.DanceMusicItem)
        Dim rst As dao.Recordset = Nothing
        Dim ErrorFlag As Boolean
        Try
            ' MusicHistoryId breaks ties between rows with the same TimePlayed.
            rst = DatabaseRout2X.RecordsetOpenSql(dbs, "SELECT * FROM " & TABLE_MUSIC_HISTORY & " ORDER BY TimePlayed, " & MH_ID, ErrorFlag, 0)
            If Not ErrorFlag AndAlso rst.RecordCount > 0 Then
                rst.MoveFirst()
                Do While Not rst.EOF
                    Dim Item As DanceInfoRout.DanceMusicItem
                    Item.MusicHistoryId = DatabaseRoutX.RsGet_Int32OrNegOne(rst, MH_ID)
                    Item.MusicId = DatabaseRoutX.RsGet_Int32OrNegOne(rst, "MusicId")
                    Item.TimePlayed = DatabaseRoutX.RsGet_Date(rst, "TimePlayed")
                    Items.Add(Item)
                    rst.MoveNext()
                Loop
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        DatabaseRout2X.RecordsetClose(rst)
        Return Items.ToArray
    End Function

    Public Sub MusicHistoryClear()
        ' Removes every recorded play of this dance but keeps the table.
        DatabaseRout2X.TableClearContents(dbs, TABLE_MUSIC_HISTORY)
    End Sub

    ''' <summary>Removes the history items whose MusicHistoryId is in the array.</summary>
    Public Sub MusicHistoryRemoveSeveralItems(ByRef ArrayUniqueId() As Integer)
        ' The ids are MusicHistoryId values, not music ids. Each one gets its own DELETE, and ids
        ' not on file change nothing.
        If ArrayUniqueId Is Nothing Then Exit Sub
        For Each Id As Integer In ArrayUniqueId
            DatabaseRout2X.SqlExecute(dbs, "DELETE FROM " & TABLE_MUSIC_HISTORY & " WHERE " & MH_ID & " = " & Id, 0)
        Next
    End Sub

    '----------------------------------------------------------------------------------------
    ' Structure (used by DanceRout3.DanMdbCreateDatabase)
    '----------------------------------------------------------------------------------------
    Friend Shared Sub CreateTables(ByRef dbs As dao.Database)
        ' Shared and given the database explicitly, so it can build a file that is not the one an
        ' instance has open. The field names below must match the literals in InfoRead, InfoWrite
        ' and the frame helpers.
        Dim Tc As New clsTableCreator
        Tc.TableOpen(dbs, TABLE_INFO, False)
        ' The info table's AutoNumber key is never read; InfoRead and InfoWrite work on the
        ' table's first row.
        Tc.AddPrimaryKey("InfoId", TcPrimaryKeyType.AutoNumber)
        For Each F As String In {"DanceDescription", "Location", "GroupName", "QuickListName", "SightListName", "GetoutMinLevel",
                                 "GetoutMaxLevel", "RemovedSeqSeqDbName", "SeqSel2SeqDb", "DanceLevel", "NewDanceTemplate",
                                 "OtherExpensesStr", "SharedProgramWith", "PerDiemLocation"}
            Tc.AddField(F, TcDataType.Text, 1, -1)
        Next
        For Each F As String In {"LeftFrameIndex", "RightFrameIndex", "ActiveFrameIndex", "UsedFirstPtr", "HeldFirstPtr",
                                 "DeActiveFrameIndex", "DvScreenMode", "TipSeconds", "BreakSeconds", "RemovedSeqSeqIndex",
                                 "RemovedSeqFrameIndex", "SeqSel2MinLevelIndex", "SeqSel2MaxLevelIndex", "NumberOfSquares", "Mileage"}
            Tc.AddField(F, TcDataType.Long, 0, -1)
        Next
        For Each F As String In {"ExcludeMask", "DeSeqProblemFilterMask", "GetoutType", "NewDanceOptionMask"}
            Tc.AddField(F, TcDataType.Integer, 0, -1)
        Next
        For Each F As String In {"Income", "PlaneFare", "LodgingCost", "PerDiemDays"}
            Tc.AddField(F, TcDataType.Single, 0, -1)
        Next
        Tc.AddField("DvShowEmptySeqFramesFlag", TcDataType.Boolean, 0, -1)
        Tc.AddField("WithSpouseFlag", TcDataType.Boolean, 0, -1)
        Tc.AddField("DanceDate", TcDataType.Date, 0, -1)
        Tc.AddField("NotesStr", TcDataType.Memo, 1, -1)
        Tc.TableClose()

        Tc.TableOpen(dbs, TABLE_FRAME_HEADER, False)
        ' FrameIndex is the key, so each frame has at most one header row.
        Tc.AddPrimaryKey("FrameIndex", TcPrimaryKeyType.LongInteger)
        Tc.AddField("Title", TcDataType.Text, 1, -1)
        Tc.AddField("LastSeqDb", TcDataType.Text, 1, -1)
        Tc.AddField("LastSeqIndex", TcDataType.Long, 0, -1)
        Tc.AddField("FirstPtr", TcDataType.Long, 0, -1)
        Tc.AddField("SeqFilterMask", TcDataType.Integer, 0, -1)
        ' A long column, written through RsUpdate_Color and read back with RsGet_ColorOrWhite.
        Tc.AddField("BackgroundColor", TcDataType.Long, 0, -1)
        Tc.TableClose()

        Tc.TableOpen(dbs, TABLE_FRAME_RECORD, False)
        ' A plain long key, filled by FrmWrite and FrameRecordWrite with the record number.
        Tc.AddPrimaryKey(FR_ID, TcPrimaryKeyType.LongInteger)
        Tc.AddField("SeqDb", TcDataType.Text, 1, -1)
        For Each F As String In {"SeqIndex", "FrameIndex", "Bptr", "Fptr"}
            Tc.AddField(F, TcDataType.Long, 0, -1)
        Next
        Tc.AddField("IsUsedFlag", TcDataType.Boolean, 0, -1)
        Tc.AddField("IsHeldFlag", TcDataType.Boolean, 0, -1)
        Tc.TableClose()

        Tc.TableOpen(dbs, TABLE_DOCUMENT, False)
        ' One row per document slot, keyed by slot number 1 to 12.
        Tc.AddPrimaryKey("DocIndex", TcPrimaryKeyType.LongInteger)
        Tc.AddField("Title", TcDataType.Text, 1, -1)
        Tc.AddField("Pathname", TcDataType.Memo, 1, -1)
        Tc.TableClose()

        Tc.TableOpen(dbs, TABLE_EXCLUDED_DATE, False)
        ' The AutoNumber key is the only order ExcludedDatesRead has for the dates.
        Tc.AddPrimaryKey("ExcludedDateId", TcPrimaryKeyType.AutoNumber)
        Tc.AddField("DateId", TcDataType.Long, 0, -1)
        Tc.TableClose()

        Tc.TableOpen(dbs, TABLE_MUSIC_HISTORY, False)
        ' These AutoNumber ids are what MusicHistoryRemoveSeveralItems deletes by.
        Tc.AddPrimaryKey(MH_ID, TcPrimaryKeyType.AutoNumber)
        Tc.AddField("MusicId", TcDataType.Long, 0, -1)
        Tc.AddField("TimePlayed", TcDataType.Date, 0, -1)
        Tc.TableClose()
    End Sub

End Class
