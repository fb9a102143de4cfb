Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Partial Friend Class frmSnapEditRec
	Inherits System.Windows.Forms.Form
	
	' ********************************************************************************************
	'   frmSnapEditRec; multi-purpose dialog for snapshot and other start files
	' ********************************************************************************************

#Region "Windows Form Designer generated code "
    Public WithEvents chkBefCircular As System.Windows.Forms.CheckBox
    Public WithEvents chkAftCircular As System.Windows.Forms.CheckBox
    Public WithEvents chkMoverCircular As System.Windows.Forms.CheckBox
    Public WithEvents chkMoverAsymmetric As System.Windows.Forms.CheckBox
#End Region 
	
	''' <summary>
	''' Opposite dancers are updated before the selected one, and the actives are refreshed only
	''' after every mirrored dancer has had its chance to become active.
	''' </summary>
	Private Sub AfterMove()
		
		Try 
			
			If ShowAfterFormationFlag Then
                If HexFlag Then
                    AfterMove2(HexOpposite(SelectedDancer, 1))
                    AfterMove2(HexOpposite(SelectedDancer, 2))
                ElseIf SymmetricFlag Then 
                    AfterMove2(Opposite(SelectedDancer))
                End If
                AfterMove2(SelectedDancer)
			End If
			
			MeUpdateActives()
			
		Catch ex as Exception
			ExceptionMessage(Ex, "")
		End Try
		
	End Sub
	
	''' <summary>
	''' Auto-activates a dancer in the after formation once it has a plain facing of 0 to 3. Other
	''' facing codes leave the active flag alone. A dancer that is already active is never cleared
	''' here.
	''' </summary>
	Private Sub AfterMove2(ByVal DancerIndex As Integer)

		Try 
			
			' Both the record and the checkbox are set, so the two stay in step.
			If Not SnapData.AftActive(DancerIndex) Then

				Select Case DFacing(DancerIndex)

				Case 0, 1, 2, 3

					SnapData.AftActive(DancerIndex) = True
					CheckBoxSetValue(chkActive(DancerIndex), True)

				End Select

			End If
			
		Catch ex as Exception
			ExceptionMessage(Ex, "")
		End Try
		
	End Sub
	
	Private Sub ChangeFacing(ByVal NewFacing As Short)
		
		' Show in REC file that facing has changed for selected dancer

        ' Hmmm.  UpdateFacingIpFlag is set when new facing may not be displayable change.
        '        InitIpFlag is set on form reset for new file.

		If InitIpFlag Then Exit Sub
		If SelectedDancer <> -1 And Not UpdateFacingIpFlag Then
			SetSelectedFacing(NewFacing)
		End If

		HiddenFocus()
		
	End Sub
	
	Private Sub ChangeRoll(ByVal NewRoll As Short)
		
		' Show in REC file that roll has changed for selected dancer
		
		If InitIpFlag Then Exit Sub
		If SelectedDancer = - 1 Then Exit Sub
		
		Try 
			
			' The record is written only on a real change. Mirroring follows the same rule as
			' facing and actives: HexFlag wins over SymmetricFlag, and hex updates two opposites,
			' symmetric one.
			If DRoll(SelectedDancer) <> NewRoll Then
				DRoll(SelectedDancer) = NewRoll
                If HexFlag Then
                    DRoll(HexOpposite(SelectedDancer, 1)) = NewRoll
                    DRoll(HexOpposite(SelectedDancer, 2)) = NewRoll
                ElseIf SymmetricFlag Then 
                    DRoll(Opposite(SelectedDancer)) = NewRoll
                End If
			End If

			HiddenFocus()
			
		Catch ex as Exception
			ExceptionMessage(Ex, "")
		End Try
		
	End Sub
	
	''' <summary>
	''' Callers must have a dancer selected, because DFacing is indexed without a check. In snapshot
	''' mode, repeating an arrow cycles the facing. For example, Right goes 0, 254, 255, then back
	''' to 0, and Up goes 1, 253, 255, then back to 1. In other modes only 0 to 3 can be reached.
	''' </summary>
	Private Sub ToggleFacing(ByVal ISpot As Spot)

		Try 
			
            Dim JFacing As Short = DFacing(SelectedDancer)
			Dim NewFacing As Short

			Select Case ISpot

			Case Spot.Right
				If EditMode = EnumSnapEditMode.EditSnapshot Then
					Select Case JFacing
					Case 0 : NewFacing = 254
					Case 254 : NewFacing = 255
					Case Else : NewFacing = 0
					End Select
				Else
					NewFacing = 0
				End If
			Case Spot.Up
				If EditMode = EnumSnapEditMode.EditSnapshot Then
					Select Case JFacing
					Case 1 : NewFacing = 253
					Case 253 : NewFacing = 255
					Case Else : NewFacing = 1
					End Select
				Else
					NewFacing = 1
				End If
			Case Spot.Left
				If EditMode = EnumSnapEditMode.EditSnapshot Then
					Select Case JFacing
					Case 2 : NewFacing = 254
					Case 254 : NewFacing = 255
					Case Else : NewFacing = 2
					End Select
				Else
					NewFacing = 2
				End If
			Case Spot.Down
				If EditMode = EnumSnapEditMode.EditSnapshot Then
					Select Case JFacing
					Case 3 : NewFacing = 253
					Case 253 : NewFacing = 255
					Case Else : NewFacing = 3
					End Select
				Else
					NewFacing = 3
				End If
			End Select

			SetSelectedFacing(NewFacing)
			DancerIsSelected()
			
		Catch ex as Exception
			ExceptionMessage(Ex, "")
		End Try
		
	End Sub
	
	Private Sub ControlArrayChkActiveCheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            Dim Index As Integer = ControlArrayIndex(eventSender, PREFIX_CHK_ACTIVE)
            Dim CheckState As Boolean
            Dim OtherIndex As Integer

            CheckState = CheckBoxIsChecked(chkActive(Index))
            UpdateActiveBold(Index)

            SnapData.AftActive(Index) = CheckState

            If HexFlag Then

                OtherIndex = HexOpposite(Index, 1)

                SnapData.AftActive(OtherIndex) = CheckState
                ' The box is set only when it differs. Boxes that already match are left
                ' untouched, so a change raised by setting one cannot bounce back and forth
                ' between mirrored dancers.
                If CheckBoxIsChecked(chkActive(OtherIndex)) <> CheckState Then
                    CheckBoxSetValue(chkActive(OtherIndex), CheckState)
                    UpdateActiveBold(OtherIndex)
                End If

                OtherIndex = HexOpposite(Index, 2)

                SnapData.AftActive(OtherIndex) = CheckState
                If CheckBoxIsChecked(chkActive(OtherIndex)) <> CheckState Then
                    CheckBoxSetValue(chkActive(OtherIndex), CheckState)
                    UpdateActiveBold(OtherIndex)
                End If

            ElseIf SymmetricFlag Then 

                OtherIndex = Opposite(Index)

                SnapData.AftActive(OtherIndex) = CheckState
                If CheckBoxIsChecked(chkActive(OtherIndex)) <> CheckState Then
                    CheckBoxSetValue(chkActive(OtherIndex), CheckState)
                    UpdateActiveBold(OtherIndex)
                End If

            End If

        Catch ex as Exception
            ExceptionMessage(Ex, "")
        End Try

    End Sub

    Private Sub UpdateActiveBold(ByVal Index As Integer)
        Try
            lblActive(Index).Font = FontChangeBold(lblActive(Index).Font, CheckBoxIsChecked(chkActive(Index)))
        Catch ex as Exception
            ExceptionMessage(Ex, "")
        End Try

    End Sub

	Private Sub DancerIsSelected()
		Dim RedoCaptionFlag As Boolean
        Dim Index As Integer
        Dim OtherIndex As Integer

		Try 
			
			' Routine is called when mouse is clicked or key is pressed
			
			' show dancer in combo
			
            ComboBoxSetListIndexByItemData(ComboDancer, SelectedDancer, 0)

			UpdateFacing()
			UpdateRoll()

			GroupBoxFacing.Visible = True
			If EditMode = EnumSnapEditMode.EditSnapshot Then GroupBoxRoll.Visible = True
			
			' Border redrawing is done only at 32 and above. Unselected dancers are redrawn in the
			' Control colour, which wipes out any earlier highlight border.
			RedoCaptionFlag = (DisplayRec.LargeDancerSize >= 32)
			
			' Dancer images are numbered from 1, so the loop runs from 1 to NPosition inclusive.
			For Index = 1 To SnapData.NPosition
				With Image2(Index)
					
					If Index = SelectedDancer Then
						
						' make selected dancer high light
						
						.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
						
						' change to solid box
						
						If RedoCaptionFlag Then
							If .Image IsNot Nothing Then .Image = ImageDrawBorder((.Image), 2, SystemColors.Highlight)
						End If
						
					Else
						
						' make unselected dancer normal
						
						.BorderStyle = Windows.Forms.BorderStyle.None
						If RedoCaptionFlag Then
							If .Image IsNot Nothing Then .Image = ImageDrawBorder((.Image), 2, SystemColors.Control)
						End If
						
					End If
					
				End With
				
			Next Index
			
			If SelectedDancer > 0 Then
				
                ' Hex mode brings no opposite forward. Only the symmetric opposite is raised.
                If HexFlag Then
                ElseIf SymmetricFlag Then 
                    OtherIndex = Opposite(SelectedDancer)

					' bring symmetric dancer forward, just below selected dancer
					
                    If OtherIndex > 0 Then Image2(OtherIndex).BringToFront()
					
				End If
				
				' move selected dancer to top
				
				Image2(SelectedDancer).BringToFront()
				
			End If
			
		Catch ex as Exception
			ExceptionMessage(Ex, "SelectedDancer = " & SelectedDancer)
		End Try
		
	End Sub
	
	Private Sub chkPrivate_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPrivate.CheckStateChanged
		
		' These guards stop a form reset from writing check states back into FlagMask. Each
		' checkbox owns its own bit (8, 2048, 8192, 4096, 16384, 512), so two options must never
		' share a value.
		If InitIpFlag Then Exit Sub

		FlagUpdate(SnapEditingRec.FlagMask, 8, CBool(CheckBoxIsChecked(chkPrivate)))
		
	End Sub
	
	Private Sub chkProtected_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkProtected.CheckStateChanged
		
		If InitIpFlag Then Exit Sub

        FlagUpdate(SnapEditingRec.FlagMask, 2048, CBool(CheckBoxIsChecked(chkProtected)))
		
	End Sub
	
	Private Sub chkNonStandard_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNonStandard.CheckStateChanged
		
		If InitIpFlag Then Exit Sub

        FlagUpdate(SnapEditingRec.FlagMask, 8192, CheckBoxIsChecked(chkNonStandard))
		
	End Sub
	
	Private Sub chkNoFuzzy_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNoFuzzy.CheckStateChanged
		
		If InitIpFlag Then Exit Sub

        FlagUpdate(SnapEditingRec.FlagMask, 4096, CBool(CheckBoxIsChecked(chkNoFuzzy)))
		
	End Sub
	
	Private Sub chkBefCircular_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkBefCircular.CheckStateChanged
		
		If InitIpFlag Then Exit Sub
		
		' update bit to show appropriate circular state (bit = 0 off; bit = 1 on)

		FlagUpdate(SnapEditingRec.FlagMask, 16384, CheckBoxIsChecked(chkBefCircular))

		' redraw screen to show change in circular state

		Redisplay(1)
		
	End Sub

    Private Sub chkAftCircular_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkAftCircular.CheckStateChanged

        If InitIpFlag Then Exit Sub

        ' update bit to show appropriate circular state (bit = 0 off; bit = 1 on)

        FlagUpdate(SnapEditingRec.FlagMask, 512, CheckBoxIsChecked(chkAftCircular))

        ' redraw screen to show change in circular state

        Redisplay(1)

        ' The mover checkbox follows the after-circular state, and it is updated after the redraw.
        chkMoverCircular.Checked = chkAftCircular.Checked
    End Sub

	Private Sub cmdActive_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdActive.Click
		
		' The menu opens 8 pixels in from the button's top-left corner.
		ActiveLocation.X = 8
		ActiveLocation.Y = 8
		ContextMenuActive.Show(cmdActive, ActiveLocation)
		
	End Sub
	
	Private Sub cmdClearAll_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClearAll.Click
		
		MeActiveNone()
		
	End Sub
	
	Private Sub ControlArrayCmdDefinitionClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

		Dim Index As Integer = ControlArrayIndex(eventSender, PREFIX_BUTTON_DEFINITION)
		' get call to display
        Dim DefCall As Short = Handl(Index)
		' show definition
        DefRoutX.DefShowDefinition(DefCall, 1)

	End Sub
	
	Private Sub cmdInvertAll_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdInvertAll.Click
		
		MeActiveInvert()
		
	End Sub
	
	''' <summary>
	''' Index runs 0 to 8 over a 3 by 3 grid, row by row, with Y increasing downward. Index 4
	''' restores the dancer's original spot in whichever formation is shown. It does not step.
	''' </summary>
	Private Sub MoveButton(ByVal Index As Integer)

		Try 
			
			' translate button to key and invoke keypress to handle
			
			Dim NewX As Integer
			Dim NewY As Integer

            ' The dancer must be selected before XCoord and YCoord are read.
            MakeSureSelected()

            NewX = XCoord(SelectedDancer)
            NewY = YCoord(SelectedDancer)

			Select Case Index
				
			Case 0 : NewX -= 1 : NewY -= 1 ' UpLeft
			Case 1 : NewY -= 1 ' Up
			Case 2 : NewX += 1 : NewY -= 1 ' UpRight
			Case 3 : NewX -= 1 ' Left
			Case 4 ' Center
				If ShowAfterFormationFlag Then
                    NewX = OrigSnapData.AftX(SelectedDancer)
                    NewY = OrigSnapData.AftY(SelectedDancer)
				Else
                    NewX = OrigSnapData.BefX(SelectedDancer)
                    NewY = OrigSnapData.BefY(SelectedDancer)
				End If
			Case 5 : NewX += 1 ' Right
			Case 6 : NewX -= 1 : NewY += 1 ' DownLeft
			Case 7 : NewY += 1 ' Down
			Case 8 : NewX += 1 : NewY += 1 ' DownRight
			End Select
			
			ProcessPosition(NewX, NewY)
			
		Catch ex as Exception
			ExceptionMessage(Ex, "")
		End Try
		
	End Sub
	
	Private Sub cmdSetAll_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetAll.Click
		
		MeActiveAll()
		
	End Sub
	
	Private Sub comboPriority_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles comboPriority.SelectedIndexChanged
		
		' show in REC file
		
		SnapEditingRec.Priority = ComboBoxGetSelectedItemId(comboPriority)
		
	End Sub
	
	''' <summary>
	''' The one-time setup waits until loading has finished. The flag is cleared before the work, so
	''' a failure is not retried on the next activation.
	''' </summary>
	Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated, Me.Shown
		
		' Activates form, but first time form is activated, calls back to snap routine.
		
		If ThisFormFtt Then
			If Not LoadIpFlag Then
				ThisFormFtt = False

				Try 
					
					MakeSureSelected()

					MeResize()

                    MeUpdateActives()

				Catch ex as Exception
					ExceptionMessage(Ex, "")
				End Try
			End If
		End If
	End Sub
	
	Private Sub Me_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		
        Dim ShiftDown As Boolean = (eventArgs.Modifiers And System.Windows.Forms.Keys.Shift) > 0
        Dim AltDown As Boolean = (eventArgs.Modifiers And System.Windows.Forms.Keys.Alt) > 0
        Dim CtrlDown As Boolean = (eventArgs.Modifiers And System.Windows.Forms.Keys.Control) > 0
		Dim NewX As Integer
		Dim NewY As Integer
		
		Try 
			
			' Keys typed into the tag box must reach it and not act as shortcuts.
			If Me.ActiveControl Is txtTag Then Exit Sub
			
			' Alt combinations are left to the menus.
			If AltDown Then Exit Sub
			
			If CtrlDown Then
				
				Select Case eventArgs.KeyCode
					
				' Ctrl+arrow toggles facing only when a dancer is selected. Without one, the key
				' passes on.
				Case Keys.Left, Keys.Up, Keys.Right, Keys.Down
					
					If SelectedDancer > 0 Then
						
						eventArgs.Handled = True
						
                        Dim ISpot As Spot
						
						Select Case eventArgs.KeyCode
							
						Case Keys.Left : ISpot = Spot.Left
						Case Keys.Up : ISpot = Spot.Up
						Case Keys.Right : ISpot = Spot.Right
						Case Keys.Down : ISpot = Spot.Down
						End Select
						
						ToggleFacing(ISpot)
						
					End If
					
				' These keys are swallowed while a dancer is selected but do nothing else, so they
				' cannot reach other controls.
				Case Keys.Prior, Keys.Next, Keys.End, Keys.Home
					
					If SelectedDancer > 0 Then
						eventArgs.Handled = True
						
					End If
				End Select
				
			Else
				
				Select Case eventArgs.KeyCode
					
				' The number pad matches the button grid: 7 8 9 on the top row, 1 2 3 on the
				' bottom, and 5 returns the dancer to its original spot.
				Case Keys.NumPad1, Keys.NumPad2, Keys.NumPad3, Keys.NumPad4, Keys.NumPad5, Keys.NumPad6, Keys.NumPad7, Keys.NumPad8, Keys.NumPad9

                    MakeSureSelected()

                    NewX = XCoord(SelectedDancer)
                    NewY = YCoord(SelectedDancer)

					Select Case eventArgs.KeyCode
						
					Case Keys.NumPad4 : NewX -= 1 ' Left
					Case Keys.NumPad8 : NewY -= 1 ' Up
					Case Keys.NumPad6 : NewX += 1 ' Right
					Case Keys.NumPad2 : NewY += 1 ' Down

					Case Keys.NumPad5 ' Center
						If ShowAfterFormationFlag Then
                            NewX = OrigSnapData.AftX(SelectedDancer)
                            NewY = OrigSnapData.AftY(SelectedDancer)
						Else
                            NewX = OrigSnapData.BefX(SelectedDancer)
                            NewY = OrigSnapData.BefY(SelectedDancer)
						End If
						
					Case Keys.NumPad9 ' UpRight
						NewX += 1 : NewY -= 1
					Case Keys.NumPad3 ' DownRight
						NewX += 1 : NewY += 1
					Case Keys.NumPad1 ' DownLeft
						NewX -= 1 : NewY += 1
					Case Keys.NumPad7 ' UpLeft
						NewX -= 1 : NewY -= 1
						
					End Select
					
					eventArgs.Handled = True
					ProcessPosition(NewX, NewY)


				Case Keys.U
					eventArgs.Handled = True
                    optFacingUp.Checked = True
				Case Keys.D
					eventArgs.Handled = True
                    optFacingDown.Checked = True
				Case Keys.R
					eventArgs.Handled = True
                    optFacingRight.Checked = True
				Case Keys.L
					eventArgs.Handled = True
                    optFacingLeft.Checked = True
				Case Keys.H
					' Horizontal, vertical and any facing are snapshot-only, matching the cycle in
					' ToggleFacing. In other modes H, V and X pass on unhandled.
					If EditMode = SnapEditRecX.EnumSnapEditMode.EditSnapshot Then
						eventArgs.Handled = True
                        optFacingHori.Checked = True
					End If
				Case Keys.V
					If EditMode = SnapEditRecX.EnumSnapEditMode.EditSnapshot Then
						eventArgs.Handled = True
                        optFacingVert.Checked = True
					End If
				Case Keys.X
					If EditMode = SnapEditRecX.EnumSnapEditMode.EditSnapshot Then
						eventArgs.Handled = True
                        optFacingAny.Checked = True
					End If
				' F1 to F12 select dancers 1 to 12 directly.
				Case Keys.F1
					eventArgs.Handled = True
					SelectDancer(1)
				Case Keys.F2
					eventArgs.Handled = True
					SelectDancer(2)
				Case Keys.F3
					eventArgs.Handled = True
					SelectDancer(3)
				Case Keys.F4
					eventArgs.Handled = True
					SelectDancer(4)
				Case Keys.F5
					eventArgs.Handled = True
					SelectDancer(5)
				Case Keys.F6
					eventArgs.Handled = True
					SelectDancer(6)
				Case Keys.F7
					eventArgs.Handled = True
					SelectDancer(7)
				Case Keys.F8
					eventArgs.Handled = True
					SelectDancer(8)
				Case Keys.F9
					eventArgs.Handled = True
					SelectDancer(9)
				Case Keys.F10
					eventArgs.Handled = True
					SelectDancer(10)
				Case Keys.F11
					eventArgs.Handled = True
					SelectDancer(11)
				Case Keys.F12
					eventArgs.Handled = True
					SelectDancer(12)
				End Select
				
			End If
			
		Catch ex as Exception
			ExceptionMessage(Ex, "")
		End Try
		
	End Sub
End Class
