Partial Friend Class frmSqdbRangeDisplay
    Inherits System.Windows.Forms.Form

    ' Toolbar button slots (TB): the numbers AfterNavigate enables by.
    Private Const TB_REMOVE As Integer = 0
    ''' <summary>
    ''' The slot values index the TB array that ToolbarInitialize hands to TbInit and TbAdd, and
    ''' that Toolbar1_ItemClicked compares button tags against. They don't have to follow the order
    ''' in which the buttons are added.
    ''' </summary>
    Private Const TB_USE As Integer = 1
    Private Const TB_REFRESH As Integer = 2
    Private Const TB_EDIT As Integer = 3
    Private Const TB_PROOFREAD As Integer = 4
    Private Const TB_CUSTOMIZE As Integer = 5
    Private Const TB_DELETE As Integer = 6
    Private Const TB_PROGRESSION As Integer = 7

    ''' <summary>
    ''' Every TbAdd call pairs one slot's TB entry with a number for the toolbar routine and the
    ''' button's caption. The keys named in the captions appear here only as text.
    ''' </summary>
    Private Sub ToolbarInitialize()
        Try
            ToolbarRoutX.TbInit(Toolbar1, MainX.MasterImageList, TB)
            ToolbarRoutX.TbAdd(Toolbar1, TB(TB_USE), 126, "Use")
            ToolbarRoutX.TbAdd(Toolbar1, TB(TB_EDIT), 30, "Edit record")
            ToolbarRoutX.TbAdd(Toolbar1, TB(TB_PROOFREAD), 45, "Proofread  (F12)")
            ToolbarRoutX.TbAdd(Toolbar1, TB(TB_PROGRESSION), 162, "Show progression  (F4)")
            ToolbarRoutX.TbAdd(Toolbar1, TB(TB_DELETE), 32, "Delete / un-delete  (Del)")
            ToolbarRoutX.TbAdd(Toolbar1, TB(TB_REMOVE), 117, "Remove from list")
            ToolbarRoutX.TbAdd(Toolbar1, TB(TB_REFRESH), 216, "Refresh  (F5)")
            ToolbarRoutX.TbAdd(Toolbar1, TB(TB_CUSTOMIZE), 87, "Customize grid")
            ToolbarRoutX.TbMinimizeWidth(Toolbar1, False)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Toolbar1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        ' Val turns the clicked item's Tag into a number so it can be compared with the TB
        ' entries. A tag that matches no entry falls through and does nothing.
        Select Case Val(e.ClickedItem.Tag)
            Case TB(TB_USE)
                ' When opened from the find-records screen, Use passes 0; from anywhere else it
                ' passes 2. Double-click and TimerUse also use 2.
                If FromWhere = EnumSqdbFindType.FromSqdbFindRecords Then MeUseRecord(0) Else MeUseRecord(2)
            Case TB(TB_EDIT) : MeEdit()
            Case TB(TB_PROOFREAD) : MeProof()
            Case TB(TB_PROGRESSION) : MeProgression()
            Case TB(TB_DELETE) : MeDeleteToggle()
            Case TB(TB_REMOVE) : MeRemove()
            Case TB(TB_REFRESH) : MeRefresh()
            Case TB(TB_CUSTOMIZE) : MeGridCustomize()
        End Select
    End Sub

    Private Sub GridInit()
        Try
            ' The column list is built first because the data table and the grid columns are both
            ' created from it below.
            MeGridInfo = New clsGridDataInformation
            With MeGridInfo
                ' The record index column is the row key. LoadData, UpdateOneNode, MeRemove and
                ' the selection helpers all find rows by this value.
                .ColumnAdd(FIELDNAME_RECINDEX, 50, -1, "", 1 Or 128)
                .ColumnAdd(FIELDNAME_LEVEL, 40, -1, "", 2)
                .ColumnAdd(FIELDNAME_RESOLVE, 50, -1, "", 2)
                .ColumnAdd(FIELDNAME_TEXT, 400, -1, "", 1024)
                .ColumnAdd(FIELDNAME_LINES, 40, -1, "", 1 Or 128)
                .ColumnAdd(FIELDNAME_USE, 40, -1, "", 1 Or 128)
                .ColumnAdd(FIELDNAME_QUICK_USE, 40, -1, "", 1 Or 128)
                .ColumnAdd(FIELDNAME_USED_AT, 50, -1, "", 2)
                .ColumnAdd(FIELDNAME_DATE, 70, -1, "", 4)
                .ColumnAdd(FIELDNAME_AUTHOR, 80, -1, "", 2)
                .ColumnAdd(FIELDNAME_PROOFREAD, 40, -1, "", 512)
                .ColumnAdd(FIELDNAME_PRIVATE, 40, -1, "", 512)
                .ColumnAdd(FIELDNAME_DELETED, 40, -1, "", 512)
                ' The master ID column is the only one given an explicit caption argument.
                .ColumnAdd(FIELDNAME_MASTERID, 60, -1, "", 1 Or 128, "Master ID")
            End With
            ' The order matters: the view is set up, the table is created from MeGridInfo, and
            ' only then are the saved settings read, so they apply to columns that already exist.
            XtraGridInitGridView(GridControl1, GridSaveStr, 65, 2)
            GridDataTable = XtraGridCreateFromGridInfo(GridControl1, MeGridInfo, Nothing, FIELDNAME_RECINDEX)
            XtraGridRegistryReadSettings(GridControl1, GridSaveStr, FIELDNAME_RECINDEX, XtraGridSort.Ascending)
            ' Grouping is restored only for these two entry points. The registry key depends on
            ' GetoutDatabaseFlag, and an empty stored value leaves the grid ungrouped.
            If FromWhere = EnumSqdbFindType.FromSeqEditGraphics Or FromWhere = EnumSqdbFindType.FindGetin Then
                Dim GroupBy As String = RegistryReadString(If(GetoutDatabaseFlag, REG_GETOUT_GROUP_BY, REG_GETIN_GROUP_BY), "")
                If GroupBy.Length > 0 Then XtraGridGroupByFieldName(GridControl1, GroupBy)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>The resolve a record ends with, from its handles: Home, LA, Prom or RLG ("" if none).</summary>
    Private Function RecResolveStr(ByRef Rec As SquaredbRecord) As String
        Dim Str As String = ""
        ' Every handle from index 1 up is checked, and a later match overwrites an earlier one.
        ' For handles 1429 then 1356 the result is "RLG". A record with no handles past index 0
        ' returns "".
        For I As Integer = 1 To UBound(Rec.Handl)
            Select Case Rec.Handl(I)
                Case 1508, 1978, 1979 : Str = "Home"
                Case 1429 : Str = "LA"
                Case 1430, 1772, 1785, 2154, 2096 : Str = "Prom"
                Case 1356 : Str = "RLG"
            End Select
        Next I
        Return Str
    End Function

    Private Sub FillRow(ByVal MyRow As DataRow, ByVal RecIndex As Integer)
        Dim Rec As SquaredbRecord = SqdbRecordReadByRecIndex(RecIndex)
        Dim TextArray() As String = SqdbTextArrayFromSqdbRec(Rec, 0)
        Dim Sb As New System.Text.StringBuilder
        Dim NLines As Integer = 0
        ' Non-empty text lines from index 1 on are joined with " / " and counted. For lines "",
        ' "A", "", "B" the text is "A / B" and NLines is 2.
        For I As Integer = 1 To TextArray.Length - 1
            If TextArray(I).Length > 0 Then
                If Sb.Length > 0 Then Sb.Append(" / ")
                Sb.Append(TextArray(I))
                NLines += 1
            End If
        Next I
        Dim TextStr As String = Sb.ToString
        ' UndoStar is applied to the joined text before it is stored in the row.
        UndoStar(TextStr)
        ' FillRow fills an existing row in place. LoadData passes a new row and UpdateOneNode
        ' passes one already in the table, so both paths produce identical columns.
        MyRow(FIELDNAME_RECINDEX) = RecIndex
        MyRow(FIELDNAME_LEVEL) = LevelIndexFromLevelStr(Rec.LevelStr)
        MyRow(FIELDNAME_RESOLVE) = RecResolveStr(Rec)
        MyRow(FIELDNAME_TEXT) = TextStr
        MyRow(FIELDNAME_LINES) = NLines
        MyRow(FIELDNAME_USE) = Rec.UseCount
        MyRow(FIELDNAME_QUICK_USE) = Rec.ShortUseCount
        ' The last level used is shown only when the record has been used at least once; otherwise
        ' the column is empty.
        MyRow(FIELDNAME_USED_AT) = If(Rec.UseCount > 0, Rec.LastLevelUsed.Trim, "")
        MyRow(FIELDNAME_DATE) = DateSerialWrapper(Rec.YearUsed, Rec.MonthUsed, Rec.DayUsed)
        MyRow(FIELDNAME_AUTHOR) = UserNameFromUserId(Rec.UserId, 1)
        ' Proofread and private are single bits of FlagMask, stored as booleans.
        MyRow(FIELDNAME_PROOFREAD) = (Rec.FlagMask And SQDB_PROOFREAD_BIT) <> 0
        MyRow(FIELDNAME_PRIVATE) = (Rec.FlagMask And SQDB_PRIVATE_BIT) <> 0
        MyRow(FIELDNAME_DELETED) = SqdbRecordIsDeleted(Rec)
        MyRow(FIELDNAME_MASTERID) = Rec.MasterUniqueId
    End Sub

    ''' <summary>
    ''' Fills the grid with the found records (FoundIndices4). SelectRecIndex, when above 0, is the
    ''' record to select afterwards; otherwise the first row is.
    ''' </summary>
    Private Sub LoadData(ByVal SelectRecIndex As Integer)
        ' LoadDataIpFlag blocks re-entry. GridView1_SelectionChanged also checks it, so the many
        ' grid events raised while rows are added don't start TimerAfterNavigate.
        If LoadDataIpFlag Then Exit Sub
        LoadDataIpFlag = True
        Try
            MousePush(Me, True)
            ' PopulateBefore and PopulateAfter bracket the row adds. Every refill rebuilds the
            ' rows from FoundIndices4(1..NFoundIndices4).
            XtraGridPopulateBefore(GridControl1, GridDataTable)
            For I As Integer = 1 To NFoundIndices4
                Dim MyRow As DataRow = GridDataTable.NewRow()
                FillRow(MyRow, FoundIndices4(I))
                GridDataTable.Rows.Add(MyRow)
            Next I
            XtraGridPopulateAfter(GridControl1, GridDataTable)
            ' MeRefresh passes the focused record's index, so the same record is selected again
            ' after a reload. A value of 0 or less selects the first row.
            If SelectRecIndex > 0 Then
                XtraGridSelectByUniqueId(GridControl1, SelectRecIndex, 3)
            Else
                XtraGridSelectFirstRow(GridControl1)
            End If
            MousePop(Me)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' The flag is cleared outside the Try, so a failed load doesn't block later loads.
        ' AfterNavigate then runs once for the whole refill.
        LoadDataIpFlag = False
        AfterNavigate()
    End Sub

    Private Sub UpdateOneNode(ByVal RecIndex As Integer)
        ' This is a linear scan that refills only the first row whose key matches. A record index
        ' not in the table changes nothing.
        For Each MyRow As DataRow In GridDataTable.Rows
            If CInt(MyRow(FIELDNAME_RECINDEX)) = RecIndex Then FillRow(MyRow, RecIndex) : Exit For
        Next
    End Sub

    ''' <summary>Re-reads the focused record into its grid row and shows it again.</summary>
    Private Sub UpdateCurrentNode()
        Try
            Dim RecIndex As Integer = XtraGridGetUniqueIdOfFocusedRow(GridControl1)
            If RecIndex > 0 Then UpdateOneNode(RecIndex)
            ' The same -2 assignment precedes the picture update in MeExecuteCall.
            MeDisplayedPerm4 = -2
            AfterNavigate()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Re-reads the records RecIndices(1..) into their grid rows.</summary>
    Private Sub UpdateManyNodes(ByRef RecIndices() As Integer)
        Try
            ' AfterNavigate runs once after all rows are refilled, not once per record. An array
            ' of length 0 or 1 only triggers that call.
            For I As Integer = 1 To RecIndices.Length - 1
                UpdateOneNode(RecIndices(I))
            Next I
            AfterNavigate()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>The one selected record's index, or -1 after telling the user to select one for Action.</summary>
    Private Function GetSingleRecordIndex(ByVal Action As String) As Integer
        Dim RecIndex As Integer = XtraGridGetUniqueIdOfOnlySelectedRow(GridControl1)
        ' Any result of 0 or less from the grid helper is reported to the user and turned into -1.
        ' Callers test for <= 0.
        If RecIndex <= 0 Then
            MyMsgBoxExclamation("Select one record  (" & Action & ").")
            Return -1
        End If
        Return RecIndex
    End Function

    Private Sub MeEnable(ByVal EnabledFlag As Boolean)
        ' Toolbar, menu and grid are switched together so no command can start while they are off.
        Toolbar1.Enabled = EnabledFlag
        MainMenu1.Enabled = EnabledFlag
        GridControl1.Enabled = EnabledFlag
    End Sub

    Private Sub MeRefresh()
        ' The table is reloaded from FoundIndices4, so records removed with MeRemove stay gone
        ' after a refresh.
        LoadData(XtraGridGetUniqueIdOfFocusedRow(GridControl1))
    End Sub

    Private Function ActiveControlIsGrid() As Boolean
        Return ActiveControl Is GridControl1
    End Function

    Private Sub PleaseUnload()
        Close()
    End Sub

    ''' <summary>Takes the selected records off the list (not out of the database).</summary>
    Private Sub MeRemove()
        Try
            ' Returns at once when no row is selected.
            If XtraGridNothingIsSelected(GridControl1) Then Exit Sub
            Dim Ids() As Integer = XtraGridGetSelectedArrayUniqueId(GridControl1, FIELDNAME_RECINDEX)
            Dim N As Integer = 0
            ' FoundIndices4 is compacted in place, keeping its order. Kept entries are moved down
            ' to position N. Array.IndexOf starts at 1, so Ids(0) is ignored. For FoundIndices4 =
            ' (_, 5, 8, 9) and Ids = (_, 8), the result is (_, 5, 9) with N = 2. Entries past N
            ' stay but lie beyond the count.
            For I As Integer = 1 To NFoundIndices4
                If Array.IndexOf(Ids, FoundIndices4(I), 1) < 0 Then N += 1 : FoundIndices4(N) = FoundIndices4(I)
            Next I
            NFoundIndices4 = N
            ' The rows are removed from the table as well, so the grid matches the shortened list
            ' without a reload.
            XtraGridDataTableRemoveByArrayUniqueId(Ids, GridDataTable)
            AfterNavigate()
            CheckEmpty()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Shows only the records of level LevelStr (again for the same level: all).</summary>
    Private Sub LimitLevel(ByVal LevelStr As String)
        ' The level column holds the integer from LevelIndexFromLevelStr, so the filter compares
        ' its string form.
        LimitColumn(FIELDNAME_LEVEL, CStr(LevelIndexFromLevelStr(LevelStr)))
    End Sub

    ''' <summary>Shows only the records ending in resolve ResolveStr (again for the same: all).</summary>
    Private Sub LimitResolve(ByVal ResolveStr As String)
        LimitColumn(FIELDNAME_RESOLVE, ResolveStr)
    End Sub

    Private Sub LimitColumn(ByVal FieldName As String, ByVal Value As String)
        ' LastFilter is one static value shared by LimitLevel and LimitResolve. Calling
        ' LimitResolve("LA") twice first sets "[...] = 'LA'" and then clears the filter. A
        ' different value or column replaces the filter instead.
        Static LastFilter As String = ""
        Dim Filter As String = "[" & FieldName & "] = '" & Value & "'"
        If Filter = LastFilter Then Filter = ""
        LastFilter = Filter
        XtraGridActiveFilterPut(GridControl1, Filter)
        ' After any filter change the first visible row is selected and the display is refreshed.
        XtraGridSelectFirstRow(GridControl1)
        AfterNavigate()
    End Sub

    ''' <summary>Shows the previous call of the sequence and the call tried here, if any.</summary>
    Private Sub UpdatePreviousCall()
        Dim Str As String = PrPreviousCall
        ' The previous call and the tried call are joined with a line break only when both are
        ' present.
        If ExtraCallName.Length > 0 Then Str = If(Str.Length > 0, Str & vbCrLf, "") & ExtraCallName
        ' The box and its header appear only in the alternate display and only when there is text.
        ' The clear button depends on the tried call alone.
        Dim Vis As Boolean = AltDisplayFlag AndAlso Str.Length > 0
        rtfPreviousCall.Text = Str
        rtfPreviousCall.Visible = Vis
        lblPreviousCallHeader.Visible = Vis
        cmdClearCall.Visible = ExtraCallName.Length > 0
    End Sub

    ''' <summary>
    ''' Try a call: the call typed is executed from the current position and the getouts from
    ''' the position after it are found.
    ''' </summary>
    Private Sub MeExecuteCall()
        Try
            ' The prompt defaults to the last tried call. An empty or cancelled input returns with
            ' nothing changed.
            Dim CallName As String = InputBox("Call to try from the current position:", Text, ExtraCallName).Trim
            If CallName.Length = 0 Then Exit Sub
            Dim Unknown As String = ""
            Dim N As Integer
            Dim Handl(80) As Short
            ' The call is parsed into at most the 81 slots of Handl. Any unknown word, or no
            ' handles at all, rejects it.
            PARSROUTX.ParseTextString(CallName, Unknown, N, Handl, 5)
            If N <= 0 OrElse Unknown.Length > 0 Then
                MyMsgBoxExclamation("Not understood: " & If(Unknown.Length > 0, Unknown, CallName))
                Exit Sub
            End If
            Dim ECR As ExecuteCall1X.ExecuteCallRecord = ExecuteCall1X.ExecuteCallInit(CallName)
            Dim Found As ExecuteCall1X.FoundInfoRecord
            Dim NewSD As New StateDataRecord
            NewSD.Initialize()
            ' The call runs from AltDisplayStateData, and the resulting position goes into NewSD.
            ExecuteCall1X.ExecuteCall(ECR, AltDisplayStateData, NewSD, Handl, N, Found, ExecuteCall1X.XEQ.CLEAR)
            If Not Found.FoundFlag Then
                MyMsgBoxExclamation("Call could not be executed: " & CallName)
                Exit Sub
            End If
            ' A perm number of -1 means the position after the call has no getouts to search for.
            Dim Perm4 As Integer = StateDataToPermNumberWithError(NewSD, 0)
            If Perm4 = -1 Then
                MyMsgBoxExclamation("No getouts for the position after " & CallName)
                Exit Sub
            End If
            ' The tried call is stored only after every check has passed, so a failed attempt
            ' keeps the earlier call. MeProgression later starts from ExtraAftStateData.
            ExtraCallName = CallName
            LastSnapshotRecIndex = Found.FoundSnapshotRecIndex
            ExtraAftStateData = CopyOfStateDataRecord(NewSD)
            SqdbFindInitFindByPerm(Perm4)
            MePerformSearch(1)
            ' ExtraCallName is already set here, so UpdatePreviousCall shows the new call and its
            ' clear button.
            UpdatePreviousCall()
            MeDisplayedPerm4 = -2
            UpdatePictureBefore(Perm4)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Shows the selected record executed from its position.</summary>
    Private Sub MeProgression()
        Try
            Dim RecIndex As Integer = GetSingleRecordIndex("Progression")
            If RecIndex <= 0 Then Exit Sub
            Dim Bad As Boolean
            ' In the alternate display, the start is a copy of the after-call state when a call
            ' was tried, or of the displayed state otherwise. Bad can be set only in the branch
            ' that decodes the record's perm.
            Dim Start As StateDataRecord = If(AltDisplayFlag, CopyOfStateDataRecord(If(ExtraCallName.Length > 0, ExtraAftStateData, AltDisplayStateData)), PermNumberToStateData(SqdbRecordReadByRecIndex(RecIndex).Perm, Bad))
            If Bad Then Exit Sub
            ShowProgressionX.SqdbShowProgression(Me, SqdbDatabaseName, RecIndex, Start, False)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Adds to Rtb, dancer by dancer, where the record's position and the proofread one differ.</summary>
    Private Sub MeRtfUpdate(ByVal Rtb As System.Windows.Forms.RichTextBox, ByRef StateOld As StateDataRecord, ByRef StateNew As StateDataRecord)
        Dim Sb As New System.Text.StringBuilder
        ' The loop runs to the larger dancer count, so a dancer present in only one state is
        ' always listed.
        For I As Integer = 1 To Math.Max(StateOld.NDancer, StateNew.NDancer)
            If I > StateOld.NDancer OrElse I > StateNew.NDancer OrElse StateOld.X(I) <> StateNew.X(I) OrElse StateOld.Y(I) <> StateNew.Y(I) OrElse StateOld.Facing(I) <> StateNew.Facing(I) Then
                Sb.AppendLine()
                Sb.Append("  Dancer " & I & ":  record (" & StateOld.X(I) & "," & StateOld.Y(I) & ") facing " & StateOld.Facing(I) & _
                          "   proofread (" & StateNew.X(I) & "," & StateNew.Y(I) & ") facing " & StateNew.Facing(I))
            End If
        Next I
        ' Nothing is appended when the two positions match.
        If Sb.Length > 0 Then
            ' The insert point is moved to the end so the differences are appended after the
            ' existing text rather than replacing a selection.
            RtfSetInsertPointToEnd(Rtb)
            Rtb.SelectedText = vbCrLf & "Differences:" & Sb.ToString
        End If
    End Sub

    Private Sub RepositionPicture()
        PictureBefore.Left = 16
        ' The before picture sits 4 pixels below the perm number box.
        PictureBefore.Top = txtPermNumber.Top + txtPermNumber.Height + 4
    End Sub

    Private Sub PictureAfterClear()
        ' The after state is reset together with the hidden controls, so no stale after position
        ' remains.
        AfterStateData.Initialize()
        PictureAfter.Visible = False
        lblAfter.Visible = False
        cmdAfterClose.Visible = False
        cmdShowProgression.Visible = False
    End Sub

    ''' <summary>The after picture sits above the grid's lower right corner, at the open button.</summary>
    Private Sub UpdatePositionPictureAfter()
        ' The picture's right and bottom edges line up with cmdAfterOpen's, clamped at 0. With the
        ' button at Left 500 and Width 20 and a picture 300 wide, Left becomes 220.
        PictureAfter.Left = Math.Max(0, cmdAfterOpen.Left + cmdAfterOpen.Width - PictureAfter.Width)
        PictureAfter.Top = Math.Max(0, cmdAfterOpen.Top + cmdAfterOpen.Height - PictureAfter.Height)
        lblAfter.Left = PictureAfter.Left
        lblAfter.Top = Math.Max(0, PictureAfter.Top - lblAfter.Height)
        cmdAfterClose.Left = PictureAfter.Left + PictureAfter.Width - cmdAfterClose.Width
        cmdAfterClose.Top = PictureAfter.Top
        ' The progression button sits 2 pixels left of the close button, on the picture's top
        ' edge.
        cmdShowProgression.Left = cmdAfterClose.Left - cmdShowProgression.Width - 2
        cmdShowProgression.Top = PictureAfter.Top
    End Sub

    ''' <summary>Draws the position after the selected record's calls, when the after picture is open.</summary>
    Private Sub UpdateAfterPicture()
        Try
            ' Every early exit hides the after picture. It is drawn only when it is switched on
            ' and exactly one row is selected.
            If Not ShowAfterFlag OrElse XtraGridSelectedCount(GridControl1) <> 1 Then PictureAfterClear() : Exit Sub
            Dim RecIndex As Integer = XtraGridGetUniqueIdOfOnlySelectedRow(GridControl1)
            If RecIndex <= 0 Then PictureAfterClear() : Exit Sub
            Dim Rec As SquaredbRecord = SqdbRecordReadByRecIndex(RecIndex)
            Dim Bad As Boolean
            Dim Start As StateDataRecord = PermNumberToStateData(Rec.Perm, Bad)
            If Bad Then PictureAfterClear() : Exit Sub
            Dim Lines() As String = SqdbTextArrayFromSqdbRec(Rec, 0)
            Dim Handl(DatabaseCsdsX.SEQ_MAX_N_HANDL) As Short
            Dim NHandl, FailLine As Integer
            Dim States() As StateDataRecord = Nothing
            Dim Msg As String = ""
            ' The record's lines are executed from the position decoded from its perm. States
            ' holds one entry per line, and the last one is the final position.
            PINDSEQX.SeqTextExecute(Start, Lines, Lines.Length - 1, Handl, NHandl, States, FailLine, Msg, False)
            AfterStateData = CopyOfStateDataRecord(States(Lines.Length - 1))
            ' When a line fails, the picture is still drawn from the last state, and the label
            ' names the failed line.
            lblAfter.Text = If(FailLine > 0, "After (line " & FailLine & " failed)", "After")
            PictureDrawFormation(PictureAfter, AfterStateData, DisplayRec.LargeDancerSize, 0.0F, 16, 2, 0, 0)
            UpdatePositionPictureAfter()
            PictureAfter.Visible = True
            lblAfter.Visible = True
            cmdAfterClose.Visible = True
            cmdShowProgression.Visible = True
            ' BringToFront keeps the picture and its close button above the grid they overlap.
            PictureAfter.BringToFront()
            cmdAfterClose.BringToFront()
            mnuViewBitmapAfter.Enabled = True
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeGridCustomize()
        XtraGridCustomize(GridControl1, MeGridInfo, Text, OutputFolder)
    End Sub

    Private Sub MeCopyText()
        Dim RecIndex As Integer = GetSingleRecordIndex("Copy")
        If RecIndex <= 0 Then Exit Sub
        Dim Lines() As String = SqdbTextArrayFromSqdbRec(SqdbRecordReadByRecIndex(RecIndex), 0)
        ' Lines from index 1 on are joined with line breaks and trimmed. Clipboard.SetText rejects
        ' an empty string, hence the length check.
        Dim TextStr As String = String.Join(vbCrLf, Lines, 1, Lines.Length - 1).Trim
        UndoStar(TextStr)
        If TextStr.Length > 0 Then Clipboard.SetText(TextStr)
    End Sub

    Private Sub MeViewRecord()
        Dim RecIndex As Integer = GetSingleRecordIndex("View")
        If RecIndex > 0 Then SqdbDisplayRecordX.SqdbViewRecord2(RecIndex, 0)
    End Sub

    Private Sub GridView1_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridView1.SelectionChanged, GridView1.FocusedRowChanged, GridView1.RowCountChanged
        ' The three grid events restart the timer, so a burst of changes leads to a single
        ' AfterNavigate when it ticks. During LoadData they are ignored because LoadData calls
        ' AfterNavigate itself.
        If LoadDataIpFlag Then Exit Sub
        TimerAfterNavigate.Stop()
        TimerAfterNavigate.Start()
    End Sub

    Private Sub TimerAfterNavigate_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerAfterNavigate.Tick
        ' The timer is stopped first so it fires once per burst. The update is skipped once
        ' UnloadFlag is set.
        TimerAfterNavigate.Stop()
        If Not UnloadFlag Then AfterNavigate()
    End Sub

    Private Sub TimerUse_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerUse.Tick
        ' TimerUse is one-shot: it stops before using the record.
        TimerUse.Stop()
        MeUseRecord(2)
    End Sub

    Private Sub GridControl1_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles GridControl1.DoubleClick
        ' From the find-records screen a double-click edits the record; from anywhere else it uses
        ' it.
        If Not XtraGridDoubleClickOkay(GridControl1) Then Exit Sub
        If FromWhere = EnumSqdbFindType.FromSqdbFindRecords Then MeEdit() Else MeUseRecord(2)
    End Sub

    Private Sub cmdGridCollapseAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdGridCollapseAll.Click
        XtraGridGroupsCollapseAll(GridControl1)
    End Sub

    Private Sub cmdGridExpandAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdGridExpandAll.Click
        XtraGridGroupsExpandAll(GridControl1)
    End Sub

    Private Sub cmdShowProgression_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdShowProgression.Click, mnuViewProgression2.Click
        MeProgression()
    End Sub

    Private Sub mnuCopyTextToClipboard_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCopyTextToClipboard.Click, mnuCopyTextToClipboard2.Click
        MeCopyText()
    End Sub

    Private Sub mnuDelete2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDelete2.Click
        MeDeleteToggle()
    End Sub

    Private Sub mnuEditRecord2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditRecord2.Click, mnuEditSnippetGraphics.Click, mnuEditSnippetGraphics2.Click
        MeEdit()
    End Sub

    Private Sub mnuParse2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuParse2.Click
        MeParse()
    End Sub

    Private Sub mnuProofread2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuProofread2.Click
        MeProof()
    End Sub

    Private Sub mnuRemoveRecFromList2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuRemoveRecFromList2.Click
        MeRemove()
    End Sub

    Private Sub mnuViewBitmapAfter2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuViewBitmapAfter2.Click
        MeBitmapAfter()
    End Sub

    Private Sub mnuViewBitmapBefore2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuViewBitmapBefore2.Click
        MeBitmapBefore()
    End Sub

    Private Sub mnuViewRecord_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuViewRecord.Click, mnuViewRecord2.Click
        MeViewRecord()
    End Sub

    Private Sub mnuGridCustomize_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGridCustomize.Click
        MeGridCustomize()
    End Sub
End Class
