Module SqdbGenerateMoreGetoutsX

    ''' <summary>
    ''' Processed perm numbers are kept one per line in a file per level named
    ''' GeneratedGetoutPermNumbers_&lt;level&gt;.txt in GetoutFolder, for example
    ''' GeneratedGetoutPermNumbers_C1.txt.
    ''' </summary>
    Private Const PROCESSED_PERM_NUMBERS_FILENAME_PREFIX = "GeneratedGetoutPermNumbers"
    ''' <summary>
    ''' Registry key holding the last level entered at the prompt, so the next prompt offers it as
    ''' the default.
    ''' </summary>
    Private Const REG_LAST_LEVEL_PROCESSED = "Generate" & "GetoutsLastLevelProcessed"

    ''' <summary>
    ''' A fixed resolving sequence; Handle is 1-based, N is how many slots are used, and slot 0 is
    ''' unused.
    ''' </summary>
    Private Structure ResolveStruct
        Dim N As Integer
        Dim Handle() As Short
        Sub Initialize()
            ReDim Handle(7)
        End Sub
    End Structure

    ''' <summary>
    ''' One candidate call list; N is at most 4 here, which is 3 from MeAddExtras plus the 1442
    ''' prefix, so 0 To 10 leaves room. MaxLevelFlag is set when the source call is exactly at the
    ''' chosen level.
    ''' </summary>
    Private Structure HandleStruct
        Dim N As Integer
        Dim Handle() As Short
        Dim MaxLevelFlag As Boolean
        Sub Initialize()
            ReDim Handle(10)
        End Sub
    End Structure

    ''' <summary>
    ''' Module-level state shared by the helpers, so only one generation can run at a time.
    ''' MeInProgress must exist before MeAddToResults is called.
    ''' </summary>
    Private MeInProgress As clsInProgress
    Private FoundCount As Integer
    ''' <summary>
    ''' One, Two and Three hold the first, second and resolving calls, 1-based, with their lengths
    ''' in NumOne, NumTwo and NumThree.
    ''' </summary>
    Private One(8) As Short
    Private Two(8) As Short
    Private Three(8) As Short
    Private MaxNArray As Integer
    Private NArray As Integer
    Private ResultsArray() As String
    Private LevelIndArray() As Integer
    Private NumOne As Integer
    Private NumTwo As Integer
    Private NumThree As Integer

    Sub SqdbGenerateMoreGetouts(ByRef CallingForm As Form, _
                                ByVal PermNumber4 As Integer, _
                                ByVal PassedLevelToProcess As String)
        Dim ErrFlag As Boolean
        Dim DBErrFlag As Boolean
        Dim SuccessFlag As Boolean
        ' Holds One, Two and Three end to end. The worst case is 4 + 4 + 3 = 11 handles, within
        ' 20.
        Dim DancerResolve(20) As Short
        Dim IndLevel As Integer
        Dim LineStr As String
        Dim SpotCode As Integer
        Dim HandleAll() As HandleStruct
        Dim MsgBoxResult As Microsoft.VisualBasic.MsgBoxResult
        Dim LoopIndOne As Integer
        Dim LoopIndTwo As Integer
        Dim LoopIndResolve As Integer
        Dim LevelIndexToProcess As Integer
        Dim ExecDatFoundInfo As ExecuteCall1X.FoundInfoRecord = Nothing
        Dim ExecDat As ExecuteCall1X.ExecuteCallRecord = ExecuteCallInit("GenerateMoreGetouts")
        Dim LevelIndex As Integer
        Dim NHandleAllMax As Integer
        Dim MessageStr As String
        Dim NumResolve As Integer
        Dim NDancer As Integer
        Dim NHandleAll As Integer
        Dim OneStr As String
        Dim FileStr As String
        Dim FilePathname As String
        Dim LoopSave As Integer
        Dim TwoStr As String
        Dim XEQ As ExecuteCall1X.XEQ = CType(107383, ExecuteCall1X.XEQ)
        Dim ProcessedAll(0 To 7) As String
        Dim ProcessAll As Boolean
        Dim ProcessedFlagAll() As Boolean
        Dim LoopFlagAll As Boolean
        Dim LoopIndLevel As Integer
        Dim Dum As String
        Dim LoopIndAllMax As Integer
        Dim LoopIndAll As Integer
        Dim ProcessedAllCount As Integer
        Dim ProcessLevelFlag As Boolean
        Dim TotalIterations As Integer
        Dim LoopIndResolveMax As Integer
        Dim SdOne As DatabaseCsdsX.StateDataRecord
        Dim ResolveStructAll() As ResolveStruct
        Dim SdAllStart As DatabaseCsdsX.StateDataRecord     'could be an input parameter in the future
        Dim IsLastFlag As Boolean
        Dim SdThree As DatabaseCsdsX.StateDataRecord
        Dim SdTwo As DatabaseCsdsX.StateDataRecord
        Dim LoopIndList As Integer
        Dim LoopIncrement As Integer
        Dim LoopLast As Integer
        Dim LoopIndHandle As Integer
        Dim Ind As Integer
        Dim IndDancer As Integer
        Dim RollCount As Integer
        Dim CancelStr As String
        Dim ProcessedCount As Integer
        Dim ResultsForm As frmSqdbGenerateResults

        ' SpotCode only records how far the run got, so the exception message at the end can
        ' report it.
        SpotCode = -1
        ' The getout database stays open for the whole run; GetOut always closes it and reopens
        ' SqdbDatabaseName.
        SqdbDatabaseOpen("GETOUT", 1, DBErrFlag)
        If DBErrFlag Then Exit Sub

        Try
            CallingForm.Enabled = False
            ' "ALL-LEVELS" is the signal to run every level in ProcessedAll; any other non-empty
            ' value is a single level.
            ProcessAll = (PassedLevelToProcess = "ALL-LEVELS")

            ' Levels run in this order, and the index of each level is also its slot in
            ' ProcessedFlagAll.
            ProcessedAll(0) = "MS"  'must be in forward order
            ProcessedAll(1) = "PL"
            ProcessedAll(2) = "A1"
            ProcessedAll(3) = "A2"
            ProcessedAll(4) = "C1"
            ProcessedAll(5) = "C2"
            ProcessedAll(6) = "C3A"
            ProcessedAll(7) = "C3B"
            ProcessedAllCount = ProcessedAll.Length
            ' Sized one past the level count because single-level mode uses slot 1 regardless of
            ' level.
            ReDim ProcessedFlagAll(0 To ProcessedAllCount)
            Dum = PassedLevelToProcess
            If Not ProcessAll Then
                If PassedLevelToProcess.Length > 0 Then
                    Dum = PassedLevelToProcess
                Else
                    Dum = RegistryReadString(REG_LAST_LEVEL_PROCESSED, "C3A")
                    LevelPromptUser(Dum, "Enter level to process", 34)
                    ' An empty answer means the user backed out, so jump to cleanup without
                    ' generating anything.
                    If Dum.Length <= 0 Then GoTo GetOut
                    RegistryWriteString(REG_LAST_LEVEL_PROCESSED, Dum)
                End If
            End If

            MaxNArray = 200
            NArray = 0
            ReDim ResultsArray(0 To MaxNArray)
            ReDim LevelIndArray(0 To MaxNArray)
            If ProcessAll Then
                LoopIndAll = 0
                LoopIndAllMax = ProcessedAllCount - 1
                For LoopIndLevel = LoopIndAll To LoopIndAllMax
                    ProcessedFlagAll(LoopIndLevel) = False
                Next
            Else
                ' Single-level mode makes one pass at index 1; Dum is not overwritten because
                ' ProcessAll is False.
                LoopIndAll = 1
                LoopIndAllMax = 1
            End If

            For LoopIndLevel = LoopIndAll To LoopIndAllMax
                If ProcessAll Then Dum = ProcessedAll(LoopIndLevel)
                LevelIndex = LevelIndexFromLevelStr(Dum)
                FileStr = PROCESSED_PERM_NUMBERS_FILENAME_PREFIX & "_" & Dum & ".txt"
                FilePathname = FolderAndFilename(GetoutFolder, FileStr)
                ProcessLevelFlag = True
                ' When every level is run, a level already recorded for this perm is skipped
                ' silently; a single level asks first.
                If MoreGetoutsProcessed(Dum, PermNumber4) Then
                    ProcessLevelFlag = False
                    If Not ProcessAll Then
                        MessageStr = "Perm # " & PermNumberToPermStr(PermNumber4) & " already processed." & vbCrLf & vbCrLf & FileStr & vbCrLf & vbCrLf & "Continue anyway?"
                        MsgBoxResult = MyMsgBox2(MessageStr, MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2, "Getouts already generated", MMB2.NONE, 0, 0, 0, "", "", "")
                        If MsgBoxResult <> MsgBoxResult.Ok Then GoTo GetOut
                        ProcessLevelFlag = True
                    End If
                End If

                If ProcessLevelFlag Then
                    LevelIndexToProcess = LevelIndexFromLevelStr(Dum)
                    IsLastFlag = LevelIndexToProcess <= LevelIndexFromLevelStr(Dum)

                    ' Ten resolving sequences at indexes 1 to 10; index 0 is not used.
                    LoopIndResolveMax = 10
                    ReDim ResolveStructAll(0 To LoopIndResolveMax)
                    With ResolveStructAll(1)
                        .Initialize()
                        .N = 1
                        .Handle(1) = 1356
                    End With
                    With ResolveStructAll(2)
                        .Initialize()
                        .N = 1
                        .Handle(1) = 1429
                    End With
                    With ResolveStructAll(3)
                        .Initialize()
                        .N = 1
                        .Handle(1) = 1430
                    End With
                    With ResolveStructAll(4)
                        .Initialize()
                        .N = 1
                        .Handle(1) = 1772
                    End With
                    With ResolveStructAll(5)
                        .Initialize()
                        .N = 1
                        .Handle(1) = 1508
                    End With
                    With ResolveStructAll(6)
                        .Initialize()
                        .N = 2
                        .Handle(1) = 472
                        .Handle(2) = 1356
                    End With
                    With ResolveStructAll(7)
                        .Initialize()
                        .N = 1
                        .Handle(1) = 1785
                    End With
                    With ResolveStructAll(8)
                        .Initialize()
                        .N = 2
                        .Handle(1) = 303
                        .Handle(2) = 1429
                    End With
                    With ResolveStructAll(9)
                        .Initialize()
                        .N = 2
                        .Handle(1) = 422
                        .Handle(2) = 1429
                    End With
                    With ResolveStructAll(10)
                        .Initialize()
                        .N = 3
                        .Handle(1) = 1058
                        .Handle(2) = 1481
                        .Handle(3) = 1429
                    End With

                    ' Starting size only; the 1442 prefix step below grows the array in steps of
                    ' 100.
                    NHandleAllMax = ListDatabase.NRec * 3
                    ReDim HandleAll(0 To NHandleAllMax)
                    NHandleAll = 0
                    For LoopIndList = 1 To ListDatabase.NRec
                        SpotCode = 1
                        With MasterListData(LoopIndList)
                            ' Only CallType "N" calls with FlagMask bits 1 and 1024 clear, outside
                            ' MISC, and at or below the chosen level are used, so lower-level
                            ' calls also take part.
                            If .LevelStr <> "MISC" AndAlso .CallType = "N" AndAlso (.FlagMask And 1) = 0 AndAlso (.FlagMask And 1024) = 0 AndAlso LevelIndexFromLevelStr(.LevelStr) <= LevelIndexToProcess Then
                                SpotCode = 2
                                NDancer = .NDancer
                                ' Marks where this record's entries begin, so the prefix step
                                ' copies only them.
                                LoopSave = NHandleAll
                                Select Case .Handle
                                    ' These handles add no entries. 1356, 1429 and 1430 also
                                    ' appear in the resolve table.
                                    Case 1463, 556, 1356, 1429, 1430, 1303, 1304, 164, 174, 175, 176, 177, 191, 509, 880, 1416, 1419, 1647, 921, 428, 1276
                                    Case 204, 1028
                                        SpotCode = 21
                                        ' Three entries, each followed by NumberToHandle(2), (3)
                                        ' or (4), which are 1480, 1481 and 1482.
                                        For LoopIncrement = 2 To 4
                                            NHandleAll += 1
                                            With HandleAll(NHandleAll)
                                                .Initialize()
                                                .N = 2
                                                .Handle(1) = MasterListData(LoopIndList).Handle
                                                .Handle(2) = NumberToHandle(LoopIncrement)
                                                .MaxLevelFlag = (MasterListData(LoopIndList).LevelStr.Trim() = Dum)
                                            End With
                                        Next
                                    Case 184
                                        SpotCode = 22
                                        ' Two entries, followed by 1479 and 1481.
                                        For LoopIncrement = 1 To 3 Step 2
                                            NHandleAll += 1
                                            With HandleAll(NHandleAll)
                                                .Initialize()
                                                .N = 2
                                                .Handle(1) = MasterListData(LoopIndList).Handle
                                                .Handle(2) = NumberToHandle(LoopIncrement)
                                                .MaxLevelFlag = (MasterListData(LoopIndList).LevelStr.Trim() = Dum)
                                            End With
                                        Next
                                    Case 1145
                                        SpotCode = 23
                                        ' Two entries, followed by 1480 and 1482.
                                        For LoopIncrement = 2 To 4 Step 2
                                            NHandleAll += 1
                                            With HandleAll(NHandleAll)
                                                .Initialize()
                                                .N = 2
                                                .Handle(1) = MasterListData(LoopIndList).Handle
                                                .Handle(2) = NumberToHandle(LoopIncrement)
                                                .MaxLevelFlag = (MasterListData(LoopIndList).LevelStr.Trim() = Dum)
                                            End With
                                        Next
                                    Case Else
                                        SpotCode = 24
                                        NHandleAll += 1
                                        With HandleAll(NHandleAll)
                                            .Initialize()
                                            .N = 1
                                            .Handle(1) = MasterListData(LoopIndList).Handle
                                            .MaxLevelFlag = (MasterListData(LoopIndList).LevelStr.Trim() = Dum)
                                        End With
                                        Select Case .Handle
                                            ' A second entry with the handle negated is added, and
                                            ' MeAddExtras turns it into a two- or three-handle
                                            ' variant. For example, 222 adds {222} and then {222,
                                            ' 1473}.
                                            Case 21, 22, 91, 113, 222, 561, 962, 977, 1101, 1245, 1261
                                                NHandleAll += 1
                                                With HandleAll(NHandleAll)
                                                    .Initialize()
                                                    .N = 1
                                                    .Handle(1) = -MasterListData(LoopIndList).Handle
                                                    .MaxLevelFlag = (MasterListData(LoopIndList).LevelStr.Trim() = Dum)
                                                    MeAddExtras(.Handle, .N)
                                                End With
                                        End Select
                                        SpotCode = 25
                                        Select Case .Handle
                                            ' Two more entries, followed by 1480 and 1481.
                                            Case 1058, 1047
                                                For LoopIncrement = 2 To 3
                                                    NHandleAll += 1
                                                    With HandleAll(NHandleAll)
                                                        .Initialize()
                                                        .N = 2
                                                        .Handle(1) = MasterListData(LoopIndList).Handle
                                                        .Handle(2) = NumberToHandle(LoopIncrement)
                                                        .MaxLevelFlag = (MasterListData(LoopIndList).LevelStr.Trim() = Dum)
                                                    End With
                                                Next
                                        End Select
                                End Select
                                SpotCode = 26
                                ' Calls for four or fewer dancers also get a copy of each of this
                                ' record's entries with 1442 in front. For example, {1145, 1480}
                                ' gives {1442, 1145, 1480}.
                                If NDancer <= 4 Then
                                    ' The end is fixed before the loop so the new copies are not
                                    ' copied again.
                                    LoopLast = NHandleAll
                                    For LoopIndHandle = LoopSave + 1 To LoopLast
                                        NHandleAll += 1
                                        If NHandleAll > NHandleAllMax Then
                                            NHandleAllMax += 100
                                            ReDim Preserve HandleAll(0 To NHandleAllMax)
                                        End If
                                        With HandleAll(NHandleAll)
                                            .Initialize()
                                            .N = HandleAll(LoopIndHandle).N + 1
                                            .Handle(1) = 1442
                                            For Ind = 2 To .N
                                                .Handle(Ind) = HandleAll(LoopIndHandle).Handle(Ind - 1)
                                            Next
                                            .MaxLevelFlag = (MasterListData(LoopIndList).LevelStr.Trim() = Dum)
                                        End With
                                    Next
                                End If
                                SpotCode = 27
                            End If
                        End With
                    Next

                    SpotCode = 3
                    MeInProgress = New clsInProgress
                    With MeInProgress
                        .SetCallingForm(CallingForm)
                        .FormCaption = "Perm # " & PermNumberToPermStr(PermNumber4)
                        .IpMessage = "Generating " & Dum & " getouts..."
                        .IpMsgFontSize = 10
                        .CancelPrompt = "Level = " & Dum & vbCrLf & vbCrLf & "Cancel generating getouts?"
                        .CancelButtonVisible = True
                        .GaugeVisible = True
                        ' The gauge assumes NHandleAll cubed steps. For example, 50 entries gives
                        ' a maximum of 125,000.
                        MeInProgress.GaugeMaxValue = NHandleAll * NHandleAll * NHandleAll
                        .BeginForm()
                    End With
                    TotalIterations = 0
                    FoundCount = 0

                    SdAllStart = PermNumberToStateData(PermNumber4, ErrFlag)
                    ' Every dancer is marked active before the first call is run.
                    For IndDancer = 1 To SdAllStart.NDancer
                        SdAllStart.Active(IndDancer) = True
                    Next
                    ' Cleared so no state from the previous level carries into this one.
                    SdOne = Nothing
                    SdTwo = Nothing
                    SdThree = Nothing

                    LoopIndOne = 0
                    Do While LoopIndOne < NHandleAll AndAlso Not MeInProgress.IsCancelled
                        SpotCode = 4
                        LoopIndOne += 1
                        MeInProgress.TryDoEvents()
                        SpotCode = 41
                        With HandleAll(LoopIndOne)
                            NumOne = .N
                            For Ind = 1 To .N
                                One(Ind) = .Handle(Ind)
                            Next
                        End With
                        SpotCode = 42
                        ' These handles are never run as the opening call. 873 can still appear as
                        ' the second call, subject to the roll check below.
                        Select Case One(1)
                            Case 873, 1110, 1301, 1902, 1903, 1904, 1905
                                FoundInfoClear(ExecDatFoundInfo, 123400140)
                            Case Else
                                ExecuteCall(ExecDat, SdAllStart, SdOne, One, NumOne, ExecDatFoundInfo, XEQ)
                        End Select
                        SpotCode = 5
                        If Not ExecDatFoundInfo.FoundFlag Then
                            ' A failed opening call counts as all NHandleAll squared pairs it
                            ' would have started, so the gauge keeps moving.
                            TotalIterations += NHandleAll * NHandleAll
                        Else
                            ' Runs after ExecuteCall, so SdOne reflects the original handle; only
                            ' the handles recorded and shown are rewritten.
                            MeFixOne()
                            OneStr = HandleListToCallName(One, NumOne)
                            MeInProgress.LowerText = OneStr
                            ' Two-call getouts, an opening call plus a resolve, are tried only
                            ' when the opening call is exactly at the chosen level.
                            If HandleAll(LoopIndOne).MaxLevelFlag Then
                                SpotCode = 6
                                For LoopIndResolve = 1 To LoopIndResolveMax
                                    With ResolveStructAll(LoopIndResolve)
                                        NumTwo = .N
                                        For Ind = 1 To .N
                                            Two(Ind) = .Handle(Ind)
                                        Next
                                    End With
                                    ExecuteCall(ExecDat, SdOne, SdTwo, Two, NumTwo, ExecDatFoundInfo, XEQ)
                                    If ExecDatFoundInfo.FoundFlag Then
                                        ' Only a sequence that passes StateDataCheckSequence goes
                                        ' on; MeMakeSureNotExist can still reject it.
                                        StateDataCheckSequence(SdTwo, SuccessFlag, 0)
                                        If SuccessFlag Then
                                            NumResolve = 0
                                            For Ind = 1 To NumOne
                                                NumResolve += 1
                                                DancerResolve(NumResolve) = One(Ind)
                                            Next
                                            For Ind = 1 To NumTwo
                                                NumResolve += 1
                                                DancerResolve(NumResolve) = Two(Ind)
                                            Next
                                            MeMakeSureNotExist(PermNumber4, DancerResolve, NumResolve, SuccessFlag)
                                        End If
                                        If SuccessFlag Then
                                            ' A getout's level is the highest level of its parts.
                                            ' Only getouts exactly at the chosen level are kept,
                                            ' so all-lower combinations are dropped.
                                            IndLevel = Math.Max(HandleListToLevelIndex(One, NumOne), HandleListToLevelIndex(Two, NumTwo))
                                            If IndLevel = LevelIndex Then
                                                LineStr = HandleListToCallName(One, NumOne) & vbCrLf & HandleListToCallName(Two, NumTwo)
                                                MeAddToResults(LineStr, IndLevel)
                                            End If
                                        End If
                                    End If
                                Next
                            End If

                            LoopIndTwo = 0
                            Do While LoopIndTwo < NHandleAll AndAlso Not MeInProgress.IsCancelled
                                SpotCode = 7
                                LoopIndTwo += 1
                                MeInProgress.TryDoEvents()
                                ' An entry is never paired with itself. Otherwise the pair is
                                ' tried when either entry is at the chosen level or IsLastFlag is
                                ' set.
                                If LoopIndTwo <> LoopIndOne AndAlso (HandleAll(LoopIndOne).MaxLevelFlag Or HandleAll(LoopIndTwo).MaxLevelFlag Or IsLastFlag) Then
                                    With HandleAll(LoopIndTwo)
                                        NumTwo = .N
                                        For Ind = 1 To .N
                                            Two(Ind) = .Handle(Ind)
                                        Next
                                    End With
                                    ExecuteCall(ExecDat, SdOne, SdTwo, Two, NumTwo, ExecDatFoundInfo, XEQ)
                                    SpotCode = 8
                                    ' 873 as the second call counts only if, after the opening
                                    ' call, at least one of dancers 1 to 8 has Roll 1 or 255. The
                                    ' loop stops at the first hit, so RollCount is 0 or 1.
                                    If ExecDatFoundInfo.FoundFlag AndAlso Two(1) = 873 Then
                                        RollCount = 0
                                        For IndDancer = 1 To 8
                                            Select Case SdOne.Roll(IndDancer)
                                                Case 1, 255
                                                    RollCount += 1
                                                    Exit For
                                            End Select
                                        Next
                                        If RollCount = 0 Then ExecDatFoundInfo.FoundFlag = False
                                    End If
                                    If Not ExecDatFoundInfo.FoundFlag Then
                                        ' Gauge bookkeeping for a failed pair. Successful pairs
                                        ' add nothing, so the gauge can end below its maximum.
                                        TotalIterations += NHandleAll
                                    Else
                                        TwoStr = HandleListToCallName(Two, NumTwo)
                                        MeInProgress.LowerText = OneStr & " -- " & TwoStr
                                        SpotCode = 9
                                        For LoopIndResolve = 1 To LoopIndResolveMax
                                            With ResolveStructAll(LoopIndResolve)
                                                NumThree = .N
                                                For Ind = 1 To .N
                                                    Three(Ind) = .Handle(Ind)
                                                Next
                                            End With
                                            ' Each resolve starts from SdTwo, so the state after
                                            ' the pair is reused for all ten resolves.
                                            ExecuteCall(ExecDat, SdTwo, SdThree, Three, NumThree, ExecDatFoundInfo, XEQ)
                                            If ExecDatFoundInfo.FoundFlag Then
                                                StateDataCheckSequence(SdThree, SuccessFlag, 0)
                                                If SuccessFlag Then
                                                    NumResolve = 0
                                                    For Ind = 1 To NumOne
                                                        NumResolve += 1
                                                        DancerResolve(NumResolve) = One(Ind)
                                                    Next
                                                    For Ind = 1 To NumTwo
                                                        NumResolve += 1
                                                        DancerResolve(NumResolve) = Two(Ind)
                                                    Next
                                                    For Ind = 1 To NumThree
                                                        NumResolve += 1
                                                        DancerResolve(NumResolve) = Three(Ind)
                                                    Next
                                                    MeMakeSureNotExist(PermNumber4, DancerResolve, NumResolve, SuccessFlag)
                                                End If
                                                If SuccessFlag Then
                                                    IndLevel = Math.Max(Math.Max(HandleListToLevelIndex(One, NumOne), HandleListToLevelIndex(Two, NumTwo)), HandleListToLevelIndex(Three, NumThree))
                                                    If IndLevel = LevelIndex Then
                                                        LineStr = HandleListToCallName(One, NumOne) & vbCrLf & HandleListToCallName(Two, NumTwo) & vbCrLf & HandleListToCallName(Three, NumThree)
                                                        MeAddToResults(LineStr, IndLevel)
                                                    End If
                                                End If
                                            End If
                                        Next
                                        SpotCode = 10
                                    End If
                                End If
                                MeInProgress.GaugeValue = TotalIterations
                            Loop
                        End If
                        MeInProgress.GaugeValue = TotalIterations
                    Loop

                    ' A level counts as processed only if it ran to the end without cancel.
                    ProcessedFlagAll(LoopIndLevel) = Not MeInProgress.IsCancelled
                    MeInProgress.EndForm()
                    MeInProgress = Nothing
                    If ProcessAll AndAlso Not ProcessedFlagAll(LoopIndLevel) Then
                        CancelStr = "Cancel generating ALL levels?"
                        MsgBoxResult = MyMsgBox2Owner(CallingForm, CancelStr, MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Confirm Cancel All", MMB2.NONE, 512, 0, 0, "Cancel ALL", "Keep processing", "")
                        ' "Keep processing" goes on to the next level; that level's flag stays
                        ' False.
                        If MsgBoxResult = MsgBoxResult.Yes Then Exit For
                    End If
                End If
            Next

            ' Results are shown, then the user is asked to record the perm. Cancel shows the
            ' results again, No ends without recording, and Yes appends to each processed level's
            ' file.
            SpotCode = 13
            LoopFlagAll = True
            Do While LoopFlagAll
                LoopFlagAll = False
                ResultsForm = New frmSqdbGenerateResults
                ResultsForm.PermNumber = PermNumber4
                ' When every level is run, Dum is the last level the loop reached.
                ResultsForm.LevelToProcess = Dum
                ResultsForm.NArray = NArray
                ResultsForm.ResultsArray = ResultsArray
                ResultsForm.LevelIndArray = LevelIndArray
                ResultsForm.ShowDialog(CallingForm)
                ResultsForm.Dispose()
                ResultsForm = Nothing
                If ProcessAll Then
                    MessageStr = "Perm # " & PermNumberToPermStr(PermNumber4) & vbCrLf & vbCrLf & "Add to the "
                    ProcessedCount = 0
                    For LoopIndLevel = LoopIndAll To LoopIndAllMax
                        If ProcessedFlagAll(LoopIndLevel) Then
                            ProcessedCount += 1
                            MessageStr = MessageStr & ProcessedAll(LoopIndLevel) & " "
                        End If
                    Next
                    ' Nothing finished in any level, so there is nothing to offer to record.
                    If ProcessedCount = 0 Then GoTo GetOut
                    MessageStr &= "processed list(s)?"
                Else
                    MessageStr = "Perm # " & PermNumberToPermStr(PermNumber4) & vbCrLf & vbCrLf & "Add to " & Dum & " processed list?"
                End If
                Select Case MyMsgBox2(MessageStr, MsgBoxStyle.YesNoCancel, "Add to Processed List", MMB2.ME, 0, 0, 0, "Add to List", "", "")
                    Case MsgBoxResult.Cancel
                        LoopFlagAll = True
                    Case MsgBoxResult.Yes
                        For LoopIndLevel = LoopIndAll To LoopIndAllMax
                            ' A cancelled single level has slot 1 False, so Yes writes nothing.
                            If ProcessedFlagAll(LoopIndLevel) Then
                                If ProcessAll Then Dum = ProcessedAll(LoopIndLevel)
                                FileStr = PROCESSED_PERM_NUMBERS_FILENAME_PREFIX & "_" & Dum & ".txt"
                                FilePathname = FolderAndFilename(GetoutFolder, FileStr)
                                FileAppendLine(FilePathname, PermNumber4.ToString(), ErrFlag)
                            End If
                        Next
                End Select
            Loop
        Catch ex As Exception
            ExceptionMessage(ex, "ErrSpot = " & CStr(SpotCode))
        End Try
' Reached after normal completion, an early GoTo or an exception, so the databases and calling
' form are always restored.
GetOut:
        SqdbDatabaseClose()
        SqdbDatabaseOpen(SqdbDatabaseName, 1, DBErrFlag)
        CallingForm.Enabled = True
        OwnerFormBringToFront(CallingForm)

    End Sub
    Private Function GmgReplace(ByVal InputStr As String) As String
        Dim RetStr As String

        Try
            ' Name abbreviations must happen before the line-break steps below, which look for "
            ' R.L.G." and " L.A.".
            RetStr = RemoveParentheses(InputStr.Replace("(anything)", "Anything").Replace("Allemande Left", "L.A.").Replace("Right & Left Grand", "R.L.G."), RemoveParenX.ParenType.NORMAL)
            ' A line starting with Roll, Spread or "& Cross" is joined onto the previous line. For
            ' example, "Swing Thru" + vbCrLf + "Roll" becomes "Swing Thru & Roll".
            RetStr = RetStr.Replace(vbCrLf & "Roll", " & Roll").Replace(vbCrLf & "Spread", " & Spread").Replace(vbCrLf & "& Cross", " & Cross")
            ' R.L.G. and L.A. each start their own line.
            RetStr = RetStr.Replace(" R.L.G.", vbCrLf & "R.L.G.")
            RetStr = RetStr.Replace(" L.A.", vbCrLf & "L.A.")
            GmgReplace = RetStr
        Catch ex As Exception
            ExceptionMessage(ex, "")
            ' On any error the caller gets an empty string instead of the text.
            GmgReplace = String.Empty
        End Try
    End Function
    ''' <summary>
    ''' Adds a second or third handle for selected calls; a negative first handle marks the variant
    ''' and is made positive. For example, -222 becomes {222, 1473}, -91 becomes {630, 91} and -977
    ''' becomes {977, 1473, 1473}. Other handles are left as they are.
    ''' </summary>
    Private Sub MeAddExtras(ByRef HandleArray() As Short, ByRef N As Integer)
        Try
            Select Case HandleArray(1)
                Case 318, 444, 947
                    'cast left/hinge
                    N = 2
                    HandleArray(2) = 1470   'hinge
                    'cast right/hinge
                Case 926, 1145  'left/right
                    N = 2
                    HandleArray(2) = 1480   'flip
                Case 1112
                    'wing & spin the sweep (follows left/right)
                    N = 2
                    HandleArray(2) = 1487   'spin the sweep
                Case 1337
                    N = 2
                    'right/bounce
                    HandleArray(2) = 1541   'bounce back to back
                Case -91, -113, -1245
                    'hinge back to back (i should already have a back to back concept)
                    N = 2
                    ' The call moves to slot 2 and 630 is put in front of it.
                    HandleArray(2) = -HandleArray(1)
                    HandleArray(1) = 630
                    'ferris wheel
                Case 222, 561, 962, 1261
                    N = 2
                    HandleArray(2) = 1472
                Case -222, -561, -962, -1261
                    HandleArray(1) = -HandleArray(1)
                    N = 2
                    HandleArray(2) = 1473
                    'pass to the center
                Case 21, 22
                    N = 2
                    ' 1472 goes in front of the call instead of after it; the negative form below
                    ' uses 1473.
                    HandleArray(2) = HandleArray(1)
                    HandleArray(1) = 1472
                Case -21, -22
                    HandleArray(1) = -HandleArray(1)
                    N = 2
                    HandleArray(2) = HandleArray(1)
                    HandleArray(1) = 1473
                Case 977, 1101
                    'tandem back to back gazinta
                    N = 3
                    HandleArray(2) = 1472
                    HandleArray(3) = 1472
                Case -977, -1101
                    'all tandem back to back gazinta
                    HandleArray(1) = -HandleArray(1)
                    N = 3
                    HandleArray(2) = 1473
                    HandleArray(3) = 1473
            End Select
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Sets SuccessFlag False if the sequence has a rejected adjacent pair or is already stored for
    ''' this perm.
    ''' </summary>
    Private Sub MeMakeSureNotExist(ByVal PermNumber4 As Integer, _
                                     ByVal CompHandl() As Short, _
                                     ByVal NCompHandl As Integer, _
                                     ByRef SuccessFlag As Boolean)
        Dim Ind1 As Integer
        Dim Ind2 As Integer
        Dim InRangeEnd As Integer
        Dim InRangeStart As Integer
        Dim MatchFlag As Boolean
        Dim SdbRec2 As DatabaseCsdsX.SquaredbRecord

        SuccessFlag = True
        Try
            ' Stops at NCompHandl - 1 so Ind1 + 1 is always a valid slot.
            For Ind1 = 1 To NCompHandl - 1
                Select Case CompHandl(Ind1)
                    Case 422    '& single square thru
                        Select Case CompHandl(Ind1 + 1)
                            Case 1356, 1430, 1304, 1303, 1772
                                SuccessFlag = False
                                Exit Sub
                        End Select
                    Case 1245
                        '& column tracks
                        If CompHandl(Ind1 + 1) = 1356 Then
                            SuccessFlag = False
                            Exit Sub
                        End If
                    Case 1303
                        '& single hinge
                        Select Case CompHandl(Ind1 + 1)
                            Case 1429, 1356
                                SuccessFlag = False
                                Exit Sub
                        End Select
                End Select
            Next
            SqdbLocRange(PermNumber4, InRangeStart, InRangeEnd)
            ' A start of zero or less means no stored records for this perm.
            If InRangeStart > 0 Then
                For Ind1 = InRangeStart To InRangeEnd
                    SdbRec2 = SqdbRecordReadByRecIndex(Ind1)
                    If Not SqdbRecordIsDeleted(SdbRec2) Then
                        MatchFlag = True
                        For Ind2 = 1 To NCompHandl
                            If SdbRec2.Handl(Ind2) <> CompHandl(Ind2) Then
                                MatchFlag = False
                                Exit For
                            End If
                        Next
                        ' A stored record that continues with a positive handle is longer, so it
                        ' is not a duplicate of this sequence.
                        If MatchFlag AndAlso SdbRec2.Handl(NCompHandl + 1) > 0 Then MatchFlag = False   'it's followed by something non-zero
                        If MatchFlag Then
                            SuccessFlag = False
                            Exit For
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Results are 1-based with slot 0 unused, and both arrays grow together by 100 so a text and
    ''' its level stay at the same index.
    ''' </summary>
    Private Sub MeAddToResults(ByVal CurStr As String, ByVal CurLevelInd As Integer)
        Try
            NArray += 1
            If NArray > MaxNArray Then
                MaxNArray += 100
                ReDim Preserve ResultsArray(0 To MaxNArray)
                ReDim Preserve LevelIndArray(0 To MaxNArray)
            End If
            ' Stored in display form, not as raw call names.
            ResultsArray(NArray) = GmgReplace(CurStr)
            LevelIndArray(NArray) = CurLevelInd
            FoundCount += 1
            MeInProgress.CounterValue = FoundCount
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when some line of the level's file parses to this perm number. A missing
    ''' file or a read error gives False, so the perm is treated as not yet processed.
    ''' </summary>
    Function MoreGetoutsProcessed(ByVal LevelToProcess As String, ByVal PermNumber4 As Integer) As Boolean
        Dim FileStr As String
        Dim FilePathname As String
        Dim LineStr As String
        Dim ValFlag As Boolean

        Try
            FileStr = PROCESSED_PERM_NUMBERS_FILENAME_PREFIX & "_" & LevelToProcess & ".txt"
            FilePathname = FolderAndFilename(GetoutFolder, FileStr)
            If Not ExistFile(FilePathname) Then Return False
            ValFlag = False
            Using FileReader As New System.IO.StreamReader(FilePathname)
                ' Stops at the first match.
                Do While Not ValFlag And Not FileReader.EndOfStream
                    LineStr = FileReader.ReadLine
                    If ValInt32(LineStr) = PermNumber4 Then ValFlag = True
                Loop
                FileReader.Close()
            End Using
            Return ValFlag
        Catch ex As Exception
            ExceptionMessage(ex, "")
            Return False
        End Try
    End Function


    ''' <summary>
    ''' If One(1) is one of the sixteen Item1 handles, One becomes {491, Item2} and NumOne becomes
    ''' 2, which drops any later handles. For example, {689} becomes {491, 48}. Only the first match
    ''' applies.
    ''' </summary>
    Private Sub MeFixOne()
        Dim Item1 As Short
        Dim Item2 As Short

        Try
            For Ind1 As Integer = 1 To 16
                Select Case Ind1
                    Case 1  '& single diamonds
                        Item1 = 689
                        Item2 = 48
                    Case 2  '& single diamonds per order
                        Item1 = 752
                        Item2 = 49
                    Case 3   '& single diamonds per order right
                        Item1 = 753
                        Item2 = 50
                    Case 4  '     & cast 3/4 as <concept>
                        Item1 = 244
                        Item2 = 44
                    Case 5  '     & cast 7/8 as <concept>
                        Item1 = 264
                        Item2 = 45
                    Case 6  '     & cast 1/4 as <concept>
                        Item1 = 272
                        Item2 = 46
                    Case 7  '     & cast 1/2 as <concept>
                        Item1 = 279
                        Item2 = 47
                    Case 8  '     & partial cast to single file
                        Item1 = 1088
                        Item2 = 1340
                    Case 9  'Semi & partial rotate (invert modifier)
                        Item1 = 798
                        Item2 = 53
                    Case 10 '     & switch counterrotation to the other rotation
                        Item1 = 339
                        Item2 = 1361
                    Case 11 '     & invert (useful in a scatter loop)
                        Item1 = 263
                        Item2 = 1672
                    Case 12 '     & magic <people>
                        Item1 = 924
                        Item2 = 1608
                    Case 13 '     & skip thru to ends become centers
                        Item1 = 1345
                        Item2 = 1645
                    Case 14 '     & skip thru to centers become ends
                        Item1 = 1346
                        Item2 = 1646
                    Case 15 '     & cast 3/4
                        Item1 = 211
                        Item2 = 52
                    Case 16 '     & tandem
                        Item1 = 306
                        Item2 = 1328
                End Select
                If One(1) = Item1 Then
                    One(1) = 491    'to / toward
                    One(2) = Item2  'next handle
                    NumOne = 2
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Maps 1 to 9 onto 1479 to 1486 and 1681; any other number gives -1. This module only passes 1
    ''' to 4.
    ''' </summary>
    Private Function NumberToHandle(ByVal Number As Integer) As Short
        Select Case Number
            Case 1
                Return 1479 '1st 1 2 1
            Case 2
                Return 1480 '2nd 1 2 1
            Case 3
                Return 1481 '3rd 1 2 1
            Case 4
                Return 1482
            Case 5
                Return 1483
            Case 6
                Return 1484
            Case 7
                Return 1485
            Case 8
                Return 1486
            Case 9 'Until you (d)
                Return 1681
            Case Else
                Return -1
        End Select
    End Function

End Module
