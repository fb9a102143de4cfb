Partial Class frmPreferences
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        '
        'PanelColors2
        '
        Me.PanelColors2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelColors2.Controls.Add(Me.GroupBox3)
        Me.PanelColors2.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelColors2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PanelColors2.Location = New System.Drawing.Point(8, 8)
        Me.PanelColors2.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelColors2.Name = "PanelColors2"
        Me.PanelColors2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelColors2.Size = New System.Drawing.Size(941, 475)
        Me.PanelColors2.TabIndex = 238
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.PanelCmpFadeSample)
        Me.GroupBox3.Controls.Add(Me.PanelCmpPauseSample)
        Me.GroupBox3.Controls.Add(Me.PanelCmpPlaySample)
        Me.GroupBox3.Controls.Add(Me.PanelCmpStopSample)
        Me.GroupBox3.Controls.Add(Me.cmdCmpFadeBack)
        Me.GroupBox3.Controls.Add(Me.cmdCmpPauseBack)
        Me.GroupBox3.Controls.Add(Me.cmdCmpPlayBack)
        Me.GroupBox3.Controls.Add(Me.cmdCmpFadeFore)
        Me.GroupBox3.Controls.Add(Me.cmdCmpPauseFore)
        Me.GroupBox3.Controls.Add(Me.cmdCmpPlayFore)
        Me.GroupBox3.Controls.Add(Me.cmdCmpStopBack)
        Me.GroupBox3.Controls.Add(Me.lblCmpSample)
        Me.GroupBox3.Controls.Add(Me.lblCmpBackground)
        Me.GroupBox3.Controls.Add(Me.lblCmpForeground)
        Me.GroupBox3.Controls.Add(Me.lblCmpFadeHeader)
        Me.GroupBox3.Controls.Add(Me.lblCmpPauseHeader)
        Me.GroupBox3.Controls.Add(Me.lblCmpPlayHeader)
        Me.GroupBox3.Controls.Add(Me.lblCmpState)
        Me.GroupBox3.Controls.Add(Me.cmdCmpStopFore)
        Me.GroupBox3.Controls.Add(Me.cmdColorsMusicPlayerDefaultAll)
        Me.GroupBox3.Controls.Add(Me.lblCmpStopHeader)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(TAB_WEB, 4)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Size = New System.Drawing.Size(833, 276)
        Me.GroupBox3.TabIndex = 262
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Music Player"
        '
        'PanelCmpFadeSample
        '
        Me.PanelCmpFadeSample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelCmpFadeSample.Controls.Add(Me.lblCmpFadeSample)
        Me.PanelCmpFadeSample.Location = New System.Drawing.Point(287, 172)
        Me.PanelCmpFadeSample.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelCmpFadeSample.Name = "PanelCmpFadeSample"
        Me.PanelCmpFadeSample.Size = New System.Drawing.Size(346, 36)
        Me.PanelCmpFadeSample.TabIndex = 283
        '
        'lblCmpFadeSample
        '
        Me.lblCmpFadeSample.BackColor = System.Drawing.Color.Transparent
        Me.lblCmpFadeSample.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCmpFadeSample.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCmpFadeSample.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCmpFadeSample.Location = New System.Drawing.Point(TAB_SEQUENCES, 9)
        Me.lblCmpFadeSample.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCmpFadeSample.Name = "lblCmpFadeSample"
        Me.lblCmpFadeSample.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCmpFadeSample.Size = New System.Drawing.Size(253, 21)
        Me.lblCmpFadeSample.TabIndex = 261
        Me.lblCmpFadeSample.Text = "Sample Item"
        '
        'PanelCmpPauseSample
        '
        Me.PanelCmpPauseSample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelCmpPauseSample.Controls.Add(Me.lblCmpPauseSample)
        Me.PanelCmpPauseSample.Location = New System.Drawing.Point(287, 135)
        Me.PanelCmpPauseSample.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelCmpPauseSample.Name = "PanelCmpPauseSample"
        Me.PanelCmpPauseSample.Size = New System.Drawing.Size(346, 36)
        Me.PanelCmpPauseSample.TabIndex = 282
        '
        'lblCmpPauseSample
        '
        Me.lblCmpPauseSample.BackColor = System.Drawing.Color.Transparent
        Me.lblCmpPauseSample.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCmpPauseSample.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCmpPauseSample.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCmpPauseSample.Location = New System.Drawing.Point(TAB_SEQUENCES, 9)
        Me.lblCmpPauseSample.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCmpPauseSample.Name = "lblCmpPauseSample"
        Me.lblCmpPauseSample.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCmpPauseSample.Size = New System.Drawing.Size(253, 21)
        Me.lblCmpPauseSample.TabIndex = 261
        Me.lblCmpPauseSample.Text = "Sample Item"
        '
        'PanelCmpPlaySample
        '
        Me.PanelCmpPlaySample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelCmpPlaySample.Controls.Add(Me.lblCmpPlaySample)
        Me.PanelCmpPlaySample.Location = New System.Drawing.Point(287, 98)
        Me.PanelCmpPlaySample.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelCmpPlaySample.Name = "PanelCmpPlaySample"
        Me.PanelCmpPlaySample.Size = New System.Drawing.Size(346, 36)
        Me.PanelCmpPlaySample.TabIndex = 281
        '
        'lblCmpPlaySample
        '
        Me.lblCmpPlaySample.BackColor = System.Drawing.Color.Transparent
        Me.lblCmpPlaySample.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCmpPlaySample.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCmpPlaySample.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCmpPlaySample.Location = New System.Drawing.Point(TAB_SEQUENCES, 9)
        Me.lblCmpPlaySample.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCmpPlaySample.Name = "lblCmpPlaySample"
        Me.lblCmpPlaySample.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCmpPlaySample.Size = New System.Drawing.Size(253, 21)
        Me.lblCmpPlaySample.TabIndex = 261
        Me.lblCmpPlaySample.Text = "Sample Item"
        '
        'PanelCmpStopSample
        '
        Me.PanelCmpStopSample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelCmpStopSample.Controls.Add(Me.lblCmpStopSample)
        Me.PanelCmpStopSample.Location = New System.Drawing.Point(287, 62)
        Me.PanelCmpStopSample.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelCmpStopSample.Name = "PanelCmpStopSample"
        Me.PanelCmpStopSample.Size = New System.Drawing.Size(346, 36)
        Me.PanelCmpStopSample.TabIndex = 280
        '
        'cmdCmpFadeBack
        '
        Me.cmdCmpFadeBack.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCmpFadeBack.Location = New System.Drawing.Point(207, 177)
        Me.cmdCmpFadeBack.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCmpFadeBack.Name = "cmdCmpFadeBack"
        Me.cmdCmpFadeBack.Size = New System.Drawing.Size(33, 31)
        Me.cmdCmpFadeBack.TabIndex = 279
        Me.cmdCmpFadeBack.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCmpFadeBack.UseVisualStyleBackColor = False
        '
        'cmdCmpPauseBack
        '
        Me.cmdCmpPauseBack.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCmpPauseBack.Location = New System.Drawing.Point(207, 140)
        Me.cmdCmpPauseBack.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCmpPauseBack.Name = "cmdCmpPauseBack"
        Me.cmdCmpPauseBack.Size = New System.Drawing.Size(33, 31)
        Me.cmdCmpPauseBack.TabIndex = 278
        Me.cmdCmpPauseBack.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCmpPauseBack.UseVisualStyleBackColor = False
        '
        'cmdCmpPlayBack
        '
        Me.cmdCmpPlayBack.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCmpPlayBack.Location = New System.Drawing.Point(207, 103)
        Me.cmdCmpPlayBack.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCmpPlayBack.Name = "cmdCmpPlayBack"
        Me.cmdCmpPlayBack.Size = New System.Drawing.Size(33, 31)
        Me.cmdCmpPlayBack.TabIndex = 277
        Me.cmdCmpPlayBack.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCmpPlayBack.UseVisualStyleBackColor = False
        '
        'cmdCmpFadeFore
        '
        Me.cmdCmpFadeFore.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCmpFadeFore.Location = New System.Drawing.Point(152, 177)
        Me.cmdCmpFadeFore.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCmpFadeFore.Name = "cmdCmpFadeFore"
        Me.cmdCmpFadeFore.Size = New System.Drawing.Size(33, 31)
        Me.cmdCmpFadeFore.TabIndex = 276
        Me.cmdCmpFadeFore.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCmpFadeFore.UseVisualStyleBackColor = False
        '
        'cmdCmpPauseFore
        '
        Me.cmdCmpPauseFore.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCmpPauseFore.Location = New System.Drawing.Point(152, 140)
        Me.cmdCmpPauseFore.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCmpPauseFore.Name = "cmdCmpPauseFore"
        Me.cmdCmpPauseFore.Size = New System.Drawing.Size(33, 31)
        Me.cmdCmpPauseFore.TabIndex = 275
        Me.cmdCmpPauseFore.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCmpPauseFore.UseVisualStyleBackColor = False
        '
        'cmdCmpPlayFore
        '
        Me.cmdCmpPlayFore.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCmpPlayFore.Location = New System.Drawing.Point(152, 103)
        Me.cmdCmpPlayFore.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCmpPlayFore.Name = "cmdCmpPlayFore"
        Me.cmdCmpPlayFore.Size = New System.Drawing.Size(33, 31)
        Me.cmdCmpPlayFore.TabIndex = 274
        Me.cmdCmpPlayFore.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCmpPlayFore.UseVisualStyleBackColor = False
        '
        'cmdCmpStopBack
        '
        Me.cmdCmpStopBack.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCmpStopBack.Location = New System.Drawing.Point(207, 66)
        Me.cmdCmpStopBack.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCmpStopBack.Name = "cmdCmpStopBack"
        Me.cmdCmpStopBack.Size = New System.Drawing.Size(33, 31)
        Me.cmdCmpStopBack.TabIndex = 270
        Me.cmdCmpStopBack.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCmpStopBack.UseVisualStyleBackColor = False
        '
        'lblCmpSample
        '
        Me.lblCmpSample.BackColor = System.Drawing.Color.Transparent
        Me.lblCmpSample.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCmpSample.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCmpSample.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCmpSample.Location = New System.Drawing.Point(287, 37)
        Me.lblCmpSample.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCmpSample.Name = "lblCmpSample"
        Me.lblCmpSample.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCmpSample.Size = New System.Drawing.Size(89, 21)
        Me.lblCmpSample.TabIndex = 269
        Me.lblCmpSample.Text = "Sample"
        '
        'lblCmpBackground
        '
        Me.lblCmpBackground.BackColor = System.Drawing.Color.Transparent
        Me.lblCmpBackground.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCmpBackground.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCmpBackground.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCmpBackground.Location = New System.Drawing.Point(204, 37)
        Me.lblCmpBackground.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCmpBackground.Name = "lblCmpBackground"
        Me.lblCmpBackground.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCmpBackground.Size = New System.Drawing.Size(89, 21)
        Me.lblCmpBackground.TabIndex = 268
        Me.lblCmpBackground.Text = "Light"
        '
        'lblCmpForeground
        '
        Me.lblCmpForeground.BackColor = System.Drawing.Color.Transparent
        Me.lblCmpForeground.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCmpForeground.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCmpForeground.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCmpForeground.Location = New System.Drawing.Point(148, 37)
        Me.lblCmpForeground.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCmpForeground.Name = "lblCmpForeground"
        Me.lblCmpForeground.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCmpForeground.Size = New System.Drawing.Size(89, 21)
        Me.lblCmpForeground.TabIndex = 267
        Me.lblCmpForeground.Text = "Dark"
        '
        'lblCmpFadeHeader
        '
        Me.lblCmpFadeHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblCmpFadeHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCmpFadeHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCmpFadeHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCmpFadeHeader.Location = New System.Drawing.Point(48, 185)
        Me.lblCmpFadeHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCmpFadeHeader.Name = "lblCmpFadeHeader"
        Me.lblCmpFadeHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCmpFadeHeader.Size = New System.Drawing.Size(89, 21)
        Me.lblCmpFadeHeader.TabIndex = 266
        Me.lblCmpFadeHeader.Text = "Fading"
        '
        'lblCmpPauseHeader
        '
        Me.lblCmpPauseHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblCmpPauseHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCmpPauseHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCmpPauseHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCmpPauseHeader.Location = New System.Drawing.Point(48, 148)
        Me.lblCmpPauseHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCmpPauseHeader.Name = "lblCmpPauseHeader"
        Me.lblCmpPauseHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCmpPauseHeader.Size = New System.Drawing.Size(89, 21)
        Me.lblCmpPauseHeader.TabIndex = 265
        Me.lblCmpPauseHeader.Text = "Paused"
        '
        'lblCmpPlayHeader
        '
        Me.lblCmpPlayHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblCmpPlayHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCmpPlayHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCmpPlayHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCmpPlayHeader.Location = New System.Drawing.Point(48, 111)
        Me.lblCmpPlayHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCmpPlayHeader.Name = "lblCmpPlayHeader"
        Me.lblCmpPlayHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCmpPlayHeader.Size = New System.Drawing.Size(89, 21)
        Me.lblCmpPlayHeader.TabIndex = 264
        Me.lblCmpPlayHeader.Text = "Playing"
        '
        'lblCmpState
        '
        Me.lblCmpState.BackColor = System.Drawing.Color.Transparent
        Me.lblCmpState.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCmpState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCmpState.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCmpState.Location = New System.Drawing.Point(45, 37)
        Me.lblCmpState.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCmpState.Name = "lblCmpState"
        Me.lblCmpState.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCmpState.Size = New System.Drawing.Size(89, 21)
        Me.lblCmpState.TabIndex = 263
        Me.lblCmpState.Text = "State"
        '
        'PanelSd
        '
        Me.PanelSd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PanelSd.Controls.Add(Me.chkSdIgnoreParseErrors)
        Me.PanelSd.Controls.Add(Me.chkSdRenderFormations)
        Me.PanelSd.Controls.Add(Me.chkSdFormationUseColor)
        Me.PanelSd.Controls.Add(Me.cmdFontSdFormations)
        Me.PanelSd.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelSd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PanelSd.Location = New System.Drawing.Point(8, 8)
        Me.PanelSd.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelSd.Name = "PanelSd"
        Me.PanelSd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelSd.Size = New System.Drawing.Size(941, 475)
        Me.PanelSd.TabIndex = 239
        '
        'chkSdIgnoreParseErrors
        '
        Me.chkSdIgnoreParseErrors.BackColor = System.Drawing.Color.Transparent
        Me.chkSdIgnoreParseErrors.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSdIgnoreParseErrors.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSdIgnoreParseErrors.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSdIgnoreParseErrors.Location = New System.Drawing.Point(43, 158)
        Me.chkSdIgnoreParseErrors.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSdIgnoreParseErrors.Name = "chkSdIgnoreParseErrors"
        Me.chkSdIgnoreParseErrors.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSdIgnoreParseErrors.Size = New System.Drawing.Size(300, 21)
        Me.chkSdIgnoreParseErrors.TabIndex = 242
        Me.chkSdIgnoreParseErrors.Text = "Ignore parse errors"
        Me.chkSdIgnoreParseErrors.UseVisualStyleBackColor = False
        '
        'chkSdRenderFormations
        '
        Me.chkSdRenderFormations.BackColor = System.Drawing.Color.Transparent
        Me.chkSdRenderFormations.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSdRenderFormations.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSdRenderFormations.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSdRenderFormations.Location = New System.Drawing.Point(43, 22)
        Me.chkSdRenderFormations.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSdRenderFormations.Name = "chkSdRenderFormations"
        Me.chkSdRenderFormations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSdRenderFormations.Size = New System.Drawing.Size(300, 21)
        Me.chkSdRenderFormations.TabIndex = 241
        Me.chkSdRenderFormations.Text = "Render SD formations"
        Me.chkSdRenderFormations.UseVisualStyleBackColor = False
        '
        'chkSdFormationUseColor
        '
        Me.chkSdFormationUseColor.BackColor = System.Drawing.Color.Transparent
        Me.chkSdFormationUseColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSdFormationUseColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSdFormationUseColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSdFormationUseColor.Location = New System.Drawing.Point(43, 112)
        Me.chkSdFormationUseColor.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSdFormationUseColor.Name = "chkSdFormationUseColor"
        Me.chkSdFormationUseColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSdFormationUseColor.Size = New System.Drawing.Size(300, 21)
        Me.chkSdFormationUseColor.TabIndex = 239
        Me.chkSdFormationUseColor.Text = "Colorize formations"
        Me.chkSdFormationUseColor.UseVisualStyleBackColor = False
        '
        'PanelMusic3
        '
        Me.PanelMusic3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelMusic3.Controls.Add(Me.ComboMusicPlayerSize)
        Me.PanelMusic3.Controls.Add(Me.lblMusicPlayerSize)
        Me.PanelMusic3.Controls.Add(Me.cmdChangeMusicPlayer)
        Me.PanelMusic3.Controls.Add(Me.cmdChangeListenPlayer)
        Me.PanelMusic3.Controls.Add(Me.lblListenPlayerPlayer)
        Me.PanelMusic3.Controls.Add(Me.chkWinampOpenNewWay)
        Me.PanelMusic3.Controls.Add(Me.lblMusicPlayerPlayer)
        Me.PanelMusic3.Controls.Add(Me.lblWinampPathnameHeader)
        Me.PanelMusic3.Controls.Add(Me.Label4)
        Me.PanelMusic3.Controls.Add(Me.cmdWinampDefault)
        Me.PanelMusic3.Controls.Add(Me.Label7)
        Me.PanelMusic3.Controls.Add(Me.ImageOptOutputWinamp)
        Me.PanelMusic3.Controls.Add(Me.cmdWinampPlayer)
        Me.PanelMusic3.Controls.Add(Me.cmdWinampBrowse)
        Me.PanelMusic3.Controls.Add(Me.txtWinampPathname)
        Me.PanelMusic3.Controls.Add(Me.lblWinAmpHelp)
        Me.PanelMusic3.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelMusic3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PanelMusic3.Location = New System.Drawing.Point(8, 8)
        Me.PanelMusic3.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelMusic3.Name = "PanelMusic3"
        Me.PanelMusic3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelMusic3.Size = New System.Drawing.Size(941, 475)
        Me.PanelMusic3.TabIndex = 240
        '
        'ComboMusicPlayerSize
        '
        Me.ComboMusicPlayerSize.BackColor = System.Drawing.SystemColors.Window
        Me.ComboMusicPlayerSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboMusicPlayerSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboMusicPlayerSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboMusicPlayerSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboMusicPlayerSize.Location = New System.Drawing.Point(205, 126)
        Me.ComboMusicPlayerSize.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboMusicPlayerSize.Name = "ComboMusicPlayerSize"
        Me.ComboMusicPlayerSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboMusicPlayerSize.Size = New System.Drawing.Size(156, 28)
        Me.ComboMusicPlayerSize.TabIndex = 238
        '
        'lblMusicPlayerSize
        '
        Me.lblMusicPlayerSize.BackColor = System.Drawing.Color.Transparent
        Me.lblMusicPlayerSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMusicPlayerSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMusicPlayerSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMusicPlayerSize.Location = New System.Drawing.Point(4, 132)
        Me.lblMusicPlayerSize.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMusicPlayerSize.Name = "lblMusicPlayerSize"
        Me.lblMusicPlayerSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMusicPlayerSize.Size = New System.Drawing.Size(224, 21)
        Me.lblMusicPlayerSize.TabIndex = 239
        Me.lblMusicPlayerSize.Text = "CSDS Music Player Size"
        '
        'lblListenPlayerPlayer
        '
        Me.lblListenPlayerPlayer.AutoSize = True
        Me.lblListenPlayerPlayer.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblListenPlayerPlayer.Location = New System.Drawing.Point(200, 72)
        Me.lblListenPlayerPlayer.Name = "lblListenPlayerPlayer"
        Me.lblListenPlayerPlayer.Size = New System.Drawing.Size(239, 29)
        Me.lblListenPlayerPlayer.TabIndex = 148
        Me.lblListenPlayerPlayer.Text = "lblListenPlayerPlayer"
        '
        'lblMusicPlayerPlayer
        '
        Me.lblMusicPlayerPlayer.AutoSize = True
        Me.lblMusicPlayerPlayer.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMusicPlayerPlayer.Location = New System.Drawing.Point(200, 32)
        Me.lblMusicPlayerPlayer.Name = "lblMusicPlayerPlayer"
        Me.lblMusicPlayerPlayer.Size = New System.Drawing.Size(238, 29)
        Me.lblMusicPlayerPlayer.TabIndex = 147
        Me.lblMusicPlayerPlayer.Text = "lblMusicPlayerPlayer"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label4.Location = New System.Drawing.Point(12, 74)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(181, 26)
        Me.Label4.TabIndex = 146
        Me.Label4.Text = "Player for Listen:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label7.Location = New System.Drawing.Point(TAB_DANCERS, 35)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(179, 26)
        Me.Label7.TabIndex = 140
        Me.Label7.Text = "CSDS Music Player:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Controls.Add(Me.TabPage9)
        Me.TabControl1.Controls.Add(Me.TabPage10)
        Me.TabControl1.Controls.Add(Me.TabPage11)
        Me.TabControl1.Controls.Add(Me.TabPage12)
        Me.TabControl1.Controls.Add(Me.TabPage13)
        Me.TabControl1.Controls.Add(Me.TabPage14)
        Me.TabControl1.Controls.Add(Me.TabPage15)
        Me.TabControl1.Controls.Add(Me.TabPage16)
        Me.TabControl1.Controls.Add(Me.TabPage17)
        Me.TabControl1.Controls.Add(Me.TabPage18)
        Me.TabControl1.Controls.Add(Me.TabPage19)
        Me.TabControl1.Location = New System.Drawing.Point(21, 22)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(0, 0)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(771, 500)
        Me.TabControl1.TabIndex = 241
        Me.TabControl1.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage1.Controls.Add(Me.PanelColors1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(763, 471)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBoxFonts)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(763, 471)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabPage3.Controls.Add(Me.PanelCallExecution)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(763, 471)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "TabPage3"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.PanelMusic2)
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(763, 471)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "TabPage4"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.PanelTimerParent)
        Me.TabPage5.Location = New System.Drawing.Point(4, 25)
        Me.TabPage5.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(763, 471)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "TabPage5"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.PanelMusic3)
        Me.TabPage6.Location = New System.Drawing.Point(4, 25)
        Me.TabPage6.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(763, 471)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "TabPage6"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.PanelProgramUpdates)
        Me.TabPage7.Location = New System.Drawing.Point(4, 25)
        Me.TabPage7.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(763, 471)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "TabPage7"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.PanelDisplay)
        Me.TabPage8.Location = New System.Drawing.Point(4, 25)
        Me.TabPage8.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(763, 471)
        Me.TabPage8.TabIndex = 7
        Me.TabPage8.Text = "TabPage8"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.PanelDates)
        Me.TabPage9.Location = New System.Drawing.Point(4, 25)
        Me.TabPage9.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(763, 471)
        Me.TabPage9.TabIndex = 8
        Me.TabPage9.Text = "TabPage9"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.PanelColors2)
        Me.TabPage10.Location = New System.Drawing.Point(4, 25)
        Me.TabPage10.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(763, 471)
        Me.TabPage10.TabIndex = 9
        Me.TabPage10.Text = "TabPage10"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.PanelMusic1)
        Me.TabPage11.Location = New System.Drawing.Point(4, 25)
        Me.TabPage11.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Size = New System.Drawing.Size(763, 471)
        Me.TabPage11.TabIndex = TAB_MUSIC1
        Me.TabPage11.Text = "TabPage11"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'TabPage12
        '
        Me.TabPage12.Controls.Add(Me.PanelMiscellaneous)
        Me.TabPage12.Location = New System.Drawing.Point(4, 25)
        Me.TabPage12.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Size = New System.Drawing.Size(763, 471)
        Me.TabPage12.TabIndex = TAB_MISCELLANEOUS
        Me.TabPage12.Text = "TabPage12"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'TabPage13
        '
        Me.TabPage13.Controls.Add(Me.PanelSd)
        Me.TabPage13.Location = New System.Drawing.Point(4, 25)
        Me.TabPage13.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Size = New System.Drawing.Size(763, 471)
        Me.TabPage13.TabIndex = 12
        Me.TabPage13.Text = "TabPage13"
        Me.TabPage13.UseVisualStyleBackColor = True
        '
        'TabPage14
        '
        Me.TabPage14.Controls.Add(Me.PanelSequences)
        Me.TabPage14.Location = New System.Drawing.Point(4, 25)
        Me.TabPage14.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Size = New System.Drawing.Size(763, 471)
        Me.TabPage14.TabIndex = TAB_SEQUENCES
        Me.TabPage14.Text = "TabPage14"
        Me.TabPage14.UseVisualStyleBackColor = True
        '
        'TabPage15
        '
        Me.TabPage15.Controls.Add(Me.GroupBoxDancers)
        Me.TabPage15.Location = New System.Drawing.Point(4, 25)
        Me.TabPage15.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage15.Name = "TabPage15"
        Me.TabPage15.Size = New System.Drawing.Size(763, 471)
        Me.TabPage15.TabIndex = TAB_DANCERS
        Me.TabPage15.Text = "TabPage15"
        Me.TabPage15.UseVisualStyleBackColor = True
        '
        'TabPage16
        '
        Me.TabPage16.Controls.Add(Me.PanelCallFromScreen)
        Me.TabPage16.Location = New System.Drawing.Point(4, 25)
        Me.TabPage16.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.Size = New System.Drawing.Size(763, 471)
        Me.TabPage16.TabIndex = TAB_CALL_FROM_SCREEN
        Me.TabPage16.Text = "TabPage16"
        Me.TabPage16.UseVisualStyleBackColor = True
        '
        'TabPage17
        '
        Me.TabPage17.Controls.Add(Me.GroupBoxFolders)
        Me.TabPage17.Location = New System.Drawing.Point(4, 25)
        Me.TabPage17.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage17.Name = "TabPage17"
        Me.TabPage17.Size = New System.Drawing.Size(763, 471)
        Me.TabPage17.TabIndex = 16
        Me.TabPage17.Text = "TabPage17"
        Me.TabPage17.UseVisualStyleBackColor = True
        '
        'TabPage18
        '
        Me.TabPage18.Controls.Add(Me.PanelWeb)
        Me.TabPage18.Location = New System.Drawing.Point(4, 25)
    End Sub


End Class
