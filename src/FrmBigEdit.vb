''' <summary>
''' Large text edit form for multiple line strings
''' </summary>
''' <remarks></remarks>
Friend Class frmBigEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Slots of TB holding toolbar button ids; dimension is the count and sizes TB, so new members
    ''' go before it.
    ''' </summary>
    Private Enum IM As Integer
        OPEN
        SAVE
        SAVE_AS
        PRINT
        RESTORE
        UNDO
        REDO
        CUT
        COPY
        PASTE
        DELETE
        ZOOM_IN
        ZOOM_OUT
        ZOOM_100
        SCROLL_TOP
        SCROLL_BOTTOM
        FONT
        FIND
        FIND_PREVIOUS
        FIND_NEXT
        REPLACE
        LINE_NUMBER
        dimension
    End Enum

    ''' <summary>
    ''' Values are image positions in LocalImageList, for example SAVE is 0 for Save16.ico and OPEN
    ''' is 26 for open16New.ico; an image added to the list needs an entry at the same position
    ''' here.
    ''' </summary>
    Private Enum LIL As Integer
        SAVE
        SAVE_AS
        RESTORE
        RTF_UNDO
        RTF_REDO
        CUT
        COPY
        PASTE
        DELETE
        FONT
        FIND
        FIND_PREVIOUS
        FIND_NEXT
        REPLACE
        CLEAR
        CLOSE
        SCROLL_TOP
        SCROLL_BOTTOM
        PRINT
        SELECT_ALL
        SELECT_NONE
        ZOOM_OUT
        ZOOM_IN
        ZOOM_100
        LINE_NUMBER
        FILE_PROPERTIES
        OPEN
    End Enum

    Public FormCaption As String = String.Empty 'caption at top of form
    Public ReturnValue As MsgBoxResult = MsgBoxResult.Cancel 'did user click OK?
    Public TextToEdit As String = String.Empty 'contents to edit
    Public MaxLenTextToEdit As Integer = -1 'set to max length of edit text, -1 -> no limit
    Public FilePathname As String = String.Empty 'used if file is to be read or saved
    Public IconIndex As BigEditX.EnumBigEditIconIndex
    Public OptionMask As Short = 0 'see EnumBigEditOptionMask
    Public CustomImageList As ImageList 'used if a custom icon id is specified
    Public CustomIconId As Integer = -1

    Public PromptStr As String = String.Empty 'if non-empty then shows label between toolbar
    ' and edit area with user-supplied text
    Public InitiallyReadFromFileFlag As Boolean = False '(V3.49) if true read text
    ' from file into the control
    Public UseCallBackFlag As Boolean = False 'if true Apply Changes button is shown
    Public RoutineToCallBack As BigEditX.BigEditDelegateCallBack

    Private Const REG_FONT_NAME As String = "BigEditFontName"
    Private Const REG_FONT_SIZE As String = "BigEditFontSize"
    Private Const REG_FONT_BOLD As String = "BigEditFontBoldFlag"
    Private Const REG_FONT_ITALIC As String = "BigEditFontItalicFlag"
    Private Const REG_WORD_WRAP As String = "BigEditWordWrapFlag"
    Private Const REG_SEARCH_STRING As String = "BigEditSearchStr"
    Private Const REG_SEARCH_MATCH_CASE_FLAG As String = "BigEditSearchMatchCaseFlag"

    ''' <summary>
    ''' Also used as the FindWhat registry key and, with IconIndex appended, as the window position
    ''' key.
    ''' </summary>
    Private Const REG_FORM_PROPERTIES As String = "BigEdit"

    Private GoToIpFlag As Boolean = False 'true if currently processing a GoToLine
    Private LineNumbersVisibleFlag As Boolean = False
    Private LoadIpFlag As Boolean = True 'form_load in process
    Private MatchCaseFlag As Boolean = False
    Private ModifiedFlag As Boolean = False
    Private NRowVisibleFlag As Boolean = False
    Private RowAndColumnVisibleFlag As Boolean = False
    Private TextModifiedFlag As Boolean = False
    Private ThisFormFtt As Boolean = True
    Private ToolbarVisibleFlag As Boolean = True
    ''' <summary>
    ''' Pixel width of the line number column, measured from lblHiddenLineNumberWidth.
    ''' </summary>
    Private LineWidth As Integer

    Private BigEditFontName As String = String.Empty
    Private BigEditFontSize As Single
    Private BigEditFontBoldFlag As Boolean
    Private BigEditFontItalicFlag As Boolean
    Private BigEditWordWrapFlag As Boolean
    Private BigEditSearchStr As String = String.Empty

    ''' <summary>
    ''' Number of line number labels; more visible lines than this get no number.
    ''' </summary>
    Private Const MAX_N_LINE_NUMBER As Integer = 100
    Private Const PREFIX_LBL_LINE_NUMBER As String = "lblLineNumber"
    Private lblLineNumber() As Label

    ''' <summary>
    ''' Activated fires every time the form regains focus; ThisFormFtt limits this setup to the
    ''' first time, after Load has created the labels and set the text.
    ''' </summary>
    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
        If ThisFormFtt Then
            ThisFormFtt = False
            Try
                InitializeLineNumbers()
                MeUpdateCaption()
                ' A CustomIconId of -1 or less means the built-in CaptionImageList indexed by
                ' IconIndex is used.
                If CustomIconId <= -1 Then
                    FormSetIconFromImageList(Me, CaptionImageList, CInt(IconIndex), 1)
                Else
                    FormSetIconFromImageList(Me, CustomImageList, CustomIconId, 0)
                End If
                RichTextBox1.SelectionStart = 0
                SetFocusTo(RichTextBox1)
                MeSelectionChanged()
                UpdateRowAndColumnVisibility()
                UpdateModified(False)
                UpdateButtons()
                MeResize()
            Catch ex As Exception

                ExceptionMessage(ex, "")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' LoadIpFlag stays True to the end so text assigned during load is not counted as a user
    ''' change.
    ''' </summary>
    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ThisFormFtt = True
        ReturnValue = MsgBoxResult.Cancel
        LoadIpFlag = True 'can't update modified until after load
        Dim DefaultFontSize As Single
        Try
            DefaultFontSize = RichTextBox1.Font.SizeInPoints
            ' FONT_BIG is checked second, so it wins when both size bits are set; a font size
            ' saved in the registry overrides both.
            If (OptionMask And EnumBigEditOptionMask.FONT_SMALL) Then
                DefaultFontSize = 9.0!
            End If
            If (OptionMask And EnumBigEditOptionMask.FONT_BIG) Then
                DefaultFontSize = 10.0!
            End If
            If (OptionMask And EnumBigEditOptionMask.SHOW_EXEC_SQL) Then cmdOK.Text = "Execute SQL"

            BigEditFontName = RegistryReadString(REG_FONT_NAME, RichTextBox1.Font.Name)
            BigEditFontSize = RegistryReadFontsize(REG_FONT_SIZE, DefaultFontSize)
            BigEditFontBoldFlag = RegistryReadBoolean(REG_FONT_BOLD, False)
            BigEditFontItalicFlag = RegistryReadBoolean(REG_FONT_ITALIC, False)
            BigEditWordWrapFlag = RegistryReadBoolean(REG_WORD_WRAP, True)
            BigEditSearchStr = RegistryReadString(REG_SEARCH_STRING, "")
            MatchCaseFlag = RegistryReadBoolean(REG_SEARCH_MATCH_CASE_FLAG, False)

            With lblPrompt  'getting label ready, nothing else depends upon this
                .Visible = PromptStr.Length > 0
                .Text = PromptStr
                If .Visible Then MeResize()
            End With

            RowAndColumnVisibleFlag = ((OptionMask And EnumBigEditOptionMask.NO_ROW_COL_VIEW) = 0)
            cmdCallback.Visible = UseCallBackFlag
            ' The line number labels are created here and must exist before
            ' UpdateLineNumbersVisibility indexes them below.
            InitializeControlArrays()
            Dim IsVisibleFlag As Boolean = CBool((OptionMask And EnumBigEditOptionMask.SHOW_ALL_BUTTONS))

            cmdOK.Visible = IsVisibleFlag
            cmdCancel.Visible = IsVisibleFlag
            ToolbarInitialize()
            ' Ten W's and ten i's have the same width only in a fixed-width font; otherwise
            ' Courier New is used for this session without changing the saved font name.
            If ((OptionMask And EnumBigEditOptionMask.FORCE_FIXED_WIDTH_FONT) <> 0) Then
                Dim W, I2 As Integer
                With lblHidden
                    .Font = New System.Drawing.Font(BigEditFontName, .Font.Size, .Font.Style, .Font.Unit)
                    .AutoSize = True
                    .Text = New String("W"c, 10)
                    ' Refresh lets AutoSize recompute the width before it is read.
                    .Refresh()
                    W = .Width
                    .Text = New String("i"c, 10)
                    .Refresh()
                    I2 = .Width
                End With
                If W <> I2 Then BigEditFontName = "Courier New"
            End If
            LineNumbersVisibleFlag = ((OptionMask And EnumBigEditOptionMask.SHOW_LINE_NUMBERS) <> 0)

            NRowVisibleFlag = ((OptionMask And EnumBigEditOptionMask.SHOW_N_LINE) <> 0)
            With RichTextBox1
                RtfSetFont(RichTextBox1, BigEditFontName, BigEditFontSize, BigEditFontBoldFlag, BigEditFontItalicFlag)
                .Text = String.Empty
                .MaxLength = ZeroOrGreaterInt32(MaxLenTextToEdit)
                .Text = TextToEdit
            End With
            ' An .RTF file is loaded as rich text; on a read error of a plain file the caller's
            ' TextToEdit stays in the box.
            If InitiallyReadFromFileFlag Then
                If GetFileExtension(FilePathname, True) = ".RTF" Then
                    RichTextBox1.LoadFile(FilePathname)
                Else
                    Dim Contents As String
                    Dim ErrorFlag As Boolean
                    Contents = FileContentsReadString(FilePathname, ErrorFlag)
                    If Not ErrorFlag Then RichTextBox1.Text = Contents
                End If
                UpdateModified(False)
            End If
            If ((OptionMask And EnumBigEditOptionMask.MAXIMIZE)) Then
                WindowState = System.Windows.Forms.FormWindowState.Maximized
            End If
            If ((OptionMask And EnumBigEditOptionMask.READ_ONLY)) Then
                RichTextBox1.ReadOnly = True
            End If
            UpdateWordWrap()
            If ((OptionMask And EnumBigEditOptionMask.REMEMBRANCE_BOX) <> 0) Then
                FormPropertiesRestoreNew(Me, REG_FORM_PROPERTIES & IconIndex.ToString, 0)

            End If
            UpdateToolbarVisibility()
            UpdateNRowVisibility()
            UpdateLineNumbersVisibility()
            ' Loading assigned Text more than once above, so the undo list is cleared to stop Undo
            ' from stepping back to the empty or designer text.
            RtfClearUndoList(RichTextBox1)
            ' Escape and Ctrl+Q close the form unless this option bit is set.
            If ((OptionMask And EnumBigEditOptionMask.EDIT_DESPITE_3X_VERSION_V01332) = 0) Then
                HandlerAddCloseFormOnEscapeOrControlQ(Me)
            End If
            StatusStrip1.Visible = RowAndColumnVisibleFlag
            ' This must stay before LoadIpFlag is cleared, because rewriting the text fires
            ' TextChanged and would otherwise mark a freshly opened form as modified.
            UpdateRtf()
        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try
        ' Outside the Try so the flag is cleared even when loading failed.
        LoadIpFlag = False
    End Sub


    Private Sub Me_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim CancelFlag As Boolean
        CheckIfModified(CancelFlag)
        If CancelFlag Then eventArgs.Cancel = True
    End Sub
    ''' <summary>
    ''' Sets CancelFlag True when the caller should stop closing or opening; only a completed save
    ''' or Discard leaves it False.
    ''' </summary>
    Private Sub CheckIfModified(ByRef CancelFlag As Boolean)
        CancelFlag = False 'assume
        Try
            If ModifiedFlag Then
                Dim Prompt As String
                If FilePathname.Length > 0 Then
                    Prompt = FilenameFromPathname(FilePathname)
                Else
                    Prompt = FormCaption
                End If

                Prompt = Prompt & vbNewLine & vbNewLine & "Save changes to this file?"

                Dim NButton As Integer = 3
                ' Arrays run 0 to NButton and slot 0 is unused; buttons are numbered 1 to 3.
                Dim A(NButton) As String
                Dim Choice As Integer
                Dim B(NButton) As String
                A(1) = "Save Changes"
                B(1) = "Close edit window, saving changes"
                A(2) = "Discard Changes"
                B(2) = "Close edit window, without saving changes"
                A(3) = "Cancel"
                B(3) = "Continue editing this file"
                ' Cancel is the preselected choice, and any choice other than 1 or 2 keeps the
                ' window open.
                Choice = 3
                ButtonBox(Me, "Confirm Save Changes", Prompt, NButton, A, B, Choice, MMB2.DOCUMENT, 1856, 0)
                Select Case Choice
                    Case 1
                        MeSaveText(CancelFlag)
                        If Not CancelFlag Then Exit Select
                        ' A failed or cancelled save keeps the window open.
                        CancelFlag = True
                    Case 2
                    Case Else
                        CancelFlag = True
                End Select
            End If
        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_Resize(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        MeResize()
    End Sub
    Private Sub MeResize()
        Try
            Dim L, H, T, W2, XStatus, YStatus As Integer
            GetScaleWidthHeight(Me, XStatus, MAX_N_LINE_NUMBER, YStatus, MAX_N_LINE_NUMBER)
            ToolbarMove(Toolbar1, 8, MainMenu1.Top + MainMenu1.Height, -1)
            ' lblNRow is placed just above the edit box, so the box also drops below the toolbar
            ' row when only the row count is shown.
            If Toolbar1.Visible = True Or lblNRow.Visible = True Then
                T = Toolbar1.Top + Toolbar1.Height
            Else
                T = Toolbar1.Top
            End If

            If lblPrompt.Visible Then
                T = T + 4
                LabelMove(lblPrompt, 8, T, -1)
                T = T + 4 + lblPrompt.Height
            End If

            H = YStatus - T
            If RowAndColumnVisibleFlag Then
                H = H - StatusStrip1.Height
            End If
            ' Example: XStatus 791 and LineWidth 40 give left 40 and width 743; without line
            ' numbers left 8 and width 775.
            If LineNumbersVisibleFlag Then
                L = LineWidth
                W2 = XStatus - LineWidth - 8
            Else
                L = 8
                W2 = XStatus - (L * 2)
            End If

            With RichTextBox1
                .SetBounds(L, T, W2, H)
                .Refresh()
            End With

            Dim CmdTop, CmdLeft As Integer
            ' Cancel sits 16 pixels from the right and 4 from the bottom, with OK 8 pixels to its
            ' left.
            CmdTop = YStatus - 4 - cmdCancel.Height
            CmdLeft = XStatus - 16 - cmdCancel.Width
            ButtonMove(cmdCancel, CmdLeft, CmdTop, -1)
            CmdLeft = CmdLeft - 8 - cmdOK.Width
            ButtonMove(cmdOK, CmdLeft, CmdTop, -1)
            ' These labels are placed relative to the edit box, so they are moved after the box.
            UpdateNRow()
            MeSelectionChanged()
            UpdateLineNumberValues()
        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try
    End Sub


    Private Sub mnuDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDelete.Click
        MeDelete()
    End Sub
    Private Sub MeDelete()
        RtfDelete(RichTextBox1)
    End Sub

    Private Sub mnuEditClear_Click(ByVal eventSender As System.Object, ByVal EventArgs As System.EventArgs) Handles mnuEditClear.Click
        TextClear()
    End Sub

    Private Sub mnuEditCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditCopy.Click
        MeCopy()
    End Sub
    Private Sub MeCopy()
        RtfCopy(RichTextBox1)
    End Sub

    Private Sub mnuEditCut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditCut.Click
        MeCut()
    End Sub
    Private Sub MeCut()
        RtfCut(RichTextBox1)
    End Sub

    Private Sub mnuEditPaste_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditPaste.Click
        MePaste()
    End Sub
    Private Sub MePaste()
        RtfPasteText(RichTextBox1)
    End Sub

    Private Sub mnuRestore_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRestore.Click
        MeRestore()
    End Sub
    ''' <summary>
    ''' TextToEdit holds the caller's text, or the text from the last save or Apply Changes.
    ''' </summary>
    Private Sub MeRestore()
        Try
            Dim Result As MsgBoxResult
            Dim Msg As String = "Restore window contents prior to last save?" & vbNewLine & vbNewLine & _
                "This function can not be un-done"
            Result = MyMsgBox2(Msg, MsgBoxStyle.Question Or MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2 _
                , "Confirm Restore", MMB2.NONE, 512, 0, 0, "", "", "")
            If Result <> MsgBoxResult.Ok Then Exit Sub
            RichTextBox1.Text = TextToEdit
            ' Assigning Text above fired TextChanged and marked the form modified; this clears it
            ' again.
            UpdateModified(False)
            UpdateButtons()
        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuEditSelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditSelectAll.Click
        RtfSelectAll(RichTextBox1)
    End Sub

    Private Sub mnuEditSelectNone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditSelectNone.Click
        RtfSelectNone(RichTextBox1)
    End Sub

    Private Sub mnuClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuClose.Click
        Close()
    End Sub

    Private Sub mnuFind_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFind.Click
        MeFind()
    End Sub
    ''' <summary>
    ''' The search string and match-case setting are saved only when the user picked a direction,
    ''' not when the dialog was cancelled.
    ''' </summary>
    Private Sub MeFind()
        Dim Result As FindWhatX.EnumFindWhatResult
        Try
            FindWhat(Me, BigEditSearchStr, "Find", REG_FORM_PROPERTIES, 10, Result, MatchCaseFlag, &H1 Or &H2)
            Select Case Result
                Case FindWhatX.EnumFindWhatResult.PREVIOUS, _
                    FindWhatX.EnumFindWhatResult.NEXT
                    ' Buttons are refreshed first so Find Previous and Find Next become enabled
                    ' for a new search string.
                    UpdateButtons()
                    Select Case Result
                        Case FindWhatX.EnumFindWhatResult.PREVIOUS : MeFindPrevious()
                        Case FindWhatX.EnumFindWhatResult.NEXT : MeFindNext()
                    End Select

                    RegistryWriteString(REG_SEARCH_STRING, BigEditSearchStr)
                    RegistryWriteBoolean(REG_SEARCH_MATCH_CASE_FLAG, MatchCaseFlag)
            End Select
        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuFindNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFindNext.Click
        MeFindNext()
    End Sub
    Private Sub MeFindNext()
        Dim MatchCase As Short
        If MatchCaseFlag Then
            MatchCase = 1
        Else
            MatchCase = 0
        End If
        RtfFindNext(RichTextBox1, BigEditSearchStr, MatchCase)
    End Sub

    Private Sub mnuFindPrevious_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFindPrevious.Click
        MeFindPrevious()
    End Sub
    Private Sub MeFindPrevious()
        Dim MatchCase As Short
        If MatchCaseFlag Then
            MatchCase = 1
        Else
            MatchCase = 0
        End If
        RtfFindPrevious(RichTextBox1, BigEditSearchStr, MatchCase)
    End Sub

    Private Sub mnuSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSave.Click
        MeSave()
    End Sub
    Private Sub MeSave()
        Dim CancelFlag As Boolean
        MeSaveText(CancelFlag)
    End Sub

    Private Sub mnuSaveAs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSaveAs.Click
        MeSaveAs()
    End Sub
    Private Sub MeSaveAs()
        Dim OkFlag As Boolean
        Dim Selector As Integer
        Dim CancelSave As Boolean
        Try
            Selector = -1
            GetOutputPathname("Output file", FilePathname, "", Selector, OkFlag, 0)
            If OkFlag Then
                ' UpdateModified exits early when the flag is unchanged, so forcing True here
                ' makes the save's UpdateModified(False) actually run and redraw the caption with
                ' the new file name.
                ModifiedFlag = True
                MeSaveText(CancelSave)
                ' MeSaveText just disabled Save through UpdateButtons, so Save is switched back on
                ' for the new path even though nothing is modified.
                mnuSave.Enabled = True
            End If
        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuSetFont_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetFont.Click
        MeFont()
    End Sub
    Private Sub MeFont()
        Dim OkFlag As Boolean
        Try
            Const DLG_WIDTH As Integer = 128
            FontDialogWithBoldAndItalic(BigEditFontName, _
                BigEditFontSize, BigEditFontBoldFlag, BigEditFontItalicFlag, OkFlag _
                , DLG_WIDTH)
            If Not OkFlag Then Exit Sub
            RegistryWriteString(REG_FONT_NAME, BigEditFontName)
            RegistryWriteSingle(REG_FONT_SIZE, BigEditFontSize)
            RegistryWriteBoolean(REG_FONT_BOLD, BigEditFontBoldFlag)
            RegistryWriteBoolean(REG_FONT_ITALIC, BigEditFontItalicFlag)
            ' RtfSetFont fires TextChanged, which marks the text modified, so the flag from before
            ' the font change is put back afterwards.
            Dim TempModifiedFlag As Boolean = ModifiedFlag
            RtfSetFont(RichTextBox1, BigEditFontName, BigEditFontSize, BigEditFontBoldFlag, BigEditFontItalicFlag)
            UpdateModified(TempModifiedFlag) 'undone by changing font
            UpdateButtons()
            MeSelectionChanged()
            UpdateLineNumberValues()
        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuUndo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUndo.Click
        RtfUndo(RichTextBox1)
    End Sub

    Private Sub mnuWordWrap_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWordWrap.Click
        BigEditWordWrapFlag = Not BigEditWordWrapFlag
        RegistryWriteBoolean(REG_WORD_WRAP, BigEditWordWrapFlag)
        UpdateWordWrap()
    End Sub
    Private Sub RichTextBox1_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles RichTextBox1.TextChanged
        If Not LoadIpFlag Then UpdateModified(True) 'V3.20
        UpdateButtons()

        UpdateNRow()
        UpdateLineNumberValues()
    End Sub
    Private Sub RichTextBox1_SelectionChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles RichTextBox1.SelectionChanged
        MeSelectionChanged()
    End Sub

    ''' <summary>
    ''' Cut, Copy and Delete depend on the selection length, so the buttons are refreshed on every
    ''' selection change.
    ''' </summary>
    Private Sub MeSelectionChanged()
        Dim Row, Column As Integer
        RtfGetRowAndColumn(RichTextBox1, Row, Column)
        ToolStripStatusLabel1.Text = "row " & CStr(Row) & "  column " & CStr(Column)
        UpdateButtons()
    End Sub

    Private Sub TextClear()
        Try
            Dim Result As MsgBoxResult
            Dim Msg As String = "Clear edit window?" & vbNewLine & vbNewLine & "This function can not be un-done"
            Result = MyMsgBox2(Msg, MsgBoxStyle.Question Or MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2, "Confirm Clear", MMB2.NONE, 512, 0, 0, "", "", "")
            If Result <> MsgBoxResult.Ok Then Exit Sub
            RichTextBox1.Text = String.Empty
            SetFocusTo(RichTextBox1)
        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' The early exit stops every keystroke from redrawing the caption; callers that need a refresh
    ''' must change the flag.
    ''' </summary>
    Private Sub UpdateModified(ByVal NewFlag As Boolean)
        If ModifiedFlag = NewFlag Then Exit Sub
        ModifiedFlag = NewFlag
        MeUpdateCaption()
        UpdateButtons()
    End Sub
    Private Sub UpdateWordWrap()
        RtfWordwrapSet(RichTextBox1, BigEditWordWrapFlag)
        mnuWordWrap.Checked = BigEditWordWrapFlag
        UpdateNRow() ' to account for updated # of lines
    End Sub

    ''' <summary>
    ''' CancelFlag stays True unless every step succeeds, so an early exit or exception keeps the
    ''' caller's window open.
    ''' </summary>
    Private Sub MeSaveText(ByRef CancelFlag As Boolean)
        CancelFlag = True 'assume
        Dim ErrorFlag As Boolean
        Try
            ' TextToEdit is updated even if the file write below fails, so Restore and the
            ' returned text follow the last save attempt.
            TextToEdit = RtfTextWithCrlfFix(RichTextBox1)
            TextModifiedFlag = True 'text changed, OK clicked/changes applied
            'this is used in the form_closed handler to determine whether to set return
            'value to OK or Cancel
            If ((OptionMask And EnumBigEditOptionMask.TRIM)) Then TextToEdit = TextToEdit.Trim
            ' With no file name the save only updates TextToEdit for the caller.
            If FilePathname.Length > 0 Then
                FileDelete(FilePathname, 1)
                ' If the old file could not be deleted the save stops and the form stays modified.
                If ExistFile(FilePathname) = True Then Exit Sub
                If GetFileExtension(FilePathname, True) = ".RTF" Then
                    RichTextBox1.SaveFile(FilePathname)
                Else
                    FileContentsWriteString(FilePathname, TextToEdit, ErrorFlag)
                    If ErrorFlag = True Then Exit Sub
                End If
            End If
            UpdateModified(False)
            CancelFlag = False
        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Caption form is "FormCaption - file name", with " *" added while modified.
    ''' </summary>
    Private Sub MeUpdateCaption()
        Try
            Dim D As String = FormCaption
            If FilePathname.Length > 0 Then
                D = D & " - " & FilenameFromPathname(FilePathname)
            End If
            If ModifiedFlag Then D = D & " *"
            Me.Text = D
        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Indexes 0 to IM.dimension; TbAddWithMenu fills one slot per button and Toolbar1_ItemClicked
    ''' compares click tags against these slots.
    ''' </summary>
    Private TB() As Integer = New Integer(IM.dimension) {}

    Private Sub ToolbarInitialize()
        Try
            TbInit(Toolbar1, LocalImageList, TB)

            TbAddWithMenu(Toolbar1, TB(IM.OPEN), LIL.OPEN, "Open... (Ctrl+O)", mnuOpen)
            TbAddWithMenu(Toolbar1, TB(IM.SAVE), LIL.SAVE, "Save (Ctrl+S)", mnuSave)
            TbAddWithMenu(Toolbar1, TB(IM.SAVE_AS), LIL.SAVE_AS, "Save As...", mnuSaveAs)
            TbSep(Toolbar1)

            TbAddWithMenu(Toolbar1, TB(IM.PRINT), LIL.PRINT, "Print (Ctrl+P)...", mnuFilePrint)
            TbSep(Toolbar1)


            TbAddWithMenu(Toolbar1, TB(IM.RESTORE), LIL.RESTORE, "Restore (since last save)", mnuRestore)
            TbSep(Toolbar1)
            TbAddWithMenu(Toolbar1, TB(IM.UNDO), LIL.RTF_UNDO, "Undo (Ctrl+Z)", mnuUndo)
            TbAddWithMenu(Toolbar1, TB(IM.REDO), LIL.RTF_REDO, "Redo", mnuRedo)
            TbSep(Toolbar1)
            TbAddWithMenu(Toolbar1, TB(IM.CUT), LIL.CUT, "Cut (Ctrl+X)", mnuEditCut)
            TbAddWithMenu(Toolbar1, TB(IM.COPY), LIL.COPY, "Copy (Ctrl+C)", mnuEditCopy)
            TbAddWithMenu(Toolbar1, TB(IM.PASTE), LIL.PASTE, "Paste (Ctrl+V)", mnuEditPaste)
            TbAddWithMenu(Toolbar1, TB(IM.DELETE), LIL.DELETE, "Delete (Del)", mnuDelete)
            TbSep(Toolbar1)

            TbAddWithMenu(Toolbar1, TB(IM.SCROLL_TOP), LIL.SCROLL_TOP, "Scroll to Top", mnuScrollTop)
            TbAddWithMenu(Toolbar1, TB(IM.SCROLL_BOTTOM), LIL.SCROLL_BOTTOM, "Scroll to Bottom", mnuScrollBottom)
            TbSep(Toolbar1)

            TbAddWithMenu(Toolbar1, TB(IM.ZOOM_IN), LIL.ZOOM_IN, "Zoom In  (Ctrl++)", mnuZoomIn)
            TbAddWithMenu(Toolbar1, TB(IM.ZOOM_OUT), LIL.ZOOM_OUT, "Zoom Out  (Ctrl+-)", mnuZoomOut)
            TbAddWithMenu(Toolbar1, TB(IM.ZOOM_100), LIL.ZOOM_100, "Zoom 100%  (Ctrl+0)", mnuZoom100)
            TbSep(Toolbar1)

            TbAddWithMenu(Toolbar1, TB(IM.FONT), LIL.FONT, "Font...", mnuSetFont)
            TbSep(Toolbar1)

            TbAddWithMenu(Toolbar1, TB(IM.FIND), LIL.FIND, "Find... (Ctrl+F)", mnuFind)
            TbAddWithMenu(Toolbar1, TB(IM.FIND_PREVIOUS), LIL.FIND_PREVIOUS, "Find Previous (Ctrl+F3)", mnuFindPrevious)
            TbAddWithMenu(Toolbar1, TB(IM.FIND_NEXT), LIL.FIND_NEXT, "Find Next (F3)", mnuFindNext)
            TbSep(Toolbar1)

            TbAddWithMenu(Toolbar1, TB(IM.REPLACE), LIL.REPLACE, "Replace... (Ctrl+H)", mnuReplace)
            TbSep(Toolbar1)

            TbAddWithMenu(Toolbar1, TB(IM.LINE_NUMBER), LIL.LINE_NUMBER, "Go To Line # (Ctrl+G)", mnuGoToLine)

            MenuSetIconFromImageList(mnuFileProperties, LocalImageList, LIL.FILE_PROPERTIES, 0)

            ' File Properties is only offered when there is a file name.
            mnuFileProperties.Visible = (FilePathname.Length > 0)

            MenuSetIconFromImageList(mnuEditSelectAll, LocalImageList, LIL.SELECT_ALL, 0)
            MenuSetIconFromImageList(mnuEditSelectNone, LocalImageList, LIL.SELECT_NONE, 0)
            MenuSetIconFromImageList(mnuPopupUndo, LocalImageList, LIL.RTF_UNDO, 0)
            MenuSetIconFromImageList(mnuPopupCut, LocalImageList, LIL.CUT, 0)
            MenuSetIconFromImageList(mnuPopupCopy, LocalImageList, LIL.COPY, 0)
            MenuSetIconFromImageList(mnuPopupPaste, LocalImageList, LIL.PASTE, 0)
            MenuSetIconFromImageList(mnuPopupDelete, LocalImageList, LIL.DELETE, 0)
            MenuSetIconFromImageList(mnuPopupSelectAll, LocalImageList, LIL.SELECT_ALL, 0)
            ' Read-only mode removes everything that writes text or files; Save is always shown
            ' otherwise, while Save As and Open need their option bits.
            If ((OptionMask And EnumBigEditOptionMask.READ_ONLY)) Then
                mnuSave.Visible = False
                TbButtonSetVisible(Toolbar1, TB(IM.SAVE), False)

                mnuSaveAs.Visible = False
                TbButtonSetVisible(Toolbar1, TB(IM.SAVE_AS), False)

                mnuOpen.Visible = False
                TbButtonSetVisible(Toolbar1, TB(IM.OPEN), False)

                mnuRestore.Visible = False
                TbButtonSetVisible(Toolbar1, TB(IM.RESTORE), False)

                mnuEditClear.Visible = False
                mnuDash1.Visible = False 'both should be visible or invisible together
                mnuDashAfterSave.Visible = False 'both should be visible or invisible together
            Else
                Dim IsVisibleFlag As Boolean = CBool(OptionMask And EnumBigEditOptionMask.SAVE_AS)
                mnuSaveAs.Visible = IsVisibleFlag
                TbButtonSetVisible(Toolbar1, TB(IM.SAVE_AS), IsVisibleFlag)

                IsVisibleFlag = CBool(OptionMask And EnumBigEditOptionMask.SHOW_OPEN_MENU)
                mnuOpen.Visible = IsVisibleFlag
                TbButtonSetVisible(Toolbar1, TB(IM.OPEN), IsVisibleFlag)
            End If
            'use 'close' rather than 'exit' because it's easier to see what it means
            MenuSetIconFromImageList(mnuClose, LocalImageList, LIL.CLOSE, 0)
            MenuSetIconFromImageList(mnuEditClear, LocalImageList, LIL.CLEAR, 0)
        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The static flag drops a second toolbar click while the first is still running, for example
    ''' while a modal dialog it opened is showing.
    ''' </summary>
    Private Sub Toolbar1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        Static ReEntrantFlag As Boolean = False
        If ReEntrantFlag Then Exit Sub
        ReEntrantFlag = True

        ' Val turns the item Tag back into the id that was stored in TB when the button was added.
        Dim ButtonX As Double = Val(e.ClickedItem.Tag)
        If ButtonX = TB(IM.OPEN) Then
            MeOpen()
        ElseIf ButtonX = TB(IM.SAVE) Then
            MeSave()
        ElseIf ButtonX = TB(IM.SAVE_AS) Then
            MeSaveAs()
        ElseIf ButtonX = TB(IM.PRINT) Then
            MePrint()
        ElseIf ButtonX = TB(IM.RESTORE) Then
            MeRestore()
        ElseIf ButtonX = TB(IM.UNDO) Then
            RtfUndo(RichTextBox1)
        ElseIf ButtonX = TB(IM.REDO) Then
            RtfRedo(RichTextBox1)
        ElseIf ButtonX = TB(IM.CUT) Then
            MeCut()
        ElseIf ButtonX = TB(IM.COPY) Then
            MeCopy()
        ElseIf ButtonX = TB(IM.PASTE) Then
            MePaste()
        ElseIf ButtonX = TB(IM.DELETE) Then
            MeDelete()
        ElseIf ButtonX = TB(IM.ZOOM_OUT) Then
            MeZoomOut()
        ElseIf ButtonX = TB(IM.ZOOM_IN) Then
            MeZoomIn()
        ElseIf ButtonX = TB(IM.ZOOM_100) Then
            MeZoom100()
        ElseIf ButtonX = TB(IM.SCROLL_TOP) Then
            MeScrollTop()
        ElseIf ButtonX = TB(IM.SCROLL_BOTTOM) Then
            MeScrollBottom()
        ElseIf ButtonX = TB(IM.FONT) Then
            MeFont()
        ElseIf ButtonX = TB(IM.FIND) Then
            MeFind()
        ElseIf ButtonX = TB(IM.FIND_PREVIOUS) Then
            MeFindPrevious()
        ElseIf ButtonX = TB(IM.FIND_NEXT) Then
            MeFindNext()
        ElseIf ButtonX = TB(IM.REPLACE) Then
            MeReplace()
        ElseIf ButtonX = TB(IM.LINE_NUMBER) Then
            MeGoToLine()
        End If
        ReEntrantFlag = False
    End Sub
    Private Sub UpdateButtons()
        Dim IsEnabled As Boolean
        Try
            IsEnabled = Not String.IsNullOrEmpty(BigEditSearchStr)
            mnuFindPrevious.Enabled = IsEnabled
            mnuFindNext.Enabled = IsEnabled
            TbButtonEnable(Toolbar1, TB(IM.FIND_PREVIOUS), IsEnabled)
            TbButtonEnable(Toolbar1, TB(IM.FIND_NEXT), IsEnabled)

            IsEnabled = ModifiedFlag
            mnuRestore.Enabled = IsEnabled
            TbButtonEnable(Toolbar1, TB(IM.RESTORE), IsEnabled)
            mnuSave.Enabled = IsEnabled
            TbButtonEnable(Toolbar1, TB(IM.SAVE), IsEnabled)
            cmdCallback.Enabled = IsEnabled

            'This code does not test UseCallback, result could cause another form to update itself
            'with data that should not be written (if flag not set)

            IsEnabled = RichTextBox1.TextLength > 0
            mnuEditClear.Enabled = IsEnabled

            IsEnabled = RichTextBox1.SelectionLength > 0
            mnuEditCut.Enabled = IsEnabled
            TbButtonEnable(Toolbar1, TB(IM.CUT), IsEnabled)
            mnuPopupCut.Enabled = IsEnabled

            mnuEditCopy.Enabled = IsEnabled
            TbButtonEnable(Toolbar1, TB(IM.COPY), IsEnabled)
            mnuPopupCopy.Enabled = IsEnabled

            mnuDelete.Enabled = IsEnabled
            TbButtonEnable(Toolbar1, TB(IM.DELETE), IsEnabled)
            mnuPopupDelete.Enabled = IsEnabled

            IsEnabled = RichTextBox1.CanUndo
            mnuUndo.Enabled = IsEnabled
            TbButtonEnable(Toolbar1, TB(IM.UNDO), IsEnabled)
            mnuPopupUndo.Enabled = IsEnabled

            IsEnabled = RichTextBox1.CanRedo
            mnuRedo.Enabled = IsEnabled
            TbButtonEnable(Toolbar1, TB(IM.REDO), IsEnabled)
        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReplace.Click
        MeReplace()
    End Sub

    Private Sub MeReplace()
        ' This static MatchCaseFlag hides the form field of the same name, so Replace keeps its
        ' own match-case setting, separate from Find and not written to the registry; all statics
        ' persist between calls for this form.
        Static MatchCaseFlag As Boolean = False
        Static SearchStr As String = String.Empty
        Static ReplaceStr As String = String.Empty
        Static FirstGlobalFoundIndex As Integer = -1
        Static LastGlobalFoundIndex As Integer = -1
        Dim OkFlag As Boolean
        Try
            ReplaceDialog(FirstGlobalFoundIndex, LastGlobalFoundIndex, "", SearchStr, ReplaceStr, MatchCaseFlag, OkFlag, 0)
            If Not OkFlag Then Exit Sub
            MousePush(Me, True)
            Dim Compare As CompareMethod 'binary/text comparison
            If MatchCaseFlag Then Compare = CompareMethod.Binary Else Compare = CompareMethod.Text
            ' Start 1 and count -1 replace every occurrence in one pass; assigning the whole Text
            ' moves the caret to the start.
            RichTextBox1.Text = Replace(RichTextBox1.Text, SearchStr, ReplaceStr, _
                1, -1, Compare)
            ' The form is marked modified even when no occurrence was found.
            UpdateModified(True)
            MousePop(Me)
        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuEdit_DropDownOpened(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEdit.DropDownOpened
        UpdateUndo()
    End Sub
    ''' <summary>
    ''' Runs only when the Edit menu opens; the popup Undo copies the main Undo text and state.
    ''' </summary>
    Private Sub UpdateUndo()
        Try
            If RichTextBox1.UndoActionName.Length > 0 Then
                mnuUndo.Text = "Undo " & RichTextBox1.UndoActionName
                mnuUndo.Enabled = True
            Else
                mnuUndo.Text = "Undo"
                mnuUndo.Enabled = False
            End If
            mnuPopupUndo.Text = mnuUndo.Text
            mnuPopupUndo.Enabled = mnuUndo.Enabled

            If RichTextBox1.RedoActionName.Length > 0 Then
                mnuRedo.Text = "Redo " & RichTextBox1.RedoActionName
                mnuRedo.Enabled = True
            Else
                mnuRedo.Text = "Redo"
                mnuRedo.Enabled = False
            End If
        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRedo.Click
        RtfRedo(RichTextBox1)
    End Sub

    ''' <summary>
    ''' The form closes only if the save succeeded; the save cleared the modified flag so
    ''' FormClosing does not prompt again.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim CancelSaveFlag As Boolean
        MeSaveText(CancelSaveFlag)
        If CancelSaveFlag Then Exit Sub
        ReturnValue = MsgBoxResult.Ok
        Close()
    End Sub
    ''' <summary>
    ''' ModifiedFlag is cleared directly so FormClosing closes without the save prompt; ReturnValue
    ''' can still become Ok in FormClosed if an earlier save set TextModifiedFlag.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ModifiedFlag = False
        Close()
    End Sub

    ''' <summary>
    ''' Any successful MeSaveText since the last Apply Changes makes the result Ok, even when the
    ''' form is closed with Cancel or the Close menu.
    ''' </summary>
    Private Sub Me_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If ((OptionMask And EnumBigEditOptionMask.REMEMBRANCE_BOX) <> 0) Then FormPropertiesSaveNew(Me, REG_FORM_PROPERTIES & IconIndex.ToString)
        ' The window position key must match the one used by FormPropertiesRestoreNew in Me_Load,
        ' so each IconIndex keeps its own size and position.
        If TextModifiedFlag Then ReturnValue = MsgBoxResult.Ok
    End Sub

    Private Sub mnuInsertFromFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInsertFromFile.Click
        MeInsertFromTextFile()
    End Sub

    ''' <summary>
    ''' The file contents replace the current selection, or go in at the caret; read errors are
    ''' ignored.
    ''' </summary>
    Private Sub MeInsertFromTextFile()
        Const SelectorId As Integer = -1
        Dim Pathname, Contents As String
        Dim CancelFlag, ErrorFlag, F As Boolean

        Try
            Pathname = String.Empty
            GetInputPathname("text file to insert", Pathname, "", SelectorId, F, CancelFlag, 0)
            If Not F Then Exit Sub
            Contents = FileContentsReadString(Pathname, ErrorFlag)
            If ErrorFlag Then Exit Sub

            RichTextBox1.SelectedText = Contents
        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Counts display lines, so with word wrap on a wrapped paragraph counts as several rows; empty
    ''' text shows 1 row.
    ''' </summary>
    Private Sub UpdateNRow()
        Try
            If lblNRow.Visible Then
                Dim NRow As Integer
                Dim R, B As Integer
                With RichTextBox1
                    NRow = .GetLineFromCharIndex(.Text.Length) + 1
                    R = .Left + .Width
                    B = .Top - 4
                End With
                With lblNRow
                    .Text = Plural(NRow, "row", 1)
                    R = R - (.Width + 2)
                    B = B - .Height
                    ' Right-aligned to the edit box, 2 pixels in, with its bottom 4 pixels above
                    ' the box.
                    LabelMove(lblNRow, R, B, -1)
                    .BringToFront()
                End With
            End If
        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuScrollTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScrollTop.Click
        MeScrollTop()
    End Sub

    Private Sub mnuScrollBottom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScrollBottom.Click
        MeScrollBottom()
    End Sub
    Private Sub MeScrollTop()
        RtfScrollToTop(RichTextBox1)
    End Sub
    Private Sub MeScrollBottom()
        RtfScrollToBottom(RichTextBox1)
    End Sub

    Private Sub UpdateNRowVisibility()
        mnuViewNumberOfRows.Checked = NRowVisibleFlag
        lblNRow.Visible = NRowVisibleFlag
        UpdateNRow()
        ' The toolbar row height used by MeResize depends on whether lblNRow is visible.
        MeResize()  'might be resizing in response to add or remove of nRow label
    End Sub

    Private Sub mnuViewNumberOfRows_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewNumberOfRows.Click
        NRowVisibleFlag = Not NRowVisibleFlag
        UpdateNRowVisibility()
    End Sub

    Private Sub mnuFilePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePrint.Click
        MePrint()
    End Sub
    Private Sub MePrint()
        RichTextBoxPrintNew("Print Preview - " & Text, RichTextBox1, 0)
    End Sub

    Private Sub MeZoomOut()
        Try
            With RichTextBox1
                ' Each step multiplies by 0.9, so zooming in then out gives 0.99 rather than 1.0;
                ' RichTextBox rejects factors outside 1/64 to 64 and the empty Catch simply stops
                ' further zooming.
                .ZoomFactor = .ZoomFactor * 0.9!
            End With
            MeSelectionChanged()
            UpdateLineNumberValues()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MeZoomIn()
        Try
            With RichTextBox1
                .ZoomFactor = .ZoomFactor * 1.1!
            End With
            MeSelectionChanged()
            UpdateLineNumberValues()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub MeZoom100()
        Try
            RichTextBox1.ZoomFactor = 1.0!
            MeSelectionChanged()
            UpdateLineNumberValues()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub mnuZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoomOut.Click
        MeZoomOut()
    End Sub

    Private Sub mnuZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoomIn.Click
        MeZoomIn()
    End Sub

    Private Sub mnuZoom100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoom100.Click
        MeZoom100()
    End Sub

    ''' <summary>
    ''' KeyPreview is set, so the form sees these keys before the edit box; Ctrl+Insert also resets
    ''' the zoom here.
    ''' </summary>
    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.OemMinus, System.Windows.Forms.Keys.Subtract
                If e.Control Then
                    e.Handled = True
                    MeZoomOut()
                End If
            Case System.Windows.Forms.Keys.Oemplus, System.Windows.Forms.Keys.Add
                If e.Control Then
                    e.Handled = True
                    MeZoomIn()
                End If
            Case System.Windows.Forms.Keys.NumPad0, System.Windows.Forms.Keys.D0, System.Windows.Forms.Keys.Insert
                If e.Control Then
                    e.Handled = True
                    MeZoom100()
                End If

            Case System.Windows.Forms.Keys.F11
                e.Handled = True
                If e.Control Then
                    RtfScrollToTop(RichTextBox1)
                Else
                    RtfScrollPageUp(RichTextBox1)
                End If
            Case System.Windows.Forms.Keys.F12
                e.Handled = True
                If e.Control Then
                    RtfScrollToBottom(RichTextBox1)
                Else
                    RtfScrollPageDown(RichTextBox1)
                End If
        End Select
    End Sub

    Private Sub mnuPopupUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupUndo.Click
        RtfUndo(RichTextBox1)
    End Sub

    Private Sub mnuPopupCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupCut.Click
        MeCut()
    End Sub

    Private Sub mnuPopupCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupCopy.Click
        MeCopy()
    End Sub

    Private Sub mnuPopupPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupPaste.Click
        MePaste()
    End Sub

    Private Sub mnuPopupDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupDelete.Click
        MeDelete()
    End Sub

    Private Sub mnuPopupSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupSelectAll.Click
        RtfSelectAll(RichTextBox1)
    End Sub

    Private Sub mnuViewLineNumbers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewLineNumbers.Click
        LineNumbersVisibleFlag = Not LineNumbersVisibleFlag
        UpdateLineNumbersVisibility()
    End Sub
    Private Sub UpdateLineNumbersVisibility()
        mnuViewLineNumbers.Checked = LineNumbersVisibleFlag
        If LineNumbersVisibleFlag Then
            UpdateLineNumberValues()
        Else
            For i As Integer = 1 To MAX_N_LINE_NUMBER
                lblLineNumber(i).Visible = False
            Next
        End If
        MeResize()
    End Sub

    ''' <summary>
    ''' Shows numbers for the visible lines only, at most MAX_N_LINE_NUMBER of them, using labels 1
    ''' and up.
    ''' </summary>
    Private Sub UpdateLineNumberValues()
        Try
            ' GoToLine suppresses updates while it scrolls and does one update at the end.
            If GoToIpFlag Then Exit Sub
            If LineNumbersVisibleFlag Then
                Dim TopLine, BottomLine, FirstVisible, FirstNotVisible As Integer
                Dim Y As Integer
                ' The extra A gives padding; when the line count gains a digit, for example 99 to
                ' 100, the width changes and the column is rebuilt.
                lblHiddenLineNumberWidth.Text = "A" & CStr(RichTextBox1.Lines.Length)
                If lblHiddenLineNumberWidth.Width <> LineWidth Then
                    InitializeLineNumbers()
                    ' MeResize calls back into this routine, but LineWidth now equals the label
                    ' width so the check above stops the recursion.
                    MeResize()
                End If

                TopLine = RtfGetTopLine(RichTextBox1)
                BottomLine = RtfGetBottomLine(RichTextBox1)
                If BottomLine - TopLine + 1 > MAX_N_LINE_NUMBER Then BottomLine = TopLine + (MAX_N_LINE_NUMBER - 1)
                Y = RichTextBox1.Top + 2
                ' Offset from line index to label index: with TopLine 40, line index 40 goes to
                ' label 1 and shows "41".
                FirstVisible = -TopLine + 1
                FirstNotVisible = RichTextBox1.Top
                For i As Integer = TopLine To BottomLine
                    With lblLineNumber(i + FirstVisible)
                        .Top = Y + RichTextBox1.GetPositionFromCharIndex(RichTextBox1.GetFirstCharIndexFromLine(i)).Y
                        .Visible = (.Top >= FirstNotVisible)
                        .Text = (i + 1).ToString
                    End With
                Next
                ' Labels past the last visible line are hidden so stale numbers do not remain.
                For i As Integer = BottomLine - TopLine + 2 To MAX_N_LINE_NUMBER
                    lblLineNumber(i).Visible = False
                Next
            End If
        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub RichTextBox1_VScroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextBox1.VScroll
        UpdateLineNumberValues()
    End Sub

    ''' <summary>
    ''' LineWidth is both the number column width and the left edge of the edit box; all labels stay
    ''' hidden until UpdateLineNumberValues places them.
    ''' </summary>
    Private Sub InitializeLineNumbers()
        Try
            lblHiddenLineNumberWidth.Text = "A" & CStr(RichTextBox1.Lines.Length)
            LineWidth = lblHiddenLineNumberWidth.Width

            For i As Integer = 1 To MAX_N_LINE_NUMBER
                With lblLineNumber(i)
                    .Left = 0
                    .Width = LineWidth
                    .Visible = False
                End With
            Next
        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Index 0 is unused; the measuring label gets the same font as the number labels so its width
    ''' matches theirs.
    ''' </summary>
    Private Sub InitializeControlArrays()
        Dim Font_Renamed As System.Drawing.Font
        Try
            Font_Renamed = New System.Drawing.Font("Courier New", 8, System.Drawing.FontStyle.Regular)
            lblHiddenLineNumberWidth.Font = Font_Renamed

            Me.SuspendLayout()
            ReDim lblLineNumber(MAX_N_LINE_NUMBER)
            Dim Size_Renamed As System.Drawing.Size = New System.Drawing.Size(63, 14)
            Dim Location_Renamed As System.Drawing.Point = New System.Drawing.Point(0, 0)
            For I As Integer = 1 To MAX_N_LINE_NUMBER
                lblLineNumber(I) = New System.Windows.Forms.Label()
                With lblLineNumber(I)
                    .AutoSize = False
                    .TextAlign = System.Drawing.ContentAlignment.TopRight
                    .BackColor = System.Drawing.SystemColors.Control
                    .ForeColor = System.Drawing.SystemColors.ControlText
                    .Name = PREFIX_LBL_LINE_NUMBER & CStr(I)
                    .Size = Size_Renamed
                    .Text = "lbl" & CStr(I)
                    .Location = Location_Renamed
                    .Font = Font_Renamed
                    .Visible = True
                End With
                Me.Controls.Add(lblLineNumber(I))
            Next I
            ToolStripStatusLabel1.Font = Font_Renamed
            lblNRow.Font = Font_Renamed

            Me.ResumeLayout()
        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try
    End Sub


    Private Sub mnuGoToLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGoToLine.Click
        MeGoToLine()
    End Sub
    ''' <summary>
    ''' The line number runs 1 to NRow and defaults to the caret's current row; the Rtf routines
    ''' take it 0-based.
    ''' </summary>
    Private Sub MeGoToLine()
        Dim OkFlag As Boolean
        Dim NRow, SelectedStart, Column As Integer
        Try


            With RichTextBox1
                NRow = .GetLineFromCharIndex(.Text.Length) + 1
            End With
            RtfGetRowAndColumn(RichTextBox1, SelectedStart, Column)
            AskInt32("Go To Line #", "Enter line #", SelectedStart, OkFlag, 1, NRow, 70, AskIntNewX.Ask2IconIndex.LINE_NUMBER)
            If Not OkFlag Then Exit Sub
            ' Line number updates are held off while the view scrolls, then done once.
            GoToIpFlag = True
            RtfSetTopLine(RichTextBox1, SelectedStart - 1)
            RtfMaximizeVisibleLines(RichTextBox1)
            GoToIpFlag = False
            UpdateLineNumberValues()
            RtfSetCaretToStartOfLine(RichTextBox1, SelectedStart - 1)
        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuFileProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileProperties.Click
        FileProperties(FilePathname)
    End Sub

    Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
        MeOpen()
    End Sub
    ''' <summary>
    ''' Pending changes are offered for saving before another file replaces the text.
    ''' </summary>
    Private Sub MeOpen()
        Dim CancelFlag, ErrorFlag, UserHitCancelFlag, OkFlag As Boolean
        Dim Pathname, BigStr As String
        Try
            CheckIfModified(CancelFlag)
            If CancelFlag Then Exit Sub
            Pathname = FilePathname
            GetInputPathname("Select file to open", Pathname, "", -1, OkFlag, UserHitCancelFlag, 4)
            If Not OkFlag Then Exit Sub
            ' The file is read as a string even for .RTF so a read error stops before FilePathname
            ' changes.
            BigStr = FileContentsReadString(Pathname, ErrorFlag)
            If ErrorFlag Then Exit Sub
            FilePathname = Pathname
            If GetFileExtension(FilePathname, True) = ".RTF" Then
                RichTextBox1.LoadFile(FilePathname)
            Else
                RichTextBox1.Text = BigStr
            End If

            ' Loading fired TextChanged and set the modified flag; clearing it here also refreshes
            ' the caption with the new file name. TextToEdit is not changed, so Restore still
            ' returns the earlier text.
            UpdateModified(False)
        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub UpdateRowAndColumnVisibility()
        mnuViewRowAndColumn.Checked = RowAndColumnVisibleFlag
        StatusStrip1.Visible = RowAndColumnVisibleFlag
        MeResize()
    End Sub

    Private Sub mnuViewRowAndColumn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewRowAndColumn.Click
        RowAndColumnVisibleFlag = Not RowAndColumnVisibleFlag
        UpdateRowAndColumnVisibility()
    End Sub

    Private Sub cmdCallback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCallback.Click
        SaveAndUpdate()
    End Sub

    ''' <summary>
    ''' Apply Changes hands the text to the caller's delegate without closing the form.
    ''' </summary>
    Private Sub SaveAndUpdate()
        Try
            If Not UseCallBackFlag Then Exit Sub
            TextToEdit = RtfTextWithCrlfFix(RichTextBox1)
            If ((OptionMask And EnumBigEditOptionMask.TRIM) <> 0) Then TextToEdit = TextToEdit.Trim
            RoutineToCallBack(TextToEdit)
            ' A later close reports Ok only if the text is saved again after this.
            TextModifiedFlag = False 'not OK that triggers closing the form
            UpdateModified(False)
        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuShowToolbar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuShowToolbar.Click
        Try
            ToolbarVisibleFlag = Not ToolbarVisibleFlag

            UpdateToolbarVisibility()
            ' Toolbar1 is not docked, so it is brought to the front to stay above the other
            ' controls.
            If ToolbarVisibleFlag Then Toolbar1.BringToFront()
        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub UpdateToolbarVisibility()
        Try
            mnuShowToolbar.Checked = ToolbarVisibleFlag
            Toolbar1.Visible = ToolbarVisibleFlag
            MeResize()
        Catch ex As Exception

            ExceptionMessage(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' The whole text is cut out and pasted back through SelectedText so the 6 pixel
    ''' SelectionIndent applies to every line; copying through .Text keeps only the plain
    ''' characters.
    ''' </summary>
    Private Sub UpdateRtf()
        Dim Contents As String
        With RichTextBox1
            .SuspendLayout()
            Contents = .Text
            .Text = String.Empty
            .SelectionIndent = 6
            .SelectedText = Contents
            .SelectionStart = 0
            .ResumeLayout()
        End With
    End Sub
End Class
