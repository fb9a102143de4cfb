#Region "Imports"
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports System.IO
Imports System.Text
Imports VB = Microsoft.VisualBasic
#End Region

Partial Public Class frmWebChoreoDatabase
    Inherits System.Windows.Forms.Form

#Region "Enums and Structures"
    Private Enum IM
        EXPORT
        NEW_GRAPHICS
        PRINT
        PROGRESSION
        PROOFREAD_GRAPHICS
        FIND_BY_ID
        PARSE
        EDIT_WEB
        DELETE
        HANDLE_LIST
        VIEW_ELLAVAN_DOT_NET
        GRID_CUSTOMIZE
        ''' <summary>
        ''' dimension is the last member, so its value equals the number of members before it (12).
        ''' </summary>
        dimension
    End Enum
#End Region

#Region "Form Name Constants, Structures, & Vars"
    ''' <summary>
    ''' Grid column holding the web record id read by MeProofCurrentItem.
    ''' </summary>
    Const FIELDNAME_KEYID = "ID"
    Private AllThreeFlag As Boolean
    Private AllThreeDebugIndex As Integer
    Private PaOutStr As StringBuilder
    Private PaRecordset As DAO.Recordset
    Private PaCount As Integer
#End Region

    Private Sub UpdateWebSeqDatabases()
        Dim ZxMdbRec As DatabaseCsdsX.SeqFirstRecord
        Dim ZzDbHdl As clsSeqDatabase
        Dim BaseDatabaseName As String
        Dim DatabaseName As String
        Dim LevelInd As Integer
        Dim ModuleStr As String = String.Empty
        Dim MaxLevelStr As String = String.Empty
        Dim ReplaceFlag As Boolean
        Dim CuUrl As String
        Dim CuTempFile As String
        Dim Url As String
        Dim ME_errormsg As SeqIoRoutX.EnumSeqIoError
        Dim ModuleTypeInd As Short
        Dim SeqTypeStr As String = String.Empty
        Dim WebSeqTypeInd As Integer
        Dim SeqTypeInd As Short
        Dim ModuleFromInd As Short
        Dim CuErrorFlag As Boolean
        Dim UploadSuccessFlag As Boolean

        ZzDbHdl = New clsSeqDatabase
        Dim RefreshHdl As New clsRefresh
        Dim LoopCount As Integer
        Dim LoopIterations As Integer
        Dim CancelFlag As Boolean
        Dim YxSeqTypeInd As Integer
        Dim LoopIterations2 As Integer

        Try
            CancelFlag = False
            LoopIterations = 6
            LoopIterations2 = 1

            If Not WebMiscRout.GotInternetConnection("DownloadSeqDatabases", True) Then GoTo Done

            ' These import settings stay as set here after this routine returns; nothing restores
            ' them.
            SeqImportX.SeqImportAddToPrintListFlag = False
            SeqImportX.SeqImportProofreadFlag = False
            SeqImportX.SeqImportIgnoreParseProblemsFlag = True
            SeqImportX.SeqImportNoDupMsgFlag = True
            SeqImportX.SeqImportSkipDuplicatesFlag = False
            SeqImportX.SeqImportShowConfirmationFlag = False

            With InProgressControl1
                .IpMessage = "Updating Web Seq Databases..."
                .HourglassCursor = True
                .CancelButtonVisible = True
                .BeginControl()
            End With

            LoopCount = 0
            ' Eight levels times four sequence types gives up to 32 databases built and uploaded.
            ' Cancelling is checked only at the top of each loop, so the database in progress is
            ' finished first.
            Do While LoopCount < 8 And Not InProgressControl1.IsCancelled
                LoopCount += 1
                If CancelFlag Then LoopCount = LoopIterations
                Select Case LoopCount
                    Case 1
                        ModuleStr = "M"
                        LevelInd = 20
                        ' MaxLevel strings are four characters long, and shorter level names are
                        ' padded with a trailing space.
                        MaxLevelStr = "MSV "
                    Case 2
                        ModuleStr = "PL"
                        LevelInd = 30
                        MaxLevelStr = "PLV "
                    Case 3
                        ModuleStr = "A1"
                        LevelInd = 40
                        MaxLevelStr = "A1V "
                    Case 4
                        ModuleStr = "A2"
                        LevelInd = 50
                        MaxLevelStr = "A2V "
                    Case 5
                        ModuleStr = "C1"
                        LevelInd = 60
                        MaxLevelStr = "C1V "
                    Case 6
                        ModuleStr = "C2"
                        LevelInd = 70
                        MaxLevelStr = "C2V "
                    Case 7
                        ModuleStr = "C3A"
                        LevelInd = 80
                        MaxLevelStr = "C3AV"
                    Case 8
                        ModuleStr = "C3B"
                        LevelInd = 90
                        MaxLevelStr = "C3BV"
                End Select

                YxSeqTypeInd = 0
                Do While YxSeqTypeInd < 4 And Not InProgressControl1.IsCancelled
                    YxSeqTypeInd += 1
                    ' 4 is the resolve end in SeqUpload's module mapping, so every database built
                    ' here ends at resolve.
                    ModuleTypeInd = 4
                    If CancelFlag Then YxSeqTypeInd = LoopIterations2
                    ' The web type codes match the CHOREODB_SEQTYPE constants: 10 singer corner, 5
                    ' SS to resolve, 115 ZB to resolve and 95 ZL to resolve.
                    Select Case YxSeqTypeInd
                        Case 1
                            SeqTypeStr = "SCS"
                            WebSeqTypeInd = 10
                            SeqTypeInd = 2
                            ModuleFromInd = 3 '3= from SS UP
                        Case 2
                            SeqTypeStr = ""
                            WebSeqTypeInd = 5
                            SeqTypeInd = 0
                            ModuleFromInd = 3 '3= from SS UP
                        Case 3
                            SeqTypeStr = "ZB"
                            WebSeqTypeInd = 115
                            SeqTypeInd = 4
                            ModuleFromInd = 1 '1= from ZB UP
                        Case 4
                            SeqTypeStr = "ZL"
                            WebSeqTypeInd = 95
                            SeqTypeInd = 4
                            ModuleFromInd = 2 '2= from ZL UP
                    End Select

                    ' The name joins "W", the level and the type suffix. Level "PL" with "ZB"
                    ' gives "WPLZB"; the type with an empty suffix gives just "WPL".
                    DatabaseName = "W" & ModuleStr & SeqTypeStr
                    InProgressControl1.LowerText = DatabaseName

                    RefreshHdl.TryDoEvents()

                    Url = "https://www.ellavan.example/choreodb/makeseqdatabase2.php?SqlId=5551212&SeqType=" _
                            & WebSeqTypeInd & "&SeqLevel=" & LevelInd & "&file=" & DatabaseName

                    ' A download error shows a message and ends the run, like a failed temp-file
                    ' write, before the old database is deleted.
                    CuUrl = WebMiscRout.GetUrlContentsText(Url, CuErrorFlag, 0, 100, "", "")
                    If CuErrorFlag Then
                        MsgBox("Error on " & Url)
                        GoTo Done
                    End If
                    CuTempFile = FileRoutX.FolderAndFilename(CSDS1.HtmlTempFolder, DatabaseName & ".tmp")
                    FileRoutX.FileContentsWriteString(CuTempFile, CuUrl, CuErrorFlag)
                    If CuErrorFlag Then GoTo Done

                    'now download and create the database
                    BaseDatabaseName = SeqIoRoutX.SeqDatabasePathnameFromSeqDbName(DatabaseName)
                    ' An existing database file is deleted first, so the new one holds only the
                    ' records imported from this download.
                    If ExistFile(BaseDatabaseName) Then
                        SeqDbRoutX.SeqDatabaseDelete(DatabaseName, ReplaceFlag, 3)
                    End If
                    SeqMdbRout.SeqMdbCreateDatabase(DatabaseName, ME_errormsg)
                    If ME_errormsg <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then GoTo Done

                    ' These header fields use the codes SeqUpload reads back. SeqType 4 with
                    ' ModuleFrom 1 or 2 and ModuleTo 4 maps to web types 115 and 95, the same
                    ' codes sent in the request.
                    ZxMdbRec = SeqIoRoutX.SeqFirstRecNew()
                    ZxMdbRec.Version = -511
                    ZxMdbRec.MaxLevel = MaxLevelStr
                    ZxMdbRec.SeqType = SeqTypeInd
                    ZxMdbRec.ModuleFrom = ModuleFromInd
                    ZxMdbRec.ModuleTo = ModuleTypeInd
                    ZxMdbRec.UserId = -28087
                    SeqIoRoutX.SeqDbFirstRecPut(DatabaseName, ZxMdbRec)

                    ZzDbHdl.DatabaseOpen(DatabaseName, 1, ME_errormsg)
                    If ME_errormsg <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then GoTo Done
                    ZxMdbRec = ZzDbHdl.FirstRecGet(0, ME_errormsg)
                    If ME_errormsg <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then GoTo Done
                    SeqImportX.SeqImportFromTextFile(SeqImportX.EnumSeqImportFormType.WebChoreoDb, Me, ZzDbHdl, 1, CuTempFile, "", CuErrorFlag)
                    ZzDbHdl.DatabaseClose()
                    If CuErrorFlag Then
                        MsgBox("Error on import of " & CuTempFile)
                        GoTo Done
                    End If

                    ' The temp download is removed once imported. The file uploaded is the
                    ' database at BaseDatabaseName, which has been closed just above.
                    FileRoutX.FileDelete(CuTempFile, 0)

                    UploadRoutHttp.HttpUploadAndWait(Me, "Http - Upload File", "https://www.ellavan.example/csdsupload/web_seqmdb_upload.php", _
                                    BaseDatabaseName, "", UploadSuccessFlag, 1)
                    ' A failed upload has reported itself.
                    If Not UploadSuccessFlag Then GoTo Done

                    If CancelFlag Then YxSeqTypeInd = 1000
                Loop
                If CancelFlag Then LoopCount = 1000
            Loop
            RefreshHdl = Nothing
            MsgBox("Done")
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
' Done is reached on every exit: normal end, each GoTo Done after an error, and after the Catch.
' The progress control is therefore always ended and the database handle closed.
Done:
        RefreshHdl = Nothing
        ZzDbHdl.DatabaseClose()
        ZzDbHdl = Nothing

        InProgressControl1.EndControl()
    End Sub

    Private Sub MeProofCurrentItem()
        Dim CurrentRec As DatabaseCsdsX.ChoreoRecord
        Dim MsgStr As String
        Dim RecordId As Integer
        Dim SuccessFlag As Boolean
        Dim HandleList As String

        Try
            RecordId = XtraGridRout1X.XtraGridGetCellValueIntegerFromFocusedRow(Me.GridControl1, FIELDNAME_KEYID, 0)
            ' Ids of zero or less are skipped without a message.
            If RecordId > 0 Then
                CurrentRec = WebChoreoDatabase.GetRecByChoreoId(RecordId)

                HandleList = String.Empty
                ' A new builder for each proof, so text from an earlier proof is not shown.
                PaOutStr = New StringBuilder

                ProofOneItem(CurrentRec, SuccessFlag, HandleList)
                MsgStr = "Id = " & RecordId.ToString & vbCrLf _
                   & "SuccessFlag = " & SuccessFlag.ToString & vbCrLf _
                   & "OutHandleList = " & HandleList & vbCrLf & vbCrLf _
                   & PaOutStr.ToString
                MyMsgBox2NoReturn(MsgStr, MsgBoxStyle.OkOnly, "", MMB2.NONE, 8, 0, 0, "", "", "")
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuProofreadItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProofreadItem.Click
        MeProofCurrentItem()
    End Sub

    Private Sub mnuProofreadItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProofreadItem2.Click
        MeProofCurrentItem()
    End Sub

    Private Sub mnuToolsAll3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsAll3.Click
        Try
            AllThreeDebugIndex = -444
            AllThreeFlag = True

            WebChoreoDatabase.AutoUpdateFromWebBegin(Me, False)
            ' Polls every 100 ms until UpdateIpFlag clears. DoEvents keeps the form responsive
            ' meanwhile, so other handlers can run during the wait.
            Do While WebChoreoDatabase.UpdateIpFlag
                Application.DoEvents()
                System.Threading.Thread.Sleep(100)
            Loop

            ' Each of the three passes is followed by another web refresh only when PaCount is
            ' above zero after that pass.
            CleanUpAllBegin()
            If PaCount > 0 Then
                WebChoreoDatabase.AutoUpdateFromWebBegin(Me, False)
                Do While WebChoreoDatabase.UpdateIpFlag
                    Application.DoEvents()
                    System.Threading.Thread.Sleep(100)
                Loop
            End If

            ParseAllBegin()
            If PaCount > 0 Then
                WebChoreoDatabase.AutoUpdateFromWebBegin(Me, False)
                Do While WebChoreoDatabase.UpdateIpFlag
                    Application.DoEvents()
                    System.Threading.Thread.Sleep(100)
                Loop
            End If

            ProofAllBegin()
            If PaCount > 0 Then
                WebChoreoDatabase.AutoUpdateFromWebBegin(Me, False)
                Do While WebChoreoDatabase.UpdateIpFlag
                    Application.DoEvents()
                    System.Threading.Thread.Sleep(100)
                Loop
            End If

            MyMsgBox2OwnerNoReturn(Me, "All Three DONE", MsgBoxStyle.OkOnly, "", MMB2.NONE, 0, 0, 0, "", "", "")
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' Outside the Try so the flag is cleared after an exception too.
        AllThreeFlag = False
    End Sub

    Private Sub MeParseAll()
        Dim YxRecord As DatabaseCsdsX.ChoreoRecord
        Dim LinesArr() As String
        Dim EndLoop As Integer
        Dim SuccessFlag As Boolean
        Dim NumToken As Integer
        Dim Author As String
        Dim NumTokens As Integer
        ' Elements 0 through 50, 51 in all.
        Dim TokenArray(50) As Short
        Dim SquiggleInd As Integer
        Dim Delimiter As String
        Dim ParseOnlyFlag As Boolean
        Dim BrokenUpStr As String
        Dim Indentation As Integer
        Dim ReportStr As String
        Dim NumIterations As Integer
        Dim SqlRecordCount As Integer
        Dim NumParsed As Integer
        Dim ProgressStr As String
        Dim InProgressHdl As clsInProgress
        Dim NumGoodParses As Integer
        Dim NumBadParses As Integer
        Dim ParseErrors As Integer
        Dim OutStr As String = String.Empty
        Dim HeaderStr As String
        Dim SbOutStr As New StringBuilder
        Dim Header As String


        Try
            HeaderStr = "Parse Web Choreo Database"
            SbOutStr.AppendLine(GetTimeStampStr("dd-MMM-yy", 0))
            SbOutStr.AppendLine(HeaderStr)

            PaRecordset = WebChoreoDatabase.GetAllRecords(0)
            SqlRecordCount = PaRecordset.RecordCount

            InProgressHdl = New clsInProgress
            With InProgressHdl
                .SetCallingForm(Me)
                .FormCaption = "Parsing Web Choreo Database records..."
                .CancelButtonVisible = True
                .GaugeMaxValue = SqlRecordCount
                .GaugeVisible = True
                .MakeModal = True
                .BeginForm()
            End With

            PaRecordset.MoveFirst()

            NumGoodParses = 0
            NumBadParses = 0
            NumParsed = 0
            ParseErrors = 0
            NumIterations = 0
            Do While Not (PaRecordset.EOF Or InProgressHdl.IsCancelled)
                InProgressHdl.TryDoEvents()
                NumIterations += 1

                YxRecord = WebChoreoDatabase.ChoreoRecFromRecordset(PaRecordset)
                ' A record that could not be read comes back with RecordId -1.
                SuccessFlag = (YxRecord.RecordId <> -1)

                Delimiter = ","

                ' The loop below starts at 1, so element 0 of LinesArr is neither parsed nor
                ' printed.
                LinesArr = ExtractTextLines(CTagsReplaceWithAlt(YxRecord.Text), 1)
                EndLoop = LinesArr.Length - 1
                BrokenUpStr = ""
                ReportStr = ""
                For NumToken = 1 To EndLoop
                    Author = LinesArr(NumToken)
                    ProcessSquiggleBrackets(Author, SquiggleInd, 2)
                    ParseTextString(Author, ReportStr, NumTokens, TokenArray, 1)
                    ' Non-empty reports are joined with single spaces: "a" and "b" give "a b".
                    If ReportStr.Length > 0 Then
                        If BrokenUpStr.Length > 0 Then
                            BrokenUpStr &= " " & ReportStr
                        Else
                            BrokenUpStr = ReportStr
                        End If
                    End If
                Next  ' NumToken
                ' Records whose lines gave no report text are left out of the output.
                ParseOnlyFlag = (BrokenUpStr.Length <= 0)
                If Not ParseOnlyFlag Then
                    Header = "Record ID " & YxRecord.RecordId.ToString
                    OutStr = vbCrLf & Header
                    ' The underline has as many dashes as the header has characters: "Record ID
                    ' 42" has 12 characters, so 12 dashes.
                    OutStr &= vbCrLf & Space(Header.Length).Replace(" ", "-")
                    OutStr &= vbCrLf & ChoreoDbSeqTypeIndToStr(YxRecord.SeqTypeInd) & vbCrLf
                    Indentation = 3
                    For NumToken = 1 To EndLoop
                        ' Parsing above used the unchanged lines. Here continuation lines are
                        ' indented by the same 3 spaces passed to BreakUpOutputLine.
                        If LinesArr(NumToken).Contains(vbLf) Then
                            LinesArr(NumToken) = LinesArr(NumToken).Replace(vbLf, vbLf & Space(Indentation))
                        End If
                        OutStr &= BreakUpOutputLine(LinesArr(NumToken), Indentation, 0, 80, 9) & vbCrLf
                    Next  ' NumToken
                    ' The joined report text is indented three spaces, matching Indentation.
                    OutStr &= vbCrLf & "   " & BrokenUpStr & vbCrLf
                    SbOutStr.AppendLine(OutStr)
                End If

                If SuccessFlag Then
                    NumParsed += 1
                    If ParseOnlyFlag Then
                        NumBadParses += 1
                        InProgressHdl.CounterValue = NumBadParses
                    Else
                        NumGoodParses += 1
                    End If
                Else
                    ParseErrors += 1
                End If
                InProgressHdl.GaugeValue = NumParsed + ParseErrors

                PaRecordset.MoveNext()
            Loop

            ' A cancelled run keeps everything gathered so far and notes the abort in the report.
            If InProgressHdl.IsCancelled Then
                SbOutStr.AppendLine("Processing aborted via user request")
                SbOutStr.AppendLine()
            End If

            RecordsetClose(PaRecordset)

            InProgressHdl.EndForm()
            InProgressHdl = Nothing

            ProgressStr = PluralX.Plural(NumParsed, "record", 512) & "processed."
            SbOutStr.AppendLine(ProgressStr)
            MyTextViewer(-1, -1, MMB2.NONE, HeaderStr, "", SbOutStr.ToString, "", _
                        12803, 576, 8192)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuToolsParseAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsParseAll.Click
        MeParseAll()
    End Sub


End Class
