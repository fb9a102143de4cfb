Partial Friend Class frmPreferences
    ' The sections (tree on the left, one tab page each), their layout, the buttons of each page
    ' and MeSave, which stores every setting when the window closes.

    Private Const TAB_TIMER2 As Integer = TAB_TIMER
    ' Icons of MainX.MasterImageList (index) for the tree and the buttons; Csds is the form icon.
    Private Const Csds As Integer = 0
    Private Const SelectedImgNum As Integer = 1
    Private Const ExecuteImgNum As Integer = 40
    Private Const ColorsImgNum As Integer = 41
    Private Const DateImgNum As Integer = 42
    Private Const DisplayImgNum As Integer = 43
    Private Const FolderImgNum As Integer = 44
    Private Const FontImgNum As Integer = 33
    Private Const MusicImgNum As Integer = 45
    Private Const UpdateImgNum As Integer = 46
    Private Const SdImgNumSelected As Integer = 47
    Private Const SeqImgNum As Integer = 48
    Private Const TimerImgNum As Integer = 49
    Private Const WebImgNum As Integer = 50
    Private Const MiscImgNum As Integer = 51
    Private Const NewHelpCommand As Integer = 232
    Private Const CloseImgNum As Integer = 117
    Private Const FontCommand As Integer = 33
    Private Const DancerDefaultCommand As Integer = 34
    Private Const DefaultAllCommand As Integer = 34
    Private Const SeqColorsAndFontsCommand As Integer = 33
    Private Const CheckNowCommand As Integer = 46
    Private Const FoldersChangeCommand As Integer = 29
    ''' <summary>
    ''' Upper bound of the printed line width box, used both when the box is left (txtNumber_Leave)
    ''' and when MeSave checks it. The lower bound there is 1, while the two year boxes take 0 to
    ''' 99.
    ''' </summary>
    Private Const MAX_PEN_WIDTH As Integer = 10

    ''' <summary>
    ''' The squared-up set is built on the first draw by MeDrawSquaredSet and then reused for every
    ''' sample picture. LocalSquaredSetFlag records that it has been built.
    ''' </summary>
    Private LocalSquaredSet As DatabaseCsdsX.StateDataRecord
    Private LocalSquaredSetFlag As Boolean = False

#Region "sections and layout"
    ' Shows section TabNum (a TAB_ constant): its tree node is selected, which shows the page.
    Private Sub MeShowTab(ByVal TabNum As Integer)
        Dim Found As Boolean
        ' Selects the node keyed KEY_PREFIX & TabNum. When no node has that key, the
        ' call-execution section is selected instead, so some page is always chosen.
        TreeViewSelectByKey(TreeView1, KEY_PREFIX & TabNum, Found, 0)
        If Not Found Then TreeViewSelectByKey(TreeView1, KEY_PREFIX & TAB_CALL_EXECUTION, Found, 0)
        ' Called here rather than relying on the AfterSelect event to update the page and header.
        ' Running it twice only sets the same index and text again.
        TreeViewAfterSelect()
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        TreeViewAfterSelect()
    End Sub

    ' The page of the selected node ("key" & tab number) is shown and its name is the header.
    Private Sub TreeViewAfterSelect()
        Try
            Dim Key As String = TreeViewSelectedNodeGetKey(TreeView1)
            ' A node whose key lacks the prefix leaves the page and header as they are.
            If Not Key.StartsWith(KEY_PREFIX) Then Exit Sub
            ' The tab number is the text after the prefix; for example, KEY_PREFIX & "3" gives
            ' TabNum 3.
            Dim TabNum As Integer = ValInt32(Key.Substring(KEY_PREFIX.Length))
            ' The index must be within both LAST_TAB and the pages actually present, so a key
            ' beyond them is ignored instead of failing on SelectedIndex.
            If TabNum < 0 OrElse TabNum > LAST_TAB OrElse TabNum >= TabControl1.TabPages.Count Then Exit Sub
            ' CurrentTab is what MeSave writes to REG_TAB_TO_SHOW when SaveCurTabFlag is set.
            CurrentTab = TabNum
            TabControl1.SelectedIndex = TabNum
            lblSectionHeader.Text = TreeViewSelectedNodeGetText(TreeView1).Trim
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ' Tree and Close on the left; the section header and the page (OUTER_WIDTH x OUTER_HEIGHT) on
    ' the right.
    Private Sub MeResize()
        Try
            Const Gap As Integer = 6, TreeWidth As Integer = 190
            ' The header band is the help button's height plus 6, which leaves 3 pixels above and
            ' below the button once it is centred.
            Dim HeaderHeight As Integer = cmdHelp.Height + 6
            ' The size first: controls anchored to nothing move when the form is resized.
            Me.ClientSize = New Size(Gap + TreeWidth + Gap + OUTER_WIDTH + Gap, Gap + HeaderHeight + OUTER_HEIGHT + Gap)
            ' The right-hand column starts after the tree and two gaps: 6 + 190 + 6 = 202.
            PanelSectionHeader.SetBounds(Gap + TreeWidth + Gap, Gap, OUTER_WIDTH, HeaderHeight)
            PanelOuter.SetBounds(PanelSectionHeader.Left, PanelSectionHeader.Bottom, OUTER_WIDTH, OUTER_HEIGHT)
            ' The tree ends one Gap above Close, so Close ends exactly at PanelOuter.Bottom. For
            ' example, the tree bottom is PanelOuter.Bottom - cmdClose.Height - Gap, Close's top
            ' is that plus Gap, and Close's bottom is PanelOuter.Bottom. One Gap of client area is
            ' left below.
            TreeView1.SetBounds(Gap, Gap, TreeWidth, PanelOuter.Bottom - Gap - cmdClose.Height - Gap)
            cmdClose.SetBounds(Gap, TreeView1.Bottom + Gap, TreeWidth, cmdClose.Height)
            ' (HeaderHeight - height) \ 2 centres the control vertically in the header band; for
            ' cmdHelp this is always 3.
            cmdHelp.Top = (HeaderHeight - cmdHelp.Height) \ 2
            lblSectionHeader.Top = (HeaderHeight - lblSectionHeader.Height) \ 2
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdHelp.Click, cmdHelpPortableDrive.Click
        ' The header help button and the portable-drive help button both open the same topic,
        ' HelpId.
        HelpDatabaseX.HelpDatabase.ShowUniqueId(HelpId, 0)
    End Sub

    Private Sub cmdHelpHowToUpgrade_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdHelpHowToUpgrade.Click
        ' Delegates to the main window's menu item, so both places run the same
        ' upgrade-instructions code.
        frmMain.mnuHowToUpgrade.PerformClick()
    End Sub

    Private Sub cmdCheckNow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCheckNow.Click
        ' Runs the main window's web-upgrade menu command, not a separate check.
        frmMain.mnuUpgradeProgramFromWeb.PerformClick()
    End Sub
#End Region

#Region "dancers"
    ' The sample dancers: Picture1 shows the couple colours, PictureNormal and PictureSmall the two
    ' dancer sizes. Mask bit 1 redraws the normal size, bit 2 the small size.
    Private Sub MeDrawSquaredSet(ByVal Pict As PictureBox, ByVal DancerSize As Integer)
        If Not LocalSquaredSetFlag Then
            ' Only the first call builds the set. Picture1, PictureNormal and PictureSmall then
            ' differ only in the DancerSize passed in.
            LocalSquaredSet = StateDataSquareUp(8, 1, False, False, 0)
            LocalSquaredSetFlag = True
        End If
        PictureDrawFormation(Pict, LocalSquaredSet, DancerSize, 0, 0, 0, 0, 0)
        ' Refresh makes the new drawing appear at once instead of waiting for the next paint.
        Pict.Refresh()
    End Sub

    Private Sub UpdatePicture()
        Try
            ' Picture1 is drawn at the small dancer size, so it follows TrackBarSmall.
            MeDrawSquaredSet(Picture1, TrackBarSmall.Value)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub UpdateDancerSize(ByVal Mask As Integer)
        Try
            If (Mask And 1) <> 0 Then
                ' The value is compared before it is assigned so ValueChanged fires only on a real
                ' change. When it fires, MeNumericToTrackBar finds Value = Tb.Value and returns,
                ' so the two controls do not call each other endlessly.
                If NumericUpDownNormal.Value <> TrackBarNormal.Value Then NumericUpDownNormal.Value = TrackBarNormal.Value
                MeDrawSquaredSet(PictureNormal, TrackBarNormal.Value)
            End If
            ' Mask 3 sets both bits and redraws both sizes, as
            ' chkPdfColorCodeCorners_CheckedChanged does.
            If (Mask And 2) <> 0 Then
                If NumericUpDownSmall.Value <> TrackBarSmall.Value Then NumericUpDownSmall.Value = TrackBarSmall.Value
                MeDrawSquaredSet(PictureSmall, TrackBarSmall.Value)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub TrackBar_Scroll(ByVal sender As Object, ByVal e As EventArgs) Handles TrackBarNormal.Scroll, TrackBarSmall.Scroll
        ' TrackBarNormal gives mask 1 and TrackBarSmall gives mask 2, so only the picture of the
        ' moved bar is redrawn.
        UpdateDancerSize(If(sender Is TrackBarNormal, 1, 2))
        ' Only the small size also redraws Picture1, because Picture1 uses TrackBarSmall.Value.
        If sender Is TrackBarSmall Then UpdatePicture()
    End Sub

    Private Sub NumericUpDown_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles NumericUpDownNormal.ValueChanged, NumericUpDownSmall.ValueChanged
        MeNumericToTrackBar(DirectCast(sender, NumericUpDown), CInt(DirectCast(sender, NumericUpDown).Value))
    End Sub

    ' A typed size counts at once (ValueChanged comes only when the box is left); Enter does not beep.
    Private Sub NumericUpDown_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles NumericUpDownNormal.KeyDown, NumericUpDownSmall.KeyDown
        If e.KeyCode = Keys.Enter Then e.SuppressKeyPress = True
    End Sub

    Private Sub NumericUpDown_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles NumericUpDownNormal.KeyUp, NumericUpDownSmall.KeyUp
        ' The text typed so far is read because Value is not yet committed while typing. Typing 12
        ' first moves the bar to 1, then to 12; a partial value outside the bar's range is
        ' skipped.
        MeNumericToTrackBar(DirectCast(sender, NumericUpDown), ValInt32(DirectCast(sender, NumericUpDown).Text))
    End Sub

    Private Sub MeNumericToTrackBar(ByVal Nud As NumericUpDown, ByVal Value As Integer)
        ' Ignored while the form is being filled, so loading the saved sizes does not redraw or
        ' feed back.
        If FormInitIpFlag Then Exit Sub
        Dim Tb As TrackBar = If(Nud Is NumericUpDownNormal, TrackBarNormal, TrackBarSmall)
        ' Values outside Minimum..Maximum are dropped, since TrackBar.Value rejects them. An equal
        ' value returns here, which ends the round trip started by UpdateDancerSize.
        If Value < Tb.Minimum OrElse Value > Tb.Maximum OrElse Value = Tb.Value Then Exit Sub
        Tb.Value = Value
        ' A TrackBar raises Scroll only for user moves, so the handler is called directly to sync
        ' the other box and redraw.
        TrackBar_Scroll(Tb, EventArgs.Empty)
    End Sub

    Private Sub cmdPictureColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPictureColor0.Click, _
            cmdPictureColor1.Click, cmdPictureColor2.Click, cmdPictureColor3.Click, cmdPictureColor4.Click, _
            cmdPictureColor5.Click, cmdPictureColor6.Click, cmdPictureColor7.Click
        MePictureColor(MeButtonIndex(sender))
    End Sub

    Private Sub cmdNumericColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNumericColor0.Click, _
            cmdNumericColor1.Click, cmdNumericColor2.Click, cmdNumericColor3.Click, cmdNumericColor4.Click, _
            cmdNumericColor5.Click, cmdNumericColor6.Click, cmdNumericColor7.Click
        MeNumericColor(MeButtonIndex(sender))
    End Sub

    Private Sub cmdPictureColorScheme_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPictureColorScheme0.Click, _
            cmdPictureColorScheme1.Click, cmdPictureColorScheme2.Click, cmdPictureColorScheme3.Click
        MeSetPictureScheme(CShort(MeButtonIndex(sender)))
    End Sub

    ' The index is the last digit of the button's name (cmdPictureColor3 is 3).
    Private Function MeButtonIndex(ByVal sender As Object) As Integer
        ' Only the last character of the name is read, so indices run from 0 to 9;
        ' cmdPictureColorScheme3 gives 3.
        Dim Name As String = DirectCast(sender, Control).Name
        Return ValInt32(Name.Substring(Name.Length - 1))
    End Function

    Private Sub chkPdfColorCodeCorners_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkPdfColorCodeCorners.CheckedChanged
        ' The global is set at once, before the redraws, so any drawing code that reads it sees
        ' the new choice. MeSave later sets it again from the checkbox.
        PdfColorCodeCornersFlag = CheckBoxIsChecked(chkPdfColorCodeCorners)
        UpdateDancerSize(3)
        UpdatePicture()
    End Sub

    Private Sub cmdFontSdFormations_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdFontSdFormations.Click
        Dim Modified As Boolean
        With SdFormation
            ' A blank font name or a non-positive size starts the dialog from Courier New at size
            ' 10 instead.
            If String.IsNullOrEmpty(.FontName) Then .FontName = "Courier New"
            If .FontSize <= 0 Then .FontSize = 10
            FontDialogX.FontDialogWithBoldAndItalic(.FontName, .FontSize, .FontBoldFlag, .FontItalicFlag, Modified, 4)
        End With
    End Sub
#End Region

#Region "colours"
    Private Sub MeColorCmpUpdate()
        Try
            ' Each colour button shows its colour as its BackColor. Each sample pair shows the
            ' back colour on the panel and the fore colour on the label, as the player would
            ' combine them.
            cmdCmpStopFore.BackColor = ColorCmpStopFore : cmdCmpStopBack.BackColor = ColorCmpStopBack
            cmdCmpPlayFore.BackColor = ColorCmpPlayFore : cmdCmpPlayBack.BackColor = ColorCmpPlayBack
            cmdCmpPauseFore.BackColor = ColorCmpPauseFore : cmdCmpPauseBack.BackColor = ColorCmpPauseBack
            cmdCmpFadeFore.BackColor = ColorCmpFadeFore : cmdCmpFadeBack.BackColor = ColorCmpFadeBack
            PanelCmpStopSample.BackColor = ColorCmpStopBack : lblCmpStopSample.ForeColor = ColorCmpStopFore
            PanelCmpPlaySample.BackColor = ColorCmpPlayBack : lblCmpPlaySample.ForeColor = ColorCmpPlayFore
            PanelCmpPauseSample.BackColor = ColorCmpPauseBack : lblCmpPauseSample.ForeColor = ColorCmpPauseFore
            PanelCmpFadeSample.BackColor = ColorCmpFadeBack : lblCmpFadeSample.ForeColor = ColorCmpFadeFore
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdCmp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCmpStopFore.Click, cmdCmpStopBack.Click, _
            cmdCmpPlayFore.Click, cmdCmpPlayBack.Click, cmdCmpPauseFore.Click, cmdCmpPauseBack.Click, cmdCmpFadeFore.Click, cmdCmpFadeBack.Click
        ' Exactly one of these tests matches the sender, and it picks the field the dialog edits.
        ' MeColorCmpUpdate then repaints all eight swatches and the four samples.
        If sender Is cmdCmpStopFore Then ColorDialogX.ColorDialog(ColorCmpStopFore, True)
        If sender Is cmdCmpStopBack Then ColorDialogX.ColorDialog(ColorCmpStopBack, True)
        If sender Is cmdCmpPlayFore Then ColorDialogX.ColorDialog(ColorCmpPlayFore, True)
        If sender Is cmdCmpPlayBack Then ColorDialogX.ColorDialog(ColorCmpPlayBack, True)
        If sender Is cmdCmpPauseFore Then ColorDialogX.ColorDialog(ColorCmpPauseFore, True)
        If sender Is cmdCmpPauseBack Then ColorDialogX.ColorDialog(ColorCmpPauseBack, True)
        If sender Is cmdCmpFadeFore Then ColorDialogX.ColorDialog(ColorCmpFadeFore, True)
        If sender Is cmdCmpFadeBack Then ColorDialogX.ColorDialog(ColorCmpFadeBack, True)
        MeColorCmpUpdate()
    End Sub

    Private Sub cmdColorsMusicPlayerDefaultAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColorsMusicPlayerDefaultAll.Click
        ' Only the editing fields are reset here. The COLOR_ globals and the registry follow only
        ' when MeSaveMusic runs at close.
        ColorCmpStopFore = DEFAULT_COLOR_STOPPED : ColorCmpStopBack = DEFAULT_BACKCOLOR_STOPPED
        ColorCmpPlayFore = DEFAULT_COLOR_PLAYING : ColorCmpPlayBack = DEFAULT_BACKCOLOR_PLAYING
        ColorCmpPauseFore = DEFAULT_COLOR_PAUSED : ColorCmpPauseBack = DEFAULT_BACKCOLOR_PAUSED
        ColorCmpFadeFore = DEFAULT_COLOR_FADING : ColorCmpFadeBack = DEFAULT_BACKCOLOR_FADING
        MeColorCmpUpdate()
    End Sub

    Private Sub cmdColorValue_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColorValue0.Click, cmdColorValue2.Click, _
            cmdColorValue5.Click, cmdColorValue6.Click, cmdColorValue7.Click
        ' Each button edits one field; MeColorValuesUpdate repaints after any of them. The two
        ' DanceViewSettings colours are written to the registry in MeSave.
        If sender Is cmdColorValue0 Then ColorDialogX.ColorDialog(ColorTextHighlight, True)
        If sender Is cmdColorValue2 Then ColorDialogX.ColorDialog(ColorPlaylistMode, True)
        If sender Is cmdColorValue5 Then ColorDialogX.ColorDialog(ColorHtmlListBack, True)
        If sender Is cmdColorValue6 Then ColorDialogX.ColorDialog(DanceViewSettings.UsedBackgroundColor, True)
        If sender Is cmdColorValue7 Then ColorDialogX.ColorDialog(DanceViewSettings.HeldBackgroundColor, True)
        MeColorValuesUpdate()
    End Sub

    Private Sub cmdColorsDefaultAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColorsDefaultAll.Click
        ' These are the defaults for the five colours that cmdColorValue_Click edits. Like the
        ' dialog results, they take effect only when MeSave stores them.
        ColorTextHighlight = BlueOrBlackDefaultColorSelectedFore()
        ColorPlaylistMode = DEFAULT_COLOR_PLAYLIST_MODE
        ColorHtmlListBack = ColorFromHtmlColorStr("#F0FFFF")
        DanceViewSettings.UsedBackgroundColor = Color.White
        DanceViewSettings.HeldBackgroundColor = Color.White
        MeColorValuesUpdate()
    End Sub

    Private Sub cmdColorsGrid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColorsGrid.Click
        ' Using disposes the grid-colours dialog once it is closed.
        Using F As New frmXtraGridColors
            F.ShowDialog(Me)
        End Using
    End Sub

    Private Sub cmdColorsToolbar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdColorsToolbar.Click
        clsToolbarColors.PromptUser()
        ' The sample toolbar is redrawn so the choices just made are visible on this page.
        clsToolbarColors.ToolbarRefresh(ToolbarSample)
    End Sub
#End Region

#Region "music"
    ' The history option names its number of seconds.
    Private Sub UpdateNSec()
        ' Integer division shows whole seconds; for example, 30000 ms shows as 30 and 45500 ms as
        ' 45.
        chkMusicHistoryMoreThanNSec.Text = "Add only if played for more than " & (MusicSettings.HistoryMilliseconds \ 1000) & " seconds"
    End Sub

    Private Sub cmdChangeMusicHistorySeconds_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdChangeMusicHistorySeconds.Click
        ' Starts from the whole seconds currently stored, for example 45 for 45500 ms.
        Dim Seconds As Single = MusicSettings.HistoryMilliseconds \ 1000
        Dim Okay As Boolean
        ' The answer is limited to 1 to 120 seconds.
        AskSingleX.AskSingle("Music History", "Add to the history list only if played for more than (seconds):", Seconds, Okay, 1, 120, 0)
        If Not Okay Then Exit Sub
        ' CInt rounds to the nearest whole number, so 12.6 becomes 13 and is stored as 13000 ms.
        ' The value reaches the registry through MeSaveMusic.
        MusicSettings.HistoryMilliseconds = CInt(Seconds) * 1000
        UpdateNSec()
    End Sub

    ' The engines of the music player (registry "MusicPlayerType", read when the player opens) and
    ' of the listen window.
    Private Sub UpdatePlayerTypes()
        Dim Okay As Boolean
        MusicListenX.ListenPlayerInit(Me, Okay)
        ' The label reads the registry value, passing MusicPlayerType as the fallback. It
        ' therefore shows the engine chosen for the next opening even while a loaded player still
        ' uses the old one.
        lblMusicPlayerPlayer.Text = PlayerNameFromPlayerType(RegistryReadInt32("MusicPlayerType", MusicPlayerType))
        lblListenPlayerPlayer.Text = PlayerNameFromPlayerType(ListenPlayerType)
    End Sub

    Private Sub cmdChangeMusicPlayer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdChangeMusicPlayer.Click
        ' Entry 0 is a placeholder so the four engines sit at 1 to 4, matching the 1-based Choice
        ' of ButtonBox.
        Dim Types() As Integer = {0, MusicPlayerTypeEnum.DIRECT_SHOW, MusicPlayerTypeEnum.WMP, MusicPlayerTypeEnum.APICONTROL, MusicPlayerTypeEnum.WINAMP}
        Dim Names(Types.Length - 1) As String
        For I As Integer = 1 To Types.Length - 1
            Names(I) = PlayerNameFromPlayerType(Types(I))
        Next
        ' IndexOf gives -1 for a stored type that is not listed, and 0 if it matches the
        ' placeholder. Max turns both into 1, so the first engine is preselected. A stored WMP
        ' gives 2.
        Dim Choice As Integer = Math.Max(1, Array.IndexOf(Types, RegistryReadInt32("MusicPlayerType", MusicPlayerType)))
        ButtonBoxX.ButtonBox(Me, "Player Type", "Music player plays with:", Types.Length - 1, Names, Choice, MyMsgBox2X.MMB2.MUSIC, 0, 0)
        ' Any Choice outside 1 to 4 leaves the registry and the labels unchanged.
        If Choice < 1 OrElse Choice > Types.Length - 1 Then Exit Sub
        RegistryWriteInt32("MusicPlayerType", Types(Choice))
        ' A loaded player keeps its engine. Only the registry changes, and the message below says
        ' the change applies at the next opening.
        If Not MusicPlayerLoadedFlag Then MusicPlayerType = Types(Choice)
        UpdatePlayerTypes()
        If MusicPlayerLoadedFlag Then MyMsgBox2X.MyMsgBox2NoReturn("The music player uses " & Names(Choice) & " when it is next opened.", _
            MsgBoxStyle.Information, "Player Type", MyMsgBox2X.MMB2.MUSIC, 0, 0, 0, "", "", "")
    End Sub

    Private Sub cmdChangeListenPlayer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdChangeListenPlayer.Click
        Dim Changed As Boolean
        ' The labels are refreshed whether or not the listen engine changed.
        MusicListenX.ListenPlayerChangeType(Me, Changed)
        UpdatePlayerTypes()
    End Sub

    Private Sub ComboMusicPlayerSize_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboMusicPlayerSize.SelectedIndexChanged
        ' Skipped while the form is filled and when the selection is cleared (index -1).
        If FormInitIpFlag OrElse ComboMusicPlayerSize.SelectedIndex < 0 Then Exit Sub
        MusicPlayerHeight = ComboBoxGetSelectedItemId(ComboMusicPlayerSize)
        ' Written at once, not in MeSave, so the height is stored even if the window later closes
        ' without saving.
        RegistryWriteInt32("MusicPlayerHeightNew", MusicPlayerHeight)
    End Sub

    ' "Use loop always" and "never" exclude each other.
    Private Sub chkMusicDefaultLoop_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkMusicDefaultLoopUseAlways.CheckedChanged, chkMusicDefaultLoopUseNever.CheckedChanged
        ' Only the box that becomes checked acts. Unchecking the other one raises CheckedChanged
        ' with Checked False, which returns here, so the handler does not repeat.
        If Not DirectCast(sender, CheckBox).Checked Then Exit Sub
        If sender Is chkMusicDefaultLoopUseAlways Then chkMusicDefaultLoopUseNever.Checked = False Else chkMusicDefaultLoopUseAlways.Checked = False
    End Sub

    Private Sub lblNSec_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblNSecDelay.Click, lblNSecBefore.Click
        ' A click on either label focuses its combo and opens its list.
        Dim Combo As ComboBox = If(sender Is lblNSecDelay, comboNSecDelay, comboNSecBefore)
        SetFocusTo(Combo)
        Combo.DroppedDown = True
    End Sub

    Private Sub cmdMusicPreviewFont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMusicPreviewFont.Click
        SystemSettingsX.MusicPreviewFontChange()
    End Sub

    Private Sub txtWinampPathname_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtWinampPathname.TextChanged
        ' The path turns red while it is not an existing file. MeSave stores the text either way.
        txtWinampPathname.ForeColor = If(ExistFile(txtWinampPathname.Text.Trim), SystemColors.WindowText, Color.Red)
    End Sub
#End Region

#Region "timer"
    Private Sub cmdTimerBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdTimerTipBrowse.Click, cmdTimerBreakBrowse.Click
        ' Index 0 is the tip timer and 1 the break timer, the same indices as LocalTipTimerRec.
        MeTimerBrowse(If(sender Is cmdTimerTipBrowse, 0, 1))
    End Sub

    Private Sub cmdTimerBeepTest_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdTimerTipBeepTest.Click, cmdTimerBreakBeepTest.Click
        TimerBeepExecute()
    End Sub

    ' Plays the chosen song as the timer would when it elapses.
    Private Sub cmdTimerFileTest_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdTimerTipFileTest.Click, cmdTimerBreakFileTest.Click
        Try
            ' The song is the one stored in the timer record by browsing, not anything typed on
            ' the page.
            Dim UniqueId As Integer = LocalTipTimerRec(If(sender Is cmdTimerTipFileTest, 0, 1)).UniqueId
            ' With no valid song chosen the button does nothing.
            If Not MusicDatabase.UniqueIdIsValid(UniqueId) Then Exit Sub
            Dim F As New frmMusicListen
            ' The listen window opens modeless and owned by this window, with the caption naming
            ' which timer is tested.
            F.OptionMask = 13
            F.FormCaption = If(sender Is cmdTimerTipFileTest, "Tip Timer Test", "Break Timer Test")
            F.UniqueId = UniqueId
            F.Show(Me)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
#End Region

#Region "folders, display, dates, printing"
    Private Sub cmdDocumentFolderBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDocumentFolderBrowse.Click
        TextBoxGetFolder(txtDocumentFolder, "Document Files")
    End Sub

    ' Default All keeps the folders shown before, for Undo Default All.
    Private Sub cmdFoldersDefaultAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdFoldersDefaultAll.Click
        ' The folders shown now are kept before they are overwritten, so Undo Default All can put
        ' them back.
        SaveFolderOutput = txtOutputFolder.Text : SaveFolderTemp = txtTempFolder.Text : SaveFolderMp3 = txtMp3Folder.Text
        SaveFolderCueSheet = txtCueSheetFolder.Text : SaveFolderLyrics = txtLyricsFolder.Text : SaveFolderDocument = txtDocumentFolder.Text
        ' The trailing backslash is trimmed so the output folder is held without a final
        ' separator, like the others.
        Dim DataFolder As String = AppDataFolderX.AppDataFolder.TrimEnd("\"c)
        txtOutputFolder.Text = DataFolder
        ' GetTempPath ends with a separator; both kinds of slash are trimmed for the same reason.
        txtTempFolder.Text = IO.Path.GetTempPath.TrimEnd("\"c, "/"c)
        txtMp3Folder.Text = "" : txtCueSheetFolder.Text = "" : txtLyricsFolder.Text = "" : txtDocumentFolder.Text = ""
        ' Undo is possible only after a Default All.
        cmdFolderUndoDefaultAll.Enabled = True
    End Sub

    Private Sub cmdFolderUndoDefaultAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdFolderUndoDefaultAll.Click
        ' Restores the values kept by the latest Default All, then disables Undo until the next
        ' one.
        txtOutputFolder.Text = SaveFolderOutput : txtTempFolder.Text = SaveFolderTemp : txtMp3Folder.Text = SaveFolderMp3
        txtCueSheetFolder.Text = SaveFolderCueSheet : txtLyricsFolder.Text = SaveFolderLyrics : txtDocumentFolder.Text = SaveFolderDocument
        cmdFolderUndoDefaultAll.Enabled = False
    End Sub

    ' The picture chosen for the main window, shown small.
    Private Sub txtMainWindowBackground_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtMainWindowBackground.TextChanged
        Try
            ' The old image is detached before it is disposed, so the box never holds a disposed
            ' image.
            Dim Old As Image = imageMainWindowBackground.Image
            imageMainWindowBackground.Image = Nothing
            If Old IsNot Nothing Then Old.Dispose()
            Dim Pathname As String = txtMainWindowBackground.Text.Trim
            ' An empty or missing path leaves the preview empty.
            If Pathname.Length = 0 OrElse Not ExistFile(Pathname) Then Exit Sub
            imageMainWindowBackground.SizeMode = PictureBoxSizeMode.Zoom
            ' The decoded image is copied into a new Bitmap so the file stream can close when
            ' Using ends. The copy does not depend on the open file.
            Using Fs As New IO.FileStream(Pathname, IO.FileMode.Open, IO.FileAccess.Read)
                imageMainWindowBackground.Image = New Bitmap(Image.FromStream(Fs))
            End Using
        Catch ex As Exception
            ' Any failure to read or decode the file leaves the preview empty without a message.
            imageMainWindowBackground.Image = Nothing
        End Try
    End Sub

    Private Sub comboFormatDate_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles comboFormatDate.SelectedIndexChanged
        Try
            ' VB Format renders today's date with the pattern in the combo. A pattern that throws
            ' clears the example.
            lblDateExample.Text = Format(Today, comboFormatDate.Text)
            ' The flag is raised only by user changes, not by filling the combo during form
            ' initialisation.
            If Not FormInitIpFlag Then FormatChangedFlag = True
        Catch ex As Exception
            lblDateExample.Text = ""
        End Try
    End Sub

    Private Sub cmdPrinterName_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPrinterName.Click
        PrinterChange()
        ' The label is refreshed after the printer dialog, whatever the outcome.
        lblGlobalPrinterName.Text = GlobalPrinterNameGet()
    End Sub

    ' The number boxes take digits only; leaving one puts its value within its range.
    Private Sub txtNumber_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtNYearsSeq.KeyPress, _
            txtNYearsDanceEdit.KeyPress, txtPrintedLineWidth.KeyPress
        ' Digits and control characters such as Backspace pass; every other key press is
        ' discarded.
        If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub txtNumber_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtNYearsSeq.Leave, txtNYearsDanceEdit.Leave, txtPrintedLineWidth.Leave
        Dim Txt As TextBox = DirectCast(sender, TextBox)
        ' The pen width box takes 1 to MAX_PEN_WIDTH (10), the year boxes 0 to 99. Leaving the pen
        ' box with 25 sets it to 10, and a year box with 150 becomes 99.
        Dim MinVal As Integer = If(Txt Is txtPrintedLineWidth, 1, 0)
        Dim MaxVal As Integer = If(Txt Is txtPrintedLineWidth, MAX_PEN_WIDTH, 99)
        Txt.Text = CStr(RangeLimitInt32(ValInt32(Txt.Text), MinVal, MaxVal))
    End Sub
#End Region

#Region "save"
    ' Stores every setting shown (globals and registry). Nothing is stored when the window closes
    ' before its settings were shown. Cancel is True when a number is out of range (an empty box
    ' keeps its setting).
    Private Sub MeSave(ByRef Cancel As Boolean)
        Cancel = False
        ' While FormInitIpFlag is set the controls may not hold the loaded settings, so nothing is
        ' written.
        If FormInitIpFlag Then Exit Sub
        Try
            ' Every number box is checked before anything is written, so a rejected value never
            ' leaves settings half stored.
            For Each Txt As TextBox In New TextBox() {txtNYearsSeq, txtNYearsDanceEdit, txtPrintedLineWidth}
                Dim MinVal As Integer = If(Txt Is txtPrintedLineWidth, 1, 0)
                Dim MaxVal As Integer = If(Txt Is txtPrintedLineWidth, MAX_PEN_WIDTH, 99)
                Dim V As Integer = ValInt32(Txt.Text)
                ' A blank box passes; later steps keep its old setting.
                If Txt.Text.Trim.Length > 0 AndAlso (V < MinVal OrElse V > MaxVal) Then
                    ' The pen width box is on the folders page and the year boxes on the dates
                    ' page. That page is shown so the box that gets focus is visible.
                    MeShowTab(If(Txt Is txtPrintedLineWidth, TAB_FOLDERS, TAB_DATES))
                    MyMsgBox2X.MyMsgBox2NoReturn("Enter a number from " & MinVal & " to " & MaxVal & ".", MsgBoxStyle.Exclamation, _
                        "Preferences", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                    SetFocusTo(Txt)
                    ' Cancel tells the caller to keep the window open; no setting has been stored
                    ' yet.
                    Cancel = True
                    Exit Sub
                End If
            Next

            ' Each group follows the same order: the globals are set from the controls first, then
            ' each registry value is written from the global.
            ConsistentCapitalizationFlag = CheckBoxIsChecked(chkSeqConsistentCapitalization)
            ConsistentFormatFlag = CheckBoxIsChecked(chkSeqConsistentFormatting)
            SeqAddToDanceConfirmFlag = CheckBoxIsChecked(chkSeqAddToDanceConfirm)
            SeqDisplayDifficultyMediumFlag = CheckBoxIsChecked(chkSeqDisplayDifficultyMedium)
            SeqEditGraphicsConfirmClearFlag = CheckBoxIsChecked(chkSeqEditGraphicsConfirmClear)
            SeqEditGraphicsConfirmRemoveFromListFlag = CheckBoxIsChecked(chkSeqEditGraphicsConfirmRemoveFromList)
            RegistryWriteBoolean(REG_CONSISTENT_CAPITALIZATION_FLAG, ConsistentCapitalizationFlag)
            RegistryWriteBoolean(REG_CONSISTENT_FORMAT_FLAG, ConsistentFormatFlag)
            RegistryWriteBoolean(REG_SEQ_ADD_TO_DANCE_CONFIRM_FLAG, SeqAddToDanceConfirmFlag)
            RegistryWriteBoolean(REG_SEQ_DISPLAY_DIFFICULTY_MEDIUM_FLAG, SeqDisplayDifficultyMediumFlag)
            RegistryWriteBoolean(REG_SEQ_EDIT_GRAPHICS_CONFIRM_CLEAR_FLAG, SeqEditGraphicsConfirmClearFlag)
            RegistryWriteBoolean(REG_SEQ_EDIT_GRAPHICS_CONFIRM_REMOVE_FROM_LIST_FLAG, SeqEditGraphicsConfirmRemoveFromListFlag)

            With ExecCall
                .ResetActivesFlag = CheckBoxIsChecked(chkResetActives)
                .TryCenter4Flag = CheckBoxIsChecked(chkTryCenter4)
                .CheckForIllegalCallFlag = CheckBoxIsChecked(chkCheckForIllegalCall)
                .CheckForGratuitousConceptFlag = CheckBoxIsChecked(chkCheckForGratuitousConcept)
                .HexPreferBoxesFlag = CheckBoxIsChecked(chkHexPreferBoxes)
                ' These write the flags just set on ExecCall.
                RegistryWriteBoolean(REG_EXEC_CALL_RESET_ACTIVES_FLAG, .ResetActivesFlag)
                RegistryWriteBoolean(REG_EXEC_TRY_CENTER4_FLAG, .TryCenter4Flag)
                RegistryWriteBoolean(REG_EXEC_CALL_CHECK_FOR_ILLEGAL_CALL_FLAG, .CheckForIllegalCallFlag)
                RegistryWriteBoolean(REG_EXEC_CALL_CHECK_FOR_GRATUITOUS_CONCEPT_FLAG, .CheckForGratuitousConceptFlag)
                RegistryWriteBoolean(REG_EXEC_CALL_HEX_PREFER_BOXES_FLAG, .HexPreferBoxesFlag)
            End With

            FacingUsePopUpFlag = CheckBoxIsChecked(chkUsePopUpForFacing)
            PromptForExitProgramFlag = CheckBoxIsChecked(chkPromptForExitProgram)
            StartTipTimerUponPlayFlag = CheckBoxIsChecked(chkStartTipTimerUponPlay)
            CueSheetsUseRtfFlag = CheckBoxIsChecked(chkCueSheetsUseRtf)
            CueSheetsRtfTwoColumnsFlag = CheckBoxIsChecked(chkCueSheetsRtfTwoColumns)
            CueSheetsDoNotShowIfPatterFlag = CheckBoxIsChecked(chkCueSheetsDoNotShowIfPatter)
            RtfInsertUseClipboardFlag = CheckBoxIsChecked(chkRtfInsertUseClipboard)
            RegistryWriteBoolean(REG_FACING_USE_POP_UP_FLAG, FacingUsePopUpFlag)
            RegistryWriteBoolean(REG_PROMPT_FOR_EXIT_PROGRAM_FLAG, PromptForExitProgramFlag)
            RegistryWriteBoolean(REG_START_TIP_TIMER_UPON_PLAY_FLAG, StartTipTimerUponPlayFlag)
            RegistryWriteBoolean(REG_CUE_SHEETS_USE_RTF_FLAG, CueSheetsUseRtfFlag)
            RegistryWriteBoolean(REG_CUE_SHEETS_RTF_TWO_COLUMNS_FLAG, CueSheetsRtfTwoColumnsFlag)
            RegistryWriteBoolean(REG_CUE_SHEETS_DO_NOT_SHOW_IF_PATTER_FLAG, CueSheetsDoNotShowIfPatterFlag)
            RegistryWriteBoolean(REG_RTF_INSERT_USE_CLIPBOARD, RtfInsertUseClipboardFlag)

            ' Music flags and the music player colours are saved separately.
            MeSaveMusic()

            WinAMP_Control.WinampPathname = txtWinampPathname.Text.Trim
            RegistryWriteString(REG_WINAMP_PATHNAME, WinAMP_Control.WinampPathname)
            ' The old path is compared before it is overwritten, so the main window redraws its
            ' background only when the path really changed.
            Dim BackgroundChanged As Boolean = (txtMainWindowBackground.Text.Trim <> MainWindowBackgroundPathname)
            MainWindowBackgroundPathname = txtMainWindowBackground.Text.Trim
            RegistryWriteString(REG_MAIN_WINDOW_BACKGROUND, MainWindowBackgroundPathname)
            If BackgroundChanged Then frmMain.BackgroundPictureUpdate()

            With DanceViewSettings
                .ConfirmRemoveFlag = CheckBoxIsChecked(chkDanceViewConfirmRemove)
                .AutoPositionFormationWindowFlag = CheckBoxIsChecked(chkDanceViewAutoPositionFormationWindow)
                .ConfirmUseFlag = CheckBoxIsChecked(chkDanceViewConfirmUse)
                .ConfirmHoldFlag = CheckBoxIsChecked(chkDanceViewConfirmHold)
                .HighlightRowFlag = CheckBoxIsChecked(chkDanceViewHighlightRow)
                .ShowFormationWindowFlag = CheckBoxIsChecked(chkDanceViewShowFormationWindow)
                .NumLockOffFlag = CheckBoxIsChecked(chkDanceViewNumLockOff)
                .DragEnabledFlag = CheckBoxIsChecked(chkDanceViewEnableDragDrop)
                .CueSheetsOnlyForSCFlag = CheckBoxIsChecked(chkDanceViewCueSheetsOnlyForSC)
                .NoCueSheetsForPatterFlag = CheckBoxIsChecked(chkDanceViewNoCueSheetsForPatter)
                .CueSheetsNeverToForegroundFlag = CheckBoxIsChecked(chkDanceViewCueSheetsNeverToForeground)
                .LoadCueSheetsAndLyricsOnDemandFlag = CheckBoxIsChecked(chkDanceViewLoadOnlyOnDemand)
                .AfterShuffleSetIndexToOneFlag = CheckBoxIsChecked(chkDanceViewAfterShuffleSetIndexToOne)
                .UseListToSelectFlag = CheckBoxIsChecked(chkDanceViewUseListToSelect)
                ' The two colours picked in cmdColorValue_Click are written here.
                ' DanceViewRegistryWrite runs after the whole structure is filled.
                RegistryWriteColor(REG_DV_USED_BG_COLOR, .UsedBackgroundColor)
                RegistryWriteColor(REG_DV_HELD_BG_COLOR, .HeldBackgroundColor)
            End With
            DanceViewRegistryWrite()

            WebConvertSpacesFlag = CheckBoxIsChecked(chkWebConvertSpaces)
            WebConvertSlashesFlag = CheckBoxIsChecked(chkWebConvertSlashes)
            WebUseInlineImagesFlag = CheckBoxIsChecked(chkWebUseInlineImages)
            ' WebBrowserRegistryWrite runs after the three web flags are set; inline images also
            ' get their own registry key.
            WebBrowserRegistryWrite()
            RegistryWriteBoolean(REG_USE_INLINE_IMAGES, WebUseInlineImagesFlag)

            PdfInvertNoseFlag = CheckBoxIsChecked(chkPdfInvertNose)
            PdfDoubleWidthFlag = CheckBoxIsChecked(chkPdfDoubleWidth)
            PdfColorCodeCornersFlag = CheckBoxIsChecked(chkPdfColorCodeCorners)
            PdfRegistryWrite()
            ' The sizes come from the track bars, which the NumericUpDown boxes are kept in step
            ' with.
            GlobLargeDancerSize = TrackBarNormal.Value
            GlobSmallDancerSize = TrackBarSmall.Value
            RegistryWriteInt16(REG_GLOB_LARGE_DANCER_SIZE, CShort(GlobLargeDancerSize))
            RegistryWriteInt16(REG_GLOB_SMALL_DANCER_SIZE, CShort(GlobSmallDancerSize))

            SdFormation.UseColorFlag = CheckBoxIsChecked(chkSdFormationUseColor)
            SdFormation.IgnoreParseErrorsFlag = CheckBoxIsChecked(chkSdIgnoreParseErrors)
            SdFormation.RenderFormationsFlag = CheckBoxIsChecked(chkSdRenderFormations)
            SdFormationRegistryWrite()

            ' Only the fields listed are overwritten, so the chosen song's UniqueId stays in each
            ' record. Record 0 is the tip timer and record 1 the break timer.
            With LocalTipTimerRec(0)
                .Minutes = CInt(UpDownMinutesTip.Value) : .Seconds = CInt(UpDownSecondsTip.Value)
                .BeepFlag = CheckBoxIsChecked(chkTipTimerBeep) : .BlinkFlag = CheckBoxIsChecked(chkTipTimerBlink)
                .PlayFileFlag = CheckBoxIsChecked(chkTipTimerPlayFile)
            End With
            ' Only the break timer has the play-loaded-music option.
            With LocalTipTimerRec(1)
                .Minutes = CInt(UpDownMinutesBreak.Value) : .Seconds = CInt(UpDownSecondsBreak.Value)
                .BeepFlag = CheckBoxIsChecked(chkBreakTimerBeep) : .BlinkFlag = CheckBoxIsChecked(chkBreakTimerBlink)
                .PlayLoadedMusicFlag = CheckBoxIsChecked(chkBreakTimerPlayLoadedMusic)
                .PlayFileFlag = CheckBoxIsChecked(chkBreakTimerPlayFile)
            End With
            ' The order matters: both records go to TipTimer first, then are written to the
            ' registry, and only then is the active timer state refreshed from them.
            TipTimer.UpdateRecord(clsTipTimer.EnumTipTimerType.Tip, LocalTipTimerRec(0))
            TipTimer.UpdateRecord(clsTipTimer.EnumTipTimerType.Break, LocalTipTimerRec(1))
            TipTimer.RegistryWrite()
            TipTimer.UpdateActive()

            ' The highlight colour is passed to the blue-or-black settings, which are then
            ' written. The playlist and HTML list colours are written directly.
            BlueOrBlackColorSelectedForeSet(ColorTextHighlight)
            BlueOrBlackRegistryWrite()
            RegistryWriteColor(REG_COLOR_PLAYLIST_MODE, ColorPlaylistMode)
            RegistryWriteColor(REG_COLOR_HTML_LIST_BACK, ColorHtmlListBack)

            ' The folders are trimmed here, so stray spaces typed in the boxes are never stored.
            OutputFolder = txtOutputFolder.Text.Trim : TempFolder = txtTempFolder.Text.Trim
            Mp3Folder = txtMp3Folder.Text.Trim : CueSheetFolder = txtCueSheetFolder.Text.Trim
            LyricsFolder = txtLyricsFolder.Text.Trim : DocumentFolder = txtDocumentFolder.Text.Trim
            RegistryWriteString(REG_OUTPUT_FOLDER, OutputFolder) : RegistryWriteString(REG_TEMP_FOLDER, TempFolder)
            RegistryWriteString(REG_MP3_FOLDER, Mp3Folder) : RegistryWriteString(REG_CUE_SHEET_FOLDER, CueSheetFolder)
            RegistryWriteString(REG_LYRICS_FOLDER, LyricsFolder) : RegistryWriteString(REG_DOCUMENT_FOLDER, DocumentFolder)

            ' The year boxes were range-checked above, and a blank box keeps the current value.
            If txtNYearsSeq.Text.Trim.Length > 0 Then DatesDatabase.NYearsToIncludeSeq = ValInt32(txtNYearsSeq.Text)
            If txtNYearsDanceEdit.Text.Trim.Length > 0 Then DatesDatabase.NYearsToIncludeDanceEdit = ValInt32(txtNYearsDanceEdit.Text)
            ' Each checked column adds a bit: date 1, location 2, group 4. Date and group together
            ' give 5.
            DateGridMask = CShort(If(CheckBoxIsChecked(chkDateFormatDate), 1, 0) Or If(CheckBoxIsChecked(chkDateFormatLocation), 2, 0) _
                Or If(CheckBoxIsChecked(chkDateFormatGroup), 4, 0))
            ' With no column checked the grid still shows the date column, so at least one column
            ' is always stored.
            If DateGridMask = 0 Then DateGridMask = 1
            RegistryWriteInt16(REG_DATE_GRID_MASK, DateGridMask)
            ' An empty combo keeps the previous format; the stored format is written either way.
            If comboFormatDate.Text.Length > 0 Then DateFormatGrid = comboFormatDate.Text
            RegistryWriteString(REG_DATE_FORMAT_GRID, DateFormatGrid)
            If txtPrintedLineWidth.Text.Trim.Length > 0 Then SettingsPrinterPenWidth = ValInt32(txtPrintedLineWidth.Text)
            RegistryWriteInt16(REG_SETTINGS_PRINTER_PEN_WIDTH, CShort(SettingsPrinterPenWidth))

            ' With no selection the previous indicator is written again.
            If ComboBoxCheckForUpdates.SelectedIndex >= 0 Then CheckForUpdatesIndicator = ComboBoxGetSelectedItemId(ComboBoxCheckForUpdates)
            RegistryWriteInt32(REG_CHECK_FOR_UPDATES, CheckForUpdatesIndicator)

            RunFromPortableDriveFlag = CheckBoxIsChecked(chkRunFromPortableDrive)
            ' The registry write and the reinitialisation of portable-drive mode happen only when
            ' the checkbox differs from its value when the window opened.
            If RunFromPortableDriveFlag <> OrigRunFromPortableDriveFlag Then
                RegistryWriteBoolean("RunFromPortableDriveFlag", RunFromPortableDriveFlag)
                CSDSINITX.PortableDriveInit()
            End If

            ' The page last shown is remembered only when SaveCurTabFlag is set.
            If SaveCurTabFlag Then RegistryWriteInt32(REG_TAB_TO_SHOW, CurrentTab)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeSaveMusic()
        With MusicSettings
            ' Each line sets one MusicSettings flag from its checkbox and writes that same flag to
            ' the registry in one step.
            .DisplayOnMainFlag = CheckBoxIsChecked(chkMusicMain) : RegistryWriteBoolean(REG_MUSIC_MAIN_FLAG, .DisplayOnMainFlag)
            .MuteOffFlag = CheckBoxIsChecked(chkMusicMuteOff) : RegistryWriteBoolean(REG_MUSIC_MUTE_OFF_FLAG, .MuteOffFlag)
            .MuteOnFlag = CheckBoxIsChecked(chkMusicMuteOn) : RegistryWriteBoolean(REG_MUSIC_MUTE_ON_FLAG, .MuteOnFlag)
            .MaxVolumeFlag = CheckBoxIsChecked(chkMusicMaxVolume) : RegistryWriteBoolean(REG_MUSIC_MAX_VOLUME_FLAG, .MaxVolumeFlag)
            .NormalizeBalanceFlag = CheckBoxIsChecked(chkMusicNormalizeBalance) : RegistryWriteBoolean(REG_MUSIC_NORMALIZE_BALANCE_FLAG, .NormalizeBalanceFlag)
            .PromptIfInQuickListFlag = CheckBoxIsChecked(chkMusicPromptIfInQuickList) : RegistryWriteBoolean(REG_MUSIC_PROMPT_IF_IN_QUICKLIST_FLAG, .PromptIfInQuickListFlag)
            .ConfirmIfAlreadyPlayingFlag = CheckBoxIsChecked(chkMusicConfirmIfAlreadyPlaying) : RegistryWriteBoolean(REG_MUSIC_CONFIRM_IF_ALREADY_PLAYING_FLAG, .ConfirmIfAlreadyPlayingFlag)
            .DelayAndPlayFlag = CheckBoxIsChecked(chkMusicDelayAndPlay) : RegistryWriteBoolean(REG_MUSIC_DELAY_AND_PLAY_FLAG, .DelayAndPlayFlag)
            .HideMixerErrorsFlag = CheckBoxIsChecked(chkMusicHideMixerErrors) : RegistryWriteBoolean(REG_MUSIC_HIDE_MIXER_ERRORS_FLAG, .HideMixerErrorsFlag)
            .MaximizeCueSheetFlag = CheckBoxIsChecked(chkMusicMaximizeCueSheet) : RegistryWriteBoolean(REG_MUSIC_MAXIMIZE_CUESHEET_FLAG, .MaximizeCueSheetFlag)
            .NotifyAddToQuickListFlag = CheckBoxIsChecked(chkMusicNotifyAddToQuickList) : RegistryWriteBoolean(REG_MUSIC_NOTIFY_ADD_TO_QUICKLIST_FLAG, .NotifyAddToQuickListFlag)
            .NotifyAddToMusicQueueFlag = CheckBoxIsChecked(chkMusicNotifyAddToMusicQueue) : RegistryWriteBoolean(REG_MUSIC_NOTIFY_ADD_TO_MUSIC_QUEUE_FLAG, .NotifyAddToMusicQueueFlag)
            .DoNotSaveTempoChangesFlag = CheckBoxIsChecked(chkMusicDoNotSaveTempoChanges) : RegistryWriteBoolean(REG_MUSIC_DO_NOT_SAVE_TEMPO_CHANGES_FLAG, .DoNotSaveTempoChangesFlag)
            .ShowSingerBarIfPatterFlag = CheckBoxIsChecked(chkMusicShowSingerBarIfPatter) : RegistryWriteBoolean(REG_MUSIC_SHOW_SINGER_BAR_IF_PATTER_FLAG, .ShowSingerBarIfPatterFlag)
            .DefaultLoopUseAlwaysFlag = CheckBoxIsChecked(chkMusicDefaultLoopUseAlways) : RegistryWriteBoolean(REG_MUSIC_DEFAULT_LOOP_USE_ALWAYS_FLAG, .DefaultLoopUseAlwaysFlag)
            .DefaultLoopUseNeverFlag = CheckBoxIsChecked(chkMusicDefaultLoopUseNever) : RegistryWriteBoolean(REG_MUSIC_DEFAULT_LOOP_USE_NEVER_FLAG, .DefaultLoopUseNeverFlag)
            .UseGenreProseNamesFlag = CheckBoxIsChecked(chkMusicUseGenreProseNames) : RegistryWriteBoolean(REG_MUSIC_USE_GENRE_PROSE_NAMES_FLAG, .UseGenreProseNamesFlag)
            .RatingNumericOnlyFlag = CheckBoxIsChecked(chkMusicRatingNumericOnly) : RegistryWriteBoolean(REG_MUSIC_RATING_NUMERIC_ONLY_FLAG, .RatingNumericOnlyFlag)
            .ShowPlayerInTaskbarFlag = CheckBoxIsChecked(chkMusicShowPlayerInTaskbar) : RegistryWriteBoolean(REG_MUSIC_SHOW_PLAYER_IN_TASKBAR_FLAG, .ShowPlayerInTaskbarFlag)
            .WinampOpenNewWayFlag = CheckBoxIsChecked(chkWinampOpenNewWay) : RegistryWriteBoolean(REG_MUSIC_WINAMP_NEW_WAY_FLAG, .WinampOpenNewWayFlag)
            ' This stores only the on/off choice. The number of seconds is stored separately
            ' below, as REG_MUSIC_HISTORY_MILLISECONDS.
            .HistoryMoreThanNSecFlag = CheckBoxIsChecked(chkMusicHistoryMoreThanNSec) : RegistryWriteBoolean(REG_MUSIC_HISTORY_MORE_THAN_30SEC_FLAG, .HistoryMoreThanNSecFlag)
            .HistoryDoNotAddIfPlaylistFlag = CheckBoxIsChecked(chkMusicHistoryDoNotAddIfPlaylist) : RegistryWriteBoolean(REG_MUSIC_HISTORY_DO_NOT_ADD_IF_PLAYLIST_FLAG, .HistoryDoNotAddIfPlaylistFlag)
            .ShowSpecialEventsFlag = CheckBoxIsChecked(chkMusicShowSpecialEvents) : RegistryWriteBoolean(REG_MUSIC_SHOW_SPECIAL_EVENTS_FLAG, .ShowSpecialEventsFlag)
            .ShowRpmFlag = CheckBoxIsChecked(chkMusicShowRpm) : RegistryWriteBoolean(REG_MUSIC_SHOW_RPM_FLAG, .ShowRpmFlag)
            ' With no selection, the combo leaves the stored value as it is, and that value is
            ' written again.
            If comboNSecDelay.SelectedIndex >= 0 Then .NSecDelayValue = ComboBoxGetSelectedItemId(comboNSecDelay)
            If comboNSecBefore.SelectedIndex >= 0 Then .NSecBeforeValue = ComboBoxGetSelectedItemId(comboNSecBefore)
            RegistryWriteInt32(REG_MUSIC_NSEC_DELAY_VALUE, .NSecDelayValue)
            RegistryWriteInt32(REG_MUSIC_NSEC_BEFORE_VALUE, .NSecBeforeValue)
            ' HistoryMilliseconds is not read from a control; it holds what
            ' cmdChangeMusicHistorySeconds_Click set.
            RegistryWriteInt32(REG_MUSIC_HISTORY_MILLISECONDS, .HistoryMilliseconds)
        End With
        ' The colours edited on the music player page become the player's COLOR_ globals only
        ' here, and are then written to the registry.
        COLOR_STOPPED = ColorCmpStopFore : BACKCOLOR_STOPPED = ColorCmpStopBack
        COLOR_PLAYING = ColorCmpPlayFore : BACKCOLOR_PLAYING = ColorCmpPlayBack
        COLOR_PAUSED = ColorCmpPauseFore : BACKCOLOR_PAUSED = ColorCmpPauseBack
        COLOR_FADING = ColorCmpFadeFore : BACKCOLOR_FADING = ColorCmpFadeBack
        RegistryWriteColor(REG_COLOR_STOPPED, COLOR_STOPPED) : RegistryWriteColor(REG_BACKCOLOR_STOPPED, BACKCOLOR_STOPPED)
        RegistryWriteColor(REG_COLOR_PLAYING, COLOR_PLAYING) : RegistryWriteColor(REG_BACKCOLOR_PLAYING, BACKCOLOR_PLAYING)
        RegistryWriteColor(REG_COLOR_PAUSED, COLOR_PAUSED) : RegistryWriteColor(REG_BACKCOLOR_PAUSED, BACKCOLOR_PAUSED)
        RegistryWriteColor(REG_COLOR_FADING, COLOR_FADING) : RegistryWriteColor(REG_BACKCOLOR_FADING, BACKCOLOR_FADING)
    End Sub
#End Region
End Class
