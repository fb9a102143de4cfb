Partial Public Class frmDanceView
    Inherits System.Windows.Forms.Form

    Private Const SORT_BY_SEQ_ID_DESC As Int32 = 12
    Private Const SORT_BY_CREATION_DATE_DESC As Int32 = 13

    Private FullHeightFlag As Boolean

    'counts number of visible frame

    'f no sequence handle is open, SightLastHandleRemoved specifies the
    'most recently removed one to serve as the starting point when the
    'next one is added

    'frame information is stored here

    'pathnamee for documents

    'loaded pathnames
    Private LoadedCueSheetPathname As String
    Private LoadedLyricsPathname As String

    'form to find and replace groups of dances

    'contains tab indexes for toolbar buttons
    Private TS() As Int32

    'Getout options
    Private GetoutGridInfo As clsGridDataInformation

    Private mnuNavigateToDocument() As ToolStripMenuItem
    Private TransparentPanelCurrentPosition() As TransparentPanel

    Private Sub UpdateFromInfoRec()
        Try
            'update controls
            Text = DvDanceInfoRec.DanceDescription.Trim
            'update quick list
            MeLoadQuickList()
            'update tip and break fortimer
            Dim MinutesTip As Int32
            Dim SecondsTip As Int32
            ' Splits the stored seconds into minutes and seconds, e.g. 150 seconds gives 2 minutes
            ' and 30 seconds. The remainder is found by subtraction rather than Mod.
            MinutesTip = DvDanceInfoRec.TipSeconds \ 60 'the syntax for integer division
            SecondsTip = DvDanceInfoRec.TipSeconds - MinutesTip * 60
            Dim MinutesBreak As Int32
            Dim SecondsBreak As Int32
            MinutesBreak = DvDanceInfoRec.BreakSeconds \ 60 'the syntax for integer division
            SecondsBreak = DvDanceInfoRec.BreakSeconds - MinutesBreak * 60
            TipTimer.UpdateData(MinutesTip, SecondsTip, MinutesBreak, SecondsBreak)
            ' StatusChange runs after UpdateData so the timer display picks up the new tip and
            ' break durations.
            TipTimer.StatusChange()
            'update dance history
            DanceHistory.AddDanceName(DvDanceName)
            'set new setting as current default
            DefaultDanceName = DvDanceName
            ' The loaded dance is stored as the default in the registry.
            RegistryWriteString("DefaultDanceName", DefaultDanceName)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub SightToolbarUpdate()
        Try
            Dim ButtonEnabledFlag As Boolean
            ' The sight toolbar button is enabled only when a handle has been removed before, i.e.
            ' SightLastHandleRemoved > 0. Zero or a negative value disables it.
            ButtonEnabledFlag = SightLastHandleRemoved > 0
            TbButtonEnable(ToolbarSightCall, TS(4), ButtonEnabledFlag)
            Exit Sub
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub GetoutGridCustomize()
        XtraGridCustomize(GridGetout, GetoutGridInfo, "Getout Table", OutputFolder)
    End Sub
    Private Sub GetoutView()
        'views the current row in a getout record
        Try
            If XtraGridNothingIsSelected(GridGetout) Then Exit Sub
            Dim UniqueIdOfRowToView As Int32
            UniqueIdOfRowToView = XtraGridGetUniqueIdOfFocusedRow(GridGetout)
            Dim ErrorFlag As Boolean
            SqdbDatabaseOpen("GETOUT", 65, ErrorFlag)
            If ErrorFlag Then Exit Sub
            SqdbViewRecord2(UniqueIdOfRowToView, 0)
            ' The getout database is closed before the grid is repopulated.
            SqdbDatabaseClose()
            GetoutPopulate()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeSeqPropertiesEdit()
        Try
            'gets sequence index and db from current active sequence frame and allows editing of properties
            If Not IsSequenceFrame(DvActiveFrameIndex) Then Exit Sub
            ' A sequence frame with no sequences has no properties to edit.
            If FrameInfoRec(DvActiveFrameIndex).NSeqInFrame <= 0 Then Exit Sub
            Dim SeqDb As String
            SeqDb = String.Empty
            Dim SeqIndex As Int32
            SeqDbAndSeqIndexFromDvActiveFrameIndex(SeqDb, SeqIndex)
            'if calle from SqdbShowDisplay form is part of multiple seq index refer to actual seq index here
            If (SeqIndex <= -1) Then Exit Sub
            Dim EditedFlag As Boolean
            SeqPropertiesEdit(Me, SeqDb, SeqIndex, EditedFlag)
            ' The frame is re-read and redrawn only when the properties were edited.
            If Not EditedFlag Then Exit Sub
            FrameGetSeqInfo(DvActiveFrameIndex)
            UpdateMainFrame(DvActiveFrameIndex)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub MeFindAll()
        Try
            Dim ErrorFlag As Boolean
            ErrorFlag = False
            'remove old data to prepare for next group
            If FormDanceViewFind Is Nothing Then
                ErrorFlag = True
            ElseIf FormDanceViewFind.IsDisposed Then
                ErrorFlag = True
            End If
            If ErrorFlag Then
                'allocate a new form
                FormDanceViewFind = New frmDanceViewFind
            End If
            With FormDanceViewFind
                .CalledFromInd = EnumDvfCalledFrom.DanceView
                .FindAllFlag = True
                .Show()
                'bring the form to the foreground though not necessary with tools
                WindowBringToForeground(.Handle)
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Function ShortcutStrFromDocIndex(ByVal DocIndex As Int32) As String
        'constructs shortcut string for one of the documents
        Select Case DocIndex
            ' Only the first two documents get a shortcut string. All others return an empty one.
            Case 1 : Return "X"
            Case 2 : Return "Y"
            Case Else
                Return String.Empty
        End Select
    End Function
    Private Function CurPathnameFromFrameIndex(ByVal FrameIndex As Int32) As String
        'retrieves pathname of for the frame index from cue sheet, lyrics or dance documents
        Select Case FrameIndex
            ' Frame 22 holds the cue sheet, 23 the lyrics, and 24 to 35 the documents. Any other
            ' frame has no pathname.
            Case 22 : Return LoadedCueSheetPathname
            Case 23 : Return LoadedLyricsPathname
            Case 24 To 35 : Return DocPathname(DocIndexFromFrameIndex(FrameIndex))
            Case Else
                Return String.Empty
        End Select
    End Function
    Private Sub RefreshMain(ByVal PassedFrameIndex As Int32, ByVal CurLeft As Int32, ByVal CurTop As Int32, _
        ByVal CurWidth As Int32, ByVal PassedHeight As Int32, ByVal OptionMask As Int16)
        'sets display position for one frame and control of frame with specified index
        'control index must be in range:SeqDateControlOffset to DocEnd1ControlOffset
        'OptionMask bit 1 uses the small rtf string, bit 2 suppresses fetching the data
        Dim DvHeight As Int32
        Try
            'avoid flicker when frame isn't visible
            If Not FrameInfoRec(PassedFrameIndex).VisibleFlag Then Exit Sub
            DvHeight = PassedHeight
            'frame height is limited to a minimum of 13
            If DvHeight <= 13 Then DvHeight = 13

            'start
            If IsSequenceFrame(PassedFrameIndex) Then
                With RichTextBox1(PassedFrameIndex)
                    'first clear the readtextbox so the cursor is restored to the beginning
                    If (OptionMask And 1) <> 0 Then .Text = ""
                    .SetBounds(CurLeft, CurTop, CurWidth, DvHeight)
                    If (OptionMask And 1) <> 0 Then
                        UseSmallRtfStr(PassedFrameIndex)
                    Else
                        Dim ActiveFlag As Boolean
                        ActiveFlag = False
                        Select Case DvDanceInfoRec.DvScreenMode
                            ' In screen mode 2 both the left and the right frame count as active
                            ' and may fetch their sequence data. In every other mode only
                            ' DvActiveFrameIndex does.
                            Case 2
                                If PassedFrameIndex = RightFrameIndex Then
                                    ActiveFlag = True
                                ElseIf PassedFrameIndex = LeftFrameIndex Then
                                    ActiveFlag = True
                                End If
                            Case Else
                                If PassedFrameIndex = DvActiveFrameIndex Then ActiveFlag = True
                        End Select
                        If ActiveFlag Then
                            'if it's visible, the seq info might not be loaded
                            If (OptionMask And 2) = 0 Then UpdateMainFrame(PassedFrameIndex)
                        End If
                    End If
                    .Refresh()
                End With
                Exit Sub
                'finish
            ElseIf IsDocCsOrLyFrame(PassedFrameIndex) Then
                'start
                WebBrowser1(PassedFrameIndex).SetBounds(CurLeft, CurTop, CurWidth, DvHeight)
                TransparentPanelCurrentPosition(PassedFrameIndex).SetBounds(CurLeft, CurTop, CurWidth, DvHeight)
                'activate inactive frames to capture the drop event
                If PassedFrameIndex <> DvActiveFrameIndex Then
                    'if visible it has valid content
                    If WebBrowser1(PassedFrameIndex).Visible Then
                        With TransparentPanelCurrentPosition(PassedFrameIndex)
                            .Visible = True
                            .BringToFront()
                            .Refresh()
                        End With
                    End If
                End If
                ' The rich text box gets the same bounds as the browser because a document frame
                ' shows one or the other, depending on how its file was loaded.
                RichTextBox1(PassedFrameIndex).SetBounds(CurLeft, CurTop, CurWidth, DvHeight)
                Exit Sub
                'finish
            ElseIf PassedFrameIndex = 36 Then
                'start
                SightResize()
                Exit Sub
                'finish
            ElseIf PassedFrameIndex = 37 Then
                GetoutResize()
                Exit Sub
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub EditFrameBackground(ByVal PassedFrameIndex As Int32)
        Try
            Select Case PassedFrameIndex
                Case 0 To 19
                    Dim PassedBackgroundColor As Color
                    PassedBackgroundColor = DvDanceInfoRec.Frame(PassedFrameIndex).BackgroundColor
                    Const FullOpenFlag As Boolean = True
                    ColorDialog(PassedBackgroundColor, FullOpenFlag)
                    ' Frames 0 to 19 keep their colour in the dance info and are saved with the
                    ' dance. Nothing is saved unless the colour actually changed.
                    If PassedBackgroundColor <> DvDanceInfoRec.Frame(PassedFrameIndex).BackgroundColor Then
                        DvDanceInfoRec.Frame(PassedFrameIndex).BackgroundColor = PassedBackgroundColor
                        RichTextBox1(PassedFrameIndex).BackColor = PassedBackgroundColor
                        DanceSaveData()
                    End If
                Case 20
                    Dim PassedColor As Color
                    ' PassedColor keeps the old setting so a change made through the dialog can be
                    ' detected. Frames 20 and 21 store their colour in the shared settings and the
                    ' registry, not in the dance.
                    PassedColor = DanceViewSettings.UsedBackgroundColor
                    Const FirstColor As Boolean = True
                    ColorDialog(DanceViewSettings.UsedBackgroundColor, FirstColor)
                    If PassedColor <> DanceViewSettings.UsedBackgroundColor Then
                        RichTextBox1(PassedFrameIndex).BackColor = DanceViewSettings.UsedBackgroundColor
                        RegistryWriteColor("DanceViewSettings.UsedBackgroundColor", DanceViewSettings.UsedBackgroundColor)
                    End If
                Case 21
                    Dim PassedColor As Color
                    PassedColor = DanceViewSettings.HeldBackgroundColor
                    Const FirstColor As Boolean = True
                    ColorDialog(DanceViewSettings.HeldBackgroundColor, FirstColor)
                    If PassedColor <> DanceViewSettings.HeldBackgroundColor Then
                        RichTextBox1(PassedFrameIndex).BackColor = DanceViewSettings.HeldBackgroundColor
                        RegistryWriteColor("DanceViewSettings.HeldBackgroundColor", DanceViewSettings.HeldBackgroundColor)
                    End If
            End Select
            ' This runs for every index, including ones outside 0 to 21, where no colour dialog is
            ' shown.
            UpdateMainFrame(PassedFrameIndex)
            ClearTvSelectText()
            Exit Sub
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub MeDateEditBySeq()
        Try
            'date edit within DanceInfoForm by handle
            'date edit within danceview form by index
            Dim AddedFlag As Boolean
            Dim SeqDb As String
            SeqDb = String.Empty
            Dim SeqIndex As Int32
            SeqDbAndSeqIndexFromDvActiveFrameIndex(SeqDb, SeqIndex)
            If (SeqIndex <= -1) Then Exit Sub
            Csds2X.DatesDatabase.EditBySeq(SeqDb, SeqIndex, AddedFlag)
            'refresh dance view screen if an edit occured
            If AddedFlag Then
                'a dance record may have been added
                RefreshDisplay(0)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub MeDateEdit()
        Try
            'gets sequence index and db from current active sequence frame and allows editing of properties
            Dim EditedFlag As Boolean
            Dim SeqDb As String
            SeqDb = String.Empty
            Dim SeqIndex As Int32
            SeqDbAndSeqIndexFromDvActiveFrameIndex(SeqDb, SeqIndex)
            'if calle from SqdbShowDisplay form is part of multiple seq index refer to actual seq index here
            If (SeqIndex <= -1) Then Exit Sub
            SeqDateEdit(SeqDb, SeqIndex, EditedFlag)
            If EditedFlag Then
                RefreshDisplay(0)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub SeqDbAndSeqIndexFromDvActiveFrameIndex(ByRef SeqDb As String, ByRef SeqIndex As Int32)
        Try
            'gets sequence index and db from current active sequence frame and allows editing of properties
            If Not IsSequenceFrame(DvActiveFrameIndex) Then
                ' Callers test SeqIndex <= -1 to detect that the active frame holds no sequence.
                SeqDb = "<NONE>"
                SeqIndex = -1
                Exit Sub
            End If
            'get the index in the seq frame rec array
            Dim FrameRecIndex As Int32
            FrameRecIndex = FrameInfoRec(DvActiveFrameIndex).DanceFrameRecIndex
            ' When the index is out of range, the message box reports it and SeqDb and SeqIndex
            ' keep whatever values the caller passed in.
            If (FrameRecIndex < 0) Or FrameRecIndex > NDanceFrameRec Then
                MsgBox("FrameRecIndex out of range: " + CStr(FrameRecIndex))
                Exit Sub
            End If
            With DanceFrameRecArray(FrameRecIndex)
                SeqDb = .SeqDb.Trim
                SeqIndex = .SeqIndex
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub GetoutProgression()

        Try
            If XtraGridNothingIsSelected(GridGetout) Then Exit Sub
            Dim GetoutRecIndex As Int32
            GetoutRecIndex = XtraGridGetUniqueIdOfFocusedRow(GridGetout)

            Dim ErrorFlag As Boolean
            SqdbDatabaseOpen("GETOUT", 65, ErrorFlag)
            If ErrorFlag Then Exit Sub
            Dim GetoutRec As SquaredbRecord
            GetoutRec = SqdbRecordReadByRecIndex(GetoutRecIndex)
            ' The database is closed before the state is derived, so the close happens even when
            ' the perm number turns out to be invalid.
            SqdbDatabaseClose()

            Dim CurState As StateDataRecord
            CurState = PermNumberToStateData(GetoutRec.Perm, ErrorFlag)
            ' An unusable perm number stops here, before the progression window opens.
            If ErrorFlag Then Exit Sub
            ' The state is adjusted using the record's perm before it is shown.
            GetoutTweakStateData(CurState, GetoutRec.Perm)

            SqdbShowProgression(Me, SqdbDatabaseName, GetoutRecIndex, CurState, False)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub
    Private Sub ToggleFrame()
        Try

            'used to compare right and left frames in the 2 frames case
            If DvActiveFrameIndex <> LeftFrameIndex Then
                If LeftFrameIndex <> -1 Then FrameChange(LeftFrameIndex) : Exit Sub
            ElseIf RightFrameIndex <> -1 Then
                FrameChange(RightFrameIndex)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub ToggleFullHeightMode()
        'toggles between full and reduced menu/toolbar mode
        Try


            ' In full height mode the toolbar, the menu and the title bar are hidden. The display
            ' is refreshed after those visibility changes so the layout uses the new client area.
            FullHeightFlag = Not FullHeightFlag
            ToolbarMain.Visible = Not FullHeightFlag
            MainMenu1.Visible = Not FullHeightFlag
            UpdateResetCountdown()
            WindowTitleBarShow(Me, Not FullHeightFlag)
            Me.BringToFront()
            RefreshDisplay(1)
            SetFocusTo(NowPlayingControl1)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub MeSwapHeadsSides()
        Try
            'will swap heads and sides following standard legal sequence rules
            Dim SeqDb As String
            SeqDb = String.Empty
            Dim SeqIndex As Int32
            SeqDbAndSeqIndexFromDvActiveFrameIndex(SeqDb, SeqIndex)

            ' Nothing is swapped unless the active frame holds a sequence and the swap check
            ' allows it.
            If SeqIndex <= -1 Then Exit Sub
            'determine if handles can be swapped using standard rules
            If Not (OkayToSwapHeadsSidesViaSeqId(SeqDb, SeqIndex)) Then Exit Sub
            'swap heads and sides
            SeqSwapHeadsSides(SeqDb, SeqIndex)
            'Update the sequence information though the name of the db may not have changed
            FrameGetSeqInfo(DvActiveFrameIndex)
            'Update the display
            RefreshDisplay(0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub CalcNVisibleFrame()
        'calculates the number of visible frames
        Try
            NVisibleFrame = 0
            Dim J As Int32
            ' The loop covers frame indexes 0 to 37, so FrameInfoRec must have at least 38
            ' entries.
            For J = 0 To 37
                If FrameInfoRec(J).VisibleFlag Then NVisibleFrame = NVisibleFrame + 1
            Next J
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub DocumentGetPathnames()
        'reads document pathnames from the rec file and loads them

        DanceDocumentsRead(DvDanceName, DocPathname, DocTitle)
    End Sub
    Public Sub TimerStatusChange(ByVal IsActiveFlag As Boolean, ByVal PassedBackColor As Color, _
    ByVal PassedForeColor As Color, ByVal TipStr As String, ByVal BreakStr As String)
        'changes the status of the tiomer between On and Off modes
        Try
            UpdateResetCountdown()
            mnuTimerTipStart.Enabled = Not IsActiveFlag
            mnuTimerBreakStart.Enabled = Not IsActiveFlag
            mnuTimerStop.Enabled = IsActiveFlag
            Dim J As Int32
            ' All 38 tab controls are reset to the system colour whenever the timer status
            ' changes.
            For J = 0 To 37
                SSTab(J).BackColor = SystemColors.Control
            Next J
            ' The ampersand sets the Alt mnemonic, and vbCr + vbLf puts the time string on a
            ' second line.
            cmdTimerStartTip.Text = " Start &Tip  (T)" + vbCr + vbLf + TipStr
            cmdTimerStartBreak.Text = " Start &Break  (B)" + vbCr + vbLf + BreakStr

            With lblTimer0
                .BackColor = PassedBackColor
                .ForeColor = PassedForeColor
                .Visible = IsActiveFlag
            End With
            With lblTimer1
                .BackColor = PassedBackColor
                .ForeColor = PassedForeColor
                .Visible = IsActiveFlag
            End With

            cmdTimerStop.Visible = IsActiveFlag
            cmdTimerStartTip.Visible = Not IsActiveFlag
            PanelUpDownTip.Visible = Not IsActiveFlag
            cmdTimerStartBreak.Visible = Not IsActiveFlag
            lblTimerMinus.Visible = IsActiveFlag
            lblTimerPlus.Visible = IsActiveFlag
            PanelUpDownCurrent.Visible = IsActiveFlag
            PanelUpDownBreak.Visible = Not IsActiveFlag
            Me.Refresh()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Public Sub TimerTextUpdate(ByVal TimeStr As String)
        Try
            'updates the text on the controls to reflect the time
            With lblTimer0
                .Text = TimeStr
                .Refresh()
            End With
            With lblTimer1
                .Text = TimeStr
                .Refresh()
            End With
            Exit Sub
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Public Sub TimerBlinkOn()
        'sets the control colors to standard
        Dim CurColor As Color
        Try

            'get startup colors
            If lblTimer0.BackColor = SystemColors.Window Then
                CurColor = SystemColors.Control
            Else
                CurColor = SystemColors.Window
            End If

            With lblTimer0
                .BackColor = CurColor
                .Refresh()
            End With
            With lblTimer1
                .BackColor = CurColor
                .Refresh()
            End With
            'change the form's colors
            BackColor = CurColor
            StatusStrip1.BackColor = CurColor
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Public Sub TimerBlinkOff()
        'sets the control colors to flash
        Try
            ' Each colour is assigned only when it differs from the current one, so repeated calls
            ' leave the controls untouched.
            If lblTimer0.BackColor <> SystemColors.Window Then
                lblTimer0.BackColor = SystemColors.Window
                lblTimer1.BackColor = SystemColors.Window
            End If
            If BackColor <> SystemColors.Control Then
                BackColor = SystemColors.Control
                StatusStrip1.BackColor = SystemColors.Control
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Public Sub CheckLyrics()
        'gets called from file change event to periodically check if lyrics has been modified and if so, reload them
        Try
            ' Frame 23 is the lyrics frame, and its Tag holds the loaded pathname. The lyrics are
            ' reloaded only when the frame is visible, has a pathname and the file exists.
            If RichTextBox1(23).Visible Then
                If RichTextBox1(23).Tag IsNot Nothing Then
                    Dim Pathname As String
                    Pathname = RichTextBox1(23).Tag.ToString
                    If ExistFile(Pathname) Then
                        LyricsRtfLoad(RichTextBox1(23), Pathname)
                    End If
                End If
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub LoadDocuments()
        'Loads all documents and images in the browser controls
        'first time the control is shown
        'do only if the dance view has already been loaded
        If Not DanceViewLoadedFlag Then Exit Sub
        ' MousePush is paired with the MousePop after the Try block. Exceptions are caught inside
        ' the block, so MousePop still runs when loading fails. The early exit above returns
        ' before the push, so nothing is left to pop.
        MousePush(Me, True)
        Try
            DocumentGetPathnames()
            Dim DocIndex As Int32
            For DocIndex = 1 To 12
                'first set display info for this menu item
                Dim CurFrameIndex As Int32
                CurFrameIndex = FrameIndexFromDocIndex(DocIndex)
                With mnuNavigateToDocument(DocIndex)
                    If .Visible Then
                        ' This is placeholder text for a visible menu item. It is overwritten with
                        ' the document title further down when the document has a pathname.
                        .Text = "Document # " + CStr(DocIndex)
                        .ShortcutKeyDisplayString = ShortcutStrFromDocIndex(DocIndex)
                    End If
                End With
                Dim CurPathname As String
                CurPathname = DocPathname(DocIndex)
                'set pathname and title for browser control
                Dim CurTitle As String
                CurTitle = DocTitle(DocIndex)
                ' An empty pathname hides the frame. A non-empty one makes the frame visible even
                ' when the file is missing, so the error text can be seen.
                If CurPathname.Length > 0 Then
                    'doccument pathname is not empty: attempt to load file
                    Dim LoadedFlag As Boolean
                    If Not ExistFile(CurPathname) Then
                        'file does not exist
                        'URL error handler got caught in a loop so handling directly
                        LoadedFlag = False
                        'set to large font
                        With RichTextBox1(CurFrameIndex)
                            .Font = FontChangeNameSize(.Font, LargeFontName, LargeFontSize)
                            .Text = "File not found" + vbCr + vbLf + _
                                    "Document index = " + CStr(DocIndex) + vbCr + vbLf + _
                                    "Pathname = " + CurPathname + vbCr + vbLf + _
                                    "Title = " + CurTitle + _
                                    vbCr + vbLf + vbCr + vbLf + "Right-click to change or remove document"
                        End With
                    Else
                        'file exists
                        Dim Extension As String
                        ' The extension is compared against upper-case values with a leading dot.
                        Extension = GetFileExtension(CurPathname, True)
                        'disable rtf automation

                        If Extension = ".TXT" OrElse Extension = ".OUT" Then
                            'files are loaded this way to avoid security prompt caused by
                            'webborowser.navigate
                            LoadedFlag = False
                            With RichTextBox1(CurFrameIndex)
                                .Font = FontChangeNameSize(.Font, LargeFontName, LargeFontSize)
                                .LoadFile(CurPathname, RichTextBoxStreamType.PlainText)
                            End With
                        ElseIf Extension = ".RTF" Then
                            'disable rtf automation
                            LoadedFlag = False
                            RichTextBox1(CurFrameIndex).LoadFile(CurPathname, RichTextBoxStreamType.RichText)
                        Else
                            'telse not a text file--attempt to use browser control
                            Dim NavigateFlag As Boolean
                            LoadedFlag = True
                            WebBrowserNavigate(WebBrowser1(CurFrameIndex), CurPathname, NavigateFlag, 5)
                        End If
                    End If
                    'assume loading, but don't bring the file into view yet
                    WebBrowser1(CurFrameIndex).Visible = LoadedFlag
                    TransparentPanelCurrentPosition(CurFrameIndex).Visible = LoadedFlag
                    If LoadedFlag Then
                        WebBrowser1(CurFrameIndex).BringToFront()
                        TransparentPanelCurrentPosition(CurFrameIndex).BringToFront()
                    End If
                    RichTextBox1(CurFrameIndex).Visible = Not LoadedFlag
                    'set sequence info label
                    lblSeqInfo(CurFrameIndex).Text = " " + FilenameFromPathname(CurPathname)
                    'set popup menu text for this document
                    With mnuNavigateToDocument(DocIndex)
                        .Text = Ampersand(DocTitle(DocIndex))
                        .ShortcutKeyDisplayString = ShortcutStrFromDocIndex(DocIndex)
                    End With

                    UpdateTabCaption(CurFrameIndex)
                    ' VisibleFlag is what RefreshMain and CalcNVisibleFrame test to decide whether
                    ' a frame is shown.
                    FrameInfoRec(CurFrameIndex).VisibleFlag = True
                Else
                    'document pathname is empty
                    If WebBrowser1(CurFrameIndex).Visible Then
                        Dim PassedMask As Int16
                        PassedMask = 0
                        'URL error handler got caught in a loop so handling directly

                        If PrivateMenusVisible Then PassedMask = 2

                        Dim LoadedFlag As Boolean
                        WebBrowserClear(WebBrowser1(CurFrameIndex), LoadedFlag, PassedMask)
                    End If
                    RichTextBox1(CurFrameIndex).Text = ""
                    FrameInfoRec(CurFrameIndex).VisibleFlag = False
                End If
            Next DocIndex
            'set screen mode so all frames are resized and readtextbox tab settings are set
            UpdateAllFrames(1)
            'if no document is active make a new one active
            If DvActiveFrameIndex = -1 Then
                Dim CurFrameIndex As Int32
                For CurFrameIndex = 24 To 35
                    If FrameInfoRec(CurFrameIndex).VisibleFlag Then
                        DvActiveFrameIndex = CurFrameIndex
                        Exit For
                    End If
                Next CurFrameIndex
                FrameChange(DvActiveFrameIndex)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        MousePop(Me)
    End Sub
End Class
