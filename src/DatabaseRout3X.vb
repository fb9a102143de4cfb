Option Strict Off
Option Explicit On


Module DatabaseRout3X

    ' http://msdn2.microsoft.com/en-us/library/bb508763.aspx
    ' http://msdn2.microsoft.com/en-us/library/bb225416.aspx
    ' http://msdn2.microsoft.com/en-us/library/bb237875.aspx

    Public Sub TableFieldNew(ByRef dbs As DAO.Database, _
                             ByVal TableName As String, _
                             ByVal FieldName As String, _
                             ByVal DaoFieldType As DAO.DataTypeEnum, _
                             Optional ByVal OptionMask As Short = 0, _
                             Optional ByVal MaxLenStr As Integer = -1)
        ' OptionMask bits: &H1 lets the new field accept zero-length strings, &H8 hides the
        ' message when the field name already exists, and &H10 hides the file-in-use message.
        ' Other bits are ignored. A value of &H19 does all three. MaxLenStr sets Size only when it
        ' is above zero, so the default -1 keeps the type's own size.
        Try
            Dim fld As DAO.Field
            Dim tbl As DAO.TableDef = dbs.TableDefs.Item(TableName)

            fld = tbl.CreateField(FieldName, DaoFieldType)

            If (OptionMask And &H1S) Then fld.AllowZeroLength = True

            If (MaxLenStr > 0) Then fld.Size = MaxLenStr

            tbl.Fields.Append(fld)

            ' The structure change becomes visible by closing and reopening the database. Because
            ' dbs is ByRef, the caller's variable ends up holding the reopened object.
            MeDatabaseRefresh(dbs)
            fld = Nothing
            tbl = Nothing
        Catch ex As Exception
            Dim OkMessage As Boolean = True
            ' Err still carries the number of the exception caught here, so it can be matched
            ' against the DAO error codes.
            If (OptionMask And &H8S) Then
                If (Err.Number = 3191) Then OkMessage = False   ' A field with the name you specified already exists in that table
            End If
            If (OptionMask And &H10S) Then
                If (Err.Number = 3057) Then OkMessage = False   ' Couldn't write; file in use
            End If
            If OkMessage Then
                ExceptionMessage(ex, "Database = " & dbs.Name & vbCrLf & _
                                     "Table = " & TableName & vbCrLf & _
                                     "Field = " & FieldName)
            End If
        End Try
    End Sub

    Public Sub TableFieldRename(ByRef dbs As DAO.Database, ByVal TableName As String, ByVal OldFieldName As String, ByVal NewFieldName As String)
        Try
            Dim tbl As DAO.TableDef = dbs.TableDefs.Item(TableName)
            ' Rename failures are swallowed here, such as a missing old field or a new name
            ' already in use. Only a missing table reaches the message below, and the reopen runs
            ' either way.
            Try
                tbl.Fields.Item(OldFieldName).Name = NewFieldName
            Catch ex As Exception
            End Try
            MeDatabaseRefresh(dbs)
            tbl = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "Database = " & dbs.Name & vbCrLf & _
                                 "Table = " & TableName & vbCrLf & _
                                 "Old Field = " & OldFieldName & vbCrLf & _
                                 "New Field = " & NewFieldName)
        End Try
    End Sub

    Public Sub TableFieldChangeToDate(ByRef dbs As DAO.Database, _
                                      ByVal TableName As String, _
                                      ByVal FieldName As String)
        Try
            ' The column is rebuilt rather than retyped. A DATE column named "Tmp" plus the field
            ' name is added and filled from the original. The original is then dropped, and the
            ' new column takes its name. For field Born the temporary column is TmpBorn; if that
            ' name already exists, the ADD fails and the table is left unchanged.
            Dim FieldNameTmp As String = "Tmp" & FieldName

            ' Table and field names go into the SQL without brackets, so they must work as plain
            ' identifiers.
            Dim strSql As String = "ALTER TABLE " & TableName & " ADD COLUMN " & FieldNameTmp & " DATE"
            dbs.Execute(strSql)

            ' The engine converts each value to a date during this assignment. The copy has to
            ' finish before the original column is deleted below.
            strSql = "UPDATE " & TableName & " SET " & FieldNameTmp & " = " & FieldName
            dbs.Execute(strSql)

            Dim tbl As DAO.TableDef = dbs.TableDefs.Item(TableName)
            tbl.Fields.Delete(FieldName)
            tbl.Fields.Item(FieldNameTmp).Name = FieldName
            tbl = Nothing

            MeDatabaseRefresh(dbs)
        Catch ex As Exception
            ExceptionMessage(ex, "Database = " & dbs.Name & vbCrLf & _
                                 "Table = " & TableName & vbCrLf & _
                                 "Field = " & FieldName)
        End Try
    End Sub

    Public Sub TableFieldDelete(ByRef dbs As DAO.Database, _
                                ByVal TableName As String, _
                                ByVal FieldName As String)
        ' Any failure is ignored, including a missing table or field. The database is reopened
        ' regardless, so deleting an absent field silently does nothing.
        Try
            Dim tbl As DAO.TableDef = dbs.TableDefs.Item(TableName)
            tbl.Fields.Delete(FieldName)
        Catch ex As Exception
        End Try
        MeDatabaseRefresh(dbs)
    End Sub

    Public Function TableFieldExists(ByRef dbs As DAO.Database, _
                                     ByVal TableName As String, _
                                     ByVal FieldName As String) As Boolean
        Try
            Dim tbl As DAO.TableDef = dbs.TableDefs.Item(TableName)
            ' Reading Name forces the lookup, and Item raises when the field is absent. Any
            ' exception, including one from a missing table, makes the answer False.
            Dim tmpBug As String = tbl.Fields.Item(FieldName).Name
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub DatabaseTableRename(ByRef dbs As DAO.Database, ByVal OldTableName As String, ByVal NewTableName As String)
        Try
            Dim tbl As DAO.TableDef = dbs.TableDefs.Item(OldTableName)
            tbl.Name = NewTableName
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub TableFieldChangeType(ByRef dbs As DAO.Database, _
                                    ByVal TableName As String, _
                                    ByVal FieldName As String, _
                                    ByVal NewDataType As DAO.DataTypeEnum)
        ' http://www.terrainformatica.com/oledb.provider/index.whtml?jet_create_table_fields.whtml
        ' http://www.terrainformatica.com/oledb.provider/index.whtml?oledb05.whtml
        Dim StrSql As String = String.Empty
        ' StrSql lives outside the Try so the message can show the statement that failed. It is
        ' still empty if the failure comes before the statement is built.
        Try
            Dim strNewDataType As String = String.Empty
            ' Only these eight DAO types have a Jet DDL name here. Any other type shows a message
            ' and leaves the column unchanged. TEXT is given no length, so the engine's default
            ' text size applies.
            Select Case NewDataType
                Case DAO.DataTypeEnum.dbSingle          ' 6
                    strNewDataType = "SINGLE"
                Case DAO.DataTypeEnum.dbDouble          ' 7
                    strNewDataType = "DOUBLE"
                Case DAO.DataTypeEnum.dbLong            ' 4
                    strNewDataType = "LONG"
                Case DAO.DataTypeEnum.dbInteger         ' 3
                    strNewDataType = "INTEGER"
                Case DAO.DataTypeEnum.dbText            ' 10
                    strNewDataType = "TEXT"
                Case DAO.DataTypeEnum.dbBoolean         ' 1
                    strNewDataType = "LOGICAL"
                Case DAO.DataTypeEnum.dbDate            ' 8
                    strNewDataType = "DATE"
                Case DAO.DataTypeEnum.dbMemo            ' 12
                    strNewDataType = "MEMO"
                Case Else
                    MsgBox("TableFieldChangeType - Unknown data type = " & NewDataType.ToString)
                    Return
            End Select

            StrSql = "ALTER TABLE " & TableName & " ALTER COLUMN " & FieldName & " " & strNewDataType
            dbs.Execute(StrSql)
        Catch ex As Exception
            ExceptionMessage(ex, "Database = " & dbs.Name & vbCrLf & _
                                 "Table = " & TableName & vbCrLf & _
                                 "Field = " & FieldName & vbCrLf & _
                                 "Sql = " & StrSql)
        End Try
    End Sub

    '   Removes the time part from all dates
    Public Sub TableFieldRemoveTimeFromDate(ByRef dbs As DAO.Database, ByVal TableName As String, ByVal FieldName As String)
        Dim rs As DAO.Recordset = Nothing
        Try
            Dim OpenFailed As Boolean
            rs = RecordsetOpenTable(dbs, TableName, OpenFailed, 0)
            If OpenFailed Then
                Return
            End If
            With rs
                ' MoveFirst raises on an empty recordset, hence the count check.
                If (.RecordCount > 0) Then
                    .MoveFirst()
                    While Not .EOF
                        ' A value that CDate cannot read raises and ends the pass at that record.
                        ' Rows already written keep their new value.
                        Dim DateOrg As Date = CDate(RsGet_TextOrEmpty(rs, FieldName))
                        Dim DateNew As Date = JustTheDate(DateOrg)
                        ' Only rows that actually carry a time are edited. For example, 14:30
                        ' becomes 00:00 on the same day, while a value already at midnight is
                        ' skipped.
                        If (DateOrg <> DateNew) Then
                            .Edit()
                            RsUpdate_Date(rs, FieldName, DateNew, 0)
                            ' With Force set to False, Update raises if another user changed the
                            ' record since it was read, instead of overwriting that change.
                            .Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
                        End If
                        .MoveNext()
                    End While
                End If
            End With
            RecordsetClose(rs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
            If rs IsNot Nothing Then RecordsetClose(rs)
        End Try
    End Sub

    Private Sub MeDatabaseRefresh(ByRef dbs As DAO.Database)
        Try
            ' The path has to be read before closing. The reopened database is assigned back
            ' through every ByRef parameter to the original caller's variable.
            Dim PathName As String = dbs.Name
            Dim FailedOpen As Boolean
            MdbDatabaseClose(dbs)
            dbs = MdbDatabaseOpen(PathName, FailedOpen)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ' Allow Zero Length Technique.
    ' A zero-length string is not the same as a zero-length field.
    ' If you set AllowZeroLength for a text, memo, or hyperlink field to False, 
    ' you cannot assign a zero-length string to the field. 
    ' However, many database systems, including SQL Server, Microsoft Access, and 
    '   Oracle, allow you to assign a zero-length field to any data type regardless 
    '   of the value of the AllowZeroLength property, including numeric and date / 
    '   time data types.
    Public Sub TableFieldAllowZeroLength(ByRef dbs As DAO.Database, ByVal TableName As String, ByVal FieldName As String, ByVal AllowZeroLengthFlag As Boolean)
        Try
            Dim tbl As DAO.TableDef = dbs.TableDefs.Item(TableName)
            ' Names are compared with "=", which is case-sensitive under the default Option
            ' Compare Binary. If no name matches, nothing changes and no message is shown.
            For Each fld As DAO.Field In tbl.Fields
                If (fld.Name = FieldName) Then
                    fld.AllowZeroLength = AllowZeroLengthFlag
                    Exit For
                End If
            Next
            MeDatabaseRefresh(dbs)
            tbl = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Module
