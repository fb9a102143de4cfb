Partial Class frmCurrentPosition
    ' The position at a clicked place of a sequence: the sequence text (rtfSequence) with the
    ' line reached highlighted, the dancers there (PictureAfter) and the getins and getouts of
    ' that position (the GETIN and GETOUT databases, by perm number).

    ''' <summary>The set a getin starts from: a squared set of this many dancers.</summary>
    Private Enum ShowFunctionEnum
        ''' <summary>
        ''' In ProcessClick this value is passed to StateDataSquareUp to build the starting position
        ''' when no sequence database is named (SeqDbName empty).
        ''' </summary>
        Current_1 = 8
    End Enum

    ''' <summary>
    ''' Chosen for pass or command 1 (getin) and opened with SqdbDatabaseOpen before its records are
    ''' read, added, edited or toggled; the name also appears in the open-failure message.
    ''' </summary>
    Private Const GETIN_DB As String = "GETIN"
    Private Const GETOUT_DB As String = "GETOUT"
    ''' <summary>
    ''' Perm number of the current position, set by ProcessClick. Any value of 0 or less means the
    ''' position has no perm. PopulateGetinGetout then shows the bad-formation panel and loads no
    ''' rows, AfterNavigate disables New, and PicturePopulate leaves the perm out of lblSeqInfo.
    ''' </summary>
    Private MePerm4 As Integer = -1

    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            Text = FORM_CAPTION
            CsdsX.UseMainIcon(Me)
            ' Each setting is read from the registry with the default given here, so a first run
            ' works without stored values.
            DancerSize = RegistryReadInt32(REG_DANCER_SIZE, 32)
            MeLeftFontName = RegistryReadString(REG_LEFT_FONT_NAME, "Arial")
            MeLeftFontSize = RegistryReadSingle(REG_LEFT_FONT_SIZE, 10)
            MeRightFontName = RegistryReadString(REG_RIGHT_FONT_NAME, "Arial")
            MeRightFontSize = RegistryReadSingle(REG_RIGHT_FONT_SIZE, 10)
            ' Shared fallback for the second row colour of both grids when the registry holds
            ' none.
            DefaultColorTwo = Color.FromArgb(235, 245, 255)
            ColorInOne = RegistryReadColor(REG_COLOR_IN_ONE, Color.White)
            ColorInTwo = RegistryReadColor(REG_COLOR_IN_TWO, DefaultColorTwo)
            ColorOutOne = RegistryReadColor(REG_COLOR_OUT_ONE, Color.White)
            ColorOutTwo = RegistryReadColor(REG_COLOR_OUT_TWO, DefaultColorTwo)
            LimitOnLevelFlag = RegistryReadBoolean(REG_LIMIT_ON_LEVEL, False)
            ' Setting the box raises chkLimitOnLevel_CheckStateChanged, which writes the same
            ' value back and refills the grids only when ThisFormFtt is False.
            CheckBoxSetValue(chkLimitOnLevel, LimitOnLevelFlag)
            MusicControl1.Visible = ShowMusicControlFlag
            ToolbarsInit()
            ' Each grid gets its own column set built by GridInfoNew, so the two grids have
            ' identical columns but separate objects.
            GetinGridInfo = GridInfoNew()
            GetoutGridInfo = GridInfoNew()
            XtraGridInitGridView(GridControlGetin, GETIN_SAVE, 65, 2)
            XtraGridInitGridView(GridControlGetout, GETOUT_SAVE, 65, 2)
            ' FIELDNAME_RECINDEX is the row's unique id: PopulateGetinGetout stores the database
            ' record index there, and selection and focused-row lookups go through it.
            GetinGridDataTable = XtraGridCreateFromGridInfo(GridControlGetin, GetinGridInfo, Nothing, FIELDNAME_RECINDEX)
            GetoutGridDataTable = XtraGridCreateFromGridInfo(GridControlGetout, GetoutGridInfo, Nothing, FIELDNAME_RECINDEX)
            ' Saved layouts are applied after the tables exist, falling back to ascending record
            ' index.
            XtraGridRegistryReadSettings(GridControlGetin, GETIN_SAVE, FIELDNAME_RECINDEX, XtraGridSort.Ascending)
            XtraGridRegistryReadSettings(GridControlGetout, GETOUT_SAVE, FIELDNAME_RECINDEX, XtraGridSort.Ascending)
            AddHandler GridView1.DoubleClick, AddressOf GridView1_DoubleClick
            AddHandler GridView2.DoubleClick, AddressOf GridView2_DoubleClick
            AddHandler GridView1.FocusedRowChanged, AddressOf GridView1_FocusedRowChanged
            AddHandler GridView2.FocusedRowChanged, AddressOf GridView2_FocusedRowChanged
            AddHandler GridView1.RowCountChanged, AddressOf GridView1_RowCountChanged
            AddHandler GridView2.RowCountChanged, AddressOf GridView2_RowCountChanged
            AddHandler GridView1.SelectionChanged, AddressOf GridView1_SelectionChanged
            AddHandler GridView2.SelectionChanged, AddressOf GridView2_SelectionChanged
            AddHandler GridView1.CustomDrawCell, AddressOf GridView1_CustomDrawCell
            AddHandler GridView1.ShowFilterPopupListBox, AddressOf GridView1_ShowFilterPopupListBox
            AddHandler GridView2.ShowFilterPopupListBox, AddressOf GridView2_ShowFilterPopupListBox
            AddHandler MusicControl1.Play, AddressOf MusicControl1_Play
            AddHandler GridView2.CustomDrawCell, AddressOf GridView2_CustomDrawCell
            AddHandler GridControlGetin.Enter, AddressOf GridControlGETIN_Enter
            AddHandler GridControlGetout.Enter, AddressOf GridControlGetout_Enter
            AddHandler GridControlGetin.KeyDown, AddressOf GridControlGETIN_ProcessGridKey
            AddHandler GridControlGetout.KeyDown, AddressOf GridControlGetout_ProcessGridKey
            AddHandler ContextMenuGetin.Opening, AddressOf ContextMenuGETIN_Opening
            AddHandler ContextMenuGetout.Opening, AddressOf ContextMenuGetout_Opening
            AddHandler UseDefaultToolStripMenuItem.Click, AddressOf UseDefaultToolStripMenuItem_Click
            AddHandler UseDefaultToolStripMenuItem1.Click, AddressOf UseDefaultToolStripMenuItem1_Click
            AddHandler ToolbarNavigate.ItemClicked, AddressOf ToolbarNavigate_ItemClicked
            AddHandler TimerFtt.Tick, AddressOf TimerFtt_Tick
            GridControlGetin.ContextMenuStrip = ContextMenuGetin
            GridControlGetout.ContextMenuStrip = ContextMenuGetout
            ' The whole sequence is shown; the text given (up to the clicked line) is the position.
            ' The display's remarks (database, warnings, difficulty) are dropped, as MeCopySeqTextIntoArray does.
            Dim Clicked() As String = MeCopySeqTextIntoArray(If(SeqText, ""))
            ' Shown starts as the clicked text itself and is replaced by the full stored record
            ' only if the record still begins with that text.
            Dim Shown() As String = Clicked
            ' A record is looked up only when a database is named and SeqIndex is positive;
            ' otherwise the clicked text alone is shown.
            If Not String.IsNullOrEmpty(SeqDbName) AndAlso SeqIndex > 0 Then
                Dim Ier As SeqIoRoutX.EnumSeqIoError
                Dim Rec As DatabaseCsdsX.SeqRecord = SeqIoRoutX.SeqDbDataRecGet(SeqDbName, SeqIndex, 5, Ier)
                If Ier = SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                    ' SdFormatFlag later makes RefreshAll use a fixed-width font for rtfSequence.
                    SdFormatFlag = (Rec.FlagMask And SEQ_SD_STYLE_BIT) <> 0
                    ' As the display shows it: no formatting characters, formation markers drawn as pictures.
                    Dim RecLines As New List(Of String)
                    ' Carriage returns are removed first, so splitting on line feeds gives one
                    ' element per line for both CR-LF and LF text.
                    For Each L As String In SeqRecordToSeqText(Rec).Replace(vbCr, "").Split(CChar(vbLf))
                        SeqLineRemoveFormatting(L)
                        ' Marker-only lines are left out, keeping the record's lines in step with
                        ' the clicked text for the comparison below.
                        If L.Trim <> "(#formation#)" Then RecLines.Add(L)
                    Next
                    Dim All() As String = MeCopySeqTextIntoArray(String.Join(vbLf, RecLines))
                    ' The record is shown when the clicked text is its beginning (it was not edited since).
                    Dim Fits As Boolean = All.Length >= Clicked.Length
                    For I As Integer = 1 To Clicked.Length - 1
                        ' Fits is tested first, so All is never indexed past its end when it is
                        ' shorter than Clicked. A mismatch keeps Fits False for the rest of the
                        ' loop.
                        If Fits AndAlso All(I).Trim <> Clicked(I).Trim Then Fits = False
                    Next I
                    If Fits Then Shown = All
                End If
            End If
            ' The join skips element 0 and takes every later line.
            rtfSequence.Text = String.Join(vbLf, Shown, 1, Shown.Length - 1)
            ' MeSeqText is cut from Shown, not from Clicked, so it is an exact prefix of
            ' rtfSequence.Text. Its length is therefore the character index where the clicked line
            ' ends, which Me_Activated highlights.
            MeSeqText = String.Join(vbLf, Shown, 1, Clicked.Length - 1)
            ' Option 1 only sets the text font and builds the line table; the position and grids
            ' are filled on first activation.
            RefreshAll(1)
            FormPropertiesRestoreNew(Me, Me.Name, 4)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' These five column names are the fields PopulateGetinGetout fills in each DataRow, and
    ''' FIELDNAME_MASTERID is read back by AfterNavigate.
    ''' </summary>
    Private Function GridInfoNew() As clsGridDataInformation
        Dim G As New clsGridDataInformation
        G.ColumnAdd(FIELDNAME_RECINDEX, 50, -1, "", 1 Or 128)
        G.ColumnAdd(FIELDNAME_LEVEL, 40, -1, "", 2)
        G.ColumnAdd(FIELDNAME_TEXT, 400, -1, "", 1024)
        G.ColumnAdd(FIELDNAME_DELETED, 40, -1, "", 2)
        G.ColumnAdd(FIELDNAME_MASTERID, 60, -1, "", 1 Or 128, "Master ID")
        Return G
    End Function

    Private Sub ToolbarsInit()
        TbInit(Toolbar1, MainX.MasterImageList, TB)
        TbAdd(Toolbar1, TB(IM.FORMATION_BITMAP), 81, "Formation bitmap")
        TbAdd(Toolbar1, TB(IM.FONT), 33, "Font")
        TbAdd(Toolbar1, TB(IM.ICON_SIZE), 31, "Formation size")
        ' The getin and getout toolbars get the same buttons in one loop, each from its own id
        ' array (TGETIN or TGETOUT). RecordCommand later compares a clicked item's Tag against
        ' these arrays.
        For Each Pair As Object() In {New Object() {ToolbarGetin, TGETIN}, New Object() {ToolbarGetout, TGETOUT}}
            Dim T As ToolStrip = CType(Pair(0), ToolStrip)
            Dim A() As Integer = CType(Pair(1), Integer())
            TbInit(T, MainX.MasterImageList, A)
            TbAdd(T, A(ID.NEW), 70, "New record")
            TbAdd(T, A(ID.EDIT), 30, "Edit record")
            TbAdd(T, A(ID.PROGRESSION), 162, "Show progression")
            TbAdd(T, A(ID.PROOFREAD), 45, "Proofread")
            TbAdd(T, A(ID.TOGGLE_DELETE), 32, "Delete / un-delete")
            TbAdd(T, A(ID.COLOR), 63, "Row colors")
            TbAdd(T, A(ID.FONT), 33, "Font size")
        Next
        ' TN indices are added in the order First, Previous, Next, Last, after a font button.
        TbInit(ToolbarNavigate, MainX.MasterImageList, TN)
        TbAdd(ToolbarNavigate, TN(INN.FONT), 33, "Font")
        TbAdd(ToolbarNavigate, TN(INN.FIRST), ImgV.Arrow_Left_Top, "First")
        TbAdd(ToolbarNavigate, TN(INN.PREVIOUS), ImgV.Arrow_Left, "Previous")
        TbAdd(ToolbarNavigate, TN(INN.NEXT), ImgV.Arrow_Right, "Next")
        TbAdd(ToolbarNavigate, TN(INN.LAST), ImgV.Arrow_Right_Top, "Last")
    End Sub

    ''' <summary>
    ''' Runs on both Activated and Shown but does its work once, guarded by ThisFormFtt. The order
    ''' matters: the line table and highlight need the laid-out text box, and ProcessClick must set
    ''' CurStateData and MePerm4 before RefreshAll(0) draws the position and fills the grids.
    ''' </summary>
    Private Sub Me_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated, Me.Shown
        If Not ThisFormFtt Then Exit Sub
        ThisFormFtt = False
        MakeLineTable()
        HighlightSelection(MeSeqText.Length, 0)
        ProcessClick()
        RefreshAll(0)
        TimerFtt.Start()
    End Sub

    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is refused while PopulateGetinGetout is filling the grids.
        If PopulateIpFlag Then e.Cancel = True
    End Sub

    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Grid layouts and window placement are written back so the next Me_Load restores
            ' them.
            XtraGridRegistryWriteSettings(GridControlGetin, GETIN_SAVE)
            XtraGridRegistryWriteSettings(GridControlGetout, GETOUT_SAVE)
            FormPropertiesSaveNew(Me, Me.Name)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape : e.Handled = True : Close()
            ' F1 and F2 move focus to the getin and getout grid respectively.
            Case Keys.F1 : e.Handled = True : SetFocusTo(GridControlGetin)
            Case Keys.F2 : e.Handled = True : SetFocusTo(GridControlGetout)
        End Select
    End Sub

    Private Sub Me_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ' The text-box check covers resize events raised before the control exists.
        If WindowState = FormWindowState.Minimized OrElse rtfSequence Is Nothing Then Exit Sub
        ' The sequence box fills the client height below its top, less an 8-pixel margin, but
        ' never drops below half of MIN_SEQ_HEIGHT.
        rtfSequence.Height = Math.Max(MIN_SEQ_HEIGHT \ 2, ClientSize.Height - rtfSequence.Top - 8)
        ' Wrapping changes with the width, so the row figures are rebuilt; before first activation
        ' Me_Activated builds them instead.
        If Not ThisFormFtt Then MakeLineTable()
    End Sub

    ''' <summary>
    ''' Lf(1..NLf): the 1-based position of each line's line feed in rtfSequence (one past the text for the last);
    ''' LineCount(i) the rows line i takes in the box and RowStart(i) the row it ends on.
    ''' </summary>
    Private Sub MakeLineTable()
        ' Example: text "A" LF "BB" LF "C" (length 6) has line feeds at 1 and 4, so Ends is {1, 4,
        ' 6}, NLf 3 and Lf is 2, 5, 7. Without wrapping, RowStart is 0, 1, 2 and each LineCount is
        ' 1.
        Dim T As String = rtfSequence.Text
        Dim Ends As New List(Of Integer)
        Dim P As Integer = T.IndexOf(vbLf)
        While P >= 0
            Ends.Add(P)
            P = T.IndexOf(vbLf, P + 1)
        End While
        Ends.Add(T.Length)
        NLf = Ends.Count
        ' One extra slot past NLf holds the Integer.MaxValue sentinel, so any character position
        ' compares below the last entry.
        MaxNLf = NLf + 1
        ReDim Lf(MaxNLf), LineCount(MaxNLf), RowStart(MaxNLf)
        Dim PrevRow As Integer = -1
        For I As Integer = 1 To NLf
            Lf(I) = Ends(I - 1) + 1
            ' Index T.Length lies past the text, so it is clamped to the last character. Max(0)
            ' covers empty text, where Length - 1 is -1.
            RowStart(I) = rtfSequence.GetLineFromCharIndex(Math.Max(0, Math.Min(Ends(I - 1), T.Length - 1)))
            ' Rows since the previous line's end row give the rows this line wraps over; at least
            ' 1 is kept even if two ends share a row.
            LineCount(I) = Math.Max(1, RowStart(I) - PrevRow)
            PrevRow = RowStart(I)
        Next I
        Lf(MaxNLf) = Integer.MaxValue
        LineCount(0) = 0
    End Sub

    ''' <summary>
    ''' Executes the sequence up to MeSeqText's end from the set its database starts with: the
    ''' position reached (CurStateData), its perm number, and what failed if a line did.
    ''' </summary>
    Private Sub ProcessClick()
        Try
            Dim Lines() As String = MeCopySeqTextIntoArray(MeSeqText)
            ' Element 0 is not a sequence line, so NLines counts elements 1 onward.
            Dim NLines As Integer = Lines.Length - 1
            Dim Handl(DatabaseCsdsX.SEQ_MAX_N_HANDL) As Short
            Dim NHandl, FailLine As Integer
            Dim States() As DatabaseCsdsX.StateDataRecord = Nothing
            Dim ErrorStr As String = ""
            ' A named database supplies its own start state; otherwise the dancers start squared
            ' with Current_1 (8) dancers.
            Dim Start As DatabaseCsdsX.StateDataRecord = If(String.IsNullOrEmpty(SeqDbName), StateDataSquareUp(ShowFunctionEnum.Current_1), PINDSEQX.SeqStartState(SeqDbName))
            PINDSEQX.SeqTextExecute(Start, Lines, NLines, Handl, NHandl, States, FailLine, ErrorStr, False)
            ' States(NLines) is the state after the last executed line. With no lines, the start
            ' state itself is the position.
            CurStateData = If(NLines > 0, DatabaseCsdsX.CopyOfStateDataRecord(States(NLines)), Start)
            ' FailLine is 0 when every line executed.
            SuccessFlag = (FailLine = 0)
            LastTextLine = ""
            ' Scans backward for the last non-blank line. If all lines are blank LastTextLine
            ' stays empty, and PicturePopulate shows "(Start)".
            For I As Integer = NLines To 1 Step -1
                If Lines(I).Trim.Length > 0 Then LastTextLine = Lines(I).Trim : Exit For
            Next I
            rtfErrorMessage.Text = ErrorStr
            ' The error text and its picture appear only when execution failed.
            rtfErrorMessage.Visible = Not SuccessFlag
            PictureError.Visible = Not SuccessFlag
            ' The perm computed here drives every getin and getout lookup in PopulateGetinGetout.
            MePerm4 = SQDBROUTX.StateDataToPermNumber(CurStateData, HeadsSidesOkayFlag)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Redraws the position and refills both grids (OptionMask 1: only the text font changed).</summary>
    Private Sub RefreshAll(ByVal OptionMask As Short)
        ' A font change shifts where lines wrap, so the line table is rebuilt with the new font
        ' before returning.
        If (OptionMask And 1) <> 0 Then
            rtfSequence.Font = New Font(If(SdFormatFlag, "Courier New", MeRightFontName), MeRightFontSize)
            MakeLineTable()
            Exit Sub
        End If
        PicturePopulate()
        ' Which 3 sets both bits, refilling the getin and the getout grid.
        PopulateGetinGetout(3, -1)
    End Sub

    ''' <summary>Draws the dancers of CurStateData, with the last line danced above them.</summary>
    Private Sub PicturePopulate()
        Try
            rtfAfter.Font = New Font(MeLeftFontName, MeLeftFontSize)
            rtfAfter.Text = If(String.IsNullOrEmpty(LastTextLine), "(Start)", LastTextLine)
            PictureDrawFormation(PictureAfter, CurStateData, DancerSize, 0.0F, DP_EXTEND_BIT)
            ' The container only grows, never shrinks, keeping the picture plus an 8-pixel margin
            ' visible.
            PictureContainer.Width = Math.Max(PictureContainer.Width, PictureAfter.Left + PictureAfter.Width + 8)
            PictureContainer.Height = Math.Max(PictureContainer.Height, PictureAfter.Top + PictureAfter.Height + 8)
            ' Example: database "X", SeqIndex 12 and a positive perm give "X-12" followed by the
            ' perm text; with no database only the perm part remains.
            lblSeqInfo.Text = If(String.IsNullOrEmpty(SeqDbName), "", SeqDbName & "-" & SeqIndex) & If(MePerm4 > 0, "   Perm # " & SQDBROUTX.PermNumberToPermStr(MePerm4), "")
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the getin (Which bit 1) and getout (bit 2) grids with the records of the position's
    ''' perm; with "limit on level" only those at or below the sequence database's level.
    ''' SelectRecIndex, when above 0, is selected afterwards.
    ''' </summary>
    Private Sub PopulateGetinGetout(ByVal Which As Integer, ByVal SelectRecIndex As Integer)
        ' Re-entry guard. While the flag is set, the form cannot close and AfterNavigate ignores
        ' grid events raised by the refill.
        If PopulateIpFlag Then Exit Sub
        PopulateIpFlag = True
        Try
            Dim MaxLevelStr As String = ""
            Dim MaxLevelIndex As Integer = 0
            ' MaxLevelIndex stays 0 unless the limit is on and a database is named, and 0 turns
            ' the level filter off below.
            If LimitOnLevelFlag AndAlso Not String.IsNullOrEmpty(SeqDbName) Then SeqIoRoutX.SeqDbMaxLevelGet(SeqDbName, MaxLevelStr, MaxLevelIndex, 0)
            chkLimitOnLevel.Text = "Limit to " & If(MaxLevelStr.Length > 0, MaxLevelStr, "the sequence's level")
            ' A position no getin or getout can be stored for (not eight dancers, no perm).
            lblBadSquaredb.Text = "Formation not supported in GETIN or GETOUT database"
            ' The panel shows when there is no perm; a database open failure further down can also
            ' show it.
            panelBadSquaredb.Visible = MePerm4 <= 0
            For Pass As Integer = 1 To 2
                ' Pass 1 is the getin grid and pass 2 the getout grid; a pass runs only if its bit
                ' is set in Which.
                If (Which And Pass) = 0 Then Continue For
                Dim Grid As DevExpress.XtraGrid.GridControl = If(Pass = 1, GridControlGetin, GridControlGetout)
                Dim Table As DataTable = If(Pass = 1, GetinGridDataTable, GetoutGridDataTable)
                Dim DbName As String = If(Pass = 1, GETIN_DB, GETOUT_DB)
                XtraGridPopulateBefore(Grid, Table)
                Dim N As Integer = 0
                If MePerm4 > 0 Then
                    Dim ErrFlag As Boolean
                    ' Must come before the Sqdb reads below, which name no database.
                    SqdbDatabaseOpen(DbName, TableIdEnum.Get_1, ErrFlag)
                    If ErrFlag Then
                        lblBadSquaredb.Text = "The " & DbName & " database could not be opened."
                        panelBadSquaredb.Visible = True
                    Else
                        Dim First, Last As Integer
                        ' First of 0 or less means the sorted part holds no record of this perm,
                        ' and no range is taken.
                        SqdbLocRange(MePerm4, First, Last)
                        Dim Indices As New List(Of Integer)
                        If First > 0 Then
                            For I As Integer = First To Last
                                Indices.Add(I)
                            Next I
                        End If
                        ' Records past the sorted part are read one by one.
                        For I As Integer = Math.Max(1, SqdbLastRecSorted4 + 1) To SqdbDatabaseNRec4
                            If SqdbRecordReadByRecIndex(I).Perm = MePerm4 AndAlso Not Indices.Contains(I) Then Indices.Add(I)
                        Next I
                        For Each I As Integer In Indices
                            Dim Rec As DatabaseCsdsX.SquaredbRecord = SqdbRecordReadByRecIndex(I)
                            ' Each listed record's perm is checked again before it becomes a row.
                            If Rec.Perm <> MePerm4 Then Continue For
                            If MaxLevelIndex > 0 AndAlso LEVROUTX.LevelIndexFromLevelStr(Rec.LevelStr) > MaxLevelIndex Then Continue For
                            Dim Lines() As String = SqdbTextArrayFromSqdbRec(Rec, 0)
                            ' Lines from element 1 on are joined, so two lines "A" and "B" become
                            ' "A / B".
                            Dim TextStr As String = String.Join(" / ", Lines, 1, Lines.Length - 1).Trim
                            UndoStar(TextStr)
                            Dim Row As DataRow = Table.NewRow()
                            ' The database record index is stored as the row id, which
                            ' RecordCommand reads back through the focused row.
                            Row(FIELDNAME_RECINDEX) = I
                            Row(FIELDNAME_LEVEL) = LEVROUTX.LevelIndexFromLevelStr(Rec.LevelStr)
                            Row(FIELDNAME_TEXT) = TextStr
                            Row(FIELDNAME_DELETED) = If(SqdbRecordIsDeleted(Rec), "Yes", "")
                            Row(FIELDNAME_MASTERID) = Rec.MasterUniqueId
                            Table.Rows.Add(Row)
                            N += 1
                        Next
                    End If
                End If
                XtraGridPopulateAfter(Grid, Table)
                If SelectRecIndex > 0 Then XtraGridSelectByUniqueId(Grid, SelectRecIndex, 3)
                ' N counts only rows that passed the perm and level checks.
                If Pass = 1 Then lblNItemGetin.Text = Plural(N, "getin", 1) Else lblNItemGetout.Text = Plural(N, "getout", 1)
            Next Pass
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' Cleared outside Try so an exception cannot leave the guard set, which would block
        ' closing and every later fill.
        PopulateIpFlag = False
        ' Called after the flag is cleared, since AfterNavigate returns early while it is set.
        GetinAfterNavigate()
        GetoutAfterNavigate()
        UpdateFocus()
    End Sub

    Private Sub GetinAfterNavigate()
        AfterNavigate(GridControlGetin, ToolbarGetin, TGETIN, lblGetinIRec, lblGetinMasterID)
    End Sub

    Private Sub GetoutAfterNavigate()
        AfterNavigate(GridControlGetout, ToolbarGetout, TGETOUT, lblGetoutIRec, lblGetoutMasterID)
    End Sub

    ''' <summary>Shows the focused record's number and master id, and enables the record buttons.</summary>
    Private Sub AfterNavigate(ByVal Grid As DevExpress.XtraGrid.GridControl, ByVal T As ToolStrip, ByVal A() As Integer, ByVal LblRec As Label, ByVal LblMaster As Label)
        If PopulateIpFlag Then Exit Sub
        Dim RecIndex As Integer = XtraGridGetUniqueIdOfFocusedRow(Grid)
        ' A focused row has a positive record index; an empty grid gives none.
        Dim Has As Boolean = RecIndex > 0
        LblRec.Text = If(Has, "Record # " & RecIndex, "")
        Dim MasterId As Integer = If(Has, XtraGridGetCellValueIntegerFromFocusedRow(Grid, FIELDNAME_MASTERID, 0), 0)
        LblMaster.Text = If(MasterId > 0, "Master ID " & MasterId, "")
        For Each K As ID In {ID.EDIT, ID.PROGRESSION, ID.PROOFREAD, ID.TOGGLE_DELETE}
            TbButtonEnable(T, A(K), Has)
        Next
        ' New needs only a perm for the position, not a focused row.
        TbButtonEnable(T, A(ID.NEW), MePerm4 > 0)
    End Sub

    Private Sub ToolbarGetin_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles ToolbarGetin.ItemClicked
        ' Val turns the item's Tag into a number that RecordCommand compares with the toolbar's id
        ' array.
        RecordCommand(1, Val(e.ClickedItem.Tag))
    End Sub

    Private Sub ToolbarGetout_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles ToolbarGetout.ItemClicked
        RecordCommand(2, Val(e.ClickedItem.Tag))
    End Sub

    ''' <summary>A record button of the getin (Which 1) or getout (2) toolbar.</summary>
    Private Sub RecordCommand(ByVal Which As Integer, ByVal Item As Double)
        ' Static, so one flag spans both toolbars and the menus. A second command is ignored while
        ' one runs, and the flag is reset after the Try even on an exception.
        Static Busy As Boolean = False
        If Busy Then Exit Sub
        Busy = True
        Try
            Dim A() As Integer = If(Which = 1, TGETIN, TGETOUT)
            Dim Grid As DevExpress.XtraGrid.GridControl = If(Which = 1, GridControlGetin, GridControlGetout)
            Dim DbName As String = If(Which = 1, GETIN_DB, GETOUT_DB)
            ' Edit and Delete act only when this index is positive.
            Dim RecIndex As Integer = XtraGridGetUniqueIdOfFocusedRow(Grid)
            If Item = A(ID.PROGRESSION) Then
                If Which = 1 Then GetinProgression() Else GetoutProgression()
            ElseIf Item = A(ID.PROOFREAD) Then
                If Which = 1 Then GetinProofread() Else GetoutProofread()
            ElseIf Item = A(ID.FONT) Then
                If Which = 1 Then GetinFont() Else GetoutFont()
            ElseIf Item = A(ID.COLOR) Then
                ' The colour menu opens at the stored mouse-down point on the same toolbar.
                If Which = 1 Then ContextMenuGetinColor.Show(ToolbarGetin, MouseDownGetinLocation) Else ContextMenuGetoutColor.Show(ToolbarGetout, MouseDownGetoutLocation)
            Else
                Dim ErrFlag As Boolean
                SqdbDatabaseOpen(DbName, TableIdEnum.Get_1, ErrFlag)
                If Not ErrFlag Then
                    If Item = A(ID.NEW) AndAlso MePerm4 > 0 Then
                        Dim Added As Boolean
                        ' After a successful add, the grid is refilled and the record at index
                        ' SqdbDatabaseNRec4, the last one, is selected.
                        SqdbAddRecord(MePerm4, "", 3, Added)
                        If Added Then PopulateGetinGetout(Which, SqdbDatabaseNRec4)
                    ElseIf Item = A(ID.EDIT) AndAlso RecIndex > 0 Then
                        Dim Changed, Moved As Boolean
                        SqdbEditRec(RecIndex, Changed, Moved)
                        ' The grid is refilled only if the edit reports a change, reselecting the
                        ' edited record.
                        If Changed Then PopulateGetinGetout(Which, RecIndex)
                    ElseIf Item = A(ID.TOGGLE_DELETE) AndAlso RecIndex > 0 Then
                        Dim Rec As DatabaseCsdsX.SquaredbRecord = SqdbRecordReadByRecIndex(RecIndex)
                        ' Bit 1 of the record's flag mask is toggled and the record written back
                        ' at the same index, then the grid is refilled to show the change.
                        FlagToggle(Rec.FlagMask, 1)
                        SqdbRecordWriteByRecIndex(RecIndex, Rec)
                        PopulateGetinGetout(Which, RecIndex)
                    End If
                End If
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Busy = False
    End Sub

    Private Sub mnuGetin_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGetinEdit.Click, mnuGetinProgression.Click, mnuGetinProofread.Click, mnuGetinDelete.Click
        ' Any sender other than Edit, Progression or Proofread is taken as Delete. The toolbar
        ' array value is passed, so RecordCommand takes the same branch as the matching button.
        Dim Cmd As ID = If(sender Is mnuGetinEdit, ID.EDIT, If(sender Is mnuGetinProgression, ID.PROGRESSION, If(sender Is mnuGetinProofread, ID.PROOFREAD, ID.TOGGLE_DELETE)))
        RecordCommand(1, TGETIN(Cmd))
    End Sub

    Private Sub mnuGetout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGetoutEdit.Click, mnuGetoutProgression.Click, mnuGetoutProofread.Click, mnuGetoutDelete.Click
        Dim Cmd As ID = If(sender Is mnuGetoutEdit, ID.EDIT, If(sender Is mnuGetoutProgression, ID.PROGRESSION, If(sender Is mnuGetoutProofread, ID.PROOFREAD, ID.TOGGLE_DELETE)))
        RecordCommand(2, TGETOUT(Cmd))
    End Sub

    ''' <summary>The row colours of a grid, chosen with the colour dialog.</summary>
    Private Sub mnuColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGetinColorOne.Click, mnuGetinColorTwo.Click, mnuGetoutColorOne.Click, mnuGetoutColorTwo.Click
        Using Dlg As New ColorDialog
            ' The dialog opens on the clicked item's back colour.
            Dlg.Color = CType(sender, ToolStripMenuItem).BackColor
            ' Cancelling leaves every colour, the registry and the grids unchanged.
            If Dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            If sender Is mnuGetinColorOne Then ColorInOne = Dlg.Color : RegistryWriteColor(REG_COLOR_IN_ONE, ColorInOne)
            If sender Is mnuGetinColorTwo Then ColorInTwo = Dlg.Color : RegistryWriteColor(REG_COLOR_IN_TWO, ColorInTwo)
            If sender Is mnuGetoutColorOne Then ColorOutOne = Dlg.Color : RegistryWriteColor(REG_COLOR_OUT_ONE, ColorOutOne)
            If sender Is mnuGetoutColorTwo Then ColorOutTwo = Dlg.Color : RegistryWriteColor(REG_COLOR_OUT_TWO, ColorOutTwo)
        End Using
        ' Both grids are repainted after any colour change.
        GridControlGetin.Invalidate()
        GridControlGetout.Invalidate()
    End Sub

    Private Sub chkLimitOnLevel_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkLimitOnLevel.CheckStateChanged
        LimitOnLevelFlag = CheckBoxIsChecked(chkLimitOnLevel)
        RegistryWriteBoolean(REG_LIMIT_ON_LEVEL, LimitOnLevelFlag)
        ' Before first activation the grids are not refilled; Me_Activated fills them.
        If Not ThisFormFtt Then PopulateGetinGetout(3, -1)
    End Sub

    ''' <summary>Double-clicking a line shows the position after it.</summary>
    Private Sub rtfSequence_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles rtfSequence.DoubleClick
        Dim T As String = rtfSequence.Text
        ' EndPos is the first line feed at or after the caret. Min keeps the start within the
        ' text. Example: in "A" LF "BB" LF "C", a caret at 3 finds the feed at 4, so the position
        ' covers "A" LF "BB".
        Dim EndPos As Integer = T.IndexOf(vbLf, Math.Min(rtfSequence.SelectionStart, T.Length))
        ' On the last line there is no feed, so the whole text is used.
        If EndPos < 0 Then EndPos = T.Length
        MeSeqText = T.Substring(0, EndPos)
        HighlightSelection(EndPos, 0)
        ProcessClick()
        RefreshAll(0)
    End Sub

    Private Sub rtfSequence_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles rtfSequence.KeyDown
        Select Case e.KeyCode
            ' Up and Down are marked handled so the caret does not also move. Home and End act
            ' only with Ctrl and otherwise keep their normal behaviour.
            Case Keys.Up : e.Handled = True : MeNavigate(EnumNav.PREVIOUS)
            Case Keys.Down : e.Handled = True : MeNavigate(EnumNav.NEXT)
            Case Keys.Home : If e.Control Then e.Handled = True : MeNavigate(EnumNav.FIRST)
            Case Keys.End : If e.Control Then e.Handled = True : MeNavigate(EnumNav.LAST)
        End Select
    End Sub

    Private Sub cmdLastSnapshot_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdLastSnapshot.Click
        ' Nothing opens until LastSnapshotRecIndex is positive.
        If LastSnapshotRecIndex > 0 Then SNAPVIEWX.SnapshotDatabaseView(LastSnapshotRecIndex)
    End Sub
End Class
