#Region "Imports"
Imports dao
#End Region

Public Class clsHelpDatabase

#Region "Const / Enum"
    ''' <summary>
    ''' The server sends quotes in blobs as these placeholders. AutoGetWebDataForUniqueId turns them
    ''' back into quote characters.
    ''' </summary>
    Public Const SINGLE_QUOTE_REPLACEMENT As String = "*sq*"
    Public Const DOUBLE_QUOTE_REPLACEMENT As String = "*dq*"

    Private Const PREFIX_CMD_HELP As String = "cmdHelp"

    ''' <summary>
    ''' This name is both the table name and the program name in the version table. The SQL in this
    ''' class writes "HelpDb" literally, so the two must stay equal.
    ''' </summary>
    Private Const DUMMY_PROGRAM_NAME As String = "HelpDb"
#End Region

#Region "Member Variables"
    Private MeAllowEditsFlag As Boolean = False
    Private OpenCount As Integer = 0

    Private MeProgramId As Integer = -1
    Private MeDatabasePathname As String = String.Empty
    Private MeFormCaption As String = String.Empty

    Private dbs As Database
#End Region

#Region "Constructor"
    Sub New()
        MeAllowEditsFlag = False
        OpenCount = 0
        MeFormCaption = "Help Database"
    End Sub
#End Region

#Region "Open / Close"
    Public Sub DatabaseOpen(ByVal PassedProgramId As Integer, ByVal PassedDatabasePathname As String, ByVal OptionMask As Short)

        'OptionMask
        '2^0 (1)  Auto Create database if not existing

        Dim ErrFlag As Boolean

        Try

            MeProgramId = PassedProgramId
            ' Reference count: only the first open sets the path, opens the file and upgrades.
            ' Later calls still replace MeProgramId, which HelpDbProgramId returns.
            If OpenCount > 0 Then
                OpenCount += 1
                Return
            End If
            MeDatabasePathname = PassedDatabasePathname

            If ((OptionMask And 1) <> 0) Then
                If Not ExistFile(MeDatabasePathname) Then
                    MeCreateDatabase()
                    ' If creation failed, the method returns with OpenCount still 0.
                    If Not ExistFile(MeDatabasePathname) Then
                        Return
                    End If
                End If
            Else
                If FileNotFound("", MeDatabasePathname, "Help Database", 1) Then
                    Return
                End If
            End If

            dbs = MdbDatabaseOpen(MeDatabasePathname, ErrFlag)
            If ErrFlag Then
                Return
            End If

            ' The count is set before the upgrade, so an upgrade failure still leaves the database
            ' open.
            OpenCount = 1

            MeUpgradeDatabaseToCurrentVersion()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub
    Public Sub DatabaseClose()

        Try

            ' The count is clamped at zero so extra closes cannot go negative. The file is closed
            ' only when the last holder closes it.
            OpenCount -= 1
            If OpenCount <= 0 Then
                OpenCount = 0
                MdbDatabaseClose(dbs)
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub
#End Region

#Region "Show"
    Public Sub ShowUniqueId(ByVal UniqueId As Integer, Optional ByVal OptionMask As Short = 0)

        Dim FoundFlag As Boolean
        Dim msg As String
        Dim Result As MsgBoxResult

        Try

            If OpenCount <= 0 Then
                MsgBox("Help Database is not open")
                Return
            End If

            ' Ids of zero or less skip the lookup and open a view directly without an update.
            If UniqueId <= 0 Then
                FoundFlag = True
            Else
                FoundFlag = DbTableRecordExists(dbs, DUMMY_PROGRAM_NAME, "UniqueId", UniqueId)
            End If

            If FoundFlag Then
                MeOpenNewViewByUniqueId(UniqueId, False, OptionMask)
                Return
            End If

            msg = "Unique ID " & CStr(UniqueId) & " not found." & vbCrLf & vbCrLf & "Update help database from web?"
            ' DefaultButton2 makes Cancel the default, so pressing Enter starts no download.
            Result = MyMsgBox2(msg, MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2, "Help Database", MMB2.NONE, 0, 0, 0, "", "", "")
            If Result = MsgBoxResult.Ok Then
                MeOpenNewViewByUniqueId(UniqueId, True, OptionMask)
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub
    Private Sub MeOpenNewViewByUniqueId(ByVal UniqueId As Integer, ByVal AutoUpdateFlag As Boolean, ByVal OptionMask As Short)

        'OptionMask
        '2^0 (1)  Show as modal dialog

        Dim ModalFlag As Boolean

        Try

            ModalFlag = Not ((OptionMask And 1) = 0)

            Dim VF As New frmHelpDatabaseView
            ' The view shares this class's open Database object.
            VF.dbs = dbs
            VF.DoAutoUpdateFlag = AutoUpdateFlag
            VF.AllowEditFlag = MeAllowEditsFlag
            VF.InitialUniqueId = UniqueId

            If Not ModalFlag Then
                Try
                    VF.Show()
                Catch ex1 As Exception
                    ' If a modeless Show throws, the view is shown modally instead.
                    ModalFlag = True
                End Try
            End If

            If ModalFlag Then
                Try
                    VF.ShowDialog()
                    VF.Close()
                Catch ex2 As Exception
                End Try
            End If

            VF = Nothing

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub
#End Region

#Region "Create"
    Private Sub MeCreateDatabase()

        Dim ErrFlag As Boolean

        Try

            dbs = MdbDatabaseCreate(MeDatabasePathname, ErrFlag, "Help Database - Create")
            If ErrFlag Then
                Return
            End If

            ' This version number must equal CurrentVersion in MeUpgradeDatabaseToCurrentVersion.
            ' The table created below already has every field the upgrade steps add.
            MdbVersionTableCreate(dbs, 4, DUMMY_PROGRAM_NAME, "Help Database")

            MeCreateTableHelpData()

            ' It is closed so DatabaseOpen can open a new or an existing file the same way.
            MdbDatabaseClose(dbs)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub
    Private Sub MeCreateTableHelpData()

        Try

            Dim tc As clsTableCreator
            tc = New clsTableCreator

            tc.TableOpen(dbs, DUMMY_PROGRAM_NAME, False)

            ' UniqueId is unique, which the sorted merge in AutoUpdateFromWeb relies on.
            tc.AddPrimaryKey("UniqueId", 1)
            tc.AddField("Title", TcDataType.Text, 1, -1)
            tc.AddField("DataBlob", TcDataType.Memo, 1, -1)
            tc.AddField("DataType", TcDataType.Long, 0, -1)
            tc.AddField("ModDateTime", TcDataType.Date, 0, -1)
            tc.AddField("ImageWidth", TcDataType.Long, 0, -1)
            tc.AddField("ImageHeight", TcDataType.Long, 0, -1)
            tc.AddField("DoneFlag", TcDataType.Boolean, 0, -1)
            tc.AddField("ProgramId", TcDataType.Long, 0, -1)
            tc.AddField("DirtyFlag", TcDataType.Boolean, 0, -1)

            tc.TableClose()
            tc = Nothing

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub
#End Region

#Region "Public Properties"
    Public Property AllowEdits() As Boolean
        Get
            Return MeAllowEditsFlag
        End Get
        Set(ByVal Value As Boolean)
            MeAllowEditsFlag = Value
        End Set
    End Property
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
#End Region

#Region "Upgrade Database to Current Version"
    Private Sub MeUpgradeDatabaseToCurrentVersion()

        Const CurrentVersion As Integer = 4  ' as of 2014.0119 csds_Help
        Dim tVersion As Integer
        Dim SaveVersion As Integer

        Try

            ' The steps below run in sequence, so a version 1 file reaches 4 in one open. The
            ' version is saved after each step, so a failure leaves the last completed version.
            ' New steps go after the last one, with CurrentVersion and the create version raised
            ' together.
            tVersion = MdbVersionTableGetVersion(dbs)
            SaveVersion = tVersion

            ' Upgrade from version 1 to version 2
            If tVersion = 1 Then
                tVersion += 1
                TableFieldNew(dbs, DUMMY_PROGRAM_NAME, "ProgramId", dao.DataTypeEnum.dbLong, 0, -1)
                MdbVersionTablePutVersion(dbs, tVersion)
            End If

            ' Upgrade from version 2 to version 3
            If tVersion = 2 Then
                tVersion += 1
                TableFieldNew(dbs, DUMMY_PROGRAM_NAME, "DirtyFlag", dao.DataTypeEnum.dbBoolean, 0, -1)
                MdbVersionTablePutVersion(dbs, tVersion)
            End If

            ' Upgrade from version 3 to version 4
            If tVersion = 3 Then
                tVersion += 1
                TableFieldNew(dbs, DUMMY_PROGRAM_NAME, "DoneFlag", dao.DataTypeEnum.dbBoolean, 0, -1)
                MdbVersionTablePutVersion(dbs, tVersion)
            End If

            ' -- End of upgrade commands --
            If SaveVersion <> tVersion Then
                DatabaseUpdatedMsgBox("Help", SaveVersion, tVersion)
            End If
            ' This also fires for a file newer than this code, which no step changes.
            If tVersion <> CurrentVersion Then
                DatabaseIncorrectVersionMessage(MeDatabasePathname, "Help Database", tVersion, CurrentVersion, 0)
            End If


        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub
#End Region


#Region "Get Database ProgramId (used by clsViewFormat class)"
    Public ReadOnly Property HelpDbProgramId() As Integer
        Get
            Return MeProgramId
        End Get
    End Property
#End Region

#Region "Auto Update from Web"
    ''' <summary>
    ''' Thread entry point for clsHelpDatabase class
    ''' </summary>
    ''' <param name="CallingForm">The Form that called this class</param>
    Public Sub AutoUpdateFromWeb(ByRef CallingForm As Form)

        Dim P2 As Integer
        Dim i1 As Integer
        Dim ii1 As Integer
        Dim msg As String
        Dim iNumInfo As Integer
        Dim UrlInfoStr As String
        Dim SlashArray() As String
        Dim iAdded As Integer
        Dim iReplaced As Integer
        Dim iDeleted As Integer
        Dim ProgramId As Integer
        Dim UniqueId As Integer
        Dim DataType As Integer
        Dim ImageWidth As Integer
        Dim ImageHeight As Integer
        Dim ModDateTimeStr As String = String.Empty
        Dim DataBlob As String = String.Empty
        Dim HelpTitle As String = String.Empty

        Dim DoneFlag As Boolean
        Dim DataOkayFlag As Boolean

        Dim sql1 As String
        Dim rst As Recordset
        Dim ipp As clsInProgress

        Dim rc As Integer   ' record count
        Dim s1 As String    ' string
        Dim TimeoutFlag As Boolean
        Dim NoChangeFlag As Boolean

        ' This check and the internet check run before the guard flag is set, so returning here
        ' leaves the flag untouched.
        If OpenCount <= 0 Then
            MyMsgBox2OwnerNoReturn(CallingForm, "Help Database is not open", MsgBoxStyle.OkOnly, "", MMB2.NONE, 0, 0, 0, "", "", "")
            Return
        End If


        If Not GotInternetConnection("Help.AutoUpdateFromWeb", True) Then
            Return
        End If


        ' *** - Check if another thread is running this routine
        Static AutoUpdateFromWebThreadIsRunningFlag As Boolean = False
        ' A Static local in an instance method belongs to each instance, so this guard only blocks
        ' overlapping runs on the same object. Once the flag is set, every exit must pass Err_Trap
        ' to clear it.
        If Not AutoUpdateFromWebThreadIsRunningFlag Then
            AutoUpdateFromWebThreadIsRunningFlag = True
        Else
            Exit Sub
        End If

        ipp = New clsInProgress

        Try

            With ipp

                .SetCallingForm(CallingForm)
                .FormCaption = "Help Database"
                .IpMessage = "Contacting " & GetHostName("https://www.helpdata.example/") & " ..."
                .CancelButtonVisible = True
                .GaugeVisible = True
                .ParentHourglassCursor = True

                .BeginForm()
                .TryDoEvents()

            End With


            ' get list of most current uniqueIds
            Dim url_info As String
            url_info = "https://www.helpdata.example/helpdb/csds_get_info.php"
            Dim sInput As String
            ' sInput is of form:  Total_Num_Info;: data_pairs :

            ' Return TimeoutFlag = True if Timeout occurs while opening internet file
            sInput = GetUrlContentsText(url_info, TimeoutFlag, 0, 100, "", "")
            If TimeoutFlag Then GoTo Err_Trap
            iNumInfo = ValInt32(sInput)

            ' A count of zero or less aborts before the database is touched.
            If iNumInfo <= 0 Then GoTo Err_Trap

            Dim iLen As Integer
            Dim P1 As Integer   ' position in sInput
            Dim ProgramIdKey As Integer
            Dim UniqueIdKey As Integer
            Dim DoneFlag2 As Integer

            iLen = sInput.Length

            P1 = InStr(sInput, ";")
            If P1 <= 0 Then
                P1 = iLen
            Else
                P1 = P1 + 1
            End If
            ' The array has iNumInfo + 1 slots, so server ids 1..iNumInfo index it directly. A
            ' server id above the total count is skipped by the range check below.
            Dim ModDateTimes(iNumInfo) As String

            For i1 = 1 To iNumInfo
                ' Entries start empty rather than Nothing so the .Length checks below are valid.
                ' An empty entry means the item is not wanted for this program.
                ModDateTimes(i1) = String.Empty
            Next i1

            ' Each record has the form "ProgramId,UniqueId,field,ModDateTime,DoneFlag;" and must
            ' end with ";". Parsing stops at the first record with no closing ";" or fewer than
            ' five fields. Every local id whose entry is still empty is deleted later, so a reply
            ' with a count but no readable records deletes every local item up to that count.
            Do While P1 < iLen
                P2 = InStr(P1, sInput, ";")
                If P2 <= 0 Then
                    Exit Do
                End If
                ' InStr positions are 1-based, so P1 - 1 is the 0-based start. For "3;a,b,c,d,e;"
                ' P1 is 3 and P2 is 12, so the 9 characters "a,b,c,d,e" are read from index 2.
                UrlInfoStr = sInput.Substring(P1 - 1, P2 - P1)
                P1 = P2 + 1
                SlashArray = Split(UrlInfoStr, ",")
                If SlashArray.Length < 5 Then Exit Do
                ProgramIdKey = ValInt32(SlashArray(0))
                UniqueIdKey = ValInt32(SlashArray(1))
                If (UniqueIdKey < 0) OrElse (UniqueIdKey > iNumInfo) Then Continue Do
                ' An entry is kept if it belongs to this program or its DoneFlag is 1. A later
                ' duplicate id overwrites an earlier one.
                If ProgramIdKey = MeProgramId Then
                    ModDateTimes(UniqueIdKey) = SlashArray(3)
                End If

                DoneFlag2 = ValInt32(SlashArray(4))
                If DoneFlag2 = 1 Then
                    ModDateTimes(UniqueIdKey) = SlashArray(3)
                End If

            Loop

            With ipp
                ' *** - Show processing form
                .IpMessage = "Auto update from web..."
                .GaugeMaxValue = iNumInfo
                .GaugeValue = 0
            End With
            DoEvents()

            iAdded = 0
            iReplaced = 0
            iDeleted = 0
            ii1 = 0
            UniqueId = 0
            ' The merge below depends on this ascending order. ii1 tracks the last id handled: ids
            ' between ii1 and the current record's UniqueId are missing locally and get added, and
            ' ids after the last local record are added by the tail loop.
            sql1 = "SELECT * FROM HelpDb ORDER BY UniqueId"
            rst = RecordsetOpenSql(dbs, sql1, NoChangeFlag, 0)
            If NoChangeFlag Then GoTo Err_Trap
            With rst
                If .RecordCount > 0 Then
                    .MoveFirst()
                    i1 = 0
                    ' The count is taken before any AddNew, so records added during the walk are
                    ' not counted by i1 and rc.
                    rc = .RecordCount
                    While (i1 < rc) And (Not ipp.IsCancelled)
                        i1 += 1 ' Loop finishes when i1 > rc
                        ipp.TryDoEvents()

                        ' *** - Get UniqueId
                        UniqueId = RsGet_Int32OrNegOne(rst, "UniqueId")

                        ' process multiple skipped items
                        While (ii1 < (UniqueId - 1)) And (ii1 < iNumInfo)
                            ' Ids skipped between two local records exist only on the server. They
                            ' are fetched and added here, before the current record is compared.
                            ii1 += 1
                            If ModDateTimes(ii1).Length > 0 Then
                                ' *** - Get web data
                                AutoGetWebDataForUniqueId(ii1, ProgramId, DataType, ImageWidth, ImageHeight, DoneFlag, DataOkayFlag, HelpTitle, DataBlob, ModDateTimeStr)
                                If UserIsAdmin() Then
                                Else
                                    ' Only in this branch do non-admin users also need a non-empty
                                    ' title and blob before an item is added.
                                    DataOkayFlag = DataOkayFlag And (HelpTitle.Length > 0) And (DataBlob.Length > 0)
                                End If
                                If DataOkayFlag Then
                                    .AddNew()
                                    MePutFieldsToRecordSet(1, rst, DataType, ProgramId, ii1, ImageWidth, ImageHeight, DoneFlag, HelpTitle, ModDateTimeStr, DataBlob)
                                    If .EditMode <> dao.EditModeEnum.dbEditNone Then
                                        ' MePutFieldsToRecordSet never writes UniqueId, so every
                                        ' AddNew caller has to set it before Update.
                                        RsUpdate_Int32(rst, "UniqueId", ii1)
                                        .Update(dao.UpdateTypeEnum.dbUpdateRegular, False)

                                        iAdded += 1
                                        ipp.CounterValue = iAdded + iReplaced
                                    End If
                                End If
                            End If
                            ipp.GaugeValue = ii1

                        End While

                        Dim ipStr As String
                        Dim spDate As DateTime
                        '  *** - Get ModDateTime of current CurUniqueId
                        spDate = RsGet_Date(rst, "ModDateTime")
                        If Not DateIsValid(spDate) Then
                            ' An invalid local date becomes all zeros, which sorts below any real
                            ' server date, so the item is refreshed.
                            ipStr = "0000-00-00 00:00:00"
                        Else
                            ipStr = Format(spDate, "yyyy-MM-dd HH:mm:ss")
                        End If
                        ' Records whose id is outside 1..iNumInfo are only reported. They are
                        ' never replaced or deleted.
                        If (UniqueId < 1) Or (UniqueId > iNumInfo) Then
                            ' This error can occur if dates are not set correctly
                            ' because GetCurrentIpListFromWeb() returned negative dates.
                            s1 = "Bad CurUniqueId = " & UniqueId & vbCrLf & "PC database contains items not on web"
                            MyMsgBox2OwnerNoReturn(CallingForm, s1, MsgBoxStyle.OkOnly, "", MMB2.NONE, 0, 0, 0, "", "", "")
                        ElseIf ipStr < ModDateTimes(UniqueId) Then

                            ' *** - Update web data
                            AutoGetWebDataForUniqueId(UniqueId, ProgramId, DataType, ImageWidth, ImageHeight, DoneFlag, DataOkayFlag, HelpTitle, DataBlob, ModDateTimeStr)
                            If DataOkayFlag Then
                                .Edit()
                                MePutFieldsToRecordSet(2, rst, DataType, ProgramId, UniqueId, ImageWidth, ImageHeight, DoneFlag, HelpTitle, ModDateTimeStr, DataBlob)
                                If .EditMode <> dao.EditModeEnum.dbEditNone Then
                                    .Update(dao.UpdateTypeEnum.dbUpdateRegular, False)
                                    iReplaced += 1
                                    ipp.CounterValue = iAdded + iReplaced
                                End If
                            End If

                        ElseIf ModDateTimes(UniqueId).Length <= 0 Then
                            'marked for delete
                            ModDateTimes(UniqueId) = "DEL"
                        End If

                        ' Moving ii1 to this record makes the next gap loop start just after it.
                        ii1 = UniqueId
                        ipp.GaugeValue = ii1
                        ipp.TryDoEvents()

                        .MoveNext()
                    End While  ' (i1 < rc)
                End If

                ' Loop through all *new* uniqueids on the web up to iNumInfo
                While (ii1 < iNumInfo) And (Not ipp.IsCancelled)
                    ii1 += 1
                    If ModDateTimes(ii1).Length > 0 Then

                        ' *** - Get web data
                        AutoGetWebDataForUniqueId(ii1, ProgramId, DataType, ImageWidth, ImageHeight, DoneFlag, DataOkayFlag, HelpTitle, DataBlob, ModDateTimeStr)
                        If DataOkayFlag Then
                            .AddNew()
                            MePutFieldsToRecordSet(3, rst, DataType, ProgramId, ii1, ImageWidth, ImageHeight, DoneFlag, HelpTitle, ModDateTimeStr, DataBlob)
                            If .EditMode <> dao.EditModeEnum.dbEditNone Then
                                RsUpdate_Int32(rst, "UniqueId", ii1)
                                .Update(dao.UpdateTypeEnum.dbUpdateRegular, False)
                                iAdded += 1
                                ipp.CounterValue = iAdded + iReplaced
                            End If
                        End If
                    End If
                    ipp.GaugeValue = ii1
                    ipp.TryDoEvents()

                End While  ' (ii1 < iNumInfo)

            End With  ' End of "With rst"

            ' close recordset after "loop loop" before dropping down into "delete loop"
            RecordsetClose(rst)
            rst = Nothing

            ' Now loop through marked-for delete records
            For i1 = 1 To iNumInfo
                ' Deletes run only after the recordset is closed, so the walk never sees rows
                ' vanish. Marks collected before a cancel are still applied.
                If (ModDateTimes(i1) = "DEL") Then
                    iDeleted += 1
                    sql1 = "DELETE FROM HelpDb WHERE UniqueId = " & i1
                    SqlExecute(dbs, sql1, 0)
                End If
            Next

            'clear memory
            ReDim ModDateTimes(0)

            ' *** - Repopulate views if help db updated
            If (iAdded <> 0) Or (iReplaced <> 0) Or (iDeleted <> 0) Then
                RepopulateAllOpenViews()
            End If

            ' The upgrade date is stored only when the run was not cancelled.
            If Not ipp.IsCancelled Then
                ' *** - Write upgrade registry date
                RegistryWriteString(RegUpgradedDate("HELPDB.MDB"), Format(Now, "yyyy-MM-dd"))
            End If

            ipp.EndForm()
            ipp = Nothing
            ' *** - Show end message
            Dim SaveErrorMsg() As String
            ReDim SaveErrorMsg(5)
            SaveErrorMsg(0) = CStr(iAdded)
            SaveErrorMsg(1) = " added" & vbCrLf
            SaveErrorMsg(2) = CStr(iReplaced)
            SaveErrorMsg(3) = " replaced" & vbCrLf
            SaveErrorMsg(4) = CStr(iDeleted)
            SaveErrorMsg(5) = " deleted"
            msg = String.Concat(SaveErrorMsg)
            MyMsgBox2OwnerNoReturn(CallingForm, msg, MsgBoxStyle.OkOnly, "Help Database - Auto Update from Web", MMB2.NONE, 0, 0, 0, "", "", "")

        Catch ex As Exception
            ExceptionMessage(ex, "")
            If rst IsNot Nothing Then
                RecordsetClose(rst)
                rst = Nothing
            End If
        End Try

' Normal completion, the Catch and every GoTo all end here, so the progress form is closed and the
' guard is cleared on every path after the flag was set.
Err_Trap:
        If ipp IsNot Nothing Then
            ipp.EndForm()
            ipp = Nothing
        End If
        ' *** - Make sure we reset the running flag
        AutoUpdateFromWebThreadIsRunningFlag = False
    End Sub
    Private Shared Sub AutoGetWebDataForUniqueId(ByVal UniqueId As Integer, _
                                              ByRef ProgramId As Integer, _
                                              ByRef DataType As Integer, _
                                              ByRef ImageWidth As Integer, _
                    ByRef ImageHeight As Integer, _
                    ByRef DoneFlag As Boolean, _
                    ByRef DataOkayFlag As Boolean, _
                    ByRef HelpTitle As String, _
                    ByRef DataBlob As String, _
                    ByRef ModDateTimeStr As String)

        Dim CurLine As String
        Dim LoopExit As Boolean
        Dim s1 As String
        Dim LenLine As Integer
        Dim Delim1 As Boolean
        Dim TimeoutFlag As Boolean
        Dim sb As New Text.StringBuilder

        ' Outputs are reset first, so a timeout, an error reply or a reply without "#END#" leaves
        ' DataOkayFlag False and the numbers at -1.
        DataOkayFlag = False

        ProgramId = -1
        DataType = -1
        ImageWidth = -1
        ImageHeight = -1

        DoneFlag = False

        HelpTitle = ""
        DataBlob = ""

        ModDateTimeStr = "0000-00-00 00:00:00"

        Try

            ' url for UniqueId
            Dim url1, cx As String
            url1 = "https://www.helpdata.example/helpdb/csds_update_item.php?UniqueId=" + CStr(UniqueId)

            ' Return TimeoutFlag = True if Timeout occurred during Open SourceFileUrl
            cx = GetUrlContentsText(url1, TimeoutFlag, 0, 100, "", "")
            If TimeoutFlag Then Return

            'Replace <CRLF> with chr(13)+chr(10)
            ReplaceSubstring(cx, "<CRLF>", vbCrLf, 2)

            If cx.Length > 3 Then

                ' A reply not starting with "===" is error text. It is shown wrapped at 80
                ' columns, except the temporary-connection message, which is ignored silently.
                If cx.Substring(0, 3) <> "===" Then

                    'has error
                    If InStr(1, cx, "We are temporarily unable to connect", CompareMethod.Text) > 0 Then
                    Else
                        s1 = BreakUpOutputLine(cx, 0, 0, 80, 1)
                        MyMsgBox2NoReturn(s1, MsgBoxStyle.OkOnly, "", MMB2.NONE, 0, 0, 0, "", "", "")
                    End If

                Else

                    'no error
                    Dim sArr() As String
                    sArr = Split(cx.Substring(3), vbCrLf)

                    Dim sMax As Integer
                    sMax = sArr.Length - 1
                    Dim sCur As Integer
                    sCur = -1
                    While (sCur < sMax) And (Not LoopExit)
                        sCur += 1
                        ' TrimEnd strips trailing spaces from blob lines as well as from header
                        ' lines.
                        CurLine = sArr(sCur).TrimEnd()
                        LoopExit = False
                        Delim1 = False
                        LenLine = CurLine.Length
                        If LenLine > 0 Then

                            ' *** - Check for end of job
                            If LenLine >= 5 Then
                                If CurLine.Substring(0, 5) = "#END#" Then
                                    LoopExit = True
                                    Delim1 = True
                                End If
                            End If

                            ' *** - Get data from file
                            If Not LoopExit Then
                                Dim sDataSelect As String
                                ' Tags are matched on their first four characters only. The value
                                ' is whatever follows the first colon.
                                If LenLine >= 4 Then
                                    sDataSelect = CurLine.Substring(0, 4)
                                    If (sDataSelect = "#BEG") Then
                                        Delim1 = True   ' beginning of next item - ignore
                                    ElseIf (sDataSelect = "#TIT") Then
                                        Delim1 = True
                                        HelpTitle = StrAfterColon(CurLine)
                                    ElseIf (sDataSelect = "#UNI") Then
                                        Delim1 = True
                                        ' A mismatched id only raises a warning. The data is still
                                        ' returned.
                                        If ValInt32(StrAfterColon(CurLine)) <> UniqueId Then
                                            MsgBox("Incorrect UniqueId: " + StrAfterColon(CurLine) + " vs " + CStr(UniqueId))
                                        End If
                                    ElseIf (sDataSelect = "#PRO") Then
                                        Delim1 = True
                                        ProgramId = ValInt32(StrAfterColon(CurLine))
                                    ElseIf (sDataSelect = "#MOD") Then
                                        Delim1 = True
                                        ModDateTimeStr = StrAfterColon(CurLine)
                                    ElseIf (sDataSelect = "#DAT") Then
                                        Delim1 = True
                                        DataType = ValInt32(StrAfterColon(CurLine))
                                    ElseIf (sDataSelect = "#IWI") Then
                                        Delim1 = True
                                        ImageWidth = ValInt32(StrAfterColon(CurLine))
                                    ElseIf (sDataSelect = "#IHE") Then
                                        Delim1 = True
                                        ImageHeight = ValInt32(StrAfterColon(CurLine))
                                    ElseIf sDataSelect = "#B1#" Then
                                        Delim1 = True   ' begin data blob
                                        sb.Length = 0
                                    ElseIf sDataSelect = "#B2#" Then
                                        Delim1 = True   ' end data blob
                                        DataBlob = sb.ToString

                                    ElseIf sDataSelect = "#DON" Then
                                        Delim1 = True
                                        DoneFlag = ZeroOrOne32ToBoolean(ValInt32(StrAfterColon(CurLine)))

                                    ElseIf CurLine(0) = "#" Then
                                        Delim1 = True
                                        If InIDE() Then MyMsgBox2NoReturn("Url = " & url1 & vbCrLf & vbCrLf & "LenLine = " & LenLine & vbCrLf & "Line = " & CurLine, MsgBoxStyle.OkOnly, "NORLENIA Unexpected Header, spot A", MMB2.NONE, 0, 0, 0, "", "", "")
                                    End If

                                ElseIf LenLine > 2 Then
                                    If CurLine(0) = "#" Then
                                        Delim1 = True
                                        If InIDE() Then MyMsgBox2NoReturn("Url = " & url1 & vbCrLf & vbCrLf & "LenLine = " & LenLine & vbCrLf & "Line = " & CurLine, MsgBoxStyle.OkOnly, "NORLENIA Unexpected Header, spot B", MMB2.NONE, 0, 0, 0, "", "", "")
                                    End If
                                End If
                            End If  ' If Not LoopExit Then

                        End If  ' If LenLine > 0

                        ' Every non-header line is collected, but "#B1#" clears the buffer and
                        ' "#B2#" copies it. Only the text between the last "#B1#" and the
                        ' following "#B2#" becomes DataBlob.
                        If Not Delim1 Then
                            ' Blank lines before the first content line are dropped. Later blank
                            ' lines are kept as empty lines.
                            If sb.Length > 0 Then
                                sb.AppendLine()
                            End If
                            sb.Append(CurLine)
                        End If

                        If LoopExit Then
                            DataOkayFlag = True
                            ' The placeholders are undone only here, once "#END#" has been seen.
                            DataBlob = DataBlob.Replace(SINGLE_QUOTE_REPLACEMENT, "'").Replace(DOUBLE_QUOTE_REPLACEMENT, """").Replace("&#92;", "\")
                        End If

                    End While  ' Loop Until LoopExit = True


                End If

            End If

            ' Only type 1 (text) and types 2 to 6 (the image codes in DataTypeToMimeType) are
            ' accepted. A missing "#DAT" line leaves -1 and rejects the item.
            If DataOkayFlag Then
                Select Case DataType
                    Case 1 ' text

                    Case 2 To 6 ' image

                    Case Else
                        DataOkayFlag = False
                End Select
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub
    Private Shared Function StrAfterColon(ByVal CurLine As String) As String

        Dim Delim1 As Integer
        Dim LenResult As Integer

        StrAfterColon = String.Empty

        Try

            Delim1 = InStr(CurLine, ":")
            If Delim1 > 0 Then

                ' InStr's 1-based position equals the 0-based index just past the colon. "#TIT:
                ' Printing #" gives "Printing", and colons later in the value, such as those in a
                ' time, are kept.
                StrAfterColon = CurLine.Substring(Delim1).Trim()

                ' trim trailing "#" if present
                LenResult = StrAfterColon.Length
                If LenResult > 0 Then
                    If StrAfterColon.Substring(StrAfterColon.Length - 1) = "#" Then
                        If LenResult <= 1 Then
                            StrAfterColon = ""
                        Else
                            StrAfterColon = StrAfterColon.Substring(0, StrAfterColon.Length - 1).Trim()
                        End If
                    End If
                End If

            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Function

    ''' <summary>
    ''' Put fields to recordset using RsUpdate routines
    ''' </summary>
    Private Shared Sub MePutFieldsToRecordSet(ByVal FromWhere As Integer, _
                                ByVal Rst As Recordset, _
                                ByVal DataType As Integer, _
                                ByVal ProgramId As Integer, _
                                ByVal UniqueId As Integer, _
                                ByVal ImageWidth As Integer, _
                                ByVal ImageHeight As Integer, _
                                ByVal DoneFlag As Boolean, _
                                ByVal HelpTitle As String, _
                                ByVal ModDateTimeStr As String, _
                                ByRef DataBlob As String)

        Try
            With Rst
                RsUpdate_Int32(Rst, "ProgramId", ProgramId)
                RsUpdate_Int32(Rst, "DataType", DataType)
                RsUpdate_Int32(Rst, "ImageWidth", ImageWidth)
                RsUpdate_Int32(Rst, "ImageHeight", ImageHeight)

                RsUpdate_Boolean(Rst, "DoneFlag", DoneFlag)

                RsUpdate_Text(Rst, "Title", HelpTitle)

                If ModDateTimeStr.Length > 0 Then
                    ' The all-zero default from AutoGetWebDataForUniqueId starts with "0" and is
                    ' never converted. An edited record keeps its old date.
                    If ModDateTimeStr.Substring(0, 1) <> "0" Then
                        RsUpdate_Date(Rst, "ModDateTime", Convert.ToDateTime(ModDateTimeStr), 0)
                    End If
                End If

                ' The record now matches the server copy.
                RsUpdate_Boolean(Rst, "DirtyFlag", False)

                Select Case DataType
                    Case 1
                        ' Text and image blobs are both encoded with HelpDbPassword before
                        ' storage.
                        RsUpdate_Text(Rst, "DataBlob", EncodeString(DataBlob, HelpDatabaseX.HelpDbPassword))
                    Case 2 To 6
                        ' remember DataBlob is a Base64-encoded string of data

                        If DataBlob.Length > 0 Then
                            Dim db() As Byte
                            db = Convert.FromBase64String(DataBlob)
                            EncodeByteArray(db, HelpDatabaseX.HelpDbPassword)
                            RsUpdate_ByteArrayMemo(Rst, "DataBlob", db)
                        End If

                    Case Else
                        ' should never reach here
                        MsgBox("Bad Datatype = " & CStr(DataType) & vbCrLf & _
                                       "ProgramId = " & CStr(ProgramId))

                End Select
            End With

        Catch ex As Exception
            Dim SaveErrorMsg As String
            SaveErrorMsg = "DataBlob may be too large, LEN=" & CStr(DataBlob.Length) & _
                        vbCrLf & "UniqueId=" & CStr(UniqueId) & _
                        "  ProgramId=" & CStr(ProgramId) & _
                        "  FromWhere=" & CStr(FromWhere)
            ExceptionMessage(ex, SaveErrorMsg)
            Rst.CancelUpdate()
        End Try
    End Sub
#End Region

#Region "HelpTypeToMimeType, HelpTypeFromPathname"
    ''' <summary>
    ''' Only the image subtype is returned, e.g. 4 gives "png". The codes must match
    ''' DataTypeFromPathname and the 2 To 6 ranges.
    ''' </summary>
    Public Function DataTypeToMimeType(ByVal DataType As Integer) As String

        Const JPG As String = "jpeg"
        Const GIF As String = "gif"
        Const PNG As String = "png"
        Const BMP As String = "bmp"
        Const ICO As String = "x-icon"

        Select Case DataType
            Case 2
                Return JPG
            Case 3
                Return GIF
            Case 4
                Return PNG
            Case 5
                Return BMP
            Case 6
                Return ICO
            Case Else
                Return "unknown"
        End Select
    End Function
    Public Function DataTypeFromPathname(ByVal FilePathname As String) As Integer

        Dim s1 As String
        Dim msg As String

        Try

            ' Determine Help Type from file extension
            s1 = GetFileExtension(FilePathname, True)
            ' The cases are upper-case with a leading dot. An unknown extension or an exception
            ' returns -1 after a message.
            Select Case s1
                Case ".JPG", ".JPEG"
                    Return 2
                Case ".GIF"
                    Return 3
                Case ".PNG"
                    Return 4
                Case ".BMP"
                    Return 5
                Case ".ICO"
                    Return 6
                Case Else
                    msg = "Unknown image file extension = " & s1 & vbCrLf & vbCrLf & FilePathname
                    MyMsgBox2NoReturn(msg, MsgBoxStyle.OkOnly, "", MMB2.NONE, 0, 0, 0, "", "", "")
            End Select
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        Return -1

    End Function
#End Region

#Region "Update Item From Web"
    Public Sub UpdateItemFromWeb(ByVal UniqueId As Integer, ByRef SuccessFlag As Boolean)

        Dim RcvdDataType As Integer
        Dim RcvdProgramId As Integer          ' Received RcvdProgramId from csds_update_item.php
        Dim RcvdImageWidth As Integer         ' Received image pixel width from csds_update_item.php
        Dim RcvdImageHeight As Integer        ' Received image pixel height from csds_update_item.php
        Dim RcvdHelpTitle As String = String.Empty            ' Received HelpTitle from csds_update_item.php
        Dim RcvdDataBlob As String = String.Empty             ' Received DataBlob from csds_update_item.php
        Dim RcvdModDateTime As String = String.Empty          ' Received ModDateTimeStr from csds_update_item.php

        Dim RcvdDoneFlag As Boolean
        Dim DataOkayFlag As Boolean

        Dim sql1 As String
        Dim rst As Recordset
        Dim NoChangeFlag As Boolean
        Dim RecordChangedFlag As Boolean

        SuccessFlag = False

        ' *** - Check if another thread is running this routine
        Static UpdateItemFromWebThreadIsRunningFlag As Boolean = False
        If Not UpdateItemFromWebThreadIsRunningFlag Then
            UpdateItemFromWebThreadIsRunningFlag = True
        Else
            Return
        End If

        If OpenCount <= 0 Then
            MsgBox("Help Database is not open")
            GoTo Err_Trap
        End If

        If Not GotInternetConnection("Help.UpdateItemFromWeb", True) Then GoTo Err_Trap

        ' Use "GOTO" instead of Exiting because GettingHelp were reported to
        ' be not unlocked on 2009.0117
        Try

            RecordChangedFlag = False
            sql1 = "SELECT * FROM HelpDb WHERE UniqueId = " & UniqueId
            rst = RecordsetOpenSql(dbs, sql1, NoChangeFlag, 0)
            If NoChangeFlag Then GoTo Err_Trap
            With rst
                ' Only an existing local record is refreshed. A missing one leaves SuccessFlag
                ' False.
                If .RecordCount > 0 Then
                    .MoveFirst()

                    AutoGetWebDataForUniqueId(UniqueId, RcvdProgramId, RcvdDataType, RcvdImageWidth, RcvdImageHeight, RcvdDoneFlag, DataOkayFlag, RcvdHelpTitle, RcvdDataBlob, RcvdModDateTime)
                    If DataOkayFlag Then
                        .Edit()
                        MePutFieldsToRecordSet(4, rst, RcvdDataType, RcvdProgramId, UniqueId, RcvdImageWidth, RcvdImageHeight, RcvdDoneFlag, RcvdHelpTitle, RcvdModDateTime, RcvdDataBlob)

                        If .EditMode <> dao.EditModeEnum.dbEditNone Then
                            .Update(dao.UpdateTypeEnum.dbUpdateRegular, False)
                            RecordChangedFlag = True
                        End If
                    End If

                End If  ' If .RecordCount > 0 Then
            End With  ' With rst
            RecordsetClose(rst)

            If RecordChangedFlag Then
                RepopulateAllOpenViews()
                SuccessFlag = True
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

Err_Trap:
        UpdateItemFromWebThreadIsRunningFlag = False

    End Sub
    Private Sub RepopulateAllOpenViews()
        Try
            For Each frm As Form In Application.OpenForms
                ' Only views owned by the calling thread with a created handle are refreshed.
                ' Opening or closing a form inside UpdateAfterAutoUpdate would change
                ' Application.OpenForms during this loop.
                If frm.InvokeRequired = False Then
                    If frm.IsHandleCreated Then
                        If TypeOf (frm) Is frmHelpDatabaseView Then
                            Dim VF As frmHelpDatabaseView = TryCast(frm, frmHelpDatabaseView)
                            If VF IsNot Nothing Then
                                VF.UpdateAfterAutoUpdate()
                                VF = Nothing
                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

#End Region

End Class
