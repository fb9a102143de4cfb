Option Strict Off
Option Explicit On

Partial Friend Class frmSnapEditRec
	Inherits System.Windows.Forms.Form

	Private Sub Me_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		' Escape closes the form only while the Close menu item is enabled. Handled stops further
		' processing of the key.
		If KeyAscii = System.Windows.Forms.Keys.Escape Then
			If mnuClose.Enabled Then
				eventArgs.Handled = True
				Me.Close()
			End If
		End If
	End Sub

	Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		'Raised when the form is loaded
		Try
            ThisFormFtt = True

            ' Set for the whole of setup and cleared only as the last step, after the saved form
            ' layout is restored.
            InitIpFlag = True

            ' In the flag mask, bit 1024 marks a hex snapshot and bit 64 a symmetric one, in which
            ' each dancer's opposite is kept mirrored through the centre.
            HexFlag = SnapEditRecX.SnapEditingRec.FlagMask And 1024
            SymmetricFlag = SnapEditRecX.SnapEditingRec.FlagMask And 64

            ' Kept for the close-time comparison of Priority, FlagMask, beat range and tag.
            OrigSnapRec = SnapEditRecX.SnapEditingRec
            SnapData = XYZTOXYZX.SnapRecToSnapData(SnapEditRecX.SnapEditingRec)

            Dim I As Integer
            SelectedDancer = -1
            ' In hex mode, the first dancer whose after hex rotation is 0 starts selected;
            ' otherwise no dancer is (-1).
            If HexFlag Then
                For I = 1 To SnapData.NPosition
                    If SnapData.AftHexCcwRot(I) = 0 Then
                        SelectedDancer = I
                        Exit For
                    End If
                Next I
            End If

            If EditMode <> SnapEditRecX.EnumSnapEditMode.EditSnapshot Then
                SetPictureRout.FormSetIcon(Me, 260)
                Me.BackColor = System.Drawing.Color.White
            Else
                CsdsX.UseMainIcon(Me)
            End If


            SmallFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular)
            InitializeControlArrays()
            ComboDancer.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed

            BlueOrBlackX.BlueOrBlackInitAll(Me, 25)
            For I = 1 To 20
                With lblHandleName(I)
                    .Text = ""
                    .Visible = True
                End With
                SetPictureRout.ButtonSetPicture(cmdDefinition(I), 88, 0)
            Next I

            GroupBoxFlagsTop.BackColor = System.Drawing.Color.Transparent
            GroupBoxFields.BackColor = System.Drawing.Color.Transparent

            SelectAllOnEnterRout.SelectAllOnEnterTextBox(txtTag)

            ResizeFacing()

            lblLargeHeader.Text = AmpersandX.Ampersand(LargeHeaderText)
            If lblLargeHeader.Text.Length <= 0 Then lblLargeHeader.Visible = False

            Me.Text = FormCaption

            DisplayRec.DisplayGridFlag = RegistryX.RegistryReadBoolean(REG_DISPLAY_GRID_FLAG, True)
            ' Hex snapshots are always drawn with graphic dancers. The toolbar button and menu
            ' item below are disabled so this cannot be switched off.
            If HexFlag Then
                GraphicDancersFlag = True
            Else
                GraphicDancersFlag = RegistryX.RegistryReadBoolean(REG_GRAPHIC_DANCERS_FLAG, False)
            End If

            cmdHexAdjust.Visible = HexFlag

            cmdSmallHeader.Visible = False
            lblBigHeader.Text = ""

            GroupBox45.Visible = Not HexFlag

            With rtfHidden
                .SetBounds(0, 0, 0, 0, System.Windows.Forms.BoundsSpecified.X Or System.Windows.Forms.BoundsSpecified.Y)
                .SendToBack()
            End With
            ' The centre and outer four menu items are shown only for eight-position snapshots.
            Dim HiddenFlag As Boolean = (SnapEditRecX.SnapEditingRec.NPosition = 8)
            mnuDashBeforeCenter4.Visible = HiddenFlag
            mnuActiveCenter4.Visible = HiddenFlag
            mnuActiveOuter4.Visible = HiddenFlag

            ToolbarInitialize()

            SnapPriorityListInitialize(comboPriority)
            SnapNBeatListInitialize(comboMinNBeat, comboMaxNBeat, txtTag)

            With PictureSmall
                .BackColor = System.Drawing.SystemColors.Control
                .Width = 0
                .Height = 0
            End With
            With PictureLarge
                .BackColor = System.Drawing.SystemColors.Control
                .Width = 0
                .Height = 0
            End With

            MeUpdateDancerSizes()
            MeUpdateGraphicVisibility()

            TbButtonEnable(Toolbar1, TB(5), Not HexFlag)
            mnuGraphicDancersOnOff.Enabled = Not HexFlag

            AllReset()

            ' Outside snapshot editing, the before/after fields, facing groups and flag boxes are
            ' hidden. The mover check boxes are shown only in those other modes.
            If EditMode <> SnapEditRecX.EnumSnapEditMode.EditSnapshot Then
                GroupBoxFlagsTop.Visible = False
                GroupBoxActive.Visible = False
                GroupBoxRoll.Visible = False
                GroupBoxFields.Visible = False
                PictureSmall.Visible = False
                cmdSmallHeader.Visible = False
                mnuViewAfterBitmap.Text = "Formation Bitmap"
                mnuViewBeforeBitmap.Visible = False
                mnuSetAftertoBefore.Visible = False
                mnuEditBefore.Visible = False
                mnuEditAfter.Visible = False
                mnuClearBeforeRoll.Visible = False
                mnuDashSpotA.Visible = False
                mnuDashSpotB.Visible = False
                optFacingVert.Visible = False
                pictVert.Visible = False
                optFacingHori.Visible = False
                pictHori.Visible = False
                pictAny.Visible = False
                optFacingAny.Visible = False
                lblBigHeader.Visible = False
                GroupBox45.Visible = False
                mnuFacingVertical.Visible = False
                mnuFacingHorizontal.Visible = False
                mnuFacingAny.Visible = False
                mnuDashSpotC.Visible = False
            Else
                chkMoverCircular.Visible = False
                chkMoverAsymmetric.Visible = False
            End If

            LoadIpFlag = False
            FormPropertiesRestoreNew(Me, Me.Name, 0)
            InitIpFlag = False

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

	Private Sub Me_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        'Occurs when a mouse button is pressed against a form

        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

		Try

            Dim J As Integer
            Dim I As Integer
            Dim X1 As Integer
            Dim X2 As Integer
            Dim Y1 As Integer
            Dim Y2 As Integer
            Dim Found As Boolean
            Dim Dancer As Integer
            Dim Distance As Single
            Dim Best As Single
            Dim DancerMem As Integer
            Dim Facing As Short
            Dim XCen As Integer
            Dim YCen As Integer
            Dim DistanceSquared As Integer
            Dim BestSquared As Integer
            Dim BestSpot As Spot

            Dim X1M As Integer
            Dim X2M As Integer
            Dim Y1M As Integer
            Dim Y2M As Integer

            Found = False

            ' A click inside the already selected dancer's image keeps that dancer, even where
            ' images overlap.
            If SelectedDancer > 0 Then
                With Image2(SelectedDancer)
                    X1M = .Left
                    X2M = .Width
                    If X >= X1M And X <= X1M + X2M Then
                        Y1M = .Top
                        Y2M = .Height
                        If Y >= Y1M And Y <= Y1M + Y2M Then
                            DancerMem = SelectedDancer
                            Found = True
                        End If
                    End If
                End With
            End If

            If Not Found Then
                ' Starts larger than any distance between a click and an image centre on the form,
                ' so the first hit is always taken.
                Best = 3000000.0!
                For Dancer = 1 To SnapData.NPosition
                    X1M = Image2(Dancer).Left
                    X2M = Image2(Dancer).Width
                    If X >= X1M And X <= X1M + X2M Then
                        Y1M = Image2(Dancer).Top
                        Y2M = Image2(Dancer).Height
                        If Y >= Y1M And Y <= Y1M + Y2M Then
                            ' Among images containing the click, the one whose centre is nearest
                            ' wins. With <= a tie goes to the higher-numbered dancer.
                            Distance = Math.Sqrt((X - X1M - X2M \ 2) ^ 2 + (Y - Y1M - Y2M \ 2) ^ 2)
                            If Distance <= Best Then
                                Best = Distance
                                DancerMem = Dancer
                                Found = True
                            End If
                        End If
                    End If
                Next Dancer
            End If

            If Not Found Then Exit Sub

            If eventArgs.Button = System.Windows.Forms.MouseButtons.Left Then
                CurrentDancerIsMovingFlag = True
                SelectedDancer = DancerMem

                ImageStartX = Image2(SelectedDancer).Left
                ImageStartY = Image2(SelectedDancer).Top
                DancerIsSelected()
                Me.Cursor = System.Windows.Forms.Cursors.Cross
                MouseStartX = X
                MouseStartY = Y

                HiddenFocus()
            ElseIf eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
                If CSDS1.FacingUsePopUpFlag Then
                    SelectedDancer = DancerMem
                    ImageStartX = Image2(SelectedDancer).Left
                    ImageStartY = Image2(SelectedDancer).Top
                    DancerIsSelected()
                    Facing = DFacing(SelectedDancer)
                    ' Facing codes as the menu uses them: 0 right, 1 up, 2 left, 3 down, 253
                    ' vertical, 254 horizontal, 255 any.
                    mnuFacingUp.Checked = Facing = 1
                    mnuFacingDown.Checked = Facing = 3
                    mnuFacingVertical.Checked = Facing = 253
                    mnuFacingRight.Checked = Facing = 0
                    mnuFacingLeft.Checked = Facing = 2
                    mnuFacingHorizontal.Checked = Facing = 254
                    mnuFacingAny.Checked = Facing = 255

                    ContextMenuFacing.Show(Me, eventArgs.Location)
                Else
                    SelectedDancer = DancerMem
                    ImageStartX = Image2(SelectedDancer).Left
                    ImageStartY = Image2(SelectedDancer).Top
                    DancerIsSelected()
                    HiddenFocus()

                    With Image2(SelectedDancer)
                        X1 = .Left
                        Y1 = .Top
                        X2 = X1 + .Width
                        Y2 = Y1 + .Height
                    End With
                    XCen = (X1 + X2) \ 2
                    YCen = (Y1 + Y2) \ 2

                    ' Picks the edge midpoint nearest the click, checking right, top, left and
                    ' bottom in that order; strict < keeps the earlier side on a tie. For an image
                    ' spanning 0..40 by 0..40, a click at (35,20) is 25 from the right midpoint
                    ' (40,20) and 625 from the top one (20,0), so Right wins.
                    DistanceSquared = (X - X2) ^ 2 + (Y - YCen) ^ 2
                    BestSquared = DistanceSquared
                    BestSpot = Spot.Right

                    DistanceSquared = (X - XCen) ^ 2 + (Y - Y1) ^ 2
                    If DistanceSquared < BestSquared Then
                        BestSquared = DistanceSquared
                        BestSpot = Spot.Up
                    End If

                    DistanceSquared = (X - X1) ^ 2 + (Y - YCen) ^ 2
                    If DistanceSquared < BestSquared Then
                        BestSquared = DistanceSquared
                        BestSpot = Spot.Left
                    End If

                    DistanceSquared = (X - XCen) ^ 2 + (Y - Y2) ^ 2
                    If DistanceSquared < BestSquared Then
                        BestSquared = DistanceSquared
                        BestSpot = Spot.Down
                    End If

                    ToggleFacing(BestSpot)

                End If
            End If


			Exit Try
		Catch excep As System.Exception
			ExceptionMessage(excep, "")
		End Try
	End Sub

    Private Sub Me_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If CurrentDancerIsMovingFlag Then
            Try
                Dim X1 As Integer
                Dim Y1 As Integer
                Dim X As Integer = eventArgs.X
                Dim Y As Integer = eventArgs.Y

                ' The mouse is held inside XMin..XMax and YMin..YMax before the image follows it.
                ' The image moves by the same amount the mouse has moved since the button went
                ' down.
                If X < XMin Then
                    X = XMin
                ElseIf X > XMax Then
                    X = XMax
                End If
                If Y < YMin Then
                    Y = YMin
                ElseIf Y > YMax Then
                    Y = YMax
                End If

                X1 = ImageStartX - MouseStartX + X
                Y1 = ImageStartY - MouseStartY + Y
                PictureBoxMove(Image2(SelectedDancer), X1, Y1)

                Exit Try
            Catch excep As System.Exception
                ExceptionMessage(excep, "")

            End Try
        End If
    End Sub

    Private Sub Me_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        'Occurs when a mouse button is released against a form

        Dim Dancer As Integer
        Dim Dancer2 As Integer
        Dim I As Integer
        Dim J As Integer
        Dim K As Integer
        Dim X As Integer
        Dim Y As Integer
        Dim X2 As Integer
        Dim Y2 As Integer
        Dim X3 As Integer
        Dim Y3 As Integer
        Dim XX As Integer
        Dim YY As Integer
        Dim [Try] As Boolean
        Dim Ok As Boolean
        Dim Occupied() As Integer
        ReDim Occupied(SnapData.NPosition)

        If CurrentDancerIsMovingFlag Then
            CurrentDancerIsMovingFlag = False
            Try
                Dim S As Integer
                Dim XI As Integer
                Dim YI As Integer
                Dim X1 As Single = eventArgs.X
                Dim Y1 As Single = eventArgs.Y
                Image2(SelectedDancer).BorderStyle = System.Windows.Forms.BorderStyle.None
                ' Grid coordinates come from the image's top-left corner relative to the grid
                ' centre, not from the mouse position.
                X = Image2(SelectedDancer).Left - DisplayRec.XCenOff
                Y = Image2(SelectedDancer).Top - DisplayRec.YCenOff
                ' Rounds the pixel offset from the centre to the nearest grid spot, with halves
                ' going away from zero. This is needed because integer \ truncates toward zero.
                ' With XGridSpot 40: 50 gives (50+20)\40 = 1, -50 gives (-50-20)\40 = -1, and 19
                ' gives 39\40 = 0.
                X = (X + System.Math.Sign(X) * (DisplayRec.XGridSpot \ 2)) \ DisplayRec.XGridSpot
                Y = (Y + System.Math.Sign(Y) * (DisplayRec.YGridSpot \ 2)) \ DisplayRec.YGridSpot

                ' The grid coordinate is held within ±XRange and ±YRange wherever the image was
                ' dropped.
                If X > DisplayRec.XRange Then
                    X = DisplayRec.XRange
                ElseIf X < -DisplayRec.XRange Then
                    X = -DisplayRec.XRange
                End If
                If Y > DisplayRec.YRange Then
                    Y = DisplayRec.YRange
                ElseIf Y < -DisplayRec.YRange Then
                    Y = -DisplayRec.YRange
                End If
                XCoord(SelectedDancer) = X
                YCoord(SelectedDancer) = Y
                ' The opposite dancer is kept at the point mirrored through the centre, (-X, -Y),
                ' and its image is moved to match.
                If SymmetricFlag Then
                    Dancer = Opposite(SelectedDancer)
                    XCoord(Dancer) = -X
                    YCoord(Dancer) = -Y
                    XI = XCoord(Dancer) * DisplayRec.XGridSpot + DisplayRec.XCenOff
                    YI = YCoord(Dancer) * DisplayRec.YGridSpot + DisplayRec.YCenOff
                    PictureBoxMove(Image2(Dancer), XI, YI)
                End If

                ' The dropped image is moved again to the exact pixel position of its grid spot,
                ' so it snaps into place.
                X = XCoord(SelectedDancer) * DisplayRec.XGridSpot + DisplayRec.XCenOff
                Y = YCoord(SelectedDancer) * DisplayRec.YGridSpot + DisplayRec.YCenOff
                PictureBoxMove(Image2(SelectedDancer), X, Y)
                Me.Cursor = System.Windows.Forms.Cursors.Default
                AfterMove()

                If SymmetricFlag Then
                    ' With the symmetric flag, a drop on the centre puts the opposite dancer on
                    ' (0,0) too. The spreading below is skipped for that drop.
                    If XCoord(SelectedDancer) = 0 And YCoord(SelectedDancer) = 0 Then Exit Sub
                End If

                ' The stacked list is collected once, before any dancer is moved. Each placement
                ' below reads XCoord and YCoord as updated by the earlier ones, so two stacked
                ' dancers never land on the same free spot. Occupied has NPosition+1 slots, enough
                ' for every other dancer.
                S = 0
                For Dancer = 1 To SnapData.NPosition
                    If Dancer <> SelectedDancer Then
                        If XCoord(Dancer) = XCoord(SelectedDancer) Then
                            If YCoord(Dancer) = YCoord(SelectedDancer) Then
                                S = S + 1
                                Occupied(S) = Dancer
                            End If
                        End If
                    End If
                Next
                'These dancers are stacked at the Same (x, y) coordinates
                'move these dancers up, down, left, or right one 'Grid Coordinate' until an unoccupied spot is found.
                For K = 1 To S
                    Dancer = Occupied(K)
                    X2 = XCoord(Dancer)
                    Y2 = YCoord(Dancer)
                    If X2 >= 0 Then
                        XI = 1
                    Else
                        XI = -1
                    End If
                    If Y2 >= 0 Then
                        YI = 1
                    Else
                        YI = -1
                    End If
                    [Try] = True
                    I = 1
                    Do While [Try]
                        I = I + 1
                        For J = 1 To 2
                            If [Try] Then
                                If J = 1 Then
                                    X3 = X2 + I * XI
                                    Y3 = Y2
                                Else
                                    X3 = X2
                                    Y3 = Y2 + I * YI
                                End If
                                ' Candidates outside ±XRange or ±YRange are skipped, but they
                                ' still use up a step of the search.
                                If (X3 <= DisplayRec.XRange) And (X3 >= -DisplayRec.XRange) Then
                                    If (Y3 <= DisplayRec.YRange) And (Y3 >= -DisplayRec.YRange) Then
                                        Ok = True
                                        For Dancer2 = 1 To SnapData.NPosition
                                            If Dancer2 <> Dancer Then
                                                XX = XCoord(Dancer2)
                                                YY = YCoord(Dancer2)
                                                ' A candidate is rejected if any other dancer, the
                                                ' dropped one included, lies within one grid unit on
                                                ' both axes. The whole 3 by 3 block around the
                                                ' candidate must be free.
                                                If X3 >= XX - 1 And X3 <= XX + 1 Then
                                                    If Y3 >= YY - 1 And Y3 <= YY + 1 Then
                                                        Ok = False
                                                    End If
                                                End If
                                            End If
                                        Next Dancer2
                                        If Ok Then
                                            [Try] = False
                                            X2 = X3
                                            Y2 = Y3
                                        End If
                                    End If
                                End If
                            End If
                        Next J
                        ' Past a distance of 101 units, the search starts again from two units out
                        ' in the opposite direction on both axes. The loop ends when a free spot
                        ' is found, or after both directions are searched, leaving the dancer in place.
                        If I > 100 Then
                            If (XI < 0) = (XCoord(Dancer) >= 0) Then [Try] = False
                            I = 1
                            XI = -XI
                            YI = -YI
                        End If
                    Loop
                    XCoord(Dancer) = X2
                    YCoord(Dancer) = Y2
                    ' Same mirroring rule as for the dropped dancer.
                    If SymmetricFlag Then
                        Dancer2 = Opposite(Dancer)
                        XCoord(Dancer2) = -X2
                        YCoord(Dancer2) = -Y2
                        XI = XCoord(Dancer2) * DisplayRec.XGridSpot + DisplayRec.XCenOff
                        YI = YCoord(Dancer2) * DisplayRec.YGridSpot + DisplayRec.YCenOff
                        PictureBoxMove(Image2(Dancer2), XI, YI)
                    End If
                    X = XCoord(Dancer) * DisplayRec.XGridSpot + DisplayRec.XCenOff
                    Y = YCoord(Dancer) * DisplayRec.YGridSpot + DisplayRec.YCenOff
                    PictureBoxMove(Image2(Dancer), X, Y)
                Next K

                Exit Try
            Catch excep As System.Exception
                ExceptionMessage(excep, "")

            End Try
        End If
    End Sub

    Private Sub Me_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim NextSelectAction As CSDS1.EnumSnapEditRec
        Dim A As Boolean
        Dim DancerTxt1 As String
        Dim DancerTxt2 As String
        Dim ErrorMsg As String = System.String.Empty
        Dim ErrorFoundFlag As Boolean
        Dim I As Integer
        Dim J As Integer
        Dim MsgBoxValue As MsgBoxResult
        Dim NameEnteredFlag As Boolean
        Dim AskAgainFlag As Boolean
        Dim UserName As String
        Dim X1 As String
        Dim X2 As Boolean

        Try
            ' The execute-call form is closed first. Any error from closing it is ignored so this
            ' form can still close.
            If Not FormSnapEditExecuteCall Is Nothing Then
                If FormSnapEditExecuteCall.IsDisposed = False Then
                    Try
                        FormSnapEditExecuteCall.Close()
                    Catch ex As Exception
                    End Try
                End If
            End If

            ' Runs before the change check below, which reads SnapData and SnapEditingRec.
            SaveChanges()

            ' Any difference in positions, facings, rolls, active flags, rotation, priority, flag
            ' mask, beat range or trimmed tag counts as a change. Hex rotations are compared only
            ' in hex mode, and a tag differing only by surrounding spaces is not a change.
            A = False
            For I = 1 To SnapData.NPosition
                If OrigSnapData.AftActive(I) <> SnapData.AftActive(I) Then A = True
                If OrigSnapData.BefFacing(I) <> SnapData.BefFacing(I) Then A = True
                If OrigSnapData.BefRoll(I) <> SnapData.BefRoll(I) Then A = True
                If OrigSnapData.BefX(I) <> SnapData.BefX(I) Then A = True
                If OrigSnapData.BefY(I) <> SnapData.BefY(I) Then A = True
                If OrigSnapData.AftFacing(I) <> SnapData.AftFacing(I) Then A = True
                If OrigSnapData.AftRoll(I) <> SnapData.AftRoll(I) Then A = True
                If OrigSnapData.AftX(I) <> SnapData.AftX(I) Then A = True
                If OrigSnapData.AftY(I) <> SnapData.AftY(I) Then A = True
                If HexFlag Then
                    If OrigSnapData.AftHexCcwRot(I) <> SnapData.AftHexCcwRot(I) Then A = True
                    If OrigSnapData.BefHexCcwRot(I) <> SnapData.BefHexCcwRot(I) Then A = True
                End If
            Next I
            If OrigRotationValue <> RotationValue Then A = True
            If OrigSnapRec.Priority <> SnapEditRecX.SnapEditingRec.Priority Then A = True
            If OrigSnapRec.FlagMask <> SnapEditRecX.SnapEditingRec.FlagMask Then A = True
            If OrigSnapRec.Priority <> SnapEditRecX.SnapEditingRec.Priority Then A = True
            If OrigSnapRec.MinNBeat <> SnapEditRecX.SnapEditingRec.MinNBeat Then A = True
            If OrigSnapRec.MaxNBeat <> SnapEditRecX.SnapEditingRec.MaxNBeat Then A = True
            If OrigSnapRec.Tag.Trim <> SnapEditRecX.SnapEditingRec.Tag.Trim Then A = True
            ' With nothing changed, no check or dialog runs, and the form closes with
            ' CANCEL_EDITS, which clears PassedModifiedFlag.
            If Not A Then
                NextSelectAction = CSDS1.EnumSnapEditRec.CANCEL_EDITS
                GoTo DialogClose
            End If

            ErrorFoundFlag = False
            For I = 1 To SnapData.NPosition - 1
                For J = I + 1 To SnapData.NPosition
                    If SnapData.BefX(I) = SnapData.BefX(J) Then
                        If SnapData.BefY(I) = SnapData.BefY(J) Then
                            ' In hex mode, two dancers on the same X and Y clash only if their hex
                            ' rotation also matches.
                            If HexFlag Then
                                X2 = SnapData.BefHexCcwRot(I) = SnapData.BefHexCcwRot(J)
                            Else
                                X2 = True
                            End If
                            If X2 Then
                                ErrorFoundFlag = True
                                DancerTxt1 = PRFROUT2X.GetDancerIdStr(SnapData.Couple(I), SnapData.Sex(I), 1)
                                DancerTxt2 = PRFROUT2X.GetDancerIdStr(SnapData.Couple(J), SnapData.Sex(J), 1)
                                ' Each clash overwrites ErrorMsg, so only the last pair found is
                                ' reported. For the same pair, an after-spot clash replaces a
                                ' before-spot one.
                                ErrorMsg = DancerTxt1 & " and " & DancerTxt2 & " share the same before spot."
                            End If
                        End If
                    End If

                    If SnapData.AftX(I) = SnapData.AftX(J) Then
                        If SnapData.AftY(I) = SnapData.AftY(J) Then
                            If HexFlag Then
                                X2 = SnapData.AftHexCcwRot(I) = SnapData.AftHexCcwRot(J)
                            Else
                                X2 = True
                            End If
                            If X2 Then
                                ErrorFoundFlag = True
                                DancerTxt1 = PRFROUT2X.GetDancerIdStr(SnapData.Couple(I), SnapData.Sex(I), 1)
                                DancerTxt2 = PRFROUT2X.GetDancerIdStr(SnapData.Couple(J), SnapData.Sex(J), 1)
                                ErrorMsg = DancerTxt1 & " and " & DancerTxt2 & " share the same after spot."
                            End If
                        End If
                    End If
                Next J
            Next I

            For I = 1 To SnapData.NPosition
                Select Case SnapData.AftFacing(I)
                    Case 0, 1, 2, 3
                        'pass
                    Case Else '4-7
                        ' An after facing outside 0-3 is an error only if it differs from the
                        ' before facing. It is reported only when no spot clash was found, so
                        ' clashes take precedence.
                        If SnapData.BefFacing(I) <> SnapData.AftFacing(I) Then
                            If ErrorFoundFlag = False Then
                                ErrorFoundFlag = True
                                DancerTxt1 = PRFROUT2X.GetDancerIdStr(SnapData.Couple(I), SnapData.Sex(I), 1)
                                ErrorMsg = "Invalid After-Facing direction for " & DancerTxt1 & "."
                            End If
                        End If
                End Select
            Next I

            ' This copy is taken before any dialog runs and is put back after the mode dialogs, so
            ' changes the dialogs make to SnapData do not survive. The no-change path jumps past
            ' both the copy and the restore.
            KludgeSnapData = DatabaseCsdsX.CopyOfSnapDataRecord(SnapData)

            Select Case EditMode
                Case SnapEditRecX.EnumSnapEditMode.EditSnapshot
                    Dim frmSnapEditRec2Dlg As frmSnapEditRec2 = New frmSnapEditRec2()
                    frmSnapEditRec2Dlg.ErrorFoundFlag = ErrorFoundFlag
                    frmSnapEditRec2Dlg.ErrorStr = ErrorMsg
                    frmSnapEditRec2Dlg.ParentFormSnapEditRec = Me
                    frmSnapEditRec2Dlg.ShowDialog(Me)
                    NextSelectAction = frmSnapEditRec2Dlg.ReturnValue
                    frmSnapEditRec2Dlg = Nothing

                Case SnapEditRecX.EnumSnapEditMode.CheckerMover
                    AskAgainFlag = True
                    Do While AskAgainFlag
                        AskAgainFlag = False
                        MsgBoxValue = MyMsgBox2X.MyMsgBox2Owner(Me, "Save Changes?", MsgBoxStyle.YesNoCancel, "Confirm Save", MyMsgBox2X.MMB2.ME, 24768, 4096, 0, "", "", "")
                        Select Case MsgBoxValue
                            Case MsgBoxResult.Yes
                                CheckerMoverName = ""
                                ' Saving here needs a formation name. Cancelling name entry goes
                                ' back to the Save Changes question rather than closing.
                                EditTextX.EditTextOwner(Me, "Enter Formation Name", "Enter formation name", CheckerMoverName, -1, NameEnteredFlag, EditTextX.EnumEditTextIconIndex.NONE, "", 16396)
                                If NameEnteredFlag Then
                                    NextSelectAction = CSDS1.EnumSnapEditRec.SAVE_EDITS
                                Else
                                    AskAgainFlag = True
                                End If
                            Case MsgBoxResult.No
                                NextSelectAction = CSDS1.EnumSnapEditRec.CANCEL_EDITS
                            Case Else ' Cancel
                                ' Cancel keeps the editor open with the edits in place.
                                eventArgs.Cancel = True
                                Exit Sub
                        End Select
                    Loop

                Case SnapEditRecX.EnumSnapEditMode.CheckerMoverStandalone
                    If Not MyMsgBox2X.ConfirmCloseOwner(Me, "Close Checker Mover?", MyMsgBox2X.MMB2.NONE, 512, "") Then
                        eventArgs.Cancel = True
                        Exit Sub
                    End If

                Case SnapEditRecX.EnumSnapEditMode.SpecifyFormation
                    AskAgainFlag = True
                    Do While AskAgainFlag
                        AskAgainFlag = False
                        MsgBoxValue = MyMsgBox2X.MyMsgBox2Owner(Me, "Save Changes?",
                            MsgBoxStyle.YesNoCancel, "Confirm Save", MyMsgBox2X.MMB2.ME, 24768, 6144, 0, "", "", "")
                        Select Case MsgBoxValue
                            Case MsgBoxResult.Yes
                                NextSelectAction = CSDS1.EnumSnapEditRec.SAVE_EDITS
                            Case MsgBoxResult.No
                                NextSelectAction = CSDS1.EnumSnapEditRec.CANCEL_EDITS
                            Case Else ' Cancel
                                eventArgs.Cancel = True
                                Exit Sub
                        End Select
                    Loop

                Case Else
            End Select

            SnapData = DatabaseCsdsX.CopyOfSnapDataRecord(KludgeSnapData)

DialogClose:
            Select Case NextSelectAction
                Case CSDS1.EnumSnapEditRec.RE_EDIT
                    ' Closing is cancelled and the controls are reloaded from SnapEditingRec. The
                    ' flag bits are 8 private, 2048 protected, 8192 non-standard, 4096 no-fuzzy,
                    ' 16384 before circular and 512 after circular.
                    eventArgs.Cancel = True
                    ComboBoxSetListIndexByItemData(comboPriority, SnapEditRecX.SnapEditingRec.Priority, 0)
                    ComboBoxSetListIndexByItemData(comboMinNBeat, SnapEditRecX.SnapEditingRec.MinNBeat, 0)
                    ComboBoxSetListIndexByItemData(comboMaxNBeat, SnapEditRecX.SnapEditingRec.MaxNBeat, 0)
                    txtTag.Text = SnapEditRecX.SnapEditingRec.Tag.Trim
                    CheckBoxSetValue(chkPrivate, SnapEditRecX.SnapEditingRec.FlagMask And 8)
                    CheckBoxSetValue(chkProtected, SnapEditRecX.SnapEditingRec.FlagMask And 2048)
                    CheckBoxSetValue(chkNonStandard, SnapEditRecX.SnapEditingRec.FlagMask And 8192)
                    CheckBoxSetValue(chkNoFuzzy, SnapEditRecX.SnapEditingRec.FlagMask And 4096)
                    CheckBoxSetValue(chkBefCircular, SnapEditRecX.SnapEditingRec.FlagMask And 16384)
                    CheckBoxSetValue(chkAftCircular, SnapEditRecX.SnapEditingRec.FlagMask And 512)
                    ' The mover check box mirrors the after-circular one.
                    chkMoverCircular.Checked = chkAftCircular.Checked

                Case CSDS1.EnumSnapEditRec.CANCEL_EDITS
                    PassedModifiedFlag = False

                Case CSDS1.EnumSnapEditRec.SAVE_EDITS
                    If SnapEditRecX.SnapEditingRec.UserId <> CurrentUserId Then
                        UserName = UserNameFromUserId(SnapEditRecX.SnapEditingRec.UserId, 0)
                        X1 = "Change author from '" & UserName & "' to '" & CurrentUserName & "'?"
                        ' OkCancel (1) Or AbortRetryIgnore (2) gives 3, the same value as
                        ' YesNoCancel, with the second button as default. Cancel stops the close,
                        ' and only Yes changes the author; any other answer saves under the
                        ' existing one.
                        MsgBoxValue = MyMsgBox2X.MyMsgBox2(X1, MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or
                                MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Change author?", MyMsgBox2X.MMB2.ME, 0, 0, 0, "", "", "")
                        If MsgBoxValue = MsgBoxResult.Cancel Then
                            eventArgs.Cancel = True
                            Exit Sub
                        End If
                        If MsgBoxValue = MsgBoxResult.Yes Then
                            SnapEditRecX.SnapEditingRec.UserId = CurrentUserId
                        End If
                    End If

                    ' Bit 1 is always cleared on save. Bits 2 and 256 follow RotationValue: -1
                    ' sets 2, 1 sets 256, and anything else clears both, so at most one of them is
                    ' ever set.
                    SnapEditRecX.SnapEditingRec.FlagMask = SnapEditRecX.SnapEditingRec.FlagMask And Not 1
                    Select Case RotationValue
                        Case -1
                            SnapEditRecX.SnapEditingRec.FlagMask = (SnapEditRecX.SnapEditingRec.FlagMask _
                                    Or 2) And Not 256
                        Case 1
                            SnapEditRecX.SnapEditingRec.FlagMask = (SnapEditRecX.SnapEditingRec.FlagMask _
                                    Or 256) And Not 2
                        Case Else
                            SnapEditRecX.SnapEditingRec.FlagMask = SnapEditRecX.SnapEditingRec.FlagMask _
                                And Not 2 And Not 256
                    End Select

                    ' Positions and facings are written back into the record before
                    ' PassedModifiedFlag reports the save.
                    XYZTOXYZX.SnapRecInsertFields(SnapEditRecX.SnapEditingRec, SnapData)

                    PassedModifiedFlag = True

                Case Else
            End Select

            Exit Try
        Catch excep As System.Exception
            ExceptionMessage(excep, "")
        End Try
    End Sub

    Private Sub Me_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        MeResize()
    End Sub

End Class
