' Stands in for Microsoft DAO 3.6 DBEngine, Database, QueryDef, Parameter(s) and JRO.JetEngine
' (COM), over SQLite (Mono.Data.Sqlite). A .mdb path opens a SQLite file of that name.
Imports Mono.Data.Sqlite
Imports System.IO
Imports System.Text.RegularExpressions

Namespace DAO

    Public Class DBEngine
        ''' <summary>Opens an existing database file (3024 when absent, 3343 when it is no database of ours).</summary>
        Public Function OpenDatabase(ByVal Name As String, Optional ByVal Options As Object = Nothing, Optional ByVal [ReadOnly] As Object = Nothing, Optional ByVal Connect As Object = Nothing) As Database
            ' Options and Connect are ignored here, so exclusive mode and connect strings have no
            ' effect, unlike DAO, which honors both.
            Return New Database(Name, If([ReadOnly] Is Nothing, False, CBool([ReadOnly])), False)
        End Function

        ''' <summary>Creates a new empty database file (3204 when it exists).</summary>
        Public Function CreateDatabase(ByVal Name As String, Optional ByVal Locale As String = "", Optional ByVal Options As Object = Nothing) As Database
            ' Locale and Options are ignored here, while DAO uses them for the collating order,
            ' the file version and encryption.
            Return New Database(Name, False, True)
        End Function
    End Class

    Public Class Database
        Friend Conn As SqliteConnection
        Private ReadOnly mName As String
        Friend ReadOnlyFlag As Boolean
        Private mTableDefs As TableDefs
        Public Property RecordsAffected As Integer

        Friend Sub New(ByVal PathName As String, ByVal IsReadOnly As Boolean, ByVal Create As Boolean)
            mName = PathName
            ReadOnlyFlag = IsReadOnly
            Dim p As String = DaoConvert.ResolvePath(PathName)
            If Create Then
                If File.Exists(p) Then DaoErr.Raise(3204, "Database already exists.")
            Else
                If Not File.Exists(p) Then DaoErr.Raise(3024, "Could not find file '" & PathName & "'.")
                Dim fi As New FileInfo(p)
                ' A zero-length file skips the header check and opens as an empty SQLite database,
                ' whereas Jet rejects such a file as an unrecognized format.
                If fi.Length > 0 Then
                    Dim head(15) As Byte
                    Using fs As FileStream = File.Open(p, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                        fs.Read(head, 0, 16)
                    End Using
                    If Text.Encoding.ASCII.GetString(head, 0, 15) <> "SQLite format 3" Then DaoErr.Raise(3343, "Unrecognized database format '" & PathName & "'.")
                End If
            End If
            Try
                Conn = New SqliteConnection("Data Source=" & p & ";Version=3;Default Timeout=10")
                Conn.Open()
                If Create Then Exec("PRAGMA user_version = 1")
            Catch ex As Exception
                Throw DaoErr.FromSqlite(ex, "")
            End Try
        End Sub

        ''' <summary>The path the database was opened with.</summary>
        Public ReadOnly Property Name As String
            Get
                Return mName
            End Get
        End Property

        Public ReadOnly Property Updatable As Boolean
            Get
                Return Not ReadOnlyFlag
            End Get
        End Property

        Public Sub Close()
            If Conn IsNot Nothing Then Conn.Close() : Conn.Dispose()
            Conn = Nothing
        End Sub

        Public ReadOnly Property TableDefs As TableDefs
            Get
                If mTableDefs Is Nothing Then mTableDefs = New TableDefs(Me)
                Return mTableDefs
            End Get
        End Property

        Friend Sub CheckOpen()
            If Conn Is Nothing Then DaoErr.Raise(3420, "Object invalid or no longer set.")
        End Sub

        Friend Sub CheckWrite()
            If ReadOnlyFlag Then DaoErr.Raise(DaoErr.READ_ONLY, "Cannot update. Database or object is read-only.")
        End Sub

        ''' <summary>A command with @p0.. parameters bound to the values given (stored Jet style).</summary>
        Friend Function Cmd(ByVal Sql As String, ByVal ParamArray Values() As Object) As SqliteCommand
            CheckOpen()
            Dim c As SqliteCommand = Conn.CreateCommand()
            c.CommandText = Sql
            For k As Integer = 0 To Values.Length - 1
                c.Parameters.Add(New SqliteParameter("@p" & k, DaoConvert.ToDb(Values(k))))
            Next
            Return c
        End Function

        ''' <summary>Runs SQLite SQL; SQLite failures come out as Jet errors.</summary>
        Friend Function Exec(ByVal Sql As String, ByVal ParamArray Values() As Object) As Integer
            Try
                Using c As SqliteCommand = Cmd(Sql, Values)
                    Return c.ExecuteNonQuery()
                End Using
            Catch ex As Exception
                Throw DaoErr.FromSqlite(ex, Sql)
            End Try
        End Function

        Friend Function Scalar(ByVal Sql As String, ByVal ParamArray Values() As Object) As Object
            Try
                Using c As SqliteCommand = Cmd(Sql, Values)
                    Return c.ExecuteScalar()
                End Using
            Catch ex As Exception
                Throw DaoErr.FromSqlite(ex, Sql)
            End Try
        End Function

        Friend Function TableExists(ByVal TableName As String) As String
            Dim o As Object = Scalar("SELECT name FROM sqlite_master WHERE type='table' AND name=@p0 COLLATE NOCASE", TableName)
            Return If(DaoConvert.IsNull(o), Nothing, CStr(o))
        End Function

        ''' <summary>Runs an action query (Jet SQL). ALTER TABLE .. ALTER COLUMN rebuilds the table.</summary>
        Public Sub Execute(ByVal Query As String, Optional ByVal Options As Object = Nothing)
            ' Options such as dbFailOnError are ignored, so any SQLite failure raises. DAO without
            ' dbFailOnError lets some failed rows pass without an error.
            ExecuteWith(Query, Nothing, Nothing)
        End Sub

        Friend Sub ExecuteWith(ByVal Query As String, ByVal ParamNames As List(Of String), ByVal Values As List(Of Object))
            CheckOpen()
            If Regex.IsMatch(Query, "^\s*(SELECT|TRANSFORM)\b", RegexOptions.IgnoreCase) AndAlso Not Regex.IsMatch(Query, "\bINTO\b", RegexOptions.IgnoreCase) Then
                DaoErr.Raise(3065, "Cannot execute a select query.")
            End If
            CheckWrite()
            Dim m As Match = Regex.Match(Query, "^\s*ALTER\s+TABLE\s+(\[[^\]]+\]|\w+)\s+ALTER\s+COLUMN\s+(\[[^\]]+\]|\w+)\s+(\w+(\s*\(\s*\d+\s*\))?)\s*;?\s*$", RegexOptions.IgnoreCase)
            If m.Success Then
                Dim size As Integer, zl As Boolean
                Dim ty As Integer = DaoConvert.TypeOfDecl(m.Groups(3).Value, size, zl)
                Dim td As TableDef = TableDefs.Item(m.Groups(1).Value.Trim("["c, "]"c))
                td.Rebuild(m.Groups(2).Value.Trim("["c, "]"c), ty, size, Nothing)
                RecordsAffected = 0
                Return
            End If
            Dim sql As String = JetSql.Translate(Query, ParamNames)
            RecordsAffected = Exec(sql, If(Values Is Nothing, New Object() {}, Values.ToArray()))
            If Regex.IsMatch(sql, "^\s*(CREATE|ALTER|DROP)\b", RegexOptions.IgnoreCase) AndAlso mTableDefs IsNot Nothing Then mTableDefs.Refresh()
        End Sub

        ''' <summary>A table name opens a table-type recordset; anything else is a Jet SELECT.</summary>
        Public Function OpenRecordset(ByVal Name As String, Optional ByVal Type As Object = Nothing, Optional ByVal Options As Object = Nothing, Optional ByVal LockEdit As Object = Nothing) As Recordset
            CheckOpen()
            Dim t As Integer = If(Type Is Nothing, 0, CInt(Type))
            Dim opt As Integer = If(Options Is Nothing, 0, CInt(Options))
            Dim tn As String = If(Regex.IsMatch(Name.Trim(), "^\[?[\w ]+\]?$"), TableExists(Name.Trim().Trim("["c, "]"c)), Nothing)
            If tn IsNot Nothing Then
                If t = 0 OrElse t = RecordsetTypeEnum.dbOpenTable Then Return New Recordset(Me, tn, True, Nothing, Nothing, False)
                Return New Recordset(Me, "SELECT * FROM [" & tn & "]", False, Nothing, Nothing, t = RecordsetTypeEnum.dbOpenSnapshot OrElse (opt And RecordsetOptionEnum.dbReadOnly) <> 0)
            End If
            If t = RecordsetTypeEnum.dbOpenTable Then DaoErr.Raise(3011, "Could not find the object '" & Name & "'.")
            Return New Recordset(Me, Name, False, Nothing, Nothing, t = RecordsetTypeEnum.dbOpenSnapshot OrElse (opt And RecordsetOptionEnum.dbReadOnly) <> 0)
        End Function

        Public Function CreateTableDef(Optional ByVal Name As String = "") As TableDef
            Return New TableDef(Me, Name, False)
        End Function

        Public Function CreateQueryDef(Optional ByVal Name As String = "", Optional ByVal SQLText As String = "") As QueryDef
            CheckOpen()
            ' A named QueryDef is kept only in this object and is not saved in the database,
            ' unlike DAO, which appends a named QueryDef from CreateQueryDef to QueryDefs.
            Return New QueryDef(Me, Name, SQLText)
        End Function
    End Class

    Public Class QueryDef
        Private ReadOnly Db As Database
        Private mSql As String = ""
        Private ReadOnly mParameters As New Parameters
        Public Property Name As String

        Friend Sub New(ByVal Owner As Database, ByVal QueryName As String, ByVal SqlText As String)
            Db = Owner
            Name = QueryName
            SQL = SqlText
        End Sub

        ''' <summary>The Jet SQL; a PARAMETERS clause makes the Parameters.</summary>
        Public Property SQL As String
            Get
                Return mSql
            End Get
            Set(ByVal value As String)
                mSql = If(value, "")
                mParameters.List.Clear()
                Dim names As New List(Of String)
                JetSql.SplitParameters(mSql, names)
                For Each n As String In names
                    mParameters.List.Add(New Parameter With {.Name = n})
                Next
            End Set
        End Property

        Public ReadOnly Property Parameters As Parameters
            Get
                Return mParameters
            End Get
        End Property

        Private Function Body(ByVal Names As List(Of String), ByVal Values As List(Of Object)) As String
            Dim b As String = JetSql.SplitParameters(mSql, New List(Of String))
            For Each p As Parameter In mParameters.List
                Names.Add(p.Name) : Values.Add(p.Value)
            Next
            Return b
        End Function

        Public Function OpenRecordset(Optional ByVal Type As Object = Nothing, Optional ByVal Options As Object = Nothing, Optional ByVal LockEdit As Object = Nothing) As Recordset
            Dim names As New List(Of String), values As New List(Of Object)
            Dim b As String = Body(names, values)
            ' Options and LockEdit are ignored here, so dbReadOnly does not make this recordset
            ' read-only, unlike DAO and unlike Database.OpenRecordset above.
            Dim t As Integer = If(Type Is Nothing, 0, CInt(Type))
            Return New Recordset(Db, b, False, names, values, t = RecordsetTypeEnum.dbOpenSnapshot)
        End Function

        Public Sub Execute(Optional ByVal Options As Object = Nothing)
            Dim names As New List(Of String), values As New List(Of Object)
            Dim b As String = Body(names, values)
            Db.ExecuteWith(b, names, values)
        End Sub

        ''' <summary>
        ''' Close does nothing here, so the QueryDef stays usable afterwards, whereas DAO
        ''' invalidates a closed object.
        ''' </summary>
        Public Sub Close()
        End Sub
    End Class

    Public Class Parameter
        Public Property Name As String
        Public Property Value As Object
    End Class

    Public Class Parameters
        Implements IEnumerable
        Friend ReadOnly List As New List(Of Parameter)

        Default Public ReadOnly Property Item(ByVal Index As Object) As Parameter
            Get
                If TypeOf Index Is String Then
                    Dim n As String = CStr(Index).Trim("["c, "]"c)
                    For Each p As Parameter In List
                        If String.Equals(p.Name, n, StringComparison.OrdinalIgnoreCase) Then Return p
                    Next
                ElseIf CInt(Index) >= 0 AndAlso CInt(Index) < List.Count Then
                    Return List(CInt(Index))
                End If
                DaoErr.Raise(DaoErr.NOT_IN_COLLECTION, "Item not found in this collection.")
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

End Namespace

Namespace JRO
    ''' <summary>Stands in for JRO.JetEngine (Jet Replication Objects, COM): compacting copies the
    ''' SQLite file named by "Data Source=" of the source into the one of the destination.</summary>
    Public Class JetEngine
        Public Sub CompactDatabase(ByVal SourceConnection As String, ByVal Destconnection As String)
            Dim src As String = DAO.DaoConvert.ResolvePath(DataSource(SourceConnection))
            Dim dst As String = DAO.DaoConvert.ResolvePath(DataSource(Destconnection))
            If Not File.Exists(src) Then DAO.DaoErr.Raise(3024, "Could not find file '" & src & "'.")
            If File.Exists(dst) Then DAO.DaoErr.Raise(3204, "Database already exists.")
            ' Only Data Source is read from each connection string, so provider, engine type and
            ' password settings have no effect. The copy is made by SQLite VACUUM INTO, not by Jet
            ' compaction.
            Using c As New SqliteConnection("Data Source=" & src & ";Version=3")
                c.Open()
                Using cmd As SqliteCommand = c.CreateCommand()
                    cmd.CommandText = "VACUUM INTO @p0"
                    cmd.Parameters.Add(New SqliteParameter("@p0", dst))
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        Throw DAO.DaoErr.FromSqlite(ex, "")
                    End Try
                End Using
            End Using
        End Sub

        Private Shared Function DataSource(ByVal Conn As String) As String
            For Each part As String In Conn.Split(";"c)
                Dim kv() As String = part.Split(New Char() {"="c}, 2)
                If kv.Length = 2 AndAlso kv(0).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then Return kv(1).Trim()
            Next
            Return Conn
        End Function
    End Class
End Namespace
