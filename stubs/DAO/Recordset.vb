' Stands in for Microsoft DAO 3.6 Recordset (COM), over SQLite. The rows are read when the
' recordset opens; AddNew/Edit/Update/Delete write through to the table by its row id. A table
' name gives a table-type recordset (Index, Seek); a one-table SELECT is an updatable dynaset;
' joins, DISTINCT, GROUP BY and snapshots are read-only.
Imports Mono.Data.Sqlite
Imports System.Text.RegularExpressions

Namespace DAO

    ''' <summary>
    ''' Moves one position over in-memory parallel lists of row values, row ids and deleted flags.
    ''' Deleted rows stay in the lists and every move skips them. Setting Index reorders all three
    ''' lists together. Seek and the Find methods scan them linearly from a given start, so results
    ''' follow the current list order. Unlike DAO, RecordCount is exact as soon as the recordset
    ''' opens.
    ''' </summary>
    Public Class Recordset
        Private Db As Database
        Private ReadOnly mName As String
        Private ReadOnly mTable As String
        Private ReadOnly mTableType As Boolean
        Private ReadOnly mUpdatable As Boolean
        Private ReadOnly mSource As String
        Private ReadOnly mParamNames As List(Of String)
        Private ReadOnly mParamValues As List(Of Object)
        Private ReadOnly Names As New List(Of String)
        Private ReadOnly Types As New List(Of Integer)
        Private Rows As New List(Of Object())
        Private RowIds As New List(Of Long)
        Private Gone As New List(Of Boolean)
        Private Pos As Integer = -1
        Private mBOF As Boolean = True
        Private mEOF As Boolean = True
        Private mEditMode As Integer = EditModeEnum.dbEditNone
        Private Buf() As Object
        Private Dirty() As Boolean
        Private Chunked() As Boolean
        Private mIndex As String = ""
        Private mFields As Fields
        Public Property NoMatch As Boolean

        Friend Sub New(ByVal Owner As Database, ByVal Source As String, ByVal TableType As Boolean, ByVal ParamNames As List(Of String), ByVal ParamValues As List(Of Object), ByVal IsReadOnly As Boolean)
            Db = Owner
            mTableType = TableType
            mSource = Source : mParamNames = ParamNames : mParamValues = ParamValues
            Dim sql As String
            If TableType Then
                mName = Source : mTable = Source
                sql = "SELECT rowid AS [__rid], * FROM [" & Source & "]"
            Else
                mName = If(Source.Length > 256, Source.Substring(0, 256), Source)
                sql = JetSql.Translate(Source, ParamNames)
                Dim m As Match = Regex.Match(sql, "^\s*SELECT\s+(?!DISTINCT\b)(.+?)\s+FROM\s+\[?(\w+)\]?(\s+(WHERE|ORDER)\b.*?)?\s*;?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                If m.Success AndAlso Not Regex.IsMatch(m.Groups(1).Value & m.Groups(3).Value, "\b(JOIN|GROUP\s+BY|UNION|FROM|COUNT|SUM|MAX|MIN|AVG)\b", RegexOptions.IgnoreCase) Then
                    mTable = Db.TableExists(m.Groups(2).Value)
                    If mTable IsNot Nothing Then sql = "SELECT [" & mTable & "].rowid AS [__rid], " & m.Groups(1).Value & " FROM [" & mTable & "]" & m.Groups(3).Value
                End If
            End If
            mUpdatable = mTable IsNot Nothing AndAlso Not IsReadOnly AndAlso Not Db.ReadOnlyFlag
            Try
                Using c As SqliteCommand = Db.Cmd(sql, If(ParamValues Is Nothing, New Object() {}, ParamValues.ToArray()))
                    Using r As SqliteDataReader = c.ExecuteReader()
                        Dim first As Integer = If(mTable IsNot Nothing, 1, 0)
                        For i As Integer = first To r.FieldCount - 1
                            Dim size As Integer, zl As Boolean
                            Names.Add(r.GetName(i))
                            Types.Add(DaoConvert.TypeOfDecl(r.GetDataTypeName(i), size, zl))
                        Next
                        While r.Read()
                            Dim row(Names.Count - 1) As Object
                            For i As Integer = 0 To Names.Count - 1
                                row(i) = DaoConvert.FromDb(r.GetValue(i + first), Types(i))
                            Next
                            Rows.Add(row)
                            RowIds.Add(If(first = 1, Convert.ToInt64(r.GetValue(0)), -1L))
                            Gone.Add(False)
                        End While
                    End Using
                End Using
            Catch ex As Exception
                Throw DaoErr.FromSqlite(ex, sql)
            End Try
            If Rows.Count > 0 Then Pos = 0 : mBOF = False : mEOF = False
            Dim fl As New List(Of Field)
            For i As Integer = 0 To Names.Count - 1
                Dim f As New Field With {.Name = Names(i)}
                f.Type = CShort(If(Types(i) = 0, DataTypeEnum.dbText, Types(i)))
                f.Rs = Me : f.Ordinal = i
                fl.Add(f)
            Next
            mFields = New Fields(Me, fl)
        End Sub

        ''' <summary>The table name, or the SQL the recordset was opened with.</summary>
        Public ReadOnly Property Name As String
            Get
                Return mName
            End Get
        End Property

        Public ReadOnly Property Type As Short
            Get
                Return CShort(If(mTableType, RecordsetTypeEnum.dbOpenTable, If(mUpdatable, RecordsetTypeEnum.dbOpenDynaset, RecordsetTypeEnum.dbOpenSnapshot)))
            End Get
        End Property

        Public ReadOnly Property Updatable As Boolean
            Get
                Return mUpdatable
            End Get
        End Property

        Public ReadOnly Property Fields As Fields
            Get
                CheckOpen()
                Return mFields
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                CheckOpen()
                Return mEOF
            End Get
        End Property

        Public ReadOnly Property BOF As Boolean
            Get
                CheckOpen()
                Return mBOF
            End Get
        End Property

        Public ReadOnly Property EditMode As Short
            Get
                Return CShort(mEditMode)
            End Get
        End Property

        ''' <summary>
        ''' Counts every loaded, undeleted row at once, whereas DAO's dynaset and snapshot
        ''' recordsets report only the records visited so far until MoveLast.
        ''' </summary>
        Public ReadOnly Property RecordCount As Integer
            Get
                CheckOpen()
                Return Gone.FindAll(Function(g) Not g).Count
            End Get
        End Property

        ''' <summary>Position among the live records, -1 when there is no current record.</summary>
        Public Property AbsolutePosition As Integer
            Get
                If Not HasCurrent() Then Return -1
                Dim n As Integer = 0
                For i As Integer = 0 To Pos - 1
                    If Not Gone(i) Then n += 1
                Next
                Return n
            End Get
            Set(ByVal value As Integer)
                Dim n As Integer = -1
                For i As Integer = 0 To Rows.Count - 1
                    If Not Gone(i) Then n += 1
                    If n = value AndAlso Not Gone(i) Then MoveTo(i) : Return
                Next
                DaoErr.Raise(3001, "Invalid argument.")
            End Set
        End Property

        Private Sub CheckOpen()
            If Db Is Nothing Then DaoErr.Raise(3420, "Object invalid or no longer set.")
        End Sub

        Private Function HasCurrent() As Boolean
            Return Db IsNot Nothing AndAlso Pos >= 0 AndAlso Pos < Rows.Count AndAlso Not mBOF AndAlso Not mEOF
        End Function

        Private Sub CheckCurrent()
            CheckOpen()
            If Not HasCurrent() Then DaoErr.Raise(DaoErr.NO_CURRENT_RECORD, "No current record.")
            If Gone(Pos) Then DaoErr.Raise(3167, "Record is deleted.")
        End Sub

        Private Sub MoveTo(ByVal i As Integer)
            Pos = i : mBOF = False : mEOF = False
        End Sub

        Private Sub LeaveEdit()
            If mEditMode <> EditModeEnum.dbEditNone Then mEditMode = EditModeEnum.dbEditNone : Buf = Nothing
        End Sub

        Public Sub MoveFirst()
            CheckOpen() : LeaveEdit()
            Dim i As Integer = Gone.IndexOf(False)
            If i < 0 Then DaoErr.Raise(DaoErr.NO_CURRENT_RECORD, "No current record.")
            MoveTo(i)
        End Sub

        Public Sub MoveLast()
            CheckOpen() : LeaveEdit()
            Dim i As Integer = Gone.LastIndexOf(False)
            If i < 0 Then DaoErr.Raise(DaoErr.NO_CURRENT_RECORD, "No current record.")
            MoveTo(i)
        End Sub

        Public Sub MoveNext()
            CheckOpen() : LeaveEdit()
            If mEOF Then DaoErr.Raise(DaoErr.NO_CURRENT_RECORD, "No current record.")
            Dim i As Integer = Pos + 1
            While i < Rows.Count AndAlso Gone(i)
                i += 1
            End While
            If i >= Rows.Count Then
                Pos = Rows.Count : mEOF = True
                If Gone.IndexOf(False) < 0 Then mBOF = True
            Else
                MoveTo(i)
            End If
        End Sub

        Public Sub MovePrevious()
            CheckOpen() : LeaveEdit()
            If mBOF Then DaoErr.Raise(DaoErr.NO_CURRENT_RECORD, "No current record.")
            Dim i As Integer = Math.Min(Pos, Rows.Count) - 1
            While i >= 0 AndAlso Gone(i)
                i -= 1
            End While
            If i < 0 Then
                Pos = -1 : mBOF = True
                If Gone.IndexOf(False) < 0 Then mEOF = True
            Else
                MoveTo(i)
            End If
        End Sub

        ''' <summary>
        ''' StartBookmark is ignored, so the move always counts from the current record; DAO counts
        ''' from the bookmarked record when one is given.
        ''' </summary>
        Public Sub Move(ByVal NRows As Integer, Optional ByVal StartBookmark As Object = Nothing)
            If NRows >= 0 Then
                For k As Integer = 1 To NRows : MoveNext() : Next
            Else
                For k As Integer = 1 To -NRows : MovePrevious() : Next
            End If
        End Sub

        Friend Function GetValue(ByVal i As Integer) As Object
            If mEditMode <> EditModeEnum.dbEditNone Then Return Buf(i)
            CheckCurrent()
            Return Rows(Pos)(i)
        End Function

        Friend Sub SetValue(ByVal i As Integer, ByVal v As Object, ByVal Chunk As Boolean)
            CheckOpen()
            If mEditMode = EditModeEnum.dbEditNone Then DaoErr.Raise(3020, "Update or CancelUpdate without AddNew or Edit.")
            If Types(i) = DataTypeEnum.dbLong AndAlso Names(i) IsNot Nothing AndAlso IsAutoField(i) Then DaoErr.Raise(3164, "Field can't be updated.")
            If Chunk Then
                If Chunked(i) AndAlso Not DaoConvert.IsNull(Buf(i)) Then
                    If TypeOf v Is Byte() AndAlso TypeOf Buf(i) Is Byte() Then
                        Dim a() As Byte = DirectCast(Buf(i), Byte()), b() As Byte = DirectCast(v, Byte())
                        Dim c(a.Length + b.Length - 1) As Byte
                        a.CopyTo(c, 0) : b.CopyTo(c, a.Length)
                        v = c
                    Else
                        v = CStr(Buf(i)) & CStr(v)
                    End If
                End If
                Chunked(i) = True
            End If
            Buf(i) = If(Types(i) = 0, v, DaoConvert.Coerce(v, Types(i)))
            Dirty(i) = True
        End Sub

        Private mAuto As List(Of String)
        Private Function IsAutoField(ByVal i As Integer) As Boolean
            If mTable Is Nothing Then Return False
            If mAuto Is Nothing Then
                mAuto = New List(Of String)
                For Each col As Object() In New TableDef(Db, mTable, True).Columns()
                    If Convert.ToInt32(col(4)) > 0 AndAlso Convert.ToString(col(1)).Trim().ToUpperInvariant() = "INTEGER" Then mAuto.Add(CStr(col(0)).ToUpperInvariant())
                Next
            End If
            Return mAuto.Contains(Names(i).ToUpperInvariant())
        End Function

        Private Sub StartEdit(ByVal Mode As Integer)
            CheckOpen()
            If Not mUpdatable Then DaoErr.Raise(DaoErr.READ_ONLY, "Cannot update. Database or object is read-only.")
            mEditMode = Mode
            ReDim Dirty(Names.Count - 1)
            ReDim Chunked(Names.Count - 1)
            ReDim Buf(Names.Count - 1)
        End Sub

        Public Sub AddNew()
            StartEdit(EditModeEnum.dbEditAdd)
            For i As Integer = 0 To Names.Count - 1
                Buf(i) = DBNull.Value
            Next
        End Sub

        Public Sub Edit()
            CheckCurrent()
            StartEdit(EditModeEnum.dbEditInProgress)
            Array.Copy(Rows(Pos), Buf, Names.Count)
        End Sub

        Public Sub CancelUpdate(Optional ByVal UpdateType As Integer = UpdateTypeEnum.dbUpdateRegular)
            If mEditMode = EditModeEnum.dbEditNone Then DaoErr.Raise(3020, "Update or CancelUpdate without AddNew or Edit.")
            LeaveEdit()
        End Sub

        ''' <summary>Writes the edit buffer: INSERT for AddNew (the new record joins the end), UPDATE for Edit.</summary>
        Public Sub Update(Optional ByVal UpdateType As Integer = UpdateTypeEnum.dbUpdateRegular, Optional ByVal Force As Boolean = False)
            CheckOpen()
            If mEditMode = EditModeEnum.dbEditNone Then DaoErr.Raise(3020, "Update or CancelUpdate without AddNew or Edit.")
            Dim cols As New List(Of String), vals As New List(Of Object)
            For i As Integer = 0 To Names.Count - 1
                If Dirty(i) Then cols.Add("[" & Names(i) & "]") : vals.Add(Buf(i))
            Next
            If mEditMode = EditModeEnum.dbEditAdd Then
                Dim sql As String
                If cols.Count = 0 Then
                    sql = "INSERT INTO [" & mTable & "] DEFAULT VALUES"
                Else
                    Dim ps As New List(Of String)
                    For k As Integer = 0 To cols.Count - 1 : ps.Add("@p" & k) : Next
                    sql = "INSERT INTO [" & mTable & "] (" & String.Join(", ", cols) & ") VALUES (" & String.Join(", ", ps) & ")"
                End If
                Db.Exec(sql, vals.ToArray())
                Dim rid As Long = Convert.ToInt64(Db.Scalar("SELECT last_insert_rowid()"))
                Dim row(Names.Count - 1) As Object
                Array.Copy(Buf, row, Names.Count)
                ReRead(rid, row)
                ' The added row goes after all others even when an Index is set, so Seek can stop
                ' on an earlier row before reaching it, until Index is set again or Requery runs.
                ' A DAO table-type recordset shows a new record in the index's order.
                Rows.Add(row) : RowIds.Add(rid) : Gone.Add(False)
                If mBOF AndAlso mEOF Then Pos = Rows.Count : mBOF = False
            Else
                If cols.Count > 0 Then
                    Dim sets As New List(Of String)
                    For k As Integer = 0 To cols.Count - 1 : sets.Add(cols(k) & " = @p" & k) : Next
                    vals.Add(RowIds(Pos))
                    Db.Exec("UPDATE [" & mTable & "] SET " & String.Join(", ", sets) & " WHERE rowid = @p" & cols.Count, vals.ToArray())
                    Array.Copy(Buf, Rows(Pos), Names.Count)
                End If
            End If
            LeaveEdit()
        End Sub

        ''' <summary>The stored values of a row (AutoNumber, defaults) by column name.</summary>
        Private Sub ReRead(ByVal RowId As Long, ByVal Row As Object())
            Using c As SqliteCommand = Db.Cmd("SELECT * FROM [" & mTable & "] WHERE rowid = @p0", RowId)
                Using r As SqliteDataReader = c.ExecuteReader()
                    If r.Read() Then
                        For j As Integer = 0 To r.FieldCount - 1
                            Dim i As Integer = Names.FindIndex(Function(n) String.Equals(n, r.GetName(j), StringComparison.OrdinalIgnoreCase))
                            If i >= 0 Then Row(i) = DaoConvert.FromDb(r.GetValue(j), Types(i))
                        Next
                    End If
                End Using
            End Using
        End Sub

        ''' <summary>Deletes the current record; it stays current (deleted) until the next move.</summary>
        Public Sub Delete()
            CheckCurrent()
            If Not mUpdatable Then DaoErr.Raise(DaoErr.READ_ONLY, "Cannot update. Database or object is read-only.")
            LeaveEdit()
            Db.Exec("DELETE FROM [" & mTable & "] WHERE rowid = @p0", RowIds(Pos))
            Gone(Pos) = True
        End Sub

        Public Sub Close()
            LeaveEdit()
            Db = Nothing
            Rows = New List(Of Object()) : RowIds = New List(Of Long) : Gone = New List(Of Boolean)
        End Sub

        ''' <summary>Reads the rows again from the database.</summary>
        Public Sub Requery(Optional ByVal NewQueryDef As Object = Nothing)
            CheckOpen()
            Dim fresh As New Recordset(Db, mSource, mTableType, mParamNames, mParamValues, Not mUpdatable)
            Rows = fresh.Rows : RowIds = fresh.RowIds : Gone = fresh.Gone
            Pos = fresh.Pos : mBOF = fresh.mBOF : mEOF = fresh.mEOF
            If mIndex <> "" Then Index = mIndex
        End Sub

        ''' <summary>Table-type only: the current index; setting it orders the records by it.</summary>
        Public Property Index As String
            Get
                If Not mTableType Then DaoErr.Raise(3251, "Operation is not supported for this type of object.")
                Return mIndex
            End Get
            Set(ByVal value As String)
                If Not mTableType Then DaoErr.Raise(3251, "Operation is not supported for this type of object.")
                CheckOpen()
                Dim cols As List(Of Integer) = IndexColumns(value)
                mIndex = value
                Dim order As New List(Of Integer)
                For i As Integer = 0 To Rows.Count - 1 : order.Add(i) : Next
                Dim cmp As Comparison(Of Integer) = Function(a, b)
                                                        For Each c As Integer In cols
                                                            Dim r As Integer = DaoConvert.CompareValues(Rows(a)(c), Rows(b)(c))
                                                            If r <> 0 Then Return r
                                                        Next
                                                        Return a.CompareTo(b)
                                                    End Function
                order.Sort(cmp)
                Rows = order.ConvertAll(Function(k) Rows(k))
                RowIds = order.ConvertAll(Function(k) RowIds(k))
                Gone = order.ConvertAll(Function(k) Gone(k))
                LeaveEdit()
                Dim f As Integer = Gone.IndexOf(False)
                If f >= 0 Then MoveTo(f)
            End Set
        End Property

        Private Function IndexColumns(ByVal IndexName As String) As List(Of Integer)
            Dim ix As Index = Nothing
            For Each x As Index In New TableDef(Db, mTable, True).Indexes
                If String.Equals(x.Name, IndexName, StringComparison.OrdinalIgnoreCase) Then ix = x
            Next
            If ix Is Nothing Then DaoErr.Raise(3800, "'" & IndexName & "' is not an index in this table.")
            Dim cols As New List(Of Integer)
            For Each f As Field In ix.Fields.List
                cols.Add(Names.FindIndex(Function(n) String.Equals(n, f.Name, StringComparison.OrdinalIgnoreCase)))
            Next
            Return cols
        End Function

        ''' <summary>Table-type only: finds a record by the current index ("=", "&gt;=", "&gt;", "&lt;=", "&lt;").</summary>
        Public Sub Seek(ByVal Comparison As String, ByVal ParamArray Keys() As Object)
            If Not mTableType Then DaoErr.Raise(3251, "Operation is not supported for this type of object.")
            CheckOpen()
            If mIndex = "" Then DaoErr.Raise(3019, "Operation invalid without a current index.")
            LeaveEdit()
            Dim cols As List(Of Integer) = IndexColumns(mIndex)
            Dim op As String = Comparison.Trim()
            Dim cmp As Func(Of Integer, Integer) = Function(ri)
                                                       For k As Integer = 0 To Math.Min(Keys.Length, cols.Count) - 1
                                                           Dim r As Integer = DaoConvert.CompareValues(Rows(ri)(cols(k)), Keys(k))
                                                           If r <> 0 Then Return r
                                                       Next
                                                       Return 0
                                                   End Function
            Dim backward As Boolean = op.StartsWith("<")
            Dim i0 As Integer = If(backward, Rows.Count - 1, 0)
            Dim i1 As Integer = If(backward, -1, Rows.Count)
            Dim stp As Integer = If(backward, -1, 1)
            Dim i As Integer = i0
            While i <> i1
                If Not Gone(i) Then
                    Dim r As Integer = cmp(i)
                    Dim hit As Boolean = (op = "=" AndAlso r = 0) OrElse (op = ">=" AndAlso r >= 0) OrElse (op = ">" AndAlso r > 0) OrElse (op = "<=" AndAlso r <= 0) OrElse (op = "<" AndAlso r < 0)
                    If hit Then NoMatch = False : MoveTo(i) : Return
                End If
                i += stp
            End While
            ' The current record stays where it was; in DAO the current record is undefined after
            ' a failed Seek.
            NoMatch = True
        End Sub

        ''' <summary>
        ''' Accepted on a table-type recordset too, whereas DAO rejects the Find methods on
        ''' table-type recordsets.
        ''' </summary>
        Public Sub FindFirst(ByVal Criteria As String)
            Find(Criteria, 0, 1)
        End Sub

        Public Sub FindLast(ByVal Criteria As String)
            Find(Criteria, Rows.Count - 1, -1)
        End Sub

        Public Sub FindNext(ByVal Criteria As String)
            Find(Criteria, If(mBOF, 0, Pos + 1), 1)
        End Sub

        Public Sub FindPrevious(ByVal Criteria As String)
            Find(Criteria, If(mEOF, Rows.Count - 1, Pos - 1), -1)
        End Sub

        ''' <summary>Tests each record against the Jet criteria by letting SQLite evaluate it on the record's values.</summary>
        Private Sub Find(ByVal Criteria As String, ByVal Start As Integer, ByVal Stp As Integer)
            CheckOpen()
            LeaveEdit()
            Dim cols As New List(Of String)
            For k As Integer = 0 To Names.Count - 1
                cols.Add("@p" & k & " AS [" & Names(k) & "]")
            Next
            Dim sql As String = "SELECT CASE WHEN (" & JetSql.Translate(Criteria) & ") THEN 1 ELSE 0 END FROM (SELECT " & String.Join(", ", cols) & ")"
            Dim i As Integer = Start
            While i >= 0 AndAlso i < Rows.Count
                If Not Gone(i) AndAlso Convert.ToInt32(Db.Scalar(sql, Rows(i))) = 1 Then
                    NoMatch = False : MoveTo(i) : Return
                End If
                i += Stp
            End While
            NoMatch = True
        End Sub

        ''' <summary>
        ''' Opens the source again through the database instead of basing the new recordset on this
        ''' one's loaded records, as DAO does.
        ''' </summary>
        Public Function OpenRecordset(Optional ByVal Type As Object = Nothing, Optional ByVal Options As Object = Nothing) As Recordset
            CheckOpen()
            Return Db.OpenRecordset(mName, If(Type, RecordsetTypeEnum.dbOpenDynaset), Options)
        End Function
    End Class

End Namespace
