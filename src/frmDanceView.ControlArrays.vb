Partial Class frmDanceView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds every runtime control array: 38 tab frames, each with its label, text box, browser,
    ''' marker panel and split button. It also builds the sight-call list, the navigation and
    ''' spacing menus and the getout buttons, then loads the getout settings from the registry.
    ''' </summary>
    Private Sub InitializeControlArrays()
        Dim Index As Integer
        Dim myTabPage As Windows.Forms.TabPage
        Dim myPanel As TransparentPanel
        Dim myButton As Button
        Dim Tabs As Integer
        Dim J As Integer
        Dim K As Integer
        Dim MyLabel As Windows.Forms.Label
        Dim myTabControl As TabControl
        Dim MyFont As System.Drawing.Font
        Dim HorizontalRatio As Single
        Dim VerticalRatio As Single

        Try


            ' This is paired with the ResumeLayout at the end of the Try block, so layout is not
            ' recalculated for each of the hundreds of controls added here.
            Me.SuspendLayout()

            DpiRout.DpiGetScaleFactorsByForm(Me, HorizontalRatio, VerticalRatio)

            ' The upper bound is inclusive, so each array below holds 38 frames, 0 to 37. Frame 36
            ' is the sight-call frame and is handled specially below and in the click handlers.
            Tabs = 37
            ReDim Me.TabPage(Tabs)
            ReDim Me.SSTab(Tabs)
            ReDim Me.lblSeqInfo(Tabs)
            ReDim Me.RichTextBox1(Tabs)
            ReDim Me.WebBrowser1(Tabs)
            ReDim Me.TransparentPanelCurrentPosition(Tabs)
            ReDim Me.cmdSplitScreen(Tabs)

            For Index = 0 To Tabs

                'TabPage
                Me.TabPage(Index) = New System.Windows.Forms.TabPage

                myTabPage = Me.TabPage(Index)

                ' The handlers pass this prefix to NetMisc.ControlArrayIndex to get the frame
                ' index back. Keep every control name in the form prefix plus index.
                myTabPage.Name = PREFIX_TABPAGE & Index
                myTabPage.Visible = True
                myTabPage.BackColor = System.Drawing.Color.White

                AddHandler myTabPage.Click, AddressOf TabPageClick

                myTabPage = Nothing

            Next

            For Index = 0 To Tabs

                'TabControl
                Me.SSTab(Index) = New System.Windows.Forms.TabControl

                myTabControl = Me.SSTab(Index)
                myTabControl.Appearance = System.Windows.Forms.TabAppearance.Normal

                ' This requires TabPage(Index) to already exist, so the TabPage loop must run
                ' before this one.
                myTabControl.Controls.Add(Me.TabPage(Index))

                myTabControl.ItemSize = New System.Drawing.Size(42, 18)
                myTabControl.Location = New System.Drawing.Point(150, 150)

                myTabControl.Font = FontRout.FontChangeSize(myTabControl.Font, 12)

                myTabControl.Name = PREFIX_SSTAB & Index
                myTabControl.SelectedIndex = 0
                myTabControl.Visible = True

                AddHandler myTabControl.Click, AddressOf SSTabClick
                AddHandler myTabControl.Enter, AddressOf SSTabEnter

                myTabControl = Nothing

                Me.Controls.Add(Me.SSTab(Index))

            Next

            For Index = 0 To Tabs

                'Label: 
                Me.lblSeqInfo(Index) = New System.Windows.Forms.Label

                MyLabel = Me.lblSeqInfo(Index)
                MyLabel.BackColor = System.Drawing.SystemColors.Control
                MyLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
                MyLabel.ForeColor = System.Drawing.SystemColors.ControlText
                MyLabel.Location = New System.Drawing.Point(8, 4)
                MyLabel.Name = PREFIX_LBL_SEQ_INFO & Index
                MyLabel.AutoSize = True

                AddHandler MyLabel.Click, AddressOf lblSeqInfoClick
                AddHandler MyLabel.DragDrop, AddressOf lblSeqInfoDragDrop
                AddHandler MyLabel.DragEnter, AddressOf lblSeqInfoDragEnter
                MyLabel.AllowDrop = True

                MyLabel = Nothing

                ' Frame 36's label goes on panelSightCallOuter with a 10pt font instead of on its
                ' tab page. TabPage(36) therefore has no label.
                If Index = 36 Then
                    MyLabel = Me.lblSeqInfo(36)
                    MyLabel.Font = FontRout.FontChangeSize(MyLabel.Font, 10)
                    MyLabel = Nothing
                    Me.panelSightCallOuter.Controls().Add(Me.lblSeqInfo(Index))
                Else
                    Me.TabPage(Index).Controls().Add(Me.lblSeqInfo(Index))
                End If

                'RichTextBox1
            Next

            For Index = 0 To Tabs

                Me.RichTextBox1(Index) = New System.Windows.Forms.RichTextBox

                With Me.RichTextBox1(Index)
                    .BackColor = System.Drawing.Color.White
                    .BorderStyle = System.Windows.Forms.BorderStyle.None
                    .Cursor = System.Windows.Forms.Cursors.Default
                    .HideSelection = False
                    .Location = New System.Drawing.Point(64, 8)
                    .Name = PREFIX_RICHTEXTBOX1 & Index
                    .ReadOnly = True
                    .RightMargin = 0
                    .ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
                    .TabStop = False

                    AddHandler .DoubleClick, AddressOf RichTextBox1DoubleClick
                    AddHandler .Click, AddressOf RichTextBox1Click
                    AddHandler .KeyDown, AddressOf RichTextBox1KeyDown
                    AddHandler .MouseDown, AddressOf RichTextBox1MouseDown

                    AddHandler .DragDrop, AddressOf RichTextBox1DragDrop
                    AddHandler .DragEnter, AddressOf RichTextBox1DragEnter

                    AddHandler .PreviewKeyDown, AddressOf RichTextBox1PreviewKeyDown

                    .AllowDrop = True


                End With

                Me.TabPage(Index).Controls().Add(Me.RichTextBox1(Index))

            Next Index

            UpdateDragDrop()

            For Index = 0 To Tabs

                'WebBrowser1
                Me.WebBrowser1(Index) = New System.Windows.Forms.WebBrowser
                With Me.WebBrowser1(Index)
                    .Location = New System.Drawing.Point(8, 8)
                    .MinimumSize = New System.Drawing.Size(20, 20)
                    .Name = PREFIX_WEBBROWSER1 & Index
                    .TabStop = False
                    AddHandler .DocumentCompleted, AddressOf WebBrowserDocumentCompleted
                    AddHandler .PreviewKeyDown, AddressOf WebBrowser1PreviewKeyDown
                    .IsWebBrowserContextMenuEnabled = False
                    .ContextMenuStrip = Nothing

                    ' Browsers start hidden, and the rich text box is the visible view of each
                    ' frame.
                    .Visible = False

                End With
                Me.TabPage(Index).Controls().Add(Me.WebBrowser1(Index))
            Next

            For Index = 0 To Tabs

                'TransparentPanel
                Me.TransparentPanelCurrentPosition(Index) = New TransparentPanel
                With Me.TransparentPanelCurrentPosition(Index)
                    .BackColor = System.Drawing.Color.Red
                    .Location = New System.Drawing.Point(8, 8)
                    .Name = PREFIX_TRANSPARENT_PANEL & Index
                    .TabStop = False

                    AddHandler .MouseDown, AddressOf TransparentPanelMouseDown

                    ' The position marker panels start hidden.
                    .Visible = False

                End With
                Me.TabPage(Index).Controls().Add(Me.TransparentPanelCurrentPosition(Index))
            Next

            ' These are DPI-scaled button sizes. At a ratio of 1.25, J = CInt(101.25) = 101 and K
            ' = CInt(32.5) = 32, because CInt rounds halves to even.
            J = CInt(81 * HorizontalRatio)
            K = CInt(26 * VerticalRatio)
            ' This one Font object is shared by every split-screen button and by
            ' lblHiddenSplitScreen.
            MyFont = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular)

            For Index = 0 To Tabs

                Me.cmdSplitScreen(Index) = New System.Windows.Forms.Button

                myButton = Me.cmdSplitScreen(Index)

                myButton.Location = New System.Drawing.Point(8, 0)
                myButton.Name = PREFIX_CMD_SPLIT_SCREEN & Index
                myButton.Size = New System.Drawing.Size(J, K)
                myButton.Font = MyFont
                myButton.Text = ""
                myButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                myButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
                myButton.UseVisualStyleBackColor = True

                AddHandler myButton.Click, AddressOf cmdSplitScreenClick

                myButton = Nothing

                Me.panelSplitMenu.Controls().Add(Me.cmdSplitScreen(Index))
            Next Index

            Me.lblHiddenSplitScreen.Font = MyFont

            '' Sight-call frame initialization
            ReDim lblSightCallName(SIGHT_MAX_N_DISP)
            ReDim ImageSightCallDef(SIGHT_MAX_N_DISP)
            ReDim cmdSightItemRemove(SIGHT_MAX_N_DISP)

            '' Labels with sightcall names: for sight-taking
            For Index = 1 To SIGHT_MAX_N_DISP
                Me.lblSightCallName(Index) = New System.Windows.Forms.Label
                With Me.lblSightCallName(Index)
                    .BackColor = System.Drawing.Color.Transparent
                    .Cursor = System.Windows.Forms.Cursors.Default
                    .ForeColor = System.Drawing.SystemColors.ControlText
                    .Name = PREFIX_LBL_SIGHTCALL_NAME & Index
                    .RightToLeft = System.Windows.Forms.RightToLeft.No
                    .Text = ""

                    AddHandler .Click, AddressOf lblSightCallNameClick
                    AddHandler .DoubleClick, AddressOf lblSightCallNameDoubleClick

                End With
                Me.panelSightCallInner.Controls().Add(Me.lblSightCallName(Index))
            Next

            '' Pictures with definitions: for sight-taking
            For Index = 1 To SIGHT_MAX_N_DISP
                Me.ImageSightCallDef(Index) = New System.Windows.Forms.PictureBox
                With Me.ImageSightCallDef(Index)
                    .Cursor = System.Windows.Forms.Cursors.Default
                    .Name = PREFIX_IMG_SIGHTCALL_DEF & Index
                    .Size = New System.Drawing.Size(17, 17)
                    .SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
                    .TabStop = False
                    AddHandler .Click, AddressOf ImageSightCallDefClick
                End With
                Me.panelSightCallInner.Controls().Add(Me.ImageSightCallDef(Index))
            Next

            ' The remove buttons get their own 18pt bold font, so the split-screen buttons keep
            ' theirs.
            MyFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)

            For Index = 1 To SIGHT_MAX_N_DISP
                Me.cmdSightItemRemove(Index) = New System.Windows.Forms.Button
                myButton = Me.cmdSightItemRemove(Index)
                myButton.Visible = False
                myButton.Font = MyFont
                myButton.Name = PREFIX_CMD_SIGHTCALL_REMOVE & Index
                myButton.Size = New System.Drawing.Size(25, CMD_SIGHT_CALL_REMMOVE_HEIGHT)
                ' Each remove button shows its own 1-based index as its caption.
                myButton.Text = CStr(Index)
                myButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
                myButton.UseVisualStyleBackColor = True
                myButton.ForeColor = System.Drawing.SystemColors.ControlText
                myButton.BackColor = System.Drawing.SystemColors.Control
                AddHandler myButton.Click, AddressOf cmdSightItemRemoveClick
                myButton = Nothing
                Me.panelSightCallInner.Controls().Add(Me.cmdSightItemRemove(Index))
            Next

            ReDim mnuNavigateToSeqFrame(20)

            MenuRout.MenuArrayCreate(mnuNavigate, mnuNavigateToSeqFramePlaceHolder, PREFIX_MNU_NAVIGATE_TO_SEQ_FRAME, mnuNavigateToSeqFrame, AddressOf mnuNavigateToSeqFrameClick, 0)

            ReDim mnuNavigateToDocument(SORT_BY_SEQ_ID_DESC)

            MenuRout.MenuArrayCreate(mnuNavigate, mnuNavigateToDocumentPlaceHolder, PREFIX_MNU_NAVIGATE_TO_DOCUMENT, mnuNavigateToDocument, AddressOf mnuNavigateToDocumentClick, 0)

            ' One spacing menu item is created per PrimarySpacingArray entry, and its caption is
            ' that entry's value.
            ReDim mnuPrimarySpacing(PrimarySpacingArray.Length - 1)

            MenuRout.MenuArrayCreate(mnuPrimarySpacingRoot, mnuPrimarySpacingPlaceHolder, PREFIX_MNU_PRIMARY_SPACING, mnuPrimarySpacing, AddressOf mnuPrimarySpacingClick, 1)

            For Index = 0 To PrimarySpacingArray.Length - 1
                mnuPrimarySpacing(Index).Text = PrimarySpacingArray(Index).ToString
            Next

            'lblSightCalLHelp
            Me.lblSightCalLHelp = New System.Windows.Forms.Label
            With Me.lblSightCalLHelp
                .BackColor = System.Drawing.SystemColors.Info
                .Cursor = System.Windows.Forms.Cursors.Default
                .ForeColor = System.Drawing.SystemColors.InfoText
                .Name = "lblSightCallHelp"
                .RightToLeft = System.Windows.Forms.RightToLeft.No
                .Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular)
                .AutoSize = True
                .Text = "Double-press key to remove item from list"
                .Visible = True
            End With
            Me.panelSightCallOuter.Controls().Add(Me.lblSightCalLHelp)
            ' One getout button is created for each index from 0 to SORT_BY_DIFFICULTY_DESC. The
            ' registry arrays below use the same bound.
            ReDim cmdGetoutType(SORT_BY_DIFFICULTY_DESC)
            MyFont = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold)
            For Index = 0 To cmdGetoutType.Length - 1
                Me.cmdGetoutType(Index) = New System.Windows.Forms.Button
                myButton = Me.cmdGetoutType(Index)
                myButton.Location = New System.Drawing.Point(8, 0)
                myButton.Name = PREFIX_CMD_GETOUT_TYPE & Index
                myButton.Size = New System.Drawing.Size(SIGHT_MAX_NROW, 26)
                myButton.Font = MyFont
                myButton.Text = ""
                myButton.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                myButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
                myButton.UseVisualStyleBackColor = True
                AddHandler myButton.Click, AddressOf cmdGetoutTypeClick
                myButton = Nothing
                Me.PanelGetoutButtons.Controls().Add(Me.cmdGetoutType(Index))
            Next
            ' lblHiddenGetoutFont is given the same bold font as the getout buttons.
            Me.lblHiddenGetoutFont.Font = MyFont

            '' Getout Calls
            Dim InputString As String
            Dim TempArray() As String
            Dim TempNumber As Integer
            ReDim GetoutRotValue(SORT_BY_DIFFICULTY_DESC)
            ReDim GetoutCoupleOffset(SORT_BY_DIFFICULTY_DESC)

            ' Every entry starts at 0, and the registry parsing below only overwrites values it
            ' accepts.
            For Index = 0 To SORT_BY_DIFFICULTY_DESC
                GetoutRotValue(Index) = 0
                GetoutCoupleOffset(Index) = 0
            Next
            InputString = RegistryX.RegistryReadString(REG_GETOUT_ROT_VALUES, "0,0,1,1,0,2,0,0,0,0,0,0,0,1,1")
            TempArray = Split(InputString, ",")
            For Index = 0 To TempArray.Length - 1
                ' Index 0 is never read, so a stored string always has one leading placeholder
                ' field. Fields past SORT_BY_DIFFICULTY_DESC are ignored, and an empty field
                ' leaves that entry at 0. A non-numeric field makes Convert.ToInt32 throw, which
                ' jumps to the Catch below, so no later field is read.
                If Index >= 1 And Index <= SORT_BY_DIFFICULTY_DESC Then
                    If TempArray(Index).Length > 0 Then
                        TempNumber = Convert.ToInt32(TempArray(Index))
                        ' Only the value 1 is kept. Any other number leaves the entry at 0, so a
                        ' stored "2" reads back as 0.
                        If TempNumber = 1 Then GetoutRotValue(Index) = TempNumber
                    End If
                End If
            Next Index
            InputString = RegistryX.RegistryReadString(REG_GETOUT_COUPLE_OFFSET, "0,3,1,2,0,3,0,3,3,3,1,2,3,0,0")
            TempArray = Split(InputString, ",")
            For Index = 0 To TempArray.Length - 1
                If Index >= 1 And Index <= SORT_BY_DIFFICULTY_DESC Then
                    If TempArray(Index).Length > 0 Then
                        TempNumber = Convert.ToInt32(TempArray(Index))
                        ' Only offsets 1 to 3 are kept. For example "0,4,2" gives entry 1 = 0,
                        ' because 4 is out of range, and entry 2 = 2.
                        If TempNumber >= 1 And TempNumber <= 3 Then GetoutCoupleOffset(Index) = TempNumber
                    End If
                End If
            Next Index

            Me.ResumeLayout()
        Catch ex As System.Exception
            ' Setup errors are reported here, and any controls created before the error stay on
            ' the form.
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub lblSeqInfoClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Index = NetMisc.ControlArrayIndex(sender, PREFIX_LBL_SEQ_INFO)
        FrameChange(Index)
    End Sub
    Private Sub SSTabClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Index = NetMisc.ControlArrayIndex(sender, PREFIX_SSTAB)
        FrameChange(Index)
    End Sub
    Private Sub SSTabEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Entering any tab control passes 0 to GiveFocus, whichever frame was entered.
        GiveFocus(0)
    End Sub

    Private Sub RichTextBox1Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        Dim Index As Integer
        ' While DragEnabledFlag is set, clicks do not change the frame.
        If Not DanceViewX.DanceViewSettings.DragEnabledFlag Then
            Index = NetMisc.ControlArrayIndex(eventSender, PREFIX_RICHTEXTBOX1)
            FrameChange(Index)
        End If
    End Sub

    Private Sub RichTextBox1DoubleClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs)

        Try

            ' While DragEnabledFlag is set, double-clicks are ignored.
            If Not DanceViewX.DanceViewSettings.DragEnabledFlag Then

                ' This acts on the active frame, not on the index of the box that was
                ' double-clicked.
                MeShowPosition(DvActiveFrameIndex)

            End If
        Catch ex As System.Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub cmdSplitScreenClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Index = NetMisc.ControlArrayIndex(sender, PREFIX_CMD_SPLIT_SCREEN)
        FrameChange(Index)
    End Sub

    Private Sub TabPageClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Index = NetMisc.ControlArrayIndex(sender, PREFIX_TABPAGE)
        FrameChange(Index)
    End Sub
    Private Sub mnuHiddenDateSettings_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHiddenDateSettings.Click
        MeShowPreferences(2048)
        RefreshDisplay(0)
    End Sub
    Private Sub mnuHiddenDateEditSingle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHiddenDateEditSingle.Click
        Dim DateId As Integer
        Dim HasChanged As Boolean
        Try
            DateId = XtraGridRout1X.XtraGridGetUniqueIdOfFocusedRow(Me.GridControlDate)
            ' Ids of 0 or less are skipped, so nothing is edited without a valid focused row.
            If DateId > 0 Then
                Csds2X.DatesDatabase.EditByDateId(DateId, HasChanged)
                If HasChanged Then
                    RefreshDisplay(0)
                    ' The edited row is selected again by its id after RefreshDisplay.
                    XtraGridRout1X.XtraGridSelectByUniqueId(Me.GridControlDate, DateId, 1)
                End If
            End If
        Catch ex As System.Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub mnuHiddenDateEditAllDatesForSeq_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHiddenDateEditAllDatesForSeq.Click
        MeDateEditBySeq()
    End Sub
    Private Sub ContextMenuDate_Opening(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles ContextMenuDate.Opening
        CsdsX.ContextMenuDateOpening(GridControlDate, Me.mnuHiddenDateEditSingle)
    End Sub
    ''' <summary>
    ''' Ascending sorts pass literal codes, while descending sorts pass the SORT_BY_*_DESC
    ''' constants. Rating descending passes the literal 16.
    ''' </summary>
    Private Sub SortBySequenceIDToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SortBySequenceIDToolStripMenuItem.Click
        ShuffleOrSortFromPopup(2)
    End Sub
    Private Sub SortBySequenceIDToolStripMenuItem1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SortBySequenceIDToolStripMenuItem1.Click
        ShuffleOrSortFromPopup(SORT_BY_SEQ_ID_DESC)
    End Sub
    Private Sub SortByCreationDateToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SortByCreationDateToolStripMenuItem.Click
        ShuffleOrSortFromPopup(3)
    End Sub
    Private Sub SortByCreationDateToolStripMenuItem1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SortByCreationDateToolStripMenuItem1.Click
        ShuffleOrSortFromPopup(SORT_BY_CREATION_DATE_DESC)
    End Sub
    Private Sub SortByDifficultyToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SortByDifficultyToolStripMenuItem.Click
        ShuffleOrSortFromPopup(4)
    End Sub
    Private Sub SortByDifficultyToolStripMenuItem1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SortByDifficultyToolStripMenuItem1.Click
        ShuffleOrSortFromPopup(SORT_BY_DIFFICULTY_DESC)
    End Sub
    Private Sub SortByLastModifiedDateToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SortByLastModifiedDateToolStripMenuItem.Click
        ShuffleOrSortFromPopup(5)
    End Sub
    Private Sub SortByLastModifiedDateToolStripMenuItem1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SortByLastModifiedDateToolStripMenuItem1.Click
        ShuffleOrSortFromPopup(SORT_BY_TLM_DESC)
    End Sub
    Private Sub SortByRatingToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SortByRatingToolStripMenuItem.Click
        ShuffleOrSortFromPopup(6)
    End Sub
    Private Sub SortByRatingToolStripMenuItem1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SortByRatingToolStripMenuItem1.Click
        ShuffleOrSortFromPopup(16)
    End Sub
    Private Sub ToolbarSequence_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolbarSequence.MouseClick
        ' This stores the click in form coordinates. A click at (10, 5) on a toolbar at Left 200,
        ' Top 30 gives (210, 35).
        PopupLocation.X = e.Location.X + Me.ToolbarSequence.Left
        PopupLocation.Y = e.Location.Y + Me.ToolbarSequence.Top
    End Sub
    Private Sub ShuffleOrSortFromPopup(ByVal PassedVal As Integer)
        ' DesiredSortAllFlag decides whether the sort code applies to all frames or only the main
        ' one.
        If DesiredSortAllFlag Then
            MeShuffleOrSortAll(PassedVal)
        Else
            MeShuffleOrSortMain(PassedVal)
        End If
    End Sub
    Private Sub lblSightCallNameDoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim Index As Integer

            ' When another frame is active, the first double-click only switches to frame 36. The
            ' item is removed only when the sight-call frame is already active.
            If DvActiveFrameIndex <> 36 Then
                FrameChange(36)
                Exit Sub
            End If
            Index = NetMisc.ControlArrayIndex(sender, PREFIX_LBL_SIGHTCALL_NAME)
            SightItemRemove(Index)
        Catch ex As System.Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub lblSightCallNameClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Index = NetMisc.ControlArrayIndex(sender, PREFIX_LBL_SIGHTCALL_NAME)
        ' Unlike the double-click, a single click always switches to frame 36 and also highlights
        ' the item.
        FrameChange(36)
        SightHighlight(Index, 0)
    End Sub
    Private Sub ImageSightCallDefClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim Index As Integer
            Dim DefId As Short
            ' When another frame is active, the first click only switches to frame 36. The
            ' definition is shown only on a later click.
            If DvActiveFrameIndex <> 36 Then
                FrameChange(36)
                Exit Sub
            End If
            Index = NetMisc.ControlArrayIndex(sender, PREFIX_IMG_SIGHTCALL_DEF)
            ' The definition id is kept in the Tag of the matching remove button. With no Tag,
            ' nothing is shown.
            If Me.cmdSightItemRemove(Index).Tag IsNot Nothing Then
                DefId = NetMisc.ValInt16(Me.cmdSightItemRemove(Index).Tag.ToString)
                DefRoutX.DefShowDefinition(DefId, 0)
            End If
        Catch ex As System.Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub cmdSightItemRemoveClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim Index As Integer
            ' When another frame is active, the first click only switches to frame 36 without
            ' removing the item.
            If DvActiveFrameIndex <> 36 Then
                FrameChange(36)
                Exit Sub
            End If
            Index = NetMisc.ControlArrayIndex(sender, PREFIX_CMD_SIGHTCALL_REMOVE)
            SightItemRemove(Index)
        Catch ex As System.Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub GridView2_CustomDrawCell(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles GridView2.CustomDrawCell
        CsdsMisc2X.LevelCustomDrawCell(sender, e, GO_FIELDNAME_LEVEL)
    End Sub
    Private Sub GridView2_ShowFilterPopupListBox(sender As Object, e As DevExpress.XtraGrid.Views.Grid.FilterPopupListBoxEventArgs) Handles GridView2.ShowFilterPopupListBox
        LEVROUTX.LevelsXtraGridShowFilterPopupListBox(GO_FIELDNAME_LEVEL, sender, e)
    End Sub
    Private Sub cmdTimerStartBreak_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTimerStartBreak.Click
        MeTimerStartBreak()
    End Sub
    Private Sub cmdTimerStartTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTimerStartTip.Click
        MeTimerStartTip()
    End Sub
    Private Sub cmdTimerStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTimerStop.Click
        MeTipTimerStop()
    End Sub
    Private Sub mnuNavigateToSeqFrameClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Dim MenuIndex As Integer

        MenuIndex = MenuRout.MenuArrayIndex(sender, PREFIX_MNU_NAVIGATE_TO_SEQ_FRAME)
        ' Menu index 1 maps to frame 0, so the frame is one less than the menu index.
        Index = MenuIndex - 1
        FrameChange(Index)

    End Sub
    Private Sub mnuNavigateToDocumentClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Dim MenuIndex As Integer
        MenuIndex = MenuRout.MenuArrayIndex(sender, PREFIX_MNU_NAVIGATE_TO_DOCUMENT)
        ' Document menu entries map onto frames starting at 24. Menu index 1 gives frame 24, and
        ' menu index 3 gives frame 26.
        Index = MenuIndex - 1 + 24
        FrameChange(Index)

    End Sub
    Private Sub mnuPrimarySpacingClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Index As Integer
        Dim MenuIndex As Integer
        MenuIndex = MenuRout.MenuArrayIndex(sender, PREFIX_MNU_PRIMARY_SPACING)
        ' Unlike the navigate menus, the menu index is used directly as an index into
        ' PrimarySpacingArray.
        Index = MenuIndex
        Select Case Index
            Case 0 To PrimarySpacingArray.Length - 1
                ChangeBlankLinePercent(PrimarySpacingArray(Index))
            ' An index outside PrimarySpacingArray changes nothing and only reports the index in a
            ' message box.
            Case Else
                MsgBox("mnuPrimarySpacingClick: MenuIndex=" & MenuIndex)
        End Select
    End Sub
    Private Sub mnuNavigateToSightCall_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNavigateToSightCall.Click
        FrameChange(36)
    End Sub
    Private Sub cmdTimerBreakMinus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTimerBreakMinus.Click
        Csds2X.TipTimer.SpinDown(clsTipTimer.EnumTipTimerType.Break)
    End Sub
    Private Sub cmdTimerBreakPlus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTimerBreakPlus.Click
        Csds2X.TipTimer.SpinUp(clsTipTimer.EnumTipTimerType.Break)
    End Sub
    Private Sub cmdTimerTipMinus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTimerTipMinus.Click
        Csds2X.TipTimer.SpinDown(clsTipTimer.EnumTipTimerType.Tip)
    End Sub
    Private Sub cmdTimerTipPlus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTimerTipPlus.Click
        Csds2X.TipTimer.SpinUp(clsTipTimer.EnumTipTimerType.Tip)
    End Sub
    Private Sub cmdTimerCurrentPlus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTimerCurrentPlus.Click
        Csds2X.TipTimer.MinuteAdd()
    End Sub

End Class
