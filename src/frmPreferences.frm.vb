Imports VB = Microsoft.VisualBasic

Partial Friend Class frmPreferences
    Inherits System.Windows.Forms.Form

#Region "load stuff"
    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ThisFormFtt = True

            FormInitIpFlag = True
            ' Escape or Control+Q closes the form through FormClosing, so that path saves too.
            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)

            ColorTextHighlight = BlueOrBlackColorSelectedForeGet()
            BlueOrBlackInitAll(Me, DEFAULT_SIZE_DANCER_SMALL)

#If QuickDemo = 0 Then
            SetPictureRout.ButtonSetPicture(cmdHelp, NewHelpCommand, 0)
#End If

            'System.Color.Control is a gray used for buttons
            '   on win95
            Dim BackgroundColor As System.Drawing.Color
            BackgroundColor = System.Drawing.SystemColors.Control

            ' Every section panel gets a white background. Only the section header keeps the
            ' system Control colour.
            BackgroundColor = System.Drawing.Color.White

            PanelSectionHeader.BackColor = System.Drawing.SystemColors.Control

            PanelSequences.BackColor = BackgroundColor
            PanelCallExecution.BackColor = BackgroundColor
            PanelDisplay.BackColor = BackgroundColor
            PanelMusic1.BackColor = BackgroundColor
            PanelMusic2.BackColor = BackgroundColor
            PanelMusic3.BackColor = BackgroundColor
            PanelMusic4.BackColor = BackgroundColor
            PanelCallFromScreen.BackColor = BackgroundColor
            PanelColors1.BackColor = BackgroundColor
            PanelColors2.BackColor = BackgroundColor
            PanelDates.BackColor = BackgroundColor
            PanelTimerParent.BackColor = BackgroundColor
            PanelWeb.BackColor = BackgroundColor
            PanelMiscellaneous.BackColor = BackgroundColor
            PanelProgramUpdates.BackColor = BackgroundColor
            PanelSd.BackColor = BackgroundColor

            GroupBoxFonts.BackColor = BackgroundColor
            GroupBoxFolders.BackColor = BackgroundColor
            GroupBoxDancers.BackColor = BackgroundColor

            ' This copies the group box colour, so it must come after GroupBoxDancers.BackColor is
            ' set above. Otherwise the track bars keep their old background.
            TrackBarNormal.BackColor = GroupBoxDancers.BackColor
            TrackBarSmall.BackColor = GroupBoxDancers.BackColor
            PictureHidden.BackColor = BackgroundColor

            FormSetIcon(Me, Csds)

            ' Without a stored value, the HTML list background defaults to #F0FFFF.
            ColorHtmlListBack = RegistryReadColor("ColorHtmlListBack", ColorFromHtmlColorStr("#F0FFFF"))

            ' These are working copies of the music player state colours, taken before the player
            ' colour buttons can change them.
            ColorCmpStopFore = COLOR_STOPPED
            ColorCmpStopBack = BACKCOLOR_STOPPED
            ColorCmpPlayFore = COLOR_PLAYING
            ColorCmpPlayBack = BACKCOLOR_PLAYING
            ColorCmpPauseFore = COLOR_PAUSED
            ColorCmpPauseBack = BACKCOLOR_PAUSED
            ColorCmpFadeFore = COLOR_FADING
            ColorCmpFadeBack = BACKCOLOR_FADING

            ' These take a snapshot before any panel can change the values, so they hold what was
            ' in force when the dialog opened.
            OrigMusicUseGenreProseNamesFlag = MusicSettings.UseGenreProseNamesFlag
            OrigMusicRatingNumericOnlyFlag = MusicSettings.RatingNumericOnlyFlag
            OrigRunFromPortableDriveFlag = RunFromPortableDriveFlag

            ButtonSetPicture(cmdHelpPortableDrive, NewHelpCommand, 0)
            ButtonSetPicture(cmdHelpHowToUpgrade, NewHelpCommand, 0)

            TreeView1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
            TreeView1.ImageList = MasterImageList

            ' Each node key is "key" followed by the tab number, for example "key10" for
            ' TAB_MUSIC1. The tree is ordered by label, not by tab number.
            TreeViewAddToRoot(TreeView1, KEY_PREFIX & TAB_CALL_EXECUTION, " Call Execution ", ExecuteImgNum, SelectedImgNum)
            TreeViewAddToRoot(TreeView1, KEY_PREFIX & TAB_CALL_FROM_SCREEN, " Call from Screen ", SelectedImgNum, SelectedImgNum)
            TreeViewAddToRoot(TreeView1, KEY_PREFIX & TAB_COLORS1, " Colors (1)", ColorsImgNum, SelectedImgNum)
            TreeViewAddToRoot(TreeView1, KEY_PREFIX & TAB_COLORS2, " Colors (2)", ColorsImgNum, SelectedImgNum)
            TreeViewAddToRoot(TreeView1, KEY_PREFIX & TAB_DANCERS, " Dancers ", 66, SelectedImgNum)
            TreeViewAddToRoot(TreeView1, KEY_PREFIX & TAB_DATES, " Dates ", DateImgNum, SelectedImgNum)
            TreeViewAddToRoot(TreeView1, KEY_PREFIX & TAB_DISPLAY, " Display ", DisplayImgNum, SelectedImgNum)
            TreeViewAddToRoot(TreeView1, KEY_PREFIX & TAB_FOLDERS, " Folders ", FolderImgNum, SelectedImgNum)
            TreeViewAddToRoot(TreeView1, KEY_PREFIX & TAB_FONTS, " Fonts ", FontImgNum, SelectedImgNum)
            TreeViewAddToRoot(TreeView1, KEY_PREFIX & TAB_MUSIC1, " Music (1) ", MusicImgNum, SelectedImgNum)
            TreeViewAddToRoot(TreeView1, KEY_PREFIX & TAB_MUSIC2, " Music (2) ", MusicImgNum, SelectedImgNum)
            TreeViewAddToRoot(TreeView1, KEY_PREFIX & TAB_MUSIC3, " Music (3) ", MusicImgNum, SelectedImgNum)
            TreeViewAddToRoot(TreeView1, KEY_PREFIX & TAB_MUSIC4, " Music (4) ", MusicImgNum, SelectedImgNum)
            TreeViewAddToRoot(TreeView1, KEY_PREFIX & TAB_PROGRAM_UPDATES, " Program Updates ", UpdateImgNum, SelectedImgNum)
            TreeViewAddToRoot(TreeView1, KEY_PREFIX & TAB_SD, " SD ", SdImgNumSelected, SelectedImgNum)
            TreeViewAddToRoot(TreeView1, KEY_PREFIX & TAB_SEQUENCES, " Sequences ", SeqImgNum, SelectedImgNum)
            TreeViewAddToRoot(TreeView1, KEY_PREFIX & TAB_TIMER2, " Timer ", TimerImgNum, SelectedImgNum)
            TreeViewAddToRoot(TreeView1, KEY_PREFIX & TAB_WEB, " Web ", WebImgNum, SelectedImgNum)
            TreeViewAddToRoot(TreeView1, KEY_PREFIX & TAB_MISCELLANEOUS, " Miscellaneous ", MiscImgNum, SelectedImgNum)

            ButtonSetPicture(cmdDancerSizeDefault, DancerDefaultCommand, 0)
            ButtonSetPicture(cmdSeqColorsAndFonts, SeqColorsAndFontsCommand, 0)

            ButtonSetPicture(cmdFontCueSheets, FontCommand, 6)

            ButtonSetPicture(cmdFontLyrics, 39, 6)


            ButtonSetPicture(cmdClose, CloseImgNum, 0)

            ButtonSetPicture(cmdDancerColorReset, DancerDefaultCommand, 0)

            ButtonSetPicture(cmdColorsDefaultAll, DefaultAllCommand, 1)
            ButtonSetPicture(cmdColorsMusicPlayerDefaultAll, DefaultAllCommand, 1)

            'the Check Now button on the Program Updates tab
            ButtonSetPicture(cmdCheckNow, CheckNowCommand, 0)


            ButtonSetPicture(cmdFoldersDefaultAll, DefaultAllCommand, 1)
            ButtonSetPicture(cmdChangeMusicPlayer, FoldersChangeCommand, 0)
            ButtonSetPicture(cmdChangeListenPlayer, FoldersChangeCommand, 0)
            ButtonSetPicture(cmdChangeMusicHistorySeconds, FoldersChangeCommand, 0)

            cmdFolderUndoDefaultAll.Enabled = False

            ' Minutes may go up to 99 and seconds only up to 59, so each minute and second pair
            ' stays a valid mm:ss.
            With UpDownMinutesTip
                .Minimum = 0
                .Maximum = 99
            End With
            With UpDownSecondsTip
                .Minimum = 0
                .Maximum = 59
            End With
            With UpDownMinutesBreak
                .Minimum = 0
                .Maximum = 99
            End With
            With UpDownSecondsBreak
                .Minimum = 0
                .Maximum = 59
            End With

            ComboBoxPopulateFormatDate(comboFormatDate)
            ' This selects the entry matching the current grid date format after the list is
            ' filled. Reversing the two calls would leave nothing to match.
            ComboBoxSetListIndexByItem(comboFormatDate, DateFormatGrid)


            ' Auto-increment is enabled before the list is filled.
            ComboBoxAutoIncrementEnable(ComboBoxCheckForUpdates)

            ComboBoxPopulateBegin(ComboBoxCheckForUpdates)
            ' ItemData holds days between checks: -2 is Never, 0 is every start, and 3 * 30 gives
            ' 90 days.
            ComboBoxAddItem(ComboBoxCheckForUpdates, "Never", -2)
            ComboBoxAddItem(ComboBoxCheckForUpdates, "Every time program starts", 0)
            ComboBoxAddItem(ComboBoxCheckForUpdates, "Once a day", 1)
            ComboBoxAddItem(ComboBoxCheckForUpdates, "Once a week", 7)
            ComboBoxAddItem(ComboBoxCheckForUpdates, "Once a month", 30)
            ComboBoxAddItem(ComboBoxCheckForUpdates, "Every 3 months", 3 * 30)
            ComboBoxPopulateEnd(ComboBoxCheckForUpdates)

            ' The stored CheckForUpdatesIndicator is matched by ItemData, so it has to be one of
            ' the values listed above.
            ComboBoxSetListIndexByItemData(ComboBoxCheckForUpdates, CheckForUpdatesIndicator, 0)

            '-------- music player size -----------
            ComboBoxClear(ComboMusicPlayerSize)

            ComboBoxAddItem(ComboMusicPlayerSize, "Large", PlayerWidths.Large)
            ComboBoxAddItem(ComboMusicPlayerSize, "Medium", PlayerWidths.Medium)
            ComboBoxAddItem(ComboMusicPlayerSize, "Small", PlayerWidths.Small)

            ComboBoxSetListIndexByItemData(ComboMusicPlayerSize, MusicPlayerHeight, 0)

            '--------- end music player size --------
            SelectAllOnEnterTextBox(txtNYearsSeq)
            SelectAllOnEnterTextBox(txtNYearsDanceEdit)

            SelectAllOnEnterTextBox(txtMainWindowBackground)
            SelectAllOnEnterTextBox(txtPrintedLineWidth)

            Dim CallExecutionHelpStr As System.Text.StringBuilder
            CallExecutionHelpStr = New System.Text.StringBuilder()
            CallExecutionHelpStr.AppendLine(" Recommended settings:")
            ' The leading spaces indent the recommended settings under the heading in the label.
            CallExecutionHelpStr.AppendLine(Space(7) & "'Activate all' ==> checked")
            CallExecutionHelpStr.AppendLine(Space(7) & "'Try center 4' ==> not checked")
            lblHelpCallExecution.Text = CallExecutionHelpStr.ToString

            ' For example, with 5 entered during 2024, dates before 2019 are ignored.
            lblNYear.Text = "Dates older than the current year minus the number above are ignored."


            ToolTip1.SetToolTip(cmdWinampDefault, "Set Winamp program to '" & Winamp_DefaultPathname() & "'")

            With TrackBarNormal
                ' The smallest dancer size is 12 on both sliders. The largest comes from
                ' MAX_SIZE_DANCER.
                .Minimum = 12
                .Maximum = MAX_SIZE_DANCER
                .SmallChange = 1
                .LargeChange = 10
            End With

            With TrackBarSmall
                .Minimum = 12
                .Maximum = MAX_SIZE_DANCER
                .SmallChange = 1
                .LargeChange = 10
            End With

            With NumericUpDownNormal
                .Minimum = 12
                ' This literal must stay equal to MAX_SIZE_DANCER, so the number box and
                ' TrackBarNormal accept the same range.
                .Maximum = 100
                ' Minimum and Maximum must be set before Value. Otherwise a stored size outside 12
                ' to 100 raises ArgumentOutOfRangeException, and the Catch below skips the rest of
                ' the load.
                .Value = GlobLargeDancerSize
            End With
            With NumericUpDownSmall
                .Minimum = 12
                .Maximum = 100
                .Value = GlobSmallDancerSize
            End With

            ' The delay and lead-time lists both offer whole seconds from 0 to 20.
            ComboBoxAddItemIntegerRange(comboNSecDelay, 0, 20, 0)
            ComboBoxAddItemIntegerRange(comboNSecBefore, 0, 20, 0)

            lblTimerHelp.Text = "Notes:" & vbNewLine & _
                    "   1)  Minutes and Seconds are default values used when creating a new dance." & vbNewLine & _
                    "   2)  Settings for 'when timer elapses' is global, across all dances." & vbNewLine & _
                    "   3)  The 'Beep a few times' option does not work with all versions of windows."

            Dim x As Integer

            ' OrigPdfFillColor and OrigPdfTextColor must already span QuickPdfBegin to
            ' PrinterItemConstMaxUsed. These copies are what the colours default-all button can be
            ' undone from.
            For x = csds2.QuickPdfButton.QuickPdfBegin To PrintItemEnum.PrinterItemConstMaxUsed
                OrigPdfFillColor(x) = PdfFillColor(x)
                OrigPdfTextColor(x) = PdfTextColor(x)
            Next

            lblGlobalPrinterName.Text = GlobalPrinterNameGet()

            'section header
            LabelMove(lblSectionHeader, 0, 0, -1)

            PanelSectionHeader.Width = OUTER_WIDTH

            'move to front is so in Horizontal position, the Help button
            '   shows on top of the panel
            PanelSectionHeader.BringToFront()
            ' This right-aligns Help inside the header, for example at x = 561 - 40 = 521 for a
            ' 40-pixel button. It relies on the header having just been set to OUTER_WIDTH.
            ButtonMove(cmdHelp, OUTER_WIDTH - cmdHelp.Width, cmdHelp.Top, -1)


            'set for various tabs
            Dim BorderHeight As Integer
            BorderHeight = 20

            Dim InnerHeightAll As Integer
            Dim InnerWidthAll As Integer

            ' Each panel gets 360 + 20 - 22 = 358 pixels of height.
            InnerHeightAll = OUTER_HEIGHT + BorderHeight - 22
            InnerWidthAll = OUTER_WIDTH


            PanelCallExecution.SetBounds(0, 0, InnerWidthAll, InnerHeightAll)
            PanelCallFromScreen.SetBounds(0, 0, InnerWidthAll, InnerHeightAll)
            PanelColors1.SetBounds(0, 0, InnerWidthAll, InnerHeightAll)
            PanelColors2.SetBounds(0, 0, InnerWidthAll, InnerHeightAll)
            GroupBoxDancers.SetBounds(0, 0, InnerWidthAll, InnerHeightAll)
            PanelDates.SetBounds(0, 0, InnerWidthAll, InnerHeightAll)
            PanelDisplay.SetBounds(0, 0, InnerWidthAll, InnerHeightAll)
            GroupBoxFolders.SetBounds(0, 0, InnerWidthAll, InnerHeightAll)
            GroupBoxFonts.SetBounds(0, 0, InnerWidthAll, InnerHeightAll)
            PanelSd.SetBounds(0, 0, InnerWidthAll, InnerHeightAll)


            ' Music (1) is sized to the form width rather than the 561 used by most panels, so it
            ' changes when the form is resized in the designer.
            PanelMusic1.SetBounds(0, 0, Me.Width, InnerHeightAll)

            PanelMusic2.SetBounds(0, 0, InnerWidthAll, InnerHeightAll)
            PanelMusic3.SetBounds(0, 0, InnerWidthAll, InnerHeightAll)
            PanelMusic4.SetBounds(0, 0, InnerWidthAll, InnerHeightAll)
            PanelSequences.SetBounds(0, 0, InnerWidthAll, InnerHeightAll)
            PanelTimerParent.SetBounds(0, 0, InnerWidthAll, InnerHeightAll)
            ' Like Music (1), Web is sized to the form width rather than InnerWidthAll.
            PanelWeb.SetBounds(0, 0, Me.Width, InnerHeightAll)
            PanelMiscellaneous.SetBounds(0, 0, InnerWidthAll, InnerHeightAll)
            PanelProgramUpdates.SetBounds(0, 0, InnerWidthAll, InnerHeightAll)


            ' The control is moved up by BorderHeight and left by 4, which pushes its tab strip
            ' outside the visible area. Sections are then chosen only through TreeView1 and
            ' MeShowTab.
            TabControl1.SetBounds(-4, -BorderHeight, 661, 460)

            SeqDatabaseList.SortByComboBoxFill(comboSortBy)

            ' The sort list is filled first, then the current SeqDatabaseList.SortBy is selected
            ' by its integer ItemData.
            ComboBoxSetListIndexByItemData(comboSortBy, CInt(SeqDatabaseList.SortBy), 0)

            ' The flag is cleared first, so only an open with no requested section counts as
            ' restoring the remembered tab.
            SaveCurTabFlag = False
            Dim TabNumToShow As Integer
            Select Case DesiredTabToShow
                Case EditSeq
                    TabNumToShow = TAB_SEQUENCES
                Case PrefDates
                    TabNumToShow = TAB_DATES
                Case PrefMusic
                    TabNumToShow = TAB_MUSIC1
                Case PrefCallFromScreen
                    TabNumToShow = TAB_CALL_FROM_SCREEN
                Case PrefTimer
                    TabNumToShow = TAB_TIMER2
                Case PrefPrinting
                    TabNumToShow = TAB_FOLDERS
                Case PrefColors1
                    TabNumToShow = TAB_COLORS1
                Case PrefColors2
                    TabNumToShow = TAB_COLORS2
                Case PrefFonts
                    TabNumToShow = TAB_FONTS
                Case PrefDancer
                    TabNumToShow = TAB_DANCERS
                Case PrefDisplay
                    TabNumToShow = TAB_DISPLAY
                Case PrefCallExecution
                    TabNumToShow = TAB_CALL_EXECUTION
                Case PrefWeb
                    TabNumToShow = TAB_WEB
                Case PrefMiscellaneous
                    TabNumToShow = TAB_MISCELLANEOUS

                Case PrefProgramUpdates
                    TabNumToShow = TAB_PROGRAM_UPDATES
                Case -1
                    SaveCurTabFlag = True
                    ' A value of -1 means no particular section was asked for, and only this case
                    ' sets SaveCurTabFlag. The remembered tab is read within 0 to TAB_MUSIC3, with
                    ' 0 as the default, so a new tab numbered above TAB_MUSIC3 also needs this
                    ' upper bound checked.
                    TabNumToShow = RegistryReadInt32WithRange(REG_TAB_TO_SHOW, 0, TAB_MUSIC3, 0)
                Case Else
                    ' The value is shown in octal, so an unexpected 10 appears as "12 octal".
                    ' Compare the message against the Pref constants with that in mind. The dialog
                    ' still opens, on Call Execution.
                    MsgBox("Unexpected value for DesiredTabToShow = " & Oct(DesiredTabToShow) & " octal")
                    TabNumToShow = TAB_CALL_EXECUTION
            End Select

            ' The tab is shown only after every panel has been sized and filled above.
            MeShowTab(TabNumToShow)

        Catch excep As Exception
            ' Any exception stops the rest of the set-up, including choosing the tab. The message
            ' is shown and the form continues with whatever was prepared.
            ExceptionMessage(excep, "")
        End Try

    End Sub

#End Region
    ''' <summary>
    ''' Every close saves, whatever way it was closed. If MeSave sets Cancel, the form stays open.
    ''' </summary>
    Private Sub Me_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean
        MeSave(Cancel)
        If Cancel Then e.Cancel = True
    End Sub

End Class
