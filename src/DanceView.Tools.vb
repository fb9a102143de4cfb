Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports DevExpress.XtraGrid
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Partial Public Class frmDanceView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Guards against re-entry: a call made while this one is still running returns at once. Every
    ''' exit after the lock is set must pass through LExitSub. A plain Exit Sub would leave the lock
    ''' set and block every later highlight.
    ''' </summary>
    Private Sub LineHighlight(ByVal DesiredLineNumber As Integer)

        Static SemaLockFlag As Boolean = False
        If SemaLockFlag Then Exit Sub
        SemaLockFlag = True

        Try

            ' Does nothing while Me_Load is running. It only acts on sequence frames.
            If FormLoadIpFlag Then GoTo LExitSub
            If Not IsSequenceFrame(DvActiveFrameIndex) Then GoTo LExitSub

            If Not DanceViewX.DanceViewSettings.HighlightRowFlag Then
                ' With highlighting switched off, the selection is hidden whenever the text box
                ' loses focus.
                RichTextBox1(DvActiveFrameIndex).HideSelection = True
                GoTo LExitSub
            End If
            DanceViewHighlightLineX.DanceViewHighlightLine(RichTextBox1(DvActiveFrameIndex), DesiredLineNumber, HighlightedLine)

            If DanceViewX.DanceViewSettings.ShowFormationWindowFlag Then
                ' The formation picture is redrawn later by TimerUpdatePict, not here. This
                ' happens only after DvcpLoad has succeeded in Me_Load.
                If CurrentPositionLoadedFlag Then
                    TimerUpdatePict.Start()
                End If
            End If

        Catch ex As System.Exception
            Call ExceptionRout.ExceptionMessage(ex, "DvActiveFrameIndex = " & DvActiveFrameIndex)
        End Try

LExitSub:
        SemaLockFlag = False

    End Sub

    ''' <summary>
    ''' Shows the position panel only when four things hold: the formation window is on, row
    ''' highlighting is on, the active frame is a sequence frame, and NCurrentSeqText is above zero.
    ''' Visible is written only when the state changes. BringToFront runs only on the switch to
    ''' visible.
    ''' </summary>
    Private Sub DancerPositionPopupUpdate()

        Dim ControlShouldBeVisibleFlag As Boolean

        Try
            ' Until Me_Load has set CurrentPositionLoadedFlag, the panel is left untouched.
            If CurrentPositionLoadedFlag Then

                ControlShouldBeVisibleFlag = (DanceViewX.DanceViewSettings.ShowFormationWindowFlag AndAlso DanceViewX.DanceViewSettings.HighlightRowFlag AndAlso IsSequenceFrame(DvActiveFrameIndex) AndAlso NCurrentSeqText > 0)

                With PanelCurrentPosition
                    If .Visible Then
                        If Not ControlShouldBeVisibleFlag Then
                            .Visible = False
                        End If
                    Else
                        If ControlShouldBeVisibleFlag Then
                            .Visible = True
                            Call .BringToFront()
                        End If
                    End If
                End With

            End If

        Catch ex As System.Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try

        ' Runs on every path, including an exception or a panel that is not loaded.
        Call GiveFocus(2)

    End Sub

    Private Sub cmdToggleFullHeightMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdToggleFullHeightMode.Click
        ToggleFullHeightMode()
    End Sub

    Private Sub GetoutSetGetoutType(ByVal PassedScindex As Integer)

        Try
            ' Changes are ignored before the first activation and while LoadSightIpFlag is set.
            ' Values set by code during loading therefore never reach DvDanceInfoRec.
            If ThisFormFtt Then GoTo LExitSub
            If LoadSightIpFlag Then GoTo LExitSub

            ' GetoutScIndex is assigned before the conversion. If Convert.ToInt16 throws
            ' OverflowException for a value outside -32768..32767, GetoutScIndex is already
            ' changed but GetoutType and GetoutPopulate are not.
            GetoutScIndex = PassedScindex
            DvDanceInfoRec.GetoutType = Convert.ToInt16(GetoutScIndex)
            GetoutPopulate()

        Catch ex As System.Exception
            Call ExceptionRout.ExceptionMessage(ex, "")

        End Try
LExitSub:
    End Sub

#Region "Activate"
    ''' <summary>
    ''' Activated fires every time the form regains focus. The static lock stops a nested activation
    ''' from running this handler twice at once.
    ''' </summary>
    Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated, Me.Shown

        Static SemaLockFlag As Boolean = False
        If SemaLockFlag Then Exit Sub
        SemaLockFlag = True

        Try
            If FormLoadIpFlag Then GoTo LExitSub

            ' KeyPreview lets Me_KeyDown see keys before the focused child control does.
            KeyPreview = True

            ' Num Lock is switched off on every activation, not only the first.
            If DanceViewX.DanceViewSettings.NumLockOffFlag Then
                NumLockX.NumLockSetState(False)
            End If

            ' One-time setup. The flag is cleared before the steps run, so a failing step is
            ' reported once and not retried on the next activation. If a step throws, the
            ' remaining steps, including the menu check marks, are skipped.
            If ThisFormFtt Then
                ThisFormFtt = False

                Try
                    panelResizeRL.BringToFront()
                    FormPropertiesNewX.FormPropertiesRestoreNew(Me, Me.Name, 0)
                    MusicX.MusicUpdateNowPlaying(2, 1)
                    UpdateMenuCueSheet()
                    MeSetFocusToMe()

                    Me.Refresh()
                    NetMisc.DoEvents()
                    timerHideMain.Start()

                    MusicControl1.Visible = RegistryX.RegistryReadBoolean(REG_SHOW_MUSIC_CONTROL, True)
                    MusicControl1.BringToFront()
                    mnuDisplayMusicControl.Checked = MusicControl1.Visible

                    GiveFocus(2)
                    TimerAfterActivate.Start()
                    Csds2X.TipTimer.StatusChange()

                    mnuDisplayOptionHighlightRow.Checked = DanceViewX.DanceViewSettings.HighlightRowFlag
                    mnuDisplayOptionShowFormation.Checked = DanceViewX.DanceViewSettings.ShowFormationWindowFlag
                    mnuDisplayOptionsAutoPositionFormationWindow.Checked = DanceViewX.DanceViewSettings.AutoPositionFormationWindowFlag

                Catch ex As System.Exception
                    Call ExceptionRout.ExceptionMessage(ex, "")
                End Try
            End If

        Catch ex As System.Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try

LExitSub:
        SemaLockFlag = False
    End Sub

#End Region

    ''' <summary>
    ''' Checks the spacing menu item whose value equals DvBlankLinePercent. The registry allows
    ''' 0..300, so a value not in PrimarySpacingArray leaves every item unchecked. mnuPrimarySpacing
    ''' needs at least as many items as PrimarySpacingArray.
    ''' </summary>
    Private Sub UpdatePrimarySpacing(ByVal RefreshFlag As Boolean)

        Dim I As Int16
        Dim Index1 As Int32

        Try

            I = DvBlankLinePercent

            For Index1 = 0 To PrimarySpacingArray.Length - 1
                mnuPrimarySpacing(Index1).Checked = (I = PrimarySpacingArray(Index1))
            Next Index1

            ' False from Me_Load only sets the check marks, because no frames are drawn yet.
            If RefreshFlag Then
                UpdateAllFrames(0)
            End If

        Catch ex As System.Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub Me_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Try
            If Me.ActiveControl IsNot Nothing Then
                If TypeOf Me.ActiveControl Is System.Windows.Forms.WebBrowser Then
                    ' When edit control is active don't process any keyboard commands.
                    Exit Sub
                End If
                ' Keys typed into the find box stay with it and are not treated as commands.
                If Me.ActiveControl.Name = "FindControl" Then
                    Exit Sub
                End If
            End If

            MeProcessKeyDown(eventArgs)

        Catch ex As System.Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Ctrl is tested before Alt, so Ctrl+Alt+Fn follows the Ctrl branch. Ctrl+F3, F4, F6, F7 and
    ''' F8 do nothing and leave the key unhandled.
    ''' </summary>
    Public Sub FunctionKeyProcess(ByVal eventArgs As System.Windows.Forms.KeyEventArgs)

        Dim Index1 As Int32
        Dim DocFrameIndex As Integer
        Dim MoveWithin3 As MoveWithinEnumeration
        Dim NavigationEnum As NavigationEnumeration

        Try
            Select Case eventArgs.KeyCode
                Case System.Windows.Forms.Keys.F1, System.Windows.Forms.Keys.F2, System.Windows.Forms.Keys.F3, System.Windows.Forms.Keys.F4, System.Windows.Forms.Keys.F5, System.Windows.Forms.Keys.F6, System.Windows.Forms.Keys.F7, System.Windows.Forms.Keys.F8, System.Windows.Forms.Keys.F9, System.Windows.Forms.Keys.F10
                    If eventArgs.Control Then
                        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
                            eventArgs.Handled = True
                            FrameChange(20)
                        ElseIf eventArgs.KeyCode = System.Windows.Forms.Keys.F2 Then
                            eventArgs.Handled = True
                            FrameChange(21)
                        ElseIf eventArgs.KeyCode = System.Windows.Forms.Keys.F5 Then
                            eventArgs.Handled = True
                            Call NavSeqFrame(0)
                        ElseIf eventArgs.KeyCode = System.Windows.Forms.Keys.F9 Then
                            eventArgs.Handled = True
                            Call NavSeqFrame(-1)
                        ElseIf eventArgs.KeyCode = System.Windows.Forms.Keys.F10 Then
                            eventArgs.Handled = True
                            Call NavSeqFrame(1)
                        End If
                    ElseIf eventArgs.Alt Then

                        ' -1 marks no mapping. The key is then left unhandled.
                        DocFrameIndex = -1
                        If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
                            DocFrameIndex = SIGHT_MAX_NROW
                        ElseIf eventArgs.KeyCode = System.Windows.Forms.Keys.F2 Then
                            DocFrameIndex = 11
                        ElseIf eventArgs.KeyCode = System.Windows.Forms.Keys.F3 Then
                            DocFrameIndex = SORT_BY_SEQ_ID_DESC
                        ElseIf eventArgs.KeyCode = System.Windows.Forms.Keys.F4 Then
                            DocFrameIndex = SORT_BY_CREATION_DATE_DESC
                        ElseIf eventArgs.KeyCode = System.Windows.Forms.Keys.F5 Then
                            DocFrameIndex = SORT_BY_DIFFICULTY_DESC
                        ElseIf eventArgs.KeyCode = System.Windows.Forms.Keys.F6 Then
                            DocFrameIndex = SORT_BY_TLM_DESC
                        ElseIf eventArgs.KeyCode = System.Windows.Forms.Keys.F7 Then
                            DocFrameIndex = 16
                        ElseIf eventArgs.KeyCode = System.Windows.Forms.Keys.F8 Then
                            DocFrameIndex = 17
                        ElseIf eventArgs.KeyCode = System.Windows.Forms.Keys.F9 Then
                            DocFrameIndex = 18
                        ElseIf eventArgs.KeyCode = System.Windows.Forms.Keys.F10 Then
                            DocFrameIndex = 19
                        End If
                        If DocFrameIndex <> -1 Then

                            eventArgs.Handled = True
                            FrameChange(DocFrameIndex)
                        End If

                    Else
                        ' Keys.F1 through Keys.F10 are consecutive values, so plain or Shift+Fn
                        ' maps to frame n-1. For example, F4 - F1 = 3.
                        Index1 = eventArgs.KeyCode - System.Windows.Forms.Keys.F1
                        eventArgs.Handled = True
                        FrameChange(Index1)
                    End If
                Case System.Windows.Forms.Keys.F11
                    ' On F11 and F12, Alt moves the sequence within the main frame, and Shift
                    ' sends it to the end. Without Alt, the keys navigate, and Ctrl goes to the
                    ' first or last. Alt wins over Ctrl.
                    If eventArgs.Alt Then
                        If eventArgs.Shift Then
                            MoveWithin3 = MoveWithinEnumeration.First
                        Else
                            MoveWithin3 = MoveWithinEnumeration.Previous
                        End If
                        eventArgs.Handled = True
                        MoveSeqWithinMainFrame(MoveWithin3)
                    Else
                        If eventArgs.Control Then
                            NavigationEnum = NavigationEnumeration.First
                        Else
                            NavigationEnum = NavigationEnumeration.Previous
                        End If
                        eventArgs.Handled = True
                        NavigateSeq(NavigationEnum)
                    End If

                Case System.Windows.Forms.Keys.F12
                    If eventArgs.Alt Then
                        If eventArgs.Shift Then
                            MoveWithin3 = MoveWithinEnumeration.Last
                        Else
                            MoveWithin3 = MoveWithinEnumeration.Next
                        End If
                        eventArgs.Handled = True
                        MoveSeqWithinMainFrame(MoveWithin3)
                    Else
                        If eventArgs.Control Then
                            NavigationEnum = NavigationEnumeration.Last
                        Else
                            NavigationEnum = NavigationEnumeration.Next
                        End If
                        eventArgs.Handled = True
                        NavigateSeq(NavigationEnum)
                    End If
            End Select

        Catch ex As System.Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim I As Int32
        Dim Temp As String
        Dim Index1 As Int32

        ' While this flag is set, LineHighlight, Me_Activated and PositionNowPlaying return early.
        ' ThisFormFtt makes the first activation after load run the one-time setup.
        FormLoadIpFlag = True
        ThisFormFtt = True
        FullHeightFlag = False
        CurrentPositionLoadedFlag = False

        Try
            Me.Text = "Loading..."

            ' Let's read all data from registry here to speed things up.
            ToolbarInitialize()

            ' Registry values are clamped. Columns are 2..5 (default 2) and rows are
            ' 1..SIGHT_MAX_NROW (default 5). GetoutMaxNDisplay is their product, for example 2 × 5
            ' = 10.
            SightNCol = RegistryX.RegistryReadInt32WithRange(REG_SIGHT_NCOL, 2, 5, 2)
            SightNRow = RegistryX.RegistryReadInt32WithRange(REG_SIGHT_NROW, 1, SIGHT_MAX_NROW, 5)
            GetoutMaxNDisplay = SightNCol * SightNRow
            SightOrientation = RegistryX.RegistryReadInt32WithRange(REG_SIGHT_ORIENTATION, 0, 1, 0)
            Call InitializeControlArrays()

            LargeFontName = RegistryX.RegistryReadString(REG_LARGE_FONT_NAME, "Arial")
            LargeFontSize = RegistryX.RegistryReadFontsize(REG_LARGE_FONT_SIZE, 22.0F)
            SmallFontName = RegistryX.RegistryReadString(REG_SMALL_FONT_NAME, "Microsoft Sans Serif")
            SmallFontSize = RegistryX.RegistryReadFontsize(REG_SMALL_FONT_SIZE, 8.0F)

            ' Clamped to 0..300, default 100. UpdatePrimarySpacing later checks the matching menu
            ' item.
            DvBlankLinePercent = RegistryX.RegistryReadInt16WithRange(REG_BLANK_LINE_PERCENT, 0, 300, 100)
            DvInsertFormationSize = RegistryX.RegistryReadInt32(REG_INSERT_FORMATION_SIZE, 30)
            NormalSplitFactor = 0.75
            Call SeqRout2X.SeqViewDisplayTypeInit(DanceViewDisplay, "DanceViewDisplay")
            Call SeqFindX.SeqFindRegistryRead(DanceViewFind, REG_FIND, 0)

            Call SetPictureRout.FormSetIcon(Me, 0)

            panelSplitMenu.BackColor = System.Drawing.Color.Transparent
            panelTimeUntilReset.BackColor = System.Drawing.SystemColors.Control
            panelTimer0.BackColor = System.Drawing.Color.Transparent
            panelTimer1.BackColor = System.Drawing.SystemColors.Control
            panelSplitHelp.BackColor = System.Drawing.Color.Transparent
            panelSightCallOuter.BackColor = System.Drawing.SystemColors.Control
            panelGetoutOuter.BackColor = System.Drawing.Color.White
            PanelGetoutButtons.BackColor = panelGetoutOuter.BackColor

            Call SetPictureRout.ButtonSetPicture(cmdTimerSettings, 64, 0)
            Call SetPictureRout.ButtonSetPicture(cmdToggleFullHeightMode, 211, 0)
            Call SetPictureRout.ButtonSetPicture(cmdCloseWindow, 117, 0)

            panelSplitHelp.Visible = False
            tvSelectFrame.Visible = False

            ' There are 38 frames, indexes 0..37. SSTab, lblSeqInfo, WebBrowser1, ZoomPercent and
            ' FrameInfoRec must each hold at least that many elements.
            For I = 0 To 37
                SSTab(I).TabPages.Item(0).Text = ""
            Next I

            ComboBoxRoutX.ComboBoxAutoIncrementEnable(comboGetoutLevelMin)
            ComboBoxRoutX.ComboBoxAutoIncrementEnable(comboGetoutLevelMax)

            AfterStateData.Initialize()
            Me.lblAfter.ForeColor = System.Drawing.SystemColors.InfoText
            Me.lblAfter.BackColor = System.Drawing.SystemColors.Info
            Me.PictureGetoutAfter.BackColor = System.Drawing.SystemColors.Info
            Me.PictureGetoutBefore.BackColor = panelGetoutOuter.BackColor
            ShowAfterFlag = True
            PictureGetoutAfter.Visible = False
            cmdAfterClose.Visible = False
            cmdShowProgression.Visible = False
            lblAfter.Visible = False
            cmdAfterOpen.Visible = False
            cmdUse.Visible = False
            cmdHold.Visible = False
            cmdHeldMoveToAnotherFrame.Visible = False

            MusicControl1.Initialize()
            NowPlayingControl1.Visible = False
            MusicControl1.Visible = False

            lblTimeUntilReset.Text = ""

            ' A VB ReDim bound is the upper index, so this gives MaxNDanceHistory + 1 slots.
            ReDim mnuDanceHistory(Csds2X.DanceHistory.MaxNDanceHistory())
            History2X.HistoryMenuCreate(mnuFile, mnuDanceHistoryPlaceHolder, mnuDanceHistory, New System.EventHandler(AddressOf mnuDanceHistoryClick))
            DanceHistoryUpdateMenu()

            SightControlsLoad()

            lblGetoutFIndText.Text = ""
            cmdGetoutFindClear.Enabled = False

            DvActiveFrameIndex = 0
            For Index1 = 0 To 37
                With SSTab(Index1)
                    .Visible = False
                    .BackColor = System.Drawing.SystemColors.Control
                    .TabStop = False
                End With
                lblSeqInfo(Index1).Text = ""
            Next Index1

            panelTimer0.Top = MainMenu1.Top + MainMenu1.Height + 1
            panelResizeRL.BackColor = System.Drawing.SystemColors.Control
            panelSightCallInner.BackColor = System.Drawing.SystemColors.Window
            panelMessage.Visible = False
            MessagePanelVisibleFlag = False

            Call DateGridX.DateGridInit(GridControlDate, DateGridInfo, DateGridDataTable)
            GridControlDate.Visible = DanceViewDisplay.ShowDates

            UpdateDragDrop()

            mnuToggleFullHeightMode.ShortcutKeyDisplayString = "Esc"
            mnuTimerTipStart.ShortcutKeyDisplayString = "T"
            mnuTimerBreakStart.ShortcutKeyDisplayString = "B"
            mnuTimerStop.ShortcutKeyDisplayString = "S"
            mnuNavigateToCueSheet.ShortcutKeyDisplayString = "C"
            mnuNavigateToLyrics.ShortcutKeyDisplayString = "V"
            mnuNavigateToSightCall.ShortcutKeyDisplayString = "Z"
            mnuFindNext.ShortcutKeyDisplayString = "N"

            ' Document menu items are numbered from 1. mnuNavigateToDocument needs an element at
            ' every index up to SORT_BY_SEQ_ID_DESC.
            For Index1 = 1 To SORT_BY_SEQ_ID_DESC
                With mnuNavigateToDocument(Index1)
                    .Text = "Document # " & CStr(Index1)
                    .ShortcutKeyDisplayString = ShortcutStrFromDocIndex(Index1)
                End With
            Next Index1

            ' Localized "Ctrl+" prefix shared by the Ctrl shortcut labels below.
            Temp = LocaleRoutX.LocaleTranslate("Ctrl") & "+"
            mnuMoveWithinToFirst2.ShortcutKeyDisplayString = "Alt+Shift+F11"
            mnuMoveWithinToPrevious2.ShortcutKeyDisplayString = "Alt+F11"
            mnuMoveWithinToNext2.ShortcutKeyDisplayString = "Alt+F12"
            mnuMoveWithinToLast2.ShortcutKeyDisplayString = "Alt+Shift+F12"
            mnuMoveSeq2.ShortcutKeyDisplayString = Temp & "M"
            mnuHiddenEditText.ShortcutKeyDisplayString = Temp & "E"
            mnuHiddenEditGraphics.ShortcutKeyDisplayString = Temp & "G"
            mnuHiddenProblemIt.ShortcutKeyDisplayString = Temp & "P"

            mnuUseIt.ShortcutKeyDisplayString = "U"
            mnuRemoveIt.ShortcutKeyDisplayString = "R"

            mnuMusicPlayer.ShortcutKeyDisplayString = "M"
            mnuTimerStop.ShortcutKeyDisplayString = "S"
            mnuTimerBreakStart.ShortcutKeyDisplayString = "B"
            mnuTimerTipStart.ShortcutKeyDisplayString = "T"
            mnuMusicDatabase.ShortcutKeyDisplayString = "D"
            mnuMusicHistoryList.ShortcutKeyDisplayString = "H"
            mnuMusicQuickList.ShortcutKeyDisplayString = "Q"
            mnuMusicSpecialEvents.ShortcutKeyDisplayString = "E"
            mnuMusicQueue.ShortcutKeyDisplayString = "I"

            mnuSquareCueSheetDatabase.ShortcutKeyDisplayString = "G"

            ' Cue sheet and document zoom show the same Ctrl+- and Ctrl++ labels. HtmlZoomChange
            ' chooses between them frame by frame.
            mnuCueSheetDecrease.ShortcutKeyDisplayString = Temp & "-"
            mnuCueSheetIncrease.ShortcutKeyDisplayString = Temp & "+"
            mnuHtmlZoomOut.ShortcutKeyDisplayString = Temp & "-"
            mnuHtmlZoomIn.ShortcutKeyDisplayString = Temp & "+"

            Csds2X.DanceViewLoadedFlag = True

            Call Csds2X.TipTimer.UpdateDisplayedTime()
            lblBackground.Visible = False

            SightSelectedIndex = -1

            GetoutInit()
            FormDanceViewFind = New frmDanceViewFind

            With Me
                panelBorderLeft.BackColor = System.Drawing.SystemColors.ActiveCaption
                panelBorderTop.BackColor = System.Drawing.SystemColors.ActiveCaption
                panelBorderRight.BackColor = System.Drawing.SystemColors.ActiveCaption
                panelBorderBottom.BackColor = System.Drawing.SystemColors.ActiveCaption
            End With

            Me.panelTimeUntilReset.BringToFront()

            UpdateFontsForRtfDocs()
            UpdatePrimarySpacing(False)

            With timerTimeOfDay
                .Interval = 1000
                .Enabled = True
            End With
            UpdateResetCountdown()

            Call UpdateEffectiveBpm()

            Call UpdateFind()

            Call UpdateTabCaption(36)

        Catch ex As System.Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try

        ' Cleared outside the Try, so a load failure does not leave the guarded handlers disabled
        ' for good.
        FormLoadIpFlag = False

        ' Kept in its own Try. CurrentPositionLoadedFlag becomes True only if DvcpLoad succeeds.
        ' Otherwise the position panel and TimerUpdatePict are never used. MeInitialize runs in
        ' either case.
        Try
            Call DvcpLoad()
            PanelCurrentPosition.Visible = False        ' Always start invisible.  Likely it will later be visible.
            CurrentPositionLoadedFlag = True
        Catch ex As System.Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ' Perform final initialization.
        Call MeInitialize()

    End Sub

#Region "Click Events"

    Private Sub Me_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        MessagePanelHide()
    End Sub
#End Region

    Private Sub Me_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize

        MeResize()

    End Sub
    Private Sub MeResize()

        Try
            ' The client width is 0 while the form is minimized.
            If Me.ClientRectangle.Width = 0 Then GoTo Exit_Sub

            ' ResizeOkayFlag is cleared when the form closes, so late resize events skip the
            ' layout work. The highlight and the now-playing position are still updated.
            If ResizeOkayFlag Then
                RefreshDisplay(0)
                If MessagePanelVisibleFlag Then
                    MessagePanelCenter()
                End If
                UpdatepanelResizeRL()
            End If
            If DanceViewX.DanceViewSettings.HighlightRowFlag Then
                LineHighlight(HighlightedLine)
            End If
            Call PositionNowPlaying()

            If ResizeOkayFlag Then
                SightResize()
                GetoutResize()
            End If

Exit_Sub:  ' We exit a level early because the execution later (lines highlight, getout resize) can fail if the resize event gets called when the form is not visible.

        Catch ex As System.Exception
            Call ExceptionRout.ExceptionMessage(ex, "")

        End Try

    End Sub
    ''' <summary>
    ''' NowPlayingControl1 sits at the left of the status strip, centered vertically. MusicControl1
    ''' sits centered horizontally, directly above the strip. Only X and Y are applied, so the zero
    ''' width and height are ignored.
    ''' </summary>
    Public Sub PositionNowPlaying()

        Dim L, T As Int32

        Try
            If FormLoadIpFlag Then Exit Sub
            If MeScaleHeight = 0 Then Exit Sub

            With NowPlayingControl1
                L = StatusStrip1.Left + 1
                ' Integer division centers the control. For example, a strip 22 high and a control
                ' 16 high give an offset of (22 - 16) \ 2 = 3.
                T = StatusStrip1.Top + (StatusStrip1.Height - .Height) \ 2
                .SetBounds(L, T, 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
                .BringToFront()
            End With

            With MusicControl1
                L = (Me.ClientRectangle.Width - .Width) \ 2
                T = StatusStrip1.Top - .Height
                .SetBounds(L, T, 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
                .BringToFront()
            End With


        Catch ex As System.Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' The static lock stops a nested close from running the teardown twice. The flag is cleared
    ''' first so other code stops treating this form as loaded. Settings are written before the find
    ''' form, the frame data and the database are released. One exception skips every later step,
    ''' including DatabaseClose and the clearing of Csds2X.FormDanceView.
    ''' </summary>
    Private Sub Me_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Static SemaLockFlag As Boolean = False
        If SemaLockFlag Then Exit Sub
        SemaLockFlag = True

        Try
            Csds2X.DanceViewLoadedFlag = False
            XtraGridRout1X.XtraGridRegistryWriteSettings(GridGetout, GRID_SAVE)
            RegistryX.RegistryWriteInt32(REG_INSERT_FORMATION_SIZE, DvInsertFormationSize)
            Call SeqRout2X.SeqViewDisplayTypeTerm(DanceViewDisplay, "DanceViewDisplay")
            Call SeqFindX.SeqFindRegistryWrite(DanceViewFind, REG_FIND)
            Call FormPropertiesNewX.FormPropertiesSaveNew(Me, Me.Name)
            FormDanceViewFind.Close()
            FormDanceViewFind = Nothing

            DvcpFormClosed()
            DanceSaveData()
            ' Set before teardown continues, so any resize raised from here on skips layout.
            ResizeOkayFlag = False

            timerTimeOfDay.Stop()
            timerHideMain.Stop()
            ReDim DanceFrameRecArray(0)
            MainX.MainHide(False)
            MusicX.MusicPlayerOnTop()
            LocalSeqDatabase.DatabaseClose()
            LocalSeqDatabase = Nothing
            NorleniaMisc.ApplicationSetFocus("")
            MainX.MainHide(False)
            Csds2X.FormDanceView = Nothing

        Catch ex As System.Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try

        SemaLockFlag = False

    End Sub

    Private Sub lblSplitHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblSplitHelp.Click
        Call ToggleFrame()
    End Sub

    Private Sub lblBackground_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblBackground.Click
        FrameChange(36)
    End Sub

    Private Sub lblHiddenSightCall_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblHiddenSightCall.Click
        FrameChange(36)
    End Sub

    'Event handlers for the File menu.

    Private Sub mnuDocumentAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDocumentAdd.Click
        MeDocumentEdit(True)
    End Sub

    Private Sub mnuWebEditFrameTitle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuWebEditFrameTitle.Click
        Call EditFrameTitle(DvActiveFrameIndex)
    End Sub

    Private Sub mnuHiddenMisc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHiddenMisc.Click
        MeSeqProperties()
    End Sub

    Private Sub mnuHiddenProblemIt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHiddenProblemIt.Click
        MeSeqProblem()
    End Sub

    Private Sub mnuHiddenViewDef_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHiddenViewDef.Click

        Dim SeqDb As String
        Dim SeqIndex As Integer

        Try
            ' Needs a sequence frame that holds at least one sequence, and a resolved SeqIndex of
            ' 0 or more.
            If Not IsSequenceFrame(DvActiveFrameIndex) Then Exit Sub
            If FrameInfoRec(DvActiveFrameIndex).NSeqInFrame <= 0 Then Exit Sub

            SeqDb = String.Empty
            SeqDbAndSeqIndexFromDvActiveFrameIndex(SeqDb, SeqIndex)
            If SeqIndex <= -1 Then Exit Sub

            DefListX.DefListBySeq(SeqDb, SeqIndex)

        Catch ex As System.Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub mnuHtmlZoomOut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHtmlZoomOut.Click
        Call HtmlZoomChange(1)
    End Sub

    Private Sub mnuHtmlZoomIn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuHtmlZoomIn.Click
        Call HtmlZoomChange(-1)
    End Sub

    ''' <summary>
    ''' A positive Delta zooms out and a negative one zooms in. Zero does nothing. The change
    ''' applies to every visible document, cue sheet and lyrics frame, not only the active one.
    ''' </summary>
    Private Sub HtmlZoomChange(ByVal Delta As Int16)

        Dim Index1 As Int32

        Try
            For Index1 = 0 To 37
                If IsDocCsOrLyFrame(Index1) Then
                    If FrameInfoRec(Index1).VisibleFlag Then
                        ' Frame 22, when its cue sheet comes from the cue sheet database, is
                        ' resized through MeCueSheetSizeChange instead of browser zoom.
                        If Index1 = 22 And CueSheetIsFromCsDbFlag Then
                            If Delta > 0 Then
                                ' Zoom-out.
                                Call MeCueSheetSizeChange(-10)
                            ElseIf Delta < 0 Then
                                ' Zoom-in.
                                Call MeCueSheetSizeChange(SIGHT_MAX_NROW)
                            End If
                        Else
                            ' Normal zoom.
                            If Delta > 0 Then
                                Call WebBrowserRoutX.WebBrowserZoomOut(WebBrowser1(Index1), ZoomPercent(Index1))
                            ElseIf Delta < 0 Then
                                Call WebBrowserRoutX.WebBrowserZoomIn(WebBrowser1(Index1), ZoomPercent(Index1))
                            End If
                        End If
                    End If
                End If
            Next

        Catch ex As System.Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try


    End Sub

    Private Sub mnuMisc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMisc.Click
        MeSeqProperties()
    End Sub

    Private Sub mnuRoundCueSheetDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRoundCueSheetDatabase.Click
        Call RoundCueRoutX.RoundCueDatabaseShow()
    End Sub

    Private Sub mnuShowEmptySeqFrames_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuShowEmptySeqFrames.Click
        Try
            Dim ActiveFrameIndex As Int32

            ' The active index is captured first, because MeInitialize runs before FrameChange
            ' restores it. DanceSaveData runs before MeInitialize, so the toggled flag is saved
            ' before the frames are rebuilt.
            ActiveFrameIndex = DvActiveFrameIndex
            With DvDanceInfoRec
                .DvShowEmptySeqFramesFlag = Not .DvShowEmptySeqFramesFlag
            End With
            DanceSaveData()
            MeInitialize()
            FrameChange(ActiveFrameIndex)

            mnuShowEmptySeqFrames.Checked = DvDanceInfoRec.DvShowEmptySeqFramesFlag

        Catch ex As System.Exception
            Call ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

End Class
