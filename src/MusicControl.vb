<System.Drawing.ToolboxBitmap(GetType(MusicControl), "MusicControl.ToolboxBitmap")> _
Partial Class MusicControl
    Inherits System.Windows.Forms.UserControl
    'VERSION: CSDS. Global

#Region "Class-level Declarations"

    ''' <summary>
    ''' Each value indexes TB. dimension must stay last because it sizes TB, so new buttons go above
    ''' it.
    ''' </summary>
    Private Enum IM     'for the toolbar
        MUSICPLAYER
        REWIND
        PLAY
        PAUSE
        FADE_OUT
        CUE_SHEET
        LYRICS
        dimension
    End Enum

    Public Event Play()     'play music
    Private Const TOOLBAR_LEFT As Integer = 4
    Private Const TOOLBAR_TOP As Integer = 10
    Private ControlEnabledFlag As Boolean
    Private OkayToPauseFlag As Boolean
    ''' <summary>
    ''' Clicks are dispatched by comparing each button's Tag with these entries.
    ''' </summary>
    Private TB(IM.dimension) As Integer

#End Region

#Region "Event Routines"

    Private Sub timerPlayOrPause_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles timerPlayOrPause.Tick
        ' The timer is stopped first, so one Start gives exactly one pause or play.
        timerPlayOrPause.Stop()
        ' The static flag drops a tick that arrives while the previous action is still running.
        Static run_once_flag As Boolean
        If run_once_flag Then
            Exit Sub
        End If
        run_once_flag = True
        Try
            ' If the last NowPlaying call said music is playing, this toggles pause. Otherwise the
            ' parent is asked to play the selection.
            If OkayToPauseFlag Then
                MusicX.MusicPlayerControl(MusicX.Mpc.PAUSE_OR_PLAY)
            Else
                RaiseEvent Play()    'tell parent window to play selected item(s)
            End If
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ' The flag is cleared after the Catch, so an exception never blocks later ticks.
        run_once_flag = False
    End Sub

    Private Sub Toolbar1_ItemClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles Toolbar1.ItemClicked
        Static reentering As Boolean
        If reentering Then Exit Sub
        reentering = True
        Try
            Dim Button As System.Windows.Forms.ToolStripItem
            Button = eventArgs.ClickedItem
            ' A missing or non-numeric Tag gives 0.
            Select Case Val(Button.Tag)
                Case TB(IM.MUSICPLAYER)
                    'music player - set focus on loaded MP3 file
                    MusicX.MusicPlayerSetFocus()
                Case TB(IM.REWIND)
                    'rewind music and stop
                    MusicX.MusicPlayerControl(MusicX.Mpc.STOP_AND_REWIND)
                Case TB(IM.PLAY)
                    'okay to play 
                    reentering = False
                    RaiseEvent Play()    'tell parent window to play selected item(s)
                Case TB(IM.PAUSE)
                    'pause or play music
                    MusicX.MusicPlayerControl(MusicX.Mpc.PAUSE_OR_PLAY)
                Case TB(IM.FADE_OUT)
                    'fade out volume
                    MusicX.MusicPlayerControl(MusicX.Mpc.FADE_OUT)
                Case TB(IM.CUE_SHEET)
                    'cue sheet
                    MusicX.MusicCueSheetLoad()
                Case TB(IM.LYRICS)
                    'lyrics
                    MusicX.MusicLyricsLoad()
            End Select
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
        ' This is reached even after an exception, so the toolbar never stays locked.
        reentering = False
    End Sub

#End Region

    Private Sub UserControl_Initialize()
        ControlEnabledFlag = True
        Me.Height = panelMusicControl.Height
        Me.Width = panelMusicControl.Width
        MyBase.BackColor = Color.Transparent
    End Sub

    Public Sub Initialize()
        ToolbarInitialize()
    End Sub

    Public Sub NowPlaying(ByVal NowPlayingFlag As Boolean, ByVal GotCueSheetFlag As Boolean, ByVal GotLyricsFlag As Boolean, ByVal PlayIsAlwaysEnabledFlag As Boolean, ByVal BackColor As System.Drawing.Color)
        Try
            OkayToPauseFlag = NowPlayingFlag
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.PAUSE), NowPlayingFlag)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.FADE_OUT), NowPlayingFlag)
            ' Cue sheet and lyrics need both the item's flag and a loaded player.
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.CUE_SHEET), GotCueSheetFlag And Csds2X.MusicPlayerLoadedFlag)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.LYRICS), GotLyricsFlag And Csds2X.MusicPlayerLoadedFlag)
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.REWIND), Csds2X.MusicPlayerLoadedFlag)
            ' And binds tighter than Or. Play is enabled when PlayIsAlwaysEnabledFlag is set, or
            ' when the player is loaded and nothing is playing.
            ToolbarRoutX.TbButtonEnable(Toolbar1, TB(IM.PLAY), PlayIsAlwaysEnabledFlag Or Csds2X.MusicPlayerLoadedFlag And Not NowPlayingFlag)
            panelMusicControl.BackColor = BackColor
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Sub KeyCodePauseOrPlay()
        ' The action runs on the next tick (50 ms), not inside the key handler.
        timerPlayOrPause.Start()
    End Sub

    Private Sub ToolbarInitialize()
        Try
            'initialize toolbar for MusicControl user 
            ToolbarRoutX.TbInit(Toolbar1, MainX.MasterImageList, TB)
            ToolbarRoutX.TbAdd(Toolbar1, TB(IM.MUSICPLAYER), 22, "CSDS Music Player  (Ctrl+M)")
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAdd(Toolbar1, TB(IM.REWIND), 47, "Rewind and Stop  (Ctrl+W)")
            ToolbarRoutX.TbAdd(Toolbar1, TB(IM.PLAY), 48, "Play selection")
            ToolbarRoutX.TbAdd(Toolbar1, TB(IM.PAUSE), 49, "Pause music")
            ToolbarRoutX.TbAdd(Toolbar1, TB(IM.FADE_OUT), 50, "Volume Fade Out  (Ctrl+F)")
            ToolbarRoutX.TbSep(Toolbar1)
            ToolbarRoutX.TbAdd(Toolbar1, TB(IM.CUE_SHEET), 38, "Cue Sheet for loaded music")
            ToolbarRoutX.TbAdd(Toolbar1, TB(IM.LYRICS), 39, "Lyrics for loaded music")
            ToolbarRoutX.TbMinimizeWidth(Toolbar1, False)

            ' With a 43x25 toolbar the panel becomes 51 wide and 25+10+4+1=40 high.
            panelMusicControl.Width = Toolbar1.Width + 8
            panelMusicControl.Height = Toolbar1.Height + TOOLBAR_TOP + 4 + 1
            CenterRout.ToolbarMove(Toolbar1, TOOLBAR_LEFT, TOOLBAR_TOP, -1)
            Me.Width = panelMusicControl.Width
            ' The 6 matches the panel sitting at y = -6, so the control is 34 high.
            Me.Height = panelMusicControl.Height - 6
        Catch ex As Exception
            ExceptionRout.ExceptionMessage(ex, "")
        End Try
    End Sub

    Public Property Enabled() As Boolean
        Get
            Enabled = ControlEnabledFlag
        End Get
        Set(ByVal NewValue As Boolean)
            ' Setting the same value returns early without a repaint.
            If ControlEnabledFlag = NewValue Then Exit Property
            ControlEnabledFlag = NewValue
            UpdateDisplay()
        End Set
    End Property

    Private Sub UpdateDisplay()
        'repaint the screen
        Toolbar1.Enabled = ControlEnabledFlag
        Refresh()
    End Sub

End Class
