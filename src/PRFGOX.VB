Option Strict Off
Option Explicit On
Imports csds2.ExecuteCall1X


Module PRFGOX
	
    Public ProofSqdbResultStateData As DatabaseCsdsX.StateDataRecord
	
    '==============================================================================
    Public Sub ProofGetInOut()
        Try

            Dim TotalListStr As String = String.Empty
            Dim ProofFlags As ProofSequencesX.StructProofFlags
            Dim OkFlag As Boolean
            PRFROUTX.ProofGetReductionType("", SQDBRT2X.SqdbDatabaseName, TotalListStr, ProofFlags, OkFlag, 5)
            If Not OkFlag Then Exit Sub

            Dim ListList() As String = FindTok3X.FindTok3(TotalListStr, ", ", 65)
            Dim CurRecList As New clsPrintList
            For cnt As Integer = 1 To ListList.Length - 1
                Dim nStart, nEnd As Integer
                Dim NMaxLevel As Short
                Call csds2.DecodeRangeToken4X.DecodeRangeToken4(ListList(cnt), 1, SQDBRT2X.SqdbDatabaseNRec4, nStart, nEnd, NMaxLevel)
                CurRecList.AddRange(SQDBRT2X.SqdbDatabaseName, nStart, nEnd, 1)
            Next

            Dim WhatStr As String = SQDBRT2X.SqdbDatabaseName + " Database"
            ProofreadGetinOutViaList(CurRecList, ProofFlags, "Proofreading " + WhatStr, WhatStr)
            CurRecList = Nothing

        Catch except As Exception
            ExceptionRout.ExceptionMessage(except, "")
        End Try
    End Sub

    '==============================================================================
    Private Sub ProofreadGetinOutViaList(ByRef CurRecList As clsPrintList, ByVal ProofFlags As ProofSequencesX.StructProofFlags, ByVal WhatStr As String, ByVal TitleStr As String)
        Dim DataFormat As Integer
        Dim StackStr As String
        Dim MessageStr As String = String.Empty
        Dim NFirst, SuccessCount, EntryIndex, IpCount, NLast As Integer
        Dim TextStr As String
        Dim nEntries, nAllItems As Integer
        Dim ErrorFlag As Boolean
        Dim TotalMessageSb As System.Text.StringBuilder
        Dim ProcessedCount As Integer
        Dim RecIndex As Integer
        Dim SqdbDatabaseName As String = String.Empty
        Dim AllDataStr As String = String.Empty
        TotalMessageSb = New System.Text.StringBuilder()
        Dim SpecificRec As SquaredbRecord = Nothing
        Try
            Dim CallingForm As Form = frmMain
            nAllItems = CurRecList.GetNItems
            nEntries = CurRecList.GetNEntry
            Dim InProgress As New clsInProgress
            With InProgress
                .SetCallingForm(CallingForm)
                .FormCaption = WhatStr + "..."
                .IpMessage = ""
                .CancelButtonVisible = True
                .GaugeVisible = True
                .ParentHourglassCursor = True
                .GaugeMaxValue = nAllItems
                .MakeModal = True
                .BeginForm()
            End With
            SuccessCount = 0
            ProcessedCount = 0
            StackStr = "--------------------------------"
            IpCount = 0
            EntryIndex = 0
            While EntryIndex < nEntries And Not InProgress.IsCancelled
                EntryIndex = EntryIndex + 1
                CurRecList.GetEntryByIndex(EntryIndex, SqdbDatabaseName, NFirst, NLast)
                SQDBRT2X.SqdbDatabaseOpen(SqdbDatabaseName, 65, ErrorFlag)
                If ErrorFlag Then
                    NFirst = 0
                    NLast = -1
                End If
                RecIndex = NFirst - 1
                While RecIndex < NLast And Not InProgress.IsCancelled
                    RecIndex = RecIndex + 1
                    Call InProgress.TryDoEvents()
                    Dim Temp As String = SqdbDatabaseName + "-" + CStr(RecIndex)
                    InProgress.IpMessage = Temp
                    SpecificRec = SQDBRT2X.SqdbRecordReadByRecIndex(RecIndex)
                    Dim OkRecFlag As Boolean = Not SQDBRT2X.SqdbRecordIsDeleted(SpecificRec)
                    If OkRecFlag AndAlso Not ProofFlags.ProcessAllFlag Then
                        If (SpecificRec.FlagMask And 4) <> 0 Then
                            OkRecFlag = False
                        End If
                    End If
                    If OkRecFlag Then
                        If SpecificRec.MasterUniqueId > 0 Then
                            Temp += "  master " + CStr(SpecificRec.MasterUniqueId)
                        End If
                        ProofreadSingleGetinOut(SqdbDatabaseName, RecIndex, ProofFlags, MessageStr, 0)
                        If MessageStr.Length <= 0 Then
                            SuccessCount = SuccessCount + 1
                            InProgress.CounterValue = SuccessCount
                            If ProofFlags.ShowIdsOfProofreadItemsFlag Then
                                TotalMessageSb.AppendLine(SqdbDatabaseName + "-" + CStr(RecIndex) + "  --  SUCCESS")
                            End If
                        Else
                            TotalMessageSb.AppendLine(StackStr)
                            TotalMessageSb.Append(Temp + ", " + MessageStr)
                            If ProofFlags.OpenEditorIfBadFlag Then
                                InProgress.ShowInTaskbar = False
                                InProgress.HideForm()
                                Dim RepeatFlag As Boolean = True
                                Dim SilentFirstTime As Boolean = True
                                While RepeatFlag
                                    RepeatFlag = False
                                    If SilentFirstTime Then
                                        SilentFirstTime = False
                                        ProofSequencesX.ProofreadSequencesViaListIpFlag = False
                                        ProofreadSingleGetinOut(SqdbDatabaseName, RecIndex, ProofFlags, MessageStr, 1)
                                        ProofSequencesX.ProofreadSequencesViaListIpFlag = True
                                    End If
                                    TextStr = "Select action"
                                    Dim NButtons As Integer = 5
                                    Dim ButtonStr(NButtons) As String
                                    Dim ImageOrd(NButtons) As Integer
                                    ButtonStr(1) = "View|Edit " + SqdbDatabaseName + "-" + CStr(RecIndex)
                                    ImageOrd(1) = 124
                                    ButtonStr(2) = "Edit [Graphics]"
                                    ImageOrd(2) = 8
                                    ButtonStr(3) = "Delete " + SqdbDatabaseName + "-" + CStr(RecIndex)
                                    ImageOrd(3) = 56
                                    ButtonStr(4) = "Next Record"
                                    ImageOrd(4) = 27
                                    ButtonStr(5) = "Abort"
                                    ImageOrd(5) = 15
                                    Dim Result As Integer = 4
                                    ButtonBoxX.ButtonBoxWithImages(CallingForm, MainX.MasterImageList, 236, "Proofreading " + SqdbDatabaseName + " via List", TextStr, NButtons, ButtonStr, ImageOrd, Result, 1896, 0)
                                    Select Case Result
                                        Case 1
                                            SqdbDisplayRecordX.SqdbViewRecord2(RecIndex, 0)
                                            RepeatFlag = True
                                            SilentFirstTime = True
                                        Case 2 ' Edit graphics
                                            Dim PROOFREADDB As String = "Proofread"
                                            Dim Ok As Boolean
                                            Dim IoError As SeqIoRoutX.EnumSeqIoError
                                            Dim FailFlag As Boolean
                                            SeqDbRoutX.SeqDatabaseDelete(PROOFREADDB, Ok, 3)
                                            SeqDbRoutX.SeqDatabaseCreate2(PROOFREADDB, "Proofreading " + SqdbDatabaseName, IoError, 1)
                                            If IoError = SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                                                Dim one As SeqFirstRecord = SeqIoRoutX.SeqDbFirstRecGet(PROOFREADDB, 0, IoError)
                                                one.MaxLevel = "C4G "
                                                SeqIoRoutX.SeqDbFirstRecPut(PROOFREADDB, one)
                                                Dim DescStr As String = SqdbDatabaseName + "-" + CStr(RecIndex)
                                                If SpecificRec.MasterUniqueId > 0 Then
                                                    DescStr += "  master " + CStr(SpecificRec.MasterUniqueId)
                                                End If
                                                Dim SeqTextStr As String = SpecificRec.AText
                                                If PRFROUTX.SqdbDatabaseSelectType(SqdbDatabaseName) = 1 Then
                                                    Dim StateData As StateDataRecord = PERM2SQPX.PermNumberToStateData(SpecificRec.Perm, FailFlag)
                                                    If FailFlag Then
                                                        Exit Select
                                                    End If
                                                    SeqTextStr = StateDataRoutinesX.StateDataSandboxGet(StateData, "No Name").Replace("No Name", DescStr) + vbCrLf + SeqTextStr
                                                Else
                                                    SeqTextStr = "(" + DescStr + ")" + vbCrLf + SeqTextStr
                                                End If
                                                Dim SeqNRec As Integer = 1
                                                SEQEDITX.SeqEditCreateNewSequence(PROOFREADDB, SeqNRec, FailFlag)
                                                If FailFlag Then
                                                    Exit Select
                                                End If
                                                Dim dblank As SeqRecord = SeqIoRoutX.SeqDbDataRecGet(PROOFREADDB, SeqNRec, 5, IoError)
                                                If IoError = SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                                                    dblank.Text = SeqTextStr
                                                    SeqIoRoutX.SeqDbDataRecPut(PROOFREADDB, SeqNRec, dblank)
                                                    SEQEDITX.SeqEditGraphicsMode(PROOFREADDB, SeqNRec)
                                                    SeqDbRoutX.SeqDatabaseDelete(PROOFREADDB, Ok, 3)
                                                    RepeatFlag = True
                                                End If
                                            End If
                                        Case 3 'Delete record
                                            TextStr = SqdbDatabaseName + "-" + CStr(RecIndex) + vbCrLf + "Delete this record?"
                                            If MyMsgBox2X.ConfirmDeleteOwner(CallingForm, TextStr, MyMsgBox2X.MMB2.ME, 4098, "Record", 64, "") Then
                                                Misc.FlagUpdate(SpecificRec.FlagMask, 1, True)
                                                SQDBRT2X.SqdbRecordWriteByRecIndex(RecIndex, SpecificRec)
                                            Else
                                                RepeatFlag = True
                                            End If
                                        Case 4
                                            ' continue
                                        Case 5
                                            TextStr = "Abort proofreading ?"
                                            Dim AbortResult As MsgBoxResult = MyMsgBox2X.MyMsgBox2Owner(CallingForm, TextStr, MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Confirm Abort", MyMsgBox2X.MMB2.ME, 0, 0, 0, "", "", "")
                                            If AbortResult = MsgBoxResult.Yes Then
                                                InProgress.IsCancelled = True
                                            Else
                                                RepeatFlag = True
                                            End If
                                    End Select
                                End While
                                Call InProgress.ShowForm()
                                InProgress.ShowInTaskbar = True
                            End If
                        End If
                        ProcessedCount = ProcessedCount + 1
                    End If
                    IpCount = IpCount + 1
                    InProgress.GaugeValue = IpCount
                End While
            End While
            Call NetMisc.DoEvents()
            Dim CancelledFlag As Boolean = InProgress.IsCancelled
            Call InProgress.EndForm()
            InProgress = Nothing
            CurRecList.GetAllDataInStringFormat(AllDataStr, DataFormat)

            TextStr = TitleStr + vbCrLf + vbCrLf + CStr(ProcessedCount) + " processed, " + CStr(SuccessCount) + " good, " + CStr(ProcessedCount - SuccessCount) + " bad." + vbCrLf + vbCrLf
            If CancelledFlag Then
                TextStr += "Search aborted via user request." + vbCrLf + "Last record index processed = " + CStr(RecIndex) + vbCrLf + vbCrLf
            End If
            TextStr += "Records to process:" + vbCrLf + IndentTextX.IndentText(AllDataStr, 3) + vbCrLf
            If TotalMessageSb.Length > 0 Then
                TextStr += vbCrLf + TotalMessageSb.ToString() + StackStr
            End If
            MYMSGBOXX.MyTextViewerOwner(CallingForm, -1, -1, MyMsgBox2X.MMB2.ME, WhatStr, "", TextStr, "", 12803, 1600, 0)

        Catch except As Exception
            ExceptionRout.ExceptionMessage(except, "")
        End Try
    End Sub

    '==============================================================================
    Public Sub ProofreadSingleGetinOutWithErrorMessage(ByVal SqdbDatabaseName As String, ByVal RecIndex As Integer, ByVal ProofFlags As ProofSequencesX.StructProofFlags, ByVal OptionMask As Short)
        Try

            Dim ErrorStr As String = String.Empty
            ProofreadSingleGetinOut(SqdbDatabaseName, RecIndex, ProofFlags, ErrorStr, OptionMask)
            If ErrorStr.Length > 0 Then
                Dim TitleStr As String = "Proofread Failed - " + SqdbDatabaseName + "-" + CStr(RecIndex)
                MyMsgBox2X.MyMsgBox2OwnerNoReturn(frmMain, ErrorStr, MsgBoxStyle.OkOnly, TitleStr, MyMsgBox2X.MMB2.ME, 0, 0, 0, "", "", "")
            End If
        Catch excep As Exception
            ExceptionRout.ExceptionMessage(excep, "")
        End Try
    End Sub
    Public Sub ProofreadSingleGetinOut(ByVal SqdbDatabaseName As String, ByVal RecIndex As Integer, ByVal ProofFlags As ProofSequencesX.StructProofFlags, ByRef ErrorStr As String, ByVal OptionMask As Short)
        Dim Str1 As String
        Dim StackInfo As String
        Dim FIRec As FoundInfoRecord
        Dim UnresolvedFlag As Boolean
        Dim CallList(80) As Short
        StackInfo = String.Empty
        Dim SequenceCorrectedFlag, ConvertToHeadOrSidesFlag As Boolean
        Dim LineIndex, LastMask As Integer
        Dim StateData As StateDataRecord = Nothing
        StateData.Initialize()
        Dim NCalls, NTotal As Integer
        Dim NStack As Integer = 0
        Dim GoodFlag, OpenErrorFlag As Boolean
        Dim Str As String
        Dim SelectType As Integer
        Dim SpecificRec As SquaredbRecord
        Dim GoodValue As Boolean
        Dim NLast As Integer
        Dim ParseFlag As Boolean
        Dim str11 As String
        Dim StackInfoLast2(80) As Short
        SequenceCorrectedFlag = False
        ErrorStr = String.Empty
        Dim StateDataSqdb As StateDataRecord
        Dim Sil As ExecuteCallRecord
        Dim RecLabelStr As String
        Dim StrW() As String
        Dim Calling1 As XEQ
        Dim PermErrorFlag As Boolean
        Dim NextLevel As Integer
        Try

            If (OptionMask And 1) = 0 Then
                Calling1 = XEQ.NO_PROMPT
            Else
                Calling1 = XEQ.CLEAR
            End If
            SQDBRT2X.SqdbDatabaseOpen(SqdbDatabaseName, 65, OpenErrorFlag)
            If OpenErrorFlag Then Exit Sub
            SpecificRec = SQDBRT2X.SqdbRecordReadByRecIndex(RecIndex)
            RecLabelStr = SqdbDatabaseName + "-" + CStr(RecIndex)
            If SpecificRec.MasterUniqueId > 0 Then
                RecLabelStr += "  master " + CStr(SpecificRec.MasterUniqueId)
            End If
            Sil = ExecuteCallInit("Proofread " + RecLabelStr)
            If ProofFlags.SkipPossibleGratuitousFlag Then
                Sil.CheckForGratuitousConceptFlag = False
            End If

            StrW = SQDBROUTX.SqdbTextArrayFromSqdbRec(SpecificRec, 1)
            NTotal = StrW.Length - 1
            SelectType = PRFROUTX.SqdbDatabaseSelectType(SqdbDatabaseName)

            StateDataSqdb = Nothing
            StateDataSqdb.Initialize()
            Select Case SelectType
                Case 2
                    StateDataSqdb = StateDataRoutinesX.StateDataSquareUp(8, 0, False, False, 0)
                Case 1
                    StateDataSqdb = PERM2SQPX.PermNumberToStateData(SpecificRec.Perm, PermErrorFlag)
                    If PermErrorFlag Then Exit Sub
            End Select

            Str = ""
            UnresolvedFlag = False
            LineIndex = 0
            While LineIndex < NTotal And Not UnresolvedFlag

                LineIndex = LineIndex + 1
                Str1 = RemoveCharX.RemoveExtraSpaces(RemoveParenX.RemoveParentheses(StrW(LineIndex), RemoveParenX.ParenType.NORMAL), 0)
                MAKESTARX.UndoStar(Str1)
                SEQLINE1X.SeqLineRemoveFormatting(Str1)
                PARSCNAMX.ParseCallName(Str1, NCalls, CallList, NLast, GoodFlag, StackInfo, ParseFlag, 8)

                If Not GoodFlag Then

                    UnresolvedFlag = True
                    ErrorStr = "Parse error on line " & CStr(LineIndex) & "  =  " & StackInfo & "  =  " & Str1 & vbCrLf

                ElseIf NCalls > 0 Then

                    Calling1 = XEQ.CLEAR
                    Calling1 = XEQ.NO_PROMPT
                    ExecuteCall(Sil, StateDataSqdb, StateData, CallList, NCalls, FIRec, Calling1)
                    Str = Str & "  " & CStr(LineIndex) & ": " & PARSROUTX.HandleListToCallName(CallList, NCalls) & vbCrLf
                    If FIRec.FoundFlag Then
                        StateDataSqdb = DatabaseCsdsX.CopyOfStateDataRecord(StateData)
                        PARSROUTX.FixRecycleIssue(FIRec, CallList, NCalls, SequenceCorrectedFlag)
                        For CallIndex As Integer = 1 To NCalls
                            If NStack < 80 Then
                                NStack = NStack + 1
                                StackInfoLast2(NStack) = CallList(CallIndex)
                            End If
                        Next
                    Else
                        UnresolvedFlag = True
                        ErrorStr = "Call not found on line " & CStr(LineIndex) & "  =  " & Str1 & vbCrLf & vbCrLf & Str
                    End If

                End If
            End While

            If UnresolvedFlag Then
                Misc.FlagUpdate(SpecificRec.FlagMask, 4, False)
                SQDBRT2X.SqdbRecordWriteByRecIndex(RecIndex, SpecificRec)
                Exit Sub
            End If

            If SequenceCorrectedFlag Then
                NextLevel = PARSROUTX.HandleListToLevelIndex(StackInfoLast2, NStack)
                If NextLevel > 0 Then
                    SpecificRec.LevelStr = LEVROUTX.LevelIndToLevelStr(NextLevel, 0)
                End If
                If NStack < 18 Then
                    For CallIndex As Integer = NStack + 1 To 18
                        StackInfoLast2(CallIndex) = 0
                    Next
                End If
                For CallIndex As Integer = 1 To 18
                    SpecificRec.Handl(CallIndex) = StackInfoLast2(CallIndex)
                Next
            End If

            If (SelectType = 2) Then

                LastMask = SQDBROUTX.StateDataToPermNumber(StateDataSqdb, ConvertToHeadOrSidesFlag)
                GoodValue = (LastMask = SpecificRec.Perm)
                If GoodValue Then
                    If Not ConvertToHeadOrSidesFlag Then
                        str11 = MAKESTARX.SwapHeadsAndSides(SpecificRec.AText)
                        MAKESTARX.SwapStar(str11)
                        SpecificRec.AText = str11
                    End If
                End If

            Else

                PRFROUTX.StateDataCheckSequence(StateDataSqdb, GoodValue, 0)

            End If

            ProofSqdbResultStateData = DatabaseCsdsX.CopyOfStateDataRecord(StateDataSqdb)
            If GoodValue Then
                Misc.FlagUpdate(SpecificRec.FlagMask, 4, True)
                SQDBRT2X.SqdbRecordWriteByRecIndex(RecIndex, SpecificRec)
            End If

            SpecificRec = SQDBRT2X.SqdbRecordReadByRecIndex(RecIndex)
            If (SpecificRec.FlagMask And 4) = 0 Then
                If NTotal = 0 Then
                    UnresolvedFlag = True
                    ErrorStr = SqdbDatabaseName + "-" + CStr(RecIndex) + " is empty" + vbCrLf
                Else
                    UnresolvedFlag = True
                    ErrorStr = SqdbDatabaseName + "-" + CStr(RecIndex) + " does not resolve" + vbCrLf + vbCrLf + Str
                End If
            End If

        Catch except As Exception
            ExceptionRout.ExceptionMessage(except, "")
        End Try

    End Sub

    '==============================================================================
    Public Sub ProofreadResults(ByRef PassedForm As Form, ByVal ErrorStr As String, ByVal DatabaseName As String, ByVal RecIndex As Integer)
        Try
            Dim Result As MsgBoxResult
            Dim MessageStr As String = DatabaseName + "-" + CStr(RecIndex) + vbCrLf + vbCrLf
            If ErrorStr.Length > 0 Then
                MessageStr = MessageStr + "Not proofread" + vbCrLf + vbCrLf + ErrorStr
            Else
                MessageStr += "Successfully proofread"
            End If
            Result = MyMsgBox2X.MyMsgBox2WithCustomIconOwner(PassedForm, MessageStr, MsgBoxStyle.OkOnly, "Proofread Results", MainX.MasterImageList, 200, 8194, 0, 0, "", "", "")
        Catch excep As Exception
            ExceptionRout.ExceptionMessage(excep, "")
        End Try
    End Sub


End Module
