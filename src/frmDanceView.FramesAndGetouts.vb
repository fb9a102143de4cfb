Partial Public Class frmDanceView

    ' Frame numbers (DanceViewX): 0-19 sequence frames, 20 used, 21 held, 22 cue sheet, 23 lyrics,
    ' 24-35 documents 1-12, 36 sight call, 37 getouts.
    Private Enum FrameIndex
        LastSeqFrame = DV_FRAME_SEQ_UNUSED_LAST
        used = DV_FRAME_SEQ_USED
        held = DV_FRAME_SEQ_HELD
        rtfCueSheet = DV_FRAME_CUE_SHEET
        rtfLyricSheet = DV_FRAME_LYRICS
        ''' <summary>
        ''' doc2 to doc12 have no value of their own, so each is one more than the member before it:
        ''' doc12 equals DV_FRAME_DOCUMENT_FIRST + 11.
        ''' </summary>
        doc1 = DV_FRAME_DOCUMENT_FIRST
        doc2
        doc3
        doc4
        doc5
        doc6
        doc7
        doc8
        doc9
        doc10
        doc11
        doc12
        sightCallDef = DV_FRAME_SIGHT_CALL
        SightGetoutDef = DV_FRAME_GETOUT
        LastFrame = DV_MAX_N_FRAME
    End Enum

    ''' <summary>
    ''' These are the same frame numbers as plain Integer constants. The code below compares them
    ''' directly with DvActiveFrameIndex and uses them as FrameInfoRec indexes.
    ''' </summary>
    Private Const UsedFrameIndex As Integer = DV_FRAME_SEQ_USED
    Private Const HeldFrameIndex As Integer = DV_FRAME_SEQ_HELD
    Private Const CueSheetFrameIndex As Integer = DV_FRAME_CUE_SHEET
    Private Const LyricsFrameIndex As Integer = DV_FRAME_LYRICS
    Private Const SightCallFrameIndex As Integer = DV_FRAME_SIGHT_CALL
    Private Const GetoutFrameIndex As Integer = DV_FRAME_GETOUT

    ''' <summary>
    ''' This is a second set of names for the same numbers. Each one equals its DV_FRAME_ constant,
    ''' so it is interchangeable with the matching FrameIndex value and the matching constant above.
    ''' </summary>
    Private Const DV_USED_SEQUENCES_FRAME As Integer = DV_FRAME_SEQ_USED
    Private Const DV_HELD_SEQUENCES_FRAME As Integer = DV_FRAME_SEQ_HELD
    Private Const DV_DOCUMENT_CUE_SHEET As Integer = DV_FRAME_CUE_SHEET
    Private Const DV_DOCUMENT_LYRICS As Integer = DV_FRAME_LYRICS
    Private Const DV_SIGHT_CALL As Integer = DV_FRAME_SIGHT_CALL
    Private Const DV_GETOUTS As Integer = DV_FRAME_GETOUT

    Private Const VTP_CRLF As String = vbCrLf
    ''' <summary>
    ''' Two line breaks in a row leave one blank line between paragraphs.
    ''' </summary>
    Private Const VTP_CRLF2 As String = vbCrLf & vbCrLf

    ''' <summary>ChangeScreenMode values (DvScreenMode).</summary>
    Private Enum enumScreenMode
        NORMAL_MODE = 1
        SPLIT_MODE = 2
        FULL_MODE = 3
    End Enum

    ''' <summary>TDD entries of the document toolbar (ToolbarInitialize).</summary>
    Private Enum enumToolbarDoc
        ADD = 0
        CHANGE = 1
        REMOVE = 2
        EDIT = 3
        OPEN_WITH = 4
        REFRESH = 5
        PRINT = 6
        PROPERTIES = 7
    End Enum

    ''' <summary>TT entries of the main toolbar (ToolbarInitialize).</summary>
    Private Enum enumToolbar
        SORT = 16
    End Enum

    ''' <summary>
    ''' The background comes from the system Info colour and so follows the Windows colour scheme.
    ''' The foreground is always red.
    ''' </summary>
    Private ReadOnly COLOR_OVERALL_TEMPO_ADJUSTMENT_BG As Color = SystemColors.Info
    Private ReadOnly COLOR_OVERALL_TEMPO_ADJUSTMENT_FG As Color = Color.Red

    ''' <summary>First record of a sequence frame's list (0-19, 20 used, 21 held); -1 when empty.</summary>
    Private Function FirstPointerGet(ByVal PassedFrameIndex As Integer) As Integer
        ' Only frames 0 to DV_FRAME_SEQ_UNUSED_LAST keep their list head in their own Frame
        ' record. The used and held lists keep theirs in separate DvDanceInfoRec fields. Any other
        ' frame, such as the cue sheet (22), has no sequence list, so the function returns -1.
        Select Case PassedFrameIndex
            Case 0 To DV_FRAME_SEQ_UNUSED_LAST : Return DvDanceInfoRec.Frame(PassedFrameIndex).FirstPtr
            Case UsedFrameIndex : Return DvDanceInfoRec.UsedFirstPtr
            Case HeldFrameIndex : Return DvDanceInfoRec.HeldFirstPtr
            Case Else : Return -1
        End Select
    End Function

    Private Sub FirstPointerSetValue(ByVal PassedFrameIndex As Integer, ByVal NewFirstPtr As Integer)
        ' This is the counterpart of FirstPointerGet. An index outside the sequence, used and held
        ' frames is ignored without error, so FirstPointerGet still returns -1 for it afterwards.
        Select Case PassedFrameIndex
            Case 0 To DV_FRAME_SEQ_UNUSED_LAST : DvDanceInfoRec.Frame(PassedFrameIndex).FirstPtr = NewFirstPtr
            Case UsedFrameIndex : DvDanceInfoRec.UsedFirstPtr = NewFirstPtr
            Case HeldFrameIndex : DvDanceInfoRec.HeldFirstPtr = NewFirstPtr
        End Select
    End Sub

    ''' <summary>
    ''' Moves to another visible sequence frame (0-19): 0 the one viewed before, -1/-2 the previous,
    ''' 1/2 the next (wrapping round).
    ''' </summary>
    Private Sub NavSeqFrame(ByVal Direction As Integer)
        Try
            Dim OldIndex As Integer = DvActiveFrameIndex
            Dim NewIndex As Integer = -1
            ' Direction 0 returns to the frame remembered in NavSeqPreviouslyViewed. That frame
            ' must be a sequence frame, differ from the current one and still be visible;
            ' otherwise NewIndex stays -1.
            If Direction = 0 Then
                If NavSeqPreviouslyViewed >= 0 AndAlso NavSeqPreviouslyViewed <= DV_FRAME_SEQ_UNUSED_LAST AndAlso NavSeqPreviouslyViewed <> OldIndex Then
                    If FrameInfoRec(NavSeqPreviouslyViewed).VisibleFlag Then NewIndex = NavSeqPreviouslyViewed
                End If
            Else
                ' Math.Sign makes -2 behave like -1 and 2 like 1; the size of Direction does not
                ' matter.
                Dim StepValue As Integer = Math.Sign(Direction)
                Dim Cur As Integer = OldIndex
                ' When the active frame is not a sequence frame, the search starts just outside
                ' the range. Going forward, the first candidate is then frame 0; going back, it is
                ' frame 19.
                If Cur < 0 OrElse Cur > DV_FRAME_SEQ_UNUSED_LAST Then Cur = If(StepValue > 0, -1, 20)
                For N As Integer = 1 To 20
                    ' Adding 20 keeps the dividend non-negative, because VB's Mod takes the sign
                    ' of the dividend. For example, Cur 0 with step -1 gives (0 - 1 + 20) Mod 20 =
                    ' 19. The 20 passes visit every frame once and end on OldIndex, which is
                    ' skipped.
                    Cur = (Cur + StepValue + 20) Mod 20
                    ' Example: OldIndex 5, with frames 6 to 19 and 0 to 1 hidden and frame 2
                    ' visible, going forward. The loop walks 6 to 19, then 0 and 1, and stops at
                    ' 2.
                    If Cur <> OldIndex AndAlso FrameInfoRec(Cur).VisibleFlag Then
                        NewIndex = Cur
                        Exit For
                    End If
                Next
            End If
            ' Nothing is changed when there is no candidate: the current frame and the remembered
            ' frame both stay as they were.
            If NewIndex < 0 Then
                MeMessagePanelShow("No other sequence frame")
                Exit Sub
            End If
            ' Only a sequence frame is remembered. Coming back from the getouts or a document
            ' frame therefore still returns to the last sequence frame. This must happen before
            ' FrameChange changes DvActiveFrameIndex.
            If OldIndex >= 0 AndAlso OldIndex <= DV_FRAME_SEQ_UNUSED_LAST Then NavSeqPreviouslyViewed = OldIndex
            FrameChange(NewIndex)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuNavPrevSeqFrame_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNavPrevSeqFrame.Click
        NavSeqFrame(-1)
    End Sub

    Private Sub mnuNavNextSeqFrame_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNavNextSeqFrame.Click
        NavSeqFrame(1)
    End Sub

    Private Sub mnuNavPreviouslyViewedSeqFrame_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNavPreviouslyViewedSeqFrame.Click
        NavSeqFrame(0)
    End Sub

    Private Sub mnuNavigateToHeld_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNavigateToHeld.Click
        FrameChange(HeldFrameIndex)
    End Sub

    Private Sub mnuNavigateToGetouts_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNavigateToGetouts.Click
        FrameChange(GetoutFrameIndex)
    End Sub

    ''' <summary>Forgets the text picked by double clicks in the frame tree.</summary>
    Private Sub ClearTvSelectText()
        ' The index is reset before the Nothing check, so the selection is cleared even when the
        ' text array was never created.
        TvSelectedIndex = -1
        If TvSelectText Is Nothing Then Exit Sub
        ' The entries are blanked in place, so the array keeps its length for later double clicks.
        For I As Integer = 0 To TvSelectText.Length - 1
            TvSelectText(I) = ""
        Next
    End Sub

    ''' <summary>The cue sheet text can be made smaller / larger (style sheet limits).</summary>
    Private ReadOnly Property FontAllowDecrease() As Boolean
        Get
            ' This is False while no style sheet is loaded. AndAlso stops before ClassCss is read
            ' when it is Nothing.
            Return ClassCss IsNot Nothing AndAlso ClassCss.FontAllowDecrease
        End Get
    End Property

    Private ReadOnly Property FontAllowIncrease() As Boolean
        Get
            Return ClassCss IsNot Nothing AndAlso ClassCss.FontAllowIncrease
        End Get
    End Property

    '----------------------------------------------------------------------------------------
    ' Frame list (tvSelectFrame): one node per visible frame, keyed by the frame index
    '----------------------------------------------------------------------------------------
    Private Sub SelectFramePopulate()
        ' This guards against re-entry. tvSelectFrame_MouseDown also ignores clicks while the flag
        ' is set, so a half-built tree cannot change the frame.
        If SelectFramePopulateipFlag Then Exit Sub
        SelectFramePopulateipFlag = True
        Try
            ' EndUpdate and the flag reset sit in Finally, so drawing resumes and later calls are
            ' not blocked even if building the tree throws.
            tvSelectFrame.BeginUpdate()
            tvSelectFrame.Nodes.Clear()
            For I As Integer = 0 To DV_MAX_N_FRAME
                If Not FrameInfoRec(I).VisibleFlag Then Continue For
                ' The node key, and so its Name, is the frame index as text. MeSelectFrameIndex
                ' and the MouseDown handler turn it back into a number with CInt, and
                ' SelectButtonsUpdateColor compares it with DvActiveFrameIndex.ToString.
                Dim Node As TreeNode = tvSelectFrame.Nodes.Add(I.ToString, RemoveExtraSpaces(TabCaptionGet(I), 0))
                ' Sequence frames that hold at least one sequence are shown in bold. Empty ones
                ' and all other frames use the tree's normal font.
                If IsSequenceFrame(I) AndAlso FrameInfoRec(I).NSeqInFrame > 0 Then Node.NodeFont = New Font(tvSelectFrame.Font, FontStyle.Bold)
            Next
        Catch ex As Exception
            ExceptionMessage(ex, "")
        Finally
            tvSelectFrame.EndUpdate()
            SelectFramePopulateipFlag = False
        End Try
    End Sub

    ''' <summary>The active frame's node is selected and shown in the highlight colours.</summary>
    Private Sub SelectButtonsUpdateColor()
        Try
            For Each Node As TreeNode In tvSelectFrame.Nodes
                ' Every node is repainted, so the node that was active before goes back to the
                ' tree's own colours. If the active frame has no node, for example because it is
                ' hidden, no node is highlighted and SelectedNode is left as it was.
                Dim ActiveFlag As Boolean = (Node.Name = DvActiveFrameIndex.ToString)
                Node.BackColor = If(ActiveFlag, SystemColors.Highlight, tvSelectFrame.BackColor)
                Node.ForeColor = If(ActiveFlag, SystemColors.HighlightText, tvSelectFrame.ForeColor)
                If ActiveFlag Then tvSelectFrame.SelectedNode = Node
            Next
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub tvSelectFrame_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles tvSelectFrame.MouseDown
        ' GetNodeAt returns Nothing for a click on empty tree space. Only the left button changes
        ' the frame.
        Dim Node As TreeNode = tvSelectFrame.GetNodeAt(e.X, e.Y)
        If Node Is Nothing OrElse SelectFramePopulateipFlag Then Exit Sub
        If e.Button = MouseButtons.Left Then FrameChange(CInt(Node.Name))
    End Sub

    '----------------------------------------------------------------------------------------
    ' Keys
    '----------------------------------------------------------------------------------------
    ''' <summary>Enter in a sequence frame moves on one line (highlighted line or scroll).</summary>
    Private Sub RtfScrollViaEnterKeySeq()
        ' With row highlighting on, the highlight moves to the next line, and LineHighlight
        ' handles the index past the last line. Otherwise the active frame's text box scrolls by
        ' one line.
        If DanceViewSettings.HighlightRowFlag Then
            LineHighlight(HighlightedLine + 1)
        Else
            rtfScrollLineDown(RichTextBox1(DvActiveFrameIndex))
        End If
    End Sub

    ''' <summary>
    ''' The sight call item key (1-0, A-Z) that was pending: its item becomes the highlighted one.
    ''' CalledFromTimerFlag tells the key was used.
    ''' </summary>
    Private Sub MeProcessKeyDownTwo(ByVal KeyCode As Keys, ByVal Ctrl As Boolean, ByVal Alt As Boolean, ByRef CalledFromTimerFlag As Boolean)
        ' The flag is reset first, so every early exit reports the key as unused.
        CalledFromTimerFlag = False
        ' Item keys count only in the sight call frame and only without Ctrl or Alt.
        If DvActiveFrameIndex <> SightCallFrameIndex OrElse Ctrl OrElse Alt Then Exit Sub
        Dim I As Integer = -1
        ' Digits map to items by their value: D3 gives item 3.
        If KeyCode >= Keys.D1 AndAlso KeyCode <= Keys.D9 Then
            I = KeyCode - Keys.D1 + 1
        ElseIf KeyCode = Keys.D0 Then
            I = SIGHT_MAX_NROW
        ElseIf KeyCode >= Keys.A AndAlso KeyCode <= Keys.Z Then
            ' Letters continue after the ten digit keys: A gives 11, C gives 13 and Z gives 36.
            I = KeyCode - Keys.A + 11
        End If
        If I < 1 OrElse I > SightNDisplayed Then Exit Sub
        SightHighlight(I, 0)
        CalledFromTimerFlag = True
    End Sub

    Private Sub TimerSightCall_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerSightCall.Tick
        ' The timer is stopped first, so it fires once per start.
        TimerSightCall.Stop()
        ' If the pending flag was cleared before the tick, no key is waiting and the tick does
        ' nothing.
        If Not TimerSightCallActiveFlag Then Exit Sub
        TimerSightCallActiveFlag = False
        Dim UsedFlag As Boolean
        ' The stored key is processed as if pressed without Ctrl or Alt, so only the sight call
        ' frame check and the item range still apply.
        MeProcessKeyDownTwo(TimerSightCallLastKey, False, False, UsedFlag)
        TimerSightCallLastInd = 0
    End Sub

    '----------------------------------------------------------------------------------------
    ' Sight call list
    '----------------------------------------------------------------------------------------
    Private Sub SightCallAfterListChange(ByVal NewListName As String)
        ' The name is stored on the dance record before SightInitialize rebuilds the sight call
        ' frame.
        DvDanceInfoRec.SightListName = NewListName
        SightInitialize()
        ' The view switches to the sight call frame only when it is visible.
        If FrameInfoRec(SightCallFrameIndex).VisibleFlag Then FrameChange(SightCallFrameIndex)
    End Sub

    ''' <summary>The sight call list named like a level the user picks (eg. "PLUS").</summary>
    Private Sub SightCallLevelSelect()
        Try
            Dim Names As New List(Of String)
            ' Names(0) is a blank placeholder. The selector is given the range 1 to Count - 1, so
            ' only real level names are offered.
            Names.Add("")
            For I As Integer = 1 To LEVROUTX.NLevelsArray
                Dim L As String = LEVROUTX.LevelsArray(I).Trim
                ' Each level name is trimmed, and it is kept only if a list with exactly that name
                ' exists.
                If ListDatabase.ListExists(L) Then Names.Add(L)
            Next
            ' A count of 1 means only the placeholder is there, so no level has a list.
            If Names.Count <= 1 Then
                MyMsgBoxExclamation("There is no list named like a level.")
                Exit Sub
            End If
            ' The dance's own level is offered as the starting choice. Pick is read back after the
            ' call as the user's choice.
            Dim Pick As String = DvDanceInfoRec.DanceLevel.Trim
            Dim SelectedFlag As Boolean
            CollectionSelectRoutX.CollectionSelectItemFromStringArray("Sight call - level", Names.ToArray, 1, Names.Count - 1, "Level",
                                                                     Pick, SelectedFlag, MMB2.ME, 0, 0, "")
            ' The list changes only when the user confirmed a choice and it differs from
            ' SightListName.
            If SelectedFlag AndAlso Pick <> SightListName Then SightCallAfterListChange(Pick)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>Sight call items fill columns first (0) or rows first (1).</summary>
    Private Sub SightOrientationToggle()
        ' 1 - x turns 0 into 1 and 1 into 0. The new value is saved to the registry and the items
        ' are laid out again.
        SightOrientation = 1 - SightOrientation
        RegistryX.RegistryWriteInt32(REG_SIGHT_ORIENTATION, SightOrientation)
        SightResize()
    End Sub

    Private Sub mnuSightSelectLevel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSightSelectLevel.Click
        SightCallLevelSelect()
    End Sub

    Private Sub mnuSightSelectList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSightSelectList.Click
        SightCallListSelect()
    End Sub

    '----------------------------------------------------------------------------------------
    ' Getouts (frame 37): type buttons on top, the level range, the start formation on the left,
    ' the grid on the right
    '----------------------------------------------------------------------------------------
    Private Sub GetoutResize()
        Try
            With SSTab(GetoutFrameIndex)
                ' The outer panel sits inside the tab control, 3 pixels in from the left edge and
                ' 3 pixels below the tab headers, which are ItemSize.Height tall.
                panelGetoutOuter.SetBounds(.Left + 3, .Top + .ItemSize.Height + 3, .Width, TabPage(GetoutFrameIndex).Height + 3)
            End With
            Dim W As Integer = panelGetoutOuter.Width
            ' type buttons, wrapping into rows
            Dim X As Integer = 4, Y As Integer = 4
            ' Hidden type buttons are skipped and take no space.
            For Each Cmd As Button In cmdGetoutType
                If Not Cmd.Visible Then Continue For
                ' The X > 4 test keeps the first button of a row on that row even if it is wider
                ' than the panel, instead of leaving an empty row. Example: with W = 300 and
                ' buttons 100 wide, X goes 4, 104, 204. Then 204 + 100 > 296, so the third button
                ' starts a new row.
                If X > 4 AndAlso X + Cmd.Width > W - 4 Then
                    X = 4
                    Y += Cmd.Height + 4
                End If
                Cmd.Location = New Point(X, Y)
                X += Cmd.Width + 4
            Next
            ' The height assumes a button height of 30: the top of the last row, plus 30, plus a
            ' 4-pixel margin.
            PanelGetoutButtons.SetBounds(0, 0, W, Y + 30 + 4)
            ' The inner panel keeps its own height and is placed just below the button rows.
            PanelGetoutInner.SetBounds(0, PanelGetoutButtons.Bottom, W, PanelGetoutInner.Height)
            Dim Top As Integer = PanelGetoutInner.Bottom + 4
            ' The start-formation picture is a square clamped to 64-160 pixels. With 100 pixels
            ' left it is 100; with 300 left it is 160; with 20 left it is 64.
            Dim PictSize As Integer = Math.Max(64, Math.Min(160, panelGetoutOuter.Height - Top - 8))
            PictureGetoutBefore.SetBounds(4, Top, PictSize, PictSize)
            lblAfter.SetBounds(4, PictureGetoutBefore.Bottom + 8, PictSize, lblAfter.Height)
            cmdShowProgression.Location = New Point(4, lblAfter.Bottom + 8)
            ' The grid takes the space to the right of the picture. Math.Max(0, ...) stops widths
            ' and heights from going negative in a very small window.
            GridGetout.SetBounds(PictSize + 12, Top, Math.Max(0, W - PictSize - 16), Math.Max(0, panelGetoutOuter.Height - Top - 4))
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub GetoutBestFit()
        XtraGridApplyBestFitAllColumns(GridGetout)
    End Sub

    ''' <summary>Turns and renumbers the start formation of getout type PermNumber as set for that type.</summary>
    Private Sub GetoutTweakStateData(ByRef StateInfo As StateDataRecord, ByVal PermNumber As Integer)
        Try
            ' The search looks for the first type slot whose perm number matches. Only that slot's
            ' tweaks are applied, and Exit For stops the loop there.
            For Index As Integer = 1 To SORT_BY_DIFFICULTY_DESC
                If SightGetoutIndexToPermNumber(Index) <> PermNumber Then Continue For
                If GetoutRotValue(Index) = 1 Then StateDataConvertByRotating(StateInfo, True)
                Dim Offset As Integer = GetoutCoupleOffset(Index)
                If Offset > 0 Then
                    For D As Integer = 1 To StateInfo.NDancer
                        ' Couple numbers 1-4 move up by Offset and wrap round. With Offset 2,
                        ' couple 3 becomes (3 - 1 + 2) Mod 4 + 1 = 1. An offset of 0 leaves them
                        ' unchanged.
                        StateInfo.Couple(D) = CShort((StateInfo.Couple(D) - 1 + Offset) Mod 4 + 1)
                    Next
                End If
                Exit For
            Next
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>After a move in the grid: the resolve of the focused getout is shown below the start formation.</summary>
    Private Sub GetoutAfterNavigate()
        Try
            ' An id of 0 or less means no row is focused. In that case the progression button is
            ' hidden and the label is cleared.
            Dim Id As Integer = XtraGridGetUniqueIdOfFocusedRow(GridGetout)
            cmdShowProgression.Visible = Id > 0
            Dim ResolveStr As String = ""
            If Id > 0 Then ResolveStr = XtraGridGetCellValueStringFromFocusedRow(GridGetout, GO_FIELDNAME_RESOLVE)
            lblAfter.Text = ResolveStr
            ' The resolve is shown only while the after panel is open and the resolve text is not
            ' empty.
            lblAfter.Visible = ShowAfterFlag AndAlso ResolveStr.Length > 0
            GetoutUpdateToolbar()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub GetoutUpdateToolbar()
        ' Both toolbar entries follow whether a real row is focused.
        Dim RowFlag As Boolean = XtraGridGetUniqueIdOfFocusedRow(GridGetout) > 0
        ToolbarRoutX.TbButtonEnable(ToolbarGetout, TG(0), RowFlag)
        ToolbarRoutX.TbButtonEnable(ToolbarGetout, TG(2), RowFlag)
        If cmdGetoutType Is Nothing Then Exit Sub ' the grid navigates before the buttons are made
        For Index As Integer = 0 To cmdGetoutType.Length - 1
            ' Only the button at GetoutScIndex is drawn in the highlight colours; all the others
            ' use the normal button colours.
            cmdGetoutType(Index).BackColor = If(Index = GetoutScIndex, SystemColors.Highlight, SystemColors.Control)
            cmdGetoutType(Index).ForeColor = If(Index = GetoutScIndex, SystemColors.HighlightText, SystemColors.ControlText)
        Next
    End Sub

    ''' <summary>
    ''' This handler has no Handles clause, so it runs only for buttons it is attached to with
    ''' AddHandler. The type index comes from the sender's name after the prefix.
    ''' </summary>
    Private Sub cmdGetoutTypeClick(ByVal sender As Object, ByVal e As EventArgs)
        GetoutSetGetoutType(ControlArrayIndex(sender, PREFIX_CMD_GETOUT_TYPE))
    End Sub

    Private Sub GridView2_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles GridView2.FocusedRowChanged
        ' Focus changes, row count changes (for example from the find panel) and selection changes
        ' all refresh the resolve label and the toolbar.
        GetoutAfterNavigate()
    End Sub

    Private Sub GridView2_RowCountChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridView2.RowCountChanged
        GetoutAfterNavigate()
    End Sub

    '----------------------------------------------------------------------------------------
    ' Quick list of the dance
    '----------------------------------------------------------------------------------------
    ''' <summary>The dance's quick list becomes the music quick list (when it exists).</summary>
    Private Sub MeLoadQuickList()
        Try
            Dim Name As String = DvDanceInfoRec.QuickListName.Trim
            ' A blank name, or a name with no matching list, leaves the current music quick list
            ' in place.
            If Name.Length > 0 AndAlso Csds2X.MusicQuick.ListExists(Name) Then Csds2X.MusicQuick.ChangeList(Name, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


    '----------------------------------------------------------------------------------------
    ' Handlers: sequence buttons, find, frames, getouts, timer, misc.
    '----------------------------------------------------------------------------------------
    Private Sub cmdUse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdUse.Click
        SequenceUse()
    End Sub

    Private Sub cmdHold_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdHold.Click
        SequenceHold()
    End Sub

    Private Sub cmdHeldMoveToAnotherFrame_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdHeldMoveToAnotherFrame.Click
        MeSeqMoveToAnotherFrame()
    End Sub

    Private Sub mnuFindText_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFindText.Click
        MeFindText()
    End Sub

    Private Sub mnuFindNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFindNext.Click
        FindText(2, 1, False)
    End Sub

    Private Sub mnuFindPrevious_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFindPrevious.Click
        FindText(2, -1, False)
    End Sub

    Private Sub mnuFindBySeqId_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFindBySeqId.Click
        MeFindBySeqId()
    End Sub

    Private Sub mnuFindAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFindAll.Click
        MeFindAll()
    End Sub

    Private Sub mnuSeqProperties_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSeqProperties.Click
        MeSeqProperties()
    End Sub

    Private Sub mnuWebDocumentAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuWebDocumentAdd.Click
        MeDocumentEdit(True)
    End Sub

    Private Sub mnuMusicDanceHistoryList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMusicDanceHistoryList.Click
        MusicHistoryListRoutX.MusicDanceHistoryShow(DvDanceName)
    End Sub

    Private Sub mnuDisplayOptionsAutoPositionFormationWindow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDisplayOptionsAutoPositionFormationWindow.Click
        ' The option is toggled, the menu tick is made to match it, and the setting is saved.
        DanceViewSettings.AutoPositionFormationWindowFlag = Not DanceViewSettings.AutoPositionFormationWindowFlag
        mnuDisplayOptionsAutoPositionFormationWindow.Checked = DanceViewSettings.AutoPositionFormationWindowFlag
        DanceViewRegistryWrite()
    End Sub

    Private Sub lblTimerPlus_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblTimerPlus.Click
        Csds2X.TipTimer.MinuteAdd()
    End Sub

    Private Sub lblTimerMinus_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblTimerMinus.Click
        Csds2X.TipTimer.MinuteSubtract()
    End Sub

    ''' <summary>The frame picked in the frame list (else the active frame).</summary>
    Private Function MeSelectFrameIndex() As Integer
        ' The tree's choice counts only while the tree is visible and has a selected node. Its
        ' Name holds the frame index.
        If tvSelectFrame.Visible AndAlso tvSelectFrame.SelectedNode IsNot Nothing Then Return CInt(tvSelectFrame.SelectedNode.Name)
        Return DvActiveFrameIndex
    End Function

    Private Sub ContextMenuSelectFrame_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuSelectFrame.Opening
        Dim I As Integer = MeSelectFrameIndex()
        ' Title editing is allowed for sequence and document frames, and background colour for
        ' sequence frames only. Top and Up are disabled on frame 0, and Down and Bottom on the
        ' last sequence frame.
        Dim SeqFrameFlag As Boolean = I >= 0 AndAlso I <= DV_FRAME_SEQ_UNUSED_LAST
        mnuPopup3FrameTitle.Enabled = SeqFrameFlag OrElse IsDocumentFrame(I)
        mnuPopup3FrameBackgroundColor.Enabled = SeqFrameFlag
        mnuFrameMoveTop.Enabled = SeqFrameFlag AndAlso I > 0
        mnuFrameMoveUp.Enabled = SeqFrameFlag AndAlso I > 0
        mnuFrameMoveDown.Enabled = SeqFrameFlag AndAlso I < DV_FRAME_SEQ_UNUSED_LAST
        mnuFrameMoveBottom.Enabled = SeqFrameFlag AndAlso I < DV_FRAME_SEQ_UNUSED_LAST
    End Sub

    Private Sub mnuPopup3FrameTitle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPopup3FrameTitle.Click
        EditFrameTitle(MeSelectFrameIndex())
    End Sub

    Private Sub mnuPopup3FrameBackgroundColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPopup3FrameBackgroundColor.Click
        EditFrameBackground(MeSelectFrameIndex())
    End Sub

    ''' <summary>Moves a sequence frame (0-19) within the dance, then shows the dance again.</summary>
    Private Sub MeFrameMove(ByVal MoveTo As CSDS1.EnumMoveTo)
        Try
            Dim I As Integer = MeSelectFrameIndex()
            ' The range is checked again, because this runs for the frame picked in the tree,
            ' whatever the menu state.
            If I < 0 OrElse I > DV_FRAME_SEQ_UNUSED_LAST Then Exit Sub
            ' The dance is saved before the move, so the move works on current data. The view is
            ' rebuilt with MeInitialize only if a move actually happened.
            DanceSaveData()
            Dim MovedFlag As Boolean
            DanceFrameMoveX.DanceFrameMove(DvDanceName, I, MoveTo, MovedFlag)
            If MovedFlag Then MeInitialize()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuFrameMoveTop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFrameMoveTop.Click
        MeFrameMove(CSDS1.EnumMoveTo.TOP)
    End Sub

    Private Sub mnuFrameMoveUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFrameMoveUp.Click
        MeFrameMove(CSDS1.EnumMoveTo.UP_ONE)
    End Sub

    Private Sub mnuFrameMoveDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFrameMoveDown.Click
        MeFrameMove(CSDS1.EnumMoveTo.DOWN_ONE)
    End Sub

    Private Sub mnuFrameMoveBottom_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFrameMoveBottom.Click
        MeFrameMove(CSDS1.EnumMoveTo.BOTTOM)
    End Sub

    ''' <summary>Picks one of the visible frames from a list.</summary>
    Private Sub MeNavigateSelectFrame()
        Try
            Dim Names As New List(Of String)
            Dim Frames As New List(Of Integer)
            ' The two lists run in parallel, both with a placeholder at index 0, so Names(i) is
            ' the caption of frame Frames(i).
            Names.Add("") : Frames.Add(-1)
            For I As Integer = 0 To DV_MAX_N_FRAME
                If FrameInfoRec(I).VisibleFlag Then
                    Names.Add(RemoveExtraSpaces(TabCaptionGet(I), 0))
                    Frames.Add(I)
                End If
            Next
            If Names.Count <= 1 Then Exit Sub
            ' The active frame is offered first. IndexOf returns -1 when the active frame is not
            ' listed, and Math.Max(1, ...) then falls back to the first visible frame.
            Dim Pick As String = Names(Math.Max(1, Frames.IndexOf(DvActiveFrameIndex)))
            Dim SelectedFlag As Boolean
            CollectionSelectRoutX.CollectionSelectItemFromStringArray("Select frame", Names.ToArray, 1, Names.Count - 1, "Frame", Pick, SelectedFlag, MMB2.ME, 0, 0, "")
            ' The chosen caption is mapped back through Names.IndexOf. If two frames share a
            ' caption, the first of them is chosen.
            If SelectedFlag AndAlso Names.IndexOf(Pick) > 0 Then FrameChange(Frames(Names.IndexOf(Pick)))
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuNavigateSelectFrame_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNavigateSelectFrame.Click, mnuHiddenSelectFrmae.Click
        ' When the tree is visible, focusing it is enough, and its GotFocus handler marks the
        ' active frame. Otherwise a list dialog is shown.
        If tvSelectFrame.Visible Then
            SetFocusTo(tvSelectFrame)
        Else
            MeNavigateSelectFrame()
        End If
    End Sub

    Private Sub tvSelectFrame_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles tvSelectFrame.GotFocus
        SelectButtonsUpdateColor()
    End Sub

    ' getouts
    Private Sub GetoutClick(ByVal sender As Object, ByVal e As EventArgs) Handles PanelGetoutButtons.Click, PanelGetoutInner.Click,
            PictureGetoutBefore.Click, PictureGetoutAfter.Click, panelGetoutOuter.Click
        ' A click anywhere in the getout area first makes the getouts frame the active one.
        If DvActiveFrameIndex <> GetoutFrameIndex Then FrameChange(GetoutFrameIndex)
    End Sub

    Private Sub GetoutMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles GridGetout.MouseDown, PanelGetoutInner.MouseDown,
            comboGetoutLevelMax.MouseDown, comboGetoutLevelMin.MouseDown, lblGetoutLevel.MouseDown, lblGetoutTo.MouseDown
        If DvActiveFrameIndex <> GetoutFrameIndex Then FrameChange(GetoutFrameIndex)
    End Sub

    Private Sub cmdShowProgression_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdShowProgression.Click, mnuPopupGetoutShowProgression.Click
        GetoutProgression()
    End Sub

    Private Sub GridView2_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles GridView2.DoubleClick
        ' XtraGridDoubleClickOkay decides whether the double click counts before the progression
        ' is shown.
        If XtraGridDoubleClickOkay(GridGetout) Then GetoutProgression()
    End Sub

    Private Sub GridView2_SelectionChanged(ByVal sender As Object, ByVal e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView2.SelectionChanged
        GetoutAfterNavigate()
    End Sub

    Private Sub mnuPopupGetoutCustomizeGrid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPopupGetoutCustomizeGrid.Click
        GetoutGridCustomize()
    End Sub

    Private Sub mnuPopupGetoutViewGetout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPopupGetoutViewGetout.Click
        GetoutView()
    End Sub

    Private Sub cmdAfterOpenClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAfterOpen.Click, cmdAfterClose.Click
        ' The sender decides whether the after panel is now open. The two buttons swap visibility,
        ' so only one of them shows at a time.
        ShowAfterFlag = (sender Is cmdAfterOpen)
        cmdAfterOpen.Visible = Not ShowAfterFlag
        cmdAfterClose.Visible = ShowAfterFlag
        GetoutAfterNavigate()
    End Sub

    ''' <summary>Start formation of the current getout type: quarter turn on/off, then couple numbers +1.</summary>
    Private Sub cmdGetoutRotate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdGetoutRotate.Click
        ' Tweaks exist only for type slots 1 to SORT_BY_DIFFICULTY_DESC. Any other type leaves the
        ' button without effect.
        If GetoutScIndex < 1 OrElse GetoutScIndex > SORT_BY_DIFFICULTY_DESC Then Exit Sub
        GetoutRotValue(GetoutScIndex) = 1 - GetoutRotValue(GetoutScIndex)
        MeGetoutTweaksWrite()
    End Sub

    Private Sub cmdGetoutCoupleIncrement_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdGetoutCoupleIncrement.Click
        If GetoutScIndex < 1 OrElse GetoutScIndex > SORT_BY_DIFFICULTY_DESC Then Exit Sub
        ' The couple offset cycles 0, 1, 2, 3 and back to 0. GetoutTweakStateData adds it to each
        ' couple number.
        GetoutCoupleOffset(GetoutScIndex) = (GetoutCoupleOffset(GetoutScIndex) + 1) Mod 4
        MeGetoutTweaksWrite()
    End Sub

    Private Sub MeGetoutTweaksWrite()
        ' Each array is saved as comma-separated text, one value per slot. GetoutPopulate then
        ' rebuilds the getouts so the new start formation takes effect.
        RegistryX.RegistryWriteString(REG_GETOUT_ROT_VALUES, String.Join(",", GetoutRotValue))
        RegistryX.RegistryWriteString(REG_GETOUT_COUPLE_OFFSET, String.Join(",", GetoutCoupleOffset))
        GetoutPopulate()
    End Sub

    ''' <summary>Find text in the getout grid (its find panel).</summary>
    Private Sub cmdGetoutFind_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdGetoutFind.Click
        Dim Txt As String = lblGetoutFIndText.Text
        Dim Changed As Boolean
        ' The dialog starts from the text currently shown. When the user leaves it unchanged,
        ' nothing else happens.
        EditTextX.EditText("Find in getouts", "Find text", Txt, -1, Changed, EditTextX.EnumEditTextIconIndex.NONE, "", 2)
        If Not Changed Then Exit Sub
        ' The trimmed text is both shown and put into the grid's find panel. The clear button is
        ' enabled only while that text is not empty.
        lblGetoutFIndText.Text = Txt.Trim
        XtraGridFindPanelTextPut(GridGetout, Txt.Trim)
        cmdGetoutFindClear.Enabled = Txt.Trim.Length > 0
        GetoutAfterNavigate()
    End Sub

    Private Sub cmdGetoutFindClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdGetoutFindClear.Click
        ' The label, the find panel and the clear button are all reset together, and the resolve
        ' label is refreshed for the row now focused.
        lblGetoutFIndText.Text = ""
        XtraGridFindPanelTextPut(GridGetout, "")
        cmdGetoutFindClear.Enabled = False
        GetoutAfterNavigate()
    End Sub

    ' current position panel: dragging starts on a mouse press
    Private Sub Dvcp_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureDvcpAfter.MouseDown, ToolbarDvcp.MouseDown,
            rtfDvcpAfter.MouseDown, PanelCurrentPosition.MouseDown
        ' Only the left button starts a drag. e.Location is relative to whichever of the four
        ' controls was pressed, and the move cursor signals that dragging has begun.
        If e.Button <> MouseButtons.Left Then Exit Sub
        DvcpMoveIpFlag = True
        DvcpStartPoint = e.Location
        Me.Cursor = Cursors.SizeAll
    End Sub

End Class
