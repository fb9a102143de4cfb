Option Strict Off
Option Explicit On

#Region "Imports statements"
Imports VB = Microsoft.VisualBasic
Imports System.ComponentModel
#End Region

Partial Public Class frmDanceView
    Inherits System.Windows.Forms.Form
#Region "Form common data"
    '========================================================================================
    '  Form common data
    '========================================================================================

    'Membership private data
    Private DoEditTextFlag As Boolean
    '===============================================================================
    'Timer to handle sight calls
    Private TimerSightCallActiveFlag As Boolean
    ''' <summary>
    ''' TimerSightCallLastInd 0 together with TimerSightCallLastKey Space means no sight key is
    ''' pending.
    ''' </summary>
    Private TimerSightCallLastInd As Integer
    Private TimerSightCallLastKey As System.Windows.Forms.Keys
    '----------------------------
    '----------------------------
    '----------------------------
    Private SightNDisplayed As Integer 'Actual # currently displayed
    '----------------------------
    Private CueSheetIsFromCsDbFlag As Boolean
    '----------------------------
    Private CurrentPositionLoadedFlag As Boolean 'Set when CurrentPosition form is loaded,
    '                                              clear when closed;
    '----------------------------
    '----------------------------

    Const REG_SIGHT_NCOL = "DanceViewSightNCol"
    Const REG_SIGHT_NROW = "DanceViewSightNRow"
    '----------------------------
#End Region
#Region "Dancer view subs"
    '========================================================================================
    '  Dancer view subs
    '========================================================================================

    'Area - Dancer view registry constants & data
    Private Const REG_DVCP_FONT_NAME As String = "DanceViewCurrentPositionFontName"
    Private Const REG_DVCP_FONT_SIZE As String = "DanceViewCurrentPositionFontSize"
    Private Const REG_DVCP_DANCER_SIZE As String = "DanceViewCurrentPositionDancerSize"
    Private Const REG_DVCP_VERY_FTT As String = "DanceViewCurrentPositionFtt"
    'Window location Left, Top, Width, Height
    Private Const REG_DVCP_LEFT As String = "DanceViewCurrentPositionLeft"
    Private Const REG_DVCP_TOP As String = "DanceViewCurrentPositionTop"
    Private Const REG_DVCP_WIDTH As String = "DanceViewCurrentPositionWidth"
    Private Const REG_DVCP_HEIGHT As String = "DanceViewCurrentPositionHeight"

    Private DvcpRec As DvcpStructure
    Private DvcpTB() As Integer 'Toolbar subscripts
    '--------------------------------------------------------------------------------------
    'Dancer view routines
    '--------------------------------------------------------------------------------------
    Const DVCP_DANCER_SIZE_MAX = 120
    Private DvcpMoveIpFlag As Boolean
    Private DvcpStartPoint As System.Drawing.Point

    Private Sub DvcpRefresh()
        Dim WidthExtra, HeightExtra, PanelWmin, PanelHmin, PanelW, PanelH As Integer
        Dim DvW, DvH, DvL, DvT As Integer 'Formation bitmap L,T,W,H
        Dim Xgap As Integer 'Formation bitmap right margin
        Dim ToolbarGap As Integer
        Dim DvcpLx, DvcpLy As Integer
        Try
            With rtfDvcpAfter
                .Font = FontChangeNameSize(.Font, DvcpRec.DanceViewCurrentPositionFontName, DvcpRec.DanceViewCurrentPositionFontSize)
                .Text = ""
                .SelectionColor = System.Drawing.Color.Black
                .SelectionFont = FontChangeBold(.SelectionFont, False)
                .SelectedText = "After  "
                .Refresh()
            End With
            With lblDvcpHidden
                .Font = FontNameSizeBoldItalic(DvcpRec.DanceViewCurrentPositionFontName, DvcpRec.DanceViewCurrentPositionFontSize, True, False)
                .Text = Ampersand("After  ")
                ' The hidden label gets the bold form of the same text. Its size plus 16 pixels of
                ' padding sets the text box size, and the picture starts directly below that box.
                DvW = .Width + 16
                DvH = .Height + 16
            End With
            rtfDvcpAfter.SetBounds(8, 40, DvW, DvH)
            PanelH = PictureDvcpAfter.Height
            PanelW = PictureDvcpAfter.Width
            DvT = 40 + DvH
            DvL = PictureDvcpAfter.Left
            PictureDvcpAfter.Top = DvT
            ' This is measured after rtfDvcpAfter has moved to top 40, so it is the gap between
            ' the toolbar and the text. The same gap is added below the picture as the bottom
            ' margin.
            ToolbarGap = rtfDvcpAfter.Top - (ToolbarDvcp.Top + ToolbarDvcp.Height)
            If DvW > PanelW Then
                PanelW = DvW
            End If
            With PanelCurrentPosition
                'Maintain the upper left
                PanelWmin = .Width
                PanelHmin = .Height
                WidthExtra = PanelWmin - .ClientRectangle.Width
                HeightExtra = PanelHmin - .ClientRectangle.Height
                ' Width is the border plus the picture's left offset plus the wider of the picture
                ' and the text box. Height is the border plus the picture top plus the picture
                ' height plus the bottom gap.
                PanelW = WidthExtra + DvL + PanelW
                PanelH = HeightExtra + DvT + PanelH + ToolbarGap
                ' The left and top stay as they are, so the upper left corner keeps its place.
                ' With Left 100, old width 200 and new width 250, Left stays 100 and the right
                ' edge moves to 350.
                DvcpLx = PanelCurrentPosition.Left
                DvcpLy = PanelCurrentPosition.Top
                'Optionally maintain the lower right
                If DvcpRec.LowerX <> 0 AndAlso DvcpRec.LowerY <> -1 Then
                    DvcpLx = DvcpRec.LowerX - PanelW
                    DvcpLy = DvcpRec.LowerY - PanelH
                End If
                .SetBounds(DvcpLx, DvcpLy, PanelW, PanelH)
            End With
        Catch ex As Exception
            ' Errors that map to Err.Number 5 (invalid procedure call or argument) are dropped
            ' without a message.
            If Err.Number <> 5 Then
                ExceptionMessage(ex, "")
            End If
        End Try
    End Sub
    Public Sub DvcpInvalidFormation()
        Try
            rtfDvcpAfter.Visible = False
            PictureDvcpAfter.Visible = False
            ' DvcpRefresh then sizes the panel from this small picture, so the body is 133 pixels
            ' wide unless the text box needs more.
            PictureDvcpAfter.Height = 4
            PictureDvcpAfter.Width = 133

            DvcpRefresh()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub DvcpFormClosed()
        Try

            PanelCurrentPosition.Visible = False
            CurrentPositionLoadedFlag = False
            'commit position
            RegistryWriteInt32(REG_DVCP_LEFT, PanelCurrentPosition.Left)
            RegistryWriteInt32(REG_DVCP_TOP, PanelCurrentPosition.Top)
            RegistryWriteInt32(REG_DVCP_WIDTH, PanelCurrentPosition.Width)
            RegistryWriteInt32(REG_DVCP_HEIGHT, PanelCurrentPosition.Height)
            RegistryWriteBoolean(REG_DVCP_VERY_FTT, False) 'default
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub DvcpToolbarInitialize()

        Try
            'Initialize toolbar images
            TbInit(ToolbarDvcp, MainX.MasterImageList, DvcpTB)

            ' Each button's Tag is matched against these DvcpTB entries in
            ' DvcpToolbarMain_ItemClicked, so every entry must stay paired with the action
            ' dispatched there.
            TbAdd(ToolbarDvcp, DvcpTB(3), 257, "Dancers at Clicked Location")
            TbSep(ToolbarDvcp)

            TbAdd(ToolbarDvcp, DvcpTB(2), 31, "Formation size")
            TbAdd(ToolbarDvcp, DvcpTB(1), 33, "Font")
            TbSep(ToolbarDvcp)
            TbAdd(ToolbarDvcp, DvcpTB(0), 81, "Formation bitmap")

            TbMinimizeWidth(ToolbarDvcp, False)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    '--------------------------------------------------------------------------------------
    Private Sub DvcpToolbarMain_ItemClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarDvcp.ItemClicked
        ' A click that arrives while an earlier toolbar action is still running, for example while
        ' its dialog is open, is ignored.
        Static InProcess As Boolean = False
        Dim ToolItem As System.Windows.Forms.ToolStripItem = eventArgs.ClickedItem
        If InProcess Then
            Exit Sub
        End If
        InProcess = True
        Select Case Val(ToolItem.Tag)
            Case DvcpTB(0)
                DvcpFormationBitmap()
            Case DvcpTB(2)
                DvcpInsertedFormationSize()
            Case DvcpTB(1)
                DvcpFont()
            Case DvcpTB(3)
                DancersAtClickedLocationCallBack()
        End Select
        InProcess = False
    End Sub
    Private Sub DvcpFormationBitmap()

        'Display formation frame bitmaps for all relevent dancers
        FormationViewX.FormationView(Me, DvcpRec.CurStateData, "Formation bitmap")
        DvcpResetFocus()

    End Sub

    Private Sub DvcpFont()
        Dim DidBoldItalicFlag As Boolean
        Try
            'Always bold
            FontDialogX.FontDialogBasic(DvcpRec.DanceViewCurrentPositionFontName, DvcpRec.DanceViewCurrentPositionFontSize, DidBoldItalicFlag, 0)
            ' The font is stored and the panel rebuilt only when the dialog reports a change.
            ' Focus is reset either way.
            If DidBoldItalicFlag Then
                RegistryWriteString(REG_DVCP_FONT_NAME, DvcpRec.DanceViewCurrentPositionFontName)
                RegistryWriteSingle(REG_DVCP_FONT_SIZE, DvcpRec.DanceViewCurrentPositionFontSize)
                DvcpRefresh()
            End If

            DvcpResetFocus()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub DvcpInsertedFormationSize()
        Dim DidChangeFlag As Boolean
        Try

            ' Dancer size is limited to 16 through DVCP_DANCER_SIZE_MAX (120).
            InsertedFormationSizeEdit(DvcpRec.DancerSize, DidChangeFlag, 16, DVCP_DANCER_SIZE_MAX, "Popup Formation Size")
            If DidChangeFlag Then
                RegistryWriteInt32(REG_DVCP_DANCER_SIZE, DvcpRec.DancerSize)
                ' DvcpInvalidFormation hides rtfDvcpAfter, so no formation is redrawn while an
                ' invalid one is showing.
                If rtfDvcpAfter.Visible Then
                    DvcpUpdateFormation(DvcpRec.CurStateData, DvcpRec.LowerX, DvcpRec.LowerY)
                End If
            End If

            DvcpResetFocus()

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub DvcpResetFocus()

        ' Bringing the panel to the front first keeps it above the view frames when focus returns
        ' to the form.
        PanelCurrentPosition.BringToFront()
        FormSetFocus(Me)

    End Sub
    '--------------------------------------------------------------------------------------
    Private Sub Dvcp_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureDvcpAfter.MouseMove, ToolbarDvcp.MouseMove, rtfDvcpAfter.MouseMove, PanelCurrentPosition.MouseMove
        If DvcpMoveIpFlag Then
            With PanelCurrentPosition
                ' The panel moves by how far the mouse has travelled from DvcpStartPoint, both
                ' taken in the coordinates of the control raising the event.
                .Location = New Point(.Location.X + e.X - DvcpStartPoint.X, .Location.Y + e.Y - DvcpStartPoint.Y)
            End With
        End If
    End Sub
    Private Sub Dvcp_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureDvcpAfter.MouseUp, ToolbarDvcp.MouseUp, rtfDvcpAfter.MouseUp, PanelCurrentPosition.MouseUp
        DvcpMoveIpFlag = False
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Leaving any part of the panel ends a drag, so a release outside the panel cannot leave
    ''' dragging switched on.
    ''' </summary>
    Private Sub PanelCurrentPosition_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureDvcpAfter.MouseLeave, ToolbarDvcp.MouseLeave, rtfDvcpAfter.MouseLeave, PanelCurrentPosition.MouseLeave
        DvcpMoveIpFlag = False
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub cmdDvcpClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDvcpClose.Click

        Try
            PanelCurrentPosition.Visible = False
            FormSetFocus(Me)
            ' Focus goes back to the text box of the active frame.
            SetFocusTo(RichTextBox1(DvActiveFrameIndex))
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub PanelCurrentPosition_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelCurrentPosition.Resize
        ' Keeps the close button 24 pixels in from the right edge and 3 pixels from the top at
        ' every panel size.
        ButtonMove(cmdDvcpClose, PanelCurrentPosition.Width - 24, 3, -1)
    End Sub
#End Region
#Region "Toolbar"
    Private Sub mnuCueSheetStyleHtml_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCueSheetStyleHtml.Click
        Try
            ' Does nothing when HTML style is already selected. Otherwise the choice is saved
            ' before the cue sheet is reloaded in the new style.
            If CueSheetsUseRtfFlag Then
                CueSheetsUseRtfFlag = False
                RegistryWriteBoolean("CueSheetsUseRtfFlag", CueSheetsUseRtfFlag)
                'Specify partial dirname so won't be mapped in LoadCueSheet
                MpSound.CueSheetPathname = GetCueSheetPathname(MusicToLoadRec.CueSheetPathname)
                LoadCueSheet(0, True)
                UpdateMenuCueSheet()
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub mnuCueSheetStyleRtf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCueSheetStyleRtf.Click
        Try
            If Not CueSheetsUseRtfFlag Then
                CueSheetsUseRtfFlag = True
                RegistryWriteBoolean("CueSheetsUseRtfFlag", CueSheetsUseRtfFlag)
                'Specify partial dirname so won't be mapped in LoadCueSheet
                MpSound.CueSheetPathname = GetCueSheetPathname(MusicToLoadRec.CueSheetPathname)
                LoadCueSheet(0, True)
                UpdateMenuCueSheet()
            End If
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub mnuCueSheetTwoColumns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCueSheetTwoColumns.Click
        Try
            ' Unlike the style items, this toggles on every click and always reloads the cue
            ' sheet.
            CueSheetsRtfTwoColumnsFlag = Not CueSheetsRtfTwoColumnsFlag
            RegistryWriteBoolean("CueSheetsRtfTwoColumnsFlag", CueSheetsRtfTwoColumnsFlag)
            'Specify partial dirname so won't be mapped in LoadCueSheet
            MpSound.CueSheetPathname = GetCueSheetPathname(MusicToLoadRec.CueSheetPathname)
            LoadCueSheet(0, True)
            UpdateMenuCueSheet()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub SightRowColChange()

        'Change the # rows & columns in the sight call display
        Dim DidChangeFlag As Boolean

        Try

            ' Rows run from 1 to SIGHT_MAX_NROW (10) and columns from 2 to 5.
            AskIntTwoValues("Sight Call", "Rows", 1, SIGHT_MAX_NROW, SightNRow, "Columns", 2, 5, SightNCol, DidChangeFlag, 0, AskIntTwoValuesX.AskTwoValuesIconIndex.NONE)
            If DidChangeFlag Then

                RegistryWriteInt32(REG_SIGHT_NCOL, SightNCol)
                RegistryWriteInt32(REG_SIGHT_NROW, SightNRow)

                ' For example, 3 columns by 10 rows allows 30 items on screen.
                GetoutMaxNDisplay = SightNCol * SightNRow

                'Update sight screen
                SightInitialize()

            End If
            ' Focus returns to the sight view whether or not the layout changed.
            SetFocusTo(rtfSightFocus)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub ContextMenuPopupRtf_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuPopupRtf.Opening
        Try
            Dim Flag As Boolean = True
            Dim DocIndex = DocIndexFromFrameIndex(DvActiveFrameIndex)
            ' Only documents with an index above 0 are checked; for any other index the menu items
            ' stay enabled. An empty or missing pathname disables them.
            If DocIndex > 0 Then
                Dim StrPathname As String = DocPathname(DocIndex)
                If StrPathname.Length <= 0 Then
                    Flag = False

                ElseIf Not ExistFile(StrPathname) Then
                    Flag = False
                End If
            End If
            mnuRtfEditSource.Enabled = Flag
            mnuRtfPrint.Enabled = Flag
            mnuRtfProperties.Enabled = Flag
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub
    Private Sub mnuMusicCompositeHistoryList_Click(sender As Object, e As EventArgs) Handles mnuMusicCompositeHistoryList.Click
        MusicCompositeHistoryShow()
    End Sub
#End Region
#Region "KeyDown"
    Private Sub MeProcessKeyDown(eventArgs As KeyEventArgs)

        'Handles keydown
        Dim Ctrl As Boolean
        Dim Alt As Boolean
        Alt = eventArgs.Alt
        Ctrl = eventArgs.Control
        Dim CalledFromTimerFlag As Boolean
        Dim ActiveControl As Control
        Dim FocusSaved As Boolean = False
        ActiveControl = Nothing

        Try
            'Saved focus item, if any
            If DvActiveFrameIndex = 36 Then 'Sight view

                'An I-type key pressed in Sight view?  Save the current focus, temporarily restored in MeProcessKeyDownTwo
                Select Case eventArgs.KeyCode
                    ' Only unmodified A to Z keys save focus, which are the same keys that select
                    ' sight items below.
                    Case Is >= Keys.A
                        If eventArgs.KeyCode <= Keys.Z Then
                            If Not Ctrl Then
                                If Not Alt Then
                                    FocusSaved = True
                                    ActiveControl = Me.ActiveControl
                                End If
                            End If
                        End If
                End Select
            End If
        Catch ex As Exception
        End Try

        Try

            ' DoEditTextFlag swallows exactly one key and then clears itself. Nothing below runs
            ' for that key, not even MessagePanelHide.
            If DoEditTextFlag Then
                DoEditTextFlag = False
                eventArgs.Handled = True
                GoTo SaveFocus
            End If

            '----------------------------------------------------------------------------------------------
            Select Case eventArgs.KeyCode

                ' Insert in sight view is handled before MessagePanelHide, so the message panel
                ' stays up.
                Case Keys.Insert
                    If DvActiveFrameIndex = 36 Then 'Sight view
                        eventArgs.Handled = True
                        SightRandomize(-1, -1)
                        GoTo SaveFocus
                    End If
            End Select

            'Cancel the message panel
            MessagePanelHide()

            '----------------------------------------------------------------------------------------------
            'Special check if cuesheet from database
            If Ctrl Then

                ' Ctrl with minus or plus resizes a database cue sheet only while the matching
                ' menu item is enabled. Otherwise the key falls through to the tip timer and the
                ' later checks.
                If CueSheetIsFromCsDbFlag Then
                    Select Case eventArgs.KeyCode
                        Case Keys.Subtract, Keys.OemMinus 'Local decrease
                            If mnuCueSheetDecrease.Enabled Then
                                eventArgs.Handled = True
                                MeCueSheetSizeChange(-10)
                                GoTo SaveFocus
                            End If
                        Case Keys.Add, Keys.Oemplus 'Local increase
                            If mnuCueSheetIncrease.Enabled Then
                                eventArgs.Handled = True 'Eat it
                                ' SIGHT_MAX_NROW is 10 here, the mirror of the -10 step above.
                                MeCueSheetSizeChange(SIGHT_MAX_NROW)
                                GoTo SaveFocus
                            End If

                    End Select
                End If
            End If
            '----------------------------------------------------------------------------------------------
            If TipTimer.IsActive Then
                ' Tip timer changes mark the key handled but do not exit, so the key still passes
                ' through the later view and global checks.
                Select Case eventArgs.KeyCode
                    Case Keys.Subtract, Keys.OemMinus 'Local decrease
                        eventArgs.Handled = True 'Eat it
                        TipTimer.MinuteSubtract()

                    Case Keys.Add, Keys.Oemplus 'Local increase
                        eventArgs.Handled = True 'Eat it
                        TipTimer.MinuteAdd()

                End Select
            End If
            '----------------------------------------------------------------------------------------------
            Dim I As Integer
            If DvActiveFrameIndex = 36 And Not Alt And Not Ctrl Then
                Select Case eventArgs.KeyCode
                    Case Is >= Keys.A
                        If eventArgs.KeyCode <= Keys.Z Then
                            ' Letters pick sight items 11 to 36: A gives 65 - 65 + 11 = 11 and Z
                            ' gives 90 - 65 + 11 = 36, continuing after the digit keys. Keys for
                            ' items past SightNDisplayed are ignored.
                            I = eventArgs.KeyValue - Asc(Keys.A.ToString) + 11
                            If I >= 1 And I <= SightNDisplayed Then
                                ' A selection stays pending while TimerSightCall runs. Pressing
                                ' the same item again while it is pending removes that item.
                                ' Pressing a different item first passes the pending key to
                                ' MeProcessKeyDownTwo, and then the new key becomes pending.
                                If TimerSightCallActiveFlag Then
                                    TimerSightCall.Stop()
                                    TimerSightCallActiveFlag = False
                                    If TimerSightCallLastInd = I Then
                                        'Remove current highlight
                                        TimerSightCallLastInd = 0
                                        TimerSightCallLastKey = Keys.Space
                                        eventArgs.Handled = True
                                        SightItemRemove(I)
                                        GoTo SaveFocus
                                    Else
                                        'to be deleted
                                        MeProcessKeyDownTwo(TimerSightCallLastKey, False, False, 0)
                                    End If
                                End If
                                ' The timer was stopped above if it was running, so starting it
                                ' here gives the new key a full interval.
                                TimerSightCallActiveFlag = True
                                TimerSightCallLastInd = I
                                TimerSightCallLastKey = eventArgs.KeyCode
                                TimerSightCall.Start()
                                GoTo SaveFocus
                            End If
                        End If

                    Case Keys.D0 To Keys.D9 'enable upper row numbers for sight call items
                        Select Case eventArgs.KeyCode
                            Case Keys.D1 : I = 1
                            Case Keys.D2 : I = 2
                            Case Keys.D3 : I = 3
                            Case Keys.D4 : I = 4
                            Case Keys.D5 : I = 5
                            Case Keys.D6 : I = 6
                            Case Keys.D7 : I = 7
                            Case Keys.D8 : I = 8
                            Case Keys.D9 : I = 9
                            ' D0 selects item 10 (SIGHT_MAX_NROW is 10), so the digit row covers
                            ' items 1 to 10 and the letters continue from 11.
                            Case Keys.D0 : I = SIGHT_MAX_NROW
                            Case Else : I = -1
                        End Select
                        If I > 0 Then
                            ' Same pending-key rule as the letter keys: repeating the pending
                            ' digit removes the item, and any other digit flushes the pending key
                            ' first.
                            If TimerSightCallActiveFlag Then
                                TimerSightCall.Stop()
                                TimerSightCallActiveFlag = False
                                If TimerSightCallLastInd = I Then
                                    'Remove current highlight
                                    TimerSightCallLastInd = 0
                                    TimerSightCallLastKey = Keys.Space
                                    eventArgs.Handled = True
                                    SightItemRemove(I)
                                    GoTo SaveFocus
                                Else
                                    'to be deleted
                                    MeProcessKeyDownTwo(TimerSightCallLastKey, False, False, 0)
                                End If
                            End If
                            TimerSightCallActiveFlag = True
                            TimerSightCallLastInd = I
                            TimerSightCallLastKey = eventArgs.KeyCode
                            TimerSightCall.Start()
                            GoTo SaveFocus
                        Else
                            GoTo SaveFocus
                        End If

                End Select
            End If
            If DvActiveFrameIndex = 37 And Not Alt And Not Ctrl Then 'Rotation view
                Select Case eventArgs.KeyCode
                    ' In rotation view every digit key ends processing here, so digits never reach
                    ' the global keys or the music player.
                    Case Keys.D0 To Keys.D9 'direct set individual outgoing rotation for the active sequence line
                        I = -1
                        Select Case eventArgs.KeyCode
                            Case Keys.D1 : I = 1
                            Case Keys.D2 : I = 2
                            Case Keys.D3 : I = 3
                            Case Keys.D4 : I = 4
                            Case Keys.D5 : I = 5
                            Case Keys.D6 : I = 6
                            Case Keys.D7 : I = 7
                            Case Keys.D8 : I = 8
                            Case Keys.D9 : I = 9
                            Case Keys.D0 : I = 0
                            Case Else : I = -1
                        End Select
                        'I = -1 for an invalid key, else a legal key which can be individually specified
                        If I <> -1 Then
                            GetoutSetGetoutType(I)
                            eventArgs.Handled = True
                        End If
                        GoTo SaveFocus
                End Select
            End If

            'Global key check async to any active form
SwitchKey:
            Select Case eventArgs.KeyCode

                ' Function keys always stop here, whatever the Ctrl or Alt state.
                Case Keys.F1 To Keys.F12
                    FunctionKeyProcess(eventArgs)
                    GoTo SaveFocus

                ' Outside screen mode 2, Space falls through to MeProcessKeyDownTwo and the music
                ' player.
                Case Keys.Space
                    If DvDanceInfoRec.DvScreenMode = 2 Then
                        eventArgs.Handled = True
                        ToggleFrame()
                        GoTo SaveFocus
                    End If

                Case Keys.OemQuotes
                    If IsSequenceFrame(DvActiveFrameIndex) Then
                        eventArgs.Handled = True
                        SequenceHold()
                        GoTo SaveFocus
                    End If

                Case Keys.Escape
                    eventArgs.Handled = True
                    ToggleFullHeightMode()
                    GoTo SaveFocus

                Case Keys.K 'Seq active => Display current position
                    If DanceViewSettings.HighlightRowFlag Then
                        If IsSequenceFrame(DvActiveFrameIndex) Then
                            eventArgs.Handled = True
                            MeShowPosition(DvActiveFrameIndex)
                            GoTo SaveFocus
                        End If
                    End If

                Case Keys.Enter
                    If IsSequenceFrame(DvActiveFrameIndex) Then
                        eventArgs.Handled = True
                        RtfScrollViaEnterKeySeq()
                        GoTo SaveFocus
                    ElseIf IsDocCsOrLyFrame(DvActiveFrameIndex) Or IsDocCsOrLyFrame(DvActiveFrameIndex) Then
                        If WebBrowser1(DvActiveFrameIndex).Visible Then
                        End If
                    End If

                Case Keys.OemOpenBrackets '{[}] Previous primary seq selection
                    eventArgs.Handled = True
                    NavSeqFrame(-2)
                    GoTo SaveFocus
                Case Keys.OemCloseBrackets '{]}] Next primary seq selection
                    eventArgs.Handled = True
                    NavSeqFrame(2)
                    GoTo SaveFocus
            End Select
            ' CalledFromTimerFlag can only become True through MeProcessKeyDownTwo. When it does,
            ' the key is consumed and the music player never sees it.
            MeProcessKeyDownTwo(eventArgs.KeyCode, Ctrl, Alt, CalledFromTimerFlag)
            If CalledFromTimerFlag Then 'Eat key
                eventArgs.Handled = True
                GoTo SaveFocus
            End If
            ' The last argument tells the music player whether sight view is active.
            MusicPlayerProcessKeyDown(eventArgs, False, DvActiveFrameIndex = 36)

        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try

SaveFocus:
        If FocusSaved Then
            ' DvActiveFrameIndex can change while the key is handled. The saved focus is restored
            ' only once sight view is no longer the active frame.
            If DvActiveFrameIndex <> 36 Then 'Sight view: can't set focus to an item not visible
                SetFocusTo(ActiveControl)
            End If
        End If
    End Sub
#End Region
End Class
