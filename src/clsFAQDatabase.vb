Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO

Public Class clsFaqDatabase

    ''' <summary>
    ''' Key passed to EncodeDecode.EncodeString for every Question and Answer that AutoUpdateFromWeb
    ''' writes, so the view form reading these fields must decode with the same key.
    ''' </summary>
    Public Const FAQ_DB_PASSWORD As String = "FaqDbPw"
    ''' <summary>
    ''' Placeholder that AutoGetData turns back into a single quote in downloaded Question and
    ''' Answer text; DOUBLE_QUOTE_REPLACEMENT does the same for double quotes.
    ''' </summary>
    Public Const SINGLE_QUOTE_REPLACEMENT As String = "*sq*"
    Public Const DOUBLE_QUOTE_REPLACEMENT As String = "*dq*"

    ''' <summary>
    ''' Serves two roles: it is the program name stored in the version table, and it is the name of
    ''' the main record table, which AutoUpdateFromWeb queries and deletes from by the same literal
    ''' name.
    ''' </summary>
    Private Const DUMMY_PROGRAM_NAME As String = "FaqDb"

    ''' <summary>
    ''' Reference count of DatabaseOpen calls not yet matched by DatabaseClose; ItemShow and
    ''' AutoUpdateFromWeb refuse to run while it is zero.
    ''' </summary>
    Private OpenCount As Integer = 0
    Private MeDatabasePathname As String = String.Empty
    Private MeFormCaption As String = String.Empty
    ''' <summary>
    ''' The one open connection, shared with each view form that ItemShow creates.
    ''' </summary>
    Private dbs As DAO.Database


    Sub New()
        OpenCount = 0
        MeFormCaption = "FAQ Database"
    End Sub

    ''' <summary>
    ''' Opens the file on the first call only; later calls just raise OpenCount, so each caller must
    ''' pair this with one DatabaseClose and the first caller's pathname wins.
    ''' </summary>
    Public Sub DatabaseOpen(ByVal PassedPathname As String)
        Dim ReturnError As Boolean
        Try

            ' Already open: the passed pathname is ignored and only the count goes up.
            If OpenCount > 0 Then
                OpenCount = OpenCount + 1
                Exit Sub
            End If

            MeDatabasePathname = PassedPathname
            ' A missing file is built by MeCreateDatabase; if it still does not exist afterwards,
            ' the method returns with OpenCount left at zero.
            If NorleniaMisc.ExistFile(MeDatabasePathname) = False Then
                MeCreateDatabase()
                If NorleniaMisc.ExistFile(MeDatabasePathname) = False Then
                    Exit Sub
                End If
            End If

            dbs = MdbDatabaseOpen(MeDatabasePathname, ReturnError)
            If ReturnError = False Then
                ' OpenCount becomes 1 only when the open reports no error, so a failed open leaves
                ' the other public methods refusing to run.
                OpenCount = 1
            End If

            ' A file without a version table is stamped as version 2 before the version check
            ' below, so it is accepted as current.
            If TableExists(dbs, "VersionTable") = False Then
                MdbVersionTableCreate(dbs, 2, DUMMY_PROGRAM_NAME, "FAQ Database")
            End If

            ' Runs on every first open, after the version table is guaranteed to exist.
            MeUpgradeDatabaseToCurrentVersion()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Decrements the reference count and closes the connection only when it reaches zero; the
    ''' count is clamped so it never goes negative.
    ''' </summary>
    Public Sub DatabaseClose()
        Try
            OpenCount = OpenCount - 1
            If OpenCount <= 0 Then
                OpenCount = 0
                MdbDatabaseClose(dbs)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the FAQ viewer on the shared connection; OptionMask bit 1 selects a modeless window
    ''' and bit 2 allows editing, so 3 gives an editable modeless viewer and 0 a read-only modal
    ''' one.
    ''' </summary>
    Public Sub ItemShow(ByVal InitialRecordId As Integer, ByVal OptionMask As Short)

        Try
            If OpenCount <= 0 Then
                MsgBox("FAQ Database is not open")
                Exit Sub
            End If

            Dim f As Form
            ' Only one viewer is kept: if one already exists on this thread it is brought forward
            ' and InitialRecordId and OptionMask are not applied to it.
            For Each f In Application.OpenForms
                If Not f.InvokeRequired Then
                    If f.IsHandleCreated Then
                        If TypeOf f Is frmFaqDatabaseView Then
                            FormSetFocus(f)
                            Exit Sub
                        End If
                    End If
                End If
            Next

            Dim CurForm As New frmFaqDatabaseView
            CurForm.dbs = Me.dbs
            CurForm.AllowEditFlag = (OptionMask And 2) <> 0
            CurForm.InitialRecordId = InitialRecordId
            If (OptionMask And 1) <> 0 Then
                ' Modeless: the form stays open after this method returns and keeps using dbs, so
                ' DatabaseClose should wait until it has closed.
                CurForm.Show()
            Else
                ' Modal: ShowDialog blocks until the user dismisses the form, and Close then
                ' releases it.
                CurForm.ShowDialog()
                CurForm.Close()
            End If
            CurForm = Nothing

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Property FormCaption() As String
        Get
            Return MeFormCaption
        End Get
        Set(ByVal Value As String)
            MeFormCaption = Value
        End Set
    End Property

    Public ReadOnly Property DatabasePathname() As String
        Get
            Return MeDatabasePathname
        End Get
    End Property

    ''' <summary>
    ''' Builds a new file at MeDatabasePathname with a version-2 version table and the three FAQ
    ''' tables, then closes it so DatabaseOpen reopens it through the normal path.
    ''' </summary>
    Private Sub MeCreateDatabase()
        Dim ReturnError As Boolean
        Try
            dbs = MdbDatabaseCreate(MeDatabasePathname, ReturnError, "FAQ Database - Create")
            ' On a failed create, no tables are made and dbs is not closed here; DatabaseOpen then
            ' finds no file and stops.
            If ReturnError = True Then Exit Sub

            MdbVersionTableCreate(dbs, 2, DUMMY_PROGRAM_NAME, "FAQ Database")
            CreateTableFaqDatabase()
            CreateTableFaqSection()
            CreateTableFaqCategory()

            MdbDatabaseClose(dbs)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Main record table, named by DUMMY_PROGRAM_NAME; Question and Answer are memo fields because
    ''' they hold encoded, possibly multi-line text.
    ''' </summary>
    Private Sub CreateTableFaqDatabase()
        Try

            With New clsTableCreator
                .TableOpen(dbs, DUMMY_PROGRAM_NAME, False)
                .AddPrimaryKey("RecordId", TcPrimaryKeyType.LongInteger)
                .AddField("Question", TcDataType.Memo, 0, -1)
                .AddField("Answer", TcDataType.Memo, 0, -1)
                .AddField("CategoryId", TcDataType.Long, 0, -1)
                .AddField("SectionId", TcDataType.Long, 0, -1)
                .AddField("ShortTitle", TcDataType.Text, 1, -1)
                .AddField("ModDateTime", TcDataType.Date, 0, -1)
                .AddField("CreateDateTime", TcDataType.Date, 0, -1)
                .TableClose()
            End With

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


    ''' <summary>
    ''' Section list; the SectionId values are what FaqCategory rows and FAQ records refer to.
    ''' </summary>
    Private Sub CreateTableFaqSection()
        Try

            With New clsTableCreator
                .TableOpen(dbs, "FaqSection", False)
                .AddPrimaryKey("SectionId", TcPrimaryKeyType.LongInteger)
                .AddField("SectionName", TcDataType.Text, 0, -1)
                .AddField("SortOrder", TcDataType.Long, 0, -1)
                .TableClose()
            End With

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Categories belong to a section through SectionId, and FAQ records refer to them by
    ''' CategoryId.
    ''' </summary>
    Private Sub CreateTableFaqCategory()
        Try

            With New clsTableCreator
                .TableOpen(dbs, "FaqCategory", False)
                .AddPrimaryKey("CategoryId", TcPrimaryKeyType.LongInteger)
                .AddField("SectionId", TcDataType.Long, 0, -1)
                .AddField("CategoryName", TcDataType.Text, 0, -1)
                .AddField("SortOrder", TcDataType.Long, 0, -1)
                .TableClose()
            End With

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Synchronises the local tables with the web service: sections and categories are replaced
    ''' wholesale, then records are merged by RecordId (added, replaced when the web copy is newer,
    ''' or deleted when the web slot is empty), and a count of each is shown at the end.
    ''' </summary>
    Public Sub AutoUpdateFromWeb()
        Dim Url As String
        Dim CurLine As String
        Dim Data1 As String
        Dim Data2 As String
        Dim MsgTitle As String

        Dim tws As DAO.Recordset
        Dim TempDateTime As Date
        Dim CurDbModDateTimeStr As String
        Dim i1 As Integer
        Dim SelectSql As String = String.Empty
        Dim CurDbId As Integer
        Dim ReturnFoundCount As Integer

        Dim DataOkayFlag As Boolean
        Dim ReturnError As Boolean
        Dim ReturnEof As Boolean
        Dim FirstFlag As Boolean
        Dim CurShortTitle As String = String.Empty
        Dim CurAnswer As String = String.Empty
        Dim CurQuestion As String = String.Empty
        Dim CurModDateTimeStr As String = String.Empty
        Dim CurCreateDateTimeStr As String = String.Empty
        Dim CurCategoryId As Integer
        Dim CurSectionId As Integer

        Dim DataArr() As String
        Dim SingleRecordString As String
        Dim i2 As Integer
        Dim Count As Integer
        Dim ss1 As Integer
        Dim ss2 As Integer
        Dim i3 As Integer
        Dim i4 As Integer
        Dim i5 As Integer

        Dim cip As clsInProgress
        Dim LastId As Integer
        Dim DataLength As Integer

        Const DEL_STRING As String = "DEL"


        ' These checks return before InProgressFlag is set, so they leave it untouched.
        If OpenCount <= 0 Then
            MsgBox("FAQ Database is not open")
            Exit Sub
        End If


        If GotInternetConnection("Faq.AutoUpdateFromWeb", True) = False Then
            Exit Sub
        End If

        ' Already in progress (avoid calling itself).
        Static InProgressFlag As Boolean = False
        ' Static, so the guard survives across calls; cip.TryDoEvents lets the user interface run
        ' during the update, which could otherwise start a second run that edits the same
        ' recordset.
        If InProgressFlag = True Then Exit Sub
        InProgressFlag = True


        Try
            MsgTitle = "FAQ Database - Auto Update from Web"

            cip = New clsInProgress
            With cip
                .SetCallingForm(Form.ActiveForm)
                .FormCaption = String.Empty
                .IpMessage = "Contacting " & GetHostName("https://www.faqserver.example/") & " ..."
                .CancelButtonVisible = True
                .GaugeVisible = True
                .ParentHourglassCursor = True
                .BeginForm()
            End With

            Url = "https://www.faqserver.example/faqdb/csds_get_sec_and_cat.php"

            Data1 = GetUrlContentsText(Url, ReturnError, 0, 100, "", "")
            If ReturnError = True Then
                ' Exit Try still reaches the code after End Try, which closes cip and clears
                ' InProgressFlag.
                Exit Try
            End If
            cip.EndForm()
            cip = Nothing


            If String.IsNullOrEmpty(Data1) = True Then
                MsgBox("Failed to connect to " & GetHostName("https://www.faqserver.example/"), MsgBoxStyle.Exclamation, MsgTitle)
                Exit Try
            End If

            ' A reply with no INSERT statement ends the whole update, records included, before
            ' anything is cleared.
            If InStr(Data1, "INSERT INTO") <= 0 Then
                Exit Try
            End If


            ' Delete all previous sections and categories because this web file has entries
            ' for all sections and categories.
            FirstFlag = True
            i1 = 1

            ' Each chunk ended by #EOL# is one SQL statement; for "A#EOL#B#EOL#" the first pass
            ' runs A and keeps "B#EOL#", the second runs B, and the third finds no marker and
            ' stops, so a trailing chunk without a marker is never run.
            Do While i1 > 0

                i1 = InStr(Data1, "#EOL#")
                ' A marker at position 1 gives an empty chunk, which is skipped but still removed
                ' below.
                If i1 > 1 Then
                    CurLine = Data1.Substring(0, i1 - 1).Trim()

                    ' Both tables are cleared just once, and only when a first statement has been
                    ' found, so a reply made only of empty chunks leaves the old sections and
                    ' categories in place.
                    If FirstFlag = True Then
                        FirstFlag = False
                        TableClearContents(dbs, "FaqSection")
                        TableClearContents(dbs, "FaqCategory")
                    End If

                    SqlExecute(dbs, CurLine, 0)
                End If

                If i1 > 0 Then
                    If Data1.Length <= 5 Then
                        Data1 = String.Empty
                    Else
                        ' i1 is the 1-based start of the five-character marker, so 0-based index
                        ' i1 + 4 is the first character after it.
                        Data1 = Data1.Substring(i1 + 4)
                    End If
                End If
            Loop

            ' * * * * *
            ' GET FAQ DATABASE RECORDS
            Url = "https://www.faqserver.example/faqdb/csds_get_info.php"

            Data2 = GetUrlContentsText(Url, ReturnError, 0, 100, "", "")
            If ReturnError = True Then
                Exit Try
            End If

            ' First line is the number of records
            Count = ValInt32(Data2)
            ' Sections and categories have already been replaced when a zero or unreadable count
            ' stops the run here, so local records are left untouched.
            If Count <= 0 Then
                Exit Try
            End If

            DataLength = Data2.Length

            ' The index reply is the count, then ";"-separated entries of the form id,value; ss1
            ' is the 1-based position just after the first ";".
            ss1 = InStr(Data2, ";")
            If ss1 <= 0 Then
                ss1 = DataLength
            Else
                ss1 = ss1 + 1
            End If

            ' Indexes run 0 to Count and slot 0 is unused; an id with no entry in the reply keeps
            ' an empty slot, which the merge below treats as deleted on the web.
            ReDim DataArr(Count)
            For i2 = 1 To Count
                DataArr(i2) = String.Empty
            Next i2

            ' Trace for "2;1,X;2,Y;": ss1 starts at 3, the first ";" found is at 6, giving "1,X"
            ' and DataArr(1) = "X"; then ss1 = 7 gives "2,Y" and DataArr(2) = "Y"; ss1 = 11 ends
            ' the loop. An entry not followed by ";" is never read.
            Do While ss1 < DataLength
                ss2 = InStr(ss1, Data2, ";")
                If ss2 <= 0 Then Exit Do

                ' Converts the 1-based positions from InStr to the 0-based Substring start, taking
                ' the ss2 - ss1 characters before the next ";".
                SingleRecordString = Data2.Substring(ss1 - 1, (ss2 - ss1))
                ss1 = ss2 + 1

                i2 = ValInt32(SingleRecordString)

                ss2 = InStr(SingleRecordString, ",")
                If ss2 <= 0 Then Exit Do

                ' ss2 is the 1-based comma position, so this takes everything after the first
                ' comma.
                DataArr(i2) = SingleRecordString.Substring(ss2)
            Loop


            cip = New clsInProgress
            With cip
                .SetCallingForm(Form.ActiveForm)
                .FormCaption = MsgTitle
                .IpMessage = "Auto update from web..."
                .CancelButtonVisible = True
                .ParentHourglassCursor = True
                .GaugeVisible = True
                ' The gauge tracks record ids, 1 to Count, not local rows.
                .GaugeMaxValue = Count
                .BeginForm()
            End With
            i3 = 0
            i4 = 0
            i5 = 0
            LastId = 0

            ' Ascending RecordId order is what lets the walk below insert web-only ids into the
            ' gaps between local ids.
            SelectSql = "SELECT * FROM FaqDb ORDER BY RecordId"
            tws = RecordsetOpenSql(dbs, SelectSql, ReturnEof, 0)
            If ReturnEof = True Then
                Exit Try
            End If

            With tws

                ' An empty table skips the walk, so the closing loop appends every id from 1 to
                ' Count with a non-empty slot.
                If .RecordCount > 0 Then

                    .MoveFirst()

                    ' Step thru existing database records.
                    i1 = 0
                    i2 = .RecordCount
                    Do While (i1 < i2) AndAlso (cip.IsCancelled = False)
                        i1 = i1 + 1
                        cip.TryDoEvents()

                        CurDbId = RsGet_Int32OrNegOne(tws, "RecordId")

                        ' Add any new web records which were inserted before this database record
                        ' NOTE: These web record Ids better be less than any other Ids in the 
                        ' database table or they will not be inserted in order.
                        Do While LastId < CurDbId - 1 AndAlso LastId < Count
                            ' Fills the gap before the current local id; with LastId 0, CurDbId 4
                            ' and Count 10, ids 1, 2 and 3 are fetched and appended if their slots
                            ' are non-empty. The LastId < Count bound keeps the index inside
                            ' DataArr.
                            LastId = LastId + 1
                            If DataArr(LastId).Length > 0 Then

                                AutoGetData(LastId, DataOkayFlag, CurShortTitle, CurQuestion, CurAnswer, CurCategoryId, CurSectionId, CurModDateTimeStr, CurCreateDateTimeStr)

                                ' append new record
                                If DataOkayFlag = True Then
                                    .AddNew()
                                    RsUpdate_Text(tws, "ShortTitle", CurShortTitle)
                                    RsUpdate_Text(tws, "Answer", EncodeDecode.EncodeString(CurAnswer, FAQ_DB_PASSWORD))
                                    RsUpdate_Text(tws, "Question", EncodeDecode.EncodeString(CurQuestion, FAQ_DB_PASSWORD))
                                    ' A leading "0" marks AutoGetData's placeholder for a missing
                                    ' date, so the field is left unwritten.
                                    If CurModDateTimeStr.Substring(0, 1) <> "0" Then
                                        RsUpdate_Date(tws, "ModDateTime", Convert.ToDateTime(CurModDateTimeStr), 0)
                                    End If
                                    If CurCreateDateTimeStr.Substring(0, 1) <> "0" Then
                                        RsUpdate_Date(tws, "CreateDateTime", Convert.ToDateTime(CurCreateDateTimeStr), 0)
                                    End If


                                    RsUpdate_Int32(tws, "SectionId", CurSectionId)
                                    RsUpdate_Int32(tws, "CategoryId", CurCategoryId)
                                    ' The web id becomes the local RecordId, keeping both sides
                                    ' keyed alike.
                                    RsUpdate_Int32(tws, "RecordId", LastId)
                                    .Update(1, False)
                                    i3 = i3 + 1
                                    cip.CounterValue = i3 + i4
                                End If
                            End If

                            cip.GaugeValue = LastId
                        Loop

                        ' The local modification time is formatted the same way as the
                        ' placeholder, and is compared as text with the web value below, so the
                        ' order matches time order only when the web value uses the same
                        ' yyyy-MM-dd HH:mm:ss layout.
                        TempDateTime = RsGet_Date(tws, "ModDateTime")
                        If DateIsValid(TempDateTime) = False Then
                            CurDbModDateTimeStr = "0000-00-00 00:00:00"
                        Else
                            CurDbModDateTimeStr = Format(TempDateTime, "yyyy-MM-dd HH:mm:ss")
                        End If

                        ' A local record past the web's last id has no web version and is left as it is.
                        If CurDbId > Count Then
                        ElseIf (CurDbModDateTimeStr < DataArr(CurDbId)) Then
                            ' An empty web slot can never compare greater than a non-empty local
                            ' string, so records deleted on the web always fall through to the
                            ' Else branch.
                            AutoGetData(CurDbId, DataOkayFlag, CurShortTitle, CurQuestion, CurAnswer, CurCategoryId, CurSectionId, CurModDateTimeStr, CurCreateDateTimeStr)

                            ' Replace this record in database.
                            If DataOkayFlag = True Then
                                ' Edit rather than AddNew: RecordId is kept and only content,
                                ' dates and links are replaced.
                                .Edit()
                                RsUpdate_Text(tws, "ShortTitle", CurShortTitle)
                                RsUpdate_Text(tws, "Answer", EncodeDecode.EncodeString(CurAnswer, FAQ_DB_PASSWORD))
                                RsUpdate_Text(tws, "Question", EncodeDecode.EncodeString(CurQuestion, FAQ_DB_PASSWORD))
                                If CurModDateTimeStr.Substring(0, 1) <> "0" Then
                                    RsUpdate_Date(tws, "ModDateTime", Convert.ToDateTime(CurModDateTimeStr), 0)
                                End If
                                If CurCreateDateTimeStr.Substring(0, 1) <> "0" Then
                                    RsUpdate_Date(tws, "CreateDateTime", Convert.ToDateTime(CurCreateDateTimeStr), 0)
                                End If
                                RsUpdate_Int32(tws, "SectionId", CurSectionId)
                                RsUpdate_Int32(tws, "CategoryId", CurCategoryId)
                                .Update(1, False)

                                i4 = i4 + 1
                                cip.CounterValue = i3 + i4
                            End If
                        Else
                            ' If database version is not older than web version, 
                            ' and web version was deleted, (the web version length usually is 0), 
                            ' mark web version for deletion from database.
                            If DataArr(CurDbId).Length <= 0 Then
                                ' Marked only, not deleted yet, because the recordset is still
                                ' being walked; the deletes run after it is closed.
                                DataArr(CurDbId) = DEL_STRING
                            End If
                        End If

                        ' The next gap fill starts after this id, so local ids already present are
                        ' never fetched as new records.
                        LastId = CurDbId
                        cip.GaugeValue = LastId
                        .MoveNext()
                    Loop
                End If

                ' Process remaining web versions.
                ReturnFoundCount = Count + 1
                ' Appends web ids above the highest local id, or all ids when the table was empty;
                ' cancelling stops here too, and records already written are kept.
                Do While (LastId < ReturnFoundCount - 1) AndAlso (cip.IsCancelled = False)
                    cip.TryDoEvents()
                    LastId = LastId + 1
                    If DataArr(LastId).Length > 0 Then
                        AutoGetData(LastId, DataOkayFlag, CurShortTitle, CurQuestion, CurAnswer, CurCategoryId, CurSectionId, CurModDateTimeStr, CurCreateDateTimeStr)

                        ' append new record
                        If DataOkayFlag = True Then
                            .AddNew()
                            RsUpdate_Text(tws, "ShortTitle", CurShortTitle)
                            RsUpdate_Text(tws, "Answer", EncodeDecode.EncodeString(CurAnswer, FAQ_DB_PASSWORD))
                            RsUpdate_Text(tws, "Question", EncodeDecode.EncodeString(CurQuestion, FAQ_DB_PASSWORD))
                            If CurModDateTimeStr.Substring(0, 1) <> "0" Then
                                RsUpdate_Date(tws, "ModDateTime", Convert.ToDateTime(CurModDateTimeStr), 0)
                            End If
                            If CurCreateDateTimeStr.Substring(0, 1) <> "0" Then
                                RsUpdate_Date(tws, "CreateDateTime", Convert.ToDateTime(CurCreateDateTimeStr), 0)
                            End If
                            RsUpdate_Int32(tws, "SectionId", CurSectionId)
                            RsUpdate_Int32(tws, "CategoryId", CurCategoryId)
                            RsUpdate_Int32(tws, "RecordId", LastId)

                            .Update(1, False)
                            i3 = i3 + 1
                            cip.CounterValue = i3 + i4

                        End If
                    End If
                    cip.GaugeValue = LastId
                Loop
            End With
            ' Closed before the DELETE statements run against the same table.
            DatabaseRout2X.RecordsetClose(tws)

            ' Delete all records marked for deletion.
            For i1 = 1 To Count
                If DataArr(i1) = DEL_STRING Then
                    i5 = i5 + 1
                    SelectSql = "DELETE FROM FaqDb WHERE RecordId = " & i1
                    SqlExecute(dbs, SelectSql, 0)
                End If
            Next i1
            ' Releases the index array now that the merge is done.
            ReDim DataArr(0)

            ' All views need repopulating because some database records
            ' may have been modified, added or deleted.
            If (i3 <> 0) OrElse (i4 <> 0) OrElse (i5 <> 0) Then
                RepopulateAllOpenViews()
            End If


            ' The run is done; cip is set to Nothing so the EndForm after End Try does not run a
            ' second time.
            cip.EndForm()
            cip = Nothing


            ' Not a great idea to use this registry value because the user 
            ' might just click on the App and could then forget to 
            ' update form/report.
            RegistryX.RegistryWriteString(RegUpgradedDate(FilenameFromPathname(DatabasePathname)), VB.Format(Now, "yyyy-MM-dd"))

            ' i3, i4 and i5 count added, replaced and deleted rows; a cancelled run reports only
            ' what was done before cancelling.
            CurLine = i3 & " added" & ControlChars.CrLf &
               i4 & " replaced" & ControlChars.CrLf &
               i5 & " deleted"
            MyMsgBox2NoReturn(CurLine, MsgBoxStyle.OkOnly, MsgTitle, MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' A run that stopped early still closes its progress window.
        If cip IsNot Nothing Then cip.EndForm()

        ' Cleared on every path that got past the guard, including exceptions, so a later call can
        ' run again.
        InProgressFlag = False
    End Sub

    ''' <summary>
    ''' Fetches one record by id and parses its tagged reply into the ByRef outputs; DataOkayFlag
    ''' becomes True only when an #END# line is reached, and otherwise the defaults set below are
    ''' left in place.
    ''' </summary>
    Private Shared Sub AutoGetData(ByVal RecordId As Integer,
                                   ByRef DataOkayFlag As Boolean,
                                   ByRef ShortTitle As String,
                                   ByRef Question As String,
                                   ByRef Answer As String,
                                   ByRef CategoryId As Integer,
                                   ByRef SectionId As Integer,
                                   ByRef ModDateTimeStr As String,
                                   ByRef CreateDateTimeStr As String)

        Dim CurLine As String
        Dim ReturnData As String
        Dim ReturnError As Boolean
        Dim FinishedFlag As Boolean
        Dim RemoveCurLineFlag As Boolean
        Dim LineLength As Integer
        Dim sb As New System.Text.StringBuilder
        Dim Url As String
        Dim TestMailLines() As String
        Dim TestMailCnt As Integer
        Dim cnt As Integer

        DataOkayFlag = False
        ShortTitle = String.Empty
        Question = String.Empty
        Answer = String.Empty
        CategoryId = -1
        SectionId = -1
        ' The placeholder begins with "0", which callers test to skip writing a date the reply did
        ' not supply.
        ModDateTimeStr = "0000-00-00 00:00:00"
        CreateDateTimeStr = "0000-00-00 00:00:00"

        Try

            Url = "https://www.faqserver.example/faqdb/csds_update_item.php?RecordId=" & RecordId
            ReturnData = GetUrlContentsText(Url, ReturnError, 0, 100, "", "")
            If ReturnError = True Then
                Exit Sub
            End If

            ReplaceSubstring(ReturnData, "<CRLF>", vbCrLf, 2)

            If ReturnData.Length > 3 Then
                ' Any reply not starting with === is treated as an error text: it is shown to the
                ' user unless it contains the temporary-connection notice, and the record is left
                ' unread.
                If ReturnData.Substring(0, 3) <> "===" Then
                    If InStr(1, ReturnData, "We are temporarily unable to connect", CompareMethod.Text) <= 0 Then
                        MyMsgBox2NoReturn(BreakUpOutputLine(ReturnData, 0, 0, 80, 1), MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                    End If
                    Exit Sub
                End If

                ' The three-character === prefix is dropped before splitting into lines;
                ' TestMailCnt is the index of the last line.
                TestMailLines = Split(ReturnData.Substring(3), vbCrLf)
                TestMailCnt = TestMailLines.Length - 1

                cnt = -1
                Do Until (cnt >= TestMailCnt) OrElse (FinishedFlag = True)
                    cnt = cnt + 1
                    CurLine = TestMailLines(cnt).TrimEnd
                    FinishedFlag = False
                    RemoveCurLineFlag = False
                    LineLength = CurLine.Length

                    If LineLength > 0 Then
                        If LineLength >= 5 Then
                            ' #END# is checked before the three-character tags, so it ends parsing
                            ' even though it also starts with #.
                            If CurLine.Substring(0, 5).Equals("#END#") Then
                                FinishedFlag = True
                                RemoveCurLineFlag = True
                            End If
                        End If

                        If FinishedFlag = False Then

                            If LineLength >= 3 Then
                                ' Tags take their value after the colon through AutoGetArg. #Q1
                                ' and #A1 clear the body buffer, and #Q2 and #A2 copy it out, so a
                                ' question or answer is set only when its closing tag appears.
                                Select Case CurLine.Substring(0, 3)
                                    Case "#BE"
                                        RemoveCurLineFlag = True
                                    Case "#CA" ' category
                                        RemoveCurLineFlag = True
                                        CategoryId = ValInt32(AutoGetArg(CurLine))
                                    Case "#SE" ' section
                                        RemoveCurLineFlag = True
                                        SectionId = ValInt32(AutoGetArg(CurLine))
                                    Case "#RE" ' record id
                                        RemoveCurLineFlag = True
                                        ' A mismatched id only shows a message; parsing continues
                                        ' and the data is still used for RecordId.
                                        If ValInt32(AutoGetArg(CurLine)) <> RecordId Then
                                            MsgBox("Incorrect RecordId")
                                        End If
                                    Case "#SH" ' short title
                                        RemoveCurLineFlag = True
                                        ShortTitle = AutoGetArg(CurLine)
                                    Case "#MO" ' mod date/time
                                        RemoveCurLineFlag = True
                                        ModDateTimeStr = AutoGetArg(CurLine)
                                    Case "#CR" ' create date/time
                                        RemoveCurLineFlag = True
                                        CreateDateTimeStr = AutoGetArg(CurLine)
                                    Case "#Q1" ' q begin
                                        RemoveCurLineFlag = True
                                        sb.Length = 0
                                    Case "#Q2" ' q end
                                        RemoveCurLineFlag = True
                                        Question = sb.ToString()
                                    Case "#A1" ' a begin
                                        RemoveCurLineFlag = True
                                        sb.Length = 0
                                    Case "#A2" ' a end
                                        RemoveCurLineFlag = True
                                        Answer = sb.ToString()
                                    Case Else
                                        ' Unknown tags are dropped rather than becoming body text.
                                        ' Lines shorter than three characters never reach this
                                        ' check and are kept as text.
                                        If CurLine(0) = "#"c Then
                                            RemoveCurLineFlag = True
                                        End If
                                End Select
                            ElseIf LineLength > 2 Then
                                If CurLine(0) = "#"c Then
                                    RemoveCurLineFlag = True
                                End If
                            End If
                        End If
                    End If

                    ' Untagged lines join the current body with a line break between them; text
                    ' between #Q2 and #A1 is discarded when #A1 clears the buffer.
                    If RemoveCurLineFlag = False Then
                        If sb.Length > 0 Then
                            sb.AppendLine()
                        End If
                        sb.Append(CurLine)
                    End If

                    If FinishedFlag = True Then
                        DataOkayFlag = True

                        ' Quote placeholders are restored only in Question and Answer, not in
                        ' ShortTitle, and only for a reply that reached #END#.
                        Answer = Answer.Replace(SINGLE_QUOTE_REPLACEMENT, "'").Replace(DOUBLE_QUOTE_REPLACEMENT, """")
                        Question = Question.Replace(SINGLE_QUOTE_REPLACEMENT, "'").Replace(DOUBLE_QUOTE_REPLACEMENT, """")

                        Exit Do
                    End If
                Loop
            End If


        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the text after the first colon, trimmed, minus one trailing #; for example "#SH:
    ''' Title #" gives "Title", "#CA:#" gives an empty string, and a line with no colon gives an
    ''' empty string.
    ''' </summary>
    Private Shared Function AutoGetArg(ByVal CurLine As String) As String
        Dim Result As String = String.Empty
        Dim i1 As Integer
        Try
            i1 = InStr(CurLine, ":")
            If i1 > 0 Then
                Result = CurLine.Substring(i1).Trim()

                If Result.Length > 0 Then
                    If Result.Substring(Result.Length - 1) = "#" Then
                        If Result.Length <= 1 Then
                            Result = String.Empty
                        Else
                            Result = Result.Substring(0, Result.Length - 1).Trim()
                        End If
                    End If
                End If

            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        AutoGetArg = Result
    End Function

    ''' <summary>
    ''' Checks the version stored in the file; LastVersion keeps the value read so that any change
    ''' made in the Select below can be reported.
    ''' </summary>
    Private Sub MeUpgradeDatabaseToCurrentVersion()
        Try
            Dim CurrentVersion As Integer = MdbVersionTableGetVersion(dbs)
            Dim LastVersion As Integer = CurrentVersion

            Select Case CurrentVersion
                Case 2
                    ' most current version
                Case Else
            End Select

            If LastVersion <> CurrentVersion Then
                DatabaseUpdatedMsgBox("FAQ", LastVersion, CurrentVersion)
            End If

            ' Any version other than 2 is reported through DatabaseIncorrectVersionMessage, but
            ' the database stays open.
            If CurrentVersion <> 2 Then
                DatabaseIncorrectVersionMessage(MeDatabasePathname, "FAQ Database", CurrentVersion, 4, 0)
            End If


        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Tells each viewer owned by this thread with a live window to reload after AutoUpdateFromWeb
    ''' has changed rows.
    ''' </summary>
    Private Sub RepopulateAllOpenViews()
        Try

            Dim f As Form
            For Each f In Application.OpenForms
                ' InvokeRequired being False means the form belongs to this thread, so calling it
                ' directly is permitted.
                If Not f.InvokeRequired Then
                    If f.IsHandleCreated Then
                        If TypeOf f Is frmFaqDatabaseView Then
                            Dim cur As frmFaqDatabaseView = TryCast(f, frmFaqDatabaseView)
                            If cur IsNot Nothing Then
                                cur.UpdateAfterAutoUpdate()
                                cur = Nothing
                            End If
                        End If
                    End If
                End If
            Next

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


End Class
