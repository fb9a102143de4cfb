Imports CSDS2.Constants

Partial Friend Class frmSnapShowMeViaPandC
    Inherits System.Windows.Forms.Form

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        '*** Load event for FORM frmSnapShowMeViaPandC

        Dim PlusMinusFlag As Boolean
        Dim LastRegSeqDb As String = ""
        Dim MaxLevelIndex As Int32
        Dim MaxLevelName As String = String.Empty
        Dim NRegRec As Int32
        Dim TempRegSeqDb As String = ""

        ' The load body runs only once while the form is loaded. FormLoadedFlag is set near the
        ' end of load and cleared again in FormClosed.
        If FormLoadedFlag Then Exit Sub

        Me.Text = ME_CAPTION
        Csds2X.SnapShowMeViaPandCLoadedFlag = True

        Try

            'set flags
            ThisFormFtt = True
            UnloadRequestedFlag = False

            'initialize states
            SnapShowMeStateData = DatabaseCsdsX.CopyOfStateDataRecord(OrigStateData)
            AfterStateData.Initialize()

            'turn off special features
            FindOtherVal = 0

            'tell form load is in process
            FormLoadIpFlag = True

            InitializeControlArrays()

            'set command button pictures
            SetPictureRout.FormSetIcon(Me, 65)
            SetPictureRout.ButtonSetPicture(cmdClearPrefix, 32, 0)
            SetPictureRout.ButtonSetPicture(cmdClearSuffix, 32, 0)
            SetPictureRout.ButtonSetPicture(cmdEditList, 8, 0)

            SetPictureRout.ButtonSetPicture(cmdClearAndStart2, 32, 0)
            SetPictureRout.ButtonSetPicture(cmdExecute, 67, 0)
            SetPictureRout.ButtonSetPicture(cmdClose, 117, 0)
            SetPictureRout.ButtonSetPicture(cmdSearchOther, 7, 0)
            For J4 As Int32 = 0 To 3
                SetPictureRout.ButtonSetPicture(cmdShowDef(J4), 88, 0)
            Next J4

            SetPictureRout.ButtonSetPicture(cmdResetList, 190, 0)
            SetPictureRout.ButtonSetPicture(cmdUseRangeEdit, 266, 0)

            SetPictureRout.ButtonSetPicture(cmdGetout, 186, 0)
            SetPictureRout.ButtonSetPicture(cmdStartSearch, 126, 0)

            'set all label colors to either blue or black
            BlueOrBlackX.BlueOrBlackInitAll(Me, 1)
            panelBottom.BackColor = Color.Transparent
            panelDefinitions.BackColor = Color.Transparent
            PanelLowerRight.BackColor = Color.Transparent

            OrigUseListCaption = chkUseList.Text

            'see if seq db has changed since last time
            'if so, refresh the registry
            If SeqDbName.Length > 0 Then
                LastRegSeqDb = RegistryX.RegistryReadString("SnapShowLastSeqDb", "")
                TempRegSeqDb = SeqDbName
                ' When the sequence database differs from the one last used, the saved level range
                ' is reset to 1 through that database's maximum level, and the saved prefix and
                ' suffix are cleared. The new name is stored last, so this reset happens once per
                ' change.
                If LastRegSeqDb <> TempRegSeqDb Then
                    RegistryX.RegistryWriteInt16("SnapShowMinLevelIndex", 1)
                    RegistryX.RegistryWriteString(REG_PREFIX_STR, "")
                    RegistryX.RegistryWriteString(REG_SUFFIX_STR, "")
                    SeqIoRoutX.SeqDbMaxLevelGet(SeqDbName, MaxLevelName, MaxLevelIndex, 0)
                    RegistryX.RegistryWriteInt32("SnapShowMaxLevelIndex", MaxLevelIndex)
                    RegistryX.RegistryWriteString("SnapShowLastSeqDb", TempRegSeqDb)
                End If
            End If
            ComboBoxRoutX.ComboBoxAutoIncrementEnable(comboMinLevel)
            ComboBoxRoutX.ComboBoxAutoIncrementEnable(comboMaxLevel)

            'read stuff from registry
            SnapShowMinLevelIndex = RegistryX.RegistryReadInt16("SnapShowMinLevelIndex", 1)
            ' The saved maximum level is limited to 1 through LevelsMaxLevelIndex. If nothing is
            ' stored, it defaults to the highest level.
            SnapShowMaxLevelIndex = RegistryX.RegistryReadInt32WithRange("SnapShowMaxLevelIndex", 1, LEVROUTX.LevelsMaxLevelIndex(), LEVROUTX.LevelsMaxLevelIndex())
            SnapShowFuzzyFlag = RegistryX.RegistryReadBoolean("SnapShowFuzzyFlag", False)
            SnapShowNoPromptFlag = RegistryX.RegistryReadBoolean("SnapShowNoPromptFlag", True)
            SnapShowTryHeadsFlag = RegistryX.RegistryReadBoolean(REG_TRY_HEADS_FLAG, True)
            SnapShowUseListFlag = RegistryX.RegistryReadBoolean(REG_USE_LIST_FLAG, False)

            'set captions
            lblNMatch.Text = ""

            'hide definitions
            panelDefinitions.Visible = False

            PrefixHistory = New clsHistory
            With PrefixHistory
                .MaxHistory = 10
                .RegistryKey = "SnapFindPrefix"
                .RegistryRead("")
                .ComboBoxRefresh(comboPrefix, 0)
            End With
            comboPrefix.Text = ""

            SuffixHistory = New clsHistory
            With SuffixHistory
                .MaxHistory = 10
                .RegistryKey = "SnapFindSuffix"
                .RegistryRead("")
                .ComboBoxRefresh(comboSuffix, 0)
            End With
            comboSuffix.Text = ""

            'color it
            PictureBefore.BackColor = SystemColors.Info

            'set to show the 'after' picture
            ShowAfterFlag = True
            lblAfter.ForeColor = SystemColors.InfoText
            PictureAfter.BackColor = SystemColors.Info
            lblAfter.BackColor = SystemColors.Info
            PictureAfter.Visible = False
            lblAfter.Visible = True
            cmdAfterClose.Visible = False
            cmdAfterOpen.Visible = False

            'see if it's a static set
            IsStaticSetFlag = ExecuteCallSupportRout.IsStaticSet(SnapShowMeStateData, 1431, -1)

            UpdateUseList()

            'make flag note
            lblFlagDef.Text = "F = Fuzzy match"

            ' FormClosing cancels every close until this flag is set.
            DoneFlag = True

            ' Unsorted records are the total count minus the count already sorted. For example,
            ' 1200 total with 600 sorted gives 600 unsorted, which is over 500, so the sort notice
            ' is shown.
            NRegRec = SnapDbRout.SnapshotDatabaseNRec4 - SnapDbRout.SnapLastRecSorted4
            panelNeedToSortSnapshotDatabase.Visible = NRegRec > 500
            ToolTip1.SetToolTip(lblNeedToSort, "The Snapshot Database contains " & CStr(NRegRec) & " unsorted records")

            Dim SB As New System.Text.StringBuilder

            'register the previous call
            With lblPreviousCall
                .Font = FontRout.FontNameSizeBoldItalic("Microsoft Sans Serif", 10, True, False)
                ' Carriage returns are dropped and line feeds become SINGLE_LINE_DELIMITER, so a
                ' multi-line previous call fits on a single label line.
                Dim PreviousCallNormalized As String = PreviousCallName.Replace(vbCr, "").Replace(vbLf, SINGLE_LINE_DELIMITER)
                SeqLineRemoveFormatting(PreviousCallNormalized)
                .Text = " " & Ampersand(RemoveExtraSpaces(PreviousCallNormalized, 0)) & " "
            End With

            SeqConvertLineRtfInit(SB, "Microsoft Sans Serif", 10)
            SB.Append(SeqLineToRtfFormat(" " & PreviousCallName, 3) & "}")
            With rtfPreviousCall
                .Rtf = SB.ToString
                .Visible = PreviousCallName.Length > 0
                .Width = lblPreviousCall.Width
            End With
            lblPreviousCallHeader.Visible = PreviousCallName.Length > 0

            InProgressControl1.ViaFormLoad()

            ToolbarInitialize()
            GridInit()
            PrinterDrawIconX.PictureDrawFormation(PictureBefore, SnapShowMeStateData, 26, 0, 1424, 2, 0, 0)
            PictureBoxRout.PictureBoxDrawText(PictureBefore, "Current position", 6, 6, New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular), Color.Black, 0)

            UpdatePreviousCall()

            ShowPanelBottom(False)

            SearchFtt = True
            pictureFtt.Visible = True
            pictureFtt.BringToFront()

            PictureBefore.BringToFront()
            GroupBoxUpperRight.BringToFront()
            GroupBoxUpperRight.BackColor = Color.Transparent

            'fill up the combo boxes with levels
            LEVROUTX.LevelsFillComboBox(comboMinLevel, SnapShowMinLevelIndex, 9)
            LEVROUTX.LevelsFillComboBox(comboMaxLevel, SnapShowMaxLevelIndex, 10)

            'set checkboxes
            CheckBoxRoutX.CheckBoxSetValue(chkFuzzy, SnapShowFuzzyFlag)
            CheckBoxRoutX.CheckBoxSetValue(chkNoInitialPrompt, SnapShowNoPromptFlag)
            CheckBoxRoutX.CheckBoxSetValue(chkTryHeads, SnapShowTryHeadsFlag)
            CheckBoxRoutX.CheckBoxSetValue(chkUseList, SnapShowUseListFlag)

            'get abbreviations from registry
            comboPrefix.Text = RegistryX.RegistryReadString(REG_PREFIX_STR, "")
            comboSuffix.Text = RegistryX.RegistryReadString(REG_SUFFIX_STR, "")
            DetermineIfSpecialCase()
            ' The prefix and suffix restored from the registry are parsed again. Text that fails
            ' to parse is cleared so it does not carry into the search. This is skipped for the
            ' special case.
            If Not SpecialCaseFlag Then
                ParseCallNameFewerArguments(comboPrefix.Text, PrefixNHandl, PrefixHandl, PlusMinusFlag)
                If Not PlusMinusFlag Then comboPrefix.Text = ""
                ParseCallNameFewerArguments(comboSuffix.Text, SuffixNHandl, SuffixHandl, PlusMinusFlag)
                If Not PlusMinusFlag Then comboSuffix.Text = ""
            End If

            ' AfterNavigate exits while this flag is set, so grid selection changes during load do
            ' not draw an after picture.
            FormLoadIpFlag = False

            FormPropertiesNewX.FormPropertiesRestoreNew(Me, Me.Name, 4)
            FormLoadedFlag = True

            'show the form
            Me.Visible = True
            MeActivated()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub Me_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Clearing KeepSearchingFlag makes a running search loop stop. UnloadRequestedFlag tells
        ' it that the stop is for closing.
        KeepSearchingFlag = False
        UnloadRequestedFlag = True
        If Not DoneFlag Then
            eventArgs.Cancel = True
        End If
    End Sub

    Private Sub Me_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        MeResize()
    End Sub

    Private Sub MeResize()

        Dim DeltaGridHeight, DeltaGridWidth, Xoff, Yoff, ScaleHeight, ScaleWidth As Int32

        Try

            Misc.GetScaleWidthHeight(Me, ScaleWidth, 581, ScaleHeight, 421)

            'resize top/bottom pictures
            If SearchFtt Then
                pictureFtt.SetBounds(0, 0, ScaleWidth, ScaleHeight)
            Else
                pictureFtt.Visible = False
            End If

            'position top-right groupbox
            With GroupBoxUpperRight
                If SearchFtt Then
                    ' Before the first search, the group box is centered. For example, a form 581
                    ' wide and a box 281 wide give Xoff = 150.
                    Xoff = (ScaleWidth - .Width) \ 2
                    Yoff = (ScaleHeight - .Height) \ 2
                Else
                    Xoff = ScaleWidth - .Width - 8
                    Yoff = 8
                End If
                ' The box is placed 8 pixels above Yoff. With Yoff = 8 in the normal layout, it
                ' sits at the top edge.
                CenterRout.GroupBoxMove(GroupBoxUpperRight, Xoff, Yoff - 8, -1)
                ' The bottom panel starts 8 pixels below whichever is lower: the group box, or the
                ' before picture plus the previous-call text.
                Dim ytop As Int32 = Yoff + .Height + 8
                Dim y5 As Int32 = PictureBefore.Top + PictureBefore.Height + 8 + rtfPreviousCall.Height + 8
                If y5 > ytop Then
                    Yoff = y5
                Else
                    Yoff = ytop
                End If
            End With

            'resize buttom panel thing
            DeltaGridWidth = ScaleWidth - 16
            DeltaGridHeight = ScaleHeight - Yoff - 8
            panelBottom.SetBounds(8, Yoff, DeltaGridWidth, DeltaGridHeight)

            CenterRout.ToolbarMove(Toolbar1, 0, 0, -1)

            'get grid size
            GridLeft = 0
            GridTop = Toolbar1.Top + Toolbar1.Height + 4
            GridWidth = DeltaGridWidth
            ' The height is clamped at zero so a very small window cannot give the grid a negative
            ' height.
            GridHeight = ZeroOrGreaterInt32(panelBottom.Height - panelDefinitions.Height - GridTop)
            GridControl1.SetBounds(GridLeft, GridTop, GridWidth, GridHeight)

            ResizeCount()

            'position other buttons and controls
            Xoff = GridLeft + GridWidth - PanelLowerRight.Width
            Yoff = GridTop + GridHeight + 8
            CenterRout.PanelMove(PanelLowerRight, Xoff, Yoff, -1)

            Xoff = GridLeft
            CenterRout.LabelMove(lblHelpItalic, Xoff, Yoff, -1)
            Xoff = Xoff + lblHelpItalic.Width + 16
            CenterRout.GroupBoxMove(GroupBoxFlagDef, Xoff, Yoff - 4, -1)
            Xoff = Xoff + GroupBoxFlagDef.Width + 16
            CenterRout.PanelMove(panelDefinitions, Xoff, Yoff, -1)

            Xoff = ZeroOrGreaterInt32((ScaleWidth - InProgressControl1.Width) \ 2)
            With GroupBoxUpperRight
                ' The progress control is kept 265 pixels wide plus a 16 pixel gap to the left of
                ' the group box. For example, a form 581 wide gives Xoff = 158. If the box's left
                ' edge is at 300, then 158 + 281 > 300, so Xoff becomes 300 - 16 - 265 = 19, and
                ' never less than zero.
                If Xoff + 265 + 16 > .Left Then Xoff = ZeroOrGreaterInt32(.Left - 16 - 265)
                Yoff = .Top + .Height - InProgressControl1.Height
            End With
            ' Only the location changes; the control keeps its size.
            InProgressControl1.SetBounds(Xoff, Yoff, 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)

            ' This must come after the grid bounds are set, because the after picture is placed
            ' from GridLeft, GridTop, GridWidth and GridHeight.
            UpdatePositionPictureAfter()
            UpdatePreviousCall()

            Xoff = Toolbar1.Left + Toolbar1.Width + 16
            Yoff = 0
            CenterRout.ButtonMove(cmdFilterHeads, Xoff, Yoff, -1)
            Xoff = Xoff + cmdFilterHeads.Width + 8
            CenterRout.ButtonMove(cmdFilterNDancer, Xoff, Yoff, -1)
            Xoff = Xoff + cmdFilterNDancer.Width + 8
            CenterRout.ButtonMove(cmdFilterLevel, Xoff, Yoff, -1)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub Me_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Try

            ' Input is blocked while the settings below are written.
            Me.Enabled = False

            'save last min/max level range
            RegistryX.RegistryWriteInt32("SnapShowMinLevelIndex", SnapShowMinLevelIndex)
            RegistryX.RegistryWriteInt32("SnapShowMaxLevelIndex", SnapShowMaxLevelIndex)

            'save other options
            RegistryX.RegistryWriteBoolean("SnapShowFuzzyFlag", SnapShowFuzzyFlag)
            RegistryX.RegistryWriteBoolean("SnapShowNoPromptFlag", SnapShowNoPromptFlag)
            RegistryX.RegistryWriteBoolean(REG_TRY_HEADS_FLAG, SnapShowTryHeadsFlag)
            RegistryX.RegistryWriteBoolean(REG_USE_LIST_FLAG, SnapShowUseListFlag)
            ' The text is saved trimmed. At the next load it is parsed again and cleared if it is
            ' not valid.
            RegistryX.RegistryWriteString(REG_PREFIX_STR, comboPrefix.Text.Trim)
            RegistryX.RegistryWriteString(REG_SUFFIX_STR, comboSuffix.Text.Trim)

            'save grid status
            XtraGridRegistryWriteSettings(GridControl1, GRID_SAVE)

            'check prefixes
            With PrefixHistory
                ' Each history list takes the current combo text before being written and then
                ' released.
                .ReplaceFromComboBox(comboPrefix)
                .RegistryWrite()
            End With
            PrefixHistory = Nothing

            'check suffixes
            With SuffixHistory
                .ReplaceFromComboBox(comboSuffix)
                .RegistryWrite()
            End With
            SuffixHistory = Nothing

            'save form properties
            FormPropertiesSaveNew(Me, Me.Name)

            ' Clearing these flags lets a later Load run its full body again.
            Csds2X.SnapShowMeViaPandCLoadedFlag = False
            FormLoadedFlag = False

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub AfterNavigate()

        '*** call this guy whenever XXX_stuff changes to update the picture or whatever

        Dim ListSize As Int32
        Dim NHandl As Int32
        ' Slots 1 to ListSize are filled by ParseCallName, and slot 0 is not read here. The array
        ' has 21 entries, indices 0 to 20.
        Dim Handl() As Int16 = New Int16(20) {}
        Dim SearchName As String = ""
        Dim CaseNotImportantFlag, Temp, TempFlag As Boolean

        'update the display to show the selected dancer or all dancers
        Dim ExecuteCallInfo As ExecuteCall1X.ExecuteCallRecord
        Dim FoundInfo As ExecuteCall1X.FoundInfoRecord = New ExecuteCall1X.FoundInfoRecord
        Dim SearchMode As ExecuteCall1X.XEQ
        Dim CurrentRow As Int32
        Dim J5, J3 As Int32
        Dim NameToShow As String

        Try

            'stop if not yet loaded
            If FormLoadIpFlag Then Exit Sub
            If UnloadRequestedFlag Then Exit Sub
            If Not GridControl1.Enabled Then Exit Sub

            ' Static keeps the last row between calls on this form. The -123 start value can never
            ' match a real row id, so the first navigation always goes through. Picking the same
            ' row again returns here, before the picture or the definition buttons are rebuilt.
            Static LastSelectedRow As Int32 = -123
            CurrentRow = XtraGridGetUniqueIdOfOnlySelectedRow(GridControl1)
            ' A new search restarts the row ids, so its first row is taken as a new choice.
            If AfterNavigateResetFlag Then AfterNavigateResetFlag = False : LastSelectedRow = -123

            'Only proceed if something different has been selected
            If CurrentRow = LastSelectedRow Then Exit Sub
            LastSelectedRow = CurrentRow

            'set the flag to show if the 'after' picture has something in it
            AfterPictIsValidFlag = False

            If XtraGridNothingIsSelected(GridControl1) Then
                For J3 = 0 To 3
                    cmdShowDef(J3).Visible = False
                Next J3
            Else
                NameToShow = XtraGridGetCellValueStringFromFocusedRow(GridControl1, FIELDNAME_CALL_NAME)
                ParseCallName(NameToShow, ListSize, Handl, NHandl, CaseNotImportantFlag, SearchName, TempFlag, 0)

                'show definitions
                If CaseNotImportantFlag Then
                    Dim MaxWidth As Int32 = cmdShowDef(0).Width - 32
                    NWebDef = 0
                    For J5 = 1 To ListSize
                        ' At most four definitions are collected, one per cmdShowDef button
                        ' (indices 0 to 3). Any further calls in the name are ignored.
                        If NWebDef < 4 Then
                            Dim ThisHandl As Int16 = Handl(J5)
                            Temp = True
                            ' A handle is skipped if it already appeared earlier in Handl. This
                            ' keeps the four definition buttons from showing the same call twice.
                            For J3 = 1 To J5 - 1
                                If Handl(J3) = ThisHandl Then Temp = False
                            Next J3
                            If Temp Then
                                If ThisHandl = 32375 Then ThisHandl = 719
                                If DefGotDefinition(ThisHandl) Then
                                    NWebDef = NWebDef + 1
                                    WebHandl(NWebDef - 1) = ThisHandl
                                    NameToShow = Csds2X.ListDatabase.HandleToCallName(ThisHandl)
                                    ToolTip1.SetToolTip(cmdShowDef(NWebDef - 1), "Definition of " & NameToShow)
                                    lblDefHidden.Text = Ampersand(NameToShow)
                                    If lblDefHidden.Width > MaxWidth Then
                                        NameToShow = NameToShow & "..."
                                        lblDefHidden.Text = NameToShow
                                        ' lblDefHidden is used only to measure text width. Each
                                        ' pass takes off four characters (the three dots plus one
                                        ' letter) and adds the dots back, so the name gets one
                                        ' letter shorter per pass. For example, "Spin Chain
                                        ' Thru..." becomes "Spin Chain Thr...". The loop stops at
                                        ' four characters even if the text is still too wide.
                                        Do While lblDefHidden.Width > MaxWidth And NameToShow.Length > 4
                                            NameToShow = Mid(NameToShow, 1, NameToShow.Length - 4).Trim & "..."
                                            lblDefHidden.Text = Ampersand(NameToShow)
                                        Loop
                                    End If
                                    cmdShowDef(NWebDef - 1).Text = Ampersand(NameToShow)
                                End If
                            End If
                        End If
                    Next J5
                    For J3 = 0 To 3
                        cmdShowDef(J3).Visible = J3 < NWebDef
                    Next J3
                    panelDefinitions.Visible = NWebDef > 0

                    'set the search mode
                    SearchMode = ExecuteCall1X.XEQ.NO_PROMPT
                    ExecuteCallInfo = ExecuteCall1X.ExecuteCallInit("frmSnapShowMeViaPandC.AfterNavigate")

                    ' The parsed calls are run from the snapshot's start state into
                    ' AfterStateData. The after picture is drawn only when FoundFlag is set, so a
                    ' call that cannot be done leaves AfterPictIsValidFlag False and the picture
                    ' hidden.
                    ExecuteCall1X.ExecuteCall(ExecuteCallInfo, SnapShowMeStateData, AfterStateData, Handl, ListSize, FoundInfo, SearchMode)

                    If FoundInfo.FoundFlag Then
                        PrinterDrawIconX.PictureDrawFormation(PictureAfter, AfterStateData, 26, 0, 1424, 2, 0, 0)

                        'set the flag that the "after" picture had something in it
                        AfterPictIsValidFlag = True
                    End If
                End If
            End If

            'update the picture position
            UpdatePositionPictureAfter()

            ' Focus goes back to the grid only when the search was not aborted.
            If Not SearchAbortedFlag Then SetFocusTo(GridControl1)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub comboPrefix_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboPrefix.TextChanged
        UpdateClearEnabled()
    End Sub

    Private Sub comboPrefix_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboPrefix.Enter
        ComboBoxHighlight(comboPrefix)
    End Sub

    Private Sub comboSuffix_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboSuffix.TextChanged
        UpdateClearEnabled()
    End Sub

    Private Sub comboSuffix_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboSuffix.Enter
        ComboBoxHighlight(comboSuffix)
    End Sub

    Private Sub ValidatePrefix(ByRef CancelFlag As Boolean)

        '*** check call is valid

        Dim PrefixText As String
        Dim SearchName As String
        Dim MinusFlag As Boolean
        Dim ListSize As Int32
        Dim FixCase As Boolean

        Try
            CancelFlag = False

            'see if prefix has expanded into something
            PrefixText = comboPrefix.Text.Trim
            Csds2X.AbbreviationDatabase.AbbreviationsExpandInsideString(PrefixText, 0, 1)

            'put expanded prefix into combobox
            comboPrefix.Text = PrefixText
            ' The special case is worked out again from the expanded text, before the flag is
            ' tested.
            DetermineIfSpecialCase()

            'check prefix
            If SpecialCaseFlag Then Exit Sub
            SearchName = ""
            ParseCallName(PrefixText, PrefixNHandl, PrefixHandl, ListSize, MinusFlag, SearchName, FixCase, 1)
            ' A failed parse keeps focus in the prefix box and tells the caller to cancel.
            If Not MinusFlag Then
                SetFocusTo(comboPrefix)
                CancelFlag = True
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub ValidateSuffix(ByRef CancelFlag As Boolean)

        '*** check call is valid

        Dim SuffixText As String
        Dim SearchName As String
        Dim PlusFlag As Boolean
        Dim ListSize As Int32
        Dim FixCase As Boolean

        Try
            CancelFlag = False
            ' This uses SpecialCaseFlag as the last DetermineIfSpecialCase call left it. Unlike
            ' ValidatePrefix, it is not worked out again after expansion.
            If SpecialCaseFlag Then Exit Sub

            'see if suffix has expanded into something
            SuffixText = comboSuffix.Text.Trim
            Csds2X.AbbreviationDatabase.AbbreviationsExpandInsideString(SuffixText, 0, 1)

            'put expanded suffix into combobox
            comboSuffix.Text = SuffixText

            'check suffix
            SearchName = ""
            ParseCallName(SuffixText, SuffixNHandl, SuffixHandl, ListSize, PlusFlag, SearchName, FixCase, 1)
            If Not PlusFlag Then
                SetFocusTo(comboSuffix)
                CancelFlag = True
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub ShowPanelBottom(ByVal BoolVal As Boolean)

        'show/not show the panel that has all the dancers in it
        panelBottom.Visible = BoolVal

    End Sub

    Private Sub EnablePanelUpperRight(ByVal BoolVal As Boolean)

        Try
            lblPrefixHeader.Enabled = BoolVal
            comboPrefix.Enabled = BoolVal
            lblSuffixHeader.Enabled = BoolVal
            comboSuffix.Enabled = BoolVal
            ' The clear buttons follow only whether there is text, not BoolVal.
            cmdClearPrefix.Enabled = comboPrefix.Text.Trim.Length > 0
            cmdClearSuffix.Enabled = comboSuffix.Text.Trim.Length > 0

            ' The list buttons need the panel enabled and the named list to exist.
            Dim Temp As Boolean = BoolVal And Csds2X.ListDatabase.ListExists(ListName)
            cmdEditList.Enabled = Temp
            cmdResetList.Enabled = Temp
            cmdUseRangeEdit.Enabled = Temp

            lblLevelRangeHeader.Enabled = BoolVal
            comboMinLevel.Enabled = BoolVal
            lblTo.Enabled = BoolVal
            comboMaxLevel.Enabled = BoolVal
            cmdStartSearch.Enabled = BoolVal
            Temp = BoolVal And CBool(comboPrefix.Text.Trim.Length > 0 Or comboSuffix.Text.Trim.Length > 0)
            cmdClearAndStart2.Enabled = Temp

            ' The heads filter depends only on whether the start position is a static set, not on
            ' BoolVal.
            cmdFilterHeads.Enabled = IsStaticSetFlag

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub PleaseUnloadMe()

        '*** this sub is called (1) via a callback from SearchSuspendAskUser
        '           when the user wants out, or
        '       (2) Via the close button

        UnloadRequestedFlag = True

        'If an outside call has aborted us, then reenter the main loop and let it clean up
        'This is necessary because we may be running inside a nested loop that is not going to
        '  exit any time soon
        If KeepSearchingFlag Then
            KeepSearchingFlag = False
        Else
            Me.Close()
        End If

    End Sub

    Private Sub UpdatePositionPictureAfter()

        '*** procedure to update position of 'after state' picture

        Dim x5 As Int32
        Dim Xoff, Yoff As Int32

        Try

            ' The inset is the scroll bar width plus 4, so the picture clears the grid's scroll
            ' bars. For example, a 17 pixel scroll bar puts the picture 21 pixels inside the
            ' grid's right and bottom edges.
            x5 = SystemMetricsX.SystemMetric(SystemMetricsX.SM.XVSCROLL) + 4
            PictureAfter.Visible = ShowAfterFlag And AfterPictIsValidFlag
            lblAfter.Visible = ShowAfterFlag And AfterPictIsValidFlag
            cmdAfterClose.Visible = ShowAfterFlag And AfterPictIsValidFlag
            ' The open button shows whenever the after view is turned off, whether or not a valid
            ' picture exists.
            cmdAfterOpen.Visible = Not ShowAfterFlag

            If ShowAfterFlag Then
                If AfterPictIsValidFlag Then
                    With PictureAfter
                        Xoff = GridLeft + GridWidth - x5 - .Width
                        Yoff = GridTop + GridHeight - x5 - .Height
                    End With
                    CenterRout.PictureBoxMove(PictureAfter, Xoff, Yoff)
                    PictureAfter.BringToFront()
                    CenterRout.LabelMove(lblAfter, Xoff + 4, Yoff + 4, -1)
                    lblAfter.BringToFront()
                    Xoff = PictureAfter.Left + PictureAfter.Width - cmdAfterClose.Width - 4
                    Yoff = PictureAfter.Top + 4
                    CenterRout.ButtonMove(cmdAfterClose, Xoff, Yoff, -1)
                    cmdAfterClose.BringToFront()
                End If
            Else
                With cmdAfterOpen
                    Xoff = GridLeft + GridWidth - .Width - 28
                    Yoff = GridTop + GridHeight - .Height - 28
                End With
                CenterRout.ButtonMove(cmdAfterOpen, Xoff, Yoff, -1)
                cmdAfterOpen.BringToFront()
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub MeRemove()

        'if unload requested flag is set, yank the selected row
        'also, if nothing is selected, don't do anything

        Dim RowIndex, ThisRowUniqueId As Int32

        Try

            If UnloadRequestedFlag Then Exit Sub
            If XtraGridNothingIsSelected(GridControl1) Then Exit Sub

            ' The id of the row to select next must be read before the row is removed. The top row
            ' index is saved and restored so the grid does not scroll.
            ThisRowUniqueId = XtraGridUniqueIdAfterDelete(GridControl1)
            RowIndex = XtraGridTopRowIndexGet(GridControl1)
            XtraGridDataTableRemoveOnlySelectedRow(GridControl1, GridDataTable)
            XtraGridTopRowIndexPut(GridControl1, RowIndex)
            XtraGridSelectByUniqueId(GridControl1, ThisRowUniqueId, 0)
            ' The match count is lowered by one for the removed row so the "found" label stays
            ' correct.
            FoundCount4 = FoundCount4 - 1
            UpdateNMatch()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub SetFocusToStart()
        SetFocusTo(cmdStartSearch)
    End Sub

    Private Sub UpdateClearEnabled()

        Dim PrefixEnabled, SuffixEnabled As Boolean

        Try
            PrefixEnabled = comboPrefix.Text.Trim.Length > 0
            SuffixEnabled = comboSuffix.Text.Trim.Length > 0
            cmdClearPrefix.Enabled = PrefixEnabled
            cmdClearSuffix.Enabled = SuffixEnabled
            ' Clear-and-start also needs the group box enabled, the same rule
            ' EnablePanelUpperRight applies.
            cmdClearAndStart2.Enabled = GroupBoxUpperRight.Enabled And (PrefixEnabled Or SuffixEnabled)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub UpdateUseList()

        Dim NewCaption As String

        Try
            NewCaption = OrigUseListCaption & "  --  <none>"
            If ListName.Length > 0 Then
                If Csds2X.ListDatabase.ListExists(ListName) Then
                    With LDFROUTX.LdfGetDataRecord(ListName)
                        NewCaption = OrigUseListCaption & "  --  " & ListName & "  (" & CStr(.MinUseCount) & " to " & CStr(.MaxUseCount) & ")"
                    End With
                End If
            End If
            chkUseList.Text = NewCaption
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub UpdateNMatch()
        Try
            With lblNMatch
                .Text = Plural(FoundCount4, "call", 513) & "found"
                .Refresh()
            End With
            ResizeCount()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub FilterHasChanged()
        ' During a search, RestartFlag asks the loop to start over with the new filter after it
        ' stops. When idle, focus moves to the Start button so the search can be run again.
        If KeepSearchingFlag Then
            RestartFlag = True
            KeepSearchingFlag = False
        Else
            SetFocusToStart()
        End If
    End Sub

End Class
