''' <summary>
''' Opening, creating and closing .mdb databases, opening recordsets and running SQL through DAO.
''' Each routine reports its own failures (ExceptionMessage) and sets the caller's flag, so callers
''' only test the flag ("already advised").
''' </summary>
Module DatabaseRout2X

    ''' <summary>The cursor RecordsetOpenSql opens (DEFAULT = DAO's own choice, an updatable dynaset).</summary>
    Public Enum DaoCursorType
        [DEFAULT] = 0
    End Enum

    Private ReadOnly DaoEngine As New DAO.DBEngine

    '//*** Databases ************************************************************************

    Public Function MdbDatabaseOpen(ByVal Pathname As String, ByRef FailedFlag As Boolean) As DAO.Database
        Return MeDatabaseOpen(Pathname, FailedFlag, False)
    End Function

    ''' <summary>Opens the database for reading only; the file is never written.</summary>
    Public Function MdbDatabaseOpenReadonly(ByVal Pathname As String, ByRef FailedFlag As Boolean) As DAO.Database
        Return MeDatabaseOpen(Pathname, FailedFlag, True)
    End Function

    Private Function MeDatabaseOpen(ByVal Pathname As String, ByRef FailedFlag As Boolean, ByVal ReadOnlyFlag As Boolean) As DAO.Database
        FailedFlag = True
        Try
            ' A database no code creates is made from its schema on a first start.
            If Not ReadOnlyFlag Then DatabaseSchemaX.DatabaseSchemaCreateIfMissing(Pathname)
            Dim dbs As DAO.Database = DaoEngine.OpenDatabase(Pathname, False, ReadOnlyFlag)
            FailedFlag = False
            Return dbs
        Catch ex As Exception
            ExceptionMessage(ex, "Database = " & Pathname)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Creates a new, empty database. An existing file is not overwritten: that is reported under
    ''' Caption and FailedFlag is set.
    ''' </summary>
    Public Function MdbDatabaseCreate(ByVal Pathname As String, ByRef FailedFlag As Boolean, ByVal Caption As String) As DAO.Database
        FailedFlag = True
        Try
            If NorleniaMisc.ExistFile(Pathname) Then
                MsgBox("Database already exists" & vbCrLf & vbCrLf & Pathname, MsgBoxStyle.Exclamation, If(Caption = "", "Create Database", Caption))
                Return Nothing
            End If
            Dim dbs As DAO.Database = DaoEngine.CreateDatabase(Pathname, DAO.LanguageConstants.dbLangGeneral)
            FailedFlag = False
            Return dbs
        Catch ex As Exception
            ExceptionMessage(ex, If(Caption = "", "", Caption & vbCrLf) & "Database = " & Pathname)
        End Try
        Return Nothing
    End Function

    ''' <summary>Closes the database, if open, and clears the caller's variable.</summary>
    Public Sub MdbDatabaseClose(ByRef dbs As DAO.Database)
        Try
            If dbs IsNot Nothing Then dbs.Close()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        dbs = Nothing
    End Sub

    ''' <summary>True when the file opens as a database (a failure has been reported).</summary>
    Public Function DatabaseCanBeOpened(ByVal Pathname As String) As Boolean
        Dim FailedFlag As Boolean
        Dim dbs As DAO.Database = MdbDatabaseOpenReadonly(Pathname, FailedFlag)
        If FailedFlag Then Return False
        MdbDatabaseClose(dbs)
        Return True
    End Function

    '//*** Recordsets ***********************************************************************

    Public Function RecordsetOpenSql(ByRef dbs As DAO.Database, ByVal SqlString As String, ByRef ErrorFlag As Boolean, Optional ByVal CursorType As DaoCursorType = DaoCursorType.DEFAULT) As DAO.Recordset
        ErrorFlag = True
        Try
            Dim rs As DAO.Recordset
            If CursorType = DaoCursorType.DEFAULT Then
                rs = dbs.OpenRecordset(SqlString, DAO.RecordsetTypeEnum.dbOpenDynaset)
            Else
                rs = dbs.OpenRecordset(SqlString, CursorType)
            End If
            ErrorFlag = False
            Return rs
        Catch ex As Exception
            ExceptionMessage(ex, "Sql = " & SqlString)
        End Try
        Return Nothing
    End Function

    ''' <summary>Opens a table-type recordset (Index and Seek work on it); OptionMask is DAO's RecordsetOptionEnum.</summary>
    Public Function RecordsetOpenTable(ByRef dbs As DAO.Database, ByVal TableName As String, ByRef ErrorFlag As Boolean, Optional ByVal OptionMask As Short = 0) As DAO.Recordset
        ErrorFlag = True
        Try
            Dim rs As DAO.Recordset = dbs.OpenRecordset(TableName, DAO.RecordsetTypeEnum.dbOpenTable, OptionMask)
            ErrorFlag = False
            Return rs
        Catch ex As Exception
            ExceptionMessage(ex, "Table = " & TableName)
        End Try
        Return Nothing
    End Function

    ''' <summary>Closes the recordset, if open, and clears the caller's variable.</summary>
    Public Sub RecordsetClose(ByRef rs As DAO.Recordset)
        Try
            If rs IsNot Nothing Then rs.Close()
        Catch ex As Exception
        End Try
        rs = Nothing
    End Sub

    ''' <summary>Reads the recordset's rows again from the database.</summary>
    Public Sub RecordSetRequery(ByRef rs As DAO.Recordset)
        Try
            rs.Requery()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    '//*** SQL and tables *******************************************************************

    ''' <summary>Runs an action query (Jet SQL). Returns True on success; a failure is reported.</summary>
    Public Function SqlExecute(ByRef dbs As DAO.Database, ByVal SqlString As String, Optional ByVal OptionMask As Short = 0) As Boolean
        Try
            dbs.Execute(SqlString, DAO.RecordsetOptionEnum.dbFailOnError)
            Return True
        Catch ex As Exception
            ExceptionMessage(ex, "Sql = " & SqlString)
        End Try
        Return False
    End Function

    Public Function TableExists(ByRef dbs As DAO.Database, ByVal TableName As String) As Boolean
        Try
            Dim Name As String = dbs.TableDefs.Item(TableName).Name
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Deletes every record of the table; the table and its fields stay.</summary>
    Public Sub TableClearContents(ByRef dbs As DAO.Database, ByVal TableName As String)
        SqlExecute(dbs, "DELETE FROM " & TableName, 0)
    End Sub

    ''' <summary>The table names in TableDefs order, from index 1 (index 0 is unused); system tables are left out.</summary>
    Public Function DatabaseGetTableList(ByRef dbs As DAO.Database) As String()
        Dim Names As New List(Of String)
        Names.Add("")
        Try
            For Each tbl As DAO.TableDef In dbs.TableDefs
                If Not tbl.Name.StartsWith("MSys", StringComparison.OrdinalIgnoreCase) Then Names.Add(tbl.Name)
            Next
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return Names.ToArray()
    End Function

    ''' <summary>The value the last AddNew got in the AutoNumber field (its highest value), -1 when none.</summary>
    Public Function DbLastAutoIncrementValue(ByRef dbs As DAO.Database, ByVal TableName As String, ByVal IdFieldName As String) As Integer
        Return DbGetMaxValue(dbs, TableName, IdFieldName, "")
    End Function

    ''' <summary>The highest value of the field, -1 when there is none. Where is "" or a whole " WHERE ..." clause.</summary>
    Public Function DbGetMaxValue(ByRef dbs As DAO.Database, ByVal TableName As String, ByVal FieldName As String, ByVal Where As String) As Integer
        Dim rs As DAO.Recordset = Nothing
        Try
            Dim ErrorFlag As Boolean
            rs = RecordsetOpenSql(dbs, "SELECT MAX(" & FieldName & ") AS MaxValue FROM " & TableName & " " & Where, ErrorFlag)
            If Not ErrorFlag AndAlso rs.RecordCount > 0 Then
                rs.MoveFirst()
                Return DatabaseRoutX.RsGet_Int32OrNegOne(rs, "MaxValue")
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        Finally
            RecordsetClose(rs)
        End Try
        Return -1
    End Function

    ''' <summary>The number of records (non-null IdFieldName). Where is "" or a whole " WHERE ..." clause.</summary>
    Public Function DbTableRecordCount(ByRef dbs As DAO.Database, ByVal TableName As String, ByVal IdFieldName As String, ByVal Where As String) As Integer
        Dim rs As DAO.Recordset = Nothing
        Try
            Dim ErrorFlag As Boolean
            rs = RecordsetOpenSql(dbs, "SELECT COUNT(" & IdFieldName & ") AS NRecord FROM " & TableName & " " & Where, ErrorFlag)
            If Not ErrorFlag AndAlso rs.RecordCount > 0 Then
                rs.MoveFirst()
                Return DatabaseRoutX.RsGet_Int32OrZero(rs, "NRecord")
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        Finally
            RecordsetClose(rs)
        End Try
        Return 0
    End Function

    Public Function DbTableRecordExists(ByRef dbs As DAO.Database, ByVal TableName As String, ByVal FieldName As String, ByVal Value As Integer) As Boolean
        Return DbTableRecordCount(dbs, TableName, FieldName, " WHERE " & FieldName & " = " & Value) > 0
    End Function

    '//*** Keys and indexes *****************************************************************

    ''' <summary>Adds an index named after the field, over that one field.</summary>
    Public Sub TableCreateIndexFromOneField(ByRef tbl As DAO.TableDef, ByVal FieldName As String)
        Try
            Dim idx As DAO.Index = tbl.CreateIndex(FieldName)
            idx.Fields.Append(idx.CreateField(FieldName))
            tbl.Indexes.Append(idx)
        Catch ex As Exception
            ExceptionMessage(ex, "Table = " & tbl.Name & vbCrLf & "Field = " & FieldName)
        End Try
    End Sub

    ''' <summary>Makes FieldName the primary key of the table when the table has none.</summary>
    Public Sub ValidatePrimaryKey(ByRef dbs As DAO.Database, ByVal TableName As String, ByVal FieldName As String, ByVal OptionMask As Short)
        Try
            If TablePrimaryFieldGetName(dbs, TableName, 0) <> "" Then Exit Sub
            Dim tbl As DAO.TableDef = dbs.TableDefs.Item(TableName)
            Dim idx As DAO.Index = tbl.CreateIndex("PrimaryKey")
            idx.Primary = True
            idx.Unique = True
            idx.Fields.Append(idx.CreateField(FieldName))
            tbl.Indexes.Append(idx)
        Catch ex As Exception
            ExceptionMessage(ex, "Table = " & TableName & vbCrLf & "Field = " & FieldName)
        End Try
    End Sub

    ''' <summary>The name of the table's primary key field, "" when it has none (OptionMask bit 1 reports that).</summary>
    Public Function TablePrimaryFieldGetName(ByRef dbs As DAO.Database, ByVal TableName As String, ByVal OptionMask As Short) As String
        Try
            For Each idx As DAO.Index In dbs.TableDefs.Item(TableName).Indexes
                If idx.Primary AndAlso idx.Fields.Count > 0 Then Return idx.Fields.Item(0).Name
            Next
            If (OptionMask And 1) <> 0 Then MsgBox("Table has no primary key" & vbCrLf & vbCrLf & TableName, MsgBoxStyle.Exclamation)
        Catch ex As Exception
            ExceptionMessage(ex, "Table = " & TableName)
        End Try
        Return String.Empty
    End Function

    Public Function FieldIsPrimaryKey(ByRef tbl As DAO.TableDef, ByVal FieldName As String) As Boolean
        For Each idx As DAO.Index In tbl.Indexes
            If idx.Primary Then
                For Each fld As DAO.Field In idx.Fields
                    If String.Equals(fld.Name, FieldName, StringComparison.OrdinalIgnoreCase) Then Return True
                Next
            End If
        Next
        Return False
    End Function

    Public Function FieldIsAutoIncrement(ByRef fld As DAO.Field) As Boolean
        Return (fld.Attributes And DAO.FieldAttributeEnum.dbAutoIncrField) <> 0
    End Function

    '//*** Field descriptions (DatabaseRout4X) *********************************************

    Public Function DbFieldToFieldName(ByRef fld As DAO.Field, ByVal ExceptionPreamble As String) As String
        Try
            Return fld.Name
        Catch ex As Exception
            ExceptionMessage(ex, ExceptionPreamble)
        End Try
        Return String.Empty
    End Function

    Public Function DbFieldToFieldType(ByRef fld As DAO.Field, ByVal ExceptionPreamble As String) As DAO.DataTypeEnum
        Try
            Return CType(fld.Type, DAO.DataTypeEnum)
        Catch ex As Exception
            ExceptionMessage(ex, ExceptionPreamble)
        End Try
        Return DAO.DataTypeEnum.dbText
    End Function

    ''' <summary>The Access (Jet DDL) type name; text is given as TEXT(255), the size is added by the caller.</summary>
    Public Function DaoFieldTypeToAccessFieldTypeStr(ByVal FieldType As DAO.DataTypeEnum) As String
        Select Case FieldType
            Case DAO.DataTypeEnum.dbBoolean : Return "YESNO"
            Case DAO.DataTypeEnum.dbByte : Return "BYTE"
            Case DAO.DataTypeEnum.dbInteger : Return "SHORT"
            Case DAO.DataTypeEnum.dbLong : Return "LONG"
            Case DAO.DataTypeEnum.dbCurrency : Return "CURRENCY"
            Case DAO.DataTypeEnum.dbSingle : Return "SINGLE"
            Case DAO.DataTypeEnum.dbDouble : Return "DOUBLE"
            Case DAO.DataTypeEnum.dbDate : Return "DATETIME"
            Case DAO.DataTypeEnum.dbText : Return "TEXT"
            Case DAO.DataTypeEnum.dbMemo : Return "MEMO"
            Case DAO.DataTypeEnum.dbLongBinary : Return "LONGBINARY"
            Case Else : Return "UNKNOWN_" & CInt(FieldType)
        End Select
    End Function

    ''' <summary>The MySQL type name; text is VARCHAR(255), whose "(255)" the caller swaps for the size.</summary>
    Public Function DaoFieldTypeToMySqlFieldTypeStr(ByVal FieldType As DAO.DataTypeEnum) As String
        Select Case FieldType
            Case DAO.DataTypeEnum.dbBoolean : Return "TINYINT(1)"
            Case DAO.DataTypeEnum.dbByte : Return "TINYINT UNSIGNED"
            Case DAO.DataTypeEnum.dbInteger : Return "SMALLINT"
            Case DAO.DataTypeEnum.dbLong : Return "INT"
            Case DAO.DataTypeEnum.dbCurrency : Return "DECIMAL(19,4)"
            Case DAO.DataTypeEnum.dbSingle : Return "FLOAT"
            Case DAO.DataTypeEnum.dbDouble : Return "DOUBLE"
            Case DAO.DataTypeEnum.dbDate : Return "DATETIME"
            Case DAO.DataTypeEnum.dbText : Return "VARCHAR(255)"
            Case DAO.DataTypeEnum.dbMemo : Return "MEDIUMTEXT"
            Case DAO.DataTypeEnum.dbLongBinary : Return "LONGBLOB"
            Case Else : Return "UNKNOWN_" & CInt(FieldType)
        End Select
    End Function

    ''' <summary>The DAO constant name, e.g. "dbText".</summary>
    Public Function DaoFieldTypeToFieldTypeStr(ByVal FieldType As DAO.DataTypeEnum) As String
        Return FieldType.ToString()
    End Function

End Module
