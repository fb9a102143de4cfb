Partial Friend Class frmMyMsgBox
    Inherits System.Windows.Forms.Form

    ' This form was not subclassed from a standard form
    ' because it has an autoscroll property which must be set to false,
    ' but the standard form has it set to true.
    ' (and setting the property explicitly in the standard form
    ' would cause problems since not all the forms do not
    ' inherit from BaseForm).

#Region "Event Declarations"

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        InitIpFlag = True
        ThisFormFtt = True

        Try
            MyMsgBoxSearchStr = RegistryX.RegistryReadString(REG_SEARCH_STRING, "")

            If String.IsNullOrEmpty(FormCaption) Then
                Me.Text = My.Application.Info.AssemblyName
            Else
                Me.Text = FormCaption
            End If

            ' With bit &H80 the toolbar setting is read from the registry, using True by default.
            ' Otherwise bit &H40 alone decides it.
            If (OptionMaskTwo And &H80) <> 0 Then
                ToolbarVisibleFlag = RegistryX.RegistryReadBoolean(REG_TOOLBAR_VISIBLE, True)
            Else
                ToolbarVisibleFlag = (OptionMaskTwo And &H40) <> 0
            End If

            ' A per-program value keyed by RegistryHeader overrides the global toolbar setting.
            If RegistryHeader.Length > 0 Then
                ' can override global setting with setting by individual program.
                ToolbarVisibleFlag = RegistryX.RegistryReadBoolean(RegistryHeader & REG_SUB_SHOW_TOOLBAR, ToolbarVisibleFlag)
            End If

            ButtonSetPictureFromImageList(cmdCallFromScreen, LocalImageList, 0, 0, 0)
            ButtonSetPictureFromImageList(cmdNewDance, LocalImageList, 32, 0, 0)
            ButtonSetPictureFromImageList(cmdReEdit, LocalImageList, 1, 0, 0)
            ButtonSetPictureFromImageList(cmdYes, LocalImageList, 2, 0, 0)
            ButtonSetPictureFromImageList(cmdNo, LocalImageList, 3, 0, 0)
            ButtonSetPictureFromImageList(cmdClose, LocalImageList, 4, 0, 0)
            ButtonSetPictureFromImageList(cmdAbort, LocalImageList, 5, 0, 0)
            ButtonSetPictureFromImageList(cmdDebugOff, LocalImageList, 19, 0, 0)

            MenuSetIconFromImageList(mnuEditSelectAll, LocalImageList, 26, 0)
            MenuSetIconFromImageList(mnuEditSelectNone, LocalImageList, 27, 0)

            MenuSetIconFromImageList(mnuOpenWithNotepad, LocalImageList, 33, 0)
            MenuSetIconFromImageList(mnuPopupOpenWithNotepad, LocalImageList, 33, 0)

            Call BlueOrBlackInitCheckBox(chkWordwrap, 1)

            InitializeControlArrays()
            Call ToolbarInitialize()

            StatusBarVisibleFlag = Not ((OptionMaskThree And &H1) = 0)
            UserCanEditContentsFlag = Not ((OptionMaskTwo And &H200) = 0)

            ' Font name and size are remembered only per caller. Without a RegistryHeader the
            ' designed font is kept.
            If RegistryHeader.Length > 0 Then

                Dim DefFontName As String = "Arial"
                If (OptionMaskOne And &H1000) <> 0 Then
                    DefFontName = "Courier"
                End If
                Dim FontName As String = RegistryX.RegistryReadString(RegistryHeader & REG_SUB_FONT_NAME, DefFontName)
                Dim FontSize As Single = RegistryX.RegistryReadFontsize(RegistryHeader & REG_SUB_FONT_SIZE, 10)

                Call RtfSetFont(RichTextBox1, FontName, FontSize, False, False)
            End If

            ' The checks run in order, so when several bits are set the largest size wins: &H4000
            ' (12) over &H2000 (10) over &H1000 (9).
            Dim FontSizeOverride As Single = -1
            If (OptionMaskThree And &H1000) <> 0 Then
                FontSizeOverride = 9
            End If
            If (OptionMaskThree And &H2000) <> 0 Then
                FontSizeOverride = 10
            End If
            If (OptionMaskThree And &H4000) <> 0 Then
                FontSizeOverride = 12
            End If
            If FontSizeOverride <> -1 Then
                Call RtfFontSizeSet(RichTextBox1, FontSizeOverride)
                txtHeader.Font = FontChangeSize(txtHeader.Font, FontSizeOverride)
                lblPrompt.Font = FontChangeSize(lblPrompt.Font, FontSizeOverride)
            End If

            With txtHeader
                .Text = HeaderStr.Trim
                If (OptionMaskThree And &H40) <> 0 Then
                    .Font = FontChangeBold(.Font, True)
                End If
                If .Text.Length > 0 Then
                    .Height = FontGetTextHeight(.Font, .Text)
                Else
                    .Visible = False
                    .Height = 0
                End If
            End With

            Dim SizeAlreadySet As Boolean = False
            ' The saved size is used only when the caller passed neither a width nor a height;
            ' both must be zero or less.
            If RegistryHeader.Length > 0 AndAlso DesiredWidth <= 0 And DesiredHeight <= 0 Then
                Dim MinimizeBit As Int16 = Convert.ToInt16(2)
                Dim DefState As Int16
                If (OptionMaskOne And &H4) <> 0 Then
                    DefState = MinimizeBit
                Else
                    DefState = Convert.ToInt16(0)
                End If

                ' A stored state of 2 opens the window maximized. Any other value restores the
                ' saved width (range 200 to 20000) and height (range 266 to 20000), with the
                ' current size as the default.
                If RegistryX.RegistryReadInt16(RegistryHeader & REG_SUB_STATE, DefState) = MinimizeBit Then
                    Me.WindowState = FormWindowState.Maximized
                Else
                    DesiredWidth = RegistryX.RegistryReadInt32WithRange(RegistryHeader & REG_SUB_WIDTH, 200, 20000, Me.Width)
                    DesiredHeight = RegistryX.RegistryReadInt32WithRange(RegistryHeader & REG_SUB_HEIGHT, 266, 20000, Me.Height)
                    SizeAlreadySet = True
                End If
            Else
                ' A caller-supplied size is applied later unless bit &H4 asks for a maximized
                ' window.
                If (OptionMaskOne And &H4) <> 0 Then
                    Me.WindowState = FormWindowState.Maximized
                Else
                    ' Parameters were passed.
                    SizeAlreadySet = True
                End If
            End If

            CatchKeystrokesFlag = Not ((OptionMaskTwo And &H1) = 0)

            With lblPrompt
                If (OptionMaskTwo And &H10) <> 0 Then
                    .Text = ""
                    .Height = 0
                Else
                    .Text = Ampersand(PromptStr.Trim)
                    .Height = FontGetTextHeight(.Font, .Text)
                End If
                If .Text.Length <= 0 Then
                    .Visible = False
                End If
            End With

            ' This runs after the registry font is applied, so bit &H1000 always forces Courier
            ' New and keeps the size already chosen.
            If (OptionMaskOne And &H1000) <> 0 Then
                Call RtfSetFont(RichTextBox1, "Courier New", RichTextBox1.Font.Size, False, False)
            End If

            ' Word wrap is on unless bit &H2000 is set. A per-caller registry value overrides that
            ' default.
            WordWrapFlag = (OptionMaskOne And &H2000) = 0
            If RegistryHeader.Length > 0 Then
                WordWrapFlag = RegistryX.RegistryReadBoolean(RegistryHeader & REG_SUB_WORDWRAP, WordWrapFlag)
            End If

            Call UpdateWordWrap()

            Dim ContentStr As String
            Dim EditSourceOK As Boolean

            ' Handle the default memo (with the text to be displayed) and the title string.
            ' For compatibility with prior programs, this program must handle the case when MessageStr
            ' has the value to be displayed (MessageStr as value) as well as the case
            ' when it has the name of the file containing the value (MessageStr as file name)

            If (OptionMaskTwo And &H2) <> 0 Then
                'MessageStr contains the name of a file with the text to display 
                Me.Tag = MessageStr
                Dim CannotOpen As Boolean
                ContentStr = FileContentsReadString(MessageStr, CannotOpen)

                ' Only names ending in the ".TXT" extension enable editing and opening with
                ' another program. The length check rejects names too short to carry one.
                EditSourceOK = MessageStr.Length >= 4 AndAlso
                    GetFileExtension(MessageStr, True) = ".TXT"
            Else
                'MessageStr contains the value of the text to display 
                Me.Tag = PromptStr
                ContentStr = MessageStr
                mnuDashBefProperties.Visible = False
                mnuFileProperties.Visible = False
                mnuDashRefresh.Visible = False
                mnuRefresh.Visible = False
                ' Hides TB(10) with the item before it and TB(0) with the item after it, because
                ' the text has no file behind it.
                TbButtonSetVisible(Toolbar1, TB(10), False)
                TbButtonSetVisible(Toolbar1, TB(10) - 1, False)
                TbButtonSetVisible(Toolbar1, TB(0), False)
                TbButtonSetVisible(Toolbar1, TB(0) + 1, False)
                EditSourceOK = False
            End If

            mnuDashEditSource.Visible = EditSourceOK
            mnuEditSource.Visible = EditSourceOK
            mnuOpenWith.Visible = EditSourceOK
            TbButtonSetVisible(Toolbar1, TB(4), EditSourceOK)
            TbButtonSetVisible(Toolbar1, TB(4) - 1, EditSourceOK)
            TbButtonSetVisible(Toolbar1, TB(5), EditSourceOK)
            txtUrl.Text = MessageStr

            ' Slots 1 to 8 map to fixed buttons. An empty text keeps the designed caption and
            ' image. A custom text drops the image, and a width is applied only when it is
            ' positive. cmdNewDance has no slot.
            For ListIdx As Int32 = 1 To 8

                If Not String.IsNullOrEmpty(MyMsgBoxButtonText(ListIdx)) Then
                    Select Case ListIdx
                        Case 1
                            With cmdCallFromScreen
                                .Text = MyMsgBoxButtonText(ListIdx)
                                If MyMsgBoxButtonWidth(ListIdx) > 0 Then
                                    .Width = MyMsgBoxButtonWidth(ListIdx)
                                End If
                                .Image = Nothing
                                ' The designed tooltip no longer matches a caller's caption, so it
                                ' is cleared.
                                Call ToolTip1.SetToolTip(cmdCallFromScreen, "")
                            End With
                        Case 2
                            With cmdReEdit
                                .Text = MyMsgBoxButtonText(ListIdx)
                                If MyMsgBoxButtonWidth(ListIdx) > 0 Then
                                    .Width = MyMsgBoxButtonWidth(ListIdx)
                                End If
                                .Image = Nothing
                            End With
                        Case 3
                            With cmdYes
                                .Text = MyMsgBoxButtonText(ListIdx)
                                If MyMsgBoxButtonWidth(ListIdx) > 0 Then
                                    .Width = MyMsgBoxButtonWidth(ListIdx)
                                End If
                                .Image = Nothing
                            End With
                        Case 4
                            With cmdNo
                                .Text = MyMsgBoxButtonText(ListIdx)
                                If MyMsgBoxButtonWidth(ListIdx) > 0 Then
                                    .Width = MyMsgBoxButtonWidth(ListIdx)
                                End If
                                .Image = Nothing
                            End With
                        Case 5
                            With cmdClose
                                .Text = MyMsgBoxButtonText(ListIdx)
                                If MyMsgBoxButtonWidth(ListIdx) > 0 Then
                                    .Width = MyMsgBoxButtonWidth(ListIdx)
                                End If
                                .Image = Nothing
                            End With
                        Case 6
                            With cmdOK
                                .Text = MyMsgBoxButtonText(ListIdx)
                                If MyMsgBoxButtonWidth(ListIdx) > 0 Then
                                    .Width = MyMsgBoxButtonWidth(ListIdx)
                                End If
                                .Image = Nothing
                            End With
                        Case 7
                            With cmdDebugOff
                                .Text = MyMsgBoxButtonText(ListIdx)
                                If MyMsgBoxButtonWidth(ListIdx) > 0 Then
                                    .Width = MyMsgBoxButtonWidth(ListIdx)
                                End If
                                .Image = Nothing
                            End With
                        Case 8
                            With cmdAbort
                                .Text = MyMsgBoxButtonText(ListIdx)
                                If MyMsgBoxButtonWidth(ListIdx) > 0 Then
                                    .Width = MyMsgBoxButtonWidth(ListIdx)
                                End If
                                .Image = Nothing
                            End With
                    End Select
                End If
            Next

            ' EditSourceOK is reused here only as a scratch flag for each button's visibility.
            ' ButtonCount ends as the number of visible buttons and drives the layout in MeResize.
            ButtonCount = 0

            EditSourceOK = (OptionMaskOne And &H20) <> 0
            cmdCallFromScreen.Visible = EditSourceOK
            If EditSourceOK Then
                ButtonCount += 1
            End If

            EditSourceOK = (OptionMaskThree And &H400) <> 0
            cmdNewDance.Visible = EditSourceOK
            If EditSourceOK Then
                ButtonCount += 1
            End If

            EditSourceOK = (OptionMaskOne And &H10) <> 0
            cmdReEdit.Visible = EditSourceOK
            If EditSourceOK Then
                ButtonCount += 1
            End If

            EditSourceOK = (OptionMaskOne And &H40) <> 0
            cmdOK.Visible = EditSourceOK
            If EditSourceOK Then
                ButtonCount += 1
            End If

            EditSourceOK = (OptionMaskOne And &H80) <> 0
            cmdYes.Visible = EditSourceOK
            If EditSourceOK Then
                ButtonCount += 1
            End If

            EditSourceOK = (OptionMaskOne And &H100) <> 0
            cmdNo.Visible = EditSourceOK
            If EditSourceOK Then
                ButtonCount += 1
            End If

            EditSourceOK = (OptionMaskOne And &H200) <> 0
            cmdClose.Visible = EditSourceOK
            If EditSourceOK Then
                ButtonCount += 1
            End If

            EditSourceOK = (OptionMaskOne And &H400) <> 0
            cmdDebugOff.Visible = EditSourceOK
            If EditSourceOK Then
                ButtonCount += 1
            End If

            EditSourceOK = (OptionMaskOne And &H800) <> 0
            cmdAbort.Visible = EditSourceOK
            If EditSourceOK Then
                ButtonCount += 1
            End If

            LineNumbersVisibleFlag = (OptionMaskThree And &H80) <> 0
            NRowVisibleFlag = (OptionMaskTwo And &H8) <> 0
            ' cmdHidden is parked at -100, -100 so it stays off the visible client area.
            ButtonMove(cmdHidden, -100, -100, -1)

            Call UpdateToolbarVisibility()
            Call UpdateNRowVisibility()
            Call UpdateStatusBarVisibility()
            Call UpdateLineNumbersVisibility()

            If SizeAlreadySet Then

                Dim DefX As Int32
                Dim DefY As Int32
                Dim DefWidth As Int32
                Dim DefHeight As Int32

                ScreenGetDimensions(DefX, DefY, DefWidth, DefHeight, 0)

                ' Caps the size at the screen area. A value of zero or less falls back to the
                ' form's designed size.
                If DesiredWidth > DefWidth Then
                    DesiredWidth = DefWidth
                End If

                If DesiredHeight > DefHeight Then
                    DesiredHeight = DefHeight
                End If

                If DesiredWidth <= 0 Then
                    DesiredWidth = Me.Width
                End If

                If DesiredHeight <= 0 Then
                    DesiredHeight = Me.Height
                End If

                With Me
                    ' This is one of the cases when the program has been called
                    ' without the x and y parameters for centering.
                    ' In this case, the user is opening the file directly and
                    ' the best place for centering is the screen.
                    If OwnerXCen = -1 And OwnerYCen = -1 Then
                        .Height = DesiredHeight
                        .Width = DesiredWidth
                        Call FormSizeX.FormCenterOnScreen(Me, 0)
                    Else
                        ' Keeps the window inside the area from ScreenGetDimensions. For example,
                        ' OwnerXCen 100 with width 600 and DefX 0 gives -200, which is raised to
                        ' 0. A window that would run past the right edge is pulled back by the
                        ' overflow.
                        Dim TheTop As Int32 = OwnerXCen - DesiredWidth \ 2
                        If TheTop < DefX Then
                            TheTop = DefX
                        ElseIf TheTop + DesiredWidth > DefX + DefWidth Then
                            TheTop = DefX + DefWidth - DesiredWidth
                        End If

                        Dim TheLeft As Int32 = OwnerYCen - DesiredHeight \ 2
                        If TheLeft < DefY Then
                            TheLeft = DefY
                        ElseIf TheLeft + DesiredHeight > DefY + DefHeight Then
                            TheLeft = DefY + DefHeight - DesiredHeight
                        End If
                        ' TheTop is the first argument to SetBounds, which takes x and then y, so
                        ' it sets the horizontal position and TheLeft sets the vertical one.
                        Me.SetBounds(TheTop, TheLeft, DesiredWidth, DesiredHeight)
                    End If
                End With
            End If

            If (OptionMaskTwo And &H1000) Then
                Me.MinimizeBox = False
                Me.MaximizeBox = False
            End If
            If (OptionMaskTwo And &H2000) Then
                MainMenu1.Visible = False
            End If

            TbMinimizeWidth(Toolbar1, False)

            ' This is set last since the document information may change
            ' the button information (e.g., the MRU entries)
            RtfContentsStr = ContentStr
            Call UpdateRtf()

            ' Offset form by 25, 25 if so requested and in the normal state.
            If (OptionMaskThree And &H200) <> 0 AndAlso Me.WindowState = FormWindowState.Normal Then
                Me.Left += 25
                Me.Top += 25
            End If

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub Me_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        Call MeResize()
    End Sub

    Private Sub MeResize()
        ' Moving and sizing controls below can raise Resize again. The flag makes those nested
        ' calls return at once, and it is cleared after the Try block so a caught exception does
        ' not leave later resizes blocked.
        Static ReentrantFlag As Boolean = False
        If ReentrantFlag = True Then
            Exit Sub
        End If

        ReentrantFlag = True

        Try

            Dim ScaleWidth As Int32
            Dim ScaleHeight As Int32
            GetScaleWidthHeight(Me, ScaleWidth, 290, ScaleHeight, MAX_N_LINE_NUMBER)

            ' The menu has some other properties: Visible, RightToLeft, etc.
            ' However, they do not affect the location or size
            MainMenu1.SetBounds(0, 0, 0, 0, BoundsSpecified.Location)

            CenterRout.ButtonMove(cmdHidden, -100, -100, -1)

            Dim HeightAfterOtherObjects As Int32
            ' With no buttons the text box may use the full height. Otherwise a row of
            ' cmdOK.Height plus a 12 margin is reserved at the bottom.
            If ButtonCount <= 0 Then
                HeightAfterOtherObjects = ScaleHeight
            Else
                HeightAfterOtherObjects = ScaleHeight - cmdOK.Height - 12
            End If

            Dim Top As Int32
            If (OptionMaskTwo And &H2000) = 0 Then
                ' When the menu is shown the content starts below it. With the menu hidden (bit
                ' &H2000) it starts at a fixed 8.
                Top = MainMenu1.Top + MainMenu1.Height + 4 ' Menu Bar
            Else
                Top = 8
            End If

            If Toolbar1.Visible Then
                Top += Toolbar1.Height ' Toolbar
            End If

            If txtHeader.Text.Length > 0 Then
                CenterRout.TextBoxMove(txtHeader, 8, Top, -1)
                Top += txtHeader.Height + 4
            End If

            Dim HeightAfterLblPrompt As Int32
            If lblPrompt.Text.Length > 0 Then
                ' Space left for the text box. For example, ScaleHeight 400 with a 30-high cmdOK
                ' gives 400 - 30 - 12 = 358; with Top 60 and a 20-high prompt this leaves 358 - 8
                ' - 20 - 60 - 8 = 262.
                HeightAfterLblPrompt = HeightAfterOtherObjects - 8 - lblPrompt.Height - Top - 8
            Else
                HeightAfterLblPrompt = HeightAfterOtherObjects - 8 - Top
            End If

            ' The status strip is sent to the back and its height is taken from both the text box
            ' and the button row so neither is covered.
            If StatusStrip1.Visible Then
                StatusStrip1.SendToBack()
                HeightAfterLblPrompt -= StatusStrip1.Height
                HeightAfterOtherObjects -= StatusStrip1.Height
            End If

            Dim Left As Int32
            Dim Width As Int32
            If LineNumbersVisibleFlag Then
                Left = LineWidth
                Width = ScaleWidth - LineWidth - 8
            Else
                Left = 8
                Width = ScaleWidth - 16
            End If

            RichTextBox1.SetBounds(Left, Top, Width, HeightAfterLblPrompt)

            Dim WidthAllButtons As Int32 = 0

            If cmdOK.Visible Then
                WidthAllButtons += cmdOK.Width + 8
            End If

            If cmdYes.Visible Then
                WidthAllButtons += cmdYes.Width + 8
            End If

            If cmdNo.Visible Then
                WidthAllButtons += cmdNo.Width + 8
            End If

            If cmdClose.Visible Then
                WidthAllButtons += cmdClose.Width + 8
            End If

            If cmdDebugOff.Visible Then
                WidthAllButtons += cmdDebugOff.Width + 8
            End If

            If cmdAbort.Visible Then
                WidthAllButtons += cmdAbort.Width + 8
            End If

            ' Removes the gap after the last button. With no visible button the total is -8.
            WidthAllButtons -= 8

            ' With exactly two buttons where one is cmdDebugOff, that button goes to the left edge
            ' of the text box. The remaining button is then right-aligned like a single button.
            Dim IsCancelVisible As Boolean = (ButtonCount = 2) And cmdDebugOff.Visible

            Dim ButtonLeft As Int32
            If (ButtonCount = 1) Or IsCancelVisible Then
                ' Right alignment uses cmdOK.Width whichever button is visible. Centring uses the
                ' outer Me.Width, not ScaleWidth.
                ButtonLeft = ScaleWidth - 16 - cmdOK.Width
            Else
                ButtonLeft = (Me.Width - WidthAllButtons) \ 2
            End If

            ' &H30 covers both &H10 and &H20. When either is set, the left-side buttons are packed
            ' from x = 8, and the other buttons are then placed flush right by their total width.
            ' cmdNewDance is positioned only inside this branch.
            If (OptionMaskOne And &H30) <> 0 Then
                ButtonLeft = 8

                If (OptionMaskOne And &H20) <> 0 Then
                    CenterRout.ButtonMove(cmdCallFromScreen, ButtonLeft, HeightAfterOtherObjects, -1)
                    ButtonLeft += cmdCallFromScreen.Width + 8
                End If

                If (OptionMaskThree And &H400) <> 0 Then
                    CenterRout.ButtonMove(cmdNewDance, ButtonLeft, HeightAfterOtherObjects, -1)
                    ButtonLeft += cmdNewDance.Width + 8
                End If

                If (OptionMaskOne And &H10) <> 0 Then
                    CenterRout.ButtonMove(cmdReEdit, ButtonLeft, HeightAfterOtherObjects, -1)
                End If
                ButtonLeft = ScaleWidth - 8 - WidthAllButtons
            End If

            If cmdOK.Visible Then
                CenterRout.ButtonMove(cmdOK, ButtonLeft, HeightAfterOtherObjects, -1)
                ButtonLeft += cmdOK.Width + 8
            End If

            If cmdYes.Visible Then
                CenterRout.ButtonMove(cmdYes, ButtonLeft, HeightAfterOtherObjects, -1)
                ButtonLeft += cmdYes.Width + 8
            End If

            If cmdNo.Visible Then
                CenterRout.ButtonMove(cmdNo, ButtonLeft, HeightAfterOtherObjects, -1)
                ButtonLeft += cmdNo.Width + 8
            End If

            If cmdClose.Visible Then
                CenterRout.ButtonMove(cmdClose, ButtonLeft, HeightAfterOtherObjects, -1)
                ButtonLeft += cmdClose.Width + 8
            End If

            ' cmdDebugOff is aligned with the left edge of the text box and does not advance
            ' ButtonLeft.
            If cmdDebugOff.Visible Then
                CenterRout.ButtonMove(cmdDebugOff, RichTextBox1.Left, HeightAfterOtherObjects, -1)
            End If

            If cmdAbort.Visible Then
                CenterRout.ButtonMove(cmdAbort, ButtonLeft, HeightAfterOtherObjects, -1)
                ButtonLeft += cmdAbort.Width + 8
            End If

            txtHeader.SetBounds(0, 0, RichTextBox1.Width, 0, BoundsSpecified.Width)

            Left = Toolbar1.Left + Toolbar1.Width + 16
            Top = Toolbar1.Top + (Toolbar1.Height - txtUrl.Height) \ 2
            ' If the toolbar reaches past the right edge of the text box, the width is held at
            ' zero rather than going negative.
            Width = ZeroOrGreaterInt32(RichTextBox1.Left + RichTextBox1.Width - Left)

            txtUrl.SetBounds(Left, Top, Width, 0, BoundsSpecified.X Or BoundsSpecified.Y Or BoundsSpecified.Width)

            Call UpdateNRow()

            ' Label is moved to the right place even if it is not visible.
            Left = 8
            Top = HeightAfterOtherObjects - 8 - lblPrompt.Height
            CenterRout.LabelMove(lblPrompt, Left, Top, -1)

            If (OptionMaskTwo And &H2000) = 0 Then
                ' MenuItem.MdiList can only be set in MdiContainers (ones with the IsMdiContainer property set).
                ' So instead the menubar is brought to the front.
                MainMenu1.Visible = True
                ' Brought to the front after the layout so the controls moved above do not cover
                ' the menu.
                MainMenu1.BringToFront()
            End If

            If lblNRow.Visible Then
                lblNRow.BringToFront()
            End If

            Left = Toolbar1.Left + Toolbar1.Width + 16
            Top = Toolbar1.Top + (Toolbar1.Height - chkWordwrap.Height) \ 2
            CenterRout.CheckBoxMove(chkWordwrap, Left, Top)

            Call UpdateLineNumberValues()

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
        ReentrantFlag = False
    End Sub

    Private Sub SelectButton(ByVal SelectedOption As MyMsgboxResponseEnum)
        ' The flag and the return value are set before Close, so the closing handlers can see that
        ' a button ended the dialog and which one.
        ClosingViaButtonPressFlag = True
        MyMsgBoxReturnVal = SelectedOption
        Close()
    End Sub

    Private Sub Me_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CloseIpFlag = True
        Try
            If RegistryHeader.Length > 0 Then
                Call RegistryWriteWindowState(RegistryHeader & REG_SUB_STATE, Me.WindowState)
                ' The size is saved only in the normal state, so closing while maximized keeps the
                ' previous restore size.
                If Me.WindowState = FormWindowState.Normal Then
                    Call RegistryWriteInt32(RegistryHeader & REG_SUB_WIDTH, Me.Width)
                    Call RegistryWriteInt32(RegistryHeader & REG_SUB_HEIGHT, Me.Height)
                End If
            End If

            Me.Visible = False
            RichTextBox1.Text = ""

            ' Both bits must be set: &H2 (MessageStr names a file) and &H100. For example, masks
            ' &H102 and &H302 delete the file on close, but &H100 alone never does, so a
            ' MessageStr holding display text is never passed to FileDelete.
            If (OptionMaskTwo And &H102) = &H102 Then
                Call FileDelete(MessageStr, 1)
            End If
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuClose.Click
        ' Closing from the menu returns YES.
        Call SelectButton(MyMsgboxResponseEnum.YES)
    End Sub

    Private Sub mnuWordWrap_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWordWrap.Click
        Call ToggleWordwrap()
    End Sub

    Private Sub ToggleWordwrap()
        ' A toggle that arrives while WordwrapUpdateIpFlag is set is ignored, so the flag is not
        ' flipped during an update.
        If WordwrapUpdateIpFlag = True Then
            Exit Sub
        End If
        WordWrapFlag = Not WordWrapFlag
        UpdateWordWrap()

        If RegistryHeader.Length > 0 Then
            ' Saved only for callers with a registry header. Otherwise the choice lasts for this
            ' dialog only.
            Call RegistryWriteBoolean(RegistryHeader & REG_SUB_WORDWRAP, WordWrapFlag)
        End If
    End Sub

    Private Sub mnuEditCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditCopy.Click
        Call MeSaveToClipboard()
    End Sub

    Private Sub mnuEditSelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditSelectAll.Click
        Call RtfSelectAll(RichTextBox1)
    End Sub

    Private Sub mnuEditSelectNone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditSelectNone.Click
        Call RtfSelectNone(RichTextBox1)
    End Sub

    Private Sub mnuEditSource_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEditSource.Click
        Call MeEditText()
    End Sub

    Private Sub MeEditText()
        Dim EditSourceOK As Boolean
        Dim IsOK As Boolean
        Try
            ' A True flag from the read stops the edit before the dialog is shown or the file is
            ' touched.
            Dim OriginalText As String = FileContentsReadString(MessageStr, EditSourceOK)

            If EditSourceOK = True Then
                Exit Sub
            End If

            txtHidden.Text = OriginalText
            Call BigEditX.BigEditTextBox("Edit " & FormCaption, txtHidden, BigEditX.EnumBigEditIconIndex.PENCIL, IsOK, 1, "")
            If IsOK Then
                ' A copy of the old contents is kept until the new text is written, so a failed
                ' write can put the old file back.
                Dim BackupName As String = System.IO.Path.GetTempFileName()
                System.IO.File.Copy(MessageStr, BackupName, True)
                ' The file is deleted first and the edit is abandoned if it still exists. The new
                ' text is then written only to a file that was just removed, never on top of the
                ' old contents.
                Call FileDelete(MessageStr, 1)
                If ExistFile(MessageStr) Then
                    Call FileDelete(BackupName, 0)
                    Exit Sub
                End If

                OriginalText = txtHidden.Text
                txtHidden.Text = ""
                Call FileContentsWriteString(MessageStr, OriginalText, EditSourceOK)
                ' A True flag from the write skips the refresh, so the viewer keeps the text it
                ' already had.
                If EditSourceOK Then
                    System.IO.File.Copy(BackupName, MessageStr, True)
                    Call FileDelete(BackupName, 0)
                    Exit Sub
                End If
                Call FileDelete(BackupName, 0)

                Call MeRefresh()
            End If

        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuFilePrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFilePrint.Click
        Call MePrint()
    End Sub

    Private Sub mnuFileProperties_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileProperties.Click
        Call MeProperties()
    End Sub

    Private Sub MeProperties()
        Call FileProperties(MessageStr)
    End Sub

    Private Sub mnuFileSaveAsText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileSaveAsText.Click
        Call MeSaveAsText()
    End Sub

    Private Sub mnuFileSaveAsRtf_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileSaveAsRtf.Click
        Call MeSaveAsRtf()
    End Sub

    Private Sub MeSaveAsRtf()
        Dim RtfFileHasSavedFlag As Boolean
        Dim OpenedByReferenceFlag As Boolean
        Try
            Call RtfSaveAs(RichTextBox1, OutputFolder, FormCaption, RtfFileHasSavedFlag, OpenedByReferenceFlag, 7)
            If OpenedByReferenceFlag Then
                ' Bits &H400 and &H800 are cleared before Close, so the closing code no longer
                ' sees them set.
                OptionMaskTwo = OptionMaskTwo And Not &HC00 'set 2 properties to false.
                Me.Close()
            End If
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeSaveAsText()
        Dim RtfFileHasSavedFlag As Boolean
        Dim OpenedByReferenceFlag As Boolean
        Try
            Call RtfSaveAs(RichTextBox1, OutputFolder, FormCaption, RtfFileHasSavedFlag, OpenedByReferenceFlag, 6)

            If OpenedByReferenceFlag Then
                OptionMaskTwo = OptionMaskTwo And Not &HC00 'set 2 properties to false.
                Me.Close()
            End If
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuFind_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFind.Click
        Call MeFind()
    End Sub

    Private Sub MeFind()
        Dim TwoButtonResponse As EnumFindWhatResult
        Try
            Call FindWhat(Me, MyMsgBoxSearchStr, "Find", "MyMsgBox", 10, TwoButtonResponse, MatchCaseFlag, 3)

            Select Case TwoButtonResponse
                Case EnumFindWhatResult.CANCEL
                    Exit Sub
                Case EnumFindWhatResult.NEXT, EnumFindWhatResult.PREVIOUS
                    Call UpdateButtons()
                    ' FindMask 1 asks for a case-sensitive search and 0 for a case-insensitive
                    ' one. Find Next and Find Previous reuse it until the next Find.
                    If MatchCaseFlag Then
                        FindMask = 1
                    Else
                        FindMask = 0
                    End If
                    If TwoButtonResponse = EnumFindWhatResult.NEXT Then
                        Call RtfFindNext(RichTextBox1, MyMsgBoxSearchStr, FindMask)
                    Else
                        Call RtfFindPrevious(RichTextBox1, MyMsgBoxSearchStr, FindMask)
                    End If
                    ' The search string is stored only after an actual search, not on Cancel.
                    Call RegistryWriteString(REG_SEARCH_STRING, MyMsgBoxSearchStr)
            End Select
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuFindNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFindNext.Click
        Call MeFindNext()
    End Sub

    Private Sub mnuFindPrevious_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFindPrevious.Click
        Call MeFindPrevious()
    End Sub

    Private Sub MeFindNext()
        Call RtfFindNext(RichTextBox1, MyMsgBoxSearchStr, FindMask)
    End Sub

    Private Sub MeFindPrevious()
        Call RtfFindPrevious(RichTextBox1, MyMsgBoxSearchStr, FindMask)
    End Sub

    Private Sub mnuFont_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFont.Click
        Call MeFont()
    End Sub

    Private Sub MeFont()
        Dim FontName As String
        Dim FontSize As Single
        Dim IsOK As Boolean
        Try
            With RichTextBox1.Font
                FontName = .Name
                ' SizeInPoints is used so the dialog starts from the point size whatever unit the
                ' font was made in.
                FontSize = .SizeInPoints
            End With

            Call FontDialogBasic(FontName, FontSize, IsOK, 64)

            If IsOK Then
                Call RtfSetFont(RichTextBox1, FontName, FontSize, False, False)
                If RegistryHeader.Length > 0 Then
                    Call RegistryWriteString(RegistryHeader & REG_SUB_FONT_NAME, FontName)
                    Call RegistryWriteSingle(RegistryHeader & REG_SUB_FONT_SIZE, FontSize)
                End If
                Call UpdateButtons()
            End If

            ' Line numbers are recalculated even when the dialog is cancelled.
            Call UpdateLineNumberValues()
        Catch ex As Exception
            Call ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuOpenWith_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpenWith.Click
        Call MeOpenWith()
    End Sub

    Private Sub MeOpenWith()
        Call ShellOpenWith(MessageStr)
    End Sub

    Private Sub mnuRefresh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRefresh.Click
        Call MeRefresh()
    End Sub

    Private Sub MeRefresh()
        Dim CannotOpen As Boolean
        ' The file is read again from disk, so edits made outside this window appear.
        RtfContentsStr = FileContentsReadString(MessageStr, CannotOpen)
        Call UpdateRtf()
    End Sub

#End Region

End Class
