Option Strict On
Option Explicit On

Imports System.Runtime.InteropServices
Imports Csds2.SeqOpsEnum
Imports Csds2.TranslatedStringsVariables
Imports Csds2.FormDanceViewVariables
Imports Csds2.FormDanceViewControls
Imports Csds2.FormDanceViewSubs
Imports Csds2.BeatsX
Imports Csds2.ClassPowrprf
Imports Csds2.ConceptsX
Imports Csds2.DanceViewDisplayX
Imports Csds2.DanceViewX
Imports Csds2.DatabaseFileX
Imports Csds2.DatabaseCsdsX
Imports Csds2.DatabaseX
Imports Csds2.DefinitionDatabaseCsdsX
Imports Csds2.ExceptionRoutX
Imports Csds2.ExecuteCall1X
Imports Csds2.GridCurrentPositionX
Imports Csds2.ErrorX
Imports Csds2.FileIoX
Imports Csds2.Formation
Imports Csds2.Labels
Imports Csds2.InterLib
Imports Csds2.ListIterator
Imports Csds2.MakeStarX
Imports Csds2.MessagePanel
Imports Csds2.CallNameParse
Imports Csds2.PositionDataX
Imports Csds2.PrinterDrawIconX
Imports Csds2.RegistryX
Imports Csds2.ReportX
Imports Csds2.Ring0Variables
Imports Csds2.RtfRoutX
Imports Csds2.SearchX
Imports Csds2.SeqEditX
Imports Csds2.SeqIoRoutX
Imports Csds2.SeqLine1X
Imports Csds2.SeqRecordRoutX
Imports Csds2.ShowProgressionX
Imports Csds2.StateDataRoutinesX
Imports Csds2.SystemMetricsX
Imports Csds2.StringX
Imports Csds2.UtilX

Partial Public Class frmDanceView
    Inherits System.Windows.Forms.Form

#Region "Events sorted by objects"
    Private Sub cmdTimerCurrentMinus_Click(sender As Object, e As System.EventArgs) Handles cmdTimerCurrentMinus.Click
        Csds2X.TipTimer.MinuteSubtract
    End Sub

    Private Sub WebBrowser1PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs)
        Try

            ' In dual-screen mode the space bar switches frames, but only when TimerSpaceBar
            ' ticks, not inside this key event.
            Select Case e.KeyCode
                Case Keys.Space
                    If DvDanceInfoRec.DvScreenMode = 2 Then
                        e.IsInputKey = True
                        TimerSpaceBar.Start
                        Exit Sub
                    End If
            End Select

            Select Case e.KeyCode
                ' The sign is inverted: Ctrl+minus passes +1 and Ctrl+plus passes -1. Keep this
                ' pairing in step with HtmlZoomChange.
                Case Keys.Subtract, Keys.OemMinus
                    If e.Control Then
                        e.IsInputKey = True
                        HtmlZoomChange(1)
                        Exit Sub
                    End If
                Case Keys.Add, Keys.Oemplus
                    If e.Control Then
                        e.IsInputKey = True
                        HtmlZoomChange(-1)
                        Exit Sub
                    End If
            End Select

            ' Rebuilds the key with Control and Alt so that MeProcessKeyDown sees the same
            ' combination it would get from the form. Shift is not carried over.
            Dim KeyCode As Keys = e.KeyCode
            If e.Control Then KeyCode = KeyCode Or Keys.Control
            If e.Alt Then KeyCode = KeyCode Or Keys.Alt

            Dim NewEventArgs As New KeyEventArgs(KeyCode)
            NewEventArgs.Handled = False
            MeProcessKeyDown(NewEventArgs)
            ' The browser gives up the key only when the form's handler consumed it; otherwise the
            ' browser handles it as usual.
            If NewEventArgs.Handled Then e.IsInputKey = True

        Catch Ex As Exception
            ExceptionRout.ExceptionMessage(Ex, "")
        End Try
    End Sub

    Private Sub cmdLoopReset_Click(sender As Object, e As System.EventArgs) Handles cmdLoopReset.Click
        MusicX.MusicPlayerControl(MusicX.Mpc.LOOP_JUMP_TO_START)
    End Sub

    Private Sub GridGetout_DoubleClick(sender As Object, e As System.EventArgs) Handles GridGetout.DoubleClick
        GetoutView
    End Sub

    Private Sub mnuDefinitionDatabase_Click(sender As Object, e As EventArgs) Handles mnuDefinitionDatabase.Click
        DefinitionDatabaseShow
    End Sub

    Private Sub MeProgression()
        Try
            If Not IsSequenceFrame(DvActiveFrameIndex) Then Exit Sub
            If FrameInfoRec(DvActiveFrameIndex).NSeqInFrame <= 0 Then Exit Sub
            Dim SeqDb As String = string.Empty
            Dim SeqIndex As Integer
            SeqDbAndSeqIndexFromDvActiveFrameIndex(SeqDb,SeqIndex)
            If SeqIndex <= -1 Then Exit Sub

            SeqShowProgression(Me, SeqDb, SeqIndex, 0)
        Catch Ex As Exception
            ExceptionRout.ExceptionMessage(Ex, "")
        End Try
    End Sub

    Private Sub mnuShowProgression_Click(sender As Object, e As EventArgs) Handles mnuShowProgression.Click
        MeProgression()
    End Sub

    Private Sub mnuShowProgression2_Click(sender As Object, e As EventArgs) Handles mnuShowProgression2.Click
        MeProgression()
    End Sub

    Private Sub mnuHiddenProofread_Click(sender As Object, e As EventArgs) Handles mnuHiddenProofread.Click
        MeProofread()
    End Sub

    Private Sub lblSeqInfoDragDrop(sender As Object, e As DragEventArgs)
        Try
            If Not DanceViewSettings.DragEnabledFlag Then Exit Sub
            DragDestIndex = ControlArrayIndex(sender, PREFIX_LBL_SEQ_INFO)
            MessagePanelHide
            ' A drop back onto the frame it came from acts like a click on that frame. A drop on
            ' any other frame asks where to put the sequence; DragDestIndex is kept in a field so
            ' the menu handler can read it.
            If DragDestIndex = DragSourceIndex Then
                FrameChange(DragDestIndex)
            Else
                ContextMenuDragDrop.Show(e.X, e.Y)
            End If
        Catch Ex As Exception
            ExceptionRout.ExceptionMessage(Ex, "")
        End Try
    End Sub

    Private Sub lblSeqInfoDragEnter(sender As Object, e As DragEventArgs)
        Try
            If Not DanceViewSettings.DragEnabledFlag Then Exit Sub
            Dim LocalFrameIndex As Integer = ControlArrayIndex(sender, PREFIX_LBL_SEQ_INFO)
            ' The source frame is not given a Move effect here; only text data is accepted from
            ' other frames.
            If LocalFrameIndex = DragSourceIndex Then Exit Sub
            If e.Data.GetDataPresent(DataFormats.Text) Then
                e.Effect = DragDropEffects.Move
            Else
                e.Effect = DragDropEffects.None
            End If
        Catch Ex As Exception
            ExceptionRout.ExceptionMessage(Ex, "")
        End Try
    End Sub

    Private Sub RichTextBox1DragDrop(sender As Object, e As DragEventArgs)
        Try
            If Not DanceViewSettings.DragEnabledFlag Then Exit Sub
            DragDestIndex = ControlArrayIndex(sender, PREFIX_RICHTEXTBOX1)
            MessagePanelHide
            If DragDestIndex = DragSourceIndex Then
                FrameChange(DragDestIndex)
            Else
                ContextMenuDragDrop.Show(e.X, e.Y)
            End If
        Catch Ex As Exception
            ExceptionRout.ExceptionMessage(Ex, "")
        End Try
    End Sub

    Private Sub RichTextBox1DragEnter(sender As Object, e As DragEventArgs)
        Try
            If Not DanceViewSettings.DragEnabledFlag Then Exit Sub
            Dim LocalFrameIndex As Integer = ControlArrayIndex(sender, PREFIX_RICHTEXTBOX1)
            If LocalFrameIndex = DragSourceIndex Then Exit Sub
            If e.Data.GetDataPresent(DataFormats.Text) Then
                e.Effect = DragDropEffects.Move
            Else
                e.Effect = DragDropEffects.None
            End If
        Catch Ex As Exception
            ExceptionRout.ExceptionMessage(Ex, "")
        End Try
    End Sub

    Private Sub mnuDragDropAfterCurrent_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles mnuDragDropAfterCurrent.Click
        ' Placement codes passed to AfterDragDrop: 1 first, 2 before current, 3 after current, 4
        ' last.
        AfterDragDrop(3)
    End Sub

    Private Sub mnuDragDropBeforeCurrent_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles mnuDragDropBeforeCurrent.Click
        AfterDragDrop(2)
    End Sub

    Private Sub mnuDragDropFirst_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles mnuDragDropFirst.Click
        AfterDragDrop(1)
    End Sub

    Private Sub mnuDragDropLast_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles mnuDragDropLast.Click
        AfterDragDrop(4)
    End Sub

    Private Sub AfterDragDrop(ByVal MoveToSpot As Integer)
        Try
            Dim SaveDvActiveFrameIndex As Integer = DvActiveFrameIndex
            ' MoveSequenceFromActiveFrame works on DvActiveFrameIndex, so the drag source is made
            ' active for the move. The user's active frame is restored before the display
            ' refreshes.
            DvActiveFrameIndex = DragSourceIndex
            Dim ChangeHasBeenMadeFlag As Boolean
            MoveSequenceFromActiveFrame(DragDestIndex, MoveToSpot, ChangeHasBeenMadeFlag)
            DvActiveFrameIndex = SaveDvActiveFrameIndex
            RefreshDisplay(0)
        Catch Ex As Exception
            ExceptionRout.ExceptionMessage(Ex, "")
        End Try
    End Sub

    Private Sub mnuNewSeqGraphics_Click(sender As Object, e As EventArgs) Handles mnuNewSeqGraphics.Click
        SeqEditOldOrNew("", -1, 2+1)
    End Sub

    Private Sub MusicControl1_Play() Handles MusicControl1.Play
        MusicX.MusicPlayerControl(MusicX.Mpc.PAUSE_OR_PLAY)
    End Sub

    Private Sub mnuDisplayMusicControl_Click(sender As Object, e As EventArgs) Handles mnuDisplayMusicControl.Click
        Try
            MusicControl1.Visible = Not MusicControl1.Visible
            ' The new visibility is saved so that it applies next time as well; the menu check
            ' mark then follows it.
            RegistryWriteBoolean(REG_SHOW_MUSIC_CONTROL, MusicControl1.Visible)
            mnuDisplayMusicControl.Checked = MusicControl1.Visible
        Catch Ex As Exception
            ExceptionRout.ExceptionMessage(Ex, "")
        End Try
    End Sub

    Private Sub mnuHiddenParse_Click(sender As Object, e As EventArgs) Handles mnuHiddenParse.Click
        MeParse
    End Sub


    Private Sub RichTextBox1PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs)
        Dim LocalFrameIndex As Integer = ControlArrayIndex(sender, PREFIX_RICHTEXTBOX1)
        Try
            Select Case e.KeyCode
                Case Keys.E
                    If e.Control Then
                        DoEditTextFlag = True
                        DvEditSeq(False)
                    End If
            End Select
        Catch Ex As Exception
            ExceptionRout.ExceptionMessage(Ex, "")
        End Try
    End Sub

    Private Sub cmdCloseWindow_Click(sender As Object, e As EventArgs) Handles cmdCloseWindow.Click
        Close
    End Sub

    Public Sub DanceHistoryUpdateMenu()
        Try
            Csds2X.DanceHistory.UpdateMenu(mnuDanceHistory, mnuDashDanceHistory)
        Catch Ex As Exception
            ExceptionRout.ExceptionMessage(Ex, "")
        End Try
    End Sub

    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        ' The base method is not called, so the form raises no KeyPress event and every typed
        ' character is marked handled.
        e.Handled = True
    End Sub

    Private Sub mnuDisplayAsymmetric_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDisplayAsymmetric.Click
        Try
            DanceViewDisplay.ShowAsymmetric = Not DanceViewDisplay.ShowAsymmetric
            mnuDisplayAsymmetric.Checked = DanceViewDisplay.ShowAsymmetric
            UpdateAllFrames(0)
        Catch Ex As Exception
            ExceptionRout.ExceptionMessage(Ex, "")
        End Try
    End Sub

    Private Sub TimerSpaceBar_Tick(sender As Object, e As EventArgs) Handles TimerSpaceBar.Tick
        TimerSpaceBar.Stop
        ToggleFrame
    End Sub

    Public Sub UpdateAllFrames(Optional OptionMask As Short = 0)
        ' The value -2 shows up in the exception text when the failure happened before the frame
        ' loop started.
        Dim LocalFrameIndex As Integer = -2
        Try
            If SkipUpdateAllFramesFlag Then Exit Sub
            If Not Csds2X.DanceViewLoadedFlag Then Exit Sub

            CalcNVisibleFrame
            Dim ErrorMessage As String = ""

            ' Frame indices 0 to 37 cover every frame, visible or not.
            For LocalFrameIndex = 0 To 37
                If FrameInfoRec(LocalFrameIndex).VisibleFlag Then
                    If IsSequenceFrame(LocalFrameIndex) Then
                        ' Bit 1 of OptionMask skips rebuilding the sequence frame text; browser
                        ' frames are still refreshed.
                        If (OptionMask And 1) = 0 Then
                            With FrameInfoRec(LocalFrameIndex)
                                If .DanceFrameRecIndex <= -1 Then
                                    .SmallRtfStr = " Frame is empty"
                                Else
                                    With DanceFrameRecArray(.DanceFrameRecIndex)
                                        Dim DanceFrameSeqDb As String = .SeqDb.Trim
                                        Dim DanceFrameSeqIndex As Integer = .SeqIndex
                                        Dim ErrorCode As EnumSeqIoError
                                        Dim DatabaseFirstRecord As SeqFirstRecord = Csds2X.SeqDatabaseList.FirstRecGet(DanceFrameSeqDb, ErrorCode)
                                        If ErrorCode <> EnumSeqIoError.SUCCESS
                                            FrameInfoRec(LocalFrameIndex).SmallRtfStr = GetErrorStr(DanceFrameSeqDb, DanceFrameSeqIndex)
                                        Else If DanceFrameSeqIndex >= DatabaseFirstRecord.StartSeqIndex AndAlso DanceFrameSeqIndex <= DatabaseFirstRecord.EndSeqIndex Then
                                            LocalSeqDatabase.DatabaseOpen(DanceFrameSeqDb, 0, ErrorCode)
                                            Dim SeqRecord As SeqRecord = LocalSeqDatabase.DataRecGet(DanceFrameSeqIndex, ErrorCode, 1)
                                            If ErrorCode = EnumSeqIoError.SUCCESS Then
                                                FrameGetSeqInfo(LocalFrameIndex)
                                            End If
                                        Else
                                            Dim h As String = "Sequence " & DanceFrameSeqDb & "-" & DanceFrameSeqIndex _
                                                         & vbCrLf & "Index " & DanceFrameSeqIndex _
                                                         & " is outside legal range of " & DatabaseFirstRecord.StartSeqIndex _
                                                         & " to " & DatabaseFirstRecord.EndSeqIndex & "."
                                            FrameInfoRec(LocalFrameIndex).SmallRtfStr = h
                                        End If
                                    End With

                                End If
                                SetCaption(LocalFrameIndex)
                            End With
                        End If
                    Else        'is doc, cs, or ly
                        With WebBrowser1(LocalFrameIndex)
                            If .Visible Then
                                ' Only the active browser frame gets the HTML context menu.
                                If LocalFrameIndex = DvActiveFrameIndex Then
                                    .ContextMenuStrip = ContextMenuHtml
                                Else
                                    .ContextMenuStrip = Nothing
                                End If
                                If IsDocCsOrLyFrame(LocalFrameIndex) Then .Refresh
                            End If
                        End With
                    End If
                End If
            Next LocalFrameIndex
            If ErrorMessage.Length > 0 Then
                Csds2.MyMsgBox2X.MyMsgBox2NoReturn(ErrorMessage, MsgBoxStyle.Exclamation, "Error reading sequence(s)", MyMsgBox2X.MMB2.MICROPHONE, 0, 0, 0, "", "", "")
            End If
            UpdateMenuEdit
            RefreshDisplay(0)
            Me.Refresh
        Catch Ex As Exception
            Dim StrTemp As String = "LocalFrameIndex = " & LocalFrameIndex
            ExceptionRout.ExceptionMessage(Ex, StrTemp)
        End Try
    End Sub

    Private Sub TimerUpdatePict_Tick(sender As Object, e As EventArgs) Handles TimerUpdatePict.Tick
        ' TimerUpdatePict, TimerSpaceBar and TimerAfterActivate act as one-shot delays: each stops
        ' itself before doing its work.
        TimerUpdatePict.Stop
        UpdatePicture
    End Sub

    Private Sub TimerAfterActivate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAfterActivate.Tick
        Try
            TimerAfterActivate.Stop()
            UpdateMainFrame(DvActiveFrameIndex)
            If DanceViewSettings.HighlightRowFlag Then LineHighlight(HighlightedLine)
            DancerPositionPopupUpdate

        Catch Ex As Exception
            ExceptionRout.ExceptionMessage(Ex, "")
        End Try
    End Sub

    Private Sub UpdatePicture()
        ' Static guard against re-entry, because UpdatePicture can be reached again while it is
        ' still running. Running is cleared after the Try block, so an exception does not leave
        ' the routine locked out.
        Static Running As Boolean = False
        If Running Then Exit Sub
        Running = True
        Dim ErrorCode As EnumSeqIoError
        Try
            Dim j As Integer
            Dim k As Integer
            If HighlightedLine <= 0 Then
                NCurrentSeqText = 0
            Else If String.IsNullOrEmpty(UpdatePictSeqDb) Then
            Else If UpdatePictSeqIndex <= 0 Then
            Else
                If Not CurrentSeqDataValidFlag Then
                    CurrentSeqText = SeqTextArrayFromSeqRec(UpdatePictSeqRec, 5)
                    ' Element 0 is unused, so the usable lines are 1 to NCurrentSeqText. For
                    ' example, a length of 11 gives 10 lines.
                    NCurrentSeqText = CurrentSeqText.Length - 1 'First element is not used

                    'REMOVE parenthesized creditation line, like (DSFD 1987's 1 tag break)
                    If NCurrentSeqText > 0 AndAlso CurrentSeqText(1).StartsWith("((") AndAlso CurrentSeqText(1).Contains("))") Then
                        NCurrentSeqText -= 1
                        For j = 1 To NCurrentSeqText
                            CurrentSeqText(j) = CurrentSeqText(j + 1)
                        Next
                    End If

                    'REMOVE (#formation#) lines
                    For j = NCurrentSeqText To 1 Step -1
                        If CurrentSeqText(j) = "(#formation#)" Then
                            NCurrentSeqText -= 1
                            For k = j To NCurrentSeqText
                                CurrentSeqText(k) = CurrentSeqText(k + 1)
                            Next k
                        End If
                    Next j

                    For j = 1 To NCurrentSeqText
                        SeqLineRemoveFormatting(CurrentSeqText(j))
                    Next j

                    Dim FoundInfoRecord As ExecuteCall1X.FoundInfoRecord
                    Dim ExecuteCallRecord As ExecuteCall1X.ExecuteCallRecord = ExecuteCall1X.ExecuteCallInit("frmDanceView.UpdateMainFrame")

                    Dim DatabaseFirstRecord As SeqFirstRecord = Csds2X.SeqDatabaseList.FirstRecGet(UpdatePictSeqDb, ErrorCode)
                    If ErrorCode = EnumSeqIoError.SUCCESS Then
                        Dim ResultStateData As DatabaseCsdsX.StateDataRecord = Nothing  'formation at end of this line
                        ResultStateData.Initialize
                            Dim SquareUpParameter As Integer = 0
                            If DatabaseFirstRecord.SeqType = 4 Then SquareUpParameter = SquareUpParameterFromModuleType(DatabaseFirstRecord.ModuleFrom)
                            ' Every line is danced from this squared-up starting formation. Only
                            ' sequence type 4 derives a square-up parameter from the module; all
                            ' other types use 0.
                            Dim StartingStateData As StateDataRecord = StateDataSquareUp(DatabaseFirstRecord.NDancer, SquareUpParameter , DatabaseFirstRecord.HexFlag, DatabaseFirstRecord.SixDancer123Flag, 0)
                        CurrentSeqStateData(0) = CopyOfStateDataRecord (StartingStateData)

                        Dim CallNameArray(200) As Short
                        ' Each line starts from the formation left by the line before, so once one
                        ' line fails, every later line is also marked invalid.
                        Dim LineOkFlag As Boolean = True
                        For j = 1 To NCurrentSeqText
                            Dim NCallName As Integer
                            Dim FixedFlag As Boolean
                            If LineOkFlag Then
                                Dim TempLine As String = CurrentSeqText(j)
                                UndoStar(TempLine)
                                ParseCallNameFewerArguments(TempLine, NCallName, CallNameArray, FixedFlag)
                                If Not FixedFlag Then
                                    LineOkFlag = False
                                Else If j > MAX_N_CURDATA Then
                                    LineOkFlag = False
                                End If
                            End If
                            If LineOkFlag Then
                                If NCallName = 0 Then
                                    CurrentSeqStateData(j) = CopyOfStateDataRecord (StartingStateData)
                                Else

                                    Call ExecuteCall(ExecuteCallRecord, StartingStateData, ResultStateData, CallNameArray, NCallName, FoundInfoRecord, ExecuteCall1X.XEQ.DANCE)
                                    If Not FoundInfoRecord.FoundFlag Then    'call not found
                                        LineOkFlag = False
                                    Else
                                        ' The result becomes the starting formation for the next
                                        ' line. This chaining is why the lines must be processed
                                        ' in order, from 1 upward.
                                        StartingStateData = CopyOfStateDataRecord (ResultStateData)
                                        CurrentSeqStateData(j) = CopyOfStateDataRecord (ResultStateData)
                                    End If  'call found
                                End If
                            End If  'LineOkFlag
                            ' The same bound protects CurrentSeqLineValid; lines beyond
                            ' MAX_N_CURDATA are parsed but not recorded.
                            If j <= MAX_N_CURDATA Then CurrentSeqLineValid (j) = LineOkFlag
                        Next   'next line of sequence text
                        ' Marked current only once rebuilt, so the early branches and a failed
                        ' header read leave it to be rebuilt on the next call.
                        CurrentSeqDataValidFlag = True
                    End If

                End If  'CurrentSeqDataValidFlag

                With PanelCurrentPosition
                    ' AndAlso keeps CurrentSeqLineValid from being indexed past MAX_N_CURDATA when
                    ' a line beyond the stored range is highlighted.
                    If HighlightedLine <= MAX_N_CURDATA AndAlso CurrentSeqLineValid(HighlightedLine) Then
                        ' A value of -1 for both coordinates means no automatic placement. They
                        ' stay at -1 when auto-positioning is off, or when the screen mode or
                        ' active frame matches no case below.
                        Dim PassedLowerX As Integer = -1
                        Dim PassedLowerY As Integer = -1
                        If DanceViewSettings.AutoPositionFormationWindowFlag Then
                            ' Negative on purpose: adding it pulls the window left by the width of
                            ' a vertical scrollbar. The title bar height is a fixed 24 pixels and
                            ' is not read from the system.
                            Dim VerticalScrollwidth As Integer = - SystemMetric(SM.XVSCROLL)
                            Dim TitlebarHeight As Integer = 24
                            Select Case DvDanceInfoRec.DvScreenMode
                                Case 2  'DualScreen, place next to opposite dancer
                                    ' In dual-screen mode the window is anchored to the
                                    ' lower-right corner of the other frame, not the active one.
                                    ' If the active frame is neither the left nor the right frame,
                                    ' nothing is placed.
                                    If DvActiveFrameIndex = LeftFrameIndex Then
                                        With SSTab(RightFrameIndex)
                                            PassedLowerX = Me.Left + .Left + .Width + VerticalScrollwidth
                                            PassedLowerY = Me.Top + .Top + .Height + TitlebarHeight
                                        End With
                                    Else If DvActiveFrameIndex = RightFrameIndex Then
                                        With SSTab(LeftFrameIndex)
                                            PassedLowerX = Me.Left + .Left + .Width + VerticalScrollwidth
                                            PassedLowerY = Me.Top + .Top + .Height + TitlebarHeight
                                        End With
                                    End If
                                Case 1  'SingleScreen, use text window
                                    With SSTab(DvActiveFrameIndex)
                                        ' In single-screen mode the horizontal anchor comes from
                                        ' the right edge of panelTimer0 rather than from the tab.
                                        PassedLowerX = Me.Left + panelTimer0.Left + panelTimer0.Width + VerticalScrollwidth
                                        PassedLowerY = Me.Top + .Top + .Height + TitlebarHeight
                                    End With
                                 Case 3  'QuadScreen, use text window
                                    With SSTab(DvActiveFrameIndex)
                                        PassedLowerX = Me.Left + .Left + .Width + VerticalScrollwidth
                                        PassedLowerY = Me.Top + .Top + .Height + TitlebarHeight
                                    End With
                             End Select
                        End If
                        DvcpUpdateFormation(CurrentSeqStateData(HighlightedLine), PassedLowerX, PassedLowerY)
                    Else
                        DvcpInvalidFormation
                    End If
                    PanelCurrentPosition.BringToFront() 'ensure window is not hidden behind GridCurrentPosition
                End With   'with PanelCurrentPosition

            End If       'if (HighlightedLine <= 0) then
        Catch Ex As Exception
            ExceptionRout.ExceptionMessage(Ex, "")
        End Try

        DancerPositionPopupUpdate
        Running = False
    End Sub

    Private Sub mnuMusicRecorder_Click(sender As Object, e As EventArgs) Handles mnuMusicRecorder.Click
        MusicX.MusicRecorderShow
    End Sub


#End Region

#Region "Events sorted by name"

    Private Sub TransparentPanelMouseDown(sender As Object, e As MouseEventArgs)
        Dim LocalFrameIndex As Integer = ControlArrayIndex(sender, PREFIX_TRANSPARENT_PANEL)
        FrameChange(LocalFrameIndex)
    End Sub

    Private Sub Me_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        Dim j As Integer
        ' Frames 20 to 37 are the ones with browser controls here. Every visible one except the
        ' active frame has its overlay panel repainted after a resize.
        For j = 20 To 37
            If j <> DvActiveFrameIndex Then
                If WebBrowser1(j).Visible Then TransparentPanelCurrentPosition(j).Invalidate
            End If
        Next j
        RefreshDisplay(0)
    End Sub

    Private Sub mnuDisplayOptionHighlightRow_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles mnuDisplayOptionHighlightRow.Click
        DanceViewSettings.HighlightRowFlag = Not DanceViewSettings.HighlightRowFlag
        DanceViewRegistryWrite
        UpdateAfterPreferenceChange
    End Sub

    Private Sub mnuDisplayOptionShowFormation_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles mnuDisplayOptionShowFormation.Click
        DanceViewSettings.ShowFormationWindowFlag = Not DanceViewSettings.ShowFormationWindowFlag
        DanceViewRegistryWrite
        UpdateAfterPreferenceChange
    End Sub

    Public Sub DancersAtClickedLocationCallBack()
        Try
            With RichTextBox1(DvActiveFrameIndex)
                Dim SelectionStart As Integer = .SelectionStart
                Dim SelectionLength As Integer = .SelectionLength
                Dim StartingRow As Integer
                Dim StartingColumn As Integer
                RtfGetRowAndColumn(RichTextBox1(DvActiveFrameIndex), StartingRow, StartingColumn)
                ' MeShowPosition works from the caret, so the caret is moved to the start of the
                ' clicked row first. The user's selection is put back afterwards.
                RtfSetCaretToStartOfLine(RichTextBox1(DvActiveFrameIndex), StartingRow)
                MeShowPosition(DvActiveFrameIndex)
                .SelectionStart = SelectionStart
                .SelectionLength = SelectionLength
                GiveFocus(2)
            End With
        Catch Ex As Exception
            ExceptionRout.ExceptionMessage(Ex, "")
        End Try
    End Sub

    Private Sub DvcpLoad()
        Try
            DvcpRec.Init
            rtfDvcpAfter.Text = ""
            DvcpRec.CurStateData.Initialize
            DvcpRec.DanceViewCurrentPositionFontName = RegistryReadString(REG_DVCP_FONT_NAME, "Microsoft Sans Serif")
            DvcpRec.DanceViewCurrentPositionFontSize = RegistryReadFontsize(REG_DVCP_FONT_SIZE, 10)
            DvcpRec.DancerSize = RegistryReadInt32WithRange(REG_DVCP_DANCER_SIZE, 16, DVCP_DANCER_SIZE_MAX, 32)
            DvcpRec.VeryFtt = RegistryReadBoolean(REG_DVCP_VERY_FTT, True)
            DvcpToolbarInitialize

            Dim Top As Integer
            Dim Left As Integer
            Dim Height As Integer
            Dim Width As Integer
            ' With VeryFtt the window is a fixed 66 by 66 pixels in the lower-right of the
            ' full-screen area, 16 pixels in from the right. Otherwise it uses the stored bounds,
            ' defaulting to 300 each.
            If DvcpRec.VeryFtt Then
                Dim TOOLBAR_HEIGHT As Integer = 66
                Dim TOOLBAR_WIDTH As Integer = 66
                Height = TOOLBAR_HEIGHT
                Width = TOOLBAR_WIDTH
                Top = SystemMetric(SM.YFULLSCREEN) - Height
                Left = SystemMetric(SM.XFULLSCREEN) - Width - 16
            Else
                Left = RegistryReadInt32(REG_DVCP_LEFT, 300)
                Top = RegistryReadInt32(REG_DVCP_TOP, 300)
                Width = RegistryReadInt32(REG_DVCP_WIDTH, 300)
                Height = RegistryReadInt32(REG_DVCP_HEIGHT, 300)
            End If

            PanelCurrentPosition.SetBounds(Left, Top, Width, Height)
        Catch Ex As Exception
            ExceptionRout.ExceptionMessage(Ex, "")
        End Try
    End Sub

    Friend Sub DvcpUpdateFormation( ByRef PassedStateData As DatabaseCsdsX.StateDataRecord, ByVal PassedLowerX As Integer, ByVal PassedLowerY As Integer)
        Try
            ' A value of -1 in LowerX or LowerY means the caller supplied no position.
            DvcpRec.LowerX = PassedLowerX
            DvcpRec.LowerY = PassedLowerY
            PictureDvcpAfter.BackColor = Color.White
            PictureDrawFormation(PictureDvcpAfter, PassedStateData, DvcpRec.DancerSize, 0, 256, 0, 0, 0)
            DvcpRec.CurStateData = CopyOfStateDataRecord (PassedStateData)  'must set these before DvcpRefresh
            DvcpRefresh
            rtfDvcpAfter.Visible = True
            PictureDvcpAfter.Visible = True
        Catch Ex As Exception
            ExceptionRout.ExceptionMessage(Ex, "")
        End Try
    End Sub

#End Region
End Class
