Imports System.Windows.Forms.Form
Imports System.Windows.Forms

Imports Csds.Common
Imports Shell32
Imports csds2.ClassCss
Imports csds2.MusicX
Imports csds2.CrowdControlX

Partial Public Class frmDanceView
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Builds the main, sequence, document, sight call and GETOUT toolbars, then sets icons on
	''' menus and buttons. The click handlers compare Val(Tag) against the same TB and TDD entries
	''' passed here, so each entry must keep the same meaning in both places.
	''' </summary>
	Private Sub ToolbarInitialize()

		Try
			Dim Ctrl$ = LocaleRoutX.LocaleTranslate("Ctrl")
			' Main toolbar.
			ToolbarRoutX.TbInit(ToolbarMain, MainX.MasterImageList, TT)
			ToolbarRoutX.TbAddWithMenu(ToolbarMain, TT(0), 22, "CSDS Music Player  (M)", mnuMusicPlayer)
			ToolbarRoutX.TbAddWithMenu(ToolbarMain, TT(1), 40, "Music Database  (D)", mnuMusicDatabase)
			ToolbarRoutX.TbAddWithMenu(ToolbarMain, TT(2), CMD_SIGHT_CALL_REMMOVE_HEIGHT, "Music Quick List  (Q)", mnuMusicQuickList)
			ToolbarRoutX.TbAddWithMenu(ToolbarMain, TT(3), 44, "Music History List  (H)", mnuMusicHistoryList)
			ToolbarRoutX.TbAddWithMenu(ToolbarMain, TT(4), 154, "Square Dance Cue Sheet Database  (G)", mnuSquareCueSheetDatabase)
			ToolbarRoutX.TbAddWithMenu(ToolbarMain, TT(5), 156, "Round Dance Cue Sheet Database", mnuRoundCueSheetDatabase)
			ToolbarRoutX.TbAddWithMenu(ToolbarMain, TT(6), 155, "Lyrics Database", mnuLyricsDatabase)
			ToolbarRoutX.TbAddWithMenu(ToolbarMain, TT(7), 163, "Music Special Events  (E)", mnuMusicSpecialEvents)
			ToolbarRoutX.TbAddWithMenu(ToolbarMain, TT(8), 167, "Music Queue  (I)", mnuMusicQueue)

			ToolbarRoutX.TbSep(ToolbarMain)
			ToolbarRoutX.TbAddWithMenu(ToolbarMain, TT(9), 12, "New sequence [Graphics]", mnuNewSeqGraphics)

			ToolbarRoutX.TbSep(ToolbarMain)
			ToolbarRoutX.TbAddWithMenu(ToolbarMain, TT(17), 29, "Preferences...", mnuPreferences)

			ToolbarRoutX.TbSep(ToolbarMain)
			ToolbarRoutX.TbAddWithMenu(ToolbarMain, TT(24), 64, "Timer Preferences...", mnuTimerSettings)

			ToolbarRoutX.TbSep(ToolbarMain)
			ToolbarRoutX.TbAddWithMenu(ToolbarMain, TT(18), 2, "Find Text String  (" & Ctrl & "+F)", mnuFindText)
			ToolbarRoutX.TbAddWithMenu(ToolbarMain, TT(20), 5, "Find Previous  (" & Ctrl & "+N)", mnuFindPrevious)
			ToolbarRoutX.TbAddWithMenu(ToolbarMain, TT(19), 4, "Find Next  (N)", mnuFindNext)
			ToolbarRoutX.TbAddWithMenu(ToolbarMain, TT(21), 193, "Find by Sequence ID", mnuFindBySeqId)
			ToolbarRoutX.TbAddWithMenu(ToolbarMain, TT(22), 191, "Find All", mnuFindAll)


			ToolbarRoutX.TbSep(ToolbarMain)
			ToolbarRoutX.TbAddWithMenu(ToolbarMain, TT(10), 61, "Sequence text colors and relative sizes...", mnuDisplayColorsAndFonts)
			ToolbarRoutX.TbAddWithMenu(ToolbarMain, TT(11), 33, "Primary font...", mnuChangeFont)

			ToolbarRoutX.TbSep(ToolbarMain)
			ToolbarRoutX.TbAddWithMenu(ToolbarMain, TT(16), 93, "Shuffle All sequence frames (except Used and Held)", mnuShuffleSeqAllFrames)

			ToolbarRoutX.TbSep(ToolbarMain)
			ToolbarRoutX.TbAddWithMenu(ToolbarMain, TT(26), 46, "Dance properties", mnuDanceProperties)

			ToolbarRoutX.TbSep(ToolbarMain)
			ToolbarRoutX.TbAddWithMenu(ToolbarMain, TT(12), 119, "Normal display", mnuScreenNormal)
			ToolbarRoutX.TbAddWithMenu(ToolbarMain, TT(13), 120, "Split screen", mnuScreenSplit)
			ToolbarRoutX.TbAddWithMenu(ToolbarMain, TT(SORT_BY_DIFFICULTY_DESC), 121, "Full screen", mnuScreenFull)

			ToolbarRoutX.TbSep(ToolbarMain)
			GrabTooltip = "Enable/disable Drag+Drop to move sequences" & vbCrLf _
						  & "Currently "
			ToolbarRoutX.TbAdd(ToolbarMain, TT(SORT_BY_TLM_DESC), 178, GrabTooltip)

			ToolbarRoutX.TbSep(ToolbarMain)
			ToolbarRoutX.TbAddWithMenu(ToolbarMain, TT(25), 88, "Definitions of Calls and Concepts", mnuEllavanChestDefinitions)


			ToolbarRoutX.TbSep(ToolbarMain)
			ToolbarRoutX.TbAddWithMenu(ToolbarMain, TT(23), 232, "Help", mnuHelp)


			' *******************************
			'          Sequence toolbar
			' *******************************
			ToolbarRoutX.TbInit(ToolbarSequence, MainX.MasterImageList, TB)
			ToolbarRoutX.TbAddWithMenu(ToolbarSequence, TB(0), 10, "Edit sequence [Graphics]  (" & Ctrl & "+G)", mnuEditGraphics)
			ToolbarRoutX.TbAddWithMenu(ToolbarSequence, TB(1), 9, "Edit sequence [Text]  (" & Ctrl & "+E)", mnuEditText)
			ToolbarRoutX.TbSep(ToolbarSequence)
			ToolbarRoutX.TbAddWithMenu(ToolbarSequence, TB(2), 205, "Show progression", mnuShowProgression)
			ToolbarRoutX.TbAddWithMenu(ToolbarSequence, TB(3), 125, "Problems  (" & Ctrl & "+P)", mnuProblemIt)
			ToolbarRoutX.TbAddWithMenu(ToolbarSequence, TB(4), 210, "Swap heads and sides", mnuSwapHeadsSides)
			ToolbarRoutX.TbAddWithMenu(ToolbarSequence, TB(5), 138, "Difficulty / Rating / Star", mnuMisc)
			ToolbarRoutX.TbSep(ToolbarSequence)
			ToolbarRoutX.TbAddWithMenu(ToolbarSequence, TB(7), 91, "Sort sequences in main frame", mnuSortSeqMainFrame)
			ToolbarRoutX.TbAddWithMenu(ToolbarSequence, TB(8), 92, "Shuffle sequences in main frame", mnuShuffleSeqMainFrame)
			ToolbarRoutX.TbSep(ToolbarSequence)
			ToolbarRoutX.TbAddWithMenu(ToolbarSequence, TB(9), 63, "Background color of frame", mnuEditFrameBackground)
			ToolbarRoutX.TbSep(ToolbarSequence)
			ToolbarRoutX.TbAdd(ToolbarSequence, TB(6), 164, "Frequency count (main frame)")
			ToolbarRoutX.TbSep(ToolbarSequence)
			ToolbarRoutX.TbAddWithMenu(ToolbarSequence, TB(10), 25, "First sequence in frame  (" & Ctrl & "+F11)", mnuFirst)
			ToolbarRoutX.TbAddWithMenu(ToolbarSequence, TB(11), 26, "Previous sequence in frame  (F11)", mnuPrev)
			ToolbarRoutX.TbAddWithMenu(ToolbarSequence, TB(12), 27, "Next sequence in frame  (F12)", mnuNext)
			ToolbarRoutX.TbAddWithMenu(ToolbarSequence, TB(13), 28, "Last sequence in frame  (" & Ctrl & "+F12)", mnuLast)


			' Allow the sequence toolbar items below to be hidden.
			ToolbarRoutX.TbMinimizeWidth(ToolbarSequence, False)
			' The width is captured only after all sequence buttons are added, so it covers the
			' full set.
			ToolbarSequenceSaveWidth = ToolbarSequence.Width

			' *******************************
			'          Document toolbar
			' *******************************
			ToolbarRoutX.TbInit(ToolbarDocument, MainX.MasterImageList, TDD)
			ToolbarRoutX.TbAddWithMenu(ToolbarDocument, TDD(0), 70, "Add document", mnuDocumentAdd)
			ToolbarRoutX.TbAddWithMenu(ToolbarDocument, TDD(1), 265, "change document", mnuDocumentChange)
			ToolbarRoutX.TbAddWithMenu(ToolbarDocument, TDD(2), 98, "Remove document", mnuDocumentRemove)
			ToolbarRoutX.TbSep(ToolbarDocument)
			ToolbarRoutX.TbAddWithMenu(ToolbarDocument, TDD(3), 8, "Edit document source", mnuDocumentEdit)
			ToolbarRoutX.TbSep(ToolbarDocument)
			ToolbarRoutX.TbAdd(ToolbarDocument, TDD(4), 19, "Open With...")
			ToolbarRoutX.TbSep(ToolbarDocument)
			ToolbarRoutX.TbAdd(ToolbarDocument, TDD(5), 97, "Refresh")
			ToolbarRoutX.TbAdd(ToolbarDocument, TDD(6), 20, "Print...")
			ToolbarRoutX.TbAdd(ToolbarDocument, TDD(7), 46, "Properties")

			' Allow the document toolbar items below to be hidden.
			ToolbarRoutX.TbMinimizeWidth(ToolbarDocument, False)
			' The width is captured after every document button is added.
			ToolbarDocumentSaveWidth = ToolbarDocument.Width
			' *******************************
			'          Sight Call toolbar
			' *******************************
			ToolbarRoutX.TbInit(ToolbarSightCall, MainX.MasterImageList, TS)
			ToolbarRoutX.TbAdd(ToolbarSightCall, TS(4), 34, "Undo last remove")
			ToolbarRoutX.TbSep(ToolbarSightCall)
			ToolbarRoutX.TbAdd(ToolbarSightCall, TS(1), 190, "Clear use counts  (i.e., Reset list)")
			ToolbarRoutX.TbSep(ToolbarSightCall)
			ToolbarRoutX.TbAdd(ToolbarSightCall, TS(2), 91, "Sort")
			ToolbarRoutX.TbSep(ToolbarSightCall)
			ToolbarRoutX.TbAdd(ToolbarSightCall, TS(3), 92, "Shuffle  (Insert)")
			ToolbarRoutX.TbSep(ToolbarSightCall)
			ToolbarRoutX.TbAdd(ToolbarSightCall, TS(10), 124, "View list")
			ToolbarRoutX.TbSep(ToolbarSightCall)
			ToolbarRoutX.TbAdd(ToolbarSightCall, TS(5), 8, "Edit list")
			ToolbarRoutX.TbSep(ToolbarSightCall)
			ToolbarRoutX.TbAdd(ToolbarSightCall, TS(0), 259, "Change number of rows and columns")
			ToolbarRoutX.TbSep(ToolbarSightCall)
			ToolbarRoutX.TbAdd(ToolbarSightCall, TS(6), 263, "Toggle orientation")
			ToolbarRoutX.TbSep(ToolbarSightCall)
			ToolbarRoutX.TbAddWithMenu(ToolbarSightCall, TS(7), 265, "Select List by Level", mnuSightSelectLevel)
			ToolbarRoutX.TbAddWithMenu(ToolbarSightCall, TS(8), 24, "Select list by Name", mnuSightSelectList)
			ToolbarRoutX.TbSep(ToolbarSightCall)
			ToolbarRoutX.TbAdd(ToolbarSightCall, TS(9), 232, "Help")
			ToolbarRoutX.TbMinimizeWidth(ToolbarSightCall, False)

			' *******************************
			'          GETOUT toolbar
			' *******************************
			ToolbarRoutX.TbInit(ToolbarGetout, MainX.MasterImageList, TG)
			ToolbarRoutX.TbAddWithMenu(ToolbarGetout, TG(0), 205, "Show Progression  (double-click in grid)", mnuPopupGetoutShowProgression)
			ToolbarRoutX.TbSep(ToolbarGetout)
			ToolbarRoutX.TbAddWithMenu(ToolbarGetout, TG(1), 87, "Customize grid", mnuPopupGetoutCustomizeGrid)
			ToolbarRoutX.TbSep(ToolbarGetout)
			ToolbarRoutX.TbAddWithMenu(ToolbarGetout, TG(2), 124, "View GETOUT record", mnuPopupGetoutViewGetout)
			ToolbarRoutX.TbMinimizeWidth(ToolbarGetout, False)

			' ******************************************
			'          MENUS ONLY
			' ******************************************
			' This is primarily for right-click popup menu commands and other less-used commands.
			' Set icon for main menu.
			SetPictureRout.MenuSetIcon(mnuClose, 117)
			' Set icons for other less used commands.
			SetPictureRout.MenuSetIcon(mnuDefinitionDatabase, 181)

			SetPictureRout.MenuSetIcon(mnuToggleFullHeightMode, 211)

			SetPictureRout.MenuSetIcon(mnuProofread, 200)
			SetPictureRout.MenuSetIcon(mnuMusicLabels, 239)

			SetPictureRout.MenuSetIcon(mnuShowProgression2, 205)

			' Hidden and popup forms.
			SetPictureRout.MenuSetIcon(mnuHiddenEditText, 9)
			SetPictureRout.MenuSetIcon(mnuHiddenEditGraphics, 10)
			SetPictureRout.MenuSetIcon(mnuHiddenProblemIt, 125)
			SetPictureRout.MenuSetIcon(mnuEditFrameBackground2, 63)
			SetPictureRout.MenuSetIcon(mnuPopup3FrameBackgroundColor, 63)
			SetPictureRout.MenuSetIcon(mnuSeqPrint, 20)

			' Sequence parse form.
			SetPictureRout.MenuSetIcon(mnuParseSequence, 237)
			SetPictureRout.MenuSetIcon(mnuMoveWithinToFirst, 52)
			SetPictureRout.MenuSetIcon(mnuMoveWithinToPrevious, 53)
			SetPictureRout.MenuSetIcon(mnuMoveWithinToNext, 54)
			SetPictureRout.MenuSetIcon(mnuMoveWithinToLast, 55)
			SetPictureRout.MenuSetIcon(mnuMoveWithinToFirst2, 52)
			SetPictureRout.MenuSetIcon(mnuMoveWithinToPrevious2, 53)
			SetPictureRout.MenuSetIcon(mnuMoveWithinToNext2, 54)
			SetPictureRout.MenuSetIcon(mnuMoveWithinToLast2, 55)

			SetPictureRout.MenuSetIcon(mnuMusicRecorder, 251)

			SetPictureRout.MenuSetIcon(mnuEditFrameTitle, 264)
			SetPictureRout.MenuSetIcon(mnuEditFrameTitle2, 264)
			SetPictureRout.MenuSetIcon(mnuPopup3FrameTitle, 264)

			' Hidden popup menu stuff.
			SetPictureRout.MenuSetIcon(mnuHiddenShowPosition, 257)
			SetPictureRout.MenuSetIcon(mnuHiddenViewDef, 181)
			SetPictureRout.MenuSetIcon(mnuHiddenMisc, 138)
			SetPictureRout.MenuSetIcon(mnuHiddenParse, 237)
			SetPictureRout.MenuSetIcon(mnuHiddenProofread, 200)
			SetPictureRout.MenuSetIcon(mnuSeqProperties, 46)

			SetPictureRout.MenuSetIcon(mnuWebDocumentEditSource, 8)
			SetPictureRout.MenuSetIcon(mnuWebRefresh, 97)
			SetPictureRout.MenuSetIcon(mnuWebPrint, 20)

			SetPictureRout.MenuSetIcon(mnuWebDocumentAdd, 70)
			SetPictureRout.MenuSetIcon(mnuWebDocumentChange, 265)
			SetPictureRout.MenuSetIcon(mnuWebDocumentRemove, 98)
			SetPictureRout.MenuSetIcon(mnuWebOpenWith, 19)
			SetPictureRout.MenuSetIcon(mnuWebProperties, 46)

			SetPictureRout.MenuSetIcon(mnuWebEditFrameTitle, 264)

			' Popup menu stuff for mnuRtfEditSource.
			SetPictureRout.MenuSetIcon(mnuRtfEditSource, 8)
			SetPictureRout.MenuSetIcon(mnuRtfPrint, 20)

			'  Buttons on grid forms
			SetPictureRout.ButtonSetPicture(cmdGetoutFind, 100, 0)
			SetPictureRout.ButtonSetPicture(cmdGetoutFindClear, 32, 0)
			SetPictureRout.ButtonSetPicture(cmdGetoutRotate, 148, 0)
			SetPictureRout.ButtonSetPicture(cmdGetoutCoupleIncrement, 67, 0)

			' Remaining menu icons.
			SetPictureRout.MenuSetIcon(mnuFrameMoveTop, 52)
			SetPictureRout.MenuSetIcon(mnuFrameMoveUp, 53)
			SetPictureRout.MenuSetIcon(mnuFrameMoveDown, 54)
			SetPictureRout.MenuSetIcon(mnuFrameMoveBottom, 55)

			SetPictureRout.MenuSetIcon(mnuFramesEnumerate, 267)

		Catch ex As Exception
			' Any exception stops the whole setup, so every toolbar or icon after the failing call
			' is left unset. Only a message is shown.
			ExceptionRout.ExceptionMessage(ex, "")
		End Try

	End Sub

	Private Sub ToolbarSequence_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarSequence.ItemClicked
		' A click that arrives while an earlier click on this toolbar is still being handled is
		' dropped, not queued. This stops a handler from re-entering itself while it pumps
		' messages or shows a dialog.
		Static fc As Boolean = False	' Guarantees one thread at one time; if multiple threads queue
		If fc Then Exit Sub
		fc = True
		' The tag is converted with Val and compared as a number against the TB entries. A tag
		' that matches none of them does nothing.
		Dim Button As Double = Val(eventArgs.ClickedItem.Tag)
		If Button = TB(0) Then
			DvEditSeq(True)
		ElseIf Button = TB(1) Then
			DvEditSeq(False)
		ElseIf Button = TB(2) Then
			MeProgression()
		ElseIf Button = TB(3) Then
			MeSeqProblem()
		ElseIf Button = TB(4) Then
			MeSwapHeadsSides()
		ElseIf Button = TB(5) Then
			MeSeqPropertiesEdit()
		ElseIf Button = TB(6) Then
			MeFreqCount()
		ElseIf Button = TB(7) Then
			MeShuffleOrSortMain(-1)
		ElseIf Button = TB(8) Then
			MeShuffleOrSortMain(+1)
		ElseIf Button = TB(9) Then
			EditFrameBackground(DvActiveFrameIndex)
		ElseIf Button = TB(10) Then
			NavigateToFirst()
		ElseIf Button = TB(11) Then
			NavigateToPrev()
		ElseIf Button = TB(12) Then
			NavigateToNext()
		ElseIf Button = TB(13) Then
			NavigateToLast()
		End If
		fc = False
	End Sub

	Private Sub ToolbarDocument_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarDocument.ItemClicked
		' Same guard as the sequence toolbar: a click during an unfinished document action is
		' ignored.
		Static fd As Boolean = False	' Guarantees one thread at one time; if multiple threads queue
		If fd Then Exit Sub
		fd = True
		Dim Button As Double = Val(eventArgs.ClickedItem.Tag)
		If Button = TDD(0) Then
			MeDocumentEdit(True)
		ElseIf Button = TDD(1) Then
			MeDocumentEdit(False)
		ElseIf Button = TDD(2) Then
			MeDocumentRemove()
		ElseIf Button = TDD(3) Then
			EditSource(DvActiveFrameIndex)
		ElseIf Button = TDD(4) Then 'OPEN WITH
			' Open With acts on the pathname of the active frame's document.
			ShellRoutX.ShellOpenWith(CurPathnameFromFrameIndex(DvActiveFrameIndex))
		ElseIf Button = TDD(5) Then
			MeWebBrowserRefresh(DvActiveFrameIndex)
		ElseIf Button = TDD(6) Then
			WebBrowserRoutX.WebBrowserPrintPreview(WebBrowser1(DvActiveFrameIndex))
		ElseIf Button = TDD(7) Then
			WebBrowserRoutX.WebBrowserProperties(WebBrowser1(DvActiveFrameIndex))
		End If
		fd = False
	End Sub

	''' <summary>
	''' NewFlag True adds a document in the AddDocumentIndex slot. False changes the document in
	''' CurrentDocumentIndex.
	''' </summary>
	Private Sub MeDocumentEdit(ByVal NewFlag As Boolean)
		' NOTE: We can add a pathname which either lives within the CSDS application data directory structure
		'		or outside of the CSDS structure. In the later case, CSDS will store the full pathame along
		'		with the document information. If the file is in the local CSDS framework, we will only
		'		store the filename.
		Dim JunkArgumentNot As Boolean
		Try
			Dim NewDocPathname As String = ""
			Dim NewDocTitle As String = ""

			' Call dialog box to get either CurrentDocIndex (for change) or AddDocumentIndex (for add).
			Dim DocIndex As Integer
			Dim CancelFlag As Boolean = False
			If NewFlag Then
				' For an add, the dialog starts with an empty title and pathname.
				DocIndex = AddDocumentIndex
			Else
				DocIndex = CurrentDocumentIndex
			End If

			' Open form with model dialog.
			Dim FormX As New frmDanceDocumentSelect
			FormX.DocumentIndex = DocIndex
			If NewFlag Then
				FormX.FormCaption = "Dance - Add Document"
				FormX.DocumentTitle = ""
				FormX.DocumentPathname = ""
			Else
				FormX.FormCaption = "Dance - Change Document"
				FormX.DocumentTitle = DocTitle(DocIndex)
				FormX.DocumentPathname = DocPathname(DocIndex)
			End If
			FormX.ShowDialog()
			If FormX.OkayPressedFlag Then
				' CancelFlag is True only when OK was pressed. The save, reload and browser update
				' below run only in that case.
				CancelFlag = True
				NewDocTitle = FormX.DocumentTitle
				NewDocPathname = FormX.DocumentPathname
			End If
			FormX.Dispose()
			FormX = Nothing
			' This is computed before LoadDocuments and holds -1 when DocIndex is outside 1..12.
			' The refresh at the end uses this value.
			Dim FrameIndex As Integer = FrameIndexFromDocIndex(DocIndex)
			If CancelFlag Then
				MousePointerX.MousePush(Me, True)
				' Only a change clears the existing browser first. An add has nothing shown yet in
				' its frame.
				If Not NewFlag Then
					' If updating an existing web document change, clear existing web browser.
					WebBrowserRoutX.WebBrowserClear(WebBrowser1(FrameIndex), JunkArgumentNot, 3)
				End If
				' Update web document (doesn't care whether NewFlag).
				DanceFileRoutX.DanceDocumentChange(CSDS1.DvDanceName, DocIndex, NewDocTitle, NewDocPathname)

				' The documents are reloaded before FrameChange, so the frame shows the new title
				' and pathname.
				LoadDocuments()
				' Update the web browser.
				FrameChange(FrameIndexFromDocIndex(DocIndex))
				MousePointerX.MousePop(Me)
			End If
			' This runs whether or not OK was pressed, so the menu matches the documents that
			' exist now.
			UpdateMenuEdit()		' Display or hide from menu

			' Refresh again (if editing)
			If Not NewFlag Then MeWebBrowserRefresh(FrameIndex)

		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Sub MeDocumentRemove()
		Dim DeleteDocFlag As Boolean
		Try

			Select Case DvActiveFrameIndex
				' Frames 22 and 23 are only hidden, not removed from the dance file. No
				' confirmation is asked for these.
				Case 22, 23
					FrameInfoRec(DvActiveFrameIndex).VisibleFlag = False
					UpdateAllFrames(1)
					Exit Sub
				' Frames 24..35 map to documents 1..12. Any other frame leaves
				' CurrentDocumentIndex at its earlier value, and the range check below decides.
				Case 24, 25, 26, 27, 28, 29, 30, 31, 32, 33, 34, 35
					CurrentDocumentIndex = DocIndexFromFrameIndex(DvActiveFrameIndex)
				Case Else
					' Unexpected index.
			End Select

			' Valid document slots are 1..12, matching the frame mapping. Anything else stops here
			' before the file is touched.
			If CurrentDocumentIndex < 1 Or CurrentDocumentIndex > 12 Then
				MsgBox("CurrentDocumentIndex OOR = " & CurrentDocumentIndex & vbCrLf & "DvActiveFrameIndex = " & DvActiveFrameIndex)
				Exit Sub
			End If
			' Confirm remove if document currently exists.

			Dim TitleStr As String = DocTitle(CurrentDocumentIndex) & vbCrLf _
									 & "File = " & DocPathname(CurrentDocumentIndex) & vbCrLf & vbCrLf _
									 & "Remove from dance?"
			' DefaultButton2 makes "No" the default, so pressing Enter does not remove the
			' document.
			Dim ReturnValueX As MsgBoxResult = MyMsgBox2X.MyMsgBox2(TitleStr, MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, _
																 "Confirm Remove", MyMsgBox2X.MMB2.MICROPHONE, 514, 256, 0, "", "", "")
			DeleteDocFlag = (ReturnValueX = MsgBoxResult.Yes)

			If DeleteDocFlag Then
				' After frames are rebuilt, the active frame index may be -1 if the removed
				' document's frame is gone. A valid frame is then picked before the pointer is
				' restored.
				MousePointerX.MousePush(Me, True)
				' A removal is written as a change to an empty title and pathname in the same
				' slot.
				DanceFileRoutX.DanceDocumentChange(CSDS1.DvDanceName, CurrentDocumentIndex, "", "")
				LoadDocuments()

				' Update the web browser
				UpdateAllFrames(1)
				' Set frame index
				If DvActiveFrameIndex = -1 Then GetValidDvActiveFrameIndex()
				MousePointerX.MousePop(Me)
			End If
			UpdateMenuEdit()		' Display or hide from menu
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Function DocIndexFromFrameIndex(ByVal FrameIndex As Integer) As Integer
		Dim DocIndex As Integer
		' Frame 24 gives document 1, and frame 35 gives document 12. Every other frame gives -1.
		If FrameIndex >= 24 And FrameIndex <= 35 Then
			DocIndex = FrameIndex - 24 + 1
		Else
			DocIndex = -1		' Not a valid document index.
		End If
		Return DocIndex
	End Function
	Private Function FrameIndexFromDocIndex(ByVal DocIndex As Integer) As Integer
		' **** DOCUMENT INDEX IS 1-based for both tabs ~and~ frames.
		Dim FrameIndex As Integer = DocIndex + 24 - 1
		' Document 1 gives frame 24, and document 12 gives frame 35. Document 0 gives 23, which is
		' rejected with -1.
		If FrameIndex >= 24 And FrameIndex <= 35 Then
			Return FrameIndex
		Else
			Return -1		' Not a valid dance frame FrameIndex.
		End If
	End Function
	Private Sub UpdateFontsForRtfDocs()
		Try
			' Update all RICH TEXT BOX frames to new font and size.
			Dim NewFont As New System.Drawing.Font(LargeFontName, LargeFontSize)
			Dim FrameIndex As Integer
			Dim DocIndex As Integer
			' Documents 1..12 always map to frames 24..35, so FrameIndex is never -1 inside this
			' loop. One Font instance is shared by all twelve boxes.
			For DocIndex = 1 To 12
				FrameIndex = FrameIndexFromDocIndex(DocIndex)
				RichTextBox1(FrameIndex).Font = NewFont
			Next DocIndex
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

	''' <summary>
	''' Data is saved first, so the properties shown reflect the current dance data, not the last
	''' saved file.
	''' </summary>
	Private Sub MeDanceProperties()
		' This should be called from Dance DEF frame only.
		' If dance properties about to be updated via menu, save frm1Data() now (which saves file
		' if changed).
		DanceSaveData()
		' Display the properties via "Properties" box replacing the big document.
		DanceRoutines.DanceDiplayPropertiesRtfShort(Me, CSDS1.DvDanceName)
	End Sub
	Private Sub UpdateMenuCueSheet()
		Try
			' NOTE: Minimum font size for CUE SHEET (in ClassCssX.CueFontPercentageDecreaseThresholdAtLeast10 = 10)
			'       is different than main grid (CssMinFontSize = 8 in csd2-Main.bas module).
			mnuCueSheetDecrease.Enabled = (CueSheetIsFromCsDbFlag AndAlso FontAllowDecrease)
			mnuCueSheetIncrease.Enabled = (CueSheetIsFromCsDbFlag AndAlso FontAllowIncrease)

			' Update checks.
			MenuRout.MenuRadio(mnuCueSheetStyleHtml, Not CSDS1.CueSheetsUseRtfFlag)
			' The HTML and RTF items get opposite values, so exactly one of them is checked.
			MenuRout.MenuRadio(mnuCueSheetStyleRtf, CSDS1.CueSheetsUseRtfFlag)
			mnuCueSheetTwoColumns.Checked = CSDS1.CueSheetsRtfTwoColumnsFlag
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

	''' <summary>
	''' The panel is updated only after the music player has been loaded. Otherwise it is always
	''' hidden.
	''' </summary>
	Public Sub UpdateEffectiveBpm()
		' See also EffectiveBpmStrExpandMulti in Csds2Module.vb
		Dim VisibleFlag As Boolean = False
		' VisibleFlag stays False if the player is not loaded or anything below throws. The panel
		' is then hidden after the Try.
		Try
			' Update Effective BPM here!
			Dim ColorAdjusted As Color

			' We mess with the EffectiveBpm ONLY if the music player has explicitly been loaded!
			If Csds2X.MusicPlayerLoadedFlag Then
				' The panel is shown only when there is a BPM string to display.
				VisibleFlag = (MusicX.MpSound.BpmValueStr.Length > 0)
				' OverallTempo 0 means no tempo adjustment, so the label uses the normal text
				' color. Any other value gets the highlight colors and a 3D border.
				If MusicX.MpSound.OverallTempo = 0 Then
					With panelEffectiveBpm
						.BackColor = Color.Transparent
						.BorderStyle = BorderStyle.None
					End With
					ColorAdjusted = SystemColors.ControlText
				Else
					With panelEffectiveBpm
						.BackColor = COLOR_OVERALL_TEMPO_ADJUSTMENT_BG
						.BorderStyle = BorderStyle.Fixed3D
					End With
					ColorAdjusted = COLOR_OVERALL_TEMPO_ADJUSTMENT_FG
				End If
				lblCurrentBpmValue.Text = MusicX.MpSound.BpmValueStr
				lblCurrentBpmValue.ForeColor = ColorAdjusted
				lblCurrentBpmUnits.ForeColor = ColorAdjusted
			End If
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try

		' **** DON'T COMMENT OUT!
		panelEffectiveBpm.Visible = VisibleFlag
		' Make back so "Chosen music" and ??? don't stand on top of it!
		If VisibleFlag Then panelEffectiveBpm.SendToBack()
	End Sub

	Private Sub ChangeScreenMode(ByVal NewScreenMode As Integer, ByVal OptionMask As Short)
		' **** Routine reconfigures the screen for desired state (single or double screen view).
		' OptionMask options:
		'		1 - do not save screen configuration and to dance_data.cs in dance directory (Split window)
		' Do not handle super menu changes here!
		Try
			Select Case NewScreenMode
				Case 2
					' The active tab has already been selected.
					LeftFrameIndex = DvActiveFrameIndex
					' Try to select any other tab.
					RightFrameIndex = -1
					' Scanning downward from 37 means the last match wins, so RightFrameIndex ends
					' as the lowest-numbered visible frame other than the left one. For example,
					' with frames 5, 24 and 30 visible and 24 on the left, it becomes 5. If no
					' other frame is visible it stays -1.
					For JJ As Integer = 37 To 0 Step -1
						If FrameInfoRec(JJ).VisibleFlag Then
							If JJ <> LeftFrameIndex Then RightFrameIndex = JJ
						End If
					Next JJ

					' Turn off all splitters (there are none).
					panelResizeRL.Visible = False

				Case 1
					UpdatepanelResizeRL()
					panelResizeRL.Visible = True

				Case 3
					panelResizeRL.Visible = False
			End Select

			' Bit 1 returns before saving the mode, and also skips RefreshDisplay and
			' PositionNowPlaying. The caller then owns any redisplay.
			If (OptionMask And 1) <> 0 Then Exit Sub

			' Store configuration and redisplay.
			If DvDanceInfoRec.DvScreenMode <> NewScreenMode Then
				' The mode is saved only when it differs from the stored one, so repeating the
				' current mode writes nothing.
				DvDanceInfoRec.DvScreenMode = NewScreenMode
				DanceSaveData()
				' In split mode both frames are redrawn, right first and then left.
				If NewScreenMode = 2 Then
					' Redisplay entire screen as underlying structure may have changed!
					UpdateMainFrame(RightFrameIndex)
					UpdateMainFrame(LeftFrameIndex)
				End If
			End If
			RefreshDisplay(0)
			' Position per Tag value.
			PositionNowPlaying()
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Sub MeFindText()
		Try
			' One find window is reused. A new one is created only if none exists yet or the last
			' one was closed and disposed.
			If FormDanceViewFind Is Nothing OrElse FormDanceViewFind.IsDisposed Then
				FormDanceViewFind = New frmDanceViewFind
			End If
			With FormDanceViewFind
				.CalledFromInd = DatabaseCsdsX.EnumDvfCalledFrom.DanceView
				' The reused window may last have been opened for Find All, so the flag is reset
				' on every call.
				.FindAllFlag = False
				.Show()
				' Bringing the window to the foreground puts an already-open find window in front
				' of this one.
				WindowRoutX.WindowBringToForeground(.Handle)
			End With
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

End Class
