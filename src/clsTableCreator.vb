''' <summary>
''' AutoNumber: the key numbers itself. LongInteger: a Long key the program fills in.
''' </summary>
Public Enum TcPrimaryKeyType
    AutoNumber = 0
    LongInteger = 1
End Enum

''' <summary>
''' Builds a table field by field: TableOpen (or Open), AddPrimaryKey, AddField..., TableClose (or
''' Close). A new table is created at the close with its primary key index. When the table already
''' exists its missing fields are added to it, and fields it has are left as they are.
''' </summary>
Friend Class clsTableCreator

    Private Dbs As DAO.Database
    Private Tbl As DAO.TableDef
    Private TableName As String = ""
    Private IsNewTable As Boolean
    Private PrimaryFieldName As String = ""

    ''' <summary>ReplaceExisting drops a table of that name first.</summary>
    Public Sub TableOpen(ByRef dbs As DAO.Database, ByVal TableName As String, ByVal ReplaceExisting As Boolean)
        Try
            Me.Dbs = dbs
            Me.TableName = TableName
            PrimaryFieldName = ""
            If ReplaceExisting AndAlso DatabaseRout2X.TableExists(dbs, TableName) Then dbs.TableDefs.Delete(TableName)
            IsNewTable = Not DatabaseRout2X.TableExists(dbs, TableName)
            If IsNewTable Then
                Tbl = dbs.CreateTableDef(TableName)
            Else
                Tbl = dbs.TableDefs.Item(TableName)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "Table = " & TableName)
        End Try
    End Sub

    Public Sub Open(ByRef dbs As DAO.Database, ByVal TableName As String)
        TableOpen(dbs, TableName, False)
    End Sub

    Public Sub AddPrimaryKey(ByVal FieldName As String, ByVal KeyType As TcPrimaryKeyType)
        Dim AddedNew As Boolean
        AddPrimaryKey(FieldName, AddedNew, KeyType)
    End Sub

    ''' <summary>AddedNew tells whether the key field was added (False when the table already had it).</summary>
    Public Sub AddPrimaryKey(ByVal FieldName As String, ByRef AddedNew As Boolean, ByVal KeyType As TcPrimaryKeyType)
        AddedNew = False
        Try
            If Tbl Is Nothing OrElse MeFieldExists(FieldName) Then Exit Sub
            Dim fld As DAO.Field = Tbl.CreateField(FieldName, DAO.DataTypeEnum.dbLong)
            If KeyType = TcPrimaryKeyType.AutoNumber Then fld.Attributes = fld.Attributes Or DAO.FieldAttributeEnum.dbAutoIncrField
            fld.Required = (KeyType <> TcPrimaryKeyType.AutoNumber)
            Tbl.Fields.Append(fld)
            PrimaryFieldName = FieldName
            AddedNew = True
        Catch ex As Exception
            ExceptionMessage(ex, "Table = " & TableName & vbCrLf & "Field = " & FieldName)
        End Try
    End Sub

    ''' <summary>OptionMask bit 1 lets a text or memo field take zero-length strings. MaxLenStr above zero sets a text size.</summary>
    Public Sub AddField(ByVal FieldName As String, ByVal DataType As TcDataType, ByVal OptionMask As Short, ByVal MaxLenStr As Integer)
        Try
            If Tbl Is Nothing OrElse MeFieldExists(FieldName) Then Exit Sub
            Dim fld As DAO.Field = Tbl.CreateField(FieldName, MeDaoType(DataType))
            If (OptionMask And 1) <> 0 AndAlso (DataType = TcDataType.Text OrElse DataType = TcDataType.Memo) Then fld.AllowZeroLength = True
            If MaxLenStr > 0 AndAlso DataType = TcDataType.Text Then fld.Size = MaxLenStr
            Tbl.Fields.Append(fld)
        Catch ex As Exception
            ExceptionMessage(ex, "Table = " & TableName & vbCrLf & "Field = " & FieldName)
        End Try
    End Sub

    ''' <summary>Creates a new table with its fields and primary key index.</summary>
    Public Sub TableClose()
        Try
            If Tbl Is Nothing Then Exit Sub
            If PrimaryFieldName <> "" Then
                Dim idx As DAO.Index = Tbl.CreateIndex("PrimaryKey")
                idx.Primary = True
                idx.Unique = True
                idx.Fields.Append(idx.CreateField(PrimaryFieldName))
                Tbl.Indexes.Append(idx)
            End If
            If IsNewTable Then Dbs.TableDefs.Append(Tbl)
        Catch ex As Exception
            ExceptionMessage(ex, "Table = " & TableName)
        End Try
        Tbl = Nothing
        Dbs = Nothing
    End Sub

    Public Sub Close()
        TableClose()
    End Sub

    Private Function MeDaoType(ByVal DataType As TcDataType) As DAO.DataTypeEnum
        Select Case DataType
            Case TcDataType.Boolean : Return DAO.DataTypeEnum.dbBoolean
            Case TcDataType.Integer : Return DAO.DataTypeEnum.dbInteger
            Case TcDataType.Long : Return DAO.DataTypeEnum.dbLong
            Case TcDataType.Single : Return DAO.DataTypeEnum.dbSingle
            Case TcDataType.Double : Return DAO.DataTypeEnum.dbDouble
            Case TcDataType.Date : Return DAO.DataTypeEnum.dbDate
            Case TcDataType.Memo : Return DAO.DataTypeEnum.dbMemo
            Case TcDataType.LongBinary : Return DAO.DataTypeEnum.dbLongBinary
            Case Else : Return DAO.DataTypeEnum.dbText
        End Select
    End Function

    Private Function MeFieldExists(ByVal FieldName As String) As Boolean
        For Each fld As DAO.Field In Tbl.Fields
            If String.Equals(fld.Name, FieldName, StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function

End Class
