Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmDanceView
	Inherits System.Windows.Forms.Form
	
	
	Private Sub MeWebBrowserRefresh(ByVal PassedFrameIndex As Integer)
		
		Dim mCurUrl As String
		Dim mPassedUrl As String
		Dim mIndex As Integer
		Dim mNavErrorFlag As Boolean
		Dim mMessage As String
		
		Try 
			
			' A frame showing about:blank has no document loaded. Navigating to the document's
			' pathname first makes the refresh reload the document rather than the blank page.
			mCurUrl = WebBrowser1(PassedFrameIndex).Url.ToString
			
			If mCurUrl = "about:blank" Then
				mIndex = DocIndexFromFrameIndex(PassedFrameIndex)
				mPassedUrl = DocPathname(mIndex)
				WebBrowserRoutX.WebBrowserNavigate(WebBrowser1(PassedFrameIndex), mPassedUrl, mNavErrorFlag, 3)
				
				mMessage = "Index = " & PassedFrameIndex & vbCrLf & "File = " & mPassedUrl & vbCrLf & "Url = " & WebBrowser1(PassedFrameIndex).Url.ToString
				
			End If
			
			WebBrowserRoutX.WebBrowserRefresh(WebBrowser1(PassedFrameIndex))
			
		Catch pException As System.Exception
			ExceptionRout.ExceptionMessage(pException, "")
		End Try
		
	End Sub
	
	
	Private Sub mnuWebDocumentRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWebDocumentRemove.Click
		
		MeDocumentRemove()
		
	End Sub
	
	
	Private Sub panelSightCall_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles panelSightCallInner.Click
		
		FrameChange(FrameIndex.sightCallDef)
		
	End Sub
	
	''' <summary>
	''' Scrolls the active sequence frame to the current position. This happens only when the passed
	''' frame is active, holds sequences, and a sequence index of -1 or more... of 0 or more is
	''' found.
	''' </summary>
	Private Sub MeShowPosition(ByVal PassedFrameIndex As Integer)
		
		' Static guard against re-entry: a call made while one is still running returns at once.
		' The flag is cleared after the Try/Catch, so an exception cannot leave it set.
		Static InProgressFlag As Boolean
		Dim mDbName As String
		Dim mSeqIndex As Integer
		
		If InProgressFlag Then Return
		InProgressFlag = True
		
		Try 
			
			If (PassedFrameIndex = DvActiveFrameIndex) Then
				If IsSequenceFrame(PassedFrameIndex) Then
					If (FrameInfoRec(PassedFrameIndex).NSeqInFrame > 0) Then
						mDbName = String.Empty
						SeqDbAndSeqIndexFromDvActiveFrameIndex(mDbName, mSeqIndex)
						If (mSeqIndex > -1) Then
							MeMessagePanelShow("Loading current position...")
							SeqShowPositionAtCursor(RichTextBox1(PassedFrameIndex), mDbName, mSeqIndex, True)
							MessagePanelHide()
						End If
					End If
				End If
			End If
			
		Catch pException As System.Exception
			ExceptionRout.ExceptionMessage(pException, "")
		End Try
		
		InProgressFlag = False
		
	End Sub
	
	Private Sub RichTextBox1KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
		
		Try 
			
			Dim mIndex As Integer = NetMisc.ControlArrayIndex(eventSender, PREFIX_RICHTEXTBOX1)
			
			' Ctrl and Alt combinations are not handled here and keep their default behaviour.
			If eventArgs.Control Then Return
			If eventArgs.Alt Then Return
			
			
			Select Case eventArgs.KeyCode
				Case System.Windows.Forms.Keys.End
					' With row highlighting on, these keys move the highlighted row instead of
					' scrolling: Home to row 0, End to 1000, PageUp/PageDown by 8 rows, and the
					' arrow keys by 1.
					If IsSequenceFrame(mIndex) Then
						eventArgs.Handled = True
						If DanceViewSettings.HighlightRowFlag Then
							LineHighlight(1000)
						Else
							rtfScrollToBottom(RichTextBox1(mIndex))
						End If
					ElseIf IsDocCsOrLyFrame(mIndex) Then 
						
						' Document, cue and lyric frames handle the key only while their rich text
						' box is shown. When the web browser is shown instead, the key is left
						' unhandled.
						If RichTextBox1(mIndex).Visible Then
							eventArgs.Handled = True
							rtfScrollToBottom(RichTextBox1(mIndex))
						End If
					End If
					
				Case System.Windows.Forms.Keys.Home
					If IsSequenceFrame(mIndex) Then
						eventArgs.Handled = True
						If DanceViewSettings.HighlightRowFlag Then
							LineHighlight(0)
						Else
							rtfScrollToTop(RichTextBox1(mIndex))
						End If
					ElseIf IsDocCsOrLyFrame(mIndex) Then 
						
						If RichTextBox1(mIndex).Visible Then
							eventArgs.Handled = True
							rtfScrollToTop(RichTextBox1(mIndex))
						End If
					End If
					
				Case System.Windows.Forms.Keys.PageUp
					If IsSequenceFrame(mIndex) Then
						eventArgs.Handled = True
						If DanceViewSettings.HighlightRowFlag Then
							LineHighlight(HighlightedLine - 8)
						Else
							rtfScrollPageUp(RichTextBox1(mIndex))
						End If
					ElseIf IsDocCsOrLyFrame(mIndex) Then 
						
						If RichTextBox1(mIndex).Visible Then
							eventArgs.Handled = True
							rtfScrollPageUp(RichTextBox1(mIndex))
						End If
					End If
					
				Case System.Windows.Forms.Keys.PageDown
					If IsSequenceFrame(mIndex) Then
						eventArgs.Handled = True
						If DanceViewSettings.HighlightRowFlag Then
							LineHighlight(HighlightedLine + 8)
						Else
							rtfScrollPageDown(RichTextBox1(mIndex))
						End If
					ElseIf IsDocCsOrLyFrame(mIndex) Then 
						
						If RichTextBox1(mIndex).Visible Then
							eventArgs.Handled = True
							rtfScrollPageDown(RichTextBox1(mIndex))
						End If
					End If
					
				Case System.Windows.Forms.Keys.Up
					If IsSequenceFrame(mIndex) Then
						eventArgs.Handled = True
						If DanceViewSettings.HighlightRowFlag Then
							LineHighlight(HighlightedLine - 1)
						Else
							rtfScrollLineUp(RichTextBox1(mIndex))
						End If
					ElseIf IsDocCsOrLyFrame(mIndex) Then 
						
						If RichTextBox1(mIndex).Visible Then
							eventArgs.Handled = True
							rtfScrollLineUp(RichTextBox1(mIndex))
						End If
					End If
					
				Case System.Windows.Forms.Keys.Down
					If IsSequenceFrame(mIndex) Then
						eventArgs.Handled = True
						If DanceViewSettings.HighlightRowFlag Then
							LineHighlight(HighlightedLine + 1)
						Else
							rtfScrollLineDown(RichTextBox1(mIndex))
						End If
					ElseIf IsDocCsOrLyFrame(mIndex) Then 
						
						If RichTextBox1(mIndex).Visible Then
							eventArgs.Handled = True
							rtfScrollLineDown(RichTextBox1(mIndex))
						End If
					End If
					
				Case System.Windows.Forms.Keys.Escape
					eventArgs.Handled = True
					ToggleFullHeightMode()
					
				Case System.Windows.Forms.Keys.Space
					
					' Space switches frames only in screen mode 2; in other modes the key reaches
					' the box.
					If (DvDanceInfoRec.DvScreenMode = 2) Then
						eventArgs.Handled = True
						ToggleFrame()
					End If
			End Select
			
		Catch pException As System.Exception
			ExceptionRout.ExceptionMessage(pException, "")
		End Try
		
	End Sub
	
	Private Sub RichTextBox1MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
		
		Dim RepositionFlag As Boolean
		
		Try 
			
			Dim mIndex As Integer = NetMisc.ControlArrayIndex(eventSender, PREFIX_RICHTEXTBOX1)
			
			MessagePanelHide()
			
			If eventArgs.Button = System.Windows.Forms.MouseButtons.Left Then
				If DanceViewSettings.DragEnabledFlag Then
					If IsSequenceFrame(mIndex) Then
						
						' DoDragDrop blocks until the drop ends, so DragSourceIndex must be set
						' first for the drop target to read. The data string is only a payload;
						' the source frame is known by DragSourceIndex.
						DragSourceIndex = mIndex
						
						RichTextBox1(mIndex).DoDragDrop("DummyData", System.Windows.Forms.DragDropEffects.Move)
						
					End If
				Else
					
					' With dragging off, a left click moves the caret to the clicked character.
					Dim mCharIndex As Integer = RichTextBox1(mIndex).GetCharIndexFromPosition(eventArgs.Location)
					RichTextBox1(mIndex).SelectionStart = mCharIndex
					
				End If
				
			ElseIf eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then 
				If (DvActiveFrameIndex = mIndex) Then
					
					If IsDocCsOrLyFrame(mIndex) Then
						
						Dim mDocumentCommandsFlag As Boolean = False
						Dim mCueSheetAndLyricFlag As Boolean = False
						' Only the twelve document frames get the Change and Dash items and set
						' CurrentDocumentIndex. Cue and lyric frames get only Remove.
						Select Case mIndex
							Case FrameIndex.doc1, FrameIndex.doc2, FrameIndex.doc3, FrameIndex.doc4, FrameIndex.doc5, FrameIndex.doc6, FrameIndex.doc7, FrameIndex.doc8, FrameIndex.doc9, FrameIndex.doc10, FrameIndex.doc11, FrameIndex.doc12
								mDocumentCommandsFlag = True
								CurrentDocumentIndex = DocIndexFromFrameIndex(mIndex)
								
							Case FrameIndex.rtfCueSheet, FrameIndex.rtfLyricSheet
								mCueSheetAndLyricFlag = True
								
						End Select
						
						Select Case FileRoutX.GetFileExtension(CurPathnameFromFrameIndex(mIndex), True)
							Case ".TXT", ".OUT", ".HTM", ".HTML"
								mnuRtfEditSource.Enabled = True
							Case Else
								mnuRtfEditSource.Enabled = False
						End Select
						
						mnuRtfChangeDocument.Visible = mDocumentCommandsFlag
						mnuRtfRemoveDocument.Visible = (mDocumentCommandsFlag Or mCueSheetAndLyricFlag)
						mnuRtfDashDocument.Visible = mDocumentCommandsFlag
						
						' Tells the popup's menu handlers which frame the popup belongs to.
						PopupRtfIndex = mIndex
						ContextMenuPopupRtf.Show(CType(eventSender, System.Windows.Forms.Control), eventArgs.Location)
						
					Else
						
						Dim mCharIndex As Integer = RichTextBox1(mIndex).GetCharIndexFromPosition(eventArgs.Location)
						RichTextBox1(mIndex).SelectionStart = mCharIndex
						
						Select Case DvActiveFrameIndex
							' -1 means no active frame. Edit Frame Title is disabled for it and
							' for frames 20 and 21.
							Case -1, 20, 21
								RepositionFlag = False
							Case Else
								RepositionFlag = True
						End Select
						
						' Position-dependent commands are disabled only for a sequence frame
						' holding no sequences. Other frames keep them enabled.
						Dim mShowPositionFlag As Boolean = True
						If IsSequenceFrame(DvActiveFrameIndex) Then
							If (FrameInfoRec(DvActiveFrameIndex).NSeqInFrame <= 0) Then
								mShowPositionFlag = False
							End If
						End If
						
						mnuEditFrameTitle2.Enabled = RepositionFlag
						mnuEditFrameBackground2.Enabled = IsSequenceFrame(DvActiveFrameIndex)
						mnuShowProgression2.Enabled = mShowPositionFlag
						
						mnuHiddenShowPosition.Enabled = mShowPositionFlag
						mnuHiddenViewDef.Enabled = mShowPositionFlag
						mnuHiddenEditText.Enabled = mShowPositionFlag
						mnuHiddenEditGraphics.Enabled = mShowPositionFlag
						mnuHiddenProblemIt.Enabled = mShowPositionFlag
						mnuHiddenMisc.Enabled = mShowPositionFlag
						mnuHiddenProofread.Enabled = mShowPositionFlag
						
						mnuMoveSeq2.Enabled = mShowPositionFlag
						mnuSeqPrint.Enabled = mShowPositionFlag
						
						ContextMenuPopupSeq.Show(CType(eventSender, System.Windows.Forms.Control), eventArgs.Location)
						If DanceViewSettings.HighlightRowFlag Then
							LineHighlight(HighlightedLine)
						End If
						
					End If
				End If
			End If
			
		Catch pException As System.Exception
			ExceptionRout.ExceptionMessage(pException, "")
		End Try
		
	End Sub
	
	Private Sub NavigateToFirst()
		NavigateSeq(NavigationEnumeration.First)
	End Sub
	
	Private Sub NavigateToPrev()
		NavigateSeq(NavigationEnumeration.Previous)
	End Sub
	
	Private Sub NavigateToNext()
		NavigateSeq(NavigationEnumeration.Next)
	End Sub
	
	Private Sub NavigateToLast()
		NavigateSeq(NavigationEnumeration.Last)
	End Sub
	
	''' <summary>
	''' Fills a sequence frame's rich text box from its dance frame record, or shows its small rtf
	''' text or an error message.
	''' </summary>
	Private Sub UpdateMainFrame(ByVal PassedFrameIndex As Integer)
		
		' mISpot records the last step reached, and the catch reports it as "ISpot = n" to locate
		' a failure.
		Dim mISpot As Integer = 0
		
		' Nothing is done while no frame is visible or before the form has finished loading.
		If NVisibleFrame <= 0 Then Return
		If Not DanceViewLoadedFlag Then Return
		
		Try 
			
			' Cleared before any early return, so it stays False for frames that are not sequence
			' frames or have nothing to show.
			CurrentSeqDataValidFlag = False
			mISpot = 1
			If Not IsSequenceFrame(PassedFrameIndex) Then Return
			If FrameInfoRec(PassedFrameIndex).NSeqInFrame <= 0 Then
				mISpot = 2
				UseSmallRtfStr(PassedFrameIndex)
				Return
			End If
			
			mISpot = 3
			Dim mDfrIndex As Integer = FrameInfoRec(PassedFrameIndex).DanceFrameRecIndex
			' A DanceFrameRecIndex of 0 or less means there is no record, so the frame shows its
			' small rtf text.
			If mDfrIndex <= 0 Then
				mISpot = 31
				UseSmallRtfStr(PassedFrameIndex)
				Return
			ElseIf mDfrIndex > NDanceFrameRec Then 
				MsgBox("UpdateMainFrame, IND = " & mDfrIndex & vbCrLf & "NDanceFrame = " & NDanceFrameRec)
			End If
			
			mISpot = 4
			With DanceFrameRecArray(mDfrIndex)
				mISpot = CMD_SIGHT_CALL_REMMOVE_HEIGHT
				Dim mCurSeqDb As String = .SeqDb.Trim
				mISpot = 42
				Dim mCurSeqIndex As Integer = .SeqIndex
				
				mISpot = 5
				Dim mIoError As EnumSeqIoError
				LocalSeqDatabase.DatabaseOpen(mCurSeqDb, 0, mIoError)
				
				Dim mCurSeqRec As DatabaseCsdsX.SeqRecord
				' When the open fails, the record is a freshly initialized one and mIoError keeps
				' the open error, so the next block reports that error.
				If mIoError = EnumSeqIoError.SUCCESS Then
					mCurSeqRec = LocalSeqDatabase.DataRecGet(mCurSeqIndex, mIoError, 0)
				Else
					mCurSeqRec = New DatabaseCsdsX.SeqRecord
					mCurSeqRec.Initialize()
				End If
				
				mISpot = 6
				If mIoError <> EnumSeqIoError.SUCCESS Then
					mISpot = 61
					' Doubled line breaks are collapsed. An empty message is replaced by the
					' database name and index, e.g. database "Main", index 12 gives "Error with
					' Main-12".
					Dim mMessage As String = LocalSeqDatabase.GetLastErrorMessage.Replace(vbCrLf & vbCrLf, vbCrLf)
					If mMessage.Length <= 0 Then mMessage = "Error with " & mCurSeqDb & "-" & mCurSeqIndex
					mISpot = 62
					FrameInfoRec(PassedFrameIndex).SmallRtfStr = mMessage
					mISpot = 63
					' Setting Rtf to text that is not valid RTF throws, so the catch shows the
					' message as plain 10-point text instead.
					Try 
						RichTextBox1(PassedFrameIndex).Rtf = mMessage
					Catch pException As System.Exception
						With RichTextBox1(PassedFrameIndex)
							.Font = FontChangeSize(.Font, 10)
							.Text = mMessage
						End With
					End Try
					mISpot = 64
					' Bit 1 also brings the form to the front and focuses it.
					GiveFocus(1)
					Return
				End If
				
				mISpot = 7
				' Bit 1024 is always added; bit 4096 is added when sequence ids are hidden.
				Dim mOptionMask As Short = SeqDisplayToSeqToRtfOptionMask(DanceViewDisplay) Or 1024
				If Not DanceViewDisplay.ShowSeqIdStr Then mOptionMask = (mOptionMask Or 4096)
				
				mISpot = 9
				Dim MySeqToRtfOptions As SeqToRtfStyleRecord
				With MySeqToRtfOptions
					.FontName = LargeFontName
					.FontSize = LargeFontSize
					.BlankLinePercent = DvBlankLinePercent
					.InsertFormationSize = DvInsertFormationSize
					.SdFormatFontSize = SdFormation.FontSize
					.SelHangingIndent = 33
				End With
				
				mISpot = SIGHT_MAX_NROW
				RtfPopulateWithSequence(RichTextBox1(PassedFrameIndex), mCurSeqDb, mCurSeqIndex, mCurSeqRec, MySeqToRtfOptions, mOptionMask)
				
				mISpot = 11
				' Only the active frame passes its sequence to the picture update. The timer
				' starts only when the formation window is on and a current position is loaded.
				If PassedFrameIndex = DvActiveFrameIndex Then
					UpdatePictSeqDb = mCurSeqDb
					UpdatePictSeqIndex = mCurSeqIndex
					UpdatePictSeqRec = mCurSeqRec
					
					If (DanceViewSettings.ShowFormationWindowFlag) Then
						If CurrentPositionLoadedFlag Then
							TimerUpdatePict.Start()
						End If
					End If
					
				End If
				
				mISpot = SORT_BY_SEQ_ID_DESC
			End With
			
		Catch pException As System.Exception
			Dim mExtraInfo As String = "ISpot = " & mISpot
			ExceptionRout.ExceptionMessage(pException, mExtraInfo)
		End Try
		
	End Sub
	
	''' <summary>
	''' Bit 1 brings the form to the front and focuses it, unless bit 2 is also set. Focus then goes
	''' to the active frame: its web browser if that is visible in a document, cue or lyric frame,
	''' otherwise its rich text box. Nothing happens while the form is loading.
	''' </summary>
	Private Sub GiveFocus(ByVal OptionMask As Short)
		
		If FormLoadIpFlag Then Return
		
		Try 
			
			If (OptionMask And 2) = 0 Then
				If (OptionMask And 1) <> 0 Then
					With Me
						.BringToFront()
						FormSetFocus(Me)
					End With
				End If
			End If
			
			' The range check also excludes -1, meaning no active frame.
			If DvActiveFrameIndex >= 0 AndAlso DvActiveFrameIndex <= FrameInfoRec.Length - 1 Then
				If FrameInfoRec(DvActiveFrameIndex).VisibleFlag Then
					Dim mFocusToRichTextFlag As Boolean = True
					If IsDocCsOrLyFrame(DvActiveFrameIndex) Then
						With WebBrowser1(DvActiveFrameIndex)
							If .Visible Then
								mFocusToRichTextFlag = False
								.TabStop = True
								.Focus()
								.BringToFront()
								' Hiding the rich text box keeps only one of the two controls
								' showing in the frame.
								RichTextBox1(DvActiveFrameIndex).Visible = False
							End If
						End With
					End If
					If mFocusToRichTextFlag Then
						With RichTextBox1(DvActiveFrameIndex)
							.Visible = True
							.TabStop = True
						End With
						SetFocusTo(RichTextBox1(DvActiveFrameIndex))
					End If
				End If
			End If
			
			' Only the sight-call control of the active frame is a tab stop.
			rtfSightFocus.TabStop = DvActiveFrameIndex = FrameIndex.sightCallDef
			CType(GridGetout, System.Windows.Forms.Control).TabStop = DvActiveFrameIndex = FrameIndex.SightGetoutDef
			
		Catch pException As System.Exception
			ExceptionRout.ExceptionMessage(pException, "DvActiveFrameIndex = " & DvActiveFrameIndex)
		End Try
		
	End Sub
	
	''' <summary>
	''' With on-demand loading set and no force, the cue sheet frame is hidden rather than loaded.
	''' Forcing adds bit 2, which skips the patter checks.
	''' </summary>
	Public Sub LoadCueSheet(ByVal OptionMask As Short, Optional ByVal ForceLoadFlag As Boolean = False)
		
		Try 
			
			Dim mLoadCondFlag As Boolean = (Not DanceViewSettings.LoadCueSheetsAndLyricsOnDemandFlag)
			If (mLoadCondFlag Or ForceLoadFlag) Then
				If ForceLoadFlag Then OptionMask = (OptionMask Or 2)
				MeLoadCueSheetOrLyrics(True, OptionMask)
			Else
				With FrameInfoRec(FrameIndex.rtfCueSheet)
					.VisibleFlag = False
				End With
				UpdateAllFrames(1)
			End If
			
		Catch pException As System.Exception
			ExceptionRout.ExceptionMessage(pException, "")
		End Try
		
	End Sub
	
	Public Sub LoadLyrics(ByVal OptionMask As Short, Optional ByVal ForceLoadFlag As Boolean = False)
		
		Try 
			
			Dim mLoadCondFlag As Boolean = (Not DanceViewSettings.LoadCueSheetsAndLyricsOnDemandFlag)
			If (mLoadCondFlag Or ForceLoadFlag) Then
				If ForceLoadFlag Then OptionMask = (OptionMask Or 2)
				MeLoadCueSheetOrLyrics(False, OptionMask)
			Else
				With FrameInfoRec(FrameIndex.rtfLyricSheet)
					.VisibleFlag = False
				End With
				UpdateAllFrames(1)
			End If
			
		Catch pException As System.Exception
			ExceptionRout.ExceptionMessage(pException, "")
		End Try
		
	End Sub
	
	
	''' <summary>
	''' Loads the music's cue sheet (CueSheetFlag True) or lyrics into their frame. OptionMask bit 1
	''' switches to the frame afterwards and, for patter, opens the document view; bit 2 skips the
	''' patter checks. Every path after MousePush reaches Done1, so MousePop always runs.
	''' </summary>
	Private Sub MeLoadCueSheetOrLyrics(ByVal CueSheetFlag As Boolean, ByVal OptionMask As Short)
		
		Dim mCueSheetOrLyricSheetPathname As String = String.Empty
		
		Dim mViewTypeIndex As EnumDocViewType
		Dim mFileExistsFlag As Boolean
		Dim mFrameIndex As Integer
		Dim mNVisibleFrame As Integer
		Dim mCueSheetDescr As String = String.Empty
		Dim mWebClearFlag As Boolean
		
		If Not DanceViewLoadedFlag Then Return
		' Without a loaded music player there is nothing to load, so both frames are hidden.
		If Not MusicPlayerLoadedFlag Then
			With FrameInfoRec(FrameIndex.rtfCueSheet)
				.VisibleFlag = False
			End With
			With FrameInfoRec(FrameIndex.rtfLyricSheet)
				.VisibleFlag = False
			End With
			UpdateAllFrames(1)
			Return
		End If
		MousePush(Me, True)
		
		Try 
			
			If CueSheetFlag Then
				mFrameIndex = FrameIndex.rtfCueSheet
				mCueSheetOrLyricSheetPathname = MpSound.CueSheetPathname
				mCueSheetDescr = "Cue Sheet"
				mViewTypeIndex = EnumDocViewType.SquareCue
			Else
				mFrameIndex = FrameIndex.rtfLyricSheet
				mCueSheetOrLyricSheetPathname = MpSound.LyricsPathname
				mCueSheetDescr = "Lyrics"
				mViewTypeIndex = EnumDocViewType.Lyrics
			End If
			
			Dim mNoCueSheetForPatterFlag As Boolean = False
			If (OptionMask And 2) = 0 Then
				If DanceViewSettings.NoCueSheetsForPatterFlag Then
					If MusicPlayerLoadedFlag Then
						If MpSound.PatterFlag Then
							mNoCueSheetForPatterFlag = True
						End If
					Else
						GoTo Done1
					End If
				End If
				
				Dim mFileFound As Boolean
				' A second patter test, for cue sheets only: the cue sheet database record for the
				' pathname is marked as patter.
				If CueSheetsDoNotShowIfPatterFlag Then
					If mFrameIndex = FrameIndex.rtfCueSheet Then
						With CueSheetDatabase.RecFromPathname(MusicToLoadRec.CueSheetPathname, mFileFound)
							If mFileFound Then
								If .WebTypeId = WebTypeEnum.Patter Then
									mNoCueSheetForPatterFlag = True
								End If
							End If
						End With
					End If
				End If
			End If
			
			If mNoCueSheetForPatterFlag Then
				
				With FrameInfoRec(mFrameIndex)
					.VisibleFlag = False
				End With
				
				If (OptionMask And 1) <> 0 Then
					MusicDocumentView(mCueSheetOrLyricSheetPathname, MpSound.Title, mViewTypeIndex, 0)
				End If
				
				UpdateAllFrames(1)
				GoTo Done1
				
			End If
			
			If mCueSheetOrLyricSheetPathname = "<none>" Then
				
				With FrameInfoRec(mFrameIndex)
					.VisibleFlag = False
				End With
				
				UpdateAllFrames(1)
				
			Else
				
				' The visible-frame count is saved so that a change caused by this load triggers a
				' full RefreshDisplay.
				mNVisibleFrame = NVisibleFrame
				mFileExistsFlag = ExistFile(mCueSheetOrLyricSheetPathname)
				
				Dim mPlainTextFlag As Boolean
				Dim mHtmlFlag As Boolean
				If Not mFileExistsFlag Then
					mPlainTextFlag = True
					With RichTextBox1(mFrameIndex)
						.Font = FontChangeNameSize(.Font, LargeFontName, LargeFontSize)
						.Text = "Unable to find " & mCueSheetDescr & " file." & vbCrLf & vbCrLf & mCueSheetOrLyricSheetPathname
					End With
					mHtmlFlag = (Not mPlainTextFlag)
					WebBrowser1(mFrameIndex).Visible = mHtmlFlag
					TransparentPanelCurrentPosition(mFrameIndex).Visible = mHtmlFlag
					If mHtmlFlag Then
						Dim mOptionMask As Short = 0
						If PrivateMenusVisible Then
							mOptionMask = 2
						End If
						WebBrowserRoutX.WebBrowserClear(WebBrowser1(mFrameIndex), mWebClearFlag, mOptionMask)
					End If
					If mHtmlFlag Then
						TransparentPanelCurrentPosition(mFrameIndex).BringToFront()
					End If
					RichTextBox1(mFrameIndex).Visible = mPlainTextFlag
				Else
					
					lblSeqInfo(mFrameIndex).Text = " " & Ampersand(MusicGetCurrentLoadedIdStr(0))
					
					Select Case FileRoutX.GetFileExtension(mCueSheetOrLyricSheetPathname, True)
						Case ".TXT", ".OUT"
							mPlainTextFlag = True
							With RichTextBox1(mFrameIndex)
								.Font = FontChangeNameSize(.Font, LargeFontName, LargeFontSize)
								Dim mReadTextOk As Boolean
								' If the text reads successfully, the file is loaded as plain
								' text. Otherwise the string returned is inserted with a 7-pixel
								' indent.
								Dim mSomeText As String = FileContentsReadString(mCueSheetOrLyricSheetPathname, mReadTextOk)
								If mReadTextOk Then
									.LoadFile(mCueSheetOrLyricSheetPathname, RichTextBoxStreamType.PlainText)
								Else
									.Text = ""
									.SelectionIndent = 7
									.SelectedText = mSomeText
									.SelectionStart = 0
								End If
							End With
							
						Case ".RTF"
							mPlainTextFlag = True
							If CueSheetFlag Then
								RichTextBox1(mFrameIndex).LoadFile(mCueSheetOrLyricSheetPathname, RichTextBoxStreamType.RichText)
							Else
								LyricsX.LyricsRtfLoad(RichTextBox1(mFrameIndex), mCueSheetOrLyricSheetPathname)
							End If
							rtfScrollToTop(RichTextBox1(mFrameIndex))
							
						' Any other extension, including .HTM and .HTML, is shown in the web
						' browser.
						Case Else
							mPlainTextFlag = False
							Dim mNavErrorFlag As Boolean
							WebBrowserRoutX.WebBrowserNavigate(WebBrowser1(mFrameIndex), mCueSheetOrLyricSheetPathname, mNavErrorFlag, 1)
							
					End Select
					
					mHtmlFlag = (Not mPlainTextFlag)
					WebBrowser1(mFrameIndex).Visible = mHtmlFlag
					TransparentPanelCurrentPosition(mFrameIndex).Visible = mHtmlFlag
					If mHtmlFlag Then
						WebBrowser1(mFrameIndex).BringToFront()
						TransparentPanelCurrentPosition(mFrameIndex).BringToFront()
					End If
					
					RichTextBox1(mFrameIndex).Visible = mPlainTextFlag
					If CueSheetFlag Then
						' The loaded pathname is recorded only when the file exists.
						LoadedCueSheetPathname = mCueSheetOrLyricSheetPathname
					Else
						LoadedLyricsPathname = mCueSheetOrLyricSheetPathname
					End If
					
				End If
				
				UpdateTabCaption(mFrameIndex)
				' The frame is marked visible for any non-empty pathname, even when the file is
				' missing. If that frame was active, the loop below moves to another frame.
				FrameInfoRec(mFrameIndex).VisibleFlag = (mCueSheetOrLyricSheetPathname.Length > 0)
				
				If (CueSheetFlag) Then
					
					If (mHtmlFlag) Then
						' A temporary HTML cue sheet also reads cuesheet2.css from the cue sheet
						' folder.
						ClassCss.Initialize("file://" & mCueSheetOrLyricSheetPathname, "cuesheet2.css", CueSheetIsFromCsDbFlag)
						If InStr(LoadedCueSheetPathname, "_temp_") > 0 Then
							If InStr(1, LoadedCueSheetPathname, ".html", CompareMethod.Text) > 0 Then
								ClassCss.ReadContents(FolderAndFilename(CueSheetFolder, "cuesheet2.css"), CueSheetIsFromCsDbFlag)
							End If
						End If
					Else
						
						CueSheetIsFromCsDbFlag = False
						
						If InStr(LoadedCueSheetPathname, "_temp_") > 0 Then
							If InStr(1, LoadedCueSheetPathname, ".rtf", CompareMethod.Text) > 0 Then
								ClassCss.ReadContents(FolderAndFilename(CueSheetFolder, "cuesheet2.css"), CueSheetIsFromCsDbFlag)
							End If
						End If
					End If
					UpdateMenuCueSheet()
				End If
				
				UpdateAllFrames(1)
				
				Dim mFirstVisibleFrameIndex As Integer
				If Not mFileExistsFlag Then
					If (DvActiveFrameIndex = mFrameIndex) Then
						
						' When the missing file's frame was active, the first other visible frame
						' becomes active, and the remaining steps are skipped.
						For mFirstVisibleFrameIndex = 0 To FrameIndex.LastFrame
							If mFirstVisibleFrameIndex <> mFrameIndex Then
								If FrameInfoRec(mFirstVisibleFrameIndex).VisibleFlag Then
									FrameChange(mFirstVisibleFrameIndex)
									GoTo Done1
								End If
							End If
						Next 
						
					End If
				End If
				
				If NVisibleFrame <> mNVisibleFrame Then
					RefreshDisplay(0)
				End If
				
				If (OptionMask And 1) <> 0 Then
					FrameChange(mFrameIndex)
				Else
					If CueSheetFlag Then
						PerhapsBringCueSheetToForeground()
					End If
				End If
				
				' If no frame was active, the frame just loaded becomes active.
				If (DvActiveFrameIndex = -1) Then
					DvActiveFrameIndex = mFrameIndex
					FrameChange(DvActiveFrameIndex)
				End If
				
				Me.Refresh()
				
			End If
			
		Catch pException As System.Exception
			ExceptionRout.ExceptionMessage(pException, "")
		End Try
		
Done1: 
		MousePop(Me)
		
	End Sub
	
	''' <summary>
	''' LoadSightIpFlag is set for the duration of the call. Display slots above GetoutMaxNDisplay
	''' are hidden. A list name that ListDatabase does not know clears the sight settings and hides
	''' both sight frames.
	''' </summary>
	Private Sub SightInitialize()
		
		LoadSightIpFlag = True
		
		Try 
			
			For mIndex As Integer = (GetoutMaxNDisplay + 1) To SIGHT_MAX_N_DISP
				cmdSightItemRemove(mIndex).Visible = False
				lblSightCallName(mIndex).Visible = False
				ImageSightCallDef(mIndex).Visible = False
			Next 
			
			SightListName = DvDanceInfoRec.SightListName.Trim
			GetoutMaxLevel = DvDanceInfoRec.GetoutMaxLevel.Trim
			GetoutMinLevel = DvDanceInfoRec.GetoutMinLevel.Trim
			GetoutScIndex = DvDanceInfoRec.GetoutType
			SightLastHandleRemoved = 0
			
			Dim mSightOk As Boolean = ListDatabase.ListExists(SightListName)
			
			If Not mSightOk Then
				SightListName = ""
				GetoutMaxLevel = ""
				GetoutMinLevel = ""
				SightLastHandleRemoved = 0
			Else
				
				UpdateTabCaption(FrameIndex.sightCallDef)
				UpdateTabCaption(FrameIndex.SightGetoutDef)
				
				Dim mNullByteWasReachedFlag As Boolean
				Call ComboBoxSetListIndexByItem(comboGetoutLevelMax, GetoutMaxLevel, mNullByteWasReachedFlag, 6)
				Call ComboBoxSetListIndexByItem(comboGetoutLevelMin, GetoutMinLevel, mNullByteWasReachedFlag, 6)
				GetoutSetGetoutType(GetoutScIndex)
				
				SightRandomize(-1, -1)
				
				GetoutPopulate()
				
			End If
			
			FrameInfoRec(FrameIndex.sightCallDef).VisibleFlag = mSightOk
			FrameInfoRec(FrameIndex.SightGetoutDef).VisibleFlag = mSightOk
			UpdateAllFrames(1)
			
			SightToolbarUpdate()
			
			' If the sight frame is not visible, FrameChange is still called, with -1.
			If (DvActiveFrameIndex = -1) Then
				If FrameInfoRec(FrameIndex.sightCallDef).VisibleFlag Then
					DvActiveFrameIndex = FrameIndex.sightCallDef
				End If
				FrameChange(DvActiveFrameIndex)
			End If
			
		Catch pException As System.Exception
			ExceptionRout.ExceptionMessage(pException, "")
		End Try
		
		LoadSightIpFlag = False
	End Sub
End Class
