Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Friend Class frmMusicListen
	Inherits System.Windows.Forms.Form
    Public UniqueId As Integer
    Public FormCaption As String = String.Empty
    Public PassedPathname As String = String.Empty
    Public PassedTitle As String = String.Empty
    ''' <summary>
    ''' Bit flags: 1 closes at the end of the track, 2 plays PassedPathname without a database
    ''' record, 4 uses the caption as given with player shortcuts, 8 centres on the screen.
    ''' </summary>
    Public OptionMask As Short

    Private Const VOLUME_API_MIN As Short = 0
    Private Const VOLUME_API_MAX As Short = 100
    Private Const CONVERT_MILLISEC_TO_SEC As Double = 0.001

    ''' <summary>
    ''' Once True it is never cleared; ticks, volume changes and activation then return early.
    ''' </summary>
    Private AbortFlag As Boolean
    ''' <summary>
    ''' True after a lower-toolbar click or a seek. While it is False, bit 1 of OptionMask closes
    ''' the form at the end of the track.
    ''' </summary>
    Private InteractionFlag As Boolean
    Private MeOpenFlag As Boolean
    Private ThisFormFtt As Boolean = True
    '   The Form_Activated Event is not fired until control returns so the player events
    '   must be handled later
    '
    Private TrackPosIsBeingScrolledFlag As Boolean

    Private MusicIdStr As String = String.Empty
    Private MusicTitleStr As String = String.Empty
    Private ResolvedPathname As String = String.Empty
    Private NpcBgColor As Color
    Private NpcStatusStr As String

    ''' <summary>
    ''' The player type in use when the player was opened; MePlayerClose dispatches on this.
    ''' </summary>
    Private OpenedAsPlayerType As Integer

    Private PlayItemVolume As Integer
    Private FadeOutVolume As Single     '  100=Max Volume, 0=Zero Volume
    ''' <summary>
    ''' Volume removed on each fade tick: one hundredth of the starting volume.
    ''' </summary>
    Private FadeOutOnePercent As Single

    Private ProgressBarWidth As Integer
    ''' <summary>
    ''' Track length in milliseconds, at least 1 after a successful open; it is also the seek bar
    ''' maximum.
    ''' </summary>
    Private TotalTimeMs As Integer

    Private MusicRec As DatabaseCsdsX.MusicRecord = Nothing

    Private PlayerApi As clsPlayerApi
    Private PlayerWmp As clsPlayerWindowsMedia

    Private MeStatus As EnumStatus
    Private Enum EnumStatus
        Rewind = 1
        Pause = 2
        Play = 3
    End Enum

    Private Enum SB
        REWIND
        PLAY
        PAUSE
        FADE_OUT
        CUE_SHEET
        LYRICS
        ''' <summary>
        ''' dimension counts the real buttons and bounds SSB, so new buttons must be added above it.
        ''' </summary>
        dimension
    End Enum
    ''' <summary>
    ''' Holds the tag value of each button; the click handler matches Val(Tag) against these.
    ''' </summary>
    Private SSB(SB.dimension) As Integer

    Private Enum SC
        EDIT
        MUSIC_QUEUE_ADD
        QUICK_ADD
        PROPERTIES
        dimension
    End Enum
    Private SSC(SC.dimension) As Integer



	
	''' <summary>
	''' Playback starts on the first activation, once the form is shown, rather than in Me_Load.
	''' Later activations, such as returning from an edit dialog, do nothing here.
	''' </summary>
	Private Sub Me_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated, MyBase.Shown
		Try
            ' Set when loading failed or the form is closing; playback must not start then.
            If AbortFlag Then Return

            If ThisFormFtt Then
                ThisFormFtt = False
                MeResize()
                Me.TopMost = True
                MeUpdateButtons()
                MePlay()
            End If

		Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
		End Try
	End Sub
	
	Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim IsResourceFileOpened As Boolean
		Dim SuccessFlag As Boolean
        Dim FileFoundFlag As Boolean
        '
        '   Initialization code that cannot be placed in Form_Initialize
        '
		Try
            ThisFormFtt = True

            MusicListenX.ListenPlayerInit(Me, IsResourceFileOpened)
            If IsResourceFileOpened = False Then
                Me.Close()
            End If

            SetPictureRout.ButtonSetPicture(cmdChangePlayerType, 29, 0)

            InteractionFlag = False
            TrackBarTrackPos.Value = 0

            MusicRec.Initialize()
            ' Bit 2 plays a file passed in PassedPathname with no database record. MusicRec stays
            ' empty, comments are blank, and the edit toolbar and the cue sheet and lyrics buttons
            ' are left out.
            If (OptionMask And 2) = 0 Then
                MusicRec = MusicDatabase.RecordReadByUniqueId(UniqueId, SuccessFlag, 9)
                If SuccessFlag = False Then
                    ' AbortFlag is set before Close so Me_Activated does not start playback on a
                    ' form that is closing.
                    AbortFlag = True
                    Me.Close()
                    Exit Sub
                End If
                Dim MusicPathname As String
                MusicPathname = MusicRec.MusicPathname.Trim
                Dim fnd As String = MusicX.GetMp3Pathname(MusicPathname, FileFoundFlag)
                If FileFoundFlag = False Then
                    Dim s As String
                    s = "Music file not found" & vbCrLf & vbCrLf & MusicX.MusicGetIdStr(MusicRec) & "" _
                            & vbCrLf & vbCrLf & MusicPathname
                    MyMsgBox2X.MyMsgBox2NoReturn(s, MsgBoxStyle.Exclamation, "Music Listen", MyMsgBox2X.MMB2.MUSIC, 3, 0, 0, "", "", "")
                    AbortFlag = True
                    Me.Close()
                    Exit Sub
                End If
            End If

            CloseFormOnEscapeOrControlQxxx.HandlerAddCloseFormOnEscapeOrControlQ(Me)

            ' Bit 4 uses the caption exactly as given and, in Me_KeyDown, hands unlisted keys to
            ' the shared player shortcuts.
            If (OptionMask And 4) <> 0 Then
                '   If a special case
                Me.Text = FormCaption
                SetPictureRout.FormSetIcon(Me, 22)
            Else
                Me.Text = "Listen" & " - " & FormCaption
                SetPictureRout.FormSetIcon(Me, 229)
            End If
            MeUpdateComments()

            SetPictureRout.ButtonSetPicture(cmdClose, 117, 0)

            MeStatus = EnumStatus.Rewind

            With TimerScrollUpdate
                .Stop()
                ' The seek bar and time label refresh every 50 ms; the fade steps every 25 ms.
                .Interval = 50
            End With

            With TimerFadeOut
                .Stop()
                .Interval = 25
            End With

            PlayItemVolume = 100
            FadeOutVolume = PlayItemVolume

            lblPlayerTime.Text = ""

            ToolbarInitialize()

            ' Bit 8 centres the form on the screen instead of over its parent.
            If (OptionMask And 8) <> 0 Then
                FormSizeX.FormCenterOnScreen(Me, 1)
            End If


        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub Me_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        MeResize()
    End Sub

    Private Sub MeResize()
        Dim NextLeft As Integer
        Dim NextTop As Integer

        Try
            '   Update labels and toolbars to the center of the form
            CenterRout.LabelCenterX(lblComments, Me.Width)

            ' Me.Width is the outer width including the border, so centring is relative to the
            ' whole window.
            CenterRout.ToolbarMove(ToolbarBottom, (Me.Width - ToolbarBottom.Width) \ 2, cmdClose.Top, -1)

            With TrackBarTrackPos
                NextLeft = .Left + .Width
                ' The time label is centred vertically on the seek bar and then raised 4 pixels.
                ' With the designer sizes, (32 - 20) \ 2 = 6, so Top = 58 + 6 - 4 = 60.
                NextTop = .Top + (.Height - lblPlayerTime.Height) \ 2
            End With

            lblPlayerTime.Top = NextTop - 4

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

	Private Sub ToolbarInitialize()
		Try

            ToolbarRoutX.TbInit(ToolbarBottom, MainX.MasterImageList, SSB)
            ToolbarRoutX.TbAdd(ToolbarBottom, SSB(SB.REWIND), 47, "Rewind and Stop")
            ToolbarRoutX.TbAdd(ToolbarBottom, SSB(SB.PLAY), 48, "Play")
            ToolbarRoutX.TbAdd(ToolbarBottom, SSB(SB.PAUSE), 49, "Pause")
            ToolbarRoutX.TbAdd(ToolbarBottom, SSB(SB.FADE_OUT), 50, "Fade Out")
            If (OptionMask And 2) = 0 Then
                ToolbarRoutX.TbSep(ToolbarBottom)
                ToolbarRoutX.TbAdd(ToolbarBottom, SSB(SB.CUE_SHEET), 38, "View Cue sheet")
                ToolbarRoutX.TbAdd(ToolbarBottom, SSB(SB.LYRICS), 39, "View Lyrics")
            End If
            ToolbarRoutX.TbMinimizeWidth(ToolbarBottom, False)

            '
            ToolbarRoutX.TbInit(ToolbarEdit, MainX.MasterImageList, SSC)
            ToolbarRoutX.TbAdd(ToolbarEdit, SSC(SC.EDIT), 8, "Edit item within music database")
            ToolbarRoutX.TbSep(ToolbarEdit)
            ToolbarRoutX.TbAdd(ToolbarEdit, SSC(SC.MUSIC_QUEUE_ADD), 168, "Add item to Music Queue")
            ToolbarRoutX.TbAdd(ToolbarEdit, SSC(SC.QUICK_ADD), 42, "Add item to Music Quick List")
            ToolbarRoutX.TbSep(ToolbarEdit)
            ToolbarRoutX.TbAdd(ToolbarEdit, SSC(SC.PROPERTIES), 46, "Properties of item")
            ToolbarRoutX.TbMinimizeWidth(ToolbarEdit, False)
            ToolbarEdit.Visible = (OptionMask And 2) = 0

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Rewind is available whenever a file is open and not already stopped; Pause and Fade Out only
    ''' while playing. Cue sheet and lyrics follow the record, not the play state.
    ''' </summary>
    Private Sub MeUpdateButtons()
    Try

        Dim EnableFlag As Boolean

        EnableFlag = MeOpenFlag And (MeStatus <> EnumStatus.Rewind)
        ToolbarRoutX.TbButtonEnable(ToolbarBottom, SSB(SB.REWIND), EnableFlag)

        EnableFlag = MeOpenFlag And MeStatus = EnumStatus.Play
        ToolbarRoutX.TbButtonEnable(ToolbarBottom, SSB(SB.PAUSE), EnableFlag)
            ToolbarRoutX.TbButtonEnable(ToolbarBottom, SSB(SB.FADE_OUT), EnableFlag)

            ' Called here so the colours and status text always follow a button change.
            UpdateStatus()

            ToolbarRoutX.TbButtonEnable(ToolbarBottom, SSB(SB.CUE_SHEET), CBool(MusicX.MusicRecGotCueSheet(MusicRec)))
        ToolbarRoutX.TbButtonEnable(ToolbarBottom, SSB(SB.LYRICS), CBool(MusicX.MusicRecGotLyrics(MusicRec)))

    Catch ex As Exception
        ExceptionRout.ExceptionMessage(ex, "")
    End Try
    End Sub


    Private Sub UpdateStatus()
        ' Static, so NowPlayingControl1 is redrawn only when the status text changes. Callers that
        ' change the title must call UpdateState themselves, as MeAfterEdit does.
        Static PrevStatus As String = String.Empty
        Dim BgColor As System.Drawing.Color
        Dim ErrorMsg As String
        Try
            Select Case MeStatus
                Case EnumStatus.Play
                    '   Has user played the music file and then stopped it?
                    '       If so then display the music title
                    If TimerFadeOut.Enabled = True Then
                        NpcStatusStr = "Fading"
                        NpcBgColor = MusicX.COLOR_FADING
                    Else
                        NpcStatusStr = "Playing"
                        NpcBgColor = MusicX.COLOR_PLAYING
                    End If
                Case EnumStatus.Pause
                    NpcStatusStr = "Paused"
                    NpcBgColor = MusicX.COLOR_PAUSED
                Case EnumStatus.Rewind
                    NpcStatusStr = "Stopped"
                    NpcBgColor = MusicX.COLOR_STOPPED
                ' MeStatus is 0 until Me_Load sets Rewind, and the enum starts at 1, so an
                ' uninitialised state lands here.
                Case Else
                    NpcStatusStr = ""
                    ErrorMsg = "UpdateStatus, MeStatus=" & CStr(MeStatus)
                    MyMsgBoxExclamation(ErrorMsg)
            End Select

            '
            If NpcStatusStr <> PrevStatus Then
                PrevStatus = NpcStatusStr
                NowPlayingControl1.UpdateState(NpcStatusStr, MusicTitleStr, MusicIdStr, NpcBgColor, System.Drawing.Color.Black, 0)
            End If

            ' The background follows the status colour; a status colour with no BACKCOLOR partner
            ' falls back to the system control colour.
            Select Case NpcBgColor
                Case MusicX.COLOR_PLAYING
                    BgColor = MusicX.BACKCOLOR_PLAYING
                Case MusicX.COLOR_FADING
                    BgColor = MusicX.BACKCOLOR_FADING
                Case MusicX.COLOR_PAUSED
                    BgColor = MusicX.BACKCOLOR_PAUSED
                Case MusicX.COLOR_STOPPED
                    BgColor = MusicX.BACKCOLOR_STOPPED
                Case Else
                    BgColor = System.Drawing.SystemColors.Control
            End Select

            Me.BackColor = BgColor
            Me.TrackBarTrackPos.BackColor = BgColor

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeRewind()
        ' Guard against a nested call: MeRewind is reached from the fade timer, OneTick and user
        ' input.
        Static InProcessFlag As Boolean = False
        ' Prevent recursuive loops
        If InProcessFlag Then Exit Sub
        InProcessFlag = True

        Try
            '
            '   Has user played the music file and then paused it?
            TimerFadeOut.Stop()
            ' Both timers stop before the player is told to stop, so no tick sees a half-stopped
            ' player and calls back in.
            TimerScrollUpdate.Stop()
            Select Case ListenPlayerType
                Case 6
                    PlayerApi.StopAndRewind()
                Case 7
                    DirectShow_StopAndRewind()
                Case 1
                    PlayerWmp.StopAndRewind()
            End Select
            '
            ' Update the user interface
            lblPlayerTime.Text = ""
            With TrackBarTrackPos
                .Value = .Minimum
                .Refresh()
            End With
            MeStatus = EnumStatus.Rewind

            MeUpdateButtons()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

        InProcessFlag = False
    End Sub

    Private Sub ToolbarBottom_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarBottom.ItemClicked
        Static InProcessFlag As Boolean = False
        ' Prevent recursuive loops
        If InProcessFlag Then Exit Sub
        InProcessFlag = True

        Dim Index As Double
        InteractionFlag = True
        ' Buttons are identified by their numeric Tag compared with the SSB values, not by their
        ' position on the toolbar.
        Index = Val(eventArgs.ClickedItem.Tag)
        If Index = SSB(SB.REWIND) Then
            MeRewind()
        ElseIf Index = SSB(SB.PLAY) Then
            MePlay()
        ElseIf Index = SSB(SB.PAUSE) Then
            MePause()
        ElseIf Index = SSB(SB.FADE_OUT) Then
            MeFadeOut()
        ElseIf Index = SSB(SB.CUE_SHEET) Then
            CueSheetsX.CueSheetViewByUniqueId(UniqueId)
        ElseIf Index = SSB(SB.LYRICS) Then
            LyricsX.LyricsViewByUniqueId(UniqueId)
        End If
        InProcessFlag = False
    End Sub

	Private Sub Me_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            ' Force form to be an "observer" only without control; need to trap and turn off Edit, Save, and Cue Sheet
            Select Case eventArgs.KeyCode
                Case System.Windows.Forms.Keys.E
                    eventArgs.Handled = True
                    Me.Close()
                Case System.Windows.Forms.Keys.F12
                    eventArgs.Handled = True
                    Me.Close()
                Case Else
                    If (OptionMask And 4) <> 0 Then
                        ' Process Player shortcuts
                        MusicX.MusicPlayerProcessKeyDown(eventArgs, False, False)

                    Else
                        Select Case eventArgs.KeyCode
                            Case System.Windows.Forms.Keys.F
                                eventArgs.Handled = True
                                MeFadeOut()
                            Case System.Windows.Forms.Keys.P
                                eventArgs.Handled = True
                                If (MeStatus = EnumStatus.Play) Then
                                    MePause()
                                Else
                                    MePlay()
                                End If
                            Case System.Windows.Forms.Keys.W
                                eventArgs.Handled = True
                                MeRewind()
                        End Select
                    End If
            End Select

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub


	Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only a playing track can fade; the timer lowers the volume tick by tick and rewinds when it
    ''' reaches zero.
    ''' </summary>
    Private Sub MeFadeOut()
        Try
            '   Has user played the music file and then paused it?
            If MeStatus <> EnumStatus.Play Then Exit Sub
            '
            TimerFadeOut.Start()
            MeUpdateButtons()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub


    Private Sub TimerFadeOut_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TimerFadeOut.Tick
        Static InProcessFlag As Boolean = False
        ' Prevent recursuive loops
        If InProcessFlag Then Exit Sub
        InProcessFlag = True

        Try
            Dim AllDone As Boolean = False

            ' The volume is clamped to zero on the tick that crosses below it, so the last tick
            ' sends 0 rather than a negative value before rewinding.
            FadeOutVolume = FadeOutVolume - FadeOutOnePercent
            If FadeOutVolume < 0 Then
                AllDone = True
                FadeOutVolume = 0
            End If
            MeUpdateVolume()
            If AllDone Then
                MeRewind()

                ' The restored level is not sent to the player here; MePlay pushes it through
                ' MeUpdateVolume when playback starts again.
                FadeOutVolume = PlayItemVolume
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

        InProcessFlag = False
    End Sub

    Private Sub TimerScrollUpdate_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TimerScrollUpdate.Tick
        Static InProcessFlag As Boolean = False
        ' Prevent recursuive loops
        If InProcessFlag Then Exit Sub
        InProcessFlag = True

        OneTick(0)

        InProcessFlag = False
    End Sub

    Private Sub OneTick(ByVal FromWhere As Integer)
        Dim CurStatus As MediaConstants.MediaStatus
        Dim PositionMsec As Integer

        Try
            If AbortFlag Then Exit Sub
            PositionMsec = CInt(GetPositionInSeconds() * MusicX.SECONDS_TO_MILLISEC)

            ' Static, so it keeps its value across ticks. DoEvents runs only once the position has
            ' moved more than 1000 ms past the last time it ran, rather than on every 50 ms tick.
            Static ScreenFreezeMsec As Integer = 0
            If PositionMsec > ScreenFreezeMsec + 1000 Then
                NetMisc.DoEvents()
                ' Messages handled during DoEvents can close the form, which sets AbortFlag;
                ' nothing below may touch the player after that.
                If AbortFlag Then Exit Sub
                ScreenFreezeMsec = PositionMsec
            End If

            Select Case ListenPlayerType
                Case 6
                    CurStatus = PlayerApi.Status()
                Case 7
                    CurStatus = DirectShow_Status()
                Case 1
                    CurStatus = PlayerWmp.Status()
            End Select

            Select Case CurStatus
                Case MediaConstants.MediaStatus.PLAYING
                    ' FromWhere is 1 only for a seek on mouse-up. A seek on a stopped track can
                    ' make the player report playing, so it is paused instead of switching the
                    ' state to Play.
                    If FromWhere <> 1 Then
                        If MeStatus <> EnumStatus.Play Then
                            MeStatus = EnumStatus.Play
                            UpdateStatus()
                        End If
                    Else
                        If MeStatus = EnumStatus.Rewind Then
                            MePause()
                        End If
                    End If

                Case Else
                    ' Within 50 ms of the start the track counts as at the beginning. It is
                    ' rewound only when the player explicitly reports STOPPED, not for other
                    ' non-playing states.
                    If PositionMsec <= 50 Then
                        If MeStatus <> EnumStatus.Rewind Then
                            If (CurStatus = MediaConstants.MediaStatus.STOPPED) Then '   Stopped
                                MeRewind()
                            End If
                        End If
                    ElseIf PositionMsec + 50 >= TotalTimeMs Then
                        If MeStatus <> EnumStatus.Rewind Then
                            MeRewind()
                            '
                            If (OptionMask And 1) <> 0 Then ' DeleteOnEndOfTrack
                                If InteractionFlag = False Then
                                    Me.Close()
                                    Exit Sub
                                End If
                            End If
                        End If
                    Else
                        ' Mid-track and not playing is only expected while paused; any other
                        ' status is reported with its numeric value.
                        If MeStatus <> EnumStatus.Pause Then
                            Dim S As String
                            S = "StatusInd = IND_PAUSED" & vbCrLf & "CurStatus = " & CInt(CurStatus)
                            MyMsgBox2X.MyMsgBox2NoReturn(S, 0, "OneTick", MyMsgBox2X.MMB2.NONE, 1, 0, 0, "", "", "")
                        End If
                    End If
            End Select


            lblPlayerTime.Text = MsecToStrX.MillisecondsToStr(PositionMsec, 8)

            ' This runs on every tick in the stopped state, so a stop detected at the start of the
            ' track or after a fade also closes the form under bit 1.
            If MeStatus = EnumStatus.Rewind Then
                If (OptionMask And 1) <> 0 Then ' DeleteOnEndOfTrack
                    If InteractionFlag = False Then
                        Me.Close()
                        Exit Sub
                    End If
                End If
            End If

            ' The thumb is left alone while the user drags it; otherwise each tick would pull it
            ' back to the playing position.
            If TrackPosIsBeingScrolledFlag = False Then
                With TrackBarTrackPos
                    If MeStatus = EnumStatus.Rewind Then
                        .Value = .Minimum
                    ElseIf (PositionMsec >= .Minimum) AndAlso (PositionMsec <= .Maximum) Then
                        '  15Nov02. some type of error in the MP3 decompression od DS is resulting in a play time
                        '   that is smaller than 1 sec. do not allow this error to result in an "out of bounds" condition
                        If .Value <> PositionMsec Then .Value = PositionMsec
                    End If
                End With
            End If

            UpdateStatus()

        Catch ex As Exception
            If Err.Number <> 91 Then ExceptionRout.ExceptionMessage(ex, "")
            '  this will be invoked when the program is just starting because
            '  the GetPosition() function is not initially available
        End Try
    End Sub

    Private Function GetPositionInSeconds() As Single
        GetPositionInSeconds = 0
        Try
            Select Case ListenPlayerType
                Case 6
                    GetPositionInSeconds = CSng(PlayerApi.PositionInSec())
                Case 7
                    GetPositionInSeconds = CSng(DirectShow_GetPositionSec())
                Case 1
                    GetPositionInSeconds = CSng(PlayerWmp.PositionInSec())
            End Select
            '
            If GetPositionInSeconds <= CONVERT_MILLISEC_TO_SEC Then GetPositionInSeconds = 0
            '   after load, some players will return a 
            '   value smaller than 0.001 sec = it may be 0.000345

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Function



    Private Sub TrackBarTrackPos_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TrackBarTrackPos.MouseDown
        TrackPosIsBeingScrolledFlag = True
    End Sub

    Private Sub TrackBarTrackPos_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TrackBarTrackPos.MouseUp
        Try
            Dim PositionSec As Single

            ' Seek bar units are milliseconds: a value of 83500 becomes 83.5 seconds for the
            ' player.
            PositionSec = CSng(TrackBarTrackPos.Value * CONVERT_MILLISEC_TO_SEC)
            Select Case ListenPlayerType
                Case 6
                    PlayerApi.PositionInSec = PositionSec
                Case 7
                    DirectShow_PositionInSec(PositionSec)
                Case 1
                    PlayerWmp.PositionInSec = PositionSec
            End Select
            '
            '
            If MeStatus = EnumStatus.Pause Or MeStatus = EnumStatus.Rewind Then
                MePause()
                MeStatus = EnumStatus.Pause
            End If
            TrackPosIsBeingScrolledFlag = False
            InteractionFlag = True
            ' Called with 1 so the time label and status follow the new position at once, without
            ' waiting for the timer.
            OneTick(1)
            ToolTip1.SetToolTip(TrackBarTrackPos, "")

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
	
	''' <summary>
	''' The player type that was actually opened is torn down, not ListenPlayerType, because the
	''' player selection can change while a player is open. References are cleared after Terminate,
	''' so a second call does nothing for those types.
	''' </summary>
	Private Sub MePlayerClose()
        Try
            TimerFadeOut.Stop()
            TimerScrollUpdate.Stop()

            Select Case OpenedAsPlayerType
                Case 6
                    If Not (PlayerApi Is Nothing) Then
                        PlayerApi.Terminate()
                        PlayerApi = Nothing
                    End If

                Case 7
                    DirectShow_Close()
                Case 1
                    If Not (PlayerWmp Is Nothing) Then
                        PlayerWmp.Terminate()
                        PlayerWmp = Nothing
                    End If
            End Select
            MeStatus = EnumStatus.Rewind
            MeUpdateButtons()
            ' Reset the user interface
            MeOpenFlag = False
            lblPlayerTime.Text = ""

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub TrackBarTrackPos_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarTrackPos.Scroll
        Try
            '
            ToolTip1.SetToolTip(TrackBarTrackPos, MsecToStrX.MillisecondsToStr(TrackBarTrackPos.Value, 8))

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try

    End Sub

    Private Sub MeUpdateComments()
        Dim ResolvedStr As String
        Try
            If (OptionMask And 2) <> 0 Then
                lblComments.Text = ""
                Exit Sub
            End If

            ResolvedStr = MusicRec.Comments.Trim
            If ResolvedStr.Length <= 0 Then
                ' An empty comment shows a prompt, because clicking the label opens the comment
                ' editor.
                ResolvedStr = "<click to edit comments>"
            End If
            lblComments.Text = AmpersandX.Ampersand(ResolvedStr)

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        '
    End Sub

    Private Sub lblComments_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblComments.MouseUp
        If eventArgs.Button <> System.Windows.Forms.MouseButtons.Left Then Exit Sub
        MeEditComments()
    End Sub

    Private Sub MeEditComments()
        '
        Try
            ' TopMost is dropped so the edit dialog is not hidden behind this always-on-top form,
            ' and restored afterwards.
            Me.TopMost = False
            MusicX.MusicEditCommentsByUniqueId(MusicRec.UniqueId)
            MeAfterEdit()
            Me.TopMost = True

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub ToolbarEdit_ItemClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolbarEdit.ItemClicked
        Static InProcessFlag As Boolean = False
        ' Prevent recursuive loops
        If InProcessFlag Then Exit Sub
        InProcessFlag = True

        Try
            Dim Index As Double
            Index = Val(eventArgs.ClickedItem.Tag)
            If Index = SSC(SC.EDIT) Then
                MeEditItem()
            ElseIf Index = SSC(SC.MUSIC_QUEUE_ADD) Then
                MeMusicQueueAdd()
            ElseIf Index = SSC(SC.QUICK_ADD) Then
                MeQuickListAdd()
            ElseIf Index = SSC(SC.PROPERTIES) Then
                MeProperties()
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        InProcessFlag = False
    End Sub

    Private Sub MeEditItem()
        Dim SuccessFlag As Boolean
        Me.TopMost = False
        Try
            MusicX.MusicEditItemByUniqueId(UniqueId, SuccessFlag, 0)
            If SuccessFlag Then MeAfterEdit()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Me.TopMost = True
    End Sub

    Private Sub MeProperties()
        Me.TopMost = False
        Try
            MusicX.MusicPropertiesShowByUniqueId(UniqueId, True)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Me.TopMost = True
    End Sub

    Private Sub MeMusicQueueAdd()
        Me.TopMost = False
        Dim SuccessFlag As Boolean

        Try
            MusicQueue.AddItem(UniqueId, SuccessFlag, 0)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Me.TopMost = True
    End Sub
    Private Sub MeQuickListAdd()
        Me.TopMost = False
        Dim SuccessFlag As Boolean
        Try
            MusicQuick.AddItem(Me, UniqueId, SuccessFlag, 0)
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        Me.TopMost = True
    End Sub

    Private Sub MeAfterEdit()
        Dim SuccessFlag As Boolean
        Try
            ' The record is read again because the edit may have changed the title, comments, cue
            ' sheet or lyrics.
            MusicRec = MusicDatabase.RecordReadByUniqueId(UniqueId, SuccessFlag, 9)
            MeGetTitleInfo()
            NowPlayingControl1.UpdateState(NpcStatusStr, MusicTitleStr, MusicIdStr, NpcBgColor, System.Drawing.Color.Black, 0)
            UpdateStatus()
            MeUpdateComments()
            MeUpdateButtons()
            MeResize()
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeGetTitleInfo()
        Try
            Dim SoundLabelNumberStr As String
            Dim ArtistStr As String
            Dim SuccessFlag As Boolean

            MusicIdStr = ""
            ' With bit 2 there is no record, so the passed pathname and title are used and no id
            ' line is built.
            If (OptionMask And 2) <> 0 Then
                ResolvedPathname = PassedPathname
                MusicTitleStr = PassedTitle
            Else
                ResolvedPathname = MusicX.GetMp3Pathname(MusicRec.MusicPathname, SuccessFlag)
                MusicTitleStr = MusicRec.Title
                SoundLabelNumberStr = MusicX.MusicSoundLabelNumberFromMusicRec(MusicRec)
                If SoundLabelNumberStr.Length > 0 Then
                    MusicIdStr = MusicIdStr & "  ---  " & SoundLabelNumberStr
                End If
                ArtistStr = HtmlRoutX.HtmlEntitiesRemove(MusicRec.Artist)
                If ArtistStr.Length > 0 Then
                    MusicIdStr = MusicIdStr & "  ---  " & ArtistStr
                End If
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MePlay()
        Dim IsPlayerAlreadyOpenedFlag As Boolean
        Try
            MeGetTitleInfo()
            ' A paused file stays open, so playing again resumes from the current position instead
            ' of reloading and starting over.
            If MeOpenFlag Then
                '   if the file is already open and in a state of pause = open
                '   Don't reload the file and thus rewind the file
                IsPlayerAlreadyOpenedFlag = True
                '
                If AbortFlag Then Exit Sub

                Select Case ListenPlayerType
                    Case 6
                        PlayerApi.Play()
                    Case 7
                        DirectShow_Play()
                    Case 1
                        PlayerWmp.Play()
                End Select
            Else
                FadeOutVolume = PlayItemVolume
                ' The fade step is one hundredth of the starting volume. With PlayItemVolume 100
                ' the step is (100 - 0) * (1 / 100) = 1.0, so at 25 ms per tick a fade takes 101
                ' ticks, about 2.5 seconds, before the volume drops below zero.
                FadeOutOnePercent = CSng(((FadeOutVolume - VOLUME_API_MIN) * (1 / (VOLUME_API_MAX - VOLUME_API_MIN))))

                If MeOpenFlag Then MePlayerClose()
                ' On this path the flag receives the open result, so the block below runs both for
                ' a resumed player and for a freshly opened one.
                MePlayerOpen(IsPlayerAlreadyOpenedFlag)
            End If
            '
            If IsPlayerAlreadyOpenedFlag Then
                MeOpenFlag = True
                TimerFadeOut.Stop()
                FadeOutVolume = PlayItemVolume
                FadeOutOnePercent = CSng(((FadeOutVolume - VOLUME_API_MIN) * (1 / (VOLUME_API_MAX - VOLUME_API_MIN))))
                '
                MeUpdateVolume()

                MeStatus = EnumStatus.Play
                If AbortFlag Then Exit Sub

                Select Case ListenPlayerType
                    Case 6
                        PlayerApi.Play()
                    Case 7
                        DirectShow_Play()
                    Case 1
                        PlayerWmp.Play()
                End Select


                TimerScrollUpdate.Start()
            Else
                ' Opening failed: the partly created player is torn down and the state returns to
                ' stopped.
                TimerFadeOut.Stop()
                MePlayerClose()
                FadeOutVolume = PlayItemVolume
                FadeOutOnePercent = CSng(((FadeOutVolume - VOLUME_API_MIN) * (1 / (VOLUME_API_MAX - VOLUME_API_MIN))))
            End If
            MeUpdateButtons()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MePause()
        Try
            TimerFadeOut.Stop()
            TimerScrollUpdate.Stop()

            '
            '   Does user want to hear music from the current position?
            Select Case ListenPlayerType
                Case 6
                    PlayerApi.Pause()
                Case 7
                    DirectShow_Pause()
                Case 1
                    PlayerWmp.Pause()
            End Select
            ' A pause cancels any fade; the full level is pushed to the player by MePlay on
            ' resume.
            FadeOutVolume = PlayItemVolume
            FadeOutOnePercent = CSng(((FadeOutVolume - VOLUME_API_MIN) * (1 / (VOLUME_API_MAX - VOLUME_API_MIN))))
            MeStatus = EnumStatus.Pause
            MeUpdateButtons()

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub cmdChangePlayerType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChangePlayerType.Click
        Dim ChangedFlag As Boolean
        Dim OpenedFlag As Boolean

        Try
            MusicListenX.ListenPlayerChangeType(Me, ChangedFlag)

            ' After a change, the new player is opened stopped at the start; the old position is
            ' not carried over.
            If ChangedFlag Then
                MePlayerClose()
                MePlayerOpen(OpenedFlag)
                MeOpenFlag = OpenedFlag
                If OpenedFlag = False Then
                    MsgBox("Unable to open selected player")
                End If
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Private Sub MeUpdateVolume()
        If AbortFlag Then Exit Sub
        Dim iVolume As Integer

        Try
            Select Case ListenPlayerType
                Case 6
                    ' CInt rounds to the nearest whole percent; FadeOutVolume stays within 0 to
                    ' 100.
                    iVolume = CInt(FadeOutVolume)
                    PlayerApi.VolumePercent = iVolume
                Case 7
                    iVolume = CInt(FadeOutVolume)
                    DirectShow_VolumePercent(iVolume)
                Case 1
                    iVolume = CInt(FadeOutVolume)
                    PlayerWmp.VolumePercent = iVolume
            End Select

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub
	
	Private Sub MePlayerOpen(ByRef SuccessFlag As Boolean)
        Dim ErrorMsg As String
        Try
            SuccessFlag = False
            ' Recorded before any open attempt so MePlayerClose later terminates the same kind of
            ' player, even when loading failed part way.
            OpenedAsPlayerType = ListenPlayerType
            '
            Select Case ListenPlayerType
                Case 6
                    PlayerApi = New clsPlayerApi
                    PlayerApi.Initialize("CsdsPlayItemApi")
                    SuccessFlag = PlayerApi.IsInitialized
                    If SuccessFlag Then
                        PlayerApi.LoadFile(csds2.MainX.MainHwnd, ResolvedPathname, SuccessFlag)
                    End If
                Case 7
                    ErrorMsg = String.Empty
                    SuccessFlag = DirectShow_LoadFile(ResolvedPathname, ErrorMsg)
                    If SuccessFlag = False Then
                        MyMsgBox2X.MyMsgBox2NoReturn(ErrorMsg, MsgBoxStyle.OkOnly, "", MyMsgBox2X.MMB2.NONE, 0, 0, 0, "", "", "")
                    End If
                Case 1
                    PlayerWmp = New clsPlayerWindowsMedia
                    PlayerWmp.Initialize("ListenMediaPlayer")
                    SuccessFlag = PlayerWmp.IsInitialized
                    If SuccessFlag Then
                        PlayerWmp.LoadFile(MainHwnd, ResolvedPathname)
                    End If
            End Select

            '
            If SuccessFlag Then
                Select Case ListenPlayerType
                    Case 6
                        TotalTimeMs = CInt(PlayerApi.DurationInSec() * MusicX.SECONDS_TO_MILLISEC)
                    Case 7
                        TotalTimeMs = CInt(DirectShow_DurationInSec() * MusicX.SECONDS_TO_MILLISEC)
                    Case 1
                        TotalTimeMs = CInt(PlayerWmp.DurationInSec() * MusicX.SECONDS_TO_MILLISEC)
                End Select


                MeUpdateVolume()
                With TrackBarTrackPos
                    .Minimum = 0
                    ' A zero or negative duration is raised to 1 ms so Maximum stays above Minimum
                    ' and the end-of-track test in OneTick still has a positive target.
                    If TotalTimeMs <= .Minimum Then
                        TotalTimeMs = .Minimum + 1
                        ' prevent an out of bounds condition
                    End If
                    .Maximum = TotalTimeMs
                    ' Value is reset only after Maximum is set, so it stays inside the new range.
                    .Value = .Minimum
                End With
            End If

        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' AbortFlag is set first so that a tick, a DoEvents return or a volume change arriving during
    ''' shutdown exits before using the player being terminated.
    ''' </summary>
    Private Sub Me_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        AbortFlag = True
        MePlayerClose()
    End Sub

End Class
