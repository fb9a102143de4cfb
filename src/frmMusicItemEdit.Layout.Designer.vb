Partial Class frmMusicItemEdit
  Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMusicItemEdit))
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.lblBpm = New System.Windows.Forms.Label
    Me.cmdChoreographerCollection = New System.Windows.Forms.Button
    Me.cmdPerformerCollection = New System.Windows.Forms.Button
    Me.cmdAlbumCollection = New System.Windows.Forms.Button
    Me.cmdArtistCollection = New System.Windows.Forms.Button
    Me.cmdNewLabel = New System.Windows.Forms.Button
    Me.PanelXXX = New System.Windows.Forms.TabControl
    Me.TabPage0 = New System.Windows.Forms.TabPage
    Me.PanelEdit = New System.Windows.Forms.Panel
    Me.cmdFlags = New System.Windows.Forms.Button
    Me.cmdBrowse = New System.Windows.Forms.Button
    Me.cmdRename = New System.Windows.Forms.Button
    Me.ToolbarCueSheet = New System.Windows.Forms.ToolStrip
    Me.ToolbarLyrics = New System.Windows.Forms.ToolStrip
    Me.txtAlbum = New System.Windows.Forms.TextBox
    Me.txtTrack = New System.Windows.Forms.TextBox
    Me.txtArtist = New System.Windows.Forms.TextBox
    Me.txtComments = New System.Windows.Forms.TextBox
    Me.comboRating = New System.Windows.Forms.ComboBox
    Me.txtCueSheet = New System.Windows.Forms.TextBox
    Me.txtLabelNumber = New System.Windows.Forms.TextBox
    Me.txtTitle = New System.Windows.Forms.TextBox
    Me.comboLabel = New System.Windows.Forms.ComboBox
    Me.pictureLabelLogo = New System.Windows.Forms.PictureBox
    Me.txtLyrics = New System.Windows.Forms.TextBox
    Me.txtFile = New System.Windows.Forms.TextBox
    Me.lblAlbum = New System.Windows.Forms.Label
    Me.lblTrack = New System.Windows.Forms.Label
    Me.FieldImage4 = New System.Windows.Forms.PictureBox
    Me.lblFlags = New System.Windows.Forms.Label
    Me.lblArtist = New System.Windows.Forms.Label
    Me.lblComments = New System.Windows.Forms.Label
    Me.lblRating = New System.Windows.Forms.Label
    Me.lblCueSheet = New System.Windows.Forms.Label
    Me.lblFile = New System.Windows.Forms.Label
    Me.lblLabel = New System.Windows.Forms.Label
    Me.lblLabelNumber = New System.Windows.Forms.Label
    Me.lblTitle = New System.Windows.Forms.Label
    Me.lblLyrics = New System.Windows.Forms.Label
    Me.FieldImage0 = New System.Windows.Forms.PictureBox
    Me.FieldImage1 = New System.Windows.Forms.PictureBox
    Me.FieldImage2 = New System.Windows.Forms.PictureBox
    Me.FieldImage5 = New System.Windows.Forms.PictureBox
    Me.TabPage1 = New System.Windows.Forms.TabPage
    Me.PanelMiscellaneous = New System.Windows.Forms.Panel
    Me.ToolbarLoop = New System.Windows.Forms.ToolStrip
    Me.cmdVolumePresetMax = New System.Windows.Forms.Button
    Me.cmdVolumePresetMin = New System.Windows.Forms.Button
    Me.cmdBalancePresetRight = New System.Windows.Forms.Button
    Me.cmdBalancePresetMid = New System.Windows.Forms.Button
    Me.cmdBalancePresetLeft = New System.Windows.Forms.Button
    Me.NumericUpDownBalancePreset = New System.Windows.Forms.NumericUpDown
    Me.NumericUpDownVolumePreset = New System.Windows.Forms.NumericUpDown
    Me.ToolbarDateAdded = New System.Windows.Forms.ToolStrip
    Me.ToolbarLastPlayed = New System.Windows.Forms.ToolStrip
    Me.cmdTempoDefault = New System.Windows.Forms.Button
    Me.cmdPitchDefault = New System.Windows.Forms.Button
    Me.txtDateAdded = New System.Windows.Forms.TextBox
    Me.txtLastPlayed = New System.Windows.Forms.TextBox
    Me.chkUseBalancePreset = New System.Windows.Forms.CheckBox
    Me.chkUseVolumePreset = New System.Windows.Forms.CheckBox
    Me.txtOriginalPerformer = New System.Windows.Forms.TextBox
    Me.comboPitch = New System.Windows.Forms.ComboBox
    Me.comboPercentTempo = New System.Windows.Forms.ComboBox
    Me.comboKeyOf = New System.Windows.Forms.ComboBox
    Me.txtBpm = New System.Windows.Forms.TextBox
    Me.mskLoopStartTime = New System.Windows.Forms.MaskedTextBox
    Me.mskLoopEndTime = New System.Windows.Forms.MaskedTextBox
    Me.FieldImage3 = New System.Windows.Forms.PictureBox
    Me.lblDateAddedHeader = New System.Windows.Forms.Label
    Me.lblLastPlayed = New System.Windows.Forms.Label
    Me.lblHelpBalancePreset = New System.Windows.Forms.Label
    Me.lblHelpVolumePreset = New System.Windows.Forms.Label
    Me.lblOriginalPerformer = New System.Windows.Forms.Label
    Me.Image1 = New System.Windows.Forms.PictureBox
    Me.lblPitchHeader0 = New System.Windows.Forms.Label
    Me.lblBpmUnits2 = New System.Windows.Forms.Label
    Me.lblBpmValue2 = New System.Windows.Forms.Label
    Me.lblKeyOf = New System.Windows.Forms.Label
    Me.lblLoopHeader = New System.Windows.Forms.Label
    Me.lblLoopStart = New System.Windows.Forms.Label
    Me.lblLoopEnd = New System.Windows.Forms.Label
    Me.lblTempoHeader = New System.Windows.Forms.Label
    Me.lblDuration = New System.Windows.Forms.Label
    Me.lblDurationHelp = New System.Windows.Forms.Label
    Me.TabPage2 = New System.Windows.Forms.TabPage
    Me.PanelRounds = New System.Windows.Forms.Panel
    Me.ToolbarMarkers = New System.Windows.Forms.ToolStrip
    Me.GridMarkers = New DevExpress.XtraGrid.GridControl
    Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView
    Me.ToolbarReleaseDate = New System.Windows.Forms.ToolStrip
    Me.txtReleaseDate = New System.Windows.Forms.TextBox
    Me.txtChoreographer = New System.Windows.Forms.TextBox
    Me.comboPhase = New System.Windows.Forms.ComboBox
    Me.comboRhythm = New System.Windows.Forms.ComboBox
    Me.lblMarkers = New System.Windows.Forms.Label
    Me.lblReleaseDateHeader = New System.Windows.Forms.Label
    Me.lblChoreographer = New System.Windows.Forms.Label
    Me.lblPhase = New System.Windows.Forms.Label
    Me.lblRhythm = New System.Windows.Forms.Label
    Me.TabPage3 = New System.Windows.Forms.TabPage
    Me.PanelPreview = New System.Windows.Forms.Panel
    Me.txtPreviewText = New System.Windows.Forms.TextBox
    Me.lblPreviewText = New System.Windows.Forms.Label
    Me.txtHidden = New System.Windows.Forms.TextBox
    Me.lblUniqueId = New System.Windows.Forms.Label
    Me.lblHelp = New System.Windows.Forms.Label
    Me.cmdCancel = New System.Windows.Forms.Button
    Me.cmdOK = New System.Windows.Forms.Button
    Me.ContextMenuCueSheet = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.popmenuSquareCueSheetDatabase = New System.Windows.Forms.ToolStripMenuItem
    Me.popmenuRoundCueSheetDatabase = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
    Me.popmenuCueSheetBrowse = New System.Windows.Forms.ToolStripMenuItem
    Me.ContextMenuLyrics = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.popmenuLyricsDatabase = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
    Me.popmenuLyricsBrowse = New System.Windows.Forms.ToolStripMenuItem
    Me.cmdListen = New System.Windows.Forms.Button
    Me.PanelUniqueId = New System.Windows.Forms.Panel
    Me.PanelXXX.SuspendLayout()
    Me.TabPage0.SuspendLayout()
    Me.PanelEdit.SuspendLayout()
    CType(Me.pictureLabelLogo, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.FieldImage4, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.FieldImage0, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.FieldImage1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.FieldImage2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.FieldImage5, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.TabPage1.SuspendLayout()
    Me.PanelMiscellaneous.SuspendLayout()
    CType(Me.NumericUpDownBalancePreset, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.NumericUpDownVolumePreset, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.FieldImage3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.TabPage2.SuspendLayout()
    Me.PanelRounds.SuspendLayout()
    CType(Me.GridMarkers, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.TabPage3.SuspendLayout()
    Me.PanelPreview.SuspendLayout()
    Me.ContextMenuCueSheet.SuspendLayout()
    Me.ContextMenuLyrics.SuspendLayout()
    Me.PanelUniqueId.SuspendLayout()
    Me.SuspendLayout()
    '
    'lblBpm
    '
    Me.lblBpm.BackColor = System.Drawing.Color.Transparent
    Me.lblBpm.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblBpm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblBpm.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblBpm.Location = New System.Drawing.Point(480, 123)
    Me.lblBpm.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblBpm.Name = "lblBpm"
    Me.lblBpm.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblBpm.Size = New System.Drawing.Size(65, 21)
    Me.lblBpm.TabIndex = 16
    Me.lblBpm.Text = "&B.P.M."
    Me.lblBpm.TextAlign = System.Drawing.ContentAlignment.TopRight
    Me.ToolTip1.SetToolTip(Me.lblBpm, "Beats per minute")
    '
    'cmdChoreographerCollection
    '
    Me.cmdChoreographerCollection.BackColor = System.Drawing.SystemColors.Control
    Me.cmdChoreographerCollection.Location = New System.Drawing.Point(617, 86)
    Me.cmdChoreographerCollection.Margin = New System.Windows.Forms.Padding(4)
    Me.cmdChoreographerCollection.Name = "cmdChoreographerCollection"
    Me.cmdChoreographerCollection.Size = New System.Drawing.Size(33, 31)
    Me.cmdChoreographerCollection.TabIndex = 6
    Me.cmdChoreographerCollection.UseVisualStyleBackColor = False
    '
    'cmdPerformerCollection
    '
    Me.cmdPerformerCollection.BackColor = System.Drawing.SystemColors.ButtonFace
    Me.cmdPerformerCollection.Location = New System.Drawing.Point(617, 196)
    Me.cmdPerformerCollection.Margin = New System.Windows.Forms.Padding(4)
    Me.cmdPerformerCollection.Name = "cmdPerformerCollection"
    Me.cmdPerformerCollection.Size = New System.Drawing.Size(33, 31)
    Me.cmdPerformerCollection.TabIndex = 24
    Me.cmdPerformerCollection.UseVisualStyleBackColor = False
    '
    'cmdAlbumCollection
    '
    Me.cmdAlbumCollection.BackColor = System.Drawing.SystemColors.Control
    Me.cmdAlbumCollection.Location = New System.Drawing.Point(608, 156)
    Me.cmdAlbumCollection.Margin = New System.Windows.Forms.Padding(4)
    Me.cmdAlbumCollection.Name = "cmdAlbumCollection"
    Me.cmdAlbumCollection.Size = New System.Drawing.Size(33, 31)
    Me.cmdAlbumCollection.TabIndex = 15
    Me.cmdAlbumCollection.UseVisualStyleBackColor = False
    '
    'cmdArtistCollection
    '
    Me.cmdArtistCollection.BackColor = System.Drawing.SystemColors.Control
    Me.cmdArtistCollection.Location = New System.Drawing.Point(608, 266)
    Me.cmdArtistCollection.Margin = New System.Windows.Forms.Padding(4)
    Me.cmdArtistCollection.Name = "cmdArtistCollection"
    Me.cmdArtistCollection.Size = New System.Drawing.Size(33, 31)
    Me.cmdArtistCollection.TabIndex = 22
    Me.cmdArtistCollection.UseVisualStyleBackColor = False
    '
    'cmdNewLabel
    '
    Me.cmdNewLabel.BackColor = System.Drawing.SystemColors.ButtonFace
    Me.cmdNewLabel.Location = New System.Drawing.Point(341, 68)
    Me.cmdNewLabel.Margin = New System.Windows.Forms.Padding(4)
    Me.cmdNewLabel.Name = "cmdNewLabel"
    Me.cmdNewLabel.Size = New System.Drawing.Size(33, 31)
    Me.cmdNewLabel.TabIndex = 8
    Me.cmdNewLabel.UseVisualStyleBackColor = False
    '
    'PanelXXX
    '
    Me.PanelXXX.Controls.Add(Me.TabPage0)
    Me.PanelXXX.Controls.Add(Me.TabPage1)
    Me.PanelXXX.Controls.Add(Me.TabPage2)
    Me.PanelXXX.Controls.Add(Me.TabPage3)
    Me.PanelXXX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.PanelXXX.ItemSize = New System.Drawing.Size(42, 22)
    Me.PanelXXX.Location = New System.Drawing.Point(11, 10)
    Me.PanelXXX.Margin = New System.Windows.Forms.Padding(4)
    Me.PanelXXX.Name = "PanelXXX"
    Me.PanelXXX.SelectedIndex = 0
    Me.PanelXXX.Size = New System.Drawing.Size(815, 454)
    Me.PanelXXX.TabIndex = 4
    '
    'TabPage0
    '
    Me.TabPage0.Controls.Add(Me.PanelEdit)
    Me.TabPage0.Location = New System.Drawing.Point(4, 26)
    Me.TabPage0.Margin = New System.Windows.Forms.Padding(4)
    Me.TabPage0.Name = "TabPage0"
    Me.TabPage0.Size = New System.Drawing.Size(807, 424)
    Me.TabPage0.TabIndex = 0
    Me.TabPage0.Text = " General "
    '
    'PanelEdit
    '
    Me.PanelEdit.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.PanelEdit.Controls.Add(Me.cmdFlags)
    Me.PanelEdit.Controls.Add(Me.cmdBrowse)
    Me.PanelEdit.Controls.Add(Me.cmdRename)
    Me.PanelEdit.Controls.Add(Me.ToolbarCueSheet)
    Me.PanelEdit.Controls.Add(Me.ToolbarLyrics)
    Me.PanelEdit.Controls.Add(Me.cmdNewLabel)
    Me.PanelEdit.Controls.Add(Me.cmdArtistCollection)
    Me.PanelEdit.Controls.Add(Me.cmdAlbumCollection)
    Me.PanelEdit.Controls.Add(Me.txtAlbum)
    Me.PanelEdit.Controls.Add(Me.txtTrack)
    Me.PanelEdit.Controls.Add(Me.txtArtist)
    Me.PanelEdit.Controls.Add(Me.txtComments)
    Me.PanelEdit.Controls.Add(Me.comboRating)
    Me.PanelEdit.Controls.Add(Me.txtCueSheet)
    Me.PanelEdit.Controls.Add(Me.txtLabelNumber)
    Me.PanelEdit.Controls.Add(Me.txtTitle)
    Me.PanelEdit.Controls.Add(Me.comboLabel)
    Me.PanelEdit.Controls.Add(Me.pictureLabelLogo)
    Me.PanelEdit.Controls.Add(Me.txtLyrics)
    Me.PanelEdit.Controls.Add(Me.txtFile)
    Me.PanelEdit.Controls.Add(Me.lblAlbum)
    Me.PanelEdit.Controls.Add(Me.lblTrack)
    Me.PanelEdit.Controls.Add(Me.FieldImage4)
    Me.PanelEdit.Controls.Add(Me.lblFlags)
    Me.PanelEdit.Controls.Add(Me.lblArtist)
    Me.PanelEdit.Controls.Add(Me.lblComments)
    Me.PanelEdit.Controls.Add(Me.lblRating)
    Me.PanelEdit.Controls.Add(Me.lblCueSheet)
    Me.PanelEdit.Controls.Add(Me.lblFile)
    Me.PanelEdit.Controls.Add(Me.lblLabel)
    Me.PanelEdit.Controls.Add(Me.lblLabelNumber)
    Me.PanelEdit.Controls.Add(Me.lblTitle)
    Me.PanelEdit.Controls.Add(Me.lblLyrics)
    Me.PanelEdit.Controls.Add(Me.FieldImage0)
    Me.PanelEdit.Controls.Add(Me.FieldImage1)
    Me.PanelEdit.Controls.Add(Me.FieldImage2)
    Me.PanelEdit.Controls.Add(Me.FieldImage5)
    Me.PanelEdit.Cursor = System.Windows.Forms.Cursors.Default
    Me.PanelEdit.ForeColor = System.Drawing.SystemColors.ControlText
    Me.PanelEdit.Location = New System.Drawing.Point(4, 4)
    Me.PanelEdit.Margin = New System.Windows.Forms.Padding(4)
    Me.PanelEdit.Name = "PanelEdit"
    Me.PanelEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.PanelEdit.Size = New System.Drawing.Size(791, 405)
    Me.PanelEdit.TabIndex = 0
    Me.PanelEdit.Text = "FieldImage"
    '
    'cmdFlags
    '
    Me.cmdFlags.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdFlags.Location = New System.Drawing.Point(61, 224)
    Me.cmdFlags.Margin = New System.Windows.Forms.Padding(4)
    Me.cmdFlags.Name = "cmdFlags"
    Me.cmdFlags.Size = New System.Drawing.Size(67, 26)
    Me.cmdFlags.TabIndex = 18
    Me.cmdFlags.Text = "Flags:"
    Me.cmdFlags.UseVisualStyleBackColor = True
    '
    'cmdBrowse
    '
    Me.cmdBrowse.BackColor = System.Drawing.SystemColors.Control
    Me.cmdBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdBrowse.Location = New System.Drawing.Point(679, 7)
    Me.cmdBrowse.Margin = New System.Windows.Forms.Padding(4)
    Me.cmdBrowse.Name = "cmdBrowse"
    Me.cmdBrowse.Size = New System.Drawing.Size(108, 31)
    Me.cmdBrowse.TabIndex = 3
    Me.cmdBrowse.Text = "Browse..."
    Me.cmdBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
    Me.cmdBrowse.UseVisualStyleBackColor = False
    '
    'cmdRename
    '
    Me.cmdRename.BackColor = System.Drawing.SystemColors.Control
    Me.cmdRename.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdRename.Location = New System.Drawing.Point(560, 7)
    Me.cmdRename.Margin = New System.Windows.Forms.Padding(4)
    Me.cmdRename.Name = "cmdRename"
    Me.cmdRename.Size = New System.Drawing.Size(108, 31)
    Me.cmdRename.TabIndex = 2
    Me.cmdRename.Text = "Rename"
    Me.cmdRename.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
    Me.cmdRename.UseVisualStyleBackColor = False
    '
    'ToolbarCueSheet
    '
    Me.ToolbarCueSheet.BackColor = System.Drawing.SystemColors.ControlLight
    Me.ToolbarCueSheet.CanOverflow = False
    Me.ToolbarCueSheet.Dock = System.Windows.Forms.DockStyle.None
    Me.ToolbarCueSheet.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.ToolbarCueSheet.Location = New System.Drawing.Point(560, 325)
    Me.ToolbarCueSheet.MaximumSize = New System.Drawing.Size(80, 0)
    Me.ToolbarCueSheet.Name = "ToolbarCueSheet"
    Me.ToolbarCueSheet.Size = New System.Drawing.Size(80, 25)
    Me.ToolbarCueSheet.TabIndex = 27
    Me.ToolbarCueSheet.Text = "ToolStripEnabled"
    '
    'ToolbarLyrics
    '
    Me.ToolbarLyrics.BackColor = System.Drawing.SystemColors.ControlLight
    Me.ToolbarLyrics.CanOverflow = False
    Me.ToolbarLyrics.Dock = System.Windows.Forms.DockStyle.None
    Me.ToolbarLyrics.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.ToolbarLyrics.Location = New System.Drawing.Point(560, 356)
    Me.ToolbarLyrics.MaximumSize = New System.Drawing.Size(80, 0)
    Me.ToolbarLyrics.Name = "ToolbarLyrics"
    Me.ToolbarLyrics.Size = New System.Drawing.Size(80, 25)
    Me.ToolbarLyrics.TabIndex = 30
    Me.ToolbarLyrics.Text = "ToolStripEnabled"
    '
    'txtAlbum
    '
    Me.txtAlbum.AcceptsReturn = True
    Me.txtAlbum.BackColor = System.Drawing.SystemColors.Window
    Me.txtAlbum.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtAlbum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtAlbum.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtAlbum.Location = New System.Drawing.Point(127, 158)
    Me.txtAlbum.Margin = New System.Windows.Forms.Padding(4)
    Me.txtAlbum.MaxLength = 0
    Me.txtAlbum.Name = "txtAlbum"
    Me.txtAlbum.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtAlbum.Size = New System.Drawing.Size(469, 26)
    Me.txtAlbum.TabIndex = 14
    Me.txtAlbum.Text = "txtAlbum"
    '
    'txtTrack
    '
    Me.txtTrack.AcceptsReturn = True
    Me.txtTrack.BackColor = System.Drawing.SystemColors.Window
    Me.txtTrack.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtTrack.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtTrack.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtTrack.Location = New System.Drawing.Point(125, 187)
    Me.txtTrack.Margin = New System.Windows.Forms.Padding(4)
    Me.txtTrack.MaxLength = 0
    Me.txtTrack.Name = "txtTrack"
    Me.txtTrack.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtTrack.Size = New System.Drawing.Size(85, 26)
    Me.txtTrack.TabIndex = 17
    Me.txtTrack.Text = "txtTrack"
    '
    'txtArtist
    '
    Me.txtArtist.AcceptsReturn = True
    Me.txtArtist.BackColor = System.Drawing.SystemColors.Window
    Me.txtArtist.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtArtist.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtArtist.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtArtist.Location = New System.Drawing.Point(128, 266)
    Me.txtArtist.Margin = New System.Windows.Forms.Padding(4)
    Me.txtArtist.MaxLength = 0
    Me.txtArtist.Name = "txtArtist"
    Me.txtArtist.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtArtist.Size = New System.Drawing.Size(469, 26)
    Me.txtArtist.TabIndex = 21
    Me.txtArtist.Text = "txtArtist"
    '
    'txtComments
    '
    Me.txtComments.AcceptsReturn = True
    Me.txtComments.BackColor = System.Drawing.SystemColors.Window
    Me.txtComments.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtComments.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtComments.Location = New System.Drawing.Point(128, 295)
    Me.txtComments.Margin = New System.Windows.Forms.Padding(4)
    Me.txtComments.MaxLength = 0
    Me.txtComments.Name = "txtComments"
    Me.txtComments.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtComments.Size = New System.Drawing.Size(469, 26)
    Me.txtComments.TabIndex = 24
    Me.txtComments.Text = "txtComments"
    '
    'comboRating
    '
    Me.comboRating.BackColor = System.Drawing.SystemColors.Window
    Me.comboRating.Cursor = System.Windows.Forms.Cursors.Default
    Me.comboRating.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.comboRating.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.comboRating.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.comboRating.ForeColor = System.Drawing.SystemColors.WindowText
    Me.comboRating.Location = New System.Drawing.Point(128, 128)
    Me.comboRating.Margin = New System.Windows.Forms.Padding(4)
    Me.comboRating.Name = "comboRating"
    Me.comboRating.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.comboRating.Size = New System.Drawing.Size(245, 28)
    Me.comboRating.TabIndex = 12
    '
    'txtCueSheet
    '
    Me.txtCueSheet.AcceptsReturn = True
    Me.txtCueSheet.BackColor = System.Drawing.SystemColors.Window
    Me.txtCueSheet.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtCueSheet.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtCueSheet.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtCueSheet.Location = New System.Drawing.Point(128, 325)
    Me.txtCueSheet.Margin = New System.Windows.Forms.Padding(4)
    Me.txtCueSheet.MaxLength = 0
    Me.txtCueSheet.Name = "txtCueSheet"
    Me.txtCueSheet.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtCueSheet.Size = New System.Drawing.Size(420, 26)
    Me.txtCueSheet.TabIndex = 26
    Me.txtCueSheet.Text = "txtCueSheet"
    '
    'txtLabelNumber
    '
    Me.txtLabelNumber.AcceptsReturn = True
    Me.txtLabelNumber.BackColor = System.Drawing.SystemColors.Window
    Me.txtLabelNumber.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtLabelNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtLabelNumber.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtLabelNumber.Location = New System.Drawing.Point(128, 98)
    Me.txtLabelNumber.Margin = New System.Windows.Forms.Padding(4)
    Me.txtLabelNumber.MaxLength = 0
    Me.txtLabelNumber.Name = "txtLabelNumber"
    Me.txtLabelNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtLabelNumber.Size = New System.Drawing.Size(245, 26)
    Me.txtLabelNumber.TabIndex = 10
    Me.txtLabelNumber.Text = "txtLabelNumber"
    '
    'txtTitle
    '
    Me.txtTitle.AcceptsReturn = True
    Me.txtTitle.BackColor = System.Drawing.SystemColors.Window
    Me.txtTitle.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtTitle.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtTitle.Location = New System.Drawing.Point(128, 39)
    Me.txtTitle.Margin = New System.Windows.Forms.Padding(4)
    Me.txtTitle.MaxLength = 0
    Me.txtTitle.Name = "txtTitle"
    Me.txtTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtTitle.Size = New System.Drawing.Size(469, 26)
    Me.txtTitle.TabIndex = 5
    Me.txtTitle.Text = "txtTitle"
    '
    'comboLabel
    '
    Me.comboLabel.BackColor = System.Drawing.SystemColors.Window
    Me.comboLabel.Cursor = System.Windows.Forms.Cursors.Default
    Me.comboLabel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.comboLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.comboLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.comboLabel.ForeColor = System.Drawing.SystemColors.WindowText
    Me.comboLabel.Location = New System.Drawing.Point(128, 69)
    Me.comboLabel.Margin = New System.Windows.Forms.Padding(4)
    Me.comboLabel.Name = "comboLabel"
    Me.comboLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.comboLabel.Size = New System.Drawing.Size(213, 28)
    Me.comboLabel.Sorted = True
    Me.comboLabel.TabIndex = 7
    '
    'pictureLabelLogo
    '
    Me.pictureLabelLogo.BackColor = System.Drawing.Color.White
    Me.pictureLabelLogo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.pictureLabelLogo.Cursor = System.Windows.Forms.Cursors.Default
    Me.pictureLabelLogo.ForeColor = System.Drawing.SystemColors.ControlText
    Me.pictureLabelLogo.Location = New System.Drawing.Point(379, 74)
    Me.pictureLabelLogo.Margin = New System.Windows.Forms.Padding(4)
    Me.pictureLabelLogo.Name = "pictureLabelLogo"
    Me.pictureLabelLogo.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.pictureLabelLogo.Size = New System.Drawing.Size(169, 68)
    Me.pictureLabelLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
    Me.pictureLabelLogo.TabIndex = 9
    Me.pictureLabelLogo.TabStop = False
    '
    'txtLyrics
    '
    Me.txtLyrics.AcceptsReturn = True
    Me.txtLyrics.BackColor = System.Drawing.SystemColors.Window
    Me.txtLyrics.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtLyrics.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtLyrics.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtLyrics.Location = New System.Drawing.Point(128, 354)
    Me.txtLyrics.Margin = New System.Windows.Forms.Padding(4)
    Me.txtLyrics.MaxLength = 0
    Me.txtLyrics.Name = "txtLyrics"
    Me.txtLyrics.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtLyrics.Size = New System.Drawing.Size(420, 26)
    Me.txtLyrics.TabIndex = 29
    Me.txtLyrics.Text = "txtLyrics"
    '
    'txtFile
    '
    Me.txtFile.AcceptsReturn = True
    Me.txtFile.BackColor = System.Drawing.SystemColors.Control
    Me.txtFile.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtFile.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtFile.Location = New System.Drawing.Point(128, 10)
    Me.txtFile.Margin = New System.Windows.Forms.Padding(4)
    Me.txtFile.MaxLength = 0
    Me.txtFile.Name = "txtFile"
    Me.txtFile.ReadOnly = True
    Me.txtFile.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtFile.Size = New System.Drawing.Size(661, 26)
    Me.txtFile.TabIndex = 1
    Me.txtFile.Text = "txtFile"
    '
    'lblAlbum
    '
    Me.lblAlbum.AutoSize = True
    Me.lblAlbum.BackColor = System.Drawing.Color.Transparent
    Me.lblAlbum.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblAlbum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblAlbum.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblAlbum.Location = New System.Drawing.Point(75, 162)
    Me.lblAlbum.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblAlbum.Name = "lblAlbum"
    Me.lblAlbum.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblAlbum.Size = New System.Drawing.Size(52, 17)
    Me.lblAlbum.TabIndex = 13
    Me.lblAlbum.Text = "Album"
    Me.lblAlbum.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblTrack
    '
    Me.lblTrack.AutoSize = True
    Me.lblTrack.BackColor = System.Drawing.Color.Transparent
    Me.lblTrack.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblTrack.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblTrack.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblTrack.Location = New System.Drawing.Point(75, 192)
    Me.lblTrack.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblTrack.Name = "lblTrack"
    Me.lblTrack.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblTrack.Size = New System.Drawing.Size(49, 17)
    Me.lblTrack.TabIndex = 16
    Me.lblTrack.Text = "Track"
    Me.lblTrack.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'FieldImage4
    '
    Me.FieldImage4.Cursor = System.Windows.Forms.Cursors.Default
    Me.FieldImage4.Location = New System.Drawing.Point(32, 226)
    Me.FieldImage4.Margin = New System.Windows.Forms.Padding(4)
    Me.FieldImage4.Name = "FieldImage4"
    Me.FieldImage4.Size = New System.Drawing.Size(21, 20)
    Me.FieldImage4.TabIndex = 87
    Me.FieldImage4.TabStop = False
    '
    'lblFlags
    '
    Me.lblFlags.BackColor = System.Drawing.Color.Transparent
    Me.lblFlags.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblFlags.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblFlags.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblFlags.Location = New System.Drawing.Point(131, 229)
    Me.lblFlags.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblFlags.Name = "lblFlags"
    Me.lblFlags.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblFlags.Size = New System.Drawing.Size(635, 36)
    Me.lblFlags.TabIndex = 19
    Me.lblFlags.Text = "lblFlags"
    '
    'lblArtist
    '
    Me.lblArtist.AutoSize = True
    Me.lblArtist.BackColor = System.Drawing.Color.Transparent
    Me.lblArtist.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblArtist.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblArtist.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblArtist.Location = New System.Drawing.Point(60, 271)
    Me.lblArtist.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblArtist.Name = "lblArtist"
    Me.lblArtist.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblArtist.Size = New System.Drawing.Size(66, 17)
    Me.lblArtist.TabIndex = 20
    Me.lblArtist.Text = "&Artist(s)"
    Me.lblArtist.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblComments
    '
    Me.lblComments.AutoSize = True
    Me.lblComments.BackColor = System.Drawing.Color.Transparent
    Me.lblComments.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblComments.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblComments.Location = New System.Drawing.Point(41, 300)
    Me.lblComments.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblComments.Name = "lblComments"
    Me.lblComments.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblComments.Size = New System.Drawing.Size(82, 17)
    Me.lblComments.TabIndex = 23
    Me.lblComments.Text = "&Comments"
    Me.lblComments.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblRating
    '
    Me.lblRating.AutoSize = True
    Me.lblRating.BackColor = System.Drawing.Color.Transparent
    Me.lblRating.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblRating.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblRating.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblRating.Location = New System.Drawing.Point(68, 133)
    Me.lblRating.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblRating.Name = "lblRating"
    Me.lblRating.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblRating.Size = New System.Drawing.Size(55, 17)
    Me.lblRating.TabIndex = 11
    Me.lblRating.Text = "&Rating"
    Me.lblRating.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblCueSheet
    '
    Me.lblCueSheet.AutoSize = True
    Me.lblCueSheet.BackColor = System.Drawing.Color.Transparent
    Me.lblCueSheet.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblCueSheet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblCueSheet.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblCueSheet.Location = New System.Drawing.Point(39, 331)
    Me.lblCueSheet.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblCueSheet.Name = "lblCueSheet"
    Me.lblCueSheet.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblCueSheet.Size = New System.Drawing.Size(83, 17)
    Me.lblCueSheet.TabIndex = 25
    Me.lblCueSheet.Text = "C&ue Sheet"
    Me.lblCueSheet.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblFile
    '
    Me.lblFile.AutoSize = True
    Me.lblFile.BackColor = System.Drawing.Color.Transparent
    Me.lblFile.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblFile.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblFile.Location = New System.Drawing.Point(91, 15)
    Me.lblFile.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblFile.Name = "lblFile"
    Me.lblFile.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblFile.Size = New System.Drawing.Size(34, 17)
    Me.lblFile.TabIndex = 0
    Me.lblFile.Text = "&File"
    Me.lblFile.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblLabel
    '
    Me.lblLabel.AutoSize = True
    Me.lblLabel.BackColor = System.Drawing.Color.Transparent
    Me.lblLabel.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblLabel.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblLabel.Location = New System.Drawing.Point(76, 74)
    Me.lblLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblLabel.Name = "lblLabel"
    Me.lblLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblLabel.Size = New System.Drawing.Size(48, 17)
    Me.lblLabel.TabIndex = 6
    Me.lblLabel.Text = "&Label"
    Me.lblLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblLabelNumber
    '
    Me.lblLabelNumber.AutoSize = True
    Me.lblLabelNumber.BackColor = System.Drawing.Color.Transparent
    Me.lblLabelNumber.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblLabelNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblLabelNumber.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblLabelNumber.Location = New System.Drawing.Point(60, 103)
    Me.lblLabelNumber.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblLabelNumber.Name = "lblLabelNumber"
    Me.lblLabelNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblLabelNumber.Size = New System.Drawing.Size(62, 17)
    Me.lblLabelNumber.TabIndex = 9
    Me.lblLabelNumber.Text = "Label #"
    Me.lblLabelNumber.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblTitle
    '
    Me.lblTitle.AutoSize = True
    Me.lblTitle.BackColor = System.Drawing.Color.Transparent
    Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblTitle.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblTitle.Location = New System.Drawing.Point(85, 44)
    Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblTitle.Name = "lblTitle"
    Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblTitle.Size = New System.Drawing.Size(40, 17)
    Me.lblTitle.TabIndex = 4
    Me.lblTitle.Text = "&Title"
    Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblLyrics
    '
    Me.lblLyrics.AutoSize = True
    Me.lblLyrics.BackColor = System.Drawing.Color.Transparent
    Me.lblLyrics.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblLyrics.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblLyrics.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblLyrics.Location = New System.Drawing.Point(73, 359)
    Me.lblLyrics.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblLyrics.Name = "lblLyrics"
    Me.lblLyrics.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblLyrics.Size = New System.Drawing.Size(51, 17)
    Me.lblLyrics.TabIndex = 28
    Me.lblLyrics.Text = "L&yrics"
    Me.lblLyrics.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'FieldImage0
    '
    Me.FieldImage0.Cursor = System.Windows.Forms.Cursors.Default
    Me.FieldImage0.Location = New System.Drawing.Point(43, 10)
    Me.FieldImage0.Margin = New System.Windows.Forms.Padding(4)
    Me.FieldImage0.Name = "FieldImage0"
    Me.FieldImage0.Size = New System.Drawing.Size(21, 20)
    Me.FieldImage0.TabIndex = 88
    Me.FieldImage0.TabStop = False
    '
    'FieldImage1
    '
    Me.FieldImage1.Cursor = System.Windows.Forms.Cursors.Default
    Me.FieldImage1.Location = New System.Drawing.Point(11, 266)
    Me.FieldImage1.Margin = New System.Windows.Forms.Padding(4)
    Me.FieldImage1.Name = "FieldImage1"
    Me.FieldImage1.Size = New System.Drawing.Size(21, 20)
    Me.FieldImage1.TabIndex = 89
    Me.FieldImage1.TabStop = False
    '
    'FieldImage2
    '
    Me.FieldImage2.Cursor = System.Windows.Forms.Cursors.Default
    Me.FieldImage2.Location = New System.Drawing.Point(0, 305)
    Me.FieldImage2.Margin = New System.Windows.Forms.Padding(4)
    Me.FieldImage2.Name = "FieldImage2"
    Me.FieldImage2.Size = New System.Drawing.Size(21, 20)
    Me.FieldImage2.TabIndex = 90
    Me.FieldImage2.TabStop = False
    '
    'FieldImage5
    '
    Me.FieldImage5.Cursor = System.Windows.Forms.Cursors.Default
    Me.FieldImage5.Location = New System.Drawing.Point(32, 128)
    Me.FieldImage5.Margin = New System.Windows.Forms.Padding(4)
    Me.FieldImage5.Name = "FieldImage5"
    Me.FieldImage5.Size = New System.Drawing.Size(21, 20)
    Me.FieldImage5.TabIndex = 91
    Me.FieldImage5.TabStop = False
    '
    'TabPage1
    '
    Me.TabPage1.Controls.Add(Me.PanelMiscellaneous)
    Me.TabPage1.Location = New System.Drawing.Point(4, 26)
    Me.TabPage1.Margin = New System.Windows.Forms.Padding(4)
    Me.TabPage1.Name = "TabPage1"
    Me.TabPage1.Size = New System.Drawing.Size(807, 424)
    Me.TabPage1.TabIndex = 1
    Me.TabPage1.Text = " Miscellaneous "
    '
    'PanelMiscellaneous
    '
    Me.PanelMiscellaneous.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.PanelMiscellaneous.Controls.Add(Me.ToolbarLoop)
    Me.PanelMiscellaneous.Controls.Add(Me.cmdVolumePresetMax)
    Me.PanelMiscellaneous.Controls.Add(Me.cmdVolumePresetMin)
    Me.PanelMiscellaneous.Controls.Add(Me.cmdBalancePresetRight)
    Me.PanelMiscellaneous.Controls.Add(Me.cmdBalancePresetMid)
    Me.PanelMiscellaneous.Controls.Add(Me.cmdBalancePresetLeft)
    Me.PanelMiscellaneous.Controls.Add(Me.NumericUpDownBalancePreset)
    Me.PanelMiscellaneous.Controls.Add(Me.NumericUpDownVolumePreset)
    Me.PanelMiscellaneous.Controls.Add(Me.ToolbarDateAdded)
    Me.PanelMiscellaneous.Controls.Add(Me.ToolbarLastPlayed)
    Me.PanelMiscellaneous.Controls.Add(Me.cmdTempoDefault)
    Me.PanelMiscellaneous.Controls.Add(Me.cmdPitchDefault)
    Me.PanelMiscellaneous.Controls.Add(Me.cmdPerformerCollection)
    Me.PanelMiscellaneous.Controls.Add(Me.txtDateAdded)
    Me.PanelMiscellaneous.Controls.Add(Me.txtLastPlayed)
    Me.PanelMiscellaneous.Controls.Add(Me.chkUseBalancePreset)
    Me.PanelMiscellaneous.Controls.Add(Me.chkUseVolumePreset)
    Me.PanelMiscellaneous.Controls.Add(Me.txtOriginalPerformer)
    Me.PanelMiscellaneous.Controls.Add(Me.comboPitch)
    Me.PanelMiscellaneous.Controls.Add(Me.comboPercentTempo)
    Me.PanelMiscellaneous.Controls.Add(Me.comboKeyOf)
    Me.PanelMiscellaneous.Controls.Add(Me.txtBpm)
    Me.PanelMiscellaneous.Controls.Add(Me.mskLoopStartTime)
    Me.PanelMiscellaneous.Controls.Add(Me.mskLoopEndTime)
    Me.PanelMiscellaneous.Controls.Add(Me.FieldImage3)
    Me.PanelMiscellaneous.Controls.Add(Me.lblDateAddedHeader)
    Me.PanelMiscellaneous.Controls.Add(Me.lblLastPlayed)
    Me.PanelMiscellaneous.Controls.Add(Me.lblHelpBalancePreset)
    Me.PanelMiscellaneous.Controls.Add(Me.lblHelpVolumePreset)
    Me.PanelMiscellaneous.Controls.Add(Me.lblOriginalPerformer)
    Me.PanelMiscellaneous.Controls.Add(Me.Image1)
    Me.PanelMiscellaneous.Controls.Add(Me.lblPitchHeader0)
    Me.PanelMiscellaneous.Controls.Add(Me.lblBpmUnits2)
    Me.PanelMiscellaneous.Controls.Add(Me.lblBpmValue2)
    Me.PanelMiscellaneous.Controls.Add(Me.lblKeyOf)
    Me.PanelMiscellaneous.Controls.Add(Me.lblLoopHeader)
    Me.PanelMiscellaneous.Controls.Add(Me.lblLoopStart)
    Me.PanelMiscellaneous.Controls.Add(Me.lblLoopEnd)
    Me.PanelMiscellaneous.Controls.Add(Me.lblTempoHeader)
    Me.PanelMiscellaneous.Controls.Add(Me.lblDuration)
    Me.PanelMiscellaneous.Controls.Add(Me.lblBpm)
    Me.PanelMiscellaneous.Controls.Add(Me.lblDurationHelp)
    Me.PanelMiscellaneous.Cursor = System.Windows.Forms.Cursors.Default
    Me.PanelMiscellaneous.ForeColor = System.Drawing.SystemColors.ControlText
    Me.PanelMiscellaneous.Location = New System.Drawing.Point(4, 4)
    Me.PanelMiscellaneous.Margin = New System.Windows.Forms.Padding(4)
    Me.PanelMiscellaneous.Name = "PanelMiscellaneous"
    Me.PanelMiscellaneous.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.PanelMiscellaneous.Size = New System.Drawing.Size(791, 405)
    Me.PanelMiscellaneous.TabIndex = 0
    '
    'ToolbarLoop
    '
    Me.ToolbarLoop.BackColor = System.Drawing.SystemColors.ControlLight
    Me.ToolbarLoop.CanOverflow = False
    Me.ToolbarLoop.Dock = System.Windows.Forms.DockStyle.None
    Me.ToolbarLoop.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.ToolbarLoop.Location = New System.Drawing.Point(226, 50)
    Me.ToolbarLoop.MaximumSize = New System.Drawing.Size(80, 0)
    Me.ToolbarLoop.Name = "ToolbarLoop"
    Me.ToolbarLoop.Size = New System.Drawing.Size(80, 25)
    Me.ToolbarLoop.TabIndex = 74
    Me.ToolbarLoop.Text = "ToolStripEnabled"
    '
    'cmdVolumePresetMax
    '
    Me.cmdVolumePresetMax.BackColor = System.Drawing.SystemColors.Control
    Me.cmdVolumePresetMax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdVolumePresetMax.Location = New System.Drawing.Point(563, 238)
    Me.cmdVolumePresetMax.Margin = New System.Windows.Forms.Padding(4)
    Me.cmdVolumePresetMax.Name = "cmdVolumePresetMax"
    Me.cmdVolumePresetMax.Size = New System.Drawing.Size(100, 28)
    Me.cmdVolumePresetMax.TabIndex = 73
    Me.cmdVolumePresetMax.Text = "M=max"
    Me.cmdVolumePresetMax.UseVisualStyleBackColor = False
    '
    'cmdVolumePresetMin
    '
    Me.cmdVolumePresetMin.BackColor = System.Drawing.SystemColors.Control
    Me.cmdVolumePresetMin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdVolumePresetMin.Location = New System.Drawing.Point(455, 238)
    Me.cmdVolumePresetMin.Margin = New System.Windows.Forms.Padding(4)
    Me.cmdVolumePresetMin.Name = "cmdVolumePresetMin"
    Me.cmdVolumePresetMin.Size = New System.Drawing.Size(100, 28)
    Me.cmdVolumePresetMin.TabIndex = 72
    Me.cmdVolumePresetMin.Text = "N=min"
    Me.cmdVolumePresetMin.UseVisualStyleBackColor = False
    '
    'cmdBalancePresetRight
    '
    Me.cmdBalancePresetRight.BackColor = System.Drawing.SystemColors.Control
    Me.cmdBalancePresetRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdBalancePresetRight.Location = New System.Drawing.Point(671, 278)
    Me.cmdBalancePresetRight.Margin = New System.Windows.Forms.Padding(4)
    Me.cmdBalancePresetRight.Name = "cmdBalancePresetRight"
    Me.cmdBalancePresetRight.Size = New System.Drawing.Size(116, 28)
    Me.cmdBalancePresetRight.TabIndex = 71
    Me.cmdBalancePresetRight.Text = "M=full right"
    Me.cmdBalancePresetRight.UseVisualStyleBackColor = False
    '
    'cmdBalancePresetMid
    '
    Me.cmdBalancePresetMid.BackColor = System.Drawing.SystemColors.Control
    Me.cmdBalancePresetMid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdBalancePresetMid.Location = New System.Drawing.Point(563, 278)
    Me.cmdBalancePresetMid.Margin = New System.Windows.Forms.Padding(4)
    Me.cmdBalancePresetMid.Name = "cmdBalancePresetMid"
    Me.cmdBalancePresetMid.Size = New System.Drawing.Size(100, 28)
    Me.cmdBalancePresetMid.TabIndex = 70
    Me.cmdBalancePresetMid.Text = "M=equal"
    Me.cmdBalancePresetMid.UseVisualStyleBackColor = False
    '
    'cmdBalancePresetLeft
    '
    Me.cmdBalancePresetLeft.BackColor = System.Drawing.SystemColors.Control
    Me.cmdBalancePresetLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdBalancePresetLeft.Location = New System.Drawing.Point(455, 278)
    Me.cmdBalancePresetLeft.Margin = New System.Windows.Forms.Padding(4)
    Me.cmdBalancePresetLeft.Name = "cmdBalancePresetLeft"
    Me.cmdBalancePresetLeft.Size = New System.Drawing.Size(100, 28)
    Me.cmdBalancePresetLeft.TabIndex = 1
    Me.cmdBalancePresetLeft.Text = "N=full left"
    Me.cmdBalancePresetLeft.UseVisualStyleBackColor = False
    '
    'NumericUpDownBalancePreset
    '
    Me.NumericUpDownBalancePreset.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.NumericUpDownBalancePreset.Location = New System.Drawing.Point(287, 278)
    Me.NumericUpDownBalancePreset.Margin = New System.Windows.Forms.Padding(4)
    Me.NumericUpDownBalancePreset.Name = "NumericUpDownBalancePreset"
    Me.NumericUpDownBalancePreset.Size = New System.Drawing.Size(87, 26)
    Me.NumericUpDownBalancePreset.TabIndex = 29
    '
    'NumericUpDownVolumePreset
    '
    Me.NumericUpDownVolumePreset.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.NumericUpDownVolumePreset.Location = New System.Drawing.Point(287, 239)
    Me.NumericUpDownVolumePreset.Margin = New System.Windows.Forms.Padding(4)
    Me.NumericUpDownVolumePreset.Name = "NumericUpDownVolumePreset"
    Me.NumericUpDownVolumePreset.Size = New System.Drawing.Size(87, 26)
    Me.NumericUpDownVolumePreset.TabIndex = 26
    '
    'ToolbarDateAdded
    '
    Me.ToolbarDateAdded.BackColor = System.Drawing.SystemColors.ControlLight
    Me.ToolbarDateAdded.CanOverflow = False
    Me.ToolbarDateAdded.Dock = System.Windows.Forms.DockStyle.None
    Me.ToolbarDateAdded.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.ToolbarDateAdded.Location = New System.Drawing.Point(421, 322)
    Me.ToolbarDateAdded.MaximumSize = New System.Drawing.Size(80, 0)
    Me.ToolbarDateAdded.Name = "ToolbarDateAdded"
    Me.ToolbarDateAdded.Size = New System.Drawing.Size(80, 25)
    Me.ToolbarDateAdded.TabIndex = 33
    Me.ToolbarDateAdded.Text = "ToolStripEnabled"
    '
    'ToolbarLastPlayed
    '
    Me.ToolbarLastPlayed.BackColor = System.Drawing.SystemColors.ControlLight
    Me.ToolbarLastPlayed.CanOverflow = False
    Me.ToolbarLastPlayed.Dock = System.Windows.Forms.DockStyle.None
    Me.ToolbarLastPlayed.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.ToolbarLastPlayed.Location = New System.Drawing.Point(421, 349)
    Me.ToolbarLastPlayed.MaximumSize = New System.Drawing.Size(80, 0)
    Me.ToolbarLastPlayed.Name = "ToolbarLastPlayed"
    Me.ToolbarLastPlayed.Size = New System.Drawing.Size(80, 25)
    Me.ToolbarLastPlayed.TabIndex = 0
    Me.ToolbarLastPlayed.Text = "ToolStripEnabled"
    '
    'cmdTempoDefault
    '
    Me.cmdTempoDefault.BackColor = System.Drawing.SystemColors.ButtonFace
    Me.cmdTempoDefault.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold)
    Me.cmdTempoDefault.Location = New System.Drawing.Point(215, 117)
    Me.cmdTempoDefault.Margin = New System.Windows.Forms.Padding(4)
    Me.cmdTempoDefault.Name = "cmdTempoDefault"
    Me.cmdTempoDefault.Size = New System.Drawing.Size(33, 31)
    Me.cmdTempoDefault.TabIndex = 12
    Me.cmdTempoDefault.Text = "="
    Me.cmdTempoDefault.UseVisualStyleBackColor = False
    '
    'cmdPitchDefault
    '
    Me.cmdPitchDefault.BackColor = System.Drawing.SystemColors.ButtonFace
    Me.cmdPitchDefault.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold)
    Me.cmdPitchDefault.Location = New System.Drawing.Point(428, 117)
    Me.cmdPitchDefault.Margin = New System.Windows.Forms.Padding(4)
    Me.cmdPitchDefault.Name = "cmdPitchDefault"
    Me.cmdPitchDefault.Size = New System.Drawing.Size(33, 31)
    Me.cmdPitchDefault.TabIndex = 15
    Me.cmdPitchDefault.Text = "="
    Me.cmdPitchDefault.TextAlign = System.Drawing.ContentAlignment.TopCenter
    Me.cmdPitchDefault.UseVisualStyleBackColor = False
    '
    'txtDateAdded
    '
    Me.txtDateAdded.AcceptsReturn = True
    Me.txtDateAdded.BackColor = System.Drawing.SystemColors.Control
    Me.txtDateAdded.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtDateAdded.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtDateAdded.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtDateAdded.Location = New System.Drawing.Point(129, 319)
    Me.txtDateAdded.Margin = New System.Windows.Forms.Padding(4)
    Me.txtDateAdded.MaxLength = 0
    Me.txtDateAdded.Name = "txtDateAdded"
    Me.txtDateAdded.ReadOnly = True
    Me.txtDateAdded.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtDateAdded.Size = New System.Drawing.Size(288, 26)
    Me.txtDateAdded.TabIndex = 32
    Me.txtDateAdded.Text = "txtDateAdded"
    '
    'txtLastPlayed
    '
    Me.txtLastPlayed.AcceptsReturn = True
    Me.txtLastPlayed.BackColor = System.Drawing.SystemColors.Control
    Me.txtLastPlayed.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtLastPlayed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtLastPlayed.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtLastPlayed.Location = New System.Drawing.Point(129, 349)
    Me.txtLastPlayed.Margin = New System.Windows.Forms.Padding(4)
    Me.txtLastPlayed.MaxLength = 0
    Me.txtLastPlayed.Name = "txtLastPlayed"
    Me.txtLastPlayed.ReadOnly = True
    Me.txtLastPlayed.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtLastPlayed.Size = New System.Drawing.Size(288, 26)
    Me.txtLastPlayed.TabIndex = 35
    Me.txtLastPlayed.Text = "txtLastPlayed"
    '
    'chkUseBalancePreset
    '
    Me.chkUseBalancePreset.BackColor = System.Drawing.Color.Transparent
    Me.chkUseBalancePreset.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkUseBalancePreset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkUseBalancePreset.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkUseBalancePreset.Location = New System.Drawing.Point(128, 278)
    Me.chkUseBalancePreset.Margin = New System.Windows.Forms.Padding(4)
    Me.chkUseBalancePreset.Name = "chkUseBalancePreset"
    Me.chkUseBalancePreset.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkUseBalancePreset.Size = New System.Drawing.Size(151, 21)
    Me.chkUseBalancePreset.TabIndex = 28
    Me.chkUseBalancePreset.Text = "Balance Preset"
    Me.chkUseBalancePreset.UseVisualStyleBackColor = False
    '
    'chkUseVolumePreset
    '
    Me.chkUseVolumePreset.BackColor = System.Drawing.Color.Transparent
    Me.chkUseVolumePreset.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkUseVolumePreset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkUseVolumePreset.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkUseVolumePreset.Location = New System.Drawing.Point(128, 240)
    Me.chkUseVolumePreset.Margin = New System.Windows.Forms.Padding(4)
    Me.chkUseVolumePreset.Name = "chkUseVolumePreset"
    Me.chkUseVolumePreset.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkUseVolumePreset.Size = New System.Drawing.Size(151, 21)
    Me.chkUseVolumePreset.TabIndex = 25
    Me.chkUseVolumePreset.Text = "Volume Preset"
    Me.chkUseVolumePreset.UseVisualStyleBackColor = False
    '
    'txtOriginalPerformer
    '
    Me.txtOriginalPerformer.AcceptsReturn = True
    Me.txtOriginalPerformer.BackColor = System.Drawing.SystemColors.Window
    Me.txtOriginalPerformer.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtOriginalPerformer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtOriginalPerformer.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtOriginalPerformer.Location = New System.Drawing.Point(128, 197)
    Me.txtOriginalPerformer.Margin = New System.Windows.Forms.Padding(4)
    Me.txtOriginalPerformer.MaxLength = 0
    Me.txtOriginalPerformer.Name = "txtOriginalPerformer"
    Me.txtOriginalPerformer.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtOriginalPerformer.Size = New System.Drawing.Size(480, 26)
    Me.txtOriginalPerformer.TabIndex = 23
    Me.txtOriginalPerformer.Text = "txtOriginalPerformer"
    '
    'comboPitch
    '
    Me.comboPitch.BackColor = System.Drawing.SystemColors.Window
    Me.comboPitch.Cursor = System.Windows.Forms.Cursors.Default
    Me.comboPitch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.comboPitch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.comboPitch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.comboPitch.ForeColor = System.Drawing.SystemColors.WindowText
    Me.comboPitch.Location = New System.Drawing.Point(341, 118)
    Me.comboPitch.Margin = New System.Windows.Forms.Padding(4)
    Me.comboPitch.Name = "comboPitch"
    Me.comboPitch.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.comboPitch.Size = New System.Drawing.Size(85, 28)
    Me.comboPitch.TabIndex = 14
    '
    'comboPercentTempo
    '
    Me.comboPercentTempo.BackColor = System.Drawing.SystemColors.Window
    Me.comboPercentTempo.Cursor = System.Windows.Forms.Cursors.Default
    Me.comboPercentTempo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.comboPercentTempo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.comboPercentTempo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.comboPercentTempo.ForeColor = System.Drawing.SystemColors.WindowText
    Me.comboPercentTempo.Location = New System.Drawing.Point(128, 118)
    Me.comboPercentTempo.Margin = New System.Windows.Forms.Padding(4)
    Me.comboPercentTempo.Name = "comboPercentTempo"
    Me.comboPercentTempo.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.comboPercentTempo.Size = New System.Drawing.Size(85, 28)
    Me.comboPercentTempo.TabIndex = 11
    '
    'comboKeyOf
    '
    Me.comboKeyOf.BackColor = System.Drawing.SystemColors.Window
    Me.comboKeyOf.Cursor = System.Windows.Forms.Cursors.Default
    Me.comboKeyOf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.comboKeyOf.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.comboKeyOf.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.comboKeyOf.ForeColor = System.Drawing.SystemColors.WindowText
    Me.comboKeyOf.Location = New System.Drawing.Point(128, 158)
    Me.comboKeyOf.Margin = New System.Windows.Forms.Padding(4)
    Me.comboKeyOf.Name = "comboKeyOf"
    Me.comboKeyOf.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.comboKeyOf.Size = New System.Drawing.Size(119, 28)
    Me.comboKeyOf.Sorted = True
    Me.comboKeyOf.TabIndex = 21
    '
    'txtBpm
    '
    Me.txtBpm.AcceptsReturn = True
    Me.txtBpm.BackColor = System.Drawing.SystemColors.Window
    Me.txtBpm.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtBpm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtBpm.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtBpm.Location = New System.Drawing.Point(555, 118)
    Me.txtBpm.Margin = New System.Windows.Forms.Padding(4)
    Me.txtBpm.MaxLength = 5
    Me.txtBpm.Name = "txtBpm"
    Me.txtBpm.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtBpm.Size = New System.Drawing.Size(64, 26)
    Me.txtBpm.TabIndex = 19
    Me.txtBpm.Text = "txtBpm"
    '
    'mskLoopStartTime
    '
    Me.mskLoopStartTime.AllowPromptAsInput = False
    Me.mskLoopStartTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mskLoopStartTime.Location = New System.Drawing.Point(128, 30)
    Me.mskLoopStartTime.Margin = New System.Windows.Forms.Padding(4)
    Me.mskLoopStartTime.Mask = "99:99:999"
    Me.mskLoopStartTime.Name = "mskLoopStartTime"
    Me.mskLoopStartTime.Size = New System.Drawing.Size(85, 26)
    Me.mskLoopStartTime.TabIndex = 3
    '
    'mskLoopEndTime
    '
    Me.mskLoopEndTime.AllowPromptAsInput = False
    Me.mskLoopEndTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.mskLoopEndTime.Location = New System.Drawing.Point(128, 59)
    Me.mskLoopEndTime.Margin = New System.Windows.Forms.Padding(4)
    Me.mskLoopEndTime.Mask = "99:99:999"
    Me.mskLoopEndTime.Name = "mskLoopEndTime"
    Me.mskLoopEndTime.Size = New System.Drawing.Size(85, 26)
    Me.mskLoopEndTime.TabIndex = 5
    '
    'FieldImage3
    '
    Me.FieldImage3.Cursor = System.Windows.Forms.Cursors.Default
    Me.FieldImage3.Location = New System.Drawing.Point(0, 325)
    Me.FieldImage3.Margin = New System.Windows.Forms.Padding(4)
    Me.FieldImage3.Name = "FieldImage3"
    Me.FieldImage3.Size = New System.Drawing.Size(21, 20)
    Me.FieldImage3.TabIndex = 68
    Me.FieldImage3.TabStop = False
    '
    'lblDateAddedHeader
    '
    Me.lblDateAddedHeader.AutoSize = True
    Me.lblDateAddedHeader.BackColor = System.Drawing.Color.Transparent
    Me.lblDateAddedHeader.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblDateAddedHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblDateAddedHeader.ForeColor = System.Drawing.SystemColors.WindowText
    Me.lblDateAddedHeader.Location = New System.Drawing.Point(31, 322)
    Me.lblDateAddedHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblDateAddedHeader.Name = "lblDateAddedHeader"
    Me.lblDateAddedHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblDateAddedHeader.Size = New System.Drawing.Size(93, 17)
    Me.lblDateAddedHeader.TabIndex = 31
    Me.lblDateAddedHeader.Text = "Date Added"
    Me.lblDateAddedHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblLastPlayed
    '
    Me.lblLastPlayed.AutoSize = True
    Me.lblLastPlayed.BackColor = System.Drawing.Color.Transparent
    Me.lblLastPlayed.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblLastPlayed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblLastPlayed.ForeColor = System.Drawing.SystemColors.WindowText
    Me.lblLastPlayed.Location = New System.Drawing.Point(33, 352)
    Me.lblLastPlayed.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblLastPlayed.Name = "lblLastPlayed"
    Me.lblLastPlayed.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblLastPlayed.Size = New System.Drawing.Size(93, 17)
    Me.lblLastPlayed.TabIndex = 34
    Me.lblLastPlayed.Text = "Last Played"
    Me.lblLastPlayed.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblHelpBalancePreset
    '
    Me.lblHelpBalancePreset.BackColor = System.Drawing.Color.Transparent
    Me.lblHelpBalancePreset.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblHelpBalancePreset.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblHelpBalancePreset.Location = New System.Drawing.Point(384, 281)
    Me.lblHelpBalancePreset.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblHelpBalancePreset.Name = "lblHelpBalancePreset"
    Me.lblHelpBalancePreset.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblHelpBalancePreset.Size = New System.Drawing.Size(343, 21)
    Me.lblHelpBalancePreset.TabIndex = 30
    Me.lblHelpBalancePreset.Text = "N to M"
    '
    'lblHelpVolumePreset
    '
    Me.lblHelpVolumePreset.BackColor = System.Drawing.Color.Transparent
    Me.lblHelpVolumePreset.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblHelpVolumePreset.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblHelpVolumePreset.Location = New System.Drawing.Point(384, 241)
    Me.lblHelpVolumePreset.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblHelpVolumePreset.Name = "lblHelpVolumePreset"
    Me.lblHelpVolumePreset.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblHelpVolumePreset.Size = New System.Drawing.Size(343, 21)
    Me.lblHelpVolumePreset.TabIndex = 27
    Me.lblHelpVolumePreset.Text = "N to M"
    '
    'lblOriginalPerformer
    '
    Me.lblOriginalPerformer.BackColor = System.Drawing.Color.Transparent
    Me.lblOriginalPerformer.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblOriginalPerformer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblOriginalPerformer.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblOriginalPerformer.Location = New System.Drawing.Point(43, 197)
    Me.lblOriginalPerformer.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblOriginalPerformer.Name = "lblOriginalPerformer"
    Me.lblOriginalPerformer.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblOriginalPerformer.Size = New System.Drawing.Size(83, 36)
    Me.lblOriginalPerformer.TabIndex = 22
    Me.lblOriginalPerformer.Text = "Original Performer"
    Me.lblOriginalPerformer.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'Image1
    '
    Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
    Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
    Me.Image1.Location = New System.Drawing.Point(269, 122)
    Me.Image1.Margin = New System.Windows.Forms.Padding(4)
    Me.Image1.Name = "Image1"
    Me.Image1.Size = New System.Drawing.Size(21, 20)
    Me.Image1.TabIndex = 69
    Me.Image1.TabStop = False
    '
    'lblPitchHeader0
    '
    Me.lblPitchHeader0.AutoSize = True
    Me.lblPitchHeader0.BackColor = System.Drawing.Color.Transparent
    Me.lblPitchHeader0.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblPitchHeader0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblPitchHeader0.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblPitchHeader0.Location = New System.Drawing.Point(292, 123)
    Me.lblPitchHeader0.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblPitchHeader0.Name = "lblPitchHeader0"
    Me.lblPitchHeader0.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblPitchHeader0.Size = New System.Drawing.Size(44, 17)
    Me.lblPitchHeader0.TabIndex = 13
    Me.lblPitchHeader0.Text = "Pitc&h"
    Me.lblPitchHeader0.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblBpmUnits2
    '
    Me.lblBpmUnits2.BackColor = System.Drawing.Color.Transparent
    Me.lblBpmUnits2.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblBpmUnits2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblBpmUnits2.Location = New System.Drawing.Point(608, 98)
    Me.lblBpmUnits2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblBpmUnits2.Name = "lblBpmUnits2"
    Me.lblBpmUnits2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblBpmUnits2.Size = New System.Drawing.Size(119, 20)
    Me.lblBpmUnits2.TabIndex = 18
    Me.lblBpmUnits2.Text = "  effective bpm"
    '
    'lblBpmValue2
    '
    Me.lblBpmValue2.BackColor = System.Drawing.Color.Transparent
    Me.lblBpmValue2.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblBpmValue2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblBpmValue2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblBpmValue2.Location = New System.Drawing.Point(541, 98)
    Me.lblBpmValue2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblBpmValue2.Name = "lblBpmValue2"
    Me.lblBpmValue2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblBpmValue2.Size = New System.Drawing.Size(65, 20)
    Me.lblBpmValue2.TabIndex = 17
    Me.lblBpmValue2.Text = "128.6"
    Me.lblBpmValue2.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblKeyOf
    '
    Me.lblKeyOf.AutoSize = True
    Me.lblKeyOf.BackColor = System.Drawing.Color.Transparent
    Me.lblKeyOf.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblKeyOf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblKeyOf.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblKeyOf.Location = New System.Drawing.Point(89, 162)
    Me.lblKeyOf.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblKeyOf.Name = "lblKeyOf"
    Me.lblKeyOf.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblKeyOf.Size = New System.Drawing.Size(35, 17)
    Me.lblKeyOf.TabIndex = 20
    Me.lblKeyOf.Text = "&Key"
    Me.lblKeyOf.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblLoopHeader
    '
    Me.lblLoopHeader.BackColor = System.Drawing.Color.Transparent
    Me.lblLoopHeader.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblLoopHeader.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblLoopHeader.Location = New System.Drawing.Point(128, 10)
    Me.lblLoopHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblLoopHeader.Name = "lblLoopHeader"
    Me.lblLoopHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblLoopHeader.Size = New System.Drawing.Size(87, 21)
    Me.lblLoopHeader.TabIndex = 1
    Me.lblLoopHeader.Text = FIELDNAME_TIME
    '
    'lblLoopStart
    '
    Me.lblLoopStart.AutoSize = True
    Me.lblLoopStart.BackColor = System.Drawing.Color.Transparent
    Me.lblLoopStart.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblLoopStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblLoopStart.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblLoopStart.Location = New System.Drawing.Point(39, 34)
    Me.lblLoopStart.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblLoopStart.Name = "lblLoopStart"
    Me.lblLoopStart.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblLoopStart.Size = New System.Drawing.Size(84, 17)
    Me.lblLoopStart.TabIndex = 2
    Me.lblLoopStart.Text = "Loop &Start"
    Me.lblLoopStart.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblLoopEnd
    '
    Me.lblLoopEnd.AutoSize = True
    Me.lblLoopEnd.BackColor = System.Drawing.Color.Transparent
    Me.lblLoopEnd.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblLoopEnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblLoopEnd.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblLoopEnd.Location = New System.Drawing.Point(45, 64)
    Me.lblLoopEnd.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblLoopEnd.Name = "lblLoopEnd"
    Me.lblLoopEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblLoopEnd.Size = New System.Drawing.Size(77, 17)
    Me.lblLoopEnd.TabIndex = 4
    Me.lblLoopEnd.Text = "Loop &End"
    Me.lblLoopEnd.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblTempoHeader
    '
    Me.lblTempoHeader.AutoSize = True
    Me.lblTempoHeader.BackColor = System.Drawing.Color.Transparent
    Me.lblTempoHeader.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblTempoHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblTempoHeader.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblTempoHeader.Location = New System.Drawing.Point(49, 123)
    Me.lblTempoHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblTempoHeader.Name = "lblTempoHeader"
    Me.lblTempoHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblTempoHeader.Size = New System.Drawing.Size(75, 17)
    Me.lblTempoHeader.TabIndex = 10
    Me.lblTempoHeader.Text = "% Temp&o"
    Me.lblTempoHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblDuration
    '
    Me.lblDuration.BackColor = System.Drawing.Color.Transparent
    Me.lblDuration.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblDuration.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblDuration.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblDuration.Location = New System.Drawing.Point(129, 94)
    Me.lblDuration.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblDuration.Name = "lblDuration"
    Me.lblDuration.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblDuration.Size = New System.Drawing.Size(87, 21)
    Me.lblDuration.TabIndex = 9
    Me.lblDuration.Text = "lblDuration"
    '
    'lblDurationHelp
    '
    Me.lblDurationHelp.AutoSize = True
    Me.lblDurationHelp.BackColor = System.Drawing.Color.Transparent
    Me.lblDurationHelp.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblDurationHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblDurationHelp.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblDurationHelp.Location = New System.Drawing.Point(53, 96)
    Me.lblDurationHelp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblDurationHelp.Name = "lblDurationHelp"
    Me.lblDurationHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblDurationHelp.Size = New System.Drawing.Size(70, 17)
    Me.lblDurationHelp.TabIndex = 8
    Me.lblDurationHelp.Text = "Duration"
    Me.lblDurationHelp.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'TabPage2
    '
    Me.TabPage2.Controls.Add(Me.PanelRounds)
    Me.TabPage2.Location = New System.Drawing.Point(4, 26)
    Me.TabPage2.Margin = New System.Windows.Forms.Padding(4)
    Me.TabPage2.Name = "TabPage2"
    Me.TabPage2.Size = New System.Drawing.Size(807, 424)
    Me.TabPage2.TabIndex = 2
    Me.TabPage2.Text = " Rounds "
    '
    'PanelRounds
    '
    Me.PanelRounds.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.PanelRounds.Controls.Add(Me.ToolbarMarkers)
    Me.PanelRounds.Controls.Add(Me.GridMarkers)
    Me.PanelRounds.Controls.Add(Me.ToolbarReleaseDate)
    Me.PanelRounds.Controls.Add(Me.cmdChoreographerCollection)
    Me.PanelRounds.Controls.Add(Me.txtReleaseDate)
    Me.PanelRounds.Controls.Add(Me.txtChoreographer)
    Me.PanelRounds.Controls.Add(Me.comboPhase)
    Me.PanelRounds.Controls.Add(Me.comboRhythm)
    Me.PanelRounds.Controls.Add(Me.lblMarkers)
    Me.PanelRounds.Controls.Add(Me.lblReleaseDateHeader)
    Me.PanelRounds.Controls.Add(Me.lblChoreographer)
    Me.PanelRounds.Controls.Add(Me.lblPhase)
    Me.PanelRounds.Controls.Add(Me.lblRhythm)
    Me.PanelRounds.Cursor = System.Windows.Forms.Cursors.Default
    Me.PanelRounds.ForeColor = System.Drawing.SystemColors.ControlText
    Me.PanelRounds.Location = New System.Drawing.Point(4, 4)
    Me.PanelRounds.Margin = New System.Windows.Forms.Padding(4)
    Me.PanelRounds.Name = "PanelRounds"
    Me.PanelRounds.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.PanelRounds.Size = New System.Drawing.Size(791, 405)
    Me.PanelRounds.TabIndex = 0
    '
    'ToolbarMarkers
    '
    Me.ToolbarMarkers.BackColor = System.Drawing.SystemColors.ControlLight
    Me.ToolbarMarkers.CanOverflow = False
    Me.ToolbarMarkers.Dock = System.Windows.Forms.DockStyle.None
    Me.ToolbarMarkers.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.ToolbarMarkers.Location = New System.Drawing.Point(421, 174)
    Me.ToolbarMarkers.MaximumSize = New System.Drawing.Size(80, 0)
    Me.ToolbarMarkers.Name = "ToolbarMarkers"
    Me.ToolbarMarkers.Size = New System.Drawing.Size(80, 25)
    Me.ToolbarMarkers.TabIndex = 13
    Me.ToolbarMarkers.Text = "ToolStripEnabled"
    '
    'GridMarkers
    '
    '
    '
    '
    Me.GridMarkers.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
    Me.GridMarkers.Location = New System.Drawing.Point(128, 174)
    Me.GridMarkers.LookAndFeel.SkinName = "Seven Classic"
    Me.GridMarkers.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
    Me.GridMarkers.LookAndFeel.UseDefaultLookAndFeel = False
    Me.GridMarkers.MainView = Me.GridView1
    Me.GridMarkers.Margin = New System.Windows.Forms.Padding(4)
    Me.GridMarkers.Name = "GridMarkers"
    Me.GridMarkers.Size = New System.Drawing.Size(288, 227)
    Me.GridMarkers.TabIndex = 12
    Me.GridMarkers.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
    '
    'GridView1
    '
    Me.GridView1.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.GridView1.Appearance.EvenRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.GridView1.Appearance.EvenRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.GridView1.Appearance.EvenRow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
    Me.GridView1.Appearance.EvenRow.Options.UseBackColor = True
    Me.GridView1.Appearance.EvenRow.Options.UseBorderColor = True
    Me.GridView1.Appearance.EvenRow.Options.UseForeColor = True
    Me.GridView1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
    Me.GridView1.GridControl = Me.GridMarkers
    Me.GridView1.Name = "GridView1"
    Me.GridView1.OptionsCustomization.AllowFilter = False
    Me.GridView1.OptionsCustomization.AllowSort = False
    Me.GridView1.OptionsView.AllowHtmlDrawHeaders = True
    '
    'ToolbarReleaseDate
    '
    Me.ToolbarReleaseDate.BackColor = System.Drawing.SystemColors.ControlLight
    Me.ToolbarReleaseDate.CanOverflow = False
    Me.ToolbarReleaseDate.Dock = System.Windows.Forms.DockStyle.None
    Me.ToolbarReleaseDate.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.ToolbarReleaseDate.Location = New System.Drawing.Point(421, 129)
    Me.ToolbarReleaseDate.MaximumSize = New System.Drawing.Size(80, 0)
    Me.ToolbarReleaseDate.Name = "ToolbarReleaseDate"
    Me.ToolbarReleaseDate.Size = New System.Drawing.Size(80, 25)
    Me.ToolbarReleaseDate.TabIndex = 9
    Me.ToolbarReleaseDate.Text = "ToolStripEnabled"
    '
    'txtReleaseDate
    '
    Me.txtReleaseDate.AcceptsReturn = True
    Me.txtReleaseDate.BackColor = System.Drawing.SystemColors.Control
    Me.txtReleaseDate.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtReleaseDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtReleaseDate.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtReleaseDate.Location = New System.Drawing.Point(128, 129)
    Me.txtReleaseDate.Margin = New System.Windows.Forms.Padding(4)
    Me.txtReleaseDate.MaxLength = 0
    Me.txtReleaseDate.Name = "txtReleaseDate"
    Me.txtReleaseDate.ReadOnly = True
    Me.txtReleaseDate.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtReleaseDate.Size = New System.Drawing.Size(288, 26)
    Me.txtReleaseDate.TabIndex = 8
    Me.txtReleaseDate.Text = "txtReleaseDate"
    '
    'txtChoreographer
    '
    Me.txtChoreographer.AcceptsReturn = True
    Me.txtChoreographer.BackColor = System.Drawing.SystemColors.Window
    Me.txtChoreographer.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtChoreographer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtChoreographer.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtChoreographer.Location = New System.Drawing.Point(128, 87)
    Me.txtChoreographer.Margin = New System.Windows.Forms.Padding(4)
    Me.txtChoreographer.MaxLength = 0
    Me.txtChoreographer.Name = "txtChoreographer"
    Me.txtChoreographer.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtChoreographer.Size = New System.Drawing.Size(480, 26)
    Me.txtChoreographer.TabIndex = 5
    Me.txtChoreographer.Text = "txtChoreographer"
    '
    'comboPhase
    '
    Me.comboPhase.BackColor = System.Drawing.SystemColors.Window
    Me.comboPhase.Cursor = System.Windows.Forms.Cursors.Default
    Me.comboPhase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.comboPhase.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.comboPhase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.comboPhase.ForeColor = System.Drawing.SystemColors.WindowText
    Me.comboPhase.Location = New System.Drawing.Point(128, 48)
    Me.comboPhase.Margin = New System.Windows.Forms.Padding(4)
    Me.comboPhase.Name = "comboPhase"
    Me.comboPhase.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.comboPhase.Size = New System.Drawing.Size(288, 28)
    Me.comboPhase.Sorted = True
    Me.comboPhase.TabIndex = 3
    '
    'comboRhythm
    '
    Me.comboRhythm.BackColor = System.Drawing.SystemColors.Window
    Me.comboRhythm.Cursor = System.Windows.Forms.Cursors.Default
    Me.comboRhythm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.comboRhythm.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.comboRhythm.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.comboRhythm.ForeColor = System.Drawing.SystemColors.WindowText
    Me.comboRhythm.Location = New System.Drawing.Point(128, 10)
    Me.comboRhythm.Margin = New System.Windows.Forms.Padding(4)
    Me.comboRhythm.Name = "comboRhythm"
    Me.comboRhythm.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.comboRhythm.Size = New System.Drawing.Size(288, 28)
    Me.comboRhythm.Sorted = True
    Me.comboRhythm.TabIndex = 1
    '
    'lblMarkers
    '
    Me.lblMarkers.AutoSize = True
    Me.lblMarkers.BackColor = System.Drawing.Color.Transparent
    Me.lblMarkers.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblMarkers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblMarkers.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblMarkers.Location = New System.Drawing.Point(51, 172)
    Me.lblMarkers.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblMarkers.Name = "lblMarkers"
    Me.lblMarkers.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblMarkers.Size = New System.Drawing.Size(66, 17)
    Me.lblMarkers.TabIndex = 10
    Me.lblMarkers.Text = "Markers"
    Me.lblMarkers.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblReleaseDateHeader
    '
    Me.lblReleaseDateHeader.AutoSize = True
    Me.lblReleaseDateHeader.BackColor = System.Drawing.Color.Transparent
    Me.lblReleaseDateHeader.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblReleaseDateHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblReleaseDateHeader.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblReleaseDateHeader.Location = New System.Drawing.Point(8, 135)
    Me.lblReleaseDateHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblReleaseDateHeader.Name = "lblReleaseDateHeader"
    Me.lblReleaseDateHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblReleaseDateHeader.Size = New System.Drawing.Size(106, 17)
    Me.lblReleaseDateHeader.TabIndex = 7
    Me.lblReleaseDateHeader.Text = "Release Date"
    Me.lblReleaseDateHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblChoreographer
    '
    Me.lblChoreographer.AutoSize = True
    Me.lblChoreographer.BackColor = System.Drawing.Color.Transparent
    Me.lblChoreographer.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblChoreographer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblChoreographer.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblChoreographer.Location = New System.Drawing.Point(1, 94)
    Me.lblChoreographer.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblChoreographer.Name = "lblChoreographer"
    Me.lblChoreographer.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblChoreographer.Size = New System.Drawing.Size(117, 17)
    Me.lblChoreographer.TabIndex = 4
    Me.lblChoreographer.Text = "Choreographer"
    Me.lblChoreographer.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblPhase
    '
    Me.lblPhase.AutoSize = True
    Me.lblPhase.BackColor = System.Drawing.Color.Transparent
    Me.lblPhase.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblPhase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblPhase.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblPhase.Location = New System.Drawing.Point(64, 54)
    Me.lblPhase.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblPhase.Name = "lblPhase"
    Me.lblPhase.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblPhase.Size = New System.Drawing.Size(53, 17)
    Me.lblPhase.TabIndex = 2
    Me.lblPhase.Text = "&Phase"
    Me.lblPhase.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblRhythm
    '
    Me.lblRhythm.AutoSize = True
    Me.lblRhythm.BackColor = System.Drawing.Color.Transparent
    Me.lblRhythm.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblRhythm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblRhythm.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblRhythm.Location = New System.Drawing.Point(55, 16)
    Me.lblRhythm.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblRhythm.Name = "lblRhythm"
    Me.lblRhythm.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblRhythm.Size = New System.Drawing.Size(62, 17)
    Me.lblRhythm.TabIndex = 0
    Me.lblRhythm.Text = "Rhyth&m"
    Me.lblRhythm.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'TabPage3
    '
    Me.TabPage3.Controls.Add(Me.PanelPreview)
    Me.TabPage3.Location = New System.Drawing.Point(4, 26)
    Me.TabPage3.Name = "TabPage3"
    Me.TabPage3.Size = New System.Drawing.Size(807, 424)
    Me.TabPage3.TabIndex = 3
    Me.TabPage3.Text = "Preview"
    Me.TabPage3.UseVisualStyleBackColor = True
    '
    'PanelPreview
    '
    Me.PanelPreview.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.PanelPreview.Controls.Add(Me.txtPreviewText)
    Me.PanelPreview.Controls.Add(Me.lblPreviewText)
    Me.PanelPreview.Cursor = System.Windows.Forms.Cursors.Default
    Me.PanelPreview.ForeColor = System.Drawing.SystemColors.ControlText
    Me.PanelPreview.Location = New System.Drawing.Point(4, 4)
    Me.PanelPreview.Margin = New System.Windows.Forms.Padding(4)
    Me.PanelPreview.Name = "PanelPreview"
    Me.PanelPreview.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.PanelPreview.Size = New System.Drawing.Size(791, 405)
    Me.PanelPreview.TabIndex = 1
    '
    'txtPreviewText
    '
    Me.txtPreviewText.AcceptsReturn = True
    Me.txtPreviewText.BackColor = System.Drawing.SystemColors.Window
    Me.txtPreviewText.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtPreviewText.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtPreviewText.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtPreviewText.Location = New System.Drawing.Point(115, 14)
    Me.txtPreviewText.Margin = New System.Windows.Forms.Padding(4)
    Me.txtPreviewText.MaxLength = 0
    Me.txtPreviewText.Multiline = True
    Me.txtPreviewText.Name = "txtPreviewText"
    Me.txtPreviewText.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtPreviewText.Size = New System.Drawing.Size(652, 370)
    Me.txtPreviewText.TabIndex = 5
    Me.txtPreviewText.Text = "txtPreviewText"
    '
    'lblPreviewText
    '
    Me.lblPreviewText.BackColor = System.Drawing.Color.Transparent
    Me.lblPreviewText.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblPreviewText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblPreviewText.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblPreviewText.Location = New System.Drawing.Point(1, 21)
    Me.lblPreviewText.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblPreviewText.Name = "lblPreviewText"
    Me.lblPreviewText.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblPreviewText.Size = New System.Drawing.Size(106, 47)
    Me.lblPreviewText.TabIndex = 4
    Me.lblPreviewText.Text = "Prerview" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Text"
    Me.lblPreviewText.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'txtHidden
    '
    Me.txtHidden.AcceptsReturn = True
    Me.txtHidden.BackColor = System.Drawing.SystemColors.Window
    Me.txtHidden.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtHidden.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtHidden.Location = New System.Drawing.Point(113, 502)
    Me.txtHidden.Margin = New System.Windows.Forms.Padding(4)
    Me.txtHidden.MaxLength = 0
    Me.txtHidden.Multiline = True
    Me.txtHidden.Name = "txtHidden"
    Me.txtHidden.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtHidden.Size = New System.Drawing.Size(83, 22)
    Me.txtHidden.TabIndex = 81
    Me.txtHidden.TabStop = False
    Me.txtHidden.Text = "txtHidden" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
    Me.txtHidden.Visible = False
    '
    'lblUniqueId
    '
    Me.lblUniqueId.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.lblUniqueId.AutoSize = True
    Me.lblUniqueId.BackColor = System.Drawing.Color.Transparent
    Me.lblUniqueId.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblUniqueId.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblUniqueId.Location = New System.Drawing.Point(9, 15)
    Me.lblUniqueId.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblUniqueId.Name = "lblUniqueId"
    Me.lblUniqueId.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblUniqueId.Size = New System.Drawing.Size(78, 17)
    Me.lblUniqueId.TabIndex = 80
    Me.lblUniqueId.Text = "lblUniqueId"
    '
    'lblHelp
    '
    Me.lblHelp.BackColor = System.Drawing.Color.Transparent
    Me.lblHelp.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblHelp.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblHelp.Location = New System.Drawing.Point(189, 482)
    Me.lblHelp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.lblHelp.Name = "lblHelp"
    Me.lblHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblHelp.Size = New System.Drawing.Size(343, 43)
    Me.lblHelp.TabIndex = 82
    Me.lblHelp.Text = "Loop Start/End, BPM, Pitch, and Markers should be modified via appropriate tabs o" & _
      "n the Music Player"
    Me.lblHelp.TextAlign = System.Drawing.ContentAlignment.TopCenter
    '
    'cmdCancel
    '
    Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
    Me.cmdCancel.Location = New System.Drawing.Point(712, 482)
    Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4)
    Me.cmdCancel.Name = "cmdCancel"
    Me.cmdCancel.Size = New System.Drawing.Size(108, 31)
    Me.cmdCancel.TabIndex = 1
    Me.cmdCancel.Text = "&Cancel"
    Me.cmdCancel.UseVisualStyleBackColor = False
    '
    'cmdOK
    '
    Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
    Me.cmdOK.Location = New System.Drawing.Point(583, 482)
    Me.cmdOK.Margin = New System.Windows.Forms.Padding(4)
    Me.cmdOK.Name = "cmdOK"
    Me.cmdOK.Size = New System.Drawing.Size(108, 31)
    Me.cmdOK.TabIndex = 0
    Me.cmdOK.Text = "&OK"
    Me.cmdOK.UseVisualStyleBackColor = False
    '
    'ContextMenuCueSheet
    '
    Me.ContextMenuCueSheet.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.popmenuSquareCueSheetDatabase, Me.popmenuRoundCueSheetDatabase, Me.ToolStripMenuItem2, Me.popmenuCueSheetBrowse})
    Me.ContextMenuCueSheet.Name = "ContextMenuCueSheet"
    Me.ContextMenuCueSheet.Size = New System.Drawing.Size(308, 82)
    '
    'popmenuSquareCueSheetDatabase
    '
    Me.popmenuSquareCueSheetDatabase.Name = "popmenuSquareCueSheetDatabase"
    Me.popmenuSquareCueSheetDatabase.Size = New System.Drawing.Size(307, 24)
    Me.popmenuSquareCueSheetDatabase.Text = "&Square Dance Cue Sheet Database"
    '
    'popmenuRoundCueSheetDatabase
    '
    Me.popmenuRoundCueSheetDatabase.Name = "popmenuRoundCueSheetDatabase"
    Me.popmenuRoundCueSheetDatabase.Size = New System.Drawing.Size(307, 24)
    Me.popmenuRoundCueSheetDatabase.Text = "&Round Dance Cue Sheet Database"
    '
    'ToolStripMenuItem2
    '
    Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
    Me.ToolStripMenuItem2.Size = New System.Drawing.Size(304, 6)
    '
    'popmenuCueSheetBrowse
    '
    Me.popmenuCueSheetBrowse.Name = "popmenuCueSheetBrowse"
    Me.popmenuCueSheetBrowse.Size = New System.Drawing.Size(307, 24)
    Me.popmenuCueSheetBrowse.Text = "Browse for &File"
    '
    'ContextMenuLyrics
    '
    Me.ContextMenuLyrics.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.popmenuLyricsDatabase, Me.ToolStripMenuItem1, Me.popmenuLyricsBrowse})
    Me.ContextMenuLyrics.Name = "ContextMenuLyrics"
    Me.ContextMenuLyrics.Size = New System.Drawing.Size(181, 58)
    '
    'popmenuLyricsDatabase
    '
    Me.popmenuLyricsDatabase.Name = "popmenuLyricsDatabase"
    Me.popmenuLyricsDatabase.Size = New System.Drawing.Size(180, 24)
    Me.popmenuLyricsDatabase.Text = "&Lyrics Database"
    '
    'ToolStripMenuItem1
    '
    Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
    Me.ToolStripMenuItem1.Size = New System.Drawing.Size(177, 6)
    '
    'popmenuLyricsBrowse
    '
    Me.popmenuLyricsBrowse.Name = "popmenuLyricsBrowse"
    Me.popmenuLyricsBrowse.Size = New System.Drawing.Size(180, 24)
    Me.popmenuLyricsBrowse.Text = "Browse for &File"
    '
    'cmdListen
    '
    Me.cmdListen.BackColor = System.Drawing.SystemColors.Control
    Me.cmdListen.Location = New System.Drawing.Point(11, 482)
    Me.cmdListen.Margin = New System.Windows.Forms.Padding(4)
    Me.cmdListen.Name = "cmdListen"
    Me.cmdListen.Size = New System.Drawing.Size(131, 31)
    Me.cmdListen.TabIndex = 83
    Me.cmdListen.Text = " F12 - Listen"
    Me.cmdListen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
    Me.cmdListen.UseVisualStyleBackColor = False
    '
    'PanelUniqueId
    '
    Me.PanelUniqueId.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.PanelUniqueId.Controls.Add(Me.lblUniqueId)
    Me.PanelUniqueId.Location = New System.Drawing.Point(693, 0)
    Me.PanelUniqueId.Margin = New System.Windows.Forms.Padding(4)
    Me.PanelUniqueId.Name = "PanelUniqueId"
    Me.PanelUniqueId.Size = New System.Drawing.Size(132, 34)
    Me.PanelUniqueId.TabIndex = 92
    '
    'frmMusicItemEdit
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.ClientSize = New System.Drawing.Size(833, 529)
    Me.Controls.Add(Me.PanelUniqueId)
    Me.Controls.Add(Me.cmdListen)
    Me.Controls.Add(Me.cmdCancel)
    Me.Controls.Add(Me.cmdOK)
    Me.Controls.Add(Me.PanelXXX)
    Me.Controls.Add(Me.lblHelp)
    Me.Controls.Add(Me.txtHidden)
    Me.Cursor = System.Windows.Forms.Cursors.Default
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.KeyPreview = True
    Me.Location = New System.Drawing.Point(3, 22)
    Me.Margin = New System.Windows.Forms.Padding(4)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmMusicItemEdit"
    Me.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Music Database - Edit Item"
    Me.PanelXXX.ResumeLayout(False)
    Me.TabPage0.ResumeLayout(False)
    Me.PanelEdit.ResumeLayout(False)
    Me.PanelEdit.PerformLayout()
    CType(Me.pictureLabelLogo, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.FieldImage4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.FieldImage0, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.FieldImage1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.FieldImage2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.FieldImage5, System.ComponentModel.ISupportInitialize).EndInit()
    Me.TabPage1.ResumeLayout(False)
    Me.PanelMiscellaneous.ResumeLayout(False)
    Me.PanelMiscellaneous.PerformLayout()
    CType(Me.NumericUpDownBalancePreset, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.NumericUpDownVolumePreset, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.FieldImage3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.TabPage2.ResumeLayout(False)
    Me.PanelRounds.ResumeLayout(False)
    Me.PanelRounds.PerformLayout()
    CType(Me.GridMarkers, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.TabPage3.ResumeLayout(False)
    Me.PanelPreview.ResumeLayout(False)
    Me.PanelPreview.PerformLayout()
    Me.ContextMenuCueSheet.ResumeLayout(False)
    Me.ContextMenuLyrics.ResumeLayout(False)
    Me.PanelUniqueId.ResumeLayout(False)
    Me.PanelUniqueId.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
#End Region

End Class
