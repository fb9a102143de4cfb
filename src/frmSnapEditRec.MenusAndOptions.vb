#Region "Imports"

Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Bitmap

#End Region
#Region "frmSnapEditRec"

Partial Friend Class frmSnapEditRec
    Inherits System.Windows.Forms.Form

#Region "Form Events"
    ''' <summary>Handles window resize requests</summary>
    Private Sub MeResize()
        Dim Dummy As Integer
        Dim TempTop As Integer
        Dim DancerRecBottom As Integer

        Try

            'sometimes window's resize takes place when the dancers are loading
            If LoadIpFlag Then Exit Sub

            'Use the default commands to get the scale height and width.
            Misc.GetScaleWidthHeight(Me, ScaleWidth, 581, ScaleHeight, 421)

            PrfRout2x.DisplayRecInitialize(Me, PrfRout2x.FID.SNAP_EDIT_REC, DisplayRec, 0)

            CenterRout.ToolbarMove(Toolbar1, 8, MainMenu1.Top + MainMenu1.Height, -1)

            'Position all the controls going down
            TempTop = Toolbar1.Top + Toolbar1.Height + 8

            ' The large header only takes space outside snapshot editing. In snapshot mode the
            ' dancer combo moves up into its place.
            If EditMode <> SnapEditRecX.EnumSnapEditMode.EditSnapshot Then
                CenterRout.LabelMove(lblLargeHeader, 0, TempTop, ScaleWidth)
                TempTop = TempTop + lblLargeHeader.Height + 8
            End If

            ' Dummy keeps this top edge so the flag boxes on the right line up with the dancer
            ' header.
            Dummy = TempTop
            CenterRout.LabelMove(lblSelectedDancerHeader, (ScaleWidth - lblSelectedDancerHeader.Width) \ 2, Dummy - 8, -1)
            TempTop = lblSelectedDancerHeader.Top + lblSelectedDancerHeader.Height + 2
            CenterRout.ComboBoxMove(ComboDancer, (ScaleWidth - ComboDancer.Width) \ 2, TempTop, -1)
            CenterRout.GroupBoxMove(GroupBoxFields, 8, TempTop - 8, -1)
            Dim ToolbarLeft As Integer
            Dim ToolbarTop As Integer
            ToolbarLeft = (ScaleWidth - ToolbarSelect.Width) \ 2
            ToolbarTop = ComboDancer.Top + ComboDancer.Height + 4
            CenterRout.ToolbarMove(ToolbarSelect, ToolbarLeft, ToolbarTop, -1)

            'Position the DancerRec at the bottom.
            UpdatePanelPosition()

            ' The bottom of the formation area is the centre plus the range in half-dancer units.
            ' For example, YCen 200, XRange 5 and HalfLargeDancerSize 20 give 200 + 6 * 20 = 320.
            ' It is then clamped to 16 pixels above the client bottom.
            DancerRecBottom = DisplayRec.YCen + (((DisplayRec.XRange + 1)) * DisplayRec.HalfLargeDancerSize)
            If (DancerRecBottom > (ScaleHeight - 16)) Then DancerRecBottom = ScaleHeight - 16

            CenterRout.GroupBoxMove(GroupBoxFlagsTop, ScaleWidth - GroupBoxFlagsTop.Width - 8, Dummy - 8 + 8, -1)
            CenterRout.CheckBoxMove(chkMoverCircular, (ScaleWidth - chkMoverAsymmetric.Width - 8), Dummy - 8 + 8)
            CenterRout.CheckBoxMove(chkMoverAsymmetric, (ScaleWidth - chkMoverAsymmetric.Width - 8), Dummy - 8 + 8 + 16)

            GroupBoxFacing.Top = DancerRecBottom - GroupBoxFacing.Height
            lblFacingHelp.Top = GroupBoxFacing.Top - lblFacingHelp.Height - 8

            CenterRout.GroupBoxMove(GroupBoxRoll, ScaleWidth - GroupBoxRoll.Width - 8, DancerRecBottom - GroupBoxRoll.Height, -1)

            GroupBoxMoveIt.Top = ((GroupBoxFacing.Top - GroupBoxMoveIt.Height) - 8)

            Dim BoxHeight As Integer
            ' There is one 16 pixel row per dancer plus 37 for the frame. With 8 dancers that
            ' gives 37 + 128 = 165.
            BoxHeight = 37 + (SnapEditRecX.SnapEditingRec.NPosition * 16)
            ' The active box sits 8 pixels above the roll box, so its top moves up as the dancer
            ' count grows.
            GroupBoxActive.SetBounds(ScaleWidth - GroupBoxActive.Width - 8, GroupBoxRoll.Top - BoxHeight - 8, GroupBoxActive.Width, BoxHeight)
            CenterRout.GroupBoxMove(GroupBoxMoveIt, GroupBoxFacing.Left, GroupBoxFacing.Top - 16 - GroupBoxMoveIt.Height, -1)

            'Display new handlename into current selected dancer
            UpdateHandleName()

            ' Redisplay(1) redraws at the new size without reloading the working arrays, so edits
            ' in progress survive a resize.
            If Not ThisFormFtt AndAlso Not HexFlag Then
                Redisplay(1)
            End If

            RepositionPicture()
            DancerIsSelected()

        Catch ex As Exception

            ExceptionRout.ExceptionMessage(ex, "")

        End Try

    End Sub

    Private Sub Me_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try

            ' The grid flag is always saved. The graphic dancers flag is only saved when not in
            ' hex mode.
            RegistryWriteBoolean(REG_DISPLAY_GRID_FLAG, DisplayRec.DisplayGridFlag)

            If HexFlag Then
            Else
                RegistryWriteBoolean(REG_GRAPHIC_DANCERS_FLAG, GraphicDancersFlag)
            End If

            FormPropertiesNewX.FormPropertiesSaveNew(Me, Me.Name)

        Catch ex As Exception

            ExceptionRout.ExceptionMessage(ex, "")

        End Try
    End Sub
#End Region

    Private Sub ControlArrayLblActiveClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Integer = ControlArrayIndex(eventSender, PREFIX_LBL_ACTIVE)
        ' Clicking the label toggles the checkbox from the stored after-active value rather than
        ' from the checkbox itself.
        CheckBoxRoutX.CheckBoxSetValue(chkActive(Index), Not SnapData.AftActive(Index))
    End Sub


    Private Sub ControlArrayLblHandleNameDoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dim Index As Integer = ControlArrayIndex(eventSender, PREFIX_LBL_HANDLENAME)

        ' The second argument is passed as 1 to DefShowDefinition.
        DefRoutX.DefShowDefinition(Handl(Index), 1)
    End Sub


#Region "Form Controls Events"


    Private Sub cmdSmallHeader_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSmallHeader.Click
        SwapPictures()
    End Sub

    Private Sub mnuActiveAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuActiveAll.Click
        MeActiveAll()
    End Sub

#Region "ActiveButtons"
    Private Sub MeActiveAll()
        Dim ActiveDancer As Integer

        Try

            For ActiveDancer = 1 To SnapData.NPosition
                SnapData.AftActive(ActiveDancer) = True
            Next ActiveDancer


            UpdateActiveCheckboxes()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub mnuActiveBoys_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuActiveBoys.Click
        MeActiveBoys()
    End Sub

    Private Sub MeActiveBoys()
        Dim ActiveDancer As Integer

        Try

            For ActiveDancer = 1 To SnapData.NPosition
                ' Sex 0 is a boy and 1 a girl, as in the group selections below.
                SnapData.AftActive(ActiveDancer) = SnapData.Sex(ActiveDancer) = 0     'only boys selected

            Next ActiveDancer

            UpdateActiveCheckboxes()

        Catch ex As Exception

            ExceptionRout.ExceptionMessage(ex, "")

        End Try


    End Sub

    Private Sub mnuActiveGirls_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuActiveGirls.Click
        MeActiveGirls()
    End Sub

    Private Sub MeActiveGirls()
        Dim ActiveDancer As Integer

        Try

            For ActiveDancer = 1 To SnapData.NPosition
                SnapData.AftActive(ActiveDancer) = SnapData.Sex(ActiveDancer) = 1     'only girls selected
            Next ActiveDancer

            UpdateActiveCheckboxes()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub mnuActiveHeadCorners_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuActiveHeadCorners.Click
        MeActiveHeadCorners()
    End Sub

    Private Sub MeActiveHeadCorners()
        Dim ActiveDancer As Integer
        Dim GoodFlag As Boolean

        Try

            'Make head corners active

            For ActiveDancer = 1 To SnapData.NPosition
                ' Head corners are the boys of couples 1 and 3 and the girls of every other
                ' couple.
                Select Case SnapData.Couple(ActiveDancer)
                    Case 1, 3
                        GoodFlag = SnapData.Sex(ActiveDancer) = 0
                    Case Else
                        GoodFlag = SnapData.Sex(ActiveDancer) = 1
                End Select
                SnapData.AftActive(ActiveDancer) = GoodFlag
            Next ActiveDancer

            UpdateActiveCheckboxes()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub mnuActiveHeads_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuActiveHeads.Click
        MeActiveHeads()
    End Sub

    Private Sub MeActiveHeads()
        Dim ActiveDancer As Integer
        Dim GoodFlag As Boolean

        Try

            For ActiveDancer = 1 To SnapData.NPosition
                ' Which couples count as heads depends on the layout. In hex and 16-dancer squares
                ' it is 1, 3, 5 and 7. In 12-dancer triples it is 1, 2, 4 and 5. Otherwise it is 1
                ' and 3.
                If SnapData.HexFlag Then
                    Select Case SnapData.Couple(ActiveDancer)
                        Case 1, 3, 5, 7 'Head circle
                            GoodFlag = True
                        Case Else
                            GoodFlag = False
                    End Select
                Else 'normal or triple
                    Select Case SnapData.NPosition
                        Case 16
                            Select Case SnapData.Couple(ActiveDancer)
                                Case 1, 3, 5, 7 'Head column
                                    GoodFlag = True
                                Case Else
                                    GoodFlag = False
                            End Select
                        Case 12 'Lead triplets
                            Select Case SnapData.Couple(ActiveDancer)
                                Case 1, 2, 4, 5 'Head column
                                    GoodFlag = True
                                Case Else
                                    GoodFlag = False
                            End Select
                        Case Else
                            GoodFlag = SnapData.Couple(ActiveDancer) = 1 Or SnapData.Couple(ActiveDancer) = 3

                    End Select
                End If

                SnapData.AftActive(ActiveDancer) = GoodFlag
            Next ActiveDancer

            UpdateActiveCheckboxes()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub mnuActiveInvert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuActiveInvert.Click
        MeActiveInvert()
    End Sub

    Private Sub MeActiveInvert()
        Dim ActiveDancer As Integer

        Try

            'Make it so that all dancers which are flagged active are now inactive, and vice-versa
            For ActiveDancer = 1 To SnapData.NPosition
                ' Each flag is flipped on its own. With no dancers (NPosition 0) the loop does
                ' nothing and only the checkboxes are refreshed.
                SnapData.AftActive(ActiveDancer) = Not SnapData.AftActive(ActiveDancer)
            Next ActiveDancer

            UpdateActiveCheckboxes()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub mnuActiveNone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuActiveNone.Click
        MeActiveNone()
    End Sub

    ''' <summary>
    ''' Makes all dancers inactive
    ''' </summary>
    Private Sub MeActiveNone()
        Dim ActiveDancer As Integer

        Try

            For ActiveDancer = 1 To SnapData.NPosition
                SnapData.AftActive(ActiveDancer) = False
            Next ActiveDancer

            UpdateActiveCheckboxes()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try


    End Sub

    Private Sub mnuActiveSideCorners_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuActiveSideCorners.Click
        MeActiveSideCorners()
    End Sub

    ''' <summary>
    ''' Makes all side-corners active; and everyone else inactive.
    ''' </summary>
    Private Sub MeActiveSideCorners()
        Dim ActiveDancer As Integer
        Dim GoodFlag As Boolean

        Try

            'Make Side corners active

            For ActiveDancer = 1 To SnapData.NPosition
                ' Side corners are the boys of couples 2 and 4 and the girls of every other
                ' couple.
                Select Case SnapData.Couple(ActiveDancer)
                    Case 2, 4
                        GoodFlag = SnapData.Sex(ActiveDancer) = 0
                    Case Else
                        GoodFlag = SnapData.Sex(ActiveDancer) = 1
                End Select
                SnapData.AftActive(ActiveDancer) = GoodFlag
            Next ActiveDancer

            UpdateActiveCheckboxes()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try


    End Sub

    Private Sub mnuActiveSides_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuActiveSides.Click
        MeActiveSides()
    End Sub

    ''' <summary>
    ''' Makes everyone active except for head couples
    ''' </summary>
    Private Sub MeActiveSides()
        Dim ActiveDancer As Integer
        Dim GoodFlag As Boolean

        Try

            ' This repeats the head test of MeActiveHeads and then inverts it. A change to the
            ' head grouping must be made in both places.
            For ActiveDancer = 1 To SnapData.NPosition
                If SnapData.HexFlag Then
                    Select Case SnapData.Couple(ActiveDancer)
                        Case 1, 3, 5, 7 'Head circle
                            GoodFlag = True
                        Case Else
                            GoodFlag = False
                    End Select
                Else 'normal or triple
                    Select Case SnapData.NPosition
                        Case 16
                            Select Case SnapData.Couple(ActiveDancer)
                                Case 1, 3, 5, 7 'Head column
                                    GoodFlag = True
                                Case Else
                                    GoodFlag = False
                            End Select
                        Case 12 'Lead triplets
                            Select Case SnapData.Couple(ActiveDancer)
                                Case 1, 2, 4, 5 'Head column
                                    GoodFlag = True
                                Case Else
                                    GoodFlag = False
                            End Select
                        Case Else
                            GoodFlag = SnapData.Couple(ActiveDancer) = 1 Or SnapData.Couple(ActiveDancer) = 3

                    End Select
                End If

                SnapData.AftActive(ActiveDancer) = Not GoodFlag
            Next ActiveDancer

            UpdateActiveCheckboxes()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try


    End Sub

#End Region '/ActiveButtons

    Private Sub mnuDisplayDancers_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDisplayDancers.Click
        MeDancerSettings()
    End Sub


    Private Sub mnuDisplayGrid_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDisplayGrid.Click
        With DisplayRec
            .DisplayGridFlag = Not .DisplayGridFlag
        End With
        GridUpdate()
    End Sub

    Private Sub mnuEditAfter_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditAfter.Click
        SwapPictures()
    End Sub

    Private Sub mnuEditBefore_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditBefore.Click
        SwapPictures()
    End Sub

    Private Sub mnuClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuClose.Click
        Me.Close()
    End Sub

    Private Sub mnuExecuteCall_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExecuteCall.Click
        MeExecuteCall()
    End Sub

    Private Sub mnuFacingAny_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFacingAny.Click
        ' 255 is any, 254 horizontal and 253 vertical. 0 to 3 are right, up, left and down.
        ChangeFacing(255)
    End Sub

    Private Sub mnuFacingDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFacingDown.Click
        ChangeFacing(3)
    End Sub

    Private Sub mnuFacingHorizontal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFacingHorizontal.Click
        ChangeFacing(254)
    End Sub

    Private Sub mnuFacingLeft_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFacingLeft.Click
        ChangeFacing(2)
    End Sub

    Private Sub mnuFacingRight_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFacingRight.Click
        ChangeFacing(0)
    End Sub

    Private Sub mnuFacingUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFacingUp.Click
        ChangeFacing(1)
    End Sub

    Private Sub mnuFacingVertical_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFacingVertical.Click
        ChangeFacing(253)
    End Sub

    Private Sub mnuMirrorIt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMirrorIt.Click

        Dim DancerIndex As Integer

        Try

            If ShowAfterFormationFlag Then

                For DancerIndex = 1 To SnapData.NPosition
                    SnapData.AftX(DancerIndex) = System.Convert.ToInt16(XCoord(DancerIndex))
                    SnapData.AftY(DancerIndex) = System.Convert.ToInt16(YCoord(DancerIndex)) 'copy coordinates to selected field
                    SnapData.AftFacing(DancerIndex) = DFacing(DancerIndex)
                    SnapData.AftRoll(DancerIndex) = DRoll(DancerIndex)
                    SnapData.AftHexCcwRot(DancerIndex) = System.Convert.ToByte(HexCcwRot(DancerIndex))
                Next DancerIndex
            Else

                For DancerIndex = 1 To SnapData.NPosition
                    SnapData.BefX(DancerIndex) = System.Convert.ToInt16(XCoord(DancerIndex))
                    SnapData.BefY(DancerIndex) = System.Convert.ToInt16(YCoord(DancerIndex)) 'copy coordinates to selected field
                    SnapData.BefFacing(DancerIndex) = DFacing(DancerIndex)
                    SnapData.BefRoll(DancerIndex) = DRoll(DancerIndex)
                    SnapData.BefHexCcwRot(DancerIndex) = System.Convert.ToByte(HexCcwRot(DancerIndex))
                Next DancerIndex
            End If

            ' A mirror image turns in the opposite direction, so the 45 degree rotation setting
            ' changes sign to match.
            RotationValue = -RotationValue

            SnapDataConvertX.SnapDataConvertToMirror(SnapData)

            ' 0 reloads the working arrays from the mirrored SnapData. 1 would keep the unmirrored
            ' copy on screen.
            Redisplay(0) 'do not ignore coordinates
            UpdateRoll()
            UpdateFacing()

            Select Case RotationValue
                Case -1
                    opt45Minus.Checked = True
                Case 1
                    opt45Plus.Checked = True
            End Select

            Me.Invalidate()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try


    End Sub

    Private Sub mnuResetAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuResetAll.Click
        MeResetEverything()
    End Sub

    Private Sub mnuClearBeforeRoll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuClearBeforeRoll.Click
        Dim DancerIndex As Integer

        Try

            For DancerIndex = 1 To SnapData.NPosition

                SnapData.BefRoll(DancerIndex) = 0
                ' The working roll is cleared only while the before formation is shown. Otherwise
                ' a later save would write the old roll back into BefRoll.
                If Not ShowAfterFormationFlag Then DRoll(DancerIndex) = 0
            Next DancerIndex

            UpdateRoll()


        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub ZoomIt()
        Dim DancerIndex As Integer
        Dim AbsX As Short
        Dim AbsY As Short
        Dim TooFar As String

        Try

            'Don't allow zoom in if any dancer is outside of
            'the range 0 - 11 in both X and Y
            If DisplayRec.NormalDisplayFlag = False Then
                AbsX = 0
                AbsY = 0
                For DancerIndex = 1 To SnapData.NPosition
                    If Math.Abs(XCoord(DancerIndex)) > AbsX Then AbsX = CShort(Math.Abs(XCoord(DancerIndex)))
                    If Math.Abs(YCoord(DancerIndex)) > AbsY Then AbsY = CShort(Math.Abs(YCoord(DancerIndex)))
                Next DancerIndex
                If AbsX > 11 Or AbsY > 11 Then
                    TooFar = "Unable to Zoom-In" & ControlChars.CrLf & ControlChars.CrLf
                    TooFar = TooFar & "One or more dancers are outside of a 12x12 matrix."
                    MyMsgBox2X.MyMsgBoxOk(TooFar)
                    Exit Sub
                End If
            End If


            ' The flag flips before DisplayRecInitialize runs, so the display record is rebuilt
            ' for the new zoom state.
            DisplayRec.NormalDisplayFlag = Not DisplayRec.NormalDisplayFlag
            PrfRout2x.DisplayRecInitialize(Me, PrfRout2x.FID.SNAP_EDIT_REC, DisplayRec, 0)
            If HexFlag Then
            Else
                'show before or after formation
                DisplayBig(DisplayRec, -1, SnapData.NPosition, XCoord, YCoord, SnapData.Couple, SnapData.Sex, DFacing, 0, 0)
            End If

            ' The header follows the top of the spot range, which changes with the zoom.
            lblBigHeader.Top = DisplayRec.MaxYRangeSpotCen
            Invalidate()

            DisplayBigNew()
            UpdateZoom()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Keeps the before and after facings of a dancer consistent after its facing changed.
    ''' </summary>
    Private Sub ModLittleFacing(ByVal DancerIndex As Integer)
        Dim CurFacing As Short
        Dim RedrawFlag As Boolean
        ' A facing code is 0 right, 1 up, 2 left or 3 down, or one of the wildcards 253 vertical,
        ' 254 horizontal and 255 any, as set by the Facing menu. Wildcards are never directional,
        ' so each branch below treats 253 to 255 as one group.
        Try

            CurFacing = DFacing(DancerIndex)
            RedrawFlag = False
            If ShowAfterFormationFlag Then
                'Save the after facing, so that it can be restored when the before facing changes
                LastAftFacing(DancerIndex) = CurFacing
                Select Case CurFacing

                    Case 253, 254, 255 'Handle Any, up/down, left/right
                        'Trigger the checkbox to change, writing False into the
                        'Active-after record
                        SnapData.AftActive(DancerIndex) = False
                        CheckBoxRoutX.CheckBoxSetValue(chkActive(DancerIndex), False)
                        'Set before facing to be the same facing as the after facing.
                        SnapData.BefFacing(DancerIndex) = CurFacing
                        RedrawFlag = True
                    Case 0, 1, 2, 3 'direction arrow
                        'When we are setting the after facing, any move causes the active status to be automatic.
                        If CurFacing <> OrigSnapData.AftFacing(DancerIndex) Then
                            SnapData.AftActive(DancerIndex) = True
                            CheckBoxRoutX.CheckBoxSetValue(chkActive(DancerIndex), True)
                        End If

                        'In addition, if the before facing has been changed to Any, then the before
                        'facing should be restored to where it is before it was cleared.
                        If SnapData.BefFacing(DancerIndex) = 255 Then
                            If LastBefFacing(DancerIndex) <> 255 Then
                                SnapData.BefFacing(DancerIndex) = LastBefFacing(DancerIndex)
                                RedrawFlag = True
                            End If
                        End If
                End Select
            Else 'showing before
                'At this point, the only case that we have to take care of is when
                'the "Any" components are needing to be saved or updated on the after
                'field only if the after field so indicates.

                'Save the Before field in case the after is set to Any.
                LastBefFacing(DancerIndex) = CurFacing

                Select Case CurFacing
                    Case 253, 254 'set after to what it was before clear if also any
                        ' Vertical or horizontal on the before side only carries over to an after
                        ' facing that is already a wildcard. An after arrow is kept.
                        Select Case SnapData.AftFacing(DancerIndex)
                            Case 253, 254, 255
                                SnapData.AftFacing(DancerIndex) = CurFacing
                                RedrawFlag = True
                        End Select

                    Case 255 ' Set after to "Any" as well.
                        ' A before facing of any always makes the after facing any, whatever it
                        ' held.
                        SnapData.AftFacing(DancerIndex) = CurFacing
                        RedrawFlag = True
                    Case 0, 1, 2, 3 'direction arrow, set facing if facing was cleared
                        Select Case SnapData.AftFacing(DancerIndex)
                            Case 253, 254, 255 'Restore previous facing before it was cleared.
                                ' If the after facing was a wildcard, the remembered after arrow
                                ' comes back. If that remembered value is also a wildcard, the new
                                ' before arrow is used instead.
                                Select Case LastAftFacing(DancerIndex)
                                    Case 253, 254, 255
                                        SnapData.AftFacing(DancerIndex) = CurFacing
                                        RedrawFlag = True
                                    Case Else
                                        SnapData.AftFacing(DancerIndex) = LastAftFacing(DancerIndex)
                                        RedrawFlag = True
                                End Select
                        End Select

                End Select
            End If
            ' The small display is only redrawn when SnapData was changed here, because its text
            ' shows the stored facings.
            If RedrawFlag Then DisplayLittle() 'redraw because the text could have changed

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Rotates the formation by 90 degrees clockwise.
    ''' </summary>
    Private Sub mnuRotate90CW_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRotate90CW.Click

        Try

            ' The before record, the after record and the working copy are all turned the same
            ' way, so they stay in step. Turning only SnapData would be undone by the next save
            ' from the working arrays.
            ExecuteCallSupportRout.ConvertFromNear(3, SnapData.NPosition, SnapData.BefX, SnapData.BefY, SnapData.BefFacing)
            ExecuteCallSupportRout.ConvertFromNear(3, SnapData.NPosition, SnapData.AftX, SnapData.AftY, SnapData.AftFacing)
            ExecuteCallSupportRout.ConvertFromNear(3, SnapData.NPosition, XCoord, YCoord, DFacing) '+ current position

            ' 1 keeps the rotated working arrays. 0 would reload them from SnapData, which also
            ' holds the rotated values, but would drop any roll or rotation edits not yet saved.
            Redisplay(1) 'ignore coordinates (array already has coordinates in it)
            Me.Invalidate()


        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try


    End Sub

    Private Sub mnuSetAftertoBefore_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetAftertoBefore.Click
        MeSetAfterToBefore()
    End Sub

    Private Sub MeSetAfterToBefore()
        Dim DancerIndex As Integer

        Try

            SaveChanges()

            For DancerIndex = 1 To SnapData.NPosition
                SnapData.AftFacing(DancerIndex) = SnapData.BefFacing(DancerIndex)
                ' Roll is not copied, so the after roll keeps its own value.
                SnapData.AftX(DancerIndex) = SnapData.BefX(DancerIndex)
                SnapData.AftY(DancerIndex) = SnapData.BefY(DancerIndex)
                SnapData.AftHexCcwRot(DancerIndex) = SnapData.BefHexCcwRot(DancerIndex)
            Next DancerIndex

            ' CShort(False) is 0, so the working arrays are reloaded from SnapData and show the
            ' copied positions.
            Redisplay(CShort(False))
            Me.Invalidate()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub


    Private Sub mnuUsePopUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuUsePopUp.Click

        CSDS1.FacingUsePopUpFlag = Not CSDS1.FacingUsePopUpFlag
        mnuUsePopUp.Checked = CSDS1.FacingUsePopUpFlag
        ' The flag is global to the program and saved at once, so other forms see the change.
        RegistryWriteBoolean("FacingUsePopUpFlag", CSDS1.FacingUsePopUpFlag)

    End Sub

#Region "RotateOptions"
    Private Sub opt45Minus_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opt45Minus.CheckedChanged
        ' CheckedChanged fires for the option being cleared as well as the one being set. Acting
        ' only when checked stops two updates per click.
        If opt45Minus.Checked Then
            RotationValue = -1
            DisplayLittle()
        End If
    End Sub


    Private Sub opt45Plus_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opt45Plus.CheckedChanged
        If opt45Plus.Checked Then
            RotationValue = 1
            DisplayLittle()
        End If
    End Sub

    Private Sub opt45Zero_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opt45Zero.CheckedChanged
        If opt45Zero.Checked Then
            RotationValue = 0
            DisplayLittle()
        End If
    End Sub


#End Region '/Rotate options

#Region "RollOptions"
    Private Sub optRollLeft_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRollLeft.CheckedChanged
        ' Roll codes are 255 left, 1 right, 146 inherit, 2 flow or right, 254 flow or left and 0
        ' none.
        If optRollLeft.Checked Then ChangeRoll(255)
    End Sub

    Private Sub optRollRight_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRollRight.CheckedChanged
        If optRollRight.Checked Then ChangeRoll(1)
    End Sub

    Private Sub optRollInherit_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRollInherit.CheckedChanged
        If optRollInherit.Checked Then ChangeRoll(146)
    End Sub

    Private Sub optRollFlowOrRight_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRollFlowOrRight.CheckedChanged
        If optRollFlowOrRight.Checked Then ChangeRoll(2)
    End Sub

    Private Sub optRollFlowOrLeft_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRollFlowOrLeft.CheckedChanged
        If optRollFlowOrLeft.Checked Then ChangeRoll(254)
    End Sub

    Private Sub optRollZero_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optRollZero.CheckedChanged
        If optRollZero.Checked Then ChangeRoll(0)
    End Sub

#End Region '/Roll options

#End Region '/Form Controls Events

    ''' <summary>
    ''' Redisplays the snapshot using the before/after arrays.
    ''' </summary>
    ''' <param name="OptionMask">1=Ignore X&amp;Y</param>
    Private Sub Redisplay(ByVal OptionMask As Short)
        Dim RecordWidth As Integer
        Dim DancerIndex As Integer

        Try

            RecordWidth = Me.ClientRectangle.Width
            If RecordWidth < 8720 Then RecordWidth = 8720
            If ShowAfterFormationFlag Then
                For DancerIndex = 1 To SnapData.NPosition
                    ' Bit 1 set keeps whatever the working arrays hold, for callers that changed
                    ' them directly. Clear loads them from the shown formation.
                    If (OptionMask And &H1S) = 0 Then
                        XCoord(DancerIndex) = SnapData.AftX(DancerIndex)
                        YCoord(DancerIndex) = SnapData.AftY(DancerIndex)
                        DFacing(DancerIndex) = SnapData.AftFacing(DancerIndex)
                        DRoll(DancerIndex) = SnapData.AftRoll(DancerIndex)
                        HexCcwRot(DancerIndex) = SnapData.AftHexCcwRot(DancerIndex)
                    End If
                Next DancerIndex
                lblBigHeader.Text = " After "
                If EditMode = SnapEditRecX.EnumSnapEditMode.EditSnapshot Then GroupBoxFacing.Text = "After &Facing"
                GroupBoxRoll.Text = "After &Roll"
                ' A roll of 0 reads "None" on the after side but "Any" on the before side. The
                ' inherit and flow choices only apply to the after roll, so they are hidden for
                ' before.
                optRollZero.Text = "None"
                optRollInherit.Visible = True
                optRollFlowOrRight.Visible = True
                optRollFlowOrLeft.Visible = True

            Else
                For DancerIndex = 1 To SnapData.NPosition
                    If (OptionMask And &H1S) = 0 Then
                        XCoord(DancerIndex) = SnapData.BefX(DancerIndex)
                        YCoord(DancerIndex) = SnapData.BefY(DancerIndex)
                        DFacing(DancerIndex) = SnapData.BefFacing(DancerIndex)
                        DRoll(DancerIndex) = SnapData.BefRoll(DancerIndex)
                        HexCcwRot(DancerIndex) = SnapData.BefHexCcwRot(DancerIndex)
                    End If
                Next DancerIndex
                lblBigHeader.Text = " Before "
                GroupBoxFacing.Text = "Before &Facing"
                GroupBoxRoll.Text = "Before &Roll"
                optRollZero.Text = "Any"
                optRollInherit.Visible = False
                optRollFlowOrRight.Visible = False
                optRollFlowOrLeft.Visible = False

            End If

            'Display new handlename into current selected dancer
            UpdateHandleName()

            DisplayRecSetZoomX.SetZoom(Me, PrfRout2x.FID.SNAP_EDIT_REC, DisplayRec, SnapData.NPosition, XCoord, YCoord, 1)

            If HexFlag Then
            Else
                DisplayBig(DisplayRec, -1, SnapData.NPosition, XCoord, YCoord, SnapData.Couple, SnapData.Sex, DFacing, 0, 0)
            End If

            DisplayBigNew()

            DisplayLittle()

            UpdatePanelPosition()

            Invalidate()


        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub


    ''' <summary>
    ''' Writes back active dancers to the correct snapshot record.
    ''' </summary>
    Private Sub SaveChanges()
        Dim DancerIndex As Integer

        Try

            ' ShowAfterFormationFlag picks which record gets written. This must run while the flag
            ' still names the formation the working arrays were loaded from. Otherwise one side's
            ' positions overwrite the other.
            If ShowAfterFormationFlag Then
                For DancerIndex = 1 To SnapData.NPosition
                    SnapData.AftX(DancerIndex) = XCoord(DancerIndex)
                    SnapData.AftY(DancerIndex) = YCoord(DancerIndex)
                    SnapData.AftFacing(DancerIndex) = DFacing(DancerIndex)
                    SnapData.AftRoll(DancerIndex) = DRoll(DancerIndex)
                    ' Convert.ToByte throws OverflowException if a rotation value is outside 0 to
                    ' 255. Dancers before that index have already been written.
                    SnapData.AftHexCcwRot(DancerIndex) = System.Convert.ToByte(HexCcwRot(DancerIndex))

                Next DancerIndex


            Else

                For DancerIndex = 1 To SnapData.NPosition

                    SnapData.BefX(DancerIndex) = XCoord(DancerIndex)
                    SnapData.BefY(DancerIndex) = YCoord(DancerIndex)
                    SnapData.BefFacing(DancerIndex) = DFacing(DancerIndex)
                    SnapData.BefRoll(DancerIndex) = DRoll(DancerIndex)
                    SnapData.BefHexCcwRot(DancerIndex) = System.Convert.ToByte(HexCcwRot(DancerIndex))
                Next DancerIndex
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

End Class
#End Region '/frmSnapEditRec
