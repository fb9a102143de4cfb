' Stores dance templates in an Access database file through DAO, with one row per template in the
' template table and one row per frame in the frame table, linked by the template id column. The
' constructor builds the file path and opens the database, creating the file, its version table
' and both tables when they are absent. The shared connection in dbs serves every method until
' MyDispose closes it. Reads go through TemplateRecFromRecordset, which turns a template row plus
' its frame rows into a record with a ten-slot Frame array. TemplatePutRec writes a template row
' and then replaces all of its frame rows.
Imports VB = Microsoft.VisualBasic

Imports dao

Friend Class clsDanceDatabase
    ''' <summary>
    ''' Written into the version table only when MeCreateDatabase makes a new file.
    ''' </summary>
    Const DANCE_DATABASE_VERSION As Integer = 1

    Const TABLE_TEMPLATE As String = "TemplateTable"
    Const TABLE_FRAME As String = "FrameTable"

    Const TEMPLATE_TEMPLATE_ID As String = "TemplateId"
    Const TEMPLATE_TITLE As String = "Title"

    Const FRAME_FRAME_ID As String = "FrameId"
    Const FRAME_FRAME_INDEX As String = "FrameIndex"
    Const FRAME_DANCE_ID As String = "DanceId"
    Const FRAME_TEMPLATE_ID As String = "TemplateId"
    Const FRAME_COLOR As String = "Color"
    Const FRAME_TITLE As String = "Title"
    Const FRAME_FILTER As String = "Filter"
    Const FRAME_SEQLIST As String = "SeqList"

    Private DatabasePathname As String
    Private OpenFlag As Boolean = False
    ''' <summary>
    ''' Single connection shared by every query here; it is replaced whenever DatabaseOpen runs
    ''' again.
    ''' </summary>
    Private dbs As dao.Database


    ''' <summary>
    ''' Opening happens in the constructor, so a new instance is ready for queries as soon as it
    ''' exists.
    ''' </summary>
    Public Sub New()
        DatabasePathname = FolderAndFilename(CSDS1.MdbFolder, "Dance.mdb")
        DatabaseOpen()
    End Sub


    Public Sub MyDispose()
        DatabaseClose()
    End Sub

    Private Sub DatabaseOpen()
        Dim Fatal As Boolean

        Try
            ' MeCreateDatabase closes the handle it creates, so the open below always supplies the
            ' connection the rest of the class uses.
            If Not ExistFile(DatabasePathname) Then MeCreateDatabase()

            dbs = MdbDatabaseOpen(DatabasePathname, Fatal)
            ' On a fatal open OpenFlag stays False and table verification is skipped.
            If (Fatal) Then Return
            OpenFlag = True

            ' Runs on every open, so a file that lacks either table gets it recreated empty.
            MeVerifyTables()

        Catch ex As Exception
            ' Errors are reported here rather than rethrown, so construction still completes.
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub DatabaseClose()
        OpenFlag = False
        MdbDatabaseClose(dbs)
    End Sub

    Private Sub MeVerifyTables()
        If Not TableExists(dbs, TABLE_TEMPLATE) Then CreateTableTemplate()
        If Not TableExists(dbs, TABLE_FRAME) Then CreateTableFrame()
    End Sub

    ''' <summary>
    ''' The file must be closed before it can be deleted; reopening then rebuilds an empty file with
    ''' the version table and both tables.
    ''' </summary>
    Public Sub ClearContents()
        DatabaseClose()
        FileDelete(DatabasePathname, 9)
        DatabaseOpen()
    End Sub

    Public ReadOnly Property TemplateNRec() As Integer
        Get
            Return DbTableRecordCount(dbs, TABLE_TEMPLATE, TEMPLATE_TEMPLATE_ID, "")
        End Get
    End Property

    ''' <summary>
    ''' Returns a record whose TemplateId is -1 when no row matches or the query fails, so callers
    ''' test for -1 rather than catching errors.
    ''' </summary>
    Friend Function TemplateGetRecByTemplateId(ByVal TemplateId As Integer) As DanceTemplateRecord
        Dim ErrFlag As Boolean
        Dim rstTemplate As dao.Recordset
        Dim SqlString As String

        ' Set first so that the early exit and a no-match result both report -1.
        TemplateGetRecByTemplateId.TemplateId = -1
        Try
            SqlString = "SELECT * FROM " & TABLE_TEMPLATE & " WHERE " & TEMPLATE_TEMPLATE_ID & " = " & TemplateId
            rstTemplate = RecordsetOpenSql(dbs, SqlString, ErrFlag, 0)
            If ErrFlag Then Exit Function
            With rstTemplate
                If .RecordCount > 0 Then
                    .MoveFirst()
                    TemplateGetRecByTemplateId = TemplateRecFromRecordset(rstTemplate)
                End If
            End With
            RecordsetClose(rstTemplate)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        Return TemplateGetRecByTemplateId
    End Function

    ''' <summary>
    ''' Creates the file and its version table only; the tables are added later by MeVerifyTables
    ''' after DatabaseOpen reopens the file.
    ''' </summary>
    Private Sub MeCreateDatabase()
        Dim ErrFlag As Boolean

        Try
            dbs = MdbDatabaseCreate(DatabasePathname, ErrFlag, "")
            If ErrFlag Then Return

            MdbVersionTableCreate(dbs, DANCE_DATABASE_VERSION, "CSDS", "Dance Database")
            MdbDatabaseClose(dbs)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' TemplatePutRec reads new ids back with DbLastAutoIncrementValue, so it depends on this key
    ''' generating values for rows added without an id.
    ''' </summary>
    Private Sub CreateTableTemplate()
        Dim AddedNew As Boolean

        Try
            Dim Tc As New clsTableCreator
            Tc.Open(dbs, TABLE_TEMPLATE)
            Tc.AddPrimaryKey(TEMPLATE_TEMPLATE_ID, AddedNew, 0)
            Tc.AddField(TEMPLATE_TITLE, TcDataType.Text, 0, -1)
            Tc.Close()
            Tc = Nothing

            ValidatePrimaryKey(dbs, TABLE_TEMPLATE, TEMPLATE_TEMPLATE_ID, 0)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Each frame row carries its slot in FrameIndex and its owning template in TemplateId;
    ''' TemplatePutRec always writes DanceId as -1.
    ''' </summary>
    Private Sub CreateTableFrame()
        Dim AddedNew As Boolean

        Try
            Dim Tc As New clsTableCreator
            Tc.Open(dbs, TABLE_FRAME)
            Tc.AddPrimaryKey(FRAME_FRAME_ID, AddedNew, 0)
            Tc.AddField(FRAME_FRAME_INDEX, TcDataType.[Long], 0, -1)
            Tc.AddField(FRAME_DANCE_ID, TcDataType.[Long], 0, -1)
            Tc.AddField(TEMPLATE_TEMPLATE_ID, TcDataType.[Long], 0, -1)
            Tc.AddField(FRAME_COLOR, TcDataType.[Long], 0, -1)
            Tc.AddField(FRAME_TITLE, TcDataType.Text, 1, -1)
            Tc.AddField(FRAME_FILTER, TcDataType.[Long], 0, -1)
            Tc.AddField(FRAME_SEQLIST, TcDataType.Memo, 1, -1)
            Tc.Close()
            Tc = Nothing

            ValidatePrimaryKey(dbs, TABLE_FRAME, FRAME_FRAME_ID, 0)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The caller owns the returned recordset and must close it, as TemplateSelect does.
    ''' </summary>
    Public Function TemplateGetAllRecords() As dao.Recordset
        Dim ErrFlag As Boolean
        Dim SqlString As String

        SqlString = "SELECT * FROM " & TABLE_TEMPLATE & _
                    " ORDER BY " & TEMPLATE_TEMPLATE_ID & " ASC"

        Return RecordsetOpenSql(dbs, SqlString, ErrFlag, 0)
    End Function

    ''' <summary>
    ''' Reads the template at the current row of rst without moving it, then queries the frame table
    ''' for that id. Each frame row with an index from 0 to 9 fills the matching Frame slot. For
    ''' example, a row with FrameIndex 3 fills Frame(3) and a row with 12 is ignored. Slots with no
    ''' row keep the values set by Initialize.
    ''' </summary>
    Public Function TemplateRecFromRecordset(ByVal rst As dao.Recordset) As DanceTemplateRecord
        Dim ErrFlag As Boolean
        Dim SqlString As String
        Dim rstFrame As dao.Recordset
        Dim FrameIndex As Integer

        TemplateRecFromRecordset.Initialize()
        TemplateRecFromRecordset.TemplateId = -1
        With TemplateRecFromRecordset
            Try
                .TemplateId = RsGet_Int32OrNegOne(rst, TEMPLATE_TEMPLATE_ID)
                .Title = RsGet_TextOrEmpty(rst, TEMPLATE_TITLE)
                SqlString = "SELECT * FROM " & TABLE_FRAME & " WHERE " & TEMPLATE_TEMPLATE_ID & " = " & .TemplateId
                rstFrame = RecordsetOpenSql(dbs, SqlString, ErrFlag, 0)
                ' Leaves with the id and title already filled but every frame still as
                ' initialized.
                If ErrFlag Then Exit Function
                With rstFrame
                    If .RecordCount > 0 Then
                        .MoveFirst()
                        Do Until .EOF
                            FrameIndex = RsGet_Int32OrNegOne(rstFrame, FRAME_FRAME_INDEX)
                            If FrameIndex >= 0 AndAlso FrameIndex <= 9 Then
                                TemplateRecFromRecordset.Frame(FrameIndex).BgColor = RsGet_ColorOrBlack(rstFrame, FRAME_COLOR)
                                TemplateRecFromRecordset.Frame(FrameIndex).Title = RsGet_TextOrEmpty(rstFrame, FRAME_TITLE)
                                TemplateRecFromRecordset.Frame(FrameIndex).SeqFilterMask = RsGet_Int32OrZero(rstFrame, FRAME_FILTER)
                                TemplateRecFromRecordset.Frame(FrameIndex).SeqList = RsGet_TextOrEmpty(rstFrame, FRAME_SEQLIST)
                            End If
                            .MoveNext()
                        Loop

                    End If
                End With
                RecordsetClose(rstFrame)

            Catch ex As Exception
                ExceptionMessage(ex, "")
                ' Marks the whole record as invalid after any failure partway through.
                .TemplateId = -1
            End Try
        End With
        Return TemplateRecFromRecordset
    End Function

    ''' <summary>
    ''' Removes the template row and then its frame rows; an id with no rows changes nothing.
    ''' </summary>
    Public Sub TemplateDeleteByTemplateId(ByVal TemplateId As Integer)
        Dim SqlString As String

        SqlString = "DELETE FROM " & TABLE_TEMPLATE & " WHERE " & TEMPLATE_TEMPLATE_ID & " = " & TemplateId
        SqlExecute(dbs, SqlString, 0)
        SqlString = "DELETE FROM " & TABLE_FRAME & " WHERE " & TEMPLATE_TEMPLATE_ID & " = " & TemplateId
        SqlExecute(dbs, SqlString, 0)
    End Sub

    Public Sub ShowFileProperties()
        FileProperties(DatabasePathname)
    End Sub

    ''' <summary>
    ''' Inserts or updates a template and then rewrites its frames. An existing row is edited in
    ''' place. A new row gets the caller's id only if it is positive; otherwise the key is generated
    ''' and written back to the ByRef record. For example, a record with id 0 might be stored as 5,
    ''' and its ten frames are then written with TemplateId 5.
    ''' </summary>
    Friend Sub TemplatePutRec(ByRef DanceTemplateRec As DanceTemplateRecord)
        Dim ErrFlag As Boolean
        Dim SqlString As String
        Dim rstTemplate As dao.Recordset
        Dim rstFrame As dao.Recordset
        Dim FrameIndex As Integer

        Try
            SqlString = "SELECT * FROM " & TABLE_TEMPLATE & " WHERE " & TEMPLATE_TEMPLATE_ID & " = " & DanceTemplateRec.TemplateId
            rstTemplate = RecordsetOpenSql(dbs, SqlString, ErrFlag, 0)
            If ErrFlag Then Return

            With rstTemplate
                If .RecordCount > 0 Then
                    .MoveFirst()
                    .Edit()
                Else
                    .AddNew()
                    If DanceTemplateRec.TemplateId > 0 Then
                        RsUpdate_Int32(rstTemplate, TEMPLATE_TEMPLATE_ID, DanceTemplateRec.TemplateId)
                    End If
                End If
                RsUpdate_Text(rstTemplate, TEMPLATE_TITLE, DanceTemplateRec.Title)
                .Update(, False)
                ' Runs after Update so the generated key exists before the frames below use it.
                If DanceTemplateRec.TemplateId <= 0 Then
                    DanceTemplateRec.TemplateId = DbLastAutoIncrementValue(dbs, TABLE_TEMPLATE, TEMPLATE_TEMPLATE_ID)
                End If
            End With
            RecordsetClose(rstTemplate)

            ' Now post the frames
            SqlString = "DELETE FROM " & TABLE_FRAME & " WHERE " & TEMPLATE_TEMPLATE_ID & " = " & DanceTemplateRec.TemplateId
            ' Deleting first means the stored frames always match the array exactly, and no rows
            ' are left over from an earlier save.
            SqlExecute(dbs, SqlString, 0)

            ' A table recordset is opened only for appending rows, one per Frame slot from 0 to 9.
            rstFrame = RecordsetOpenTable(dbs, TABLE_FRAME, ErrFlag, 0)
            If (ErrFlag) Then Return
            For FrameIndex = 0 To 9
                With rstFrame
                    .AddNew()
                    RsUpdate_Int32(rstFrame, FRAME_FRAME_INDEX, FrameIndex)
                    RsUpdate_Int32(rstFrame, FRAME_DANCE_ID, -1)
                    RsUpdate_Int32(rstFrame, TEMPLATE_TEMPLATE_ID, DanceTemplateRec.TemplateId)
                    RsUpdate_Color(rstFrame, FRAME_COLOR, DanceTemplateRec.Frame(FrameIndex).BgColor)
                    RsUpdate_Text(rstFrame, FRAME_TITLE, DanceTemplateRec.Frame(FrameIndex).Title)
                    RsUpdate_Int32(rstFrame, FRAME_FILTER, DanceTemplateRec.Frame(FrameIndex).SeqFilterMask)
                    RsUpdate_Text(rstFrame, FRAME_SEQLIST, DanceTemplateRec.Frame(FrameIndex).SeqList)
                    .Update(, False)
                End With
            Next
            RecordsetClose(rstFrame)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Lists every template as "id:title" in a pick dialog, with the current TemplateName as the
    ''' initial choice. On a pick, TemplateName becomes the text after the first colon, so "7:Waltz"
    ''' gives "Waltz" and a title that itself contains colons stays whole. With no templates, it
    ''' shows a message and SelectedFlag stays False.
    ''' </summary>
    Public Sub TemplateSelect(ByVal FormCaption As String, ByRef TemplateName As String, ByRef SelectedFlag As Boolean)
        SelectedFlag = False
        Try
            Dim rst As dao.Recordset = TemplateGetAllRecords()
            Dim NRec As Integer = rst.RecordCount
            Dim Template As String
            Dim TemplateId As Integer
            Dim c As New Collection
            Dim SelectedItem As String

            If (NRec > 0) Then
                rst.MoveFirst()
                ' Steps exactly RecordCount rows starting from the first.
                For i = 1 To NRec
                    TemplateId = RsGet_Int32OrNegOne(rst, TEMPLATE_TEMPLATE_ID)
                    Template = RsGet_TextOrEmpty(rst, TEMPLATE_TITLE)
                    c.Add(TemplateId & ":" & Template)
                    rst.MoveNext()
                Next
            End If
            ' Closed before the empty check so the recordset is released on both paths.
            RecordsetClose(rst)
            If (NRec <= 0) Then
                MyMsgBoxOk("There are no existing dance templates")
                Exit Sub
            End If
            SelectedItem = TemplateName
            CollectionSelectItem(FormCaption, c, "ID:Template Name", SelectedItem, SelectedFlag, MMB2.FIND_RECORD, 19, 0, "")
            If SelectedFlag Then TemplateName = Mid(SelectedItem, InStr(SelectedItem, ":") + 1)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Matches titles without regard to case by upper-casing both the column and the parameter, so
    ''' "waltz" finds "Waltz". The name is passed as a query parameter, not joined into the SQL
    ''' text. Returns the id of the first matching row, or -1 when none matches or an error occurs.
    ''' </summary>
    Public Function TemplateNameToTemplateId(ByVal TemplateName As String) As Integer
        Dim rstTemplate As dao.Recordset
        Dim qdfTemplate As dao.QueryDef
        Dim SqlString As String
        TemplateNameToTemplateId = -1
        Try
            ' The PARAMETERS clause declares pTitle as text so the value set below is bound to it.
            SqlString = "PARAMETERS [pTitle] Text; SELECT * FROM " & TABLE_TEMPLATE & " WHERE UCASE(" & TEMPLATE_TITLE & ") = [pTitle]"
            qdfTemplate = dbs.CreateQueryDef("", SqlString)
            qdfTemplate.Parameters("pTitle").Value = TemplateName.ToUpper
            rstTemplate = qdfTemplate.OpenRecordset()
            With rstTemplate
                If .RecordCount > 0 Then
                    .MoveFirst()
                    TemplateNameToTemplateId = RsGet_Int32OrNegOne(rstTemplate, TEMPLATE_TEMPLATE_ID)
                End If
            End With
            RecordsetClose(rstTemplate)
            qdfTemplate.Close()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Function


End Class
