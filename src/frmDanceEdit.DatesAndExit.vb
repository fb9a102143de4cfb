Option Strict Off
Option Explicit On

Imports DevExpress.XtraGrid
Imports DanceRoutines
Imports DanceSelectX
Imports MYMSGBOXX
Imports ExceptionRout
Partial Friend Class frmDanceEdit
	Inherits System.Windows.Forms.Form

    '---------------------------------------------------------------------------------

	Public WithEvents txtMileage As System.Windows.Forms.TextBox
	Public WithEvents lblNumberOfSquares As System.Windows.Forms.Label
	Public WithEvents lblIncome As System.Windows.Forms.Label
	Public WithEvents lblPlaneFare As System.Windows.Forms.Label
	Public WithEvents lblLodgingCost As System.Windows.Forms.Label
	Public WithEvents lblMileage As System.Windows.Forms.Label
	Public WithEvents txtHeldList As System.Windows.Forms.TextBox
	Public WithEvents lblHeldList As System.Windows.Forms.Label
	Public WithEvents ToolbarHeld As System.Windows.Forms.ToolStrip

    '----------------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub DateGridSelectionInit()
        Dim DateIndices() As Integer
        Dim i As Integer
        Try

            DateIndices = DanceInfoRout.DanceExcludedDatesRead(DanceEditDanceName)
            If (XtraGridDataRowCount(GridDateFilter) > 0) Then
                ' Any existing checks are cleared first, so the grid shows exactly this dance's
                ' stored exclusions rather than a merge with earlier ones.
                clsDataTable.AllRowsPut_Boolean(DateFilterGridDataTable, "Checked", False)
            End If
            ' Entry 0 of the returned array is unused, so an array of length 1 means no excluded
            ' dates.
            For i = 1 To DateIndices.Length - 1 'entry 0 is unused
                clsDataTable.CellPutByUniqueId_Boolean(DateFilterGridDataTable, DateIndices(i), "Checked", True, 1)
            Next i
            DateGridUpdateCount()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex)
        End Try
    End Sub
    '----------------------------------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------------------------------
    Private Sub HideMost()
        EnableMost(False)
    End Sub
    '----------------------------------------------------------------------------------------------------------------------------
    Private Sub ShowMost()
        EnableMost(True)
        ' Ending the progress control here keeps it from outlasting the hidden state.
        InProgressControl1.EndControl()
    End Sub
    '----------------------------------------------------------------------------------------------------------------------------
    Private Sub EnableMost(ByVal BoolVal As Boolean)
        Try
            lblHeaderDescription.Visible = BoolVal
            txtDanceDescription.Visible = BoolVal
            lblHeaderLocation.Visible = BoolVal
            comboLocation.Visible = BoolVal
            ToolbarLocation.Visible = BoolVal
            lblHeaderClub.Visible = BoolVal
            comboGroup.Visible = BoolVal
            ToolbarGroup.Visible = BoolVal
            ToolbarQuick.Visible = BoolVal
            lblHeaderQuicklist.Visible = BoolVal
            comboQuickList.Visible = BoolVal
            SSTab1.Visible = BoolVal
            PanelUpperRight.Visible = BoolVal
            ToolbarDate.Visible = BoolVal
            mnuFile.Enabled = BoolVal
            mnuTemplate.Enabled = BoolVal
            mnuHelp.Enabled = BoolVal
            cmdClose.Visible = BoolVal
            ToolbarTop.Visible = BoolVal
            lblHeaderLevel.Visible = BoolVal
            comboLevel.Visible = BoolVal

            imageHeaderFile.Visible = BoolVal
            imageHeaderDate.Visible = BoolVal
            imageHeaderDescription.Visible = BoolVal
            imageHeaderLocation.Visible = BoolVal
            imageHeaderClub.Visible = BoolVal
            imageHeaderQuicklist.Visible = BoolVal
            imageHeaderNormal.Visible = BoolVal
            imageHeaderSplit.Visible = BoolVal
            imageHeaderFull.Visible = BoolVal

            ' The ending panels are shown only while the rest of the form is hidden, and the other
            ' way round.
            PanelEndingTop.Visible = Not BoolVal
            PanelEndingBottom.Visible = Not BoolVal

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex)
        End Try
    End Sub
    '----------------------------------------------------------------------------------------
    Private Sub InitializeMe()
        Dim i As Integer
        Dim SeqList As String

        Try

            i = 0
            Do
                ' Indexes 0 to 19 are the editable frames, 20 is the used list and 21 is the held
                ' list. The loop therefore runs 22 times.
                SeqList = DanceRout3.FrameSeqListFromFrameIndex(DanceEditDanceName, DanceInfoRec, FrameRecArray, i)
                SeqRout2X.SeqAddDescriptionToRangeStr(SeqList)
                Select Case i
                    Case 0 To 19
                        txtSequenceList(i).Text = SeqList
                        txtFrameTitle(i).Text = DanceInfoRec.Frame(i).Title.Trim
                        ' Sequence filters are updated only for the 20 frames.
                        UpdateSeqFilter(i)
                    Case 20
                        txtUsedList.Text = SeqList
                    Case 21
                        txtHeldList.Text = SeqList
                End Select
                i = i + 1
            Loop While i <= 21

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex)
        End Try
    End Sub
    '----------------------------------------------------------------------------------------------------------------------------
    Private Sub chkDisplayFlagShowEmptyFrames_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDisplayFlagShowEmptyFrames.CheckStateChanged
        ' Any change to a display or exclude option marks the dance as modified, so closing the
        ' form asks whether to save.
        UpdateModified(True)
    End Sub
    '-------------------------------------------------------------------------------------------------------------------------
    Private Sub chkExcludeByLevel_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkExcludeByLevel.CheckStateChanged
        UpdateModified(True)
    End Sub
    '-------------------------------------------------------------------------------------------------------------------------
    Private Sub chkExcludeEmpty_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkExcludeEmpty.CheckStateChanged
        UpdateModified(True)
    End Sub
    '-------------------------------------------------------------------------------------------------------------------------
    Private Sub chkExcludeNotProof_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkExcludeNotProof.CheckStateChanged
        UpdateModified(True)
    End Sub
    '-------------------------------------------------------------------------------------------------------------------------
    Private Sub chkProblemCheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        UpdateModified(True)
    End Sub
    '-------------------------------------------------------------------------------------------------------
    Private Sub cmdListAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdListAdd.Click
        Dim MadeFlag As Boolean
        Dim DocumentIndex As Integer
        Dim Pathname As String
        Dim Title As String

        Try
            ' A result of 0 or less means there is no free document slot, so nothing is added.
            DocumentIndex = DocumentNextUnusedIndex()
            If DocumentIndex <= 0 Then Exit Sub

            MadeFlag = False
            Pathname = ""
            Title = ""

            Dim f As New frmDanceDocumentSelect
            f.DocumentIndex = DocumentIndex
            f.FormCaption = "Dance - Add List"
            f.DocumentTitle = ""
            f.DocumentPathname = ""
            f.ShowDialog()
            If f.OkayPressedFlag Then
                MadeFlag = True

                Title = f.DocumentTitle
                Pathname = f.DocumentPathname
            End If

            f.Dispose()
            f = Nothing

            ' A document is stored only when the dialog was confirmed with OK. Cancelling leaves
            ' the arrays and the modified flag untouched.
            If Not MadeFlag Then Exit Sub

            'Save the created document
            DocTitle(DocumentIndex) = Title
            DocPathname(DocumentIndex) = Pathname
            UpdateModified(True)
            DocumentsPopulate(DocumentIndex)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex)
        End Try
    End Sub
    '----------------------------------------------------------------------------------------------------------------------------
    Private Sub cmdCallFilterStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCallFilterStart.Click
        CallFilterStartScan()
    End Sub
    '----------------------------------------------------------------------------------------------------------------------------
    Private Sub CallFilterStartScan(Optional ByVal ExtraStr As String = "")
        Dim FoundErrorFlag As Boolean
        Dim DummyBoolean As Boolean
        Dim IndexArray() As Integer
        Dim DummyStr As String = String.Empty
        Dim SeqListStr As String = String.Empty
        Dim NProcessed As Integer = 0
        Dim i As Integer
        Dim ErrorFlag As Boolean
        Dim ValidFlag As Boolean

        ' CallFilterScanIpCount guards against re-entry, so a click arriving while a scan is
        ' running is ignored. The guard is released after the Try block, so a caught exception
        ' does not leave the scan locked out.
        If CallFilterScanIpCount > 0 Then Exit Sub

        CallFilterScanIpCount = CallFilterScanIpCount + 1
        cmdCallFilterStart.Enabled = False

        Try
            ' The result grid and its buttons are hidden during the scan. They reappear only when
            ' every frame validates and the frequency scan reports no error, so stale results are
            ' never shown next to a failed scan.
            ToolbarCallFilter.Visible = False
            GridCallFilter.Visible = False
            cmdRemoveFromDance.Visible = False
            cmdKeepInDance.Visible = False

            MousePointerX.MousePush(Me, True)

            FoundErrorFlag = False
            Dim List1 As New clsPrintList 'Scanned list
            Dim List2 As New clsPrintList 'Work list

            With List1
                .Clear()
                ' Only frames 0 to 19 are scanned. The used and held lists are not counted.
                For i = 0 To 19
                    Dim Buffer As String

                    'Validate the sequence list for this frame before adding it in
                    Buffer = txtSequenceList(i).Text
                    ' Each frame is validated into List2 before anything is added. The first
                    ' invalid frame stops the loop, and List1 is then left unsorted and is not
                    ' scanned.
                    SeqListX.SeqListValidateThenReplaceFromStr(List2, Buffer, ValidFlag, DanceSelectX.DanceFrameHeaderFromFrameIndex(i), TAB_OTHER_FIELDS)
                    If Not ValidFlag Then
                        FoundErrorFlag = True
                        Exit For
                    End If

                    'Add it in to list1
                    List2.GetAllDataInStringFormat(Buffer, NProcessed)
                    Dim Buffer2 As String
                    ' The section heading has the form "<frame header> (<frame title>)", so counts
                    ' can be traced back to a frame.
                    Buffer2 = DanceSelectX.DanceFrameHeaderFromFrameIndex(i) & " (" & txtFrameTitle(i).Text.Trim & ")"
                    .AddFromTextBuffer(Buffer, Buffer2, "Frequency Count", MyMsgBox2X.MMB2.MICROPHONE, DummyBoolean)
                Next i
                If Not FoundErrorFlag Then
                    .Sort()
                End If
            End With

            MousePointerX.MousePop(Me)

            If Not FoundErrorFlag Then
                Dim Buffer As String
                Dim ErrCode As Integer

                CallLoadDataFtt = True
                Buffer = "Frequency Count"
                ' ExtraStr is appended to the scan title only when it is non-empty. For example,
                ' "Frequency Count - X".
                If ExtraStr.Length > 0 Then
                    Buffer = Buffer & " - " & ExtraStr
                End If

                IndexArray = FreqCountX.SeqListFreqCountScanOnly(Me, List1, Buffer, False, DummyStr, CallFilterNProcessed, ErrCode, SeqListStr, ErrorFlag)
                If Not ErrorFlag Then
                    CallFilterLoadData(IndexArray)
                    ToolbarCallFilter.Visible = True
                    GridCallFilter.Visible = True
                    cmdRemoveFromDance.Visible = True
                    cmdKeepInDance.Visible = True
                End If
            End If

            List1 = Nothing
            List2 = Nothing

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex)
        End Try

        CallFilterScanIpCount = CallFilterScanIpCount - 1
        cmdCallFilterStart.Enabled = True
        ' Runs after every scan that got past the re-entry guard, including one that failed
        ' validation.
        CallFilterAfterNavigate()

        Me.BringToFront()
        Misc.SetFocusTo(GridCallFilter)
    End Sub
    '-------------------------------------------------------------------------------------------------
    Private Sub cmdDateClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDateClearAll.Click
        XtraGridCheckByViewable(GridDateFilter, DateFilterGridDataTable, "Checked", EnumSelect.None)
        ' The count is refreshed before the form is marked modified, so the displayed total
        ' matches the checks.
        DateGridUpdateCount()
        UpdateModified(True)
    End Sub
    '-------------------------------------------------------------------------------------------
    Private Sub cmdClose_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Close()
    End Sub
    '-------------------------------------------------------------------------------------------
    Private Sub cmdDateEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDateEdit.Click
        DateGridEditDate()
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub DateGridEditDate()
        Dim DateId As Integer
        Dim DateOccurred As Boolean
        Dim ValidDate As Date
        Dim Found As Boolean

        Try

            If XtraGridNothingIsSelected(GridDateFilter) Then Exit Sub

            DateId = XtraGridGetUniqueIdOfFocusedRow(GridDateFilter)
            ' A row with no positive unique ID is not treated as an editable date.
            If DateId <= 0 Then Exit Sub

            ' The date is edited through the dates database by its ID. Afterwards only this grid's
            ' Date, Location and Group cells are refreshed from that database, and the form is not
            ' marked modified.
            Csds2X.DatesDatabase.EditByDateId(DateId, DateOccurred)

            'If the date occurrence was successfully selected, get the new values
            If DateOccurred Then
                Dim ValidGroup As String = String.Empty
                Dim ValidLocation As String = String.Empty
                Csds2X.DatesDatabase.ReadHeaderByDateId(DateId, ValidDate, ValidLocation, ValidGroup, Found)
                If Not Found Then
                    MsgBox("Unable to get data for Date ID " & DateId)
                Else
                    'Write the new values into the table
                    clsDataTable.CellPutByUniqueId_Date(DateFilterGridDataTable, DateId, "Date", ValidDate, 0)
                    clsDataTable.CellPutByUniqueId_String(DateFilterGridDataTable, DateId, "Location", ValidLocation, 0)
                    clsDataTable.CellPutByUniqueId_String(DateFilterGridDataTable, DateId, "Group", ValidGroup, 0)
                End If
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex)
        End Try
    End Sub
    '-------------------------------------------------------------------------------------------
    Private Sub cmdDateImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDateImport.Click
        MeDateImport()
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub MeDateImport()
        Dim AdditionalCount As Integer
        Dim ErrorMessage As String
        Dim DateId As Integer
        Dim PrevCount As Integer
        Dim NDates As Integer
        Dim ExcludedDates() As Integer
        Dim ValidDanceName As String 'Dance which has been selected
        Dim i As Integer

        Try

            ' Starts with the current dance as the default choice. An empty name after selection
            ' means the user chose nothing.
            ValidDanceName = DanceEditDanceName

            DanceSelectX.DanceSelect(ValidDanceName, 1036)
            If ValidDanceName.Length <= 0 Then Exit Sub

            ExcludedDates = DanceInfoRout.DanceExcludedDatesRead(ValidDanceName)
            NDates = ExcludedDates.Length - 1

            ' Existing checks are kept and the imported dates are added on top. Dates that were
            ' already checked therefore do not count as additional.
            PrevCount = clsDataTable.AllRowsCountChecked(DateFilterGridDataTable, "Checked")

            For i = 1 To NDates 'entry 0 must be ignored
                DateId = ExcludedDates(i)
                clsDataTable.CellPutByUniqueId_Boolean(DateFilterGridDataTable, DateId, "Checked", True, 1)
            Next i
            DateGridUpdateCount()

            ' For example, 3 dates checked before and 5 imported, of which 2 were already checked,
            ' gives 6 checked and an AdditionalCount of 3.
            AdditionalCount = clsDataTable.AllRowsCountChecked(DateFilterGridDataTable, "Checked") - PrevCount

            ErrorMessage = PluralX.Plural(AdditionalCount, "additional date", 512) & "selected"

            NotificationRout.Notification(Form.ActiveForm, "Success", ErrorMessage, 14, 2, 3)

            ' Importing only dates that were already checked does not mark the dance as modified.
            If AdditionalCount > 0 Then
                UpdateModified(True)
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex)
        End Try
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub UpdateAndExit(ByRef CancelFlag As Boolean, ByVal OptionMask As Short)
        Dim ShuffleFlag As Boolean
        Dim SkipDateFilterFlag As Boolean
        Dim SkipDuplicateCheckFlag As Boolean
        Dim SaveAsNew As Boolean
        Dim Ians As MsgBoxResult
        Dim NewSearchFlag As Boolean
        Dim KeepEditingFlag As Boolean


        Try

            ' CancelFlag starts True so that every early exit (Cancel in the dialog, a save that
            ' leaves NewSearchFlag False, or a caught exception) reports the close as cancelled
            ' and the form stays open. It becomes False only after the save step has been passed.
            CancelFlag = True
            ' Reset here so that a response left over from an earlier pass is not acted on by the
            ' checks below.
            DanceEditIans = MYMSGBOXX.MyMsgboxResponseEnum.NO

            ' Bit 1 of OptionMask asks to keep editing. For example, an OptionMask of 1 or 3 sets
            ' KeepEditingFlag, and 0 or 2 does not.
            KeepEditingFlag = (OptionMask And 1) <> 0

            If ModifiedFlag Then
                ShuffleFlag = RegistryX.RegistryReadBoolean("DanceSaveShuffleFlag", False)
                SkipDateFilterFlag = RegistryX.RegistryReadBoolean("DanceSaveSkipDateFilterFlag", False)
                SkipDuplicateCheckFlag = RegistryX.RegistryReadBoolean("DanceSaveSkipDuplicateCheckFlag", False)

                Dim f As New frmDanceEditSaveChanges
                f.DanceName = lblDanceFile.Text.Trim
                f.DanceDescription = txtDanceDescription.Text.Trim
                f.ShuffleFlag = ShuffleFlag
                f.SkipDateFilterFlag = SkipDateFilterFlag
                f.SkipDuplicateCheckFlag = SkipDuplicateCheckFlag


                f.ShowDialog()
                Ians = f.ReturnValue
                ShuffleFlag = f.ShuffleFlag
                SkipDateFilterFlag = f.SkipDateFilterFlag
                SkipDuplicateCheckFlag = f.SkipDuplicateCheckFlag
                f.Dispose()
                f = Nothing

                ' The three options are written back even when the dialog is cancelled, so the
                ' user's checkbox choices persist to the next save.
                RegistryX.RegistryWriteBoolean("DanceSaveShuffleFlag", ShuffleFlag)
                RegistryX.RegistryWriteBoolean("DanceSaveSkipDateFilterFlag", SkipDateFilterFlag)
                RegistryX.RegistryWriteBoolean("DanceSaveSkipDuplicateCheckFlag", SkipDuplicateCheckFlag)

                Select Case Ians
                    Case MsgBoxResult.Cancel
                        Exit Sub
                    Case MsgBoxResult.No
                        ModifiedFlag = False
                    Case MsgBoxResult.Yes
                        ' Keeping on editing saves over the current dance. Otherwise the save is
                        ' made as new.
                        SaveAsNew = Not KeepEditingFlag
                        Dim NewIndicator As Short
                        Select Case DanceEditCalledFrom
                            Case DanceRoutines.EnumDanceEditCalledFrom.DANCE_VIEW_NEW, DanceRoutines.EnumDanceEditCalledFrom.DANCE_VIEW_EDIT, DanceRoutines.EnumDanceEditCalledFrom.DANCE_MOVE_USED_SEQS_TO_DATE
                                ' Dances reached from the dance view, or from moving used
                                ' sequences to a date, are saved with indicator 3. Every other
                                ' caller uses 1.
                                NewIndicator = 3
                            Case Else
                                NewIndicator = 1
                        End Select
                        SaveEdits(NewSearchFlag, SaveAsNew, NewIndicator, ShuffleFlag, SkipDateFilterFlag, SkipDuplicateCheckFlag)
                        ' If SaveEdits leaves NewSearchFlag False, CancelFlag is still True, so
                        ' the form stays open.
                        If Not NewSearchFlag Then Exit Sub
                End Select
            End If
            CancelFlag = False
            Select Case DanceEditIans
                Case MYMSGBOXX.MyMsgboxResponseEnum.RE_EDIT
                    DanceEditIans = MYMSGBOXX.MyMsgboxResponseEnum.NO
                    ' RE_EDIT reloads the dance into this form and cancels the close.
                    MeLoadDance()
                    CancelFlag = True
                Case Else
                    If KeepEditingFlag Then
                        DanceEditIans = MYMSGBOXX.MyMsgboxResponseEnum.EDIT_ANOTHER
                    End If
            End Select
            If Not CancelFlag Then
                Select Case DanceEditCalledFrom
                    Case DanceRoutines.EnumDanceEditCalledFrom.DANCE_VIEW_NEW, DanceRoutines.EnumDanceEditCalledFrom.DANCE_VIEW_EDIT
                        ' Only callers from the dance view record the dance name in the history,
                        ' and only when the form is really closing.
                        Csds2X.DanceHistory.AddDanceName(DanceEditDanceName)
                End Select

                Select Case DanceEditIans
                    Case MYMSGBOXX.MyMsgboxResponseEnum.EDIT_ANOTHER
                        ' The close is cancelled even if no other dance is picked. In that case
                        ' the current dance stays loaded unchanged.
                        CancelFlag = True
                        Dim DanceName As String
                        DanceName = String.Empty
                        DanceSelectX.DanceSelect(DanceName, 16453)
                        If DanceName.Length > 0 Then
                            DanceEditDanceName = DanceName
                            DanceEditIans = MYMSGBOXX.MyMsgboxResponseEnum.NO
                            MeLoadDance()
                        End If
                End Select
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex)
        End Try
    End Sub
End Class
