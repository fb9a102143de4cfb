Option Strict On
Option Explicit On

Module DatabaseRout4X

    ''' <summary>
    ''' Any other value stops TableDescribeWithArrays with a message and only partial text.
    ''' </summary>
    Public Enum EnumDatabaseStyle
        ACCESS = 1
        MYSQL = 2
        DAO = 3
    End Enum

    Public Sub DatabaseDescribe(ByVal ParentForm As Windows.Forms.Form, ByVal DatabasePathname As String, ByVal DatabaseStyle As EnumDatabaseStyle)
        Try
            Dim FailedOpen As Boolean
            Dim Dbs As DAO.Database = MdbDatabaseOpen(DatabasePathname, FailedOpen)
            If FailedOpen Then Return
            Dim TableNames() As String = DatabaseGetTableList(Dbs)
            ' Table names are read from index 1 up and index 0 is never described, so a list of
            ' Length 1 counts as no tables. Three tables give Length 4 and ndxLast 3.
            Dim ndxLast As Integer = TableNames.Length - 1
            If (ndxLast > 0) Then
                Dim sb As New System.Text.StringBuilder
                Dim ndx As Integer
                For ndx = 1 To ndxLast
                    sb.AppendLine(TableDescribe(Dbs, TableNames(ndx), DatabaseStyle))
                    ' A blank line separates tables, but none follows the last one.
                    If (ndx <> ndxLast) Then
                        sb.AppendLine()
                    End If
                Next
                Dim Caption As String = "Describe Database - " & FilenameFromPathname(Dbs.Name)
                csds2.MyTextViewerWithRegistryOwner(ParentForm, -1, -1, MyMsgBox2X.MMB2.PROPERTIES, Caption, "", sb.ToString, "", "DatabaseDescribe", &H1203, 0, &H2002)
            Else
                MsgBox("No tables in database")
            End If
            MdbDatabaseClose(Dbs)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Function TableDescribe(ByRef dbs As DAO.Database, ByVal TableName As String, ByVal DatabaseStyle As EnumDatabaseStyle) As String
        ' http://msdn.microsoft.com/en-us/library/bb208866.aspx
        ' http://dev.mysql.com/doc/refman/4.1/en/data-types.html


        ' MYSQL
        'MAXSIZE_TEXT = 255
        'MAXSIZE_PRINTABLE = 2000000000
        'All Textual Data is stored as UTF-8 in MySQL

        'http://www.computerhope.com/issues/ch000549.htm
        'Maximum size of a VARCHAR column is approximately 65535 bytes. You will get an error if you try to set a length larger than that.
        'This size needs to accommodate the field lengths of all VARCHAR column in a table (as well as the general table definition).
        'So if you have 50 VARCHARs in your table, you won't be able to set each one to its maximum even if you only store strings of a single byte.
        'The amount available does not, however, correspond directly to the sum of the columns. It is de - fined in the manual as follows:
        'http://dev.mysql.com/doc/refman/5.0/en/storage-requirements.html
        'http://msdn.microsoft.com/en-us/library/ms130214.aspx

        Dim sb As New System.Text.StringBuilder
        Dim ClassRefresh As New clsRefresh
        ' MySQL linit per table, not per row. Everything in Table cannot exceed 65535 bytes
        Dim FieldData(0) As StructFieldData
        Dim LastField As Integer
        Try
            ' This one-element list holds only index 0, which the name check never reads, so no
            ' field is flagged as unsigned 32-bit. OptionMask 1 puts each field on its own aligned
            ' line. FieldData and LastField are filled but not used afterwards here.
            Dim UInt32Fields(0) As String
            sb.Append(TableDescribeWithArrays(ClassRefresh, dbs, TableName, UInt32Fields, LastField, FieldData, DatabaseStyle, 1))
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ClassRefresh = Nothing
        Return sb.ToString
    End Function

    Public Function TableDescribeWithArrays(ByRef ClassRefresh As clsRefresh, _
                                            ByRef dbs As DAO.Database, _
                                            ByVal TableName As String, _
                                            ByRef UInt32FieldNames() As String, _
                                            ByRef LastField As Integer, _
                                            ByRef FieldData() As StructFieldData, _
                                            ByVal DatabaseStyle As EnumDatabaseStyle, _
                                            ByVal OptionMask As Short) As String
        ' These are generated during the process
        LastField = 0
        ' Only bit &H1 of OptionMask is read. When it is set, each field goes on its own indented
        ' line with names padded to a common width. When it is clear, the whole statement stays on
        ' one line.
        Dim JustifyNewLines As Boolean = CBool(OptionMask And 1)
        Dim sb As New System.Text.StringBuilder
        sb.Append("CREATE TABLE " & TableName & " (")
        If JustifyNewLines Then sb.AppendLine()
        Try
            Dim tbl As DAO.TableDef = dbs.TableDefs.Item(TableName)
            ' A table with no fields gives -1, so neither loop runs and the text ends after the
            ' opening parenthesis.
            LastField = tbl.Fields.Count - 1

            '   Build up storage information
            ReDim FieldData(LastField)
            ' The first pass gathers every name and type before any output, because padding needs
            ' the widest name up front. For example, names Id and Surname give a width of 7.
            Dim MaxWidthFieldName As Integer = 0
            For ndxField As Integer = 0 To LastField
                Dim ExceptionPreamble As String = "TableDescribeWithArrays - " & TableName & _
                                                  " field " & ndxField
                FieldData(ndxField).FieldName = DbFieldToFieldName(tbl.Fields.Item(ndxField), ExceptionPreamble)
                FieldData(ndxField).FieldType = DbFieldToFieldType(tbl.Fields.Item(ndxField), ExceptionPreamble)
                If (FieldData(ndxField).FieldName.Length > MaxWidthFieldName) Then
                    MaxWidthFieldName = FieldData(ndxField).FieldName.Length
                End If
                FieldData(ndxField).FieldTypeProse = String.Empty
                FieldData(ndxField).IsUInt32 = False
                ' UInt32FieldNames is read from index 1, and index 0 is ignored. Matching is exact
                ' and case-sensitive.
                For ndx2 As Integer = 1 To UInt32FieldNames.Length - 1
                    If UInt32FieldNames(ndx2) = FieldData(ndxField).FieldName Then
                        FieldData(ndxField).IsUInt32 = True
                        Exit For
                    End If
                Next ndx2
            Next ndxField

            '   Loop through each field in Table
            Dim FieldTypeProse As String
            For ndxField As Integer = 0 To LastField
                ClassRefresh.TryDoEvents()

                '   Convert DataType enum into prose
                Select Case DatabaseStyle
                    ' Access and MySQL styles replace the mapped type with the autoincrement or
                    ' primary key text, while the DAO style appends to it. Flagged unsigned fields
                    ' skip both checks.
                    Case EnumDatabaseStyle.ACCESS
                        If FieldData(ndxField).IsUInt32 Then
                            FieldTypeProse = "UINT32_NOT_IN_ACCESS"
                        Else
                            FieldTypeProse = DaoFieldTypeToAccessFieldTypeStr(FieldData(ndxField).FieldType)
                            Dim dao_fld As DAO.Field = tbl.Fields.Item(ndxField)
                            If FieldIsAutoIncrement(dao_fld) Then
                                FieldTypeProse = "AUTOINCREMENT PRIMARY KEY"
                            Else
                                ' Note - the Dbs.TableDefs.Item(<table>) syntax was chosen because the tbl.Fields(<field>) has the Primary property, 
                                '    but this suffers from the problem (at least in dbOpenTable - MdbCom.bas - let's see if it's in all) that it cannot 
                                '    handle tables without a primary key. dbOpenTable will return the NewRecord bit for ALL records when the table
                                '    has no primary key.
                                ' To test structure changes (like new field), comment this if block out or remember to save / restore the SavePrimary string 
                                '    below the RecordsetUpdate.
                                Dim dao_tbl As DAO.TableDef = Dbs.TableDefs.Item(TableName)
                                If FieldIsPrimaryKey(dao_tbl, FieldData(ndxField).FieldName) Then
                                    FieldTypeProse = "PRIMARY KEY"      '--------------------   Primary Key
                                End If
                            End If
                        End If
                    Case EnumDatabaseStyle.MYSQL
                        If FieldData(ndxField).IsUInt32 Then
                            FieldTypeProse = "INT UNSIGNED"
                        Else
                            FieldTypeProse = DaoFieldTypeToMySqlFieldTypeStr(FieldData(ndxField).FieldType)
                            Dim dao_fld As DAO.Field = tbl.Fields.Item(ndxField)
                            If FieldIsAutoIncrement(dao_fld) Then
                                FieldTypeProse = "INT PRIMARY KEY AUTO_INCREMENT"
                            Else
                                ' Note - the Dbs.TableDefs.Item(<table>) syntax was chosen because the tbl.Fields(<field>) has the Primary property, 
                                '    but this suffers from the problem (at least in dbOpenTable - MdbCom.bas - let's see if it's in all) that it cannot 
                                '    handle tables without a primary key. dbOpenTable will return the NewRecord bit for ALL records when the table
                                '    has no primary key.
                                ' To test structure changes (like new field), comment this if block out or remember to save / restore the SavePrimary string 
                                '    below the RecordsetUpdate.
                                Dim dao_tbl As DAO.TableDef = Dbs.TableDefs.Item(TableName)
                                If FieldIsPrimaryKey(dao_tbl, FieldData(ndxField).FieldName) Then
                                    FieldTypeProse = "INT PRIMARY KEY"  '--------------------   Primary Key
                                End If
                            End If
                        End If
                    Case EnumDatabaseStyle.DAO
                        If FieldData(ndxField).IsUInt32 Then
                            FieldTypeProse = "dbBigInt"
                        Else
                            FieldTypeProse = DaoFieldTypeToFieldTypeStr(FieldData(ndxField).FieldType)
                            Dim dao_fld As DAO.Field = tbl.Fields.Item(ndxField)
                            If FieldIsAutoIncrement(dao_fld) Then
                                FieldTypeProse &= " dbAutoIncrField Primary"
                            Else
                                ' UNTESTED!
                                Dim dao_tbl As DAO.TableDef = Dbs.TableDefs.Item(TableName)
                                If FieldIsPrimaryKey(dao_tbl, FieldData(ndxField).FieldName) Then
                                    FieldTypeProse &= " Primary"    '--------------------   Primary Key
                                End If
                            End If
                        End If
                    Case Else
                        ' Only the text built so far is returned, without the closing ");". This
                        ' happens on the first field, so the message shows once per call.
                        MsgBox("TableDescribeWithArrays - DatabaseStyle = " & DatabaseStyle.ToString)
                        Return sb.ToString
                End Select

                ' Flagged unsigned fields get neither a size nor NOT NULL.
                If (Not (FieldData(ndxField).IsUInt32)) Then
                    '   Special cases
                    Dim FieldSize As Integer = tbl.Fields.Item(ndxField).Size
                    ' A size of zero or less is never printed.
                    If (FieldSize > 0) Then
                        Select Case FieldData(ndxField).FieldType
                            Case DAO.DataTypeEnum.dbText
                                ' Access and DAO styles print a text size only when it differs
                                ' from 255, so Size 50 adds "(50)".
                                Select Case DatabaseStyle
                                    Case EnumDatabaseStyle.ACCESS
                                        If (FieldSize <> 255) Then  ' ACCESS default - don't print it
                                            FieldTypeProse &= "(" & FieldSize & ")"
                                        End If
                                    Case EnumDatabaseStyle.MYSQL
                                        ' A literal "(255)" in the mapped type is swapped for the
                                        ' real size, so 50 gives "(50)". If the mapped text has no
                                        ' "(255)", the size is not shown.
                                        FieldTypeProse = FieldTypeProse.Replace("(255)", "(" & FieldSize & ")")
                                    Case EnumDatabaseStyle.DAO
                                        If (FieldSize <> 255) Then  ' DAO default - don't print it
                                            FieldTypeProse &= "(" & FieldSize & ")"
                                        End If
                                End Select
                            ' A memo size is printed unless it equals Integer.MaxValue.
                            Case DAO.DataTypeEnum.dbMemo
                                ' "NOEDIT Error" with [Long Text] specified for dbMemo. Probably needed for Memo fields < 63 chars length
                                If (FieldSize <> Integer.MaxValue) Then FieldTypeProse &= "(" & FieldSize & ")"
                        End Select
                    End If

                    '   Check for "Not Null"
                    If (Not tbl.Fields.Item(ndxField).AllowZeroLength) Then
                        ' NOT NULL is derived from AllowZeroLength being False rather than from
                        ' the Required property. It is added only to text and memo fields.
                        Select Case FieldData(ndxField).FieldType
                            Case DAO.DataTypeEnum.dbText, DAO.DataTypeEnum.dbMemo
                                ' NOT NULL field is only meaningful for Text and Memo fields?
                                FieldTypeProse &= " NOT NULL"
                        End Select
                    End If
                End If

                '   Save results
                FieldData(ndxField).FieldTypeProse = FieldTypeProse

                ' Replace "Text" as a fieldname with "[Text]" so that the fieldname will work with MS Access ODBC select syntax.
                Select Case FieldData(ndxField).FieldName
                    ' Only the exact, case-sensitive name Text is bracketed. The bracketed name is
                    ' stored back into FieldData, so the caller sees it too.
                    Case "Text"
                        FieldData(ndxField).FieldName = "[" & FieldData(ndxField).FieldName & "]"
                End Select

                '   Real output
                If JustifyNewLines Then
                    sb.Append("   " & LeftJustify(FieldData(ndxField).FieldName, MaxWidthFieldName) & " " & FieldTypeProse)
                Else
                    sb.Append(FieldData(ndxField).FieldName & " " & FieldTypeProse)
                End If

                ' The last field closes the statement with ");" and a line break. Every other
                ' field is followed by "," and a line break, or by ", " on a single line.
                If (ndxField = LastField) Then
                    sb.AppendLine(");")
                ElseIf JustifyNewLines Then
                    sb.AppendLine(",")
                Else
                    sb.Append(", ")
                End If
            Next ndxField
            tbl = Nothing
        Catch ex As Exception
            ' If the table cannot be found, the result is only the CREATE TABLE opening, and
            ' LastField stays 0.
            ExceptionMessage(ex, "")
        End Try
        Return sb.ToString
    End Function

    ''' <summary>
    ''' There is one entry per field, in TableDef order. FieldTypeProse holds everything printed
    ''' after the name. IsUInt32 comes from the caller's name list, not from the field's DAO type.
    ''' </summary>
    Public Structure StructFieldData
        Public FieldName As String
        Public FieldType As DAO.DataTypeEnum
        Public FieldTypeProse As String
        Public IsUInt32 As Boolean
    End Structure
End Module
