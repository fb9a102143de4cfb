Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base

Partial Public Class frmDanceView
    Inherits System.Windows.Forms.Form


    Private Sub RefreshDisplay(ByVal OptionMask As Short)
        Dim RefreshDisplayFlag As Boolean
        Dim CntrlAlreadyPopulatedFlag As Boolean


        ' Static, so it persists between calls on this form. Any nested call made while a refresh
        ' is running (for example from events raised by SetBounds) returns at once and does
        ' nothing. It is cleared after the Try/Catch, so an exception does not leave the form
        ' locked out of refreshing.
        Static InMeFlag As Boolean = False
        Dim TextAdd As String = String.Empty
        Dim TextTitle As String = String.Empty
        Dim TextButton As String
        Dim SeqDbName As String = String.Empty
        Dim SeqIndex As Integer = 0
        Dim AddLeft_BR As Integer
        Dim Addtop_BR As Integer
        Dim AddHeight_BR As Integer
        Dim AddWidth_BR As Integer
        Dim IxLoop As Integer ' temporary loop variable
        Dim IxFrameLoopX As Integer
        Dim IxDeltaLeft As Integer
        Dim IxLoopRowTopStart As Integer
        Dim IxRowPlusOneLast As Integer
        Dim IxColPlusOneLast As Integer = 0
        Dim WidthAvailFinal As Integer
        Dim SkipReturnFlag As Boolean
        Dim WidthColAvail As Integer
        Dim RowTop As Integer
        Dim WidthSplitToolbar As Integer
        Dim HeightSplitToolbar As Integer
        Dim DisplayWidthTotalLeft As Integer
        Dim DisplayWidthTotalRight As Integer
        Dim IxFormStartLeft As Integer
        Dim IxFormWidth As Integer
        Dim HeightTab As Integer
        Dim WidthTab As Integer
        Dim WidthTimerGroup As Integer
        Dim NVisibleFrameBig As Integer = 0
        Dim HeightLeftOver As Integer
        Dim SplitToolbarDoneFlag As Boolean
        Dim RefreshOptionMask As Short
        Dim ShowSmallFrameFlag As Boolean
        Dim UseListFlag As Boolean
        Dim LngInactiveBackcolor As Color
        Dim LngInactiveForecolor As Color

        ' prevent re-entry to this subroutine
        If InMeFlag Then Exit Sub
        InMeFlag = True
        Try
            CntrlAlreadyPopulatedFlag = False

            Dim ResizeChildFromParent = ((OptionMask And 8) <> 0)

            ' Everything below is measured from MeScaleWidth and MeScaleHeight as set here, so
            ' this must come first.
            GetScaleWidthHeight(Me, MeScaleWidth, 580, MeScaleHeight, 420)

            ToolbarMove(ToolbarMain, 8, _
                MainMenu1.Top + MainMenu1.Height, -1)


            ' special handle for invalid DvActiveFrameIndex at first call
            ' (e.g., after csv import toolbar button)
            If DvActiveFrameIndex = -1 Then
                GetValidDvActiveFrameIndex()
            End If
            ' select active frame
            FrameChange(DvActiveFrameIndex)

            If IsSequenceFrame(DvActiveFrameIndex) Then
                If Not DvDanceInfoRec.DvShowEmptySeqFramesFlag Then
                    ' if want to not show empty frames, then make sure DvActiveFrameIndex is not empty
                    If FrameInfoRec(DvActiveFrameIndex).DanceFrameRecIndex = -1 Then
                        ' find a non-empty Seq frame
                        GetValidDvActiveFrameIndex()
                    End If
                End If
            ElseIf IsDocCsOrLyFrame(DvActiveFrameIndex) _
                OrElse DvActiveFrameIndex = 36 _
                OrElse DvActiveFrameIndex = 37 _
            Then
                ' if not visible, then pick something that is visible
                If Not FrameInfoRec(DvActiveFrameIndex).VisibleFlag Then
                    ' find valid frame
                    GetValidDvActiveFrameIndex()
                End If
            End If

            DancerPositionPopupUpdate()


            ' first find the width of the left screen
            ' -- this must be done first so that screenwidth is known
            Select Case DvDanceInfoRec.DvScreenMode

                Case 2

                    DisplayWidthTotalLeft = CInt(MeScaleWidth * 0.5)

                Case 3

                    DisplayWidthTotalLeft = MeScaleWidth

                Case Else

                    DisplayWidthTotalLeft = CInt(MeScaleWidth * NormalSplitFactor)

            End Select
            DisplayWidthTotalLeft = ZeroOrGreaterInt32(DisplayWidthTotalLeft)

            ' The right side gets whatever the left leaves, clamped at zero like the left.
            DisplayWidthTotalRight = ZeroOrGreaterInt32(MeScaleWidth - DisplayWidthTotalLeft)

            WidthTimerGroup = 224

            ' The split toolbar is used only in modes 2 and 3, with more than two visible frames,
            ' and not in full height mode.
            SplitToolbarDoneFlag = (DvDanceInfoRec.DvScreenMode = 2 Or DvDanceInfoRec.DvScreenMode = 3) And NVisibleFrame > 2 And Not FullHeightFlag

            ' BigTop is the top edge of every frame placed below. In full height mode it is 26;
            ' otherwise it sits just under the timer panel.
            If FullHeightFlag Then
                BigTop = 26
            Else
                ' need to be the current size
                BigTop = panelTimer0.Top + panelTimer0.Height
            End If

            ' Tiny adjust to account for Music control on bottom
            MeScaleHeight = MeScaleHeight - StatusStrip1.Height - MusicControl1.Height

            ' start the split toolbar off
            panelSplitMenu.Visible = SplitToolbarDoneFlag

            If SplitToolbarDoneFlag Then
                AddLeft_BR = 67
                ' First pass: size each visible button to its caption and park it at a provisional
                ' spot. The text is measured through the hidden label in its Ampersand form, while
                ' the button keeps the plain text. Width is the label width plus 16, so a label 84
                ' wide gives a 100 wide button.
                For IxFrameLoopX = 0 To 37
                    RefreshDisplayFlag = FrameInfoRec(IxFrameLoopX).VisibleFlag

                    ' put the button in some place
                    If RefreshDisplayFlag Then
                        FrameGetTitleInfo(IxFrameLoopX, TextTitle, TextAdd, 3)
                        If TextTitle.Length > 0 Then
                            TextButton = TextTitle & " - " & TextAdd
                        Else
                            TextButton = TextAdd
                        End If
                        lblHiddenSplitScreen.Text = Ampersand(TextButton)
                        With cmdSplitScreen(IxFrameLoopX)
                            ' must keep the pretty string
                            .Text = TextButton
                            ' auto size this button
                            .Width = lblHiddenSplitScreen.Width + 16
                        End With 'cmdSplitScreen(IxFrameLoopX)

                        RowTop = 47 + 47 * IxFrameLoopX
                        CenterRout.ButtonMove(cmdSplitScreen(IxFrameLoopX), AddLeft_BR, RowTop, -1)
                    End If


                    With cmdSplitScreen(IxFrameLoopX)
                        .Visible = RefreshDisplayFlag
                        If RefreshDisplayFlag Then
                            .BringToFront()
                        End If

                    End With 'cmdSplitScreen(IxFrameLoopX)

                Next IxFrameLoopX

                ' width available for each row of buttons
                WidthAvailFinal = (MeScaleWidth) - 16


                ' reset array index
                IxFrameLoopX = 0
                RowTop = 0
                HeightSplitToolbar = 0
                ' Packs the visible buttons into centred rows. A button joins the row when it is
                ' the first in the row, or while the running width plus its own width stays below
                ' WidthAvailFinal, and each button adds its width plus a 16 gap. On a wrap the
                ' index is not advanced, so
                ' that button starts the next row. Example: with 600 available and buttons of 200,
                ' two fit (432); 432 + 200 is not below 600, so the third wraps.
                Do While IxFrameLoopX <= 37

                    ' reset the column count
                    WidthSplitToolbar = 0
                    ' values to keep track of last position that did not wrap in case of wrap
                    IxRowPlusOneLast = -1 ' make it invalid
                    SkipReturnFlag = True
                    Do While (IxFrameLoopX <= 37) AndAlso (SkipReturnFlag <> False)
                        ' start and width to see of next would cause word wrap
                        If cmdSplitScreen(IxFrameLoopX).Visible Then
                            ' check if column would wrap
                            WidthColAvail = cmdSplitScreen(IxFrameLoopX).Width

                            If IxRowPlusOneLast = -1 OrElse WidthSplitToolbar + WidthColAvail < WidthAvailFinal Then
                                ' did not wrap so try this one
                                ' if this is the first good one set index of last one with good column count
                                If IxRowPlusOneLast = -1 Then IxRowPlusOneLast = IxFrameLoopX
                                WidthSplitToolbar = WidthSplitToolbar + WidthColAvail + 16
                                ' remember the last good column
                                IxColPlusOneLast = IxFrameLoopX
                            Else
                                ' wordwrap - so put current one in next row
                                SkipReturnFlag = False ' exit loop
                            End If
                        End If
                        ' test this one ; but don't increment if done
                        If SkipReturnFlag Then
                            IxFrameLoopX = IxFrameLoopX + 1
                        End If

                    Loop

                    ' move over one half margin to center the row
                    AddLeft_BR = (WidthAvailFinal - (WidthSplitToolbar - 16)) \ 2

                    ' -1 means this pass found no visible button, which happens when only hidden
                    ' buttons remain at the end. No height is added for it.
                    If IxRowPlusOneLast <> -1 Then
                        ' increment HeightSplitToolbar before starting at beginning of a new row
                        ' Watch out for matching the row button spacing if it changes
                        HeightSplitToolbar = HeightSplitToolbar + cmdSplitScreen(0).Height + 4

                        ' move the buttons of this row into place
                        For IxLoop = IxRowPlusOneLast To IxColPlusOneLast

                            With cmdSplitScreen(IxLoop)
                                If .Visible Then

                                    CenterRout.ButtonMove(cmdSplitScreen(IxLoop), AddLeft_BR, RowTop - 1, -1)

                                    ' increment the column position
                                    AddLeft_BR = AddLeft_BR + .Width + 16
                                End If
                            End With
                        Next

                    End If

                    ' increment the row position
                    RowTop = RowTop + cmdSplitScreen(0).Height + 4

                Loop

                ' Drops the spacing after the last row. It stays at least 1 when there are no
                ' rows, so the panel keeps a positive height.
                HeightSplitToolbar = HeightSplitToolbar - 4
                If HeightSplitToolbar <= 0 Then HeightSplitToolbar = 1

                ' make the screens a little smaller by the toolbar height
                MeScaleHeight = MeScaleHeight - HeightSplitToolbar - 8

                ' The frames lose the toolbar height plus 8, and the panel sits in that freed
                ' strip under them.
                panelSplitMenu.SetBounds(8, MeScaleHeight + 1 + 4, WidthAvailFinal, HeightSplitToolbar)
            End If

            ' Taken after any split toolbar cut, so the frames never overlap it.
            HeightLeftOver = MeScaleHeight - BigTop

            ' get the height of each of the small screens
            If DvDanceInfoRec.DvScreenMode = 2 Then
                ' both screens open
                NVisibleFrameBig = HeightLeftOver
            Else
                If NVisibleFrame > 1 Then
                    If FullHeightFlag = True Then
                        NVisibleFrameBig = ZeroOrGreaterInt32((MeScaleHeight - StatusStrip1.Height) \ (NVisibleFrame - 1))
                    Else
                        NVisibleFrameBig = ZeroOrGreaterInt32((MeScaleHeight - StatusStrip1.Height - panelTimer0.Height) \ (NVisibleFrame - 1))
                    End If
                End If
            End If

            If DvDanceInfoRec.DvScreenMode <> 2 Then
                ' active frames always go in the left
                If DvActiveFrameIndex <> -1 Then
                    ' The active frame always fills the left column from BigTop down.
                    With SSTab(DvActiveFrameIndex)
                        .SetBounds(0, BigTop, DisplayWidthTotalLeft - 3, HeightLeftOver)
                        ' workaround for smaller col size to keep right size scroll bar for date display 
                        IxFormStartLeft = .Left + .Width - 16 ' expects constant scrollbar width
                    End With
                    ' workaround for large cpation label width ; need another way to get current width
                    With lblSeqInfo(DvActiveFrameIndex)
                        .SetBounds(0, 0, TabPage(DvActiveFrameIndex).Width, 36)
                        .Visible = SeqInfoVisible(DvActiveFrameIndex)
                    End With

                    IxDeltaLeft = 0

                    IxLoopRowTopStart = lblSeqInfo(DvActiveFrameIndex).Top + lblSeqInfo(DvActiveFrameIndex).Height
                    HeightTab = TabPage(DvActiveFrameIndex).Height - IxLoopRowTopStart - IxDeltaLeft
                    WidthTab = TabPage(DvActiveFrameIndex).Width - IxDeltaLeft * 2

                    ' Only bit 2 of OptionMask is passed on to RefreshMain.
                    If (OptionMask And 2) <> 0 Then
                        RefreshOptionMask = 2
                    Else
                        RefreshOptionMask = 0
                    End If
                    RefreshMain(DvActiveFrameIndex, IxDeltaLeft, IxLoopRowTopStart, WidthTab, HeightTab, RefreshOptionMask)
                    ' Marks that a RefreshMain has run, so UpdateMainFrame is not repeated near
                    ' the end.
                    CntrlAlreadyPopulatedFlag = True

                    ' place the buttons
                    AddLeft_BR = IxFormStartLeft - cmdDateOpen.Width - DateDeltaX()
                    ' Puts the date open button at the bottom right of the tab content, left of
                    ' the scroll bar, inset by DateDeltaX and DateDeltaY.
                    Addtop_BR = BigTop + IxLoopRowTopStart + HeightTab - cmdDateOpen.Height - DateDeltaY()

                    ButtonMove(cmdDateOpen, AddLeft_BR, Addtop_BR, -1)

                End If


            Else
                ' both screens

                ' if the left screen is not visible, use the right one
                If LeftFrameIndex = -1 Then
                    RefreshDisplayFlag = True
                Else
                    RefreshDisplayFlag = Not FrameInfoRec(LeftFrameIndex).VisibleFlag
                End If
                If RefreshDisplayFlag Then
                    LeftFrameIndex = RightFrameIndex
                    DvActiveFrameIndex = LeftFrameIndex
                    RightFrameIndex = -1
                End If

                ' get left frame index
                ' if what belongs on the left screen is not visible
                If LeftFrameIndex = -1 Then
                    RefreshDisplayFlag = True
                Else
                    RefreshDisplayFlag = Not FrameInfoRec(LeftFrameIndex).VisibleFlag
                End If
                ' If the left is still empty, take the first visible frame from 0 to 37 and make
                ' it active. The loop stops at 37, and 37 itself is checked after the loop. If
                ' nothing is visible, LeftFrameIndex stays -1.
                If RefreshDisplayFlag Then
                    LeftFrameIndex = -1
                    IxFrameLoopX = 0
                    Do While ((IxFrameLoopX < 37) AndAlso FrameInfoRec(IxFrameLoopX).VisibleFlag = False)
                        IxFrameLoopX = IxFrameLoopX + 1
                    Loop
                    If FrameInfoRec(IxFrameLoopX).VisibleFlag Then
                        LeftFrameIndex = IxFrameLoopX
                        DvActiveFrameIndex = LeftFrameIndex
                    End If

                End If
                If LeftFrameIndex <> -1 Then
                    With SSTab(LeftFrameIndex)
                        ' start first  one at zero
                        IxFormStartLeft = 0
                        ' In mode 2 each screen is DisplayWidthTotalLeft wide, so both are half
                        ' the width.
                        IxFormWidth = DisplayWidthTotalLeft
                        .SetBounds(IxFormStartLeft, BigTop, IxFormWidth, HeightLeftOver)
                        IxFormStartLeft = IxFormStartLeft + IxFormWidth - 16
                    End With

                    ' workaround for large cpation label width ; need another way to get current width
                    With lblSeqInfo(LeftFrameIndex)
                        .SetBounds(0, 0, TabPage(LeftFrameIndex).Width, 36)
                        .Visible = SeqInfoVisible(LeftFrameIndex)
                    End With

                    IxDeltaLeft = 0
                    IxLoopRowTopStart = lblSeqInfo(LeftFrameIndex).Top + lblSeqInfo(LeftFrameIndex).Height
                    HeightTab = TabPage(LeftFrameIndex).Height - IxLoopRowTopStart - IxDeltaLeft

                    WidthTab = TabPage(LeftFrameIndex).Width - IxDeltaLeft * 2

                    RefreshMain(LeftFrameIndex, IxDeltaLeft, IxLoopRowTopStart, WidthTab, HeightTab, 0)
                    CntrlAlreadyPopulatedFlag = True

                    ' place the buttons if the active frame
                    If LeftFrameIndex = DvActiveFrameIndex Then
                        AddLeft_BR = IxFormStartLeft - cmdDateOpen.Width - DateDeltaX()
                        Addtop_BR = BigTop + IxLoopRowTopStart + HeightTab - cmdDateOpen.Height - DateDeltaY()
                        ButtonMove(cmdDateOpen, AddLeft_BR, Addtop_BR, -1)
                    End If

                End If

                '---------------------------
                ' get right frame index
                ' if what belongs on the right screen is not visible or the same as the left screen
                If RightFrameIndex = -1 Then
                    RefreshDisplayFlag = True
                Else
                    RefreshDisplayFlag = (Not FrameInfoRec(RightFrameIndex).VisibleFlag) Or (RightFrameIndex = LeftFrameIndex)
                End If
                If RefreshDisplayFlag Then
                    RightFrameIndex = -1
                    ' find the first visible
                    IxFrameLoopX = 0
                    Do While ((IxFrameLoopX < 37) AndAlso FrameInfoRec(IxFrameLoopX).VisibleFlag = False)
                        IxFrameLoopX = IxFrameLoopX + 1
                    Loop

                    ' is it different than the left, if not get the next visible
                    If IxFrameLoopX = LeftFrameIndex AndAlso IxFrameLoopX < 37 Then
                        IxFrameLoopX = IxFrameLoopX + 1
                        Do While ((IxFrameLoopX < 37) AndAlso FrameInfoRec(IxFrameLoopX).VisibleFlag = False)
                            IxFrameLoopX = IxFrameLoopX + 1
                        Loop
                    End If

                    ' it might STILL be the same as left
                    If IxFrameLoopX <> LeftFrameIndex Then
                        If FrameInfoRec(IxFrameLoopX).VisibleFlag Then
                            RightFrameIndex = IxFrameLoopX
                        End If
                    End If
                End If

                If RightFrameIndex <> -1 Then
                    ' The right screen starts one pixel past the left screen width.
                    IxFormStartLeft = DisplayWidthTotalLeft + 1
                    With SSTab(RightFrameIndex)
                        IxFormWidth = DisplayWidthTotalLeft
                        .SetBounds(IxFormStartLeft, BigTop, IxFormWidth, HeightLeftOver)
                        IxFormStartLeft = IxFormStartLeft + IxFormWidth - 16
                    End With
                    ' workaround for large cpation label width ; need another way to get current width
                    With lblSeqInfo(RightFrameIndex)
                        .SetBounds(0, 0, TabPage(RightFrameIndex).Width, 36)
                        .Visible = SeqInfoVisible(RightFrameIndex)
                    End With


                    IxDeltaLeft = 0
                    IxLoopRowTopStart = lblSeqInfo(RightFrameIndex).Top + lblSeqInfo(RightFrameIndex).Height
                    HeightTab = TabPage(RightFrameIndex).Height - IxLoopRowTopStart - IxDeltaLeft

                    WidthTab = TabPage(RightFrameIndex).Width - IxDeltaLeft * 2

                    RefreshMain(RightFrameIndex, IxDeltaLeft, IxLoopRowTopStart, WidthTab, HeightTab, 0)
                    CntrlAlreadyPopulatedFlag = True
                    ' place the buttons if the active frame
                    If RightFrameIndex = DvActiveFrameIndex Then
                        AddLeft_BR = IxFormStartLeft - cmdDateOpen.Width - DateDeltaX()
                        Addtop_BR = BigTop + IxLoopRowTopStart + HeightTab - cmdDateOpen.Height - DateDeltaY()
                        ButtonMove(cmdDateOpen, AddLeft_BR, Addtop_BR, -1)
                    End If

                End If
            End If

            ' Frames 0 to 21 that are not shown large are switched to their small text. In mode 2
            ' that excludes both shown frames as well as the active one.
            For IxFrameLoopX = 0 To 21
                If IxFrameLoopX <> DvActiveFrameIndex Then
                    Select Case DvDanceInfoRec.DvScreenMode
                        Case 2
                            If IxFrameLoopX <> RightFrameIndex Then
                                If IxFrameLoopX <> LeftFrameIndex Then
                                    UseSmallRtfStr(IxFrameLoopX)
                                End If
                            End If
                        Case Else
                            UseSmallRtfStr(IxFrameLoopX)
                    End Select
                End If
            Next IxFrameLoopX


            ' place the timer group at the right
            CenterRout.PanelMove(panelTimer0, MeScaleWidth - WidthTimerGroup - 1, panelTimer0.Top, WidthTimerGroup)

            ' set the timer tiny toolbar here
            cmdTimerStop.Left = lblTimer0.Left + lblTimer0.Width

            ' fancy centers
            With PanelUpDownCurrent
                ' The up-down panel is centred under the timer label, and the minus and plus
                ' labels sit on either side, centred vertically on it.
                IxFormStartLeft = lblTimer0.Left + (lblTimer0.Width - .Width) \ 2
                .Left = IxFormStartLeft
                Addtop_BR = .Top
                AddHeight_BR = .Height
            End With 'PanelUpDownCurrent
            CenterRout.LabelMove(lblTimerMinus, IxFormStartLeft - lblTimerMinus.Width, Addtop_BR + (AddHeight_BR - lblTimerMinus.Height) \ 2, -1)
            CenterRout.LabelMove(lblTimerPlus, IxFormStartLeft + PanelUpDownCurrent.Width, Addtop_BR + (AddHeight_BR - lblTimerPlus.Height) \ 2, -1)

            With cmdTimerStartTip
                IxFormStartLeft = 0
                ' The tip and break buttons each take half of the group width, 112 of 224, and
                ' each up-down panel is centred within its half.
                AddLeft_BR = WidthTimerGroup \ 2
                .Left = IxFormStartLeft
                .Width = AddLeft_BR

            End With
            PanelUpDownTip.Left = IxFormStartLeft + (AddLeft_BR - PanelUpDownTip.Width) \ 2

            With cmdTimerStartBreak
                IxFormStartLeft = AddLeft_BR
                .Left = IxFormStartLeft
                .Width = WidthTimerGroup - AddLeft_BR

            End With 'cmdTimerStartBreak
            PanelUpDownBreak.Left = IxFormStartLeft + (AddLeft_BR - PanelUpDownBreak.Width) \ 2


            Addtop_BR = ToolbarMain.Top + ToolbarMain.Height

            ' at far left there is a label - for now center it most of the time
            AddWidth_BR = (panelTimeUntilReset.Width) + 16 + panelEffectiveBpm.Width
            ' Centre the reset and BPM panels across the form. If they would come within 16 of the
            ' timer group, pull them left of it, but never past 0.
            IxFormStartLeft = (MeScaleWidth - AddWidth_BR) \ 2
            If IxFormStartLeft + AddWidth_BR + 16 > panelTimer0.Left Then
                IxFormStartLeft = ZeroOrGreaterInt32(panelTimer0.Left - 16 - AddWidth_BR)
            End If
            CenterRout.PanelMove(panelTimeUntilReset, IxFormStartLeft, Addtop_BR, -1)

            CenterRout.PanelMove(panelEffectiveBpm, IxFormStartLeft + panelTimeUntilReset.Width + 16, Addtop_BR + 2, -1)


            ' this part gets skipped if resizing a window using the parent resize factor ratio
            If Not ResizeChildFromParent Then

                ' get tabcontrol division and loop to resize
                If DvDanceInfoRec.DvScreenMode <> 2 Then

                    ' just place the inactive ones
                    ' start at the top of the tabs
                    IxLoopRowTopStart = BigTop
                    ' resize everyone
                    For IxFrameLoopX = 0 To 37
                        ' hide everyone but active
                        ShowSmallFrameFlag = (IxFrameLoopX <> DvActiveFrameIndex)
                        ' is not current frame and is visible
                        If ShowSmallFrameFlag Then
                            ShowSmallFrameFlag = FrameInfoRec(IxFrameLoopX).VisibleFlag
                        End If
                        ' if it is visible, but not the active frame
                        If ShowSmallFrameFlag Then
                            ' ----- set the top and height of the control 
                            SSTab(IxFrameLoopX).SetBounds(DisplayWidthTotalLeft + 1, IxLoopRowTopStart, DisplayWidthTotalRight, NVisibleFrameBig)
                            ' increment the top start
                            IxLoopRowTopStart = IxLoopRowTopStart + NVisibleFrameBig
                            ' ----- fill the tabcontrol
                            ' fill in the other frames
                            If IsSequenceFrame(IxFrameLoopX) Then
                                ' A sequence frame with no sequences shows placeholder text
                                ' instead of being left blank.
                                If FrameInfoRec(IxFrameLoopX).NSeqInFrame <= 0 Then
                                    RichTextBox1(IxFrameLoopX).Text = "Frame is empty"
                                End If
                            End If
                            lblSeqInfo(IxFrameLoopX).Visible = False
                            RefreshMain(IxFrameLoopX, 0, 0, TabPage(IxFrameLoopX).Width - 0 * 2, TabPage(IxFrameLoopX).Height - 0 * 2, 1)
                        End If
                    Next IxFrameLoopX
                    tvSelectFrame.SetBounds(DisplayWidthTotalLeft + 1, BigTop, DisplayWidthTotalRight, HeightLeftOver)
                End If

                ' The frame list replaces the stacked frames only in mode 1 with the list setting
                ' on. Visible is assigned only when it changes.
                UseListFlag = (DanceViewX.DanceViewSettings.UseListToSelectFlag And DvDanceInfoRec.DvScreenMode = 1)

                If tvSelectFrame.Visible <> UseListFlag Then
                    tvSelectFrame.Visible = UseListFlag
                End If
                If UseListFlag Then
                    tvSelectFrame.BringToFront()
                End If

            End If

            ' Which frames show: mode 2 only the left and right pair, with the active one in
            ' ActiveCaption colours; mode 3 only the active frame; mode 1 every visible frame.
            For IxFrameLoopX = 0 To 37
                ' normal color
                LngInactiveBackcolor = System.Drawing.SystemColors.Control
                LngInactiveForecolor = System.Drawing.SystemColors.ControlText
                Select Case DvDanceInfoRec.DvScreenMode
                    Case 2
                        Select Case IxFrameLoopX
                            Case LeftFrameIndex, RightFrameIndex
                                RefreshDisplayFlag = FrameInfoRec(IxFrameLoopX).VisibleFlag
                                ' the active one has a different color
                                If IxFrameLoopX = DvActiveFrameIndex Then
                                    LngInactiveBackcolor = System.Drawing.SystemColors.ActiveCaption
                                    LngInactiveForecolor = System.Drawing.SystemColors.ActiveCaptionText
                                End If
                            Case Else
                                RefreshDisplayFlag = False
                        End Select
                    Case 3
                        RefreshDisplayFlag = (IxFrameLoopX = DvActiveFrameIndex) And FrameInfoRec(IxFrameLoopX).VisibleFlag
                    Case 1
                        RefreshDisplayFlag = FrameInfoRec(IxFrameLoopX).VisibleFlag
                End Select
                SSTab(IxFrameLoopX).Visible = RefreshDisplayFlag

                With lblSeqInfo(IxFrameLoopX)
                    .BackColor = LngInactiveBackcolor
                    .ForeColor = LngInactiveForecolor
                    .AutoSize = False
                    ' to enlarge length to right edge of monitor
                    .Width = RichTextBox1(IxFrameLoopX).Width
                End With 'lblSeqInfo(IxFrameLoopX)
            Next IxFrameLoopX

            If (OptionMask And 8) <> 0 Then
                ' Adjust the node caption to match any caption change 
                ' get the node that has the tag that matches the frame
                Dim NodeFound() As TreeNode
                ' Tree nodes are keyed by the frame index as text, and all levels are searched. If
                ' no node matches, nothing is renamed.
                NodeFound = tvSelectFrame.Nodes.Find(DvActiveFrameIndex.ToString, True)
                ' if the node was found 
                If NodeFound.Length > 0 Then
                    NodeFound(0).Text = RemoveExtraSpaces(TabCaptionGet(DvActiveFrameIndex), 0)
                End If
            Else
                ' select frame populate 
                SelectFramePopulate()
            End If
            SelectButtonsUpdateColor()
            UpdateNavButtons()
            UpdateDateVisibility2()
            If GridControlDate.Visible Then


                ' if at a valid point
                If FrameInfoRec(DvActiveFrameIndex).NSeqInFrame > 0 Then
                    SeqDbAndSeqIndexFromDvActiveFrameIndex(SeqDbName, SeqIndex)
                End If

                With RichTextBox1(DvActiveFrameIndex)
                    ' The grid is anchored to the bottom right of the active text box, converted
                    ' to form coordinates by adding BigTop and the frame's left edge.
                    AddWidth_BR = .Left + .Width
                    AddHeight_BR = .Top + .Height
                End With
                AddHeight_BR += BigTop
                AddWidth_BR += SSTab(DvActiveFrameIndex).Left
                DateGridX.DateGridPopulate(GridControlDate, SeqDbName, SeqIndex, cmdDateOpen, cmdDateClose, AddWidth_BR, AddHeight_BR, DateGridDataTable)

                DateGridX.DateGridUpdateColumnVisibility(GridControlDate)


            End If


            ' set the timers to front after the resize
            With panelTimer0
                .Visible = Not FullHeightFlag
                .BringToFront()
            End With
            With panelTimer1
                .Visible = FullHeightFlag
                .BringToFront()
            End With
            cmdCloseWindow.Visible = FullHeightFlag




            ' The toggle sits at the top right. In full height mode the close button and then the
            ' second timer panel follow to its left, each with an 8 gap.
            AddLeft_BR = ClientRectangle.Width - cmdToggleFullHeightMode.Width
            ButtonMove(cmdToggleFullHeightMode, AddLeft_BR, 0, -1)
            ' move the close to the left of that
            If FullHeightFlag Then
                AddLeft_BR = AddLeft_BR - cmdCloseWindow.Width - 8
                ButtonMove(cmdCloseWindow, AddLeft_BR, 0, -1)
                'Position this relative to the last AddLeft_BR
                AddLeft_BR = AddLeft_BR - panelTimer1.Width - 8
                PanelMove(panelTimer1, AddLeft_BR, 0, -1)
            End If

            ' flag whether the main frame has been done
            If CntrlAlreadyPopulatedFlag Then
                ' skip the redo
            Else
                ' do it here
                If ((OptionMask And 1) = 0) Then
                    UpdateMainFrame(DvActiveFrameIndex)
                End If
            End If

            ' Highlight the highlighted line
            If DanceViewX.DanceViewSettings.HighlightRowFlag Then
                If (OptionMask And 4) <> 0 Then
                    LineHighlight(0)
                Else
                    LineHighlight(HighlightedLine)
                End If
            End If

            ' Must follow the layout, because FinalRefresh reads the active frame's bounds. Focus
            ' is given last, after everything has moved.
            FinalRefresh()
            PositionNowPlaying()

            ' last
            GiveFocus(2)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        InMeFlag = False
    End Sub

    ''' <summary>
    ''' Places the toolbars, borders and help panel on the active frame and sets the frame buttons.
    ''' Frames 0 to 21 are sequence frames with the sequence toolbar, 24 to 35 use the document
    ''' toolbar, 36 and 37 have their own toolbars, and 22 and 23 have none.
    ''' </summary>
    Private Sub FinalRefresh()
        Dim DoFrameInfoLabel As Boolean
        Dim OkColor As Boolean

        Try
            ' calculate width and top start
            CalcNVisibleFrame()

            ' domain specific - when in double screen mode, the left one is assumed to be the active one
            If DvDanceInfoRec.DvScreenMode = 2 Then
                ' if doing both screens, make sure the DvActiveFrameIndex is on one of the two screens
                With DvDanceInfoRec
                    ' In mode 2 the active frame must be one of the two shown; otherwise the left
                    ' one takes over.
                    If DvActiveFrameIndex <> LeftFrameIndex And DvActiveFrameIndex <> RightFrameIndex Then
                        ' make the left one active
                        DvActiveFrameIndex = LeftFrameIndex
                    End If
                End With
            End If

            ' if an invalid DvActiveFrameIndex
            If DvActiveFrameIndex = -1 Then
                ' find a valid frame
                GetValidDvActiveFrameIndex()
            End If

            OkColor = True

            ' move screens on top
            Dim DoDocumentFlag As Boolean
            Dim DoSeqFlag As Boolean
            DoDocumentFlag = False
            DoSeqFlag = False

            ' select the proper toolbar
            Select Case DvActiveFrameIndex
                Case 0 To 21
                    ' SEQUENCE frame
                    DoSeqFlag = SeqInfoVisible(DvActiveFrameIndex)
                Case 24 To 35
                    ' CS
                    DoDocumentFlag = True
                Case 36
                    ' 3x5 page

                Case 37
                    ' getout
                Case 22, 23

                ' Any index outside 0 to 37, including -1, hides both toolbars and skips all
                ' placement. That keeps the array lookups below from using it. Only values other
                ' than -1 raise the message.
                Case Else
                    If DvActiveFrameIndex <> -1 Then
                        MsgBox("FinalRefresh: DvActiveFrameIndex=" & DvActiveFrameIndex)
                    End If
                    ToolbarSequence.Visible = False
                    ToolbarDocument.Visible = False
                    OkColor = False
            End Select
            If OkColor Then
                lblSeqInfo(DvActiveFrameIndex).Visible = SeqInfoVisible(DvActiveFrameIndex)
                GridControlDate.BringToFront()
                cmdDateClose.BringToFront()
                cmdDateOpen.BringToFront()
                Dim AddLeft_BR As Integer
                Dim AddLeft As Integer, AddTop As Integer, AddWidth As Integer, AddHeight As Integer
                Dim MoveLeft As Integer, MoveTop As Integer, MoveWidth As Integer, MoveHeight As Integer
                Dim WidthAvail As Integer

                With SSTab(DvActiveFrameIndex)
                    AddLeft = .Left
                    AddTop = .Top
                    AddWidth = .Width
                    AddHeight = .Height
                End With 'SSTab(DvActiveFrameIndex)


                ' start in left of column
                AddLeft_BR = AddLeft + 8
                ' wide frames aren't wide enough for all of the toolbars
                ' --- shrink them so that they fit
                WidthAvail = AddWidth - 16


                ' SEQUENCE TOOLBAR here 
                With ToolbarSequence
                    ' Both toolbars are right aligned inside the active frame, 10 from its right
                    ' edge. Width is capped at the frame width minus 16, and left never goes below
                    ' the frame left plus 8. Example: frame 0 to 500 with a saved width of 300
                    ' gives left 500 - 8 - 300 - 2 = 190.
                    MoveWidth = ToolbarSequenceSaveWidth
                    If MoveWidth > WidthAvail Then
                        ' too narrow for normal width
                        MoveWidth = WidthAvail
                    End If
                    ' right aligned
                    MoveLeft = AddLeft + AddWidth - 8 - MoveWidth - 2
                    If MoveLeft < AddLeft_BR Then
                        MoveLeft = AddLeft_BR
                    End If

                    MoveTop = AddTop + TabPage(DvActiveFrameIndex).Top + 6
                    CenterRout.ToolbarMove(ToolbarSequence, MoveLeft, MoveTop, MoveWidth)
                    .Visible = DoSeqFlag
                    If DoSeqFlag Then
                        .BringToFront()
                    End If
                End With 'ToolbarSequence

                ' DOCUMENT TOOLBAR here 
                With ToolbarDocument
                    MoveWidth = ToolbarDocumentSaveWidth
                    If MoveWidth > WidthAvail Then
                        ' too narrow for normal width
                        MoveWidth = WidthAvail
                    End If
                    ' right aligned
                    MoveLeft = AddLeft + AddWidth - 8 - MoveWidth - 2
                    If MoveLeft < AddLeft_BR Then
                        MoveLeft = AddLeft_BR
                    End If

                    MoveTop = AddTop + TabPage(DvActiveFrameIndex).Top + 6
                    CenterRout.ToolbarMove(ToolbarDocument, MoveLeft, MoveTop, MoveWidth)

                    .Visible = DoDocumentFlag
                    If DoDocumentFlag Then
                        .BringToFront()
                    End If
                End With 'ToolbarDocument


                ' MOVE THE VARIOUS TOOLBARS BELOW
                With ToolbarSightCall
                    If DvActiveFrameIndex <> 36 Then
                        .Visible = False
                    Else
                        ' location
                        MoveLeft = (SSTab(36).Width - 6) - .Width
                        MoveTop = 2
                        ToolbarMove(ToolbarSightCall, MoveLeft, MoveTop, -1)
                        .Visible = True
                    End If
                End With

                With ToolbarGetout
                    If DvActiveFrameIndex <> 37 Then
                        .Visible = False
                    Else
                        ' location
                        MoveLeft = (SSTab(37).Width - 6) - .Width
                        MoveTop = 2
                        ToolbarMove(ToolbarGetout, MoveLeft, MoveTop, -1)
                        .Visible = True

                        ' navigation buttons to the left of the toolbar
                        MoveLeft = MoveLeft - 8 - cmdGetoutCoupleIncrement.Width
                        CenterRout.ButtonMove(cmdGetoutCoupleIncrement, MoveLeft, MoveTop, -1)
                        MoveLeft = MoveLeft - 8 - cmdGetoutRotate.Width
                        CenterRout.ButtonMove(cmdGetoutRotate, MoveLeft, MoveTop, -1)


                    End If
                End With


                Dim BorderOffset As Integer
                Dim BorderTop As Integer
                Dim BorderBottomOffset As Integer
                Dim LeftDeltaRight As Integer
                Dim LeftDeltaWidth As Integer

                BorderOffset = 3

                ' notes to help with border setup
                ' there are some differences between the 3 frame types
                '   -the tab positions are different for each
                Dim TabItemSize As Size
                ' Four 3 pixel panels draw a border around the active frame below its tabs. The
                ' top starts at tab item height + 39, shifted per frame type. Example: a height of
                ' 20 gives 59, or 43 for a document frame.
                TabItemSize = SSTab(DvActiveFrameIndex).ItemSize
                BorderTop = TabItemSize.Height + 39


                BorderBottomOffset = 0
                LeftDeltaWidth = 4
                LeftDeltaRight = 4

                If IsDocCsOrLyFrame(DvActiveFrameIndex) Then
                    BorderTop = BorderTop - 16
                ElseIf DvActiveFrameIndex = 36 Then
                    BorderTop = BorderTop - 6
                    LeftDeltaWidth = 3
                    LeftDeltaRight = -4
                    BorderBottomOffset = -1
                ElseIf DvActiveFrameIndex = 37 Then
                    BorderTop = BorderTop + 2
                    LeftDeltaWidth = 3
                    LeftDeltaRight = -4
                    BorderBottomOffset = -1
                End If


                MoveLeft = AddLeft + LeftDeltaWidth
                MoveTop = AddTop + BorderTop
                MoveWidth = BorderOffset
                MoveHeight = AddHeight - BorderTop - BorderBottomOffset
                panelBorderLeft.SetBounds(MoveLeft, MoveTop, MoveWidth, MoveHeight)

                MoveLeft = AddLeft + AddWidth - LeftDeltaRight - BorderOffset
                panelBorderRight.SetBounds(MoveLeft, MoveTop, MoveWidth, MoveHeight)

                MoveLeft = AddLeft + LeftDeltaWidth
                MoveTop = AddTop + BorderTop
                MoveWidth = AddWidth - LeftDeltaWidth - LeftDeltaRight
                MoveHeight = BorderOffset
                panelBorderTop.SetBounds(MoveLeft, MoveTop, MoveWidth, MoveHeight)

                MoveTop = AddTop + AddHeight - BorderBottomOffset - BorderOffset
                panelBorderBottom.SetBounds(MoveLeft, MoveTop, MoveWidth, MoveHeight)

                ' split help info if necessary
                DoFrameInfoLabel = (DvDanceInfoRec.DvScreenMode = 2 And NVisibleFrame > 1)

                With panelSplitHelp
                    If DoFrameInfoLabel Then
                        MoveWidth = lblSplitHelp.Left + lblSplitHelp.Width + 4

                        ' just above the top of the active frame
                        MoveTop = AddTop - .Height - 4

                        MoveLeft = (MeScaleWidth - MoveWidth) \ 2

                        PanelMove(panelSplitHelp, MoveLeft, MoveTop, MoveWidth)
                    End If
                    .Visible = DoFrameInfoLabel
                End With 'panelSplitHelp

            End If


            DoFrameInfoLabel = IsSequenceFrame(DvActiveFrameIndex)
            ' Use and Hold apply to sequence frames only. Hold is hidden on frame 21 and Use is
            ' disabled on frame 20.
            cmdUse.Visible = DoFrameInfoLabel
            cmdHold.Visible = DoFrameInfoLabel _
                And (DvActiveFrameIndex <> 21)

            cmdUse.Enabled = (DvActiveFrameIndex <> 20)
            cmdHold.Enabled = (DvActiveFrameIndex <> 21)
            With cmdHeldMoveToAnotherFrame
                ' only visible for the holding board
                .Visible = (DvActiveFrameIndex = 21)
                OkColor = .Visible
            End With 'cmdHeldMoveToAnotherFrame

            ' special flags for pizza screens
            DoFrameInfoLabel = (DvDanceInfoRec.DvScreenMode = 2 And NVisibleFrame > 0)
            panelBorderLeft.Visible = DoFrameInfoLabel
            panelBorderTop.Visible = DoFrameInfoLabel
            panelBorderRight.Visible = DoFrameInfoLabel
            panelBorderBottom.Visible = DoFrameInfoLabel
            If DoFrameInfoLabel Then
                ToolbarSequence.BringToFront()
                panelBorderLeft.BringToFront()
                panelBorderTop.BringToFront()
                panelBorderRight.BringToFront()
                panelBorderBottom.BringToFront()
                If MusicControl1.Visible Then
                    MusicControl1.BringToFront()
                End If

            End If

            ' adding document toolbar
            If DoDocumentFlag Then
                ToolbarDocument.BringToFront()
            End If

            UpdateButtons()

            ' sightcall and getout
            panelSightCallOuter.Visible = SSTab(36).Visible
            panelGetoutOuter.Visible = SSTab(37).Visible

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub cmdDateClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDateClose.Click
        DanceViewDisplay.ShowDates = False
        UpdateDateVisibility()
        ' Closing the dates returns focus to the main window. Opening them leaves focus where it
        ' was.
        GiveFocus(1)

    End Sub

    Private Sub cmdDateOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDateOpen.Click
        DanceViewDisplay.ShowDates = True
        UpdateDateVisibility()
    End Sub


    ''' <summary>
    ''' Pushes each music window that is loaded behind this one before bringing this form forward.
    ''' The flags keep it from touching forms that are not loaded.
    ''' </summary>
    Public Sub MeSetFocusToMe()
        Try
            If MusicPlayerLoadedFlag Then
                ' send the user's mediaplayer to the back
                FormMusicPlayer.SendToBack()
            End If


            If MusicLoadFromDbLoadedFlag Then
                FormMusicLoadFromDb.SendToBack()
            End If

            If MusicHistoryLoadedFlag Then
                FormMusicHistory.SendToBack()
            End If

            If MusicDanceHistoryLoadedFlag Then
                FormMusicDanceHistory.SendToBack()
            End If

            If MusicCompositeHistoryLoadedFlag Then
                FormMusicCompositeHistory.SendToBack()
            End If

            If MusicQuickListLoadedFlag Then
                FormMusicQuickList.SendToBack()
            End If


            ' brings this window as the main window to the front
            WindowRoutX.WindowBringToForeground(Me.Handle)


            ' tries to set the toplevel focus to the window
            NorleniaMisc.FormSetFocus(Me)

            GiveFocus(2)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub cmdTimerSettings_ClickEvent(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdTimerSettings.Click
        Me.MeShowPreferences(32)
    End Sub


    ''' <summary>
    ''' Starting either timer hands focus back to the main window so keys keep reaching it.
    ''' </summary>
    Private Sub MeTimerStartBreak()
        ' start the break timer
        TipTimer.StartTimer(clsTipTimer.EnumTipTimerType.Break)
        ' give focus back to the main window
        GiveFocus(1)
    End Sub

    Private Sub MeTimerStartTip()
        ' start the tip timer
        TipTimer.StartTimer(clsTipTimer.EnumTipTimerType.Tip)
        ' give focus back to the main window
        GiveFocus(1)
    End Sub

    Private Sub MeTipTimerStop()
        Try
            ' stop the timer
            TipTimer.StopTimer()

            ' give focus back to the main window
            GiveFocus(1)

            ' Focus passes through both start buttons before it is returned to the control that
            ' was active.
            Dim SaveActive As Control
            SaveActive = Me.ActiveControl
            SetFocusTo(cmdTimerStartBreak)
            SetFocusTo(cmdTimerStartTip)
            SetFocusTo(SaveActive)
            SaveActive = Nothing

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

    End Sub

End Class
