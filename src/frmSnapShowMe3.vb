Option Strict Off
Option Explicit On
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraGrid.Views.Grid



Friend Class frmSnapShowMe3
    Inherits System.Windows.Forms.Form
    '++frmSnapShowme3 - 0.00.46- 5 JAN 99 - Baseline - Resolve To Home
    '++frmSnapShowme3 - 0.00.48- 7 JAN 99 - Merge into 0.01.08
    '++frmSnapShowme3 - 0.41.00- 8-AUG-1999 - Baseline for this module in this directory
    '++frmSnapShowme3 - 3.90.00- 4-APR-2008 - Baseline for version 3.90.00 (Windows version).


    '++************************************************************
    '++* BASELINE module named frmSnapShowMe3 version 0.41.00 8-AUG-1999
    '++* built on BASELINE module named frmSnapShowMe3 version 0.00.48 7-JAN-1999
    '++* 
    '++* Form frmSnapShowMe3
    '++************************************************************


#Region "frmSnapShowMe3 Variables"

    Public SelectedCallName As String

    ''' <summary>
    ''' Zero means neither other search was chosen. Me_Load resets it to zero.
    ''' </summary>
    Public FindOtherVal As Integer       '++1 = find other match, 2 = send prefix,call

    Public OrigStateData As StateDataRecord      '++Called must set before calling Me.Show vbModeless

    Private Const MAX_N_HANDL As Integer = 20

    Private Const FIELDNAME_UNIQUEID As String = "ID"
    Private Const FIELDNAME_LEVEL As String = "Level"
    Private Const FIELDNAME_FLAG_FUZZY As String = "F"
    Private Const FIELDNAME_CALL_NAME As String = "Call"

    Private Const REG_DEPTH As String = "SnapShow3Depth"
    Private Const GRID_SAVE As String = "SnapShow3"

    Private AfterPictIsValidFlag As Boolean = False
    Private AfterNavigateResetFlag As Boolean = False

    Private FormLoadedFlag As Boolean = False    '++Sub Form_Load has been executed, possibly more than once
    Private LoadDataIpFlag As Boolean = False
    Private ThisFormFtt As Boolean = True    '++True => This form has never been finished painting, False otherwise
    Private SearchFtt As Boolean    '++True if Sub Search has not yet run (first time) after form Load
    Private DoneFlag As Boolean  '++True => Done True when Form.Active
    Private KeepSearchingFlag As Boolean
    Private ShowAfterFlag As Boolean
    Private UnloadRequestedFlag As Boolean = False
    Private SnapShowFuzzyFlag As Boolean

    Private SnapShowMinLevelIndex As Integer
    Private SnapShowMaxLevelIndex As Integer
    Private SnapShow3Depth As Integer

    Private Handl() As Short = New Short(MAX_N_HANDL) {}
    Private NHandl As Short    '++For use by recursive LoadData
    Private GridHeight As Integer
    Private GridLeft As Integer
    Private GridTop As Integer
    Private GridWidth As Integer

    Private Const MAX_N_WEB_DEF As Integer = 4
    Private NWebDef As Integer
    Private WebHandl(MAX_N_WEB_DEF - 1) As Short

    Private FoundCount4 As Integer

    Private MeGridInfo As clsGridDataInformation
    Private GridDataTable As DataTable

    Private SnapShowMeStateData As StateDataRecord = New StateDataRecord

#Region " Variables for control arrays "

    Private Const PREFIX_CMD_SHOWDEF As String = "cmdShowDef"
    Private cmdShowDef() As System.Windows.Forms.Button

    Private TB(IM.dimension) As Integer

    ''' <summary>
    ''' "dimension" is the count of toolbar images and sizes TB.
    ''' </summary>
    Private Enum IM ' Traditional Toolbar Images
        REMOVE = 0
        GRID_CUSTOMIZE
        dimension
    End Enum

#End Region

#End Region

    Private Sub chkFuzzy_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkFuzzy.CheckStateChanged
        SnapShowFuzzyFlag = CheckBoxIsChecked(chkFuzzy)
        SetFocusTo(cmdStartSearch)
    End Sub

    Private Sub cmdAfterClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAfterClose.Click
        ShowAfterFlag = False
        UpdatePositionPictureAfter()
        SetFocusTo(GridControl1)
    End Sub

    Private Sub cmdAfterOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAfterOpen.Click
        ShowAfterFlag = True
        UpdatePositionPictureAfter()
        SetFocusTo(GridControl1)
    End Sub

    Private Sub cmdShowDefClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

            SetFocusTo(GridControl1)
            Dim Handle As Short = WebHandl(ControlArrayIndex(sender, PREFIX_CMD_SHOWDEF))
            DefShowDefinition(Handle, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub cmdStartSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdStartSearch.Click
        MeStartSearch()
    End Sub

    Private Sub MeStartSearch()
        Try

            ' The first search moves the settings box from the centre of the form to the top right
            ' and hides the start background. MeResize decides this from SearchFtt.
            If SearchFtt Then
                SearchFtt = False
                MeResize()
            End If

            Call LoadData(1, SnapShowMeStateData, "", 0)

            If UnloadRequestedFlag Then
                Me.Close()
                Exit Sub
            End If

            Exit Sub
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub comboDepth_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles comboDepth.SelectedIndexChanged

        SnapShow3Depth = ComboBoxGetSelectedItemId(comboDepth)

    End Sub

    Private Sub comboMaxLevel_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles comboMaxLevel.SelectedIndexChanged
        '++ Maintain SnapShowMaxLevelIndex >= SnapShowMinLevelIndex

        SnapShowMaxLevelIndex = comboMaxLevel.SelectedIndex + 1
        ' Level indexes are 1-based and the combo indexes are 0-based. Setting the other combo
        ' fires its handler, which finds the order already correct and changes nothing more.
        If (SnapShowMaxLevelIndex < SnapShowMinLevelIndex) Then
            SnapShowMinLevelIndex = SnapShowMaxLevelIndex
            comboMinLevel.SelectedIndex = SnapShowMinLevelIndex - 1
        End If

    End Sub

    Private Sub comboMinLevel_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles comboMinLevel.SelectedIndexChanged

        SnapShowMinLevelIndex = comboMinLevel.SelectedIndex + 1
        If (SnapShowMinLevelIndex > SnapShowMaxLevelIndex) Then
            SnapShowMaxLevelIndex = SnapShowMinLevelIndex
            comboMaxLevel.SelectedIndex = SnapShowMaxLevelIndex - 1
        End If

    End Sub

    Private Sub LoadData(ByVal PassedDepth As Integer, ByRef StartStateData As StateDataRecord, ByRef PassedCallName As String, ByVal PassedLevelIndex As Integer)
        '++PassedDepth - Depth of search of previous call.  At least 1.
        '++StartStateData - StateData of previous call
        '++PassedCallName - Previous call, including ", .. "
        '++PassedLevelIndex - Level of previous call

        Static NRecords As Integer = 0

        Const METHOD_NAME As String = "frmSnapShowMe3.LoadData"

        '++LOCAL VARIABLES
        Dim NHandlRec As Integer
        Dim CallName As String

        Dim ListHandle As Short
        Dim LevelStr As String

        Dim foundInfo As ExecuteCall1X.FoundInfoRecord
        Dim FoundFlag As Boolean

        Dim NHandlTotal As Integer
        Dim NewLevelIndex As Integer
        Dim VersionSlot As Integer
        Dim NVersions As Integer

        Dim W50(10) As Short
        Dim R As Integer
        Dim iVersion As Integer
        Dim NRecordsR As Integer
        Dim Y As Integer

        Dim StateDataBeforeSquaredUp As StateDataRecord

        Dim iSnap As Integer  '++Index into Snapshot Database
        Dim iHandl As Integer
        Dim HandWithFuzzy(20) As Short
        Dim KeepGoingFlag As Boolean
        Dim XEQ_Flag As XEQ
        Dim XEQ_FlagTry As XEQ
        Dim FuzzyCount As Integer
        Dim NTryMax As Integer

        Dim StateData As StateDataRecord
        Dim executeCallData As ExecuteCallRecord
        Dim r_ As DataRow

        StateData = New StateDataRecord
        StateData.Initialize()

        Try

            ' Only the outer call takes the in-progress flag. Nested calls must get through while
            ' it is set. TryDoEvents in the loop lets user events run mid-search, so a second
            ' outer search has to be turned away here.
            If (PassedDepth <= 1) Then                         '++Special case, double check reentrancy
                If (LoadDataIpFlag) Then
                    Exit Sub
                End If
                LoadDataIpFlag = True
            End If

            Dim iRefresh As New clsRefresh

            executeCallData = ExecuteCallInit(METHOD_NAME)

            NRecordsR = Csds2X.ListDatabase.NRec
            If (PassedDepth = 1) Then                              '++Special case for this level

                EnablePanelUpperRight(False)

                For iHandl = 0 To 4 - 1           '++Forget previous stuff
                    cmdShowDef(iHandl).Visible = False
                Next iHandl

                PictureBoxClear(PictureAfter)
                PictureAfter.SendToBack()
                lblAfter.Visible = False
                AfterNavigateResetFlag = True
                NRecords = 0
                cmdExecute.Enabled = False

                With InProgressControl1
                    .IpMessage = "Searching..."
                    .HourglassCursor = False : .CancelButtonVisible = True : .GaugeMaxValue = NRecordsR : .ConfirmCancel = False : .HalfWidth = True
                    .BeginControl()
                End With
                MeResize()

                FoundCount4 = 0
                UpdateNMatch()
                DoneFlag = False
                KeepSearchingFlag = True
            End If

            Dim keepGoingFlag_ As Boolean = True

            XEQ_Flag = XEQ.NO_PROMPT
            If (SnapShowFuzzyFlag) Then
                NTryMax = 2
            Else
                NTryMax = 1
            End If

            Call ShowPanelBottom(True)

            StateDataBeforeSquaredUp = StateDataSquareUp(StartStateData.NDancer, 0, StartStateData.HexFlag, False, 0)


            iSnap = 0

            If (PassedDepth <= 1) Then               '++Start search: clean the GridControl1 and load the Title
                ' Grid rows are cleared only when a new outer search starts. Nested levels add to
                ' the same table.
                GridDataTable.Clear()
                GridControl1.DataSource = GridDataTable
            End If

            Me.Refresh()

            While (KeepSearchingFlag And keepGoingFlag_)

                iSnap = iSnap + 1                                    '++Index into the Snapshot database
                If (iSnap > NRecordsR) Then                      '++End of database reached?
                    keepGoingFlag_ = False                            '++Yes
                Else
                    Dim listDbData_ As ListDbRecord = MasterListData(iSnap)
                    ListHandle = listDbData_.Handle
                    LevelStr = listDbData_.LevelStr
                    KeepGoingFlag = True
                    Select Case ListHandle
                        Case 1508, 1510, 1977    ' HOME andHERE and HOME_NO_E
                            KeepGoingFlag = False
                        Case 873                   '++ANYONE
                            '++Must have a person in the formation
                            KeepGoingFlag = False
                            ' This handle qualifies only if at least one dancer in the starting
                            ' state has a nonzero Roll.
                            For R = 1 To StartStateData.NDancer
                                If (StartStateData.Roll(R) <> 0) Then KeepGoingFlag = True
                            Next R
                    End Select

                    ' A call above the chosen maximum is skipped before execution, so nothing
                    ' deeper is tried from it either. The combined level is checked again after
                    ' execution.
                    If (SnapShowMaxLevelIndex < LevelsMaxLevelIndex()) Then
                        Y = LevelIndexFromLevelStr(LevelStr)                 '++Higher than user wants?
                        If (Y > SnapShowMaxLevelIndex) Then KeepGoingFlag = False   '++Yes - Skip it
                    End If

                    If (KeepGoingFlag) Then      '++If this one qualifies

                        SnapShowMeSpecialCase(ListHandle, NHandl, NHandlTotal, NVersions, VersionSlot, Handl, W50)

                        For iVersion = 1 To NVersions                               '++W50(iVersion) iterates between 1 and NVersions
                            ' When a call has several versions, each version in W50 is put into
                            ' its slot in Handl in turn, and each one is tried as a separate
                            ' candidate.
                            If NVersions > 1 Then   '++Adjust for fact that calls may have more than one version (and W50 contains multiple versions)
                                Handl(VersionSlot) = W50(iVersion)
                            End If

                            NHandlRec = NHandl + NHandlTotal    '++NHandlRec is now total number of handles

                            '++Copy the handles into HandWithFuzzy
                            For iHandl = 1 To NHandlRec
                                HandWithFuzzy(iHandl) = Handl(iHandl)
                            Next iHandl
                            ' PassedCallName already ends with ", .. ". Rows therefore read "A, ..
                            ' B, .. Home", and MeExecute splits them on that separator.
                            CallName = PassedCallName & HandleListToCallName(HandWithFuzzy, NHandlRec)

                            FuzzyCount = 0

                            ' First pass asks for an exact match. A second pass, allowed only when
                            ' fuzzy is on, drops NO_FUZZY_MATCH. A hit sets FuzzyCount to NTryMax,
                            ' so a row is flagged fuzzy only when the exact try failed and the
                            ' fuzzy try worked.
                            While (FuzzyCount < NTryMax And KeepSearchingFlag And keepGoingFlag_)
                                FuzzyCount = FuzzyCount + 1
                                If (FuzzyCount = 1) Then
                                    XEQ_FlagTry = XEQ_Flag Or XEQ.NO_FUZZY_MATCH
                                    '++If first time user wants it exact.
                                Else
                                    XEQ_FlagTry = XEQ_Flag
                                    '++On subsequent loops, we are allowing fuzzy match.
                                End If

                                ExecuteCall(executeCallData, StartStateData, StateData, HandWithFuzzy, NHandlRec, foundInfo, XEQ_FlagTry)
                                If (ListHandle = 429) Then   '++Forget the one against wall (it works, but finding all calls on 100s search is close enough/good enough)
                                    ' For this handle, a found result is kept only when the call
                                    ' actually changes the formation from the starting state.
                                    If (foundInfo.FoundFlag) Then
                                        foundInfo.FoundFlag = Not StateDataTwoRecordsMatch(StartStateData, StateData)
                                    End If
                                End If

                                ' FoundFlag is saved here, before the home match and level filter
                                ' below clear foundInfo.FoundFlag. The recursion further down keys
                                ' on this saved value, not on whether a row was added.
                                FoundFlag = foundInfo.FoundFlag
                                If (FoundFlag) Then     '++Double check the found level

                                    NewLevelIndex = HandleListToLevelIndex(HandWithFuzzy, NHandlRec)        '++Don't just call the handle level, because handle and phantoms may have different levels ( Star In #1's Pull By ).
                                    ' The level kept is the highest seen along the sequence. A
                                    ' level 2 call after a level 4 prefix is recorded as 4.
                                    If (PassedLevelIndex > NewLevelIndex) Then NewLevelIndex = PassedLevelIndex
                                End If
                                If (foundInfo.FoundFlag) Then
                                    ' A call that executes counts as a resolve only if the result
                                    ' equals the squared-up formation for this dancer count and
                                    ' hex flag.
                                    foundInfo.FoundFlag = StateDataTwoRecordsMatch(StateData, StateDataBeforeSquaredUp)  '++Backs in and Non-square formations must match
                                End If
                                ' The min/max filter is skipped when the range covers every level,
                                ' so the full range costs nothing extra.
                                If (foundInfo.FoundFlag AndAlso (SnapShowMinLevelIndex > 1 Or SnapShowMaxLevelIndex < LevelsMaxLevelIndex())) Then

                                    '++Check if the call meets the min/max level user has selected
                                    If (NewLevelIndex < SnapShowMinLevelIndex) Then
                                        FoundInfoClear(foundInfo, 123400136)          '++Doesn't qualify, continue to next record
                                    ElseIf (NewLevelIndex > SnapShowMaxLevelIndex) Then
                                        FoundInfoClear(foundInfo, 123400137)         '++Doesn't qualify, continue to next record
                                    End If
                                End If
                                If (foundInfo.FoundFlag) Then
                                    With GridDataTable
                                        r_ = .NewRow

                                        NRecords = NRecords + 1
                                        r_(FIELDNAME_UNIQUEID) = NRecords
                                        r_(FIELDNAME_LEVEL) = NewLevelIndex

                                        If (FuzzyCount = 2) Then
                                            '++Searching for any match that may be available if the user asks for a fuzzy match
                                            r_(FIELDNAME_FLAG_FUZZY) = "F"
                                        End If
                                        r_(FIELDNAME_CALL_NAME) = CallName & ", .. Home"

                                        .Rows.Add(r_)
                                    End With

                                    FoundCount4 = FoundCount4 + 1
                                    ' The execute button is enabled and the form repainted once,
                                    ' on the first resolve only.
                                    If (FoundCount4 = 1) Then
                                        cmdExecute.Enabled = True
                                        Me.Refresh()
                                    End If
                                    UpdateNMatch()

                                    FuzzyCount = NTryMax             '++Exit loop

                                End If

                                '++If FoundFlag, and we've hit maximum level, recursively call ourselves, assuming that we don't search more often that MAX_LEVEL.
                                If FoundFlag Then
                                    ' Recursion happens whenever the call executed (FoundFlag),
                                    ' even if the result was not home or was outside the level
                                    ' range. A sequence below the minimum level can still lead to
                                    ' a deeper sequence that is in range. The depth cap stops it:
                                    ' with SnapShow3Depth = 2, the longest rows are "A, .. B, ..
                                    ' Home".
                                    If (PassedDepth < SnapShow3Depth) Then
                                        If (UnloadRequestedFlag = False) Then    '++If user hasn't requested that we quit searching...
                                            Call LoadData(PassedDepth + 1, StateData, CallName & ", .. ", NewLevelIndex)
                                        End If
                                    End If
                                    FuzzyCount = NTryMax             '++Exit loop
                                End If
                            End While
                        Next iVersion
                    End If
                    ' KeepSearchingFlag is a form field, so a cancel ends the loops at every
                    ' recursion depth, not just the outer one.
                    If (InProgressControl1.IsCancelled) Then
                        KeepSearchingFlag = False
                    End If

                    ' The gauge maximum is the database record count, and only the outer loop
                    ' advances it. Nested searches under one record do not move the gauge.
                    If (PassedDepth = 1) Then '++Update progress gauge
                        InProgressControl1.GaugeValue = iSnap
                    End If
                End If
                iRefresh.TryDoEvents()
            End While
            Me.Refresh()
            iRefresh = Nothing

            If (PassedDepth = 1) Then   ' If this were the outer loop of LoadData, which returned to cmdFind button click event, do this
                KeepSearchingFlag = False
                InProgressControl1.EndControl()
                DoneFlag = True
                EnablePanelUpperRight(True)
                If Not UnloadRequestedFlag Then
                    Call XtraGridFocusedRowMakeVisible(GridControl1)
                    Call SetFocusTo(GridControl1)
                End If
            End If

            ' The in-progress flag is cleared only at the outer level, so the after picture and
            ' buttons are refreshed once, when the whole search ends.
            If (PassedDepth <= 1) Then
                LoadDataIpFlag = False
                AfterNavigate()                                '++Show the weblinks
                MeUpdateButtons()
            End If
            ' Inner levels reach this while LoadDataIpFlag is still set. PleaseUnloadMe then
            ' returns without closing, so the form actually closes only after the outer level
            ' unwinds.
            If (UnloadRequestedFlag) Then
                PleaseUnloadMe()
            End If
            Exit Sub
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        PleaseUnloadMe()
    End Sub

    Private Sub cmdExecute_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExecute.Click
        MeExecute()
    End Sub

    Private Sub MeExecute()
        Try

            '++LOCAL VARIABLES
            Dim sequenceTemp As String
            Dim ErrMsg As String
            Dim Handl(20) As Short
            Dim NHandlTotal As Integer
            Dim NewLevelIndex As Integer
            Dim ParseErrorFlag As Boolean

            Dim ResultSequence As String    '++Sequence without preceding number
            Dim ResultErrMsg As String
            Dim ResultErrFlag As Boolean

            If XtraGridNothingIsSelected(GridControl1) Then
                If (XtraGridDataRowCount(GridControl1) > 0) Then
                    ErrMsg = "Please select a resolve from the list."
                    MyMsgBoxOk(ErrMsg)
                End If

                Exit Sub
            End If

            KeepSearchingFlag = False

            ' Each ", .. " step separator becomes a line break. "A, .. B, .. Home" is handed back
            ' as three lines.
            sequenceTemp = XtraGridGetCellValueStringFromFocusedRow(GridControl1, FIELDNAME_CALL_NAME).Replace(", .. ", vbCrLf)
            ResultSequence = sequenceTemp

            ResultErrMsg = String.Empty
            ParseCallName(sequenceTemp, NewLevelIndex, Handl, NHandlTotal, ResultErrFlag, ResultErrMsg, ParseErrorFlag, 1)

            ' ParseCallName reports success through this flag, so False means the chosen row could
            ' not be parsed.
            If (ResultErrFlag = False) Then
                ErrMsg = "Bad Parse: " & vbCrLf & vbCrLf & ResultErrMsg : MyMsgBoxOk(ErrMsg) : Exit Sub
            End If

            SelectedCallName = ResultSequence
            UnloadRequestedFlag = True

            ' During a search, closing is left to LoadData. It sees UnloadRequestedFlag and closes
            ' the form once the search unwinds.
            If (DoneFlag) Then
                Me.Close()
            End If
            Exit Sub
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            Me.Enabled = False                                 '++Don't allow reentrancy

            ' Settings are saved on every close, so the next opening restores the level range,
            ' fuzzy option, depth and grid layout.
            SnapShowFuzzyFlag = CheckBoxIsChecked(chkFuzzy)
            RegistryWriteInt32("SnapShowMinLevelIndex", SnapShowMinLevelIndex)
            RegistryWriteInt32("SnapShowMaxLevelIndex", SnapShowMaxLevelIndex)
            RegistryWriteBoolean("SnapShowFuzzyFlag", SnapShowFuzzyFlag)

            RegistryWriteInt32(REG_DEPTH, SnapShow3Depth)
            XtraGridRegistryWriteSettings(GridControl1, GRID_SAVE)

            Call FormPropertiesSaveNew(Me, Me.Name)

            Exit Sub
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_Activated(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated, Me.Shown
        MeActivated()
    End Sub

    Private Sub MeActivated()
        ' Me_Load calls this itself after setting FormLoadedFlag. ThisFormFtt makes the automatic
        ' first search run only once, whichever of Load or Activated gets here first.
        If (FormLoadedFlag = False) Then Exit Sub

        If (ThisFormFtt) Then

            ThisFormFtt = False
            ' DoneFlag starts True so the form can close normally until LoadData clears it at the
            ' start of the search.
            DoneFlag = True

            DoEvents()                                             '++Multiple Form.Show is repositioning this form (not sure why)

            SetFocusTo(cmdStartSearch)
            MeStartSearch()

        End If
    End Sub

    Private Sub Me_KeyDown(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs) Handles Me.KeyDown
        Try

            Dim KeyCode As Keys = eventArgs.KeyCode
            Select Case KeyCode

                Case Keys.D
                    If eventArgs.Control Then
                        eventArgs.Handled = True
                        MeRemove()
                    End If

                Case Keys.Q
                    If eventArgs.Control Then
                        eventArgs.Handled = True
                        PleaseUnloadMe()
                    End If

                Case Keys.S
                    If eventArgs.Control Then
                        ' Ctrl+S follows the start button's enabled state, which is off while a
                        ' search runs.
                        If (cmdStartSearch.Enabled) Then
                            eventArgs.Handled = True
                            MeStartSearch()
                        End If
                    End If

                Case Keys.U
                    If eventArgs.Control Then
                        If (cmdExecute.Enabled) Then
                            eventArgs.Handled = True
                            MeExecute()
                        End If
                    End If

                ' KeyPreview is on, so the form sees keys first. During a search, Escape asks
                ' whether to cancel instead of closing.
                Case Keys.Escape
                    eventArgs.Handled = True
                    If (InProgressControl1.IsActive) Then
                        InProgressControl1.FireQuestion()               '++This allows user to abort the search

                    Else
                        PleaseUnloadMe()
                    End If

                Case Keys.Delete

                    If (Me.ActiveControl Is GridControl1) Then
                        eventArgs.Handled = True
                        Call MeRemove()
                    End If
                Case Keys.Enter
                    If (Me.ActiveControl Is GridControl1) Then
                        eventArgs.Handled = True
                        MeExecute()

                    End If
            End Select
            Exit Sub
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Dim iButton As Integer
        Dim RegVal As Integer

        If (FormLoadedFlag) Then Exit Sub
        '++If this is not the first time, exit Sub

        Try

            ThisFormFtt = True
            UnloadRequestedFlag = False
            ' The search always starts from SnapShowMeStateData, set here from OrigStateData. The
            ' caller must set OrigStateData before the form loads.
            SnapShowMeStateData = CopyOfStateDataRecord(OrigStateData)
            FindOtherVal = 0
            SelectedCallName = ""

            Call InitializeControlArrays()
            Call BlueOrBlackInitCheckBox(chkFuzzy, 1)

            Call FormSetIcon(Me, 65)

            Call ButtonSetPicture(cmdExecute, 67, 0)
            Call ButtonSetPicture(cmdClose, 117, 0)

            For iButton = 0 To 4 - 1
                Call ButtonSetPicture(cmdShowDef(iButton), 88, 0)
            Next iButton

            Call ButtonSetPicture(cmdSnapshot, 7, 0)
            Call ButtonSetPicture(cmdPrefixAndCall, 6, 1)

            panelBottom.BackColor = Color.Transparent : panelDefinitions.BackColor = Color.Transparent : GroupBoxUpperRight.BackColor = Color.Transparent : GroupBoxFlagDef.BackColor = Color.Transparent : PanelLowerRight.BackColor = Color.Transparent

            '++Non-Modal dialog box, get callback

            SnapShowMinLevelIndex = RegistryReadInt16("SnapShowMinLevelIndex", CShort(1))
            ' The stored maximum is kept within 1 to the top level index, and defaults to the top
            ' level.
            SnapShowMaxLevelIndex = RegistryReadInt32WithRange("SnapShowMaxLevelIndex", 1, LevelsMaxLevelIndex(), LevelsMaxLevelIndex())
            SnapShowFuzzyFlag = RegistryReadBoolean("SnapShowFuzzyFlag", False)

            ' Depth is read back within 1 to 4, with 2 as the default.
            SnapShow3Depth = RegistryReadInt32WithRange(REG_DEPTH, 1, 4, 2)

            lblNMatch.Text = ""
            panelDefinitions.Visible = False

            lblBefore.ForeColor = SystemColors.InfoText : PictureBefore.BackColor = SystemColors.Info : lblBefore.BackColor = SystemColors.Info

            ShowAfterFlag = True
            lblAfter.ForeColor = SystemColors.InfoText : PictureAfter.BackColor = SystemColors.Info : lblAfter.BackColor = SystemColors.Info
            PictureAfter.Visible = False : cmdAfterClose.Visible = False : cmdAfterOpen.Visible = False

            lblFlagDef.Text = "F = Fuzzy match"

            '++SnapShot.Dat file not sorted message
            RegVal = SnapshotDatabaseNRec4 - SnapLastRecSorted4
            ' The warning is shown only when more than 500 records lie past the last sorted one.
            ' For example, 1200 records with 600 sorted gives 600, so the warning is shown.
            panelNeedToSortSnapshotDatabase.Visible = ((RegVal > 500))
            ToolTip1.SetToolTip(lblNeedToSort, "The Snapshot Database contains " & CStr(RegVal) & " unsorted records")

            InProgressControl1.ViaFormLoad()

            ComboBoxAutoIncrementEnable(comboMinLevel)
            ComboBoxAutoIncrementEnable(comboMaxLevel)
            ToolbarInitialize()
            GridInit()

            PrinterDrawIconX.PictureDrawFormation(PictureBefore, SnapShowMeStateData, 26, 0.0F, 1424, 2, 0, 0)

            ShowPanelBottom(False)     '++Make sure this is hidden

            SearchFtt = True
            pictureFtt.Visible = True
            pictureFtt.BringToFront() : PictureBefore.BringToFront() : lblBefore.BringToFront()
            GroupBoxUpperRight.BringToFront()

            '++Misc. initialization
            '++Min/Max Level combo boxes
            LevelsFillComboBox(comboMinLevel, SnapShowMinLevelIndex, 9)
            LevelsFillComboBox(comboMaxLevel, SnapShowMaxLevelIndex, 10)

            '++Depth Combo Box and Initialize from Registry
            ComboBoxAddItemIntegerRange(comboDepth, 1, 4, 0)
            ComboBoxSetListIndexByItemData(comboDepth, SnapShow3Depth, 0)

            '++Search For Fuzzy (Check Box) - set from registry
            CheckBoxSetValue(chkFuzzy, SnapShowFuzzyFlag)

            '++Restore form to previous size and position from Registry
            FormPropertiesRestoreNew(Me, Me.Name, 0)

            FormLoadedFlag = True
            Me.Visible = True

            MeActivated()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_FormClosing(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '++Disable the X button on this non-modal form.
        KeepSearchingFlag = False
        UnloadRequestedFlag = True
        ' While a search is running, DoneFlag is False and the close is cancelled. The flags set
        ' above make LoadData stop and close the form itself at the end.
        If DoneFlag = False Then
            eventArgs.Cancel = True
        End If
    End Sub

    Private Sub Me_Resize(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        MeResize()
    End Sub

    Private Sub MeResize()

        Dim PassedLeft As Integer, PassedTop As Integer, PassedWidth As Integer, PassedHeight As Integer
        Dim W As Integer, H As Integer  '++Width, Height of form
        Dim temp As Integer
        Dim tempBefore As Integer

        Try

            '++NOTE: pictureFtt.hidden = True when Sub Search is run.  See Search_Click.

            GetScaleWidthHeight(Me, W, 581, H, 421)

            '++Background UNDER all other Controls
            If SearchFtt Then
                pictureFtt.SetBounds(0, 0, W, H)
            Else
                pictureFtt.Visible = False
            End If

            '++Upper Middle label and combo boxes
            With GroupBoxUpperRight
                If SearchFtt Then          '++If form not yet searched, show searching form (with label in upper middle of screen)
                    ' Before the first search the box is centred. After it, the box sits 8 pixels
                    ' from the right edge. With W = 594 and the 233-pixel box, that gives left 180
                    ' before and 353 after.
                    PassedLeft = (W - .Width) \ 2
                    PassedTop = (H - .Height) \ 2
                Else
                    PassedLeft = W - .Width - 8
                    PassedTop = 8
                End If
                GroupBoxMove(GroupBoxUpperRight, PassedLeft, PassedTop - 8, -1)
                temp = PassedTop + .Height + 8
            End With

            '++Bottom Panel, lower to correct the state of the form before the last Search button click event.
            tempBefore = PictureBefore.Top + PictureBefore.Height + 8
            ' The bottom panel starts below whichever is lower, the settings box or the before
            ' picture.
            If tempBefore > temp Then PassedTop = tempBefore Else PassedTop = temp
            PassedWidth = W - 16
            PassedHeight = H - PassedTop - 8
            panelBottom.SetBounds(8, PassedTop, PassedWidth, PassedHeight)


            '++Toolbar
            ToolbarMove(Toolbar1, 0, 0, -1)

            '++Grid
            GridLeft = 0
            GridTop = Toolbar1.Top + Toolbar1.Height + 4
            GridWidth = ZeroOrGreaterInt32(PassedWidth - 16)
            ' The grid leaves room for the row of panels drawn below it, using the definitions
            ' panel height. The size is kept from going negative on a small form.
            GridHeight = ZeroOrGreaterInt32(panelBottom.Height - panelDefinitions.Height - GridTop - 8)
            GridControl1.SetBounds(GridLeft, GridTop, GridWidth, GridHeight)
            ResizeCount()

            '++Panels and Labels below Grid
            PassedLeft = GridWidth - GridLeft - PanelLowerRight.Width
            PassedTop = GridTop + GridHeight + 8
            PanelMove(PanelLowerRight, PassedLeft, PassedTop, -1)

            PassedLeft = GridLeft
            LabelMove(lblHelpItalic, PassedLeft, PassedTop, -1)

            PassedLeft = PassedLeft + lblHelpItalic.Width + 16
            GroupBoxMove(GroupBoxFlagDef, PassedLeft, PassedTop - 4, -1)

            PassedLeft = PassedLeft + GroupBoxFlagDef.Width + 16
            PanelMove(panelDefinitions, PassedLeft, PassedTop, -1)


            '++Move the InProgressControl back onto the screen
            PassedLeft = ZeroOrGreaterInt32((W - 265) \ 2)
            ' The progress control is centred but kept 16 pixels left of the settings box. With W
            ' = 594 and the box at 353: (594 - 265) \ 2 = 164, then 164 + 265 + 16 = 445 > 353, so
            ' it moves to 353 - 16 - 265 = 72.
            If (PassedLeft + 265 + 16) > GroupBoxUpperRight.Left Then
                PassedLeft = ZeroOrGreaterInt32(GroupBoxUpperRight.Left - 16 - 265)
            End If
            PassedTop = GroupBoxUpperRight.Top + GroupBoxUpperRight.Height - InProgressControl1.Height
            InProgressControl1.SetBounds(PassedLeft, PassedTop, 0, 0, BoundsSpecified.Location)

            UpdatePositionPictureAfter()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub AfterNavigate()

        '++Dependency matrix entry: (frmSnapShowMe3) AfterNavigate Sub

        '++Display the after picture in the state of the selected call in the spreadsheet
        Const METHOD_NAME As String = "frmSnapShowMe3.AfterNavigate"

        '++LOCAL VARIABLES
        Dim FoundInfo As ExecuteCall1X.FoundInfoRecord

        Dim NewLevelIndex As Integer
        Dim ParseOkFlag As Boolean
        Dim ParseErrorFlag As Boolean
        Dim PictValidFlag As Boolean

        Dim ConTok As String
        Dim ParseErrMsg As String = String.Empty
        Dim EnableButtonFlag As Boolean
        Dim NewUniqueId As Integer
        Dim Handle As Short
        Dim xeq_flag As XEQ
        Dim X As Integer
        Dim Y As Integer
        Dim R As Integer
        Dim iHandle As Integer
        Dim Handl(20) As Short

        Static SavedUniqueId As Integer = -123

        Dim executeCallData As ExecuteCallRecord
        Dim StateData As StateDataRecord

        Try

            '++Don't do anything if the same call is already displayed
            NewUniqueId = XtraGridGetUniqueIdOfOnlySelectedRow(GridControl1)

            ' SavedUniqueId starts at -123, which no row ID (starting at 1) can equal. The first
            ' navigation therefore always redraws.
            If (AfterNavigateResetFlag) Then
                AfterNavigateResetFlag = False
                SavedUniqueId = -123
            End If
            If (NewUniqueId = SavedUniqueId) Then Exit Sub

            SavedUniqueId = NewUniqueId
            AfterPictIsValidFlag = False

            EnableButtonFlag = (Not XtraGridNothingIsSelected(GridControl1))
            ' Remove stays disabled during a search, matching MeRemove, which refuses to change
            ' the table while LoadData is adding rows.
            TbButtonEnable(Toolbar1, TB(IM.REMOVE), (EnableButtonFlag And (Not LoadDataIpFlag)))

            If (Not GridControl1.Enabled) Then Exit Sub

            '++Code to draw Before and After
            If (XtraGridNothingIsSelected(GridControl1)) Then

                For iHandle = 0 To 4 - 1                           '++Need to forget the old Handles
                    cmdShowDef(iHandle).Visible = False
                Next iHandle

            Else

                ConTok = XtraGridGetCellValueStringFromFocusedRow(GridControl1, FIELDNAME_CALL_NAME)

                ParseCallName(ConTok, NewLevelIndex, Handl, X, ParseOkFlag, ParseErrMsg, ParseErrorFlag, 0)

                If ParseOkFlag = True Then
                    ' The button width minus 32 leaves room for the button image. With the
                    ' 144-pixel buttons this allows 112 pixels of text.
                    Y = (cmdShowDef(0).Width - 32)
                    NWebDef = 0
                    ' Each distinct handle gets one definition button, up to MAX_N_WEB_DEF (4).
                    ' Repeats of an earlier handle in the same sequence are skipped.
                    For R = 1 To NewLevelIndex
                        If NWebDef < MAX_N_WEB_DEF Then
                            Handle = Handl(R)
                            PictValidFlag = True
                            For iHandle = 1 To R - 1
                                If Handl(iHandle) = Handle Then
                                    PictValidFlag = False
                                End If
                            Next iHandle

                            If PictValidFlag Then
                                Select Case Handle
                                    Case 32375           '++HOME_NO_E defined like HOME
                                        Handle = 719
                                End Select

                                If DefGotDefinition((Handle)) Then
                                    NWebDef = NWebDef + 1
                                    WebHandl(NWebDef - 1) = Handle

                                    ConTok = Csds2X.ListDatabase.HandleToCallName(Handle)
                                    ToolTip1.SetToolTip(cmdShowDef(NWebDef - 1), "Definition of " & ConTok)

                                    ' The hidden AutoSize label is used only to measure text
                                    ' width. The loop trims four characters at a time and adds
                                    ' "..." until the text fits or is four characters or fewer.
                                    lblDefHidden.Text = Ampersand(ConTok) '++Shorten the button text
                                    If lblDefHidden.Width > Y Then
                                        ConTok = ConTok & "..."
                                        lblDefHidden.Text = ConTok
                                        While (lblDefHidden.Width > Y And ConTok.Length > 4)
                                            ConTok = Mid(ConTok, 1, ConTok.Length - 4).Trim() & "..."
                                            lblDefHidden.Text = Ampersand(ConTok)
                                        End While
                                    End If
                                    cmdShowDef(NWebDef - 1).Text = Ampersand(ConTok)

                                End If
                            End If
                        End If
                    Next R

                    For iHandle = 0 To 4 - 1
                        cmdShowDef(iHandle).Visible = (iHandle < NWebDef)
                    Next iHandle
                    panelDefinitions.Visible = (NWebDef > 0)

                    xeq_flag = XEQ.NO_PROMPT

                    executeCallData = ExecuteCallInit(METHOD_NAME)

                    StateData = New StateDataRecord
                    StateData.Initialize()

                    ' The after picture comes from running the parsed sequence again from the
                    ' starting state. If that run fails, AfterPictIsValidFlag stays False and no
                    ' picture is shown.
                    ExecuteCall(executeCallData, SnapShowMeStateData, StateData, Handl, NewLevelIndex, FoundInfo, xeq_flag)

                    If (FoundInfo.FoundFlag) Then
                        PrinterDrawIconX.PictureDrawFormation(PictureAfter, StateData, 26, 0.0F, 1424, 2, 0, 0)
                        AfterPictIsValidFlag = True
                    End If
                End If
            End If

            UpdatePositionPictureAfter()
            SetFocusTo(GridControl1)
            Exit Sub
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub ShowPanelBottom(ByVal BoolVal As Boolean)
        panelBottom.Visible = BoolVal
    End Sub

    Private Sub EnablePanelUpperRight(ByVal BoolVal As Boolean)
        GroupBoxUpperRight.Enabled = BoolVal
        lblLevelRangeHeader.Enabled = BoolVal
        comboMinLevel.Enabled = BoolVal
        lblTo.Enabled = BoolVal
        comboMaxLevel.Enabled = BoolVal
        chkFuzzy.Enabled = BoolVal
        lblDepthHeader.Enabled = BoolVal
        comboDepth.Enabled = BoolVal
        cmdStartSearch.Enabled = BoolVal
    End Sub

    Private Sub PleaseUnloadMe()
        UnloadRequestedFlag = True
        KeepSearchingFlag = False
        If LoadDataIpFlag = True Then
            Exit Sub
        End If
        Me.Close()
        Exit Sub
    End Sub

    Private Sub UpdatePositionPictureAfter()
        Dim PassedLeft As Integer
        Dim PassedTop As Integer
        Dim adjWidth As Integer

        Try

            ' The after picture is inset from the grid's lower-right corner by the vertical
            ' scrollbar width plus 4, so it does not cover the scrollbar.
            adjWidth = SystemMetric(SM.XVSCROLL) + 4

            PictureAfter.Visible = (ShowAfterFlag And AfterPictIsValidFlag)
            lblAfter.Visible = (ShowAfterFlag And AfterPictIsValidFlag)
            cmdAfterClose.Visible = (ShowAfterFlag And AfterPictIsValidFlag)
            cmdAfterOpen.Visible = (Not ShowAfterFlag)

            If (ShowAfterFlag) Then
                If (AfterPictIsValidFlag) Then
                    With PictureAfter
                        PassedLeft = ((GridLeft + GridWidth) - adjWidth) - .Width
                        PassedTop = ((GridTop + GridHeight) - adjWidth) - .Height
                    End With
                    PictureBoxMove(PictureAfter, PassedLeft, PassedTop)
                    PictureAfter.BringToFront()

                    LabelMove(lblAfter, PassedLeft + 4, PassedTop + 4, -1)
                    lblAfter.BringToFront()

                    PassedLeft = (PictureAfter.Left + PictureAfter.Width) - cmdAfterClose.Width - 4
                    PassedTop = PictureAfter.Top + 4
                    ButtonMove(cmdAfterClose, PassedLeft, PassedTop, -1)
                    cmdAfterClose.BringToFront()
                End If
            Else
                With cmdAfterOpen
                    PassedLeft = ((GridLeft + GridWidth) - .Width) - 28
                    PassedTop = ((GridTop + GridHeight) - .Height) - 28
                End With
                ButtonMove(cmdAfterOpen, PassedLeft, PassedTop, -1)
                cmdAfterOpen.BringToFront()
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeRemove()

        '++This is the route through which a row is removed from the grid.  It supports
        '++1. Keeping an accurate count on # of matches
        '++2. Keeping the selected row in about the same position after a remove
        '++3. Selecting the row below the deleted row (and not just going to the first row in the grid)
        '++Critical to this is UniqueId
        '++Caution - If the user clicks sort, then the UniqueId column wil no longer be in sequence.  That's 
        '++why we use XtraGridGetUniqueIdOfOnlySelectedRow rather than the row index when deleting the row.
        Try

            If LoadDataIpFlag = True Then
                Exit Sub
            End If

            If (XtraGridNothingIsSelected(GridControl1)) Then
                Exit Sub
            End If


            ' The row to select next is found before the delete, by unique ID rather than row
            ' index, because the user may have re-sorted the grid.
            Dim uniqueIdOfDesiredSelectedRowAfterDelete_ As Integer = XtraGridUniqueIdAfterDelete(GridControl1)
            Dim topRowIndexBeforeRemove_ As Integer = XtraGridTopRowIndexGet(GridControl1)

            XtraGridDataTableRemoveOnlySelectedRow(GridControl1, GridDataTable)


            ' The top row index is put back so the list does not scroll to the start after a
            ' delete.
            XtraGridTopRowIndexPut(GridControl1, topRowIndexBeforeRemove_)

            XtraGridSelectByUniqueId(GridControl1, uniqueIdOfDesiredSelectedRowAfterDelete_, 0)

            ' The match count follows removals, so the label always shows the number of rows left.
            FoundCount4 = FoundCount4 - 1
            UpdateNMatch()

            Exit Sub
        Catch ex As Exception
            ExceptionMessage(ex, "")

        End Try
    End Sub

    Private Sub UpdateNMatch()
        Try

            With lblNMatch
                .Text = Plural(FoundCount4, "resolve", 513) & "found"
                .Refresh()
            End With
            ResizeCount()

            Exit Sub
        Catch ex As Exception
            ExceptionMessage(ex, "")

        End Try
    End Sub

    Private Sub GridInit()
        Try

            MeGridInfo = New clsGridDataInformation

            '++UNIQUEID must be first.  It contains its original value even after the user
            '++sorts the grid.  (To get back to the original sort, just click on UNIQUEID).
            With MeGridInfo
                .ColumnAdd(FIELDNAME_UNIQUEID, 0, -1, "", 128 + 1, "")
                .ColumnAdd(FIELDNAME_LEVEL, 80, -1, "", 64 + 1, "")
                .ColumnAdd(FIELDNAME_FLAG_FUZZY, 46, -1, "", 2, "")
                .ColumnAdd(FIELDNAME_CALL_NAME, 20 * 20, -1, "", 512 * 2, "")
            End With

            XtraGridInitGridView(GridControl1, GRID_SAVE, 69, 0)

            GridDataTable = XtraGridCreateFromGridInfo(Me.GridControl1, MeGridInfo, GifImageList, FIELDNAME_UNIQUEID)

            XtraGridRegistryReadSettings(GridControl1, GRID_SAVE, FIELDNAME_CALL_NAME, XtraGridSort.Descending)

            ' The italic help label uses the grid's font size so it matches the rows.
            lblHelpItalic.Font = FontChangeSize(lblHelpItalic.Font, XtraGridFontSizeGet(GridControl1))

            Exit Sub
        Catch ex As Exception
            ExceptionMessage(ex, "")

        End Try
    End Sub

    Private Sub ToolbarInitialize()
        Try

            TbInit(Toolbar1, MasterImageList, TB)
            TbAdd(Toolbar1, TB(IM.REMOVE), 98, "Remove item from list")
            TbMinimizeWidth(Toolbar1, False)
            TbSep(Toolbar1)
            TbAdd(Toolbar1, TB(IM.GRID_CUSTOMIZE), 87, "Customize grid")

            Exit Sub
        Catch ex As Exception
            ExceptionMessage(ex, "")

        End Try
    End Sub

    Private Sub Toolbar1_ItemClicked(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        ' The static flag ignores a toolbar click that arrives while the previous one is still
        ' being handled.
        Static PreventDuplicateMessages As Boolean = False

        If (PreventDuplicateMessages) Then Exit Sub

        PreventDuplicateMessages = True

        ' The Tag values are the ones TbAdd assigned from TB, so matching depends on
        ' ToolbarInitialize having run.
        Select Case Val(eventArgs.ClickedItem.Tag)
            Case TB(IM.REMOVE)
                Call MeRemove()
            Case TB(IM.GRID_CUSTOMIZE)
                Call MeGridCustomize()
        End Select

        PreventDuplicateMessages = False
    End Sub

    Private Sub MeUpdateButtons()
        Dim enableButtonFlag_ As Boolean

        enableButtonFlag_ = (Not XtraGridNothingIsSelected(GridControl1))
        TbButtonEnable(Toolbar1, TB(IM.REMOVE), enableButtonFlag_)

    End Sub

    Private Sub GridView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridView1.DoubleClick
        If (UnloadRequestedFlag) Then Exit Sub

        If XtraGridDoubleClickOkay(GridControl1) Then
            MeExecute()
        End If

    End Sub

    Private Sub GridView1_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        ' Grid events only restart the 300 ms timer. Rapid row changes then redraw the after
        ' picture once, on the last tick.
        TimerAfterNavigate.Start()

    End Sub


    Private Sub GridView1_RowCountChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridView1.RowCountChanged
        TimerAfterNavigate.Start()
    End Sub

    Private Sub GridView1_SelectionChanged(ByVal sender As Object, ByVal e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView1.SelectionChanged
        TimerAfterNavigate.Start()

    End Sub

    Private Sub TimerAfterNavigate_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerAfterNavigate.Tick
        TimerAfterNavigate.Stop()
        AfterNavigate()
    End Sub

    Private Sub InitializeControlArrays()
        '++Initialize control arrays

        Dim Top As Integer
        Dim iHandle As Integer

        Try

            Me.SuspendLayout()

            ReDim cmdShowDef(4 - 1)


            Top = 0

            For iHandle = 0 To 4 - 1

                cmdShowDef(iHandle) = New Button
                With cmdShowDef(iHandle)

                    .Location = New Point(0, Top)
                    .Name = PREFIX_CMD_SHOWDEF & CStr(iHandle)
                    .Size = New Size(144, 21)
                    .Text = ""
                    .TextImageRelation = TextImageRelation.ImageBeforeText
                    .UseVisualStyleBackColor = True
                    .BackColor = SystemColors.Control
                    .ForeColor = SystemColors.ControlText
                    AddHandler .Click, AddressOf cmdShowDefClick
                End With
                Me.panelDefinitions.Controls.Add(cmdShowDef(iHandle))
                ' The four buttons are spaced MAX_N_HANDL (20) pixels apart. Their names end in
                ' the index, which cmdShowDefClick uses through ControlArrayIndex to pick the
                ' WebHandl slot.
                Top = Top + MAX_N_HANDL

            Next iHandle

            Me.ResumeLayout()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub GridView1_CustomDrawCell(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        ' We use a leveldb object to Draw the Level cells with 3D borders, and caption text shadowing.
        LevelCustomDrawCell(sender, e, FIELDNAME_LEVEL)
    End Sub

    Private Sub GridView1_CustomDrawGroupRow(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowObjectCustomDrawEventArgs) Handles GridView1.CustomDrawGroupRow
        LevelCustomDrawGroupRow(sender, e, FIELDNAME_LEVEL)
    End Sub

    Private Sub GridView1_ShowFilterPopupListBox(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.FilterPopupListBoxEventArgs) Handles GridView1.ShowFilterPopupListBox
        ' We use a leveldb object to establish the values for the listbox on the header filter button.
        LevelsXtraGridShowFilterPopupListBox(FIELDNAME_LEVEL, sender, e)
    End Sub

    Private Sub cmdPrefixAndCall_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrefixAndCall.Click
        ' FindOtherVal and SelectedCallName are the results left on the form after it closes. A
        ' close requested during a search waits for the search to stop.
        FindOtherVal = 2
        Call PleaseUnloadMe()
    End Sub

    Private Sub cmdSnapshot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSnapshot.Click
        FindOtherVal = 1
        Call PleaseUnloadMe()
    End Sub

    Private Sub MeGridCustomize()
        XtraGridCustomize(GridControl1, MeGridInfo, "Resolve To Home", CSDS1.OutputFolder)
    End Sub

    Private Sub GridView1_GroupLevelStyle(ByVal sender As Object, ByVal e As GroupLevelStyleEventArgs) Handles GridView1.GroupLevelStyle
        XtraGridGroupButtonsResize(GridControl1, cmdGridExpandAll, cmdGridCollapseAll, ToolTip1)
    End Sub

    Private Sub cmdGridExpandAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGridExpandAll.Click
        XtraGridGroupsExpandAll(GridControl1)
    End Sub

    Private Sub cmdGridCollapseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGridCollapseAll.Click
        XtraGridGroupsCollapseAll(GridControl1)
    End Sub

    Private Sub ResizeCount()
        Dim PassedTop As Integer
        Dim PassedLeft As Integer
        Try

            PassedTop = GridTop - lblNMatch.Height - 4

            PassedLeft = GridLeft + GridWidth - lblNMatch.Width
            LabelMove(lblNMatch, PassedLeft, PassedTop, -1)

            Exit Sub
        Catch ex As Exception
            ExceptionMessage(ex, "")

        End Try
    End Sub

End Class
