Imports csds2.CenterRout

Partial Friend Class frmSnapEditRec
	Inherits System.Windows.Forms.Form

	' ICONS put pointers in ImageList2.  showing %%
	Private Enum IM
		''' <summary>
		''' dimension comes after the 11 entries above it, so its value is 11, the number of icons.
		''' TB is indexed by these values.
		''' </summary>
		EXECUTE_CALL
		UNDO_ALL
		SET_AFT_TO_BEF
		DANCER_SETTINGS
		GRID_TOGGLE
		GRAPHIC_DANCERS
		FORMATION_BITMAP_BEF
		FORMATION_BITMAP_AFT
		ZOOM_IN
		ZOOM_OUT
		HELP
		dimension '  total number %%
	End Enum

	Private Enum Spot
		''' <summary>
		''' Facing codes 0 to 3 passed to ChangeFacing follow this order: right, up, left, down.
		''' </summary>
		Left = 2
		Up = 1
		Right = 0
		Down = 3
	End Enum

	Private Enum LIL
		''' <summary>
		''' The seven black icons are 0 to 6 and the blue ones are 7 to 13 in the same order, so
		''' each blue icon is its black one plus 7.
		''' </summary>
		BLACK_UP
		BLACK_DOWN
		BLACK_VERT
		BLACK_RIGHT
		BLACK_LEFT
		BLACK_HORI
		BLACK_ANY
		BLUE_UP
		BLUE_DOWN
		BLUE_VERT
		BLUE_RIGHT
		BLUE_LEFT
		BLUE_HORI
		BLUE_ANY
	End Enum

	Public WithEvents optFacingDown As System.Windows.Forms.RadioButton
	Public WithEvents optFacingRight As System.Windows.Forms.RadioButton
	Public WithEvents optFacingVert As System.Windows.Forms.RadioButton
	Public WithEvents optFacingAny As System.Windows.Forms.RadioButton
	Public WithEvents optFacingLeft As System.Windows.Forms.RadioButton
	Public WithEvents optFacingHori As System.Windows.Forms.RadioButton
	Public WithEvents optFacingUp As System.Windows.Forms.RadioButton
	Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
	Public WithEvents lblBigHeader As System.Windows.Forms.Label

	Private Sub DisplayBig(ByRef DisplayRec As CSDS1.DisplayRecord, ByVal IndexOfDancerToDisplay As Integer, ByVal NDancer As Short, ByRef XCoord() As Short, ByRef YCoord() As Short, ByRef Couple() As Short, ByRef Sex() As Short, ByRef Facing() As Short, ByVal RotationValue As Short, ByVal OptionMask As Short)
		Dim I, XC, YC, Size, I1, I2, MinX, MinY, MaxX, MaxY As Integer
		Dim A As Single
		Dim XCenF(16) As Single
		Dim YCenF(16) As Single
		Dim FacingHex(16) As Short
		Dim Dist As Double
		Dim ix, iY As Double
		Dim TempData As DatabaseCsdsX.StateDataRecord
		Dim Trace As Boolean

		Try

			' DISPLAY EACH DANCER AS A PICTURE OF EACH DANCER.  EDIT ONE AT A TIME
			Trace = (OptionMask And &H200) = 0

			' -1 redraws every dancer; any other value redraws only that one picture.
			If IndexOfDancerToDisplay = -1 Then
				I1 = 1
				I2 = NDancer
			Else
				I1 = IndexOfDancerToDisplay
				I2 = IndexOfDancerToDisplay
			End If

			' Bounds start at 0, so the centre is always inside them. MaxY is never below 0, even
			' when every dancer has a negative Y.
			MinX = 0
			MinY = 0
			MaxX = 0
			MaxY = 0

			' Bounds and rotated centres are worked out for every dancer, even when only one is
			' redrawn, so the header placement always reflects the whole formation.
			For I = 1 To NDancer
				FacingHex(I) = CsdsMiscX.FacingRotateBy45(Facing(I), RotationValue)
				' Only RotationValue -1 or 1 turns the coordinates, by one eighth of a turn, about
				' the centre. Any other value leaves the positions unrotated, but the facing still
				' goes through FacingRotateBy45.
				If RotationValue = -1 Or RotationValue = 1 Then
					ix = XCoord(I)
					iY = YCoord(I)
					A = Math.Sqrt(ix ^ 2 + iY ^ 2)
					' The radius A is kept and only the angle is shifted by RotationValue times 45
					' degrees, so each dancer stays at the same distance from the centre. For
					' example, a point at (3,4) keeps A = 5.
					Dist = ArcTangentX.ArcTangent(iY, ix) - (RotationValue * (Math.PI / 4))
					XCenF(I) = Math.Cos(Dist) * A
					YCenF(I) = Math.Sin(Dist) * A
				Else
					XCenF(I) = XCoord(I)
					YCenF(I) = YCoord(I)
				End If
				XC = CInt(XCenF(I))
				YC = CInt(YCenF(I))
				If XC < MinX Then
					MinX = XC
				ElseIf XC > MaxX Then
					MaxX = XC
				End If
				If YC < MinY Then
					MinY = YC
				ElseIf YC > MaxY Then
					MaxY = YC
				End If
			Next I

			If DisplayRec.NormalDisplayFlag Then
				Size = DisplayRec.LargeDancerSize
			Else
				Size = DisplayRec.SmallDancerSize
			End If
			TempData.Initialize()

			For I = I1 To I2
				' Grid units are scaled by the grid spot size and shifted by the centre offset,
				' giving the pixel position of the picture's top-left corner.
				XC = XCenF(I) * DisplayRec.XGridSpot + DisplayRec.XCenOff
				YC = YCenF(I) * DisplayRec.YGridSpot + DisplayRec.YCenOff
				With Image2(I)
					' The picture is hidden while it is moved and redrawn. It is shown again only
					' when bit &H200 of OptionMask is clear.
					.Visible = False
					.SetBounds(XC, YC, Size, Size)
					' TempData is reused for each picture as a one-dancer formation, so each image
					' shows just that dancer.
					TempData.NDancer = 1
					TempData.Sex(1) = Sex(I)
					TempData.Couple(1) = Couple(I)
					TempData.Facing(1) = FacingHex(I)
					PrinterDrawIconX.PictureDrawFormation(Image2(I), TempData, Size, 0, 0, 4, 0, 0)
					.Visible = Trace
				End With
			Next I

			If IndexOfDancerToDisplay = -1 Then
				For I = 1 To NDancer
					Image2(I).Visible = Trace
				Next I
				' Pictures above NDancer, up to slot 16, are hidden. NDancer must not exceed 16,
				' which is the size of the local arrays.
				For I = NDancer + 1 To 16
					Image2(I).Visible = False
				Next I
			End If

			If (OptionMask And &H100) <> 0 Then
				With lblBigHeader
					XC = DisplayRec.XCen - .Width \ 2
					' The header sits 1.5 grid spots past the largest Y. For example, MaxY = 2 and
					' YGridSpot = 40 put it 140 pixels from YCen.
					YC = (MaxY + 1.5) * DisplayRec.YGridSpot + DisplayRec.YCen
				End With
				CenterRout.LabelMove(lblBigHeader, XC, YC, -1)
			End If

			Call UpdateZoom()

			' The small display is refreshed only outside EditSnapshot mode.
			If EditMode <> SnapEditRecX.EnumSnapEditMode.EditSnapshot Then DisplayLittle()
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

	'   HANDLES: ComboDancer.DrawItem %%
	Private Sub ComboDancer_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ComboDancer.DrawItem
		Dim Index, XC, YC, IDancer As Integer

		' draw each image
		Try
			Index = e.Index
			' Index is -1 when there is no item to draw.
			If Index = -1 Then Exit Sub

			XC = e.Bounds.Left
			YC = e.Bounds.Top
			IDancer = ComboBoxRoutX.ComboBoxGetItemId(ComboDancer, Index)

			Call e.DrawBackground()
			Using TextBrush As New SolidBrush(e.ForeColor)
				e.Graphics.DrawString("F" & IDancer.ToString, SmallFont, TextBrush, New PointF(XC, YC + 5))
				' Image list position matches combo item position. UpdateImageList2 adds one image per
				' position starting from position 1, so image 0 belongs to position 1.
				e.Graphics.DrawImage(Me.ImageList2.Images(Index), XC + 20, YC - 1)
				e.Graphics.DrawString(ComboBoxRoutX.ComboBoxGetItemText(ComboDancer, Index), ComboDancer.Font, TextBrush, New PointF(XC + 48, YC))
			End Using
			Call e.DrawFocusRectangle()
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

	'   PURPOSE: USER CLICKED ON A COMBO BOX, REDRAW THE NEW DANCER%%
	'   HANDLES: ComboDancer.SelectedIndexChanged%%
	Private Sub ComboDancer_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboDancer.SelectedIndexChanged
		' Changes made while loading or on the first pass are ignored, so filling the list does
		' not trigger a reselect.
		If LoadIpFlag Then Exit Sub
		If ThisFormFtt Then Exit Sub

		Call MakeSureSelected()
	End Sub


	Private Sub cmdMove0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMove0.Click
		Call MoveButton(0)
	End Sub
	Private Sub cmdMove1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMove1.Click
		Call MoveButton(1)
	End Sub
	Private Sub cmdMove2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMove2.Click
		Call MoveButton(2)
	End Sub
	Private Sub cmdMove3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMove3.Click
		Call MoveButton(3)
	End Sub
	Private Sub cmdMove4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMove4.Click
		Call MoveButton(4)
	End Sub
	Private Sub cmdMove5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMove5.Click
		Call MoveButton(5)
	End Sub
	Private Sub cmdMove6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMove6.Click
		Call MoveButton(6)
	End Sub
	Private Sub cmdMove7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMove7.Click
		Call MoveButton(7)
	End Sub
	Private Sub cmdMove8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMove8.Click
		Call MoveButton(8)
	End Sub

	Private Sub Me_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
		Call PRFROUT2X.DrawGrid(Me, e.Graphics, DisplayRec)
	End Sub

	Private Sub mnuZoomIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuZoomIn.Click
		Call ZoomIt()
	End Sub
	Private Sub mnuZoomOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuZoomOut.Click
		Call ZoomIt()
	End Sub

	Private Sub mnuGraphicDancersOnOff_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGraphicDancersOnOff.Click
		GraphicDancersFlag = Not GraphicDancersFlag
		Call MeUpdateGraphicVisibility()
	End Sub

	Private Sub UpdateZoom()
		Dim LargeFlag As Boolean

		Try
			LargeFlag = DisplayRec.NormalDisplayFlag
			' Exactly one zoom direction is enabled: zoom out at the large size, zoom in at the
			' small size.
			ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.ZOOM_OUT), LargeFlag)
			mnuZoomOut.Enabled = LargeFlag
			ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.ZOOM_IN), Not LargeFlag)
			mnuZoomIn.Enabled = Not LargeFlag
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Sub SelectDancer(ByVal IDancer As Integer)
		Dim Found As Boolean
		ComboBoxRoutX.ComboBoxSetListIndexByItemData(ComboDancer, IDancer, Found, 1)
	End Sub

	Private Sub UpdateImageList2()
		Dim TempData As DatabaseCsdsX.StateDataRecord
		Dim Pict1 As PictureBox
		Dim I As Integer

		Try
			' set up ImageList2 with miniature pictures of blk/blu nose dancers.

			TempData.Initialize()

			Pict1 = New PictureBox
			' Images are appended without clearing the list, and one PictureBox is reused for
			' every icon.
			For I = 1 To SnapData.NPosition
				TempData.NDancer = 1
				TempData.Sex(1) = SnapData.Sex(I)
				TempData.Couple(1) = SnapData.Couple(I)
				' Every icon is drawn with facing 1, so the list shows sex and couple, not the
				' dancer's real facing.
				TempData.Facing(1) = 1
				PrinterDrawIconX.PictureDrawFormation(Pict1, TempData, 24, 0, 0, 2, 0, 0)
				ImageList2.Images.Add(Pict1.Image)
			Next I
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Sub ResizeFacing()
		Dim X, Y As Integer

		Try
			SetPictureRout.PictureBoxSetPictureFromImageList(pictUp, ImageListNose, LIL.BLACK_UP, 0)
			SetPictureRout.PictureBoxSetPictureFromImageList(pictDown, ImageListNose, LIL.BLACK_DOWN, 0)
			SetPictureRout.PictureBoxSetPictureFromImageList(pictVert, ImageListNose, LIL.BLACK_VERT, 0)
			SetPictureRout.PictureBoxSetPictureFromImageList(pictRight, ImageListNose, LIL.BLACK_RIGHT, 0)
			SetPictureRout.PictureBoxSetPictureFromImageList(pictLeft, ImageListNose, LIL.BLACK_LEFT, 0)
			SetPictureRout.PictureBoxSetPictureFromImageList(pictHori, ImageListNose, LIL.BLACK_HORI, 0)
			SetPictureRout.PictureBoxSetPictureFromImageList(pictAny, ImageListNose, LIL.BLACK_ANY, 0)
			'  MOVE AND SIZE ICONS
			X = 8
			' The rows are 22 pixels apart. Each picture sits 2 pixels lower than its radio button
			' and 20 pixels to its left. The seventh row starts at Y = 22 + 6 * 22 = 154.
			Y = 22
			PictureBoxMove(pictUp, X, Y + 2)
			RadioButtonMove(optFacingUp, X + 20, Y)
			Y += 22
			PictureBoxMove(pictDown, X, Y + 2)
			RadioButtonMove(optFacingDown, X + 20, Y)
			Y += 22
			PictureBoxMove(pictVert, X, Y + 2)
			RadioButtonMove(optFacingVert, X + 20, Y)
			Y += 22
			PictureBoxMove(pictRight, X, Y + 2)
			RadioButtonMove(optFacingRight, X + 20, Y)
			Y += 22
			PictureBoxMove(pictLeft, X, Y + 2)
			RadioButtonMove(optFacingLeft, X + 20, Y)
			Y += 22
			PictureBoxMove(pictHori, X, Y + 2)
			RadioButtonMove(optFacingHori, X + 20, Y)
			Y += 22
			PictureBoxMove(pictAny, X, Y + 2)
			RadioButtonMove(optFacingAny, X + 20, Y)
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Sub optFacingAny_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optFacingAny.CheckedChanged
		' CheckedChanged fires on both the button gaining the check and the one losing it, so one
		' icon turns blue and the other turns black.
		If optFacingAny.Checked Then
			' Vert, Hori and Any use the codes 253, 254 and 255, outside the 0 to 3 range of
			' single facings.
			ChangeFacing(255)
			SetPictureRout.PictureBoxSetPictureFromImageList(pictAny, ImageListNose, LIL.BLUE_ANY, 0)
		Else
			SetPictureRout.PictureBoxSetPictureFromImageList(pictAny, ImageListNose, LIL.BLACK_ANY, 0)
		End If
	End Sub
	Private Sub optFacingDown_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optFacingDown.CheckedChanged
		If optFacingDown.Checked Then
			ChangeFacing(3)
			SetPictureRout.PictureBoxSetPictureFromImageList(pictDown, ImageListNose, LIL.BLUE_DOWN, 0)
		Else
			SetPictureRout.PictureBoxSetPictureFromImageList(pictDown, ImageListNose, LIL.BLACK_DOWN, 0)
		End If
	End Sub
	Private Sub optFacingHori_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optFacingHori.CheckedChanged
		If optFacingHori.Checked Then
			ChangeFacing(254)
			SetPictureRout.PictureBoxSetPictureFromImageList(pictHori, ImageListNose, LIL.BLUE_HORI, 0)
		Else
			SetPictureRout.PictureBoxSetPictureFromImageList(pictHori, ImageListNose, LIL.BLACK_HORI, 0)
		End If
	End Sub
	Private Sub optFacingLeft_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optFacingLeft.CheckedChanged
		If optFacingLeft.Checked Then
			ChangeFacing(2)
			SetPictureRout.PictureBoxSetPictureFromImageList(pictLeft, ImageListNose, LIL.BLUE_LEFT, 0)
		Else
			SetPictureRout.PictureBoxSetPictureFromImageList(pictLeft, ImageListNose, LIL.BLACK_LEFT, 0)
		End If
	End Sub
	Private Sub optFacingRight_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optFacingRight.CheckedChanged
		If optFacingRight.Checked Then
			ChangeFacing(0)
			SetPictureRout.PictureBoxSetPictureFromImageList(pictRight, ImageListNose, LIL.BLUE_RIGHT, 0)
		Else
			SetPictureRout.PictureBoxSetPictureFromImageList(pictRight, ImageListNose, LIL.BLACK_RIGHT, 0)
		End If
	End Sub
	Private Sub optFacingUp_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optFacingUp.CheckedChanged
		If optFacingUp.Checked Then
			ChangeFacing(1)
			SetPictureRout.PictureBoxSetPictureFromImageList(pictUp, ImageListNose, LIL.BLUE_UP, 0)
		Else
			SetPictureRout.PictureBoxSetPictureFromImageList(pictUp, ImageListNose, LIL.BLACK_UP, 0)
		End If
	End Sub
	Private Sub optFacingVertical_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optFacingVert.CheckedChanged
		If optFacingVert.Checked Then
			ChangeFacing(253)
			SetPictureRout.PictureBoxSetPictureFromImageList(pictVert, ImageListNose, LIL.BLUE_VERT, 0)
		Else
			SetPictureRout.PictureBoxSetPictureFromImageList(pictVert, ImageListNose, LIL.BLACK_VERT, 0)
		End If
	End Sub

	Private Sub pictUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictUp.Click
		optFacingUp.Checked = True
	End Sub
	Private Sub pictDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictDown.Click
		optFacingDown.Checked = True
	End Sub
	Private Sub pictVert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictVert.Click
		optFacingVert.Checked = True
	End Sub
	Private Sub pictRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictRight.Click
		optFacingRight.Checked = True
	End Sub
	Private Sub pictLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictLeft.Click
		optFacingLeft.Checked = True
	End Sub
	Private Sub pictHori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictHori.Click
		optFacingHori.Checked = True
	End Sub
	Private Sub pictAny_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictAny.Click
		optFacingAny.Checked = True
	End Sub

	Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
		GraphicDancersFlag = False
		Call MeUpdateGraphicVisibility()
	End Sub

	Private Sub chkMoverCircular_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMoverCircular.CheckedChanged
		' Skipped during setup. The comparison avoids setting chkAftCircular when it already
		' matches, so its own change event does not fire needlessly.
		If InitIpFlag Then Exit Sub
		' make checkbox on circulate panel synchronized with checkbox on mover panel
		If chkAftCircular.Checked <> chkMoverCircular.Checked Then chkAftCircular.Checked = chkMoverCircular.Checked
	End Sub

	Private Sub cmdHexAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHexAdjust.Click
		Dim ChangeFlag As Boolean
		Dim BefAft As SNAPROUTX.EnumBeforeAfter
		Dim TempData As DatabaseCsdsX.StateDataRecord
		Dim MaxDist As Integer
		Dim Snapshot As DatabaseCsdsX.SnapshotRecord
		Dim I, J As Integer

		' adjust dancers from hex to square
		Try
			SaveChanges()
			If ShowAfterFormationFlag Then
				BefAft = SNAPROUTX.EnumBeforeAfter.AFTER
			Else
				BefAft = SNAPROUTX.EnumBeforeAfter.BEFORE
			End If

			Snapshot.Initialize()
			' A full snapshot is built from SnapData so it can be turned into a state record for
			' the chosen half.
			XYZTOXYZX.SnapRecInsertFields(Snapshot, SnapData)

			TempData = SNAPROUTX.SnapRecToStateData(Snapshot, BefAft)
			Call StateDataHexRoutX.StateDataHexAdjust(TempData, ChangeFlag, MaxDist, 0)
			' SnapData is written back only when the adjustment moved something. HiddenFocus runs
			' in either case.
			If ChangeFlag Then
				If BefAft = SNAPROUTX.EnumBeforeAfter.BEFORE Then
					For I = 1 To SnapData.NPosition
						SnapData.BefFacing(I) = TempData.Facing(I)
						SnapData.BefHexCcwRot(I) = TempData.HexCcwRot(I)
						SnapData.BefX(I) = TempData.X(I)
						SnapData.BefY(I) = TempData.Y(I)
					Next I
				Else
					For J = 1 To SnapData.NPosition
						SnapData.AftFacing(J) = TempData.Facing(J)
						SnapData.AftHexCcwRot(J) = TempData.HexCcwRot(J)
						SnapData.AftX(J) = TempData.X(J)
						SnapData.AftY(J) = TempData.Y(J)
					Next J
				End If

				' redraw the form.
				Call Redisplay(0)
			End If
			HiddenFocus()
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Sub mnuPopupHelpEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupHelpEdit.Click
		Call HelpDatabaseX.HelpDatabase.ShowUniqueId(HelpStringToNumber.ENM.HPE_EDIT_DANCER_POSITIONS, 0)
	End Sub
	Private Sub mnuPopupHelpFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupHelpFields.Click
		Call HelpDatabaseX.HelpDatabase.ShowUniqueId(HelpStringToNumber.ENM.HPE_SNAPSHOT_DATA, 0)
	End Sub

	Private Sub Toolbar1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Toolbar1.MouseClick
		' save this location.  used for ctrl-enter to drop a dancer
		PopupLocation.X = e.Location.X + Toolbar1.Left
		PopupLocation.Y = e.Location.Y + Toolbar1.Top
	End Sub

	Private Sub chkMoverAsymmetric_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMoverAsymmetric.CheckedChanged
		' SymmetricFlag is always the opposite of the Asymmetric checkbox.
		SymmetricFlag = Not CheckBoxRoutX.CheckBoxIsChecked(chkMoverAsymmetric)
	End Sub

	Private Sub mnuActiveCenter4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuActiveCenter4.Click
		Call MeCentersOutsides(True)
	End Sub
	Private Sub mnuActiveOuter4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuActiveOuter4.Click
		Call MeCentersOutsides(False)
	End Sub

	Private Sub MeCentersOutsides(ByVal CentersFlag As Boolean)
		Dim Snapshot As DatabaseCsdsX.SnapshotRecord
		Dim TempData As DatabaseCsdsX.StateDataRecord
		Dim UsingArray() As Short
		Dim OutputArray() As Integer
		Dim OutputNumberFound As Integer
		Dim ResultsFound As Integer
		Dim I As Integer

		Try
			Snapshot.Initialize()
			XYZTOXYZX.SnapRecInsertFields(Snapshot, SnapData)
			' The handle lookup works on the After positions.
			TempData = SNAPROUTX.SnapRecToStateData(Snapshot, SNAPROUTX.EnumBeforeAfter.AFTER)
			' The arrays are used from index 1, so ReDim to 1 gives one usable slot. OutputArray
			' has room for up to 8 results.
			ReDim UsingArray(1)
			If CentersFlag Then
				UsingArray(1) = 1438
			Else
				UsingArray(1) = 1437
			End If
			ReDim OutputArray(8)

			Call MODHANDLX.IdDancersFromHandleList(UsingArray, 1, TempData, OutputArray, OutputNumberFound, ResultsFound)
			' If anything other than exactly four dancers are found, the active flags are left
			' unchanged.
			If OutputNumberFound <> 4 Then Exit Sub

			For I = 1 To SnapData.NPosition
				' A position becomes active only if its number is among the first four results.
				' Every other position is cleared.
				SnapData.AftActive(I) = (ArraySearchX.IndexOfValueInInt32Array(I, OutputArray, 1, 4) > 0)
			Next I
			UpdateActiveCheckboxes()
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

	Private Sub MeUpdateActives()
		Dim TempData As DatabaseCsdsX.StateDataRecord
		Dim InputArray() As Short
		Dim OutputArray() As Integer
		Dim OutputNumberFound, ResultsFound As Integer
		Dim Flag As Boolean

		Try
			' This applies only to eight-position snapshots. With any other count, the menu state
			' is left as it is.
			If SnapData.NPosition <> 8 Then Exit Sub
			TempData.Initialize()
			MePopulateStateData(TempData)

			ReDim InputArray(1)
			InputArray(1) = 1438
			ReDim OutputArray(8)

			Call MODHANDLX.IdDancersFromHandleList(InputArray, 1, TempData, OutputArray, OutputNumberFound, ResultsFound)
			' Both menu items are enabled only when the lookup finds exactly four dancers.
			Flag = (OutputNumberFound = 4)
			mnuActiveCenter4.Enabled = Flag
			mnuActiveOuter4.Enabled = Flag
		Catch ex As Exception
			ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub

End Class
