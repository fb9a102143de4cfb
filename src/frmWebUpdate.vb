Imports System.Text

Friend Class frmWebUpdate
    Inherits System.Windows.Forms.Form

    Const REG_OUTPUT_TO As String = "WebUpdateOutputTo"
	''' <summary>
	''' Set by SetMeActive. It blocks closing the form while a run is active.
	''' </summary>
	Dim UpdateIsActiveFlag As Boolean = False 'True if being updated.
    ''' <summary>
    ''' Bit mask: 1 = web, 2 = trace file, 3 = both. Because the stored value is limited to 1..3,
    ''' "OutputTo &lt;&gt; 2" means the web bit is set.
    ''' </summary>
    Private OutputTo As Integer
    Private OrigCaption As String
    ''' <summary>
    ''' Open only between SetMeActive(True) and SetMeActive(False), and only when the trace bit is
    ''' set.
    ''' </summary>
    Private TraceWriter As System.IO.TextWriter
    ''' <summary>
    ''' Nothing outside a run. It is created by ProgressBarShow and released by ProgressBarHide.
    ''' </summary>
    Private LocalInProgress As clsInProgress

    Private Sub cmdAddHandlesToPhrases_Click(sender As System.Object, e As System.EventArgs) Handles cmdAddHandlesToPhrases.Click
        Dim ErrorFlag As Boolean
        Const CurrentName As String = "Add Handles to Phrases"
        Dim SeqCmd As String
        Dim HandleList() As Short
        Const NHandleMax As Integer = 50
        ReDim HandleList(NHandleMax)

        Dim SqlStr As String
        Dim ResultStr As String = ""

        Try

            If OutputTo <> 2 Then
                ' Connection and password are needed only when statements go to the web.
                If Not WebMiscRout.GotInternetConnection(CurrentName, True) Then GoTo ExitSub
                If Not WebExecSql.WebExecSql.PromptForPassword(Me) Then GoTo ExitSub
            End If

            Dim SeqStr As String
            Dim Ip As Integer

            ProgressBarShow(CurrentName)
            SqlStr = "SELECT RecordId, Phrase FROM Phrases WHERE Handle <= 0"
            ' When output goes only to the trace file, LocalWebExec does not run the query, so
            ' ResultStr stays empty and the loop below never runs. A trace-only run writes just
            ' this SELECT.
            LocalWebExec(CurrentName, SqlStr, ErrorFlag, ResultStr, 1)
            If ErrorFlag Then GoTo ExitSub

            SeqStr = ResultStr
            'Skip the first line.
            Ip = InStr(SeqStr, vbCrLf)
            If Ip > 0 Then
                Ip = Ip + vbCrLf.Length
                SeqStr = Mid(SeqStr, Ip)
            End If
            Dim LengthStr As Integer = SeqStr.Length
            Dim DeltaPercent As Single = NorleniaMisc.GetDeltaPercent(LengthStr)

            Dim SuccessCount As Integer
            Dim NProcessed As Integer
            Dim CurStr As String
            Dim NewStr As String = ""
            Dim SeqInd As Integer
            Dim RecordId As Integer

            SuccessCount = 0
            NProcessed = 0

            Do While (SeqStr.Length > 0) And (Not LocalInProgress.IsCancelled)
                LocalInProgress.TryDoEvents()
                Ip = InStr(SeqStr, vbCrLf)
                If Ip > 0 Then
                    CurStr = Mid(SeqStr, 1, Ip - 1)
                    Ip = Ip + vbCrLf.Length
                    SeqStr = Mid(SeqStr, Ip)
                Else
                    CurStr = SeqStr
                    SeqStr = ""
                End If
                Ip = InStr(CurStr, ",")
                If Ip <= 0 Then
                    MsgBox("Comma not found: CurStr = " & CurStr)
                    ' A line without a comma skips the NProcessed increment and only moves the
                    ' gauge.
                    GoTo LoopGauge
                End If
                ' Only the first comma splits the line, so a phrase containing commas stays whole.
                RecordId = NetMisc.ValInt32(Mid(CurStr, 1, Ip - 1))
                CurStr = Mid(CurStr, Ip + 1)
                PARSROUTX.ParseTextString(CurStr, NewStr, SeqInd, HandleList, 1)
                ' Only phrases that parse with no leftover text into 1 to 4 handles are updated.
                ' The rest count in NProcessed but not in SuccessCount.
                If (NewStr.Length > 0) OrElse (SeqInd < 1) Or (SeqInd > 4) Then GoTo LoopBottom
                ' HandleList is reused for every row, so the slots past SeqInd are written as 0
                ' rather than whatever they held. Example: SeqInd = 2 gives Handle3 = 0 and
                ' Handle4 = 0.
                For Ip = SeqInd + 1 To 4
                    HandleList(Ip) = 0
                Next Ip
                SeqCmd = "UPDATE Phrases SET Handle = " & HandleList(1) _
                                       & ", Handle2 = " & HandleList(2) _
                                       & ", Handle3 = " & HandleList(3) _
                                       & ", Handle4 = " & HandleList(4) _
                                       & " WHERE RecordId = " & RecordId
                LocalWebExec(CurrentName, SeqCmd, ErrorFlag, ResultStr, 0)
                If ErrorFlag Then GoTo ExitSub
                SuccessCount += 1
                LocalInProgress.CounterValue = SuccessCount
LoopBottom:
                NProcessed += 1
LoopGauge:
                ' Progress counts characters consumed, not rows. Example: 2000 characters with 500
                ' left gives 1500 * DeltaPercent.
                LocalInProgress.GaugePercent = CShort((LengthStr - SeqStr.Length) * DeltaPercent)
            Loop

            If Not LocalInProgress.IsCancelled Then
                If OutputTo <> 2 Then
                    SeqStr = "Success count = " & SuccessCount _
                                   & vbCrLf & "NProcessed = " & NProcessed
                    ' Trace-only runs show no summary. The trace viewer shown by
                    ' SetMeActive(False) follows instead.
                    MyMsgBox2OwnerNoReturn(Me, SeqStr, MsgBoxStyle.OkOnly, CurrentName, MyMsgBox2X.MMB2.MSIE, 0, 0, 0, "", "", "")
                End If
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")

        End Try ' Main Try...Catch...Finally...

' Reached on normal end, on ErrorFlag, and after a caught exception, so the form is always
' re-enabled and the progress form is closed.
ExitSub:
        SetMeActive(CurrentName, False) 'Enable other users of this database.
        ProgressBarHide()
    End Sub

    Private Sub cmdCueSheets_Click(sender As System.Object, e As System.EventArgs) Handles cmdCueSheets.Click

        Dim ErrorFlag As Boolean
        Dim ListCount As Integer
        Const CurrentName As String = "Update Cue Sheets"
        Dim WebStr As String = ""
        Dim SeqCmd As String
        Dim OmcLevelStr As String = ""
        Dim HandleStr As String = ""
        Dim DanceStatusTextAndEqual As String = ""
        Dim NoQuotesStr As String = ""
        Dim CueSheetRecord As DatabaseCsdsX.CueSheetRecord
        Dim UpdateToWebFlag As Boolean
        Dim SeqStr As String
        Dim UniqueId As Integer
        Dim SideStr As String
        Dim NSeq As Integer
        Dim UpdateCount As Integer
        Dim Ip As Integer

        Dim AllRecordsFlag As Boolean
        Dim AllDance As String = ""
        Dim SeqArr() As Short
        Const NArrMax As Integer = 500
        Dim SeqList As System.Text.StringBuilder
        Dim rs As dao.Recordset = Nothing
        Dim DbIsOpen As Boolean = False

        Try

            If OutputTo <> 2 Then
                If Not WebMiscRout.GotInternetConnection(CurrentName, True) Then GoTo ExitSub
                If Not WebExecSql.WebExecSql.PromptForPassword(Me) Then GoTo ExitSub
            End If

            Dim DefaultIndex As Integer

            DefaultIndex = 2 'Default choice 2 for changed records only
            Dim MsgScreen(2) As String

            MsgScreen(1) = "All records"
            MsgScreen(2) = "Changed records only"

            ButtonBoxX.ButtonBox(Me, CurrentName, "Records to update:", 2, MsgScreen, DefaultIndex, MyMsgBox2X.MMB2.NONE, 1, 0)
            ' ButtonBox returns -1 in DefaultIndex on cancel and 1 for all records.
            If DefaultIndex = -1 Then GoTo ExitSub 'Cancel
            AllRecordsFlag = DefaultIndex = 1

            ProgressBarShow(CurrentName)

            ' All-records mode blanks every web row first, so a record with no levels or sequences
            ' ends up empty instead of keeping old values.
            If AllRecordsFlag Then

                'Erase all level and progression values in RecordList for CueSheets
                SeqCmd = "UPDATE RecordList SET CsLevel1='', CsProgression1='0', CsLevel2='', CsProgression2='0';"
                LocalWebExec(CurrentName, SeqCmd, ErrorFlag, WebStr, 0)
                If ErrorFlag Then GoTo ExitSub

                SeqCmd = "UPDATE RecordList SET OmcLevel1='', OmcProgression1='0', OmcLevel2='', OmcProgression2='0', GrandSquareFlag1=0, GrandSquareFlag2=0;"
                LocalWebExec(CurrentName, SeqCmd, ErrorFlag, WebStr, 0)
                If ErrorFlag Then GoTo ExitSub

                'Erase sequences also
                SeqCmd = "UPDATE RecordList SET HandleList1='', HandleList2='';"
                LocalWebExec(CurrentName, SeqCmd, ErrorFlag, WebStr, 0)
                If ErrorFlag Then GoTo ExitSub

            End If

            ' Indexes 0..500. ParseTextString fills from index 1 up to NSeq.
            ReDim SeqArr(NArrMax)
            SeqStr = ""

            SeqList = New System.Text.StringBuilder

            '''Open and scan Cue Sheet database.
            Csds2X.CueSheetDatabase.DatabaseOpen()
            DbIsOpen = True
            ListCount = 0
            UpdateCount = 0

            With LocalInProgress
                .GaugeMaxValue = Csds2X.CueSheetDatabase.NRec
                .GaugeValue = 0
                .GaugeVisible = True
            End With
            NetMisc.DoEvents()

            rs = Csds2X.CueSheetDatabase.GetAllRecords(0)
            ' DAO MoveFirst raises an error on an empty recordset, so it is guarded by the count.
            If rs.RecordCount > 0 Then
                rs.MoveFirst()
                Do Until rs.EOF Or LocalInProgress.IsCancelled
                    LocalInProgress.TryDoEvents()
                    ListCount = ListCount + 1 'The loop counter.  Note that this is reset with .MoveFirst.
                    CueSheetRecord = Csds2X.CueSheetDatabase.CueSheetRecFromRecordset(rs, 0)
                    If AllRecordsFlag Then
                        UpdateToWebFlag = True
                    Else
                        UpdateToWebFlag = CueSheetRecord.NeedToUpdateToWebFlag
                    End If
                    If UpdateToWebFlag Then
                        Csds2X.CueSheetDatabase.LevelAndProgressionFromRecForGrid(CueSheetRecord, AllDance, DanceStatusTextAndEqual, OmcLevelStr, HandleStr, 1) 'Create AllDance from LevelIndex1.
                        ' Side 2 writes the "2" columns. Any other value, including 0, writes the
                        ' "1" columns.
                        Select Case CueSheetRecord.Side
                            Case 2
                                SideStr = "2"
                            Case Else
                                SideStr = "1"
                        End Select
                        'Update CsLevel and CsProgression in Web RecordList table.
                        If AllDance.Length > 0 Then
                            SeqCmd = "UPDATE RecordList SET CsLevel" & SideStr & "='" & SqlEscapeString(AllDance) & "'" _
                          & ", CsProgression" & SideStr & "='" & SqlEscapeString(DanceStatusTextAndEqual) _
                          & "' WHERE RecordId=" & CueSheetRecord.WebRecordId & ";"
                            LocalWebExec(CurrentName, SeqCmd, ErrorFlag, WebStr, 0)
                            If ErrorFlag Then GoTo ExitSub
                            UpdateCount += 1
                            LocalInProgress.CounterValue = UpdateCount
                        End If
                        If OmcLevelStr.Length > 0 Then
                            SeqCmd = "UPDATE RecordList SET OmcLevel" & SideStr & "='" & SqlEscapeString(OmcLevelStr) _
                               & "', OmcProgression" & SideStr & "='" & SqlEscapeString(HandleStr) _
                               & "', GrandSquareFlag" & SideStr & " = " _
                               & BooleanToZeroOrOne(CueSheetRecord.GrandSquareFlag) _
                               & " WHERE RecordId=" & CueSheetRecord.WebRecordId & ";"
                            LocalWebExec(CurrentName, SeqCmd, ErrorFlag, WebStr, 0)
                            If ErrorFlag Then GoTo ExitSub
                            UpdateCount += 1
                            LocalInProgress.CounterValue = UpdateCount
                        End If

                        'Sequences containing the returned results are saved in SeqList() and then
                        'copied to the web database below.

                        NoQuotesStr = PARSROUTX.CTagsAltContentOnly(CueSheetRecord.Text, "WebUpdateCueSheets")
                        PARSROUTX.ParseTextString(NoQuotesStr, SeqStr, NSeq, SeqArr, 5)
                        If NSeq > 0 Then
                            With SeqList
                                ' The list gets a leading and a trailing comma so a LIKE '%,18,%'
                                ' match also finds the first and last handle. Example: handles 18
                                ' and 20 give ",18,20,".
                                .Length = 0
                                .Append(",")
                                For Ip = 1 To NSeq
                                    .Append(SeqArr(Ip).ToString)
                                    If Ip < NSeq Then .Append(",")
                                Next Ip
                                .Append(",")
                            End With
                            ' SeqList holds only commas and the digits of Short values, so it is
                            ' not escaped.
                            SeqCmd = "UPDATE RecordList SET HandleList" & SideStr & " ='" & SeqList.ToString _
                                                                               & "' WHERE RecordId=" & CueSheetRecord.WebRecordId & ";"
                            LocalWebExec(CurrentName, SeqCmd, ErrorFlag, WebStr, 0)
                            If ErrorFlag Then GoTo ExitSub
                            UpdateCount += 1
                            LocalInProgress.CounterValue = UpdateCount
                        End If

                        ' This block also runs when output goes only to the trace file, so a
                        ' trace-only run still clears the flag locally. An ErrorFlag exit above
                        ' skips it, leaving the flag set so the next changed-records run retries
                        ' the record.
                        If CueSheetRecord.NeedToUpdateToWebFlag Then
                            CueSheetRecord = Csds2X.CueSheetDatabase.CueSheetRecFromRecordset(rs, 0) 'Redo in case AllDance was modified above.
                            UniqueId = CueSheetRecord.UniqueId
                            CueSheetRecord.NeedToUpdateToWebFlag = False
                            Csds2X.CueSheetDatabase.PutRecByUniqueId(UniqueId, CueSheetRecord)
                        End If

                    End If

                    LocalInProgress.GaugeValue = ListCount

                    rs.MoveNext()
                Loop
            End If

            DatabaseRout2X.RecordsetClose(rs)
            Csds2X.CueSheetDatabase.DatabaseClose()
            DbIsOpen = False

            ''End of cue sheet code.

            If Not LocalInProgress.IsCancelled Then
                If OutputTo <> 2 Then
                    SeqStr = "Done"
                    MyMsgBox2OwnerNoReturn(Me, SeqStr, MsgBoxStyle.OkOnly, CurrentName, MyMsgBox2X.MMB2.MSIE, 0, 0, 0, "", "", "")
                End If
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try ' Main Try...Catch...Finally...

ExitSub:
        If DbIsOpen Then
            Try
                If rs IsNot Nothing Then DatabaseRout2X.RecordsetClose(rs)
                Csds2X.CueSheetDatabase.DatabaseClose()
            Catch ex As Exception
                ExceptionRout.ExceptionMessage(ex, "")
            End Try
        End If
        SetMeActive(CurrentName, False) 'Enable other users of this database.
        ProgressBarHide()

    End Sub


    'Upload all entries in ListDb.
    Private Sub cmdUpdateListDb_Click(sender As System.Object, e As System.EventArgs) Handles cmdUpdateListDb.Click
        Dim ErrorFlag As Boolean
        Const CurrentName As String = "Update ListDb"
        Dim SeqCmd As String
        Dim i As Integer
        Dim WebLevelNumber As Integer
        Dim LocalText As String
        Dim VariantFlag As Integer

        Dim SeqStr As String
        Dim LengthStr As Integer
        Dim ResultStr As String = ""

        Try

            If OutputTo <> 2 Then
                If Not WebMiscRout.GotInternetConnection(CurrentName, True) Then GoTo ExitSub
                If Not WebExecSql.WebExecSql.PromptForPassword(Me) Then GoTo ExitSub
            End If

            ProgressBarShow(CurrentName)
            ''Open and scan list database.
            LengthStr = Csds2X.ListDatabase.NRec
            i = 0
            With LocalInProgress
                .GaugeMaxValue = LengthStr
                .GaugeValue = 0
                .GaugeVisible = True
            End With
            NetMisc.DoEvents()
            ' MasterListData is read with 1-based indexes 1..NRec.
            Do While (i < LengthStr) And (Not LocalInProgress.IsCancelled)
                LocalInProgress.TryDoEvents()
                i = i + 1

                With DatabaseCsdsX.MasterListData(i)

                    ' Trailing "V" on the level string marks a variant call.
                    WebLevelNumber = WebLevelRout.WebLevelIndFromWebLevelStr(.LevelStr, 0)
                    If .LevelStr.Trim.EndsWith("V") Then
                        VariantFlag = 1
                    Else
                        VariantFlag = 0
                    End If

                    'Update List Database
                    LocalText = SqlEscapeString(.Text)

                    SeqCmd = "REPLACE INTO ListDb" _
                         & " (Text, LevelInd, CoopWeek, CoopModule, Handle, GarbageFlag, CallType, NPart, NDan, VariantFlag, Ordinal, CsdsLevelText, FlagStr)" _
                         & " VALUES ('" & LocalText _
                         & "'," & WebLevelNumber _
                         & "," & .CoopWeek _
                         & "," & .CoopModule _
                         & "," & .Handle _
                         & "," & BooleanToZeroOrOne((.FlagMask And 1) <> 0) _
                         & "," & "'" & SqlEscapeString(CStr(.CallType)) _
                         & "'," & .NPart _
                         & "," & .NDancer _
                         & "," & VariantFlag _
                         & "," & .Ordinal _
                         & ",'" & SqlEscapeString(.LevelStr) _
                         & "','" & SqlEscapeString(ListFlagValToFlagStr(.FlagMask)) _
                         & "');"

                    'REPLACE table [(column, column...)] VALUES (value,...)
                    'REPLACE executes the insert, but if a key is duplicated the replace is performed.
                    'replace requires a key.

                End With

                LocalWebExec(CurrentName, SeqCmd, ErrorFlag, ResultStr, 0)
                If ErrorFlag Then GoTo ExitSub
                LocalInProgress.CounterValue = i
                LocalInProgress.GaugeValue = i
            Loop
            If Not LocalInProgress.IsCancelled Then
                If OutputTo <> 2 Then
                    SeqStr = "Done" & vbCrLf & vbCrLf & "Now do..." _
                        & vbCrLf & "dance-lists.example definitions administrator" _
                        & vbCrLf & "Update CSDS List Database"
                    MyMsgBox2OwnerNoReturn(Me, SeqStr, MsgBoxStyle.OkOnly, CurrentName, MyMsgBox2X.MMB2.MSIE, 0, 0, 0, "", "", "")
                End If
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try ' Main Try...Catch...Finally...

ExitSub:
        SetMeActive(CurrentName, False) 'Enable other users of this database.
        ProgressBarHide()

    End Sub

    Private Sub cmdUpdateRatings_Click(sender As System.Object, e As System.EventArgs) Handles cmdUpdateRatings.Click
        Dim ErrorFlag As Boolean
        Const CurrentName As String = "Update Rating, BPM, Duration"
        Dim SeqStr As String
        Dim SeqCmd As String
        Dim TrackEnum As MusicX.EnumMusicTrack
        Dim SideChar As String
        Dim LabelAndRecordNumber As String
        Dim Rs As dao.Recordset = Nothing

        Dim ResultStr As String = ""

        Try

            If OutputTo <> 2 Then
                If Not WebMiscRout.GotInternetConnection(CurrentName, True) Then GoTo ExitSub
                If Not WebExecSql.WebExecSql.PromptForPassword(Me) Then GoTo ExitSub
            End If

            ProgressBarShow(CurrentName)

            '*** Erase all previous values in the web database in case any
            'music tables have been deleted.
            '*** This probably doesn't happen any more.
            SeqCmd = "UPDATE RecordList SET Rating1=-1, Bpm1=0, Duration1=0, Rating2=-1, Bpm2=0, Duration2=0;"
            LocalWebExec(CurrentName, SeqCmd, ErrorFlag, ResultStr, 0)
            If ErrorFlag Then GoTo ExitSub

            Dim MusicRecord As DatabaseCsdsX.MusicRecord
            Dim NProcessed As Integer

            NProcessed = 0

            Dim NRecords As Integer = Csds2X.MusicDatabase.NRec
            Rs = Csds2X.MusicDatabase.ScanBegin(0, False)
            With LocalInProgress
                .GaugeMaxValue = NRecords
                .GaugeValue = 0
                .GaugeVisible = True
            End With
            NetMisc.DoEvents()
            LabelAndRecordNumber = ""
            SideChar = ""
            Do While (Not Rs.EOF) And (Not LocalInProgress.IsCancelled)
                LocalInProgress.TryDoEvents()
                NProcessed += 1
                MusicRecord = Csds2X.MusicDatabase.RecordsetRead(Rs, 0)
                ' Records without a label id or label number send no statement but are still
                ' counted in NProcessed.
                If (MusicRecord.LabelId <> 0) AndAlso (MusicRecord.LabelNumber.Trim.Length > 0) Then

                    MusicX.MusicGetTrackAndLabelNumber(MusicRecord, TrackEnum, LabelAndRecordNumber)
                    Dim OKFlag As Boolean = True
                    Select Case TrackEnum
                        Case MusicX.EnumMusicTrack.SideA
                            SideChar = "1"
                        Case MusicX.EnumMusicTrack.SideB
                            SideChar = "2"
                        Case Else
                            ' Tracks other than side A and side B send no statement.
                            OKFlag = False
                    End Select
                    If OKFlag Then
                        ' Example: Bpm 1285 gives Int(128.5 + 0.5) = 129, and DurationSec 183.6
                        ' gives 184. Int floors, so positive values round half up.
                        SeqCmd = "UPDATE RecordList SET" _
                    & " Rating" & SideChar & "=" & CInt(MusicRecord.Rating) _
                    & ", Bpm" & SideChar & "=" & Int(MusicRecord.Bpm * 0.1 + 0.5) _
                    & ", Duration" & SideChar & "=" & Int(MusicRecord.DurationSec + 0.5) _
                    & " WHERE LabelId=" & CInt(MusicRecord.LabelId) _
                    & " AND RecordNumber='" & SqlEscapeString(LabelAndRecordNumber) & "';"


                        LocalWebExec(CurrentName, SeqCmd, ErrorFlag, ResultStr, 0)
                        If ErrorFlag Then GoTo ExitSub
                    End If
                    ' The counter shows records read, not statements sent.
                    LocalInProgress.CounterValue = NProcessed

                End If
                Rs.MoveNext()
                LocalInProgress.GaugeValue = NProcessed
            Loop
            Csds2X.MusicDatabase.ScanEnd(Rs)
            Rs = Nothing
            If Not LocalInProgress.IsCancelled Then
                If OutputTo <> 2 Then
                    SeqStr = "Done"
                    MyMsgBox2OwnerNoReturn(Me, SeqStr, MsgBoxStyle.OkOnly, CurrentName, MyMsgBox2X.MMB2.MSIE, 0, 0, 0, "", "", "")
                End If
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")

        End Try ' Main Try...Catch...Finally...

ExitSub:
        If Rs IsNot Nothing Then
            Try
                Csds2X.MusicDatabase.ScanEnd(Rs)
            Catch ex As Exception
                ExceptionRout.ExceptionMessage(ex, "")
            End Try
        End If
        SetMeActive(CurrentName, False) 'Enable other users of this database.
        ProgressBarHide()

    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            UpdateIsActiveFlag = False 'True if being updated.

            lblSql.Text = ""

            BlueOrBlackInitAll(Me, 1)

            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)

            ' Out-of-range registry values fall back to 1 (web). Setting Checked fires the
            ' matching CheckedChanged handler, which stores the same value.
            OutputTo = RegistryX.RegistryReadInt16WithRange(REG_OUTPUT_TO, 1, 3, 1)
            Select Case OutputTo
                Case 1
                    Me.optToWeb.Checked = True
                Case 2
                    Me.optToTraceFile.Checked = True
                Case 3
                    Me.optToBoth.Checked = True
            End Select

            ProgressBarHide()

            SetPictureRout.FormSetIcon(Me, 150)
            OrigCaption = Me.Text

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")

        End Try

    End Sub

    Private Sub Me_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' Closing is refused while a run is active. TryDoEvents in the loops lets close requests
        ' arrive mid-run.
        If UpdateIsActiveFlag Then
            eventArgs.Cancel = True
            Exit Sub
        End If

    End Sub

    Private Sub Me_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        ' Saved on close so the next session starts with the same destination.
        RegistryX.RegistryWriteInt32(REG_OUTPUT_TO, OutputTo)

    End Sub

    'This sub is executed at Sql input and Sql input complete.
    Private Sub SetMeActive(ByVal CurrentName As String, ByVal BoolVal As Boolean)
        ' Static so the closing call can read and show the same file the opening call created.
        Static TraceFile As String = ""

        Dim WasActive As Boolean = UpdateIsActiveFlag
        UpdateIsActiveFlag = BoolVal 'True if being updated.

        Try

            If UpdateIsActiveFlag Then

                Me.Text = OrigCaption & " - ACTIVE - " & CurrentName
                EnableMe(False)
                If (OutputTo And 2) <> 0 Then
                    TraceFile = FolderAndFilename(OutputFolder, "WebUpdateTrace.sql")
                    ' Deleted first so each trace holds only the statements of this run.
                    FileRoutX.FileDelete(TraceFile, 0)
                    Dim TraceAppend As Boolean
                    Me.TraceWriter = TextWriterRout.TextWriterOpen(TraceFile, TraceAppend, 0)
                End If

            Else

                Me.Text = OrigCaption
                Me.EnableMe(True)
                If WasActive AndAlso (OutputTo And 2) <> 0 Then
                    TextWriterRout.TextWriterClose(Me.TraceWriter)
                    Dim TraceAppend As Boolean
                    Dim TraceString As String
                    ' Read only after the writer is closed, so buffered lines are in the file.
                    TraceString = FileRoutX.FileContentsReadString(TraceFile, TraceAppend)
                    MYMSGBOXX.MyTextViewerOwner(Me, 0, 0, MyMsgBox2X.MMB2.NONE, "Web Update Trace File  -  " & CurrentName, TraceFile, TraceString, "", 12291, 72, 0)
                End If

            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub EnableMe(ByVal BoolVal As Boolean)
        Try
            Me.cmdAddHandlesToPhrases.Enabled = BoolVal
            Me.cmdUpdateListDb.Enabled = BoolVal
            Me.cmdUpdateRatings.Enabled = BoolVal
            Me.cmdCueSheets.Enabled = BoolVal
            Me.GroupBoxOutputTo.Enabled = BoolVal
            Me.optToWeb.Enabled = BoolVal
            Me.optToTraceFile.Enabled = BoolVal
            Me.optToBoth.Enabled = BoolVal
            WindowControlBoxVisiblePut(Me, BoolVal)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub ProgressBarShow(ByVal CurrentName As String)
        Try
            ' TraceWriter is opened only by this call. Every command must call ProgressBarShow
            ' before its first LocalWebExec when the trace bit is set, including the blanking and
            ' DELETE statements.
            SetMeActive(CurrentName, True) 'Disable other users of this database.
            LocalInProgress = New clsInProgress
            With LocalInProgress
                .SetCallingForm(Me)
                .IpMessage = CurrentName & "..." 'Three periods, not ellipses.
                .ParentHourglassCursor = True
                .CancelButtonVisible = True
                .CancelMsgboxCaption = CurrentName
                .CancelPrompt = "Cancel processing?"
                .MakeModal = True
                .BeginForm()
            End With
            Me.lblSql.Visible = True
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub ProgressBarHide()
        Try
            ' LocalInProgress is Nothing when ExitSub is reached before ProgressBarShow, for
            ' example after a declined password prompt.
            If LocalInProgress IsNot Nothing Then
                LocalInProgress.EndForm()
                LocalInProgress = Nothing
            End If
            With Me.lblSql
                .Text = ""
                .Visible = False
            End With
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    'Display the current SQL command on the Current Command label.
    'Copied from WebExecSql.vb.
    Private Sub UpdateLabelSql(ByRef SqlStr As String)
        With Me.lblSql
            .Text = SqlStr
            ' Refresh repaints right away because the loops run on the UI thread and pump messages
            ' only through TryDoEvents.
            .Refresh()
        End With
    End Sub

    Private Sub optToBoth_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles optToBoth.CheckedChanged
        If optToBoth.Checked Then OutputTo = 3
    End Sub
    Private Sub optToTraceFile_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles optToTraceFile.CheckedChanged
        If optToTraceFile.Checked Then OutputTo = 2
    End Sub
    Private Sub optToWeb_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles optToWeb.CheckedChanged
        If optToWeb.Checked Then OutputTo = 1
    End Sub

    'Escape a value for use inside a quoted string literal of a web SQL statement.
    Private Shared Function SqlEscapeString(ByVal Value As String) As String
        ' Nothing becomes an empty string literal.
        If Value Is Nothing Then Return ""
        ' Each character is handled once, so a backslash added here is never escaped again.
        ' Example: O'Br\x becomes O\'Br\\x.
        Dim Sb As New StringBuilder(Value.Length + 8)
        For Each Ch As Char In Value
            Select Case Ch
                Case "\"c
                    Sb.Append("\\")
                Case "'"c
                    Sb.Append("\'")
                Case """"c
                    Sb.Append("\""")
                Case ControlChars.NullChar
                    Sb.Append("\0")
                Case ControlChars.Cr
                    Sb.Append("\r")
                Case ControlChars.Lf
                    Sb.Append("\n")
                Case ChrW(26)
                    Sb.Append("\Z")
                Case Else
                    Sb.Append(Ch)
            End Select
        Next
        Return Sb.ToString()
    End Function

    ''' <summary>
    ''' The statement goes to the trace before it is sent, so a failing statement still appears in
    ''' the trace. With bit 1 clear, ExecuteSqlStr is not called, so ErrorFlag and ResultStr keep
    ''' the values the caller passed in.
    ''' </summary>
    Private Sub LocalWebExec(ByVal CurrentName As String, ByRef SqlStr As String, ByRef ErrorFlag As Boolean, ByRef ResultStr As String, ByVal OptionMask As Int16)
        Try
            If (OutputTo And 2) <> 0 Then
                TraceWriter.WriteLine(SqlStr)
            End If
            If (OutputTo And 1) <> 0 Then
                UpdateLabelSql(SqlStr)
                WebExecSql.WebExecSql.ExecuteSqlStr(Me, CurrentName, SqlStr, ErrorFlag, ResultStr, OptionMask)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdUpdateIdeaHandles_Click(sender As System.Object, e As System.EventArgs) Handles cmdUpdateIdeaHandles.Click
        Dim ErrorFlag As Boolean
        Const CurrentName As String = "Idea Table Handles"
        Dim SeqCmd As String
        Dim HandleList() As Short
        Const NHandleMax As Integer = 50
        ReDim HandleList(NHandleMax)

        Dim SqlStr As String
        Dim ResultStr As String = ""

        Dim IdeaCount As String
        Dim IdeaTxt As String
        Dim ExtractList() As String
        Dim ExtractMax As Int32
        Dim SuccessCount As Integer
        Dim NProcessed As Integer
        Dim SeqInd As Integer
        Dim CurStr As String = ""

        Try

            If OutputTo <> 2 Then
                If Not WebMiscRout.GotInternetConnection(CurrentName, True) Then GoTo ExitSub
                If Not WebExecSql.WebExecSql.PromptForPassword(Me) Then GoTo ExitSub
            End If

            'Read idea count and idea list.
            'Cannot use GetBoundUrlContentsText because not enough data is returned.
            SqlStr = "https://www.dance-lists.example/ideas_csds_get_info.php"
            IdeaCount = WebMiscRout.GetUrlContentsText(SqlStr, ErrorFlag, 0, 100, "", "")
            If ErrorFlag Then GoTo ExitSub

            ExtractList = Split(RemoveCharX.RemoveNonPrintableChars(IdeaCount), ";")
            ExtractMax = ExtractList.Length - 1

            Dim SeqStr As String
            Dim LengthStr As Integer
            Dim DeltaPercent As Single

            LengthStr = NetMisc.ValInt32(ExtractList(0))
            DeltaPercent = NorleniaMisc.GetDeltaPercent(LengthStr)
            ProgressBarShow(CurrentName)

            Dim Ip As Integer
            Dim IdeaId As Integer
            Dim IdeaStr As String

            SuccessCount = 0
            NProcessed = 0

            Ip = 0 'Index into ExtractList().

            ' Element 0 of ExtractList holds the count, and elements 1 to count hold the IdeaIds.
            ' The count must not exceed ExtractMax.
            Do While (Ip < LengthStr) And (Not LocalInProgress.IsCancelled)
                Ip = Ip + 1
                LocalInProgress.TryDoEvents()

                'Extract Idea ID and then the idea content.
                IdeaId = NetMisc.ValInt32(ExtractList(Ip))
                IdeaStr = "https://www.dance-lists.example/ideas_csds_get_record_text.php?IdeaId=" & IdeaId
                IdeaTxt = WebMiscRout.GetUrlContentsText(IdeaStr, ErrorFlag, 0, 100, "", "")
                If ErrorFlag Then GoTo ExitSub

                Dim StrArr() As String
                StrArr = SeqRout2X.ExtractTextLines(IdeaTxt, 8) 'Starts reading at line 8 (1 based).
                Dim LastArr As Integer
                Dim Jp As Integer
                Dim Kp As Integer
                LastArr = StrArr.Length - 1
                Dim HandleSb As StringBuilder
                HandleSb = New StringBuilder
                Dim NewIdeaFlag As Boolean = True 'Set false if a non-empty CurStr is found.
                For Jp = 1 To LastArr
                    PARSROUTX.ParseTextString(StrArr(Jp), CurStr, SeqInd, HandleList, 1)

                    'Generate a new HandleListStr with a leading comma.
                    If CurStr.Length > 0 Then 'An error was returned.
                        NewIdeaFlag = False
                        MyMsgBox2NoReturn(CurStr, MsgBoxStyle.OkOnly, "IdeaId = " & IdeaId, MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                    Else
                        For Kp = 1 To SeqInd
                            HandleSb.Append("," & HandleList(Kp))
                        Next Kp
                    End If
                Next Jp

                'Update all of the idea table records.
                If Not NewIdeaFlag Then
                    HandleSb.Length = 0
                Else
                    ' Example: lines parsing to 18 and then 20 give ",18,20,". An idea with no
                    ' handles gets a single ",".
                    HandleSb.Append(",")
                End If
                'like '%,18,20,%'.
                SeqCmd = "UPDATE IdeaTable SET HandleList = """ & HandleSb.ToString & """ WHERE IdeaId = " & IdeaId
                LocalWebExec(CurrentName, SeqCmd, ErrorFlag, ResultStr, 0)
                If ErrorFlag Then GoTo ExitSub
                If NewIdeaFlag Then
                    SuccessCount += 1
                    LocalInProgress.CounterValue = SuccessCount
                End If

                NProcessed += 1
                ' Ip runs from 1 to LengthStr, so the gauge scales with ideas fetched.
                LocalInProgress.GaugePercent = CShort(Ip * DeltaPercent)

            Loop
            If Not LocalInProgress.IsCancelled Then
                If OutputTo <> 2 Then
                    SeqStr = "Success count = " & SuccessCount _
                                    & vbCrLf & "NProcessed = " & NProcessed
                    MyMsgBox2OwnerNoReturn(Me, SeqStr, MsgBoxStyle.OkOnly, CurrentName, MyMsgBox2X.MMB2.MSIE, 0, 0, 0, "", "", "")
                End If
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")

        End Try ' Main Try...Catch...Finally...

ExitSub:
        SetMeActive(CurrentName, False) 'Enable other users of this database.
        ProgressBarHide()

    End Sub

    Private Sub cmdUpdateWriteSeqAbbrev_Click(sender As System.Object, e As System.EventArgs) Handles cmdUpdateWriteSeqAbbrev.Click
        Dim ErrorFlag As Boolean
        Const CurrentName As String = "Update WriteSeqAbbrev"
        Dim SeqCmd As String
        Dim WebLevelNumber As Integer

        Dim SeqStr As String
        Dim LengthStr As Integer
        Dim ResultStr As String = ""

        Dim Phrase As String
        Dim ApostrophedPhrase As String

        Try

            If OutputTo <> 2 Then
                If Not WebMiscRout.GotInternetConnection(CurrentName, True) Then GoTo ExitSub
                If Not WebExecSql.WebExecSql.PromptForPassword(Me) Then GoTo ExitSub
            End If

            ProgressBarShow(CurrentName)
            ''Open and scan abbreviation database.
            LengthStr = Csds2X.AbbreviationDatabase.NRec
            Dim RecordId As Integer = 0
            With LocalInProgress
                .GaugeMaxValue = LengthStr
                .GaugeValue = 0
                .GaugeVisible = True
            End With
            NetMisc.DoEvents()
            Dim AbbreviationName As String = ""
            Dim SeqList() As Short
            Dim NSeq As Integer
            Dim HandleStr As String = ""
            ReDim SeqList(200)

            ' The table is emptied and refilled. A cancel or error partway leaves only the rows
            ' already inserted.
            SeqCmd = "DELETE FROM WriteSeqAbbrev;"
            LocalWebExec(CurrentName, SeqCmd, ErrorFlag, ResultStr, 0)
            If ErrorFlag Then GoTo ExitSub

            Do While (RecordId < LengthStr) And (Not LocalInProgress.IsCancelled)
                LocalInProgress.TryDoEvents()
                RecordId = RecordId + 1

                Csds2X.AbbreviationDatabase.GetIthRecord(RecordId, AbbreviationName, Phrase)
                AbbreviationName = SqlEscapeString(AbbreviationName)
                ApostrophedPhrase = SqlEscapeString(Phrase)
                ' ApostrophedPhrase is taken before this line, so the Expansion column is escaped
                ' once. The backslash-escaped copy is used only for parsing.
                Phrase = Phrase.Replace("'", "\'")
                PARSROUTX.ParseTextString(Phrase, HandleStr, NSeq, SeqList, 1)
                ' Handles become a level index, then a level string, then the web level number.
                WebLevelNumber = WebLevelRout.WebLevelIndFromWebLevelStr(LEVROUTX.LevelIndToLevelStr(PARSROUTX.HandleListToLevelIndex(SeqList, NSeq), 1), 3)
                ' Id is the local record ordinal 1..NRec, not a stored key, so it follows the
                ' local order.
                SeqCmd = "INSERT INTO WriteSeqAbbrev (Id, Abbreviation, Expansion, LevelInd) VALUES (" _
                         & RecordId & ",'" _
                         & AbbreviationName & "','" _
                         & ApostrophedPhrase & "'," _
                         & WebLevelNumber & ");"

                LocalWebExec(CurrentName, SeqCmd, ErrorFlag, ResultStr, 0)
                If ErrorFlag Then GoTo ExitSub
                LocalInProgress.CounterValue = RecordId
                LocalInProgress.GaugeValue = RecordId
            Loop
            If Not LocalInProgress.IsCancelled Then
                If OutputTo <> 2 Then
                    SeqStr = "Done"
                    MyMsgBox2OwnerNoReturn(Me, SeqStr, MsgBoxStyle.OkOnly, CurrentName, MyMsgBox2X.MMB2.MSIE, 0, 0, 0, "", "", "")
                End If
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")

        End Try ' Main Try...Catch...Finally...

ExitSub:
        SetMeActive(CurrentName, False) 'Enable other users of this database.
        ProgressBarHide()
    End Sub

End Class
