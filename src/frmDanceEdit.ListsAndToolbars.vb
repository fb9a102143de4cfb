Option Strict Off
Option Explicit On

Imports CSDS1PrintListY
Imports CSDS1RoutY
Imports CSDS2ConstsY
Imports CSDS2RoutX
Imports CSDS2RoutY
Imports CSDS2FileListsRoutX
Imports CSDS2GeneralRoutX
Imports CSDS2Paths
Imports CSDS2Utils
Imports CSDS2WindowRout


Partial Friend Class frmDanceEdit
    Inherits System.Windows.Forms.Form

    Private Sub MeTemplateImport2(ByRef TemplateName As String)
        Try

            Dim bAnyNonEmpty As Boolean
            Dim Ctr As Integer

            Dim iTemplateId As Integer
            iTemplateId = Csds2X.DanceManager.TemplateNameToTemplateId(TemplateName)
            If iTemplateId <= 0 Then
                MsgBox("Template '" & TemplateName & "' not found")
                Exit Sub
            End If

            ' Frames 0 to 19 are all checked. Confirmation is asked only when at least one
            ' sequence list holds non-blank text; titles alone do not count.
            bAnyNonEmpty = False
            For Ctr = 0 To 19
                If (txtSequenceList(Ctr).Text.Trim.Length > 0) Then
                    bAnyNonEmpty = True
                End If
            Next Ctr

            If bAnyNonEmpty Then
                Dim msg As String
                Dim result As Microsoft.VisualBasic.MsgBoxResult
                msg = "One or more frames are not empty." & vbNewLine & vbNewLine & _
                      "Overwrite dance with template '" & TemplateName & "' ?"
                ' vbDefaultButton2 makes Cancel the default, so pressing Enter keeps the
                ' current frames.
                result = MyMsgBox2X.MyMsgBox2(msg, _
                                              vbQuestion Or vbOKCancel Or vbDefaultButton2, _
                                              "Confirm overwrite", _
                                              MyMsgBox2X.MMB2.ME, _
                                              0, 0, 0, "", "", "")
                If result <> MsgBoxResult.Ok Then
                    Exit Sub
                End If
            End If

            Dim rec As DatabaseCsdsX.DanceTemplateRecord
            rec = Csds2X.DanceManager.TemplateGetRecByTemplateId(iTemplateId)
            ' The id lookup and the record lookup are separate calls, so the record is checked
            ' again before any frame is overwritten.
            If rec.TemplateId <= 0 Then
                MsgBox("DanceManager.TemplateGetRecByTemplateId - TemplateId=" & iTemplateId & " not found")
                Exit Sub
            End If

            ' All twenty frames are replaced, including frames the template leaves empty.
            For i As Integer = 0 To 19
                With rec.Frame(i)
                    txtFrameTitle(i).Text = .Title
                    txtSequenceList(i).Text = .SeqList
                    FrameBackgroundColor(i) = .BgColor
                    ' A stored black background is never kept; it is replaced with white.
                    If (FrameBackgroundColor(i) = Color.Black) Then FrameBackgroundColor(i) = Color.White
                    DanceInfoRec.Frame(i).SeqFilterMask = .SeqFilterMask
                End With
            Next i

            ' These steps run only after every frame has been copied. They repaint the colours
            ' and apply the new masks, then record the template as the last used and add it to
            ' the history menu.
            RefreshBackgroundColors()
            UpdateSeqFilter(-1)
            RegistryX.RegistryWriteString(REG_LAST_TEMPLATE, TemplateName)
            TemplateHistory.Add(TemplateName, "", "")
            TemplateHistory.RegistryWrite()
            TemplateHistoryMenuPopulate()

            Dim msg2 As String
            msg2 = "Template '" & TemplateName & "' successfully imported."
            NotificationRout.Notification(System.Windows.Forms.Form.ActiveForm, _
                                                  "Success", _
                                                  msg2, _
                                                  14.0#, _
                                                  NotificationRout.NotificationFormSize.MEDIUM, _
                                                  NotificationRout.NotificationFormLocn.SCREEN_CENTER)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both the button being cleared and the button being set. Testing
    ''' Checked means one format change marks the dance modified only once.
    ''' </summary>
    Private Sub optScreenFormatFull_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optScreenFormatFull.CheckedChanged
        If optScreenFormatFull.Checked Then
            UpdateModified(True)
        End If
    End Sub

    Private Sub optScreenFormatNormal_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optScreenFormatNormal.CheckedChanged
        If optScreenFormatNormal.Checked Then
            UpdateModified(True)
        End If
    End Sub

    Private Sub optScreenFormatSplit_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optScreenFormatSplit.CheckedChanged
        If optScreenFormatSplit.Checked Then
            UpdateModified(True)
        End If
    End Sub

    Private Sub SSTab1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSTab1.SelectedIndexChanged
        Try

            Dim tab As Integer = SSTab1.SelectedIndex
            PanelNotUsed.Visible = (tab = 0)
            txtUsedList.Visible = (tab = 1)
            lblUsedList.Visible = (tab = 1)
            ToolbarUsed.Visible = (tab = 1)
            txtHeldList.Visible = (tab = 2)
            lblHeldList.Visible = (tab = 2)
            ToolbarHeld.Visible = (tab = 2)
            lblDatesExcludeHeader.Visible = (tab = 8)
            GridDateFilter.Visible = (tab = 8)
            GroupBoxDateButtons.Visible = (tab = 8)
            panelDateFilter.Visible = (tab = 8)
            panelSeqFilter.Visible = (tab = 9)
            panelDisplay.Visible = (tab = 6)
            panelCallFilter.Visible = (tab = 7)
            panelSightCall.Visible = (tab = 3)
            panelTimer.Visible = (tab = 5)
            panelDocuments.Visible = (tab = 4)
            ' Each panel is visible on exactly one tab index. MeResize runs after the
            ' visibility changes so the layout uses the panel now shown.
            panelOtherFields.Visible = (tab = TAB_OTHER_FIELDS)
            MeResize()

            ' The call filter scan starts every time tab 7 is selected, not only the first
            ' time.
            If (tab = 7) Then
                CallFilterStartScan("")
            End If

            If tab = 3 Then
                ComboSightListAfterSelected()
            ElseIf tab = 4 Then
                DocumentsPopulate(-1)
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub txtDanceDescription_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDanceDescription.TextChanged
        UpdateModified(True)
    End Sub

    Private Sub txtDanceDescription_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtDanceDescription.KeyUp
        ' The caption is refreshed on KeyUp, not TextChanged, so text set by code does not
        ' change the window title.
        Me.Text = txtDanceDescription.Text.Trim & " -- Edit dance"
    End Sub

    Private Sub txtFrameTitleTextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        UpdateModified(True)
    End Sub

    Private Sub txtFrameTitleEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Integer = NetMisc.ControlArrayIndex(eventSender, PREFIX_TXT_FRAME_TITLE)
        Misc.TextBoxHighlight(txtFrameTitle(Index))
        ActiveFrameIndex = Index
    End Sub

    Private Sub txtFrameTitleKeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        ' Return moves focus to the same frame's sequence list. Handled stops the key from
        ' also reaching the title box.
        If Asc(eventArgs.KeyChar) = System.Windows.Forms.Keys.Return Then
            eventArgs.Handled = True
            Dim Index As Integer = NetMisc.ControlArrayIndex(eventSender, PREFIX_TXT_FRAME_TITLE)
            Misc.SetFocusTo(txtSequenceList(Index))
        End If
    End Sub

    Private Sub txtSequenceListTextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            Dim Index As Integer = NetMisc.ControlArrayIndex(eventSender, PREFIX_TXT_SEQUENCE_LIST)
            UpdateModified(True)

            Dim bEnable As Boolean
            bEnable = (txtSequenceList(Index).Text.Trim.Length > 0)
            ' Clear (3), sort (5), shuffle (6) and frequency count (7) act on the sequence
            ' list, so they are enabled only while the list holds non-blank text.
            ToolbarRoutX.TbButtonEnable(ToolbarFrame(Index), TB(3), bEnable)
            ToolbarRoutX.TbButtonEnable(ToolbarFrame(Index), TB(5), bEnable)   ' sort by seq ID
            ToolbarRoutX.TbButtonEnable(ToolbarFrame(Index), TB(6), bEnable)   ' shuffle
            ToolbarRoutX.TbButtonEnable(ToolbarFrame(Index), TB(7), bEnable)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub txtSequenceListDoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Integer = NetMisc.ControlArrayIndex(eventSender, PREFIX_TXT_SEQUENCE_LIST)
        MeFrameEditText(Index)
    End Sub

    Private Sub txtSequenceListEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Integer = NetMisc.ControlArrayIndex(eventSender, PREFIX_TXT_SEQUENCE_LIST)
        ActiveFrameIndex = Index
    End Sub

    Private Sub txtSequenceListKeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
        If eventArgs.Control Then
            ' Ctrl+A is marked handled so the key stops here and TextBoxHighlight alone
            ' handles the selection.
            If eventArgs.KeyCode = Keys.A Then
                eventArgs.Handled = True
                Dim Index As Integer = NetMisc.ControlArrayIndex(eventSender, PREFIX_TXT_SEQUENCE_LIST)
                Misc.TextBoxHighlight(txtSequenceList(Index))
            End If
        End If
    End Sub

    Private Sub txtUsedList_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtUsedList.TextChanged
        Try
            UpdateModified(True)

            Dim bEnable As Boolean
            bEnable = (txtUsedList.Text.Trim.Length > 0)
            ' Grid edit (0), validate (2), frequency count (3) and clear (4) need a non-blank
            ' list. Background colour (1) stays enabled whatever the list holds.
            ToolbarRoutX.TbButtonEnable(ToolbarUsed, TU(0), bEnable)
            ToolbarRoutX.TbButtonEnable(ToolbarUsed, TU(2), bEnable)
            ToolbarRoutX.TbButtonEnable(ToolbarUsed, TU(3), bEnable)
            ToolbarRoutX.TbButtonEnable(ToolbarUsed, TU(4), bEnable)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub txtUsedList_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtUsedList.KeyDown
        If eventArgs.Control Then
            If eventArgs.KeyCode = Keys.A Then
                eventArgs.Handled = True
                Misc.TextBoxHighlight(txtUsedList)
            End If
        End If
    End Sub

    Private Sub txtHeldList_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHeldList.TextChanged
        Try
            UpdateModified(True)

            Dim bEnable As Boolean
            bEnable = (txtHeldList.Text.Trim.Length > 0)
            ToolbarRoutX.TbButtonEnable(ToolbarHeld, TSH(0), bEnable)
            ToolbarRoutX.TbButtonEnable(ToolbarHeld, TSH(2), bEnable)
            ToolbarRoutX.TbButtonEnable(ToolbarHeld, TSH(3), bEnable)
            ToolbarRoutX.TbButtonEnable(ToolbarHeld, TSH(4), bEnable)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub txtHeldList_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtHeldList.KeyDown
        If eventArgs.Control Then
            If eventArgs.KeyCode = Keys.A Then
                eventArgs.Handled = True
                Misc.TextBoxHighlight(txtHeldList)
            End If
        End If
    End Sub

    Private Sub ProblemModify(ByVal BoolVal As Boolean)
        ' There are fifteen problem check boxes, indexes 0 to 14.
        For i As Integer = 0 To 14
            CheckBoxRoutX.CheckBoxSetValue(chkProblem(i), BoolVal)
        Next i
    End Sub

    Private Sub ToolbarDate_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarDate.ItemClicked
        ' Re-entrancy guard: a click arriving while a previous click is still being handled is
        ' ignored. Busy is reset after the Try block so a caught exception does not leave the
        ' toolbar locked.
        Static Busy As Boolean = False

        If Busy Then Exit Sub
        Busy = True

        Try
            Dim Val As Double = Conversion.Val(eventArgs.ClickedItem.Tag)
            ' TD(2) sets today's date, TD(0) opens the date editor and TD(1) clears the date
            ' after confirmation.
            If Val = TD(2) Then
                DanceDate = Today
                UpdateDate()
                SetUpDown()
                UpdateModified(True)
            ElseIf Val = TD(0) Then
                MeDateEdit()
            ElseIf Val = TD(1) Then
                Dim message As String
                message = "Clear the Date?"
                Dim result As MsgBoxResult
                result = MyMsgBox2X.MyMsgBox2(message, _
                                              vbQuestion Or vbOKCancel Or vbDefaultButton2, _
                                              "Confirm Clear", _
                                              MyMsgBox2X.MMB2.CALENDAR, _
                                              0, 0, 0, "", "", "")
                If result = MsgBoxResult.Ok Then
                    ' Clearing skips SetUpDown. UpdateDate disables the up/down control itself
                    ' when the date is not valid.
                    DanceDate = Nothing
                    UpdateDate()
                    UpdateModified(True)
                End If
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

        Busy = False
    End Sub

    Private Sub MeDateEdit()
        Try
            Dim OK As Boolean

            ' OK reports whether the editor accepted a date. Nothing else is refreshed or
            ' marked modified when it is cancelled.
            DateTimeEditX.DateEditByDate("", DanceDate, DateFormatGrid, OK)
            If OK Then
                UpdateDate()
                SetUpDown()
                UpdateModified(True)
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub UpdateDate()
        Try
            ' An invalid date blanks both labels and disables UpDownDateNew.
            If Not DateTimeRoutX.DateIsValid(DanceDate) Then
                lblDate.Text = ""
                lblDayOfWeek.Text = ""
                UpDownDateNew.Enabled = False
            Else
                lblDate.Text = " " & TimeConvertX.GetDateStrFromDate(DanceDate)
                ' "dddd" gives the full weekday name in the current culture.
                lblDayOfWeek.Text = Format(DanceDate, "dddd")
                UpDownDateNew.Enabled = True
            End If

            ' The clear-date button is enabled only while there is a valid date to clear.
            ToolbarRoutX.TbButtonEnable(ToolbarDate, TD(1), DateTimeRoutX.DateIsValid(DanceDate))

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub ToolbarDocuments_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarDocuments.ItemClicked
        Static Busy As Boolean = False

        If Busy Then Exit Sub
        Busy = True

        Try
            Dim Val As Double = Conversion.Val(eventArgs.ClickedItem.Tag)
            If Val = TA(0) Then
                DocumentNew()
            ElseIf Val = TA(1) Then
                DocumentEditTitle()
            ElseIf Val = TA(2) Then
                DocumentBrowse()
            ElseIf Val = TA(3) Then
                DocumentView()
            ElseIf Val = TA(4) Then
                DocumentRemove()
            ElseIf Val = TA(5) Then
                DocumentListClear()
            ElseIf Val = TA(6) Then
                DocumentMoveToTop()
            ElseIf Val = TA(7) Then
                DocumentMoveOneUp()
            ElseIf Val = TA(8) Then
                DocumentMoveOneDown()
            ElseIf Val = TA(9) Then
                DocumentMoveToBottom()
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

        Busy = False
    End Sub

    Private Sub ToolbarQuick_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarQuick.ItemClicked
        Static Busy As Boolean = False

        If Busy Then Exit Sub
        Busy = True

        Try
            Dim Val As Double = Conversion.Val(eventArgs.ClickedItem.Tag)
            If Val = TQ(0) Then
                MeQuickListNew()
            ElseIf Val = TQ(2) Then
                Csds2X.MusicQuick.ListSelect(comboQuickList)
            ElseIf Val = TQ(1) Then
                MeQuickListClear()
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

        Busy = False
    End Sub

    Private Sub ToolbarFrameItemClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs)
        ' The frame number comes from the sender control's name after PREFIX_TOOLBAR_FRAME, so
        ' one handler serves all twenty toolbars.
        Dim Index As Integer = NetMisc.ControlArrayIndex(eventSender, PREFIX_TOOLBAR_FRAME)
        ' A Static local is shared by every call on this form instance. One busy flag
        ' therefore guards all twenty frame toolbars, not each toolbar separately.
        Static Busy As Boolean = False

        If Busy Then Exit Sub
        Busy = True

        Try
            Dim Val As Integer
            Val = NetMisc.ValInt32(eventArgs.ClickedItem.Tag.ToString)
            If Val = TB(0) Then
                MeFrameBrowse(Index)
            ElseIf Val = TB(1) Then
                MeFrameEditItem(Index)
            ElseIf Val = TB(2) Then
                MeFrameEditText(Index)
            ElseIf Val = TB(3) Then
                MeFrameClear(Index)
            ElseIf Val = TB(4) Then
                MeFrameBackcolor(Index)
            ElseIf Val = TB(5) Then
                MeFrameSortOrShuffle(Index, EnumFrameSortBy.SequenceIdAscending)
            ElseIf Val = TB(6) Then
                MeFrameSortOrShuffle(Index, EnumFrameSortBy.Shuffle)
            ElseIf Val = TB(7) Then
                MeFrameFreqCount(Index)
            ElseIf Val = TB(8) Then
                MoveToTop(Index)
            ElseIf Val = TB(9) Then
                MoveOneUp(Index)
            ElseIf Val = TB(10) Then
                MoveOneDown(Index)
            ElseIf Val = TB(11) Then
                MoveToBottom(Index)
            ElseIf Val = TB(12) Then
                MeFrameAddFromDate(Index)
            ElseIf Val = TB(13) Then
                MeFrameAddFromDance(Index)
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")

        End Try

        Busy = False
    End Sub

    Private Sub ToolbarUsed_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarUsed.ItemClicked
        Static Busy As Boolean = False

        If Busy Then Exit Sub
        Busy = True

        Try
            Dim Val As Double = Conversion.Val(eventArgs.ClickedItem.Tag)
            If Val = TU(0) Then

                Dim modified As Boolean
                Dim frmSeqGrid As New frmSeqGridList
                With frmSeqGrid
                    .FormCaption = "Used Sequences"
                    .FormIcon = MainX.MIL.EDIT_ITEM
                    .PopulateFromRangeStr(txtUsedList.Text)
                    .NameOfList = "Used Sequences"
                    .ShowAddToPrintListFlag = True
                    .ShowAddToDanceFlag = False
                    .ShowMoveToAnotherDbFlag = False
                    .ShowDialog()
                    modified = .ModifiedFlag
                    ' The text box is written back only when the grid dialog reports a change,
                    ' so closing it unchanged leaves the dance unmodified.
                    If modified Then
                        txtUsedList.Text = .ContentsStr
                    End If
                End With
                frmSeqGrid.Dispose()
                frmSeqGrid = Nothing

                If modified Then
                    UpdateModified(True)
                End If


            ElseIf Val = TU(1) Then
                MeUsedBackcolor()
            ElseIf Val = TU(2) Then
                MousePointerX.MousePush(Me, True)
                Dim objPrintList As New clsPrintList
                ' The list is upper-cased before validation. The text box is replaced only
                ' when validation succeeds, so an invalid list is left as the user typed it.
                Dim Str As String = txtUsedList.Text.Trim.ToUpper
                Dim OK As Boolean
                SeqListX.SeqListValidateThenReplaceFromStr(objPrintList, Str, OK, "'Used sequences' list", TAB_OTHER_FIELDS)
                If (OK) Then
                    With objPrintList
                        .AfterMultipleChanges()
                        ' The validated print list is turned back into a range string, then
                        ' descriptions are added, so the text box ends up with the rebuilt
                        ' form and not the raw input.
                        .GetAllDataInStringFormat(Str, Nothing)
                    End With
                    SeqRout2X.SeqAddDescriptionToRangeStr(Str)
                    txtUsedList.Text = Str
                End If
                objPrintList = Nothing
                MousePointerX.MousePop(Me)
            ElseIf Val = TU(3) Then
                ' Index 20 lies outside the frame range 0 to 19. The Used toolbar passes it to
                ' MeFrameFreqCount for the used list.
                MeFrameFreqCount(20)
            ElseIf Val = TU(4) Then
                Dim message As String
                message = "Clear the 'Used sequences' list?"

                Dim result As MsgBoxResult
                result = MyMsgBox2X.MyMsgBox2(message, _
                                              vbQuestion Or vbOKCancel Or vbDefaultButton2, _
                                              "Confirm Clear", _
                                              MyMsgBox2X.MMB2.MICROPHONE, _
                                              0, 0, 0, "", "", "")
                ' Clearing goes through TextChanged, which marks the dance modified and
                ' disables the list buttons.
                If result = MsgBoxResult.Ok Then
                    txtUsedList.Text = ""
                End If

            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")

        End Try

        Busy = False
    End Sub

    Private Sub MoveOneDown(ByVal Index As Integer)
        Dim Ctr As Integer
        Dim Str As String
        Dim OldColor As System.Drawing.Color
        Dim OldMask As Short

        ' The last frame (19) has no successor, so only 0 to 18 can move down.
        If (Index < 0 Or Index > 18) Then Exit Sub

        ' MoveIpFlag is shared by all four move routines, so a move started while another is
        ' running is dropped. It is cleared after the Try block, so a caught exception still
        ' releases it.
        If (MoveIpFlag) Then Exit Sub
        MoveIpFlag = True

        Try
            Ctr = Index + 1

            ' A frame is four parallel pieces: title, sequence list, background colour and
            ' filter mask. All four must move together, or one frame's mask or colour ends up
            ' on another frame's sequences. Setting the Text properties also raises
            ' TextChanged, which marks the dance modified.
            Str = txtFrameTitle(Index).Text
            txtFrameTitle(Index).Text = txtFrameTitle(Ctr).Text  'swap
            txtFrameTitle(Ctr).Text = Str

            Str = txtSequenceList(Index).Text
            txtSequenceList(Index).Text = txtSequenceList(Ctr).Text   'swap
            txtSequenceList(Ctr).Text = Str

            OldColor = FrameBackgroundColor(Index)
            FrameBackgroundColor(Index) = FrameBackgroundColor(Ctr)
            FrameBackgroundColor(Ctr) = OldColor
            OldMask = DanceInfoRec.Frame(Index).SeqFilterMask
            DanceInfoRec.Frame(Index).SeqFilterMask = DanceInfoRec.Frame(Ctr).SeqFilterMask
            DanceInfoRec.Frame(Ctr).SeqFilterMask = OldMask
            RefreshBackgroundColors()

            ' The active frame follows the frame that moved, so a repeated move keeps acting
            ' on the same frame.
            ActiveFrameIndex = Ctr
            Misc.SetFocusTo(txtFrameTitle(ActiveFrameIndex))
            UpdateSeqFilter(-1)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

        MoveIpFlag = False
    End Sub

    Private Sub MoveOneUp(ByVal Index As Integer)

        Dim Ctr As Integer
        Dim Str As String
        Dim SwapColor As System.Drawing.Color
        Dim MaskFlag As Short

        ' Frame 0 has no predecessor, so only 1 to 19 can move up.
        If (Index < 1 Or Index > 19) Then Exit Sub

        If (MoveIpFlag) Then Exit Sub
        MoveIpFlag = True

        Try
            Ctr = Index - 1

            ' Title, sequence list, colour and mask are swapped as one unit to keep the
            ' parallel arrays aligned.
            Str = txtFrameTitle(Index).Text
            txtFrameTitle(Index).Text = txtFrameTitle(Ctr).Text  'swap
            txtFrameTitle(Ctr).Text = Str

            Str = txtSequenceList(Index).Text
            txtSequenceList(Index).Text = txtSequenceList(Ctr).Text   'swap
            txtSequenceList(Ctr).Text = Str

            SwapColor = FrameBackgroundColor(Index)
            FrameBackgroundColor(Index) = FrameBackgroundColor(Ctr)
            FrameBackgroundColor(Ctr) = SwapColor
            MaskFlag = DanceInfoRec.Frame(Index).SeqFilterMask
            DanceInfoRec.Frame(Index).SeqFilterMask = DanceInfoRec.Frame(Ctr).SeqFilterMask
            DanceInfoRec.Frame(Ctr).SeqFilterMask = MaskFlag
            RefreshBackgroundColors()

            ' The active frame follows the moved frame, so repeated clicks keep moving it
            ' upward.
            ActiveFrameIndex = Ctr
            Misc.SetFocusTo(txtFrameTitle(ActiveFrameIndex))
            UpdateSeqFilter(-1)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

        MoveIpFlag = False
    End Sub

    Private Sub MoveToTop(ByVal Index As Integer)

        Dim SwapColor As System.Drawing.Color
        Dim MaskFlag As Short

        ' Frame 0 is already at the top, so only 1 to 19 are accepted.
        If (Index < 1 Or Index > 19) Then Exit Sub

        If (MoveIpFlag) Then Exit Sub
        MoveIpFlag = True

        Try

            ' Frame Index is saved before the shift overwrites it.
            Dim StrTitle As String = txtFrameTitle(Index).Text
            Dim StrSeqList As String = txtSequenceList(Index).Text
            MaskFlag = DanceInfoRec.Frame(Index).SeqFilterMask
            SwapColor = FrameBackgroundColor(Index)

            ' Frames 0 to Index-1 each shift down one slot, walking upward so no frame is
            ' overwritten before it is copied. With Index 3, old frames 0, 1 and 2 land in 1,
            ' 2 and 3, the saved frame 3 becomes frame 0, and frames 4 to 19 are untouched.
            For i As Integer = Index To 1 Step -1
                txtFrameTitle(i).Text = txtFrameTitle(i - 1).Text  'swap
                txtSequenceList(i).Text = txtSequenceList(i - 1).Text   'swap
                DanceInfoRec.Frame(i).SeqFilterMask = DanceInfoRec.Frame(i - 1).SeqFilterMask
                FrameBackgroundColor(i) = FrameBackgroundColor(i - 1)
            Next i

            txtFrameTitle(0).Text = StrTitle
            txtSequenceList(0).Text = StrSeqList
            DanceInfoRec.Frame(0).SeqFilterMask = MaskFlag
            FrameBackgroundColor(0) = SwapColor
            RefreshBackgroundColors()

            ActiveFrameIndex = 0
            Misc.SetFocusTo(txtFrameTitle(ActiveFrameIndex))
            UpdateSeqFilter(-1)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

        MoveIpFlag = False
    End Sub

    Private Sub MoveToBottom(ByVal Index As Integer)

        Dim SwapColor As System.Drawing.Color
        Dim MaskFlag As Short

        ' Frame 19 is already at the bottom, so only 0 to 18 are accepted.
        If (Index < 0 Or Index > 18) Then Exit Sub

        If (MoveIpFlag) Then Exit Sub
        MoveIpFlag = True

        Try
            ' Frame Index is saved before the shift overwrites it.
            Dim StrTitle As String = txtFrameTitle(Index).Text
            Dim StrSeqList As String = txtSequenceList(Index).Text
            MaskFlag = DanceInfoRec.Frame(Index).SeqFilterMask
            SwapColor = FrameBackgroundColor(Index)

            ' Frames Index+1 to 19 each shift up one slot; i stops at 18 because it reads i+1.
            ' With Index 5, old frames 6 to 19 land in 5 to 18 and the saved frame 5 becomes
            ' frame 19.
            For i As Integer = Index To 18

                txtFrameTitle(i).Text = txtFrameTitle(i + 1).Text  'swap
                txtSequenceList(i).Text = txtSequenceList(i + 1).Text   'swap
                DanceInfoRec.Frame(i).SeqFilterMask = DanceInfoRec.Frame(i + 1).SeqFilterMask
                FrameBackgroundColor(i) = FrameBackgroundColor(i + 1)
            Next i
            txtFrameTitle(19).Text = StrTitle
            txtSequenceList(19).Text = StrSeqList
            DanceInfoRec.Frame(19).SeqFilterMask = MaskFlag
            FrameBackgroundColor(19) = SwapColor
            RefreshBackgroundColors()

            ActiveFrameIndex = 19
            Misc.SetFocusTo(txtFrameTitle(ActiveFrameIndex))
            UpdateSeqFilter(-1)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

        MoveIpFlag = False
    End Sub

End Class
