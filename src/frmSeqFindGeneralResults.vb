#Region "VB_OPTIONS"
Option Explicit On
#End Region 'VB_OPTIONS

Friend Class frmSeqFindGeneralResults
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The public fields are set by the caller before the form is shown and read in Me_Load and
    ''' LoadData.
    ''' </summary>
    Public FormCaption As String = ""
    Public SummaryHeader As String = ""
    Public Summary As String = ""
    Public WhatStr As String = ""
    ''' <summary>
    ''' An empty value turns off both the found-text column and the yellow highlighting.
    ''' </summary>
    Public StringToFind As String = ""
    Public HideButtonsFlag As Boolean = False
    Public RemoveIfMovedFlag As Boolean = False
    Public AnotherSearchFlag As Boolean
    Public ShowButtonMoveToAnotherDatabaseFlag As Boolean = False

    ''' <summary>
    ''' Prefix for every registry key of this form; renaming it drops saved layout and preview
    ''' settings.
    ''' </summary>
    Private Const GRID_SAVE As String = "SfgResults"
    Private Const REG_PREVIEW_LINE As String = GRID_SAVE & "PreviewLine"
    Private Const GRID_SAVE_PREVIEW_WIDTH As String = GRID_SAVE & "SavePWidth"
    Private Const GRID_SAVE_PREVIEW_HEIGHT As String = GRID_SAVE & "SavePHeight"
    Private Const REG_SHOW_PREVIEW As String = GRID_SAVE & "ShowPreview"
    Private Const REG_SEQ_FONT_NAME As String = GRID_SAVE & "SeqFontName"
    Private Const REG_SEQ_FONT_SIZE As String = GRID_SAVE & "SeqFontSize"
    Private Const FIELDNAME_INDEX As String = "ID"
    Private Const FIELDNAME_SEQIDSTR As String = "Sequence"
    Private Const FIELDNAME_LEVELSTR As String = "Level"
    Private Const FIELDNAME_HIDDEN_LEVELINDEX As String = "HiddenLevelId"
    Private Const FIELDNAME_OOR_CALLS As String = "Warnings"
    Private Const FIELDNAME_PROBLEMS As String = "Problems"
    Private Const FIELDNAME_DATE As String = "LastModified"
    Private Const FIELDNAME_DIFFICULTY As String = "Difficulty"
    Private Const FIELDNAME_RATING As String = "Rating"
    Private Const FIELDNAME_STAR As String = "Star"
    Private Const FIELDNAME_SEQTEXT As String = "SeqText"
    Private Const FIELDNAME_PROOFREAD As String = "Proofread"
    Private Const FIELDNAME_LINECOUNT As String = "Lines"
    Private Const FIELDNAME_FOUND_TEXT As String = "FoundText"

    Private FormLoadIpFlag As Boolean = True
    Private LoadDataFtt As Boolean
    Private LoadDataIpFlag As Boolean = False
    Private PreviewLineFlag As Boolean
    Private ShowPreviewFlag As Boolean
    Private ThisFormFtt As Boolean = True

    Private CurSortCol As Short
    Private CurHiddenCol As Short
    Private CurId As Integer
    Private CurSeqDb As String
    Private CurSeqIndex As Integer
    Private GridHeight As Integer
    Private GridLeft As Integer
    Private GridTop As Integer
    Private GridWidth As Integer
    Private MeFontName As String
    Private MeFontSize As Single
    Private NFound As Integer
    ''' <summary>
    ''' Both arrays are parallel and 1-based: slot n holds the sequence shown in the grid row with
    ''' id n.
    ''' </summary>
    Private FoundSeqDb() As String
    Private FoundSeqIndex() As Integer
    Private MeGridInfo As clsGridDataInformation
    Private GridDataTable As System.Data.DataTable

    Private TB(17) As Integer '-ubound (IM)

    Private Sub cmdSummary_Click(sender As System.Object, e As System.EventArgs) Handles cmdSummary.Click
        MeSummary()
    End Sub

    Private Sub MeUpdateButtons()
        Try
            Dim Valid As Boolean = Not (XtraGridRout1X.XtraGridNothingIsSelected(GridControl1))
            If Valid Then
                ' Besides enabling the commands, this refreshes CurSeqDb and CurSeqIndex from the
                ' row id, which most single-item actions read.
                CurId = XtraGridRout1X.XtraGridGetUniqueIdOfOnlySelectedRow(GridControl1)
                ' Ids start at 1; 0 or less means there is no single selected row.
                Valid = CurId > 0
                If Valid Then
                    CurSeqDb = FoundSeqDb(CurId)
                    CurSeqIndex = FoundSeqIndex(CurId)
                End If
            End If
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(CInt(IM.REMOVE_FROM_GRID)), Valid)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(CInt(IM.MOVE_BETWEEN_DATABASES)), Valid)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(CInt(IM.EDIT_GRAPHICS)), Valid)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(CInt(IM.EDIT_TEXT)), Valid)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(CInt(IM.SHOW_PROGRESSION)), Valid)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(CInt(IM.PARSE)), Valid)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(CInt(IM.PROOFREAD)), Valid)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(CInt(IM.PRINT)), Valid)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(CInt(IM.ADD_TO_DANCE)), Valid)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(CInt(IM.UPLOAD)), Valid)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(CInt(IM.EDIT_DATE)), Valid)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(CInt(IM.PROBLEM)), Valid)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(CInt(IM.EDIT_PROPERTIES)), Valid)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(CInt(IM.SEQ_PROPERTIES)), Valid)
            mnuRemove.Enabled = Valid
            mnuRemove2.Enabled = Valid
            mnuMove.Enabled = Valid
            mnuMove2.Enabled = Valid
            mnuPrint.Enabled = Valid
            mnuPrint2.Enabled = Valid
            mnuUpload.Enabled = Valid
            mnuUpload2.Enabled = Valid
            mnuAddToDance.Enabled = Valid
            mnuAddToDance2.Enabled = Valid
            mnuEditGraphics.Enabled = Valid
            mnuEditGraphics2.Enabled = Valid
            mnuEditText.Enabled = Valid
            mnuEditText2.Enabled = Valid
            mnuShowProgression.Enabled = Valid
            mnuShowProgression2.Enabled = Valid
            mnuDateEdit.Enabled = Valid
            mnuDateEdit2.Enabled = Valid
            mnuProblemSeq.Enabled = Valid
            mnuProblemSeq2.Enabled = Valid
            mnuParse.Enabled = Valid
            mnuParse2.Enabled = Valid
            mnuProofread.Enabled = Valid
            mnuProofread2.Enabled = Valid
            mnuAddItemsToPrintList.Enabled = Valid
            mnuAddItemsToPrintList2.Enabled = Valid
            mnuShowProperties.Enabled = Valid
            mnuShowProperties2.Enabled = Valid
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
        ' The first activation only starts TimerFtt. The data load runs on its tick, after the
        ' form is on screen, because LoadData opens a modal progress form over it.
        If ThisFormFtt Then
            ThisFormFtt = False
            Try
                TimerFtt.Start()
            Catch ex As Exception
                ExceptionRout.ExceptionMessage(ex, "")
            End Try
        End If
    End Sub

    Private Sub Me_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As System.Windows.Forms.Keys = eventArgs.KeyCode

        ' With KeyPreview on, Delete reaches the form even while the grid has focus. Ctrl+Delete
        ' and Alt+Delete are left to the control, and mnuRemove.Enabled gates the key the same way
        ' as the menu.
        If KeyCode = System.Windows.Forms.Keys.Delete Then
            If eventArgs.Control Then Exit Sub
            If eventArgs.Alt Then Exit Sub
            If mnuRemove.Enabled Then
                eventArgs.Handled = True
                MeRemove()
            End If
        End If
    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ThisFormFtt = True
        LoadDataFtt = True
        FormLoadIpFlag = True
        Try
            Me.Text = FormCaption
            ' Reset on every load; only New Search sets it, so the caller can tell New Search from
            ' a plain close.
            AnotherSearchFlag = False
            cmdMoveToAnotherDatabase.Visible = ShowButtonMoveToAnotherDatabaseFlag
            SetPictureRout.ButtonSetPicture(cmdMoveToAnotherDatabase, 240, 0)
            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)

            panelUpperButtons.BackColor = System.Drawing.SystemColors.Control
            panelUpperButtons.Visible = Not HideButtonsFlag

            rtfPreview.Text = ""
            ' Hidden until PreviewRefresh runs after the data is loaded and a row is selected.
            panelContainer.Visible = False

            BlueOrBlackX.BlueOrBlackInitAll(Me, 25)

            StatusStripRout.StatusStripItemCreate(StatusStrip1, "AAA", 0)
            StatusStripRout.StatusStripItemText(StatusStrip1, "AAA", Space(3) & WhatStr)

            ' The preview size is clamped to 67..2000 pixels, with defaults of 321 by 233, and is
            ' written back on close.
            ShowPreviewFlag = RegistryX.RegistryReadBoolean(REG_SHOW_PREVIEW, True)
            Dim SavePWidth As Integer = RegistryX.RegistryReadInt32WithRange(GRID_SAVE_PREVIEW_WIDTH, 67,
                                    2000, 321)
            Dim SavePHeight As Integer = RegistryX.RegistryReadInt32WithRange(GRID_SAVE_PREVIEW_HEIGHT, 67,
                                    2000, 233)
            panelContainer.SetBounds(0, 0, SavePWidth, SavePHeight)
            MeFontName = RegistryX.RegistryReadString(REG_SEQ_FONT_NAME, "Microsoft Sans Serif")
            MeFontSize = RegistryX.RegistryReadFontsize(REG_SEQ_FONT_SIZE, 10.0F)

            SetPictureRout.FormSetIcon(Me, 192)
            GridInit()
            ToolbarInitialize()
            FormPropertiesNewX.FormPropertiesRestoreNew(Me, Me.Name, 0)
            WindowRoutX.WindowAllowResize(panelContainer.Handle)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        FormLoadIpFlag = False
    End Sub

    Private Sub Me_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        MeResize()
    End Sub

    Private Sub MeResize()
        Try
            Dim NewWidth As Integer
            Dim NewHeight As Integer
            Misc.GetScaleWidthHeight(Me, NewWidth, 347, NewHeight, 211)

            CenterRout.ToolbarMove(Toolbar1, 8, MainMenu1.Top + MainMenu1.Height, -1)
            CenterRout.CheckBoxMove(chkPreviewLine, 16, Toolbar1.Top + Toolbar1.Height + 8)
            GridLeft = 8
            ' Controls are stacked top to bottom with 8-pixel gaps: toolbar under the menu,
            ' checkbox under the toolbar, grid under the checkbox, status strip at the bottom.
            GridTop = chkPreviewLine.Top + chkPreviewLine.Height + 8
            GridHeight = NewHeight - GridTop - StatusStrip1.Height - 8
            GridWidth = NewWidth - (GridLeft * 2)
            ' Leaves room for the move button under the grid: its height plus 8 above and 8 below.
            ' Example: form height 655, GridTop 90 and a 22-pixel status strip give a grid height
            ' of 535, or 535 - 31 - 16 = 488 with the button.
            If ShowButtonMoveToAnotherDatabaseFlag Then
                GridHeight = GridHeight - cmdMoveToAnotherDatabase.Height - 16
            End If
            GridControl1.SetBounds(GridLeft, GridTop, GridWidth, GridHeight)
            ' Right-aligns the button with the grid.
            Dim LeftX As Integer = GridLeft + GridWidth - cmdMoveToAnotherDatabase.Width
            Dim TopX As Integer = (GridTop + GridHeight + 8)
            CenterRout.ButtonMove(cmdMoveToAnotherDatabase, LeftX, TopX, -1)
            CenterRout.PanelMove(panelUpperButtons, NewWidth - panelUpperButtons.Width - 8, Toolbar1.Top, -1)
            MePreviewResize()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' These values are read back in Me_Load and GridInit, so the key names must stay the
            ' same or saved settings are lost.
            RegistryX.RegistryWriteInt32(GRID_SAVE_PREVIEW_WIDTH, panelContainer.Width)
            RegistryX.RegistryWriteInt32(GRID_SAVE_PREVIEW_HEIGHT, panelContainer.Height)
            RegistryX.RegistryWriteBoolean(REG_SHOW_PREVIEW, ShowPreviewFlag)

            XtraGridRout1X.XtraGridRegistryWriteSettings(GridControl1, GRID_SAVE)
            RegistryX.RegistryWriteBoolean(REG_PREVIEW_LINE, PreviewLineFlag)

            FormPropertiesNewX.FormPropertiesSaveNew(Me, Me.Name)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub LoadData(ByVal PassedSaveId As Integer)
        ' LoadData is reached from many handlers while its own modal progress form is open, so a
        ' second call during a run is dropped. AfterNavigate also does nothing while this flag is
        ' set, so the preview is refreshed once, at the end.
        If LoadDataIpFlag Then Exit Sub
        LoadDataIpFlag = True
        Dim MaxLevel As String = ""
        Dim MaxDivision As Integer
        Dim OutRec As System.Data.DataRow
        Dim Cols() As Short = New Short(1) {}
        Dim CurRow As Integer
        Dim Length As Integer
        Dim SaveId As Integer
        Dim SeqRec As DatabaseCsdsX.SeqRecord
        Dim FindAllToken As Boolean
        Dim FindPos As Integer
        Dim FindStr As String
        Dim SeqErr As SeqIoRoutX.EnumSeqIoError
        Dim SeqErrFirst As SeqIoRoutX.EnumSeqIoError
        Dim Level As Integer
        Dim Holdm As clsInProgress
        Dim SelRecData As XtraGridRout1X.XtraGridSelectRecord = New XtraGridRout1X.XtraGridSelectRecord
        Dim SeqText As String = ""
        Dim SeqDb2 As String
        Dim SeqIndex2 As Integer
        Dim SegFirst As DatabaseCsdsX.SeqFirstRecord
        Dim Line() As String

        Try

            Me.Refresh()
            Holdm = New clsInProgress
            With Holdm
                .SetCallingForm(Me)
                .FormCaption = Me.Text
                .IpMessage = "populating grid  - " & PluralX.Plural(NFound, "item", 512) & "..."
                .CancelButtonVisible = True
                .ParentHourglassCursor = True
                .GaugeMaxValue = NFound
                .GaugeVisible = True
                .MakeModal = True
                .BeginForm()
            End With

            XtraGridRout1X.XtraGridPopulateBefore(GridControl1, GridDataTable)
            SelRecData = XtraGridRout1X.XtraGridGetSelectRecord(GridControl1)
            ' A positive PassedSaveId wins. Otherwise the current single selection is kept, and -1
            ' means the first row is selected after loading.
            If PassedSaveId > 0 Then
                SaveId = PassedSaveId
            ElseIf XtraGridRout1X.XtraGridNothingIsSelected(GridControl1) Then
                SaveId = -1
            Else
                SaveId = XtraGridRout1X.XtraGridGetUniqueIdOfOnlySelectedRow(GridControl1)
            End If

            ' An empty StringToFind leaves the found-text column empty.
            FindAllToken = StringToFind.Length > 0
            CurRow = 0
            ' Cancelling stops the loop, and the grid then holds only the rows read so far.
            Do While CurRow < NFound And Not Holdm.IsCancelled
                Holdm.TryDoEvents()
                CurRow += 1
                SeqDb2 = FoundSeqDb(CurRow)
                SeqIndex2 = FoundSeqIndex(CurRow)
                SeqRec = SeqIoRoutX.SeqDbDataRecGet(SeqDb2, SeqIndex2, 1, SeqErr)
                SegFirst = Csds2X.SeqDatabaseList.FirstRecGet(SeqDb2, SeqErrFirst)
                SeqIoRoutX.SeqDbMaxLevelGet(SeqDb2, MaxLevel, MaxDivision, 0)

                If SeqErr = SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                    Level = SeqRecordRoutX.SeqRecordToLevelIndex(SeqRec)
                    SeqText = SeqRecordRoutX.SeqRecordToSeqText(SeqRec)
                    FindStr = ""
                    If FindAllToken Then
                        SEQLINE1X.SeqLineRemoveFormatting(SeqText)
                        ' The whole unformatted text is tested first, ignoring case. Lines are
                        ' split and searched only when it matches.
                        FindPos = InStr(1, SeqText, StringToFind, CompareMethod.Text)
                        If FindPos > 0 Then
                            Line = SeqRecordRoutX.SeqTextArrayFromSeqRec(SeqRec, 1)
                            ' The loop starts at 1, so element 0 of Line is not searched. Matching
                            ' lines are trimmed and joined with CRLF, e.g. "Heads Swing Thru" and
                            ' "Partner swing" when searching for "swing".
                            For FindPos = 1 To Line.Length() - 1
                                SEQLINE1X.SeqLineRemoveFormatting(Line(FindPos))
                                If InStr(1, Line(FindPos), StringToFind, CompareMethod.Text) > 0 Then
                                    If FindStr.Length > 0 Then FindStr &= vbCrLf
                                    FindStr &= Line(FindPos).Trim()
                                End If
                            Next
                        End If
                    End If
                    Length = NumberOfLinesX.NumberOfLines(SeqText)
                    With GridDataTable
                        OutRec = .NewRow
                        ' The row id is the slot in FoundSeqDb and FoundSeqIndex, and every lookup
                        ' by unique id in this form depends on that. A row whose read fails is
                        ' skipped, which leaves a gap in the ids rather than renumbering them.
                        OutRec(FIELDNAME_INDEX) = CurRow
                        ' Six-digit zero padding makes the text sort follow the index, so
                        ' "A-000042" sorts before "A-000105". The padding is removed again only
                        ' for display.
                        OutRec(FIELDNAME_SEQIDSTR) = SeqDb2 & "-" & Format(SeqIndex2, "000000")
                        ' A sequence with no lines shows "empty" instead of a level name.
                        If Length <= 0 Then
                            OutRec(FIELDNAME_LEVELSTR) = "empty"
                        Else
                            OutRec(FIELDNAME_LEVELSTR) = LEVROUTX.LevelIndToLevelStr(Level, 2)
                        End If
                        OutRec(FIELDNAME_HIDDEN_LEVELINDEX) = Level
                        OutRec(FIELDNAME_OOR_CALLS) = SeqProblem.SeqRecToOutOfRangeStr(SeqRec, MaxDivision, Level)
                        OutRec(FIELDNAME_PROBLEMS) = SeqProblem.SeqRecToProblemStr(SeqRec)
                        ' With no year stored, the date cell stays null rather than holding a
                        ' made-up date.
                        If SeqRec.LastModifiedYear > 0 Then OutRec(FIELDNAME_DATE) = Misc.DateSerialWrapper(
                                    SeqRec.LastModifiedYear, SeqRec.LastModifiedMonth, SeqRec.LastModifiedDay)
                        OutRec(FIELDNAME_DIFFICULTY) = SeqRout3X.SeqDifficultyValueToStr(SeqRec.Difficulty)
                        OutRec(FIELDNAME_RATING) = PhaseRatingRhythmX.RatingToFancyStr(SeqRec.Rating, 6)
                        ' Bit 2 of FlagMask feeds the Star column and bit 1 the Proofread column.
                        OutRec(FIELDNAME_STAR) = Y_Or_N.BooleanToStrYesOrEmpty((SeqRec.FlagMask And 2) <> 0)
                        ' Flattens the text to one line for the preview row: "A", CRLF, "B"
                        ' becomes "A .. B".
                        OutRec(FIELDNAME_SEQTEXT) = SeqText.Replace(vbCr, "").Replace(vbLf, " .. ")
                        OutRec(FIELDNAME_PROOFREAD) = Y_Or_N.BooleanToStrEmptyOrNo((SeqRec.FlagMask And 1) <> 0)
                        OutRec(FIELDNAME_LINECOUNT) = Length
                        OutRec(FIELDNAME_FOUND_TEXT) = FindStr
                        .Rows.Add(OutRec)
                    End With
                End If
                Holdm.GaugeValue = CurRow
            Loop
            XtraGridRout1X.XtraGridPopulateAfter(GridControl1, GridDataTable)
            XtraGridRout1X.XtraGridSelectRestore(GridControl1, SelRecData)
            If LoadDataFtt Then
                LoadDataFtt = False
            End If
            If SaveId <= 0 Then
                XtraGridRout3X.XtraGridNavigateTo(GridControl1, XtraGridRout3X.EnumXtraGridNavigate.FIRST, 0)
            Else
                XtraGridRout1X.XtraGridSelectByUniqueId(GridControl1, SaveId, 1)
            End If
            XtraGridRout1X.XtraGridSelectNodeIfNoneSelected(GridControl1)
            Misc.SetFocusTo(GridControl1)
            MeUpdateButtons()
            Holdm.EndForm()
            Holdm = Nothing
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        LoadDataIpFlag = False
        AfterNavigate()
    End Sub

    ''' <summary>
    ''' Indexes into TB. dimension is the number of commands above it and must equal the upper bound
    ''' of TB.
    ''' </summary>
    Private Enum IM
        REMOVE_FROM_GRID
        MOVE_BETWEEN_DATABASES
        EDIT_GRAPHICS
        EDIT_TEXT
        SHOW_PROGRESSION
        PARSE
        PROOFREAD
        PRINT
        ADD_TO_DANCE
        UPLOAD
        SEQ_PROPERTIES
        EDIT_DATE
        PROBLEM
        EDIT_PROPERTIES
        SEQ_TEXT_COLORS
        SEQ_FONT
        GRID_CUSTOMIZE
        dimension
    End Enum

    Private Sub ToolbarInitialize()
        Try
            Dim CtrlKey As String = LocaleRoutX.LocaleTranslate("Ctrl")
            ToolbarRoutX.TbInit(Toolbar1, MainX.MasterImageList, TB)

            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(CInt(IM.REMOVE_FROM_GRID)), 98, "Remove from grid", mnuRemove)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(CInt(IM.MOVE_BETWEEN_DATABASES)), 240, "Move to another database", mnuMove)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(CInt(IM.EDIT_GRAPHICS)), 10, "Edit sequence [Graphics]  (" & CtrlKey & "+G)",
                    mnuEditGraphics)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(CInt(IM.EDIT_TEXT)), 9, "Edit sequence [Text]  (" & CtrlKey & "+E)",
                    mnuEditText)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(CInt(IM.SHOW_PROGRESSION)), 205, "Show progression",
                    mnuShowProgression)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(CInt(IM.PARSE)), 237, "Parse", mnuParse)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(CInt(IM.PROOFREAD)), 200, "Proofread  (F12)",
                    mnuProofread)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(CInt(IM.PRINT)), 20, "Print...", mnuPrint)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(CInt(IM.ADD_TO_DANCE)), 1, "Add to dance", mnuAddToDance)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(CInt(IM.UPLOAD)), 171, "Upload to choreodb.example Choreography Database", mnuUpload)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(CInt(IM.SEQ_PROPERTIES)), 46, "Show properties", mnuShowProperties)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(CInt(IM.EDIT_DATE)), 139, "Edit date of sequence", mnuDateEdit)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(CInt(IM.PROBLEM)), 125, FIELDNAME_PROBLEMS & "  (" & CtrlKey & "+P)",
                    mnuProblemSeq)
            ToolbarRoutX.TbAdd(Toolbar1, TB(CInt(IM.EDIT_PROPERTIES)), 138, "Properties")
            ToolbarRoutX.TbSep(Toolbar1)

            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(CInt(IM.SEQ_TEXT_COLORS)), 61, "Sequence text colors and relative sizes...",
                mnuDisplayColorsAndFonts)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(CInt(IM.SEQ_FONT)), 33, "Sequence font...", mnuSeqFont)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(CInt(IM.GRID_CUSTOMIZE)), 87, "Customize grid", mnuGridCustomize)

            ToolbarRoutX.TbMinimizeWidth(Toolbar1, False)
            SetPictureRout.MenuSetIcon(Me.mnuFileClose, 117)
            SetPictureRout.MenuSetIcon(Me.mnuSelectAll, 73)
            SetPictureRout.MenuSetIcon(Me.mnuSelectInvert, 76)
            SetPictureRout.MenuSetIcon(Me.mnuSelectNone, 75)
            SetPictureRout.MenuSetIcon(Me.mnuRemove2, 98)
            SetPictureRout.MenuSetIcon(Me.mnuMove2, 240)
            SetPictureRout.MenuSetIcon(Me.mnuShowProgression2, 205)
            SetPictureRout.MenuSetIcon(Me.mnuEditGraphics2, 10)
            SetPictureRout.MenuSetIcon(Me.mnuEditText2, 9)
            SetPictureRout.MenuSetIcon(Me.mnuProofread2, 200)
            SetPictureRout.MenuSetIcon(Me.mnuPrint2, 20)
            SetPictureRout.MenuSetIcon(Me.mnuUpload2, 171)
            SetPictureRout.MenuSetIcon(Me.mnuAddToDance2, 1)
            SetPictureRout.MenuSetIcon(Me.mnuDateEdit2, 139)
            SetPictureRout.MenuSetIcon(Me.mnuProblemSeq2, 125)
            SetPictureRout.MenuSetIcon(Me.mnuShowProperties2, 46)
            SetPictureRout.MenuSetIcon(Me.mnuParse2, 237)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuAddToDance_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAddToDance.Click
        MeAddToDance()
    End Sub

    Private Sub mnuAddToDance2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAddToDance2.Click
        MeAddToDance()
    End Sub

    Private Sub mnuDateEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDateEdit.Click
        MeDateEdit()
    End Sub

    Private Sub mnuDateEdit2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDateEdit2.Click
        MeDateEdit()
    End Sub

    Private Sub mnuEditGraphics_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditGraphics.Click
        MeEditSeq(True)
    End Sub

    Private Sub mnuEditGraphics2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditGraphics2.Click
        MeEditSeq(True)
    End Sub

    Private Sub mnuEditText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditText.Click
        MeEditSeq(False)
    End Sub

    Private Sub mnuEditText2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditText2.Click
        MeEditSeq(False)
    End Sub

    Private Sub mnuFileClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileClose.Click
        Me.Close()
    End Sub

    Private Sub mnuMove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMove.Click
        MeMove()
    End Sub

    Private Sub mnuMove2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMove2.Click
        MeMove()
    End Sub

    Private Sub mnuParse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuParse.Click
        MeSeqParse()
    End Sub

    Private Sub mnuParse2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuParse2.Click
        MeSeqParse()
    End Sub

    Private Sub MePrint()
        If NotOneSelected("Print", 0) Then Exit Sub
        SeqRout2X.SeqPrintAnySequence(CurSeqDb, CurSeqIndex)
    End Sub

    Private Sub MeUpload()
        Dim IsSuccess As Boolean
        Try
            If NotOneSelected("Upload", 0) Then Exit Sub
            WebChoreoDatabaseRout.SeqUpload(CurSeqDb, CurSeqIndex, IsSuccess, 0)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrint.Click
        MePrint()
    End Sub

    Private Sub mnuPrint2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrint2.Click
        MePrint()
    End Sub

    Private Sub mnuProblemSeq_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProblemSeq.Click
        MeProblem()
    End Sub

    Private Sub mnuProblemSeq2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProblemSeq2.Click
        MeProblem()
    End Sub

    Private Sub mnuProofread_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProofread.Click
        MeProofread()
    End Sub

    Private Sub mnuProofread2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProofread2.Click
        MeProofread()
    End Sub

    Private Sub mnuRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRemove.Click
        MeRemove()
    End Sub

    Private Sub mnuRemove2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRemove2.Click
        MeRemove()
    End Sub

    Private Sub mnuSeqFont_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeqFont.Click
        MeSeqFont()
    End Sub

    Private Sub mnuUpload_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUpload.Click
        MeUpload()
    End Sub

    Private Sub rtfPreview_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles rtfPreview.MouseDown
        'If button is right
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            ContextMenuGrid.Show(rtfPreview, eventArgs.Location)
        End If
    End Sub

    Private Sub Toolbar1_ItemClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        ' Blocks a second click while a command runs, since the commands open dialogs that keep
        ' processing messages.
        Static InFtt As Boolean = False
        Dim Item As System.Windows.Forms.ToolStripItem = eventArgs.ClickedItem
        If InFtt Then Exit Sub
        InFtt = True
        ' Each toolbar item carries its TB value in Tag, so every case compares against the value
        ' stored for that command.
        Select Case Val(Item.Tag)
            Case CInt(TB(CInt(IM.REMOVE_FROM_GRID)))
                MeRemove()
            Case CInt(TB(CInt(IM.MOVE_BETWEEN_DATABASES)))
                MeMove()
            Case CInt(TB(CInt(IM.EDIT_GRAPHICS)))
                MeEditSeq(True)
            Case CInt(TB(CInt(IM.EDIT_TEXT)))
                MeEditSeq(False)
            Case CInt(TB(CInt(IM.SHOW_PROGRESSION)))
                MeProgression()
            Case CInt(TB(CInt(IM.PARSE)))
                MeSeqParse()
            Case CInt(TB(CInt(IM.PROOFREAD)))
                MeProofread()
            Case CInt(TB(CInt(IM.PRINT)))
                MePrint()
            Case CInt(TB(CInt(IM.ADD_TO_DANCE)))
                MeAddToDance()
            Case CInt(TB(CInt(IM.UPLOAD)))
                MeUpload()
            Case CInt(TB(CInt(IM.SEQ_PROPERTIES)))
                MeShowProperties()
            Case CInt(TB(CInt(IM.EDIT_DATE)))
                MeDateEdit()
            Case CInt(TB(CInt(IM.PROBLEM)))
                MeProblem()
            Case CInt(TB(CInt(IM.EDIT_PROPERTIES)))
                MeSeqPropertiesEdit()
            Case CInt(TB(CInt(IM.SEQ_TEXT_COLORS)))
                MeTextColors()
            Case CInt(TB(CInt(IM.SEQ_FONT)))
                MeSeqFont()
            Case CInt(TB(CInt(IM.GRID_CUSTOMIZE)))
                MeGridCustomize()
        End Select
        InFtt = False
    End Sub

    Private Sub Me_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)

        If KeyAscii = 27 Then
            eventArgs.Handled = True
            Me.Close()
        End If
    End Sub

    Private Sub GridInit()
        Try
            MeGridInfo = New clsGridDataInformation
            With MeGridInfo
                .ColumnAdd(FIELDNAME_INDEX, 0, -1, "", 129, "")
                .ColumnAdd(FIELDNAME_SEQIDSTR, 133, -1, "", 2, "")
                .ColumnAdd(FIELDNAME_LEVELSTR, 82, -1, "", 2, "")
                .ColumnAdd(FIELDNAME_HIDDEN_LEVELINDEX, 0, -1, "", 1, "")
                .ColumnAdd(FIELDNAME_OOR_CALLS, 200, -1, "", 2, "")
                .ColumnAdd(FIELDNAME_PROBLEMS, 16, -1, "", 2, "")
                .ColumnAdd(FIELDNAME_DATE, 114, 6, CSDS1.DateFormatGrid, 4, "")
                .ColumnAdd(FIELDNAME_DIFFICULTY, 67, -1, "", 2, "")
                .ColumnAdd(FIELDNAME_RATING, 67, -1, "", 2, "")
                .ColumnAdd(FIELDNAME_STAR, 67, -1, "", 2, "")
                .ColumnAdd(FIELDNAME_SEQTEXT, 0, -1, "", 2, "")
                .ColumnAdd(FIELDNAME_PROOFREAD, 93, -1, "", 2, "")
                .ColumnAdd(FIELDNAME_LINECOUNT, 67, -1, "", 129, "")
                .ColumnAdd(FIELDNAME_FOUND_TEXT, 133, -1, "", 1024, "")
            End With
            XtraGridRout1X.XtraGridInitGridView(GridControl1, GRID_SAVE, 71, 3)
            ' FIELDNAME_INDEX is the grid's unique id column, which keeps each row id equal to its
            ' array slot.
            GridDataTable = XtraGridRout1X.XtraGridCreateFromGridInfo(GridControl1, MeGridInfo, MainX.GifImageList, FIELDNAME_INDEX)
            ' A saved layout wins; otherwise the grid is sorted by sequence id, ascending.
            XtraGridRout1X.XtraGridRegistryReadSettings(GridControl1, GRID_SAVE, FIELDNAME_SEQIDSTR, XtraGridRout1X.XtraGridSort.Ascending)
            PreviewLineFlag = RegistryX.RegistryReadBoolean(REG_PREVIEW_LINE, True)
            XtraGridRout1X.XtraGridPreviewInit(GridControl1, FIELDNAME_SEQTEXT, PreviewLineFlag, 0)
            UpdatePreviewLine(PreviewLineFlag)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub AfterNavigate()
        If LoadDataIpFlag Then Exit Sub
        PreviewRefresh()
    End Sub

    Public Sub AddResultsList(ByRef ResultsList As clsPrintList)
        Dim Ndx As Integer
        Dim Ndx2 As Integer
        Dim SeqDb As String = ""
        Dim Ndx1 As Integer
        Dim Ndx3 As Integer
        Dim Count As Integer
        Dim MaxNdx As Integer
        Try
            With ResultsList
                NFound = .GetNItems()
                ' ReDim to NFound gives slots 0 to NFound. Slot 0 is never filled, and items use 1
                ' to NFound.
                ReDim FoundSeqDb(NFound)
                ReDim FoundSeqIndex(NFound)
                Count = 0
                MaxNdx = .GetNEntry()
                ' Each entry is a range of indexes in one database and is expanded into one slot
                ' per index; an entry with Ndx1 = -1 is skipped. Example: database "A" with 5 to 7
                ' fills three slots A-5, A-6, A-7. The ranges together must not exceed GetNItems,
                ' or Count runs past the arrays.
                For Ndx3 = 1 To MaxNdx
                    .GetEntryByIndex(Ndx3, SeqDb, Ndx1, Ndx2)
                    If Ndx1 <> -1 Then
                        For Ndx = Ndx1 To Ndx2
                            Count += 1
                            FoundSeqDb(Count) = SeqDb
                            FoundSeqIndex(Count) = Ndx
                        Next
                    End If
                Next
            End With
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeEditSeq(ByVal GraphicsModeFlag As Boolean)
        Try
            If NotOneSelected("Edit", 0) Then Exit Sub
            If GraphicsModeFlag Then
                SEQEDITX.SeqEditGraphics2(CurSeqDb, CurSeqIndex)
            Else
                SEQEDITX.SeqEditTextMode(CurSeqDb, CurSeqIndex, 0)
            End If
            ' The edit calls return no changed flag, so the grid is reloaded after every edit.
            LoadData(CurId)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeProblem()
        Dim Changed As Boolean
        Try
            ' With nothing selected NotOneSelected always stops. One row goes to the single-item
            ' editor, several to the multi-item editor, keyed by the padded id strings.
            Dim X As Integer = XtraGridRout1X.XtraGridSelectedCount(GridControl1)

            If X = 0 Then
                If NotOneSelected("Edit problems", 0) Then Exit Sub
            End If
            If X = 1 Then
                SeqRout2X.SeqProblemsEditSingleItem(CurSeqDb, CurSeqIndex, Changed)
            Else
                Dim SeqIdStr() As String = XtraGridRout1X.XtraGridGetSelectedArrayStr(GridControl1, FIELDNAME_SEQIDSTR)
                SeqRout2X.SeqProblemsEditMultipleItems(SeqIdStr, Changed)
            End If
            ' Reloaded only when something was changed.
            If Changed Then LoadData(CurId)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeSeqPropertiesEdit()
        Dim Changed As Boolean
        Try
            If NotOneSelected("Edit properties", 0) Then Exit Sub
            SeqRout2X.SeqPropertiesEdit(Me, CurSeqDb, CurSeqIndex, Changed)
            If Changed Then LoadData(CurId)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub panelContainer_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles panelContainer.Resize
        MePreviewResize()
    End Sub

    Private Sub cmdPreviewClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreviewClose.Click
        ShowPreviewFlag = False
        AfterNavigate()
    End Sub

    Private Sub cmdPreviewOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreviewOpen.Click
        ShowPreviewFlag = True
        AfterNavigate()
    End Sub

    Private Sub mnuDisplayShowPreviewPane_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDisplayShowPreviewPane.Click
        ShowPreviewFlag = Not ShowPreviewFlag
        AfterNavigate()
    End Sub

    Private Sub MePreviewResize()
        PreviewRout.PreviewResize(GridControl1, panelContainer, rtfPreview, cmdPreviewClose, cmdPreviewOpen, True)
    End Sub

    Private Sub rtfPreview_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rtfPreview.DoubleClick
        MeShowPosition()
    End Sub

    Private Sub PreviewRefresh()
        Try
            Dim ItemSelected As Boolean = False
            If XtraGridRout1X.XtraGridNothingIsSelected(GridControl1) Then
            Else
                ItemSelected = True
            End If
            ' The pane and its close button show only when a row is selected and the preview is
            ' on. The open button shows only when a row is selected and the preview is off.
            mnuDisplayShowPreviewPane.Checked = ShowPreviewFlag And ItemSelected
            panelContainer.Visible = ShowPreviewFlag And ItemSelected
            cmdPreviewClose.Visible = ShowPreviewFlag And ItemSelected
            cmdPreviewOpen.Visible = Not ShowPreviewFlag And ItemSelected
            If panelContainer.Visible Then panelContainer.BringToFront()
            ' With the preview off, only CurId and the current sequence are refreshed here.

            ' Falls back from the only selected row, to the focused row if it is selected, then to
            ' the first selected row. CurId, CurSeqDb and CurSeqIndex set here are what the
            ' single-item actions act on.
            CurId = XtraGridRout1X.XtraGridGetUniqueIdOfOnlySelectedRow(GridControl1)
            If CurId <= 0 Then
                If XtraGridRout1X.XtraGridFocusedRowIsSelected(GridControl1) Then
                    CurId = XtraGridRout1X.XtraGridGetUniqueIdOfFocusedRow(GridControl1)
                End If
            End If
            If CurId <= 0 Then
                CurId = XtraGridRout1X.XtraGridGetUniqueIdOfFirstSelectedRow(GridControl1)
            End If
            If CurId <= 0 Then
                rtfPreview.Text = ""
            Else
                Dim SeqRec As DatabaseCsdsX.SeqRecord
                Dim SeqErr As SeqIoRoutX.EnumSeqIoError
                Dim StyleRec As SEQLINE1X.SeqToRtfStyleRecord

                ' CurId is used directly as the array slot.
                CurSeqDb = FoundSeqDb(CurId)
                CurSeqIndex = FoundSeqIndex(CurId)
                If Not ShowPreviewFlag Then Exit Sub
                SeqRec = SeqIoRoutX.SeqDbDataRecGet(CurSeqDb, CurSeqIndex, 0, SeqErr)
                ' On a read failure the preview shows the error text instead of the sequence.
                If SeqErr <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                    rtfPreview.Text = SeqIoRoutX.SeqReadErrorText(SeqErr, CurSeqDb & "-" & CurSeqIndex)
                Else
                    StyleRec = New SEQLINE1X.SeqToRtfStyleRecord
                    With StyleRec
                        .FontName = MeFontName
                        .FontSize = MeFontSize
                        .BlankLinePercent = 100
                        .InsertFormationSize = 20
                        .SdFormatFontSize = 10.0F
                        .SelHangingIndent = 33
                    End With
                    SeqRout2X.RtfPopulateWithSequence(rtfPreview, CurSeqDb, CurSeqIndex, SeqRec, StyleRec, 1402)
                    If StringToFind.Length > 0 Then
                        Dim SeqText As String
                        Dim FindPos As Integer
                        SeqText = rtfPreview.Text
                        FindPos = InStr(1, SeqText, StringToFind, CompareMethod.Text)
                        ' InStr is 1-based and SelectionStart is 0-based, hence FindPos - 1.
                        ' Matches are searched in the rendered preview text, not the stored
                        ' record. Each next search starts one character later, so overlapping
                        ' matches are all marked: "aa" in "aaa" is highlighted at positions 1 and
                        ' 2.
                        Do While FindPos > 0
                            With rtfPreview
                                .SelectionStart = FindPos - 1
                                .SelectionLength = StringToFind.Length()
                                .SelectionBackColor = Color.Yellow
                            End With
                            ' Stops when the match was a single character at the very end, since
                            ' nothing is left to search.
                            If StringToFind.Length > 1 Or FindPos < SeqText.Length Then
                                FindPos = InStr(FindPos + 1, SeqText, StringToFind, CompareMethod.Text)
                            Else
                                FindPos = -1
                            End If
                        Loop
                    End If
                End If
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeSeqFont()
        Dim FontWasSelected As Boolean
        Try
            FontDialogX.FontDialogBasic(MeFontName, MeFontSize, FontWasSelected, 0)
            If FontWasSelected Then
                RegistryX.RegistryWriteString(REG_SEQ_FONT_NAME, MeFontName)
                RegistryX.RegistryWriteSingle(REG_SEQ_FONT_SIZE, MeFontSize)
                PreviewRefresh()
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuDisplayColorsAndFonts_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDisplayColorsAndFonts.Click
        MeTextColors()
    End Sub

    Private Sub MeTextColors()
        SeqRout2X.SeqColorsAndFonts()
        PreviewRefresh()
    End Sub

    Private Sub MeDateEdit()
        Dim DateChanged As Boolean
        Try
            If NotOneSelected("Edit date", 0) Then Exit Sub
            SeqIoRoutX.SeqDateEdit(CurSeqDb, CurSeqIndex, DateChanged)
            If DateChanged Then LoadData(CurId)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeSeqParse()
        Try
            If NotOneSelected("Parse", 0) Then Exit Sub
            ' The form is disabled while parsing and enabled again before focus returns to it.
            Me.Enabled = False
            PARSESINX.ParseSingleSequence(CurSeqDb, CurSeqIndex, 1)
            PreviewRefresh()
            Me.Enabled = True
            If Me.Visible Then
                NorleniaMisc.FormSetFocus(Me)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeProofread()
        Dim ErrorMessageHeader As String = ""
        Dim MsgStr As String = ""
        Dim Param As ProofSequencesX.StructProofFlags
        ' Param must be initialized before the proofread call uses it.
        Param.Initialize()
        Try
            If NotOneSelected(FIELDNAME_PROOFREAD, 0) Then Exit Sub

            ProofSequencesX.ProofreadSingleSequence(CurSeqDb, CurSeqIndex, Param, ErrorMessageHeader, MsgStr)
            PreviewRefresh()
            PRFGOX.ProofreadResults(Me, ErrorMessageHeader, CurSeqDb, CurSeqIndex)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub MeShowPosition()
        SeqRout2X.SeqShowPositionAtCursor(rtfPreview, CurSeqDb, CurSeqIndex, False)
    End Sub

    Private Function NotOneSelected(ByVal ActionStr As String, Optional ByVal OptionMask As Short = 0) As Boolean
        Dim MsgStr As String
        Dim WasLastSelectedItem As Boolean
        Try
            ' A True result tells the caller to stop. When nothing is selected it stops without a
            ' message.
            If XtraGridRout1X.XtraGridNothingIsSelected(GridControl1) Then
                NotOneSelected = True
                Exit Function
            End If
            NotOneSelected = XtraGridRout1X.XtraGridSelectedCount(GridControl1) > 1
            If NotOneSelected Then
                ' With several rows selected, the focused row is offered as the target. On OK the
                ' selection is reduced to that row, unless bit 1 of OptionMask is set, and the
                ' caller goes on.
                If XtraGridRout1X.XtraGridFocusedRowIsSelected(GridControl1) Then
                    Dim SeqId As String = XtraGridRout1X.XtraGridGetCellValueStringFromFocusedRow(GridControl1, FIELDNAME_SEQIDSTR)
                    MsgStr = SeqId & " was the last selected item." & vbCrLf & vbCrLf &
                            ActionStr & " this sequence?"
                    WasLastSelectedItem = (MyMsgBox2X.MyMsgBox2(MsgStr, MsgBoxStyle.OkCancel, "Several items selected",
                            MyMsgBox2X.MMB2.NONE, 2, 0, 0, "", "", "") = MsgBoxResult.Ok)
                    If WasLastSelectedItem Then
                        If (OptionMask And 1) = 0 Then
                            XtraGridRout1X.XtraGridSelectNone(GridControl1)
                            XtraGridRout1X.XtraGridSelectByFocusedRow(GridControl1)
                        End If
                        NotOneSelected = False
                    End If
                Else
                    ' The focused row is not among the selected ones, so there is no single row to
                    ' offer.
                    MsgStr = "Please select one item only, then try again."
                    MyMsgBox2X.MyMsgBox2NoReturn(MsgStr, MsgBoxStyle.OkOnly, "Several items selected",
                            MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                End If
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Function

    Private Sub MeSummary()
        MYMSGBOXX.MyTextViewerOwner(Me, 667, -1, MyMsgBox2X.MMB2.NONE,
                    FormCaption & " - Summary", SummaryHeader, Summary, "", 12803, 64, 0)
    End Sub

    Private Sub MeShowProperties()
        If NotOneSelected("Show properties", 0) Then Exit Sub
        SeqRout2X.SeqPropertiesShow(Me, CurSeqDb, CurSeqIndex)
    End Sub

    Private Sub MeRemove()
        ' Ignored while loading, since the arrays and grid rows are being rebuilt.
        If LoadDataIpFlag Then Exit Sub
        If XtraGridRout1X.XtraGridNothingIsSelected(GridControl1) Then Exit Sub
        ' Static guard against a second remove, e.g. Delete pressed again while one is still
        ' running.
        Static InFtt As Boolean = False
        If InFtt Then Exit Sub
        InFtt = True
        Try
            ' The scroll position is saved and restored after the reload so the view does not
            ' jump.
            Dim CurRowIndex As Integer = XtraGridRout1X.XtraGridTopRowIndexGet(GridControl1)
            MousePointerX.MousePush(Me, True)
            Dim UniqueIdOfSelectedRowToDisplay As Integer = XtraGridRout1X.XtraGridUniqueIdAfterDelete(GridControl1)
            Dim UniqueIdArray() As Integer = XtraGridRout1X.XtraGridGetSelectedArrayUniqueId(GridControl1, FIELDNAME_INDEX)
            Dim UpperBound As Integer = UniqueIdArray.Length() - 1
            ' UpperBound 0 means the array holds only the unused slot 0.
            If UpperBound > 0 Then
                Array.Sort(UniqueIdArray, 1, UpperBound)
                ' Ids are removed from the highest down. Shifting the tail of the arrays then
                ' never moves an id that still waits to be removed. Example: with NFound 5 and ids
                ' 2 and 4 selected, removing 4 leaves slots 1,2,3,5; removing 2 then leaves 1,3,5
                ' and NFound 3.
                For Ndx2 As Integer = UpperBound To 1 Step -1
                    Dim UniqueId As Integer = UniqueIdArray(Ndx2)
                    NFound -= 1
                    ' Every slot after the removed one moves down by one. The reads go no further
                    ' than the old NFound, which is still inside the arrays.
                    For Ndx As Integer = UniqueId To NFound
                        FoundSeqIndex(Ndx) = FoundSeqIndex(Ndx + 1)
                        FoundSeqDb(Ndx) = FoundSeqDb(Ndx + 1)
                    Next
                Next
                ' Row ids are array slots, so after the shift every later row has a new id and the
                ' grid has to be rebuilt.
                LoadData(UniqueIdOfSelectedRowToDisplay)
                XtraGridRout1X.XtraGridTopRowIndexPut(GridControl1, CurRowIndex)
            End If
            Misc.SetFocusTo(GridControl1)
            AfterNavigate()
            MousePointerX.MousePop(Me)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        InFtt = False
    End Sub

    Private Sub MeMove()
        Try
            Dim NewSeqIndex As Integer
            Dim MsgStr As String
            Dim Result As MsgBoxResult
            Dim NewSeqDb As String = ""
            Dim CurRow As Integer
            Dim SelectedArray() As Integer
            Dim NSelected As Integer
            Dim DisplaySeqIndex As Integer
            Dim DestinationDb As String
            Dim SeqRec As DatabaseCsdsX.SeqFirstRecord
            Dim CurDestinationDbLast As Integer
            Dim DestSeqIndex As Integer
            Dim HoldM As clsInProgress
            Dim J As Integer
            Dim FoundNdx As Integer
            Dim Success As Boolean
            Dim SeqErr As SeqIoRoutX.EnumSeqIoError
            Dim NMoved As Integer
            Dim ClosedWouldDelete As Boolean
            Dim ThisProgressions As Integer
            Dim ThisPhraseLines As Integer
            Dim NProgressions As Integer
            Dim NPhraseLines As Integer
            Dim NPrintList As Integer
            Dim NNotMoved As Integer

            SelectedArray = XtraGridRout1X.XtraGridGetSelectedArrayUniqueId(GridControl1, FIELDNAME_INDEX)
            NSelected = SelectedArray.Length() - 1

            ' SelectedArray is 1-based and slot 0 is not an item, so NSelected 0 means nothing is
            ' selected.
            If NSelected <= 0 Then
                Exit Sub
            ElseIf NSelected = 1 Then
                Dim F As frmSeqMoveBetween
                F = New frmSeqMoveBetween
                F.OldSeqDb = CurSeqDb
                F.OldSeqIndex = CurSeqIndex
                F.ShowDialog()
                NewSeqDb = F.NewSeqDb
                NewSeqIndex = F.NewSeqIndex
                F.Dispose()
                F = Nothing
                ' Nothing changes when the dialog returns the same database and index.
                If CurSeqDb <> NewSeqDb Or CurSeqIndex <> NewSeqIndex Then
                    FoundNdx = 0
                    Do While FoundNdx < NFound
                        FoundNdx += 1
                        If FoundSeqIndex(FoundNdx) = CurSeqIndex AndAlso FoundSeqDb(FoundNdx) = CurSeqDb Then
                            FoundSeqIndex(FoundNdx) = NewSeqIndex
                            FoundSeqDb(FoundNdx) = NewSeqDb
                            ' Setting FoundNdx to NFound ends the loop, so only the first slot
                            ' holding the old sequence is updated.
                            FoundNdx = NFound
                        End If
                    Loop
                    CurSeqIndex = NewSeqIndex
                    CurSeqDb = NewSeqDb
                    LoadData(CurId)
                End If
            Else
                DestinationDb = ""
                SeqRout2X.SeqDatabaseSelect("Move to", DestinationDb, CurDestinationDbLast, DisplaySeqIndex, Success,
                     16897)
                ' Leaving the database selection without success ends the move with nothing
                ' changed.
                If Success = False Then Exit Sub
                MsgStr = NSelected & " sequences selected." & vbCrLf & vbCrLf &
                        "Move these sequences to database " & DestinationDb & " ?"
                Result = MyMsgBox2X.MyMsgBox2(MsgStr, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2,
                        "Confirm Move", MyMsgBox2X.MMB2.NONE, 8192, 0, 0, "", "", "")
                ' The default button is No, so pressing Enter cancels the move.
                If Not Result = MsgBoxResult.Yes Then Exit Sub
                SeqRec = Csds2X.SeqDatabaseList.FirstRecGet(DestinationDb, SeqErr)
                If SeqErr <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                    MsgStr = "Error with destination database (" & DestinationDb & ")"
                    MyMsgBox2X.MyMsgBox2NoReturn(MsgStr, MsgBoxStyle.Exclamation, Me.Text, MyMsgBox2X.MMB2.DOCUMENT, 0, 0, 0, "", "", "")
                    Exit Sub
                End If
                ' New sequences are appended after the last index the destination's first record
                ' reports.
                DestSeqIndex = SeqRec.EndSeqIndex + 1
                HoldM = New clsInProgress

                With HoldM
                    .SetCallingForm(Me)
                    .FormCaption = ""
                    .IpMessage = "Moving sequences"
                    .CancelButtonVisible = True
                    .GaugeVisible = True
                    .GaugeMaxValue = NSelected
                    .BeginForm()
                End With

                J = 0
                NProgressions = 0
                NPhraseLines = 0
                NPrintList = 0
                NMoved = 0
                NNotMoved = 0
                ' Rows are processed from the highest id down. Each successful move takes the next
                ' free index in the destination, starting one past its EndSeqIndex. Example: with
                ' EndSeqIndex 40 and ids 3 and 7 selected, id 7 goes to 41 and id 3 to 42.
                Array.Sort(SelectedArray, 1, NSelected)
                CurRow = NSelected + 1
                Do While CurRow > 1 And Not HoldM.IsCancelled
                    CurRow -= 1
                    FoundNdx = SelectedArray(CurRow)
                    HoldM.LowerText = FoundSeqDb(FoundNdx) & "-" & FoundSeqIndex(FoundNdx) &
                            "  to  " & DestinationDb & "-" & DestSeqIndex
                    HoldM.TryDoEvents()
                    ' A sequence that is already in the destination counts as not moved and keeps
                    ' its index.
                    If FoundSeqDb(FoundNdx) = DestinationDb Then
                        NNotMoved += 1
                    Else
                        SeqRout2X.SeqMoveOneSequenceBetween(FoundSeqDb(FoundNdx), FoundSeqIndex(FoundNdx),
                                DestinationDb, DestSeqIndex, Success, ThisProgressions, ThisPhraseLines, ClosedWouldDelete)
                        If Success Then
                            NProgressions += ThisProgressions
                            NPhraseLines += ThisPhraseLines
                            If ClosedWouldDelete Then NPrintList += 1
                            ' The slot is updated in place so that its grid row id still points at
                            ' the moved sequence.
                            FoundSeqDb(FoundNdx) = DestinationDb
                            FoundSeqIndex(FoundNdx) = DestSeqIndex
                            DestSeqIndex += 1
                            ' With RemoveIfMovedFlag the rows are deleted one at a time, and the
                            ' grid is not reloaded afterward.
                            If RemoveIfMovedFlag Then XtraGridRout1X.XtraGridDeleteRowByUniqueId(GridControl1,
                                    FoundNdx)

                            NMoved += 1
                            HoldM.CounterValue = NMoved
                        Else
                            NNotMoved += 1
                        End If
                    End If
                    J += 1
                    HoldM.GaugeValue = J
                Loop
                HoldM.EndForm()
                HoldM = Nothing
                ' The current row's slot was updated in place if its sequence moved.
                CurSeqIndex = FoundSeqIndex(CurId)
                CurSeqDb = FoundSeqDb(CurId)
                If Not RemoveIfMovedFlag Then
                    LoadData(CurId)
                    XtraGridRout1X.XtraGridSelectByArrayUniqueId(GridControl1, SelectedArray, 1, 1, -1)
                End If

                MsgStr = NMoved & " sequences moved to " & DestinationDb & "."
                If NNotMoved > 0 Then MsgStr &= vbCrLf & NNotMoved & " sequences NOT MOVED due to same database or " &
                        "error."
                MsgStr &= vbCrLf & vbCrLf & PluralX.Plural(NProgressions, "update", 513) & "to dates database." & vbCrLf & PluralX.Plural(NPhraseLines,
                     "update", 513) & "to dances." & vbCrLf & PluralX.Plural(NPrintList, "update", 513) & "to print list."
                MyMsgBox2X.MyMsgBox2NoReturn(MsgStr, MsgBoxStyle.Information, "Success", MyMsgBox2X.MMB2.DOCUMENT, 8192, 0, 0, "", "", "")
            End If
            AfterNavigate()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuGridCustomize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGridCustomize.Click
        MeGridCustomize()
    End Sub

    Private Sub MeGridCustomize()
        XtraGridCustomizeX.XtraGridCustomize(GridControl1, MeGridInfo, "Find several sequences",
                CSDS1.OutputFolder)
        ' The customizer can turn the preview row on or off, so the flag and checkbox are synced
        ' from the grid afterward.
        UpdatePreviewLine(XtraGridRout1X.XtraGridPreviewIsVisible(GridControl1))
    End Sub

    ''' <summary>
    ''' TimerAfterNavigate (300 ms) is started here and by the selection and row-count handlers.
    ''' Start on a running timer does not restart it, so a burst of events ends in a single preview
    ''' refresh at the next tick.
    ''' </summary>
    Private Sub GridView1_FocusedRowChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        TimerAfterNavigate.Start()
    End Sub

    Private Sub GridView1_RowCountChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridView1.RowCountChanged
        TimerAfterNavigate.Start()
    End Sub

    Private Sub GridView1_SelectionChanged(ByVal sender As Object, ByVal e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView1.SelectionChanged
        TimerAfterNavigate.Start()
    End Sub

    Private Sub TimerAfterNavigate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAfterNavigate.Tick
        ' Stopped first so that one burst of grid events gives one refresh.
        TimerAfterNavigate.Stop()
        AfterNavigate()
    End Sub

    Private Sub mnuFileProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowProperties.Click
        MeShowProperties()
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        XtraGridRout1X.XtraGridSelectAll(GridControl1)
    End Sub

    Private Sub mnuSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectNone.Click
        XtraGridRout1X.XtraGridSelectNone(GridControl1)
    End Sub

    Private Sub mnuSelectInvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectInvert.Click
        XtraGridRout1X.XtraGridSelectInvert(GridControl1)
    End Sub

    Private Sub mnuAddItemsToPrintList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddItemsToPrintList.Click
        MeAddToPrintList()
    End Sub

    Private Sub cmdNewSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewSearch.Click
        ' Set before Close so the caller can read it once the form has closed.
        AnotherSearchFlag = True
        Me.Close()
    End Sub

    Private Sub MeAddToPrintList()
        Static InFtt As Boolean = False
        Try
            If LoadDataIpFlag Then Exit Sub
            If InFtt Then Exit Sub
            If XtraGridRout1X.XtraGridNothingIsSelected(GridControl1) Then Exit Sub
            InFtt = True
            MousePointerX.MousePush(Me, True)
            Dim DisplaySeqIndex As Integer
            Dim UniqueIdArray() As Integer = XtraGridRout1X.XtraGridGetSelectedArrayUniqueId(GridControl1, FIELDNAME_INDEX)
            Dim UpperBound As Integer = UniqueIdArray.Length() - 1
            If UpperBound > 0 Then
                ' The sort skips slot 0; items are added from the highest row id down.
                Array.Sort(UniqueIdArray, 1, UpperBound)
                For Ndx2 As Integer = UpperBound To 1 Step -1
                    DisplaySeqIndex = UniqueIdArray(Ndx2)
                    Csds2X.SeqPrintList.AddItem(FoundSeqDb(DisplaySeqIndex), FoundSeqIndex(DisplaySeqIndex), 1)
                Next
            End If
            Misc.SetFocusTo(GridControl1)
            MousePointerX.MousePop(Me)
            InFtt = False
            ' UpperBound is the number of items that were added.
            MsgBox(PluralX.Plural(UpperBound, "item", 513) & "added to sequence print list.")
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeAddToDance()
        Static InFtt As Boolean = False
        Try
            If LoadDataIpFlag Then Exit Sub
            If InFtt Then Exit Sub
            If XtraGridRout1X.XtraGridNothingIsSelected(GridControl1) Then Exit Sub
            InFtt = True
            MousePointerX.MousePush(Me, True)

            Dim DisplaySeqIndex As Integer
            Dim UniqueIdArray() As Integer = XtraGridRout1X.XtraGridGetSelectedArrayUniqueId(GridControl1, FIELDNAME_INDEX)
            Dim UpperBound As Integer = UniqueIdArray.Length() - 1
            If UpperBound > 0 Then
                Array.Sort(UniqueIdArray, 1, UpperBound)
                Dim SeqDbArr(UpperBound) As String
                Dim SeqIndexArr(UpperBound) As Integer
                For Ndx2 As Integer = UpperBound To 1 Step -1
                    DisplaySeqIndex = UniqueIdArray(Ndx2)
                    SeqDbArr(Ndx2) = FoundSeqDb(DisplaySeqIndex)
                    SeqIndexArr(Ndx2) = FoundSeqIndex(DisplaySeqIndex)
                Next
                ' One item goes to the single-item call, several to the multiple one; both arrays
                ' use the 1-based slots of the selection.
                If UpperBound = 1 Then
                    SeqRout2X.SeqAddToDance(SeqDbArr(1), SeqIndexArr(1))
                Else
                    SeqRout2X.SeqAddToDanceMultiple(SeqDbArr, SeqIndexArr)
                End If
            End If
            Misc.SetFocusTo(GridControl1)
            MousePointerX.MousePop(Me)
            InFtt = False
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub GridView1_GroupLevelStyle(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.GroupLevelStyleEventArgs) Handles GridView1.GroupLevelStyle
        XtraGridGroupButtons.XtraGridGroupButtonsResize(GridControl1, cmdGridExpandAll, cmdGridCollapseAll,
                ToolTip1)
    End Sub

    Private Sub cmdGridExpandAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGridExpandAll.Click
        XtraGridRout1X.XtraGridGroupsExpandAll(GridControl1)
    End Sub

    Private Sub cmdGridCollapseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGridCollapseAll.Click
        XtraGridRout1X.XtraGridGroupsCollapseAll(GridControl1)
    End Sub

    Private Sub mnuShowProgression_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowProgression.Click
        MeProgression()
    End Sub

    Private Sub MeProgression()
        Try
            If NotOneSelected("Show progression for", 0) Then Exit Sub
            ShowProgressionX.SeqShowProgression(Me, CurSeqDb, CurSeqIndex, 0)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuShowProgression2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowProgression2.Click
        MeProgression()
    End Sub

    Private Sub mnuUpload2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUpload2.Click
        MeUpload()
    End Sub

    Private Sub mnuAddItemsToPrintList2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddItemsToPrintList2.Click
        MeAddToPrintList()
    End Sub

    Private Sub mnuShowProperties2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowProperties2.Click
        MeShowProperties()
    End Sub

    Private Sub ContextMenuGrid_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuGrid.Opening
        ' This check also applies when the menu is opened by right-clicking the preview pane.
        If Not XtraGridRout1X.XtraGridDoubleClickOkay(GridControl1) Then e.Cancel = True
    End Sub

    Private Sub rtfPReview_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles rtfPreview.PreviewKeyDown
        Try
            Select Case e.KeyCode
                ' Ctrl+E inside the preview opens the text editor for the current sequence.
                Case System.Windows.Forms.Keys.E
                    If e.Control Then
                        MeEditSeq(False)
                    End If
            End Select
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub TimerFtt_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerFtt.Tick
        TimerFtt.Stop()
        ' -1 passes no row to keep, so the grid selects its first row after loading.
        LoadData(-1)
        Misc.SetFocusTo(GridControl1)
    End Sub

    Private Sub GridView1_CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        Dim DisplayText As String
        Try
            Select Case e.Column.FieldName
                Case FIELDNAME_SEQIDSTR
                    If Not IsDBNull(e.CellValue) Then
                        DisplayText = e.CellValue.ToString()
                        ' This repeats until no "-0" remains, so "A-000042" becomes "A-42". An
                        ' index of 0 shows as "A-", and a "-0" inside the database name is
                        ' collapsed as well. The cell value keeps its padding, so sorting and the
                        ' multi-item problem editor still see "A-000042".
                        While DisplayText.Contains("-0")
                            DisplayText = DisplayText.Replace("-0", "-")
                        End While
                        e.DisplayText = DisplayText
                    End If
            End Select
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub chkPreviewLine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPreviewLine.CheckedChanged
        Dim CheckState As Boolean = CheckBoxRoutX.CheckBoxIsChecked(chkPreviewLine)
        UpdatePreviewLine(CheckState)
    End Sub

    Private Sub UpdatePreviewLine(ByVal BoolVal As Boolean)
        Try
            PreviewLineFlag = BoolVal
            ' The checkbox is written only when it differs. The CheckedChanged that follows calls
            ' back here with the same value and stops at this test.
            If CheckBoxRoutX.CheckBoxIsChecked(chkPreviewLine) <> BoolVal Then
                CheckBoxRoutX.CheckBoxSetValue(chkPreviewLine, BoolVal)
            End If
            XtraGridRout1X.XtraGridPreviewVisiblePut(GridControl1, PreviewLineFlag)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdMoveToAnotherDatabase_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMoveToAnotherDatabase.Click
        MeMove()
    End Sub
End Class
