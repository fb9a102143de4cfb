Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports DevExpress.XtraEditors.Controls
Imports csds2.clsIni
Partial Public Class frmDanceView
	Inherits System.Windows.Forms.Form

	Private Const REG_BLANK_LINE_PERCENT As String = "DanceViewBlankLinePercent"

    Private Const SIGHT_MAX_NROW As Integer = 10
	Private Const SIGHT_MAX_N_DISP As Integer = 50

	Private SightCallName() As String
	Private SightCallHandle() As Short

	Private BigTop As Integer
	Private MeScaleHeight As Integer
	Private MeScaleWidth As Integer

	Private SightNCol As Integer
	Private SightNRow As Integer
	Private GetoutMaxNDisplay As Integer
	Private SightOrientation As Integer

	Private SightSelectedIndex As Integer
	Private SightDeltaCol As Integer
	Private SightDeltaRow As Integer

	Private CurrentDocumentIndex As Integer

	Private panelResizeRLStartX As Integer

	Private ViaSeqIdFrameIndex, ViaSeqIdSexIndex As Integer
	Private ViaSeqIdSeqDbName As String

	Private PopupWebBrowserFrameIndex As Integer

	Private NormalSplitFactor As Single

	Private TabPage() As System.Windows.Forms.TabPage
	Private SSTab() As TabControl

	Private Const PREFIX_WEBBROWSER1 As String = "WebBrowser1"
	Private WebBrowser1() As WebBrowser

	Private lblSightCallName() As Label
	Private ImageSightCallDef() As PictureBox
	Private cmdSightItemRemove() As Button

	Private Const CMD_SIGHT_CALL_REMMOVE_HEIGHT As Integer = 41

	Private Sub GetValidDvActiveFrameIndex()
		Dim I As Integer

		DvActiveFrameIndex = -1
		Try
			' Takes the first visible frame of 0 to 37, or -1 if none is visible. FrameInfoRec
			' needs at least 38 entries.
			For I = 0 To 37
				If FrameInfoRec(I).VisibleFlag Then
					DvActiveFrameIndex = I
					Exit For
				End If
			Next I
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Sub HtmlPopupInit(ByVal PassedFrameIndex As Integer)
		Dim B As Boolean
		Dim ahtml As Boolean
		Dim FrameIndex As Integer
		Try
			' Sequence frames get no document context menu.
			If IsSequenceFrame(PassedFrameIndex) Then Exit Sub

			' Remembered for the Print and Properties handlers, which act on this browser. This
			' must run before them.
			PopupWebBrowserFrameIndex = PassedFrameIndex

			B = False
			ahtml = False

			' Document frames 24 to 35 get change, remove and title items. Cue sheet 22 and lyrics
			' 23 get only remove.
			Select Case PassedFrameIndex
				Case 24 To 35
					B = True
					CurrentDocumentIndex = DocIndexFromFrameIndex(PassedFrameIndex)
				Case 22, 23
					ahtml = True
			End Select
            mnuWebDocumentChange.Visible = B
            mnuWebDocumentRemove.Visible = B Or ahtml
            mnuWebDashDocument.Visible = B
            mnuWebEditFrameTitle.Visible = B
            mnuWebDashFrameTitle.Visible = B
			B = False
            Select Case FileRoutX.GetFileExtension(CurPathnameFromFrameIndex(PassedFrameIndex), True)
                Case ".TXT", ".OUT", ".HTM", ".HTML"
                    B = True
            End Select

            mnuWebDocumentEditSource.Enabled = B
            mnuWebOpenWith.Enabled = B

            ' The menu is attached only to the active frame's browser. Right-clicks in other
            ' visible panes show no menu.
            For FrameIndex = 0 To 37
                If Not IsSequenceFrame(FrameIndex) Then
                    If FrameInfoRec(FrameIndex).VisibleFlag Then
                        With WebBrowser1(FrameIndex)
                            If .Visible Then
                                If FrameIndex = DvActiveFrameIndex Then
                                    .ContextMenuStrip = ContextMenuHtml
                                Else
                                    .ContextMenuStrip = Nothing
                                End If
                            End If
                        End With
                    End If
                End If
            Next FrameIndex

		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Sub mnuWebPrint_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuWebPrint.Click
		WebBrowserPrintPreview(WebBrowser1(PopupWebBrowserFrameIndex))
	End Sub

	Private Sub mnuWebProperties_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuWebProperties.Click
		WebBrowserProperties(WebBrowser1(PopupWebBrowserFrameIndex))
	End Sub

	Private Sub WebBrowserDocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs)
		Dim NavErrorFlag As Boolean
        Dim Index As Integer
        Dim Url As String

		Try
			Index = ControlArrayIndex(sender, PREFIX_WEBBROWSER1)

            Select Case Index
                Case 22
                    PerhapsBringCueSheetToForeground()
            End Select

            MeSetFocusToMe()

            ' Lets pending messages run before the URL is read back.
            NetMisc.DoEvents()

            Url = WebBrowserGetUrl(WebBrowser1(Index))

            ' "%2520" is a double-encoded space: "%25" encodes "%", so the URL holds "%20" escaped
            ' once more. Every "%25" is turned back into "%" and the page is loaded again with the
            ' decoded URL.
            If InStr(Url, "%2520") > 0 Then
                Url = Url.Replace("%25", "%")

                WebBrowserNavigate(WebBrowser1(Index), Url, NavErrorFlag, 1)
            End If

		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Sub panelResizeRL_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles panelResizeRL.MouseDown
		panelResizeRLStartX = eventArgs.X
	End Sub

    Private Sub panelResizeRL_MouseMove(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles panelResizeRL.MouseMove
		Dim NewLeft, SideMargin As Integer

		' Static, so the flag is shared by all calls. RefreshDisplay and Me.Refresh can raise
		' further MouseMove events while a drag step is still being applied.
		Static FINISHED As Boolean = False 'Prevent reentrancy

		If FINISHED Then Exit Sub

		Try
			If eventArgs.Button = System.Windows.Forms.MouseButtons.Left Then
				' A zero horizontal delta would only repeat the same layout and refresh.
				If eventArgs.X = panelResizeRLStartX Then
					Exit Sub
				End If

				FINISHED = True

				With panelResizeRL
					.Left = .Left + eventArgs.X - panelResizeRLStartX
				End With
				panelResizeRLStartX = 0

				NewLeft = panelResizeRL.Left + panelResizeRL.Width - 1

				SideMargin = ZeroOrGreaterInt32(MeScaleWidth - NewLeft)
				' The split factor is the divider's right edge as a fraction of the form width,
				' capped at 1. Example: width 1000, divider Left 596 and Width 4 give NewLeft 599,
				' SideMargin 401 and factor 0.599. This relies on MeScaleWidth being nonzero.
				NormalSplitFactor = CSng(MeScaleWidth - SideMargin) / MeScaleWidth
				RefreshDisplay(3)
                Me.Refresh()
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

        ' Cleared after the Try block, so an exception cannot leave the flag set and block every
        ' later drag.
        FINISHED = False
    End Sub

	Private Sub UpdatepanelResizeRL()
        Dim Top, Height, Width, Left As Integer

		Try
			With panelResizeRL
				Top = BigTop ' If no title.
				Height = ZeroOrGreaterInt32(MeScaleHeight - Top)
				Width = 4
				' Inverse of the drag math. Factor 0.599 with width 1000 puts the 4-pixel divider
				' at Left 595.
				Left = CInt(NormalSplitFactor * MeScaleWidth - 4)
                .SetBounds(Left, Top, Width, Height)
            End With
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
	End Sub

	Private Sub MeHelp()
		HelpDatabase.ShowUniqueId(435, 0)
	End Sub

	Private Function GetErrorStr(ByVal SeqDbName As String, ByVal SeqIndex As Integer) As String
		Dim S As String

		Try
			' Example: database "X" with index 12 gives " X-12 -- " followed by the reason.
			S = " " & SeqDbName & "-" & SeqIndex & " -- "

			' If the file exists, the failure came from opening it; otherwise the file is missing.
			If NorleniaMisc.ExistFile(SeqIoRoutX.SeqDatabasePathnameFromSeqDbName(SeqDbName)) Then
				S = S & "Error opening sequence database."
			Else
				S = S & "Sequence database not found."
			End If
		Catch ex As Exception
			ExceptionMessage(ex, "")
			GetErrorStr = "Error in GetErrorStr"
			Exit Function
		End Try

		GetErrorStr = S

	End Function

	Private Sub ChangeBlankLinePercent(ByVal NewPercent As Integer)
		Try
			' An Integer outside the Int16 range overflows on this assignment and is caught below.
			' The value is saved to the registry before the spacing is recomputed.
			DvBlankLinePercent = NewPercent

			RegistryX.RegistryWriteInt16(REG_BLANK_LINE_PERCENT, DvBlankLinePercent)
			UpdatePrimarySpacing(True)
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Sub MeFreqCount()
		Dim ThisPointer As Integer
		Dim SeqDbName As String
		Dim SeqIndex As Integer
		Dim SeqDbNameStr As String = String.Empty
		Dim CaptionStr As String = String.Empty
		Dim FrameIndex As Integer
        Dim SeqList As clsPrintList

		Try
			FrameIndex = DvActiveFrameIndex

			ThisPointer = FirstPointerGet(FrameIndex)

			MousePush(Me, True)

            SeqList = New clsPrintList

            With SeqList
                .Clear()
                ' Walks the frame's list until the -1 terminator, adding one entry per occurrence,
                ' so repeated sequences count more than once.
                Do While ThisPointer <> -1
                    SeqDbName = DanceFrameRecArray(ThisPointer).SeqDb.Trim()
                    SeqIndex = DanceFrameRecArray(ThisPointer).SeqIndex
                    .AddItem(SeqDbName, SeqIndex, 1)
                    ThisPointer = DanceFrameRecArray(ThisPointer).Fptr
                Loop
                .Sort()
            End With

            MousePop(Me)

            FrameGetTitleInfo(FrameIndex, CaptionStr, SeqDbNameStr, 1)

			' The form stays disabled while the frequency window runs.
			Me.Enabled = False
            SeqListFreqCountScanAndDisplay(Me, SeqList, "Frequency Count - " & CaptionStr & SeqDbNameStr)
            SeqList = Nothing

			Me.Enabled = True
			FormSetFocus(Me)

			GiveFocus(1)
		Catch ex As Exception
			Me.Enabled = True
			ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Sub MeSeqProperties()
        Dim SeqDbName As String = String.Empty
		Dim SeqIndex As Integer
		Dim Changed As Boolean
		Try
			SeqDbAndSeqIndexFromDvActiveFrameIndex(SeqDbName, SeqIndex)
			' An index of -1 or less means the active frame holds no sequence.
			If SeqIndex <= -1 Then
				Exit Sub
			End If

			SeqPropertiesEdit(Me, SeqDbName, SeqIndex, Changed)
			' Frame info is reloaded and redrawn only when the properties actually changed.
			If Not Changed Then
				Exit Sub
			End If

			FrameGetSeqInfo(DvActiveFrameIndex)
			RefreshDisplay(0)
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Function DateDeltaX() As Integer
		Dim VertScrollbarX As Integer

        VertScrollbarX = SystemMetricsX.SystemMetric(SystemMetricsX.SM.XVSCROLL)
		DateDeltaX = VertScrollbarX
	End Function

	Private Function DateDeltaY() As Integer
		Dim HorizScrollbarY As Integer

        HorizScrollbarY = SystemMetricsX.SystemMetric(SystemMetricsX.SM.YHSCROLL)
		DateDeltaY = HorizScrollbarY
	End Function

    Private Function CueSheetIsRtf() As Boolean
        Return MpSound.CueSheetPathname.EndsWith(".rtf", StringComparison.InvariantCultureIgnoreCase)
    End Function

    Public Sub RefreshCueSheet()
        Try
            If FrameInfoRec(22).VisibleFlag Then
                ' RTF cue sheets are refreshed through the music player, not browser 22.
                If CueSheetIsRtf() Then
                    MusicX.MusicPlayerUpdateNonEssentials()
                Else
                    With WebBrowser1(22)
                        If .Visible Then
                            .Refresh()
                        End If
                    End With
                End If
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub


	Public Sub RefreshLyrics()
		Try
			If FrameInfoRec(23).VisibleFlag Then
                ' Unlike CueSheetIsRtf, this matches ".rtf" anywhere in the path, ignoring case.
                ' RTF lyrics get no refresh here.
                If (InStr(1, MpSound.LyricsPathname, ".rtf", CompareMethod.Text) <= 0) Then
                    With WebBrowser1(23)
                        If .Visible Then
                            .Refresh()
                        End If
                    End With
                End If
            End If
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Function IsSequenceFrame(ByVal PassedFrameIndex As Integer) As Boolean
		Select Case PassedFrameIndex
			Case 0 To 21
				Return True
			Case Else
				Return False
		End Select
	End Function

	Private Function IsUnusedSequenceFrame(ByVal PassedFrameIndex As Integer) As Boolean
		Select Case PassedFrameIndex
			Case 0 To 19
				Return True
			Case Else
				Return False
		End Select
	End Function

    Private Function IsDocCsOrLyFrame(ByVal PassedFrameIndex As Integer) As Boolean
        Select Case PassedFrameIndex
            Case 22, 23
                Return True
            Case 24 To 35
                Return True
            Case Else
                Return False
        End Select
    End Function

	Private Function IsDocumentFrame(ByVal PassedFrameIndex As Integer) As Boolean
		Select Case PassedFrameIndex
			Case 24 To 35
				Return True
			Case Else
				Return False
		End Select
	End Function

	Private Sub MeFindBySeqId()
        ' Nothing gives 0 for an Integer.
        Dim OldSeqIndex As Integer = Nothing
        Dim SeqIorSout As SeqIoRoutX.EnumSeqIoError
		Dim ThisPointer As Integer
		Dim SeqRec As DatabaseCsdsX.SeqRecord
		Dim OldSeqDbName As String = String.Empty
		Dim SeqIndex As Integer
		Dim DestFrameIndex As Integer
		Dim MoveToInd As Integer
		Dim Changed As Boolean
        Dim ReturnValue As MsgBoxResult

        Try
            MessagePanelHide()

            Using Dlg As New frmSeqFindById
            With Dlg
                If IsSequenceFrame(DvActiveFrameIndex) Then
                    If FrameInfoRec(DvActiveFrameIndex).NSeqInFrame > 0 Then
                        ' Preselect the sequence tied to the active tab
                        SeqDbAndSeqIndexFromDvActiveFrameIndex(OldSeqDbName, OldSeqIndex)
                        ' With no sequence selected, nothing is preselected.
                        If OldSeqIndex > -1 Then
                            .SeqDbName = OldSeqDbName
                            .SeqIndex = OldSeqIndex
                        End If
                    End If
                End If

                .ShowDialog()
                ReturnValue = .ReturnValue
                If ReturnValue = MsgBoxResult.Ok Then
                    OldSeqDbName = .SeqDbName
                    OldSeqIndex = .SeqIndex
                End If
            End With
            End Using

            If ReturnValue <> MsgBoxResult.Ok Then
                Exit Sub
            End If

		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try

		' Paired with the MousePop after the Try block. Every Exit Try and exception path still
		' restores the cursor.
		MousePush(Me, True)

		Try
			' SeqIndex holds a frame index here, not a sequence index. Only sequence frames 0 to
			' 21 have lists to walk.
			For SeqIndex = 0 To 37
				If IsSequenceFrame(SeqIndex) Then
					ThisPointer = FirstPointerGet(SeqIndex)
					Do While ThisPointer <> -1

						If ThisPointer > DanceFrameRecArray.Length - 1 Then
							MsgBox("FindText: CurPtr out of range", MsgBoxStyle.Exclamation, "CSDS Internal Error")
							Exit Try
						End If

						If DanceFrameRecArray(ThisPointer).FrameIndex <> SeqIndex Then
							MsgBox("FindText: Bad link in linked list", MsgBoxStyle.Exclamation, "CSDS Internal Error")
							Exit Try
						End If

						' A match needs both the index and the trimmed database name. The record
						' must also read back successfully, otherwise the search moves on.
						If OldSeqIndex = DanceFrameRecArray(ThisPointer).SeqIndex Then
							If OldSeqDbName = DanceFrameRecArray(ThisPointer).SeqDb.Trim() Then

								LocalSeqDatabase.DatabaseOpen(OldSeqDbName, 0, SeqIorSout)
								SeqRec = LocalSeqDatabase.DataRecGet(OldSeqIndex, SeqIorSout, 0)

                                If SeqIorSout = SeqIoRoutX.EnumSeqIoError.SUCCESS Then
									FrameChange(SeqIndex)
									FrameInfoRec(DvActiveFrameIndex).DanceFrameRecIndex = ThisPointer
									RefreshDisplay(0)
									UpdateTabCaption(DvActiveFrameIndex)
									Exit Try
								End If

							End If
						End If

						ThisPointer = DanceFrameRecArray(ThisPointer).Fptr

					Loop
				End If
			Next SeqIndex

			' Reaching this point means the sequence isn't in the dance yet.

			Dim SeqIdStr As String = OldSeqDbName & "-" & OldSeqIndex
			Dim MsgBoxText As String = "Sequence " & SeqIdStr & " not found in dance" & vbNewLine & vbNewLine & "Add " & SeqIdStr & " to the dance?"
			Dim RetVal As MsgBoxResult = MyMsgBox2Owner(Me, MsgBoxText, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, DvDanceInfoRec.DanceDescription, MMB2.MICROPHONE, 8704, 0, 0, "Add to Dance", "Cancel", "")
			If RetVal <> MsgBoxResult.Yes Then
				Exit Try
			End If

			Using Dlg As New frmDanceMoveSeq
			With Dlg
				.FormCaption = SeqIdStr & " -- Add to Dance"
				.HeaderStr = "Add sequence " & SeqIdStr
				.FromStr = ""
				.FrameIndexToSkip = -1
				If IsSequenceFrame(DvActiveFrameIndex) Then
					.DestFrameIndex = DvActiveFrameIndex
				End If
				.OkCaption = "Add to Frame"
				.ShowDialog()
				ReturnValue = .ReturnValue
				If ReturnValue = MsgBoxResult.Ok Then
					DestFrameIndex = .DestFrameIndex
					MoveToInd = .MoveToInd
				End If
			End With
			End Using

			If ReturnValue <> MsgBoxResult.Ok Then
				Exit Try
			End If

			' Holds the chosen destination frame and sequence id for the
			' MoveSequenceFromActiveFrame call with -4 that follows. Set them before that call.
			ViaSeqIdFrameIndex = DestFrameIndex
			ViaSeqIdSeqDbName = OldSeqDbName
			ViaSeqIdSexIndex = OldSeqIndex

			MoveSequenceFromActiveFrame(-4, MoveToInd, Changed)

			RefreshDisplay(0)
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try

		MousePop(Me)
	End Sub

	Private Sub SightControlsLoad()
		Dim SightCallNameFont As Font
		Dim FrameIndex As Integer
		Dim J As Integer

		Try
            SightCallNameFont = New Font("Arial", 18, FontStyle.Regular)

			' Control arrays are used from index 1 to 50; index 0 is not touched.
			For FrameIndex = 1 To SIGHT_MAX_N_DISP
				SightCallName(FrameIndex) = ""
				SightCallHandle(FrameIndex) = -1
                With cmdSightItemRemove(FrameIndex)
                    If FrameIndex <= SIGHT_MAX_NROW Then
                        ' Items 1 to 9 are captioned with their digit and item 10 gets "0",
                        ' matching the keyboard number row.
                        J = FrameIndex Mod SIGHT_MAX_NROW
                        .Text = J.ToString
                    Else
                        J = FrameIndex - SIGHT_MAX_NROW
                        If J <= 26 Then
                            ' Items 11 to 36 get Alt+A to Alt+Z. Example: item 12 gives J 2 and
                            ' "Alt+B". Items 37 to 50 get no caption.
                            .Text = "Alt+" & Chr(65 + J - 1)
                            .Font = SightCallNameFont
                        Else
                            .Text = String.Empty
                        End If
                    End If
                End With
                PictureBoxSetPicture(ImageSightCallDef(FrameIndex), 88)
			Next FrameIndex

			' Moves the box off-screen so it can hold keyboard focus without being seen. Only the
			' location is applied; the size arguments are ignored.
			rtfSightFocus.SetBounds(-67, -67, 0, 0, BoundsSpecified.Location)

            PanelGetoutInner.BackColor = System.Drawing.SystemColors.Control

			LevelsFillComboBox(comboGetoutLevelMax, -1, 5)
			LevelsFillComboBox(comboGetoutLevelMin, -1, 5)
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Sub SightResize()
		Dim I, J, CtrlHt, ImageSightCallDefHt, ImageSightCallDefWd As Integer
		Dim y, LeftMargin, TopMargin, LabelWidth As Integer
		Dim RightMargin, FrameLeft, FrameTop, TopMarginRows As Integer
		Dim FrameWidth, FrameHeight, BottomControl As Integer
		Dim LeftControl As Integer
		Dim GetoutTopMargin As Boolean
		Dim ppt, Col, Row, SightIndex, COLMARGIN, ROWMARGIN As Integer
		Dim RowIndex, ColIndex As Integer

		Try
			' Move Sight stuff off
			Dim FrameIndex As Integer = 0

			Select Case DvDanceInfoRec.DvScreenMode
				Case 2
					If 36 = RightFrameIndex Then
						FrameIndex = 36
					ElseIf 36 = LeftFrameIndex Then
						FrameIndex = 36
					End If
				Case Else
					If 36 = DvActiveFrameIndex Then
						FrameIndex = 36
					End If
			End Select

            ppt = 3

            With SSTab(36)
                ' Inset 3 pixels inside the tab control and placed below its tab headers.
                FrameLeft = .Left + ppt
                FrameTop = .Top + .ItemSize.Height + ppt
                FrameWidth = .Width
            End With

            FrameHeight = TabPage(36).Height + ppt

            panelSightCallOuter.SetBounds(FrameLeft, FrameTop, FrameWidth, FrameHeight)

			' Inner panels...
            panelSightCallInner.SetBounds(0, FrameIndex, FrameWidth, FrameHeight - FrameIndex)

            COLMARGIN = 8
            ROWMARGIN = 0
            TopMarginRows = Misc.ZeroOrGreaterInt32(panelSightCallInner.Width - 32)
            SightDeltaRow = 67
            ' Usable width, less the 8-pixel gaps, split evenly among the columns. Example: inner
            ' width 1000 with 3 columns gives 968, minus 16, then \ 3, which is 317. SightNCol
            ' must be at least 1.
            SightDeltaCol = (TopMarginRows - (SightNCol - 1) * COLMARGIN) \ SightNCol
            ' Columns of at least 333 pixels get 57-pixel buttons with a picture. Narrower columns
            ' get 25-pixel buttons without one.
            GetoutTopMargin = (SightDeltaCol >= 333)
            If GetoutTopMargin Then
                BottomControl = 57
            Else
                BottomControl = 25
            End If

            For I = 1 To GetoutMaxNDisplay
                If GetoutTopMargin Then
                    ButtonSetPicture(cmdSightItemRemove(I), 56, 1)
                Else
                    cmdSightItemRemove(I).Image = Nothing
                End If

                J = I - SIGHT_MAX_NROW
                If (J >= 1) And (J <= 26) Then
                    ' Overwrites the "Alt+A" to "Alt+Z" captions set in SightControlsLoad with the
                    ' plain letter for items 11 to 36.
                    cmdSightItemRemove(I).Text = Chr(65 + J - 1)
                End If

                cmdSightItemRemove(I).Width = BottomControl
            Next I

			With ImageSightCallDef(1)
				ImageSightCallDefHt = .Height
				ImageSightCallDefWd = .Width
			End With

            CtrlHt = CMD_SIGHT_CALL_REMMOVE_HEIGHT

            If (SightOrientation = 0) Then
                ' Column-order buttons and labels
                SightIndex = 0
                ' Column order: item numbers run down each column before moving to the next
                ' column.
                For Col = 1 To SightNCol
                    y = 16
                    For RowIndex = 1 To SightNRow
                        SightIndex = SightIndex + 1
                        LeftMargin = 16 + (Col - 1) * (SightDeltaCol + COLMARGIN)
                        ButtonMove(cmdSightItemRemove(SightIndex), LeftMargin, y, -1)
                        ' Label width is the column width less the button, two 8-pixel gaps and
                        ' the picture, with a floor of 16. Example: 317 - 25 - 16 - 32 = 244.
                        LabelWidth = SightDeltaCol - cmdSightItemRemove(SightIndex).Width - 8 - 8 - ImageSightCallDefWd
                        If LabelWidth < 16 Then LabelWidth = 16
                        LeftControl = cmdSightItemRemove(SightIndex).Left + cmdSightItemRemove(SightIndex).Width + 8
                        TopMargin = y + (CtrlHt - lblSightCallName(SightIndex).Height) \ 2
                        LabelMove(lblSightCallName(SightIndex), LeftControl, TopMargin, LabelWidth)
                        y = y + SightDeltaRow
                    Next RowIndex
                Next Col
            Else
                ' Row-order buttons and labels
                SightIndex = 0
                ' Row order: item numbers run across each row before moving to the next row.
                For Row = 1 To SightNRow
                    LeftMargin = 16
                    For ColIndex = 1 To SightNCol
                        SightIndex = SightIndex + 1
                        y = 16 + (Row - 1) * (SightDeltaRow + ROWMARGIN)
                        ButtonMove(cmdSightItemRemove(SightIndex), LeftMargin, y, -1)
                        LabelWidth = SightDeltaCol - cmdSightItemRemove(SightIndex).Width - 8 - 8 - ImageSightCallDefWd
                        If LabelWidth < 16 Then LabelWidth = 16
                        LeftControl = cmdSightItemRemove(SightIndex).Left + cmdSightItemRemove(SightIndex).Width + 8
                        TopMargin = y + (CtrlHt - lblSightCallName(SightIndex).Height) \ 2
                        LabelMove(lblSightCallName(SightIndex), LeftControl, TopMargin, LabelWidth)
                        LeftMargin += SightDeltaCol + COLMARGIN
                    Next ColIndex
                Next Row
            End If


            SightTextSizeUpdate()


            'Then move pictures, vertically centered on their buttons
            For ColIndex = 1 To GetoutMaxNDisplay
                RightMargin = lblSightCallName(ColIndex).Left + lblSightCallName(ColIndex).Width
                TopMargin = cmdSightItemRemove(ColIndex).Top + (CtrlHt - ImageSightCallDefHt) \ 2
                PictureBoxMove(ImageSightCallDef(ColIndex), RightMargin, TopMargin)
                ImageSightCallDef(ColIndex).BringToFront()
            Next ColIndex

            ' Reapplies the selection highlight to the newly placed controls.
            SightHighlight(SightSelectedIndex, 1)
		Catch ex As Exception
			ExceptionMessage(ex, "")
		End Try
    End Sub

End Class
