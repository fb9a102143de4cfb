Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Imports DevExpress.XtraEditors.Repository
Partial Public Class frmDanceView
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuNavigateSelectFrame As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHiddenSelectFrmae As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem33 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tvSelectFrame As System.Windows.Forms.TreeView
    Friend WithEvents mnuWebDocumentAdd As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolbarDocument As System.Windows.Forms.ToolStrip
    Friend WithEvents mnuMusicDanceHistoryList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuSelectFrame As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPopup3FrameTitle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopup3FrameBackgroundColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashBeforeMoveFrame As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFrameMoveTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFrameMoveUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFrameMoveDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFrameMoveBottom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdHeldMoveToAnotherFrame As System.Windows.Forms.Button
    Friend WithEvents mnuNavPrevSeqFrame As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavNextSeqFrame As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavPreviouslyViewedSeqFrame As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem34 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSightCall As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSightSelectLevel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSightSelectList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem35 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem36 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem37 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem38 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMoveSeqToAnotherFrame As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem39 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFramesEnumerate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerFrameChange As System.Windows.Forms.Timer

    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' Adds the Win32 WS_EX_COMPOSITED extended style, so the form and its child controls
            ' are painted bottom-to-top with double buffering.
            cp.ExStyle = cp.ExStyle Or &H2000000
            Return cp
        End Get
    End Property

    Public Sub FrameChange(ByVal NewFrameIndex As Integer)

        If NewFrameIndex = DvActiveFrameIndex Then Exit Sub

        ' A call arriving while a change is still running is not dropped. Its index is parked for
        ' TimerFrameChange, and only the latest parked index survives.
        Static InFrameChangeFlag As Boolean = False                     'TRUE IF WE ARE IN THE FRAMECHANGE ROUT
        If InFrameChangeFlag = True Then
            TimerFrameChangeNewIndex = NewFrameIndex
            TimerFrameChange.Start()
            Exit Sub
        End If
        InFrameChangeFlag = True
        Try
            Call MessagePanelHide()

            ' Frame 22, the history list, cannot be entered while the music history is updating.
            ' This leaves through ExitObjectFix rather than Exit Sub so the busy flag still gets
            ' cleared.
            If (Csds2X.MusicHistory.UpdateIpFlag = True And NewFrameIndex = 22) Then
                GoTo ExitObjectFix
            End If

            ' This must come before FrameInfoRec is indexed, because -1 has no entry there.
            If NewFrameIndex = -1 Then GoTo ExitObjectFix
            If FrameInfoRec(NewFrameIndex).VisibleFlag = False Then GoTo ExitObjectFix
            If NewFrameIndex = DvActiveFrameIndex Then GoTo ExitObjectFix   'jan05

            Dim WasSplitFrameFlag As Boolean
            WasSplitFrameFlag = False
            If DvDanceInfoRec.DvScreenMode = 2 Then                     'SPLIT SCREEBN
                Dim tempFrameIndex As Integer
                ' The left index is captured before either side is reassigned, so the history rule
                ' below uses the original left frame.
                tempFrameIndex = LeftFrameIndex
                Select Case NewFrameIndex
                    Case LeftFrameIndex, RightFrameIndex                'NEW FRAME IS ALREADY LEFT OR RIGHT
                        If DanceViewX.DanceViewSettings.HighlightRowFlag Then
                        Else
                            WasSplitFrameFlag = True
                        End If
                    Case Else                                           'NEW FRAME IS NOT ALREADY LEFT OR RIGHT
                        ' Only the side that currently holds the active frame is replaced.
                        Select Case DvActiveFrameIndex
                            Case LeftFrameIndex
                                LeftFrameIndex = NewFrameIndex
                            Case RightFrameIndex
                                RightFrameIndex = NewFrameIndex
                        End Select
                End Select
                ' Example: left 3, right 7, active 7, new 22. Right first becomes 22, then history
                ' forces left 22 and right 3, so frame 7 is dropped.
                If NewFrameIndex = 22 Then                              'IF NEW FRAME IS HISTORY
                    If tempFrameIndex <> 22 Then                        'IF WE ARE NOT ALREADY ON HISTORY ON THE LEFT
                        RightFrameIndex = tempFrameIndex                'PUT THE OLD FRAME INDEX ON THE RIGHT
                        LeftFrameIndex = 22                             'MAKE HISTORY ON THE LEFT
                    End If
                End If
            End If
            ' The sight frame is left while DvActiveFrameIndex still names it.
            If DvActiveFrameIndex = 36 Then Call MeSightFocusLeave()
            ' Only moves between frames 0 to 19 are remembered. A move from 4 to 9 stores 4, but a
            ' move from 4 to 22 or from 36 to 4 leaves the stored frame unchanged.
            If DvActiveFrameIndex <> NewFrameIndex _
                    And DvActiveFrameIndex <> NavSeqPreviouslyViewed _
                    And DvActiveFrameIndex >= 0 And DvActiveFrameIndex <= 19 _
                    And NewFrameIndex >= 0 And NewFrameIndex <= 19 Then
                NavSeqPreviouslyViewed = DvActiveFrameIndex             'SAVE OLD FRAME FOR NAV COMMAND
            End If
            DvActiveFrameIndex = NewFrameIndex                          'RERCORAD NEW FRAME
            Dim RefreshFlag As Short                                    'PASS TO REAFRESH DISPLAY
            ' Five is used only when the frame was already on one split side and row highlighting
            ' is off.
            If WasSplitFrameFlag = True Then                            'IS SPLIT FRAME
                RefreshFlag = 5                                         'USE FIVE
            Else                                                        'IS NOT SPLIT FRAME
                RefreshFlag = 4                                         'USE FOUR
            End If
            Call RefreshDisplay(RefreshFlag)
            If DvActiveFrameIndex = 36 Then Call SightHighlight(SightSelectedIndex, 0)
            If FullHeightFlag = True Then Me.BringToFront()
            Call HtmlPopupInit(DvActiveFrameIndex)
            Call UpdateMenuEdit()
            lblSightCalLHelp.Visible = (DvActiveFrameIndex = 36)        'MARCH2011
            Select Case DvActiveFrameIndex
                Case 36
                    ' The help label sits 16 pixels right of frame 36's info label, top-aligned
                    ' with it.
                    Dim LeftCal As Integer = lblSeqInfo(36).Left + lblSeqInfo(36).Width + 16
                    Dim TopCal As Integer = lblSeqInfo(36).Top
                    LabelMove(lblSightCalLHelp, LeftCal, TopCal, -1)
                    lblSightCalLHelp.BringToFront()
                Case 37
                    Call GetoutBestFit()
            End Select
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
' This is reached on success, after a caught exception and from every early GoTo, so focus is
' restored and the busy flag is reset on all of those paths.
ExitObjectFix:
        Call GiveFocus(1)
        Select Case DvActiveFrameIndex
            Case 36
                Call SetFocusTo(rtfSightFocus)
            Case 37
                Call SetFocusTo(GridGetout)
        End Select
        InFrameChangeFlag = False
    End Sub


    Private Sub ChangeSeqByFrameAndPointer(ByVal PassedFrameIndex As Integer, _
                                           ByVal PassedFrameRecIndex As Integer)

        ' Unlike FrameChange, a nested call here is simply ignored, not deferred.
        Static InChangeSeqByFrameFlag As Boolean = False
        If InChangeSeqByFrameFlag = True Then Exit Sub
        InChangeSeqByFrameFlag = True

        Try
            With DanceFrameRecArray(PassedFrameRecIndex)
                Dim SeqDb As String = DanceFrameRecArray(PassedFrameRecIndex).SeqDb.Trim
                Dim SeqIndex As Integer = DanceFrameRecArray(PassedFrameRecIndex).SeqIndex
                Dim ErrNum As SeqIoRoutX.EnumSeqIoError
                Call LocalSeqDatabase.DatabaseOpen(SeqDb, 0, ErrNum)
                ' A failed open or read leaves an error text in the frame's SmallRtfStr. The
                ' database is closed only when the open succeeded.
                If ErrNum <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then
                    FrameInfoRec(PassedFrameIndex).SmallRtfStr = GetErrorStr(SeqDb, SeqIndex)
                Else
                    Dim Temp As DatabaseCsdsX.SeqRecord = LocalSeqDatabase.DataRecGet(SeqIndex, ErrNum, 1)
                    If ErrNum <> SeqIoRoutX.EnumSeqIoError.SUCCESS Then FrameInfoRec(PassedFrameIndex).SmallRtfStr = GetErrorStr(SeqDb, SeqIndex)
                    Call LocalSeqDatabase.DatabaseClose()
                End If
            End With
            ' The frame is pointed at the new record even when loading it failed.
            FrameInfoRec(PassedFrameIndex).DanceFrameRecIndex = PassedFrameRecIndex
            Dim FrameRefreshFlag As Short
            ' The active frame is refreshed with SORT_BY_SEQ_ID_DESC, and any other frame with
            ' five.
            If PassedFrameIndex = DvActiveFrameIndex Then
                FrameRefreshFlag = SORT_BY_SEQ_ID_DESC
            Else
                FrameRefreshFlag = 5
            End If

            Call RefreshDisplay(FrameRefreshFlag)

            Call FrameGetSeqInfo(PassedFrameIndex)
            Call UpdateTabCaption(PassedFrameIndex)
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
        ' These run outside the Try, so the tab is repainted even after an exception.
        TabPage(PassedFrameIndex).Refresh()
        SSTab(PassedFrameIndex).Refresh()
        InChangeSeqByFrameFlag = False
    End Sub

    Private Sub MeMessagePanelShow(ByRef DisplayStr As String)
        Try
            lblMessage.Text = DisplayStr
            With panelMessage
                .Visible = False                                        'TO GET EVENT
                ' Centering happens while the panel is hidden, so it appears at its final
                ' position.
                Call MessagePanelCenter()
                .Visible = True
            End With
            MessagePanelVisibleFlag = True
            Me.Refresh()
        Catch ex As Exception
            ExceptionMessage(ex, "")
        End Try
    End Sub

End Class
