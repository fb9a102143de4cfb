Option Strict Off
Option Explicit On

Partial Friend Class frmSnapShowMeViaPandC
	Inherits System.Windows.Forms.Form
    '
    '
    '
    '
    '
    '
    '
    '
    Private Sub LoadData()
        Dim FoundInfoData As ExecuteCall1X.FoundInfoRecord
        '
        Dim BaseTry2 As Integer
        Dim BaseTry3 As Integer
        Dim CallDancerHandle As Short
        Dim CallText As String
        Dim CallLevelIndex As Integer
        Dim CallFlag As String
        Dim CallNDancer As Integer
        Dim GridDataRow As System.Data.DataRow
        Dim XEQFlag As ExecuteCall1X.XEQ
        Dim XEQFlagTry As ExecuteCall1X.XEQ
        '
        Dim Add3 As Integer
        Dim BaseTry3Peel(10) As Short
        Dim Ix As Integer
        Dim K As Integer
        Dim NHandl2 As Integer
        ' Indexes 0..20. Prefix count plus BaseTry2 plus the optional 1431 plus the suffix count
        ' must not exceed 20.
        Dim PrefixHandl2(20) As Short
        Dim PrefixHandl3(20) As Short
        Dim Idx4 As Integer
        Dim X4 As Integer
        Dim Try2 As Integer
        Dim Try3 As Integer
        Dim Try4 As Integer
        Dim TryMax As Integer
        Dim TryX As Integer
        Dim TrySuffix As Boolean
        Dim DoCountIsNonZeroFlag As Boolean
        Dim DoUseCountFlag As Boolean
        Dim UseCountArray(0) As Short
        Dim LdfDataRecord0 As LDFROUTX.LdfDataRecord
        Dim ExecuteCallRecordX As ExecuteCall1X.ExecuteCallRecord
        Dim SnapshotI As Integer
        Dim StateDataRecord0 As DatabaseCsdsX.StateDataRecord
        '
        Dim B As Boolean
        Dim J As Integer
        '
        StateDataRecord0.Initialize()
        '
        Try
            LoadDataIpFlag = True
            Text = ME_SEARCHING
            '
            ExecuteCallRecordX = ExecuteCall1X.ExecuteCallInit("frmSnapShowMeViaPandC.LoadData")

            Do While TRUE
                '
                If UnloadRequestedFlag Then
                    Exit Try
                End If
                '
                Dim RefreshClass As New clsRefresh
                EnablePanelUpperRight(FALSE)
                '
                DoneFlag = FALSE
                KeepSearchingFlag = TRUE
                SearchAbortedFlag = FALSE
                '
                For J = 0 To 3
                    cmdShowDef(J).Visible = FALSE
                Next J
                '
                PictureBoxRout.PictureBoxClear(PictureAfter)
                PictureAfter.SendToBack()
                AfterPictIsValidFlag = False
                AfterNavigateResetFlag = True
                '
                cmdExecute.Enabled = FALSE
                '
                cmdClearAndStart2.Enabled = (PrefixNHandl > 0 Or SuffixNHandl > 0)
                '
                FoundCount4 = 0
                UpdateNMatch()
                '
                XEQFlag = ExecuteCall1X.XEQ.NO_PROMPT
                '
                If SnapShowFuzzyFlag Then
                    TryMax = 2
                Else
                    TryMax = 1
                End If
                '
                ShowPanelBottom(TRUE)
                '
                DoCountIsNonZeroFlag = FALSE
                If SnapShowTryHeadsFlag Then
                    ' Heads splitting applies only to a static set, whatever the checkbox says.
                    DoCountIsNonZeroFlag = IsStaticSetFlag
                End If
                '
                DoUseCountFlag = FALSE
                If (SnapShowUseListFlag) Then
                    If Csds2X.ListDatabase.ListExists(ListName) Then
                        DoUseCountFlag = TRUE
                        ' Use counts are loaded only if the named list exists. Otherwise the list
                        ' filter is silently off and UseCountArray keeps its single placeholder
                        ' entry.
                        LdfDataRecord0 = LDFROUTX.LdfGetDataRecord(ListName)
                        UseCountArray = Csds2X.ListDatabase.UseCountArrayGet(ListName)
                    End If
                End If
                '
                NHandl2 = Csds2X.ListDatabase.NRec
                With InProgressControl1
                    .IpMessage = ""
                    .HourglassCursor = FALSE
                    .CancelButtonVisible = TRUE
                    ' The gauge counts master-list records, and GaugeValue is set to Ix after each
                    ' one.
                    .GaugeMaxValue = NHandl2
                    .ConfirmCancel = FALSE
                    .HalfWidth = TRUE
                    .BeginControl()
                End With

                MeResize()
                '
                Ix = 0
                SnapshotI = 0
                '
                GridDataTable.Clear()
                GridControl1.DataSource = GridDataTable
                Me.Refresh()
                '
                Do While KeepSearchingFlag
                    '
                    Ix = Ix + 1
                    If Ix > NHandl2 Then
                        '
                        KeepSearchingFlag = FALSE
                        '
                    Else
                        '
                        With DatabaseCsdsX.MasterListData(Ix)
                            CallDancerHandle = .Handle
                            CallNDancer = .NDancer
                            CallText = .Text
                            CallFlag = .LevelStr
                            B = ((.FlagMask And 1) = 0)
                        End With
                        InProgressControl1.IpMessage = CallText
                        '
                        If SnapShowMinLevelIndex > 1 Or SnapShowMaxLevelIndex < LEVROUTX.LevelsMaxLevelIndex() Then
                            CallLevelIndex = LEVROUTX.LevelIndexFromLevelStr(CallFlag)

                            If CallLevelIndex < SnapShowMinLevelIndex Then
                                B = FALSE
                            ElseIf CallLevelIndex > SnapShowMaxLevelIndex Then
                                B = FALSE
                            End If
                        End If
                        '
                        TrySuffix = (CallNDancer <= 2)
                        '
                        Select Case CallDancerHandle
                            '
                            Case 1508, 1510, 1977
                                B = FALSE
                                '
                            Case 873 'dpt
                                B = FALSE
                                ' This call is kept only if at least one dancer in the snapshot
                                ' has Roll set.
                                For K = 1 To SnapShowMeStateData.NDancer
                                    If SnapShowMeStateData.Roll(K) Then
                                        B = TRUE
                                    End If
                                Next K
                            Case 38, 153, 154, 519, 1384, 1448, 1463, 1648, 1724, 1963, 1975, 2020, 2021, 2022, 2043, 2044, 2048, 2067, 2068, 2071, 2077, 2078, 2097, 2102, 2109, 2115 To 2127, 1730, 2036
                                B = FALSE
                                '
                            Case 145, 200, 304, 707, 984, 1466, 1565, 1726, 1851, 1902, 1903 To 1905
                                TrySuffix = TRUE
                                '
                            Case 2069, 2070, 2072, 2080 To 2082, 2086, 2087, 2093, 2095, 2099, 2100, 2105, 2107, 2108
                                B = FALSE
                                '
                            Case 481, 694, 1884, 1885
                                B = FALSE
                                '
                        End Select

                        '
                        If TrySuffix Then
                            If PrefixNHandl = 1 Then
                                Select Case PrefixHandl(1)
                                    Case 756, 600, 1039, 1040, 1041, 760, 1583, 1636, 1639
                                        '"DOESN'T", "BEAT", "LIKE A", "LIKE AN", "LIKE THE", "MEETS", "OPPOSITES", "EXCHANGE THE LIMITS", "CREATE THE LIMITS"
                                        B = FALSE
                                End Select
                            ElseIf PrefixNHandl >= 2 Then
                                Select Case PrefixHandl(1)
                                    Case 597, 1213, 1226, 1037, 1657, 1658, 2160, 2166, 2167 '"BEAT", "MEET", "MEETS", "LIKE", "CAN'T", "CAN", "SEQUENCES", "DROP"
                                        B = FALSE
                                End Select
                                '
                                Select Case PrefixHandl(2)
                                    Case 756, 1039, 1040, 1041 '"DOESN'T", "LIKE A", "LIKE AN", "LIKE THE"
                                        B = FALSE
                                End Select
                            End If
                        End If
                        '
                        If CallDancerHandle = 523 Then
                            ' Guards PrefixHandl(PrefixNHandl) against reading index 0 when no
                            ' prefix is set.
                            If PrefixNHandl > 0 Then
                                If PrefixHandl(PrefixNHandl) = 522 Then 'DANCE FAST => DANCE
                                    B = FALSE
                                End If
                            End If
                        End If
                        '
                        If B Then
                            '
                            If DoUseCountFlag Then
                                Select Case CallDancerHandle
                                    ' Only handles in these two ranges index UseCountArray. Any
                                    ' other handle is rejected when a list is in use, so the array
                                    ' is never read outside them.
                                    Case 1 To Csds2X.ListDatabase.LastNorleniaHandle, 20000 To Csds2X.ListDatabase.LastUserHandle
                                        If Not LDFROUTX.LdfUseCountIsInRange(LdfDataRecord0, UseCountArray(CallDancerHandle)) Then
                                            B = FALSE
                                        End If
                                    Case Else
                                        B = FALSE
                                End Select
                            End If
                        End If
                        If B Then
                            If PrefixNHandl = 1 Then
                                Select Case PrefixHandl(1)
                                    Case 183, 187, 188, 245, 309, 346, 430, 450, 705, 788, 811, 854, 882, 929, 1173, 1194, 1283, 1092, 1093, 1537, 1926
                                        If CallNDancer > 4 Then
                                            B = FALSE
                                        End If
                                End Select
                            End If
                        End If
                        '
                        If B Then
                            ' Works on a copy because slot BaseTry3 is overwritten below.
                            ' PrefixHandl must stay intact for the next call in the master list.
                            Try2 = PrefixNHandl
                            For K = 1 To Try2
                                PrefixHandl2(K) = PrefixHandl(K)
                            Next K

                            SnapShowX.SnapShowMeSpecialCase(CallDancerHandle, Try2, BaseTry2, Add3, BaseTry3, PrefixHandl2, BaseTry3Peel)
                            '
                            Idx4 = 1
                            ' A second pass (Idx4 = 2) runs only when heads are tried on a static
                            ' set. Calls over 4 dancers get it only if SplitSquareThruIsh accepts
                            ' them. The listed handles never get it.
                            If DoCountIsNonZeroFlag Then
                                Select Case CallDancerHandle
                                    Case 342, 2013
                                        'DIXIE TO, GENERAL MOTORS => INTO
                                    Case 1731, 2137
                                        'QUADRUPLE
                                    Case 990, 993
                                        'TAG THE LINE, WRONG WAY => LINE
                                    Case Else 'OK
                                        If CallNDancer <= 4 Then 'Do not split size 6,8 (not enough room on screen)
                                            Idx4 = 2
                                        ElseIf HandleListFixUpX.SplitSquareThruIsh(CallDancerHandle) Then
                                            Idx4 = 2
                                        End If
                                End Select
                            End If
                                '
                            For Try4 = 1 To Idx4
                                For X4 = 1 To Add3
                                    ' When Add3 > 1, slot BaseTry3 of the working prefix takes
                                    ' each BaseTry3Peel entry in turn, one handle list per entry.
                                    ' BaseTry3Peel holds indexes 0..10, so Add3 must stay at or
                                    ' below 10.
                                    If Add3 > 1 Then
                                        PrefixHandl2(BaseTry3) = BaseTry3Peel(X4)
                                    End If
                                    '
                                    If Try4 = 1 Then
                                        Try3 = Try2 + BaseTry2
                                        '
                                        For K = 1 To Try3
                                            PrefixHandl3(K) = PrefixHandl2(K)
                                        Next K
                                    Else
                                        ' The second Try4 pass puts handle 1431 in slot 1 and
                                        ' shifts the prefix one place right, so Try3 is one
                                        ' larger. Example: 2 prefix handles, BaseTry2 = 1 and 1
                                        ' suffix give Try3 = 3 then 4 on pass 1, and 4 then 5 on
                                        ' pass 2.
                                        Try3 = Try2 + BaseTry2 + 1
                                        PrefixHandl3(1) = 1431
                                        '
                                        For K = 2 To Try3
                                            PrefixHandl3(K) = PrefixHandl2(K - 1)
                                        Next K
                                    End If
                                    '
                                    For K = 1 To SuffixNHandl
                                        Try3 += 1
                                        PrefixHandl3(Try3) = SuffixHandl(K)
                                    Next K
                                    '
                                    CallText = PARSROUTX.HandleListToCallName(PrefixHandl3, Try3)
                                    '
                                    TryX = 0
                                    ' With fuzzy matching on, TryMax is 2. Try 1 forbids fuzzy
                                    ' matches, and try 2 runs only if try 1 found nothing. A match
                                    ' sets TryX = TryMax, so a call is listed at most once per
                                    ' handle list.
                                    Do While TryX < TryMax And KeepSearchingFlag
                                        TryX += 1
                                        ' Yields to the message loop so Cancel, Close and Execute
                                        ' clicks are handled mid-search. Those handlers only set
                                        ' flags, which this loop checks.
                                        RefreshClass.TryDoEvents()
                                        If TryX = 1 Then
                                            XEQFlagTry = XEQFlag Or ExecuteCall1X.XEQ.NO_FUZZY_MATCH
                                        Else
                                            XEQFlagTry = XEQFlag
                                        End If

                                        ExecuteCall1X.ExecuteCall(ExecuteCallRecordX, SnapShowMeStateData, StateDataRecord0, PrefixHandl3, Try3, FoundInfoData, XEQFlagTry)
                                        '
                                        ExecuteCallRecordX.DebugFlag = FALSE
                                        If FoundInfoData.FoundFlag Then
                                            '
                                            If SuffixNHandl = 2 Then
                                                If SuffixHandl(1) = 32763 Then
                                                    ' The name is rebuilt because the last handle may
                                                    ' have been swapped between 1480 and 1481 since
                                                    ' CallText was built, and the grid must show the
                                                    ' variant that matched.
                                                    CallText = PARSROUTX.HandleListToCallName(PrefixHandl3, Try3)
                                                End If
                                            End If
                                            '
                                            CallLevelIndex = PARSROUTX.HandleListToLevelIndex(PrefixHandl3, Try3)
                                            '
                                            With GridDataTable
                                                GridDataRow = .NewRow()
                                                ' Row IDs restart at 1 for every search, so they are
                                                ' unique only within one result set.
                                                SnapshotI += 1
                                                GridDataRow.Item(FIELDNAME_UNIQUEID) = SnapshotI
                                                GridDataRow.Item(FIELDNAME_LEVEL) = CallLevelIndex
                                                ' Rows found only on the second, fuzzy try are
                                                ' marked "F" so the user can tell them apart from
                                                ' exact matches.
                                                If TryX = 2 Then
                                                    GridDataRow.Item(FIELDNAME_FLAG_FUZZY) = "F"
                                                End If
                                                GridDataRow.Item(FIELDNAME_NUM_DANCER) = CallNDancer
                                                GridDataRow.Item(FIELDNAME_LAST_SNAPSHOT_USED) = FoundInfoData.FoundSnapshotRecIndex
                                                GridDataRow.Item(FIELDNAME_CALL_NAME) = CallText
                                                .Rows.Add(GridDataRow)
                                            End With
                                            '
                                            FoundCount4 += 1
                                            ' Execute is enabled on the first match only. Later
                                            ' matches leave it enabled.
                                            If FoundCount4 = 1 Then
                                                cmdExecute.Enabled = TRUE
                                                Me.Refresh()
                                            End If
                                            UpdateNMatch()
                                            TryX = TryMax
                                        End If
                                        '
                                        If InProgressControl1.IsCancelled Then
                                            KeepSearchingFlag = FALSE
                                            SearchAbortedFlag = TRUE
                                        End If
                                        '
                                        If SuffixNHandl = 2 Then
                                            If SuffixHandl(1) = 32763 Then
                                                ' Alternates the last handle between 1480 and 1481.
                                                ' Switching to 1481 steps TryX back one so the same
                                                ' try repeats with the other handle. With TryMax =
                                                ' 1, the first pass uses 1480 and ends with TryX =
                                                ' 0. The second pass uses 1481, and the swap back to
                                                ' 1480 then ends the loop. A match on 1480 sets TryX
                                                ' = TryMax, but the step back still gives 1481 its
                                                ' own try.
                                                If PrefixHandl3(Try3) = 1480 Then 'REVERSE  PROMENADE
                                                    PrefixHandl3(Try3) = 1481 'REVERSE  PROMENADE
                                                    TryX -= 1
                                                Else
                                                    PrefixHandl3(Try3) = 1480
                                                End If
                                            End If
                                        End If
                                        '
                                    Loop
                                    '
                                Next X4
                            Next Try4
                        End If
                        '
                        If InProgressControl1.IsCancelled Then
                            KeepSearchingFlag = FALSE
                            SearchAbortedFlag = TRUE
                        End If
                        '
                        InProgressControl1.GaugeValue = Ix
                    End If
                    '
                    RefreshClass.TryDoEvents()
                    '
                Loop
                '
                Me.Refresh()
                '
                InProgressControl1.EndControl()
                '
                DoneFlag = TRUE
                '
                RefreshClass = Nothing
                '
                EnablePanelUpperRight(TRUE)
                '
                If UnloadRequestedFlag Then 'user hit close button
                    PleaseUnloadMe()
                    Exit Try
                End If
                '
                XtraGridRout1X.XtraGridFocusedRowMakeVisible(GridControl1)
                AfterNavigate()
                '
                MeUpdateButtons()
                Misc.SetFocusTo(GridControl1)
                '
                If Not RestartFlag Then
                    Exit Do
                Else
                    RestartFlag = FALSE
                End If

                '
            Loop
            ' After a cancelled search, focus goes back to the prefix box so the words can be
            ' changed and the search rerun.
            If SearchAbortedFlag Then
                Misc.SetFocusTo(comboPrefix)
            End If
            '
        Catch ex As Exception
            ExceptionMessage(ex, "")
        Finally
            '
        End Try
        '
        LoadDataIpFlag = FALSE
        Text = ME_CAPTION
        ApplyFilter()
        '
    End Sub

	Private Sub cmdClose_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdClose.Click
		PleaseUnloadMe
	End Sub

	Private Sub cmdExecute_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdExecute.Click
		MeExecute
	End Sub

	Private Sub MeExecute
		'
        'If user selected a call, unload me
        '
        Dim CurrentCallName As String
        Dim NHandl As Integer
        Dim Pieces(20) As Short
        Dim ParseError As String
		Dim Flags As Integer
		Dim SkipFlag As Boolean
		Dim UserText As String
		Dim SpecialErrorFlag As Boolean
		'
		ParseError = ""
		SpecialErrorFlag = FALSE
		'
		If  UnloadRequestedFlag  Then
			Exit Sub
		End If
		'
		Try
            If XtraGridRout1X.XtraGridNothingIsSelected(GridControl1) Then
                Exit Sub
            End If
            '
            KeepSearchingFlag = FALSE
            '
            CurrentCallName = XtraGridRout1X.XtraGridGetCellValueStringFromFocusedRow(GridControl1, FIELDNAME_CALL_NAME)
            '
            PARSCNAMX.ParseCallName(CurrentCallName, NHandl, Pieces, Flags, SkipFlag, ParseError, SpecialErrorFlag, 1)
            '
            If Not SkipFlag Then
                UserText = "Bad Parse: " + vbNewLine + vbNewLine + ParseError
                MyMsgBoxOk(UserText)
                Exit Sub
            End If
            '
            SelectedCallName = PARSROUTX.HandleListToCallName(Pieces, NHandl) 'put handle list into a user-displayable string
            '
			UnloadRequestedFlag = TRUE
			' If a search is still running, LoadData performs the unload when it finishes.
			' Unloading here would tear the form down under the running loop.
			If DoneFlag Then
				PleaseUnloadMe
			End If
			'
		Catch ex As Exception
			ExceptionMessage(ex, "")
		Finally
			'
		End Try
		'
	End Sub

	Private Sub comboPrefix_KeyDown(eventSender As Object, eventArgs As KeyEventArgs) Handles comboPrefix.KeyDown
		Dim KeyCode As Keys = eventArgs.KeyCode
		'
		Select Case KeyCode
		Case System.Windows.Forms.Keys.Return 'The ENTER key
			' Enter starts a search only when the start button is enabled.
			If cmdStartSearch.Enabled Then
				eventArgs.Handled = TRUE
				MeStartSearch
			End If
		Case System.Windows.Forms.Keys.Escape 'The ESC key
			eventArgs.Handled = TRUE
			PleaseUnloadMe
		End Select
	End Sub

	Private Sub comboPrefix_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) Handles comboPrefix.SelectedIndexChanged
		UpdateClearEnabled
	End Sub

	Private Sub comboSuffix_KeyDown(eventSender As Object, eventArgs As KeyEventArgs) Handles comboSuffix.KeyDown
		Dim KeyCode As Keys = eventArgs.KeyCode
		'
		Select Case KeyCode
		Case System.Windows.Forms.Keys.Return 'The ENTER key
			If cmdStartSearch.Enabled Then
				eventArgs.Handled = TRUE
				MeStartSearch
			End If
		Case System.Windows.Forms.Keys.Escape 'The ESC key
			eventArgs.Handled = TRUE
			PleaseUnloadMe
		End Select
	End Sub

	Private Sub comboSuffix_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) Handles comboSuffix.SelectedIndexChanged
		UpdateClearEnabled
	End Sub

	Private Sub Me_Activated(eventSender As Object, eventArgs As EventArgs) Handles Me.Activated, Me.Shown
		MeActivated
	End Sub

	Private Sub MeActivated
		Try
			'
			If Not FormLoadedFlag Then
				Exit Sub
			End If
			'
			If ThisFormFtt Then
				ThisFormFtt = FALSE
				SetFocusToStart
				Me.Enabled = TRUE
				' Lets the enabled form paint before a possible automatic search takes over the
				' loop.
				NetMisc.DoEvents()
				If SnapShowNoPromptFlag Then
                    MeStartSearch()
				End If
			End If
			'
		Catch ex As Exception
			ExceptionMessage(ex, "")
		Finally
			'
		End Try
	End Sub

    Private Sub Me_KeyDown(eventSender As Object, eventArgs As KeyEventArgs) Handles Me.KeyDown
        Try
            Dim KeyCode1 As Keys = eventArgs.KeyCode 'VB6 KeyCode = Keys
            '
            Select Case KeyCode1
                '
                Case Keys.D  'Ctrl-D Remove current item
                    If eventArgs.Control Then
                        eventArgs.Handled = TRUE
                        MeRemove()
                    End If
                    '
                Case Keys.Q  'Ctrl-Q Close
                    If eventArgs.Control Then
                        eventArgs.Handled = TRUE
                        PleaseUnloadMe()
                    End If
                    '
                Case Keys.R  'Ctrl-R Reset to start
                    If eventArgs.Control Then
                        If cmdClearPrefix.Enabled Then
                            eventArgs.Handled = TRUE
                            MeClearPrefix()
                        End If
                    End If
                    '
                Case Keys.S  'Ctrl-S Start
                    If eventArgs.Control Then
                        eventArgs.Handled = TRUE
                        If cmdStartSearch.Enabled Then
                            MeStartSearch()
                        End If
                    End If
                    '
                Case Keys.U  'Ctrl-U Execute
                    If eventArgs.Control Then
                        If cmdExecute.Enabled Then
                            eventArgs.Handled = TRUE
                            MeExecute()
                        End If
                    End If
                    '
                Case Keys.Escape '"Esc"
                    eventArgs.Handled = TRUE
                    ' During a search, Esc goes to the progress control's cancel prompt instead of
                    ' closing the form.
                    If InProgressControl1.IsActive Then
                        InProgressControl1.FireQuestion()
                    Else
                        PleaseUnloadMe()
                    End If
                    '
                Case Keys.Delete '"Delete"
                    ' Delete inside the prefix or suffix box is left to the box for text editing.
                    If ActiveControl Is comboPrefix Then
                        '
                    ElseIf ActiveControl Is comboSuffix Then
                        '
                    Else
                        eventArgs.Handled = TRUE
                        MeRemove()
                    End If
                    '
                Case Keys.Return
                    '"ENTER" pressed
                    If ActiveControl Is GridControl1 Then
                        eventArgs.Handled = TRUE
                        MeExecute()
                    End If
                    '
                Case Keys.F1 To Keys.F4
                    eventArgs.Handled = TRUE
                    Select Case eventArgs.KeyCode
                        Case Keys.F1
                            CheckBoxToggleValue(chkFuzzy)
                        Case Keys.F2
                            CheckBoxToggleValue(chkNoInitialPrompt)
                        Case Keys.F3
                            CheckBoxToggleValue(chkTryHeads)
                        Case Keys.F4
                            CheckBoxToggleValue(chkUseList)
                        Case Else
                            '
                    End Select
                    '
                Case Keys.F8
                    eventArgs.Handled = TRUE
                    ' The heads filter applies only to a static set, the same rule as the heads
                    ' split in the search.
                    If IsStaticSetFlag Then
                        FilterToApply = EnumFilterToApply.Heads
                        ApplyFilter()
                    End If
                    '
                Case Keys.F9
                    eventArgs.Handled = TRUE
                    FilterToApply = EnumFilterToApply.NDancer
                    ApplyFilter()
                    '
                Case Keys.F10
                    eventArgs.Handled = TRUE
                    FilterToApply = EnumFilterToApply.Level
                    ApplyFilter()
                    '
            End Select
            '
        Catch ex As Exception
            ExceptionMessage(ex, "")
        Finally
            '
        End Try
    End Sub

End Class
