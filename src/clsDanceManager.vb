#Region "Imports"


#End Region

''' <summary>
''' Owns one DAO connection to Dance.mdb. The constructor opens it, and callers must call MyDispose
''' to close it.
''' </summary>
Friend Class clsDanceManager

#Region "Constants"


    ''' <summary>
    ''' Written to the version table only when the file is first created. Existing files keep the
    ''' version they were created with.
    ''' </summary>
    Const DANCE_DATABASE_VERSION As Integer = 1

    Private Const TABLE_TEMPLATE As String = "TemplateTable"
    Private Const TABLE_FRAME As String = "FrameTable"

    Private Const TEMPLATE_TEMPLATE_ID As String = "TemplateId"
    Private Const TEMPLATE_TITLE As String = "Title"
    '
    Private Const FRAME_FRAME_ID As String = "FrameId"
    Private Const FRAME_FRAME_INDEX As String = "FrameIndex"
    Private Const FRAME_TEMPLATE_ID As String = "TemplateId"
    Private Const FRAME_COLOR As String = "Color"
    Private Const FRAME_TITLE As String = "Title"
    Private Const FRAME_FILTER As String = "Filter"
    Private Const FRAME_SEQLIST As String = "SeqList"

#End Region

#Region "Variables"

    Private DatabasePathname As String
    Private OpenFlag As Boolean = False
    Private dbs As dao.Database

#End Region


    Public Sub New()

        ' get database pathname
        DatabasePathname = FileRoutX.FolderAndFilename(CSDS1.MdbFolder, "Dance.mdb")

        ' open database
        DatabaseOpen()

    End Sub

    Public Sub MyDispose()

        ' close database
        DatabaseClose()

    End Sub

    ''' <summary>
    ''' Order matters. Create the file if it is missing, reopen it, and only then check the tables,
    ''' so that a new or damaged file ends up with both tables.
    ''' </summary>
    Private Sub DatabaseOpen()
        Dim ErrorFlag As Boolean
        Try
            ' create database if necessary
            If Not NorleniaMisc.ExistFile(DatabasePathname) Then
                ' MeCreateDatabase closes its own handle, so the open below is still needed after
                ' creating the file.
                MeCreateDatabase()
            End If
            '
            ' open database
            dbs = DatabaseRout2X.MdbDatabaseOpen(DatabasePathname, ErrorFlag)
            If ErrorFlag Then
                ' already advised
                Exit Sub
            End If
            ' Set only after a successful open. On an open error the method returns with OpenFlag
            ' still False and the tables unchecked.
            OpenFlag = True
            '
            ' verify tables exist
            MeVerifyTables()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub DatabaseClose()

        OpenFlag = False
        DatabaseRout2X.MdbDatabaseClose(dbs)

    End Sub

    Private Sub MeVerifyTables()

        ' template
        If Not DatabaseRout2X.TableExists(dbs, TABLE_TEMPLATE) Then
            CreateTableTemplate()
        End If

        ' frame table
        If Not DatabaseRout2X.TableExists(dbs, TABLE_FRAME) Then
            CreateTableFrame()
        End If

    End Sub

    ''' <summary>
    ''' The handle must be closed before the delete, because an open .mdb cannot be removed.
    ''' Reopening then rebuilds an empty file with both tables.
    ''' </summary>
    Public Sub ClearContents()

        DatabaseClose()
        FileRoutX.FileDelete(DatabasePathname, 9)
        DatabaseOpen()

    End Sub

    Public ReadOnly Property TemplateNRec() As Integer
        Get
            Return DatabaseRout2X.DbTableRecordCount(dbs, TABLE_TEMPLATE, TEMPLATE_TEMPLATE_ID, "")
        End Get
    End Property

    Friend Function TemplateGetRecByTemplateId(ByVal TemplateId As Integer) _
    As DatabaseCsdsX.DanceTemplateRecord

        Dim rec As DatabaseCsdsX.DanceTemplateRecord
        Dim rst As dao.Recordset = Nothing
        Dim ErrorFlag As Boolean
        Dim SqlString As String

        rec = New DatabaseCsdsX.DanceTemplateRecord
        ' A TemplateId of -1 tells the caller that no row matched or the query failed.
        rec.TemplateId = -1

        Try
            ' TemplateId is an Integer, so only digits and an optional minus sign are concatenated
            ' into the SQL.
            SqlString = "SELECT * FROM TemplateTable " & _
                "WHERE TemplateId = " & TemplateId
            rst = DatabaseRout2X.RecordsetOpenSql(dbs, SqlString, ErrorFlag, 0)
            ' on error already advised
            If Not ErrorFlag Then
                With rst
                    ' MoveFirst is guarded by the count because moving on an empty DAO recordset
                    ' raises an error.
                    If .RecordCount > 0 Then
                        .MoveFirst()
                        rec = TemplateRecFromRecordset(rst)
                    End If
                End With
                DatabaseRout2X.RecordsetClose(rst)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

        Return rec

    End Function

    Private Sub MeCreateDatabase()

        Dim ErrorFlag As Boolean

        Try
            ' create database 
            dbs = DatabaseRout2X.MdbDatabaseCreate(DatabasePathname, ErrorFlag, "")
            If ErrorFlag Then
                ' already advised
                Exit Sub
            End If

            ' add version table
            Call DatabaseRoutVersionTable.MdbVersionTableCreate(dbs, DANCE_DATABASE_VERSION, "CSDS", "Dance Database")

            ' close database
            DatabaseRout2X.MdbDatabaseClose(dbs)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub CreateTableTemplate()

        Try
            Dim obj As New clsTableCreator

            ' open template table
            obj.TableOpen(dbs, TABLE_TEMPLATE, False)

            obj.AddPrimaryKey(TEMPLATE_TEMPLATE_ID, 0)
            obj.AddField(TEMPLATE_TITLE, TcDataType.Text, 0, -1)

            ' close 
            obj.TableClose()
            obj = Nothing

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub CreateTableFrame()

        Try
            Dim obj As New clsTableCreator

            ' open frame table
            obj.TableOpen(dbs, TABLE_FRAME, False)

            obj.AddPrimaryKey(FRAME_FRAME_ID, 0)
            obj.AddField(FRAME_FRAME_INDEX, TcDataType.Long, 0, -1)
            ' TEMPLATE_TEMPLATE_ID and TEMPLATE_TITLE hold the same strings as FRAME_TEMPLATE_ID
            ' and FRAME_TITLE. The frame columns are therefore TemplateId and Title, and reads and
            ' writes below use both constant pairs interchangeably. Changing one pair alone would
            ' split the column names.
            obj.AddField(TEMPLATE_TEMPLATE_ID, TcDataType.Long, 0, -1)
            obj.AddField(FRAME_COLOR, TcDataType.Long, 0, -1)
            obj.AddField(TEMPLATE_TITLE, TcDataType.Text, 1, -1)
            obj.AddField(FRAME_FILTER, TcDataType.Long, 0, -1)
            obj.AddField(FRAME_SEQLIST, TcDataType.Memo, 1, -1)

            ' close 
            obj.TableClose()
            obj = Nothing

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Returns an open recordset. The caller must close it.
    ''' </summary>
    Public Function TemplateGetAllRecords() As dao.Recordset

        Dim rst As dao.Recordset
        Dim ErrorFlag As Boolean
        Dim SqlString As String

        SqlString = "SELECT * FROM TemplateTable " & _
            "ORDER BY TemplateId ASC"
        rst = DatabaseRout2X.RecordsetOpenSql(dbs, SqlString, ErrorFlag, 0)
        Return rst    ' open recordset

    End Function

    ''' <summary>
    ''' Reads the current row of rst and does not move it. Any frame with no stored row keeps the
    ''' defaults set by Initialize.
    ''' </summary>
    Public Function TemplateRecFromRecordset(ByVal rst As dao.Recordset) _
    As DatabaseCsdsX.DanceTemplateRecord

        Dim rec As DatabaseCsdsX.DanceTemplateRecord
        Dim rst2 As dao.Recordset = Nothing
        Dim ErrorFlag As Boolean
        Dim SqlString As String
        Dim n As Integer

        rec = New DatabaseCsdsX.DanceTemplateRecord
        rec.Initialize()
        rec.TemplateId = -1

        Try

            ' get template record
            With rec
                .TemplateId = DatabaseRoutX.RsGet_Int32OrNegOne(rst, TEMPLATE_TEMPLATE_ID)
                .Title = DatabaseRoutX.RsGet_TextOrEmpty(rst, TEMPLATE_TITLE)
            End With

            ' attempt to read frame
            SqlString = "SELECT * FROM FrameTable " & _
                "WHERE TemplateId = " & rec.TemplateId
            rst2 = DatabaseRout2X.RecordsetOpenSql(dbs, SqlString, ErrorFlag, 0)
            ' on error already advised
            If Not ErrorFlag Then
                With rst2
                    If .RecordCount > 0 Then
                        .MoveFirst()
                        Do While Not rst2.EOF
                            n = DatabaseRoutX.RsGet_Int32OrNegOne(rst2, FRAME_FRAME_INDEX)
                            ' Only indices 0 to 19 are stored. A missing index comes back as -1,
                            ' so a null FrameIndex row is skipped rather than indexing out of
                            ' range.
                            If n >= 0 AndAlso n <= 19 Then
                                With rec.Frame(n)
                                    .BgColor = DatabaseRoutX.RsGet_ColorOrWhite(rst2, FRAME_COLOR)
                                    .Title = DatabaseRoutX.RsGet_TextOrEmpty(rst2, TEMPLATE_TITLE)
                                    .SeqFilterMask = DatabaseRoutX.RsGet_Int16OrZero(rst2, FRAME_FILTER)
                                    .SeqList = DatabaseRoutX.RsGet_TextOrEmpty(rst2, FRAME_SEQLIST)
                                End With
                            End If
                            rst2.MoveNext()
                        Loop
                    End If
                End With
                DatabaseRout2X.RecordsetClose(rst2)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
            ' Marks the record as unusable if reading any frame failed part-way.
            rec.TemplateId = -1
        End Try

        Return rec

    End Function

    Public Sub TemplateDeleteByTemplateId(ByVal TemplateId As Integer)

        Dim SqlString As String

        SqlString = "DELETE FROM TemplateTable " & _
            "WHERE TemplateId = " & TemplateId
        DatabaseRout2X.SqlExecute(dbs, SqlString, 0)
        SqlString = "DELETE FROM FrameTable " & _
            "WHERE TemplateId = " & TemplateId
        DatabaseRout2X.SqlExecute(dbs, SqlString, 0)
    End Sub

    Public Sub ShowFileProperties()
        FileRoutX.FileProperties(DatabasePathname)
    End Sub

    ''' <summary>
    ''' TemplateId is passed ByRef so that a newly assigned autonumber is returned to the caller. A
    ''' positive id with no existing row is inserted with that id. An id of zero or less gets the
    ''' next autonumber.
    ''' </summary>
    Friend Sub TemplatePutRec(ByRef DanceTemplateRec As DatabaseCsdsX.DanceTemplateRecord)

        ' adds/updates template
        ' if TemplateId <= 0 then sets it equal to last record

        Dim ErrorFlag As Boolean
        Dim SqlString As String
        Dim rst1 As dao.Recordset = Nothing
        Dim rst2 As dao.Recordset = Nothing
        Dim FrameIndex As Integer

        Try
            ' open specified template record
            SqlString = "SELECT * FROM TemplateTable " & _
                "WHERE TemplateId = " & DanceTemplateRec.TemplateId
            rst1 = DatabaseRout2X.RecordsetOpenSql(dbs, SqlString, ErrorFlag, 0)
            If ErrorFlag Then
                ' already advised
                Exit Sub
            End If

            With rst1
                If .RecordCount > 0 Then
                    ' edit existing
                    .MoveFirst()
                    .Edit()

                Else
                    ' add new
                    .AddNew()
                    If DanceTemplateRec.TemplateId > 0 Then
                        DatabaseRoutX.RsUpdate_Int32(rst1, TEMPLATE_TEMPLATE_ID, DanceTemplateRec.TemplateId)
                    End If
                End If

                ' add/update
                DatabaseRoutX.RsUpdate_Text(rst1, TEMPLATE_TITLE, DanceTemplateRec.Title)

                ' update
                .Update(dao.UpdateTypeEnum.dbUpdateRegular, False)
                ' The id must be known before the frame rows are written, because every frame row
                ' is keyed by it.
                If DanceTemplateRec.TemplateId <= 0 Then
                    ' set template id
                    DanceTemplateRec.TemplateId = DatabaseRout2X.DbLastAutoIncrementValue(dbs, TABLE_TEMPLATE, TEMPLATE_TEMPLATE_ID)
                End If
            End With
            DatabaseRout2X.RecordsetClose(rst1)
            rst1 = Nothing

            ' delete existing frame records
            SqlString = "DELETE FROM FrameTable " & _
                "WHERE TemplateId = " & DanceTemplateRec.TemplateId
            ' Each save replaces the frames wholesale: all old rows for this template are deleted,
            ' then all twenty are rewritten.
            DatabaseRout2X.SqlExecute(dbs, SqlString, 0)

            ' open frame table
            rst2 = DatabaseRout2X.RecordsetOpenTable(dbs, TABLE_FRAME, ErrorFlag, 0)
            If ErrorFlag Then
                ' already advised
                Exit Sub
            End If

            ' fill table
            For FrameIndex = 0 To 19
                With rst2
                    ' Always writes exactly twenty rows, with FrameIndex 0 to 19. This matches the
                    ' range accepted when reading.
                    .AddNew()
                    ' neither of these are AutoIncr keys
                    DatabaseRoutX.RsUpdate_Int32(rst2, FRAME_FRAME_INDEX, FrameIndex)
                    DatabaseRoutX.RsUpdate_Int32(rst2, TEMPLATE_TEMPLATE_ID, DanceTemplateRec.TemplateId)
                    With DanceTemplateRec.Frame(FrameIndex)
                        DatabaseRoutX.RsUpdate_Color(rst2, FRAME_COLOR, .BgColor)
                        DatabaseRoutX.RsUpdate_Text(rst2, FRAME_TITLE, .Title)
                        DatabaseRoutX.RsUpdate_Int16(rst2, FRAME_FILTER, .SeqFilterMask)
                        DatabaseRoutX.RsUpdate_Text(rst2, FRAME_SEQLIST, .SeqList)
                    End With
                    .Update(dao.UpdateTypeEnum.dbUpdateRegular, False)
                End With
            Next FrameIndex
            DatabaseRout2X.RecordsetClose(rst2)
            rst2 = Nothing
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
            If rst1 IsNot Nothing Then DatabaseRout2X.RecordsetClose(rst1)
            If rst2 IsNot Nothing Then DatabaseRout2X.RecordsetClose(rst2)
        End Try

    End Sub

    ''' <summary>
    ''' TemplateName is in and out. On entry it is the item to preselect. On return, when
    ''' SelectedFlag is True, it holds the chosen title without its id prefix.
    ''' </summary>
    Public Sub TemplateSelect(ByVal FormCaption As String, ByRef TemplateName As String, _
    ByRef SelectedFlag As Boolean)

        Dim TemplateId As Integer
        Dim TheTemplateName As String
        Dim RecCount As Integer
        Dim m As Integer
        Dim col As Collection
        Dim rst As dao.Recordset
        Dim SelectedItem As String

        SelectedFlag = False
        Try

            rst = TemplateGetAllRecords()
            RecCount = rst.RecordCount

            '
            ' fill collection
            '
            col = New Collection
            If RecCount > 0 Then
                rst.MoveFirst()
                For m = 1 To RecCount
                    TemplateId = DatabaseRoutX.RsGet_Int32OrNegOne(rst, TEMPLATE_TEMPLATE_ID)
                    TheTemplateName = DatabaseRoutX.RsGet_TextOrEmpty(rst, TEMPLATE_TITLE)
                    ' List items have the form "id:title", for example "12:Waltz".
                    col.Add(TemplateId & ":" & TheTemplateName)
                    rst.MoveNext()
                Next m
            End If
            ' The recordset is closed before the empty-list message, so it is released on that
            ' exit as well.
            DatabaseRout2X.RecordsetClose(rst)
            '
            If RecCount <= 0 Then
                MyMsgBox2X.MyMsgBoxOk("There are no existing dance templates")
                Exit Sub
            End If

            ' let user select template from collection
            SelectedItem = TemplateName
            CollectionSelectRoutX.CollectionSelectItem(FormCaption, col, "ID:Template Name", SelectedItem, _
                SelectedFlag, MyMsgBox2X.MMB2.FIND_RECORD, 19, 0, "")
            ' Everything after the first colon is kept. "12:Waltz" gives InStr = 3, so Mid starts
            ' at 4 and returns "Waltz". "12:A:B" returns "A:B", so titles that contain colons
            ' survive.
            If SelectedFlag Then
                ' get output
                TemplateName = Mid(SelectedItem, InStr(SelectedItem, ":") + 1)
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Matches titles case-insensitively by upper-casing both sides. Returns -1 when no title
    ''' matches. The title is passed as a query parameter, so quotes in it need no escaping.
    ''' </summary>
    Public Function TemplateNameToTemplateId(ByVal TemplateName As String) As Integer

        Dim SqlString As String
        Dim qdf As dao.QueryDef = Nothing
        Dim rst As dao.Recordset = Nothing
        Dim TemplateId As Integer

        TemplateId = -1
        Try
            SqlString = "PARAMETERS [pTitle] Text; " & _
                "SELECT * FROM TemplateTable " & _
                "WHERE UCASE(Title) = [pTitle]"
            qdf = dbs.CreateQueryDef("", SqlString)
            qdf.Parameters("pTitle").Value = TemplateName.ToUpper
            rst = qdf.OpenRecordset(dao.RecordsetTypeEnum.dbOpenSnapshot)
            With rst
                If .RecordCount > 0 Then
                    .MoveFirst()
                    TemplateId = DatabaseRoutX.RsGet_Int32OrNegOne(rst, TEMPLATE_TEMPLATE_ID)
                End If
            End With
            DatabaseRout2X.RecordsetClose(rst)
            qdf.Close()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

        Return TemplateId
    End Function

End Class
