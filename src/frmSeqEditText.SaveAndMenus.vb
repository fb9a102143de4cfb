Option Strict Off
Option Explicit On
Partial Friend Class frmSeqEditText
	Inherits System.Windows.Forms.Form

	Private Sub SaveThisSequence(ByRef SuccessFlag As Boolean, ByVal LocalOptionMask As Short)
		Dim MsgBoxResult As MYMSGBOXX.MyMsgboxResponseEnum
		Dim NeedToEdit As SEQEDITX.EnumNeedToEdit
		Dim ChangedFlag As Boolean
		Dim ParseFatalErrorFlag As Boolean
		Dim SeqIoError As SeqIoRoutX.EnumSeqIoError
		Dim ErrorMessage As String = String.Empty
		Dim NewListName As String
		Dim LineCount As Integer
		Dim LineIndex As Integer
		Dim HandlIndex As Integer
		Dim MsgBoxFlags As Short
		Dim MsgBoxFlags2 As Short
		Dim n1 As Short
		Dim NewTextString As String
		Dim SegmentMode As Short
		Dim MsgString As String
		Dim LineArray() As String
		Dim LocalSeqRec As DatabaseCsdsX.SeqRecord

		LocalSeqRec = New DatabaseCsdsX.SeqRecord
		LocalSeqRec.Initialize()

		SuccessFlag = False

		Try

			' While a text-line change is pending nothing is saved and SuccessFlag stays False.
			' EditTerm treats that as a cancel.
			If ChangeTextLineIp <> 0 Then Exit Sub

			MsgString = "Re-edit sequence " & SeqDbName & "-" & CStr(SeqIndex) & "?"

			' Disabled for the whole save. FinishHere re-enables it on both normal exits.
			Me.Enabled = False

			' A temporary record is used only to split the box text into lines. Index 0 of
			' LineArray is never formatted.
			SeqRecordRoutX.SeqRecordInsertText(LocalSeqRec, RtfRoutX.RtfTextWithCrlfFix(RichTextBox1))
			LineArray = SeqRecordRoutX.SeqTextArrayFromSeqRec(LocalSeqRec, 0)

			LineCount = UBound(LineArray)

			' Bit &H40 of the original record is also carried into the saved record in both save
			' branches below.
			If (OrigSeqEditRec.FlagMask And &H40S) = 0 Then
				'DO NOT RENUMBER IF PROPS OPTION SET
				For LineIndex = 1 To LineCount
					Csds2X.AbbreviationDatabase.CapFormatLine(LineArray(LineIndex), MaxLevelIndex, 3)
				Next
			End If

			' The reformatted text goes back into the box before the syntax check, so the checked,
			' saved and displayed text are the same string.
			NewTextString = SeqRout2X.SequenceTextFromArray(LineCount, LineArray, 0)
			With RichTextBox1
				.Text = NewTextString
				.Refresh()
			End With


			If SdFormatFlag Then
				ParseFatalErrorFlag = False
			Else
				SEQCHECKX.SeqSyntaxCheck(NewTextString, ParseFatalErrorFlag, ErrorMessage)
			End If

			If ParseFatalErrorFlag Then
				' Only the check-only path keeps the "Re-edit sequence ...?" question. The
				' prompt-for-edit path clears it. A YES answer skips the whole save and leaves
				' SuccessFlag False. Any other answer saves the text despite the syntax errors.
				If (LocalOptionMask And 1) <> 0 Then
					'check only
					MsgBoxFlags = 384
					MsgBoxFlags2 = 0
				Else
					'prompt for edit
					MsgBoxFlags = 64
					MsgBoxFlags2 = 0
					MsgString = ""
				End If
				MYMSGBOXX.MyMsgBox(0, 0, MyMsgBox2X.MMB2.DOCUMENT, "Edit Sequence  [Syntax Check]", "Syntax error(s) encountered:", ErrorMessage, MsgString, MsgBoxResult, MsgBoxFlags, MsgBoxFlags2, 8192)
				If MsgBoxResult = MYMSGBOXX.MyMsgboxResponseEnum.YES Then
					NeedToEdit = SEQEDITX.EnumNeedToEdit.YES
					GoTo FinishHere
				End If
			End If

			' Re-read because the list name may be written to the database first record below.
			SeqFirstRec = Csds2X.SeqDatabaseList.FirstRecGet(SeqDbName, SeqIoError)

			If comboListName.Visible Then
				NewListName = comboListName.Text
				If NewListName = "<none>" Then NewListName = ""
				If NewListName <> OrigListName Then
					SeqFirstRec.ListName = NewListName
					' The list name lives on the database first record and is written only when it
					' changed. A hidden combo means no list.
					SeqIoRoutX.SeqDbFirstRecPut(SeqDbName, SeqFirstRec)
				End If
			Else
				NewListName = ""
			End If

			' Unchanged text only updates star, difficulty, rating and list. The record is
			' rewritten only if one of them differs.
			If NewTextString = OrigText Then

				' Empty unchanged text clears the record and drops trailing empty sequences
				' instead of storing attributes.
				If NewTextString.Length <= 0 Then
					SeqRecordRoutX.SeqRecordClear(SeqEditSeqRec, SeqFirstRec)
					SeqIoRoutX.SeqDbDataRecPut(SeqDbName, SeqIndex, SeqEditSeqRec)
					SeqIoRoutX.SeqDbRemoveEmptySeqsAtEnd(SeqDbName, SeqIndex)
				Else
					ChangedFlag = False


					If CheckBoxRoutX.CheckBoxIsChecked(chkStar) Then
						If (SeqEditSeqRec.FlagMask And 2) = 0 Then
							ChangedFlag = True
							SeqEditSeqRec.FlagMask = SeqEditSeqRec.FlagMask Or &H2S
						End If
					ElseIf SeqEditSeqRec.FlagMask And &H2S Then
						ChangedFlag = True
						' &HFFFDS keeps every bit except the star bit &H2.
						SeqEditSeqRec.FlagMask = SeqEditSeqRec.FlagMask And &HFFFDS
					End If


					n1 = ComboBoxRoutX.ComboBoxGetSelectedItemId(comboDifficulty)
					If n1 <> SeqEditSeqRec.Difficulty Then
						ChangedFlag = True
						SeqEditSeqRec.Difficulty = n1
					End If

					n1 = ComboBoxRoutX.ComboBoxGetSelectedItemId(comboRating)
					If n1 <> SeqEditSeqRec.Rating Then
						ChangedFlag = True
						SeqEditSeqRec.Rating = n1
					End If


					If NewListName <> OrigListName Then
						ChangedFlag = True
						SeqEditSeqRec.ListName = NewListName
					End If

					If ChangedFlag Then
						If (OrigSeqEditRec.FlagMask And &H40S) <> 0 Then
							SeqEditSeqRec.FlagMask = SeqEditSeqRec.FlagMask Or &H40S
						End If
						SeqIoRoutX.SeqDbDataRecPut(SeqDbName, SeqIndex, SeqEditSeqRec)
					End If
				End If
			Else
				' LenText here is the previously stored text. A record that had no text starts
				' with no handles before the new text is inserted.
				If SeqEditSeqRec.LenText <= 0 Then
					SeqEditSeqRec.NHandl = 0
					For HandlIndex = 1 To 95
						SeqEditSeqRec.Handl(HandlIndex) = 0
					Next
				End If

				SeqEditSeqRec.ListName = NewListName

				If CheckBoxRoutX.CheckBoxIsChecked(chkStar) Then
					SeqEditSeqRec.FlagMask = SeqEditSeqRec.FlagMask Or &H2S
				Else
					SeqEditSeqRec.FlagMask = SeqEditSeqRec.FlagMask And &HFFFDS
				End If

				SeqEditSeqRec.Difficulty = CByte(ComboBoxRoutX.ComboBoxGetSelectedItemId(comboDifficulty))
				SeqEditSeqRec.Rating = CByte(ComboBoxRoutX.ComboBoxGetSelectedItemId(comboRating))

				If (OrigSeqEditRec.FlagMask And &H40S) <> 0 Then
					Misc.FlagUpdate(SeqEditSeqRec.FlagMask, &H40S, True)
				End If

				' Picture data and home distance are reset whenever the text changes.
				SeqEditSeqRec.NPicture = 0
				SeqEditSeqRec.PictIndexArray = ""
				SeqEditSeqRec.PromHomeDistance = 0

				SeqRecordRoutX.SeqRecordInsertText(SeqEditSeqRec, NewTextString)
				' Written before parsing so the new text is stored even when parsing is skipped
				' below.
				SeqIoRoutX.SeqDbDataRecPut(SeqDbName, SeqIndex, SeqEditSeqRec)

				' Empty new text is never parsed, and trailing empty sequences are removed.
				If SeqEditSeqRec.LenText <= 0 Then
					SeqIoRoutX.SeqDbRemoveEmptySeqsAtEnd(SeqDbName, SeqIndex)
					GoTo CheckChanges
				End If

				' With parse errors ignored, the record is neither parsed nor date-stamped.
				If CSDS1.SdFormation.IgnoreParseErrorsFlag Then GoTo CheckChanges

				' Per the comments below, option bit 1 selects the checking mode and otherwise the
				' full parse.
				If ((LocalOptionMask And 1) <> 0) Then 'JUST CHECKING
					SegmentMode = 1
				Else 'ACTUAL PARSING
					SegmentMode = 9
				End If

				PROCSEQXX.ProcSeq(SeqDbName, SeqIndex, SeqEditSeqRec, False, NeedToEdit, SegmentMode)

				' The date stamp is skipped when FlagMask bit 1 is set. When it is applied, the
				' record is written a second time.
				If (SeqEditSeqRec.FlagMask And &H1S) = 0 Then
					SeqEditSeqRec.LastModifiedDay = Today.Day
					SeqEditSeqRec.LastModifiedMonth = Today.Month
					SeqEditSeqRec.LastModifiedYear = Today.Year
					SeqIoRoutX.SeqDbDataRecPut(SeqDbName, SeqIndex, SeqEditSeqRec)
				End If

			End If

' Reached after every save that does not jump to FinishHere, including the empty-text and
' ignore-parse-errors exits.
CheckChanges:
			GetOrig()

			TextRestore()

FinishHere:
			Me.Enabled = True

			NorleniaMisc.FormSetFocus(Me)

			' NeedToEdit may be set by the syntax prompt or by ProcSeq. Either way the caret
			' returns to the text and SuccessFlag stays False.
			If NeedToEdit = SEQEDITX.EnumNeedToEdit.YES Then
				Misc.SetFocusTo(RichTextBox1)
			Else
				UpdatePrintStatus()
				SuccessFlag = True
			End If

			UpdateToolbar()

		Catch ex As Exception

			Me.Enabled = True
			ExceptionRout.ExceptionMessage(ex, "")

		End Try

	End Sub


	Private Sub UpdateLineCount()
		'get line count from edit text & insert in status strip

		Try

			Dim CurrentString As String
			Dim CurrentCode As Integer
			Dim LenCurrentString As Integer
			' True once the current line holds a character above space. CR and blanks do not
			' count.
			Dim LineIndex As Boolean
			Dim NChar As Integer
			Dim NLines As Integer

			CurrentString = RichTextBox1.Text

			NLines = 1
			LineIndex = False
			NChar = 0
			LenCurrentString = CurrentString.Length
			Do While NChar < LenCurrentString
				NChar = NChar + 1
				CurrentCode = AscW(CurrentString.Chars(NChar - 1))
				Select Case CurrentCode
					Case 10
						NLines = NLines + 1
						LineIndex = False
					Case Is > 32
						LineIndex = True
				End Select
			Loop

			' A final line with no printable character is not counted. "A" LF "B" LF gives 3, then
			' 2. Blank lines in the middle still count. Empty text gives 0.
			If Not LineIndex Then NLines = NLines - 1


			Call StatusStripRout.StatusStripItemText(StatusStrip1, STATUSBAR_NLINES, PluralX.Plural(NLines, "line", 0))

		Catch ex As Exception

			Call ExceptionRout.ExceptionMessage(ex, "")

		End Try

	End Sub

	Private Sub MeListNew()
		'create a new list then optionally change the text to it and update seq record

		Dim LocalChangeFlag As Boolean

		Try

			Dim ListName As String = LISTROUTX.ListCreate()

			' An empty name means no list was created.
			If String.IsNullOrEmpty(ListName) Then Exit Sub

			Dim msg As String = ListName & vbCrLf & vbCrLf & "Use the newly-created list?"
			Dim x As MsgBoxResult = MyMsgBox2X.MyMsgBox2(msg, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Use new list?", MyMsgBox2X.MMB2.ME, 2, 0, 0, "", "", "")
			' Declining keeps the current combo text, which is re-selected after the combo is
			' repopulated.
			If x <> MsgBoxResult.Yes Then ListName = comboListName.Text

			Csds2X.ListDatabase.ListPopulateComboBox(comboListName, 16)
			ComboBoxRoutX.ComboBoxSetListIndexByItem(comboListName, ListName, LocalChangeFlag, 4)

		Catch ex As Exception

			Call ExceptionRout.ExceptionMessage(ex, "")

		End Try

	End Sub


	Private Sub comboListName_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboListName.SelectedIndexChanged

		UpdateListStatus()

	End Sub

	Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated, Me.Shown
		'Try not to EVER add code here, MUST be executed once and once only

		Dim LocalEnabled As Boolean
		Dim LocalSeqIoError As SeqIoRoutX.EnumSeqIoError

		' Set in Me_Load and cleared on the first activation, so this setup runs once per form.
		If ThisFormFtt Then

			Try

				ThisFormFtt = False

				mnuHandlesToClipboard.Visible = Csds2X.PrivateMenusVisible
				' Adding to a dance needs at least one dance and neither dance window loaded.
				LocalEnabled = Not (Csds2X.DanceViewLoadedFlag Or Csds2X.DanceEditLoadedFlag) And DanceSelectX.DanceAtLeastOneExists(0)
				mnuAddToDance.Enabled = LocalEnabled
				mnuAddToDance2.Enabled = LocalEnabled
				Call ToolbarRoutX.TbButtonEnable(Toolbar1, TB(14), LocalEnabled)

				' History needs OptionMask bit 2 and more than one history entry.
				LocalEnabled = (Csds2X.SeqHistory.NHistory > 1) And Not ((OptionMask And 2) = 0)
				mnuSeqHistoryList.Enabled = LocalEnabled
				Call ToolbarRoutX.TbButtonEnable(Toolbar1, TB(6), LocalEnabled)

				LocalEnabled = Not ((OptionMask And 1) = 0)
				mnuSameDbNew.Enabled = LocalEnabled
				Call ToolbarRoutX.TbButtonEnable(Toolbar1, TB(7), LocalEnabled)


				' OptionMask bit 4 shows or hides all navigation, including the button after
				' TB(5).
				LocalEnabled = Not ((OptionMask And 4) = 0)
				mnuNavigate.Visible = LocalEnabled
				mnuChangeSeqNew.Visible = LocalEnabled
				mnuChangeSeqEdit.Visible = LocalEnabled
				Call ToolbarRoutX.TbButtonSetVisible(Toolbar1, TB(4), LocalEnabled)
				Call ToolbarRoutX.TbButtonSetVisible(Toolbar1, TB(5), LocalEnabled)
				Call ToolbarRoutX.TbButtonSetVisible(Toolbar1, TB(5) + 1, LocalEnabled)

				EndCount = 0
				HomeCount = 0
				ChangeTextLineIp = 0

				SeqFirstRec = Csds2X.SeqDatabaseList.FirstRecGet(SeqDbName, LocalSeqIoError)
				' If the database first record cannot be read, the form closes without starting an
				' edit.
				If LocalSeqIoError <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Call Me.Close() : Exit Sub

				EditStart()

			Catch ex As Exception

				Call ExceptionRout.ExceptionMessage(ex, "")

			End Try

		End If


	End Sub

	Private Sub Me_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim c1 As Keys = eventArgs.KeyCode
		Select Case c1
			Case System.Windows.Forms.Keys.L
				If eventArgs.Control Then
					' Ctrl+L is swallowed with a message only when the list view is unavailable.
					' Otherwise it reaches the menu.
					If Not mnuViewList.Enabled Then
						eventArgs.Handled = True
						Dim s As String = "No list is associated with this sequence database."
						MyMsgBox2X.MyMsgBoxOk(s)
					End If
				End If
			Case System.Windows.Forms.Keys.Escape
				eventArgs.Handled = True
				' Escape goes through FormClosing, so unsaved changes are still prompted.
				Me.Close()
		End Select
	End Sub

	Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		ThisFormFtt = True

		Try

			SetPictureRout.FormSetIcon(Me, 9)

			'BLUE AND BLACK--------------------------------------------------------------------
			BlueOrBlackX.BlueOrBlackInitAll(Me, 1)

			Call ComboBoxRoutX.ComboBoxAutoIncrementEnable(comboListName)

			panelList.BackColor = Color.Transparent

			Call StatusStripRout.StatusStripItemCreate(StatusStrip1, STATUSBAR_ROWCOL, 1)
			Call StatusStripRout.StatusStripItemCreate(StatusStrip1, "SPACER", 9)
			Call StatusStripRout.StatusStripItemCreate(StatusStrip1, STATUSBAR_NLINES, 1)

			MeFontChannge()

			ToolbarInitialize()

			RichTextBox1.Text = ""

			UpdateWordWrap()

			FormPropertiesNewX.FormPropertiesRestoreNew(Me, Me.Name, 0)

		Catch ex As Exception

			ExceptionRout.ExceptionMessage(ex, "")

		End Try

	End Sub

	Private Sub Me_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

		' A close request arriving while EditTerm's prompt is open is cancelled rather than
		' prompting twice.
		Static ClosingBusy As Boolean = False
		Dim ErrorFlag As Boolean

		If ClosingBusy Then eventArgs.Cancel = True : Exit Sub
		ClosingBusy = True

		EditTerm(ErrorFlag)
		If ErrorFlag Then eventArgs.Cancel = True

		ClosingBusy = False

	End Sub

	''' <summary>
	''' ErrorFlag True tells the caller to stop: the close is cancelled or the sequence switch is
	''' abandoned.
	''' </summary>
	Private Sub EditTerm(ByRef ErrorFlag As Boolean)
		'changes made?
		'save, don't save or cancel

		ErrorFlag = False

		Try


			Dim MsgBoxResult As MsgBoxResult
			Dim MsgString As String
			Dim ChangedFlag As Boolean
			Dim NewListName As String
			Dim Success As Boolean

			If ChangeTextLineIp <> 0 Then ErrorFlag = True : Exit Sub

			ChangedFlag = False

			' Compared in the same CRLF-fixed form that SaveThisSequence stores, so line-ending
			' differences alone do not count as a change.
			If RtfRoutX.RtfTextWithCrlfFix(RichTextBox1) <> OrigText Then
				ChangedFlag = True
			Else

				If CheckBoxRoutX.CheckBoxIsChecked(chkStar) Then
					If (SeqEditSeqRec.FlagMask And &H2S) = 0 Then ChangedFlag = True
				ElseIf SeqEditSeqRec.FlagMask And &H2S Then
					ChangedFlag = True
				End If

				If ComboBoxRoutX.ComboBoxGetSelectedItemId(comboDifficulty) <> SeqEditSeqRec.Difficulty Then ChangedFlag = True
				If ComboBoxRoutX.ComboBoxGetSelectedItemId(comboRating) <> SeqEditSeqRec.Rating Then ChangedFlag = True

				NewListName = comboListName.Text
				If NewListName = "<none>" Then NewListName = ""
				If NewListName <> OrigListName Then ChangedFlag = True

			End If

			If Not ChangedFlag Then UpdatePrintStatus() : Exit Sub

			MsgString = "Sequence " & SeqDbName & "-" & CStr(SeqIndex) & " modified." & vbCrLf & vbCrLf & "Do you want to save the changes?"
			MsgBoxResult = MyMsgBox2X.MyMsgBox2(MsgString, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, "Edit Sequence", MyMsgBox2X.MMB2.DOCUMENT, 0, 0, 0, "", "", "")
			Select Case MsgBoxResult
				Case MsgBoxResult.Yes
					' Option 1 runs the save in check-only mode. A failed save keeps the form
					' open.
					SaveThisSequence(Success, 1)
					If Not Success Then ErrorFlag = True
				Case MsgBoxResult.No
					' Discarding writes the original record back. If it had no text, trailing
					' empty sequences are removed too.
					SeqIoRoutX.SeqDbDataRecPut(SeqDbName, SeqIndex, OrigSeqEditRec)
					If OrigSeqEditRec.LenText <= 0 Then SeqIoRoutX.SeqDbRemoveEmptySeqsAtEnd(SeqDbName, SeqIndex)
					UpdatePrintStatus()
				Case MsgBoxResult.Cancel
					ErrorFlag = True
			End Select

		Catch ex As Exception

			ExceptionRout.ExceptionMessage(ex, "")

		End Try

	End Sub

	Private Sub Me_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize

		Dim TheRight As Integer, TheTop As Integer
		Dim TheHeight As Integer, TheWidth As Integer
		Dim FormHeight As Integer, FormWidth As Integer


		Try


			Call Misc.GetScaleWidthHeight(Me, FormWidth, 200, FormHeight, 200)

			TheTop = MainMenu1.Top + MainMenu1.Height
			TheRight = 8
			CenterRout.ToolbarMove(Toolbar1, TheRight, TheTop, -1)

			TheRight = panelList.Left + panelList.Width
			TheTop = panelList.Top + (panelList.Height - lblSdFormat.Height) \ 2
			CenterRout.LabelMove(lblSdFormat, TheRight, TheTop, -1)

			TheRight = 0
			TheTop = panelList.Top + panelList.Height + 8
			TheWidth = FormWidth - 2 * TheRight
			TheHeight = FormHeight - TheTop - StatusStrip1.Height
			Call RichTextBox1.SetBounds(TheRight, TheTop, TheWidth, TheHeight)

			' The attributes box is hidden when less than 8 pixels would remain to its left.
			TheRight = RichTextBox1.Left + RichTextBox1.Width - GroupBoxlSeqAttributes.Width - 8
			If TheRight < 8 Then
				GroupBoxlSeqAttributes.Visible = False
			Else
				GroupBoxlSeqAttributes.Left = TheRight
				GroupBoxlSeqAttributes.Visible = True
			End If

		Catch ex As Exception

			ExceptionRout.ExceptionMessage(ex, "")

		End Try

	End Sub

	Private Sub Me_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

		FormPropertiesNewX.FormPropertiesSaveNew(Me, Me.Name)

	End Sub

	Private Sub mnuAddToDance_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAddToDance.Click

		MeAddToDance()

	End Sub

	Private Sub mnuChangeSeqEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuChangeSeqEdit.Click

		MeEditSeq()

	End Sub

	Private Sub MeEditSeq()

		Try

			Dim DbName As String = SeqDbName
			Dim Index As Integer = SeqIndex

			Dim GotSeq As Boolean
			SeqIoRoutX.SeqPromptForDbNameAndIndex("Edit", DbName, Index, GotSeq)
			If Not GotSeq Then Exit Sub

			MeChangeCurrentSeqDbAndIndex(DbName, Index)

		Catch ex As Exception

			ExceptionRout.ExceptionMessage(ex, "")

		End Try

	End Sub

	Private Sub mnuChangeSeqNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuChangeSeqNew.Click

		MeNewSeq()

	End Sub

	Private Sub MeNewSeq()

		Try


			Dim NewDbName As String
			Dim NewSeqIndex As Integer
			Dim ErrorFlag As Boolean
			Dim IGoodflag As Boolean
			Dim Dummy As Integer

			NewDbName = String.Empty
			Call SeqRout2X.SeqDatabaseSelect("New Seq", NewDbName, Dummy, Dummy, IGoodflag, 513)
			If Not IGoodflag Then Exit Sub

			SEQEDITX.SeqEditCreateNewSequence(NewDbName, NewSeqIndex, ErrorFlag)
			If ErrorFlag Then Exit Sub

			MeChangeCurrentSeqDbAndIndex(NewDbName, NewSeqIndex)

		Catch ex As Exception

			ExceptionRout.ExceptionMessage(ex, "")

		End Try

	End Sub

	Private Sub mnuClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuClose.Click

		Me.Close()

	End Sub

	Private Sub mnuEditClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditClear.Click

		TextClear()

	End Sub

	Private Sub mnuEditCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditCopy.Click

		RtfRout3.RtfCopy(RichTextBox1)

	End Sub

	Private Sub mnuEditCut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditCut.Click

		RtfRout3.RtfCut(RichTextBox1)

	End Sub

	Private Sub mnuEditInsertFormation_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditInsertFormation.Click

		SeqRout2X.RtfInsertFormationStr(RichTextBox1)

	End Sub

	Private Sub mnuEditPaste_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditPaste.Click

		RtfRout3.RtfPasteText(RichTextBox1)

	End Sub

	Private Sub mnuEditRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditRestore.Click

		TextRestore()

	End Sub

	Private Sub mnuEditSaveChanges_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditSaveChanges.Click

		Dim SuccessFlag As Boolean

		SaveThisSequence(SuccessFlag, 0)

	End Sub

	Private Sub mnuEditSelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditSelectAll.Click

		TextSelectAll()

	End Sub

	Private Sub mnuFont_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFont.Click

		ChangeFont()

	End Sub

	Private Sub mnuHandlesToClipboard_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHandlesToClipboard.Click

		Dim TextArray() As String

		TextArray = SeqRout2X.ExtractTextLines(RichTextBox1.Text, 1)

		Call SeqRout2X.SeqCopyHandleListToClipboard(TextArray, UBound(TextArray))

	End Sub

	Private Sub mnuSameDbNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSameDbNew.Click

		MeSameDbNew()

	End Sub

	Private Sub MeSameDbNew()

		Dim LocalChangeFlag As Boolean
		' A cancelled prompt leaves the current sequence open and creates nothing.
		EditTerm(LocalChangeFlag)
		If LocalChangeFlag = True Then Exit Sub

		Dim NewSeqIndex As Integer

		SEQEDITX.SeqEditCreateNewSequence(SeqDbName, NewSeqIndex, LocalChangeFlag)
		If LocalChangeFlag = True Then Exit Sub

		SeqIndex = NewSeqIndex

		EditStart()

	End Sub

	Private Sub mnuSameDbSelect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSameDbSelect.Click

		MeSameDbSelect()

	End Sub

	Private Sub MeSameDbSelect()

		Try

			Dim GotSeq As Boolean = False
			Dim NewSeqDbName As String = String.Empty
			Dim NewSeqIndex As Integer


			With New frmSeqSel4
				.FormCaption = "Select Sequence to Edit [Text]"
				.PassedSeqDbName = SeqDbName
				.PassedSeqIndex = SeqIndex
				.ShowDialog()
				GotSeq = .SelectedFlag
				If GotSeq Then
					NewSeqDbName = .PassedSeqDbName
					NewSeqIndex = .PassedSeqIndex
				End If
				.Dispose()
			End With

			If GotSeq Then MeChangeCurrentSeqDbAndIndex(NewSeqDbName, NewSeqIndex)

		Catch ex As Exception

			Call ExceptionRout.ExceptionMessage(ex, "")

		End Try


	End Sub

	Private Sub MeChangeCurrentIndex(ByVal NewSeqIndex4 As Integer)

		Dim LocalChangeFlag As Boolean
		EditTerm(LocalChangeFlag)
		If LocalChangeFlag = True Then Exit Sub

		SeqIndex = NewSeqIndex4

		EditStart()

	End Sub

	Private Sub MeChangeCurrentSeqDbAndIndex(ByVal NewSeqDbName As String, ByVal NewSeqIndex4 As Integer)

		Dim LocalChangeFlag As Boolean
		' EditTerm runs before the switch. A cancel keeps the current database and index.
		EditTerm(LocalChangeFlag)
		If LocalChangeFlag = True Then Exit Sub

		SeqDbName = NewSeqDbName
		SeqIndex = NewSeqIndex4

		EditStart()

	End Sub

	Private Sub MeSameDbPrevious()

		Dim SeqIoError As SeqIoRoutX.EnumSeqIoError

		' Re-read each time because saves can change the database bounds.
		SeqFirstRec = Csds2X.SeqDatabaseList.FirstRecGet(SeqDbName, SeqIoError)

		If SeqIndex <= SeqFirstRec.StartSeqIndex Then
			Call MsgBox("No more PREVIOUS sequences in database")
		Else
			MeChangeCurrentIndex((SeqIndex - 1))
		End If

	End Sub

	Private Sub MeSameDbNext()

		Dim SeqIoError As SeqIoRoutX.EnumSeqIoError

		SeqFirstRec = Csds2X.SeqDatabaseList.FirstRecGet(SeqDbName, SeqIoError)

		If SeqIndex >= SeqFirstRec.EndSeqIndex Then
			Call MsgBox("No more NEXT sequences in database")
		Else
			MeChangeCurrentIndex((SeqIndex + 1))
		End If

	End Sub

	Private Sub mnuParseSequence_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuParseSequence.Click

		MeParse()

	End Sub

	Private Sub MeParse()

		Try

			Dim StoreSeq As DatabaseCsdsX.SeqRecord
			Dim SeqIoError As SeqIoRoutX.EnumSeqIoError

			StoreSeq = SeqIoRoutX.SeqDbDataRecGet(SeqDbName, SeqIndex, 1, SeqIoError)
			If SeqIoError <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then Exit Sub

			' The stored record is read first and written back after ParseSingleSequence runs on
			' the box text.
			Dim TempSeq As DatabaseCsdsX.SeqRecord = StoreSeq
			SeqRecordRoutX.SeqRecordInsertText(TempSeq, RichTextBox1.Text)

			SeqIoRoutX.SeqDbDataRecPut(SeqDbName, SeqIndex, TempSeq)

			PARSESINX.ParseSingleSequence(SeqDbName, SeqIndex, 1)

			SeqIoRoutX.SeqDbDataRecPut(SeqDbName, SeqIndex, StoreSeq)

		Catch ex As Exception

			ExceptionRout.ExceptionMessage(ex, "")

		End Try

	End Sub

	Private Sub mnuPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrint.Click

		MePrint()

	End Sub

	Private Sub mnuSameDbNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSameDbNext.Click

		MeSameDbNext()

	End Sub

	Private Sub mnuSameDbPrevious_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSameDbPrevious.Click

		MeSameDbPrevious()

	End Sub

	Private Sub mnuSeqHistoryList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSeqHistoryList.Click

		MeSeqHistoryList()

	End Sub

	Private Sub MeSeqHistoryList()

		Dim NewDbName As String
		Dim StoreSeqFirstRec As DatabaseCsdsX.SeqFirstRecord
		Dim NewSeqIndex4 As Integer
		Dim SelectIndex As Integer
		Dim SeqIoError As SeqIoRoutX.EnumSeqIoError

		Try

			Call SeqRout2X.SeqHistorySelectItem(NewSeqIndex4, CShort(1))

			Call UpdateDep()

			If NewSeqIndex4 <= 0 Then Exit Sub

			Dim LocalChangeFlag As Boolean
			EditTerm(LocalChangeFlag)
			If LocalChangeFlag = True Then Exit Sub

			' Trailing empty sequences of the current database are removed before switching away.
			SeqIoRoutX.SeqDbRemoveEmptySeqsAtEnd(SeqDbName, SeqIndex)

			NewDbName = String.Empty
			Call SeqRout2X.SeqHistoryGetItemByIndex(NewSeqIndex4, NewDbName, SelectIndex)

			StoreSeqFirstRec = Csds2X.SeqDatabaseList.FirstRecGet(NewDbName, SeqIoError)
			' The switch happens only if the chosen database's first record can be read.
			If SeqIoError = SeqIoRoutX.EnumSeqIoError.SUCCESS Then

				SeqDbName = NewDbName
				SeqIndex = SelectIndex

				EditStart()

			End If


		Catch ex As Exception

			ExceptionRout.ExceptionMessage(ex, "")

		End Try

	End Sub

	Private Sub mnuProblemSeq_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProblemSeq.Click

		MeProblem()

	End Sub

	Private Sub MeProblem()

		Dim ChangedFlag As Boolean
		Dim SeqIoError As SeqIoRoutX.EnumSeqIoError

		SeqRout2X.SeqProblemsEditSingleItem(SeqDbName, SeqIndex, ChangedFlag)

		' Reloaded so later saves, which write SeqEditSeqRec back, keep the problem changes.
		If ChangedFlag Then SeqEditSeqRec = SeqIoRoutX.SeqDbDataRecGet(SeqDbName, SeqIndex, 1, SeqIoError)

	End Sub

	Private Sub mnuProperties_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProperties.Click

		MeProperties()

	End Sub

	Private Sub mnuSwapHeadsSides_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSwapHeadsSides.Click

		MeSwapHeadsSides()

	End Sub

	Private Sub mnuTextToClipboard_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTextToClipboard.Click

		Dim TextArray(0) As String
		Call SeqRout2X.SeqCopyTextToClipboard(TextArray, 0, RtfRoutX.RtfTextWithCrlfFix(RichTextBox1))

	End Sub

	Private Sub mnuViewList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewList.Click

		MeViewList()

	End Sub

End Class
