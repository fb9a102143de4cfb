Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class frmSnapEditRec
	Inherits System.Windows.Forms.Form
	
	Private Sub SwapPictures()
		
		Try
			
            ' Runs before the flag flips, while the flag still names the formation being left.
            SaveChanges()

            ShowAfterFormationFlag = Not ShowAfterFormationFlag
            ' Only the menu item for the formation not shown stays enabled.
            mnuEditBefore.Enabled = ShowAfterFormationFlag
            mnuEditAfter.Enabled = Not ShowAfterFormationFlag
            Redisplay(0)
            UpdateFacing()
            UpdateRoll()
            Invalidate()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
		
	End Sub
	
	Private Sub UpdateActiveCheckboxes()
		
		Try
			
			Dim I As Integer
			
            For I = 1 To SnapData.NPosition
                CheckBoxRoutX.CheckBoxSetValue(chkActive(I), SnapData.AftActive(I))
            Next I

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
		
	End Sub
	
	Private Sub UpdateFacing()
		
		Try
			
			Dim Facing As Short
			
            ' -1 means no dancer is selected.
            If SelectedDancer = -1 Then Exit Sub

            ' Raised while the options are set from code, so their change handlers can tell this
            ' apart from a user click.
            UpdateFacingIpFlag = True
            Facing = DFacing(SelectedDancer)
            ' Facing codes: 0 right, 1 up, 2 left, 3 down, 253 vertical, 254 horizontal, 255 any.
            ' Any other value leaves the options as they were.
            If Facing = 0 Then
                optFacingRight.Checked = True
            ElseIf Facing = 2 Then 
                optFacingLeft.Checked = True
            ElseIf Facing = 1 Then 
                optFacingUp.Checked = True
            ElseIf Facing = 3 Then 
                optFacingDown.Checked = True
            ElseIf Facing = 254 Then 
                optFacingHori.Checked = True
            ElseIf Facing = 253 Then 
                optFacingVert.Checked = True
            ElseIf Facing = 255 Then 
                optFacingAny.Checked = True
            Else
            End If
            UpdateFacingIpFlag = False

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
		
	End Sub
	
	Private Sub UpdateRoll()
		Try
			
			Dim Roll As Short
			
            If SelectedDancer = -1 Then Exit Sub

            Roll = DRoll(SelectedDancer)
            ' Roll codes: 0 zero, 1 right, 255 left, 146 inherit, 2 flow or right, 254 flow or
            ' left. An unlisted value changes nothing, and an option is set only if it is not
            ' already checked.
            If Roll = 0 Then
                If optRollZero.Checked = False Then optRollZero.Checked = True
            ElseIf Roll = 1 Then 
                If optRollRight.Checked = False Then optRollRight.Checked = True
            ElseIf Roll = 255 Then 
                If optRollLeft.Checked = False Then optRollLeft.Checked = True
            ElseIf Roll = 146 Then 
                If optRollInherit.Checked = False Then optRollInherit.Checked = True
            ElseIf Roll = 2 Then 
                If optRollFlowOrRight.Checked = False Then optRollFlowOrRight.Checked = True
            ElseIf Roll = 254 Then 
                If optRollFlowOrLeft.Checked = False Then optRollFlowOrLeft.Checked = True
            Else
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
	End Sub
	
	Private Sub MeUpdateDancerSizes()
		
		Try
			
			Dim Index As Integer

            ' All 16 images are resized whatever NPosition is, so unused ones are ready if the
            ' count grows.
            For Index = 1 To 16
                With Image2(Index)
                    .Height = DisplayRec.LargeDancerSize
                    .Width = DisplayRec.LargeDancerSize
                End With
            Next Index
            MeUpdateGraphicVisibility()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
		
	End Sub
	
	Private Sub ToolbarInitialize()
		
		Try
			
			TbInit(Toolbar1, MasterImageList, TB)
            TbAddWithMenu(Toolbar1, TB(0), 162, "Execute a Call   (" & LocaleTranslate("Ctrl") & "+E)", mnuExecuteCall)
            TbButtonStyle(Toolbar1, TB(0), "Execute a Call", 65)
            TbSep(Toolbar1)

            TbAddWithMenu(Toolbar1, TB(1), 36, "Undo All", mnuResetAll)

            If EditMode = EnumSnapEditMode.EditSnapshot Then
                TbAddWithMenu(Toolbar1, TB(2), 215, "Set After picture to Before picture", mnuSetAftertoBefore)
            End If

            TbSep(Toolbar1)
            TbAddWithMenu(Toolbar1, TB(3), 66, "Dancer Preferences...", mnuDisplayDancers)

            TbSep(Toolbar1)
            TbAddWithMenu(Toolbar1, TB(4), 77, "Grid on/off", mnuDisplayGrid)

            TbSep(Toolbar1)
            TbAddWithMenu(Toolbar1, TB(5), 147, "Toggle Full Picture vs Individual Dancers", mnuGraphicDancersOnOff)

            TbSep(Toolbar1)
            ' Outside EditSnapshot mode there is one formation, so TB(7) becomes "Formation
            ' Bitmap" and still runs the after-bitmap menu.
            If EditMode <> EnumSnapEditMode.EditSnapshot Then
                TbAddWithMenu(Toolbar1, TB(7), 81, "Formation Bitmap", mnuViewAfterBitmap)
            Else
                TbAddWithMenu(Toolbar1, TB(6), 82, "Before Bitmap", mnuViewBeforeBitmap)

                TbAddWithMenu(Toolbar1, TB(7), 83, "After Bitmap", mnuViewAfterBitmap)
            End If

            TbSep(Toolbar1)
            TbAddWithMenu(Toolbar1, TB(8), 79, "Zoom In", mnuZoomIn)
            TbAddWithMenu(Toolbar1, TB(9), 80, "Zoom Out", mnuZoomOut)
            If EditMode = EnumSnapEditMode.EditSnapshot Then
                TbSep(Toolbar1)
                TbAdd(Toolbar1, TB(10), 232, "Help")
                TbButtonStyle(Toolbar1, TB(10), "Help", 65)
            End If
            TbMinimizeWidth(Toolbar1, False)

            MenuSetIcon(mnuClose, 117)
            MenuSetIcon(mnuActiveAll, 73)
            MenuSetIcon(mnuActiveNone, 75)
            MenuSetIcon(mnuActiveInvert, 76)
            MenuSetIcon(mnuActiveBoys, 269)
            MenuSetIcon(mnuActiveGirls, 268)
            MenuSetIcon(mnuPopupHelpEdit, 232)
            MenuSetIcon(mnuPopupHelpFields, 232)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        
    End Sub
	
	Private Sub PictureSmall_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PictureSmall.Click
        If EditMode = EnumSnapEditMode.EditSnapshot Then SwapPictures()
    End Sub
	
	Private Sub rtfHidden_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles rtfHidden.KeyDown
		
        Try
            Dim IX As Integer
            Dim IY As Integer
            Select Case eventArgs.KeyCode
                ' Arrows move one grid step. PageUp, PageDown, End and Home move diagonally,
                ' up-right, down-right, down-left and up-left, with Y growing downward.
                Case System.Windows.Forms.Keys.PageUp, System.Windows.Forms.Keys.PageDown, System.Windows.Forms.Keys.End, System.Windows.Forms.Keys.Home, System.Windows.Forms.Keys.Left, System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Right, System.Windows.Forms.Keys.Down
                    ' Refreshes SelectedDancer before its coordinates are read.
                    MakeSureSelected()
                    IX = XCoord(SelectedDancer)
                    IY = YCoord(SelectedDancer)
                    Select Case eventArgs.KeyCode
                        Case System.Windows.Forms.Keys.Left
                            IX = IX - 1
                        Case System.Windows.Forms.Keys.Up
                            IY = IY - 1
                        Case System.Windows.Forms.Keys.Right
                            IX = IX + 1
                        Case System.Windows.Forms.Keys.Down
                            IY = IY + 1
                        Case System.Windows.Forms.Keys.PageUp
                            IX = IX + 1
                            IY = IY - 1
                        Case System.Windows.Forms.Keys.PageDown
                            IX = IX + 1
                            IY = IY + 1
                        Case System.Windows.Forms.Keys.End
                            IX = IX - 1
                            IY = IY + 1
                        Case System.Windows.Forms.Keys.Home
                            IX = IX - 1
                            IY = IY - 1
                    End Select
                    ' Marks the key handled so the hidden box does not act on it as well.
                    eventArgs.Handled = True
                    Call ProcessPosition(IX, IY)
                Case Else

            End Select

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
		
	End Sub
	
	Private Sub Toolbar1_ItemClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked

        ' Static guard against re-entry: a second click that arrives while a handler is still
        ' running is dropped. It is reset outside the Try, so a caught exception cannot leave it
        ' stuck.
        Static ClickBusy As Boolean = False
        If ClickBusy Then Exit Sub
        ClickBusy = True

        Try
            Dim IButton As Double

            ' Tag holds the TB id given at creation. TB(2), TB(6) and TB(10) exist only in
            ' EditSnapshot mode, so their branches are reached only there.
            IButton = Val(eventArgs.ClickedItem.Tag)
            If IButton = TB(0) Then
                MeExecuteCall()
            ElseIf IButton = TB(1) Then 
                MeResetEverything()
            ElseIf IButton = TB(2) Then 
                MeSetAfterToBefore()
            ElseIf IButton = TB(3) Then 
                MeDancerSettings()
            ElseIf IButton = TB(4) Then 
                DisplayRec.DisplayGridFlag = Not DisplayRec.DisplayGridFlag
                GridUpdate()
            ElseIf IButton = TB(8) Then 
                ZoomIt()
            ElseIf IButton = TB(9) Then 
                ZoomIt()
            ElseIf IButton = TB(6) Then 
                ViewBitmap(SNAPROUTX.EnumBeforeAfter.BEFORE)
            ElseIf IButton = TB(7) Then 
                ViewBitmap(SNAPROUTX.EnumBeforeAfter.AFTER)
            ElseIf IButton = TB(10) Then 
                ContextMenuHelp.Show(Me, PopupLocation)

            ElseIf IButton = TB(5) Then
                GraphicDancersFlag = Not GraphicDancersFlag
                MeUpdateGraphicVisibility()
            Else
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ClickBusy = False

    End Sub

	Private Sub MeResetEverything()
		AllReset()
		' Restores the record after AllReset, so that order must be kept.
		SnapEditingRec = OrigSnapRec
	End Sub
	
	Private Sub GridUpdate()
		Try
			
			mnuDisplayGrid.Checked = DisplayRec.DisplayGridFlag
            Me.Invalidate()
            DisplayBigNew()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
		
	End Sub
	
	Private Sub UpdateHandleName()
		
		Dim HandleHeight As Integer
		Dim YTweak As Integer
		Dim J As Integer
		Dim X As Integer
		Dim R As Integer
		Dim Y As Integer
		
		Try
			
			HandleHeight = lblHandleName(1).Height
			' Centres each button on its label row. For example, a button of 23 and a label of 13
			' give YTweak = 5.
			YTweak = (cmdDefinition(1).Height - HandleHeight) \ 2
			
			' With the after formation shown, the handle column sits at the right edge with labels
			' left-aligned and buttons to their left. Otherwise it sits at the left, labels
			' right-aligned and buttons starting at x = 4.
			If ShowAfterFormationFlag Then
				Y = GroupBoxFlagsTop.Top + GroupBoxFlagsTop.Height + 8
				R = Me.ClientRectangle.Width - 4
				For J = 1 To 20
					lblHandleName(J).TextAlign = System.Drawing.ContentAlignment.TopLeft
					X = R - lblHandleName(J).Width
					LabelMove(lblHandleName(J), X, Y, -1)
					ButtonMove(cmdDefinition(J), X - cmdDefinition(J).Width, Y - YTweak, -1)
					' Row pitch is the label height plus 6.
					Y = Y + HandleHeight + 6
				Next J
			Else
                Y = GroupBoxFields.Top + GroupBoxFields.Height + 8

                R = 4 + cmdDefinition(1).Width
				For J = 1 To 20
					lblHandleName(J).TextAlign = System.Drawing.ContentAlignment.TopRight
					X = R
					LabelMove(lblHandleName(J), X, Y, -1)
					ButtonMove(cmdDefinition(J), X - cmdDefinition(J).Width, Y - YTweak, -1)
					Y = Y + HandleHeight + 6
				Next J
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

	Private Sub MeDancerSettings()
        Try
            Call ShowPreferences(1024)
            ' Sizes are applied and DisplayRec rebuilt before Redisplay, so the redraw uses the
            ' new preferences.
            MeUpdateDancerSizes()
            DisplayRecInitialize(Me, FID.SNAP_EDIT_REC, DisplayRec, 0)
            Call Redisplay(1)
            Me.Invalidate()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
	End Sub

    Public Sub DispTabl(ByRef GridControl1 As DevExpress.XtraGrid.GridControl, ByRef GridDataTable As DataTable)
        Try
            SnapDisplayTableX.SnapDisplayTable(GridControl1, KludgeSnapData, GridDataTable)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub ViewBitmap(ByVal BeforeOrAfter As SNAPROUTX.EnumBeforeAfter)

        Try
            Dim SD As DatabaseCsdsX.StateDataRecord
            Dim Title As String
            ' This local shadows the form's SnapData, which is reached as Me.SnapData below.
            Dim SnapData As DatabaseCsdsX.SnapshotRecord

            ' Stores pending edits first so the bitmap matches what is on screen.
            SaveChanges()

            SnapData = New DatabaseCsdsX.SnapshotRecord
            SnapData.Initialize()

            XYZTOXYZX.SnapRecInsertFields(SnapData, Me.SnapData)
            SD = SNAPROUTX.SnapRecToStateData(SnapData, BeforeOrAfter)

            If Not EditMode = EnumSnapEditMode.EditSnapshot Then
                Title = "Formation Bitmap"
            ElseIf BeforeOrAfter = SNAPROUTX.EnumBeforeAfter.BEFORE Then
                Title = "Before Bitmap"
            Else
                Title = "After Bitmap"
            End If
            Call FormationView(Me, SD, Title)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub mnuViewAfterBitmap_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewAfterBitmap.Click
        ViewBitmap(SNAPROUTX.EnumBeforeAfter.AFTER)
    End Sub

    Private Sub mnuViewBeforeBitmap_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuViewBeforeBitmap.Click
        ViewBitmap(SNAPROUTX.EnumBeforeAfter.BEFORE)
    End Sub

    Private Sub MeUpdateGraphicVisibility()

        Dim LittleDancerFlag As Boolean
        Dim J As Integer

        Try
            ' GraphicDancersFlag shows the full picture and the move box. When clear, it shows the
            ' individual dancer images and the facing help. Only images 1 to NPosition are
            ' changed.
            LittleDancerFlag = Not GraphicDancersFlag
            PictureLarge.Visible = Not LittleDancerFlag
            For J = 1 To SnapData.NPosition
                Image2(J).Visible = LittleDancerFlag
            Next J
            lblFacingHelp.Visible = LittleDancerFlag
            GroupBoxMoveIt.Visible = Not LittleDancerFlag
            If GroupBoxMoveIt.Visible Then GroupBoxMoveIt.BringToFront()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        
    End Sub

	''' <summary>
	''' Clamps the target to ±XRange and ±YRange, so a key press at the edge leaves the dancer where
	''' it is instead of moving it off the grid.
	''' </summary>
	Private Sub ProcessPosition(ByVal IX As Integer, ByVal IY As Integer)
		
		Dim Partner As Integer
			
		Try
			
			If IX > DisplayRec.XRange Then
				IX = DisplayRec.XRange
			ElseIf IX < - DisplayRec.XRange Then 
				IX = - DisplayRec.XRange
			End If
			
			If IY > DisplayRec.YRange Then
				IY = DisplayRec.YRange
			ElseIf IY < - DisplayRec.YRange Then 
				IY = - DisplayRec.YRange
			End If
			
			XCoord(SelectedDancer) = IX
			YCoord(SelectedDancer) = IY
			
			' In hex mode the two hex opposites get the same X and Y as the selected dancer, not
			' mirrored ones. With SymmetricFlag the opposite gets the point reflection, so (2, -1)
			' puts the partner at (-2, 1).
			If HexFlag Then
				Partner = HexOpposite(SelectedDancer, 1)
				XCoord(Partner) = IX
				YCoord(Partner) = IY
				Partner = HexOpposite(SelectedDancer, 2)
				XCoord(Partner) = IX
				YCoord(Partner) = IY
			ElseIf SymmetricFlag Then 
				Partner = Opposite(SelectedDancer)
				XCoord(Partner) = - IX
				YCoord(Partner) = - IY
			End If
			
			' In hex mode no individual image is moved, so the new position shows only through
			' DisplayBigNew.
			If HexFlag Then
			Else

                Dim IPX, IPY As Integer
                ' Grid to pixels: X * XGridSpot + XCenOff. For example, X = 2, XGridSpot = 20 and
                ' XCenOff = 300 give 340.
                IPX = XCoord(SelectedDancer) * DisplayRec.XGridSpot + DisplayRec.XCenOff
                IPY = YCoord(SelectedDancer) * DisplayRec.YGridSpot + DisplayRec.YCenOff

                PictureBoxMove(Image2(SelectedDancer), IPX, IPY)
				
				If SymmetricFlag Then
                    IPX = XCoord(Partner) * DisplayRec.XGridSpot + DisplayRec.XCenOff
                    IPY = YCoord(Partner) * DisplayRec.YGridSpot + DisplayRec.YCenOff

                    PictureBoxMove(Image2(Partner), IPX, IPY)
				End If
			End If

            DisplayBigNew()
            AfterMove()
            ' Done last so the moved dancer is drawn above any image it now overlaps.
            Image2(SelectedDancer).BringToFront()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
		
	End Sub
	
	
	Private Sub MakeSureSelected()
		
		Dim PartnerOK As Boolean
		Dim PD As Integer
		
		Try
			
			' Does nothing while loading or when ThisFormFtt is set, so the combo selection is not
			' read at those times.
			If LoadIpFlag Then Exit Sub
			If ThisFormFtt Then Exit Sub

            SelectedDancer = ComboBoxGetSelectedItemId(ComboDancer)
            Call DancerIsSelected()
            If HexFlag Then
                PartnerOK = False
                ' Each pass adds one to the selected dancer and to both hex opposites, so the
                ' three keep the same offsets from each other. The loop ends only when the
                ' selected dancer's value is 0.
                While HexCcwRot(SelectedDancer) <> 0
                    HexCcwRot(SelectedDancer) = ZeroOneTwo(HexCcwRot(SelectedDancer) + 1)
                    PD = HexOpposite(SelectedDancer, 1)
                    HexCcwRot(PD) = ZeroOneTwo(HexCcwRot(PD) + 1)
                    PD = HexOpposite(SelectedDancer, 2)
                    HexCcwRot(PD) = ZeroOneTwo(HexCcwRot(PD) + 1)
                    PartnerOK = True
                End While
                ' Redraws only if at least one pass ran.
                If PartnerOK Then DisplayBigNew()
            End If
            ' Gives key focus back to rtfHidden so the arrow and diagonal keys keep reaching
            ' rtfHidden_KeyDown.
            Call HiddenFocus()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

	End Sub
	
    Private Sub DisplayLittle()

        Dim F As String
        Dim G As String
        Dim SD As DatabaseCsdsX.StateDataRecord
        Dim Kludge As Boolean
        Dim J As Integer
        Dim I As Integer

        Try
            With SnapData
                If Not EditMode = EnumSnapEditMode.EditSnapshot Then
                    For I = 1 To .NPosition
                        .BefFacing(I) = .AftFacing(I)
                        .BefX(I) = .AftX(I)
                        .BefY(I) = .AftY(I)
                        .BefHexCcwRot(I) = .AftHexCcwRot(I)
                    Next I
                End If
            End With
            ' The small picture shows the formation not being edited, so its header reads "Before"
            ' while the after formation is shown. The text and tooltip are reset only when the
            ' header changes.
            With cmdSmallHeader
                G = .Text
                If ShowAfterFormationFlag Then
                    F = "Before"
                Else
                    F = "After"
                End If
                If G <> F Then
                    .Text = F
                    If ShowAfterFormationFlag Then
                        ToolTip1.SetToolTip(cmdSmallHeader, "Edit before picture  (" & LocaleTranslate("Ctrl") & "+B)")
                    Else
                        ToolTip1.SetToolTip(cmdSmallHeader, "Edit after picture  (" & LocaleTranslate("Ctrl") & "+A)")
                    End If
                End If
            End With
            SD = New DatabaseCsdsX.StateDataRecord
            SD.Initialize()
            SD.NDancer = SnapData.NPosition
            SD.OrigNDancer = SnapData.NPosition
            SD.HexFlag = SnapData.HexFlag
            ' When the small picture holds the before formation, the rotation is applied negated
            ' and the before circular flag is used.
            If ShowAfterFormationFlag Or (Not EditMode = EnumSnapEditMode.EditSnapshot) Then
                SD.RotationValue = -RotationValue
                SD.CircularFlag = CheckBoxIsChecked(chkBefCircular)
            Else
                SD.RotationValue = RotationValue
                SD.CircularFlag = CheckBoxIsChecked(chkAftCircular)
            End If

            For J = 1 To SD.NDancer
                SD.Couple(J) = SnapData.Couple(J)
                SD.Sex(J) = SnapData.Sex(J)
                ' Coordinates come from the after fields unless the after formation is the one
                ' being edited.
                If Not ShowAfterFormationFlag Or EditMode <> EnumSnapEditMode.EditSnapshot Then
                    SD.X(J) = SnapData.AftX(J)
                    SD.Y(J) = SnapData.AftY(J)
                    SD.Facing(J) = SnapData.AftFacing(J)
                    SD.HexCcwRot(J) = SnapData.AftHexCcwRot(J)
                Else
                    SD.X(J) = SnapData.BefX(J)
                    SD.Y(J) = SnapData.BefY(J)
                    SD.Facing(J) = SnapData.BefFacing(J)
                    SD.HexCcwRot(J) = SnapData.BefHexCcwRot(J)
                End If
            Next J
            If EditMode <> EnumSnapEditMode.EditSnapshot Then SD.CircularFlag = CheckBoxIsChecked(chkMoverCircular)
            Kludge = True
            ' Outside EditSnapshot mode the small picture is shown only when the mover is circular
            ' or the rotation is nonzero.
            If EditMode <> EnumSnapEditMode.EditSnapshot Then Kludge = CheckBoxIsChecked(chkMoverCircular) Or RotationValue <> 0
            PictureSmall.Visible = Kludge
            PictureDrawFormation(PictureSmall, SD, DisplayRec.SmallDancerSize, 0, 16, 0, 0, 0)
            Call RepositionPicture()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Built from the working arrays, not the snapshot fields, with rotation 0. The circular flag
    ''' comes from the formation being edited, the reverse of DisplayLittle.
    ''' </summary>
    Private Sub MePopulateStateData(ByRef PassedStateData As DatabaseCsdsX.StateDataRecord)
        Try
            Dim I As Integer

            PassedStateData.NDancer = SnapData.NPosition
            PassedStateData.HexFlag = SnapData.HexFlag
            PassedStateData.OrigNDancer = SnapData.NPosition
            PassedStateData.RotationValue = 0
            For I = 1 To PassedStateData.NDancer
                PassedStateData.Couple(I) = SnapData.Couple(I)
                PassedStateData.Sex(I) = SnapData.Sex(I)
                PassedStateData.X(I) = XCoord(I)
                PassedStateData.Y(I) = YCoord(I)
                PassedStateData.Facing(I) = DFacing(I)
                PassedStateData.HexCcwRot(I) = HexCcwRot(I)
                PassedStateData.Roll(I) = DRoll(I)
            Next I
            If ShowAfterFormationFlag Then
                PassedStateData.CircularFlag = CheckBoxIsChecked(chkAftCircular)
            Else
                PassedStateData.CircularFlag = CheckBoxIsChecked(chkBefCircular)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub RepositionPicture()

        Dim X As Integer
        Dim Y As Integer
        Dim IX As Integer
        Dim IY As Integer

        Try
            ' The small picture takes the side opposite the handle column: left below
            ' GroupBoxFields when the after formation is shown, right below GroupBoxFlagsTop
            ' otherwise. Outside EditSnapshot mode it sits at the bottom right with a 16 margin.
            If EditMode <> EnumSnapEditMode.EditSnapshot Then
                X = ScaleWidth - PictureSmall.Width - 16
                Y = ScaleHeight - PictureSmall.Height - 16
            ElseIf ShowAfterFormationFlag Then
                X = 32
                Y = GroupBoxFields.Top + GroupBoxFields.Height + 8
            Else
                X = Me.Width - PictureSmall.Width - 16 - 16
                Y = GroupBoxFlagsTop.Top + GroupBoxFlagsTop.Height + 8
            End If

            PictureBoxMove(PictureSmall, X, Y)
            With cmdSmallHeader
                X = X + (PictureSmall.Width - .Width) \ 2
                ' The header is centred under the small picture, half a little grid spot below it.
                Y = PictureSmall.Top + PictureSmall.Height + 0.5 * DisplayRec.LittleYGridSpot
                ButtonMove(cmdSmallHeader, X, Y, -1)
                If EditMode = EnumSnapEditMode.EditSnapshot Then .Visible = True
            End With


            With PictureLarge
                X = DisplayRec.XCen - .Width \ 2
                Y = DisplayRec.YCen - .Height \ 2
                PictureBoxMove(PictureLarge, X, Y)
                .BringToFront()
            End With
            With lblBigHeader
                .Top = DisplayRec.MaxYRangeSpotCen
                .Left = (DisplayRec.XCen - .Width \ 2)
            End With
            ' Bounds run from -10 to +12 grid spots, offset by 1 pixel. For example, XGridSpot =
            ' 20 and XCenOff = 300 give XMin = 101 and XMax = 541.
            XMin = -10 * DisplayRec.XGridSpot + DisplayRec.XCenOff + 1
            XMax = 12 * DisplayRec.XGridSpot + DisplayRec.XCenOff + 1
            YMin = -10 * DisplayRec.YGridSpot + DisplayRec.YCenOff + 1
            YMax = 12 * DisplayRec.YGridSpot + DisplayRec.YCenOff + 1
            If HexFlag Then
                ' X still holds the left edge of PictureLarge from above, so the hex button is
                ' centred under the large picture.
                IX = X + (PictureLarge.Width - cmdHexAdjust.Width) \ 2
                IY = PictureLarge.Top + PictureLarge.Height + 8
                ButtonMove(cmdHexAdjust, IX, IY, -1)
                cmdHexAdjust.BringToFront()
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub
End Class
