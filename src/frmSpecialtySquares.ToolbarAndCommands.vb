Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Imports csds2.Csds2X
Imports csds2.CSDS1

Imports csds2.CollectionX
Imports csds2.DancerKeyX
Imports csds2.AskIntNewX
Imports csds2.AskIntTwoValuesX
Imports csds2.ExceptionRout
Imports System.Text
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports System.Drawing
Partial Public Class frmSpecialtySquares
	Inherits System.Windows.Forms.Form



	Public WithEvents ToolbarEditBuffer As System.Windows.Forms.ToolStrip

	Private Sub ToolbarInitialize()
		Try

			TbInit(Toolbar1, MasterImageList, TB)

			TbAddWithCaptionAndMenu(Toolbar1, TB(0), &HE9, "Edit Text", "Edit Text", mnuEditText)
			TbSep(Toolbar1)
			TbAddWithCaptionAndMenu(Toolbar1, TB(1), &H46, "New Sequence", "New Seq", mnuNew)
			TbSep(Toolbar1)
			TbAddWithCaptionAndMenu(Toolbar1, TB(2), &H11, "Save As...", "Save As", mnuSaveAsText)
			'Problem follow.  When I added titles to the toolbar buttons, all of icons
			'on toolbar later in this function became two icons to the left in this function
			'got messed up - except these first three ones.  dows not work with graphics
			TbSep(Toolbar1)
			TbAddWithCaptionAndMenu(Toolbar1, TB(3), 33, "Font...", "Font", mnuFont)

			TbSep(Toolbar1)
			TbAddWithCaptionAndMenu(Toolbar1, TB(4), &H1F, "Formation size...", "Formation Size", mnuFormationSize)
			TbAddWithCaptionAndMenu(Toolbar1, TB(5), 81, "Formation bitmap", "Formation Bitmap", mnuViewFormationBitmap)
			' Only the contra and circle types (10, 11, 12) get a box-count button, and only type
			' 7 gets a rows-and-columns button. These match TB(6) and TB(7) in the click handler.
			If PassedSeqType = 10 Or PassedSeqType = 11 Or PassedSeqType = 12 Then
				TbSep(Toolbar1)
				TbAddWithCaptionAndMenu(Toolbar1, TB(6), &H102, "Number of Boxes", "# of Boxes", mnuNumberOfBoxes)
			End If

			If PassedSeqType = 7 Then
				TbSep(Toolbar1)
				TbAddWithCaptionAndMenu(Toolbar1, TB(7), &H102, "Number of Rows and Columns", "Rows + Cols", mnuNumberOfRowsAndColumns)
			End If

			TbMinimizeWidth(Toolbar1, False)

			MenuSetIcon(mnuClose, &H75)
			MenuSetIcon(mnuFindGetout, &HBA)

			MenuSetIcon(mnuHelpProgressiveSquares, &HE8)
			MenuSetIcon(mnuHelpExplodingSquares, &HE8)

			MenuSetIcon(mnuAddToDance, 1)
			TbInit(ToolbarEditBuffer, MasterImageList, TBB)


			TbAdd(ToolbarEditBuffer, TBB(0), &H20, "Clear the edit buffer  (Ctrl+R)")
			TbAddWithMenu(ToolbarEditBuffer, TBB(1), &H76, "Insert new line  (Ctrl+W)", mnuEditInsertNewLine)
			TbSep(ToolbarEditBuffer)
			TbAddWithMenu(ToolbarEditBuffer, TBB(2), 6, "Find calls via Prefix + Call  (Ctrl+F)", mnuShowMeViaPrefixAndCall)
			TbAddWithMenu(ToolbarEditBuffer, TBB(3), 7, "Find calls via Snapshot Database  (Ctrl+D)", mnuShowMeViaSnapshot)
			If CanSearchForGetoutFlag Then
				TbSep(ToolbarEditBuffer)
				TbAddWithMenu(ToolbarEditBuffer, TBB(4), &HBA, "Find Getout  (Ctrl+G)", mnuFindGetout)
			End If
			TbSep(ToolbarEditBuffer)
			' The index order differs from the display order: undo-all (TBB(6)) is shown before
			' undo-previous (TBB(5)).
			TbAdd(ToolbarEditBuffer, TBB(6), &H19, "Undo all lines  (Ctrl+F11)")
			TbAdd(ToolbarEditBuffer, TBB(5), &H1A, "Undo previous line  (F11 or Ctrl+U)")
			TbAdd(ToolbarEditBuffer, TBB(7), &H1B, "Execute next line  (F12)")
			TbAdd(ToolbarEditBuffer, TBB(8), &H1C, "Execute all remaining lines  (Ctrl+F12 or Enter)")


			TbSep(ToolbarEditBuffer)
			TbAddWithMenu(ToolbarEditBuffer, TBB(9), &HE8, "Help - Sequence Text", mnuHelpSequenceTextSpecialCharacters)
			TbButtonStyle(ToolbarEditBuffer, TBB(9), "Help", 65)


			TbMinimizeWidth(ToolbarEditBuffer, False)

			MenuSetIcon(mnuCopyTextToClipboard, 133)
			MenuSetIcon(mnuCopyTextToClipboard2, 133)


		Catch ex As System.Exception
			ExceptionMessage(ex, "")

		End Try
	End Sub
	Private Sub Toolbar1_ItemClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
		' Re-entrancy guard. A second click that arrives while a dialog opened by the first is
		' still running is ignored. The flag is cleared only when the dispatch below returns.
		Static RunningFlag As Boolean = False
		Dim Item As Double

		If RunningFlag = True Then Exit Sub
		RunningFlag = True
		' Buttons are matched by the number in their Tag, not by their position on the toolbar.
		Item = Val(eventArgs.ClickedItem.Tag)
		If Item = TB(0) Then
			MeEditText()
		ElseIf Item = TB(1) Then
			MeNew()
		ElseIf Item = TB(2) Then
			ContextMenuToolbarSaveAs.Show(Toolbar1, MouseDownToolbarLocation)
		ElseIf Item = TB(4) Then
			MeInsertedFormationSize()
		ElseIf Item = TB(5) Then
			MeViewBitmap()
		ElseIf Item = TB(3) Then
			MeFont()
		ElseIf Item = TB(7) Then
			MeProgressiveGetNRowNCol()
		ElseIf Item = TB(6) Then
			MeGetNBox()
		End If
		RunningFlag = False
	End Sub
	Private Sub InitializeControlArrays()

		Try

			Dim i, j As Integer

			' Layout is suspended so that adding many pictures causes a single layout pass at
			' ResumeLayout.
			Me.SuspendLayout()
			Select Case PassedSeqType
				Case 7
					' Bounds are NRow and NCol, but the loops start at 1, so row 0 and column 0
					' stay unused.
					ReDim ProgPicture(NRow, NCol)
					For i = 1 To NRow
						For j = 1 To NCol
							ProgPicture(i, j) = New PictureBox
							With ProgPicture(i, j)
								' Every box starts with the same location and size.
								.Location = New Point(171, 87)
								.Name = PREFIX_PROG_PICTURE & i & "c" & j
								.Size = New Size(100, 50)
								.TabStop = False
							End With
							Me.Controls.Add(ProgPicture(i, j))
						Next j
					Next i

				Case 10, 11, 12
					ReDim ContraPicture(NSet)
					For i = 1 To NSet
						ContraPicture(i) = New PictureBox
						With ContraPicture(i)
							.Location = New Point(171, 87)
							.Name = PREFIX_CONTRA_PICTURE & i
							.Size = New Size(100, 50)
							.TabStop = False
						End With
						Me.Controls.Add(ContraPicture(i))
					Next i
			End Select
			Me.ResumeLayout()

		Catch ex As Exception
			ExceptionMessage(ex, "")

		End Try
	End Sub

	Private Sub MeNew()
		Try
			Dim ans As Microsoft.VisualBasic.MsgBoxResult
			Dim reason As String
			Dim Cancel As Boolean
			reason = "Start a new sequence?"
			' DefaultButton2 makes Cancel the default, so pressing Enter does not clear the
			' sequence.
			ans = MyMsgBox2Owner(Me, reason, MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Confirm New Sequence", MMB2.ME, 512, 0, 0, "New Sequence", "Cancel", "")
			If ans <> MsgBoxResult.Yes Then
				Exit Sub
			End If


			' True means the user cancelled the save prompt. Nothing is cleared in that case.
			Cancel = SaveCurrentSequence()
			If Cancel = True Then Exit Sub
			MeClearAll(True)
			Dim ErrorFlag As Boolean
			' A database sequence is created only when a name and a positive index were passed in.
			If PassedSeqDbName.Length > 0 AndAlso PassedSeqIndex > 0 Then
				SeqEditCreateNewSequence(PassedSeqDbName, PassedSeqIndex, ErrorFlag)
				If ErrorFlag Then Exit Sub
				UpdateModified(1)
			End If
		Catch ex As System.Exception
			ExceptionMessage(ex, "")

		End Try
	End Sub
	Private Sub MeSaveAs(ByVal AsRtfFlag As Boolean, ByRef CancelFlag As Boolean)
		Dim CancelFlag2 As Boolean
		Dim str As String

		Dim sb As New StringBuilder
		Dim SuccessFlag As Boolean
		Dim flags As Short
		Try

			' Stays True on every path except a successful save, so an error or a dismissed dialog
			' both report a cancel to the caller.
			CancelFlag = True
			SeqConvertLineRtfInit(sb, MeFontName, MeFontSize)
			Dim nn, i As Integer
			Dim j As Short
			Dim co As RichTextBox

			'the last line of alltext is blank, so the split will
			'give one element more than necessary
			Dim ArrayStr() As String
			ArrayStr = Split(GetAllText(), vbLf)

			' Only the first line is converted with j = 1; every later line gets 0.
			j = 1
			For i = 0 To ArrayStr.Length - 1
				str = ArrayStr(i)
				Call ProcessSquiggleBrackets(str, nn, 1)
				sb.Append(SeqLineToRtfFormat(str, j))
				j = 0
			Next i
			'Add a linefeed so that the EndSequence will be on the next line
			sb.Append("\par ")
			sb.Append("}")
			co = New RichTextBox
			With co
				.Rtf = sb.ToString
				.SelectAll()
				' The hanging indent is applied to the whole text, so wrapped call lines are
				' indented under their first line.
				.SelectionHangingIndent = 13
				.SelectionStart = 0
				.SelectionLength = 0
			End With
			' Bit 4 is always set. Bit 1 is added only for rich text, and the Save As menu passes
			' False, so it writes plain text.
			flags = 4
			If AsRtfFlag Then
				flags = flags Or 1S
			End If
			RtfSaveAs(co, OutputFolder, WhatStr, SuccessFlag, CancelFlag2, flags)
			co.Dispose()
			If SuccessFlag Then
				' Updated only after a successful save, and stored trimmed.
				LastSavedText = GetAllText.Trim
				UpdateModified(8)
				CancelFlag = False
			End If
		Catch ex As System.Exception

			ExceptionMessage(ex, "")

		End Try
	End Sub
	Private Sub cmd13Trade_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd13Trade.Click
		Dim Flag As Boolean
		Flag = MeAddCall("Heads Trade")
	End Sub


	Private Sub cmd24Trade_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd24Trade.Click
		Dim Flag As Boolean
		Flag = MeAddCall("Sides Trade")
	End Sub
	Private Sub cmd1Trade_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd1Trade.Click
		Dim Flag As Boolean
		Flag = MeAddCall("Ones Trade")
	End Sub
	Private Sub cmd2Trade_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd2Trade.Click
		Dim Flag As Boolean
		Flag = MeAddCall("Twos Trade")
	End Sub

	Private Sub MeProgressiveGetNRowNCol()
		Dim NRowNew As Integer
		Dim NColNew As Integer
		Dim OKFlag As Boolean

		Try

			NRowNew = NRow
			NColNew = NCol

			AskIntTwoValues(WhatStr & " - Select Size", "Rows", 1, 8, NRowNew, "Columns", 1, 12, NColNew, OKFlag, 0, AskTwoValuesIconIndex.NONE)

			If OKFlag = False Then Exit Sub
			AfterProgressiveGetNRowNCol(NRowNew, NColNew)
			AfterChangeNSet()

		Catch ex As System.Exception

			ExceptionMessage(ex, "")

		End Try
	End Sub

	Private Sub AfterProgressiveGetNRowNCol(ByVal PassedNRow As Integer, ByVal PassedNCol As Integer)
		Dim i_Renamed As Integer
		Dim j_Renamed As Integer

		Try

			' DataFtt marks the first call, when no pictures exist yet. On later calls the old
			' pictures must be removed using the old NRow and NCol, so this has to run before
			' those are overwritten below.
			If DataFtt = True Then
				DataFtt = False
			Else
				For i_Renamed = 1 To NRow
					For j_Renamed = 1 To NCol
						Me.Controls.Remove(ProgPicture(i_Renamed, j_Renamed))
						If ProgPicture(i_Renamed, j_Renamed) IsNot Nothing Then ProgPicture(i_Renamed, j_Renamed).Dispose()
						ProgPicture(i_Renamed, j_Renamed) = Nothing
					Next j_Renamed
				Next i_Renamed
			End If

			NRow = PassedNRow
			NCol = PassedNCol

			' The primary cell is the bottom-left one. The secondary cell is to its right when
			' there are two or more columns, else the one above it, else the primary itself.
			' Example: a 3 x 1 grid gives primary (3,1) and secondary (2,1).
			PrimaryRow = NRow
			PrimaryCol = 1
			If NCol > 1 Then
				SecondaryRow = PrimaryRow
				SecondaryCol = 2
			ElseIf NRow > 1 Then
				SecondaryRow = PrimaryRow - 1
				SecondaryCol = PrimaryCol
			Else
				SecondaryRow = PrimaryRow
				SecondaryCol = PrimaryCol
			End If
			RegistryWriteInt32(REG_PROGSQR_NROW, NRow)
			RegistryWriteInt32(REG_PROGSQR_NCOL, NCol)
			' ReDim without Preserve discards every cell's state, so a size change always starts
			' the grid afresh.
			ReDim ProgStateData(NRow, NCol)

			' Must come after NRow and NCol are updated, because the new picture grid is built
			' from them.
			InitializeControlArrays()


		Catch ex As System.Exception

			ExceptionMessage(ex, "")
		End Try
	End Sub
	Private Sub MeContraLineGetNBox()
		' - this line is now no longer called  and is no longer useful
		Dim NSetNew As Integer
		Dim OKFlag As Boolean

		Try

			NSetNew = NSet

			AskInt32(WhatStr & " - Select Box Count", "Enter number of Boxes", NSetNew, OKFlag, 2, 16, 6, Ask2IconIndex.NONE)

			If OKFlag = False Then Exit Sub
			AfterContraGetNBox(NSetNew)
			AfterChangeNSet()

		Catch ex As System.Exception

			ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Sub AfterContraGetNBox(ByVal PassedNBox As Integer)
		Dim i_Renamed As Integer

		Try

			' Same first-time rule as the progressive grid: old contra pictures are removed with
			' the old NSet before it changes.
			If DataFtt = True Then
				DataFtt = False
			Else
				For i_Renamed = 1 To NSet
					Me.Controls.Remove(ContraPicture(i_Renamed))
					ContraPicture(i_Renamed) = Nothing
				Next i_Renamed
			End If

			NSet = PassedNBox

			' Element 0 stays unused; boxes are indexed 1 to NSet.
			ReDim StateData(NSet)

			' Type 11 keeps its own stored count, while types 10 and 12 share one key.
			If PassedSeqType = 11 Then RegistryWriteInt32(REG_PROGSQR_CONTRA_IMPROPER_NBOX, NSet) Else RegistryWriteInt32(REG_PROGSQR_CONTRA_BECKET_NBOX, NSet)

			InitializeControlArrays()

		Catch ex As System.Exception

			ExceptionMessage(ex, "")
		End Try
	End Sub
	Private Sub MeSicilianCircleGetNBox()
		Dim NSetNew As Integer
		Dim OKFlag As Boolean

		Try

			NSetNew = NSet

			' The box count is asked with the values 3 and 40, where the contra line routine
			' passes 2 and 16.
			AskInt32(WhatStr & " - Select Box Count", "Enter number of Boxes", NSetNew, OKFlag, 3, 40, 6, Ask2IconIndex.NONE)

			If OKFlag = False Then Exit Sub
			AFterSicilianCircleGetNBox(NSetNew)
			AfterChangeNSet()

		Catch ex As System.Exception

			ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Sub AFterSicilianCircleGetNBox(ByVal PassedNBox As Integer)
		Dim i_Renamed As Integer

		Try

			If DataFtt = True Then
				DataFtt = False
			Else
				For i_Renamed = 1 To NSet
					Me.Controls.Remove(ContraPicture(i_Renamed))
					ContraPicture(i_Renamed) = Nothing
				Next i_Renamed
			End If

			NSet = PassedNBox

			ReDim StateData(NSet)

			RegistryWriteInt32(REG_PROGSQR_SICILIAN_NBOX, NSet)

			InitializeControlArrays()

		Catch ex As System.Exception

			ExceptionMessage(ex, "")
		End Try
	End Sub
	Private Sub MeFont()
		Dim OKFlag As Boolean

		Try
			FontDialogBasic(MeFontName, MeFontSize, OKFlag, 64)
			If OKFlag = True Then
				' Font settings are stored per sequence type by appending the type number, so type
				' 7 uses "ProgSqFontSize7".
				RegistryWriteString(REG_FONT_NAME & PassedSeqType.ToString, MeFontName)
				RegistryWriteSingle(REG_FONT_SIZE & PassedSeqType.ToString, MeFontSize)
				rtfProcessed.Font = FontChangeNameSize(rtfProcessed.Font, MeFontName, MeFontSize)
				' The edit buffer is given the same Font object as the processed text, so both
				' always show the same font.
				rtfEditBuffer.Font = rtfProcessed.Font
			End If

		Catch ex As System.Exception

			ExceptionMessage(ex, "")
		End Try
	End Sub


	Private Sub MeInsertedFormationSize()
		Dim OKFlag As Boolean
		InsertedFormationSizeEdit(DancerSize, OKFlag, 12, 140, "Inserted Formation Size")
		If OKFlag = True Then
			' Stored per sequence type in the same way as the font. The size editor is given the
			' values 12 and 140.
			RegistryWriteInt32(REG_DANCER_SIZE & PassedSeqType.ToString, DancerSize)
			MeDisplayPosition()
		End If
	End Sub


	Private Sub mnuViewLastSnapshotUsed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewLastSnapshotUsed.Click
		Call SnapshotDatabaseView(LastSnapshotRecordIndex, 0)
	End Sub


	Private Sub mnuFindGetout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFindGetout.Click
		MeFindGetout()
	End Sub
	Private Sub mnuClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuClose.Click
		Me.Close()
	End Sub
	Private Sub mnuSaveAs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSaveAsText.Click, mnuSaveAsText2.Click
		Dim CancelFlag As Boolean
		MeSaveAs(False, CancelFlag)
	End Sub
	Private Sub MeFindGetout()
		Dim CancelFlag As Boolean
		Dim CallName As String = String.Empty
		Dim ds As StateDataRecord
		Dim PermNumber4 As Integer
		Dim NBoxIRec4 As Integer
		Dim y As Integer
		Dim k_Renamed As Integer
		Dim DatabaseOpenFlag As Boolean
		Dim DatabaseName As String

		Dim PreviousCall As String
		Dim SelectedIRec4 As Integer
		Dim NoUserInputFlag As Boolean
		Dim DisplayFlag As Boolean
		Dim ExtraCallName As String = String.Empty

		Dim NBox As Integer
		Dim BestBoxIRec4 As Integer
		Dim BestNBox As Integer
		Dim CurrentX As Integer, CurrentY As Integer
		Dim row As Integer
		Dim col As Integer

		Dim ArrayOfCallLine() As String
		Dim i, NCallLine As Integer
		Dim OkFlag As Boolean
		Dim rec As SquaredbRecord
		DatabaseName = "GETOUT"


		Try

			If CanSearchForGetoutFlag = False Then Exit Sub
			'Only search for 1/1/2/2 square
			Select Case PassedSeqType
				Case 8, 16
					'find the getout dancer, the one with the most 1,2,3,4
					BestBoxIRec4 = 1
					BestNBox = 0
					For y = 1 To NDancer
						With StateData(BestBoxIRec4)
							If .Couple(y) >= 1 And .Couple(y) <= 4 Then
								BestNBox = BestNBox + 1
							End If
						End With
					Next y
					' When NSet is below 2 this loop does not run and box 1 is used.
					For NBoxIRec4 = 2 To NSet
						NBox = 0
						For y = 1 To NDancer
							With StateData(NBoxIRec4)
								If .Couple(y) >= 1 And .Couple(y) <= 4 Then
									NBox = NBox + 1
								End If
							End With
						Next y
						If NBox > BestNBox Then
							BestNBox = NBox
							BestBoxIRec4 = NBoxIRec4
						End If
					Next NBoxIRec4
					ds = CopyOfStateDataRecord(StateData(BestBoxIRec4))

				Case 7
					' The primary cell is the starting best and the scan includes it again. With
					' the strict test it wins ties; otherwise the first best cell in row-major
					' order is taken.
					CurrentX = PrimaryRow
					CurrentY = PrimaryCol
					BestNBox = 0
					For y = 1 To NDancer
						With ProgStateData(CurrentX, CurrentY)
							If .Couple(y) >= 1 And .Couple(y) <= 4 Then
								BestNBox = BestNBox + 1
							End If
						End With
					Next y

					For row = 1 To NRow
						For col = 1 To NCol
							NBox = 0
							For y = 1 To NDancer
								With ProgStateData(row, col)
									If .Couple(y) >= 1 And .Couple(y) <= 4 Then
										NBox = NBox + 1
									End If
								End With
							Next y
							If NBox > BestNBox Then
								BestNBox = NBox
								CurrentX = row
								CurrentY = col
							End If
						Next col
					Next row
					ds = CopyOfStateDataRecord(ProgStateData(CurrentX, CurrentY))

				Case 10, 11, 12, 14, 15  'ContraBecket, contra improper, circle becket, clover becket, clover improper ending
					'contraline and sicilian circle should be doing search during
					'contra setup
					Exit Sub

				Case Else  '9 (exploding) or 13 (diamond)
					' I'm not sure we should be doing any type of search here.
					Exit Sub
			End Select

			' A value of -1 means the chosen state cannot be turned into a permutation number, so
			' no search is made.
			PermNumber4 = StateDataToPermNumberWithError(ds, 0)
			If PermNumber4 = -1 Then
				Exit Sub
			End If

			SqdbDatabaseOpen(DatabaseName, 65, DatabaseOpenFlag)
			' A True flag here ends the routine without any search.
			If DatabaseOpenFlag = True Then Exit Sub

			SqdbFindInitFindByPerm(PermNumber4)
			PreviousCall = ""
			If NSeqTextLine > 0 Then
				' SeqTextLine is 1-based, so this is the last executed line.
				PreviousCall = SeqTextLine(NSeqTextLine)
			End If
			SqdbFindMaxLevelIndex = SsMaxLevelIndex
			SelectedIRec4 = -1
			SqdbFindSkipDeletedFlag = True
			DisplayFlag = False

			' DON'T START SEARCH HERE -- IT WILL CAUSE AN ERROR
			' WILL SHOW LATER -- IN frmSqdbRangeDisplay

			SqdbFindNextRec(Me, _
				4, _
				"Search " & SqdbDatabaseName & " Database", _
				True, _
				SqdbDatabaseNRec4, _
				CancelFlag, _
				NoUserInputFlag)
			' The range display is shown only when the search asked for user input and the display
			' is not already loaded.
			If NoUserInputFlag = False Then
				If SqdbRangeDisplayLoadedFlag = False Then
					DisplayFlag = True
				End If
			End If

			If DisplayFlag = True Then
				With New frmSqdbRangeDisplay
					.FromWhere = SQDBFINDX.EnumSqdbFindType.FromSeqEditGraphics
					.PrSeqLevelStr = SsMaxLevelStr
					.PrPreviousCall = PreviousCall
					.AltDisplayFlag = True
					.AltDisplayPermNumber4 = PermNumber4
					.AltDisplayStateData = CopyOfStateDataRecord(ds)
					.AltDisplayMaxY = 3
					.ShowDialog()
					ExtraCallName = .ExtraCallName
					SelectedIRec4 = .SelectedIRec4
					.Dispose()
				End With
			End If

			' SelectedIRec4 is still -1 when the display was not shown, so nothing is added.
			If SelectedIRec4 <= 0 Then Exit Sub
			Call SqdbDatabaseOpen(DatabaseName, 65, DatabaseOpenFlag)

			'open found record

			rec = SqdbRecordReadByRecIndex(SelectedIRec4)
			ArrayOfCallLine = SqdbTextArrayFromSqdbRec(rec, 2)
			' The call array is used from index 1, and element 0 is ignored.
			NCallLine = ArrayOfCallLine.Length - 1
			Select Case DatabaseName
				Case "GETOUT"
					If ExtraCallName.Length > 0 Then
						NCallLine += 1
						ReDim Preserve ArrayOfCallLine(NCallLine)
						For i = NCallLine To 2 Step -1
							ArrayOfCallLine(i) = ArrayOfCallLine(i - 1)
						Next i
						ArrayOfCallLine(1) = ExtraCallName
					End If

					k_Renamed = 0
					OkFlag = True
					' Stops at the first call MeAddCall rejects. Calls already added stay in the
					' sequence.
					Do While k_Renamed < NCallLine And OkFlag = True
						k_Renamed = k_Renamed + 1

						OkFlag = MeAddCall(ArrayOfCallLine(k_Renamed))
					Loop
			End Select


		Catch ex As System.Exception

			ExceptionMessage(ex, "")
		End Try
	End Sub
	Private Sub cmdWaveCirc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdWaveCirc.Click
		LinesMoveOn()
	End Sub
End Class
