Imports System.Text
Imports System.IO
Imports csds2.DatabaseRout4X

''' <summary>
''' File layout is one record per line, with the row id in the first column. The header lines are
''' #DATETIME#, #PROGRAM#, #TABLE#, #FIELDS# and #TYPES#, followed by one #ROW# line per record.
''' Column k of every line after the id belongs to field k.
''' </summary>
Module DatabaseExportImport
    '--Row ID strings must NOT contain commas or tabs or leading/trailing spaces
    Private Const ROWID_DATETIME As String = "#DATETIME#"
    Private Const ROWID_PROGRAM As String = "#PROGRAM#"
    Private Const ROWID_TABLE As String = "#TABLE#"
    Private Const ROWID_FIELDS As String = "#FIELDS#"
    Private Const ROWID_TYPES As String = "#TYPES#"
    Private Const ROWID_ROW As String = "#ROW#"

    ''' <summary>
    ''' Line breaks and the delimiter inside text are replaced by tokens, so every record stays on
    ''' one line with a fixed column count. CRLF must be replaced before LF; otherwise a CRLF would
    ''' become a bare CR followed by the LF token.
    ''' </summary>
    Private Const CRLF As String = vbCrLf
    Private Const CRLF_REPLACEMENT As String = "#ESCAPE_CRLF#"
    Private Const LF As String = vbLf
    Private Const LF_REPLACEMENT As String = "#ESCAPE_LF#"

    Private Const COMMA_DELIMITER As String = ","
    Private Const COMMA_REPLACEMENT As String = "#ESCAPE_COMMA#"

    Private Const TAB_DELIMITER As String = vbTab
    Private Const TAB_REPLACEMENT As String = "#ESCAPE_TAB#"

    ''' <summary>
    ''' TableExportWrapper treats any value other than CSV as TSV, while TableExport rejects
    ''' anything other than these two.
    ''' </summary>
    Public Enum TableExportTypeEnum As Integer
        CSV = 1
        TSV
    End Enum

    ''' <summary>
    ''' Proposes a file name, lets the user confirm or change it, exports, and then reports the
    ''' created file. SuccessFlag stays False if the dialog is cancelled.
    ''' </summary>
    Public Sub TableExportWrapper(ByRef dbs As DAO.Database, _
                                ByVal TableName As String, _
                                    ByVal ExportType As TableExportTypeEnum, _
                                ByRef OutputPathname As String, _
                            ByVal SelectedIdsOnlyFlag As Boolean, _
                                ByRef SelectedIdArray() As Int32, _
                                   ByVal NSelectedIdArray As Integer, _
                            ByRef SuccessFlag As Boolean)
        Try
            SuccessFlag = False
            Dim OutputFileExt As String
            Dim OutputFileType As String
            Dim filter As String
            Select Case ExportType
                Case TableExportTypeEnum.CSV
                    OutputFileExt = ".csv"
                    OutputFileType = "CSV"
                    filter = "Comma-separated values files (*.csv)|*.csv"
                Case Else
                    OutputFileExt = ".tsv"
                    OutputFileType = "TSV"
                    filter = "Tab-separated values files (*.tsv)|*.tsv"
            End Select
            If OutputPathname.Length <= 0 Then
                OutputPathname = TableName & OutputFileExt
            Else
                ' The extension is compared in upper case, as the import does. For example,
                ' "data.txt" becomes "data.txt.csv".
                If GetFileExtension(OutputPathname, True) <> OutputFileExt.ToUpper Then
                    OutputPathname = OutputPathname & OutputFileExt
                End If
            End If
            Dim OK As Boolean
            GetOutputPathname(OutputFileType & " File", OutputPathname, filter, 1, OK, 0)
            If Not OK Then Exit Sub
            TableExport(dbs, TableName, ExportType, OutputPathname, SelectedIdsOnlyFlag, SelectedIdArray, NSelectedIdArray, SuccessFlag)
            If SuccessFlag = False Then Exit Sub
            Dim Contents As String
            Dim Cancel As Boolean
            Contents = FileContentsReadString(OutputPathname, Cancel)
            If Cancel Then Exit Sub
            OutputFileCreated(OutputFileType & " File", "Export file created", OutputPathname)
        Catch ex As Exception
            ExceptionMessage(ex)
        End Try
    End Sub

    Public Sub TableExport(ByRef dbs As DAO.Database, _
                            ByVal TableName As String, _
                             ByVal ExportType As TableExportTypeEnum, _
                            ByVal OutputPathname As String, _
                           ByVal SelectedIdsOnlyFlag As Boolean, _
                            ByRef SelectedIdArray() As Int32, _
                               ByVal NSelectedIdArray As Integer, _
                           ByRef SuccessFlag As Boolean)

        Dim sb As New StringBuilder

        SuccessFlag = False

        Dim RefreshData As New clsRefresh
        DoEvents()

        Dim RsExp As DAO.Recordset = Nothing
        Try
            Dim Delimiter As String
            Dim ReplaceComma As String
            Select Case ExportType
                Case TableExportTypeEnum.CSV
                    Delimiter = ","
                    ReplaceComma = COMMA_REPLACEMENT
                Case TableExportTypeEnum.TSV
                    Delimiter = vbTab
                    ReplaceComma = TAB_REPLACEMENT
                Case Else
                    MsgBox("Bad ExportType = " & ExportType)
                    GoTo Finished
            End Select

            ' The primary key name is needed only to filter records by the selected ids.
            Dim PrimaryFieldName As String = String.Empty
            If SelectedIdsOnlyFlag Then
                PrimaryFieldName = TablePrimaryFieldGetName(dbs, TableName, 1)
            End If

            ' Header values are escaped like text fields, so a delimiter inside them cannot shift
            ' the columns.
            sb.AppendLine(ROWID_DATETIME & Delimiter & Format(Now, "yyyy-MM-dd HH:mm:ss").Replace(Delimiter, ReplaceComma))
            sb.AppendLine(ROWID_PROGRAM & Delimiter & ProgramVersion(48).Replace(Delimiter, ReplaceComma))
            ' The table name is written unescaped and must not contain the delimiter, because the
            ' import takes only the second column as the name.
            sb.AppendLine(ROWID_TABLE & Delimiter & TableName)
            Dim FieldData(0) As StructFieldData
            Dim FieldNames(0) As String
            Dim NField As Int32
            Dim TD As String
            TD = TableDescribeWithArrays(RefreshData, dbs, TableName, FieldNames, NField, FieldData, EnumDatabaseStyle.ACCESS, 0)
            sb.Append(ROWID_FIELDS)
            For i As Integer = 0 To NField
                sb.Append(Delimiter)
                sb.Append(FieldData(i).FieldName)
            Next i
            sb.AppendLine()

            sb.Append(ROWID_TYPES)
            For i As Integer = 0 To NField
                sb.Append(Delimiter)
                ' These type names must be the ones TableImport recognises; any other name aborts
                ' the import.
                sb.Append(FieldData(i).FieldTypeProse)
            Next i
            sb.AppendLine()

            Dim TableDoesNotExist As Boolean
            ' The header is built before the table is checked. If the table is missing, nothing is
            ' written and SuccessFlag stays False.
            RsExp = RecordsetOpenTable(dbs, TableName, TableDoesNotExist)
            If TableDoesNotExist Then GoTo Finished

            ' Stays True when not filtering, so every record is exported.
            Dim SelectItem As Boolean = True
            Dim Sample As Boolean = True
            With RsExp
                If .RecordCount > 0 Then
                    .MoveFirst()
                    While Not .EOF
                        If SelectedIdsOnlyFlag Then
                            Dim Id As Int32 = RsGet_Int32OrNegOne(RsExp, PrimaryFieldName)
                            ' The id array is searched from index 1 to NSelectedIdArray, and a
                            ' result above 0 means found, so slot 0 is never considered.
                            SelectItem = (IndexOfValueInInt32Array(Id, SelectedIdArray, 1, NSelectedIdArray) > 0)
                        End If
                        If SelectItem Then
                            RefreshData.TryDoEvents()

                            sb.Append(ROWID_ROW)
                            For i As Integer = 0 To NField
                                sb.Append(Delimiter)
                                Select Case FieldData(i).FieldType
                                    Case DAO.DataTypeEnum.dbText, DAO.DataTypeEnum.dbMemo
                                        ' The delimiter is escaped first, then CRLF before LF, so
                                        ' the import reverses the tokens without mixing them.
                                        sb.Append(RsGet_TextOrEmpty(RsExp, FieldData(i).FieldName). _
                                                  Replace(Delimiter, ReplaceComma). _
                                                  Replace(CRLF, CRLF_REPLACEMENT). _
                                                  Replace(LF, LF_REPLACEMENT))
                                    Case DAO.DataTypeEnum.dbLong, DAO.DataTypeEnum.dbInteger
                                        sb.Append(RsGet_Int32OrNegOne(RsExp, FieldData(i).FieldName).ToString)
                                    Case DAO.DataTypeEnum.dbSingle, DAO.DataTypeEnum.dbDouble
                                        sb.Append(RsGet_DoubleOrNegOne(RsExp, FieldData(i).FieldName).ToString)
                                    Case DAO.DataTypeEnum.dbBoolean
                                        sb.Append(T_OR_FX.BooleanToStrTrueOrFalse(RsGet_BooleanOrFalse(RsExp, FieldData(i).FieldName)))
                                    Case DAO.DataTypeEnum.dbDate
                                        ' The same text form is read back by Convert.ToDateTime on
                                        ' import.
                                        sb.Append(Format(RsGet_Date(RsExp, FieldData(i).FieldName), "yyyy-MM-dd HH:mm:ss").Replace(Delimiter, ReplaceComma))
                                    ' Nothing is appended for an unhandled type, but the delimiter
                                    ' above is already written, so the column count stays aligned
                                    ' with the header.
                                    Case Else
                                        If Sample Then
                                            Dim Msg As String = TableName & "." & FieldData(i).FieldName & vbCrLf & vbCrLf & "Unhandled FieldType = " & FieldData(i).FieldType.ToString & vbCrLf & vbCrLf & "via TableExport"
                                            MsgBox(Msg, MsgBoxStyle.Exclamation, "TableExport")
                                        End If
                                End Select
                            Next i
                            sb.AppendLine()
                        End If
                        .MoveNext()
                        ' The warning above appears only while visiting the first record, even if
                        ' that record was filtered out.
                        Sample = False
                    End While
                End If
            End With
            RecordsetClose(RsExp)
            RsExp = Nothing

            Dim Cancel As Boolean
            ' The whole file is built in memory and written once. An exception before this point
            ' leaves no file and SuccessFlag False.
            FileContentsWriteString(OutputPathname, sb.ToString, Cancel)
            SuccessFlag = Not Cancel
        Catch ex As Exception
            ExceptionMessage(ex)
            If RsExp IsNot Nothing Then RecordsetClose(RsExp)
        End Try

Finished:
        RefreshData = Nothing
    End Sub

    ''' <summary>
    ''' Loads a file written by TableExport into the table named in its #TABLE# line. Records whose
    ''' key already exists are replaced or skipped, as the user chooses.
    ''' </summary>
    Public Sub TableImport( _
                     ByRef dbs As DAO.Database, _
                  ByVal InputPathname As String, _
                 ByRef SuccessFlag As Boolean)

        SuccessFlag = False

        Dim RefreshData As New clsRefresh
        DoEvents()

        Dim RsImp As DAO.Recordset = Nothing
        Dim RecordsetOpen As Boolean = False
        Try
            Dim OK As Boolean
            Dim NAdded, NReplaced, NSkipped As Int32
            Dim NField, NType, NTRow As Int32
            Dim FileLineArr() As String
            Dim Delimiter As String
            Dim IndexPrimaryKey As Int32
            Dim TableName As String
            Dim Row As String
            Dim Extension As String
            Dim ImportType As String
            Dim FieldNames() As String
            Dim FieldTypeProses() As String
            Dim ReplaceComma As String
            Dim Replace1 As Boolean
            Dim FoundTable, FoundTableName As Boolean
            Dim ReplaceAllRecords As Boolean = False
            Dim SkipAllRecords As Boolean = False

            NAdded = 0
            NReplaced = 0
            NSkipped = 0

            '--Determine the DatabaseExport file type
            Extension = FileRoutX.GetFileExtension(InputPathname, True)
            ' The extension alone chooses the delimiter; the content is not examined.
            Select Case Extension
                Case ".CSV"
                    Delimiter = COMMA_DELIMITER
                    ReplaceComma = COMMA_REPLACEMENT
                    ImportType = "CSV"
                Case ".TSV"
                    Delimiter = TAB_DELIMITER
                    ReplaceComma = TAB_REPLACEMENT
                    ImportType = "TSV"
                Case Else
                    MsgBox("Unexpected file extension: " & Extension)
                    GoTo Finished
            End Select

            FoundTable = False
            FoundTableName = False
            NField = 0
            NType = 0
            IndexPrimaryKey = -1
            TableName = ""
            ReDim FieldNames(0)
            ReDim FieldTypeProses(0)

            Using FileReader As New System.IO.StreamReader(InputPathname)
                While Not FileReader.EndOfStream
                    RefreshData.TryDoEvents()

                    Row = FileReader.ReadLine

                    ' Empty lines and lines with a single column are ignored.
                    If Row.Length > 0 Then
                        FileLineArr = Split(Row, Delimiter)
                        If FileLineArr.Length > 1 Then
                            Select Case FileLineArr(0)

                                ' Date and program lines are accepted but not used.
                                Case ROWID_DATETIME

                                Case ROWID_PROGRAM


                                Case ROWID_TABLE
                                    FoundTableName = True
                                    TableName = FileLineArr(1)
                                    Dim TableDoesNotExist As Boolean
                                    ' RecordsetOpen marks that Finished must close this recordset.
                                    RsImp = RecordsetOpenTable(dbs, TableName, TableDoesNotExist, (2))
                                    If TableDoesNotExist Then GoTo Finished
                                    RecordsetOpen = True

                                Case ROWID_FIELDS
                                    ' FieldNames is indexed from 1 to match the columns of
                                    ' FileLineArr; slot 0 stands for the row id and is unused.
                                    NField = FileLineArr.Length - 1
                                    ReDim FieldNames(NField)
                                    For k As Integer = 1 To NField
                                        FieldNames(k) = FileLineArr(k).Trim
                                        If FieldNames(k).Length <= 0 Then
                                            MsgBox("Field Name # " & k & " is empty")
                                            GoTo Finished
                                        End If
                                        ' A space only warns; the import continues.
                                        If FieldNames(k).Contains(" ") Then
                                            MsgBox("Field name # " & k & " contains a space: " & FieldNames(k))
                                        End If
                                    Next k

                                Case ROWID_TYPES
                                    NType = FileLineArr.Length - 1
                                    ReDim FieldTypeProses(NType)
                                    For k As Integer = 1 To NType
                                        FieldTypeProses(k) = FileLineArr(k).Trim
                                        Select Case FieldTypeProses(k)
                                            ' This column is the key used to find existing
                                            ' records. Without it, IndexPrimaryKey stays -1 and
                                            ' every row is added.
                                            Case "AUTOINCREMENT PRIMARY KEY"
                                                IndexPrimaryKey = k
                                            Case "LOGICAL"
                                            Case "SHORT"
                                            Case "LONG"
                                            Case "VARCHAR"
                                            Case "VARCHAR NOT NULL"
                                            Case "SINGLE"
                                            Case "DOUBLE"
                                            Case "DATETIME"
                                            Case "LONGTEXT"
                                            Case "LONGBINARY"
                                            Case Else
                                                MsgBox("Unknown Field Type # " & k & ": " & FieldTypeProses(k))
                                                GoTo Finished
                                        End Select
                                    Next k

                                Case ROWID_ROW

                                    ' FoundTable is not set anywhere below, so these header checks
                                    ' run on every #ROW# line.
                                    If Not FoundTable Then
                                        If FoundTableName = False Then
                                            MsgBox("Table name not found")
                                            GoTo Finished
                                        End If
                                        If NField <= 0 Then
                                            MsgBox("Field names not found")
                                            GoTo Finished
                                        End If
                                        If NType <= 0 Then
                                            MsgBox("Types not found")
                                            GoTo Finished
                                        End If
                                        If NField <> NType Then
                                            MsgBox("Mismatch NField and NType")
                                            GoTo Finished
                                        End If
                                    End If

                                    ' An unescaped delimiter inside a value would yield extra
                                    ' columns and stop the import here.
                                    NTRow = FileLineArr.Length - 1
                                    If NTRow <> NField Then
                                        MsgBox("Mismatch NField and NType")
                                        GoTo Finished
                                    End If

                                    Dim AddNewRecord As Boolean = True
                                    Dim SkipRecord As Boolean = False
                                    If IndexPrimaryKey > 0 Then
                                        ' A successful locate leaves the recordset on the existing
                                        ' record, which is what Edit below acts on.
                                        OK = RecordsetLocateByFieldAndInt32(RsImp, FieldNames(IndexPrimaryKey), ValInt32(FileLineArr(IndexPrimaryKey)), 0)
                                        AddNewRecord = Not OK
                                        If OK Then
                                            '--Record already exists WARN
                                            If ReplaceAllRecords Then
                                                SkipRecord = False
                                            Else
                                                If SkipAllRecords Then
                                                    SkipRecord = True
                                                Else
                                                    Dim Id As String = "Primary Key " & ValInt32(FileLineArr(IndexPrimaryKey)) & " already exists in database."
                                                    Dim BRtn As Integer = -1
                                                    Dim N As Integer = 5
                                                    Dim ButtonList() As String
                                                    ReDim ButtonList(N)
                                                    ButtonList(1) = "Replace this record"
                                                    ButtonList(2) = "Replace ALL records"
                                                    ButtonList(3) = "Skip this record"
                                                    ButtonList(4) = "Skip ALL records"
                                                    ButtonList(5) = "Abort Import"
                                                    ' Button 5, or any other return such as closing the
                                                    ' box, stops the import. Nothing here rolls back
                                                    ' rows already updated.
                                                    ButtonBox(Nothing, "Import from " & ImportType, Id, N, ButtonList, BRtn, MyMsgBox2X.MMB2.NONE, 582, 0)
                                                    Select Case BRtn
                                                        Case 1 '--Replace this record
                                                            SkipRecord = False
                                                        Case 2 '--Replace all records
                                                            SkipRecord = False
                                                            ReplaceAllRecords = True
                                                        Case 3 '--Skip this record
                                                            SkipRecord = True
                                                        Case 4 '--Skip all records
                                                            SkipRecord = True
                                                            SkipAllRecords = True
                                                        Case Else
                                                            GoTo Finished
                                                    End Select
                                                End If
                                            End If
                                        End If
                                    End If '--test for existing record

                                    If SkipRecord Then
                                        NSkipped += 1
                                    Else
                                        Dim RsEdit As DAO.Recordset
                                        ' RsEdit refers to the same recordset as RsImp, so the
                                        ' RsUpdate calls write into the record being added or
                                        ' edited.
                                        RsEdit = RsImp
                                        If AddNewRecord Then
                                            RsEdit.AddNew()
                                        Else
                                            RsEdit.Edit()
                                        End If
                                        For k As Integer = 1 To NField
                                            Select Case FieldTypeProses(k)
                                                Case "AUTOINCREMENT PRIMARY KEY"
                                                    ' The key is written only for a new record; an
                                                    ' edited record keeps its key.
                                                    If AddNewRecord Then
                                                        RsUpdate_Int32(RsImp, FieldNames(k), ValInt32(FileLineArr(k)))
                                                    End If
                                                Case "LOGICAL"
                                                    ' An empty column leaves the field unchanged, so an
                                                    ' edit keeps the old value. Any text other than
                                                    ' "TRUE", in any case, stores False.
                                                    If FileLineArr(k).Length > 0 Then
                                                        Replace1 = (FileLineArr(k).ToUpper = "TRUE")
                                                        RsUpdate_Boolean(RsImp, FieldNames(k), Replace1)
                                                    End If
                                                Case "SHORT"
                                                    If FileLineArr(k).Length > 0 Then
                                                        RsUpdate_Int32(RsImp, FieldNames(k), ValInt16(FileLineArr(k)))
                                                    End If
                                                Case "LONG"
                                                    If FileLineArr(k).Length > 0 Then
                                                        RsUpdate_Int32(RsImp, FieldNames(k), ValInt32(FileLineArr(k)))
                                                    End If
                                                ' VARCHAR and LONGTEXT are written even when empty,
                                                ' so an empty column clears existing text. VARCHAR
                                                ' NOT NULL is skipped when empty. The tokens are
                                                ' reversed in the same order the export applied
                                                ' them.
                                                Case "VARCHAR"
                                                    RsUpdate_Text(RsImp, FieldNames(k), FileLineArr(k).Replace(CRLF_REPLACEMENT, CRLF).Replace(LF_REPLACEMENT, LF).Replace(ReplaceComma, Delimiter))
                                                Case "VARCHAR NOT NULL"
                                                    If FileLineArr(k).Length > 0 Then
                                                        RsUpdate_Text(RsImp, FieldNames(k), FileLineArr(k).Replace(CRLF_REPLACEMENT, CRLF).Replace(LF_REPLACEMENT, LF).Replace(ReplaceComma, Delimiter))
                                                    End If
                                                Case "SINGLE"
                                                    If FileLineArr(k).Length > 0 Then
                                                        RsUpdate_Single(RsImp, FieldNames(k), ValSingle(FileLineArr(k)))
                                                    End If
                                                Case "DOUBLE"
                                                    If FileLineArr(k).Length > 0 Then
                                                        RsUpdate_Double(RsImp, FieldNames(k), ValDouble(FileLineArr(k)))
                                                    End If
                                                Case "DATETIME"
                                                    If FileLineArr(k).Length > 0 Then
                                                        ' Text that cannot be parsed throws; the catch below
                                                        ' reports it, and the import ends with SuccessFlag
                                                        ' False.
                                                        RsUpdate_Date(RsImp, FieldNames(k), Convert.ToDateTime(FileLineArr(k)))
                                                    End If
                                                Case "LONGTEXT"
                                                    RsUpdate_Text(RsImp, FieldNames(k), FileLineArr(k).Replace(CRLF_REPLACEMENT, CRLF).Replace(LF_REPLACEMENT, LF).Replace(ReplaceComma, Delimiter))
                                                Case "LONGBINARY"
                                                    ' The column is left unset, and this message repeats
                                                    ' for every row.
                                                    MsgBox("TableImport -LONGBINARY not yet implemented")
                                            End Select
                                        Next k
                                        RsEdit.Update(, False)
                                        RsEdit = Nothing
                                        If AddNewRecord Then
                                            NAdded = NAdded + 1
                                        Else
                                            NReplaced = NReplaced + 1
                                        End If
                                    End If '--Add record
                                Case Else
                                    ' Any unrecognised row id stops the import.
                                    MsgBox("Unexpected row" & vbCrLf & vbCrLf & Row)
                                    GoTo Finished
                            End Select '--Row type test
                        End If '--Test for blank line
                    End If '--Test for zero-length Row
                End While
                FileReader.Close()
            End Using
            ' Reached only after the whole file has been read.
            SuccessFlag = True
            MsgBox("Table = " & TableName & vbCrLf & "Input File = " & InputPathname & vbCrLf & vbCrLf & PluralX.Plural(NAdded, "row", 513) & "added" & vbCrLf & PluralX.Plural(NReplaced, "row", 513) & "replaced" & vbCrLf & PluralX.Plural(NSkipped, "row", 513) & "skipped", , "Success - Import from " & ImportType)

        Catch ex As Exception
            ExceptionMessage(ex)
        End Try

Finished:
        ' Closes the table only if a #TABLE# line opened it.
        If RecordsetOpen Then RecordsetClose(RsImp)
        RefreshData = Nothing
    End Sub

End Module
