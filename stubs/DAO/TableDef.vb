' Stands in for Microsoft DAO 3.6 TableDef(s), Field(s) and Index(es) (COM), over SQLite: a
' TableDef is a SQLite table, its Fields are the columns (type kept in the column declaration),
' its Indexes the SQLite indexes (named Table__Index) plus "PrimaryKey" for the AutoNumber key.
Imports Mono.Data.Sqlite

Namespace DAO

    Public Class TableDefs
        Implements IEnumerable
        Private ReadOnly Db As Database

        Friend Sub New(ByVal Owner As Database)
            Db = Owner
        End Sub

        Private Function Names() As List(Of String)
            Dim l As New List(Of String)
            Db.CheckOpen()
            ' Only user tables are listed, sorted by name, whereas DAO's TableDefs also holds the
            ' MSys system tables.
            Using c As SqliteCommand = Db.Cmd("SELECT name FROM sqlite_master WHERE type='table' AND name NOT LIKE 'sqlite_%' ORDER BY name")
                Using r As SqliteDataReader = c.ExecuteReader()
                    While r.Read()
                        l.Add(r.GetString(0))
                    End While
                End Using
            End Using
            Return l
        End Function

        Default Public ReadOnly Property Item(ByVal Index As Object) As TableDef
            Get
                Dim n As String = Nothing
                If TypeOf Index Is String Then
                    n = Db.TableExists(CStr(Index))
                Else
                    Dim l As List(Of String) = Names()
                    If CInt(Index) >= 0 AndAlso CInt(Index) < l.Count Then n = l(CInt(Index))
                End If
                If n Is Nothing Then DaoErr.Raise(DaoErr.NOT_IN_COLLECTION, "Item not found in this collection.")
                Return New TableDef(Db, n, True)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Names().Count
            End Get
        End Property

        ''' <summary>Creates the table of a TableDef made by CreateTableDef, with its fields and indexes.</summary>
        Public Sub Append(ByVal [Object] As Object)
            Dim td As TableDef = DirectCast([Object], TableDef)
            Db.CheckWrite()
            If Db.TableExists(td.Name) IsNot Nothing Then DaoErr.Raise(3010, "Table '" & td.Name & "' already exists.")
            If td.NewFields.Count = 0 Then DaoErr.Raise(3264, "No field defined--cannot append TableDef or Index.")
            Dim cols As New List(Of String)
            For Each f As Field In td.NewFields
                cols.Add(f.ColumnSql())
            Next
            Db.Exec("CREATE TABLE [" & td.Name & "] (" & String.Join(", ", cols) & ")")
            td.Bind()
            For Each ix As Index In td.NewIndexes
                td.CreateSqlIndex(ix)
            Next
        End Sub

        Public Sub Delete(ByVal Name As String)
            Db.CheckWrite()
            Dim n As String = Db.TableExists(Name)
            If n Is Nothing Then DaoErr.Raise(DaoErr.NOT_IN_COLLECTION, "Item not found in this collection.")
            Db.Exec("DROP TABLE [" & n & "]")
        End Sub

        ''' <summary>
        ''' Does nothing, where DAO re-reads the collection; here each access queries sqlite_master
        ''' again anyway.
        ''' </summary>
        Public Sub Refresh()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim l As New List(Of TableDef)
            For Each n As String In Names()
                l.Add(New TableDef(Db, n, True))
            Next
            Return l.GetEnumerator()
        End Function
    End Class

    Public Class TableDef
        Friend ReadOnly Db As Database
        Private mName As String
        Private mBound As Boolean
        Friend ReadOnly NewFields As New List(Of Field)
        Friend ReadOnly NewIndexes As New List(Of Index)

        Friend Sub New(ByVal Owner As Database, ByVal TableName As String, ByVal Bound As Boolean)
            Db = Owner : mName = TableName : mBound = Bound
        End Sub

        Friend Sub Bind()
            mBound = True
            NewFields.Clear()
        End Sub

        ''' <summary>Renaming an appended table renames the SQLite table.</summary>
        Public Property Name As String
            Get
                Return mName
            End Get
            Set(ByVal value As String)
                If mBound Then
                    Db.CheckWrite()
                    If Db.TableExists(value) IsNot Nothing AndAlso Not String.Equals(value, mName, StringComparison.OrdinalIgnoreCase) Then DaoErr.Raise(3012, "Object '" & value & "' already exists.")
                    Db.Exec("ALTER TABLE [" & mName & "] RENAME TO [" & value & "]")
                End If
                mName = value
            End Set
        End Property

        Public ReadOnly Property RecordCount As Integer
            Get
                If Not mBound Then Return 0
                Return CInt(Db.Scalar("SELECT COUNT(*) FROM [" & mName & "]"))
            End Get
        End Property

        Public ReadOnly Property Updatable As Boolean
            Get
                Return Not Db.ReadOnlyFlag
            End Get
        End Property

        Public Function CreateField(Optional ByVal Name As Object = Nothing, Optional ByVal Type As Object = Nothing, Optional ByVal Size As Object = Nothing) As Field
            Dim f As New Field
            If Name IsNot Nothing Then f.Name = CStr(Name)
            If Type IsNot Nothing Then f.Type = CShort(Type)
            If Size IsNot Nothing Then f.Size = CInt(Size)
            Return f
        End Function

        Public Function CreateIndex(Optional ByVal Name As Object = Nothing) As Index
            Dim ix As New Index(Me)
            If Name IsNot Nothing Then ix.Name = CStr(Name)
            Return ix
        End Function

        Public Function OpenRecordset(Optional ByVal Type As Object = Nothing, Optional ByVal Options As Object = Nothing) As Recordset
            Return Db.OpenRecordset(mName, Type, Options)
        End Function

        ''' <summary>The columns: name, declaration, not null, default, primary-key position.</summary>
        Friend Function Columns() As List(Of Object())
            Dim l As New List(Of Object())
            Using c As SqliteCommand = Db.Cmd("PRAGMA table_info([" & mName & "])")
                Using r As SqliteDataReader = c.ExecuteReader()
                    While r.Read()
                        l.Add(New Object() {r.GetValue(1), r.GetValue(2), r.GetValue(3), r.GetValue(4), r.GetValue(5)})
                    End While
                End Using
            End Using
            Return l
        End Function

        Public ReadOnly Property Fields As Fields
            Get
                If Not mBound Then Return New Fields(Me, NewFields)
                Dim l As New List(Of Field)
                For Each col As Object() In Columns()
                    Dim f As Field = Field.FromColumn(col, l.Count)
                    f.Td = Me
                    l.Add(f)
                Next
                Return New Fields(Me, l)
            End Get
        End Property

        Public ReadOnly Property Indexes As Indexes
            Get
                If Not mBound Then Return New Indexes(Me, NewIndexes)
                Dim l As New List(Of Index)
                Dim pk As New Index(Me) With {.Name = "PrimaryKey", .Primary = True, .Unique = True, .Required = True}
                For Each col As Object() In Columns()
                    If Convert.ToInt32(col(4)) > 0 Then pk.Fields.List.Add(New Field With {.Name = CStr(col(0))})
                Next
                If pk.Fields.List.Count > 0 Then l.Add(pk)
                Dim names As New List(Of Object())
                Using c As SqliteCommand = Db.Cmd("PRAGMA index_list([" & mName & "])")
                    Using r As SqliteDataReader = c.ExecuteReader()
                        While r.Read()
                            names.Add(New Object() {r.GetValue(1), r.GetValue(2), If(r.FieldCount > 3, r.GetValue(3), "c")})
                        End While
                    End Using
                End Using
                For Each n As Object() In names
                    Dim sqlName As String = CStr(n(0))
                    If CStr(n(2)) = "pk" Then Continue For
                    Dim ix As New Index(Me) With {.Name = If(sqlName.Contains("__"), sqlName.Substring(sqlName.IndexOf("__") + 2), sqlName), .Unique = Convert.ToInt32(n(1)) <> 0}
                    ix.SqlName = sqlName
                    ix.Primary = String.Equals(ix.Name, "PrimaryKey", StringComparison.OrdinalIgnoreCase)
                    Using c As SqliteCommand = Db.Cmd("PRAGMA index_info([" & sqlName & "])")
                        Using r As SqliteDataReader = c.ExecuteReader()
                            While r.Read()
                                ix.Fields.List.Add(New Field With {.Name = CStr(r.GetValue(2))})
                            End While
                        End Using
                    End Using
                    If ix.Primary AndAlso pk.Fields.List.Count > 0 Then l.Remove(pk)
                    l.Add(ix)
                Next
                Return New Indexes(Me, l)
            End Get
        End Property

        Friend ReadOnly Property IsBound As Boolean
            Get
                Return mBound
            End Get
        End Property

        Friend Sub CreateSqlIndex(ByVal ix As Index)
            Dim cols As New List(Of String)
            For Each f As Field In ix.Fields.List
                cols.Add("[" & f.Name & "]" & If((f.Attributes And 1) <> 0, " DESC", ""))
            Next
            If cols.Count = 0 Then DaoErr.Raise(3264, "No field defined--cannot append TableDef or Index.")
            ' An AutoNumber key field is the SQLite row id: its primary index is already there.
            If ix.Primary AndAlso cols.Count = 1 Then
                For Each col As Object() In Columns()
                    If Convert.ToInt32(col(4)) > 0 AndAlso String.Equals(CStr(col(0)), ix.Fields.List(0).Name, StringComparison.OrdinalIgnoreCase) Then Return
                Next
            End If
            Db.Exec("CREATE " & If(ix.Unique OrElse ix.Primary, "UNIQUE ", "") & "INDEX [" & mName & "__" & ix.Name & "] ON [" & mName & "] (" & String.Join(", ", cols) & ")")
        End Sub

        Friend Sub AddColumn(ByVal f As Field)
            Db.CheckWrite()
            For Each col As Object() In Columns()
                If String.Equals(CStr(col(0)), f.Name, StringComparison.OrdinalIgnoreCase) Then DaoErr.Raise(3191, "Cannot define field more than once.")
            Next
            ' SQLite adds no AutoNumber column to a table: the table is made again with it (rows numbered 1, 2, ...).
            If (f.Attributes And FieldAttributeEnum.dbAutoIncrField) <> 0 Then Rebuild(Nothing, 0, 0, Nothing, f) : Return
            Db.Exec("ALTER TABLE [" & mName & "] ADD COLUMN " & f.ColumnSql())
        End Sub

        Friend Sub DropColumn(ByVal FieldName As String)
            Db.CheckWrite()
            For Each ix As Index In Indexes
                For Each f As Field In ix.Fields.List
                    If String.Equals(f.Name, FieldName, StringComparison.OrdinalIgnoreCase) Then DaoErr.Raise(3280, "Can't delete a field that is part of an index or is needed by the system.")
                Next
            Next
            Db.Exec("ALTER TABLE [" & mName & "] DROP COLUMN [" & FieldName & "]")
        End Sub

        ''' <summary>
        ''' Changes a column's type/size or zero-length flag the only way SQLite can: a new table
        ''' with the changed column, the rows copied over (values converted to the new type), the
        ''' old table dropped and the indexes made again.
        ''' </summary>
        Friend Sub Rebuild(ByVal FieldName As String, ByVal NewType As Integer, ByVal NewSize As Integer, ByVal NewZl As Object, Optional ByVal NewField As Field = Nothing)
            Db.CheckWrite()
            Dim cols As List(Of Object()) = Columns()
            Dim defs As New List(Of String), names As New List(Of String)
            Dim found As Boolean = NewField IsNot Nothing
            Dim oldType As Integer = 0
            For Each col As Object() In cols
                Dim f As Field = Field.FromColumn(col, 0)
                If String.Equals(f.Name, FieldName, StringComparison.OrdinalIgnoreCase) Then
                    found = True
                    oldType = f.Type
                    If (f.Attributes And FieldAttributeEnum.dbAutoIncrField) <> 0 Then DaoErr.Raise(3219, "Invalid operation.")
                    If NewType > 0 Then f.Type = CShort(NewType) : f.Size = If(NewSize > 0, NewSize, 255)
                    If NewZl IsNot Nothing Then f.AllowZeroLength = CBool(NewZl)
                End If
                defs.Add(f.ColumnSql())
                names.Add("[" & f.Name & "]")
            Next
            If Not found Then DaoErr.Raise(DaoErr.NOT_IN_COLLECTION, "Item not found in this collection.")
            If NewField IsNot Nothing Then defs.Add(NewField.ColumnSql())
            Dim idxSql As New List(Of String)
            Using c As SqliteCommand = Db.Cmd("SELECT sql FROM sqlite_master WHERE type='index' AND tbl_name=@p0 AND sql IS NOT NULL", mName)
                Using r As SqliteDataReader = c.ExecuteReader()
                    While r.Read()
                        idxSql.Add(r.GetString(0))
                    End While
                End Using
            End Using
            Dim tmp As String = mName & "__rebuild"
            Dim list As String = String.Join(", ", names)
            Using tr As SqliteTransaction = Db.Conn.BeginTransaction()
                Db.Exec("CREATE TABLE [" & tmp & "] (" & String.Join(", ", defs) & ")")
                Db.Exec("INSERT INTO [" & tmp & "] (" & list & ") SELECT " & list & " FROM [" & mName & "]")
                Db.Exec("DROP TABLE [" & mName & "]")
                Db.Exec("ALTER TABLE [" & tmp & "] RENAME TO [" & mName & "]")
                For Each s As String In idxSql
                    Db.Exec(s)
                Next
                If NewType > 0 AndAlso NewType <> oldType Then
                    Dim rows As New List(Of Object())
                    Using c As SqliteCommand = Db.Cmd("SELECT rowid, [" & FieldName & "] FROM [" & mName & "]")
                        Using r As SqliteDataReader = c.ExecuteReader()
                            While r.Read()
                                rows.Add(New Object() {r.GetValue(0), r.GetValue(1)})
                            End While
                        End Using
                    End Using
                    For Each row As Object() In rows
                        Dim v As Object = DBNull.Value
                        Try
                            v = DaoConvert.Coerce(DaoConvert.FromDb(row(1), oldType), NewType)
                        Catch ex As Exception
                        End Try
                        Db.Exec("UPDATE [" & mName & "] SET [" & FieldName & "] = @p0 WHERE rowid = @p1", v, row(0))
                    Next
                End If
                tr.Commit()
            End Using
        End Sub
    End Class

    Public Class Field
        Friend Rs As Recordset
        Friend Ordinal As Integer
        Friend Td As TableDef
        Private mName As String = ""
        Private mType As Short = DataTypeEnum.dbText
        Private mSize As Integer = 0
        Private mZl As Boolean = False
        Public Property Attributes As Integer = FieldAttributeEnum.dbVariableField Or FieldAttributeEnum.dbUpdatableField
        Public Property Required As Boolean
        Public Property DefaultValue As Object = ""

        ''' <summary>A field of a table as SQLite describes the column.</summary>
        Friend Shared Function FromColumn(ByVal col As Object(), ByVal Position As Integer) As Field
            Dim size As Integer, zl As Boolean
            Dim decl As String = Convert.ToString(col(1))
            Dim f As New Field With {.mName = CStr(col(0)), .Ordinal = Position}
            f.mType = CShort(DaoConvert.TypeOfDecl(decl, size, zl))
            If f.mType = 0 Then f.mType = DataTypeEnum.dbText
            f.mSize = DaoConvert.SizeOf(f.mType, size)
            f.mZl = zl
            f.Required = Convert.ToInt32(col(2)) <> 0
            If Not DaoConvert.IsNull(col(3)) Then f.DefaultValue = CStr(col(3))
            If Convert.ToInt32(col(4)) > 0 AndAlso decl.Trim().ToUpperInvariant() = "INTEGER" Then
                f.Attributes = FieldAttributeEnum.dbFixedField Or FieldAttributeEnum.dbAutoIncrField
            ElseIf f.mType <> DataTypeEnum.dbText AndAlso f.mType <> DataTypeEnum.dbMemo AndAlso f.mType <> DataTypeEnum.dbLongBinary Then
                f.Attributes = FieldAttributeEnum.dbFixedField Or FieldAttributeEnum.dbUpdatableField
            End If
            Return f
        End Function

        ''' <summary>The column definition for CREATE TABLE / ADD COLUMN.</summary>
        Friend Function ColumnSql() As String
            Dim auto As Boolean = (Attributes And FieldAttributeEnum.dbAutoIncrField) <> 0
            Dim s As String = "[" & mName & "] " & DaoConvert.DeclOf(mType, mSize, mZl, auto)
            If Required AndAlso Not auto Then s &= " NOT NULL"
            If Not auto AndAlso Not DaoConvert.IsNull(DefaultValue) AndAlso CStr(DefaultValue) <> "" Then
                Dim d As String = CStr(DefaultValue)
                If Not IsNumeric(d) AndAlso Not d.StartsWith("'") Then d = "'" & d.Trim(""""c).Replace("'", "''") & "'"
                s &= " DEFAULT " & d
            End If
            Return s
        End Function

        Private Sub CheckSchemaChange()
            If Td IsNot Nothing OrElse Rs IsNot Nothing Then DaoErr.Raise(3219, "Invalid operation.")
        End Sub

        ''' <summary>Renaming a field of an appended table renames the SQLite column.</summary>
        Public Property Name As String
            Get
                Return mName
            End Get
            Set(ByVal value As String)
                If Rs IsNot Nothing Then DaoErr.Raise(3219, "Invalid operation.")
                If Td IsNot Nothing Then
                    Td.Db.CheckWrite()
                    If Not String.Equals(value, mName, StringComparison.OrdinalIgnoreCase) Then
                        For Each col As Object() In Td.Columns()
                            If String.Equals(CStr(col(0)), value, StringComparison.OrdinalIgnoreCase) Then DaoErr.Raise(3191, "Cannot define field more than once.")
                        Next
                    End If
                    Td.Db.Exec("ALTER TABLE [" & Td.Name & "] RENAME COLUMN [" & mName & "] TO [" & value & "]")
                End If
                mName = value
            End Set
        End Property

        Public Property Type As Short
            Get
                Return mType
            End Get
            Set(ByVal value As Short)
                CheckSchemaChange()
                mType = value
            End Set
        End Property

        Public Property Size As Integer
            Get
                Return DaoConvert.SizeOf(mType, mSize)
            End Get
            Set(ByVal value As Integer)
                CheckSchemaChange()
                mSize = value
            End Set
        End Property

        Public ReadOnly Property OrdinalPosition As Short
            Get
                Return CShort(Ordinal)
            End Get
        End Property

        ''' <summary>On an appended table the column is declared again (table rebuilt).</summary>
        Public Property AllowZeroLength As Boolean
            Get
                Return mZl
            End Get
            Set(ByVal value As Boolean)
                If Rs IsNot Nothing Then DaoErr.Raise(3219, "Invalid operation.")
                If Td IsNot Nothing AndAlso value <> mZl Then Td.Rebuild(mName, 0, 0, value)
                mZl = value
            End Set
        End Property

        Public Property Value As Object
            Get
                If Rs Is Nothing Then DaoErr.Raise(3219, "Invalid operation.")
                Return Rs.GetValue(Ordinal)
            End Get
            Set(ByVal v As Object)
                If Rs Is Nothing Then DaoErr.Raise(3219, "Invalid operation.")
                Rs.SetValue(Ordinal, v, False)
            End Set
        End Property

        Public ReadOnly Property FieldSize As Integer
            Get
                Dim v As Object = Value
                If DaoConvert.IsNull(v) Then Return 0
                If TypeOf v Is Byte() Then Return DirectCast(v, Byte()).Length
                Return CStr(v).Length
            End Get
        End Property

        ''' <summary>The first chunk after Edit/AddNew replaces the data, later ones add to it.</summary>
        Public Sub AppendChunk(ByVal Val As Object)
            If Rs Is Nothing Then DaoErr.Raise(3219, "Invalid operation.")
            Rs.SetValue(Ordinal, Val, True)
        End Sub

        Public Function GetChunk(ByVal Offset As Integer, ByVal Bytes As Integer) As Object
            Dim v As Object = Value
            If DaoConvert.IsNull(v) Then Return DBNull.Value
            If TypeOf v Is Byte() Then
                Dim b() As Byte = DirectCast(v, Byte())
                Dim n As Integer = Math.Max(0, Math.Min(Bytes, b.Length - Offset))
                Dim o(n - 1) As Byte
                If n > 0 Then Array.Copy(b, Offset, o, 0, n)
                Return o
            End If
            Dim s As String = CStr(v)
            If Offset >= s.Length Then Return ""
            Return s.Substring(Offset, Math.Min(Bytes, s.Length - Offset))
        End Function
    End Class

    Public Class Fields
        Implements IEnumerable
        Private ReadOnly Owner As Object
        Friend ReadOnly List As List(Of Field)

        Friend Sub New(ByVal FieldsOwner As Object, ByVal Items As List(Of Field))
            Owner = FieldsOwner : List = Items
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Object) As Field
            Get
                If TypeOf Index Is String Then
                    For Each f As Field In List
                        If String.Equals(f.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return f
                    Next
                ElseIf Index IsNot Nothing AndAlso IsNumeric(Index) AndAlso CInt(Index) >= 0 AndAlso CInt(Index) < List.Count Then
                    Return List(CInt(Index))
                End If
                DaoErr.Raise(DaoErr.NOT_IN_COLLECTION, "Item not found in this collection.")
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property Count As Short
            Get
                Return CShort(List.Count)
            End Get
        End Property

        ''' <summary>On an appended TableDef this adds the column to the table.</summary>
        Public Sub Append(ByVal [Object] As Object)
            Dim f As Field = DirectCast([Object], Field)
            For Each x As Field In List
                If String.Equals(x.Name, f.Name, StringComparison.OrdinalIgnoreCase) Then DaoErr.Raise(3191, "Cannot define field more than once.")
            Next
            ' When the owner is a Recordset or an Index, the field is only added to the list, and
            ' an already created SQLite index is left unchanged. DAO refuses to change a
            ' Recordset's Fields or the Fields of an appended Index.
            Dim td As TableDef = TryCast(Owner, TableDef)
            If td IsNot Nothing AndAlso td.IsBound Then
                td.AddColumn(f)
                f.Td = td
            End If
            List.Add(f)
        End Sub

        ''' <summary>On an appended TableDef this drops the column.</summary>
        Public Sub Delete(ByVal Name As String)
            Dim f As Field = Item(Name)
            Dim td As TableDef = TryCast(Owner, TableDef)
            If td IsNot Nothing AndAlso td.IsBound Then td.DropColumn(f.Name)
            List.Remove(f)
        End Sub

        Public Sub Refresh()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    Public Class Index
        Private ReadOnly Td As TableDef
        Friend SqlName As String
        Public Property Name As String = ""
        Public Property Primary As Boolean
        Public Property Unique As Boolean
        ''' <summary>
        ''' Required and IgnoreNulls are only stored: CreateSqlIndex never reads them. In DAO they
        ''' make the index reject records with Null keys or leave those records out.
        ''' </summary>
        Public Property Required As Boolean
        Public Property IgnoreNulls As Boolean
        ''' <summary>
        ''' Always False here; DAO sets it on the foreign-key index that a Relation creates.
        ''' </summary>
        Public ReadOnly Property Foreign As Boolean = False
        Private ReadOnly mFields As Fields

        Friend Sub New(ByVal Owner As TableDef)
            Td = Owner
            mFields = New Fields(Me, New List(Of Field))
        End Sub

        Public ReadOnly Property Fields As Fields
            Get
                Return mFields
            End Get
        End Property

        Public Function CreateField(Optional ByVal Name As Object = Nothing, Optional ByVal Type As Object = Nothing, Optional ByVal Size As Object = Nothing) As Field
            Return New Field With {.Name = If(Name Is Nothing, "", CStr(Name))}
        End Function
    End Class

    Public Class Indexes
        Implements IEnumerable
        Private ReadOnly Td As TableDef
        Private ReadOnly List As List(Of Index)

        Friend Sub New(ByVal Owner As TableDef, ByVal Items As List(Of Index))
            Td = Owner : List = Items
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Object) As Index
            Get
                If TypeOf Index Is String Then
                    For Each ix As Index In List
                        If String.Equals(ix.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return ix
                    Next
                ElseIf IsNumeric(Index) AndAlso CInt(Index) >= 0 AndAlso CInt(Index) < List.Count Then
                    Return List(CInt(Index))
                End If
                DaoErr.Raise(DaoErr.NOT_IN_COLLECTION, "Item not found in this collection.")
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property Count As Short
            Get
                Return CShort(List.Count)
            End Get
        End Property

        ''' <summary>On an appended TableDef this creates the SQLite index.</summary>
        Public Sub Append(ByVal [Object] As Object)
            Dim ix As Index = DirectCast([Object], Index)
            For Each x As Index In List
                If String.Equals(x.Name, ix.Name, StringComparison.OrdinalIgnoreCase) Then DaoErr.Raise(3284, "Index already exists.")
                If ix.Primary AndAlso x.Primary Then DaoErr.Raise(3283, "Primary key already exists.")
            Next
            If Td.IsBound Then Td.Db.CheckWrite() : Td.CreateSqlIndex(ix)
            List.Add(ix)
        End Sub

        Public Sub Delete(ByVal Name As String)
            Dim ix As Index = Item(Name)
            If Td.IsBound Then
                ' A PrimaryKey built from the column declarations has no SqlName and can't be
                ' deleted here, though DAO allows deleting a primary index.
                If ix.SqlName Is Nothing Then DaoErr.Raise(3219, "Invalid operation.")
                Td.Db.Exec("DROP INDEX [" & ix.SqlName & "]")
            End If
            List.Remove(ix)
        End Sub

        Public Sub Refresh()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

End Namespace
