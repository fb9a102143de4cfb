Partial Friend Class frmMusicPlayer
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMusicPlayer))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkMusicNormalizeBalance = New System.Windows.Forms.CheckBox
        Me.chkMusicMaxVolume = New System.Windows.Forms.CheckBox
        Me.lblLoopEndHeader = New System.Windows.Forms.Label
        Me.lblLoopStartHeader = New System.Windows.Forms.Label
        Me.cmdQuickLoad = New System.Windows.Forms.Button
        Me.TrackBarHeight = New System.Windows.Forms.TrackBar
        Me.cmdPlay = New System.Windows.Forms.Button
        Me.cmdRewind = New System.Windows.Forms.Button
        Me.cmdMusicReset = New System.Windows.Forms.Button
        Me.cmdLyrics = New System.Windows.Forms.Button
        Me.cmdCueSheet = New System.Windows.Forms.Button
        Me.cmdHistoryLoad = New System.Windows.Forms.Button
        Me.cmdLoadFromDatabase = New System.Windows.Forms.Button
        Me.cmdTimerStop = New System.Windows.Forms.Button
        Me.cmdTimerSettings = New System.Windows.Forms.Button
        Me.cmdTimerStartTip = New System.Windows.Forms.Button
        Me.cmdPause = New System.Windows.Forms.Button
        Me.cmdFadeOut = New System.Windows.Forms.Button
        Me.cmdMusicQueue = New System.Windows.Forms.Button
        Me.cmdSpecialEvents = New System.Windows.Forms.Button
        Me.cmdLoadFromFile = New System.Windows.Forms.Button
        Me.cmdTimerStartBreak = New System.Windows.Forms.Button
        Me.cmdTimerShiftPlus = New System.Windows.Forms.Button
        Me.cmdTimerShiftMinus = New System.Windows.Forms.Button
        Me.cmdMarkerDelete = New System.Windows.Forms.Button
        Me.cmdMarkerEdit = New System.Windows.Forms.Button
        Me.cmdMarkerNew = New System.Windows.Forms.Button
        Me.cmdMarkerJumpTo = New System.Windows.Forms.Button
        Me.cmdMarkerPlayFrom = New System.Windows.Forms.Button
        Me.cmdMarkerClearAll = New System.Windows.Forms.Button
        Me.cmdHelpPacemaker = New System.Windows.Forms.Button
        Me.cmdPreviewEdit = New System.Windows.Forms.Button
        Me.cmdFlags = New System.Windows.Forms.Button
        Me.cmdWaveBalanceDefault = New System.Windows.Forms.Button
        Me.cmdOverallTempoDefault = New System.Windows.Forms.Button
        Me.cmdTempoDefault = New System.Windows.Forms.Button
        Me.cmdPitchDefault = New System.Windows.Forms.Button
        Me.cmdBalanceDefault = New System.Windows.Forms.Button
        Me.cmdTempoMax = New System.Windows.Forms.Button
        Me.cmdVolumeMax = New System.Windows.Forms.Button
        Me.cmdBalanceRight = New System.Windows.Forms.Button
        Me.cmdTempoMin = New System.Windows.Forms.Button
        Me.cmdPitchMin = New System.Windows.Forms.Button
        Me.cmdBalanceLeft = New System.Windows.Forms.Button
        Me.cmdVolumeMin = New System.Windows.Forms.Button
        Me.TimerFadeOut = New System.Windows.Forms.Timer(Me.components)
        Me.TimerLoopReset = New System.Windows.Forms.Timer(Me.components)
        Me.TimerScrollUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.TimerWinampGetDuration = New System.Windows.Forms.Timer(Me.components)
        Me.TimerWinampFindPlugIn = New System.Windows.Forms.Timer(Me.components)
        Me.panelRating = New System.Windows.Forms.Panel
        Me.comboRating = New System.Windows.Forms.ComboBox
        Me.lblRating = New System.Windows.Forms.Label
        Me.SSTab1 = New System.Windows.Forms.TabControl
        Me.TabPage0 = New System.Windows.Forms.TabPage
        Me.PanelLoad = New System.Windows.Forms.Panel
        Me.lblDisplay = New System.Windows.Forms.Label
        Me.lblLoadFrom = New System.Windows.Forms.Label
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.PanelControls = New System.Windows.Forms.Panel
        Me.PanelSubControlVolume = New System.Windows.Forms.Panel
        Me.hscrlVolume = New System.Windows.Forms.HScrollBar
        Me.lblVolume = New System.Windows.Forms.Label
        Me.lblHeaderVolume = New System.Windows.Forms.Label
        Me.PanelSubControlPitch = New System.Windows.Forms.Panel
        Me.cmdPitchMax = New System.Windows.Forms.Button
        Me.hscrlPitch = New System.Windows.Forms.HScrollBar
        Me.lblHeaderPitch = New System.Windows.Forms.Label
        Me.lblPitch = New System.Windows.Forms.Label
        Me.PanelSubControlHelp = New System.Windows.Forms.Panel
        Me.cmdMixerTab = New System.Windows.Forms.Button
        Me.lblVolumeHelp = New System.Windows.Forms.Label
        Me.PanelSubControlBalance = New System.Windows.Forms.Panel
        Me.hscrlBalance = New System.Windows.Forms.HScrollBar
        Me.lblBalance = New System.Windows.Forms.Label
        Me.lblHeaderBalance = New System.Windows.Forms.Label
        Me.PanelSubControlTempo = New System.Windows.Forms.Panel
        Me.hscrlTempo = New System.Windows.Forms.HScrollBar
        Me.lblHelpTempo = New System.Windows.Forms.Label
        Me.lblTempo = New System.Windows.Forms.Label
        Me.lblHeaderTempo = New System.Windows.Forms.Label
        Me.lblNoBpm = New System.Windows.Forms.Label
        Me.lblNoPlugIn = New System.Windows.Forms.Label
        Me.lblPlugIn = New System.Windows.Forms.Label
        Me.lblBpmValue2 = New System.Windows.Forms.Label
        Me.lblBpmUnits2 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.PanelMixer = New System.Windows.Forms.Panel
        Me.TrackBarWaveBalance = New System.Windows.Forms.TrackBar
        Me.lblWaveBalance = New System.Windows.Forms.Label
        Me.TrackBarMixerVolume = New System.Windows.Forms.TrackBar
        Me.cmdWindowsMixer = New System.Windows.Forms.Button
        Me.cmdAudioDevice = New System.Windows.Forms.Button
        Me.chkMixerMute = New System.Windows.Forms.CheckBox
        Me.imageMute = New System.Windows.Forms.PictureBox
        Me.imageNotMute = New System.Windows.Forms.PictureBox
        Me.lblMixerVolumeHeader = New System.Windows.Forms.Label
        Me.imageSpeakerLeft = New System.Windows.Forms.PictureBox
        Me.imageSpeakerRight = New System.Windows.Forms.PictureBox
        Me.lblWaveVolumeHeader = New System.Windows.Forms.Label
        Me.TrackBarWaveVolume = New System.Windows.Forms.TrackBar
        Me.GroupBoxOverallTempo = New System.Windows.Forms.GroupBox
        Me.hscrlOverallTempo = New System.Windows.Forms.HScrollBar
        Me.lblOverallTempo = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.PanelLoop = New System.Windows.Forms.Panel
        Me.cmdSaveChangesToMusicDatabase = New System.Windows.Forms.Button
        Me.cmdLoopShiftPlus = New System.Windows.Forms.Button
        Me.cmdLoopShiftMinus = New System.Windows.Forms.Button
        Me.cmdClearLoop = New System.Windows.Forms.Button
        Me.cmdDefaultLoop = New System.Windows.Forms.Button
        Me.cmdResetLoopValues = New System.Windows.Forms.Button
        Me.cmdTestLoop = New System.Windows.Forms.Button
        Me.cmdShowPosition = New System.Windows.Forms.Button
        Me.panelSpinLoopStart = New System.Windows.Forms.Panel
        Me.cmdJumpToLoopStart = New System.Windows.Forms.Button
        Me.cmdLoopSetStart = New System.Windows.Forms.Button
        Me.UdLoopStart3 = New System.Windows.Forms.NumericUpDown
        Me.UdLoopStart2 = New System.Windows.Forms.NumericUpDown
        Me.UdLoopStart1 = New System.Windows.Forms.NumericUpDown
        Me.UdLoopStart0 = New System.Windows.Forms.NumericUpDown
        Me.txtLoopStartTime = New System.Windows.Forms.MaskedTextBox
        Me.txtLoopEndTime = New System.Windows.Forms.MaskedTextBox
        Me.panelSpinLoopEnd = New System.Windows.Forms.Panel
        Me.cmdJumpToLoopEnd = New System.Windows.Forms.Button
        Me.cmdLoopEndSet = New System.Windows.Forms.Button
        Me.UdLoopEnd2 = New System.Windows.Forms.NumericUpDown
        Me.UdLoopEnd1 = New System.Windows.Forms.NumericUpDown
        Me.UdLoopEnd0 = New System.Windows.Forms.NumericUpDown
        Me.UdLoopEnd3 = New System.Windows.Forms.NumericUpDown
        Me.lblWinampLoops = New System.Windows.Forms.Label
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.cmdDebug = New System.Windows.Forms.Button
        Me.PanelTabPlayer = New System.Windows.Forms.Panel
        Me.optOutputWindowsMedia = New System.Windows.Forms.RadioButton
        Me.lblOptOutputWindowsMedia = New System.Windows.Forms.Label
        Me.ImageOptOutputWindowsMedia = New System.Windows.Forms.PictureBox
        Me.optOutputDirectShow = New System.Windows.Forms.RadioButton
        Me.optOutputWinamp = New System.Windows.Forms.RadioButton
        Me.optOutputWindowsApi = New System.Windows.Forms.RadioButton
        Me.ImageOptOutputDirectShow = New System.Windows.Forms.PictureBox
        Me.lblHelpWinampPlugIn = New System.Windows.Forms.Label
        Me.lblOptOutputDirectShow = New System.Windows.Forms.Label
        Me.lblRecommendedPlayer = New System.Windows.Forms.Label
        Me.lblOutputFrom = New System.Windows.Forms.Label
        Me.ImageOptOutputWinamp = New System.Windows.Forms.PictureBox
        Me.lblOptOutputWinamp = New System.Windows.Forms.Label
        Me.ImageOptOutputWindowsApi = New System.Windows.Forms.PictureBox
        Me.lblOptOutputWindowsApi = New System.Windows.Forms.Label
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.PanelBpm = New System.Windows.Forms.Panel
        Me.lblProgressBar = New System.Windows.Forms.Label
        Me.pictProgressBar = New System.Windows.Forms.PictureBox
        Me.cmdBpmClear = New System.Windows.Forms.Button
        Me.comboMaxBpmIndex = New System.Windows.Forms.ComboBox
        Me.lblBpmInstructions = New System.Windows.Forms.Label
        Me.lblBpmHeader = New System.Windows.Forms.Label
        Me.lblBpmPressK = New System.Windows.Forms.Label
        Me.lblBpmConsecutiveBeats = New System.Windows.Forms.Label
        Me.lblBpmIp = New System.Windows.Forms.Label
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.PanelMarkers = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblHelpDelayAndPlay3 = New System.Windows.Forms.LinkLabel
        Me.lblHelpDelayAndPlay2 = New System.Windows.Forms.Label
        Me.lblHelpDelayAndPlay1 = New System.Windows.Forms.Label
        Me.cmdMarkerDelayAndPlay = New System.Windows.Forms.Button
        Me.GridMarkers = New DevExpress.XtraGrid.GridControl
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.RtfPreview = New System.Windows.Forms.RichTextBox
        Me.TabPage8 = New System.Windows.Forms.TabPage
        Me.PanelHelp = New System.Windows.Forms.Panel
        Me.cmdHelpCopyToClipboard = New System.Windows.Forms.Button
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.rtfHelp = New System.Windows.Forms.RichTextBox
        Me.lblHelpHeader = New System.Windows.Forms.Label
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip
        Me.panelTimer = New System.Windows.Forms.Panel
        Me.PanelTimerControl = New System.Windows.Forms.Panel
        Me.lblTimer = New System.Windows.Forms.Label
        Me.panelMediaPlayer = New System.Windows.Forms.Panel
        Me.lblRhythmAndPhase = New System.Windows.Forms.Label
        Me.chkAutoLoop = New System.Windows.Forms.CheckBox
        Me.panelPlayer = New System.Windows.Forms.Panel
        Me.panelPlayerStatus = New System.Windows.Forms.Panel
        Me.lblPlayerStatus = New System.Windows.Forms.Label
        Me.lblPlayerTime = New System.Windows.Forms.Label
        Me.panelShowMarkers = New System.Windows.Forms.Panel
        Me.lblTickMarkLoopBeg = New System.Windows.Forms.Label
        Me.lblTickMarkLoopEnd = New System.Windows.Forms.Label
        Me.lblColorBarCloser = New System.Windows.Forms.Label
        Me.lblColorBarIV = New System.Windows.Forms.Label
        Me.lblColorBarIII = New System.Windows.Forms.Label
        Me.lblColorBarMiddle = New System.Windows.Forms.Label
        Me.lblColorBarII = New System.Windows.Forms.Label
        Me.lblColorBarI = New System.Windows.Forms.Label
        Me.lblColorBarOpener = New System.Windows.Forms.Label
        Me.lblPlaylistActive = New System.Windows.Forms.Label
        Me.TrackBarTrackPos = New System.Windows.Forms.TrackBar
        Me.cmdCurrentPlayer = New System.Windows.Forms.Button
        Me.panelEffectiveBpm = New System.Windows.Forms.Panel
        Me.lblTempoWithoutBpm = New System.Windows.Forms.Label
        Me.lblCurrentBpmValue = New System.Windows.Forms.Label
        Me.lblCurrentBpmUnits = New System.Windows.Forms.Label
        Me.Toolbar2 = New System.Windows.Forms.ToolStrip
        Me.panelRpm = New System.Windows.Forms.Panel
        Me.lblCurrentRpmUnits = New System.Windows.Forms.Label
        Me.lblCurrentRpmValue = New System.Windows.Forms.Label
        Me.lblChoreographerAndYear = New System.Windows.Forms.Label
        Me.lblDuration = New System.Windows.Forms.Label
        Me.lblMusicTitleHidden = New System.Windows.Forms.Label
        Me.lblComments = New System.Windows.Forms.Label
        Me.imageCurrentPlayer = New System.Windows.Forms.PictureBox
        Me.lblMusicTitle = New System.Windows.Forms.Label
        Me.cmdDelayBeforePlay = New System.Windows.Forms.Button
        Me.lblLabelAndNumber = New System.Windows.Forms.Label
        Me.lblFlags = New System.Windows.Forms.Label
        Me.lblNoMusicFileIsLoaded = New System.Windows.Forms.Label
        Me.TimerAfterPlay = New System.Windows.Forms.Timer(Me.components)
        Me.TimerAfterAutoLoopToggle = New System.Windows.Forms.Timer(Me.components)
        CType(Me.TrackBarHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelRating.SuspendLayout()
        Me.SSTab1.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.PanelLoad.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.PanelControls.SuspendLayout()
        Me.PanelSubControlVolume.SuspendLayout()
        Me.PanelSubControlPitch.SuspendLayout()
        Me.PanelSubControlHelp.SuspendLayout()
        Me.PanelSubControlBalance.SuspendLayout()
        Me.PanelSubControlTempo.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.PanelMixer.SuspendLayout()
        CType(Me.TrackBarWaveBalance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBarMixerVolume, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imageMute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imageNotMute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imageSpeakerLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imageSpeakerRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBarWaveVolume, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxOverallTempo.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.PanelLoop.SuspendLayout()
        Me.panelSpinLoopStart.SuspendLayout()
        CType(Me.UdLoopStart3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UdLoopStart2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UdLoopStart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UdLoopStart0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSpinLoopEnd.SuspendLayout()
        CType(Me.UdLoopEnd2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UdLoopEnd1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UdLoopEnd0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UdLoopEnd3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.PanelTabPlayer.SuspendLayout()
        CType(Me.ImageOptOutputWindowsMedia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageOptOutputDirectShow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageOptOutputWinamp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageOptOutputWindowsApi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.PanelBpm.SuspendLayout()
        CType(Me.pictProgressBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        Me.PanelMarkers.SuspendLayout()
        CType(Me.GridMarkers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage7.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.PanelHelp.SuspendLayout()
        Me.panelTimer.SuspendLayout()
        Me.PanelTimerControl.SuspendLayout()
        Me.panelMediaPlayer.SuspendLayout()
        Me.panelPlayer.SuspendLayout()
        Me.panelPlayerStatus.SuspendLayout()
        Me.panelShowMarkers.SuspendLayout()
        CType(Me.TrackBarTrackPos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelEffectiveBpm.SuspendLayout()
        Me.panelRpm.SuspendLayout()
        CType(Me.imageCurrentPlayer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkMusicNormalizeBalance
        '
        Me.chkMusicNormalizeBalance.BackColor = System.Drawing.Color.Transparent
        Me.chkMusicNormalizeBalance.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMusicNormalizeBalance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMusicNormalizeBalance.Location = New System.Drawing.Point(379, 32)
        Me.chkMusicNormalizeBalance.Margin = New System.Windows.Forms.Padding(4)
        Me.chkMusicNormalizeBalance.Name = "chkMusicNormalizeBalance"
        Me.chkMusicNormalizeBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMusicNormalizeBalance.Size = New System.Drawing.Size(188, 20)
        Me.chkMusicNormalizeBalance.TabIndex = 8
        Me.chkMusicNormalizeBalance.Text = "Normalize balance"
        Me.ToolTip1.SetToolTip(Me.chkMusicNormalizeBalance, "Normalize balance when new music file is loaded")
        Me.chkMusicNormalizeBalance.UseVisualStyleBackColor = False
        '
        'chkMusicMaxVolume
        '
        Me.chkMusicMaxVolume.BackColor = System.Drawing.Color.Transparent
        Me.chkMusicMaxVolume.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMusicMaxVolume.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMusicMaxVolume.Location = New System.Drawing.Point(379, TRR_INTERVAL_SMALL)
        Me.chkMusicMaxVolume.Margin = New System.Windows.Forms.Padding(4)
        Me.chkMusicMaxVolume.Name = "chkMusicMaxVolume"
        Me.chkMusicMaxVolume.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMusicMaxVolume.Size = New System.Drawing.Size(188, 20)
        Me.chkMusicMaxVolume.TabIndex = 7
        Me.chkMusicMaxVolume.Text = "Maximize volume"
        Me.ToolTip1.SetToolTip(Me.chkMusicMaxVolume, "Maximize volume when new music file is loaded")
        Me.chkMusicMaxVolume.UseVisualStyleBackColor = False
        '
        'lblLoopEndHeader
        '
        Me.lblLoopEndHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblLoopEndHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLoopEndHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLoopEndHeader.Location = New System.Drawing.Point(11, 69)
        Me.lblLoopEndHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLoopEndHeader.Name = "lblLoopEndHeader"
        Me.lblLoopEndHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLoopEndHeader.Size = New System.Drawing.Size(76, 21)
        Me.lblLoopEndHeader.TabIndex = 2
        Me.lblLoopEndHeader.Text = "Loop End"
        Me.ToolTip1.SetToolTip(Me.lblLoopEndHeader, "End time for automatic loop")
        '
        'lblLoopStartHeader
        '
        Me.lblLoopStartHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblLoopStartHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLoopStartHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLoopStartHeader.Location = New System.Drawing.Point(11, TRR_INTERVAL_SMALL)
        Me.lblLoopStartHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLoopStartHeader.Name = "lblLoopStartHeader"
        Me.lblLoopStartHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLoopStartHeader.Size = New System.Drawing.Size(76, 21)
        Me.lblLoopStartHeader.TabIndex = 0
        Me.lblLoopStartHeader.Text = "Loop Start"
        Me.ToolTip1.SetToolTip(Me.lblLoopStartHeader, "Start time for automatic loop")
        '
        'cmdQuickLoad
        '
        Me.cmdQuickLoad.BackColor = System.Drawing.SystemColors.Control
        Me.cmdQuickLoad.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdQuickLoad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdQuickLoad.Location = New System.Drawing.Point(155, 34)
        Me.cmdQuickLoad.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdQuickLoad.Name = "cmdQuickLoad"
        Me.cmdQuickLoad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdQuickLoad.Size = New System.Drawing.Size(116, 61)
        Me.cmdQuickLoad.TabIndex = 206
        Me.cmdQuickLoad.Text = "  Quick" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "List"
        Me.cmdQuickLoad.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdQuickLoad.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip1.SetToolTip(Me.cmdQuickLoad, "Music Quick List  (Q)")
        Me.cmdQuickLoad.UseVisualStyleBackColor = True
        '
        'TrackBarHeight
        '
        Me.TrackBarHeight.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TrackBarHeight.AutoSize = False
        Me.TrackBarHeight.BackColor = System.Drawing.SystemColors.Control
        Me.TrackBarHeight.LargeChange = 1
        Me.TrackBarHeight.Location = New System.Drawing.Point(593, 15)
        Me.TrackBarHeight.Margin = New System.Windows.Forms.Padding(4)
        Me.TrackBarHeight.Maximum = 3
        Me.TrackBarHeight.Minimum = 1
        Me.TrackBarHeight.Name = "TrackBarHeight"
        Me.TrackBarHeight.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBarHeight.Size = New System.Drawing.Size(40, 55)
        Me.TrackBarHeight.TabIndex = 6
        Me.TrackBarHeight.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.ToolTip1.SetToolTip(Me.TrackBarHeight, "Resize music player  (O)")
        Me.TrackBarHeight.Value = 3
        '
        'cmdPlay
        '
        Me.cmdPlay.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPlay.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPlay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPlay.Location = New System.Drawing.Point(132, 207)
        Me.cmdPlay.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdPlay.Name = "cmdPlay"
        Me.cmdPlay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPlay.Size = New System.Drawing.Size(77, 61)
        Me.cmdPlay.TabIndex = 13
        Me.cmdPlay.Text = "Play"
        Me.cmdPlay.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdPlay.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip1.SetToolTip(Me.cmdPlay, "Play  (P)")
        Me.cmdPlay.UseVisualStyleBackColor = True
        '
        'cmdRewind
        '
        Me.cmdRewind.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRewind.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRewind.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRewind.Location = New System.Drawing.Point(48, 207)
        Me.cmdRewind.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdRewind.Name = "cmdRewind"
        Me.cmdRewind.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRewind.Size = New System.Drawing.Size(69, 61)
        Me.cmdRewind.TabIndex = 12
        Me.cmdRewind.Text = "Rewind"
        Me.cmdRewind.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdRewind.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip1.SetToolTip(Me.cmdRewind, "Rewind  (W)")
        Me.cmdRewind.UseVisualStyleBackColor = True
        '
        'cmdMusicReset
        '
        Me.cmdMusicReset.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMusicReset.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMusicReset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMusicReset.Location = New System.Drawing.Point(331, 207)
        Me.cmdMusicReset.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdMusicReset.Name = "cmdMusicReset"
        Me.cmdMusicReset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMusicReset.Size = New System.Drawing.Size(87, 61)
        Me.cmdMusicReset.TabIndex = 16
        Me.cmdMusicReset.Text = "Loop reset"
        Me.cmdMusicReset.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdMusicReset.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip1.SetToolTip(Me.cmdMusicReset, "Set music position to loop start  (L)")
        Me.cmdMusicReset.UseVisualStyleBackColor = True
        '
        'cmdLyrics
        '
        Me.cmdLyrics.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLyrics.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLyrics.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLyrics.Location = New System.Drawing.Point(155, 118)
        Me.cmdLyrics.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdLyrics.Name = "cmdLyrics"
        Me.cmdLyrics.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLyrics.Size = New System.Drawing.Size(116, 61)
        Me.cmdLyrics.TabIndex = 210
        Me.cmdLyrics.Text = "Lyrics"
        Me.cmdLyrics.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdLyrics.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip1.SetToolTip(Me.cmdLyrics, "View Lyrics (V)")
        Me.cmdLyrics.UseVisualStyleBackColor = True
        '
        'cmdCueSheet
        '
        Me.cmdCueSheet.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCueSheet.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCueSheet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCueSheet.Location = New System.Drawing.Point(31, 118)
        Me.cmdCueSheet.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCueSheet.Name = "cmdCueSheet"
        Me.cmdCueSheet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCueSheet.Size = New System.Drawing.Size(116, 61)
        Me.cmdCueSheet.TabIndex = 209
        Me.cmdCueSheet.Text = "Cue " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  Sheet"
        Me.cmdCueSheet.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdCueSheet.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip1.SetToolTip(Me.cmdCueSheet, "View Cue Sheet  (C)")
        Me.cmdCueSheet.UseVisualStyleBackColor = True
        '
        'cmdHistoryLoad
        '
        Me.cmdHistoryLoad.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHistoryLoad.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHistoryLoad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHistoryLoad.Location = New System.Drawing.Point(279, 34)
        Me.cmdHistoryLoad.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdHistoryLoad.Name = "cmdHistoryLoad"
        Me.cmdHistoryLoad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHistoryLoad.Size = New System.Drawing.Size(116, 61)
        Me.cmdHistoryLoad.TabIndex = 207
        Me.cmdHistoryLoad.Text = "History " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "List"
        Me.cmdHistoryLoad.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdHistoryLoad.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip1.SetToolTip(Me.cmdHistoryLoad, "Music History List  (H)")
        Me.cmdHistoryLoad.UseVisualStyleBackColor = True
        '
        'cmdLoadFromDatabase
        '
        Me.cmdLoadFromDatabase.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLoadFromDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLoadFromDatabase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLoadFromDatabase.Location = New System.Drawing.Point(31, 34)
        Me.cmdLoadFromDatabase.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdLoadFromDatabase.Name = "cmdLoadFromDatabase"
        Me.cmdLoadFromDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLoadFromDatabase.Size = New System.Drawing.Size(116, 61)
        Me.cmdLoadFromDatabase.TabIndex = 205
        Me.cmdLoadFromDatabase.Text = "Database"
        Me.cmdLoadFromDatabase.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdLoadFromDatabase.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip1.SetToolTip(Me.cmdLoadFromDatabase, "Music Database  (D)")
        Me.cmdLoadFromDatabase.UseVisualStyleBackColor = True
        '
        'cmdTimerStop
        '
        Me.cmdTimerStop.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdTimerStop.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.cmdTimerStop.Location = New System.Drawing.Point(195, 0)
        Me.cmdTimerStop.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTimerStop.Name = "cmdTimerStop"
        Me.cmdTimerStop.Size = New System.Drawing.Size(33, 31)
        Me.cmdTimerStop.TabIndex = 235
        Me.cmdTimerStop.Text = "S"
        Me.ToolTip1.SetToolTip(Me.cmdTimerStop, "Stop Timer  (S)")
        Me.cmdTimerStop.UseVisualStyleBackColor = False
        '
        'cmdTimerSettings
        '
        Me.cmdTimerSettings.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdTimerSettings.Location = New System.Drawing.Point(98, 0)
        Me.cmdTimerSettings.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTimerSettings.Name = "cmdTimerSettings"
        Me.cmdTimerSettings.Size = New System.Drawing.Size(33, 31)
        Me.cmdTimerSettings.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmdTimerSettings, "Timer Settings")
        Me.cmdTimerSettings.UseVisualStyleBackColor = False
        '
        'cmdTimerStartTip
        '
        Me.cmdTimerStartTip.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdTimerStartTip.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.cmdTimerStartTip.Location = New System.Drawing.Point(161, 0)
        Me.cmdTimerStartTip.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTimerStartTip.Name = "cmdTimerStartTip"
        Me.cmdTimerStartTip.Size = New System.Drawing.Size(33, 31)
        Me.cmdTimerStartTip.TabIndex = 1
        Me.cmdTimerStartTip.Text = "T"
        Me.ToolTip1.SetToolTip(Me.cmdTimerStartTip, "Start Tip Timer  (T)")
        Me.cmdTimerStartTip.UseVisualStyleBackColor = False
        '
        'cmdPause
        '
        Me.cmdPause.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPause.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPause.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPause.Location = New System.Drawing.Point(192, 207)
        Me.cmdPause.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdPause.Name = "cmdPause"
        Me.cmdPause.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPause.Size = New System.Drawing.Size(77, 61)
        Me.cmdPause.TabIndex = 14
        Me.cmdPause.Text = "&Pause"
        Me.cmdPause.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdPause.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip1.SetToolTip(Me.cmdPause, "Pause  (P)")
        Me.cmdPause.UseVisualStyleBackColor = True
        '
        'cmdFadeOut
        '
        Me.cmdFadeOut.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFadeOut.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFadeOut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFadeOut.Location = New System.Drawing.Point(249, 207)
        Me.cmdFadeOut.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdFadeOut.Name = "cmdFadeOut"
        Me.cmdFadeOut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFadeOut.Size = New System.Drawing.Size(77, 61)
        Me.cmdFadeOut.TabIndex = 15
        Me.cmdFadeOut.Text = "Fade out"
        Me.cmdFadeOut.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdFadeOut.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip1.SetToolTip(Me.cmdFadeOut, "Fade Out  (F)")
        Me.cmdFadeOut.UseVisualStyleBackColor = True
        '
        'cmdMusicQueue
        '
        Me.cmdMusicQueue.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMusicQueue.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMusicQueue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMusicQueue.Location = New System.Drawing.Point(403, 118)
        Me.cmdMusicQueue.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdMusicQueue.Name = "cmdMusicQueue"
        Me.cmdMusicQueue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMusicQueue.Size = New System.Drawing.Size(116, 61)
        Me.cmdMusicQueue.TabIndex = 212
        Me.cmdMusicQueue.Text = "Music " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  Queue"
        Me.cmdMusicQueue.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdMusicQueue.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip1.SetToolTip(Me.cmdMusicQueue, "Music Queue  (I)")
        Me.cmdMusicQueue.UseVisualStyleBackColor = True
        '
        'cmdSpecialEvents
        '
        Me.cmdSpecialEvents.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpecialEvents.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSpecialEvents.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSpecialEvents.Location = New System.Drawing.Point(279, 118)
        Me.cmdSpecialEvents.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSpecialEvents.Name = "cmdSpecialEvents"
        Me.cmdSpecialEvents.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSpecialEvents.Size = New System.Drawing.Size(116, 61)
        Me.cmdSpecialEvents.TabIndex = 211
        Me.cmdSpecialEvents.Text = "Special " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Events"
        Me.cmdSpecialEvents.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdSpecialEvents.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip1.SetToolTip(Me.cmdSpecialEvents, "Music Special Events  (E)")
        Me.cmdSpecialEvents.UseVisualStyleBackColor = True
        '
        'cmdLoadFromFile
        '
        Me.cmdLoadFromFile.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLoadFromFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLoadFromFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLoadFromFile.Location = New System.Drawing.Point(403, 34)
        Me.cmdLoadFromFile.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdLoadFromFile.Name = "cmdLoadFromFile"
        Me.cmdLoadFromFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLoadFromFile.Size = New System.Drawing.Size(116, 61)
        Me.cmdLoadFromFile.TabIndex = 208
        Me.cmdLoadFromFile.Text = "File"
        Me.cmdLoadFromFile.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdLoadFromFile.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip1.SetToolTip(Me.cmdLoadFromFile, "Load music from a file")
        Me.cmdLoadFromFile.UseVisualStyleBackColor = True
        '
        'cmdTimerStartBreak
        '
        Me.cmdTimerStartBreak.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdTimerStartBreak.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.cmdTimerStartBreak.Location = New System.Drawing.Point(195, 0)
        Me.cmdTimerStartBreak.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTimerStartBreak.Name = "cmdTimerStartBreak"
        Me.cmdTimerStartBreak.Size = New System.Drawing.Size(33, 31)
        Me.cmdTimerStartBreak.TabIndex = 2
        Me.cmdTimerStartBreak.Text = "B"
        Me.ToolTip1.SetToolTip(Me.cmdTimerStartBreak, "Start Break Timer  (B)")
        Me.cmdTimerStartBreak.UseVisualStyleBackColor = False
        '
        'cmdTimerShiftPlus
        '
        Me.cmdTimerShiftPlus.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTimerShiftPlus.Location = New System.Drawing.Point(33, 0)
        Me.cmdTimerShiftPlus.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTimerShiftPlus.Name = "cmdTimerShiftPlus"
        Me.cmdTimerShiftPlus.Size = New System.Drawing.Size(33, 31)
        Me.cmdTimerShiftPlus.TabIndex = 1
        Me.cmdTimerShiftPlus.Text = "+"
        Me.ToolTip1.SetToolTip(Me.cmdTimerShiftPlus, "Add one minute to timer")
        Me.cmdTimerShiftPlus.UseVisualStyleBackColor = True
        '
        'cmdTimerShiftMinus
        '
        Me.cmdTimerShiftMinus.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTimerShiftMinus.Location = New System.Drawing.Point(0, 0)
        Me.cmdTimerShiftMinus.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTimerShiftMinus.Name = "cmdTimerShiftMinus"
        Me.cmdTimerShiftMinus.Size = New System.Drawing.Size(33, 31)
        Me.cmdTimerShiftMinus.TabIndex = 0
        Me.cmdTimerShiftMinus.Text = "-"
        Me.ToolTip1.SetToolTip(Me.cmdTimerShiftMinus, "Subract one minute from timer")
        Me.cmdTimerShiftMinus.UseVisualStyleBackColor = True
        '
        'cmdMarkerDelete
        '
        Me.cmdMarkerDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMarkerDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMarkerDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMarkerDelete.Location = New System.Drawing.Point(453, 11)
        Me.cmdMarkerDelete.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdMarkerDelete.Name = "cmdMarkerDelete"
        Me.cmdMarkerDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMarkerDelete.Size = New System.Drawing.Size(87, 31)
        Me.cmdMarkerDelete.TabIndex = 3
        Me.cmdMarkerDelete.Text = "Delete"
        Me.cmdMarkerDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdMarkerDelete, "Delete selected marker")
        Me.cmdMarkerDelete.UseVisualStyleBackColor = True
        '
        'cmdMarkerEdit
        '
        Me.cmdMarkerEdit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMarkerEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMarkerEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMarkerEdit.Location = New System.Drawing.Point(355, 11)
        Me.cmdMarkerEdit.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdMarkerEdit.Name = "cmdMarkerEdit"
        Me.cmdMarkerEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMarkerEdit.Size = New System.Drawing.Size(87, 31)
        Me.cmdMarkerEdit.TabIndex = 2
        Me.cmdMarkerEdit.Text = "Edit"
        Me.cmdMarkerEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdMarkerEdit, "Edit selected marker")
        Me.cmdMarkerEdit.UseVisualStyleBackColor = True
        '
        'cmdMarkerNew
        '
        Me.cmdMarkerNew.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMarkerNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMarkerNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMarkerNew.Location = New System.Drawing.Point(260, TRR_INTERVAL_SMALL)
        Me.cmdMarkerNew.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdMarkerNew.Name = "cmdMarkerNew"
        Me.cmdMarkerNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMarkerNew.Size = New System.Drawing.Size(87, 31)
        Me.cmdMarkerNew.TabIndex = 1
        Me.cmdMarkerNew.Text = "New"
        Me.cmdMarkerNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdMarkerNew, "Add new marker")
        Me.cmdMarkerNew.UseVisualStyleBackColor = True
        '
        'cmdMarkerJumpTo
        '
        Me.cmdMarkerJumpTo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMarkerJumpTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMarkerJumpTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMarkerJumpTo.Location = New System.Drawing.Point(304, 49)
        Me.cmdMarkerJumpTo.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdMarkerJumpTo.Name = "cmdMarkerJumpTo"
        Me.cmdMarkerJumpTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMarkerJumpTo.Size = New System.Drawing.Size(87, 31)
        Me.cmdMarkerJumpTo.TabIndex = 4
        Me.cmdMarkerJumpTo.Text = "Jump to"
        Me.cmdMarkerJumpTo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdMarkerJumpTo, "Jump to selected marker")
        Me.cmdMarkerJumpTo.UseVisualStyleBackColor = True
        '
        'cmdMarkerPlayFrom
        '
        Me.cmdMarkerPlayFrom.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMarkerPlayFrom.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMarkerPlayFrom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMarkerPlayFrom.Location = New System.Drawing.Point(260, 102)
        Me.cmdMarkerPlayFrom.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdMarkerPlayFrom.Name = "cmdMarkerPlayFrom"
        Me.cmdMarkerPlayFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMarkerPlayFrom.Size = New System.Drawing.Size(131, 31)
        Me.cmdMarkerPlayFrom.TabIndex = 6
        Me.cmdMarkerPlayFrom.Text = "Play from"
        Me.cmdMarkerPlayFrom.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdMarkerPlayFrom, "Play from selected marker")
        Me.cmdMarkerPlayFrom.UseVisualStyleBackColor = True
        '
        'cmdMarkerClearAll
        '
        Me.cmdMarkerClearAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMarkerClearAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMarkerClearAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMarkerClearAll.Location = New System.Drawing.Point(403, 49)
        Me.cmdMarkerClearAll.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdMarkerClearAll.Name = "cmdMarkerClearAll"
        Me.cmdMarkerClearAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMarkerClearAll.Size = New System.Drawing.Size(87, 31)
        Me.cmdMarkerClearAll.TabIndex = 5
        Me.cmdMarkerClearAll.Text = "Clear All"
        Me.cmdMarkerClearAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdMarkerClearAll, "Clear all markers")
        Me.cmdMarkerClearAll.UseVisualStyleBackColor = True
        '
        'cmdHelpPacemaker
        '
        Me.cmdHelpPacemaker.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelpPacemaker.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelpPacemaker.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelpPacemaker.Location = New System.Drawing.Point(439, 61)
        Me.cmdHelpPacemaker.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdHelpPacemaker.Name = "cmdHelpPacemaker"
        Me.cmdHelpPacemaker.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelpPacemaker.Size = New System.Drawing.Size(160, 61)
        Me.cmdHelpPacemaker.TabIndex = 206
        Me.cmdHelpPacemaker.Text = "Pacemaker Help"
        Me.cmdHelpPacemaker.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdHelpPacemaker.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip1.SetToolTip(Me.cmdHelpPacemaker, "Help - Pacemaker")
        Me.cmdHelpPacemaker.UseVisualStyleBackColor = True
        '
        'cmdPreviewEdit
        '
        Me.cmdPreviewEdit.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdPreviewEdit.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.cmdPreviewEdit.Location = New System.Drawing.Point(564, 168)
        Me.cmdPreviewEdit.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdPreviewEdit.Name = "cmdPreviewEdit"
        Me.cmdPreviewEdit.Size = New System.Drawing.Size(33, 31)
        Me.cmdPreviewEdit.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.cmdPreviewEdit, "Edit preview text")
        Me.cmdPreviewEdit.UseVisualStyleBackColor = False
        '
        'cmdFlags
        '
        Me.cmdFlags.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFlags.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFlags.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFlags.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFlags.Location = New System.Drawing.Point(12, 297)
        Me.cmdFlags.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdFlags.Name = "cmdFlags"
        Me.cmdFlags.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFlags.Size = New System.Drawing.Size(67, 26)
        Me.cmdFlags.TabIndex = 13
        Me.cmdFlags.Text = "Flags:"
        Me.cmdFlags.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdFlags.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdFlags.UseVisualStyleBackColor = True
        '
        'cmdWaveBalanceDefault
        '
        Me.cmdWaveBalanceDefault.BackColor = System.Drawing.SystemColors.Control
        Me.cmdWaveBalanceDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdWaveBalanceDefault.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmdWaveBalanceDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdWaveBalanceDefault.Image = CType(resources.GetObject("cmdWaveBalanceDefault.Image"), System.Drawing.Image)
        Me.cmdWaveBalanceDefault.Location = New System.Drawing.Point(232, 137)
        Me.cmdWaveBalanceDefault.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdWaveBalanceDefault.Name = "cmdWaveBalanceDefault"
        Me.cmdWaveBalanceDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdWaveBalanceDefault.Size = New System.Drawing.Size(21, 20)
        Me.cmdWaveBalanceDefault.TabIndex = 228
        Me.cmdWaveBalanceDefault.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdWaveBalanceDefault.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdWaveBalanceDefault.UseVisualStyleBackColor = True
        '
        'cmdOverallTempoDefault
        '
        Me.cmdOverallTempoDefault.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOverallTempoDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOverallTempoDefault.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmdOverallTempoDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOverallTempoDefault.Image = CType(resources.GetObject("cmdOverallTempoDefault.Image"), System.Drawing.Image)
        Me.cmdOverallTempoDefault.Location = New System.Drawing.Point(179, 25)
        Me.cmdOverallTempoDefault.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdOverallTempoDefault.Name = "cmdOverallTempoDefault"
        Me.cmdOverallTempoDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOverallTempoDefault.Size = New System.Drawing.Size(21, 20)
        Me.cmdOverallTempoDefault.TabIndex = 229
        Me.cmdOverallTempoDefault.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdOverallTempoDefault.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdOverallTempoDefault.UseVisualStyleBackColor = True
        '
        'cmdTempoDefault
        '
        Me.cmdTempoDefault.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTempoDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTempoDefault.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmdTempoDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTempoDefault.Image = CType(resources.GetObject("cmdTempoDefault.Image"), System.Drawing.Image)
        Me.cmdTempoDefault.Location = New System.Drawing.Point(304, 5)
        Me.cmdTempoDefault.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTempoDefault.Name = "cmdTempoDefault"
        Me.cmdTempoDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTempoDefault.Size = New System.Drawing.Size(21, 20)
        Me.cmdTempoDefault.TabIndex = 229
        Me.cmdTempoDefault.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdTempoDefault.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdTempoDefault.UseVisualStyleBackColor = True
        '
        'cmdPitchDefault
        '
        Me.cmdPitchDefault.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPitchDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPitchDefault.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmdPitchDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPitchDefault.Image = CType(resources.GetObject("cmdPitchDefault.Image"), System.Drawing.Image)
        Me.cmdPitchDefault.Location = New System.Drawing.Point(304, 5)
        Me.cmdPitchDefault.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdPitchDefault.Name = "cmdPitchDefault"
        Me.cmdPitchDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPitchDefault.Size = New System.Drawing.Size(21, 20)
        Me.cmdPitchDefault.TabIndex = 229
        Me.cmdPitchDefault.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdPitchDefault.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdPitchDefault.UseVisualStyleBackColor = True
        '
        'cmdBalanceDefault
        '
        Me.cmdBalanceDefault.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBalanceDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBalanceDefault.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold)
        Me.cmdBalanceDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBalanceDefault.Image = CType(resources.GetObject("cmdBalanceDefault.Image"), System.Drawing.Image)
        Me.cmdBalanceDefault.Location = New System.Drawing.Point(304, 5)
        Me.cmdBalanceDefault.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdBalanceDefault.Name = "cmdBalanceDefault"
        Me.cmdBalanceDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBalanceDefault.Size = New System.Drawing.Size(21, 20)
        Me.cmdBalanceDefault.TabIndex = 229
        Me.cmdBalanceDefault.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdBalanceDefault.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdBalanceDefault.UseVisualStyleBackColor = True
        '
        'cmdTempoMax
        '
        Me.cmdTempoMax.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTempoMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTempoMax.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold)
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
    End Sub

End Class
