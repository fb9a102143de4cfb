Imports System.Threading
Imports csds2.Csds2X
Imports csds2.MenuRout

Partial Friend Class frmDanceEdit
    Inherits System.Windows.Forms.Form

    Private Sub Me_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) _
                 Handles Me.KeyDown

        Select Case SSTab1.SelectedIndex

            Case 0
                Select Case eventArgs.KeyCode
                    Case Keys.F1 To Keys.F10
                        eventArgs.Handled = True
                        ' F1 through F10 are consecutive key codes, so F1 gives frame 0 and F10
                        ' gives frame 9. Frames 10 to 19 have no function key.
                        Dim iFrame As Int32 = eventArgs.KeyCode - Keys.F1
                        ' Focus only moves when the key picks a different frame than the active
                        ' one.
                        If iFrame <> ActiveFrameIndex Then
                            ActiveFrameIndex = iFrame
                            SetFocusTo(txtFrameTitle(iFrame))
                        End If
                End Select

            Case 9
                Select Case eventArgs.KeyCode
                    Case Keys.F1 To Keys.F12
                        eventArgs.Handled = True
                        ' F1 through F12 toggle chkProblem(0) through chkProblem(11).
                        CheckBoxRoutX.CheckBoxToggleValue(chkProblem(eventArgs.KeyCode - Keys.F1))
                End Select

            Case 7
                Select Case eventArgs.KeyCode
                    Case Keys.Delete
                        If Me.ActiveControl Is GridCallFilter Then
                            ' Delete is left alone while the grid's find panel has focus, so it
                            ' still edits the search text there.
                            If Not XtraGridFindPanelHasFocus(Me, GridCallFilter) Then
                                eventArgs.Handled = True
                                CallFilterDoIt("R")
                            End If
                        End If
                End Select

            Case 4
                Select Case eventArgs.KeyCode
                    Case Keys.Delete
                        If Me.ActiveControl Is GridDocuments Then
                            If Not XtraGridFindPanelHasFocus(Me, GridDocuments) Then
                                eventArgs.Handled = True
                                DocumentRemove()
                            End If
                        End If
                End Select
        End Select
    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
                Handles MyBase.Load

        Try
            Dim i As Int32
            Dim tempnames() As String
            UnloadIpFlag = False
            ThisFormFtt = True

            ' The history must exist before TemplateHistoryMenuPopulate runs further down. It
            ' keeps at most 12 names, read from the registry key given here.
            TemplateHistory = New clsHistory
            With TemplateHistory
                .MaxHistory = 12
                .RegistryKey = "DanceEditTemplateHistory"
                .RegistryRead("")
            End With

            ' Control arrays must be built before any indexed control such as txtFrameTitle(i) is
            ' touched below.
            InitializeControlArrays()

            BlueOrBlackInitAll(Me, EnumBOBFormFlag.CSDS1)

            FormSetIcon(Me, 0)

            ButtonSetPicture(cmdSkipDateFilter, 59, 0)
            ButtonSetPicture(cmdListAdd, 67, 0)
            ButtonSetPicture(cmdDateSetAll, 73, 0)
            ButtonSetPicture(cmdDateClearAll, 75, 0)
            ButtonSetPicture(cmdDateEdit, 8, 0)
            ButtonSetPicture(cmdDateReset, 34, 0)
            ButtonSetPicture(cmdDateInvert, 76, 0)
            ButtonSetPicture(cmdDateImport, 143, 0)
            ButtonSetPicture(cmdProblemSet, 73, 0)
            ButtonSetPicture(cmdProblemClear, 75, 0)

            With SSTab1
                .ImageList = MainX.MasterImageList
                .TabPages(4).ImageIndex = 60
                .TabPages(5).ImageIndex = 64
                .TabPages(6).ImageIndex = 62
                .TabPages(8).ImageIndex = 58
                .TabPages(9).ImageIndex = 72
                .TabPages(TAB_OTHER_FIELDS).ImageIndex = 46
            End With

            ButtonSetPicture(cmdClose, 117, 0)
            ButtonSetPicture(cmdSightCallHelp, 232, 0)
            ButtonSetPicture(cmdCallFilterStart, 97, 0)
            ButtonSetPicture(cmdRemoveFromDance, 98, 0)
            ButtonSetPicture(cmdDateFilterNYears, 8, 0)
            ButtonSetPicture(cmdOtherExpensesEdit, 222, 0)
            ButtonSetPicture(cmdNotesEdit, 152, 0)

            With InProgressControl1
                .ViaFormLoad()
                .BorderVisible = False
                .IpMsgUseReverseVideo = True
                .IpMsgFontSize = 12
                .IpMsgFontBold = True
            End With

            PanelNotUsed.BackColor = Me.BackColor
            SSTabUsed.BackColor = Me.BackColor
            SSTabHeld.BackColor = Me.BackColor
            panelSightCall.BackColor = Me.BackColor
            panelDocuments.BackColor = Me.BackColor
            panelTimer.BackColor = Me.BackColor
            panelDisplay.BackColor = Me.BackColor
            panelCallFilter.BackColor = Me.BackColor
            panelDateFilter.BackColor = Me.BackColor
            panelSeqFilter.BackColor = Me.BackColor
            panelOtherFields.BackColor = Me.BackColor
            With lblScrollTopLeft
                .BackColor = Color.Transparent
                .Text = ""
            End With

            ComboBoxAutoIncrementEnable(comboLocation)
            ComboBoxAutoIncrementEnable(comboGroup)
            ComboBoxAutoIncrementEnable(comboQuickList)
            ComboBoxAutoIncrementEnable(ComboSightList)
            ComboBoxAutoIncrementEnable(comboGetoutMinLevel)
            ComboBoxAutoIncrementEnable(comboGetoutMaxLevel)

            SelectAllOnEnterTextBox(txtDanceDescription)
            SelectAllOnEnterTextBox(txtIncome)
            SelectAllOnEnterTextBox(txtMileage)
            SelectAllOnEnterTextBox(txtLodgingCost)
            SelectAllOnEnterTextBox(txtNumberOfSquares)
            SelectAllOnEnterTextBox(txtPlaneFare)
            SelectAllOnEnterTextBox(txtPerDiemDays)
            SelectAllOnEnterTextBox(txtPerDiemLocation)

            tempnames = FileList(DanceFolder, "*.template", 0)
            mnuConvertTemplateFiles.Visible = (UBound(tempnames) > 0)

            ToolbarCallFilter.Visible = False
            GridCallFilter.Visible = False
            cmdRemoveFromDance.Visible = False
            cmdKeepInDance.Visible = False

            CallFilterGridInit()
            DocumentsGridInit()
            DateFilterGridInit()

            ToolbarInitialize()

            FieldImageInit(Me.imageHeaderFile, TAB_OTHER_FIELDS, Me.lblHeaderFile)
            FieldImageInit(Me.imageHeaderDate, 6, Me.lblHeaderDate)
            FieldImageInit(Me.imageHeaderDescription, 5, Me.lblHeaderDescription)
            FieldImageInit(Me.imageHeaderLocation, 0, Me.lblHeaderLocation)
            FieldImageInit(Me.imageHeaderClub, 7, Me.lblHeaderClub)
            FieldImageInit(Me.imageHeaderQuicklist, 8, Me.lblHeaderQuicklist)

            FieldImageInit(Me.imageHeaderNormal, 23, Me.optScreenFormatNormal)
            FieldImageInit(Me.imageHeaderSplit, 24, Me.optScreenFormatSplit)
            FieldImageInit(Me.imageHeaderFull, 25, Me.optScreenFormatFull)

            With PanelEndingTop
                .Visible = False
                .BackColor = Color.Transparent
            End With

            With PanelEndingBottom
                .Visible = False
                .BackColor = Color.Transparent
            End With

            'default text used in case low level error gives debug control

            Me.Text = "Edit dance"
            txtDanceDescription.Text = ""

            ' Document slots are 1-based, 1 to 12, which matches the 12-document limit in
            ' lblDocumentHelp. Index 0 is not cleared here.
            For i = 1 To 12
                DocTitle(i) = ""
                DocPathname(i) = ""
            Next i

            With UpDownDateNew
                ' Minimum and Maximum are Decimal, so the date bounds are given as OLE Automation
                ' day numbers.
                .Minimum = System.Convert.ToDecimal(DateSerial(1950, 1, 1).ToOADate)
                .Maximum = System.Convert.ToDecimal(DateSerial(2050, 1, 1).ToOADate)
            End With
            With UpDownMinutesBreak
                .Minimum = 0
                .Maximum = 99
            End With
            With UpDownSecondsBreak
                .Minimum = 0
                .Maximum = 59
            End With
            For i = 0 To 19
                lblFrameTitle(i).Visible = True
                txtFrameTitle(i).Visible = True
                ToolbarFrame(i).Visible = True
                cmdSeqFilter(i).Visible = True
                lblSeqFilter(i).Visible = True
                lblSequenceList(i).Visible = True
                txtSequenceList(i).Visible = True
            Next i
            MeUpdateNYears()
            cmdClose.Visible = False

            ' Problem flag values are numbered from 1 but SetFlagData slots from 0, hence the i -
            ' 1.
            For i = 1 To SeqProblemNFlag()
                SetFlagData((i - 1), SeqProblemFlagValue(i))
            Next i

            lblDocumentHelp.Text = " A dance may include up to " & 12 & " documents.       " _
                            & "TXT, RTF, and HTML files load faster than DOC files. "
            LevelsFillComboBox(comboLevel, -1, 53)
            ListDatabase.ListPopulateComboBox(ComboSightList, 16)
            LevelsFillComboBox(comboGetoutMaxLevel, -1, 5)
            LevelsFillComboBox(comboGetoutMinLevel, -1, 5)
            SightGetoutFillCombo(comboSightGetout)

            ' Setting this flag enables MeResize. Everything after this point may cause a real
            ' layout pass.
            DanceEditLoadedFlag = True

            TemplateHistoryMenuPopulate()

            LocationGroupListInit(GroupList, LocationList)

            LocationList.ComboBoxRefresh(comboLocation, True)
            GroupList.ComboBoxRefresh(comboGroup, True)

            HideMost()

            PanelEndingTop.Visible = False
            PanelEndingBottom.Visible = False

            Modality = New clsModality
            With Modality
                ' frmMusicPlayer is put on the ignore list before SetModal, so the modal handling
                ' leaves that form out.
                .AddToIgnoreList("frmMusicPlayer")
                .SetModal(Me)
            End With

            LoadedFlag = True
            FormPropertiesRestoreNew(Me, Me.Name, 0)
        Catch ex As Exception
            ' Any exception ends the load at the failing step, so later steps such as setting
            ' LoadedFlag do not run.
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub Me_FormClosing _
        (ByVal eventSender As System.Object, _
         ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) _
          Handles Me.FormClosing

        Static at As Boolean = False        'already trying to close?

        ' The static flag blocks re-entry while a close is already being handled; it is cleared
        ' again at the end, so a cancelled close can be retried later.
        If (at = True) Then Exit Sub 'dance edit thinks it needs to save at same time as user asked to close
        at = True

        Dim cancelflag As Boolean = False

        Try

            ' While a call-filter scan is running, every close is cancelled, whatever the close
            ' reason.
            If CallFilterScanIpCount > 0 Then
                cancelflag = True
                Exit Try
            End If

            ' Only a close by the user runs UpdateAndExit. Any other close reason goes through
            ' without it, and is cancelled only while a save is in progress.
            If eventArgs.CloseReason = CloseReason.UserClosing Then
                If SaveEditsIpFlag Then
                    ' The user cannot close while a save is running: the in-progress control asks
                    ' its question and this close is cancelled.
                    InProgressControl1.FireQuestion()
                    cancelflag = True
                Else
                    ' UpdateAndExit may set cancelflag, which keeps the form open.
                    UpdateAndExit(cancelflag, 0)
                End If
            ElseIf SaveEditsIpFlag Then
                cancelflag = True
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        If cancelflag Then
            eventArgs.Cancel = True
        End If

        at = False

    End Sub

    Private Sub Me_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
        Handles Me.Resize

        MeResize()
    End Sub
    Private Sub MeResize()

        Try

            Dim J As Int32
            Dim start, i, tabareatop, tabareaheight, tabareawidth As Int32
            Dim t1, t3, t4, r1, r3, r4, x3, x4 As Int32
            Dim width1, width2, width3, width4, heightlabel, heightlist, smidge As Int32

            Dim screenwidth, screenheight As Int32


            ' Resize events raised before loading has finished are ignored. The flag is set late
            ' in Me_Load, so the earlier load steps never trigger a layout.
            If DanceEditLoadedFlag = False Then
                Exit Sub
            End If

            GetScaleWidthHeight(Me, screenwidth, 620, screenheight, 400)

            'InProgress control
            InProgressControl1.Center(screenwidth, screenheight)

            'bottom center
            t3 = (screenwidth - PanelEndingTop.Width) \ 2
            r3 = InProgressControl1.Top - 16 - PanelEndingTop.Height
            PanelMove(PanelEndingTop, t3, r3, -1)

            t3 = (screenwidth - PanelEndingBottom.Width) \ 2
            r3 = InProgressControl1.Top + InProgressControl1.Height + 32
            PanelMove(PanelEndingBottom, t3, r3, -1)

            '------------------------------------------------------------

            'upper right toolbar
            r4 = screenwidth - PanelUpperRight.Width - 16
            t4 = comboLocation.Top
            PanelMove(PanelUpperRight, r4, t4, -1)

            r4 = screenwidth - ToolbarDate.Width - 16
            t4 = PanelUpperRight.Top - ToolbarDate.Height - 2
            ToolbarMove(ToolbarDate, r4, t4, -1)

            'combo boxes/text boxes across top
            r4 = PanelUpperRight.Left - txtDanceDescription.Left - 16
            ' The description box is capped at twice the width of the location combo.
            If r4 > 2 * comboLocation.Width Then r4 = 2 * comboLocation.Width
            txtDanceDescription.Width = r4

            'tabbed dialog box
            t4 = 8
            r4 = comboQuickList.Top + comboQuickList.Height + 16
            x3 = screenheight - r4 - 16 - cmdClose.Height
            x4 = screenwidth - t4 - 8
            SSTab1.SetBounds(t4, r4, x4, x3)

            ' All tab panels get the same bounds, set just below the tab headers.
            tabareatop = SSTab1.ItemSize.Height - 8
            tabareaheight = x3 - tabareatop - 16 - 24
            tabareawidth = x4 - 8 - 16

            With PanelNotUsed
                .SetBounds(8, tabareatop, tabareawidth, tabareaheight)
                ' Scrolling to the top-left label puts the frame list back at its start after
                ' every resize.
                .ScrollControlIntoView(lblScrollTopLeft)
                .Refresh()
            End With

            For J = 0 To 19
                txtSequenceList(J).Width = PanelNotUsed.Width - txtSequenceList(J).Left - 24
            Next J
            cmdScrollBottom.Width = 0
            ButtonMove(cmdScrollBottom, 0, r3 - TAB_OTHER_FIELDS, -1)

            'decision tab
            T1 = 8
            R1 = MainMenu1.Top + MainMenu1.Height
            ToolbarMove(ToolbarTop, T1, R1, -1)

            T1 = comboLocation.Left + comboLocation.Width + 8
            R1 = comboLocation.Top
            ToolbarMove(ToolbarLocation, T1, R1, -1)

            T1 = comboQuickList.Left + comboQuickList.Width + 8
            R1 = comboQuickList.Top
            ToolbarMove(ToolbarQuick, T1, R1, -1)

            T1 = comboGroup.Left + comboGroup.Width + 8
            R1 = comboGroup.Top
            ToolbarMove(ToolbarGroup, T1, R1, -1)

            'used/held sequence lists
            T1 = 8
            R1 = tabareatop
            LabelMove(lblUsedList, T1, tabareatop, -1)

            T1 = lblUsedList.Left + lblUsedList.Width + 8
            R1 = lblUsedList.Top - 4
            ToolbarMove(ToolbarUsed, T1, R1, -1)

            t1 = (lblUsedList.Left + lblUsedList.Width) + 8
            r1 = (ToolbarUsed.Top + ToolbarUsed.Height) + 4
            x4 = tabareaheight - r1 - 8
            x3 = (tabareawidth) - t1 - 8
            With txtUsedList
                .SetBounds(t1, r1, x3, x4)
            End With

            t1 = ToolbarUsed.Left + ToolbarUsed.Width + 16
            r1 = ToolbarUsed.Top + (ToolbarUsed.Height - cmdUsedSequencesExportToDate.Height) \ 2
            ButtonMove(cmdUsedSequencesExportToDate, t1, r1, -1)

            t1 = 8
            r1 = tabareatop
            LabelMove(lblHeldList, t1, tabareatop, -1)

            t1 = (lblHeldList.Left + lblHeldList.Width) + 8
            r1 = (lblHeldList.Top) - 4
            ToolbarMove(ToolbarHeld, t1, r1, -1)

            t1 = (lblHeldList.Left + lblHeldList.Width) + 8
            r1 = ToolbarHeld.Top + ToolbarHeld.Height + 4
            x4 = tabareaheight - r1 - 8
            x3 = (tabareawidth) - t1 - 8
            With txtHeldList
                .SetBounds(t1, r1, x3, x4)
            End With

            'display
            panelDisplay.SetBounds(8, tabareatop, tabareawidth, tabareaheight)

            'documents
            panelDocuments.SetBounds(8, tabareatop, tabareawidth, tabareaheight)

            With GridDocuments
                .Width = (panelDocuments.Width - .Left * 2)
                Dim docheight As Int32 = (panelDocuments.Height - .Top - .Left)
                ' The documents grid is never made shorter than 100, even on a small window.
                If docheight < 2 * 50 Then
                    docheight = 2 * 50
                End If
                .Height = docheight
            End With

            'sight calling
            panelSightCall.SetBounds(8, tabareatop, tabareawidth, tabareaheight)

            'timer
            panelTimer.SetBounds(8, tabareatop, tabareawidth, tabareaheight)

            'date filter
            panelDateFilter.SetBounds(8, tabareatop, tabareawidth, tabareaheight)
            With GridDateFilter
                .Left = 8
                ' The date grid leaves room below it for the help label, which is then centred
                ' under the grid.
                .Height = (panelDateFilter.Height - .Top - 16 - lblDateHelp.Height - 4)
            End With

            LabelMove(lblDateHelp, GridDateFilter.Left + (GridDateFilter.Width - lblDateHelp.Width) \ 2, GridDateFilter.Top + GridDateFilter.Height + 4, -1)

            t1 = (lblDatesExcludeHeader.Left + lblDatesExcludeHeader.Width) + 8
            r1 = 4
            ToolbarMove(ToolbarDateFilter, t1, r1, -1)

            'sequence filter
            panelSeqFilter.SetBounds(8, tabareatop, tabareawidth, tabareaheight)

            'call filter
            panelCallFilter.SetBounds(8, tabareatop, tabareawidth, tabareaheight)
            t1 = 8
            r1 = 8
            ButtonMove(cmdCallFilterStart, t1, r1, -1)

            t1 = (cmdCallFilterStart.Left + cmdCallFilterStart.Width) + 16
            r1 = cmdCallFilterStart.Top
            ToolbarMove(ToolbarCallFilter, t1, r1, -1)

            t1 = (ToolbarCallFilter.Left + ToolbarCallFilter.Width) + 16
            r1 = 8
            ButtonMove(cmdCallFilterByList, t1, r1, -1)

            t1 = (cmdCallFilterByList.Left + cmdCallFilterByList.Width) + 8
            r1 = 8
            ButtonMove(cmdViewSeqsWithSelectedCalls, t1, r1, -1)

            t1 = (tabareawidth) - cmdRemoveFromDance.Width - 8
            r1 = 8
            ButtonMove(cmdRemoveFromDance, t1, r1, -1)

            ' The keep button is placed directly to the left of the remove button, and both hug
            ' the right edge.
            t1 = t1 - 8 - cmdKeepInDance.Width
            ButtonMove(cmdKeepInDance, t1, r1, -1)

            r1 = ToolbarCallFilter.Top + ToolbarCallFilter.Height + 4
            x3 = tabareaheight - r1 - 8
            x4 = (tabareawidth) - 2 * 8
            GridCallFilter.SetBounds(8, r1, x4, x3)

            'other fields
            panelOtherFields.SetBounds(8, tabareatop, tabareawidth, tabareaheight)

            x4 = tabareawidth - 16 - txtOtherExpenses.Left
            txtOtherExpenses.Width = x4
            txtSharedProgramWith.Width = x4
            txtNotes.Width = x4

            '------------------------------------------------------------

            t1 = Me.ClientRectangle.Width - 8 - cmdClose.Width
            r1 = screenheight - 8 - cmdClose.Height
            ButtonMove(cmdClose, t1, r1, -1)

            ' Row sizes are measured on frame 0 and used for all twenty frames, so every frame row
            ' is assumed to match frame 0.
            With txtFrameTitle(0)

                'label/text/list boxes for dance frames
                width2 = (.Left + .Width) + 8
                width1 = ToolbarFrame(0).Width
                width3 = width2 + width1 + 16
                width4 = width3 + cmdSeqFilter(0).Width + 6
                ' Integer division centres the filter button on the toolbar. For example, a
                ' toolbar 28 high and a label 13 high give (15 \ 2) - 5 = 2.
                smidge = (ToolbarFrame(0).Height - lblSeqFilter(0).Height) \ 2 - 5
                heightlabel = .Height
                heightlist = txtSequenceList(0).Height + 8

            End With

            ' Frames are stacked from a top of 8, each taking heightlabel + heightlist. With a
            ' title 20 high and a list 60 high, each frame takes 20 + 68 = 88, so frame 19's title
            ' sits at 8 + 19 * 88 = 1680.
            start = 8
            For I = 0 To 19

                lblFrameTitle(I).Top = start + 2
                txtFrameTitle(I).Top = start
                ToolbarMove(ToolbarFrame(I), width2, start - 6, -1)
                ButtonMove(cmdSeqFilter(I), width3, start + smidge - 6, -1)
                LabelMove(lblSeqFilter(I), width4, start, -1)
                start = start + heightlabel

                lblSequenceList(I).Top = start + 2
                txtSequenceList(I).Top = start
                start = start + heightlist

            Next I

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub Me_FormClosed _
        (ByVal eventSender As System.Object, _
         ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) _
          Handles Me.FormClosed

        Try

            ' UnloadIpFlag is set first, before any teardown below runs.
            UnloadIpFlag = True

            ' Modality is cleared before focus goes back to the calling form.
            If Not Modality Is Nothing Then
                Modality.ClearModal()
                Modality = Nothing
            End If

            DanceEditLoadedFlag = False

            LocationGroupListTerm(GroupList, LocationList)

            TemplateHistory = Nothing

            ' Grid layouts and form placement are written back on every close, whatever the close
            ' reason.
            XtraGridRegistryWriteSettings(GridCallFilter, GRID_CALL_SAVE)
            XtraGridRegistryWriteSettings(GridDateFilter, GRID_DATE_SAVE)
            FormPropertiesSaveNew(Me, Me.Name)

            ' A failure to bring back or focus the calling form is ignored, so the follow-up
            ' routing below still runs.
            Try
                DanceEditCallingForm.BringToFront()
                SetFocusTo(DanceEditCallingForm)
                ApplicationSetFocus("")
            Catch ex As Exception

            End Try

            Select Case DanceEditCalledFrom

                Case EnumDanceEditCalledFrom.DANCE_VIEW_NEW
                    FormDanceView.AfterDanceNew()

                Case EnumDanceEditCalledFrom.DANCE_VIEW_EDIT
                    FormDanceView.AfterDanceEdit()

                Case Else
                    ' DefaultDanceName must be set before DanceCallFromScreen runs.
                    If DanceEditIans = MyMsgboxResponseEnum.CFS Then
                        DefaultDanceName = DanceEditDanceName
                        DanceCallFromScreen(1)
                    ElseIf DanceEditIans = MyMsgboxResponseEnum.NEW_DANCE Then
                        DanceNew()
                    End If

            End Select

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try


    End Sub

    'DATE events ////////////////////////////////////////////////////////////////////////////
    'pass through to clicking where arrow points
    Private Sub lblDate_Click _
         (ByVal eventSender As System.Object, _
          ByVal eventArgs As System.EventArgs) _
           Handles lblDate.Click

        ' Clicking the date or day-of-week label opens the same date editor.
        MeDateEdit()

    End Sub
    Private Sub lblDayOfWeek_Click _
        (ByVal eventSender As System.Object, _
         ByVal eventArgs As System.EventArgs) _
          Handles lblDayOfWeek.Click

        MeDateEdit()

    End Sub

    'SEQUENCES FILTER events////////////////////////////////////////////////////////////////////////////
    Private Sub lblSeqFilterDoubleClick _
        (ByVal eventSender As System.Object, _
         ByVal eventArgs As System.EventArgs)

        MeSeqFilter(ControlArrayIndex(eventSender, PREFIX_LBL_SEQ_FILTER))

    End Sub

    Private Sub mnuClose_Click _
        (ByVal eventSender As System.Object, _
         ByVal eventArgs As System.EventArgs) _
          Handles mnuClose.Click

        Me.Close()

    End Sub

    Private Sub mnuFileOpen_Click _
        (ByVal eventSender As System.Object, _
         ByVal eventArgs As System.EventArgs) _
          Handles mnuFileOpen.Click

        MeOpen()

    End Sub

    Private Sub MeHelp()

        HelpDatabase.ShowUniqueId(475, 0)

    End Sub

    Private Sub mnuSave_Click _
        (ByVal eventSender As System.Object, _
         ByVal eventArgs As System.EventArgs) _
          Handles mnuSave.Click

        MeSave()

    End Sub

    Private Sub MeSave()

        ' SaveEdits is forced here, and ShowMost runs whether or not the save was cancelled.
        Dim SavedFlag As Boolean
        SaveEdits(SavedFlag, True, MyMsgboxResponseEnum.FORCESAVE, False, False, False)
        ShowMost()

    End Sub

    Private Sub mnuShowAllSeqDatabases_Click _
        (ByVal eventSender As System.Object, _
         ByVal eventArgs As System.EventArgs) _
          Handles mnuShowAllSeqDatabases.Click

        SeqDatabaseGrid()

    End Sub

    'sort and shuffle all
    Private Sub MeShuffleAll()

        Dim i As Int32

        ' Each of the twenty frames is shuffled on its own; sequences never move between frames.
        For i = 0 To 19
            MeFrameSortOrShuffle(i, EnumFrameSortBy.Shuffle)
        Next i

    End Sub
    Private Sub mnuShuffleAll_Click _
        (ByVal eventSender As System.Object, _
         ByVal eventArgs As System.EventArgs) _
          Handles mnuShuffleAll.Click

        MeShuffleAll()

    End Sub

    Private Sub MeSortAll()

        Dim i As Int32

        ' Each frame is sorted on its own by ascending sequence id.
        For i = 0 To 19
            MeFrameSortOrShuffle(i, EnumFrameSortBy.SequenceIdAscending)
        Next i

    End Sub
    Private Sub mnuSortAll_Click _
        (ByVal eventSender As System.Object, _
         ByVal eventArgs As System.EventArgs) _
          Handles mnuSortAll.Click

        MeSortAll()

    End Sub

    Private Sub mnuTemplateExport_Click _
        (ByVal eventSender As System.Object, _
         ByVal eventArgs As System.EventArgs) _
          Handles mnuTemplateExport.Click

        MeTemplateExport()

    End Sub
    Private Sub MeTemplateExport()

        Try
            Dim j, id As Int32
            Dim ans As MsgBoxResult
            Dim template_title, prompt_title As String
            Dim editok As Boolean
            Dim x As DanceTemplateRecord

            ' The prompt is prefilled with the last template name saved to the registry.
            template_title = RegistryReadString(REG_LAST_TEMPLATE, "")
            EditText("Save Template", "Enter template name:", template_title, _
                     -1, editok, EnumEditTextIconIndex.TEMPLATE, "", 4110)
            If editok Then
                id = DanceManager.TemplateNameToTemplateId(template_title)
                ' A positive id means a template of that name already exists. Otherwise id is
                ' passed on unchanged as TemplateId.
                If id > 0 Then
                    prompt_title = template_title & vbCrLf & vbCrLf & "Template already exists, overwrite it?"
                    ' Cancel is the default button, so pressing Enter does not overwrite the
                    ' template.
                    ans = MyMsgBox2(prompt_title, vbOKCancel + vbQuestion + vbDefaultButton2, "Confirm overwrite", MMB2.ME, 0, 0, 0, "", "", "")
                    If ans <> vbOK Then
                        Exit Sub
                    End If
                End If

                x = New DanceTemplateRecord
                With x
                    .Initialize()
                    .Title = template_title
                    .TemplateId = id
                    For j = 0 To 19
                        With .Frame(j)
                            .BgColor = FrameBackgroundColor(j)
                            ' Frame titles are trimmed, but sequence lists are stored exactly as
                            ' typed.
                            .Title = txtFrameTitle(j).Text.Trim
                            ' The filter mask comes from DanceInfoRec, not from any control on the
                            ' form.
                            .SeqFilterMask = DanceInfoRec.Frame(j).SeqFilterMask
                            .SeqList = txtSequenceList(j).Text
                        End With
                    Next j
                End With

                DanceManager.TemplatePutRec(x)
                ' The last-template name and the history are updated only after TemplatePutRec
                ' returns. If it throws, both stay as they were.
                RegistryWriteString(REG_LAST_TEMPLATE, template_title)

                TemplateHistory.Add(template_title, "", "")
                TemplateHistory.RegistryWrite()
                ' The menu is rebuilt from the history just written, so menu positions match
                ' TemplateHistory item indexes.
                TemplateHistoryMenuPopulate()

            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try


    End Sub

    Private Sub mnuTemplateHistoryClick _
        (ByVal sender As System.Object, _
         ByVal e As System.EventArgs)

        Try
            ' The menu index is used directly as the history index. This relies on the menu having
            ' been built from TemplateHistory in the same order.
            Dim i As Int32 = MenuArrayIndex(sender, PREFIX_MNU_TEMPLATE_HISTORY)
            Dim template_title As String = TemplateHistory.ItemText(i)
            MeTemplateImport2(template_title)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub mnuTemplateImport_Click _
        (ByVal eventSender As System.Object, _
         ByVal eventArgs As System.EventArgs) _
          Handles mnuTemplateImport.Click

        MeTemplateImport()

    End Sub

    Private Sub MeTemplateImport()

        Try
            Dim template_title As String = System.String.Empty
            Dim ok As Boolean
            ' TemplateSelect fills template_title. Nothing is imported unless ok comes back True.
            DanceManager.TemplateSelect("Select template to read", template_title, ok)
            If ok Then
                MeTemplateImport2(template_title)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try


    End Sub

End Class
