Option Strict Off
Option Explicit On

Imports Microsoft.Win32.Registry
Imports System.Drawing.Printing
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing.PrintDocument
Imports System.Runtime.InteropServices
Imports csds2.clsGlobalHotkey
Imports csds2.CSDheaders
Imports csds2.CSDmod


Partial Public Class frmDanceView
    Inherits System.Windows.Forms.Form


    Private Sub mnuSquareCueSheetDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSquareCueSheetDatabase.Click
        CueSheetDatabaseShow()
    End Sub
    Private Sub mnuDanceNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDanceNew.Click
        Dim OKFlag As Boolean
        Dim NewDanceName As String

        Try
            ' Saves the open dance before a new one is created and DvDanceName is replaced.
            DanceSaveData()

            NewDanceName = String.Empty

            DanceCreate(NewDanceName, True, OKFlag, 0)

            ' If creation is cancelled or fails, DvDanceName stays on the current dance.
            If OKFlag = False Then Exit Sub
            DvDanceName = NewDanceName

            ' The new dance goes straight into the editor. The view is not reinitialized here;
            ' AfterDanceNew does that.
            DanceEdit(DvDanceName, EnumDanceEditCalledFrom.DANCE_VIEW_NEW)

            DanceHistoryUpdateMenu()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the view for DvDanceName and redraws all frames after a new dance is made.
    ''' </summary>
    Public Sub AfterDanceNew()
        MeInitialize()
        UpdateAllFrames(False)
    End Sub
    Private Sub mnuDanceOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDanceOpen.Click
        MeDanceOpen()
    End Sub
    Private Sub MeDanceOpen()
        Dim OKFlag As Boolean
        Dim NewDanceName As String

        Try
            DanceSaveData()

            ' Open / Create dance

            NewDanceName = String.Empty

            ' An empty name on return means nothing was selected.
            DanceSelectX.DanceSelect(NewDanceName, DanceSelectX.DanceSelectTypeEnum.EMPTY_DANCE_BLOCKED)

            If NewDanceName.Length > 0 Then
                ' Picking the dance that is already open does not reinitialize the view.
                If NewDanceName <> DvDanceName Then
                    DvDanceName = NewDanceName
                    MeInitialize()
                End If

            Else
                ' With no selection, the current dance's info record is reread and the display
                ' refreshed from it. A failed read leaves the display unchanged.
                DanceInfoRecRead(DvDanceName, DvDanceInfoRec, OKFlag)
                If OKFlag = False Then Exit Sub

                UpdateFromInfoRec()
            End If


        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub mnuChangeFont_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuChangeFont.Click
        MeFontPrimary()
    End Sub
    Private Sub MeFontPrimary()
        Dim RegFlag As Boolean
        Try

            ' Settings are written and frames redrawn only when RegFlag comes back true.
            FontDialogBasic(LargeFontName, LargeFontSize, RegFlag, 0)
            If RegFlag Then
                RegistryX.RegistryWriteString(REG_LARGE_FONT_NAME, LargeFontName)
                RegistryX.RegistryWriteSingle(REG_LARGE_FONT_SIZE, LargeFontSize)
                ' The large font also drives the RTF documents, so they are updated before the
                ' frames redraw. The small font below skips this step.
                UpdateFontsForRtfDocs()
                UpdateAllFrames(False)
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub mnuChangeFormationSize_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuChangeFormationSize.Click
        Dim OKFlag As Boolean
        ' Redraws the active frame only when the edit reports OK.
        InsertedFormationSizeEdit(DvInsertFormationSize, OKFlag, SORT_BY_SEQ_ID_DESC, 140, "Inserted Formation Size")
        If OKFlag Then
            UpdateMainFrame(DvActiveFrameIndex)
        End If
    End Sub
    Private Sub mnuChangeSmallFont_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuChangeSmallFont.Click
        Dim RegFlag As Boolean

        Try
            FontDialogBasic(SmallFontName, SmallFontSize, RegFlag, 0)

            If RegFlag = True Then
                RegistryX.RegistryWriteString(REG_SMALL_FONT_NAME, SmallFontName)
                RegistryX.RegistryWriteSingle(REG_SMALL_FONT_SIZE, SmallFontSize)
                UpdateAllFrames(False)
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub mnuCueSheetDecrease_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCueSheetDecrease.Click
        MeCueSheetSizeChange(-10)
    End Sub
    Private Sub mnuCueSheetIncrease_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCueSheetIncrease.Click
        MeCueSheetSizeChange(SIGHT_MAX_NROW)
    End Sub
    ''' <summary>
    ''' The size change is given in percent: -10 shrinks the cue sheet by ten percent.
    ''' </summary>
    Private Sub MeCueSheetSizeChange(ByVal DeltaPercent As Short)

        Try
            ClassCss.SizeChange(DeltaPercent)

            ' The cue sheet is redrawn at its new size before the menu is updated to match.
            RefreshCueSheet()

            UpdateMenuCueSheet()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub
    Private Sub mnuDanceProperties_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDanceProperties.Click
        MeDanceProperties()
    End Sub
    Private Sub mnuEllavanChestDefinitions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEllavanChestDefinitions.Click
        EllavanChestDefNewWindow(-1, 0)
    End Sub
    Private Sub mnuDisplayColorsAndFonts_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDisplayColorsAndFonts.Click
        MeTextColors()
    End Sub
    Private Sub MeTextColors()
        SeqColorsAndFonts()
        UpdateAllFrames(False)
    End Sub
    Private Sub mnuDisplayDifficulty_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDisplayDifficulty.Click
        Try
            ' Each display toggle flips the setting, syncs the menu check mark, and then
            ' rereads and redraws through AfterRedChange.
            DanceViewDisplay.ShowDifficulty = Not DanceViewDisplay.ShowDifficulty
            mnuDisplayDifficulty.Checked = DanceViewDisplay.ShowDifficulty
            AfterRedChange()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub mnuDisplaySeqIdStr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDisplaySeqIdStr.Click
        Try
            DanceViewDisplay.ShowSeqIdStr = Not DanceViewDisplay.ShowSeqIdStr
            mnuDisplaySeqIdStr.Checked = DanceViewDisplay.ShowSeqIdStr
            AfterRedChange()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEdit.Click
        UpdateMenuEdit()

    End Sub
    Private Sub UpdateMenuEdit()
        Dim FrameEnableFlag As Boolean
        Dim SeqEnableFlag As Boolean
        Dim TwoInFrameEnableFlag As Boolean
        Dim DocForCsIndex As Integer
        Dim ForIndex As Integer
        Dim FrameInMainFrame As Integer
        Dim VisibleFlag As Boolean
        Dim Cnt As Integer

        Try

            UpdateFind()

            ' Level 2
            SeqEnableFlag = IsSequenceFrame(DvActiveFrameIndex)
            ' A sequence frame that holds no sequences disables every per-sequence command
            ' below, the same as a non-sequence frame.
            If SeqEnableFlag Then
                SeqEnableFlag = FrameInfoRec(DvActiveFrameIndex).NSeqInFrame > 0
            End If
            TwoInFrameEnableFlag = SeqEnableFlag

            ' The -1 case comes first so that FrameInfoRec is never indexed with -1. Used and
            ' Held frames never allow shuffle or sort, whatever their count.
            Select Case DvActiveFrameIndex
                Case -1, DV_USED_SEQUENCES_FRAME, DV_HELD_SEQUENCES_FRAME
                    TwoInFrameEnableFlag = False
                Case Else
                    ' For any other frame, the count alone decides, and this replaces the
                    ' value copied from SeqEnableFlag above. For example, 2 sequences enable
                    ' shuffle and sort, and 1 does not.
                    TwoInFrameEnableFlag = FrameInfoRec(DvActiveFrameIndex).NSeqInFrame >= 2

            End Select

            mnuMoveSeqToAnotherFrame.Enabled = SeqEnableFlag
            mnuProblemIt.Enabled = SeqEnableFlag
            mnuSwapHeadsSides.Enabled = SeqEnableFlag
            mnuMisc.Enabled = SeqEnableFlag
            mnuRemoveIt.Enabled = SeqEnableFlag
            mnuUseIt.Enabled = SeqEnableFlag
            mnuEditText.Enabled = SeqEnableFlag
            mnuEditGraphics.Enabled = SeqEnableFlag
            mnuShowProgression.Enabled = SeqEnableFlag
            mnuShowProgression2.Enabled = SeqEnableFlag
            mnuParseSequence.Enabled = SeqEnableFlag
            mnuHiddenParse.Enabled = SeqEnableFlag
            mnuProofread.Enabled = SeqEnableFlag
            mnuHiddenProofread.Enabled = SeqEnableFlag


            mnuShuffleSeqMainFrame.Enabled = TwoInFrameEnableFlag
            mnuSortSeqMainFrame.Enabled = TwoInFrameEnableFlag


            UpdateFind()

            ' Newer style
            Select Case DvActiveFrameIndex

                ' Only frames outside this list have an editable title. This includes the -1
                ' case, where no frame is active.
                Case -1, DV_USED_SEQUENCES_FRAME, DV_HELD_SEQUENCES_FRAME, DV_DOCUMENT_CUE_SHEET, DV_DOCUMENT_LYRICS, DV_SIGHT_CALL, DV_GETOUTS
                    FrameEnableFlag = False
                Case Else
                    FrameEnableFlag = True

            End Select
            mnuEditFrameTitle.Enabled = FrameEnableFlag
            mnuEditFrameBackground.Enabled = IsSequenceFrame(DvActiveFrameIndex)

            FrameEnableFlag = False
            For ForIndex = 0 To 19
                If FrameInfoRec(ForIndex).VisibleFlag = True Then
                    FrameEnableFlag = True
                End If
            Next ForIndex
            mnuShuffleSeq.Enabled = FrameEnableFlag

            ' Add document submenu
            FrameEnableFlag = False
            DocForCsIndex = 0
            ' Scans document indexes 1 to SORT_BY_SEQ_ID_DESC and stops at the first one whose
            ' frame is hidden. That index goes into AddDocumentIndex for the Add command. If
            ' every document frame is visible, Add is disabled and AddDocumentIndex keeps its
            ' previous value.
            Do While (DocForCsIndex < SORT_BY_SEQ_ID_DESC) AndAlso (FrameEnableFlag = False)
                DocForCsIndex = DocForCsIndex + 1
                If FrameInfoRec(FrameIndexFromDocIndex(DocForCsIndex)).VisibleFlag = False Then
                    FrameEnableFlag = True
                    AddDocumentIndex = DocForCsIndex
                End If
            Loop
            mnuDocumentAdd.Enabled = FrameEnableFlag

            ' Remove and edit doc
            CurrentDocumentIndex = DocIndexFromFrameIndex(DvActiveFrameIndex)
            FrameEnableFlag = (CurrentDocumentIndex > 0)
            mnuDocumentRemove.Enabled = FrameEnableFlag
            mnuDocumentChange.Enabled = FrameEnableFlag

            ' Edit doc source
            FrameEnableFlag = False
            ' The source can be edited only for cue sheet or lyrics document frames whose file
            ' is plain text or HTML. RTF and other types keep Edit disabled.
            If IsDocCsOrLyFrame(DvActiveFrameIndex) Then
                ' The case labels are upper case, so matching depends on the returned
                ' extension being in that form.
                Select Case FileRoutX.GetFileExtension(CurPathnameFromFrameIndex(DvActiveFrameIndex), True)
                    Case ".TXT", ".OUT", ".HTM", ".HTML"
                        FrameEnableFlag = True
                End Select
            End If
            mnuDocumentEdit.Enabled = FrameEnableFlag
            ' The Edit, Remove and Print toolbar buttons all follow the editable-source flag,
            ' not the Remove or Print menu state.
            ToolbarRoutX.TbButtonEnable(ToolbarDocument, TDD(enumToolbarDoc.EDIT), FrameEnableFlag)
            ToolbarRoutX.TbButtonEnable(ToolbarDocument, TDD(enumToolbarDoc.REMOVE), FrameEnableFlag)
            ToolbarRoutX.TbButtonEnable(ToolbarDocument, TDD(enumToolbarDoc.PRINT), FrameEnableFlag)

            ' undo remove of seq
            mnuUndoLastRemove.Enabled = RemovedSeqSeqIndex <> -1

            'Main frame navigation
            FrameEnableFlag = False
            For Cnt = 0 To 19
                VisibleFlag = FrameInfoRec(Cnt).VisibleFlag
                ' main frame index = cnt - 0 + 1
                FrameInMainFrame = Cnt - 0 + 1
                mnuNavigateToSeqFrame(FrameInMainFrame).Visible = VisibleFlag
                If VisibleFlag Then
                    FrameEnableFlag = True
                End If
            Next Cnt
            ' The separator is hidden when none of frames 0 to 19 is visible.
            mnuDashFunctions.Visible = FrameEnableFlag
            ' Used and Held can be reached only when their frame is visible and their list is
            ' non-empty; a first pointer of -1 marks an empty list.
            mnuNavigateToUsed.Enabled = FrameInfoRec(DV_USED_SEQUENCES_FRAME).VisibleFlag And (DvDanceInfoRec.UsedFirstPtr <> -1)
            mnuNavigateToHeld.Enabled = FrameInfoRec(DV_HELD_SEQUENCES_FRAME).VisibleFlag And (DvDanceInfoRec.HeldFirstPtr <> -1)

            ' cue sheet
            mnuNavigateToCueSheet.Enabled = FrameInfoRec(DV_DOCUMENT_CUE_SHEET).VisibleFlag
            mnuNavigateToLyrics.Enabled = FrameInfoRec(DV_DOCUMENT_LYRICS).VisibleFlag

            ' Documents
            For DocForCsIndex = 1 To SORT_BY_SEQ_ID_DESC
                mnuNavigateToDocument(DocForCsIndex).Visible = FrameInfoRec(FrameIndexFromDocIndex(DocForCsIndex)).VisibleFlag
            Next DocForCsIndex
            mnuNavigateToSightCall.Enabled = FrameInfoRec(DV_SIGHT_CALL).VisibleFlag
            mnuNavigateToGetouts.Enabled = FrameInfoRec(DV_GETOUTS).VisibleFlag

            ' Sort
            Cnt = 0
            For ForIndex = 0 To 19
                If FrameInfoRec(ForIndex).VisibleFlag = True Then
                    Cnt = Cnt + 1
                End If
            Next ForIndex
            FrameEnableFlag = (Cnt > 0)
            ToolbarRoutX.TbButtonEnable(ToolbarMain, TT(enumToolbar.SORT), FrameEnableFlag)


            ' Printing needs at least one visible frame, and is never offered for the sight
            ' call or getouts frames.
            mnuPrintMain.Enabled = (NVisibleFrame > 0) AndAlso (DvActiveFrameIndex <> DV_SIGHT_CALL) AndAlso (DvActiveFrameIndex <> DV_GETOUTS)

            ' Refreshes so that the new enabled and visible states show at once.
            MainMenu1.Refresh()
            Me.Refresh()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub mnuEditDance_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditDance.Click
        DanceSaveData()
        DanceEdit(DvDanceName, EnumDanceEditCalledFrom.DANCE_VIEW_EDIT)
    End Sub
    Public Sub AfterDanceEdit()
        MeInitialize()
    End Sub
    Private Sub mnuDocumentChange_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDocumentChange.Click
        MeDocumentEdit(False)
    End Sub
    Private Sub mnuDocumentEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDocumentEdit.Click
        EditSource(DvActiveFrameIndex)
    End Sub
    Private Sub mnuEmptyDance_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEmptyDance.Click
        Dim OKFlag As Boolean
        Dim NewDanceName As String

        Try
            DanceSaveData()

            ' Open / Create dance

            NewDanceName = String.Empty

            DanceCreate(NewDanceName, True, OKFlag, 1)

            If OKFlag = False Then Exit Sub
            DvDanceName = NewDanceName

            MeInitialize()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub mnuHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHelp.Click
        MeHelp()
    End Sub
    Private Sub mnuHiddenEditGraphics_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHiddenEditGraphics.Click
        DvEditSeq(True)
    End Sub
    Private Sub mnuHiddenEditText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHiddenEditText.Click
        DvEditSeq(False)
    End Sub
    Private Sub mnuHiddenShowPosition_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHiddenShowPosition.Click
        MeShowPosition(DvActiveFrameIndex)
    End Sub

    Private Sub mnuHtmlStyleSheet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHtmlStyleSheet.Click
        CssEditStyleSheet()
    End Sub
    Private Sub mnuLyricsDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLyricsDatabase.Click
        LyricsDatabaseShow()
    End Sub
    Private Sub mnuMoveSeq2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMoveSeq2.Click
        MeSeqMoveToAnotherFrame()
    End Sub
    Private Sub mnuMoveWithinToFirst_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMoveWithinToFirst.Click
        MoveSeqWithinMainFrame(MoveWithinEnumeration.First)
    End Sub
    Private Sub mnuMoveWithinToFirst2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMoveWithinToFirst2.Click
        MoveSeqWithinMainFrame(MoveWithinEnumeration.First)
    End Sub
    Private Sub mnuMoveWithinToLast_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMoveWithinToLast.Click
        MoveSeqWithinMainFrame(MoveWithinEnumeration.Last)
    End Sub
    Private Sub mnuMoveWithinToLast2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMoveWithinToLast2.Click
        MoveSeqWithinMainFrame(MoveWithinEnumeration.Last)
    End Sub
    Private Sub mnuMoveWithinToNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMoveWithinToNext.Click
        MoveSeqWithinMainFrame(MoveWithinEnumeration.Next)
    End Sub
    Private Sub mnuMoveWithinToNext2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMoveWithinToNext2.Click
        MoveSeqWithinMainFrame(MoveWithinEnumeration.Next)
    End Sub
    Private Sub mnuMoveWithinToPrevious_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMoveWithinToPrevious.Click
        MoveSeqWithinMainFrame(MoveWithinEnumeration.Previous)
    End Sub
    Private Sub mnuMoveWithinToPrevious2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMoveWithinToPrevious2.Click
        MoveSeqWithinMainFrame(MoveWithinEnumeration.Previous)
    End Sub
    Private Sub mnuMusicDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicDatabase.Click
        MusicLoadFromDatabaseShow()
    End Sub
    Private Sub mnuMusicHistoryList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicHistoryList.Click
        MusicHistoryShow()
    End Sub
    Private Sub mnuMusicLabels_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicLabels.Click
        Csds2X.MusicLabels.ShowWindow()
    End Sub

    Private Sub mnuMusicQueue_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicQueue.Click
        MusicQueueShow()
    End Sub
    Private Sub mnuMusicQuickList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicQuickList.Click
        QuickListShow()
    End Sub
    Private Sub mnuMusicSpecialEvents_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicSpecialEvents.Click
        MusicSpecialEventsShow()
    End Sub
    Private Sub mnuNavigateToCueSheet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNavigateToCueSheet.Click
        FrameChange(DV_DOCUMENT_CUE_SHEET)
    End Sub
    Private Sub mnuNavigateToLyrics_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNavigateToLyrics.Click
        FrameChange(DV_DOCUMENT_LYRICS)
    End Sub
    Private Sub mnuNavigateToUsed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNavigateToUsed.Click
        FrameChange(DV_USED_SEQUENCES_FRAME)
    End Sub

    Private Sub mnuDanceHistoryClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Integer
        Dim EnableFlag As Boolean

        Index = HistoryMenuIndex(eventSender)

        ' An index of zero or less means the sender is not a history item, and the click is
        ' ignored.
        If Index > 0 Then
            Try
                ' Index 1 is the most recent history entry, so choosing it while that dance is
                ' already open does nothing. Any other entry always reloads.
                If Index = 1 Then ' Skip if the same as last time
                    EnableFlag = (DvDanceName <> Csds2X.DanceHistory.DanceNameFromIndex(Index))
                Else
                    EnableFlag = True
                End If

                If EnableFlag = True Then
                    ' Saves the current dance before DvDanceName is replaced; after the
                    ' assignment its data could no longer be saved under its own name.
                    DanceSaveData()

                    DvDanceName = Csds2X.DanceHistory.DanceNameFromIndex(Index)

                    ' Runs after DvDanceName changes, so the dance just opened is the one
                    ' added to the history.
                    Csds2X.DanceHistory.AddDanceName(DvDanceName)

                    MeInitialize()
                End If

            Catch ex As Exception
                ExceptionMessage(ex, "")
            End Try
        End If
    End Sub

    Private Sub mnuDisplayDates_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDisplayDates.Click
        ' No menu check mark is updated for this toggle here; only date visibility changes.
        DanceViewDisplay.ShowDates = Not DanceViewDisplay.ShowDates
        UpdateDateVisibility()
    End Sub


    ''' <summary>
    ''' Opens the active frame's selected sequence in the graphics or text editor. It returns
    ''' quietly when the frame is not a sequence frame, is empty, or has no sequence selected.
    ''' </summary>
    Public Sub DvEditSeq(ByVal GraphicsModeFlag As Boolean)
        Dim SeqDbName As String
        Dim SeqIndex As Integer

        Try
            If IsSequenceFrame(DvActiveFrameIndex) = False Then Exit Sub
            If FrameInfoRec(DvActiveFrameIndex).NSeqInFrame <= 0 Then Exit Sub

            ' Saves dance data before the editor opens on the sequence.
            DanceSaveData()

            SeqDbName = String.Empty
            SeqDbAndSeqIndexFromDvActiveFrameIndex(SeqDbName, SeqIndex)
            ' A SeqIndex of -1 or less means no sequence was resolved for the active frame.
            If SeqIndex <= -1 Then Exit Sub

            If GraphicsModeFlag Then
                SeqEditGraphics2(SeqDbName, SeqIndex)
            Else
                SeqEditTextMode(SeqDbName, SeqIndex, 0)
            End If

            ' Refresh the frame
            FrameGetSeqInfo(DvActiveFrameIndex)
            UpdateMainFrame(DvActiveFrameIndex)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub mnuDisplayNotProofread_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDisplayNotProofread.Click
        Try
            DanceViewDisplay.ShowNotProofread = Not DanceViewDisplay.ShowNotProofread
            mnuDisplayNotProofread.Checked = DanceViewDisplay.ShowNotProofread
            AfterRedChange()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Rereads sequence info for the active frame only, then redraws every frame. The
    ''' highlighted line is reapplied after the redraw when highlighting is on.
    ''' </summary>
    Private Sub AfterRedChange()
        Try
            FrameGetSeqInfo(DvActiveFrameIndex)
            UpdateAllFrames(False)
            If DanceViewX.DanceViewSettings.HighlightRowFlag Then
                LineHighlight(HighlightedLine)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub mnuDisplayProblems_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDisplayProblems.Click
        Try
            DanceViewDisplay.ShowProblems = Not DanceViewDisplay.ShowProblems
            mnuDisplayProblems.Checked = DanceViewDisplay.ShowProblems
            AfterRedChange()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub mnuDisplayBlankline3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDisplayBlankline3.Click
        Try
            ' This option and At Level only need a redraw; sequence info is not reread.
            DanceViewDisplay.ShowBlankline3 = Not DanceViewDisplay.ShowBlankline3
            mnuDisplayBlankline3.Checked = DanceViewDisplay.ShowBlankline3
            UpdateAllFrames(False)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub mnuDisplayAtLevel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDisplayAtLevel.Click
        Try
            DanceViewDisplay.ShowAtLevel = Not DanceViewDisplay.ShowAtLevel
            mnuDisplayAtLevel.Checked = DanceViewDisplay.ShowAtLevel
            UpdateAllFrames(False)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub mnuDisplayOutOfRange_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDisplayOutOfRange.Click
        Try
            DanceViewDisplay.ShowOutOfRange = Not DanceViewDisplay.ShowOutOfRange
            mnuDisplayOutOfRange.Checked = DanceViewDisplay.ShowOutOfRange
            AfterRedChange()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


    Private Sub mnuEditDanceInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditDanceInfo.Click
        Dim OKFlag As Boolean

        Try
            DanceSaveData()

            ' The dance is saved before the info edit. It is saved again after a successful
            ' edit, so the changed info record is written before the display and history menu
            ' are refreshed from it.
            DanceEditDanceInfo(DvDanceName, DvDanceInfoRec, OKFlag)

            If OKFlag Then
                DanceSaveData()
                UpdateFromInfoRec()
                DanceHistoryUpdateMenu()
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub
    Private Sub mnuEditFrameTitle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditFrameTitle.Click
        EditFrameTitle(DvActiveFrameIndex)
    End Sub
    Private Sub mnuEditFrameTitle2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditFrameTitle2.Click
        EditFrameTitle(DvActiveFrameIndex)
    End Sub
    Private Sub mnuEditFrameBackground_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditFrameBackground.Click
        EditFrameBackground(DvActiveFrameIndex)
    End Sub
    Private Sub mnuEditFrameBackground2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditFrameBackground2.Click
        EditFrameBackground(DvActiveFrameIndex)
    End Sub
    Private Sub mnuEditGraphics_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditGraphics.Click
        DvEditSeq(True)
    End Sub
    Private Sub mnuEditText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditText.Click
        DvEditSeq(False)
    End Sub

    Private Sub mnuClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuClose.Click
        Try
            Close()
        Catch ex As Exception
            ' When running inside the IDE, an exception raised while closing is swallowed
            ' without a message.
            If InIDE() = False Then
                ExceptionMessage(ex, "")
            End If
        End Try
    End Sub
    Private Sub mnuFirst_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFirst.Click
        NavigateToFirst()
    End Sub
    Private Sub mnuLast_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLast.Click
        NavigateToLast()
    End Sub
    Private Sub mnuMusicPlayer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMusicPlayer.Click
        MusicPlayerSetFocus()
    End Sub
    Private Sub mnuNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNext.Click

        NavigateToNext()
    End Sub
    Private Sub mnuParseSequence_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuParseSequence.Click
        MeParse()
    End Sub
    ''' <summary>
    ''' Parses the active frame's selected sequence. If no sequence is resolved, it does
    ''' nothing.
    ''' </summary>
    Private Sub MeParse()
        Dim SeqIndex As Integer
        Dim SeqDbName As String
        SeqDbName = String.Empty
        SeqDbAndSeqIndexFromDvActiveFrameIndex(SeqDbName, SeqIndex)
        If SeqIndex <= -1 Then Exit Sub

        ParseSingleSequence(SeqDbName, SeqIndex, EnumParseOrProof.PARSE_PROOF)

    End Sub
    Private Sub mnuPrintMain_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrintMain.Click
        MePrint()
    End Sub
    ''' <summary>
    ''' Sequence frames use the sequence printer. Document frames print whichever control is
    ''' visible, the rich text box or the web browser. Any other frame prints nothing.
    ''' </summary>
    Private Sub MePrint()
        Try
            If IsSequenceFrame(DvActiveFrameIndex) Then
                MeSeqPrint()

            Else
                If IsDocCsOrLyFrame(DvActiveFrameIndex) Then
                    If RichTextBox1(DvActiveFrameIndex).Visible Then
                        RichTextBoxPrintNew(Text, RichTextBox1(DvActiveFrameIndex), 0)
                    Else
                        WebBrowserRoutX.WebBrowserPrint(WebBrowser1(DvActiveFrameIndex))

                    End If
                End If
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub mnuRtfChangeDocument_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRtfChangeDocument.Click

        MeDocumentEdit(False)
    End Sub
    Private Sub mnuRtfEditSource_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRtfEditSource.Click
        ' Uses the frame the popup menu was opened on, not the active frame.
        EditSource(PopupRtfIndex)
    End Sub
    Private Sub mnuRtfPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRtfPrint.Click
        MePrint()
    End Sub
    Private Sub mnuRtfProperties_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRtfProperties.Click
        FileProperties(CurPathnameFromFrameIndex(DvActiveFrameIndex))
    End Sub
    Private Sub mnuRtfRemoveDocument_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRtfRemoveDocument.Click
        MeDocumentRemove()
    End Sub
    Private Sub mnuRtfStyleSheet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRtfStyleSheet.Click
        LyricsEditStyleSheet()
    End Sub
    Private Sub mnuScreenFull_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuScreenFull.Click
        ChangeScreenMode(enumScreenMode.FULL_MODE, 0)
    End Sub
    Private Sub mnuScreenNormal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuScreenNormal.Click
        ChangeScreenMode(enumScreenMode.NORMAL_MODE, 0)
    End Sub
    Private Sub mnuScreenSplit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuScreenSplit.Click
        ChangeScreenMode(enumScreenMode.SPLIT_MODE, 0)

    End Sub
    Private Sub mnuPreferences_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPreferences.Click
        MePreferences()
    End Sub
    Private Sub MePreferences()

        Try
            ' Updates run after the preferences window closes, so display changes take effect
            ' without reopening the dance.
            MeShowPreferences(DisplayPreferenceTypeEnum.SEQ_VIEW)
            UpdateAfterPreferenceChange()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
End Class
