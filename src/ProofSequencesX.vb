Imports System.Text
Imports System.IO

Module ProofSequencesX

    ''' <summary>
    ''' True while a batch proofread runs. It is false during editor calls and after the run.
    ''' </summary>
    Public ProofreadSequencesViaListIpFlag As Boolean = False

    ''' <summary>
    ''' The web data fields are set at the start of a run and read by ProofreadSingleSequence and
    ''' WebDataAdd.
    ''' </summary>
    Public GenerateWebDataPathname As String = ""
    Public GenerateWebDataActiveFlag As Boolean = False
    Public GenerateWebDataLinesAdded As Integer = 0

    ''' <summary>
    ''' With ProcessAllFlag false, records with bit 1 of FlagMask set are skipped. With
    ''' SkipEmptyFlag true, records with no text are skipped.
    ''' </summary>
    Public Structure StructProofFlags
        Public ProcessAllFlag As Boolean
        Public SkipEmptyFlag As Boolean
        Public SkipPossibleGratuitousFlag As Boolean
        Public OpenEditorIfBadFlag As Boolean
        Public ShowIdsOfProofreadItemsFlag As Boolean
        Public Sub Initialize()
            Me.ProcessAllFlag = True
            Me.SkipEmptyFlag = False
            Me.SkipPossibleGratuitousFlag = False
            Me.OpenEditorIfBadFlag = False
            Me.ShowIdsOfProofreadItemsFlag = False
        End Sub
    End Structure

    Public Sub ProofSequences()

        Try

            Dim ReductionLevelStr As String = String.Empty
            Dim FirstLastPtrListStr As String = String.Empty
            Dim ProofFlags As StructProofFlags
            Dim SuccessFlag As Boolean
            Call PRFROUTX.ProofGetReductionType("", ReductionLevelStr, FirstLastPtrListStr, ProofFlags, SuccessFlag, 3)
            ' A false SuccessFlag ends the whole command with nothing proofread.
            If (SuccessFlag = False) Then Exit Sub
            Dim dbcap As String = "Sequence Database " & ReductionLevelStr

            Dim [error] As SeqIoRoutX.EnumSeqIoError

            Dim FirstLast As DatabaseCsdsX.SeqFirstRecord
            FirstLast = Csds2X.SeqDatabaseList.FirstRecGet(ReductionLevelStr, [error])
            If ([error] <> SeqIoRoutX.EnumSeqIoError.SUCCESS) Then Exit Sub

            Dim xsa() As String
            xsa = FindTok3X.FindTok3(FirstLastPtrListStr, ", ", 65)

            Dim SeqStartIndex As Integer
            Dim NItems As Integer
            Dim ipcar1 As Short
            Dim PrintList As New clsPrintList
            PrintList.Init(8)
            ' Tokens are read starting at index 1, so xsa(0) is not used as a range.
            For ipr As Integer = 1 To xsa.Length - 1
                Call DecodeRangeToken4X.DecodeRangeToken4(xsa(ipr), FirstLast.StartSeqIndex, FirstLast.EndSeqIndex, SeqStartIndex, NItems, ipcar1)
                PrintList.AddRange(ReductionLevelStr, SeqStartIndex, NItems, 1)
            Next ipr

            Dim GenerateWebDataFlag As Boolean = NorleniaPromptGenerateWebDataFlag()

            Call ProofreadSequencesViaList(PrintList, ProofFlags, "Proofreading " & dbcap, dbcap, GenerateWebDataFlag)

            PrintList = Nothing

        Catch exception As Exception
            Call ExceptionRout.ExceptionMessage(exception, "")
        End Try

    End Sub

    Public Sub ProofreadSequencesViaList(ByRef CurSeqList As clsPrintList, ByVal ProofFlags As StructProofFlags, ByVal WhatStr As String, ByVal TitleStr As String, Optional ByVal GenerateWebDataFlag As Boolean = False)

        Dim GratuitousFullStr As New StringBuilder
        Dim ProofreadSeqDb As New clsSeqDatabase
        Dim cap As String

        Try

            If (GenerateWebDataFlag = True) Then
                GenerateWebDataPathname = FileRoutX.FolderAndFilename(CSDS1.OutputFolder, "GenerateWebData.txt")
                If (File.Exists(GenerateWebDataPathname) = True) Then Call FileRoutX.FileDelete(GenerateWebDataPathname, 0)
                GenerateWebDataActiveFlag = True
                GenerateWebDataLinesAdded = 0
            End If

            Dim i1 As Integer
            Dim ipEnd As Integer = CurSeqList.GetNItems()
            Dim ipEndSeq As Integer = CurSeqList.GetNEntry()

            Dim ip As New clsInProgress
            With ip
                .SetCallingForm(Form.ActiveForm)
                .FormCaption = WhatStr & "..."
                .IpMessage = ""
                .CancelButtonVisible = True
                .GaugeVisible = True
                .ParentHourglassCursor = True
                .GaugeMaxValue = ipEnd
                .MakeModal = True
                .Topmost = True
                Call .BeginForm()
            End With

            CSDS1.BatchCheckForGratuitousFlag = True
            Dim GoodCount As Integer = 0
            Dim TotalCount As Integer = 0
            Dim eb As String = "--------------------------------"
            ProofreadSequencesViaListIpFlag = True

            Dim SeqDbName As String = String.Empty

            Dim SeqIndex As Integer
            Dim ierr As SeqIoRoutX.EnumSeqIoError

            Dim ErrorStr As String = String.Empty
            Dim GratuitousStr As String = String.Empty

            Dim NeedToProofFlag As Boolean
            Dim DbName As String
            Dim FirstLast As DatabaseCsdsX.SeqFirstRecord
            Dim SeqRec As DatabaseCsdsX.SeqRecord
            Dim FirstSeq As Integer
            Dim LastSeq As Integer
            Dim ipseqdb As Integer
            Dim ipallseq As Integer
            Dim AbortFlag As Boolean

            ipseqdb = 0
            ipallseq = 0

            ' Both loops test IsCancelled, so a cancel takes effect after the current sequence.
            Do While (ipallseq < ipEndSeq) And ip.IsCancelled = False

                ipallseq += 1
                Call CurSeqList.GetEntryByIndex(ipallseq, SeqDbName, FirstSeq, LastSeq)

                Call ProofreadSeqDb.DatabaseOpen(SeqDbName, 0, ierr)
                FirstLast = ProofreadSeqDb.FirstRecGet(0, ierr)
                ' FirstSeq = 0 and LastSeq = -1 make the inner loop run zero times for this entry.
                If (ierr <> SeqIoRoutX.EnumSeqIoError.SUCCESS) Then
                    FirstSeq = 0
                    LastSeq = -1
                End If

                Select Case FirstLast.SeqType
                    Case DatabaseCsdsX.ESeqType.SQUARE_DANCE, _
                         DatabaseCsdsX.ESeqType.ANYTIME_SQ, _
                         DatabaseCsdsX.ESeqType.MAZE, _
                         DatabaseCsdsX.ESeqType.PROPOSITION_COMPARISON, _
                         DatabaseCsdsX.ESeqType.TRACING_INFINITY_SYMBOLS, _
                         DatabaseCsdsX.ESeqType.Z_Z
                        ' this is okay
                    Case Else
                        FirstSeq = 0
                        LastSeq = -1
                End Select

                ' SeqIndex starts one below FirstSeq because it is incremented at the top of the
                ' loop. After the loop it holds the last index visited, which the abort message
                ' uses.
                SeqIndex = FirstSeq - 1

                If (GenerateWebDataActiveFlag = True) Then
                    ' When web data is being generated, a database whose NDancer is not 8 gets
                    ' LastSeq = FirstSeq - 1, so its inner loop runs zero times.
                    If (FirstLast.NDancer <> 8) Then LastSeq = SeqIndex
                End If

                Do While (SeqIndex < LastSeq) And ip.IsCancelled = False
                    SeqIndex += 1
                    DbName = SeqDbName & "-" & SeqIndex

                    Call ip.TryDoEvents()
                    ip.IpMessage = DbName

                    SeqRec = ProofreadSeqDb.DataRecGet(SeqIndex, ierr, 1)

                    NeedToProofFlag = (ierr = SeqIoRoutX.EnumSeqIoError.SUCCESS)
                    If (NeedToProofFlag = True) Then
                        If (ProofFlags.ProcessAllFlag = False) Then
                            ' When not processing all records, those with bit 1 of FlagMask set
                            ' are skipped.
                            If ((SeqRec.FlagMask And 1) <> 0) Then NeedToProofFlag = False
                        End If
                        If (ProofFlags.SkipEmptyFlag = True) Then
                            If (SeqRec.LenText <= 0) Then NeedToProofFlag = False
                        End If
                    End If

                    If (NeedToProofFlag = True) Then

                        Call ProofreadSingleSequence(SeqDbName, SeqIndex, ProofFlags, ErrorStr, GratuitousStr)

                        ' An empty ErrorStr counts the sequence as good.
                        If (ErrorStr.Length <= 0) Then
                            GoodCount += 1
                            ip.CounterValue = GoodCount
                            If (GratuitousStr.Length > 0) Then
                                Call GratuitousFullStr.AppendLine(eb)
                                Call GratuitousFullStr.AppendLine(GratuitousStr)
                            End If
                            If (ProofFlags.ShowIdsOfProofreadItemsFlag = True) Then
                                If (SeqRec.LenText <= 0) Then
                                    Call GratuitousFullStr.AppendLine(SeqDbName & "-" & SeqIndex & "  --  SEQUENCE IS EMPTY")
                                Else
                                    Call GratuitousFullStr.AppendLine(SeqDbName & "-" & SeqIndex & "  --  SUCCESS")
                                End If
                            End If
                        Else
                            Call GratuitousFullStr.AppendLine(eb)
                            Call GratuitousFullStr.AppendLine(DbName)
                            Call GratuitousFullStr.AppendLine(ErrorStr)
                            If (GratuitousStr.Length > 0) Then Call GratuitousFullStr.AppendLine(GratuitousStr)
                            If (ProofFlags.OpenEditorIfBadFlag = True) Then

                                ' The progress form is hidden and ProofreadSequencesViaListIpFlag
                                ' is false for as long as the editor is open. Both are restored
                                ' afterwards.
                                ip.ShowInTaskbar = False
                                Call ip.HideForm()

                                ProofreadSequencesViaListIpFlag = False
                                Call SeqEditGraphicsMode(SeqDbName, SeqIndex)
                                ProofreadSequencesViaListIpFlag = True

                                Call ip.ShowForm()
                                ip.ShowInTaskbar = True

                                Dim msg As String
                                msg = "Select action"
                                Dim NChoices As Integer
                                Dim MnuStr(2) As String
                                Dim [Default] As Integer
                                NChoices = 2
                                MnuStr(1) = "Continue Proofreading"
                                MnuStr(2) = "Abort"
                                [Default] = 1
                                ' ButtonBox returns the chosen button through [Default]. Abort
                                ' takes effect only after a Yes confirm, and it stops both loops
                                ' once the current sequence is done.
                                Call ButtonBoxX.ButtonBox(Form.ActiveForm, "Proofreading Sequences via List", msg, NChoices, MnuStr, [Default], MyMsgBox2X.MMB2.DOCUMENT, 1898, 0)
                                Select Case [Default]
                                    Case 2
                                        msg = "Abort proofreading ?"
                                        Dim ans2 As MsgBoxResult
                                        ans2 = MyMsgBox2Owner(Form.ActiveForm, msg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Confirm Abort", MyMsgBox2X.MMB2.ME, 0, 0, 0, "", "", "")
                                        If (ans2 = MsgBoxResult.Yes) Then
                                            ip.IsCancelled = True
                                        End If
                                End Select

                            End If
                        End If

                        TotalCount += 1

                    End If

                    ' The gauge counts every index visited, including skipped ones, while
                    ' CounterValue shows only good sequences.
                    ipseqdb += 1
                    ip.GaugeValue = ipseqdb

                Loop

            Loop

            CSDS1.BatchCheckForGratuitousFlag = False

            Call NetMisc.DoEvents()

            AbortFlag = ip.IsCancelled

            Call ip.EndForm()
            ip = Nothing

            Dim all As String = String.Empty
            Call CurSeqList.GetAllDataInStringFormat(all, i1)

            ' Bad is processed minus good, so 10 processed with 7 good reports 3 bad.
            cap = TitleStr & vbCrLf & vbCrLf & CStr(TotalCount) & " processed, " & CStr(GoodCount) & " good, " & CStr(TotalCount - GoodCount) & " bad." & vbCrLf & vbCrLf
            If (AbortFlag = True) Then cap = cap & "Search aborted via user request." & vbCrLf & "Last sequence processed = " & SeqDbName & "-" & SeqIndex & vbCrLf & vbCrLf
            cap = cap & "Sequence list:" & vbCrLf & IndentTextX.IndentText(all, 3) & vbCrLf
            If (GratuitousFullStr.Length > 0) Then
                cap = cap & vbCrLf & GratuitousFullStr.ToString() & vbCrLf & eb
            End If

            Call MYMSGBOXX.MyTextViewerOwner(My.Forms.frmMain, -1, -1, MyMsgBox2X.MMB2.ME, WhatStr, "", cap, "", 12803, 1600, 0)

        Catch exception As Exception
            Call ExceptionRout.ExceptionMessage(exception, "")
        End Try

        ' This is outside the Try, so the flag is cleared even after an exception.
        ProofreadSequencesViaListIpFlag = False
        GenerateWebDataActiveFlag = False

        If (GenerateWebDataFlag = True) AndAlso (File.Exists(GenerateWebDataPathname) = True) Then
            Dim LinesBeforeSort As Integer = 0
            Dim LinesAfterSort As Integer = 0
            Dim s1 As StreamReader = New StreamReader(GenerateWebDataPathname)
            Dim line As String = ""
            Dim col As New ArrayList
            While (Not line Is Nothing)
                line = s1.ReadLine
                If (Not line Is Nothing) Then
                    Call col.Add(line)
                    LinesBeforeSort += 1
                End If
            End While
            Call s1.Close()
            Call FileRoutX.FileDelete(GenerateWebDataPathname, 0)
            Call col.Sort()
            Dim ResetDataBool As Boolean
            Call FileCreateX.FileCreate(GenerateWebDataPathname, 0, ResetDataBool)
            Dim tw As System.IO.StreamWriter
            tw = My.Computer.FileSystem.OpenTextFileWriter(GenerateWebDataPathname, True)
            ' The output file empties the table and restarts its AUTO_INCREMENT numbering before
            ' the inserts, so loading it replaces the table's contents.
            Call tw.WriteLine("DELETE FROM WriteSeqTable;")
            Call tw.WriteLine("ALTER TABLE WriteSeqTable AUTO_INCREMENT = 1;")
            ' The sentinel only has to differ from the first real key. Sorting puts equal keys
            ' next to each other, so keeping only the first line of each run leaves one row per
            ' Bef and HandleList pair, whichever sorts first.
            Dim LastBeforeKey As String = "arf"
            Dim ThisBeforeKey As String
            Dim ipx As Integer
            For Each line In col
                If (line.Length > 0) Then
                    ' If XXX is missing, or sits at position 0, the whole line is used as the key.
                    ipx = line.IndexOf("XXX")
                    If (ipx > 0) Then
                        ThisBeforeKey = line.Substring(0, ipx)
                    Else
                        ThisBeforeKey = line
                    End If
                    If (ThisBeforeKey <> LastBeforeKey) Then
                        LastBeforeKey = ThisBeforeKey
                        Call tw.WriteLine(line.Replace("XXX", ""))
                        LinesAfterSort += 1
                    End If
                End If
            Next
            Call tw.Close()
            cap = GenerateWebDataLinesAdded & " line(s) added" & vbCrLf & vbCrLf & "Lines before sort = " & LinesBeforeSort & vbCrLf & "Lines after sort = " & LinesAfterSort
            Call OutputFileCreatedX.OutputFileCreated(cap, "Web Data Pathname", GenerateWebDataPathname, 32)
            GenerateWebDataActiveFlag = False
        End If

        ' One object is reopened for each list entry and closed once here.
        Call ProofreadSeqDb.DatabaseClose()
        ProofreadSeqDb = Nothing

        Call ApplicationSetFocus("")

    End Sub

    Public Sub ProofreadSingleSequence(ByVal SeqDbName As String, _
                                       ByVal SeqIndex As Integer, _
                                       ByVal ProofFlags As StructProofFlags, _
                                       ByRef ErrorStr As String, _
                                       ByRef GratuitousStr As String)

        Try

            Dim NHandl As Integer
            Dim ExCallData As ExecuteCall1X.FoundInfoRecord
            Dim pFlag As Boolean
            Dim Handl(80) As Short
            Dim eb As String = String.Empty
            Dim UseNextCallFlag As Boolean
            Dim TempStateData As DatabaseCsdsX.StateDataRecord = New DatabaseCsdsX.StateDataRecord()
            TempStateData.Initialize()
            Dim ub As Integer
            Dim ipst As Integer
            Dim CurlyBraceFlag As Boolean
            Dim sb As StringBuilder = New StringBuilder()

            ErrorStr = String.Empty
            GratuitousStr = String.Empty

            Dim SeqFirstRec As DatabaseCsdsX.SeqFirstRecord
            Dim ierr As SeqIoRoutX.EnumSeqIoError

            Dim LineStartTrimmed As String

            Dim LastLevelInd As Short
            Dim SeqIdStr As String

            Dim PictureList1 As String
            Dim NPicture As Integer
            Dim WriteDb As dao.Database
            Dim fl1 As Boolean
            Dim PictIndex As Integer
            Dim WriteRS As dao.Recordset
            Dim OpenErrorFlag As Boolean
            Dim SeqRec As DatabaseCsdsX.SeqRecord
            Dim HandlUpdated As Boolean
            Dim ipw As Integer
            Dim IpFirst As Integer
            Dim ProofreadOkFlag As Boolean

            Dim SeqRecord As DatabaseCsdsX.SeqRecord
            Dim SeqLines() As String

            Dim HandleArray() As Short

            Dim ip As Integer

            Dim StateData As DatabaseCsdsX.StateDataRecord

            HandlUpdated = False
            ReDim HandleArray(95)

            SeqFirstRec = Csds2X.SeqDatabaseList.FirstRecGet(SeqDbName, ierr)
            If (ierr <> SeqIoRoutX.EnumSeqIoError.SUCCESS) Then Exit Sub

            ' Sequences that cannot be used for web data return with ErrorStr empty.
            If (GenerateWebDataActiveFlag = True) Then
                If (SeqFirstRec.NDancer <> 8) Then Exit Sub
                If (SeqFirstRec.HexFlag = True) Then Exit Sub
            End If

            ' This is a range of enum values, so adding members between FIGURE_FILE and CAR_LIN
            ' changes which types are rejected here.
            Select Case SeqFirstRec.SeqType
                Case DatabaseCsdsX.ESeqType.FIGURE_FILE To DatabaseCsdsX.ESeqType.CAR_LIN, _
                     DatabaseCsdsX.ESeqType.SIGNED_STANDARD
                    ErrorStr = "This sequence must be proofread via Specialty Squares" & vbCrLf & "Try 'Sequence Edit [Graphics]"
                    Exit Sub
            End Select

            SeqRecord = SeqIoRoutX.SeqDbDataRecGet(SeqDbName, SeqIndex, 1, ierr)
            If (ierr <> SeqIoRoutX.EnumSeqIoError.SUCCESS) Then Exit Sub

            SeqIdStr = SeqDbName & "-" & CStr(SeqIndex)

            PictureList1 = String.Empty
            NPicture = 0
            WriteDb = Nothing
            WriteRS = Nothing

            SeqLines = SeqRecordRoutX.SeqTextArrayFromSeqRec(SeqRecord, 5)

            IpFirst = 0
            ipst = SeqLines.Length - 1
            StateData = StateDataRoutinesX.StateDataSquareUpFromSeqFirstRecord(SeqFirstRec)

            Dim ParseCallNameBadLineFlag As Boolean = False

            ipw = 0

            Do While (ipw < ipst) And (ParseCallNameBadLineFlag = False)

                ipw += 1

                Dim curline As String = SeqLines(ipw)

                LineStartTrimmed = RemoveExtraSpaces(RemoveParentheses(SeqLines(ipw), RemoveParenX.ParenType.NORMAL), 0)

                SeqLineRemoveFormatting(LineStartTrimmed)

                ' A trailing comma is removed only when something is left before it, so a lone ","
                ' stays as it is.
                If (LineStartTrimmed.Length > 1) AndAlso (Right(LineStartTrimmed, 1) = ",") Then
                    LineStartTrimmed = Mid(LineStartTrimmed, 1, LineStartTrimmed.Length - 1)
                End If

                ' A "PERM=" line sets the formation directly instead of executing a call. Its text
                ' is added to the listing without running a call.
                Dim m As Integer = CallNameToPerm(LineStartTrimmed)
                If (m <> -1) Then
                    TempStateData = PermNumberToStateData(m, fl1)
                    If (fl1 = True) Then
                        ParseCallNameBadLineFlag = True
                        Call MsgBox("Bad value for " & LineStartTrimmed)
                    Else
                        StateData = DatabaseCsdsX.CopyOfStateDataRecord(TempStateData)
                        sb.AppendLine("  " & ipw & ": " & LineStartTrimmed)
                    End If
                    Continue Do
                End If

                Call ParseCallName(LineStartTrimmed, NHandl, Handl, ub, pFlag, eb, CurlyBraceFlag, 8)

                If (pFlag = False) Then
                    ParseCallNameBadLineFlag = True
                    sb.AppendLine("Parse error on line " & ipw & "  =  " & eb & "  =  " & LineStartTrimmed)
                    ErrorStr = sb.ToString()
                    Continue Do
                End If

                If (NHandl <= 0) Then

                    ' The raw line is tested because the trimmed copy has already had its
                    ' parentheses removed.
                    If (curline.Contains("(#formation#)")) Then

                        ' The picture table is opened only on the first formation line. It is
                        ' closed below only when NPicture > 0.
                        If (NPicture = 0) Then

                            Dim DbPathname As String = FolderAndFilename(CSDS1.SeqFolder, SeqDbName & ".SeqMdb")
                            WriteDb = MdbDatabaseOpen(DbPathname, OpenErrorFlag)
                            If (OpenErrorFlag = True) Then
                                ErrorStr = "Unable to open picture table " & DbPathname
                                Exit Sub
                            End If

                            WriteRS = RecordsetOpenTable(WriteDb, "PictRec", OpenErrorFlag, 0)
                            If (OpenErrorFlag = True) Then
                                ErrorStr = "Unable to open picture table " & DbPathname
                                Call MdbDatabaseClose(WriteDb)
                                Exit Sub
                            End If

                        End If

                        NPicture += 1
                        ' The picture records the state before any later call on this line changes
                        ' it.
                        PictIndex = SeqPictRout.SeqPictItemAdd(WriteDb, WriteRS, SeqIndex, StateData)

                        ' PictureList1 is a comma list of picture indexes, e.g. "12,13".
                        If (NPicture > 1) Then PictureList1 = PictureList1 & ","
                        PictureList1 = PictureList1 & PictIndex.ToString()

                    End If

                    Continue Do

                End If


                ' This is cleared before each call, so the check below only sees text produced by
                ' this call.
                If (CSDS1.BatchCheckForGratuitousFlag = True) Then CSDS1.BcGratuitousStr = String.Empty
                Dim cn As ExecuteCall1X.ExecuteCallRecord
                cn = ExecuteCall1X.ExecuteCallInit("Proofread " & SeqIdStr)
                Call ExecuteCall1X.ExecuteCall(cn, StateData, TempStateData, Handl, NHandl, ExCallData, ExecuteCall1X.XEQ.NO_PROMPT)

                If (ExCallData.FoundFlag = True) Then
                    ' FixRecycleIssue may rewrite Handl and set HandlUpdated. HandleArray collects
                    ' the rewritten handles in order and keeps only the first 95; any beyond that
                    ' are dropped.
                    Call PARSROUTX.FixRecycleIssue(ExCallData, Handl, NHandl, HandlUpdated)
                    For ip = 1 To NHandl
                        If (IpFirst < 95) Then
                            IpFirst += 1
                            HandleArray(IpFirst) = Handl(ip)
                        End If
                    Next
                    sb.AppendLine("  " & ipw & ": " & HandleListToCallName(Handl, NHandl))
                    ' This must run before StateData is advanced on the next line, because
                    ' WebDataAdd needs both the before and after states of the call.
                    If (GenerateWebDataActiveFlag = True) Then Call WebDataAdd(Handl, NHandl, StateData, TempStateData, LineStartTrimmed)
                    StateData = DatabaseCsdsX.CopyOfStateDataRecord(TempStateData)
                Else
                    sb.AppendLine("  " & ipw & ": " & HandleListToCallName(Handl, NHandl))
                    ParseCallNameBadLineFlag = True
                    sb.AppendLine()
                    sb.AppendLine("Call not found on line " & ipw & "  =  " & LineStartTrimmed)
                    ErrorStr = sb.ToString()
                End If

                If (CSDS1.BatchCheckForGratuitousFlag = True) Then
                    If (ProofFlags.SkipPossibleGratuitousFlag = False) Then
                        If (CSDS1.BcGratuitousStr.Length > 0) Then
                            If (GratuitousStr.Length > 0) Then GratuitousStr += vbCrLf
                            GratuitousStr = GratuitousStr & SeqIdStr & ": " & CSDS1.BcGratuitousStr
                        End If
                    End If
                End If

            Loop

            If (NPicture > 0) Then
                Call RecordsetClose(WriteRS)
                Call MdbDatabaseClose(WriteDb)
            End If

            If (ParseCallNameBadLineFlag = False) Then

                ' The stored handle list of the sequence is rewritten only when some call's
                ' handles changed. Slots after the last collected handle are zeroed so no old
                ' handles remain.
                If (HandlUpdated = True) Then
                    If (IpFirst < 95) Then
                        For ip = (IpFirst + 1) To 95
                            HandleArray(ip) = 0
                        Next
                    End If
                    For ip = 1 To 95
                        SeqRecord.Handl(ip) = HandleArray(ip)
                    Next
                    Call SeqIoRoutX.SeqDbDataRecPut(SeqDbName, SeqIndex, SeqRecord)
                End If

                ' Resolution is checked on the state reached after the last line.
                Call SeqDetermineIfSeqResolves(SeqDbName & "-" & SeqIndex, SeqFirstRec, StateData, SeqLines, ipst, LastLevelInd, UseNextCallFlag, ProofreadOkFlag)
                If (ProofreadOkFlag = True) Then
                    Call SeqIoRoutX.SeqProofreadSet(SeqDbName, SeqIndex, LastLevelInd)
                Else
                    Call SeqIoRoutX.SeqProofreadClear(SeqDbName, SeqIndex)
                    If (ipst = 0) Then
                        If (ProofFlags.SkipEmptyFlag = False) Then
                            ParseCallNameBadLineFlag = True
                            ErrorStr = "Sequence is empty"
                        End If
                    Else
                        ParseCallNameBadLineFlag = True
                        sb.Append("Sequence does not resolve")
                        ErrorStr = sb.ToString()
                    End If
                End If

            End If

            ' The record is read again here, after the writes above, so the picture fields are set
            ' on the latest copy. Writing when either count is nonzero also clears an old picture
            ' list once no formation lines are left. This step runs even after a parse error.
            SeqRec = SeqIoRoutX.SeqDbDataRecGet(SeqDbName, SeqIndex, 5, ierr)
            If (NPicture <> 0) Or (SeqRec.NPicture <> 0) Then
                SeqRec.NPicture = NPicture
                SeqRec.PictIndexArray = PictureList1
                Call SeqIoRoutX.SeqDbDataRecPut(SeqDbName, SeqIndex, SeqRec)
            End If

        Catch exception As Exception
            Call ExceptionRout.ExceptionMessage(exception, "")
        End Try

    End Sub

    Private Sub WebDataAdd(ByRef Handl() As Short, _
                           ByRef NHandl As Integer, _
                           ByVal CurStateData As DatabaseCsdsX.StateDataRecord, _
                           ByVal NewStateData As DatabaseCsdsX.StateDataRecord, _
                           ByVal CallName As String)

        Dim SortKey(8) As Integer
        Dim SkPb(8) As Integer
        Dim SkPm(8) As Integer
        Dim sb21 As StringBuilder = New StringBuilder()
        Dim StartStateData As New DatabaseCsdsX.StateDataRecord
        Dim EndStateData As New DatabaseCsdsX.StateDataRecord
        Dim MaxC1 As Integer = LEVROUTX.LevelIndexFromLevelStr("C1")
        Dim LongIndicatorFlag As Integer
        Dim FoundGoDirectData As Boolean
        Dim HasCenterNFlag As Boolean
        Dim TestLongIndicator As Integer

        Try

            Dim Ok As Boolean

            Ok = True

            If (ArraySearchX.IndexOfValueInInt16Array(519, Handl, 1, NHandl) > 0) Then Ok = False

            If (Ok = True) Then
                ' Handle lists above C1 level are left out of the web data.
                If (PARSROUTX.HandleListToLevelIndex(Handl, NHandl) > MaxC1) Then Ok = False
            End If

            If (Ok = True) Then
                Select Case Handl(1)
                    Case 1468, 1709
                        ' 1468 = pass thru, 1709 = initially
                        Ok = False

                    ' Handl is ByRef, so dropping the leading handle also shifts the caller's
                    ' array and count. The caller has already stored the handles before this runs.
                    Case 1467
                        ' 1467 = circulate
                        NHandl -= 1
                        For i1 As Integer = 1 To NHandl
                            Handl(i1) = Handl(i1 + 1)
                        Next

                    Case 1443
                        ' 1443 = split circulate
                        If (Handl(2) <> 1503) Then
                            NHandl -= 1
                            For i1 As Integer = 1 To NHandl
                                Handl(i1) = Handl(i1 + 1)
                            Next
                        End If
                End Select
            End If

            If (Ok = True) Then
                LongIndicatorFlag = 0
                For i1 As Integer = 1 To NHandl
                    Select Case Handl(i1)
                        Case 1431, 1432
                            ' 1431, 1432 Inverted lines
                            LongIndicatorFlag = 1
                    End Select
                Next
                ' Handle lists with 1431 or 1432 are written only when the current state has a
                ' zero long-axis indicator.
                If (LongIndicatorFlag <> 0) Then
                    Dim LongIndic As Integer = StateDataRoutinesX.StateDataToLongAxisIndicator(CurStateData)
                    If (LongIndic <> 0) Then Ok = False
                End If
            End If

            If (Ok = True) Then
                ' 32350 = next call
                FoundGoDirectData = False
                HasCenterNFlag = False
                ' FoundGoDirectData is set only when an N or P call type comes before 873 in the
                ' list, so the order of handles matters here.
                For i1 As Integer = 1 To NHandl
                    If (Handl(i1) = 32350) Then
                        Ok = False
                    ElseIf (Handl(i1) = 873) Then
                        ' 873 = go that way
                        If (HasCenterNFlag = True) Then FoundGoDirectData = True
                    Else
                        Dim calltype As String = Csds2X.ListDatabase.HandleToCallType(Handl(i1))
                        If (calltype = "N") OrElse (calltype = "P") Then
                            HasCenterNFlag = True
                        End If
                    End If
                Next
            End If

            If (Ok = True) Then

                Dim IsAGenderDependentHandleList As Boolean
                Dim HandleListHasDoesTurnOrStandType As Boolean
                Dim HasCentralMxm As Boolean
                Call HandleListToAttributeFlags(Handl, NHandl, IsAGenderDependentHandleList, HandleListHasDoesTurnOrStandType, HasCentralMxm)

                If (HasCentralMxm = True) Then

                    StartStateData = DatabaseCsdsX.CopyOfStateDataRecord(CurStateData)
                    EndStateData = DatabaseCsdsX.CopyOfStateDataRecord(NewStateData)

                    If (FoundGoDirectData = True) Then
                        ' Deal with 'Go directly and eat....'
                        For i2 As Integer = 1 To 8
                            StartStateData.Roll(i2) = 0
                        Next
                    End If

                    ' The two rotation values are summed, and a sum of 2 or -2 is folded to 0. For
                    ' example, 1 + 1 gives 0, while 1 + 0 stays 1.
                    Dim dsign As Short = StartStateData.RotationValue + EndStateData.RotationValue
                    If (dsign = -2 Or dsign = 2) Then dsign = 0

                    Dim igd As Integer = T_OR_FX.BooleanToZeroOrOne(IsAGenderDependentHandleList)

                    Dim lonest As Boolean = False
                    For i1 As Integer = 1 To NHandl
                        Select Case Handl(i1)
                            Case 873, 1110, 1301
                                ' 873          Go that way....
                                ' 1110         Any line goes...
                                ' 1301         Any wave goes...
                                lonest = True
                                Exit For
                        End Select
                    Next

                    ' Start roll is kept only when the list holds 873, 1110 or 1301. Otherwise
                    ' every dancer's roll is zeroed so it does not become part of the key.
                    If (lonest = False) Then
                        For i1 As Integer = 1 To 8
                            StartStateData.Roll(i1) = 0
                        Next
                    End If


                    ' Inactive dancers get zero end roll, so their leftover roll does not change
                    ' the Aft string.
                    For i2 As Integer = 1 To 8
                        If (EndStateData.Active(i2) = False) Then EndStateData.Roll(i2) = 0
                    Next


                    Dim LongIdentifierCode As Integer = StateDataRoutinesX.StateDataToLongAxisIndicator(StartStateData)

                    ' With the value 2 the loop runs twice and the If below is always taken. Each
                    ' found call therefore writes two rows, and the second pass rotates states
                    ' that were already rotated once.
                    TestLongIndicator = 2
                    For ipass As Integer = 1 To TestLongIndicator

                        If (TestLongIndicator = 2) Then
                            StateDataRoutinesX.StateDataConvertByRotating(StartStateData, True)
                            StateDataRoutinesX.StateDataConvertByRotating(EndStateData, True)
                        End If

                        For i1 As Integer = 1 To 8
                            ' The sort key is X*100+Y, so X=3, Y=-1 gives 299. This orders dancers
                            ' by X, then by Y, as long as Y stays between -49 and 49.
                            SortKey(i1) = (StartStateData.X(i1) * 100) + StartStateData.Y(i1)
                        Next

                        ' SkPb comes back as a linked order: SkPb(0) is the first dancer, SkPb(i)
                        ' is the dancer after i, and 0 ends the list.
                        QI4SORTX.QI4Sort(SortKey, 8, SkPb, SkPm)

                        Dim BefStr As String = ""
                        Dim AftStr As String = ""

                        Dim iperson As Integer = SkPb(0)
                        Do While iperson > 0

                            Dim sexdep As Integer
                            ' sexdep is 0 for lists that do not depend on gender. Otherwise it is
                            ' 1 for Sex 0 and 2 for any other value.
                            If (IsAGenderDependentHandleList = True) Then
                                If (StartStateData.Sex(iperson) = 0) Then
                                    sexdep = 1
                                Else
                                    sexdep = 2
                                End If
                            Else
                                sexdep = 0
                            End If
                            Dim hsdep As Integer
                            If (LongIndicatorFlag = 1) Then
                                ' hsdep is 4 for couples 1 and 3 and 8 for the others, but only
                                ' when LongIndicatorFlag is 1; otherwise it is 0.
                                If (StartStateData.Couple(iperson) = 1 Or StartStateData.Couple(iperson) = 3) Then
                                    hsdep = 4
                                Else
                                    hsdep = 8
                                End If
                            Else
                                hsdep = 0
                            End If

                            ' Bef holds "x,y,facing,roll,sexdep,hsdep;" for each dancer in sorted
                            ' order. Aft uses the same dancer order but only x,y,facing,roll, so
                            ' the two strings match up dancer by dancer.
                            BefStr = BefStr & CStr(CInt(StartStateData.X(iperson))) & "," & CStr(CInt(StartStateData.Y(iperson))) & "," & CStr(CInt(StartStateData.Facing(iperson))) & "," & CStr(CInt(StartStateData.Roll(iperson))) & "," & sexdep & "," & hsdep & ";"

                            AftStr = AftStr & CStr(CInt(EndStateData.X(iperson))) & "," & CStr(CInt(EndStateData.Y(iperson))) & "," & CStr(CInt(EndStateData.Facing(iperson))) & "," & CStr(CInt(EndStateData.Roll(iperson))) & ";"

                            iperson = SkPb(iperson)

                        Loop

                        ' The handle list begins and ends with a comma, so handles 12 and 34 give
                        ' ",12,34,".
                        Dim HandleListStr As String = ","

                        ' A 1467 still in the lead position here is dropped. This runs inside the
                        ' pass loop, so it can happen once on each pass.
                        If (Handl(1) = 1467) Then
                            NHandl -= 1
                            For i1 As Integer = 1 To NHandl
                                Handl(i1) = Handl(i1 + 1)
                            Next
                        End If

                        For i1 As Integer = 1 To NHandl
                            HandleListStr = HandleListStr & CStr(CInt(Handl(i1))) & ","
                        Next

                        Dim CallNameInput1 As String = PARSROUTX.HandleListToCallName(Handl, NHandl)
                        ' The level index is turned into a level string and then into the web
                        ' level index.
                        Dim WebLevelInd As Integer = WebLevelRout.WebLevelIndFromWebLevelStr(LEVROUTX.LevelIndToLevelStr(PARSROUTX.HandleListToLevelIndex(Handl, NHandl), 1), 1)

                        sb21.Length = 0
                        sb21.Append("INSERT INTO WriteSeqTable (")
                        sb21.Append("Bef,")
                        sb21.Append("HandleList,")
                        sb21.Append("Aft,")
                        sb21.Append("SexDep,")
                        sb21.Append("HsDep,")
                        sb21.Append("RotVal,")
                        sb21.Append("LevelInd,")
                        sb21.Append("CallName,")
                        sb21.Append("Text)")
                        sb21.Append(" VALUES (")
                        sb21.Append(SqlAddSurroundingSingleQuotes(BefStr) & ",")
                        ' XXX marks the end of the key used to drop duplicates after the sort. It
                        ' sits right after the HandleList value and is removed when the line is
                        ' written out.
                        sb21.Append(SqlAddSurroundingSingleQuotes(HandleListStr) & ",XXX")
                        sb21.Append(SqlAddSurroundingSingleQuotes(AftStr) & ",")
                        sb21.Append(CStr(igd) & ",")
                        sb21.Append(LongIndicatorFlag.ToString() & ",")
                        sb21.Append(CStr(dsign) & ",")
                        sb21.Append(WebLevelInd.ToString() & ",")
                        sb21.Append(SqlAddSurroundingSingleQuotes(CallName) & ",")
                        sb21.Append(SqlAddSurroundingSingleQuotes(CallNameInput1))

                        sb21.Append(");")
                        Dim fl1 As Boolean
                        Call TextWriterRout.FileAppendLine(GenerateWebDataPathname, sb21.ToString(), fl1)
                        ' fl1 = False means the append worked, so only written lines are counted.
                        If (fl1 = False) Then GenerateWebDataLinesAdded += 1

                    Next

                End If

            End If

        Catch exception As Exception
            Call ExceptionRout.ExceptionMessage(exception, "")
        End Try

    End Sub

    ''' <summary>
    ''' Returns the number after a "PERM=" prefix, matched without regard to case, only when
    ''' PermNumberToStateData accepts it. Any other line, or a rejected number, returns -1.
    ''' </summary>
    Public Function CallNameToPerm(ByVal CallName As String) As Int32

        Try

            Const PermPrefix = "PERM="

            ' "PERM=1646"
            If (CallName.StartsWith(PermPrefix, System.StringComparison.CurrentCultureIgnoreCase) = True) Then
                Dim TempStateData As DatabaseCsdsX.StateDataRecord
                Dim bad As Boolean
                Dim perm As Integer = ValInt32(Right(CallName, CallName.Length - PermPrefix.Length))
                TempStateData = PERM2SQPX.PermNumberToStateData(perm, bad)
                If (bad = False) Then Return perm
            End If

        Catch exception As Exception
            Call ExceptionRout.ExceptionMessage(exception, "")
        End Try

        Return -1
    End Function

    Public Function NorleniaPromptGenerateWebDataFlag() As Boolean

        Try
            ' Only this user is asked; every other user gets False. The default button is No.
            If (USERROUTX.CurrentUserId = -21846) Then
                Dim msg As String = "Generate Web Data for Write Sequence?" & vbCrLf & vbCrLf & "i.e., https://www.squares.example/ws/"
                Dim ans As MsgBoxResult
                ans = MyMsgBox2(msg, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "NORLENIA only", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                Return (ans = MsgBoxResult.Yes)
            End If
        Catch exception As Exception
            Call ExceptionRout.ExceptionMessage(exception, "")
        End Try

        Return False

    End Function


End Module
