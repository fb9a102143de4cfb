Friend Class frmSeqGridList
    ''' <summary>
    ''' The members index the TB array and have no meaning outside this form.
    ''' </summary>
    Private Enum IM
        REMOVE
        MOVE_BETWEEN_DATABASES
        MOVE_WITHIN_DATABASE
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
    ''' <summary>
    ''' The caller sets these before the form loads. ToolbarInitialize reads the Show flags during
    ''' Load, so changing them later has no effect on the menus.
    ''' </summary>
    Public FormCaption As String
    Public FormIcon As MainX.MIL = MainX.MIL.EDIT
    '
    Public NameOfList As String = "the list"
    Public ShowAddToPrintListFlag As Boolean = True
    Public ShowAddToDanceFlag As Boolean = True
    Public ShowMoveToAnotherDbFlag As Boolean = False
    Public ShowMoveWithinDbFlag As Boolean = False
    '
    Public RemovedStr As String = ""
    Public ContentsStr As String = ""
    Public ModifiedFlag As Boolean
    '
    Private Const GRID_SAVE As String = "SlgnResults"
    Private Const GRID_SAVE_PREVIEW_WIDTH As String = "SlgnResultsSavePWidth"
    Private Const GRID_SAVE_PREVIEW_HEIGHT As String = "SlgnResultsSavePHeight"
    Private Const REG_PREVIEW_LINE As String = "SlgnResultsPreviewLine"
    Private Const REG_SHOW_PREVIEW As String = "SlgnResultsShowPreview"
    Private Const REG_SEQ_FONT_NAME As String = "SlgnResultsSeqFontName"
    Private Const REG_SEQ_FONT_SIZE As String = "SlgnResultsSeqFontSize"
    'The name of the grid column that contains a unique index, which must be as the primary key on the grid.
    Private Const FIELDNAME_INDEX As String = "ID"

    ''' <summary>
    ''' These names must match the columns added in GridInit and the fields filled in LoadData.
    ''' </summary>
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
    'The internal form variables
    Private FormLoadIpFlag As Boolean = True
    Private LoadDataFtt As Boolean = True
    Private LoadDataIpFlag As Boolean = False
    '
    Private PreviewLineFlag As Boolean
    Private ShowPreviewFlag As Boolean
    '
    Private ThisFormFtt As Boolean = True
    '
    Private CurSortCol As Short
    Private CurHiddenCol As Short
    Private CurId As Integer
    Private CurSeqIndex As Integer
    '
    Private GridHeight As Integer
    Private GridLeft As Integer
    Private GridTop As Integer
    Private GridWidth As Integer
    '
    Private RemovedCount As Integer
    Private CurSeqDb As String
    Private MeFontName As String
    Private MeFontSize As Single
    'These next three have the leftmost column unused so the column index matches up with array index
    Private NFound As Integer
    Private FoundSeqDb() As String
    Private FoundSeqIndex() As Integer
    '
    ' Holds information about the datatable that holds the information about the grid
    Private MeGridInfo As clsGridDataInformation
    ' Holds the actual datatable used by the grid to hold the data that is being displayed
    Private GridDataTable As DataTable
    '
    Private RemovedList As New clsPrintList()
    ''' <summary>
    ''' These hold the sequences still in the list and the ones removed. FormClosing turns them into
    ''' ContentsStr and RemovedStr.
    ''' </summary>
    Private ModifiedList As New clsPrintList()
    '
    ' These integer variables hold the indices of the toolbar buttons.
    Private TB(IM.dimension) As Integer

    ''' <summary>
    ''' This also sets CurId, CurSeqDb and CurSeqIndex. The single-item actions read those fields
    ''' instead of asking the grid again. OneSelectedFlag needs a positive ID from the
    ''' single-selected-row lookup, and the multi-item actions need only some selection.
    ''' </summary>
    Private Sub MeUpdateButtons()
        Try
            Dim SelectedFlag As Boolean = Not XtraGridRout1X.XtraGridNothingIsSelected(GridControl1)
            Dim OneSelectedFlag As Boolean = SelectedFlag
            If OneSelectedFlag Then
                CurId = XtraGridGetUniqueIdOfOnlySelectedRow(GridControl1)
                OneSelectedFlag = CurId > 0
                If OneSelectedFlag Then
                    ' FoundSeqDb and FoundSeqIndex are indexed directly by grid row ID.
                    CurSeqDb = FoundSeqDb(CurId)
                    CurSeqIndex = FoundSeqIndex(CurId)
                End If
            End If
            '
            TbButtonEnable(Toolbar1, TB(IM.REMOVE), SelectedFlag)
            TbButtonEnable(Toolbar1, TB(IM.MOVE_BETWEEN_DATABASES), SelectedFlag)
            TbButtonEnable(Toolbar1, TB(IM.MOVE_WITHIN_DATABASE), SelectedFlag)
            TbButtonEnable(Toolbar1, TB(IM.EDIT_GRAPHICS), OneSelectedFlag)
            TbButtonEnable(Toolbar1, TB(IM.EDIT_TEXT), OneSelectedFlag)
            TbButtonEnable(Toolbar1, TB(IM.SHOW_PROGRESSION), OneSelectedFlag)
            TbButtonEnable(Toolbar1, TB(IM.PARSE), OneSelectedFlag)
            TbButtonEnable(Toolbar1, TB(IM.PROOFREAD), OneSelectedFlag)
            TbButtonEnable(Toolbar1, TB(IM.PRINT), OneSelectedFlag)
            TbButtonEnable(Toolbar1, TB(IM.ADD_TO_DANCE), SelectedFlag And ShowAddToDanceFlag)
            TbButtonEnable(Toolbar1, TB(IM.UPLOAD), OneSelectedFlag)
            TbButtonEnable(Toolbar1, TB(IM.EDIT_DATE), OneSelectedFlag)
            TbButtonEnable(Toolbar1, TB(IM.PROBLEM), OneSelectedFlag)
            TbButtonEnable(Toolbar1, TB(IM.EDIT_PROPERTIES), OneSelectedFlag)
            TbButtonEnable(Toolbar1, TB(IM.SEQ_PROPERTIES), OneSelectedFlag)
            '
            mnuRemove.Enabled = SelectedFlag
            mnuRemove2.Enabled = SelectedFlag
            mnuMove.Enabled = SelectedFlag
            mnuMove2.Enabled = SelectedFlag
            mnuPrint.Enabled = OneSelectedFlag
            mnuPrint2.Enabled = OneSelectedFlag
            mnuUpload.Enabled = OneSelectedFlag
            mnuUpload2.Enabled = OneSelectedFlag
            mnuAddToDance.Enabled = SelectedFlag And ShowAddToDanceFlag
            mnuAddToDance2.Enabled = SelectedFlag And ShowAddToDanceFlag
            mnuEditGraphics.Enabled = OneSelectedFlag
            mnuEditGraphics2.Enabled = OneSelectedFlag
            mnuEditText.Enabled = OneSelectedFlag
            mnuEditText2.Enabled = OneSelectedFlag
            mnuShowProgression.Enabled = OneSelectedFlag
            mnuShowProgression2.Enabled = OneSelectedFlag
            mnuDateEdit.Enabled = OneSelectedFlag
            mnuDateEdit2.Enabled = OneSelectedFlag
            mnuProblemSeq.Enabled = SelectedFlag
            mnuProblemSeq2.Enabled = SelectedFlag
            mnuParse.Enabled = OneSelectedFlag
            mnuParse2.Enabled = OneSelectedFlag
            mnuProofread.Enabled = OneSelectedFlag
            mnuProofread2.Enabled = OneSelectedFlag
            mnuAddToPrintList.Enabled = SelectedFlag
            mnuAddToPrintList2.Enabled = SelectedFlag
            mnuShowProperties.Enabled = OneSelectedFlag
            mnuShowProperties2.Enabled = OneSelectedFlag

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Only the first activation starts TimerFtt. Loading waits for the timer tick so the form is
    ''' shown before the long load begins.
    ''' </summary>
    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated, Me.Shown
        Try
            If ThisFormFtt Then
                ThisFormFtt = False
                TimerFtt.Start()
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' KeyPreview is on, so Delete reaches the form before the grid. Removal follows
    ''' mnuRemove.Enabled, which keeps the key consistent with the menu. Ctrl+Delete and Alt+Delete
    ''' are ignored.
    ''' </summary>
    Private Sub Me_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As System.Windows.Forms.Keys = eventArgs.KeyCode
        Select Case KeyCode
            Case System.Windows.Forms.Keys.Delete
                If Not (eventArgs.Control OrElse eventArgs.Alt) Then
                    If mnuRemove.Enabled Then
                        eventArgs.Handled = True
                        MeRemove()
                    End If
                End If
        End Select
    End Sub
    ''' <summary>
    ''' FoundSeqDb, FoundSeqIndex and NFound must be filled by PopulateFromRangeStr or
    ''' PopulateFromList before TimerFtt fires LoadData.
    ''' </summary>
    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ThisFormFtt = True
        LoadDataFtt = True
        FormLoadIpFlag = True
        ModifiedFlag = False
        RemovedCount = 0
        '
        Try
            Text = FormCaption
            HandlerAddCloseFormOnEscapeOrControlQ(Me)
            rtfPreview.Text = ""
            panelContainer.Visible = False
            '
            BlueOrBlackInitAll(Me, 25)
            '
            ShowPreviewFlag = RegistryReadBoolean(REG_SHOW_PREVIEW, True)
            ' The saved preview size is limited to 67 to 2000 pixels, with 321 by 233 used when
            ' nothing is stored.
            Dim PWidth As Integer = RegistryReadInt32WithRange(GRID_SAVE_PREVIEW_WIDTH, 67, 2000, 321)
            Dim PHeight As Integer = RegistryReadInt32WithRange(GRID_SAVE_PREVIEW_HEIGHT, 67, 2000, 233)
            panelContainer.SetBounds(0, 0, PWidth, PHeight)
            '
            MeFontName = RegistryReadString(REG_SEQ_FONT_NAME, "Microsoft Sans Serif")
            MeFontSize = RegistryReadFontsize(REG_SEQ_FONT_SIZE, 10.0F)
            '
            SetPictureRout.FormSetIcon(Me, FormIcon)
            GridInit()
            ToolbarInitialize()
            '
            WindowAllowResize(panelContainer.Handle)
            FormPropertiesRestoreNew(Me, Me.Name, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' This is cleared outside the Try so it is reset even when loading fails.
        FormLoadIpFlag = False
    End Sub
    Private Sub Me_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        MeResize()
    End Sub
    ''' <summary>
    ''' The menu, toolbar, checkbox and grid are stacked with 8-pixel gaps, and the grid fills the
    ''' rest of the height. For example, a scale width of 969 gives a grid width of 969 - 16 = 953.
    ''' </summary>
    Private Sub MeResize()
        Try
            Dim Wid As Integer
            Dim Hgt As Integer
            GetScaleWidthHeight(Me, Wid, 347, Hgt, 211)
            ToolbarMove(Toolbar1, 8, MainMenu1.Top + MainMenu1.Height, -1)
            CheckBoxMove(chkPreviewLine, 16, Toolbar1.Top + Toolbar1.Height + 8)
            GridLeft = 8
            GridTop = chkPreviewLine.Top + chkPreviewLine.Height + 8
            GridHeight = Hgt - GridTop
            GridWidth = Wid - (GridLeft * 2)
            GridControl1.SetBounds(GridLeft, GridTop, GridWidth, GridHeight)
            MePreviewResize()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' This runs only after FormClosing has not cancelled, so layout and preview settings are saved
    ''' once per real close.
    ''' </summary>
    Private Sub Me_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            RegistryWriteInt32(GRID_SAVE_PREVIEW_WIDTH, panelContainer.Width)
            RegistryWriteInt32(GRID_SAVE_PREVIEW_HEIGHT, panelContainer.Height)
            RegistryWriteBoolean(REG_SHOW_PREVIEW, ShowPreviewFlag)
            XtraGridRegistryWriteSettings(GridControl1, GRID_SAVE)
            RegistryWriteBoolean(REG_PREVIEW_LINE, PreviewLineFlag)
            FormPropertiesSaveNew(Me, Me.Name)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub LoadData(ByVal PassedSaveId As Integer)
        Dim Db As String = String.Empty
        Dim MaxLevelStr As String = String.Empty
        Dim MaxLevelCapped As Integer
        Dim Datarow As DataRow
        Dim Result As SeqIoRoutX.EnumSeqIoError
        Dim Srec As DatabaseCsdsX.SeqRecord
        Dim LevelIndex As Integer
        Dim SeqText As String = String.Empty
        Dim SaveId As Integer
        Dim SeqIndex As Integer
        Dim SeqTextN As Integer
        Dim I As Integer
        Dim DbI As Integer
        Dim SelS As XtraGridRout1X.XtraGridSelectRecord
        Dim LDst As clsInProgress
        '
        If LoadDataIpFlag Then Exit Sub
        '
        LoadDataIpFlag = True
        Try
            Refresh()
            LDst = New clsInProgress()
            With LDst
                .SetCallingForm(Me)
                .FormCaption = Text
                .IpMessage = "populating grid  - " & Plural(NFound, "item", 512) & "..."
                .IpMsgFontSize = 10
                .CancelButtonVisible = True
                .ParentHourglassCursor = True
                .GaugeMaxValue = NFound
                .GaugeVisible = True
                .MakeModal = True
                .BeginForm()
            End With
            XtraGridPopulateBefore(GridControl1, GridDataTable)
            SelS = XtraGridGetSelectRecord(GridControl1)
            '
            If PassedSaveId > 0 Then
                SaveId = PassedSaveId
            ElseIf XtraGridNothingIsSelected(GridControl1) Then
                SaveId = -1
            Else
                SaveId = XtraGridGetUniqueIdOfOnlySelectedRow(GridControl1)
            End If
            'The first record in FoundSeqDb is empty because FoundSeqDb index starts at 1
            I = 0
            ' Cancelling the progress form ends the loop early and leaves only the rows built so
            ' far.
            Do While I < NFound And Not LDst.IsCancelled
                LDst.TryDoEvents()
                I += 1
                Db = FoundSeqDb(I)
                SeqIndex = FoundSeqIndex(I)
                DbI = SeqDatabaseList.IndexFromDatabaseName(Db)
                ' Entries whose database is not in SeqDatabaseList, or whose record fails to read,
                ' get no grid row. They stay in FoundSeqDb and still count toward NFound.
                If DbI > 0 Then
                    Srec = SeqDbDataRecGet(Db, SeqIndex, 1, Result)
                    If Result = SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                        Dim SeqDbDat As DatabaseCsdsX.SeqFirstRecord = SeqDatabaseList.FirstRecGet(Db, Result)
                        SeqDbMaxLevelGet(Db, MaxLevelStr, MaxLevelCapped, 0)
                        If Result = SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                            LevelIndex = SeqRecordToLevelIndex(Srec)
                            SeqText = SeqRecordToSeqText(Srec)
                            SeqTextN = NumberOfLinesX.NumberOfLines(SeqText)
                            With GridDataTable
                                Datarow = .NewRow()
                                'This is the unique index value, stored as the primary key on the grid
                                Datarow(FIELDNAME_INDEX) = I
                                'Insert the columns, with the sequence ID first
                                Datarow(FIELDNAME_SEQIDSTR) = Db & "-" & Format(SeqIndex, "000000")
                                'Now add the name of the level to the datarow, using the level index to get the name of the level
                                If SeqTextN <= 0 Then
                                    'If the sequence is empty, then put the word "empty" in the level column.
                                    Datarow(FIELDNAME_LEVELSTR) = "empty"
                                Else
                                    Datarow(FIELDNAME_LEVELSTR) = LevelIndToLevelStr(LevelIndex, 2)
                                End If
                                Datarow(FIELDNAME_HIDDEN_LEVELINDEX) = LevelIndex
                                'Set the values in the remaining columns
                                Datarow(FIELDNAME_OOR_CALLS) = SeqProblem.SeqRecToOutOfRangeStr(Srec, MaxLevelCapped, LevelIndex)
                                Datarow(FIELDNAME_PROBLEMS) = SeqProblem.SeqRecToProblemStr(Srec)
                                ' A year of 0 leaves LastModified as DBNull, so the cell stays
                                ' blank.
                                If Srec.LastModifiedYear > 0 Then
                                    Datarow(FIELDNAME_DATE) = DateSerialWrapper(Srec.LastModifiedYear, Srec.LastModifiedMonth, Srec.LastModifiedDay)
                                End If
                                Datarow(FIELDNAME_DIFFICULTY) = SeqDifficultyValueToStr(Srec.Difficulty)
                                Datarow(FIELDNAME_RATING) = RatingToFancyStr(Srec.Rating, 6)
                                ' Bit 2 of FlagMask feeds the Star column and bit 1 feeds the
                                ' Proofread column.
                                Datarow(FIELDNAME_STAR) = BooleanToStrYesOrEmpty((Srec.FlagMask And 2) <> 0)
                                ' Carriage returns are dropped and each line feed becomes " .. "
                                ' so the whole sequence fits on one preview line. For example, "a"
                                ' CR LF "b" becomes "a .. b".
                                Datarow(FIELDNAME_SEQTEXT) = SeqText.Replace(vbCr, "").Replace(vbLf, " .. ")
                                Datarow(FIELDNAME_PROOFREAD) = BooleanToStrEmptyOrNo((Srec.FlagMask And 1) <> 0)
                                Datarow(FIELDNAME_LINECOUNT) = SeqTextN
                                .Rows.Add(Datarow)
                            End With
                        End If
                    End If
                End If
                LDst.GaugeValue = I
            Loop
            XtraGridPopulateAfter(GridControl1, GridDataTable)
            ' The earlier selection is restored first. The SaveId navigation below then overrides
            ' the focus.
            XtraGridSelectRestore(GridControl1, SelS)
            '
            If LoadDataFtt Then
                LoadDataFtt = False
            End If
            '
            If SaveId <= 0 Then
                XtraGridNavigateTo(GridControl1, XtraGridRout3X.EnumXtraGridNavigate.FIRST, 0)
            Else
                XtraGridSelectByUniqueId(GridControl1, SaveId, 1)
            End If
            XtraGridSelectNodeIfNoneSelected(GridControl1)
            SetFocusTo(GridControl1)
            MeUpdateButtons()
            '
            LDst.EndForm()
            LDst = Nothing
        Catch ex As Exception
            If LDst IsNot Nothing Then LDst.EndForm()
            ExceptionMessage(ex, "")
        End Try
        ' These are cleared outside the Try so a failed load does not block later loads.
        ' AfterNavigate is called only after the flag is cleared because it returns early while a
        ' load is in progress.
        LoadDataIpFlag = False
        AfterNavigate()
    End Sub
    Private Sub ToolbarInitialize()
        Try
            Dim SCtrl As String = LocaleTranslate("Ctrl")
            '
            TbInit(Toolbar1, MainX.MasterImageList, TB)
            TbAddWithMenu(Toolbar1, TB(IM.REMOVE), 98, "Remove item(s) from list", mnuRemove) 'shouldn't really think of removal as editing
            TbSep(Toolbar1)
            TbAdd(Toolbar1, TB(IM.MOVE_WITHIN_DATABASE), 240, "Move to another place in the database")
            TbAddWithMenu(Toolbar1, TB(IM.MOVE_BETWEEN_DATABASES), 240, "Move to another database", mnuMove)
            TbSep(Toolbar1)
            TbAddWithMenu(Toolbar1, TB(IM.EDIT_GRAPHICS), 10, "Edit sequence [Graphics]" & "  (" & SCtrl & "+G)", mnuEditGraphics) 'shortcuts in tooltips
            TbAddWithMenu(Toolbar1, TB(IM.EDIT_TEXT), 9, "Edit sequence [Text]" & "  (" & SCtrl & "+E)", mnuEditText)
            TbSep(Toolbar1)
            TbAddWithMenu(Toolbar1, TB(IM.SHOW_PROGRESSION), 205, "Show progression", mnuShowProgression)
            TbSep(Toolbar1)
            TbAddWithMenu(Toolbar1, TB(IM.PARSE), 237, "Parse", mnuParse)
            TbAddWithMenu(Toolbar1, TB(IM.PROOFREAD), 200, "Proofread" & "  (F12)", mnuProofread)
            TbSep(Toolbar1)
            TbAddWithMenu(Toolbar1, TB(IM.PRINT), 20, "Print...", mnuPrint)
            TbAddWithMenu(Toolbar1, TB(IM.ADD_TO_DANCE), 1, "Add to dance", mnuAddToDance)
            TbAddWithMenu(Toolbar1, TB(IM.UPLOAD), 171, "Upload to choreo.example Choreography Database", mnuUpload)
            TbSep(Toolbar1)
            TbAddWithMenu(Toolbar1, TB(IM.SEQ_PROPERTIES), 46, "Show properties", mnuShowProperties)
            TbAddWithMenu(Toolbar1, TB(IM.EDIT_DATE), 139, "Edit date of sequence", mnuDateEdit)
            TbAddWithMenu(Toolbar1, TB(IM.PROBLEM), 125, "Problems" & "  (" & SCtrl & "+P)", mnuProblemSeq)
            ' This button has no linked menu item, so only the toolbar can start a properties
            ' edit.
            TbAdd(Toolbar1, TB(IM.EDIT_PROPERTIES), 138, "Properties")
            TbSep(Toolbar1)
            TbAddWithMenu(Toolbar1, TB(IM.SEQ_TEXT_COLORS), 61, "Sequence text colors and relative sizes...", mnuDisplayColorsAndFonts)
            TbAddWithMenu(Toolbar1, TB(IM.SEQ_FONT), 33, "Sequence font...", mnuSeqFont)
            TbSep(Toolbar1)
            TbAddWithMenu(Toolbar1, TB(IM.GRID_CUSTOMIZE), 87, "Customize grid", mnuGridCustomize)
            TbMinimizeWidth(Toolbar1, False)
            '
            MenuSetIcon(mnuFileClose, 117)
            MenuSetIcon(mnuSelectAll, 73)
            MenuSetIcon(mnuSelectInvert, 76)
            MenuSetIcon(mnuSelectNone, 75)
            MenuSetIcon(mnuRemove2, 98)
            MenuSetIcon(mnuMove2, 240)
            MenuSetIcon(mnuShowProgression2, 205)
            MenuSetIcon(mnuEditGraphics2, 10)
            MenuSetIcon(mnuEditText2, 9)
            MenuSetIcon(mnuProofread2, 200)
            MenuSetIcon(mnuPrint2, 20)
            MenuSetIcon(mnuUpload2, 171)
            MenuSetIcon(mnuAddToDance2, 1)
            MenuSetIcon(mnuDateEdit2, 139)
            MenuSetIcon(mnuProblemSeq2, 125)
            MenuSetIcon(mnuShowProperties2, 46)
            MenuSetIcon(mnuParse2, 237)
            '
            mnuAddToPrintList.Visible = ShowAddToPrintListFlag
            mnuAddToPrintList2.Visible = ShowAddToPrintListFlag
            mnuAddToDance.Visible = ShowAddToDanceFlag
            mnuAddToDance2.Visible = ShowAddToDanceFlag
            TbButtonSetVisible(Toolbar1, TB(IM.ADD_TO_DANCE), ShowAddToDanceFlag)
            mnuDashBefAddToDance.Visible = ShowAddToDanceFlag
            mnuDashBefAddToDance2.Visible = ShowAddToDanceFlag
            mnuMove.Visible = ShowMoveToAnotherDbFlag
            mnuMove2.Visible = ShowMoveToAnotherDbFlag
            TbButtonSetVisible(Toolbar1, TB(IM.MOVE_BETWEEN_DATABASES), ShowMoveToAnotherDbFlag)
            TbButtonSetVisible(Toolbar1, TB(IM.MOVE_WITHIN_DATABASE), ShowMoveWithinDbFlag)
            ' TB(IM.MOVE_BETWEEN_DATABASES) + 1 is the separator added right after the move
            ' button. It is hidden along with the button.
            TbButtonSetVisible(Toolbar1, TB(IM.MOVE_BETWEEN_DATABASES) + 1, ShowMoveToAnotherDbFlag)
            mnuDashBefMove.Visible = ShowMoveToAnotherDbFlag
            mnuDashBefMove2.Visible = ShowMoveToAnotherDbFlag
        Catch ex As Exception
            ExceptionMessage(ex, "")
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
        Me.Close() 'this is also linked to Esc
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
        SeqPrintAnySequence(CurSeqDb, CurSeqIndex)
    End Sub
    Private Sub MeUpload()
        Dim FailFlag As Boolean
        '
        Try
            If NotOneSelected("Upload", 0) Then Exit Sub
            SeqUpload(CurSeqDb, CurSeqIndex, FailFlag, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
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
    ''' <summary>
    ''' A right click in the preview opens the same context menu as the grid.
    ''' </summary>
    Private Sub rtfPreview_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles rtfPreview.MouseDown
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            ContextMenuGrid.Show()
        End If
    End Sub
    ''' <summary>
    ''' The static flag blocks a second toolbar click while an action is still running, for example
    ''' while a modal dialog is open.
    ''' </summary>
    Private Sub Toolbar1_ItemClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        Static IpFlag As Boolean = False
        If IpFlag Then Exit Sub
        IpFlag = True
        '
        Dim I As Double = Val(eventArgs.ClickedItem.Tag)
        Select Case I
            Case TB(IM.REMOVE) : MeRemove()
            Case TB(IM.MOVE_BETWEEN_DATABASES) : MeMove()
            Case TB(IM.MOVE_WITHIN_DATABASE) : MeMoveWithin()
            Case TB(IM.EDIT_GRAPHICS) : MeEditSeq(True)
            Case TB(IM.EDIT_TEXT) : MeEditSeq(False)
            Case TB(IM.SHOW_PROGRESSION) : MeProgression()
            Case TB(IM.PARSE) : MeSeqParse()
            Case TB(IM.PROOFREAD) : MeProofread()
            Case TB(IM.PRINT) : MePrint()
            Case TB(IM.ADD_TO_DANCE) : MeAddToDance()
            Case TB(IM.UPLOAD) : MeUpload()
            Case TB(IM.SEQ_PROPERTIES) : MeShowProperties()
            Case TB(IM.EDIT_DATE) : MeDateEdit()
            Case TB(IM.PROBLEM) : MeProblem()
            Case TB(IM.EDIT_PROPERTIES) : MeSeqPropertiesEdit()
            Case TB(IM.SEQ_TEXT_COLORS) : MeTextColors()
            Case TB(IM.SEQ_FONT) : MeSeqFont()
            Case TB(IM.GRID_CUSTOMIZE) : MeGridCustomize()
        End Select
        IpFlag = False
    End Sub
    ''' <summary>
    ''' Esc closes the form. FormClosing can still cancel the close.
    ''' </summary>
    Private Sub Me_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If Asc(eventArgs.KeyChar) = System.Windows.Forms.Keys.Escape Then
            eventArgs.Handled = True
            Me.Close() 'if you press the ESC key, exit
        End If
    End Sub
    ''' <summary>
    ''' The width-0 columns, HiddenLevelId and SeqText, are not shown as ordinary columns. SeqText
    ''' feeds the preview line instead. Saved settings are read last so the user's stored layout
    ''' overrides these defaults, with ascending ID as the default order.
    ''' </summary>
    Private Sub GridInit()
        Try
            MeGridInfo = New clsGridDataInformation
            With MeGridInfo
                .ColumnAdd(FIELDNAME_INDEX, 44, -1, "", 129, "Ordinal")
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
            End With
            XtraGridInitGridView(GridControl1, GRID_SAVE, 71, 3)
            GridDataTable = XtraGridCreateFromGridInfo(GridControl1, MeGridInfo, MainX.GifImageList, FIELDNAME_INDEX)
            PreviewLineFlag = RegistryReadBoolean(REG_PREVIEW_LINE, True)
            XtraGridPreviewInit(GridControl1, FIELDNAME_SEQTEXT, PreviewLineFlag, 0)
            UpdatePreviewLine(PreviewLineFlag)
            XtraGridRegistryReadSettings(GridControl1, GRID_SAVE, FIELDNAME_INDEX, XtraGridRout1X.XtraGridSort.Ascending)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub AfterNavigate()
        If LoadDataIpFlag Then Exit Sub
        Call PreviewRefresh()
        MeUpdateButtons()
    End Sub
    ''' <summary>
    ''' After editing, the grid is reloaded with the same ID so the edited row stays selected and
    ''' shows its updated columns.
    ''' </summary>
    Private Sub MeEditSeq(ByVal GraphicsModeFlag As Boolean)
        Try
            If NotOneSelected("Edit", 0) Then Exit Sub
            If GraphicsModeFlag Then
                SEQEDITX.SeqEditGraphics2(CurSeqDb, CurSeqIndex)
            Else
                SEQEDITX.SeqEditTextMode(CurSeqDb, CurSeqIndex, 0)
            End If
            LoadData(CurId)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' With nothing selected, NotOneSelected returns True and the method exits. A single selection
    ''' uses the current-item fields, and a multiple selection passes the padded sequence ID
    ''' strings.
    ''' </summary>
    Private Sub MeProblem()
        Dim ChangeFlag As Boolean
        Try
            Dim NumSelected As Integer = XtraGridSelectedCount(GridControl1)
            If NumSelected = 0 Then
                If NotOneSelected("Edit problems", 0) Then Exit Sub
            End If
            If NumSelected = 1 Then
                Call SeqProblemsEditSingleItem(CurSeqDb, CurSeqIndex, ChangeFlag)
            Else
                Dim StrArray() As String = XtraGridGetSelectedArrayStr(GridControl1, FIELDNAME_SEQIDSTR)
                Call SeqProblemsEditMultipleItems(StrArray, ChangeFlag)
            End If
            ' The grid is reloaded only when the dialog reports a change.
            If ChangeFlag Then LoadData(CurId)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub MeSeqPropertiesEdit()
        Dim ChangeFlag As Boolean
        Try
            If NotOneSelected("Edit properties", 0) Then Exit Sub
            SeqPropertiesEdit(Me, CurSeqDb, CurSeqIndex, ChangeFlag)
            If ChangeFlag Then LoadData(CurId)
        Catch ex As Exception
            ExceptionMessage(ex, "")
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
    Private Sub mnuShowPreviewPane_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuShowPreviewPane.Click
        ShowPreviewFlag = Not ShowPreviewFlag
        AfterNavigate()
    End Sub
    Private Sub MePreviewResize()
        PreviewRout.PreviewResize(GridControl1, panelContainer, rtfPreview, cmdPreviewClose, cmdPreviewOpen, True)
    End Sub
    Private Sub rtfPreview_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rtfPreview.DoubleClick
        MeShowPosition()
    End Sub
    ''' <summary>
    ''' The preview is shown only when it is enabled and a row is selected. The open button appears
    ''' only when the preview is hidden and a row is selected.
    ''' </summary>
    Private Sub PreviewRefresh()
        Try
            Dim RowFoundFlag As Boolean = False
            Dim Result As SeqIoRoutX.EnumSeqIoError
            Dim Srec As DatabaseCsdsX.SeqRecord
            Dim StyleS As SEQLINE1X.SeqToRtfStyleRecord
            '
            If XtraGridNothingIsSelected(GridControl1) Then
            Else
                RowFoundFlag = True
            End If
            mnuShowPreviewPane.Checked = ShowPreviewFlag And RowFoundFlag
            panelContainer.Visible = ShowPreviewFlag And RowFoundFlag
            cmdPreviewClose.Visible = ShowPreviewFlag And RowFoundFlag
            cmdPreviewOpen.Visible = Not ShowPreviewFlag And RowFoundFlag
            If panelContainer.Visible Then
                panelContainer.BringToFront()
            End If
            If ShowPreviewFlag Then
                ' The current item is found by trying, in order, the single selected row, then the
                ' focused row if it is selected, then the first selected row.
                CurId = XtraGridGetUniqueIdOfOnlySelectedRow(GridControl1)
                If CurId <= 0 AndAlso XtraGridFocusedRowIsSelected(GridControl1) Then
                    CurId = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
                End If
                If CurId <= 0 Then
                    CurId = XtraGridGetUniqueIdOfFirstSelectedRow(GridControl1)
                End If
                If CurId <= 0 Then
                    rtfPreview.Text = ""
                Else
                    ' This updates the current-item fields used by the single-item actions.
                    CurSeqDb = FoundSeqDb(CurId)
                    CurSeqIndex = FoundSeqIndex(CurId)
                    Srec = SeqDbDataRecGet(CurSeqDb, CurSeqIndex, 0, Result)
                    If Result <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                        rtfPreview.Text = SeqIoRoutX.SeqReadErrorText(Result, CurSeqDb & "-" & CStr(CurSeqIndex))
                    Else
                        With StyleS
                            .FontName = MeFontName
                            .FontSize = MeFontSize
                            .BlankLinePercent = 100
                            .InsertFormationSize = 20
                            .SdFormatFontSize = 10
                            .SelHangingIndent = 33
                        End With
                        Call SeqRout2X.RtfPopulateWithSequence(rtfPreview, CurSeqDb, CurSeqIndex, Srec, StyleS, 1402)
                    End If
                End If
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub MeSeqFont()
        Dim ChangeFlag As Boolean
        Try
            FontDialogBasic(MeFontName, MeFontSize, ChangeFlag, 0)
            If ChangeFlag Then
                RegistryWriteString(REG_SEQ_FONT_NAME, MeFontName)
                RegistryWriteSingle(REG_SEQ_FONT_SIZE, MeFontSize)
                PreviewRefresh()
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub mnuDisplayColorsAndFonts_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDisplayColorsAndFonts.Click
        MeTextColors()
    End Sub
    Private Sub MeTextColors()
        Call SeqRout2X.SeqColorsAndFonts()
        Call PreviewRefresh()
    End Sub
    Private Sub MeDateEdit()
        Dim ChangeFlag As Boolean
        Try
            If NotOneSelected("Edit date", 0) Then Exit Sub
            Call SeqDateEdit(CurSeqDb, CurSeqIndex, ChangeFlag)
            If ChangeFlag Then LoadData(CurId)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' The form is disabled during the parse to block input, then re-enabled, refocused and given a
    ''' fresh preview.
    ''' </summary>
    Private Sub MeSeqParse()
        Try
            If NotOneSelected("Parse", 0) Then Exit Sub
            Enabled = False
            PARSESINX.ParseSingleSequence(CurSeqDb, CurSeqIndex, 1)
            PreviewRefresh()
            Enabled = True
            If Visible Then NorleniaMisc.FormSetFocus(Me)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' The preview is refreshed before the results dialog opens so it reflects any changes from
    ''' proofreading.
    ''' </summary>
    Private Sub MeProofread()
        Dim OkayFlag As String = String.Empty
        Dim Remark As String = String.Empty
        Dim OptionStr As ProofSequencesX.StructProofFlags
        '
        OptionStr.Initialize()
        Try
            If NotOneSelected("Proofread", 0) Then Exit Sub
            Call ProofreadSingleSequence(CurSeqDb, CurSeqIndex, OptionStr, OkayFlag, Remark)
            PreviewRefresh()
            PRFGOX.ProofreadResults(Me, OkayFlag, CurSeqDb, CurSeqIndex)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub MeShowPosition()
        SeqShowPositionAtCursor(rtfPreview, CurSeqDb, CurSeqIndex, False)
    End Sub
    ''' <summary>
    ''' This returns True when the action should not go ahead. When several rows are selected and
    ''' the focused row is one of them, the user may confirm acting on that row alone.
    ''' </summary>
    Private Function NotOneSelected(ByVal ActionStr As String, ByVal LocalOptionMask As Short) As Boolean
        Try
            If XtraGridNothingIsSelected(GridControl1) Then
                NotOneSelected = True
            Else
                ' Nothing selected, or more than one, counts as "not one", unless the prompt below
                ' resolves it.
                NotOneSelected = XtraGridSelectedCount(GridControl1) > 1
                If NotOneSelected Then
                    'There were several lines selected
                    Dim Response As MsgBoxResult
                    Dim Q As String
                    If XtraGridFocusedRowIsSelected(GridControl1) Then
                        Dim S As String = XtraGridGetCellValueStringFromFocusedRow(GridControl1, FIELDNAME_SEQIDSTR)
                        Q = S & " was the last selected item." & vbCrLf & vbCrLf & ActionStr & " this sequence?"
                        Response = MyMsgBox2(Q, MsgBoxStyle.OkCancel, "Several items selected", MyMsgBox2X.MMB2.NONE, 2, 0, 0, "", "", "")
                        If Response = MsgBoxResult.Ok Then
                            ' Bit 1 of LocalOptionMask keeps the existing selection. Every caller
                            ' here passes 0, so the selection always shrinks to the focused row.
                            If (LocalOptionMask And 1) = 0 Then
                                'The clear/no-clear feature seems like a good idea, but I'm worried that action doesn't match intention.
                                'Sometimes, idly perusing the grid, I press an action key (especially mnuCtrlP, problem seq) just because
                                'I happen to be there at that moment. Consequently I've blown the entire contents out of the water as
                                'the information got lost (and I discovered that it was _impossible_ to restore previous information,
                                'infuriatingly). It's too important a feature to simply dump.
                                '
                                'Convenience doesn't warrant destruction as risk.
                                'UPDATE: the information has to be cleared, because the only reason you would want an information
                                'item, like a "PROBLEM" which has meaning for just one sequence, would be to copy it _to_ another
                                'sequence, not to copy the entire contents of one sequence for use in (multiple) other sequences.
                                XtraGridSelectNone(GridControl1)
                                XtraGridSelectByFocusedRow(GridControl1)
                                MeUpdateButtons()
                            End If
                            NotOneSelected = False
                        End If
                    Else
                        Q = "Please select one item only, then try again."
                        MyMsgBox2NoReturn(Q, vbOKOnly, "Several items selected", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                    End If
                End If
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Function
    Private Sub MeShowProperties()
        If NotOneSelected("Show properties", 0) Then Exit Sub
        SeqPropertiesShow(Me, CurSeqDb, CurSeqIndex)
    End Sub
    Private Sub MeRemove()
        If LoadDataIpFlag Then Exit Sub
        If XtraGridNothingIsSelected(GridControl1) Then Exit Sub
        Static DbusyFlag As Boolean = False
        If DbusyFlag Then Exit Sub
        DbusyFlag = True
        '
        Try
            MousePush((Me), True)
            Dim UnitId As Integer
            Dim LowRowNumber As Integer
            Dim TopRowIndex As Integer = XtraGridTopRowIndexGet(GridControl1)
            ' The row to select after deletion is taken before FoundSeqDb and FoundSeqIndex are
            ' shifted and the grid is rebuilt.
            Dim NewSelect As Integer = XtraGridUniqueIdAfterDelete(GridControl1)
            Dim SelArray() As Integer = XtraGridGetSelectedArrayUniqueId(GridControl1, FIELDNAME_INDEX)
            Dim HighRowNumber As Integer = SelArray.Length - 1
            If HighRowNumber > 0 Then
                ' Slot 0 of the selection array is left out of the sort and the loop, so only 1 to
                ' Length-1 hold selected IDs. Sorting makes the descending walk below go from the
                ' highest ID to the lowest.
                System.Array.Sort(SelArray, 1, HighRowNumber)
                ' Rows are removed from the highest ID down because each removal shifts every
                ' later entry one slot lower. For example, take IDs 2 and 5 out of 6 entries.
                ' Removing 5 first moves entry 6 into slot 5, and removing 2 then moves slots 3 to
                ' 5 down. Going in ascending order would make the pending ID 5 point at what was
                ' entry 6.
                For LowRowNumber = HighRowNumber To 1 Step -1
                    UnitId = SelArray(LowRowNumber)
                    RemovedList.AddItem(FoundSeqDb(UnitId), FoundSeqIndex(UnitId), 1)
                    ' ModifiedList tracks the sequences still in the list and RemovedList the ones
                    ' taken out. Both are turned into strings in FormClosing for the caller.
                    ModifiedList.RemoveItem(FoundSeqDb(UnitId), FoundSeqIndex(UnitId), 1)
                    NFound -= 1
                    ' After NFound drops by one, entries I+1 to the old NFound are copied down one
                    ' slot. For example, removing 5 of 6 copies slot 6 into slot 5. The old last
                    ' slot keeps a stale value, but it now lies past NFound and is never read.
                    For I As Integer = UnitId To NFound
                        FoundSeqDb(I) = FoundSeqDb(I + 1)
                        FoundSeqIndex(I) = FoundSeqIndex(I + 1)
                    Next I
                    RemovedCount += 1
                Next
                ' The reload gives the rows fresh IDs 1 to NFound, so grid IDs match array slots
                ' again after the shift.
                LoadData(NewSelect)
                ' The scroll position is put back after the reload so the view does not jump to
                ' the top.
                XtraGridTopRowIndexPut(GridControl1, TopRowIndex)
            End If
            SetFocusTo(GridControl1)
            AfterNavigate()
            MousePop(Me)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        DbusyFlag = False
    End Sub
    Private Sub MeMove()
        Try
            If NotOneSelected("Move", 0) Then Exit Sub
            Dim NewDb As String
            Dim NewIndex As Integer
            Dim Frm As New frmSeqMoveBetween
            With Frm
                .OldSeqDb = CurSeqDb
                .OldSeqIndex = CurSeqIndex
                .ShowDialog()
                NewDb = .NewSeqDb
                NewIndex = .NewSeqIndex
            End With
            Frm.Dispose()
            Frm = Nothing
            If CurSeqDb <> NewDb Or CurSeqIndex <> NewIndex Then
                Dim I As Integer = 0
                Do While I < NFound
                    I += 1
                    If FoundSeqIndex(I) = CurSeqIndex AndAlso FoundSeqDb(I) = CurSeqDb Then
                        FoundSeqIndex(I) = NewIndex
                        FoundSeqDb(I) = NewDb
                        I = NFound
                    End If
                Loop
                CurSeqIndex = NewIndex
                CurSeqDb = NewDb
                LoadData(-1)
            End If
            AfterNavigate()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' The selected sequence to another place in its database (frmSeqMoveWithin); the grid then
    ''' shows the database's new order.
    ''' </summary>
    Private Sub MeMoveWithin()
        Try
            If NotOneSelected("Move", 0) Then Exit Sub
            With New frmSeqMoveWithin
                .PassedSeqDb = CurSeqDb
                .SeqIndexToMove = CurSeqIndex
                .ShowDialog()
                If .SuccessFlag Then LoadData(-1)
                .Dispose()
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub mnuGridCustomize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGridCustomize.Click
        MeGridCustomize()
    End Sub
    Private Sub MeGridCustomize()
        ' The preview-line state is read back from the grid so the checkbox follows any change
        ' made in the customize dialog.
        XtraGridCustomize(GridControl1, MeGridInfo, Text, CSDS1.OutputFolder)
        UpdatePreviewLine(XtraGridPreviewIsVisible(GridControl1))
    End Sub
    Private Sub GridView1_CustomDrawCell(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView1.CustomDrawCell
        Try
            Dim FieldName As String = e.Column.FieldName
            Select Case FieldName
                Case FIELDNAME_SEQIDSTR
                    If Not IsDBNull(e.CellValue) Then
                        'Make the sequence display as desired: (1) make a string of the value; (2) strip out "-0"; (3) assign that result to the DisplayText
                        Dim Sstr As String = e.CellValue.ToString
                        ' String.Replace makes one pass over non-overlapping matches, so "-000042"
                        ' becomes only "-00042". The loop repeats until "-42" is left. An index of
                        ' 0 would display as "ABC-".
                        While Sstr.Contains("-0")
                            Sstr = Sstr.Replace("-0", "-")
                        End While
                        e.DisplayText = Sstr
                    End If
            End Select
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Starting a WinForms timer that is already running does not restart it. A burst of focus,
    ''' row-count and selection events therefore produces one AfterNavigate about 300 ms after the
    ''' first event.
    ''' </summary>
    Private Sub GridView1_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged
        TimerAfterNavigate.Start()
    End Sub
    Private Sub GridView1_RowCountChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridView1.RowCountChanged
        TimerAfterNavigate.Start()
    End Sub
    Private Sub GridView1_SelectionChanged(ByVal sender As Object, ByVal e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView1.SelectionChanged
        TimerAfterNavigate.Start()
    End Sub
    ''' <summary>
    ''' The timer is stopped first so each burst is handled only once.
    ''' </summary>
    Private Sub TimerAfterNavigate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAfterNavigate.Tick
        TimerAfterNavigate.Stop()
        AfterNavigate()
    End Sub
    Private Sub mnuShowProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowProperties.Click
        MeShowProperties()
    End Sub
    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        XtraGridSelectAll(GridControl1)
    End Sub
    Private Sub mnuSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectNone.Click
        XtraGridSelectNone(GridControl1)
    End Sub
    Private Sub mnuSelectInvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectInvert.Click
        XtraGridSelectInvert(GridControl1)
    End Sub
    Private Sub mnuAddToPrintList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddToPrintList.Click
        MeAddToPrintList()
    End Sub
    ''' <summary>
    ''' Items are added from the highest ID down. The count in the message is the number of selected
    ''' rows.
    ''' </summary>
    Private Sub MeAddToPrintList()
        Static BusyFlag As Boolean = False
        '
        Try
            If LoadDataIpFlag OrElse BusyFlag Then Exit Sub
            If XtraGridNothingIsSelected(GridControl1) Then Exit Sub
            BusyFlag = True
            MousePush((Me), True)
            '
            Dim UnitId As Integer
            Dim SelArray() As Integer = XtraGridGetSelectedArrayUniqueId(GridControl1, FIELDNAME_INDEX)
            Dim HighRowNumber As Integer = SelArray.Length - 1
            If HighRowNumber > 0 Then
                System.Array.Sort(SelArray, 1, HighRowNumber)
                For LowRowNumber As Integer = HighRowNumber To 1 Step -1
                    UnitId = SelArray(LowRowNumber)
                    SeqPrintList.AddItem(FoundSeqDb(UnitId), FoundSeqIndex(UnitId), 1)
                Next
            End If
            SetFocusTo(GridControl1)
            MousePop((Me))
            BusyFlag = False
            MsgBox(Plural(HighRowNumber, "item", 513) & "added to sequence print list.")
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Db and IndexArray are 1-based to match the selection array. A single item goes through
    ''' SeqAddToDance and several go through SeqAddToDanceMultiple.
    ''' </summary>
    Private Sub MeAddToDance()
        Static BusyFlag As Boolean = False
        '
        Try
            If LoadDataIpFlag OrElse BusyFlag Then Exit Sub
            If XtraGridNothingIsSelected(GridControl1) Then Exit Sub
            BusyFlag = True
            MousePush((Me), True)
            '
            Dim UnitId As Integer
            Dim SelArray() As Integer = XtraGridGetSelectedArrayUniqueId(GridControl1, FIELDNAME_INDEX)
            Dim HighRowNumber As Integer = SelArray.Length - 1
            If HighRowNumber > 0 Then
                System.Array.Sort(SelArray, 1, HighRowNumber)
                Dim Db(HighRowNumber) As String
                Dim IndexArray(HighRowNumber) As Integer
                For LowRowNumber As Integer = HighRowNumber To 1 Step -1
                    UnitId = SelArray(LowRowNumber)
                    Db(LowRowNumber) = FoundSeqDb(UnitId)
                    IndexArray(LowRowNumber) = FoundSeqIndex(UnitId)
                Next
                If HighRowNumber = 1 Then
                    SeqAddToDance(Db(1), IndexArray(1))
                Else
                    SeqAddToDanceMultiple(Db, IndexArray)
                End If
            End If
            SetFocusTo(GridControl1)
            MousePop((Me))
            BusyFlag = False
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' The expand and collapse buttons are resized to follow the grid's group rows.
    ''' </summary>
    Private Sub GridView1_GroupLevelStyle(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Grid.GroupLevelStyleEventArgs) Handles GridView1.GroupLevelStyle
        XtraGridGroupButtonsResize(GridControl1, cmdGridExpandAll, cmdGridCollapseAll, ToolTip1)
    End Sub
    Private Sub cmdGridExpandAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGridExpandAll.Click
        XtraGridGroupsExpandAll(GridControl1)
    End Sub
    Private Sub cmdGridCollapseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGridCollapseAll.Click
        XtraGridGroupsCollapseAll(GridControl1)
    End Sub
    Private Sub mnuShowProgression_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowProgression.Click
        MeProgression()
    End Sub
    Private Sub MeProgression()
        Try
            If NotOneSelected("Show progression for", 0) Then Exit Sub
            ShowProgressionX.SeqShowProgression(Me, CurSeqDb, CurSeqIndex, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub mnuShowProgression2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowProgression2.Click
        MeProgression()
    End Sub
    Private Sub mnuUpload2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUpload2.Click
        MeUpload()
    End Sub
    Private Sub mnuAddToPrintList2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddToPrintList2.Click
        MeAddToPrintList()
    End Sub
    Private Sub mnuShowProperties2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowProperties2.Click
        MeShowProperties()
    End Sub
    Private Sub ContextMenuGrid_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuGrid.Opening
        'This handles the double-click. If I try to Cancel myself, the menu still pops up; it has to be here
        If Not XtraGridDoubleClickOkay(GridControl1) Then
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Ctrl+E in the preview starts a text-mode edit, matching the Edit menu shortcut.
    ''' </summary>
    Private Sub rtfPReview_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles rtfPreview.PreviewKeyDown
        Try
            Dim KeyCode As System.Windows.Forms.Keys = e.KeyCode
            Select Case KeyCode
                Case System.Windows.Forms.Keys.E
                    If e.Control Then MeEditSeq(False)
            End Select
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' The prompt appears only after something was removed. Yes sets ModifiedFlag, No clears it,
    ''' and Cancel keeps the form open. DefaultButton2 makes No the default.
    ''' </summary>
    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim RemovedN As Integer
        Dim ContN As Integer
        Try
            If RemovedCount > 0 Then
                RemovedList.AfterMultipleChanges()
                RemovedList.GetAllDataInStringFormat(RemovedStr, RemovedN)
                ModifiedList.GetAllDataInStringFormat(ContentsStr, ContN)
                If RemovedN > 0 Then
                    Dim Str As String = RemovedStr & vbCrLf & vbCrLf & Plural(RemovedN, "sequence", 513) & "removed from grid." & vbCrLf & vbCrLf & "Save changes to " & NameOfList & " ?"
                    Dim Response As MsgBoxResult = MyMsgBox2Owner(Me, Str, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Confirm Save Changes", MyMsgBox2X.MMB2.ME, 17152, 256, 0, "", "", "")
                    Select Case Response
                        Case MsgBoxResult.Yes : ModifiedFlag = True
                        Case MsgBoxResult.No : ModifiedFlag = False
                        Case Else : e.Cancel = True
                    End Select
                End If
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub chkPreviewLine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPreviewLine.CheckedChanged
        Call UpdatePreviewLine(CheckBoxIsChecked(chkPreviewLine))
    End Sub
    ''' <summary>
    ''' The checkbox is set only when it differs. Setting it fires CheckedChanged, which calls back
    ''' in with the same value and then stops here.
    ''' </summary>
    Private Sub UpdatePreviewLine(ByVal BoolVal As Boolean)
        Try
            PreviewLineFlag = BoolVal
            If CheckBoxIsChecked(chkPreviewLine) <> BoolVal Then
                CheckBoxSetValue(chkPreviewLine, BoolVal)
            End If
            XtraGridPreviewVisiblePut(GridControl1, PreviewLineFlag)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' The timer is stopped first so it fires once. The database list is refreshed before LoadData
    ''' because LoadData looks up each database by name and skips any it cannot find.
    ''' </summary>
    Private Sub TimerFtt_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerFtt.Tick
        Try
            TimerFtt.Stop()
            MeResize()
            DoEvents()
            SeqDatabaseList.RefreshWithInProgress(Me)
            LoadData(-1)
            SetFocusTo(GridControl1)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' A range string that fails to parse closes the form before it loads. Unlike PopulateFromList,
    ''' this leaves ContentsStr unchanged.
    ''' </summary>
    Public Sub PopulateFromRangeStr(ByVal RangeStr As String)
        Try
            Dim TempList As New clsPrintList
            Dim Db As String = String.Empty
            Dim SeqIndex As Integer
            Dim I As Integer
            Dim Lflag As Boolean
            '
            TempList.AddFromStr(RangeStr, Lflag, "PN", 9)
            If Not Lflag Then
                Me.Close()
                Exit Sub
            End If
            NFound = TempList.GetNItems()
            ReDim FoundSeqDb(NFound)
            ReDim FoundSeqIndex(NFound)
            For I = 1 To NFound
                TempList.ExtractNextItem(Db, SeqIndex)
                FoundSeqDb(I) = Db
                FoundSeqIndex(I) = SeqIndex
                ModifiedList.AddItem(Db, SeqIndex, 1)
            Next
            TempList.Clear()
            TempList = Nothing
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Each entry is a range from A to B, and an entry with A = -1 is skipped. For example,
    ''' database "X" with A=3 and B=5 adds three items. The arrays are sized from GetNItems, which
    ''' must equal the total of all the ranges.
    ''' </summary>
    Public Sub PopulateFromList(ByRef ResultsList As clsPrintList)
        Try
            Dim Db As String = String.Empty
            Dim I As Integer
            Dim A As Integer
            Dim B As Integer
            Dim StrN As Integer
            Dim Str As String
            '
            With ResultsList
                NFound = .GetNItems()
                ReDim FoundSeqDb(NFound)
                ReDim FoundSeqIndex(NFound)
                Dim Inc As Integer = 0 'can't use NFound for this code because this code allows for ranges to be entered
                For I = 1 To .GetNEntry()
                    .GetEntryByIndex(I, Db, A, B)
                    If A <> -1 Then
                        For J As Integer = A To B
                            Inc += 1
                            FoundSeqDb(Inc) = Db
                            FoundSeqIndex(Inc) = J
                            ModifiedList.AddItem(Db, J, 1)
                        Next J
                    End If
                Next I
            End With
            Str = ""
            ModifiedList.GetAllDataInStringFormat(Str, StrN)
            ContentsStr = Str
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
End Class
