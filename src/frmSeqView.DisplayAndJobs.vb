Partial Friend Class frmSeqView

    ''' <summary>
    ''' Registry names for this view's settings. Me_Load reads them, and they are written back when
    ''' the user changes them or the form closes.
    ''' </summary>
    Private Const REG_FONT_NAME As String = "SeqViewFontName"
    Private Const REG_FONT_SIZE As String = "SeqViewFontSize"
    Private Const REG_FORMATION_SIZE As String = "SeqViewInsertFormationSize"
    Private Const REG_DISPLAY As String = "SeqViewDisplay"
    Private Const REG_LAST_DB As String = "SeqViewDatabaseName"
    Private Const REG_LAST_INDEX As String = "SeqViewSeqIndex"

    ' Toolbar1 buttons by TB() slot.
    Private Const TB_CHANGE_DB As Integer = 0, TB_FIRST As Integer = 1, TB_PREVIOUS As Integer = 2, TB_NEXT As Integer = 3
    ''' <summary>
    ''' These values index TB(). ToolbarInitialize assigns each slot and Toolbar1_ItemClicked
    ''' matches clicks against the same slots, so a new button needs a constant here and an entry in
    ''' both methods.
    ''' </summary>
    Private Const TB_LAST As Integer = 4, TB_EDIT_GRAPHICS As Integer = 5, TB_EDIT_TEXT As Integer = 6, TB_PRINT As Integer = 7
    Private Const TB_PROGRESSION As Integer = 8, TB_PROBLEMS As Integer = 9, TB_PROPERTIES As Integer = 10, TB_FIND As Integer = 11
    Private Const TB_FIND_NEXT As Integer = 12, TB_FONT As Integer = 13, TB_COLORS As Integer = 14, TB_DEFINITIONS As Integer = 15

    Private SeqViewFontName As String
    ''' <summary>
    ''' Loaded in Me_Load: size within 6 to 48 (default 10), formation size within 8 to 60 (default
    ''' 20).
    ''' </summary>
    Private SeqViewFontSize As Single
    Private SeqViewFormationSize As Integer
    Private ShowDatesFlag As Boolean
    ' Set while the attribute controls are filled, so their change events write nothing.
    Private UpdateAttributesIpFlag As Boolean
    ''' <summary>
    ''' The index actually on screen. Me_Activated puts SeqViewSeqIndex back to it when a newly
    ''' requested sequence cannot be shown.
    ''' </summary>
    Private ShownSeqIndex As Integer

#Region "Form"

    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Set first. Me_FormClosed clears it outside its Try, so it drops back even when
            ' saving fails.
            SeqViewLoadedFlag = True
            SetPictureRout.FormSetIcon(Me, 11)
            BlueOrBlackX.BlueOrBlackInitAll(Me, 1)
            SeqViewFontName = RegistryReadString(REG_FONT_NAME, "Microsoft Sans Serif")
            SeqViewFontSize = RegistryReadSingleWithRange(REG_FONT_SIZE, 6, 48, 10)
            SeqViewFormationSize = RegistryReadInt32WithRange(REG_FORMATION_SIZE, 8, 60, 20)
            SeqRout2X.SeqViewDisplayTypeInit(SeqViewDisplay, REG_DISPLAY)
            SeqFindX.SeqFindRegistryRead(CSDS1.SeqViewFind, REG_FIND, 0)
            DateGridX.DateGridInit(GridControlDate, DateGridInfo, DateGridDataTable)
            ' The date grid's open state starts from the saved display option. The open and close
            ' buttons later change only ShowDatesFlag, never the saved option.
            ShowDatesFlag = SeqViewDisplay.ShowDates
            MusicControl1.Visible = RegistryReadBoolean(REG_SHOW_MUSIC_CONTROL, False)
            mnuHandlesToClipboard.Visible = Csds2X.PrivateMenusVisible
            ' The toolbar is built before any display update, because UpdateNavigation and
            ' UpdateFindNext enable buttons through TB().
            ToolbarInitialize()
            UpdateDisplayMenus()
            FormPropertiesNewX.FormPropertiesRestoreNew(Me, Me.Name, 0)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the sequence asked for: at the first activation, and when SeqViewX gives this open
    ''' window another one. A first sequence that can not be read closes the window.
    ''' </summary>
    Private Sub Me_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated, Me.Shown
        ' After the first time, an activation asking for the id already shown does nothing, so
        ' switching back to the window does not reload. The key is built like MeSeqIdStr
        ' ("db-index") and compared ignoring case.
        If Not ThisFormFtt AndAlso String.Compare(SeqViewDatabaseName & "-" & CStr(SeqViewSeqIndex), MeSeqIdStr, True) = 0 Then Exit Sub
        Dim FirstFlag As Boolean = ThisFormFtt
        ' Cleared before MeChangeSequence runs. This routine also handles Shown, so a second event
        ' arriving meanwhile is not treated as the first showing.
        ThisFormFtt = False
        If MeChangeSequence(SeqViewDatabaseName, SeqViewSeqIndex) Then
            PositionNowPlaying()
        ElseIf FirstFlag Then
            ' The very first sequence could not be shown, so the window has nothing valid to
            ' display.
            Me.Close()
        Else
            ' A later failed request resets the asked-for name and index to what is still on
            ' screen. The next activation then compares equal and does nothing.
            SeqViewDatabaseName = LocalSeqDatabase.DatabaseName
            SeqViewSeqIndex = ShownSeqIndex
        End If
    End Sub

    ''' <summary>
    ''' On a display with no window manager no window is activated; the first sequence is shown here
    ''' then.
    ''' </summary>
    Private Sub Me_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Me_Activated also handles Shown. Whichever of the two runs second finds ThisFormFtt
        ' False and skips, so the first sequence is loaded once.
        If ThisFormFtt Then Me_Activated(Me, EventArgs.Empty)
    End Sub

    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' The database is closed first; the display, find, last database and index settings
            ' are saved after it.
            LocalSeqDatabase.DatabaseClose()
            SeqRout2X.SeqViewDisplayTypeTerm(SeqViewDisplay, REG_DISPLAY)
            SeqFindX.SeqFindRegistryWrite(CSDS1.SeqViewFind, REG_FIND)
            ' A Nothing database name is written as an empty string.
            RegistryWriteString(REG_LAST_DB, If(SeqViewDatabaseName, ""))
            RegistryWriteInt32(REG_LAST_INDEX, SeqViewSeqIndex)
            ' The find window is tied to this view and closes with it, unless it is already gone.
            If FormDanceViewFind IsNot Nothing AndAlso Not FormDanceViewFind.IsDisposed Then FormDanceViewFind.Close()
            FormPropertiesNewX.FormPropertiesSaveNew(Me, Me.Name)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' Kept outside the Try, so the loaded flag clears even when one of the saves throws.
        SeqViewLoadedFlag = False
    End Sub

    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Marked handled so the Escape key does not reach the focused control after the form
            ' closes.
            e.Handled = True
            Me.Close()
        End If
    End Sub

    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            ' A minimised window has no usable client area, so layout is skipped until it is
            ' restored.
            If Me.WindowState = FormWindowState.Minimized Then Exit Sub
            ScaleWidth = Me.ClientRectangle.Width
            ScaleHeight = Me.ClientRectangle.Height
            CenterRout.ToolbarMove(Toolbar1, 8, MainMenu1.Top + MainMenu1.Height, -1)
            ' The text box starts 4 pixels below whichever ends lower, the attribute group or the
            ' parse label.
            Dim TheTop As Integer = Math.Max(GroupBoxSeqAttributes.Top + GroupBoxSeqAttributes.Height, lblParse.Top + lblParse.Height) + 4
            ' Right-aligned 8 pixels from the edge, but never left of lblSdFormat's end plus 8.
            ' For example, width 800, group 200 and label ending at 400 give Max(408, 592) = 592.
            GroupBoxSeqAttributes.Left = Math.Max(lblSdFormat.Left + lblSdFormat.Width + 8, ScaleWidth - GroupBoxSeqAttributes.Width - 8)
            ' Room above the status strip is kept for the music control only while it is visible.
            Dim TheBottom As Integer = StatusStrip1.Top - If(MusicControl1.Visible, MusicControl1.Height, 0) - 4
            ' Width and height are at least 50, so a very small window never gives the text box a
            ' negative size.
            RichTextBox1.SetBounds(8, TheTop, Math.Max(50, ScaleWidth - 16), Math.Max(50, TheBottom - TheTop))
            With RichTextBox1
                ' The date grid and its buttons are placed from the text box's right and bottom
                ' edges.
                DateGridX.DateGridResize(GridControlDate, cmdDateOpen, cmdDateClose, .Left + .Width, .Top + .Height)
            End With
            PositionNowPlaying()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The now-playing line sits on the status strip; the music control is centred just above it.
    ''' </summary>
    Public Sub PositionNowPlaying()
        Try
            ' ScaleHeight stays 0 until Me_Resize has run once, and positioning before then would
            ' use an empty layout.
            If ScaleHeight = 0 Then Exit Sub
            With NowPlayingControl1
                ' Only X and Y change (BoundsSpecified), so the size is kept. The control is
                ' centred vertically in the strip: a 22-high strip and a 16-high control give an
                ' offset of 3.
                .SetBounds(StatusStrip1.Left + 1, StatusStrip1.Top + (StatusStrip1.Height - .Height) \ 2, 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
                .BringToFront()
            End With
            With MusicControl1
                ' Centred across the form: width 800 and a 300-wide control give X = 250. Its
                ' bottom edge meets the top of the status strip.
                .SetBounds((ScaleWidth - .Width) \ 2, StatusStrip1.Top - .Height, 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
                .BringToFront()
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub TimerAfterLoad_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerAfterLoad.Tick
        ' Disabled on its first tick, so it positions the controls once after load.
        TimerAfterLoad.Enabled = False
        PositionNowPlaying()
    End Sub

#End Region

#Region "Showing a sequence"

    ''' <summary>
    ''' Shows sequence SeqIndex of SeqDbName (the database is opened when it changes). A database
    ''' that can not be opened leaves the current sequence shown.
    ''' </summary>
    Private Function MeChangeSequence(ByVal SeqDbName As String, ByVal SeqIndex As Integer) As Boolean
        Try
            Dim Ier As SeqIoRoutX.EnumSeqIoError
            ' A database is opened only when none is open or the name differs (ignoring case).
            ' Moving within the same database reuses the open one.
            If Not LocalSeqDatabase.IsOpen OrElse String.Compare(SeqDbName, LocalSeqDatabase.DatabaseName, True) <> 0 Then
                Dim NewDb As New clsSeqDatabase
                ' Opened as a separate object, so a failure leaves the current database open and
                ' its sequence still shown.
                NewDb.DatabaseOpen(SeqDbName, 0, Ier)
                If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                    MyMsgBox2X.MyMsgBoxExclamation(SeqIoRoutX.SeqReadErrorText(Ier, SeqDbName & "-" & CStr(SeqIndex)))
                    Return False
                End If
                ' The old database is closed only after the new one opened; from here
                ' LocalSeqDatabase owns the new object.
                LocalSeqDatabase.DatabaseClose()
                LocalSeqDatabase = NewDb
            End If
            SeqViewFirstRec = LocalSeqDatabase.FirstRecGet(0, Ier)
            SeqViewDatabaseName = LocalSeqDatabase.DatabaseName
            ' The requested index is clamped into the database's range. With 1..50, asking for 75
            ' shows 50 and asking for 0 shows 1.
            SeqViewSeqIndex = Math.Max(SeqViewFirstRec.StartSeqIndex, Math.Min(SeqIndex, SeqViewFirstRec.EndSeqIndex))
            ' Makes the date grid refill for the newly shown sequence.
            DatesUpdatedFlag = False
            UpdateDisplay()
            Return True
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Reads the current sequence again and shows its text, dates, parse state and attributes.
    ''' </summary>
    Private Sub UpdateDisplay()
        ' Re-entry guard: filling the controls below raises their change events, which could call
        ' back in here.
        If UpdateDisplayIpFlag Then Exit Sub
        UpdateDisplayIpFlag = True
        Try
            Dim Ier As SeqIoRoutX.EnumSeqIoError
            MeSeqIdStr = SeqViewDatabaseName & "-" & CStr(SeqViewSeqIndex)
            ' Kept for Me_Activated, which falls back to it after a failed change.
            ShownSeqIndex = SeqViewSeqIndex
            SeqViewSeqRec = LocalSeqDatabase.DataRecGet(SeqViewSeqIndex, Ier, 1)
            If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                ' The error text replaces the sequence in the text box, and the record is reset to
                ' an initialised empty one, so the stale record is not shown as current.
                RichTextBox1.Text = SeqIoRoutX.SeqReadErrorText(Ier, MeSeqIdStr)
                SeqViewSeqRec = New DatabaseCsdsX.SeqRecord
                SeqViewSeqRec.Initialize()
            Else
                ' Built from this form's own font settings; the SD format text uses the same size
                ' as the body.
                Dim Style As SEQLINE1X.SeqToRtfStyleRecord = Nothing
                With Style
                    .FontName = SeqViewFontName
                    .FontSize = SeqViewFontSize
                    .BlankLinePercent = 100
                    .InsertFormationSize = SeqViewFormationSize
                    .SdFormatFontSize = SeqViewFontSize
                    .SelHangingIndent = 33
                End With
                SeqRout2X.RtfPopulateWithSequence(RichTextBox1, SeqViewDatabaseName, SeqViewSeqIndex, SeqViewSeqRec, Style, SeqRout2X.SeqDisplayToSeqToRtfOptionMask(SeqViewDisplay))
            End If
            SeqViewX.SeqUpdateFieldsOnForm(Me, lblDateStr, lblParse, lblSdFormat, chkPrintList, SeqViewSeqRec, SeqViewDatabaseName, SeqViewSeqIndex, _
                                           ShowDatesFlag, DatesUpdatedFlag, DateGridDataTable)
            UpdateDateVisibility()
            ' The line count is the array length minus one, floored at 0. For example, an array of
            ' 13 strings shows "12 lines".
            lblNumLines.Text = PluralX.Plural(Math.Max(0, SeqRecordRoutX.SeqTextArrayFromSeqRec(SeqViewSeqRec, 0).Length - 1), "line", 0)
            UpdateAttributesIpFlag = True
            CheckBoxSetValue(chkStar, (SeqViewSeqRec.FlagMask And SEQ_STAR_BIT) <> 0)
            SeqRout2X.SeqFillComboDifficulty(comboDifficulty, SeqViewSeqRec.Difficulty)
            SeqRout2X.SeqFillComboRating(comboRating, SeqViewSeqRec.Rating)
            UpdateAttributesIpFlag = False
            Dim Caption As String = MeSeqIdStr
            ' The description is added in parentheses only when it is not blank, giving captions
            ' like "db-12  (text)".
            If If(SeqViewFirstRec.Description, "").Trim.Length > 0 Then Caption = Caption & "  (" & SeqViewFirstRec.Description.Trim & ")"
            Me.Text = Caption & " -- View Sequence"
            ' The navigation and find-next buttons depend on the new index, so they are updated
            ' last.
            UpdateNavigation()
            UpdateFindNext()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' Both flags are cleared after the Try as well, so an exception cannot leave display
        ' updates or attribute writes blocked.
        UpdateAttributesIpFlag = False
        UpdateDisplayIpFlag = False
    End Sub

    Private Sub UpdateNavigation()
        ' First and Previous are enabled above the start index, Next and Last below the end index.
        ' A database holding one sequence disables all four.
        Dim PrevFlag As Boolean = SeqViewSeqIndex > SeqViewFirstRec.StartSeqIndex
        Dim NextFlag As Boolean = SeqViewSeqIndex < SeqViewFirstRec.EndSeqIndex
        mnuFirstSeq.Enabled = PrevFlag
        mnuPrevSeq.Enabled = PrevFlag
        mnuNextSeq.Enabled = NextFlag
        mnuLastSeq.Enabled = NextFlag
        ToolbarRoutX.TbButtonEnable(Toolbar1, TB(TB_FIRST), PrevFlag)
        ToolbarRoutX.TbButtonEnable(Toolbar1, TB(TB_PREVIOUS), PrevFlag)
        ToolbarRoutX.TbButtonEnable(Toolbar1, TB(TB_NEXT), NextFlag)
        ToolbarRoutX.TbButtonEnable(Toolbar1, TB(TB_LAST), NextFlag)
    End Sub

    Private Sub UpdateDateVisibility()
        ' The grid and its close button show together; the open button shows only while the grid
        ' is hidden.
        GridControlDate.Visible = ShowDatesFlag
        cmdDateClose.Visible = ShowDatesFlag
        cmdDateOpen.Visible = Not ShowDatesFlag
    End Sub

    Private Sub MeNavigate(ByVal NewIndex As Integer)
        ' Targets out of range, or equal to the current index, are ignored. Previous at the first
        ' sequence therefore does nothing.
        If NewIndex < SeqViewFirstRec.StartSeqIndex OrElse NewIndex > SeqViewFirstRec.EndSeqIndex OrElse NewIndex = SeqViewSeqIndex Then Exit Sub
        SeqViewSeqIndex = NewIndex
        DatesUpdatedFlag = False
        UpdateDisplay()
    End Sub

    ''' <summary>
    ''' Writes star, difficulty and rating to the stored sequence when the user changes them.
    ''' </summary>
    Private Sub MeAttributesChanged()
        Try
            ' Skipped while UpdateDisplay fills the controls, with no database open, or when the
            ' shown sequence has no text.
            If UpdateAttributesIpFlag OrElse Not LocalSeqDatabase.IsOpen OrElse SeqViewSeqRec.LenText <= 0 Then Exit Sub
            Dim Ier As SeqIoRoutX.EnumSeqIoError
            ' The record is read fresh rather than taken from SeqViewSeqRec, so only these three
            ' fields change and the rest comes from the stored copy.
            Dim R As SeqRecord = LocalSeqDatabase.DataRecGet(SeqViewSeqIndex, Ier, 1)
            If Ier <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub
            ' Only the star bit is set or cleared; the other bits of FlagMask keep their stored
            ' values.
            Dim FlagMask As Short = If(CheckBoxIsChecked(chkStar), R.FlagMask Or SEQ_STAR_BIT, R.FlagMask And Not SEQ_STAR_BIT)
            ' No selection returns a negative id, which is stored as 0; the same holds for rating.
            Dim Difficulty As Integer = Math.Max(0, ComboBoxRoutX.ComboBoxGetSelectedItemId(comboDifficulty))
            Dim Rating As Integer = Math.Max(0, ComboBoxRoutX.ComboBoxGetSelectedItemId(comboRating))
            ' Nothing is written when all three values already match the stored record.
            If FlagMask = R.FlagMask AndAlso Difficulty = R.Difficulty AndAlso Rating = R.Rating Then Exit Sub
            R.FlagMask = FlagMask
            R.Difficulty = CByte(Difficulty)
            R.Rating = CShort(Rating)
            LocalSeqDatabase.DataRecPut(R, SeqViewSeqIndex, Ier)
            ' The shown record takes the new values, so the next comparison starts from what was
            ' written.
            SeqViewSeqRec = R
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub chkStar_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkStar.CheckStateChanged
        MeAttributesChanged()
    End Sub

    Private Sub comboDifficulty_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comboDifficulty.SelectedIndexChanged
        MeAttributesChanged()
    End Sub

    Private Sub comboRating_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comboRating.SelectedIndexChanged
        MeAttributesChanged()
    End Sub

    Private Sub chkPrintList_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrintList.CheckStateChanged
        ' While UpdateDisplay sets this box from the record, the change is not the user's and is
        ' not written to the print list.
        If UpdateDisplayIpFlag Then Exit Sub
        SeqRout2X.SeqsInPrintListUpdate(SeqViewDatabaseName, SeqViewSeqIndex, CheckBoxIsChecked(chkPrintList))
    End Sub

#End Region

#Region "Toolbar and menus"

    Private Sub ToolbarInitialize()
        Try
            ' The order of the calls below is the order of the buttons, with separators splitting
            ' the groups.
            ToolbarRoutX.TbInit(Toolbar1, MainX.MasterImageList, TB)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_CHANGE_DB), 2, "Change database and/or index  (F8)", mnuChangeDatabase)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_FIRST), 25, "First sequence in database  (Ctrl+F11)", mnuFirstSeq)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_PREVIOUS), 26, "Previous sequence  (F11)", mnuPrevSeq)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_NEXT), 27, "Next sequence  (F12)", mnuNextSeq)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_LAST), 28, "Last sequence in database  (Ctrl+F12)", mnuLastSeq)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_EDIT_GRAPHICS), 10, "Edit sequence [Graphics]  (Ctrl+G)", mnuEditGraphics)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_EDIT_TEXT), 9, "Edit sequence [Text]  (Ctrl+E)", mnuEditText)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_PRINT), 20, "Print...", mnuPrint)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_PROGRESSION), 205, "Show progression", mnuShowProgression)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_PROBLEMS), 125, "Problems  (Ctrl+P)", mnuProblemSeq)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_PROPERTIES), 46, "Sequence properties", mnuProperties)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_FIND), 6, "Find text string...  (Ctrl+F)", mnuFindText)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_FIND_NEXT), 8, "Find next  (Ctrl+N)", mnuFindNext)
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_FONT), 33, "Font...", mnuChangeFont)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_COLORS), 61, "Colors and relative sizes...", mnuDisplayColorsAndFonts)
            ToolbarRoutX.TbAddWithMenu(Toolbar1, TB(TB_DEFINITIONS), 181, "Definitions", mnuViewDef)
            ToolbarRoutX.TbMinimizeWidth(Toolbar1, False)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Toolbar1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        ' Static, so it lasts across calls. A click that arrives while an earlier click is still
        ' being handled, for example during a dialog it opened, is ignored.
        Static Busy As Boolean = False
        If Busy Then Exit Sub
        Busy = True
        ' The clicked item's Tag holds its button value; Val turns it into a number to match the
        ' TB() slots.
        Select Case Val(e.ClickedItem.Tag)
            Case TB(TB_CHANGE_DB) : MeChangeDatabase()
            Case TB(TB_FIRST) : MeNavigate(SeqViewFirstRec.StartSeqIndex)
            Case TB(TB_PREVIOUS) : MeNavigate(SeqViewSeqIndex - 1)
            Case TB(TB_NEXT) : MeNavigate(SeqViewSeqIndex + 1)
            Case TB(TB_LAST) : MeNavigate(SeqViewFirstRec.EndSeqIndex)
            Case TB(TB_EDIT_GRAPHICS) : MeEdit(98)
            Case TB(TB_EDIT_TEXT) : MeEdit(96)
            Case TB(TB_PRINT) : SeqRout2X.SeqPrintAnySequence(SeqViewDatabaseName, SeqViewSeqIndex)
            Case TB(TB_PROGRESSION) : ShowProgressionX.SeqShowProgression(Me, SeqViewDatabaseName, SeqViewSeqIndex, 0)
            Case TB(TB_PROBLEMS) : MeProblem()
            Case TB(TB_PROPERTIES) : MeProperties()
            Case TB(TB_FIND) : MeFindText()
            Case TB(TB_FIND_NEXT) : FindText(1, 1, False)
            Case TB(TB_FONT) : MeChangeFont()
            ' Redrawn afterwards so any changed colours or sizes show at once.
            Case TB(TB_COLORS) : SeqRout2X.SeqColorsAndFonts() : UpdateDisplay()
            Case TB(TB_DEFINITIONS) : DefListBySeq(SeqViewDatabaseName, SeqViewSeqIndex)
        End Select
        Busy = False
    End Sub

    Private Sub UpdateDisplayMenus()
        ' The menu check marks mirror the display options the sequence is drawn with.
        With SeqViewDisplay
            mnuDisplayDates.Checked = .ShowDates
            mnuDisplayDifficulty.Checked = .ShowDifficulty
            mnuDisplayNotProofread.Checked = .ShowNotProofread
            mnuDisplayOutOfRange.Checked = .ShowOutOfRange
            mnuDisplayProblems.Checked = .ShowProblems
            mnuDisplayBlankline3.Checked = .ShowBlankline3
            mnuDisplayAsymmetric.Checked = .ShowAsymmetric
            mnuDisplayAtLevel.Checked = .ShowAtLevel
            mnuDisplaySeqIdStr.Checked = .ShowSeqIdStr
        End With
        mnuDisplayMusicControl.Checked = MusicControl1.Visible
    End Sub

    ''' <summary>
    ''' Each Display menu item turns its part of the shown sequence on or off.
    ''' </summary>
    Private Sub mnuDisplayItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDisplayDates.Click, mnuDisplayDifficulty.Click, _
            mnuDisplayNotProofread.Click, mnuDisplayOutOfRange.Click, mnuDisplayProblems.Click, mnuDisplayBlankline3.Click, _
            mnuDisplayAsymmetric.Click, mnuDisplayAtLevel.Click, mnuDisplaySeqIdStr.Click
        With SeqViewDisplay
            ' Each line tests its own sender, so only the item clicked is toggled.
            If sender Is mnuDisplayDates Then .ShowDates = Not .ShowDates
            If sender Is mnuDisplayDifficulty Then .ShowDifficulty = Not .ShowDifficulty
            If sender Is mnuDisplayNotProofread Then .ShowNotProofread = Not .ShowNotProofread
            If sender Is mnuDisplayOutOfRange Then .ShowOutOfRange = Not .ShowOutOfRange
            If sender Is mnuDisplayProblems Then .ShowProblems = Not .ShowProblems
            If sender Is mnuDisplayBlankline3 Then .ShowBlankline3 = Not .ShowBlankline3
            If sender Is mnuDisplayAsymmetric Then .ShowAsymmetric = Not .ShowAsymmetric
            If sender Is mnuDisplayAtLevel Then .ShowAtLevel = Not .ShowAtLevel
            If sender Is mnuDisplaySeqIdStr Then .ShowSeqIdStr = Not .ShowSeqIdStr
        End With
        UpdateDisplayMenus()
        ' Check marks are refreshed first, then the sequence is redrawn with the new options.
        UpdateDisplay()
    End Sub

    Private Sub mnuDisplayMusicControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDisplayMusicControl.Click
        MusicControl1.Visible = Not MusicControl1.Visible
        ' Saved at once; the resize call then lays out the text box bottom again, since the
        ' control takes space above the status strip.
        RegistryWriteBoolean(REG_SHOW_MUSIC_CONTROL, MusicControl1.Visible)
        UpdateDisplayMenus()
        Me_Resize(Me, EventArgs.Empty)
    End Sub

    Private Sub MeChangeFont()
        Dim ModifiedFlag As Boolean
        ' The dialog updates name and size by reference and reports ModifiedFlag; a cancelled
        ' dialog saves nothing and keeps the display.
        FontDialogBasic(SeqViewFontName, SeqViewFontSize, ModifiedFlag, 0)
        If Not ModifiedFlag Then Exit Sub
        RegistryWriteString(REG_FONT_NAME, SeqViewFontName)
        RegistryWriteSingle(REG_FONT_SIZE, SeqViewFontSize)
        UpdateDisplay()
    End Sub

    Private Sub mnuChangeFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChangeFont.Click
        MeChangeFont()
    End Sub

    Private Sub mnuChangeFormationSize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChangeFormationSize.Click
        Dim S As String = InputBox("Size of inserted formation pictures (8 to 60):", "Inserted Formation Size", CStr(SeqViewFormationSize))
        ' An empty answer (Cancel) or non-numeric text is ignored. A number is clamped: 100
        ' becomes 60 and 3 becomes 8.
        If S.Length = 0 OrElse Not IsNumeric(S) Then Exit Sub
        SeqViewFormationSize = Math.Max(8, Math.Min(60, CInt(Val(S))))
        RegistryWriteInt32(REG_FORMATION_SIZE, SeqViewFormationSize)
        UpdateDisplay()
    End Sub

    Private Sub mnuDisplayColorsAndFonts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDisplayColorsAndFonts.Click
        SeqRout2X.SeqColorsAndFonts()
        UpdateDisplay()
    End Sub

#End Region

#Region "Navigation"

    Private Sub MeChangeDatabase()
        Dim DbName As String = SeqViewDatabaseName
        Dim Index As Integer = SeqViewSeqIndex
        Dim OkFlag As Boolean
        ' Starts the prompt on the current database and index; both come back updated by
        ' reference.
        SeqIoRoutX.SeqPromptForDbNameAndIndex("View", DbName, Index, OkFlag)
        If OkFlag Then MeChangeSequence(DbName, Index)
    End Sub

    Private Sub mnuChangeDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChangeDatabase.Click
        MeChangeDatabase()
    End Sub

    Private Sub mnuFirstSeq_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFirstSeq.Click
        MeNavigate(SeqViewFirstRec.StartSeqIndex)
    End Sub

    Private Sub mnuPrevSeq_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPrevSeq.Click
        MeNavigate(SeqViewSeqIndex - 1)
    End Sub

    Private Sub mnuNextSeq_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNextSeq.Click
        MeNavigate(SeqViewSeqIndex + 1)
    End Sub

    Private Sub mnuLastSeq_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLastSeq.Click
        MeNavigate(SeqViewFirstRec.EndSeqIndex)
    End Sub

    Private Sub mnuSpecifiedSeq_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSpecifiedSeq.Click
        ' Shows the valid range in the prompt. MeNavigate ignores a number outside it, such as 99
        ' when the range is 1..50.
        Dim S As String = InputBox("Sequence index (" & CStr(SeqViewFirstRec.StartSeqIndex) & " to " & CStr(SeqViewFirstRec.EndSeqIndex) & "):", _
                                   "Specified Sequence", CStr(SeqViewSeqIndex))
        If S.Length > 0 AndAlso IsNumeric(S) Then MeNavigate(CInt(Val(S)))
    End Sub

    Private Sub mnuRecentSequence_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRecentSequence.Click
        Dim HistoryIndex As Integer
        SeqRout2X.SeqHistorySelectItem(HistoryIndex, 1)
        ' A value of 0 or less means no history item was chosen.
        If HistoryIndex <= 0 Then Exit Sub
        Dim DbName As String = String.Empty
        Dim Index As Integer
        SeqRout2X.SeqHistoryGetItemByIndex(HistoryIndex, DbName, Index)
        MeChangeSequence(DbName, Index)
    End Sub

    Private Sub mnuFindBySeqId_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFindBySeqId.Click
        ' Using disposes the dialog after its chosen name and index have been read.
        Using Dlg As New frmSeqFindById
        With Dlg
            .SeqDbName = SeqViewDatabaseName
            .SeqIndex = SeqViewSeqIndex
            .ShowDialog()
            If .ReturnValue = MsgBoxResult.Ok Then MeChangeSequence(.SeqDbName, .SeqIndex)
        End With
        End Using
    End Sub

#End Region

#Region "Find"

    Private Sub MeFindText()
        ' One find window is reused while it exists; a disposed one is replaced with a new window.
        If FormDanceViewFind Is Nothing OrElse FormDanceViewFind.IsDisposed Then FormDanceViewFind = New frmDanceViewFind
        With FormDanceViewFind
            .CalledFromInd = DatabaseCsdsX.EnumDvfCalledFrom.SeqView
            .FindAllFlag = False
            .Show()
            ' Show is modeless, so an already open find window is brought to the front instead.
            WindowRoutX.WindowBringToForeground(.Handle)
        End With
    End Sub

    Private Sub mnuFindText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFindText.Click
        MeFindText()
    End Sub

    Private Sub mnuFindNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFindNext.Click
        FindText(1, 1, False)
    End Sub

    ''' <summary>
    ''' Find next can run once a search is specified (frmDanceViewFind sets CSDS1.SeqViewFind).
    ''' </summary>
    Public Sub UpdateFindNext()
        Dim FlagX As Boolean = SeqFindX.SeqFindSearchSpecified(CSDS1.SeqViewFind)
        ' The menu item and toolbar button are enabled together from the same test.
        mnuFindNext.Enabled = FlagX
        ToolbarRoutX.TbButtonEnable(Toolbar1, TB(TB_FIND_NEXT), FlagX)
    End Sub

    ''' <summary>
    ''' True when the sequence meets every criterion of CSDS1.SeqViewFind (as in the dance view):
    ''' text, call, problem, above the database level, not proofread, star, ends at home,
    ''' difficulty and rating.
    ''' </summary>
    Private Function MeFindMatch(ByRef R As SeqRecord, ByVal MaxLevelIndex As Integer) As Boolean
        With CSDS1.SeqViewFind
            ' Each test returns False at the first criterion not met, and criteria whose flag is
            ' off are skipped. The text test is a case-insensitive substring search, so "thru"
            ' matches "Square Thru".
            If If(.Text, "").Length > 0 AndAlso InStr(If(R.Text, ""), .Text, CompareMethod.Text) <= 0 Then Return False
            ' Looks for the handle in Handl from slot 1 on, limited by NHandl; a record with no
            ' handles fails this test.
            If .HandleToLimit > 0 AndAlso Array.IndexOf(R.Handl, .HandleToLimit, 1, Math.Max(0, Math.Min(R.NHandl, UBound(R.Handl)))) < 0 Then Return False
            If .ProblemFlag AndAlso R.ProblemTypeMask = 0 Then Return False
            ' With the warning flag set, only sequences whose level index is above the database's
            ' maximum level index pass.
            If .WarningFlag AndAlso SeqRecordRoutX.SeqRecordToLevelIndex(R) <= MaxLevelIndex Then Return False
            If .NotProofFlag AndAlso (R.FlagMask And SEQ_PROOFREAD_BIT) <> 0 Then Return False
            If .StarFlag AndAlso (R.FlagMask And SEQ_STAR_BIT) = 0 Then Return False
            ' Needs at least one handle, and the last one, at Handl(NHandl), must equal 1508.
            If .EndsAtHomeFlag AndAlso (R.NHandl <= 0 OrElse R.Handl(R.NHandl) <> 1508) Then Return False
            If .DifficultyFlag AndAlso R.Difficulty <> .DifficultyValue Then Return False
            If .RatingFlag AndAlso R.Rating <> .RatingValue Then Return False
        End With
        ' Even when every criterion passes, a sequence without text never counts as a match.
        Return R.LenText > 0
    End Function

    ''' <summary>
    ''' Looks through this database from the sequence after (SearchDirection 1) or before (-1) the
    ''' one shown for the next sequence that matches, and shows it; FindAllFlag lists every match.
    ''' FromWhere: 0 the find window, 1 find next.
    ''' </summary>
    Public Sub FindText(ByVal FromWhere As Integer, ByVal SearchDirection As Integer, ByVal FindAllFlag As Boolean)
        ' Guards against re-entry and against searching with no database open.
        If FindTextIpFlag OrElse Not LocalSeqDatabase.IsOpen Then Exit Sub
        If Not SeqFindX.SeqFindSearchSpecified(CSDS1.SeqViewFind) Then Exit Sub
        FindTextIpFlag = True
        MousePush(Me, True)
        Try
            Dim Ier As SeqIoRoutX.EnumSeqIoError
            Dim MaxLevelStr As String = String.Empty
            Dim MaxLevelIndex As Integer
            ' The database's maximum level index, used by the warning test in MeFindMatch.
            SeqIoRoutX.SeqDbMaxLevelGet(SeqViewDatabaseName, MaxLevelStr, MaxLevelIndex, 0)
            ' Any negative direction searches backwards; zero or a positive value searches
            ' forwards.
            Dim StepNo As Integer = If(SearchDirection < 0, -1, 1)
            Dim Found As New System.Text.StringBuilder
            Dim NFound As Integer = 0
            ' Find all scans the whole database from its first index. Otherwise the scan starts
            ' one step from the shown sequence so it cannot match itself: showing 10 and searching
            ' forwards starts at 11.
            Dim I As Integer = If(FindAllFlag, SeqViewFirstRec.StartSeqIndex, SeqViewSeqIndex + StepNo)
            Do While I >= SeqViewFirstRec.StartSeqIndex AndAlso I <= SeqViewFirstRec.EndSeqIndex
                Dim R As SeqRecord = LocalSeqDatabase.DataRecGet(I, Ier, 1)
                ' Records that fail to read are skipped without a message.
                If Ier = SeqIoRoutX.EnumSeqIoError.SUCCESS AndAlso MeFindMatch(R, MaxLevelIndex) Then
                    If Not FindAllFlag Then
                        ' The first match is shown and the search ends. Exit Try still runs the
                        ' Finally block, so the cursor and the flag are restored.
                        MeNavigate(I)
                        Exit Try
                    End If
                    NFound += 1
                    Found.AppendLine(SeqViewDatabaseName & "-" & CStr(I))
                End If
                ' Find all always steps forward, whatever SearchDirection says.
                I += If(FindAllFlag, 1, StepNo)
            Loop
            If FindAllFlag AndAlso NFound > 0 Then
                MYMSGBOXX.MyTextViewerOwner(Me, -1, -1, MyMsgBox2X.MMB2.FIND, "Find All", PluralX.Plural(NFound, "sequence", 0) & " found in " & SeqViewDatabaseName, Found.ToString, "", 0, 0, 0)
            Else
                ' The message follows the direction. For example, a backward search with no match
                ' reports "No earlier sequences found in …".
                MyMsgBox2X.MyMsgBoxOk("No " & If(FindAllFlag, "", If(StepNo > 0, "more ", "earlier ")) & "sequences found in " & SeqViewDatabaseName & ".")
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        Finally
            ' Runs after a match, after a full scan and after an exception, so the wait cursor and
            ' the guard are always restored.
            MousePop(Me)
            FindTextIpFlag = False
        End Try
    End Sub

#End Region

#Region "Jobs on the sequence"

    ''' <summary>
    ''' Edits the sequence shown (OptionMask 96 text, 98 graphics, as SeqEditOldOrNew takes them)
    ''' and shows it again afterwards.
    ''' </summary>
    Private Sub MeEdit(ByVal OptionMask As Short)
        ' The view's database is closed while the editor runs, and MeReopen then opens it again
        ' and shows the saved result.
        LocalSeqDatabase.DatabaseClose()
        SEQEDITX.SeqEditOldOrNew(SeqViewDatabaseName, SeqViewSeqIndex, OptionMask)
        MeReopen()
    End Sub

    ''' <summary>
    ''' Opens the database again after another window changed it, and shows the current sequence.
    ''' </summary>
    Private Sub MeReopen()
        ' With the database closed, MeChangeSequence finds none open and opens it afresh, so
        ' changes written by another window are read.
        LocalSeqDatabase.DatabaseClose()
        MeChangeSequence(SeqViewDatabaseName, SeqViewSeqIndex)
    End Sub

    Private Sub MeProblem()
        Dim ChangedFlag As Boolean
        SeqRout2X.SeqProblemsEditSingleItem(SeqViewDatabaseName, SeqViewSeqIndex, ChangedFlag)
        ' The database is reopened only when the problems dialog reports a change.
        If ChangedFlag Then MeReopen()
    End Sub

    Private Sub MeProperties()
        Dim EditedFlag As Boolean
        SeqRout2X.SeqPropertiesEdit(Me, SeqViewDatabaseName, SeqViewSeqIndex, EditedFlag)
        If EditedFlag Then MeReopen()
    End Sub

    Private Sub MeClear()
        Dim Msg As String = "Clear the contents of sequence " & MeSeqIdStr & "?"
        ' DefaultButton2 makes No the default, and any answer but Yes leaves the sequence
        ' untouched.
        If MyMsgBox2X.MyMsgBox2(Msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Clear Sequence", MyMsgBox2X.MMB2.DELETE_ROW, 0, 0, 0, "", "", "") <> MsgBoxResult.Yes Then Exit Sub
        LocalSeqDatabase.DatabaseClose()
        SeqIoRoutX.SeqTextClear(SeqViewDatabaseName, SeqViewSeqIndex)
        MeReopen()
    End Sub

    Private Sub MeProofread()
        Dim ErrorStr As String = String.Empty
        Dim GratuitousStr As String = String.Empty
        Dim Flags As ProofSequencesX.StructProofFlags
        Flags.Initialize()
        LocalSeqDatabase.DatabaseClose()
        ProofSequencesX.ProofreadSingleSequence(SeqViewDatabaseName, SeqViewSeqIndex, Flags, ErrorStr, GratuitousStr)
        MeReopen()
        ' The results are shown after the reopen, so the view already shows the proofread sequence
        ' behind them.
        PRFGOX.ProofreadResults(Me, ErrorStr, SeqViewDatabaseName, SeqViewSeqIndex)
    End Sub

    Private Sub MeParse()
        LocalSeqDatabase.DatabaseClose()
        PARSESINX.ParseSingleSequence(SeqViewDatabaseName, SeqViewSeqIndex, 1)
        MeReopen()
    End Sub

    Private Sub MeSwapHeadsSides()
        ' Checked before the database is closed, so a refusal leaves it open and nothing to
        ' reopen.
        If Not SeqSwapHeadsSidesX.OkayToSwapHeadsSidesViaSeqId(SeqViewDatabaseName, SeqViewSeqIndex) Then Exit Sub
        LocalSeqDatabase.DatabaseClose()
        SeqRout2X.SeqSwapHeadsSides(SeqViewDatabaseName, SeqViewSeqIndex)
        MeReopen()
    End Sub

    Private Sub MeDateEdit()
        Dim UpdateReturn As Boolean
        SeqIoRoutX.SeqDateEdit(SeqViewDatabaseName, SeqViewSeqIndex, UpdateReturn)
        If UpdateReturn Then MeReopen()
    End Sub

    Private Sub MeDatesForThisSequence()
        Dim UpdateReturn As Boolean
        Csds2X.DatesDatabase.EditBySeq(SeqViewDatabaseName, SeqViewSeqIndex, UpdateReturn)
        ' Only the dates changed, so the grid is refilled without reopening the database.
        If UpdateReturn Then DatesUpdatedFlag = False : UpdateDisplay()
    End Sub

    Private Sub MeMoveToAnotherDatabase()
        Dim NewDb As String = String.Empty
        Dim NewIndex As Integer
        LocalSeqDatabase.DatabaseClose()
        ' The dialog has no variable of its own and is disposed inside the With, after its values
        ' are read.
        With New frmSeqMoveBetween
            .OldSeqDb = SeqViewDatabaseName
            .OldSeqIndex = SeqViewSeqIndex
            .ShowDialog()
            NewDb = .NewSeqDb
            NewIndex = .NewSeqIndex
            .Dispose()
        End With
        ' An empty new name means the sequence was not moved, so the old place is reopened;
        ' otherwise the view follows the sequence to its new database and index.
        If String.IsNullOrEmpty(NewDb) Then MeReopen() Else MeChangeSequence(NewDb, NewIndex)
    End Sub

    Private Sub MeMoveWithin()
        LocalSeqDatabase.DatabaseClose()
        With New frmSeqMoveWithin
            .PassedSeqDb = SeqViewDatabaseName
            .SeqIndexToMove = SeqViewSeqIndex
            .ShowDialog()
            .Dispose()
        End With
        ' Reopened at the same database and index whether or not anything moved.
        MeReopen()
    End Sub

    Private Sub MeUpload()
        Dim SuccessFlag As Boolean
        WebChoreoDatabaseRout.SeqUpload(SeqViewDatabaseName, SeqViewSeqIndex, SuccessFlag, 0)
    End Sub

    ''' <summary>
    ''' The visible menu item and its hidden twin run the same handler; the other job handlers below
    ''' follow the same pattern.
    ''' </summary>
    Private Sub mnuEditGraphics_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditGraphics.Click, mnuHiddenEditGraphics.Click
        MeEdit(98)
    End Sub

    Private Sub mnuEditText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditText.Click, mnuHiddenEditText.Click
        MeEdit(96)
    End Sub

    Private Sub mnuPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPrint.Click, mnuHiddenPrint.Click
        SeqRout2X.SeqPrintAnySequence(SeqViewDatabaseName, SeqViewSeqIndex)
    End Sub

    Private Sub mnuAddToDance_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAddToDance.Click, mnuHiddenAddToDance.Click
        SeqRout2X.SeqAddToDance(SeqViewDatabaseName, SeqViewSeqIndex)
    End Sub

    Private Sub mnuMoveToAnotherDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMoveToAnotherDatabase.Click, mnuHiddenMoveToAnotherDatabase.Click
        MeMoveToAnotherDatabase()
    End Sub

    Private Sub mnuMoveWithinThisDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMoveWithinThisDatabase.Click, mnuHiddenMoveToWithin.Click
        MeMoveWithin()
    End Sub

    Private Sub mnuUpload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUpload.Click, mnuHiddenUpload.Click
        MeUpload()
    End Sub

    Private Sub mnuProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProperties.Click, mnuProperties2.Click
        MeProperties()
    End Sub

    Private Sub mnuProblemSeq_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProblemSeq.Click, mnuProblems2.Click
        MeProblem()
    End Sub

    Private Sub mnuShowProgression_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuShowProgression.Click, mnuShowProgression2.Click
        ShowProgressionX.SeqShowProgression(Me, SeqViewDatabaseName, SeqViewSeqIndex, 0)
    End Sub

    Private Sub mnuClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClear.Click, mnuClear2.Click
        MeClear()
    End Sub

    Private Sub mnuDateEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDateEdit.Click, mnuHiddenDateEdit.Click
        MeDateEdit()
    End Sub

    Private Sub mnuDatesForThisSequence_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDatesForThisSequence.Click, mnuDatesForThisSequence2.Click, mnuHiddenDateEditAllDatesForSeq.Click
        MeDatesForThisSequence()
    End Sub

    Private Sub mnuHiddenDateEditSingle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHiddenDateEditSingle.Click
        Dim DateId As Integer = XtraGridGetUniqueIdOfFocusedRow(GridControlDate)
        ' With no focused date row (id 0 or less), there is nothing to edit.
        If DateId <= 0 Then Exit Sub
        Dim UpdateReturn As Boolean
        Csds2X.DatesDatabase.EditByDateId(DateId, UpdateReturn)
        If UpdateReturn Then DatesUpdatedFlag = False : UpdateDisplay()
    End Sub

    Private Sub mnuHiddenDateSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHiddenDateSettings.Click
        ShowPreferences(PrefDates)
        UpdateDisplay()
    End Sub

    Private Sub ContextMenuDate_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuDate.Opening
        ' Single-date editing is offered only while the grid has a focused row.
        mnuHiddenDateEditSingle.Enabled = XtraGridGetUniqueIdOfFocusedRow(GridControlDate) > 0
    End Sub

    Private Sub cmdDateOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDateOpen.Click
        ' Opening refills the grid for the current sequence; closing (below) only hides it.
        ShowDatesFlag = True
        DatesUpdatedFlag = False
        UpdateDisplay()
    End Sub

    Private Sub cmdDateClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDateClose.Click
        ShowDatesFlag = False
        UpdateDateVisibility()
    End Sub

    Private Sub mnuParse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuParse.Click, mnuParse2.Click
        MeParse()
    End Sub

    Private Sub mnuProofread_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProofread.Click, mnuProofread2.Click
        MeProofread()
    End Sub

    Private Sub mnuSwapHeadsSides_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSwapHeadsSides.Click
        MeSwapHeadsSides()
    End Sub

    Private Sub mnuViewDef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewDef.Click, mnuHiddenShowDefinitions.Click
        DefListBySeq(SeqViewDatabaseName, SeqViewSeqIndex)
    End Sub

    Private Sub mnuHiddenShowPosition_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHiddenShowPosition.Click
        ' A left click is sent at the spot saved on the right-button press, so the caret moves
        ' there before the position is shown.
        MouseSendClickByPixels(RichTextBox1.Handle, CInt(MouseDownX), CInt(MouseDownY), Windows.Forms.MouseButtons.Left)
        SeqRout2X.SeqShowPositionAtCursor(RichTextBox1, SeqViewDatabaseName, SeqViewSeqIndex, False)
    End Sub

    Private Sub RichTextBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextBox1.DoubleClick
        SeqRout2X.SeqShowPositionAtCursor(RichTextBox1, SeqViewDatabaseName, SeqViewSeqIndex, False)
    End Sub

    Private Sub RichTextBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RichTextBox1.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Only a right-button press saves the point; the context menu's show-position item
            ' uses it.
            MouseDownX = e.X
            MouseDownY = e.Y
        End If
    End Sub

    ''' <summary>
    ''' The text is read only; Page Up and Page Down (with Ctrl) move to the previous and next
    ''' sequence.
    ''' </summary>
    Private Sub RichTextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RichTextBox1.KeyDown
        ' Only with Ctrl held; plain Page Up and Page Down still scroll the text.
        If e.Control AndAlso e.KeyCode = Keys.PageUp Then e.Handled = True : MeNavigate(SeqViewSeqIndex - 1)
        If e.Control AndAlso e.KeyCode = Keys.PageDown Then e.Handled = True : MeNavigate(SeqViewSeqIndex + 1)
    End Sub

    Private Sub RichTextBox1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RichTextBox1.KeyUp
        ' Enter shows the position at the caret, the same as a double click.
        If e.KeyCode = Keys.Enter Then SeqRout2X.SeqShowPositionAtCursor(RichTextBox1, SeqViewDatabaseName, SeqViewSeqIndex, False)
    End Sub

    Private Sub mnuTextToClipboard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTextToClipboard.Click
        SeqRout2X.SeqCopyTextToClipboard(SeqRecordRoutX.SeqTextArrayFromSeqRec(SeqViewSeqRec, 0), 0, "")
    End Sub

    Private Sub mnuHandlesToClipboard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHandlesToClipboard.Click
        Dim TextArray() As String = SeqRecordRoutX.SeqTextArrayFromSeqRec(SeqViewSeqRec, 0)
        SeqRout2X.SeqCopyHandleListToClipboard(TextArray, UBound(TextArray))
    End Sub

    ''' <summary>
    ''' Opening Edit: the commands (without shortcut keys) that work on the text of the sequence
    ''' are enabled only when it has text.
    ''' </summary>
    Private Sub mnuEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        ' Read from the record now shown; a failed read leaves an initialised record, so these
        ' stay disabled unless it has text.
        Dim TextFlag As Boolean = SeqViewSeqRec.LenText > 0
        mnuShowProgression.Enabled = TextFlag
        mnuSwapHeadsSides.Enabled = TextFlag
        mnuParse.Enabled = TextFlag
        mnuProofread.Enabled = TextFlag
    End Sub

    ''' <summary>
    ''' Opening View: cue sheet and lyrics are those of the music loaded in the player; the item on
    ''' the web needs the web record id of the sequence (ChoreoDbRecId).
    ''' </summary>
    Private Sub mnuView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuView.Click
        ' Enabled only when the player holds a path for the cue sheet or lyrics.
        mnuViewCueSheet.Enabled = If(MusicX.MpSound.CueSheetPathname, "").Length > 0
        mnuViewLyrics.Enabled = If(MusicX.MpSound.LyricsPathname, "").Length > 0
        ' An id of 0 or less means the sequence has no web record, so the web item is disabled.
        mnuViewItemOnWeb.Enabled = ChoreoDbRecId > 0
    End Sub

    Private Sub mnuViewItemOnWeb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewItemOnWeb.Click, mnuViewItemOnWeb2.Click
        CsdsMisc2X.ViewWebChoreoId(ChoreoDbRecId)
    End Sub

    Private Sub mnuClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClose.Click
        Me.Close()
    End Sub

    Private Sub mnuPreferences_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPreferences.Click
        ShowPreferences(0)
        ' Redrawn in case a preference changed how the sequence is shown.
        UpdateDisplay()
    End Sub

#End Region

#Region "Music"

    Private Sub MusicControl1_Play() Handles MusicControl1.Play
        ' The same player command pauses or plays, depending on the player's state.
        MusicX.MusicPlayerControl(MusicX.Mpc.PAUSE_OR_PLAY)
    End Sub

    Private Sub mnuMusicPlayer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMusicPlayer.Click
        MusicPlayerSetFocus()
    End Sub

    Private Sub mnuSquareCueSheetDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSquareCueSheetDatabase.Click
        CueSheetDatabaseShow()
    End Sub

    Private Sub mnuRoundCueSheetDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRoundCueSheetDatabase.Click
        RoundCueDatabaseShow()
    End Sub

    Private Sub mnuLyricsDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLyricsDatabase.Click
        LyricsDatabaseShow()
    End Sub

    Private Sub mnuMusicDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMusicDatabase.Click
        MusicLoadFromDatabaseShow()
    End Sub

    Private Sub mnuMusicHistoryList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMusicHistoryList.Click
        MusicHistoryShow()
    End Sub

    Private Sub mnuMusicQuickList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMusicQuickList.Click
        QuickListShow()
    End Sub

    Private Sub mnuMusicCompositeHistoryList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMusicCompositeHistoryList.Click
        MusicCompositeHistoryShow()
    End Sub

    Private Sub mnuViewCueSheet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewCueSheet.Click
        MusicX.MusicCueSheetLoad()
    End Sub

    Private Sub mnuViewLyrics_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewLyrics.Click
        MusicX.MusicLyricsLoad()
    End Sub

    Private Sub mnuMusicLabels_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMusicLabels.Click
        Csds2X.MusicLabels.ShowWindow()
    End Sub

#End Region

End Class
