Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
#Region "Imports"
Imports System
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns
#End Region

Partial Friend Class frmMusicPlayer
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMusicPlayer))
        '
        'PanelMarkers
        '
        PanelMarkers.Controls.Add(cmdMarkerDelete)
        PanelMarkers.Controls.Add(cmdMarkerEdit)
        PanelMarkers.Controls.Add(cmdMarkerNew)
        PanelMarkers.Controls.Add(GridMarkers)
        PanelMarkers.Controls.Add(cmdMarkerJumpTo)
        PanelMarkers.Controls.Add(cmdMarkerPlayFrom)
        PanelMarkers.Controls.Add(cmdMarkerClearAll)
        PanelMarkers.Cursor = System.Windows.Forms.Cursors.Default
        PanelMarkers.ForeColor = System.Drawing.SystemColors.ControlText
        PanelMarkers.Location = New System.Drawing.Point(11, TRR_INTERVAL_SMALL)
        PanelMarkers.Margin = New System.Windows.Forms.Padding(4)
        PanelMarkers.Name = "PanelMarkers"
        PanelMarkers.RightToLeft = System.Windows.Forms.RightToLeft.No
        PanelMarkers.Size = New System.Drawing.Size(567, 198)
        PanelMarkers.TabIndex = 0
        '
        'Label1
        '
        Label1.Location = New System.Drawing.Point(404, 99)
        Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Label1.MaximumSize = New System.Drawing.Size(165, TSU_INTERVAL_SMALL)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(BPM_INDEX_MAX, 34)
        Label1.TabIndex = 11
        Label1.Text = "Select 2 markers to play a range"
        '
        'lblHelpDelayAndPlay3
        '
        lblHelpDelayAndPlay3.AutoSize = True
        lblHelpDelayAndPlay3.Location = New System.Drawing.Point(404, 172)
        lblHelpDelayAndPlay3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        lblHelpDelayAndPlay3.Name = "lblHelpDelayAndPlay3"
        lblHelpDelayAndPlay3.Size = New System.Drawing.Size(154, 17)
        lblHelpDelayAndPlay3.TabIndex = TRR_INTERVAL_SMALL
        lblHelpDelayAndPlay3.TabStop = True
        lblHelpDelayAndPlay3.Text = "Preferences | Music (1)"
        '
        'lblHelpDelayAndPlay2
        '
        lblHelpDelayAndPlay2.AutoSize = True
        lblHelpDelayAndPlay2.Location = New System.Drawing.Point(404, 156)
        lblHelpDelayAndPlay2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        lblHelpDelayAndPlay2.MaximumSize = New System.Drawing.Size(165, 0)
        lblHelpDelayAndPlay2.Name = "lblHelpDelayAndPlay2"
        lblHelpDelayAndPlay2.Size = New System.Drawing.Size(108, 17)
        lblHelpDelayAndPlay2.TabIndex = 9
        lblHelpDelayAndPlay2.Text = "are modified via"
        '
        'lblHelpDelayAndPlay1
        '
        lblHelpDelayAndPlay1.AutoSize = True
        lblHelpDelayAndPlay1.Location = New System.Drawing.Point(404, 140)
        lblHelpDelayAndPlay1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        lblHelpDelayAndPlay1.MaximumSize = New System.Drawing.Size(165, 0)
        lblHelpDelayAndPlay1.Name = "lblHelpDelayAndPlay1"
        lblHelpDelayAndPlay1.Size = New System.Drawing.Size(124, 17)
        lblHelpDelayAndPlay1.TabIndex = 1
        lblHelpDelayAndPlay1.Text = "Delay + Play times"
        '
        'cmdMarkerDelayAndPlay
        '
        cmdMarkerDelayAndPlay.BackColor = System.Drawing.SystemColors.Control
        cmdMarkerDelayAndPlay.Cursor = System.Windows.Forms.Cursors.Default
        cmdMarkerDelayAndPlay.ForeColor = System.Drawing.SystemColors.ControlText
        cmdMarkerDelayAndPlay.Location = New System.Drawing.Point(260, 140)
        cmdMarkerDelayAndPlay.Margin = New System.Windows.Forms.Padding(4)
        cmdMarkerDelayAndPlay.Name = "cmdMarkerDelayAndPlay"
        cmdMarkerDelayAndPlay.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdMarkerDelayAndPlay.Size = New System.Drawing.Size(131, 31)
        cmdMarkerDelayAndPlay.TabIndex = 7
        cmdMarkerDelayAndPlay.Text = "Delay + Play"
        cmdMarkerDelayAndPlay.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        cmdMarkerDelayAndPlay.UseVisualStyleBackColor = True
        '
        'GridMarkers
        '
        GridMarkers.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        GridMarkers.Location = New System.Drawing.Point(16, TRR_INTERVAL_SMALL)
        GridMarkers.LookAndFeel.SkinName = "Seven Classic"
        GridMarkers.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
        GridMarkers.LookAndFeel.UseDefaultLookAndFeel = False
        GridMarkers.MainView = GridView1
        GridMarkers.Margin = New System.Windows.Forms.Padding(4)
        GridMarkers.Name = "GridMarkers"
        GridMarkers.Size = New System.Drawing.Size(232, 185)
        GridMarkers.TabIndex = 0
        GridMarkers.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {GridView1})
        '
        'GridView1
        '
        GridView1.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        GridView1.Appearance.EvenRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        GridView1.Appearance.EvenRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        GridView1.Appearance.EvenRow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), BPM_INDEX_MAX, CType(CType(0, Byte), Integer))
        GridView1.Appearance.EvenRow.Options.UseBackColor = True
        GridView1.Appearance.EvenRow.Options.UseBorderColor = True
        GridView1.Appearance.EvenRow.Options.UseForeColor = True
        GridView1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        GridView1.GridControl = GridMarkers
        GridView1.Name = "GridView1"
        GridView1.OptionsCustomization.AllowFilter = False
        GridView1.OptionsCustomization.AllowSort = False
        GridView1.OptionsView.AllowHtmlDrawHeaders = True
        '
        'TabPage7
        '
        TabPage7.BackColor = System.Drawing.Color.White
        TabPage7.Controls.Add(Panel1)
        TabPage7.Location = New System.Drawing.Point(4, DEFAULT_MAX_BPM_INDEX)
        TabPage7.Margin = New System.Windows.Forms.Padding(4)
        TabPage7.Name = "TabPage7"
        TabPage7.Size = New System.Drawing.Size(631, 223)
        TabPage7.TabIndex = 7
        TabPage7.Text = "Preview"
        '
        'Panel1
        '
        Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Panel1.Controls.Add(cmdPreviewEdit)
        Panel1.Controls.Add(RtfPreview)
        Panel1.Cursor = System.Windows.Forms.Cursors.Default
        Panel1.ForeColor = System.Drawing.SystemColors.ControlText
        Panel1.Location = New System.Drawing.Point(11, TRR_INTERVAL_SMALL)
        Panel1.Margin = New System.Windows.Forms.Padding(4)
        Panel1.Name = "Panel1"
        Panel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Panel1.Size = New System.Drawing.Size(610, 203)
        Panel1.TabIndex = 3
        '
        'RtfPreview
        '
        RtfPreview.BackColor = System.Drawing.Color.White
        RtfPreview.ForeColor = System.Drawing.Color.Black
        RtfPreview.Location = New System.Drawing.Point(0, 0)
        RtfPreview.Name = "RtfPreview"
        RtfPreview.ReadOnly = True
        RtfPreview.Size = New System.Drawing.Size(610, 203)
        RtfPreview.TabIndex = 4
        RtfPreview.Text = ""
        '
        'TabPage8
        '
        TabPage8.Controls.Add(PanelHelp)
        TabPage8.Location = New System.Drawing.Point(4, DEFAULT_MAX_BPM_INDEX)
        TabPage8.Name = "TabPage8"
        TabPage8.Size = New System.Drawing.Size(631, 223)
        TabPage8.TabIndex = 8
        TabPage8.Text = "Help"
        TabPage8.UseVisualStyleBackColor = True
        '
        'PanelHelp
        '
        PanelHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        PanelHelp.Controls.Add(cmdHelpCopyToClipboard)
        PanelHelp.Controls.Add(cmdHelp)
        PanelHelp.Controls.Add(rtfHelp)
        PanelHelp.Controls.Add(lblHelpHeader)
        PanelHelp.Cursor = System.Windows.Forms.Cursors.Default
        PanelHelp.ForeColor = System.Drawing.SystemColors.ControlText
        PanelHelp.Location = New System.Drawing.Point(11, TRR_INTERVAL_SMALL)
        PanelHelp.Margin = New System.Windows.Forms.Padding(4)
        PanelHelp.Name = "PanelHelp"
        PanelHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        PanelHelp.Size = New System.Drawing.Size(535, 203)
        PanelHelp.TabIndex = 2
        '
        'cmdHelpCopyToClipboard
        '
        cmdHelpCopyToClipboard.BackColor = System.Drawing.SystemColors.Control
        cmdHelpCopyToClipboard.ForeColor = System.Drawing.SystemColors.ControlText
        cmdHelpCopyToClipboard.Location = New System.Drawing.Point(411, 151)
        cmdHelpCopyToClipboard.Margin = New System.Windows.Forms.Padding(4)
        cmdHelpCopyToClipboard.Name = "cmdHelpCopyToClipboard"
        cmdHelpCopyToClipboard.Size = New System.Drawing.Size(92, 47)
        cmdHelpCopyToClipboard.TabIndex = 18
        cmdHelpCopyToClipboard.Text = "Copy to " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Clipboard"
        cmdHelpCopyToClipboard.UseVisualStyleBackColor = True
        '
        'cmdHelp
        '
        cmdHelp.BackColor = System.Drawing.SystemColors.Control
        cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        cmdHelp.Location = New System.Drawing.Point(411, 30)
        cmdHelp.Margin = New System.Windows.Forms.Padding(4)
        cmdHelp.Name = "cmdHelp"
        cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdHelp.Size = New System.Drawing.Size(92, 31)
        cmdHelp.TabIndex = 2
        cmdHelp.Text = "Help"
        cmdHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        cmdHelp.UseVisualStyleBackColor = True
        '
        'rtfHelp
        '
        rtfHelp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        rtfHelp.Location = New System.Drawing.Point(33, 30)
        rtfHelp.Margin = New System.Windows.Forms.Padding(4)
        rtfHelp.Name = "rtfHelp"
        rtfHelp.ReadOnly = True
        rtfHelp.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        rtfHelp.Size = New System.Drawing.Size(363, 168)
        rtfHelp.TabIndex = 1
        rtfHelp.Text = "rtfHelp"
        '
        'lblHelpHeader
        '
        lblHelpHeader.BackColor = System.Drawing.Color.Transparent
        lblHelpHeader.Cursor = System.Windows.Forms.Cursors.Default
        lblHelpHeader.ForeColor = System.Drawing.SystemColors.ControlText
        lblHelpHeader.Location = New System.Drawing.Point(11, TRR_INTERVAL_SMALL)
        lblHelpHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        lblHelpHeader.Name = "lblHelpHeader"
        lblHelpHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblHelpHeader.Size = New System.Drawing.Size(172, 21)
        lblHelpHeader.TabIndex = 0
        lblHelpHeader.Text = "Single keystroke functions"
        '
        'Toolbar1
        '
        Toolbar1.Anchor = System.Windows.Forms.AnchorStyles.None
        Toolbar1.CanOverflow = False
        Toolbar1.Dock = System.Windows.Forms.DockStyle.None
        Toolbar1.Location = New System.Drawing.Point(94, 0)
        Toolbar1.Name = "Toolbar1"
        Toolbar1.Size = New System.Drawing.Size(111, 25)
        Toolbar1.TabIndex = 0
        '
        'panelTimer
        '
        panelTimer.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        panelTimer.Controls.Add(cmdTimerSettings)
        panelTimer.Controls.Add(cmdTimerStartBreak)
        panelTimer.Controls.Add(cmdTimerStartTip)
        panelTimer.Controls.Add(PanelTimerControl)
        panelTimer.Controls.Add(cmdTimerStop)
        panelTimer.Controls.Add(lblTimer)
        panelTimer.Cursor = System.Windows.Forms.Cursors.Default
        panelTimer.ForeColor = System.Drawing.SystemColors.ControlText
        panelTimer.Location = New System.Drawing.Point(412, 0)
        panelTimer.Margin = New System.Windows.Forms.Padding(4)
        panelTimer.Name = "panelTimer"
        panelTimer.RightToLeft = System.Windows.Forms.RightToLeft.No
        panelTimer.Size = New System.Drawing.Size(228, 30)
        panelTimer.TabIndex = 1
        '
        'PanelTimerControl
        '
        PanelTimerControl.BackColor = System.Drawing.SystemColors.Control
        PanelTimerControl.Controls.Add(cmdTimerShiftPlus)
        PanelTimerControl.Controls.Add(cmdTimerShiftMinus)
        PanelTimerControl.Cursor = System.Windows.Forms.Cursors.Default
        PanelTimerControl.ForeColor = System.Drawing.SystemColors.ControlText
        PanelTimerControl.Location = New System.Drawing.Point(28, 0)
        PanelTimerControl.Margin = New System.Windows.Forms.Padding(4)
        PanelTimerControl.Name = "PanelTimerControl"
        PanelTimerControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        PanelTimerControl.Size = New System.Drawing.Size(67, 31)
        PanelTimerControl.TabIndex = TRR_INTERVAL_MEDIUM
        PanelTimerControl.Visible = False
        '
        'lblTimer
        '
        lblTimer.BackColor = System.Drawing.SystemColors.Control
        lblTimer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        lblTimer.Cursor = System.Windows.Forms.Cursors.Default
        lblTimer.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblTimer.ForeColor = System.Drawing.SystemColors.ControlText
        lblTimer.Location = New System.Drawing.Point(95, 0)
        lblTimer.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        lblTimer.Name = "lblTimer"
        lblTimer.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblTimer.Size = New System.Drawing.Size(111, 30)
        lblTimer.TabIndex = 198
        lblTimer.Text = "59:99"
        lblTimer.TextAlign = System.Drawing.ContentAlignment.TopCenter
        lblTimer.Visible = False
        '
        'panelMediaPlayer
        '
        panelMediaPlayer.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        panelMediaPlayer.Controls.Add(TrackBarHeight)
        panelMediaPlayer.Controls.Add(lblRhythmAndPhase)
        panelMediaPlayer.Controls.Add(chkAutoLoop)
        panelMediaPlayer.Controls.Add(panelPlayer)
        panelMediaPlayer.Controls.Add(cmdCurrentPlayer)
        panelMediaPlayer.Controls.Add(panelEffectiveBpm)
        panelMediaPlayer.Controls.Add(Toolbar2)
        panelMediaPlayer.Controls.Add(panelRpm)
        panelMediaPlayer.Controls.Add(lblChoreographerAndYear)
        panelMediaPlayer.Controls.Add(lblDuration)
        panelMediaPlayer.Controls.Add(lblMusicTitleHidden)
        panelMediaPlayer.Controls.Add(lblComments)
        panelMediaPlayer.Controls.Add(imageCurrentPlayer)
        panelMediaPlayer.Controls.Add(lblMusicTitle)
        panelMediaPlayer.Controls.Add(cmdPlay)
        panelMediaPlayer.Controls.Add(cmdDelayBeforePlay)
        panelMediaPlayer.Controls.Add(cmdRewind)
        panelMediaPlayer.Controls.Add(cmdPause)
        panelMediaPlayer.Controls.Add(cmdFadeOut)
        panelMediaPlayer.Controls.Add(cmdMusicReset)
        panelMediaPlayer.Controls.Add(lblLabelAndNumber)
        panelMediaPlayer.Cursor = System.Windows.Forms.Cursors.Default
        panelMediaPlayer.ForeColor = System.Drawing.SystemColors.ControlText
        panelMediaPlayer.Location = New System.Drawing.Point(4, 30)
        panelMediaPlayer.Margin = New System.Windows.Forms.Padding(4)
        panelMediaPlayer.Name = "panelMediaPlayer"
        panelMediaPlayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        panelMediaPlayer.Size = New System.Drawing.Size(639, 267)
        panelMediaPlayer.TabIndex = 2
        '
        'lblRhythmAndPhase
        '
        lblRhythmAndPhase.AutoSize = True
        lblRhythmAndPhase.BackColor = System.Drawing.Color.Transparent
        lblRhythmAndPhase.Cursor = System.Windows.Forms.Cursors.Default
        lblRhythmAndPhase.ForeColor = System.Drawing.SystemColors.ControlText
        lblRhythmAndPhase.Location = New System.Drawing.Point(53, TRR_INTERVAL_SMALL)
        lblRhythmAndPhase.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        lblRhythmAndPhase.Name = "lblRhythmAndPhase"
        lblRhythmAndPhase.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblRhythmAndPhase.Size = New System.Drawing.Size(135, 17)
        lblRhythmAndPhase.TabIndex = 4
        lblRhythmAndPhase.Text = "lblRhythmAndPhase"
        '
        'chkAutoLoop
        '
        chkAutoLoop.AutoSize = True
        chkAutoLoop.BackColor = System.Drawing.Color.Transparent
        chkAutoLoop.Cursor = System.Windows.Forms.Cursors.Default
        chkAutoLoop.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        chkAutoLoop.ForeColor = System.Drawing.SystemColors.ControlText
        chkAutoLoop.Location = New System.Drawing.Point(213, 178)
        chkAutoLoop.Margin = New System.Windows.Forms.Padding(4)
        chkAutoLoop.Name = "chkAutoLoop"
        chkAutoLoop.RightToLeft = System.Windows.Forms.RightToLeft.No
        chkAutoLoop.Size = New System.Drawing.Size(175, DEFAULT_MAX_BPM_INDEX)
        chkAutoLoop.TabIndex = TRR_INTERVAL_SMALL
        chkAutoLoop.Text = TITLE_CHK_AUTOMATIC_LOOP
        chkAutoLoop.UseVisualStyleBackColor = False
        '
        'panelPlayer
        '
        panelPlayer.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        panelPlayer.Controls.Add(panelPlayerStatus)
        panelPlayer.Controls.Add(panelShowMarkers)
        panelPlayer.Controls.Add(lblPlaylistActive)
        panelPlayer.Controls.Add(TrackBarTrackPos)
        panelPlayer.Cursor = System.Windows.Forms.Cursors.Default
        panelPlayer.ForeColor = System.Drawing.SystemColors.ControlText
        panelPlayer.Location = New System.Drawing.Point(32, 79)
        panelPlayer.Margin = New System.Windows.Forms.Padding(4)
        panelPlayer.Name = "panelPlayer"
        panelPlayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        panelPlayer.Size = New System.Drawing.Size(481, 100)
        panelPlayer.TabIndex = 11
        '
        'panelPlayerStatus
        '
        panelPlayerStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        panelPlayerStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        panelPlayerStatus.Controls.Add(lblPlayerStatus)
        panelPlayerStatus.Controls.Add(lblPlayerTime)
        panelPlayerStatus.Cursor = System.Windows.Forms.Cursors.Default
        panelPlayerStatus.ForeColor = System.Drawing.SystemColors.ControlText
        panelPlayerStatus.Location = New System.Drawing.Point(0, 75)
        panelPlayerStatus.Margin = New System.Windows.Forms.Padding(4)
        panelPlayerStatus.Name = "panelPlayerStatus"
        panelPlayerStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        panelPlayerStatus.Size = New System.Drawing.Size(480, 25)
        panelPlayerStatus.TabIndex = 2
        panelPlayerStatus.TabStop = True
        '
        'lblPlayerStatus
        '
        lblPlayerStatus.BackColor = System.Drawing.Color.Transparent
        lblPlayerStatus.Cursor = System.Windows.Forms.Cursors.Default
        lblPlayerStatus.ForeColor = System.Drawing.Color.Black
        lblPlayerStatus.Location = New System.Drawing.Point(5, 2)
        lblPlayerStatus.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        lblPlayerStatus.Name = "lblPlayerStatus"
        lblPlayerStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblPlayerStatus.Size = New System.Drawing.Size(93, 18)
        lblPlayerStatus.TabIndex = 0
        lblPlayerStatus.Text = "lblPlayerStatus"
        '
        'lblPlayerTime
        '
        lblPlayerTime.BackColor = System.Drawing.Color.Transparent
        lblPlayerTime.Cursor = System.Windows.Forms.Cursors.Default
        lblPlayerTime.ForeColor = System.Drawing.Color.Black
        lblPlayerTime.Location = New System.Drawing.Point(347, 2)
        lblPlayerTime.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        lblPlayerTime.Name = "lblPlayerTime"
        lblPlayerTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblPlayerTime.Size = New System.Drawing.Size(115, 18)
        lblPlayerTime.TabIndex = 1
        lblPlayerTime.Text = "lblPlayerTime"
        lblPlayerTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'panelShowMarkers
        '
        panelShowMarkers.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        panelShowMarkers.Controls.Add(lblTickMarkLoopBeg)
        panelShowMarkers.Controls.Add(lblTickMarkLoopEnd)
        panelShowMarkers.Controls.Add(lblColorBarCloser)
        panelShowMarkers.Controls.Add(lblColorBarIV)
        panelShowMarkers.Controls.Add(lblColorBarIII)
        panelShowMarkers.Controls.Add(lblColorBarMiddle)
        panelShowMarkers.Controls.Add(lblColorBarII)
        panelShowMarkers.Controls.Add(lblColorBarI)
        panelShowMarkers.Controls.Add(lblColorBarOpener)
        panelShowMarkers.Cursor = System.Windows.Forms.Cursors.Default
        panelShowMarkers.ForeColor = System.Drawing.SystemColors.ControlText
        panelShowMarkers.Location = New System.Drawing.Point(0, 27)
        panelShowMarkers.Margin = New System.Windows.Forms.Padding(4)
        panelShowMarkers.Name = "panelShowMarkers"
        panelShowMarkers.RightToLeft = System.Windows.Forms.RightToLeft.No
        panelShowMarkers.Size = New System.Drawing.Size(481, 21)
        panelShowMarkers.TabIndex = 22
        '
        'lblTickMarkLoopBeg
        '
        lblTickMarkLoopBeg.BackColor = System.Drawing.Color.Blue
        lblTickMarkLoopBeg.Cursor = System.Windows.Forms.Cursors.Default
        lblTickMarkLoopBeg.ForeColor = System.Drawing.SystemColors.ControlText
        lblTickMarkLoopBeg.Location = New System.Drawing.Point(443, 2)
        lblTickMarkLoopBeg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        lblTickMarkLoopBeg.Name = "lblTickMarkLoopBeg"
        lblTickMarkLoopBeg.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblTickMarkLoopBeg.Size = New System.Drawing.Size(3, 16)
        lblTickMarkLoopBeg.TabIndex = 9
        lblTickMarkLoopBeg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTickMarkLoopEnd
        '
        lblTickMarkLoopEnd.BackColor = System.Drawing.Color.Blue
        lblTickMarkLoopEnd.Cursor = System.Windows.Forms.Cursors.Default
        lblTickMarkLoopEnd.ForeColor = System.Drawing.SystemColors.ControlText
        lblTickMarkLoopEnd.Location = New System.Drawing.Point(471, 5)
        lblTickMarkLoopEnd.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        lblTickMarkLoopEnd.Name = "lblTickMarkLoopEnd"
        lblTickMarkLoopEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblTickMarkLoopEnd.Size = New System.Drawing.Size(3, 16)
        lblTickMarkLoopEnd.TabIndex = 8
        lblTickMarkLoopEnd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblColorBarCloser
        '
        lblColorBarCloser.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        lblColorBarCloser.Cursor = System.Windows.Forms.Cursors.Default
        lblColorBarCloser.ForeColor = System.Drawing.SystemColors.ControlText
        lblColorBarCloser.Location = New System.Drawing.Point(352, 0)
        lblColorBarCloser.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        lblColorBarCloser.Name = "lblColorBarCloser"
        lblColorBarCloser.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblColorBarCloser.Size = New System.Drawing.Size(69, 16)
        lblColorBarCloser.TabIndex = 7
        lblColorBarCloser.Text = "closer"
        lblColorBarCloser.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblColorBarIV
        '
        lblColorBarIV.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblColorBarIV.Cursor = System.Windows.Forms.Cursors.Default
        lblColorBarIV.ForeColor = System.Drawing.SystemColors.ControlText
        lblColorBarIV.Location = New System.Drawing.Point(299, 0)
        lblColorBarIV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        lblColorBarIV.Name = "lblColorBarIV"
        lblColorBarIV.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblColorBarIV.Size = New System.Drawing.Size(48, 16)
        lblColorBarIV.TabIndex = 6
        lblColorBarIV.Text = "IV"
        lblColorBarIV.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblColorBarIII
        '
        lblColorBarIII.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblColorBarIII.Cursor = System.Windows.Forms.Cursors.Default
        lblColorBarIII.ForeColor = System.Drawing.SystemColors.ControlText
        lblColorBarIII.Location = New System.Drawing.Point(245, 0)
        lblColorBarIII.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        lblColorBarIII.Name = "lblColorBarIII"
        lblColorBarIII.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblColorBarIII.Size = New System.Drawing.Size(48, 16)
        lblColorBarIII.TabIndex = 5
        lblColorBarIII.Text = "III"
        lblColorBarIII.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblColorBarMiddle
        '
        lblColorBarMiddle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        lblColorBarMiddle.Cursor = System.Windows.Forms.Cursors.Default
        lblColorBarMiddle.ForeColor = System.Drawing.SystemColors.ControlText
        lblColorBarMiddle.Location = New System.Drawing.Point(192, 0)
        lblColorBarMiddle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        lblColorBarMiddle.Name = "lblColorBarMiddle"
        lblColorBarMiddle.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblColorBarMiddle.Size = New System.Drawing.Size(48, 16)
        lblColorBarMiddle.TabIndex = 4
        lblColorBarMiddle.Text = "middle"
        lblColorBarMiddle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblColorBarII
        '
        lblColorBarII.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblColorBarII.Cursor = System.Windows.Forms.Cursors.Default
        lblColorBarII.ForeColor = System.Drawing.SystemColors.ControlText
        lblColorBarII.Location = New System.Drawing.Point(139, 0)
        lblColorBarII.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        lblColorBarII.Name = "lblColorBarII"
        lblColorBarII.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblColorBarII.Size = New System.Drawing.Size(48, 16)
        lblColorBarII.TabIndex = 3
        lblColorBarII.Text = "II"
        lblColorBarII.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblColorBarI
        '
        lblColorBarI.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblColorBarI.Cursor = System.Windows.Forms.Cursors.Default
        lblColorBarI.ForeColor = System.Drawing.SystemColors.ControlText
        lblColorBarI.Location = New System.Drawing.Point(85, 0)
        lblColorBarI.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        lblColorBarI.Name = "lblColorBarI"
        lblColorBarI.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblColorBarI.Size = New System.Drawing.Size(48, 16)
        lblColorBarI.TabIndex = 2
        lblColorBarI.Text = "I"
        lblColorBarI.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblColorBarOpener
        '
        lblColorBarOpener.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        lblColorBarOpener.Cursor = System.Windows.Forms.Cursors.Default
        lblColorBarOpener.ForeColor = System.Drawing.SystemColors.ControlText
        lblColorBarOpener.Location = New System.Drawing.Point(21, 0)
        lblColorBarOpener.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        lblColorBarOpener.Name = "lblColorBarOpener"
        lblColorBarOpener.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblColorBarOpener.Size = New System.Drawing.Size(64, 16)
        lblColorBarOpener.TabIndex = 1
        lblColorBarOpener.Text = "opener"
        lblColorBarOpener.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblPlaylistActive
        '
        lblPlaylistActive.BackColor = System.Drawing.Color.Transparent
        lblPlaylistActive.Cursor = System.Windows.Forms.Cursors.Default
        lblPlaylistActive.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblPlaylistActive.ForeColor = System.Drawing.Color.Blue
        lblPlaylistActive.Location = New System.Drawing.Point(BPM_INDEX_MAX, 52)
        lblPlaylistActive.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        lblPlaylistActive.Name = "lblPlaylistActive"
        lblPlaylistActive.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblPlaylistActive.Size = New System.Drawing.Size(247, 21)
        lblPlaylistActive.TabIndex = 1
        lblPlaylistActive.Text = "using playlist..."
        lblPlaylistActive.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TrackBarTrackPos
        '
        TrackBarTrackPos.AutoSize = False
        TrackBarTrackPos.BackColor = System.Drawing.SystemColors.Control
        TrackBarTrackPos.LargeChange = 1
        TrackBarTrackPos.Location = New System.Drawing.Point(0, 1)
        TrackBarTrackPos.Margin = New System.Windows.Forms.Padding(4)
        TrackBarTrackPos.Name = "TrackBarTrackPos"
        TrackBarTrackPos.Size = New System.Drawing.Size(483, 32)
        TrackBarTrackPos.TabIndex = 0
        TrackBarTrackPos.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'cmdCurrentPlayer
        '
        cmdCurrentPlayer.BackColor = System.Drawing.SystemColors.Control
        cmdCurrentPlayer.Cursor = System.Windows.Forms.Cursors.Default
        cmdCurrentPlayer.ForeColor = System.Drawing.SystemColors.ControlText
        cmdCurrentPlayer.Image = CType(resources.GetObject("cmdCurrentPlayer.Image"), System.Drawing.Image)
        cmdCurrentPlayer.Location = New System.Drawing.Point(3, 20)
        cmdCurrentPlayer.Margin = New System.Windows.Forms.Padding(4)
        cmdCurrentPlayer.Name = "cmdCurrentPlayer"
        cmdCurrentPlayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        cmdCurrentPlayer.Size = New System.Drawing.Size(48, 44)
        cmdCurrentPlayer.TabIndex = 1
        cmdCurrentPlayer.TextAlign = System.Drawing.ContentAlignment.TopCenter
        cmdCurrentPlayer.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        cmdCurrentPlayer.UseVisualStyleBackColor = True
        '
        'panelEffectiveBpm
        '
        panelEffectiveBpm.BackColor = System.Drawing.SystemColors.ActiveCaption
        panelEffectiveBpm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        panelEffectiveBpm.Controls.Add(lblTempoWithoutBpm)
        panelEffectiveBpm.Controls.Add(lblCurrentBpmValue)
        panelEffectiveBpm.Controls.Add(lblCurrentBpmUnits)
        panelEffectiveBpm.Cursor = System.Windows.Forms.Cursors.Default
        panelEffectiveBpm.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        panelEffectiveBpm.Location = New System.Drawing.Point(437, 197)
        panelEffectiveBpm.Margin = New System.Windows.Forms.Padding(4)
        panelEffectiveBpm.Name = "panelEffectiveBpm"
        panelEffectiveBpm.RightToLeft = System.Windows.Forms.RightToLeft.No
        panelEffectiveBpm.Size = New System.Drawing.Size(117, 26)
        panelEffectiveBpm.TabIndex = 212
        panelEffectiveBpm.TabStop = True
        '
        'lblTempoWithoutBpm
        '
        lblTempoWithoutBpm.BackColor = System.Drawing.Color.Transparent
        lblTempoWithoutBpm.Cursor = System.Windows.Forms.Cursors.Default
        lblTempoWithoutBpm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblTempoWithoutBpm.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        lblTempoWithoutBpm.Location = New System.Drawing.Point(0, 2)
        lblTempoWithoutBpm.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        lblTempoWithoutBpm.Name = "lblTempoWithoutBpm"
        lblTempoWithoutBpm.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblTempoWithoutBpm.Size = New System.Drawing.Size(108, 26)
        lblTempoWithoutBpm.TabIndex = 215
        lblTempoWithoutBpm.Text = "lblTempoWithoutBpm"
        lblTempoWithoutBpm.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCurrentBpmValue
        '
        lblCurrentBpmValue.BackColor = System.Drawing.Color.Transparent
        lblCurrentBpmValue.Cursor = System.Windows.Forms.Cursors.Default
        lblCurrentBpmValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblCurrentBpmValue.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        lblCurrentBpmValue.Location = New System.Drawing.Point(0, 2)
        lblCurrentBpmValue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        lblCurrentBpmValue.Name = "lblCurrentBpmValue"
        lblCurrentBpmValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblCurrentBpmValue.Size = New System.Drawing.Size(65, 26)
        lblCurrentBpmValue.TabIndex = 0
        lblCurrentBpmValue.Text = "128.6"
        lblCurrentBpmValue.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCurrentBpmUnits
        '
        lblCurrentBpmUnits.BackColor = System.Drawing.Color.Transparent
        lblCurrentBpmUnits.Cursor = System.Windows.Forms.Cursors.Default
        lblCurrentBpmUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblCurrentBpmUnits.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        lblCurrentBpmUnits.Location = New System.Drawing.Point(64, -2)
        lblCurrentBpmUnits.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        lblCurrentBpmUnits.Name = "lblCurrentBpmUnits"
        lblCurrentBpmUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblCurrentBpmUnits.Size = New System.Drawing.Size(52, 26)
        lblCurrentBpmUnits.TabIndex = 1
        lblCurrentBpmUnits.Text = "bpm"
        lblCurrentBpmUnits.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Toolbar2
        '
        Toolbar2.Anchor = System.Windows.Forms.AnchorStyles.None
        Toolbar2.AutoSize = False
        Toolbar2.CanOverflow = False
        Toolbar2.Dock = System.Windows.Forms.DockStyle.None
        Toolbar2.Location = New System.Drawing.Point(30, 0)
        Toolbar2.Name = "Toolbar2"
        Toolbar2.Size = New System.Drawing.Size(124, 31)
        Toolbar2.TabIndex = 0
        '
        'panelRpm
        '
        panelRpm.BackColor = System.Drawing.SystemColors.ActiveCaption
        panelRpm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        panelRpm.Controls.Add(lblCurrentRpmUnits)
        panelRpm.Controls.Add(lblCurrentRpmValue)
        panelRpm.Cursor = System.Windows.Forms.Cursors.Default
        panelRpm.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        panelRpm.Location = New System.Drawing.Point(21, 59)
        panelRpm.Margin = New System.Windows.Forms.Padding(4)
        panelRpm.Name = "panelRpm"
        panelRpm.RightToLeft = System.Windows.Forms.RightToLeft.No
        panelRpm.Size = New System.Drawing.Size(117, 26)
        panelRpm.TabIndex = 7
        panelRpm.TabStop = True
        '
        'lblCurrentRpmUnits
        '
        lblCurrentRpmUnits.BackColor = System.Drawing.Color.Transparent
        lblCurrentRpmUnits.Cursor = System.Windows.Forms.Cursors.Default
        lblCurrentRpmUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblCurrentRpmUnits.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        lblCurrentRpmUnits.Location = New System.Drawing.Point(63, -2)
        lblCurrentRpmUnits.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        lblCurrentRpmUnits.Name = "lblCurrentRpmUnits"
        lblCurrentRpmUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblCurrentRpmUnits.Size = New System.Drawing.Size(47, 26)
        lblCurrentRpmUnits.TabIndex = 1
        lblCurrentRpmUnits.Text = "RPM"
        lblCurrentRpmUnits.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCurrentRpmValue
        '
        lblCurrentRpmValue.BackColor = System.Drawing.Color.Transparent
        lblCurrentRpmValue.Cursor = System.Windows.Forms.Cursors.Default
        lblCurrentRpmValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblCurrentRpmValue.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        lblCurrentRpmValue.Location = New System.Drawing.Point(0, -2)
        lblCurrentRpmValue.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        lblCurrentRpmValue.Name = "lblCurrentRpmValue"
        lblCurrentRpmValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblCurrentRpmValue.Size = New System.Drawing.Size(65, 26)
        lblCurrentRpmValue.TabIndex = 0
        lblCurrentRpmValue.Text = "44.5"
        lblCurrentRpmValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblChoreographerAndYear
        '
        lblChoreographerAndYear.AutoSize = True
        lblChoreographerAndYear.BackColor = System.Drawing.Color.Transparent
        lblChoreographerAndYear.Cursor = System.Windows.Forms.Cursors.Default
        lblChoreographerAndYear.ForeColor = System.Drawing.SystemColors.ControlText
        lblChoreographerAndYear.Location = New System.Drawing.Point(53, 59)
        lblChoreographerAndYear.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        lblChoreographerAndYear.Name = "lblChoreographerAndYear"
        lblChoreographerAndYear.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblChoreographerAndYear.Size = New System.Drawing.Size(173, 17)
        lblChoreographerAndYear.TabIndex = 224
    End Sub
#End Region
End Class
