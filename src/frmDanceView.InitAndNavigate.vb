Partial Public Class frmDanceView
	Inherits Form

	Private FormLoadIpFlag As Boolean
	Private ResizeOkayFlag As Boolean
	Private SkipUpdateAllFramesFlag As Boolean

	Private DvActiveFrameIndex As Integer			' Active frame
	Private LeftFrameIndex As Integer				' Left frame, TvUpdateDanceView is immpacted
	Private RightFrameIndex As Integer				' Right frame, TvUpdateDanceView is immpacted

	'Dance variables
	Private DvDanceInfoRec As DanceInfoRecord
	Private NDanceFrameRec As Integer
	Private DanceFrameRecArray() As DanceFrameRecord

	Private NavSeqPreviouslyViewed As Integer				'Global last sequence viewed using the navigation menu
	Private SmallFontSize As Single					'Small font size for the dance sequence title
	Private SmallFontName As String					'Small font name for the dance sequence title
	Private DvBlankLinePercent As Short
	Private DanceViewDisplay As CSDS1.SeqViewDisplayType			'Global dance view display arrangement

	Private NVisibleFrame As Integer
	Private SightListName As String						'Global listname for sight calls
	Private GetoutMaxLevel As String					'Global maxlevel for getouts
	Private GetoutMinLevel As String					'Global minlevel for getouts
	Private SightLastHandleRemoved As Short				'Handle of last removed sight call
	Private GetoutScIndex As Integer					'Index into SeqConcept for passed concept, where sortIndex has been removed

	'Global info to handle "undo remove sequence" option
	Private RemovedSeqSeqDbName As String					'The database name and index of the removed seq
	Private RemovedSeqSeqIndex As Integer
	Private RemovedSeqFrameIndex As Integer


	Private FrameInfoRec() As FrameInfoRecord    'Frame info record array

	'Document variables
	Private DocTitle() As String
	Private DocPathname() As String

	'Sequence database object
	Private LocalSeqDatabase As clsSeqDatabase   'Generic sequence database variable

	Private lblSeqInfo() As Label				'Frame label array to display concept name with control
	Private RichTextBox1() As RichTextBox		'Frame rich text box array to display dance sequences
	Private mnuNavigateToSeqFrame() As ToolStripMenuItem	'Navigate menu items for the sequence frames


#Region "Sub Routines"

	' Description
	'   Get theframe caption information
	Public Sub FrameGetTitleInfo(PassedFrameIndex As Integer, ByRef FunctStr As String, ByRef FrameTitle As String, OptionMask As Short)    'TRUE = generate short function string


		Try

			Select Case PassedFrameIndex
				Case UsedFrameIndex : FunctStr = LocaleRoutX.LocaleTranslate("Ctrl") + "+F1: " : FrameTitle = "Used sequences"
				Case HeldFrameIndex : FunctStr = LocaleRoutX.LocaleTranslate("Ctrl") + "+F2: " : FrameTitle = "Held sequences"
				Case CueSheetFrameIndex : FunctStr = "C: " : FrameTitle = "Cue Sheet"
				Case LyricsFrameIndex : FunctStr = "V: " : FrameTitle = "Lyrics"
				Case SightCallFrameIndex : FunctStr = "Z: " : FrameTitle = "Sight Call"
				Case GetoutFrameIndex : FunctStr = "?: " : FrameTitle = "Getouts"
				' Frames 24 and 25 map to DocTitle(1) and DocTitle(2). Frames 26-35 map through
				' DocIndexFromFrameIndex.
				Case 24 : FunctStr = "X: " : FrameTitle = DocTitle(1)
				Case 25 : FunctStr = "Y: " : FrameTitle = DocTitle(2)
				Case 26 To 35 : FunctStr = "" : FrameTitle = DocTitle(DocIndexFromFrameIndex(PassedFrameIndex))
				Case Else

					'Figure out the function key
					If (OptionMask And 1) = 0 AndAlso NVisibleFrame <= 1 Then		'Don't show key if option is not set and only one frame visible
						FunctStr = ""
					ElseIf PassedFrameIndex + 1 <= SIGHT_MAX_NROW Then
						FunctStr = "F" + CStr(PassedFrameIndex + 1) + ": "
					ElseIf PassedFrameIndex + 1 <= 20 Then
						FunctStr = "Alt+F" + CStr(PassedFrameIndex + 1 - SIGHT_MAX_NROW) + ": "
					Else
						FunctStr = ""
					End If

					' FrameTitle is ByRef and is only set for unused sequence frames.
					' Used/held-like frames in 0-19 keep whatever the caller passed in.
					If IsUnusedSequenceFrame(PassedFrameIndex) Then
						FrameTitle = DvDanceInfoRec.Frame(PassedFrameIndex).Title.Trim
					End If

			End Select

			If (OptionMask And 2) Then
				FunctStr = FunctStr.Replace(": ", "")
			End If

		Catch ex As Exception
			Call ExceptionMessage(ex, "")
		End Try

	End Sub

	' Description
	'   Information about a frame 
	Private Sub FrameGetSeqInfo(PassedFrameIndex As Integer) 'Index

		Dim ErrorMsg As SeqIoRoutX.EnumSeqIoError

		Try
			If Not IsSequenceFrame(PassedFrameIndex) Then
				Exit Sub
			End If

			'Open the database
			With DanceFrameRecArray(FrameInfoRec(PassedFrameIndex).DanceFrameRecIndex)
				Dim seqdb = .SeqDb.Trim
				Dim seqindex = .SeqIndex
				LocalSeqDatabase.DatabaseOpen(seqdb, 0, ErrorMsg)	'Open local database for reading


				Dim seqrec As SeqRecord = LocalSeqDatabase.DataRecGet(seqindex, ErrorMsg, 1)
				Dim optionmask = SeqRout2X.SeqDisplayToSeqToRtfOptionMask(DanceViewDisplay)
				' LINENUM is always on, and NODETAIL is added when the sequence id string is
				' hidden.
				optionmask = optionmask And Not SeqRout2X.SeqToRtfEnumOption.ONELINE		'Always turn off 1 line option
				optionmask = optionmask Or SeqRout2X.SeqToRtfEnumOption.LINENUM
				If Not DanceViewDisplay.ShowSeqIdStr Then
					optionmask = optionmask Or SeqRout2X.SeqToRtfEnumOption.NODETAIL
				End If

				'Convert to rtf
				Dim SeqToRtfStyleRec = New SEQLINE1X.SeqToRtfStyleRecord
				SeqToRtfStyleRec.FontName = SmallFontName
				SeqToRtfStyleRec.FontSize = SmallFontSize
				SeqToRtfStyleRec.BlankLinePercent = DvBlankLinePercent
				SeqToRtfStyleRec.SdFormatFontSize = SmallFontSize

				FrameInfoRec(PassedFrameIndex).SmallRtfStr = SEQLINE1X.SeqToRtf(seqdb, seqindex, seqrec, SeqToRtfStyleRec, optionmask)

				' SDFORMAT text is round-tripped through a temporary RichTextBox so
				' RtfSdFormatting can rewrite the RTF before it is stored.
				If seqrec.FlagMask And VTPRTF.EnumSeqFlagMask.SDFORMAT Then
					Using rtb As New RichTextBox
						rtb.Rtf = FrameInfoRec(PassedFrameIndex).SmallRtfStr
						SeqRout2X.RtfSdFormatting(rtb, SeqToRtfStyleRec.SdFormatFontSize)	'Convert SDFORMAT to carriage returns
						FrameInfoRec(PassedFrameIndex).SmallRtfStr = rtb.Rtf
					End Using
				End If

				'Fill in the title string
				Dim Title As String = " " + seqdb + "-" + CStr(seqindex)
				Dim txt = SeqViewX.SeqDateStr(seqrec, 0)		'Booleans are wrong... 0=Show date seqn but not datelast
				If txt.Length > 0 Then
					Title += Space(5) + txt
				End If

				If (seqrec.FlagMask And VTPRTF.EnumSeqFlagMask.SDFORMAT) = 0 Then
					Dim tx = SeqRout2X.SeqRecordToParseStatus(seqrec)
					Title = Title + Space(5) + tx
				End If

				lblSeqInfo(PassedFrameIndex).Text = AmpersandX.Ampersand(Title) + VTP_CRLF + " " + SeqRout2X.SeqRecordToDifficultyStr(seqrec)
			End With

		Catch ex As Exception
			Call ExceptionMessage(ex, "")
		End Try

	End Sub

	' Description
	'   Initialize the dance view
	Private Sub MeInitialize()

		Dim success As Boolean

		MousePush(Me, True)
		Try

			'Initialize the display menu
			NavSeqPreviouslyViewed = -1		' No sequence viewed previously

			mnuDisplayDates.Checked = DanceViewDisplay.ShowDates
			mnuDisplayNotProofread.Checked = DanceViewDisplay.ShowNotProofread
			mnuDisplayProblems.Checked = DanceViewDisplay.ShowProblems
			mnuDisplayOutOfRange.Checked = DanceViewDisplay.ShowOutOfRange
			mnuDisplayDifficulty.Checked = DanceViewDisplay.ShowDifficulty
			mnuDisplayBlankline3.Checked = DanceViewDisplay.ShowBlankline3
			mnuDisplayAsymmetric.Checked = DanceViewDisplay.ShowAsymmetric
			mnuDisplayAtLevel.Checked = DanceViewDisplay.ShowAtLevel
			mnuDisplaySeqIdStr.Checked = DanceViewDisplay.ShowSeqIdStr

			UpdateDragDrop()						' Update drag and drop flag
			ClearTvSelectText()						' Clear anything from double click on tree view

			Call DanceHistoryUpdateMenu()			'Initialize the dance history menu

			'Read the dance record
			Call DanceInfoRout.DanceInfoRecRead(DvDanceName, DvDanceInfoRec, success)	'Get the dance info record from dance data file
			If Not success Then Exit Try

			ChangeScreenMode(DvDanceInfoRec.DvScreenMode, 1)		'Change the screen mode

			Call DocumentGetPathnames()				'Get the document name and pathname

			For i = 0 To 37

				Select Case i
					Case 0 To HeldFrameIndex
						' Sequence, used and held frames start hidden unless empty frames are
						' shown. The record loop below makes a frame visible once it holds a
						' sequence.
						FrameInfoRec(i).VisibleFlag = DvDanceInfoRec.DvShowEmptySeqFramesFlag
						' -1 means no record is displayed. The record loop and the used/held
						' pointers fill it in.
						FrameInfoRec(i).DanceFrameRecIndex = -1		'Not using a sequence for now
						FrameInfoRec(i).NSeqInFrame = 0
						Dim color As Color
						Select Case i
							Case UsedFrameIndex : color = DanceViewSettings.UsedBackgroundColor
							Case HeldFrameIndex : color = DanceViewSettings.HeldBackgroundColor
							Case Else : color = DvDanceInfoRec.Frame(i).BackgroundColor	'Base background color on sequence
						End Select
						RichTextBox1(i).BackColor = color

					Case SightCallFrameIndex		'Frame for sight call
						SightListName = DvDanceInfoRec.SightListName.Trim
						FrameInfoRec(i).VisibleFlag = ListDatabase.ListExists(SightListName)	'Set visible flag based on if list exists
						GetoutMaxLevel = DvDanceInfoRec.GetoutMaxLevel.Trim
						GetoutMinLevel = DvDanceInfoRec.GetoutMinLevel.Trim
						GetoutScIndex = DvDanceInfoRec.GetoutType
						SightLastHandleRemoved = 0

					Case GetoutFrameIndex				'Getout frame does not display its info here

					Case 24 To 35	'Document frames
						FrameInfoRec(i).VisibleFlag = ExistFile(DocPathname(DocIndexFromFrameIndex(i)))

					Case Else
						FrameInfoRec(i).VisibleFlag = False

				End Select
			Next

			RichTextBox1(CueSheetFrameIndex).Visible = False		'Don't load cue sheet here
			RichTextBox1(LyricsFrameIndex).Visible = False		'Don't load lyrics here

			For i = 24 To 35		'Hide document frames
				RichTextBox1(i).Visible = False
			Next

			RichTextBox1(SightCallFrameIndex).Visible = False	'Don't load sight calls here
			RichTextBox1(GetoutFrameIndex).Visible = False		'Don't load getouts here

			mnuShowEmptySeqFrames.Checked = DvDanceInfoRec.DvShowEmptySeqFramesFlag

			'Read in all of the DanceFrmRecord's for this dance
			DanceFrameRecArray = DanceInfoRout.DanceFrmRead(DvDanceName)
			' DanceFrameRecArray is used from index 1. Element 0 is skipped, so NDanceFrameRec is
			' the highest valid record index.
			NDanceFrameRec = DanceFrameRecArray.Length() - 1

			For i = 1 To NDanceFrameRec

				Dim frameIndex = DanceFrameRecArray(i).FrameIndex
				Select Case frameIndex
					Case 0 To HeldFrameIndex		'Sequence, used and held frames

						' Used and held records count toward the used/held frames whatever their
						' FrameIndex. Their display pointer comes from UsedFirstPtr/HeldFirstPtr
						' below.
						If DanceFrameRecArray(i).IsUsedFlag Then		'Used record?
							FrameInfoRec(UsedFrameIndex).NSeqInFrame += 1

						ElseIf DanceFrameRecArray(i).IsHeldFlag Then	'Held record?
							FrameInfoRec(HeldFrameIndex).NSeqInFrame += 1

						Else										'Only showing pointer of first hit in frame, so
							' The first record found becomes the frame's pointer. A later record
							' matching the saved LastSeqIndex and LastSeqDb replaces it, which
							' restores the last viewed sequence.
							With FrameInfoRec(frameIndex)
								.NSeqInFrame += 1
								.VisibleFlag = True		'Visible flag if ANY sequence in frame
								If .DanceFrameRecIndex = -1 Then .DanceFrameRecIndex = i
							End With

							'Check to see if this is the last viewed frame/seq
							If DanceFrameRecArray(i).SeqIndex = DvDanceInfoRec.Frame(frameIndex).LastSeqIndex Then
								If DanceFrameRecArray(i).SeqDb.Trim = DvDanceInfoRec.Frame(frameIndex).LastSeqDb.Trim Then
									FrameInfoRec(frameIndex).DanceFrameRecIndex = i
								End If
							End If
						End If

				End Select
			Next

			'Initialize used and held seq frames, point first frame at used/held linked list
			Dim frmPtr = DvDanceInfoRec.UsedFirstPtr
			Dim FName As String

			' -1 marks an empty used list. A pointer past NDanceFrameRec, or to a non-used record,
			' shows a message and closes the form before any frame is displayed.
			If frmPtr <> -1 Then		'Used seq
				If frmPtr > NDanceFrameRec Then
					FName = DvDanceName + VTP_CRLF2 + "UsedFirstPtr (" + CStr(frmPtr) + ") is out of range"
					MyMsgBox2NoReturn(FName, MsgBoxStyle.Exclamation, "Call from Screen", MMB2.MICROPHONE, 0, 0, 0, "", "", "")
					Me.Close()
					Exit Try
				End If

				If DanceFrameRecArray(frmPtr).IsUsedFlag Then
					With FrameInfoRec(UsedFrameIndex)
						.VisibleFlag = True
						If .DanceFrameRecIndex = -1 Then
							.DanceFrameRecIndex = frmPtr
						End If
					End With
				Else
					FName = DvDanceName + VTP_CRLF2 + "UsedFirstPtr (" + CStr(frmPtr) + ") points to a non-used item"
					MyMsgBox2NoReturn(FName, MsgBoxStyle.Exclamation, "Call from Screen", MMB2.MICROPHONE, 0, 0, 0, "", "", "")
					Me.Close()
					Exit Try
				End If
			End If

			frmPtr = DvDanceInfoRec.HeldFirstPtr
			' The same checks as for the used list apply to the held list, using IsHeldFlag.
			If frmPtr <> -1 Then		'Held seq
				If frmPtr > NDanceFrameRec Then
					FName = DvDanceName + VTP_CRLF2 + "HeldFirstPtr (" + CStr(frmPtr) + ") is out of range"
					MyMsgBox2NoReturn(FName, MsgBoxStyle.Exclamation, "Call from Screen", MMB2.MICROPHONE, 0, 0, 0, "", "", "")
					Me.Close()
					Exit Try
				End If

				If DanceFrameRecArray(frmPtr).IsHeldFlag Then
					With FrameInfoRec(HeldFrameIndex)
						.VisibleFlag = True
						If .DanceFrameRecIndex = -1 Then
							.DanceFrameRecIndex = frmPtr
						End If
					End With
				Else
					FName = DvDanceName + VTP_CRLF2 + "HeldFirstPtr (" + CStr(frmPtr) + ") points to a non-held item"
					MyMsgBox2NoReturn(FName, MsgBoxStyle.Exclamation, "Call from Screen", MMB2.MICROPHONE, 0, 0, 0, "", "", "")
					Me.Close()
					Exit Try
				End If
			End If


			' Initialize the active frame
			ResizeOkayFlag = True					' TEST FOR CResizeOkay
			' The screen mode is applied again now that ResizeOkayFlag is set, after the frame
			' visibility flags are known.
			ChangeScreenMode(DvDanceInfoRec.DvScreenMode, 1)		'Change the screen mode

			DvActiveFrameIndex = ValidateFrameIndex(DvDanceInfoRec.ActiveFrameIndex)
			LeftFrameIndex = ValidateFrameIndex(DvDanceInfoRec.LeftFrameIndex)
			RightFrameIndex = ValidateFrameIndex(DvDanceInfoRec.RightFrameIndex)

			' A saved active frame is kept only if it is a visible sequence, used or held frame.
			' Otherwise it is replaced by the first available unused frame.
			If IsUnusedSequenceFrame(DvActiveFrameIndex) Then						'Must un-hide a sequence frame
				If Not FrameInfoRec(DvActiveFrameIndex).VisibleFlag Then
					DvActiveFrameIndex = -1
				End If
			ElseIf DvActiveFrameIndex = UsedFrameIndex Or DvActiveFrameIndex = HeldFrameIndex Then	'Used or held frame
				If Not FrameInfoRec(DvActiveFrameIndex).VisibleFlag Then	'No used/held seq, point to first unused frame
					DvActiveFrameIndex = -1
				End If
			Else
				DvActiveFrameIndex = -1
			End If

			'No visible frame to activate, so make the first available unused frame activated
			If DvActiveFrameIndex = -1 Then
				GetValidDvActiveFrameIndex()
			End If

			MessagePanelHide()			'Hide any message panel
			If Not FormLoadIpFlag Then				'Avoid recursion
				If DvDanceInfoRec.DvScreenMode = 2 Then		'Two-frame mode
					' The right frame is updated before the left so the left frame ends up active.
					UpdateMainFrame(RightFrameIndex)			'Show the right frame first so left frame is active
					UpdateMainFrame(LeftFrameIndex)
				End If
				Call GiveFocus(1)					'Protected version
			End If

			If DanceViewSettings.HighlightRowFlag Then
				LineHighlight(0)			'Set the initial highlight to zero
				RefreshDisplay(0)		'Redisplay just to make sure
			End If

			' SkipUpdateAllFramesFlag is set while lyrics, cue sheet, documents and sight calls
			' load. UpdateAllFrames then runs once for all of them below.
			SkipUpdateAllFramesFlag = True
			Call LoadLyrics(0, False)
			Call LoadCueSheet(0, False)
			LoadDocuments()
			Call SightInitialize()
			SkipUpdateAllFramesFlag = False

			UpdateAllFrames(0)							' Load everything

			'Update the record of any removed sequences (for undo)
			RemovedSeqSeqDbName = DvDanceInfoRec.RemovedSeqSeqDbName.Trim
			RemovedSeqSeqIndex = DvDanceInfoRec.RemovedSeqSeqIndex
			RemovedSeqFrameIndex = DvDanceInfoRec.RemovedSeqFrameIndex

			If MusicDanceHistoryLoadedFlag Then				'Reload the music dance history to setup the menu options
				FormMusicDanceHistory.ChangeDance(DvDanceName)
			End If

			' Seeding the navigation history with the active frame means the first jump has a
			' previous frame to return to.
			NavSeqPreviouslyViewed = DvActiveFrameIndex 		' Fix small problem when jumping there

			Call UpdateFromInfoRec()
			UpdateMenuEdit()
			GiveFocus(1)

		Catch ex As Exception
			Call ExceptionMessage(ex, "")
		End Try

		MousePop(Me)

	End Sub

	' Description
	'   Set the caption for a specific frame
	Private Sub SetCaption(PassedFrameIndex As Integer)

		Try
			If Not FrameIndexIsValid(PassedFrameIndex) Then Exit Sub

			Dim FunctStr = String.Empty
			Dim FrameTitle = String.Empty

			FrameGetTitleInfo(PassedFrameIndex, FunctStr, FrameTitle, 0)
			UpdateTabCaption(PassedFrameIndex)

			Select Case PassedFrameIndex
				Case 0 To 19

					Dim test = String.Empty
					Dim KeyNum = PassedFrameIndex + 1

					' Menu items are indexed by key number 1-20, and only F1-F10 get a shortcut
					' label.
					If KeyNum >= 1 AndAlso KeyNum <= SIGHT_MAX_NROW Then
						test = "F" + CStr(KeyNum)		'Only down to F1 to F10 have labels on the menu
						mnuNavigateToSeqFrame(KeyNum).ShortcutKeyDisplayString = test
					End If

					mnuNavigateToSeqFrame(KeyNum).Text = AmpersandX.Ampersand(FrameTitle)

			End Select

		Catch ex As Exception
			Call ExceptionMessage(ex, "")
		End Try

	End Sub

	' Description
	'   Save the sequence data
	Public Sub DanceSaveData()

		Try
			Dim validseqflag As Boolean			'True if this frame is a valid sequence frame


			DvDanceInfoRec.ActiveFrameIndex = DvActiveFrameIndex 			'Set the currently active frame
			DvDanceInfoRec.LeftFrameIndex = LeftFrameIndex
			DvDanceInfoRec.RightFrameIndex = RightFrameIndex

			' The saved LastSeqDb and LastSeqIndex are what MeInitialize matches to restore each
			' frame's pointer on the next load.
			For frameindex = 0 To 19 		'Last viewed seq db and index for each frame
				validseqflag = False

				If FrameInfoRec(frameindex).VisibleFlag Then				'Visible flag if ANY sequence in frame
					If FrameInfoRec(frameindex).DanceFrameRecIndex <> -1 Then
						validseqflag = True
					End If
				End If

				If validseqflag Then
					Dim dancerecindex = FrameInfoRec(frameindex).DanceFrameRecIndex
					' A pointer outside the array leaves the frame's previously saved values
					' unchanged.
					If dancerecindex >= 0 AndAlso dancerecindex <= DanceFrameRecArray.Length - 1 Then
						With DvDanceInfoRec.Frame(frameindex)
							.LastSeqDb = DanceFrameRecArray(dancerecindex).SeqDb
							.LastSeqIndex = DanceFrameRecArray(dancerecindex).SeqIndex
						End With
					End If

				Else
					' A hidden frame, or one with no record, is saved as "" and -1, so no sequence
					' is restored for it.
					With DvDanceInfoRec.Frame(frameindex)
						.LastSeqDb = ""
						.LastSeqIndex = -1
					End With
				End If

			Next

			' Save the removed sequence info
			DvDanceInfoRec.RemovedSeqSeqDbName = RemovedSeqSeqDbName
			DvDanceInfoRec.RemovedSeqSeqIndex = RemovedSeqSeqIndex
			DvDanceInfoRec.RemovedSeqFrameIndex = RemovedSeqFrameIndex

			Dim success As Boolean
			' A failed write is only reported. The in-memory state stays as it is.
			DanceInfoRecWrite(DvDanceName, DvDanceInfoRec, success)			'Write the dance info record
			If Not success Then
				MsgBox("DanceSaveData, Success = false")
			End If

		Catch ex As Exception
			Call ExceptionMessage(ex, "")
		End Try

	End Sub


#End Region		'Sub Routines

#Region "Dance View Navigation"

	' Description
	'   Advance to the first, previous, next or last sequence
	Private Sub NavigateSeq(ByVal Direction As NavigationEnumeration)

		Static OnceFlag As Boolean

		' OnceFlag is a Static re-entrancy guard, so a navigation request that arrives while one
		' is running is dropped. It is cleared after the Try, so an exception still releases it.
		If OnceFlag Then
			Exit Sub
		End If
		OnceFlag = True

		Try
			' Jump to sequences in pointer range
			Dim newptr As Integer
			Dim lastptr As Integer
			Dim l_bfound As Boolean

			' The getout frame is a grid, so navigation moves the grid row instead of following
			' DanceFrameRecArray links.
			If DvActiveFrameIndex = GetoutFrameIndex Then
				Select Case Direction
					Case NavigationEnumeration.First
						XtraGridNavigateTo(GridGetout, XtraGridRout3X.EnumXtraGridNavigate.FIRST, 2)
					Case NavigationEnumeration.Previous
						XtraGridNavigateTo(GridGetout, XtraGridRout3X.EnumXtraGridNavigate.PREVIOUS, 2)
					Case NavigationEnumeration.Next
						XtraGridNavigateTo(GridGetout, XtraGridRout3X.EnumXtraGridNavigate.NEXT, 2)
					Case NavigationEnumeration.Last
						XtraGridNavigateTo(GridGetout, XtraGridRout3X.EnumXtraGridNavigate.LAST, 2)
				End Select

			ElseIf IsSequenceFrame(DvActiveFrameIndex) Then
				MessagePanelHide()		' Hides undo option
				' lastptr is the record on screen. It is compared against First and Last so the
				' same record is not shown again.
				lastptr = FrameInfoRec(DvActiveFrameIndex).DanceFrameRecIndex	' Because we don't want to display this in our previously viewed list

				If Direction = NavigationEnumeration.First Or Direction = NavigationEnumeration.Last Then
					newptr = FirstPointerGet(DvActiveFrameIndex)

				Else
					newptr = lastptr
				End If

				If (newptr <> -1) Then
					Select Case Direction
						Case NavigationEnumeration.First
							If newptr = lastptr Then
								newptr = -1		' Was the one being displayed
							End If

						' Previous and Next follow Bptr or Fptr from the displayed record. A -1
						' link means the end of the list.
						Case NavigationEnumeration.Previous
							newptr = DanceFrameRecArray(newptr).Bptr

						Case NavigationEnumeration.Next
							newptr = DanceFrameRecArray(newptr).Fptr

						' Last walks Fptr from the list head. A one-record list gives -1 and
						' reports "End of search" even when that record is not on screen.
						Case NavigationEnumeration.Last
							l_bfound = False

							Do While DanceFrameRecArray(newptr).Fptr <> -1
								newptr = DanceFrameRecArray(newptr).Fptr
								l_bfound = True
							Loop

							If Not l_bfound Then
								newptr = -1
							End If

							' Both First and Last report "End of search" rather than redisplay the
							' record already in the frame.
							If newptr = lastptr Then newptr = -1
					End Select
				End If

				If newptr = -1 Then
					MeMessagePanelShow("End of search")

				Else
					' A link to a record of another frame is reported and not displayed, so the
					' frame never shows a foreign record.
					If DanceFrameRecArray(newptr).FrameIndex <> DvActiveFrameIndex Then
						Dim errstr = "NavigateSeq: Bad link in linked list" + VTP_CRLF2 + "To fix this issue, edit the dance, make a change then save the dance."
						MyMsgBox2NoReturn(errstr, MsgBoxStyle.Exclamation, "", MMB2.NONE, 1, 0, 0, "", "", "")

					Else

						ChangeSeqByFrameAndPointer(DvActiveFrameIndex, newptr)
					End If
				End If
			End If
		Catch ex As Exception
			Call ExceptionMessage(ex, "")
		End Try

		OnceFlag = False

	End Sub

#End Region		'Dance View Navigation

End Class		'frmDanceView 
