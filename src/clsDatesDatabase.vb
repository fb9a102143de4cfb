Option Strict On
Option Explicit On
Imports System.Text
Friend Class clsDatesDatabase

    ''' <summary>
    ''' A schema change needs three edits kept in step. Add the field in the matching CreateTable
    ''' routine, because new files are stamped with this version and skip every upgrade step. Add a
    ''' step in UpgradeDatabaseToCurrentVersion. Then raise this number.
    ''' </summary>
    Private Const DATES_DATABASE_VERSION As Integer = 3
    Private Const REG_NYEARS_SEQ As String = "DatesNYearsToIncludeSeq"
    Private Const REG_NYEARS_DANCE_EDIT As String = "DatesNYearsToIncludeDanceEdit"
    Private Const REG_LASTID As String = "DatesLastDateId"

    Private Const TABLE_DATE As String = "DateTable"
    Private Const TABLE_GROUP As String = "GroupTable"
    Private Const TABLE_LOCATION As String = "LocationTable"
    Private Const TABLE_SEQ_LIST As String = "SeqListTable"
    Private Const TABLE_MUSIC_USED As String = "MusicUsedTable"

    Private Const DATE_DATE_ID As String = "DateId"
    Private Const DATE_DANCE_DATE As String = "DanceDate"
    Private Const DATE_GROUP_ID As String = "GroupId"
    Private Const DATE_LOCATION_ID As String = "LocationId"
    Private Const DATE_CONTACT_INFO As String = "ContactInfo"
    Private Const DATE_CONTRACT_DETAILS As String = "ContractDetails"
    Private Const DATE_LEVEL As String = "Level"
    Private Const DATE_NUMBER_OF_SQUARES As String = "NumberOfSquares"
    Private Const DATE_INCOME As String = "Income"
    Private Const DATE_PLANE_FARE As String = "PlaneFare"
    Private Const DATE_LODGING_COST As String = "LodgingCost"
    Private Const DATE_MILEAGE As String = "Mileage"
    Private Const DATE_OTHER_EXPENSES As String = "OtherExpenses"
    Private Const DATE_SHARED_PROGRAM_WITH As String = "SharedProgramWith"
    Private Const DATE_DAYS_PER_DIEM As String = "DaysPerDiem"
    Private Const DATE_LOCATION_PER_DIEM As String = "LocationPerDiem"
    Private Const DATE_WITH_SPOUSE_FLAG As String = "WithSpouseFlag"


    Private Const DATE_NOTES As String = "DateNotes"

    Private Const GROUP_GROUP_ID As String = "GroupId"
    Private Const GROUP_GROUP_NAME As String = "GroupName"
    Private Const GROUP_NOTES As String = "GroupNotes"

    Private Const LOCATION_LOCATION_ID As String = "LocationId"
    Private Const LOCATION_LOCATION_NAME As String = "LocationName"
    Private Const LOCATION_NOTES As String = "LocationNotes"

    Private Const SEQ_LIST_SEQ_LIST_ID As String = "SeqListId"
    Private Const SEQ_LIST_DATE_ID As String = "DateId"
    Private Const SEQ_LIST_SEQ_DB_NAME As String = "SeqDbName"
    Private Const SEQ_LIST_SEQ_LIST As String = "SeqListSeqList"

    Private Const MUSIC_USED_MUSIC_USED_ID As String = "MusicUsedId"
    Private Const MUSIC_USED_DATE_ID As String = "DateId"
    Private Const MUSIC_USED_MUSIC_USED_LIST As String = "MusicUsedList"


    Private OpenFlag As Boolean
    Private localNYearsToIncludeSeq As Int32
    Private localNYearsToIncludeDanceEdit As Int32
    Private localLastDateId As Int32

    Private DatabasePathname As String
    Private dbs As dao.Database

    Public Enum EnumDdt As Int32
        DUMP_FORMATTED = 0
        LIST_ALL = 2
        LIST_YEAR = 3
    End Enum

    'Open database, create if it does not exist.

    Public Sub New()
        Try
            OpenFlag = False
            ' The file lives under MdbFolder, and a missing file is created on open.
            DatabasePathname = FolderAndFilename(MdbFolder, "Dates.mdb")
            MeDatabaseOpen()
            ' The defaults apply when the registry has no entry: 5 years for both year filters and
            ' 1 for the last DateId.
            localNYearsToIncludeSeq = RegistryReadInt16(REG_NYEARS_SEQ, 5)
            localNYearsToIncludeDanceEdit = RegistryReadInt16(REG_NYEARS_DANCE_EDIT, 5)
            localLastDateId = RegistryReadInt16(REG_LASTID, 1)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Close database.

    Public Sub MyDispose()
        ' This is not tied to IDisposable, so owners must call it to close the file.
        Call MeDatabaseClose()
    End Sub

    'Open database.

    Private Sub MeDatabaseOpen()
        Try
            If ExistFile(DatabasePathname) = False Then
                Call MeDatabaseCreate()
            End If
            Dim ErrorFlag As Boolean
            dbs = MdbDatabaseOpen(DatabasePathname, ErrorFlag)
            ' On failure OpenFlag stays False, and neither the table checks nor the upgrade run.
            If ErrorFlag Then Return
            OpenFlag = True
            ' Tables are verified before the upgrade runs, because the upgrade steps add fields to
            ' DateTable.
            Call MeVerifyTables()
            Call UpgradeDatabaseToCurrentVersion()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Close database.

    Private Sub MeDatabaseClose()
        Call MdbDatabaseClose(dbs)
        OpenFlag = False
    End Sub

    'Creates a new database.

    Private Sub MeDatabaseCreate()
        Try
            If FileCanBeCreated(DatabasePathname) = False Then Return
            Dim ErrorFlag As Boolean
            dbs = MdbDatabaseCreate(DatabasePathname, ErrorFlag, "")
            If ErrorFlag Then Return
            ' The file is stamped with the current version before any table exists, so
            ' UpgradeDatabaseToCurrentVersion does nothing for it. Its tables come from
            ' MeVerifyTables when the file is opened.
            MdbVersionTableCreate(dbs, DATES_DATABASE_VERSION, "CSDS", "Dates Database")
            ' The file is closed here because MeDatabaseOpen opens it again right after.
            Call MdbDatabaseClose(dbs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Make sure that the tables all exist.

    Private Sub MeVerifyTables()
        If TableExists(dbs, TABLE_DATE) = False Then
            Call CreateTableDate()
        End If
        If TableExists(dbs, TABLE_GROUP) = False Then
            Call CreateTableGroup()
        End If
        If TableExists(dbs, TABLE_LOCATION) = False Then
            Call CreateTableLocation()
        End If
        If TableExists(dbs, TABLE_SEQ_LIST) = False Then
            Call CreateTableSeqList()
        End If
        If TableExists(dbs, TABLE_MUSIC_USED) = False Then
            Call CreateTableMusicUsed()
        End If
    End Sub

    'Create date table.

    Private Sub CreateTableDate()
        Try
            Dim tc As New clsTableCreator

            Call tc.TableOpen(dbs, TABLE_DATE, False)

            Call tc.AddPrimaryKey(DATE_DATE_ID, 0)
            Call tc.AddField(DATE_DANCE_DATE, TcDataType.Date, 0, -1)
            Call tc.AddField(DATE_GROUP_ID, TcDataType.Long, 0, -1)
            Call tc.AddField(DATE_LOCATION_ID, TcDataType.Long, 0, -1)
            Call tc.AddField(DATE_CONTACT_INFO, TcDataType.Memo, 1, -1)
            Call tc.AddField(DATE_CONTRACT_DETAILS, TcDataType.Memo, 1, -1)
            Call tc.AddField(DATE_LEVEL, TcDataType.Text, 1, -1)
            Call tc.AddField(DATE_NUMBER_OF_SQUARES, TcDataType.Long, 0, -1)
            Call tc.AddField(DATE_INCOME, TcDataType.Single, 0, -1)
            Call tc.AddField(DATE_PLANE_FARE, TcDataType.Single, 0, -1)
            Call tc.AddField(DATE_LODGING_COST, TcDataType.Single, 0, -1)
            Call tc.AddField(DATE_MILEAGE, TcDataType.Long, 0, -1)
            Call tc.AddField(DATE_OTHER_EXPENSES, TcDataType.Memo, 1, -1)
            Call tc.AddField(DATE_SHARED_PROGRAM_WITH, TcDataType.Memo, 1, -1)
            ' DaysPerDiem, LocationPerDiem, WithSpouseFlag and SharedProgramWith are also added by
            ' upgrade steps. They are listed here so a new file needs no upgrade.
            Call tc.AddField(DATE_DAYS_PER_DIEM, TcDataType.Single, 0, -1)
            Call tc.AddField(DATE_LOCATION_PER_DIEM, TcDataType.Text, 1, -1)
            Call tc.AddField(DATE_WITH_SPOUSE_FLAG, TcDataType.Boolean, 0, -1)
            Call tc.AddField(DATE_NOTES, TcDataType.Memo, 1, -1)

            Call tc.TableClose()
            tc = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Create group table.

    Private Sub CreateTableGroup()
        Try
            Dim tc As New clsTableCreator

            Call tc.TableOpen(dbs, TABLE_GROUP, False)

            Call tc.AddPrimaryKey(GROUP_GROUP_ID, 0)
            Call tc.AddField(GROUP_GROUP_NAME, TcDataType.Text, 0, -1)
            Call tc.AddField(GROUP_NOTES, TcDataType.Text, 1, -1)

            Call tc.TableClose()
            tc = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Create location table.

    Private Sub CreateTableLocation()
        Try
            Dim tc As New clsTableCreator

            Call tc.TableOpen(dbs, TABLE_LOCATION, False)

            Call tc.AddPrimaryKey(LOCATION_LOCATION_ID, 0)
            Call tc.AddField(LOCATION_LOCATION_NAME, TcDataType.Text, 0, -1)
            Call tc.AddField(LOCATION_NOTES, TcDataType.Memo, 1, -1)

            Call tc.TableClose()
            tc = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Create sequence list table.

    Private Sub CreateTableSeqList()
        Try
            Dim tc As New clsTableCreator

            Call tc.TableOpen(dbs, TABLE_SEQ_LIST, False)

            Call tc.AddPrimaryKey(SEQ_LIST_SEQ_LIST_ID, 0)
            Call tc.AddField(SEQ_LIST_DATE_ID, TcDataType.Long, 0, -1)
            Call tc.AddField(SEQ_LIST_SEQ_DB_NAME, TcDataType.Text, 0, -1)
            Call tc.AddField(SEQ_LIST_SEQ_LIST, TcDataType.Memo, 1, -1)

            Call tc.TableClose()
            tc = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Create music used table.

    Private Sub CreateTableMusicUsed()
        Try
            Dim tc As New clsTableCreator

            Call tc.TableOpen(dbs, TABLE_MUSIC_USED, False)

            Call tc.AddPrimaryKey(MUSIC_USED_MUSIC_USED_ID, 0)
            Call tc.AddField(MUSIC_USED_DATE_ID, TcDataType.Long, 0, -1)
            Call tc.AddField(MUSIC_USED_MUSIC_USED_LIST, TcDataType.Memo, 0, -1)

            Call tc.TableClose()
            tc = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Add a date, given already-verified dance info.

    Public Sub AddDate(ByRef DateId As Int32, ByRef AddedFlag As Boolean)

        Try
            Dim f As New frmDateNew

            f.ShowDialog()
            AddedFlag = f.AddedFlag
            DateId = f.DateId
            f = Nothing

            If AddedFlag Then
                ' The editor opens right after a successful add. Its modified result is not kept,
                ' because a literal is passed.
                Call EditByDateId(DateId, ModifiedFlag:=False)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Edits a date.

    Public Sub EditByDateId(ByVal DateId As Int32, ByRef ModifiedFlag As Boolean)

        Dim DateUsed As New Date
        Dim GotDataFlag As Boolean
        Dim LocationStr As String = String.Empty
        Dim GroupStr As String = String.Empty

        Try
            ModifiedFlag = False
            Call ReadHeaderByDateId(DateId, DateUsed, LocationStr, GroupStr, GotDataFlag)
            ' An unknown DateId returns without showing the form.
            If GotDataFlag = False Then Return

            FormDateEditItem = New frmDateEditItem()
            With FormDateEditItem
                .DateId = DateId
                .ShowDialog()
                ModifiedFlag = .ModifiedFlag
            End With
            FormDateEditItem.Close()
            FormDateEditItem = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Dumps database contents.

    Public Sub DatabaseDump(ByVal CurForm As System.Windows.Forms.Form, ByVal DumpType As clsDatesDatabase.EnumDdt)

        Dim TableTitleStr As String = String.Empty

        Try
            Dim rs As dao.Recordset
            Dim sqlstr As String

            Dim GroupStr As String
            Dim GroupColumn As Int32
            Dim MaxGroupColumn As Int32

            Dim DateUsed As System.DateTime
            Dim DateUsedStr As String
            Dim Year1 As Int32
            Dim Id As Int32
            Dim LocationStr As String
            Dim LastYearRet As Int32
            Dim YearToDump As Int32 = Nothing
            Dim DumpForYear As Boolean
            Dim PrintStr As String
            Dim SeqDatabaseName As String
            Dim SeqList As String
            Dim LineTmp As String
            Dim ItemNumber As Int32
            Dim NItems As Int32
            Dim ErrorFlag As Boolean

            'Optionally get the year we're interested in displaying.

            If DumpType = clsDatesDatabase.EnumDdt.LIST_YEAR Then
                Dim YearToDumpRegistryKey As String = "DatesDatabaseDumpYear"
                Dim MinYear As Int32 = 1950
                Dim MaxYear As Int32 = 2200
                ' The year is limited to 1950 through 2200 and defaults to the current year. It is
                ' saved back only when the user confirms it, and cancelling ends the dump before
                ' anything is read.
                YearToDump = RegistryReadInt32WithRange(YearToDumpRegistryKey, MinYear, MaxYear, Today.Year)
                Dim FoundFlag As Boolean
                Call GetYearX.GetYear(YearToDump, FoundFlag)
                If FoundFlag = False Then
                    Return
                Else
                    Call RegistryWriteInt32("DatesDatabaseDumpYear", YearToDump)
                End If
            End If

            Dim sb As New StringBuilder

            sqlstr = "SELECT DateId, DanceDate, GroupName, LocationName FROM (DateTable LEFT JOIN GroupTable ON GroupTable.GroupId = DateTable.GroupId) LEFT JOIN LocationTable ON LocationTable.LocationId = DateTable.LocationId ORDER BY DanceDate ASC"
            rs = RecordsetOpenSql(dbs, sqlstr, ErrorFlag, 0)
            If ErrorFlag Then Return

            Dim SubTitleOrEmpty As String = ""
            Select Case DumpType
                Case clsDatesDatabase.EnumDdt.DUMP_FORMATTED
                    SubTitleOrEmpty = "(Formatted)"
                Case clsDatesDatabase.EnumDdt.LIST_ALL
                    SubTitleOrEmpty = "(All years)"
                Case clsDatesDatabase.EnumDdt.LIST_YEAR
                    SubTitleOrEmpty = "(for " & YearToDump & ")"
            End Select

            Dim BaseStr As String
            BaseStr = If(DumpType = clsDatesDatabase.EnumDdt.DUMP_FORMATTED, "Dumping contents of", "Listing")
            Dim IpMessage As String = BaseStr & " dates database.  " & SubTitleOrEmpty
            Dim InProg As New clsInProgress
            With InProg
                .SetCallingForm(CurForm)
                .FormCaption = BaseStr & " dates database"
                .IpMessage = IpMessage
                .CancelButtonVisible = True
                .GaugeVisible = True
                .BeginForm()
            End With
            Select Case DumpType
                Case clsDatesDatabase.EnumDdt.DUMP_FORMATTED
                    TableTitleStr = "Dates database contents"
                Case clsDatesDatabase.EnumDdt.LIST_ALL
                    TableTitleStr = "Dates for all years"
                Case clsDatesDatabase.EnumDdt.LIST_YEAR
                    TableTitleStr = "Dates for " & YearToDump
            End Select

            sb.AppendLine(TableTitleStr)
            sb.AppendLine()
            sb.AppendLine("Generated on " & GetTimeStampStr(CSDS1.DateFormatGrid, 0))
            sb.AppendLine("Database = " & Me.DatabasePathname)
            sb.AppendLine()
            ' -1 means no row has been printed yet, so no year-break blank line comes before the
            ' first row.
            LastYearRet = -1
            ItemNumber = 0

            With rs
                NItems = .RecordCount
                Dim ItemIndex As Int32 = 1
                InProg.GaugeMaxValue = NItems
                If NItems > 0 Then
                    Select Case DumpType
                        Case clsDatesDatabase.EnumDdt.LIST_ALL, clsDatesDatabase.EnumDdt.LIST_YEAR
                            'Determine maximum group string length.
                            MaxGroupColumn = 0
                            ' The width is taken over all rows, in LIST_YEAR mode too. The
                            ' location column therefore lines up but may sit wider than the chosen
                            ' year's names need.
                            .MoveFirst()
                            While Not .EOF
                                GroupStr = RsGet_TextOrEmpty(rs, GROUP_GROUP_NAME)
                                GroupColumn = GroupStr.Length
                                If GroupColumn > MaxGroupColumn Then
                                    MaxGroupColumn = GroupColumn
                                End If
                                .MoveNext()
                            End While
                    End Select
                    .MoveFirst()
                    ' Cancel ends this loop. The check after the recordset is closed then returns
                    ' without showing the viewer.
                    While Not .EOF AndAlso InProg.IsCancelled = False
                        InProg.TryDoEvents()

                        Id = RsGet_Int32OrNegOne(rs, DATE_DATE_ID)
                        DateUsed = RsGet_Date(rs, DATE_DANCE_DATE)
                        GroupStr = RsGet_TextOrEmpty(rs, GROUP_GROUP_NAME)
                        LocationStr = RsGet_TextOrEmpty(rs, LOCATION_LOCATION_NAME)

                        'Show date, location, and group name with an optional year break and blank line.

                        Year1 = DateUsed.Year
                        DateUsedStr = Format(DateUsed, "dd-MMM-yy")
                        Select Case DumpType
                            Case clsDatesDatabase.EnumDdt.LIST_ALL, clsDatesDatabase.EnumDdt.LIST_YEAR
                                DumpForYear = True
                                If DumpType = clsDatesDatabase.EnumDdt.LIST_YEAR Then
                                    If Year1 <> YearToDump Then DumpForYear = False
                                End If
                                If DumpForYear Then
                                    ' A blank line separates years only in LIST_ALL, since
                                    ' LIST_YEAR prints a single year.
                                    If DumpType = clsDatesDatabase.EnumDdt.LIST_ALL AndAlso Year1 <> LastYearRet AndAlso LastYearRet <> -1 Then
                                        sb.AppendLine()
                                    End If

                                    PrintStr = DateUsedStr
                                    ' With three-letter month names the "dd-MMM-yy" date is nine
                                    ' characters, for example "05-Mar-24", so the group starts at
                                    ' column 12. The location then starts at 12 + MaxGroupColumn +
                                    ' 3, so with a longest group name of 10 characters it starts
                                    ' at column 25. MaxGroupColumn covers every row, so the second
                                    ' padding is never below 3.
                                    PrintStr &= Space(12 - PrintStr.Length) & GroupStr
                                    PrintStr &= Space(12 + MaxGroupColumn + 3 - PrintStr.Length) & LocationStr
                                    sb.AppendLine(PrintStr)
                                    LastYearRet = Year1
                                End If
                        End Select

                        'Display sequence information.

                        If DumpType = clsDatesDatabase.EnumDdt.DUMP_FORMATTED Then
                            sb.AppendLine()
                            sb.AppendLine("#" & DateUsedStr)
                            sb.AppendLine(LocationStr)
                            sb.AppendLine(GroupStr)

                            Dim rs2 As dao.Recordset
                            ' This is one extra query per date, run only in DUMP_FORMATTED mode.
                            Dim sqlstr2 As String = "SELECT SeqDbName, SeqListSeqList FROM SeqListTable WHERE DateId = " & Id & " ORDER BY SeqDbName ASC"
                            rs2 = RecordsetOpenSql(dbs, sqlstr2, ErrorFlag, 0)
                            With rs2
                                If .RecordCount > 0 Then
                                    .MoveFirst()
                                    While Not .EOF
                                        SeqDatabaseName = RsGet_TextOrEmpty(rs2, SEQ_LIST_SEQ_DB_NAME)
                                        SeqList = RsGet_TextOrEmpty(rs2, SEQ_LIST_SEQ_LIST)
                                        sb.AppendLine(SeqDatabaseName)
                                        LineTmp = BreakUpOutputLine(SeqList, 3, 0, 70, 1)
                                        sb.AppendLine(LineTmp)
                                        .MoveNext()
                                    End While
                                End If
                            End With
                            Call RecordsetClose(rs2)
                        End If

                        'Update progress meter.

                        InProg.GaugeValue = ItemIndex
                        .MoveNext()
                        ItemIndex += 1
                    End While
                End If

            End With
            Call RecordsetClose(rs)
            With InProg
                Dim ReturnFlag As Boolean = .IsCancelled
                .EndForm()
                InProg = Nothing
                If ReturnFlag Then Return
            End With

            Call MyTextViewerOwner(CurForm, -1, -1, MMB2.NONE, _
                "Contents of Dates Database " & SubTitleOrEmpty, _
                "", _
                sb.ToString, _
                "", _
                12803, _
                64, _
                0)

            sb = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Selects a date.

    Public Sub SelectDate(ByRef DateId As Int32, ByVal OptionMask As Int16)

        DateId = -1

        Try
            'If database is empty, ask if user wants to add a date.
            If RecordCount <= 0 Then
                ' RecordCount is -1 on a read error, which also lands here. DateId stays -1 even
                ' when a date is then added, so the caller sees no selection.
                Dim Msg As String = "Dates database is empty." & vbCrLf & vbCrLf & "Add a date?"
                Dim Response As MsgBoxResult = MyMsgBox2(Msg, MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2, "Date Select", MMB2.CALENDAR, 0, 0, 0, "", "", "")
                If Response = MsgBoxResult.Ok Then
                    Dim AddedFlag As Boolean
                    ' The literal 0 is passed ByRef, so the new id is discarded.
                    Call AddDate(0, AddedFlag)
                End If
                Return
            End If

            'Display select date form.

            Dim PromptStr As String = "Select Date "
            ' The bits are tested in this order, and only the first one set chooses the prompt.
            ' Bit 32 replaces the whole prompt instead of appending to it.
            If (OptionMask And 8) <> 0 Then
                PromptStr &= "to Add"
            ElseIf (OptionMask And 16) <> 0 Then
                PromptStr &= "to Proofread"
            ElseIf (OptionMask And 32) <> 0 Then
                PromptStr = "Select destination Date"
            ElseIf (OptionMask And 64) <> 0 Then
                PromptStr &= "to Delete"
            ElseIf (OptionMask And 128) <> 0 Then
                PromptStr &= "to Edit"
            ElseIf (OptionMask And 256) <> 0 Then
                PromptStr &= "to Process"
            ElseIf (OptionMask And 512) <> 0 Then
                PromptStr &= "for Add Sequences"
            Else
                PromptStr &= "and Location"
            End If

            Dim f As New frmDateSelect
            With f
                ' The form starts on the last DateId worked with. DateId changes only when the
                ' form ends with Ok.
                .DateId = LastDateId
                .PromptStr = PromptStr
                .ShowDialog()
                'Select case MsgBoxResult returned.
                If .ReturnValue = MsgBoxResult.Ok Then
                    DateId = .DateId
                End If
            End With
            f = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Read-only to return the number of records in the database.

    Public ReadOnly Property RecordCount() As Int32
        Get
            Try
                Dim ErrorFlag As Boolean
                Dim rs As dao.Recordset = RecordsetOpenTable(dbs, TABLE_DATE, ErrorFlag, 0)
                ' -1 marks a read error, so callers test "<= 0" to mean nothing usable.
                If ErrorFlag Then Return -1
                RecordCount = rs.RecordCount
                Call RecordsetClose(rs)
            Catch ex As Exception
                ExceptionMessage(ex, "")
                RecordCount = -1
            End Try
        End Get
    End Property

    'Number of years of previous dates to include when searching sequences.

    Public Property NYearsToIncludeSeq() As Int32
        Get
            NYearsToIncludeSeq = localNYearsToIncludeSeq
        End Get
        Set(ByVal Value As Int32)
            ' A value outside 0 through 99 is ignored without a message, and the old value and
            ' registry entry stay as they were.
            If Value < 0 OrElse Value > 99 Then Return
            localNYearsToIncludeSeq = Value
            Call RegistryWriteInt32(REG_NYEARS_SEQ, localNYearsToIncludeSeq)
        End Set
    End Property

    'Number of years of previous dates to include when editing a Date.

    Public Property NYearsToIncludeDanceEdit() As Int32
        Get
            NYearsToIncludeDanceEdit = localNYearsToIncludeDanceEdit
        End Get
        Set(ByVal Value As Int32)
            If Value < 0 OrElse Value > 99 Then Return
            localNYearsToIncludeDanceEdit = Value
            Call RegistryWriteInt32(REG_NYEARS_DANCE_EDIT, localNYearsToIncludeDanceEdit)
        End Set
    End Property

    'Last DateId that was worked with.

    Public Property LastDateId() As Int32
        Get
            LastDateId = localLastDateId
        End Get
        Set(ByVal Value As Int32)
            ' There is no range check here: any value is kept and written to the registry.
            localLastDateId = Value
            Call RegistryWriteInt32(REG_LASTID, localLastDateId)
        End Set
    End Property

    'Populates GridView from database.

    Public Sub PopulateDateSelGrid(ByRef GridControl As DevExpress.XtraGrid.GridControl, ByRef GridDataTable As DataTable, ByVal OptionMask As Int16)

        Try
            Dim NewRow As DataRow

            'Look up records.

            Call XtraGridPopulateBefore(GridControl, GridDataTable)

            Dim sqlstr As String = "SELECT DateId, DanceDate, GroupName, LocationName FROM (DateTable LEFT JOIN GroupTable ON GroupTable.GroupId = DateTable.GroupId) LEFT JOIN LocationTable ON LocationTable.LocationId = DateTable.LocationId"

            If (OptionMask And 1) <> 0 Then
                ' DateDiff with "yyyy" counts calendar-year boundaries, not elapsed years. A dance
                ' on 31 Dec of last year counts as one year back from 1 Jan onward. With the
                ' setting at 5, every dance from 1 Jan five years before the current year is kept.
                ' Future dates give a negative difference and are always kept. Bit 1 takes
                ' priority when bits 1 and 4 are both set.
                sqlstr &= " WHERE DateDiff (""yyyy"", [DanceDate], Date()) <= " & NYearsToIncludeSeq
            ElseIf (OptionMask And 4) <> 0 Then
                sqlstr &= " WHERE DateDiff (""yyyy"", [DanceDate], Date()) <= " & NYearsToIncludeDanceEdit
            End If

            sqlstr &= " ORDER BY DanceDate ASC"

            Dim ErrorFlag As Boolean
            Dim rs As dao.Recordset = RecordsetOpenSql(dbs, sqlstr, ErrorFlag, 0)
            If ErrorFlag = False Then
                With rs
                    If .RecordCount > 0 Then
                        .MoveFirst()
                        While Not .EOF
                            With GridDataTable
                                NewRow = .NewRow
                                ' GridDataTable must already have the columns Date, Location,
                                ' Group, ID and Checked. Every row starts unchecked.
                                NewRow.Item("Date") = RsGet_Date(rs, DATE_DANCE_DATE)
                                NewRow.Item("Location") = RsGet_TextOrEmpty(rs, LOCATION_LOCATION_NAME)
                                NewRow.Item("Group") = RsGet_TextOrEmpty(rs, GROUP_GROUP_NAME)
                                NewRow.Item("ID") = RsGet_Int32OrNegOne(rs, DATE_DATE_ID)
                                NewRow.Item("Checked") = False
                                .Rows.Add(NewRow)
                            End With
                            .MoveNext()
                        End While
                    End If
                End With
                Call RecordsetClose(rs)
            End If
            Call XtraGridPopulateAfter(GridControl, GridDataTable)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


    'Populates date combo box.
    '
    'Sample OptionMask:
    '   1 - Include only recently used dates.

    Public Sub PopulateDateComboBox(ByRef PassedComboBox As System.Windows.Forms.ComboBox, ByVal OptionMask As Int16)

        Dim ErrorFlag As Boolean

        Try
            Call ComboBoxClear(PassedComboBox)

            'Look up records.

            Dim sqlstr As String = "SELECT DateId, DanceDate, GroupName, LocationName FROM (DateTable LEFT JOIN GroupTable ON GroupTable.GroupId = DateTable.GroupId) LEFT JOIN LocationTable ON LocationTable.LocationId = DateTable.LocationId"

            If (OptionMask And 1) <> 0 Then
                ' Same calendar-year rule as the grid, and bit 1 takes priority over bit 4.
                sqlstr &= " WHERE DateDiff (""yyyy"", [DanceDate], Date()) <= " & NYearsToIncludeSeq
            ElseIf (OptionMask And 4) <> 0 Then
                sqlstr &= " WHERE DateDiff (""yyyy"", [DanceDate], Date()) <= " & NYearsToIncludeDanceEdit
            End If

            ' Newest first, unlike the grid, which lists oldest first.
            sqlstr &= " ORDER BY DanceDate DESC"

            Dim rs As dao.Recordset = RecordsetOpenSql(dbs, sqlstr, ErrorFlag, 0)
            If ErrorFlag = False Then
                Dim Id As Int32
                Dim Str As String
                With rs
                    If .RecordCount > 0 Then
                        .MoveFirst()
                        While Not .EOF
                            Id = RsGet_Int32OrNegOne(rs, DATE_DATE_ID)
                            ' Each item shows the date and location and carries its DateId.
                            Str = Format(RsGet_Date(rs, DATE_DANCE_DATE), DateFormatGrid) & " - " & RsGet_TextOrEmpty(rs, LOCATION_LOCATION_NAME)
                            Call ComboBoxAddItem(PassedComboBox, Str, Id)
                            .MoveNext()
                        End While
                    End If
                End With
                Call RecordsetClose(rs)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Delete a date and its associated sequence list entry, if it exists.

    Public Sub DeleteDate(ByVal DateId As Int32, ByRef DeletedFlag As Boolean)

        Dim DateUsedStr As String = ""
        Dim SeqDatabaseNameArray() As String
        Dim SeqDatabaseRangeStrArray() As String
        Dim LocationStr As String = ""
        Dim GroupStr As String = ""
        ReDim SeqDatabaseNameArray(0)
        ReDim SeqDatabaseRangeStrArray(0)

        DeletedFlag = False

        Try
            Dim NSeqDatabase As Int32
            Call PrimaryDataRead(DateId, DateUsedStr, LocationStr, GroupStr, SeqDatabaseNameArray, SeqDatabaseRangeStrArray, NSeqDatabase)
            ' -1 from PrimaryDataRead means there is no such date.
            If NSeqDatabase = -1 Then
                Dim Msg As String = "DeleteDate, Date ID " & DateId & " not found"
                MyMsgBoxExclamation(Msg)
                Return
            End If

            'Query user if they want to delete the date.

            Dim NSeq As Int32
            ' A date with no sequence lists is deleted without asking.
            If NSeqDatabase <> 0 Then
                Dim PrintList As New clsPrintList
                Dim I As Int32
                Dim CombinedStr As String = ""
                Dim AddError As Boolean

                For I = 1 To NSeqDatabase
                    CombinedStr &= "" & SeqDatabaseNameArray(I) & vbCrLf & Space(3) & SeqDatabaseRangeStrArray(I) & vbCrLf
                Next I
                ' Each database name is followed by its list on the next line, indented three
                ' spaces, which is the form AddFromStr reads. NSeq then counts the sequences
                ' across all lists.
                Call PrintList.AddFromStr(CombinedStr, AddError, "", 9)

                NSeq = PrintList.GetNItems()
                PrintList = Nothing

                Dim Msg As String
                Msg = "" & DateUsedStr & vbCrLf & LocationStr & vbCrLf & GroupStr & vbCrLf & vbCrLf & Plural(NSeq, "sequence", 513) & "for this date." & vbCrLf & vbCrLf & "Delete this date?"

                If ConfirmDelete(Msg, MMB2.CALENDAR, 512, "Date", 0, "") = False Then Return
            End If

            'Delete record from date table.

            Dim sqlstr As String = "DELETE FROM DateTable WHERE DateId = " & DateId
            SqlExecute(dbs, sqlstr, 0)

            'Delete record from sequence list table, if it exists.

            sqlstr = "DELETE FROM SeqListTable WHERE DateId = " & DateId
            ' This removes every sequence list row for the date.
            SqlExecute(dbs, sqlstr, 0)

            DeletedFlag = True
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Reads primary date information

    Public Sub PrimaryDataRead(ByVal DateId As Int32, _
                               ByRef DateUsedStr As String, _
                               ByRef LocationStr As String, _
                               ByRef GroupStr As String, _
                               ByRef SeqDatabaseNameArray() As String, _
                               ByRef SeqRangeStrArray() As String, _
                               ByRef NSeqDatabase As Int32)

        ' NSeqDatabase stays -1 when the date is not found or the query fails. 0 means the date
        ' exists but has no sequence lists, and DeleteDate relies on this difference.
        NSeqDatabase = -1
        DateUsedStr = ""
        ReDim SeqDatabaseNameArray(0)
        ReDim SeqRangeStrArray(0)

        Try
            'Read information from dates database.

            Dim DateUsed As System.DateTime
            Dim GotDataFlag As Boolean
            Call ReadHeaderByDateId(DateId, DateUsed, LocationStr, GroupStr, GotDataFlag)
            If GotDataFlag = False Then Return
            DateUsedStr = Format(DateUsed, "dd-MMM-yy")

            Dim rs As dao.Recordset
            Dim sqlstr As String = "SELECT SeqDbName, SeqListSeqList FROM SeqListTable WHERE DateId = " & DateId & " ORDER BY SeqDbName ASC"
            Dim ErrorFlag As Boolean
            rs = RecordsetOpenSql(dbs, sqlstr, ErrorFlag, 0)
            If ErrorFlag Then Return

            With rs
                NSeqDatabase = .RecordCount
                ' Both arrays are 1-based. Element 0 is unused, and entries 1 through NSeqDatabase
                ' hold each database name and its list text in SeqDbName order.
                ReDim SeqDatabaseNameArray(NSeqDatabase)
                ReDim SeqRangeStrArray(NSeqDatabase)
                If NSeqDatabase > 0 Then
                    .MoveFirst()
                    Dim CallIndex As Int32 = 1
                    While Not .EOF
                        SeqDatabaseNameArray(CallIndex) = RsGet_TextOrEmpty(rs, SEQ_LIST_SEQ_DB_NAME)
                        SeqRangeStrArray(CallIndex) = RsGet_TextOrEmpty(rs, SEQ_LIST_SEQ_LIST)
                        .MoveNext()
                        CallIndex += 1
                    End While
                End If
            End With
            Call RecordsetClose(rs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
            ReDim SeqDatabaseNameArray(0)
            ReDim SeqRangeStrArray(0)
        End Try
    End Sub

    'Read auxilliary information for this dance.

    Public Sub AuxilliaryDataRead(ByVal DateId As Int32, ByRef DateAuxilliaryDataRec As DateAuxilliaryDataRecord)

        ' Only the string fields are cleared. If no row is found, the other fields keep whatever
        ' the caller passed in.
        DateAuxilliaryDataRec.ContactInfoStr = ""
        DateAuxilliaryDataRec.ContractDetailsStr = ""
        DateAuxilliaryDataRec.OtherExpensesStr = ""
        DateAuxilliaryDataRec.SharedProgramWith = ""
        DateAuxilliaryDataRec.PerDiemLocation = ""
        DateAuxilliaryDataRec.NotesStr = ""

        Try
            Dim ErrorFlag As Boolean
            Dim rs As dao.Recordset
            Dim sqlstr As String

            'Look up date information

            sqlstr = "SELECT * FROM DateTable WHERE DateId = " & DateId
            rs = RecordsetOpenSql(dbs, sqlstr, ErrorFlag, 0)
            If ErrorFlag Then Return
            With rs
                If .RecordCount > 0 Then
                    DateAuxilliaryDataRec.DanceDate = RsGet_Date(rs, DATE_DANCE_DATE)
                    DateAuxilliaryDataRec.LevelStr = RsGet_TextOrEmpty(rs, DATE_LEVEL)
                    DateAuxilliaryDataRec.NumberOfSquares = RsGet_Int32OrNegOne(rs, DATE_NUMBER_OF_SQUARES)
                    DateAuxilliaryDataRec.Income = RsGet_SingleOrNegOne(rs, DATE_INCOME)
                    DateAuxilliaryDataRec.PlaneFare = RsGet_SingleOrNegOne(rs, DATE_PLANE_FARE)
                    DateAuxilliaryDataRec.LodgingCost = RsGet_SingleOrNegOne(rs, DATE_LODGING_COST)
                    DateAuxilliaryDataRec.Mileage = RsGet_Int32OrNegOne(rs, DATE_MILEAGE)
                    DateAuxilliaryDataRec.ContactInfoStr = RsGet_TextOrEmpty(rs, DATE_CONTACT_INFO)
                    DateAuxilliaryDataRec.ContractDetailsStr = RsGet_TextOrEmpty(rs, DATE_CONTRACT_DETAILS)
                    DateAuxilliaryDataRec.OtherExpensesStr = RsGet_TextOrEmpty(rs, DATE_OTHER_EXPENSES)
                    DateAuxilliaryDataRec.SharedProgramWith = RsGet_TextOrEmpty(rs, DATE_SHARED_PROGRAM_WITH)
                    DateAuxilliaryDataRec.PerDiemDays = RsGet_SingleOrNegOne(rs, DATE_DAYS_PER_DIEM)
                    DateAuxilliaryDataRec.PerDiemLocation = RsGet_TextOrEmpty(rs, DATE_LOCATION_PER_DIEM)
                    DateAuxilliaryDataRec.WithSpouseFlag = RsGet_BooleanOrFalse(rs, DATE_WITH_SPOUSE_FLAG)
                    DateAuxilliaryDataRec.NotesStr = RsGet_TextOrEmpty(rs, DATE_NOTES)
                End If
            End With
            Call RecordsetClose(rs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Read date header given DateId.

    Public Sub ReadHeaderByDateId(ByVal DateId As Int32, _
                                  ByRef DateUsed As Date, _
                                  ByRef LocationStr As String, _
                                  ByRef GroupStr As String, _
                                  ByRef GotDataFlag As Boolean)

        GotDataFlag = False
        ' DateUsed is Now and both strings are empty unless a row is found, so check GotDataFlag
        ' before using them.
        DateUsed = Now

        LocationStr = ""
        GroupStr = ""

        Try
            Dim ErrorFlag As Boolean
            Dim rs As dao.Recordset
            Dim sqlstr As String

            'Get date record.

            sqlstr = "SELECT DanceDate, GroupName, LocationName FROM (DateTable LEFT JOIN GroupTable ON GroupTable.GroupId = DateTable.GroupId) LEFT JOIN LocationTable ON LocationTable.LocationId = DateTable.LocationId WHERE DateId = " & DateId
            ' The LEFT JOINs keep a date whose group or location id has no matching row, and those
            ' names come back empty.
            rs = RecordsetOpenSql(dbs, sqlstr, ErrorFlag, 0)
            If ErrorFlag Then Return
            With rs
                GotDataFlag = (.RecordCount > 0)
                If GotDataFlag Then
                    GroupStr = RsGet_TextOrEmpty(rs, GROUP_GROUP_NAME)
                    LocationStr = RsGet_TextOrEmpty(rs, LOCATION_LOCATION_NAME)
                    DateUsed = RsGet_Date(rs, DATE_DANCE_DATE)
                End If
            End With
            Call RecordsetClose(rs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Return location Id specified by name. If it does not exist, add it.

    Public Function LocationIdFromLocationStr(ByVal PassedLocationStr As String) As Int32

        LocationIdFromLocationStr = -1

        Dim LocationStr As String
        Dim ErrorFlag As Boolean
        Try
            ' An empty name returns -1 and adds nothing.
            If PassedLocationStr.Length > 0 Then
                Dim rs As dao.Recordset = RecordsetOpenTable(dbs, TABLE_LOCATION, ErrorFlag, 0)
                If ErrorFlag Then Return LocationIdFromLocationStr
                With rs
                    If .RecordCount > 0 Then
                        .MoveFirst()
                        While Not .EOF AndAlso LocationIdFromLocationStr = -1
                            LocationStr = RsGet_TextOrEmpty(rs, LOCATION_LOCATION_NAME).Trim
                            ' Stored names are trimmed before the case-insensitive compare, but
                            ' the passed name is not. A passed name with outer spaces therefore
                            ' does not match and is added as a new row.
                            If StrComp(LocationStr, PassedLocationStr, CompareMethod.Text) = 0 Then
                                LocationIdFromLocationStr = RsGet_Int32OrNegOne(rs, LOCATION_LOCATION_ID)
                            Else
                                .MoveNext()
                            End If
                        End While
                    End If
                    If LocationIdFromLocationStr = -1 Then
                        .AddNew()
                        RsUpdate_Text(rs, LOCATION_LOCATION_NAME, PassedLocationStr)
                        .Update()
                        ' The new row's id is read back as the table's last auto-increment value
                        ' after Update.
                        LocationIdFromLocationStr = DbLastAutoIncrementValue(dbs, TABLE_LOCATION, LOCATION_LOCATION_ID)
                    End If
                End With
                Call RecordsetClose(rs)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Function

    'Return group Id specified by name. If it does not exist, add it.

    Public Function GroupIdFromGroupStr(ByVal PassedGroupStr As String) As Int32

        GroupIdFromGroupStr = -1

        Dim GroupStr As String
        Dim ErrorFlag As Boolean
        Try
            ' An empty name returns -1 and adds nothing. Matching follows the same trimmed,
            ' case-insensitive rule as locations.
            If PassedGroupStr.Length > 0 Then
                Dim rs As dao.Recordset = RecordsetOpenTable(dbs, TABLE_GROUP, ErrorFlag, 0)
                If ErrorFlag Then Return GroupIdFromGroupStr
                With rs
                    If .RecordCount > 0 Then
                        .MoveFirst()
                        While Not .EOF AndAlso GroupIdFromGroupStr = -1
                            GroupStr = RsGet_TextOrEmpty(rs, GROUP_GROUP_NAME).Trim
                            If StrComp(GroupStr, PassedGroupStr, CompareMethod.Text) = 0 Then
                                GroupIdFromGroupStr = RsGet_Int32OrNegOne(rs, GROUP_GROUP_ID)
                            Else
                                .MoveNext()
                            End If
                        End While
                    End If
                    If GroupIdFromGroupStr = -1 Then
                        .AddNew()
                        RsUpdate_Text(rs, GROUP_GROUP_NAME, PassedGroupStr)
                        .Update()
                        GroupIdFromGroupStr = DbLastAutoIncrementValue(dbs, TABLE_GROUP, GROUP_GROUP_ID)
                    End If
                End With
                Call RecordsetClose(rs)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Function

    'Write primary date information.

    Public Sub PrimaryDataWrite(ByVal DateId As Int32, _
                                ByVal NSeqDatabase As Int32, _
                                ByRef SeqDatabaseName() As String, _
                                ByRef SeqRangeStr() As String, _
                                ByVal LocationStr As String, _
                                ByVal GroupStr As String)
        Try
            Dim ErrorFlag As Boolean

            'Write location and group information

            Dim sqlstr As String

            sqlstr = "SELECT * FROM DateTable WHERE DateId = " & DateId
            Dim rs As dao.Recordset = RecordsetOpenSql(dbs, sqlstr, ErrorFlag, 0)

            Dim FoundFlag, OverallFoundFlag As Boolean

            ' Location and group are resolved while this row is in edit mode, and either lookup
            ' can add a new name to its own table. An empty name resolves to -1, which is stored
            ' as the id. AddDate2 instead leaves the field unset.
            With rs
                FoundFlag = (.RecordCount > 0)
                If FoundFlag = False Then
                    Dim Msg As String = "WritePrimaryData, Date ID " & DateId & " not found"
                    MyMsgBoxExclamation(Msg)
                Else
                    .Edit()
                    RsUpdate_Int32(rs, DATE_LOCATION_ID, LocationIdFromLocationStr(LocationStr))
                    RsUpdate_Int32(rs, DATE_GROUP_ID, GroupIdFromGroupStr(GroupStr))
                    .Update()
                End If
            End With
            Call RecordsetClose(rs)
            ' A missing date row stops here, so sequence lists are never written for an unknown
            ' DateId.
            If FoundFlag = False Then Return

            'Per-sequence database processing.
            'First, mark as unprocessed.

            Dim ProcessedFlagArray() As Boolean
            ' ProcessedFlagArray, SeqDatabaseName and SeqRangeStr are 1-based, using indexes 1
            ' through NSeqDatabase. A flag is set once its name has claimed an existing row, so
            ' each incoming name claims at most one row.
            ReDim ProcessedFlagArray(NSeqDatabase)
            Dim SeqDatabaseIndex As Int32
            For SeqDatabaseIndex = 1 To NSeqDatabase
                ProcessedFlagArray(SeqDatabaseIndex) = False
            Next SeqDatabaseIndex

            Dim MaxSeqListSave As Int32 = 20
            Dim NSeqListSave As Int32
            Dim SeqListSaveArray() As Int32
            ReDim SeqListSaveArray(MaxSeqListSave)
            NSeqListSave = 0

            'Look up each sequence database in the sequence listing table pertaining to this date.

            Dim DbSeqDatabaseName As String

            ' Sync the stored rows with the passed names. For example, with stored rows A and B
            ' and incoming names B and C, B's row gets the new list, A's row is queued for
            ' deletion, and C is inserted.
            sqlstr = "SELECT * FROM SeqListTable WHERE DateId = " & DateId
            Dim rs2 As dao.Recordset = RecordsetOpenSql(dbs, sqlstr, ErrorFlag, 0)
            Dim SeqListId As Int32
            Dim ArrayIndex As Int32
            Dim ArrayFoundFlag As Boolean
            Dim ArrayFoundIndex As Int32
            With rs2
                If .RecordCount > 0 Then
                    .MoveFirst()
                    While Not .EOF
                        DbSeqDatabaseName = RsGet_TextOrEmpty(rs2, SEQ_LIST_SEQ_DB_NAME)
                        SeqListId = RsGet_Int32OrNegOne(rs2, SEQ_LIST_SEQ_LIST_ID)

                        ArrayFoundFlag = False
                        ArrayFoundIndex = -1
                        ' Match the row to the first incoming name not yet claimed, ignoring case.
                        ' With duplicate names, each duplicate claims a different row.
                        For ArrayIndex = 1 To NSeqDatabase
                            If ProcessedFlagArray(ArrayIndex) = False Then
                                If StrComp(DbSeqDatabaseName, SeqDatabaseName(ArrayIndex), CompareMethod.Text) = 0 Then
                                    ArrayFoundFlag = True
                                    ArrayFoundIndex = ArrayIndex
                                    Exit For
                                End If
                            End If
                        Next ArrayIndex
                        If ArrayFoundFlag Then
                            .Edit()
                            RsUpdate_Text(rs2, SEQ_LIST_SEQ_LIST, SeqRangeStr(ArrayFoundIndex))
                            .Update()
                            ProcessedFlagArray(ArrayFoundIndex) = True

                        Else
                            ' Rows whose database is no longer listed are only remembered here.
                            ' They are deleted after this recordset is closed so the scan is not
                            ' disturbed. This storage is 1-based and grows in steps of 20.
                            If NSeqListSave >= MaxSeqListSave Then
                                MaxSeqListSave += 20
                                ReDim Preserve SeqListSaveArray(MaxSeqListSave)
                            End If
                            NSeqListSave += 1
                            SeqListSaveArray(NSeqListSave) = SeqListId

                        End If

                        .MoveNext()
                    End While
                End If
            End With
            Call RecordsetClose(rs2)

            'If database (or databases) is in this date but not sequence list table, then add them.

            OverallFoundFlag = False
            For ArrayIndex = 1 To NSeqDatabase
                If ProcessedFlagArray(ArrayIndex) = False Then
                    OverallFoundFlag = True
                End If
            Next ArrayIndex

            If OverallFoundFlag Then
                rs2 = RecordsetOpenTable(dbs, TABLE_SEQ_LIST, ErrorFlag, 0)
                With rs2
                    For ArrayIndex = 1 To NSeqDatabase
                        If ProcessedFlagArray(ArrayIndex) = False Then
                            .AddNew()
                            RsUpdate_Int32(rs2, SEQ_LIST_DATE_ID, DateId)
                            RsUpdate_Text(rs2, SEQ_LIST_SEQ_DB_NAME, SeqDatabaseName(ArrayIndex))
                            RsUpdate_Text(rs2, SEQ_LIST_SEQ_LIST, SeqRangeStr(ArrayIndex))
                            .Update()
                        End If
                    Next ArrayIndex
                End With
                Call RecordsetClose(rs2)
            End If


            'If database no longer appears in original date information, remove it from the sequence listing table.

            Dim ArrayIndex2 As Int32
            ' Delete the unclaimed rows. This includes surplus rows when the table held more rows
            ' for one name than were passed in.
            For ArrayIndex2 = 1 To NSeqListSave
                Dim sqlstr2 As String = "DELETE FROM SeqListTable WHERE SeqListId = " & SeqListSaveArray(ArrayIndex2)
                SqlExecute(dbs, sqlstr2, 0)
            Next ArrayIndex2
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Add a date, given DanceDate, location name, and group name.

    Public Sub AddDate2(ByVal DanceDate As Date, _
                        ByVal LocationStr As String, _
                        ByVal GroupStr As String, _
                        ByRef DateId As Int32)

        Try
            Dim ErrorFlag As Boolean
            Dim rs As dao.Recordset

            rs = RecordsetOpenTable(dbs, TABLE_DATE, ErrorFlag, 0)
            If ErrorFlag Then Return
            ' The lookups run before AddNew, so any new location or group row is written first. An
            ' id of -1, which comes from an empty name, leaves that field unset on the new date.
            Dim LocationId As Int32 = LocationIdFromLocationStr(LocationStr)
            Dim GroupId As Int32 = GroupIdFromGroupStr(GroupStr)

            With rs
                .AddNew()
                RsUpdate_Date(rs, DATE_DANCE_DATE, DanceDate, 0)
                If GroupId <> -1 Then RsUpdate_Int32(rs, DATE_GROUP_ID, GroupId)
                If LocationId <> -1 Then RsUpdate_Int32(rs, DATE_LOCATION_ID, LocationId)
                .Update()
            End With
            Call RecordsetClose(rs)

            ' The id is read after the recordset is closed. DateId keeps its incoming value if the
            ' table cannot be opened.
            DateId = DbLastAutoIncrementValue(dbs, TABLE_DATE, DATE_DATE_ID)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Returns the array of DateId values corresponding to a given date.

    Public Function GetDateIdArrayFromDate(ByRef DateToFind As Date) As Int32()

        ' The result is 1-based, and with no match it has one unused element.
        ReDim GetDateIdArrayFromDate(0)

        Try
            Dim ErrorFlag As Boolean

            Dim sqlstr As String
            Dim rs As dao.Recordset

            ' Jet reads the yyyy-MM-dd form inside # the same way whatever the regional settings.
            ' Equality with a date-only literal matches only stored values that have no time part.
            sqlstr = "SELECT DateId FROM DateTable WHERE DanceDate = #" & Format(DateToFind, "yyyy-MM-dd") & "#"
            rs = RecordsetOpenSql(dbs, sqlstr, ErrorFlag, 0)
            If ErrorFlag Then Return GetDateIdArrayFromDate

            With rs
                Dim NItems As Int32 = .RecordCount
                If NItems > 0 Then
                    ReDim GetDateIdArrayFromDate(NItems)
                    ' DateIdArray shares the array just made for the return value, so filling it
                    ' fills the result. A later ReDim of the return value would break that link.
                    Dim DateIdArray() As Int32 = GetDateIdArrayFromDate
                    .MoveFirst()
                    Dim ItemIndex As Int32 = 1
                    While Not .EOF
                        DateIdArray(ItemIndex) = RsGet_Int32OrNegOne(rs, DATE_DATE_ID)
                        .MoveNext()
                        ItemIndex += 1
                    End While
                End If
            End With
            Call RecordsetClose(rs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Function

    'Tasks to be performecd after a sequence database has been removed.

    Public Sub AfterSeqDbDelete(ByVal SeqDbName As String)
        ' Names are compared in upper case, so the match ignores case.
        Dim SqlStr = "DELETE FROM SeqListTable WHERE UCASE(SeqDbName) = " & AddSurroundingQuotes(SeqDbName.ToUpper)
        Call SqlExecute(dbs, SqlStr, 0)
    End Sub

    'Tasks to be performed after a sequence database has been renamed.

    Public Sub AfterSeqDbRename(ByVal OldSeqDbName As String, _
                                ByVal NewSeqDbName As String)

        ' The match ignores case, and the new name is stored with the case given.
        Dim SqlStr As String = "UPDATE SeqListTable SET SeqDbName = " & AddSurroundingQuotes(NewSeqDbName) & " WHERE UCASE(SeqDbName) = " & AddSurroundingQuotes(OldSeqDbName.ToUpper)
        Call SqlExecute(dbs, SqlStr, 0)
    End Sub

    'Tasks to be performed after a sequence move.

    Public Sub AfterSeqMove(ByRef SourceSeqDbName As String, _
                            ByVal SourceSeqIndex As Int32, _
                            ByRef DestSeqDbName As String, _
                            ByVal DestSeqIndex As Int32, _
                            ByRef UpdateCount As Int32)
        UpdateCount = 0
        Dim SeqList As String = String.Empty

        Try
            'Read dates database for this sequence database.

            Dim rs As dao.Recordset
            Dim ErrorFlag As Boolean
            Dim sqlstr As String

            sqlstr = "SELECT DateId, SeqListSeqList FROM SeqListTable WHERE UCASE(SeqDbName) = " & AddSurroundingQuotes(SourceSeqDbName.ToUpper)
            rs = RecordsetOpenSql(dbs, sqlstr, ErrorFlag, 0)
            If ErrorFlag Then Return

            Dim AddError As Boolean
            Dim TempPrintList As New clsPrintList
            Dim SeqDateIdArray(), ItemIndex As Int32
            Dim Pos As Int32

            With rs
                ' This is sized to the row count plus the unused element 0, and UpdateCount never
                ' exceeds the row count.
                ReDim SeqDateIdArray(.RecordCount)

                If .RecordCount > 0 Then
                    .MoveFirst()
                    While Not .EOF
                        SeqList = RsGet_TextOrEmpty(rs, SEQ_LIST_SEQ_LIST)

                        ' A stored list holds only ranges. The database name, a line break and
                        ' three spaces are put in front so AddFromStr reads it as one print list
                        ' entry.
                        Call TempPrintList.AddFromStr(SourceSeqDbName & vbCrLf & Space(3) & SeqList, AddError, "", 9)
                        If TempPrintList.ItemIsInList(SourceSeqDbName, SourceSeqIndex) Then
                            UpdateCount = UpdateCount + 1
                            SeqDateIdArray(UpdateCount) = RsGet_Int32OrNegOne(rs, SEQ_LIST_DATE_ID)

                            Call TempPrintList.RemoveItem(SourceSeqDbName, SourceSeqIndex, 0)
                            Call TempPrintList.GetAllDataInStringFormat(SeqList, 0)

                            ' The text built by GetAllDataInStringFormat starts with the database
                            ' name on its own line, and everything after the first line break is
                            ' the range text to store. With no line break nothing is left, and the
                            ' row is saved empty.
                            Pos = InStr(SeqList, vbCrLf, CompareMethod.Binary)
                            If Pos <= 0 Then
                                SeqList = ""
                            Else
                                SeqList = Mid(SeqList, Pos + vbCrLf.Length).Trim
                            End If
                            .Edit()
                            RsUpdate_Text(rs, SEQ_LIST_SEQ_LIST, SeqList)
                            .Update()
                        End If
                        .MoveNext()
                    End While
                End If
            End With
            Call RecordsetClose(rs)
            ' Source rows emptied by the move are deleted before the destination is handled.
            Call MeDeleteEmptySeqLists()

            'Now handle the destination.

            For ItemIndex = 1 To UpdateCount
                ' Each date that lost the sequence gets it added to its destination list. A new
                ' row is added when the date has none for that database.
                sqlstr = "SELECT * FROM SeqListTable WHERE DateId = " & SeqDateIdArray(ItemIndex) & " AND UCASE(SeqDbName) = " & AddSurroundingQuotes(DestSeqDbName.ToUpper)
                rs = RecordsetOpenSql(dbs, sqlstr, ErrorFlag, 0)

                Dim NFound As Int32
                With rs
                    NFound = .RecordCount
                    If NFound > 0 Then
                        .MoveFirst()
                        SeqList = RsGet_TextOrEmpty(rs, SEQ_LIST_SEQ_LIST)
                        Call TempPrintList.AddFromStr(DestSeqDbName & vbCrLf & Space(3) & SeqList, AddError, "", 9)
                        Call TempPrintList.AddItem(DestSeqDbName, DestSeqIndex, 0)

                        Call TempPrintList.GetAllDataInStringFormat(SeqList, 0)

                        Pos = InStr(SeqList, vbCrLf, CompareMethod.Binary)
                        If Pos <= 0 Then
                            SeqList = ""
                        Else
                            SeqList = Mid(SeqList, Pos + vbCrLf.Length).Trim
                        End If

                        .Edit()
                        RsUpdate_Text(rs, SEQ_LIST_SEQ_LIST, SeqList)
                        .Update()
                    End If
                End With
                Call RecordsetClose(rs)

                'If record was not found, then add it.

                If NFound <= 0 Then
                    Dim rs2 As dao.Recordset = RecordsetOpenTable(dbs, TABLE_SEQ_LIST, ErrorFlag, 0)

                    With rs2
                        .AddNew()
                        RsUpdate_Int32(rs2, SEQ_LIST_DATE_ID, SeqDateIdArray(ItemIndex))
                        RsUpdate_Text(rs2, SEQ_LIST_SEQ_DB_NAME, DestSeqDbName)
                        ' Str$ puts a leading space before a non-negative number, so Trim leaves
                        ' just the digits, turning " 7" into "7".
                        RsUpdate_Text(rs2, SEQ_LIST_SEQ_LIST, Str$(DestSeqIndex).Trim)
                        .Update()
                    End With
                    Call RecordsetClose(rs2)
                End If
            Next ItemIndex

            TempPrintList = Nothing

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Returns the array of all DateId values, ordered by date.

    Public Function GetDateIdArray() As Int32()

        ' The result is 1-based: element 0 is unused and Length - 1 is the count. CleanUp reads
        ' the count that way.
        ReDim GetDateIdArray(0)

        Try
            Dim ErrorFlag As Boolean

            Dim sqlstr As String
            Dim rs As dao.Recordset

            sqlstr = "SELECT DateId FROM DateTable ORDER BY DanceDate"
            rs = RecordsetOpenSql(dbs, sqlstr, ErrorFlag, 0)
            If ErrorFlag Then Return GetDateIdArray

            With rs
                Dim NItems As Int32 = .RecordCount
                If NItems > 0 Then
                    ' The array is sized from RecordCount, so this depends on RecordCount being
                    ' the full row count.
                    ReDim GetDateIdArray(NItems)
                    .MoveFirst()
                    Dim ItemIndex As Int32 = 1
                    While Not .EOF
                        Dim A() As Int32 = GetDateIdArray : A(ItemIndex) = RsGet_Int32OrNegOne(rs, DATE_DATE_ID)
                        .MoveNext()
                        ItemIndex += 1
                    End While
                End If
            End With
            Call RecordsetClose(rs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Function

    'Returns the list of all groups used.

    Public Function GetGroupArray() As String()

        ReDim GetGroupArray(0)

        Try
            Dim ErrorFlag As Boolean
            Dim sqlstr As String
            Dim rs As dao.Recordset

            sqlstr = "SELECT GroupName FROM GroupTable ORDER BY GroupName"
            rs = RecordsetOpenSql(dbs, sqlstr, ErrorFlag, 0)
            If ErrorFlag Then Return GetGroupArray

            With rs
                Dim NItems As Int32 = .RecordCount
                If NItems > 0 Then
                    ' Same 1-based layout as GetDateIdArray, with the names sorted.
                    ReDim GetGroupArray(NItems)
                    .MoveFirst()
                    Dim ItemIndex As Int32 = 1
                    While Not .EOF
                        Dim A() As String = GetGroupArray : A(ItemIndex) = RsGet_TextOrEmpty(rs, GROUP_GROUP_NAME)
                        .MoveNext()
                        ItemIndex += 1
                    End While
                End If
            End With
            Call RecordsetClose(rs)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Function

    'Returns the list of all locations used.

    Public Function GetLocationArray() As String()

        ReDim GetLocationArray(0)

        Try
            Dim ErrorFlag As Boolean
            Dim sqlstr As String
            Dim rs As dao.Recordset

            sqlstr = "SELECT LocationName FROM LocationTable ORDER BY LocationName"
            rs = RecordsetOpenSql(dbs, sqlstr, ErrorFlag, 0)
            If ErrorFlag Then Return GetLocationArray

            With rs
                Dim NItems As Int32 = .RecordCount
                If NItems > 0 Then
                    ReDim GetLocationArray(NItems)
                    .MoveFirst()
                    Dim ItemIndex As Int32 = 1
                    While Not .EOF
                        Dim A() As String = GetLocationArray : A(ItemIndex) = RsGet_TextOrEmpty(rs, LOCATION_LOCATION_NAME)
                        .MoveNext()
                        ItemIndex += 1
                    End While
                End If
            End With
            Call RecordsetClose(rs)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Function

    'Returns the list DateId's, date used, dance name, and group for a given sequence database and index.

    Public Structure DateInfoRecord
        ''' <summary>
        ''' DateUsed holds text formatted "dd-MMM-yy", not a Date.
        ''' </summary>
        Dim Id As Int32
        Dim DateUsed As String
        Dim Location As String
        Dim Group As String
    End Structure

    Public Sub GetInfoForSeq(ByVal SeqDbName As String, _
                             ByVal SeqIndex As Int32, _
                             ByRef DateInfoArray() As DateInfoRecord, _
                             ByRef NDates As Int32, _
                             ByVal OptionMask As Int16)

        NDates = 0

        Dim FoundDateInfoArray() As DateInfoRecord
        ReDim FoundDateInfoArray(0)

        Try
            Dim sqlstr As String

            If String.IsNullOrEmpty(SeqDbName) Then Return

            Dim SeqList As String
            Dim TempPrintList As New clsPrintList
            Dim AddError As Boolean

            ' The join starts from SeqListTable, so with no year filter a sequence list row whose
            ' date row is missing still comes back, with Null date, group and location fields.
            sqlstr = "SELECT SeqListTable.DateId, SeqListSeqList, DanceDate, GroupName, LocationName FROM ((SeqListTable LEFT JOIN DateTable ON DateTable.DateId = SeqListTable.DateId) LEFT JOIN GroupTable ON GroupTable.GroupId = DateTable.GroupId) LEFT JOIN LocationTable ON LocationTable.LocationId = DateTable.LocationId WHERE UCASE(SeqDbName) = " & AddSurroundingQuotes(SeqDbName.ToUpper)

            If (OptionMask And 1) <> 0 Then

                ' Same calendar-year rule. A row whose date row is missing has a Null DanceDate,
                ' so DateDiff is Null and the row drops out whenever a filter is applied.
                sqlstr &= " AND DateDiff (""yyyy"", [DanceDate], Date()) <= " & NYearsToIncludeSeq
            ElseIf (OptionMask And 4) <> 0 Then
                sqlstr &= " AND DateDiff (""yyyy"", [DanceDate], Date()) <= " & NYearsToIncludeDanceEdit
            End If
            sqlstr &= " ORDER BY DanceDate"
            Dim ErrorFlag As Boolean
            Dim rs As dao.Recordset = RecordsetOpenSql(dbs, sqlstr, ErrorFlag, 0)
            If ErrorFlag Then Return

            Dim CombinedStr As String = SeqDbName & vbCrLf & Space(3)

            With rs
                If .RecordCount > 0 Then
                    ' This is sized for every row plus element 0. Only entries 1 through NDates
                    ' are filled, and the rest keep default values.
                    ReDim FoundDateInfoArray(.RecordCount)

                    .MoveFirst()
                    While Not .EOF
                        SeqList = RsGet_TextOrEmpty(rs, SEQ_LIST_SEQ_LIST)

                        ' The name is put in front of the stored ranges so AddFromStr reads them
                        ' as one entry.
                        Call TempPrintList.AddFromStr(CombinedStr & SeqList, AddError, "", 9)
                        If TempPrintList.ItemIsInList(SeqDbName, SeqIndex) Then
                            NDates = NDates + 1
                            With FoundDateInfoArray(NDates)
                                .Id = RsGet_Int32OrNegOne(rs, DATE_DATE_ID)
                                .DateUsed = Format(RsGet_Date(rs, DATE_DANCE_DATE), "dd-MMM-yy")
                                .Location = RsGet_TextOrEmpty(rs, LOCATION_LOCATION_NAME)
                                .Group = RsGet_TextOrEmpty(rs, GROUP_GROUP_NAME)
                            End With
                        End If
                        .MoveNext()
                    End While
                End If
            End With
            Call RecordsetClose(rs)
            TempPrintList = Nothing
            ' DateInfoArray is replaced only here. An empty name or a failed query leaves the
            ' caller's array unchanged, with NDates at 0.
            DateInfoArray = FoundDateInfoArray
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Returns list of DateIds given an SeqDbName and SeqIndex. Works for all years very quickly.
    'If Seq DbName is null string, returns empty DateId array.
    '
    'Option Mask:
    '       1 - Include only recently used dates (SELECT_SEQ_ADD mode)
    '       2 - Return at most one Id (kludge for SELECT_SEQ_DELETE_PRIMES)
    '       4 - Include only recently used dates (SELECT_SEQ_DANCE_EDIT mode)

    Public Function GetDateIdArrayForSeqDbAndSeqIndex(ByVal SeqDbName As String, _
                                                      ByVal SeqIndex As Int32, _
                                                      ByVal OptionMask As Int16) As Int32()
        Dim ReturnDateId() As Int32
        ReDim ReturnDateId(0)

        Try

            If String.IsNullOrEmpty(SeqDbName) Then Return ReturnDateId

            Dim TempPrintList As New clsPrintList
            Dim AddError As Boolean

            Dim sqlstr As String
            sqlstr = "SELECT SeqListTable.DateId, SeqListSeqList FROM SeqListTable LEFT JOIN DateTable ON DateTable.DateId = SeqListTable.DateId WHERE UCASE(SeqDbName) = " & AddSurroundingQuotes(SeqDbName.ToUpper)

            If (OptionMask And 1) <> 0 Then
                'In date add mode, we restrict the number of years to recent entries only.
                sqlstr &= " AND DateDiff (""yyyy"", [DanceDate], Date()) <= " & NYearsToIncludeSeq
            ElseIf (OptionMask And 4) <> 0 Then
                ' Bit 4 uses the dance-edit year count under the same calendar-year rule.
                sqlstr &= " AND DateDiff (""yyyy"", [DanceDate], Date()) <= " & NYearsToIncludeDanceEdit
            End If

            sqlstr &= " ORDER BY DanceDate"

            Dim ErrorFlag As Boolean
            Dim rs As dao.Recordset = RecordsetOpenSql(dbs, sqlstr, ErrorFlag, 0)
            If ErrorFlag Then Return ReturnDateId

            ' The array starts with room for 50 ids and grows by 20, and element 0 is unused.
            Dim MaxReturnDateId As Int32 = 50
            ReDim ReturnDateId(MaxReturnDateId)
            Dim NReturnDateId As Int32
            NReturnDateId = 0

            Dim CombinedStr As String = SeqDbName & vbCrLf & Space(3)

            Dim ContinueFlag As Boolean = True

            With rs
                If .RecordCount > 0 Then
                    .MoveFirst()
                    While Not .EOF AndAlso ContinueFlag <> False
                        Dim SeqList As String = RsGet_TextOrEmpty(rs, SEQ_LIST_SEQ_LIST)

                        Call TempPrintList.AddFromStr(CombinedStr & SeqList, AddError, "", 9)
                        If TempPrintList.ItemIsInList(SeqDbName, SeqIndex) Then
                            If NReturnDateId >= MaxReturnDateId Then
                                MaxReturnDateId += 20
                                ReDim Preserve ReturnDateId(MaxReturnDateId)
                            End If
                            NReturnDateId += 1
                            ReturnDateId(NReturnDateId) = RsGet_Int32OrNegOne(rs, DATE_DATE_ID)
                            ' Bit 2 stops the scan at the first match, so at most one id is
                            ' returned.
                            If (OptionMask And 2) <> 0 Then
                                ContinueFlag = False
                            End If
                        End If
                        .MoveNext()
                    End While
                End If
            End With
            Call RecordsetClose(rs)
            TempPrintList = Nothing

            ' Trim so that Length - 1 equals the number of ids.
            ReDim Preserve ReturnDateId(NReturnDateId)
        Catch ex As Exception
            ExceptionMessage(ex, "")
            ReDim ReturnDateId(0)
        End Try

        Return ReturnDateId
    End Function

    'Clean up database.

    Public Sub CleanUp(ByVal CurForm As System.Windows.Forms.Form)

        Dim SB As New StringBuilder
        Dim Db As New clsSeqDatabase

        Try
            Dim NSeqDbInSeqArray As Int32
            Dim SeqDatabaseNameArray() As String
            Dim SeqRangeStrArray() As String
            ReDim SeqDatabaseNameArray(0)
            ReDim SeqRangeStrArray(0)

            'Get record number and ask if user wants to continue.

            Dim Form As New frmDateCleanUp
            Form.ShowDialog()
            Dim Response As MsgBoxResult = Form.ReturnValue
            Dim RemoveEmptyFlag As Boolean
            Dim RemoveNotFoundFlag As Boolean
            If Response = MsgBoxResult.Ok Then
                RemoveEmptyFlag = Form.RemoveEmptyFlag
                RemoveNotFoundFlag = Form.RemoveNotFoundFlag
            End If
            Form = Nothing
            ' A cancelled dialog skips everything except closing Db at the end.
            If Response <> MsgBoxResult.Ok Then GoTo CloseDatabase

            'For each record, for each sequence, compare with database and remember which
            'databases were listed.

            Dim InProg As New clsInProgress

            With InProg
                .SetCallingForm(CurForm)
                .FormCaption = "Dates - clean up database"
                .IpMessage = "Step 1 of 2 -- Retrieving sequence lists ..."
                .CancelButtonVisible = True
                .GaugeVisible = True
                .ParentHourglassCursor = True
                .MakeModal = True
                .BeginForm()
            End With

            Dim DateIdArray() As Int32
            DateIdArray = GetDateIdArray()

            Dim NDateId As Int32
            ' GetDateIdArray is 1-based, so the count is Length - 1.
            NDateId = DateIdArray.Length - 1

            InProg.GaugeMaxValue = NDateId

            Dim PrintList As New clsPrintList
            Dim SeqSaveFlag As Boolean
            Dim RebuildFlag As Boolean

            Dim Response2 As MsgBoxResult
            Dim ModifiedFlag As Boolean
            Dim DateIndex As Int32 = 0
            Dim DateId As Int32
            Dim SeqListItemCount As Int32
            Dim UpdateCount As Int32

            Dim DateUsedStr As String = ""
            Dim LocationStr As String = ""
            Dim GroupStr As String = ""

            Do
                RebuildFlag = False
                While DateIndex < NDateId AndAlso RebuildFlag = False AndAlso InProg.IsCancelled = False
                    InProg.TryDoEvents()
                    DateIndex = DateIndex + 1
                    DateId = DateIdArray(DateIndex)

                    Call PrimaryDataRead(DateId, DateUsedStr, LocationStr, GroupStr, SeqDatabaseNameArray, SeqRangeStrArray, NSeqDbInSeqArray)

                    'Try to match each stored sequence to a database.

                    SeqSaveFlag = True
                    SeqListItemCount = 0
                    While SeqListItemCount < NSeqDbInSeqArray AndAlso SeqSaveFlag <> False
                        SeqListItemCount += 1

                        Dim SeqListSingleItem As DatabaseCsdsX.SeqFirstRecord
                        Dim SeqAreaStatus As SeqIoRoutX.EnumSeqIoError
                        SeqListSingleItem = SeqDatabaseList.FirstRecGet(SeqDatabaseNameArray(SeqListItemCount), SeqAreaStatus)

                        Dim RangeStr As String
                        RangeStr = SeqRangeStrArray(SeqListItemCount)
                        Dim TokenArray() As String
                        ' TokenArray is read from index 1, so Length - 1 is the token count.
                        TokenArray = FindTok3(RangeStr, ", ", 65)
                        Dim NEntry As Int32
                        NEntry = TokenArray.Length - 1

                        Dim Range1 As Int32
                        Dim Range2 As Int32
                        Dim DanceBitMask As Int16
                        Dim J As Int32
                        Dim ErrorMsg As String
                        Dim BadRangeFlag As Boolean = False

                        J = 0
                        While J < NEntry AndAlso SeqSaveFlag <> False
                            J = J + 1
                            Call DecodeRangeToken4(TokenArray(J), SeqListSingleItem.StartSeqIndex, SeqListSingleItem.EndSeqIndex, Range1, Range2, DanceBitMask)

                            'If range token is bad, edit date sequences.

                            If Range1 <> 0 OrElse Range2 <> 0 Then
                                ' A token that decodes to 0 and 0 is not checked. Any other token
                                ' with Range1 of 0 or less is a bad range. The user is asked at
                                ' most once per database list of a date.
                                If Range1 <= 0 Then
                                    If BadRangeFlag = False Then
                                        BadRangeFlag = True
                                        ErrorMsg = DateUsedStr & vbCrLf & LocationStr & vbCrLf & GroupStr & vbCrLf & vbCrLf & "Database = " & SeqDatabaseNameArray(SeqListItemCount) & vbCrLf & "Range = " & Range1 & " to " & Range2 & vbCrLf & vbCrLf & "Edit this date?"
                                        Response2 = MyMsgBox2(ErrorMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Bad Range in Dates Database", MMB2.NONE, 512, 0, 0, "", "", "")
                                        If Response2 = MsgBoxResult.Yes Then
                                            Call EditByDateId(DateId, ModifiedFlag)
                                            If ModifiedFlag Then
                                                SeqSaveFlag = False
                                                RebuildFlag = True
                                                ' Step back so the edited date is read again, and
                                                ' RebuildFlag ends this pass.
                                                DateIndex -= 1
                                            End If
                                        End If
                                    End If
                                    ' A bad range that was not edited is kept starting at 1, so
                                    ' its upper end is still scanned in step 2.
                                    Range1 = 1
                                End If
                            End If

                            If SeqSaveFlag Then
                                PrintList.AddRange(SeqDatabaseNameArray(SeqListItemCount), Range1, Range2, 1)
                            End If
                        End While
                    End While
                    InProg.GaugeValue = DateIndex
                End While

                ' Cancelling in step 1 skips step 2, but the form is still taken down and the
                ' summary is still shown.
                If InProg.IsCancelled Then GoTo TakeDownForm

                'Rebuild database if needed.

                If RebuildFlag = False Then Exit Do
                PrintList.Clear()
                DateIndex = 0
            Loop

            ' The gauge and Cancel are hidden while AfterMultipleChanges runs, because it reports
            ' no progress.
            InProg.IpMessage = "Sorting sequences - please wait - no feedback in this section"
            InProg.GaugeVisible = False
            InProg.CancelButtonVisible = False
            PrintList.AfterMultipleChanges()

            Dim DbNItems As Int32
            DbNItems = PrintList.GetNEntry()
            SeqListItemCount = PrintList.GetNItems()

            With InProg
                .IpMessage = "Step 2 of 2 -- Scanning sequences..."
                .GaugeVisible = True
                .CancelButtonVisible = True
                .GaugeMaxValue = DbNItems
                .GaugeValue = 0
            End With

            Dim EmptyRemove, NotEmptyRemove As Int32
            Dim DbSeqDatabaseName As String = ""
            Dim DbIndex1, DbIndex2 As Int32
            Dim PrevBadDatabase As String = ""
            Dim EntryIndex As Int32
            Dim LineOutStr As String

            EmptyRemove = 0
            NotEmptyRemove = 0
            EntryIndex = 0
            Dim SeqIoStatus As SeqIoRoutX.EnumSeqIoError
            While EntryIndex < DbNItems AndAlso InProg.IsCancelled = False
                EntryIndex = EntryIndex + 1
                InProg.TryDoEvents()

                'Get database name from print list.

                Call PrintList.GetEntryByIndex(EntryIndex, DbSeqDatabaseName, DbIndex1, DbIndex2)
                Call Db.DatabaseOpen(DbSeqDatabaseName, 0, SeqIoStatus)
                If SeqIoStatus <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                    ' Only the previous missing name is remembered. Repeats are skipped only when
                    ' entries for one database follow each other.
                    If SeqIoStatus = SeqIoRoutX.EnumSeqIoError.PATHNAME_NOT_FOUND Then

                        'Database not found. Only process databases once.

                        If DbSeqDatabaseName = PrevBadDatabase Then GoTo NextOption
                        PrevBadDatabase = DbSeqDatabaseName

                        LineOutStr = "Database not found = " & DbSeqDatabaseName
                        If RemoveNotFoundFlag Then
                            Call MeRemoveSeqDbFromAllDates(DbSeqDatabaseName, UpdateCount)
                            SB.AppendLine(LineOutStr & "   REMOVED")
                            ' NotEmptyRemove counts removed databases, and EmptyRemove counts
                            ' removed sequences.
                            NotEmptyRemove = NotEmptyRemove + 1
                        Else
                            SB.AppendLine(LineOutStr)
                        End If
                    Else
                        SB.AppendLine("Open error with " & DbSeqDatabaseName)
                    End If
                Else

                    'Report all empty sequences.

                    Dim DbSeqIndex As Int32
                    ' Every index in the entry's range is fetched. A failed read and a sequence
                    ' with no text are both reported, and with RemoveEmptyFlag the sequence is
                    ' taken out of every date.
                    For DbSeqIndex = DbIndex1 To DbIndex2
                        Dim DbSequenceData As DatabaseCsdsX.SeqRecord
                        DbSequenceData = Db.DataRecGet(DbSeqIndex, SeqIoStatus, 0)
                        If SeqIoStatus <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                            LineOutStr = "Bad index = " & DbSeqDatabaseName & "-" & DbSeqIndex & "   (" & DbIndex1 & " to " & DbIndex2 & ")"
                            If RemoveEmptyFlag Then
                                SB.AppendLine(LineOutStr & "   REMOVED")
                                Call RemoveSeqFromAllDates(DbSeqDatabaseName, DbSeqIndex, UpdateCount)
                                EmptyRemove = EmptyRemove + 1
                            Else
                                SB.AppendLine(LineOutStr)
                            End If
                        ElseIf DbSequenceData.LenText = 0 Then
                            LineOutStr = "Empty seq = " & DbSeqDatabaseName & "-" & DbSeqIndex
                            If RemoveEmptyFlag Then
                                SB.AppendLine(LineOutStr & "   REMOVED")
                                Call RemoveSeqFromAllDates(DbSeqDatabaseName, DbSeqIndex, UpdateCount)
                                EmptyRemove = EmptyRemove + 1
                            Else
                                SB.AppendLine(LineOutStr)
                            End If
                        End If
                    Next DbSeqIndex
                End If
NextOption:
                InProg.GaugeValue = EntryIndex
            End While

            'No items remaining to be checked.

TakeDownForm:
            With InProg
                .EndForm()
                InProg = Nothing
            End With
            PrintList = Nothing

            'Display final message.

            Dim Msg2 As String = ""
            If EmptyRemove > 0 Then
                Msg2 = Msg2 & Plural(EmptyRemove, "sequence", 512) & "removed from dates database." & vbCrLf
            End If
            If NotEmptyRemove > 0 Then
                Msg2 = Msg2 & Plural(NotEmptyRemove, "sequence database", 512) & "removed from dates database." & vbCrLf
            End If
            If EmptyRemove = 0 AndAlso NotEmptyRemove = 0 Then
                Msg2 = "Dates database not modified." & vbCrLf
            End If

            If SB.Length > 0 Then
                Msg2 = Msg2 & vbCrLf & SB.ToString
            End If

            MyMsgBox2NoReturn(Msg2, MsgBoxStyle.OkOnly, "Dates - clean up database", MMB2.ME, 0, 0, 0, "", "", "")
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

' This is also reached directly when the dialog is cancelled, so Db is closed on that path too.
CloseDatabase:
        Call Db.DatabaseClose()
        Db = Nothing
    End Sub

    'Removes a sequence from every date's sequence list for the given sequence database.

    Public Sub RemoveSeqFromAllDates(ByRef SourceSeqDbName As String, _
                                     ByVal SourceSeqIndex As Int32, _
                                     ByRef UpdateCount As Int32)
        UpdateCount = 0
        Dim SeqList As String = String.Empty
        Dim SqlStr As String


        Try
            'Read dates database for this sequence database.

            Dim rs As dao.Recordset
            Dim ErrorFlag As Boolean

            SqlStr = "SELECT DateId, SeqListSeqList FROM SeqListTable WHERE UCASE(SeqDbName) = " & AddSurroundingQuotes(SourceSeqDbName.ToUpper)
            rs = RecordsetOpenSql(dbs, SqlStr, ErrorFlag, 0)
            If ErrorFlag Then Return

            Dim AddError As Boolean
            Dim TempPrintList As New clsPrintList
            Dim Pos As Int32

            With rs
                ' UpdateCount is the number of rows scanned for the database, not the number that
                ' held the sequence. Every one of those rows is rewritten.
                UpdateCount = .RecordCount
                If .RecordCount > 0 Then
                    .MoveFirst()
                    Dim CallIndex As Int32 = 1
                    While Not .EOF
                        SeqList = RsGet_TextOrEmpty(rs, SEQ_LIST_SEQ_LIST)

                        Call TempPrintList.AddFromStr(SourceSeqDbName & vbCrLf & Space(3) & SeqList, AddError, "", 9)

                        Call TempPrintList.RemoveItem(SourceSeqDbName, SourceSeqIndex, 0)

                        Call TempPrintList.GetAllDataInStringFormat(SeqList, 0)

                        Pos = InStr(SeqList, vbCrLf, CompareMethod.Binary)
                        If Pos <= 0 Then
                            SeqList = ""
                        Else
                            SeqList = Mid(SeqList, Pos + vbCrLf.Length).Trim
                        End If
                        .Edit()
                        RsUpdate_Text(rs, SEQ_LIST_SEQ_LIST, SeqList)
                        .Update()
                        .MoveNext()
                        CallIndex += 1
                    End While
                End If
            End With
            Call RecordsetClose(rs)
            TempPrintList = Nothing

            'Finally, delete all empty sequence list items.

            Call MeDeleteEmptySeqLists()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Delete empty sequence lists from database.

    Private Sub MeDeleteEmptySeqLists()
        ' LEN of a Null field is Null, so only rows holding an empty string are deleted. This
        ' applies to every database, not just the one being edited.
        Dim SqlStr As String = "DELETE FROM SeqListTable WHERE LEN(SeqListSeqList) = 0"
        Call SqlExecute(dbs, SqlStr, 0)
    End Sub

    'Scan sequence list table looking for instances of the specified database.
    'Remove this database from the sequence list.

    Private Sub MeRemoveSeqDbFromAllDates(ByRef SeqDbName As String, _
                                          ByRef RecordCount As Int32)

        RecordCount = 0

        Try
            Dim ErrorFlag As Boolean
            Dim rs As dao.Recordset
            Dim sqlstr As String

            sqlstr = "SELECT SeqListId FROM SeqListTable WHERE UCASE(SeqDbName) = " & AddSurroundingQuotes(SeqDbName.ToUpper)
            rs = RecordsetOpenSql(dbs, sqlstr, ErrorFlag, 0)
            If ErrorFlag Then
                RecordCount = -1
            Else
                ' RecordCount here is the parameter, counting rows before they are deleted. It is
                ' -1 on a query error, and the delete below still runs.
                RecordCount = rs.RecordCount
                Call RecordsetClose(rs)
            End If
            Call AfterSeqDbDelete(SeqDbName)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Write auxilliary date information.

    Public Sub AuxilliaryDataWrite(ByVal DateId As Int32, _
                                   ByVal DateAuxilliaryDataRec As DateAuxilliaryDataRecord)

        Try
            Dim ErrorFlag As Boolean
            Dim rs As dao.Recordset
            Dim sqlstr As String

            sqlstr = "SELECT * FROM DateTable WHERE DateId = " & DateId
            rs = RecordsetOpenSql(dbs, sqlstr, ErrorFlag, 0)
            If ErrorFlag Then Return

            With rs
                If .RecordCount <= 0 Then
                    Dim Msg As String = "WriteAuxilliaryData, Date ID " & DateId & " not found"
                    MyMsgBoxExclamation(Msg)
                Else
                    ' Every field, including DanceDate, is overwritten, so pass a record first
                    ' filled by AuxilliaryDataRead.
                    .Edit()
                    RsUpdate_Date(rs, DATE_DANCE_DATE, DateAuxilliaryDataRec.DanceDate, 0)
                    RsUpdate_Text(rs, DATE_LEVEL, DateAuxilliaryDataRec.LevelStr)
                    RsUpdate_Int32(rs, DATE_NUMBER_OF_SQUARES, DateAuxilliaryDataRec.NumberOfSquares)
                    RsUpdate_Single(rs, DATE_INCOME, DateAuxilliaryDataRec.Income)
                    RsUpdate_Single(rs, DATE_PLANE_FARE, DateAuxilliaryDataRec.PlaneFare)
                    RsUpdate_Single(rs, DATE_LODGING_COST, DateAuxilliaryDataRec.LodgingCost)
                    RsUpdate_Int32(rs, DATE_MILEAGE, DateAuxilliaryDataRec.Mileage)
                    RsUpdate_Text(rs, DATE_CONTACT_INFO, DateAuxilliaryDataRec.ContactInfoStr)
                    RsUpdate_Text(rs, DATE_CONTRACT_DETAILS, DateAuxilliaryDataRec.ContractDetailsStr)
                    RsUpdate_Text(rs, DATE_OTHER_EXPENSES, DateAuxilliaryDataRec.OtherExpensesStr)
                    RsUpdate_Text(rs, DATE_SHARED_PROGRAM_WITH, DateAuxilliaryDataRec.SharedProgramWith)
                    RsUpdate_Single(rs, DATE_DAYS_PER_DIEM, DateAuxilliaryDataRec.PerDiemDays)
                    RsUpdate_Text(rs, DATE_LOCATION_PER_DIEM, DateAuxilliaryDataRec.PerDiemLocation)
                    RsUpdate_Boolean(rs, DATE_WITH_SPOUSE_FLAG, DateAuxilliaryDataRec.WithSpouseFlag)
                    RsUpdate_Text(rs, DATE_NOTES, DateAuxilliaryDataRec.NotesStr)
                    .Update()
                End If
            End With
            Call RecordsetClose(rs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Passed table structure for locations.

    Public Sub ViewLocationTable(ByRef SelectedId As Int32, _
                                 ByRef ChangesMadeFlag As Boolean, _
                                 ByRef SelectedText As String, _
                                 Optional ByVal OptionMask As Int16 = Nothing)

        Try
            Dim f As New frmDatesSingleColumnTableModal()

            With f
                .dbs = dbs
                .ParentTable = TABLE_DATE
                .TableName = TABLE_LOCATION
                .IdFieldName = LOCATION_LOCATION_ID
                .TextFieldName = LOCATION_LOCATION_NAME
                .SelectedId = SelectedId
                .FormCaption = "Location Table"
                .WhatStr = "Location"
                .OptionMask = OptionMask
                .ShowDialog()
                SelectedId = .SelectedId
                ChangesMadeFlag = .ChangesMadeFlag
                SelectedText = .SelectedText
            End With

            f = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Passed table structure for groups.

    Public Sub ViewGroupTable(ByRef SelectedId As Int32, _
                              ByRef ChangesMadeFlag As Boolean, _
                              ByRef SelectedText As String, _
                              Optional ByVal OptionMask As Int16 = Nothing)

        Try
            Dim f As New frmDatesSingleColumnTableModal()

            f.dbs = dbs
            f.ParentTable = TABLE_DATE
            f.TableName = TABLE_GROUP
            f.IdFieldName = GROUP_GROUP_ID
            f.TextFieldName = GROUP_GROUP_NAME
            f.SelectedId = SelectedId
            f.FormCaption = "Group Table"
            f.WhatStr = "Group"
            f.OptionMask = OptionMask
            f.ShowDialog()
            SelectedId = f.SelectedId
            ChangesMadeFlag = f.ChangesMadeFlag
            SelectedText = f.SelectedText

            f = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Read last-used music information.
    'Return UniqueId's for each piece.

    Public Function MusicHistoryRead(ByVal DateId As Int32, _
                                     ByRef GotDataFlag As Boolean) As Int32()

        Dim NHistory As Int32 = 0
        GotDataFlag = False

        ReDim MusicHistoryRead(0)

        Dim InputString As String = String.Empty

        Try
            Dim ErrorFlag As Boolean
            Dim sqlstr As String
            Dim rs As dao.Recordset

            sqlstr = "SELECT * FROM MusicUsedTable WHERE DateId = " & DateId
            rs = RecordsetOpenSql(dbs, sqlstr, ErrorFlag, 0)
            If ErrorFlag Then Return MusicHistoryRead
            With rs
                If .RecordCount > 0 Then
                    GotDataFlag = True
                    InputString = RsGet_TextOrEmpty(rs, MUSIC_USED_MUSIC_USED_LIST)
                End If
            End With
            Call RecordsetClose(rs)

            If GotDataFlag Then
                Dim TokenArray() As String
                Dim TokenIndex As Int32
                Dim TempInt As Int32
                ' MusicHistoryWrite stores ids as ",12,34,", so Split yields "", "12", "34" and
                ' "". Only positive values are kept, which here gives entries 1 and 2 after the
                ' trim.
                TokenArray = Split(InputString, ",")
                NHistory = 0
                ReDim MusicHistoryRead(TokenArray.Length)
                ' HistoryArray shares the array just sized for the return value. The ReDim
                ' Preserve after the loop copies the filled entries into the trimmed result.
                Dim HistoryArray() As Int32 = MusicHistoryRead
                For TokenIndex = 0 To TokenArray.Length - 1
                    TempInt = ValInt32(TokenArray(TokenIndex))
                    If TempInt > 0 Then
                        NHistory += 1
                        HistoryArray(NHistory) = TempInt
                    End If
                Next TokenIndex

            End If
            ' Trim to the number of kept ids. The result is 1-based: element 0 is unused and
            ' Length - 1 is the count, so no data gives a one-element array.
            ReDim Preserve MusicHistoryRead(NHistory)
        Catch ex As Exception
            ExceptionMessage(ex, "")
            ReDim MusicHistoryRead(0)
        End Try
    End Function

    'Write last-used music information.

    Public Sub MusicHistoryWrite(ByVal DateId As Int32, _
                                 ByVal NUniqueId As Int32, _
                                 ByRef UniqueIdArray() As Int32)

        Try
            Dim sqlstr As String

            ' The delete runs first, so after this call a date has at most one music row. With
            ' NUniqueId of zero the date is left with no row, and MusicHistoryRead then reports
            ' GotDataFlag False.
            sqlstr = "DELETE FROM MusicUsedTable WHERE DateId = " & DateId
            Call SqlExecute(dbs, sqlstr, 0)

            If NUniqueId > 0 Then
                Dim CommaMusicList As New StringBuilder
                ' Every id is wrapped in commas, so ids 12 and 34 are stored as ",12,34,".
                ' MusicHistoryRead drops the empty tokens this produces.
                CommaMusicList.Append(",")
                Dim UniqueIdIndex As Int32
                ' UniqueIdArray is read from index 1 through NUniqueId, and element 0 is ignored.
                For UniqueIdIndex = 1 To NUniqueId
                    CommaMusicList.Append(UniqueIdArray(UniqueIdIndex) & ",")
                Next UniqueIdIndex

                Dim ErrorFlag As Boolean
                Dim rs As dao.Recordset = RecordsetOpenTable(dbs, TABLE_MUSIC_USED, ErrorFlag, 0)
                With rs
                    .AddNew()
                    RsUpdate_Int32(rs, MUSIC_USED_DATE_ID, DateId)
                    RsUpdate_Text(rs, MUSIC_USED_MUSIC_USED_LIST, CommaMusicList.ToString)
                    .Update()
                End With
                Call RecordsetClose(rs)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Edit the selected date's sequences.

    Public Sub EditBySeq(ByVal SeqDbName As String, _
                         ByVal SeqIndex As Int32, _
                         ByRef ModifiedFlag As Boolean)

        Try
            ModifiedFlag = False

            Dim SeqIoStatus As SeqIoRoutX.EnumSeqIoError
            Dim DanceRecord As DatabaseCsdsX.SeqRecord
            DanceRecord = SeqDbDataRecGet(SeqDbName, SeqIndex, 3, SeqIoStatus)
            ' No form is shown if the sequence cannot be read, and ModifiedFlag stays False.
            If SeqIoStatus <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Return

            Dim f As New frmDateEditBySeq
            With f
                .SeqDbName = SeqDbName
                .SeqIndex = SeqIndex
                .ShowDialog()
                ModifiedFlag = .ModifiedFlag
            End With
            f = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Remove a sequence from the list for a given DateId.

    Public Sub RemoveSeqFromDateId(ByVal SeqDbName As String, _
                                   ByVal SeqIndex As Int32, _
                                   ByVal DateId As Int32, _
                                   ByRef SuccessFlag As Boolean)
        Dim SeqList As String = String.Empty

        SuccessFlag = False

        Try
            'Read dates database for this sequence database and DateId.

            Dim rs As dao.Recordset
            Dim ErrorFlag As Boolean
            Dim sqlstr As String

            sqlstr = "SELECT SeqListSeqList FROM SeqListTable WHERE DateId = " & DateId & " AND UCASE(SeqDbName) = " & AddSurroundingQuotes(SeqDbName.ToUpper)
            rs = RecordsetOpenSql(dbs, sqlstr, ErrorFlag, 0)
            If ErrorFlag Then Return

            Dim AddError As Boolean
            Dim TempPrintList As New clsPrintList
            Dim Pos As Int32

            With rs
                If .RecordCount > 0 Then
                    .MoveFirst()
                    ' All rows for this date and database are scanned. SuccessFlag is True if the
                    ' sequence was removed from any of them.
                    While Not .EOF
                        SeqList = RsGet_TextOrEmpty(rs, SEQ_LIST_SEQ_LIST)

                        Call TempPrintList.AddFromStr(SeqDbName & vbCrLf & Space(3) & SeqList, AddError, "", 9)

                        If TempPrintList.ItemIsInList(SeqDbName, SeqIndex) Then
                            Call TempPrintList.RemoveItem(SeqDbName, SeqIndex, 0)
                            Call TempPrintList.GetAllDataInStringFormat(SeqList, 0)

                            Pos = InStr(SeqList, vbCrLf, CompareMethod.Binary)
                            If Pos <= 0 Then
                                SeqList = ""
                            Else
                                SeqList = Mid(SeqList, Pos + vbCrLf.Length).Trim
                            End If
                            .Edit()
                            RsUpdate_Text(rs, SEQ_LIST_SEQ_LIST, SeqList)
                            .Update()
                            SuccessFlag = True
                        End If
                        .MoveNext()
                    End While
                End If
            End With
            Call RecordsetClose(rs)

            'Finally, delete all empty sequence list items.

            Call MeDeleteEmptySeqLists()
            TempPrintList = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


    'Add a sequence to a list for a given DateId.

    Public Sub AddSeqToDateId(ByVal SeqDbName As String, _
                              ByVal SeqIndex As Int32, _
                              ByVal DateId As Int32, _
                              ByRef SuccessFlag As Boolean)
        Dim SeqList As String = String.Empty

        SuccessFlag = False

        Try
            'Read dates database for this sequence database and DateId.

            Dim sqlstr As String
            sqlstr = "SELECT * FROM SeqListTable WHERE DateId = " & DateId & " AND UCASE(SeqDbName) = " & AddSurroundingQuotes(SeqDbName.ToUpper)
            Dim ErrorFlag As Boolean
            Dim rs As dao.Recordset = RecordsetOpenSql(dbs, sqlstr, ErrorFlag, 0)
            If ErrorFlag Then Return

            Dim TempPrintList As New clsPrintList
            Dim NRecord As Int32
            With rs
                NRecord = .RecordCount
                If NRecord > 0 Then
                    ' Only the first row for this date and database is updated.
                    .MoveFirst()
                    Dim AddError As Boolean
                    SeqList = RsGet_TextOrEmpty(rs, SEQ_LIST_SEQ_LIST)
                    Call TempPrintList.AddFromStr(SeqDbName & vbCrLf & Space(3) & SeqList, AddError, "", 9)
                    Call TempPrintList.AddItem(SeqDbName, SeqIndex, 0)
                    Call TempPrintList.GetAllDataInStringFormat(SeqList, 0)

                    Dim Pos As Int32
                    Pos = InStr(SeqList, vbCrLf, CompareMethod.Binary)
                    If Pos <= 0 Then
                        SeqList = ""
                    Else
                        SeqList = Mid(SeqList, Pos + vbCrLf.Length).Trim
                    End If
                    .Edit()
                    RsUpdate_Text(rs, SEQ_LIST_SEQ_LIST, SeqList)
                    .Update()
                    SuccessFlag = True
                End If
            End With
            Call RecordsetClose(rs)

            'If record was not found, then add it.

            If NRecord <= 0 Then
                ' There is no row yet, so a new one is added holding just this index.
                Dim rs2 As dao.Recordset = RecordsetOpenTable(dbs, TABLE_SEQ_LIST, ErrorFlag, 0)
                With rs2
                    .AddNew()
                    RsUpdate_Int32(rs2, SEQ_LIST_DATE_ID, DateId)
                    RsUpdate_Text(rs2, SEQ_LIST_SEQ_DB_NAME, SeqDbName)
                    RsUpdate_Text(rs2, SEQ_LIST_SEQ_LIST, Str$(SeqIndex).Trim)
                    .Update()
                    SuccessFlag = True
                End With
                Call RecordsetClose(rs2)
            End If
            TempPrintList = Nothing

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


    Public Sub AddPrintListToDateId(ByRef PassedPrintList As clsPrintList, _
                                    ByVal DateId As Int32, _
                                    ByRef SuccessFlag As Boolean)

        Dim SeqDbName As String = String.Empty
        Dim SeqIndexStart, SeqIndexNEnd, SeqIndex As Int32

        SuccessFlag = True

        Try
            'Read dates database for this sequence database and DateId.

            With PassedPrintList
                Dim NEntry As Int32 = .GetNEntry()
                Dim EntryIndex As Int32
                For EntryIndex = 1 To NEntry
                    Call .GetEntryByIndex(EntryIndex, SeqDbName, SeqIndexStart, SeqIndexNEnd)
                    ' Entries with a start of -1 are skipped. Each index in a range is added with
                    ' its own read and write, so a range of 3 to 5 gives three calls.
                    If SeqIndexStart <> -1 Then
                        For SeqIndex = SeqIndexStart To SeqIndexNEnd
                            Dim SeqSuccessFlag As Boolean
                            Call AddSeqToDateId(SeqDbName, SeqIndex, DateId, SeqSuccessFlag)
                            If SeqSuccessFlag = False Then
                                SuccessFlag = False
                                ' This stops at the first failure, and indexes already added stay.
                                Return
                            End If
                        Next SeqIndex
                    End If
                Next EntryIndex

                'Sorting is not needed here since a print list is always sorted.


            End With
        Catch ex As Exception
            SuccessFlag = False
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Show database file properties.

    Public Sub ShowFileProperties()
        FileProperties(DatabasePathname)
    End Sub


    'Upgrade database as needed.

    Private Sub UpgradeDatabaseToCurrentVersion()
        Try
            ' OrigVersion is kept so the user is told only when a step actually ran.
            Dim OrigVersion As Int32 = MdbVersionTableGetVersion(dbs)
            Dim Version As Int32 = OrigVersion

            ' The steps are chained, so a version 1 file runs both of them in order. Each step
            ' stamps its version at once, so an interrupted upgrade resumes from the last finished
            ' step on the next open.
            If Version = 1 Then
                Version = 2
                Call TableFieldNew(dbs, TABLE_DATE, DATE_DAYS_PER_DIEM, dao.DataTypeEnum.dbSingle, 0, -1)
                Call TableFieldNew(dbs, TABLE_DATE, DATE_LOCATION_PER_DIEM, dao.DataTypeEnum.dbText, 1, -1)
                Call TableFieldNew(dbs, TABLE_DATE, DATE_WITH_SPOUSE_FLAG, dao.DataTypeEnum.dbBoolean, 0, -1)
                Call MdbVersionTablePutVersion(dbs, Version)
            End If

            If Version = 2 Then
                Version = 3
                Call TableFieldNew(dbs, TABLE_DATE, DATE_SHARED_PROGRAM_WITH, dao.DataTypeEnum.dbMemo, 1, -1)
                Call MdbVersionTablePutVersion(dbs, Version)
            End If

            'Tell user about the database upgrade.

            If OrigVersion <> Version Then
                Call DatabaseUpdatedMsgBox("Dates", OrigVersion, Version)
            End If

            'Database version must agree with source code or else problems will arise.

            If Version <> DATES_DATABASE_VERSION Then
                ' A version that no step handles, such as one above DATES_DATABASE_VERSION,
                ' arrives here unchanged.
                Call DatabaseIncorrectVersionMessage(DatabasePathname, "Dates Database", Version, DATES_DATABASE_VERSION, 0)
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    'Returns the array of DateId values that use a given sequence database.

    Public Function GetDateIdArrayForSeqDb(ByVal SeqDbName As String) As Int32()

        Dim CallIndex As Int32 = 0
        ReDim GetDateIdArrayForSeqDb(0)

        Try
            If String.IsNullOrEmpty(SeqDbName) Then Return GetDateIdArrayForSeqDb

            Dim sqlstr As String
            sqlstr = "SELECT SeqListTable.DateId FROM SeqListTable LEFT JOIN DateTable ON DateTable.DateId = SeqListTable.DateId WHERE UCASE(SeqDbName) = " & AddSurroundingQuotes(SeqDbName.ToUpper)
            sqlstr &= " ORDER BY DanceDate"

            Dim ErrorFlag As Boolean
            Dim rs As dao.Recordset = RecordsetOpenSql(dbs, sqlstr, ErrorFlag, 0)
            If ErrorFlag Then Return GetDateIdArrayForSeqDb

            Dim NReturnDateId As Int32 = 50
            ReDim GetDateIdArrayForSeqDb(NReturnDateId)
            ' ReturnDateId is a second reference to the array that backs the return value, so
            ' writes through it fill the result. ReDim Preserve builds a new array, which is why
            ' the alias is pointed again after each growth below. Without that, later ids would
            ' land in the array that was dropped.
            Dim ReturnDateId() As Int32 = GetDateIdArrayForSeqDb

            With rs
                If .RecordCount > 0 Then
                    .MoveFirst()
                    While Not .EOF
                        If CallIndex >= NReturnDateId Then
                            NReturnDateId += 20
                            ReDim Preserve GetDateIdArrayForSeqDb(NReturnDateId)
                            ' Point the alias at the array ReDim Preserve just made, because the
                            ' old one no longer backs the return value.
                            ReturnDateId = GetDateIdArrayForSeqDb
                        End If
                        CallIndex += 1
                        ReturnDateId(CallIndex) = RsGet_Int32OrNegOne(rs, DATE_DATE_ID)
                        .MoveNext()
                    End While
                End If
            End With
            Call RecordsetClose(rs)
            ReDim Preserve GetDateIdArrayForSeqDb(CallIndex)

        Catch ex As Exception
            ExceptionMessage(ex, "")
            CallIndex = 0
            ReDim GetDateIdArrayForSeqDb(0)
        End Try
    End Function

    Public Structure DateAuxilliaryDataRecord
        Dim DanceDate As Date
        Dim LevelStr As String
        Dim NumberOfSquares As Int32
        Dim Income As Single
        Dim PlaneFare As Single
        Dim LodgingCost As Single
        Dim Mileage As Int32
        Dim ContactInfoStr As String
        Dim ContractDetailsStr As String
        Dim OtherExpensesStr As String
        Dim SharedProgramWith As String
        Dim PerDiemDays As Single
        Dim PerDiemLocation As String
        Dim WithSpouseFlag As Boolean
        Dim NotesStr As String
    End Structure

End Class
