Imports csds2.DatabaseCsdsX
Imports csds2.LDFROUTX

''' <summary>
''' The list database, List.mdb: TableList holds the calls (one record per handle; handles from
''' LIST_DATABASE_MIN_USER_HANDLE up are the user's own), TableLdf the list definitions (first
''' record and level status of each list), TableSecondary the use count array of each list and
''' TableLevel the levels. DatabaseOpen reads the calls into MasterListData(1..NRec), in call name
''' order, and the levels into LEVROUTX.LevelsArray.
''' </summary>
Partial Friend Class clsListDatabase

    ''' <summary>
    ''' Written into the version table when a new List.mdb is created.
    ''' </summary>
    Private Const LIST_DATABASE_VERSION As Integer = 1

    Private Const TABLE_LIST As String = "TableList"
    Private Const LIST_ID As String = "ListId"
    Private Const LIST_HANDLE As String = "Handle"
    Private Const LIST_NPART As String = "NPart"
    Private Const LIST_NDANCER As String = "NDancer"
    Private Const LIST_LEVEL_STR As String = "LevelStr"
    Private Const LIST_TEXT As String = "CallText"
    Private Const LIST_FLAG_MASK As String = "FlagMask"
    Private Const LIST_USER_ID As String = "UserId"
    Private Const LIST_CALL_TYPE As String = "CallType"
    Private Const LIST_ORDINAL As String = "Ordinal"
    Private Const LIST_UNUSED As String = "Unused"
    Private Const LIST_COOP_WEEK As String = "CoopWeek"
    Private Const LIST_COOP_MODULE As String = "CoopModule"

    Private Const TABLE_LDF As String = "TableLdf"
    Private Const LDF_ID As String = "LdfId"
    Private Const LDF_LIST_NAME As String = "ListName"
    Private Const LDF_DESCRIPTION As String = "Description"
    Private Const LDF_ACTIVE_FLAG As String = "ActiveFlag"
    ''' <summary>
    ''' Holds a Date, as the table definition and LdfFirstRecordRead show.
    ''' </summary>
    Private Const LDF_BINARY_TLM As String = "BinaryTlm"
    Private Const LDF_FLAG_MASK As String = "LdfFlagMask"
    Private Const LDF_LH_SIDE As String = "LhSide"
    Private Const LDF_MIN_USE As String = "MinUse"
    Private Const LDF_MAX_USE As String = "MaxUse"
    Private Const LDF_MIN_NDAN As String = "MinNDan"
    Private Const LDF_MAX_NDAN As String = "MaxNDan"
    Private Const LDF_MIN_NPART As String = "MinNPart"
    Private Const LDF_MAX_NPART As String = "MaxNPart"
    Private Const LDF_TYPE_FLAGS As String = "TypeFlags"
    ''' <summary>
    ''' Memo text of comma-separated statuses for levels 1, 2, 3, and so on, in level index order
    ''' (see LdfLevelStatusGet).
    ''' </summary>
    Private Const LDF_LEVEL_STATUS As String = "LevelStatus"

    Private Const TABLE_SECONDARY As String = "TableSecondary"
    Private Const SECONDARY_ID As String = "SecondaryId"
    Private Const SECONDARY_LIST_NAME As String = "ListName"
    ''' <summary>
    ''' LongBinary: the raw bytes of a Short array indexed by handle, two bytes per element, index 0
    ''' included.
    ''' </summary>
    Private Const SECONDARY_USE_COUNTS As String = "UseCounts"

    Private Const TABLE_LEVEL As String = "TableLevel"
    ''' <summary>
    ''' The primary key, numbered from 1. MeReadLevels uses it only for ordering.
    ''' </summary>
    Private Const LEVEL_INDEX As String = "LevelIndex"
    Private Const LEVEL_LEVEL_STR As String = "LevelStr"

    ''' <summary>
    ''' The levels a new list database starts with, in ascending order (the list routines work on
    ''' index ranges of them, e.g. MS up to PLV).
    ''' </summary>
    Private ReadOnly DefaultLevels() As String = {"MS", "MSV", "PL", "PLV", "A1", "A1V", "A2", "A2V", _
        "C1", "C1V", "C2", "C2V", "C3A", "C3AV", "C3B", "C3BV", "C4A", "C4B", "C4C", "C4D", "C4E", "C4F", "C4G", "MISC"}

    Private IsOpenFlag As Boolean
    Private DatabasePathname As String
    Private dbs As DAO.Database
    ''' <summary>
    ''' The number of calls in MasterListData. Elements 1 .. MeNRec are used and element 0 is not.
    ''' </summary>
    Private MeNRec As Integer
    Private MeLastNorleniaHandle As Short
    Private MeLastUserHandle As Short
    ''' <summary>
    ''' Sized from 0 to MeLastUserHandle by MeSetData. Every handle in MasterListData lies in that
    ''' range, because handles below the user range are at most LIST_DATABASE_MIN_USER_HANDLE - 1.
    ''' </summary>
    Private HandleIndex() As Integer ' handle -> index into MasterListData, -1 when none

    Sub New()
        IsOpenFlag = False
        MeNRec = 0
        ' One below the user range means there are no user handles yet.
        MeLastUserHandle = LIST_DATABASE_MIN_USER_HANDLE - 1S
        ' Both arrays hold only element 0 until the database opens, so handle lookups return -1
        ' instead of failing on Nothing.
        ReDim MasterListData(0)
        ReDim HandleIndex(0)
    End Sub

    '------------------------------------------------------- OPEN / CLOSE
    Sub DatabaseOpen(ByVal OptionMask As Short)
        Try
            ' Opening again first closes the current database.
            If IsOpenFlag Then DatabaseClose()
            DatabasePathname = FolderAndFilename(MdbFolder, "List.mdb")
            Dim Errflag As Boolean
            ' If creating the file fails, the open below fails too and leaves IsOpenFlag False.
            If Not ExistFile(DatabasePathname) Then MeDatabaseCreate()
            dbs = MdbDatabaseOpen(DatabasePathname, Errflag)
            If Errflag Then Exit Sub
            ' Set before the tables are checked and read, since the later steps depend on an open
            ' database.
            IsOpenFlag = True
            MeVerifyTables()
            MeReadLevels()
            MeReadData()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Sub DatabaseClose()
        If IsOpenFlag Then MdbDatabaseClose(dbs)
        IsOpenFlag = False
    End Sub

    Private Sub MeDatabaseCreate()
        Try
            If Not FileCanBeCreated(DatabasePathname) Then Exit Sub
            Dim Errflag As Boolean
            dbs = MdbDatabaseCreate(DatabasePathname, Errflag, "")
            If Errflag Then Exit Sub
            MdbVersionTableCreate(dbs, LIST_DATABASE_VERSION, "CSDS", "List Database")
            ' Only the version table is made here. The file is closed because DatabaseOpen opens
            ' it again, and MeVerifyTables then adds the data tables.
            MdbDatabaseClose(dbs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeVerifyTables()
        Try
            Dim bt As New clsTableCreator
            ' Each table is created only when it is missing, and the tables that exist are not
            ' altered. One table creator is reused for all four tables.
            If Not TableExists(dbs, TABLE_LIST) Then
                bt.TableOpen(dbs, TABLE_LIST, False)
                bt.AddPrimaryKey(LIST_ID, 0)
                bt.AddField(LIST_HANDLE, TcDataType.Integer, 0, -1)
                bt.AddField(LIST_NPART, TcDataType.Integer, 0, -1)
                bt.AddField(LIST_NDANCER, TcDataType.Integer, 0, -1)
                bt.AddField(LIST_LEVEL_STR, TcDataType.Text, 1, LISTDBREC_MAXLEN_LEVELSTR)
                bt.AddField(LIST_TEXT, TcDataType.Text, 1, -1)
                bt.AddField(LIST_FLAG_MASK, TcDataType.Integer, 0, -1)
                bt.AddField(LIST_USER_ID, TcDataType.Integer, 0, -1)
                bt.AddField(LIST_CALL_TYPE, TcDataType.Text, 1, 1)
                bt.AddField(LIST_ORDINAL, TcDataType.Long, 0, -1)
                bt.AddField(LIST_UNUSED, TcDataType.Long, 0, -1)
                bt.AddField(LIST_COOP_WEEK, TcDataType.Long, 0, -1)
                bt.AddField(LIST_COOP_MODULE, TcDataType.Long, 0, -1)
                bt.TableClose()
            End If
            If Not TableExists(dbs, TABLE_LDF) Then
                bt.TableOpen(dbs, TABLE_LDF, False)
                bt.AddPrimaryKey(LDF_ID, 0)
                bt.AddField(LDF_LIST_NAME, TcDataType.Text, 0, -1)
                bt.AddField(LDF_DESCRIPTION, TcDataType.Text, 1, -1)
                bt.AddField(LDF_ACTIVE_FLAG, TcDataType.Boolean, 0, -1)
                bt.AddField(LDF_BINARY_TLM, TcDataType.Date, 0, -1)
                bt.AddField(LDF_FLAG_MASK, TcDataType.Long, 0, -1)
                bt.AddField(LDF_LH_SIDE, TcDataType.Long, 0, -1)
                bt.AddField(LDF_MIN_USE, TcDataType.Integer, 0, -1)
                bt.AddField(LDF_MAX_USE, TcDataType.Integer, 0, -1)
                bt.AddField(LDF_MIN_NDAN, TcDataType.Integer, 0, -1)
                bt.AddField(LDF_MAX_NDAN, TcDataType.Integer, 0, -1)
                bt.AddField(LDF_MIN_NPART, TcDataType.Integer, 0, -1)
                bt.AddField(LDF_MAX_NPART, TcDataType.Integer, 0, -1)
                bt.AddField(LDF_TYPE_FLAGS, TcDataType.Integer, 0, -1)
                bt.AddField(LDF_LEVEL_STATUS, TcDataType.Memo, 1, -1)
                bt.TableClose()
            End If
            If Not TableExists(dbs, TABLE_SECONDARY) Then
                bt.TableOpen(dbs, TABLE_SECONDARY, False)
                bt.AddPrimaryKey(SECONDARY_ID, 0)
                bt.AddField(SECONDARY_LIST_NAME, TcDataType.Text, 0, -1)
                bt.AddField(SECONDARY_USE_COUNTS, TcDataType.LongBinary, 0, -1)
                bt.TableClose()
            End If
            ' The default levels are written only when TableLevel itself is created, so an
            ' existing TableLevel keeps its rows even when it is empty.
            If Not TableExists(dbs, TABLE_LEVEL) Then
                bt.TableOpen(dbs, TABLE_LEVEL, False)
                bt.AddPrimaryKey(LEVEL_INDEX, TcPrimaryKeyType.LongInteger)
                bt.AddField(LEVEL_LEVEL_STR, TcDataType.Text, 0, LEVROUTX.MAXLEN_LEVEL)
                bt.TableClose()
                Dim rs As DAO.Recordset = RecordsetOpenTable(dbs, TABLE_LEVEL, Nothing, 0)
                For I As Integer = 0 To DefaultLevels.Length - 1
                    rs.AddNew()
                    ' DefaultLevels(0) becomes level index 1, and so on, giving indices 1 .. 24
                    ' from "MS" to "MISC".
                    RsUpdate_Int32(rs, LEVEL_INDEX, I + 1)
                    RsUpdate_Text(rs, LEVEL_LEVEL_STR, LEVROUTX.LevelLeftJustify(DefaultLevels(I)))
                    rs.Update()
                Next I
                RecordsetClose(rs)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeReadLevels()
        Try
            Dim Errflag As Boolean
            Dim rs As DAO.Recordset = RecordsetOpenSql(dbs, "SELECT * FROM " & TABLE_LEVEL & " ORDER BY " & LEVEL_INDEX, Errflag)
            If Errflag Then Exit Sub
            Dim Levels As New List(Of String)
            Do Until rs.EOF
                ' Level strings are upper-cased and passed through LevelLeftJustify before they
                ' are stored in LevelsArray.
                Levels.Add(LEVROUTX.LevelLeftJustify(RsGet_TextOrEmpty(rs, LEVEL_LEVEL_STR).ToUpper))
                rs.MoveNext()
            Loop
            RecordsetClose(rs)
            LEVROUTX.NLevelsArray = Levels.Count
            LEVROUTX.MaxNLevelsArray = Levels.Count
            ' LevelsArray(1 .. N) follows the order of the stored indices, not their values:
            ' stored indices 1, 2 and 5 become LevelsArray(1), (2) and (3). Element 0 is unused.
            ' When the table cannot be opened, LevelsArray is left as it was.
            ReDim LEVROUTX.LevelsArray(Levels.Count)
            For I As Integer = 1 To Levels.Count
                LEVROUTX.LevelsArray(I) = Levels(I - 1)
            Next I
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' MasterListData(1..NRec) in the order of the editing chain (MASTERX): by call name.
    ''' </summary>
    Private Sub MeReadData()
        Try
            Dim Errflag As Boolean
            Dim Recs As New List(Of ListDbRecord)
            Dim rs As DAO.Recordset = RecordsetOpenTable(dbs, TABLE_LIST, Errflag, 0)
            If Errflag Then Exit Sub
            Do Until rs.EOF
                Dim R As ListDbRecord
                R.UniqueId = RsGet_Int32OrZero(rs, LIST_ID)
                R.Handle = RsGet_Int16OrZero(rs, LIST_HANDLE)
                R.NPart = RsGet_Int16OrZero(rs, LIST_NPART)
                R.NDancer = RsGet_Int16OrZero(rs, LIST_NDANCER)
                R.LevelStr = LEVROUTX.LevelLeftJustify(RsGet_TextOrEmpty(rs, LIST_LEVEL_STR))
                R.Text = RsGet_TextOrEmpty(rs, LIST_TEXT)
                R.FlagMask = RsGet_Int16OrZero(rs, LIST_FLAG_MASK)
                R.UserId = RsGet_Int16OrZero(rs, LIST_USER_ID)
                R.CallType = RsGet_TextOrEmpty(rs, LIST_CALL_TYPE)
                R.Ordinal = RsGet_Int32OrZero(rs, LIST_ORDINAL)
                R.Unused = RsGet_Int32OrZero(rs, LIST_UNUSED)
                R.CoopWeek = RsGet_Int32OrZero(rs, LIST_COOP_WEEK)
                R.CoopModule = RsGet_Int32OrZero(rs, LIST_COOP_MODULE)
                ' A record whose handle is 0 or less, a Null handle included, is left out, so
                ' handle 0 never maps to a record.
                If R.Handle > 0 Then Recs.Add(R)
                rs.MoveNext()
            Loop
            RecordsetClose(rs)
            ' An ordinal comparison of the trimmed, upper-cased names, so "box" comes before
            ' "Zoom". List.Sort is not stable, so records with equal names may come in either
            ' order.
            Recs.Sort(Function(A, B) String.CompareOrdinal(A.Text.Trim.ToUpper, B.Text.Trim.ToUpper))
            MeSetData(Recs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeSetData(ByVal Recs As List(Of ListDbRecord))
        ' Rebuilds MasterListData, the last handles and HandleIndex together. They must always be
        ' replaced as one, since HandleIndex holds positions in MasterListData.
        MeNRec = Recs.Count
        ReDim MasterListData(MeNRec)
        MeLastNorleniaHandle = 0
        MeLastUserHandle = LIST_DATABASE_MIN_USER_HANDLE - 1S
        For I As Integer = 1 To MeNRec
            MasterListData(I) = Recs(I - 1)
            Dim H As Short = MasterListData(I).Handle
            ' Handles from LIST_DATABASE_MIN_USER_HANDLE up count as user handles. All others
            ' raise MeLastNorleniaHandle, which stays 0 when there are none.
            If H >= LIST_DATABASE_MIN_USER_HANDLE Then
                If H > MeLastUserHandle Then MeLastUserHandle = H
            ElseIf H > MeLastNorleniaHandle Then
                MeLastNorleniaHandle = H
            End If
        Next I
        ' With no user handle the size is LIST_DATABASE_MIN_USER_HANDLE, which still covers every
        ' handle below the user range.
        ReDim HandleIndex(MeLastUserHandle)
        For H As Integer = 0 To MeLastUserHandle
            HandleIndex(H) = -1
        Next H
        For I As Integer = 1 To MeNRec
            ' When two records share a handle, the one later in name order is the one the handle
            ' maps to.
            HandleIndex(MasterListData(I).Handle) = I
        Next I
    End Sub

    ''' <summary>
    ''' Writes the edited records (the MASTERX chain of frmListDatabaseEdit) back to TableList and
    ''' reads them again. Records unlinked from the chain are dropped.
    ''' </summary>
    Sub UpdateFromEdit()
        Try
            If Not IsOpenFlag Then Exit Sub
            ' Every row is deleted and the chain is written again, so a record not reachable from
            ' MasterFptr(0) is no longer stored. ListId is not written here.
            SqlExecute(dbs, "DELETE FROM " & TABLE_LIST, 0)
            Dim Errflag As Boolean
            Dim rs As DAO.Recordset = RecordsetOpenTable(dbs, TABLE_LIST, Errflag, 0)
            If Errflag Then Exit Sub
            Dim Ptr As Integer = MASTERX.MasterFptr(0)
            ' Follows the forward pointers from the chain head until a pointer of 0 or less. The
            ' rows are written in chain order, but MeReadData sorts them by name again.
            Do While Ptr > 0
                With MASTERX.EditListDbMasterRec(Ptr)
                    rs.AddNew()
                    RsUpdate_Int16(rs, LIST_HANDLE, .Handle)
                    RsUpdate_Int16(rs, LIST_NPART, .NPart)
                    RsUpdate_Int16(rs, LIST_NDANCER, .NDancer)
                    RsUpdate_Text(rs, LIST_LEVEL_STR, If(.LevelStr, ""))
                    RsUpdate_Text(rs, LIST_TEXT, If(.Text, ""))
                    RsUpdate_Int16(rs, LIST_FLAG_MASK, .FlagMask)
                    RsUpdate_Int16(rs, LIST_USER_ID, .UserId)
                    RsUpdate_Text(rs, LIST_CALL_TYPE, If(.CallType, ""))
                    RsUpdate_Int32(rs, LIST_ORDINAL, .Ordinal)
                    RsUpdate_Int32(rs, LIST_UNUSED, .Unused)
                    RsUpdate_Int32(rs, LIST_COOP_WEEK, .CoopWeek)
                    RsUpdate_Int32(rs, LIST_COOP_MODULE, .CoopModule)
                    rs.Update()
                End With
                Ptr = MASTERX.MasterFptr(Ptr)
            Loop
            RecordsetClose(rs)
            ' Reading again is needed because the positions in MasterListData and HandleIndex
            ' change with the new rows.
            MeReadData()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    '------------------------------------------------------- CALLS BY HANDLE
    ReadOnly Property NRec() As Integer
        Get
            Return MeNRec
        End Get
    End Property

    ''' <summary>The highest handle below LIST_DATABASE_MIN_USER_HANDLE (0 when none).</summary>
    ReadOnly Property LastNorleniaHandle() As Short
        Get
            Return MeLastNorleniaHandle
        End Get
    End Property

    ''' <summary>The highest user handle, LIST_DATABASE_MIN_USER_HANDLE - 1 when there is none.</summary>
    ReadOnly Property LastUserHandle() As Short
        Get
            Return MeLastUserHandle
        End Get
    End Property

    ''' <summary>Index into MasterListData, -1 when no record has the handle.</summary>
    Function HandleToListDbRecIndex(ByVal Handle As Integer) As Integer
        ' A handle outside 0 .. MeLastUserHandle gives -1, as does a handle that no record has.
        ' Callers test for a result above 0.
        If Handle < 0 OrElse Handle > HandleIndex.Length - 1 Then Return -1
        Return HandleIndex(Handle)
    End Function

    Function HandleIsValid(ByVal Handle As Integer) As Boolean
        Return HandleToListDbRecIndex(Handle) > 0
    End Function

    Function HandleToListDbRecord(ByVal Handle As Integer) As ListDbRecord
        Dim R As ListDbRecord
        Dim I As Integer = HandleToListDbRecIndex(Handle)
        ' For an unknown handle the record returned has an empty name, a blank LevelStr of full
        ' length and CT_UNKNOWN, with every numeric field 0. The HandleTo functions below
        ' therefore return 0 for such a handle.
        If I > 0 Then Return MasterListData(I)
        R.Text = String.Empty
        R.LevelStr = Space(LISTDBREC_MAXLEN_LEVELSTR)
        R.CallType = CT_UNKNOWN
        Return R
    End Function

    ''' <summary>The call type letter (CT_CALL, CT_CONCEPT, ...), CT_UNKNOWN for an unknown handle.</summary>
    Function HandleToCallType(ByVal Handle As Integer) As String
        Return HandleToListDbRecord(Handle).CallType
    End Function

    Function HandleToCallName(ByVal Handle As Integer) As String
        Return HandleToListDbRecord(Handle).Text
    End Function

    Function HandleToLevelIndex(ByVal Handle As Integer) As Integer
        Dim I As Integer = HandleToListDbRecIndex(Handle)
        ' An unknown handle gives level index 0.
        If I <= 0 Then Return 0
        Return LEVROUTX.LevelIndexFromLevelStr(MasterListData(I).LevelStr)
    End Function

    Function HandleToNDancer(ByVal Handle As Integer) As Short
        Return HandleToListDbRecord(Handle).NDancer
    End Function

    Function HandleToNPart(ByVal Handle As Integer) As Short
        Return HandleToListDbRecord(Handle).NPart
    End Function

    Function HandleToFlagMask(ByVal Handle As Integer) As Short
        Return HandleToListDbRecord(Handle).FlagMask
    End Function

    Function HandleToCoopWeek(ByVal Handle As Integer) As Integer
        Return HandleToListDbRecord(Handle).CoopWeek
    End Function

    Function HandleToCoopModule(ByVal Handle As Integer) As Integer
        Return HandleToListDbRecord(Handle).CoopModule
    End Function

    ''' <summary>True when one of Handl(1..NHandl) is a call flagged asymmetric.</summary>
    Function HandleListIsAsymmetric(ByVal Handl() As Short, ByVal NHandl As Integer) As Boolean
        Try
            ' Handl is read from index 1, up to NHandl or the last element, whichever comes first.
            ' A handle that is unknown has FlagMask 0 and does not count as asymmetric.
            For I As Integer = 1 To Math.Min(NHandl, Handl.Length - 1)
                If (HandleToFlagMask(Handl(I)) And LIST_FLAGBIT_ASYMMETRIC) <> 0 Then Return True
            Next I
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return False
    End Function

    '------------------------------------------------------- LISTS
    Private Function MeQuery(ByVal Sql As String, ByVal ParamArray Values() As Object) As DAO.QueryDef
        Dim Qd As DAO.QueryDef = dbs.CreateQueryDef("", Sql)
        For I As Integer = 0 To Values.Length - 1
            ' Values are bound by position, in the order of the PARAMETERS clause.
            ' HandleLevelStrPut, for example, passes the level first and then the handle.
            Qd.Parameters(I).Value = Values(I)
        Next I
        Return Qd
    End Function

    Private Function MeOpenByName(ByVal TableName As String, ByVal ListName As String) As DAO.Recordset
        ' The match ignores case on both sides: UCASE applies to the column, and the name is
        ' trimmed and upper-cased, so "basic " finds "Basic". Both TableLdf and TableSecondary
        ' have a ListName column, which the SQL names directly. A Nothing name matches only
        ' records whose name is empty.
        Return MeQuery("PARAMETERS [pName] Text; SELECT * FROM " & TableName & " WHERE UCASE(ListName) = [pName]", _
                       If(ListName, "").Trim.ToUpper).OpenRecordset()
    End Function

    Function ListExists(ByVal ListName As String) As Boolean
        Try
            If Not IsOpenFlag OrElse String.IsNullOrEmpty(ListName) Then Return False
            ' A list exists when its use counts are stored in TableSecondary. A definition in
            ' TableLdf alone does not count. After an error, the function returns its default
            ' False.
            Dim rs As DAO.Recordset = MeOpenByName(TABLE_SECONDARY, ListName)
            ListExists = Not rs.EOF
            RecordsetClose(rs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Function

    Function ListAtLeastOneExists() As Boolean
        ' Counts the lists of TableSecondary, as ListExists does.
        Return ListNames().Count > 0
    End Function

    ''' <summary>The names of all lists, in alphabetical order.</summary>
    Private Function ListNames() As List(Of String)
        Dim Names As New List(Of String)
        Try
            If Not IsOpenFlag Then Return Names
            Dim Errflag As Boolean
            ' The order is the one ORDER BY gives in the database.
            Dim rs As DAO.Recordset = RecordsetOpenSql(dbs, "SELECT " & SECONDARY_LIST_NAME & " FROM " & TABLE_SECONDARY & " ORDER BY " & SECONDARY_LIST_NAME, Errflag)
            If Errflag Then Return Names
            Do Until rs.EOF
                Names.Add(RsGet_TextOrEmpty(rs, SECONDARY_LIST_NAME))
                rs.MoveNext()
            Loop
            RecordsetClose(rs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return Names
    End Function

    ''' <summary>Deletes the list: its use counts and its definition.</summary>
    Sub ListDelete(ByVal ListName As String)
        Try
            If Not IsOpenFlag Then Exit Sub
            ' Use counts and definition are removed under the same case-insensitive match on the
            ' name.
            MeQuery("PARAMETERS [pName] Text; DELETE FROM " & TABLE_SECONDARY & " WHERE UCASE(ListName) = [pName]", If(ListName, "").Trim.ToUpper).Execute()
            LdfDelete(ListName)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Function DescriptionFromListName(ByVal ListName As String) As String
        Dim WasNewRec As Boolean
        Dim R As LdfFirstRecord = LdfFirstRecordRead(ListName, WasNewRec)
        ' An empty description when the list has no definition.
        If WasNewRec Then Return String.Empty
        Return If(R.Description, "")
    End Function

    ''' <summary>"name -- description", or the name alone when there is no description.</summary>
    Function ListNameAndDescription(ByVal ListName As String) As String
        Dim D As String = DescriptionFromListName(ListName)
        ' "Basic" with the description "Mainstream calls" gives "Basic -- Mainstream calls".
        If D.Length > 0 Then Return ListName & " -- " & D
        Return ListName
    End Function

    ''' <summary>
    ''' The list definitions, from index 1: "LdfId:ListName:Description", or the names alone with
    ''' NameOnlyFlag. OptionMask bit 1 leaves out the temporary lists ("temp_").
    ''' </summary>
    Function ListNameArrayGet(ByVal NameOnlyFlag As Boolean, ByVal OptionMask As Short) As String()
        Dim Items As New List(Of String)
        Try
            If IsOpenFlag Then
                Dim Errflag As Boolean
                Dim rs As DAO.Recordset = RecordsetOpenSql(dbs, "SELECT * FROM " & TABLE_LDF & " ORDER BY " & LDF_LIST_NAME, Errflag)
                If Not Errflag Then
                    Do Until rs.EOF
                        Dim Name As String = RsGet_TextOrEmpty(rs, LDF_LIST_NAME)
                        ' OptionMask bit 1 drops the names that start with "temp_", a test that is
                        ' case-sensitive.
                        If (OptionMask And 1) = 0 OrElse Not Name.StartsWith("temp_") Then
                            If NameOnlyFlag Then
                                Items.Add(Name)
                            Else
                                ' For example "3:Basic:Mainstream calls", where 3 is the LdfId.
                                Items.Add(CStr(RsGet_Int32OrZero(rs, LDF_ID)) & ":" & Name & ":" & RsGet_TextOrEmpty(rs, LDF_DESCRIPTION))
                            End If
                        End If
                        rs.MoveNext()
                    Loop
                    RecordsetClose(rs)
                End If
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' Element 0 is always the empty string, so a closed database or an error gives the
        ' one-element array {""}.
        Items.Insert(0, String.Empty)
        Return Items.ToArray
    End Function

    ''' <summary>
    ''' Fills a combo box with the list names. OptionMask bit 16 puts "&lt;none&gt;" first (index 0),
    ''' bit 1 selects the first item.
    ''' </summary>
    Sub ListPopulateComboBox(ByVal Combo1 As ComboBox, ByVal OptionMask As Short)
        Try
            ComboBoxPopulateBegin(Combo1)
            If (OptionMask And 16) <> 0 Then ComboBoxAddItem(Combo1, "<none>", 0)
            Dim Id As Integer = 0
            For Each Name As String In ListNames()
                Id += 1
                ComboBoxAddItem(Combo1, Name, Id)
            Next
            ComboBoxPopulateEnd(Combo1)
            If (OptionMask And 1) <> 0 AndAlso Combo1.Items.Count > 0 Then Combo1.SelectedIndex = 0
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    '------------------------------------------------------- USE COUNTS
    ''' <summary>
    ''' The use counts of the list by handle, 1..LastUserHandle (see LISTROUTX for the values).
    ''' Handles the stored array does not reach get -1 without a record, 10000 (excluded) with one.
    ''' </summary>
    Function UseCountArrayGet(ByVal ListName As String) As Short()
        ' Counts runs from 0 to MeLastUserHandle, so it has an element for every handle that
        ' HandleIndex covers.
        Dim Counts(MeLastUserHandle) As Short
        Dim NStored As Integer = 0
        Try
            If IsOpenFlag Then
                Dim rs As DAO.Recordset = MeOpenByName(TABLE_SECONDARY, ListName)
                If Not rs.EOF Then
                    Dim B() As Byte = RsGet_ByteArrayLongBinary(rs, SECONDARY_USE_COUNTS)
                    ' Each Short takes two bytes, so 100 stored bytes give Counts(0 .. 49). A
                    ' stored array longer than Counts is cut, and an odd last byte is dropped.
                    NStored = Math.Min(B.Length \ 2, Counts.Length)
                    Buffer.BlockCopy(B, 0, Counts, 0, NStored * 2)
                End If
                RecordsetClose(rs)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' Every handle the stored array does not reach gets a default. Without a stored record,
        ' NStored is 0, so the loop starts at handle 1 and Counts(0) stays 0. Each index here
        ' stays within HandleIndex, which has the same upper bound.
        For H As Integer = Math.Max(NStored, 1) To Counts.Length - 1
            Counts(H) = If(HandleIndex(H) = -1, -1S, USE_COUNT_THRESHOLD)
        Next H
        Return Counts
    End Function

    Sub UseCountArrayPut(ByVal ListName As String, ByVal UseCountArray() As Short)
        Try
            If Not IsOpenFlag OrElse String.IsNullOrEmpty(ListName) Then Exit Sub
            ' Two bytes for each element, index 0 included, in the same layout that
            ' UseCountArrayGet reads.
            Dim B(UseCountArray.Length * 2 - 1) As Byte
            Buffer.BlockCopy(UseCountArray, 0, B, 0, B.Length)
            Dim rs As DAO.Recordset = MeOpenByName(TABLE_SECONDARY, ListName)
            ' A list that has no use counts yet gets a new record under its trimmed name. An
            ' existing record keeps its stored name.
            If rs.EOF Then
                rs.AddNew()
                RsUpdate_Text(rs, SECONDARY_LIST_NAME, ListName.Trim)
            Else
                rs.Edit()
            End If
            RsUpdate_ByteArrayLongBinary(rs, SECONDARY_USE_COUNTS, B, B.Length)
            rs.Update()
            RecordsetClose(rs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    '------------------------------------------------------- LIST DEFINITIONS (LDF)
    ''' <summary>
    ''' The definition of the list. WasNewRec is True when the list has none; the record returned
    ''' is then a new one (LdfFirstRecInit).
    ''' </summary>
    Function LdfFirstRecordRead(ByVal ListName As String, ByRef WasNewRec As Boolean) As LdfFirstRecord
        Dim R As New LdfFirstRecord
        WasNewRec = True
        ' The record is initialised first, so a closed database, a missing definition or an error
        ' all return the new record with WasNewRec True.
        LdfFirstRecInit(R, ListName, "")
        Try
            If Not IsOpenFlag Then Return R
            Dim rs As DAO.Recordset = MeOpenByName(TABLE_LDF, ListName)
            If Not rs.EOF Then
                R.LdfId = RsGet_Int32OrZero(rs, LDF_ID)
                R.ListName = RsGet_TextOrEmpty(rs, LDF_LIST_NAME)
                R.Description = RsGet_TextOrEmpty(rs, LDF_DESCRIPTION)
                R.ActiveFlag = RsGet_BooleanOrFalse(rs, LDF_ACTIVE_FLAG)
                R.BinaryTlm = RsGet_Date(rs, LDF_BINARY_TLM)
                R.LdfFlagMask = RsGet_Int32OrZero(rs, LDF_FLAG_MASK)
                R.LhSide = RsGet_Int32OrZero(rs, LDF_LH_SIDE)
                R.MinUse = RsGet_Int16OrZero(rs, LDF_MIN_USE)
                R.MaxUse = RsGet_Int16OrZero(rs, LDF_MAX_USE)
                R.MinNDan = RsGet_Int16OrZero(rs, LDF_MIN_NDAN)
                R.MaxNDan = RsGet_Int16OrZero(rs, LDF_MAX_NDAN)
                R.MinNPart = RsGet_Int16OrZero(rs, LDF_MIN_NPART)
                R.MaxNPart = RsGet_Int16OrZero(rs, LDF_MAX_NPART)
                R.TypeFlags = RsGet_Int16OrZero(rs, LDF_TYPE_FLAGS)
                ' WasNewRec turns False only after every field has been read. LevelStatus is not
                ' read here (see LdfLevelStatusGet).
                WasNewRec = False
            End If
            RecordsetClose(rs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return R
    End Function

    ''' <summary>
    ''' Saves the definition, replacing the one of the same list; a new record gets its LdfId.
    ''' </summary>
    Sub LdfFirstRecordWrite(ByRef LdfData As LdfFirstRecord)
        Try
            ' LdfData is ByRef so that the LdfId of the saved record reaches the caller. An empty
            ' name saves nothing.
            If Not IsOpenFlag OrElse String.IsNullOrEmpty(LdfData.ListName) Then Exit Sub
            Dim rs As DAO.Recordset = MeOpenByName(TABLE_LDF, LdfData.ListName)
            Dim IsNew As Boolean = rs.EOF
            ' The case-insensitive match means "Basic" and "basic " refer to the same record. The
            ' name is stored trimmed.
            If IsNew Then rs.AddNew() Else rs.Edit()
            RsUpdate_Text(rs, LDF_LIST_NAME, LdfData.ListName.Trim)
            RsUpdate_Text(rs, LDF_DESCRIPTION, If(LdfData.Description, ""))
            RsUpdate_Boolean(rs, LDF_ACTIVE_FLAG, LdfData.ActiveFlag)
            RsUpdate_Date(rs, LDF_BINARY_TLM, LdfData.BinaryTlm, 0)
            RsUpdate_Int32(rs, LDF_FLAG_MASK, LdfData.LdfFlagMask)
            RsUpdate_Int32(rs, LDF_LH_SIDE, LdfData.LhSide)
            RsUpdate_Int16(rs, LDF_MIN_USE, LdfData.MinUse)
            RsUpdate_Int16(rs, LDF_MAX_USE, LdfData.MaxUse)
            RsUpdate_Int16(rs, LDF_MIN_NDAN, LdfData.MinNDan)
            RsUpdate_Int16(rs, LDF_MAX_NDAN, LdfData.MaxNDan)
            RsUpdate_Int16(rs, LDF_MIN_NPART, LdfData.MinNPart)
            RsUpdate_Int16(rs, LDF_MAX_NPART, LdfData.MaxNPart)
            RsUpdate_Int16(rs, LDF_TYPE_FLAGS, LdfData.TypeFlags)
            ' A new definition starts with no level statuses. An existing definition keeps the
            ' statuses it has.
            If IsNew Then RsUpdate_Text(rs, LDF_LEVEL_STATUS, "")
            rs.Update()
            RecordsetClose(rs)
            ' The record is read again after Update to get the LdfId the database assigned, which
            ' a new record does not have before this.
            rs = MeOpenByName(TABLE_LDF, LdfData.ListName)
            If Not rs.EOF Then LdfData.LdfId = RsGet_Int32OrZero(rs, LDF_ID)
            RecordsetClose(rs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Deletes the definition of the list (its use counts stay).</summary>
    Sub LdfDelete(ByVal ListName As String)
        Try
            If Not IsOpenFlag Then Exit Sub
            ' Only the definition is removed. ListDelete removes the use counts as well.
            MeQuery("PARAMETERS [pName] Text; DELETE FROM " & TABLE_LDF & " WHERE UCASE(ListName) = [pName]", If(ListName, "").Trim.ToUpper).Execute()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The status of each level for the definition, 1..LevelsMaxLevelIndex: LDFSTATUS_NOT_IN_LIST,
    ''' LDFSTATUS_SECONDARY or LDFSTATUS_PRIMARY.
    ''' </summary>
    Function LdfLevelStatusGet(ByVal LdfId As Integer) As Short()
        ' Elements 1 .. LevelsMaxLevelIndex, with element 0 unused. Levels that the stored text
        ' does not reach stay 0.
        Dim Status(LEVROUTX.LevelsMaxLevelIndex()) As Short
        Try
            If Not IsOpenFlag Then Return Status
            Dim rs As DAO.Recordset = MeQuery("PARAMETERS [pId] Long; SELECT * FROM " & TABLE_LDF & " WHERE LdfId = [pId]", LdfId).OpenRecordset()
            If Not rs.EOF Then
                Dim Parts() As String = RsGet_TextOrEmpty(rs, LDF_LEVEL_STATUS).Split(","c)
                ' The text "2,0,1" fills Status(1), (2) and (3) from its three parts. Parts beyond
                ' the last level are ignored.
                For I As Integer = 1 To Math.Min(Parts.Length, Status.Length - 1)
                    Status(I) = NetMisc.ValInt16(Parts(I - 1))
                Next I
            End If
            RecordsetClose(rs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return Status
    End Function

    Sub LdfLevelStatusPut(ByVal LdfId As Integer, ByVal LevelStatus() As Short)
        Try
            If Not IsOpenFlag Then Exit Sub
            Dim Sb As New System.Text.StringBuilder
            ' Element 0 is not written, so the first number in the text is for level 1, as
            ' LdfLevelStatusGet expects.
            For I As Integer = 1 To LevelStatus.Length - 1
                If I > 1 Then Sb.Append(","c)
                Sb.Append(LevelStatus(I))
            Next I
            Dim rs As DAO.Recordset = MeQuery("PARAMETERS [pId] Long; SELECT * FROM " & TABLE_LDF & " WHERE LdfId = [pId]", LdfId).OpenRecordset()
            ' An LdfId that no record has writes nothing.
            If Not rs.EOF Then
                rs.Edit()
                RsUpdate_Text(rs, LDF_LEVEL_STATUS, Sb.ToString)
                rs.Update()
            End If
            RecordsetClose(rs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Function MeLevelArray(ByVal LdfId As Integer, ByVal WantedStatus As Short) As String()
        Dim Levels As New List(Of String)
        ' Element 0 is empty, so the levels start at index 1.
        Levels.Add(String.Empty)
        Dim Status() As Short = LdfLevelStatusGet(LdfId)
        For I As Integer = 1 To Status.Length - 1
            ' Levels are added in level index order, as level strings from LevelIndToLevelStr.
            If Status(I) = WantedStatus Then Levels.Add(LEVROUTX.LevelIndToLevelStr(I, 0))
        Next I
        Return Levels.ToArray
    End Function

    ''' <summary>The (padded) primary levels of the definition, from index 1.</summary>
    Function ListGetPrimaryLevelArray(ByVal LdfId As Integer) As String()
        Return MeLevelArray(LdfId, LDFSTATUS_PRIMARY)
    End Function

    Function ListGetSecondaryLevelArray(ByVal LdfId As Integer) As String()
        ' The levels whose status is LDFSTATUS_SECONDARY, from index 1, in level index order.
        Return MeLevelArray(LdfId, LDFSTATUS_SECONDARY)
    End Function

End Class
