Partial Friend Class frmMyMsgBox
    Inherits System.Windows.Forms.Form

    Private Sub mnuShowToolbar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuShowToolbar.Click
        Try

            ToolbarVisibleFlag = Not ToolbarVisibleFlag
            UpdateToolbarVisibility()
            ' Brings the toolbar to the front so it docks above the other controls.
            If ToolbarVisibleFlag Then Toolbar1.BringToFront()
            ' Bit 128 stores the setting globally. A non-empty RegistryHeader also stores it under
            ' that header.
            If OptionMaskTwo And 128 Then
                RegistryWriteBoolean(REG_TOOLBAR_VISIBLE, ToolbarVisibleFlag)
            End If
            If RegistryHeader.Length > 0 Then
                RegistryWriteBoolean(RegistryHeader & REG_SUB_SHOW_TOOLBAR, ToolbarVisibleFlag)
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub UpdateWordWrap()
        ' The flag stays True only while the menu and check box are brought into line with
        ' WordWrapFlag.
        WordwrapUpdateIpFlag = True
        RtfWordwrapSet(RichTextBox1, WordWrapFlag)
        mnuWordWrap.Checked = WordWrapFlag
        CheckBoxSetValue(chkWordwrap, WordWrapFlag)
        UpdateNRow()
        WordwrapUpdateIpFlag = False
    End Sub

    Private Sub UpdateRtf()
        Try
            If String.IsNullOrEmpty(RtfContentsStr) Then
                RichTextBox1.Text = String.Empty
            ElseIf RtfContentsStr.Length < 100000 Then
                UpdateRtf2()
            Else
                RichTextBox1.Text = "Loading... " & RtfContentsStr.Length & " bytes"
                Show()
                Refresh()
                DoEvents()
                MousePush(Me, True)
                UpdateRtf2()
                MousePop(Me)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub UpdateRtf2()
        Try

            If String.IsNullOrEmpty(RtfContentsStr) Then RtfContentsStr = String.Empty

            ' Bit 16384 selects RTF. Otherwise the string is shown as plain text.
            If OptionMaskOne And 16384 Then 'rtf
                RichTextBox1.Rtf = RtfContentsStr
                mnuFilePrint.Text = "&Print..."
            Else 'text
                With RichTextBox1
                    .SuspendLayout()
                    .Text = String.Empty
                    ' The indent is set on the empty box before the text goes in through
                    ' SelectedText, so the inserted text takes the 6-pixel indent. Assigning .Text
                    ' would not carry it.
                    .SelectionIndent = 6
                    .SelectedText = RtfContentsStr
                    .SelectionStart = 0
                    .ResumeLayout()
                End With
                mnuFilePrint.Text = "&Print..."
            End If

            ' Bit 4 puts the clipboard picture at the start. The box is writable only for this
            ' insert and is left read-only afterwards.
            If OptionMaskTwo And 4 Then
                With RichTextBox1
                    .ReadOnly = False
                    .SelectionStart = 0
                    RtfPastePictureFromClipboard(RichTextBox1)
                    .SelectedText = vbCrLf
                    .ReadOnly = True
                End With
            End If

            ' Clears the undo list so the user cannot undo the load itself.
            RtfClearUndoList(RichTextBox1)

            ' The source string is emptied once shown. A later call with nothing new loads an
            ' empty box.
            RtfContentsStr = ""

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub ToolbarInitialize()
        Try

            TbInit(Toolbar1, LocalImageList, TB)
            TbAddWithMenu(Toolbar1, TB(0), 14, "Refresh", mnuRefresh) : TbSep(Toolbar1)
            TbAdd(Toolbar1, TB(1), 9, "Save As...") : TbSep(Toolbar1)
            TbAddWithMenu(Toolbar1, TB(2), 10, "Print...", mnuFilePrint) : TbSep(Toolbar1)
            TbAddWithMenu(Toolbar1, TB(14), 17, "Scroll to Top", mnuScrollTop)
            TbAddWithMenu(Toolbar1, TB(15), 18, "Scroll to Bottom", mnuScrollBottom)
            TbSep(Toolbar1)
            TbAddWithMenu(Toolbar1, TB(11), 28, "Zoom In  (Ctrl++)", mnuZoomIn)
            TbAddWithMenu(Toolbar1, TB(12), 29, "Zoom Out  (Ctrl+-)", mnuZoomOut)
            TbAddWithMenu(Toolbar1, TB(13), 30, "Zoom 100%  (Ctrl+0)", mnuZoom100)
            TbSep(Toolbar1)
            TbAddWithMenu(Toolbar1, TB(3), 12, "Font...", mnuFont) : TbSep(Toolbar1)
            TbAddWithMenu(Toolbar1, TB(4), 13, "Edit TXT source file", mnuEditSource)
            TbAddWithMenu(Toolbar1, TB(5), 1, "Open With...", mnuOpenWith)
            TbSep(Toolbar1)
            TbAddWithMenu(Toolbar1, TB(6), 6, "Find...  (Ctrl+F)", mnuFind)
            TbAddWithMenu(Toolbar1, TB(7), 7, "Find Previous  (Ctrl+F3)", mnuFindPrevious)
            TbAddWithMenu(Toolbar1, TB(8), 8, "Find Next  (F3)", mnuFindNext) : TbSep(Toolbar1)
            TbAddWithMenu(Toolbar1, TB(9), 15, "Replace...  (Ctrl+H)", mnuReplace) : TbSep(Toolbar1)
            TbAddWithMenu(Toolbar1, TB(10), 11, "Properties", mnuFileProperties) : TbSep(Toolbar1)
            TbAddWithMenu(Toolbar1, TB(16), 31, "Go To Line # (Ctrl+G)", mnuGoToLine)
            TbMinimizeWidth(Toolbar1, False)


            MeMenuSetIcon(mnuFileSaveAsText, 9)
            MeMenuSetIcon(mnuFileSaveAsRtf, 9)
            MeMenuSetIcon(mnuSaveScreenshot, 9)
            MeMenuSetIcon(mnuClose, 4)
            MeMenuSetIcon(mnuEditCopy, 20)
            MeMenuSetIcon(mnuEditCut, 21)
            MeMenuSetIcon(mnuEditPaste, 22)
            MeMenuSetIcon(mnuEditDelete, 23)
            MeMenuSetIcon(mnuEditUndo, 24)
            MeMenuSetIcon(mnuEditRedo, 25)
            MeMenuSetIcon(mnuPopupSaveAsText, 9)
            MeMenuSetIcon(mnuSaveAsRichText3, 9)
            MeMenuSetIcon(mnuPopupSaveScreenshot, 9)
            MeMenuSetIcon(mnuPopupPrint, 10)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Toolbar1_ItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        ' Static guard that ignores clicks arriving while a previous click is still being handled.
        ' It is reset after the Try, so an exception does not leave it set.
        Static ff As Boolean = False
        If ff Then Exit Sub
        ff = True
        Try
            Select Case Val(e.ClickedItem.Tag)
                Case TB(0) : MeRefresh()
                Case TB(6) : MeFind()
                Case TB(7) : MeFindPrevious()
                Case TB(8) : MeFindNext()
                Case TB(4) : MeEditText()
                Case TB(5) : MeOpenWith()
                Case TB(3) : MeFont()
                ' Opens the save menu at the point recorded by Toolbar1_MouseClick.
                Case TB(1) : MyPopupMenu.Show(Toolbar1, New Point(PopupX, PopupY))
                Case TB(2) : MePrint()
                Case TB(11) : MeZoomIn()
                Case TB(12) : MeZoomOut()
                Case TB(13) : MeZoom100()
                Case TB(14) : MeScrollTop()
                Case TB(15) : MeScrollBottom()
                Case TB(10) : MeProperties()
                Case TB(9) : MeReplace()
                Case TB(16) : MeGoToLine()
            End Select
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ff = False
    End Sub

    Private Sub Toolbar1_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Toolbar1.MouseClick
        PopupX = e.X
        PopupY = e.Y
    End Sub

    Private Sub mnuPopupSaveAsText_Click(sender As System.Object, e As System.EventArgs) Handles mnuPopupSaveAsText.Click
        MeSaveAsText()
    End Sub

    Private Sub mnuSaveAsRichText3_Click(sender As System.Object, e As System.EventArgs) Handles mnuSaveAsRichText3.Click
        MeSaveAsRtf()
    End Sub

    Private Sub MeMenuSetIcon(ByVal CurMenuItem As System.Windows.Forms.ToolStripMenuItem, ByVal LilConstant As Integer)
        Try
            ' An index outside the image list leaves the item without an icon.
            If LilConstant >= 0 And LilConstant <= LocalImageList.Images.Count - 1 Then
                CurMenuItem.Image = LocalImageList.Images(LilConstant)
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuReplace_Click(sender As System.Object, e As System.EventArgs) Handles mnuReplace.Click
        MeReplace()
    End Sub

    Private Sub MeReplace()
        ' Static values keep the last search, replacement, case option and range, so the dialog
        ' reopens with them.
        Static ReplaceMatchCaseFlag As Boolean = False
        Static ReplaceSearchStr As String = String.Empty
        Static ReplaceReplaceWith As String = String.Empty
        Static ReplaceStartIp As Integer = -1
        Static ReplaceEndIp As Integer = -1
        Dim ff As Boolean

        Try

            If Not UserCanEditContentsFlag Then Exit Sub

            ReplaceDialog(ReplaceStartIp, ReplaceEndIp, FormCaption, ReplaceSearchStr, ReplaceReplaceWith, ReplaceMatchCaseFlag, ff, 0)

            If ff Then

                MousePush(Me, True)

                Dim MyCompareMethod As Microsoft.VisualBasic.CompareMethod
                ' Text comparison matches regardless of case. Binary matches exact case.
                If ReplaceMatchCaseFlag Then MyCompareMethod = CompareMethod.Binary Else MyCompareMethod = CompareMethod.Text

                ' Start 1 and count -1 replace every occurrence. Assigning Text puts back the
                ' whole contents as plain text, so RTF formatting is lost.
                RichTextBox1.Text = Replace(RichTextBox1.Text, ReplaceSearchStr, ReplaceReplaceWith, 1, -1, MyCompareMethod)

                MousePop(Me)

            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub RichTextBox1_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles RichTextBox1.KeyDown
        'allow the richtextbox to handle its stuff if it's editable
        'otherwise, use shortcut keys to scroll
        Try

            ' An editable box keeps its native keys. A read-only box maps the navigation keys to
            ' scrolling, and Ctrl and Alt combinations are left alone.
            If UserCanEditContentsFlag Then Exit Sub
            If e.Control Then Exit Sub
            If e.Alt Then Exit Sub

            Select Case e.KeyCode
                Case Keys.End
                    e.Handled = True
                    RtfScrollToBottom(RichTextBox1)
                Case Keys.Home
                    e.Handled = True
                    RtfScrollToTop(RichTextBox1)
                Case Keys.PageUp
                    e.Handled = True
                    RtfScrollPageUp(RichTextBox1)
                Case Keys.PageDown
                    e.Handled = True
                    RtfScrollPageDown(RichTextBox1)
                Case Keys.Up
                    e.Handled = True
                    RtfScrollLineUp(RichTextBox1)
                Case Keys.Down
                    e.Handled = True
                    RtfScrollLineDown(RichTextBox1)
                Case Keys.Escape
                    ' Escape closes only when there is at most one button or the Close button is
                    ' shown. Bit 1024 asks for confirmation first.
                    If ButtonCount <= 1 Or cmdClose.Visible Then
                        If OptionMaskTwo And 1024 Then If Not OkayToCloseWindow() Then Exit Sub
                        e.Handled = True
                        SelectButton(MyMsgboxResponseEnum.YES)
                    End If
            End Select

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub RichTextBox1_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkClickedEventArgs) Handles RichTextBox1.LinkClicked
        Dim LinkUri As Uri = Nothing
        ' Only absolute URIs with the listed schemes are launched. Anything else, such as file
        ' links, is ignored.
        If Not Uri.TryCreate(e.LinkText, UriKind.Absolute, LinkUri) Then Exit Sub
        Select Case LinkUri.Scheme
            Case Uri.UriSchemeHttp, Uri.UriSchemeHttps, Uri.UriSchemeFtp, Uri.UriSchemeMailto, Uri.UriSchemeNews
                Process.Start(e.LinkText)
        End Select
    End Sub

    Private Sub Me_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            ' A close started by a button press has already been handled.
            If ClosingViaButtonPressFlag Then Exit Sub

            ' Bit 2048 asks for confirmation when the owner or MDI parent closes. The window is
            ' shown and restored first so the user can see which window is asking.
            If OptionMaskTwo And 2048 Then
                If e.CloseReason = Windows.Forms.CloseReason.MdiFormClosing Or _
                e.CloseReason = Windows.Forms.CloseReason.FormOwnerClosing Then
                    Me.Visible = True
                    WindowMakeSureNotMinimized(Me)
                    If Not OkayToCloseWindow() Then e.Cancel = True
                    Exit Sub
                End If
            End If

            ' Bit 1024 asks only when the user closes the window. Other close reasons pass without
            ' asking.
            If OptionMaskTwo And 1024 Then
                Select Case e.CloseReason
                    Case Windows.Forms.CloseReason.UserClosing
                        Me.Visible = True
                        WindowMakeSureNotMinimized(Me)
                        If Not OkayToCloseWindow() Then e.Cancel = True
                        Exit Sub
                End Select
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuEditCut_Click(sender As System.Object, e As System.EventArgs) Handles mnuEditCut.Click
        RtfCut(RichTextBox1)
    End Sub

    Private Sub mnuEditPaste_Click(sender As System.Object, e As System.EventArgs) Handles mnuEditPaste.Click
        RtfPasteText(RichTextBox1)
    End Sub

    Private Sub mnuEditDelete_Click(sender As System.Object, e As System.EventArgs) Handles mnuEditDelete.Click
        RtfDelete(RichTextBox1)
    End Sub

    Private Sub mnuEditUndo_Click(sender As System.Object, e As System.EventArgs) Handles mnuEditUndo.Click
        RtfUndo(RichTextBox1)
    End Sub

    Private Sub mnuEditRedo_Click(sender As System.Object, e As System.EventArgs) Handles mnuEditRedo.Click
        RtfRedo(RichTextBox1)
    End Sub

    Private Sub RichTextBox1_TextChanged(sender As System.Object, e As System.EventArgs) Handles RichTextBox1.TextChanged
        UpdateButtons() : UpdateNRow()
        UpdateLineNumberValues()
    End Sub

    Private Sub UpdateButtons()
        Dim ff As Boolean
        Try

            ' Skipped while CloseIpFlag is set, so controls are not updated during close.
            If CloseIpFlag Then Exit Sub

            ' Find Next and Find Previous stay disabled until there is a search string.
            ff = MyMsgBoxSearchStr.Length > 0
            mnuFindPrevious.Enabled = ff : mnuFindNext.Enabled = ff
            TbButtonEnable(Toolbar1, TB(7), ff)
            TbButtonEnable(Toolbar1, TB(8), ff)

            ff = RichTextBox1.SelectionLength > 0
            mnuEditCut.Enabled = ff : mnuEditCopy.Enabled = ff : mnuEditDelete.Enabled = ff

            ff = RichTextBox1.CanUndo
            mnuEditUndo.Enabled = ff


            ff = RichTextBox1.CanRedo
            mnuEditRedo.Enabled = ff

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub RichTextBox1_SelectionChanged(sender As System.Object, e As System.EventArgs) Handles RichTextBox1.SelectionChanged
        UpdateButtons() : MeSelectionChanged()
    End Sub

    Private Sub mnuEdit_DropDownOpened(sender As System.Object, e As System.EventArgs) Handles mnuEdit.DropDownOpened
        UpdateUndo()
    End Sub

    Private Sub UpdateUndo()
        Try

            If RichTextBox1.UndoActionName.Length > 0 Then
                mnuEditUndo.Text = "Undo " & RichTextBox1.UndoActionName
                mnuEditUndo.Enabled = True
            Else
                mnuEditUndo.Text = "Undo"
                mnuEditUndo.Enabled = False
            End If
            If RichTextBox1.RedoActionName.Length > 0 Then
                mnuEditRedo.Text = "Redo " & RichTextBox1.RedoActionName
                mnuEditRedo.Enabled = True
            Else
                mnuEditRedo.Text = "Redo"
                mnuEditRedo.Enabled = False
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuScrollTop_Click(sender As System.Object, e As System.EventArgs) Handles mnuScrollTop.Click
        MeScrollTop()
    End Sub

    Private Sub mnuScrollBottom_Click(sender As System.Object, e As System.EventArgs) Handles mnuScrollBottom.Click
        MeScrollBottom()
    End Sub

    Private Sub MeScrollTop()
        RtfScrollToTop(RichTextBox1)
    End Sub

    Private Sub MeScrollBottom()
        RtfScrollToBottom(RichTextBox1)
    End Sub


    Private Sub MePrint()

        'this routine is shared
        RichTextBoxPrintNew("Print Preview - " & Me.Text, RichTextBox1, 0)

    End Sub

    Private Sub UpdateNRow()
        Try

            ' Skipped while hidden. UpdateNRowVisibility calls this again when the label is shown.
            If lblNRow.Visible = False Then Exit Sub

            With RichTextBox1
                ' The line index of the end of the text, plus 1, gives the row count. With word
                ' wrap on, this counts displayed lines, so wrap changes call this again.
                Dim NRow As Integer = .GetLineFromCharIndex(.Text.Length) + 1
                Dim X As Integer = .Left + .Width
                Dim Y As Integer = .Top - 4
                With lblNRow
                    .Text = Plural(NRow, "row", 1)
                    ' Right-aligns the label with the box's right edge and places it 4 pixels
                    ' above the box.
                    X -= .Width : Y -= .Height
                    LabelMove(lblNRow, X, Y, -1)
                    .BringToFront()
                End With
            End With

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


    Private Sub mnuViewStatusBar_Click(sender As System.Object, e As System.EventArgs) Handles mnuViewStatusBar.Click
        StatusBarVisibleFlag = Not StatusBarVisibleFlag : UpdateStatusBarVisibility()
    End Sub

    Private Sub MeSelectionChanged()
        Dim ColNum, RowNum As Integer
        RtfGetRowAndColumn(RichTextBox1, RowNum, ColNum)
        ToolStripStatusLabel1.Text = "row " & RowNum & "     " & "column " & ColNum
        UpdateButtons()
    End Sub

    Private Sub mnuViewNumberOfRows_Click(sender As System.Object, e As System.EventArgs) Handles mnuViewNumberOfRows.Click
        NRowVisibleFlag = Not NRowVisibleFlag : UpdateNRowVisibility()
    End Sub

    Private Sub UpdateToolbarVisibility()
        Try

            mnuShowToolbar.Checked = ToolbarVisibleFlag
            Toolbar1.Visible = ToolbarVisibleFlag
            ' Bit 2 shows the URL box in place of the word-wrap check box. Both are hidden along
            ' with the toolbar.
            txtUrl.Visible = ToolbarVisibleFlag And CBool(OptionMaskTwo And 2)
            chkWordwrap.Visible = ToolbarVisibleFlag And Not CBool(OptionMaskTwo And 2)
            MeResize()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub UpdateNRowVisibility()
        mnuViewNumberOfRows.Checked = NRowVisibleFlag
        lblNRow.Visible = NRowVisibleFlag : UpdateNRow()
    End Sub

    Private Sub UpdateStatusBarVisibility()
        mnuViewStatusBar.Checked = StatusBarVisibleFlag
        StatusStrip1.Visible = StatusBarVisibleFlag
        MeResize()
    End Sub

    Private Sub mnuPopupPrint_Click(sender As System.Object, e As System.EventArgs) Handles mnuPopupPrint.Click
        MePrint()
    End Sub

    Private Sub MeZoomOut()
        Try
            ' Zoom steps are not inverses: 1.0 zoomed in and then out gives 0.99. A ZoomFactor
            ' outside the range 1/64 to 64 throws, and the error is ignored, leaving the zoom
            ' unchanged.
            RichTextBox1.ZoomFactor = RichTextBox1.ZoomFactor * 0.9!
            UpdateLineNumberValues()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub MeZoomIn()
        Try
            RichTextBox1.ZoomFactor = RichTextBox1.ZoomFactor * 1.1!
            UpdateLineNumberValues()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub MeZoom100()
        Try
            RichTextBox1.ZoomFactor = 1
            UpdateLineNumberValues()
        Catch ex As Exception

        End Try
    End Sub


    Private Sub mnuZoomOut_Click(sender As System.Object, e As System.EventArgs) Handles mnuZoomOut.Click
        MeZoomOut()
    End Sub

    Private Sub mnuZoomIn_Click(sender As System.Object, e As System.EventArgs) Handles mnuZoomIn.Click
        MeZoomIn()
    End Sub


    Private Sub mnuZoom100_Click(sender As System.Object, e As System.EventArgs) Handles mnuZoom100.Click
        MeZoom100()
    End Sub

    Private Sub chkWordwrap_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkWordwrap.CheckedChanged
        ToggleWordwrap()
    End Sub

    Private Function OkayToCloseWindow() As Boolean
        Dim ff As MsgBoxResult
        Dim MsgStr As String
        Dim NSecond As Long

        If SkipCloseConfirmationFlag Then Return True
        ' A close within a second of TitlebarDownTime skips the prompt. DateDiff counts
        ' whole-second boundaries crossed, so the gap can be just under two seconds.
        NSecond = DateDiff(DateInterval.Second, TitlebarDownTime, Now)
        If NSecond <= 1 Then Return True

        MsgStr = Me.Text & vbCrLf & vbCrLf & "Close this window?"
        ' DefaultButton2 makes No the default, so pressing Enter keeps the window open.
        ff = MyMsgBox2(MsgStr, MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Confirm Close Window", MMB2.NONE, 512, 0, 0, "", "", "")
        OkayToCloseWindow = ff = MsgBoxResult.Yes
    End Function

    Private Sub mnuViewLineNumbers_Click(sender As System.Object, e As System.EventArgs) Handles mnuViewLineNumbers.Click
        LineNumbersVisibleFlag = Not LineNumbersVisibleFlag
        UpdateLineNumbersVisibility()
    End Sub

    Private Sub UpdateLineNumbersVisibility()
        Dim i As Integer
        mnuViewLineNumbers.Checked = LineNumbersVisibleFlag
        If LineNumbersVisibleFlag Then
            UpdateLineNumberValues()
        Else
            ' Hides every label, whether or not it was in use.
            For i = 1 To MAX_N_LINE_NUMBER
                lblLineNumber(i).Visible = False
            Next i
        End If
        MeResize()
    End Sub

    Private Sub UpdateLineNumberValues()
        Try

            Dim TopLine As Integer
            Dim BottomLine As Integer
            Dim ControlIp As Integer
            Dim TopOffset As Integer
            Dim IncrementIp As Integer
            Dim RtfFirstPos As Integer
            Dim i As Integer

            ' Skipped while GoToIpFlag is set.
            If GoToIpFlag Then Exit Sub

            If LineNumbersVisibleFlag Then
                ' The hidden label measures the widest number plus one spare character. When the
                ' line count gains a digit (for example 99 to 100 lines), the width changes, and
                ' the gutter and layout are rebuilt.
                lblHiddenLineNumberWidth.Text = "A" & RichTextBox1.Lines.Length
                If lblHiddenLineNumberWidth.Width <> LineWidth Then
                    InitializeLineNumbers()
                    MeResize()
                End If

                TopLine = RtfGetTopLine(RichTextBox1)
                BottomLine = RtfGetBottomLine(RichTextBox1)
                ' Limits the count to MAX_N_LINE_NUMBER so that i + IncrementIp never passes the
                ' end of lblLineNumber.
                If BottomLine - TopLine + 1 > MAX_N_LINE_NUMBER Then BottomLine = TopLine + MAX_N_LINE_NUMBER - 1

                TopOffset = RichTextBox1.Top + 2
                ' Maps text lines onto the label array, which starts at 1. Example: TopLine 40
                ' gives IncrementIp -39, so label 1 shows "41", because line indexes start at 0
                ' and the display adds 1.
                IncrementIp = -TopLine + 1
                RtfFirstPos = RichTextBox1.Top
                For i = TopLine To BottomLine
                    With lblLineNumber(i + IncrementIp)
                        .Top = TopOffset + RichTextBox1.GetPositionFromCharIndex(RichTextBox1.GetFirstCharIndexFromLine(i)).Y
                        ' TopOffset starts at RichTextBox1.Top + 2, so this test is always true
                        ' here. Visibility is really controlled by the clamp above and the hiding
                        ' loop below.
                        .Visible = TopOffset >= RtfFirstPos
                        .Text = (i + 1).ToString
                    End With
                Next i
                ' Hides the labels left over from a taller view. Example: 25 lines shown (0 to 24)
                ' leaves labels 26 to MAX_N_LINE_NUMBER hidden.
                For ControlIp = BottomLine - TopLine + 2 To MAX_N_LINE_NUMBER
                    lblLineNumber(ControlIp).Visible = False
                Next ControlIp
            End If

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


    Private Sub RichTextBox1_VScroll(sender As System.Object, e As System.EventArgs) Handles RichTextBox1.VScroll
        UpdateLineNumberValues()
    End Sub

    Private Sub InitializeLineNumbers()
        Dim i As Integer
        Try
            lblHiddenLineNumberWidth.Text = "A" & RichTextBox1.Lines.Length
            ' Cached so that UpdateLineNumberValues rebuilds only when the measured width changes.
            LineWidth = lblHiddenLineNumberWidth.Width

            For i = 1 To MAX_N_LINE_NUMBER
                With lblLineNumber(i)
                    .Left = 0
                    .Width = LineWidth
                    .Visible = False
                End With
            Next i

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Class
