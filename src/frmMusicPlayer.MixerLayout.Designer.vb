Partial Class frmMusicPlayer
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart2()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMusicPlayer))
		cmdTempoMax.ForeColor = System.Drawing.SystemColors.ControlText
		cmdTempoMax.Location = New System.Drawing.Point(279, 5)
		cmdTempoMax.Margin = New System.Windows.Forms.Padding(4)
		cmdTempoMax.Name = "cmdTempoMax"
		cmdTempoMax.RightToLeft = System.Windows.Forms.RightToLeft.No
		cmdTempoMax.Size = New System.Drawing.Size(21, 20)
		cmdTempoMax.TabIndex = 230
		cmdTempoMax.TextAlign = System.Drawing.ContentAlignment.TopCenter
		cmdTempoMax.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
		cmdTempoMax.UseVisualStyleBackColor = True
		cmdVolumeMax.BackColor = System.Drawing.SystemColors.Control
		cmdVolumeMax.Cursor = System.Windows.Forms.Cursors.Default
		cmdVolumeMax.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold)
		cmdVolumeMax.ForeColor = System.Drawing.SystemColors.ControlText
		cmdVolumeMax.Location = New System.Drawing.Point(279, 5)
		cmdVolumeMax.Margin = New System.Windows.Forms.Padding(4)
		cmdVolumeMax.Name = "cmdVolumeMax"
		cmdVolumeMax.RightToLeft = System.Windows.Forms.RightToLeft.No
		cmdVolumeMax.Size = New System.Drawing.Size(21, 20)
		cmdVolumeMax.TabIndex = 231
		cmdVolumeMax.TextAlign = System.Drawing.ContentAlignment.TopCenter
		cmdVolumeMax.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
		cmdVolumeMax.UseVisualStyleBackColor = True
		cmdBalanceRight.BackColor = System.Drawing.SystemColors.Control
		cmdBalanceRight.Cursor = System.Windows.Forms.Cursors.Default
		cmdBalanceRight.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold)
		cmdBalanceRight.ForeColor = System.Drawing.SystemColors.ControlText
		cmdBalanceRight.Location = New System.Drawing.Point(279, 5)
		cmdBalanceRight.Margin = New System.Windows.Forms.Padding(4)
		cmdBalanceRight.Name = "cmdBalanceRight"
		cmdBalanceRight.RightToLeft = System.Windows.Forms.RightToLeft.No
		cmdBalanceRight.Size = New System.Drawing.Size(21, 20)
		cmdBalanceRight.TabIndex = 231
		cmdBalanceRight.TextAlign = System.Drawing.ContentAlignment.TopCenter
		cmdBalanceRight.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
		cmdBalanceRight.UseVisualStyleBackColor = True
		cmdTempoMin.BackColor = System.Drawing.SystemColors.Control
		cmdTempoMin.Cursor = System.Windows.Forms.Cursors.Default
		cmdTempoMin.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold)
		cmdTempoMin.ForeColor = System.Drawing.SystemColors.ControlText
		cmdTempoMin.Location = New System.Drawing.Point(69, 5)
		cmdTempoMin.Margin = New System.Windows.Forms.Padding(4)
		cmdTempoMin.Name = "cmdTempoMin"
		cmdTempoMin.RightToLeft = System.Windows.Forms.RightToLeft.No
		cmdTempoMin.Size = New System.Drawing.Size(21, 20)
		cmdTempoMin.TabIndex = 231
		cmdTempoMin.TextAlign = System.Drawing.ContentAlignment.TopCenter
		cmdTempoMin.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
		cmdTempoMin.UseVisualStyleBackColor = True
		cmdPitchMin.BackColor = System.Drawing.SystemColors.Control
		cmdPitchMin.Cursor = System.Windows.Forms.Cursors.Default
		cmdPitchMin.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold)
		cmdPitchMin.ForeColor = System.Drawing.SystemColors.ControlText
		cmdPitchMin.Location = New System.Drawing.Point(69, 5)
		cmdPitchMin.Margin = New System.Windows.Forms.Padding(4)
		cmdPitchMin.Name = "cmdPitchMin"
		cmdPitchMin.RightToLeft = System.Windows.Forms.RightToLeft.No
		cmdPitchMin.Size = New System.Drawing.Size(21, 20)
		cmdPitchMin.TabIndex = 232
		cmdPitchMin.TextAlign = System.Drawing.ContentAlignment.TopCenter
		cmdPitchMin.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
		cmdPitchMin.UseVisualStyleBackColor = True
		cmdBalanceLeft.BackColor = System.Drawing.SystemColors.Control
		cmdBalanceLeft.Cursor = System.Windows.Forms.Cursors.Default
		cmdBalanceLeft.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold)
		cmdBalanceLeft.ForeColor = System.Drawing.SystemColors.ControlText
		cmdBalanceLeft.Location = New System.Drawing.Point(69, 5)
		cmdBalanceLeft.Margin = New System.Windows.Forms.Padding(4)
		cmdBalanceLeft.Name = "cmdBalanceLeft"
		cmdBalanceLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
		cmdBalanceLeft.Size = New System.Drawing.Size(21, 20)
		cmdBalanceLeft.TabIndex = 232
		cmdBalanceLeft.TextAlign = System.Drawing.ContentAlignment.TopCenter
		cmdBalanceLeft.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
		cmdBalanceLeft.UseVisualStyleBackColor = True
		cmdVolumeMin.BackColor = System.Drawing.SystemColors.Control
		cmdVolumeMin.Cursor = System.Windows.Forms.Cursors.Default
		cmdVolumeMin.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold)
		cmdVolumeMin.ForeColor = System.Drawing.SystemColors.ControlText
		cmdVolumeMin.Location = New System.Drawing.Point(69, 5)
		cmdVolumeMin.Margin = New System.Windows.Forms.Padding(4)
		cmdVolumeMin.Name = "cmdVolumeMin"
		cmdVolumeMin.RightToLeft = System.Windows.Forms.RightToLeft.No
		cmdVolumeMin.Size = New System.Drawing.Size(21, 20)
		cmdVolumeMin.TabIndex = 232
		cmdVolumeMin.TextAlign = System.Drawing.ContentAlignment.TopCenter
		cmdVolumeMin.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
		cmdVolumeMin.UseVisualStyleBackColor = True
		TimerWinampFindPlugIn.Enabled = True
		TimerWinampFindPlugIn.Interval = 2000
		panelRating.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		panelRating.Controls.Add(comboRating)
		panelRating.Controls.Add(lblRating)
		panelRating.Cursor = System.Windows.Forms.Cursors.Default
		panelRating.ForeColor = System.Drawing.SystemColors.ControlText
		panelRating.Location = New System.Drawing.Point(443, 300)
		panelRating.Margin = New System.Windows.Forms.Padding(4)
		panelRating.Name = "panelRating"
		panelRating.RightToLeft = System.Windows.Forms.RightToLeft.No
		panelRating.Size = New System.Drawing.Size(188, 26)
		panelRating.TabIndex = 6
		comboRating.BackColor = System.Drawing.SystemColors.Window
		comboRating.Cursor = System.Windows.Forms.Cursors.Default
		comboRating.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		comboRating.ForeColor = System.Drawing.SystemColors.WindowText
		comboRating.Location = New System.Drawing.Point(65, 0)
		comboRating.Margin = New System.Windows.Forms.Padding(4)
		comboRating.Name = "comboRating"
		comboRating.RightToLeft = System.Windows.Forms.RightToLeft.No
		comboRating.Size = New System.Drawing.Size(121, DEFAULT_MAX_BPM_INDEX)
		comboRating.TabIndex = 1
		lblRating.AutoSize = True
		lblRating.BackColor = System.Drawing.Color.Transparent
		lblRating.Cursor = System.Windows.Forms.Cursors.Default
		lblRating.ForeColor = System.Drawing.SystemColors.ControlText
		lblRating.Location = New System.Drawing.Point(7, 2)
		lblRating.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		lblRating.Name = "lblRating"
		lblRating.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblRating.Size = New System.Drawing.Size(53, 17)
		lblRating.TabIndex = 0
		lblRating.Text = "Rating:"
		lblRating.TextAlign = System.Drawing.ContentAlignment.TopCenter
		SSTab1.Controls.Add(TabPage0)
		SSTab1.Controls.Add(TabPage1)
		SSTab1.Controls.Add(TabPage2)
		SSTab1.Controls.Add(TabPage3)
		SSTab1.Controls.Add(TabPage4)
		SSTab1.Controls.Add(TabPage5)
		SSTab1.Controls.Add(TabPage6)
		SSTab1.Controls.Add(TabPage7)
		SSTab1.Controls.Add(TabPage8)
		SSTab1.ItemSize = New System.Drawing.Size(42, 20)
		SSTab1.Location = New System.Drawing.Point(4, 340)
		SSTab1.Margin = New System.Windows.Forms.Padding(4)
		SSTab1.Name = "SSTab1"
		SSTab1.SelectedIndex = 0
		SSTab1.Size = New System.Drawing.Size(639, 251)
		SSTab1.TabIndex = 0
		TabPage0.BackColor = System.Drawing.Color.White
		TabPage0.Controls.Add(PanelLoad)
		TabPage0.Location = New System.Drawing.Point(4, DEFAULT_MAX_BPM_INDEX)
		TabPage0.Margin = New System.Windows.Forms.Padding(4)
		TabPage0.Name = "TabPage0"
		TabPage0.Size = New System.Drawing.Size(631, 223)
		TabPage0.TabIndex = 0
		TabPage0.Text = "Load"
		PanelLoad.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		PanelLoad.Controls.Add(cmdMusicQueue)
		PanelLoad.Controls.Add(cmdSpecialEvents)
		PanelLoad.Controls.Add(cmdLyrics)
		PanelLoad.Controls.Add(cmdCueSheet)
		PanelLoad.Controls.Add(cmdLoadFromFile)
		PanelLoad.Controls.Add(cmdHistoryLoad)
		PanelLoad.Controls.Add(cmdQuickLoad)
		PanelLoad.Controls.Add(cmdLoadFromDatabase)
		PanelLoad.Controls.Add(lblDisplay)
		PanelLoad.Controls.Add(lblLoadFrom)
		PanelLoad.Cursor = System.Windows.Forms.Cursors.Default
		PanelLoad.ForeColor = System.Drawing.SystemColors.ControlText
		PanelLoad.Location = New System.Drawing.Point(11, TRR_INTERVAL_SMALL)
		PanelLoad.Margin = New System.Windows.Forms.Padding(4)
		PanelLoad.Name = "PanelLoad"
		PanelLoad.RightToLeft = System.Windows.Forms.RightToLeft.No
		PanelLoad.Size = New System.Drawing.Size(535, 198)
		PanelLoad.TabIndex = 30
		lblDisplay.BackColor = System.Drawing.Color.Transparent
		lblDisplay.Cursor = System.Windows.Forms.Cursors.Default
		lblDisplay.ForeColor = System.Drawing.SystemColors.ControlText
		lblDisplay.Location = New System.Drawing.Point(11, 94)
		lblDisplay.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		lblDisplay.Name = "lblDisplay"
		lblDisplay.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblDisplay.Size = New System.Drawing.Size(108, 21)
		lblDisplay.TabIndex = 36
		lblDisplay.Text = "Display"
		lblLoadFrom.BackColor = System.Drawing.Color.Transparent
		lblLoadFrom.Cursor = System.Windows.Forms.Cursors.Default
		lblLoadFrom.ForeColor = System.Drawing.SystemColors.ControlText
		lblLoadFrom.Location = New System.Drawing.Point(11, TRR_INTERVAL_SMALL)
		lblLoadFrom.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		lblLoadFrom.Name = "lblLoadFrom"
		lblLoadFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblLoadFrom.Size = New System.Drawing.Size(183, 21)
		lblLoadFrom.TabIndex = 31
		lblLoadFrom.Text = "Load Music from"
		TabPage1.BackColor = System.Drawing.Color.White
		TabPage1.Controls.Add(PanelControls)
		TabPage1.Location = New System.Drawing.Point(4, DEFAULT_MAX_BPM_INDEX)
		TabPage1.Margin = New System.Windows.Forms.Padding(4)
		TabPage1.Name = "TabPage1"
		TabPage1.Size = New System.Drawing.Size(631, 223)
		TabPage1.TabIndex = 1
		TabPage1.Text = "Controls"
		PanelControls.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		PanelControls.Controls.Add(cmdHelpPacemaker)
		PanelControls.Controls.Add(PanelSubControlVolume)
		PanelControls.Controls.Add(PanelSubControlPitch)
		PanelControls.Controls.Add(PanelSubControlHelp)
		PanelControls.Controls.Add(PanelSubControlBalance)
		PanelControls.Controls.Add(PanelSubControlTempo)
		PanelControls.Controls.Add(lblPlugIn)
		PanelControls.Controls.Add(lblBpmValue2)
		PanelControls.Controls.Add(lblBpmUnits2)
		PanelControls.Cursor = System.Windows.Forms.Cursors.Default
		PanelControls.ForeColor = System.Drawing.SystemColors.ControlText
		PanelControls.Location = New System.Drawing.Point(11, TRR_INTERVAL_SMALL)
		PanelControls.Margin = New System.Windows.Forms.Padding(4)
		PanelControls.Name = "PanelControls"
		PanelControls.RightToLeft = System.Windows.Forms.RightToLeft.No
		PanelControls.Size = New System.Drawing.Size(610, 185)
		PanelControls.TabIndex = 49
		PanelSubControlVolume.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
		PanelSubControlVolume.Controls.Add(cmdVolumeMin)
		PanelSubControlVolume.Controls.Add(cmdVolumeMax)
		PanelSubControlVolume.Controls.Add(hscrlVolume)
		PanelSubControlVolume.Controls.Add(lblVolume)
		PanelSubControlVolume.Controls.Add(lblHeaderVolume)
		PanelSubControlVolume.Cursor = System.Windows.Forms.Cursors.Default
		PanelSubControlVolume.ForeColor = System.Drawing.SystemColors.ControlText
		PanelSubControlVolume.Location = New System.Drawing.Point(0, 89)
		PanelSubControlVolume.Margin = New System.Windows.Forms.Padding(4)
		PanelSubControlVolume.Name = "PanelSubControlVolume"
		PanelSubControlVolume.RightToLeft = System.Windows.Forms.RightToLeft.No
		PanelSubControlVolume.Size = New System.Drawing.Size(428, 30)
		PanelSubControlVolume.TabIndex = 0
		hscrlVolume.Cursor = System.Windows.Forms.Cursors.Default
		hscrlVolume.LargeChange = 1
		hscrlVolume.Location = New System.Drawing.Point(88, 5)
		hscrlVolume.Maximum = 127
		hscrlVolume.Minimum = -127
		hscrlVolume.Name = "hscrlVolume"
		hscrlVolume.RightToLeft = System.Windows.Forms.RightToLeft.No
		hscrlVolume.Size = New System.Drawing.Size(191, 16)
		hscrlVolume.TabIndex = 3
		lblVolume.BackColor = System.Drawing.Color.Transparent
		lblVolume.Cursor = System.Windows.Forms.Cursors.Default
		lblVolume.ForeColor = System.Drawing.SystemColors.ControlText
		lblVolume.Location = New System.Drawing.Point(336, 6)
		lblVolume.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		lblVolume.Name = "lblVolume"
		lblVolume.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblVolume.Size = New System.Drawing.Size(55, 20)
		lblVolume.TabIndex = 0
		lblVolume.Text = "lblVolume"
		lblHeaderVolume.BackColor = System.Drawing.Color.Transparent
		lblHeaderVolume.Cursor = System.Windows.Forms.Cursors.Default
		lblHeaderVolume.ForeColor = System.Drawing.SystemColors.ControlText
		lblHeaderVolume.Location = New System.Drawing.Point(0, 5)
		lblHeaderVolume.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		lblHeaderVolume.Name = "lblHeaderVolume"
		lblHeaderVolume.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblHeaderVolume.Size = New System.Drawing.Size(64, 21)
		lblHeaderVolume.TabIndex = 1
		lblHeaderVolume.Text = "Volume"
		PanelSubControlPitch.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
		PanelSubControlPitch.Controls.Add(cmdPitchMax)
		PanelSubControlPitch.Controls.Add(cmdPitchMin)
		PanelSubControlPitch.Controls.Add(cmdPitchDefault)
		PanelSubControlPitch.Controls.Add(hscrlPitch)
		PanelSubControlPitch.Controls.Add(lblHeaderPitch)
		PanelSubControlPitch.Controls.Add(lblPitch)
		PanelSubControlPitch.Cursor = System.Windows.Forms.Cursors.Default
		PanelSubControlPitch.ForeColor = System.Drawing.SystemColors.ControlText
		PanelSubControlPitch.Location = New System.Drawing.Point(0, 59)
		PanelSubControlPitch.Margin = New System.Windows.Forms.Padding(4)
		PanelSubControlPitch.Name = "PanelSubControlPitch"
		PanelSubControlPitch.RightToLeft = System.Windows.Forms.RightToLeft.No
		PanelSubControlPitch.Size = New System.Drawing.Size(428, 30)
		PanelSubControlPitch.TabIndex = 155
		cmdPitchMax.BackColor = System.Drawing.SystemColors.Control
		cmdPitchMax.Cursor = System.Windows.Forms.Cursors.Default
		cmdPitchMax.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold)
		cmdPitchMax.ForeColor = System.Drawing.SystemColors.ControlText
		cmdPitchMax.Location = New System.Drawing.Point(279, 5)
		cmdPitchMax.Margin = New System.Windows.Forms.Padding(4)
		cmdPitchMax.Name = "cmdPitchMax"
		cmdPitchMax.RightToLeft = System.Windows.Forms.RightToLeft.No
		cmdPitchMax.Size = New System.Drawing.Size(21, 20)
		cmdPitchMax.TabIndex = 233
		cmdPitchMax.TextAlign = System.Drawing.ContentAlignment.TopCenter
		cmdPitchMax.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
		cmdPitchMax.UseVisualStyleBackColor = True
		hscrlPitch.Cursor = System.Windows.Forms.Cursors.Default
		hscrlPitch.LargeChange = 1
		hscrlPitch.Location = New System.Drawing.Point(88, 5)
		hscrlPitch.Maximum = 120
		hscrlPitch.Minimum = -120
		hscrlPitch.Name = "hscrlPitch"
		hscrlPitch.RightToLeft = System.Windows.Forms.RightToLeft.No
		hscrlPitch.Size = New System.Drawing.Size(191, 16)
		hscrlPitch.TabIndex = 3
		lblHeaderPitch.AutoSize = True
		lblHeaderPitch.BackColor = System.Drawing.Color.Transparent
		lblHeaderPitch.Cursor = System.Windows.Forms.Cursors.Default
		lblHeaderPitch.ForeColor = System.Drawing.SystemColors.ControlText
		lblHeaderPitch.Location = New System.Drawing.Point(0, 5)
		lblHeaderPitch.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		lblHeaderPitch.Name = "lblHeaderPitch"
		lblHeaderPitch.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblHeaderPitch.Size = New System.Drawing.Size(39, 17)
		lblHeaderPitch.TabIndex = 1
		lblHeaderPitch.Text = "Pitch"
		lblPitch.BackColor = System.Drawing.Color.Transparent
		lblPitch.Cursor = System.Windows.Forms.Cursors.Default
		lblPitch.ForeColor = System.Drawing.SystemColors.ControlText
		lblPitch.Location = New System.Drawing.Point(336, 6)
		lblPitch.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		lblPitch.Name = "lblPitch"
		lblPitch.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblPitch.Size = New System.Drawing.Size(87, 21)
		lblPitch.TabIndex = 6
		lblPitch.Text = "lblPitch"
		PanelSubControlHelp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		PanelSubControlHelp.Controls.Add(cmdMixerTab)
		PanelSubControlHelp.Controls.Add(lblVolumeHelp)
		PanelSubControlHelp.Cursor = System.Windows.Forms.Cursors.Default
		PanelSubControlHelp.ForeColor = System.Drawing.SystemColors.ControlText
		PanelSubControlHelp.Location = New System.Drawing.Point(0, 148)
		PanelSubControlHelp.Margin = New System.Windows.Forms.Padding(4)
		PanelSubControlHelp.Name = "PanelSubControlHelp"
		PanelSubControlHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
		PanelSubControlHelp.Size = New System.Drawing.Size(428, 26)
		PanelSubControlHelp.TabIndex = 1
		cmdMixerTab.BackColor = System.Drawing.SystemColors.Control
		cmdMixerTab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		cmdMixerTab.Location = New System.Drawing.Point(296, 0)
		cmdMixerTab.Margin = New System.Windows.Forms.Padding(4)
		cmdMixerTab.Name = "cmdMixerTab"
		cmdMixerTab.Size = New System.Drawing.Size(95, 26)
		cmdMixerTab.TabIndex = 1
		cmdMixerTab.Text = "Mixer tab"
		cmdMixerTab.UseVisualStyleBackColor = False
		lblVolumeHelp.AutoSize = True
		lblVolumeHelp.BackColor = System.Drawing.Color.Transparent
		lblVolumeHelp.Cursor = System.Windows.Forms.Cursors.Default
		lblVolumeHelp.ForeColor = System.Drawing.SystemColors.ControlText
		lblVolumeHelp.Location = New System.Drawing.Point(40, 5)
		lblVolumeHelp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		lblVolumeHelp.Name = "lblVolumeHelp"
		lblVolumeHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblVolumeHelp.Size = New System.Drawing.Size(260, 17)
		lblVolumeHelp.TabIndex = 0
		lblVolumeHelp.Text = "Master Volume may be adjusted via the "
		lblVolumeHelp.TextAlign = System.Drawing.ContentAlignment.TopRight
		PanelSubControlBalance.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		PanelSubControlBalance.Controls.Add(cmdBalanceLeft)
		PanelSubControlBalance.Controls.Add(cmdBalanceRight)
		PanelSubControlBalance.Controls.Add(cmdBalanceDefault)
		PanelSubControlBalance.Controls.Add(hscrlBalance)
		PanelSubControlBalance.Controls.Add(lblBalance)
		PanelSubControlBalance.Controls.Add(lblHeaderBalance)
		PanelSubControlBalance.Cursor = System.Windows.Forms.Cursors.Default
		PanelSubControlBalance.ForeColor = System.Drawing.SystemColors.ControlText
		PanelSubControlBalance.Location = New System.Drawing.Point(0, 118)
		PanelSubControlBalance.Margin = New System.Windows.Forms.Padding(4)
		PanelSubControlBalance.Name = "PanelSubControlBalance"
		PanelSubControlBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
		PanelSubControlBalance.Size = New System.Drawing.Size(428, 30)
		PanelSubControlBalance.TabIndex = 142
		hscrlBalance.Cursor = System.Windows.Forms.Cursors.Default
		hscrlBalance.LargeChange = 1
		hscrlBalance.Location = New System.Drawing.Point(88, 5)
		hscrlBalance.Name = "hscrlBalance"
		hscrlBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
		hscrlBalance.Size = New System.Drawing.Size(191, 16)
		hscrlBalance.TabIndex = 3
		lblBalance.BackColor = System.Drawing.Color.Transparent
		lblBalance.Cursor = System.Windows.Forms.Cursors.Default
		lblBalance.ForeColor = System.Drawing.SystemColors.ControlText
		lblBalance.Location = New System.Drawing.Point(336, 5)
		lblBalance.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		lblBalance.Name = "lblBalance"
		lblBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblBalance.Size = New System.Drawing.Size(55, 21)
		lblBalance.TabIndex = 6
		lblBalance.Text = "lblBalance"
		lblHeaderBalance.BackColor = System.Drawing.Color.Transparent
		lblHeaderBalance.Cursor = System.Windows.Forms.Cursors.Default
		lblHeaderBalance.ForeColor = System.Drawing.SystemColors.ControlText
		lblHeaderBalance.Location = New System.Drawing.Point(0, 5)
		lblHeaderBalance.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		lblHeaderBalance.Name = "lblHeaderBalance"
		lblHeaderBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblHeaderBalance.Size = New System.Drawing.Size(64, 21)
		lblHeaderBalance.TabIndex = 1
		lblHeaderBalance.Text = "Balance"
		PanelSubControlTempo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		PanelSubControlTempo.Controls.Add(cmdTempoMin)
		PanelSubControlTempo.Controls.Add(cmdTempoMax)
		PanelSubControlTempo.Controls.Add(cmdTempoDefault)
		PanelSubControlTempo.Controls.Add(hscrlTempo)
		PanelSubControlTempo.Controls.Add(lblHelpTempo)
		PanelSubControlTempo.Controls.Add(lblTempo)
		PanelSubControlTempo.Controls.Add(lblHeaderTempo)
		PanelSubControlTempo.Controls.Add(lblNoBpm)
		PanelSubControlTempo.Controls.Add(lblNoPlugIn)
		PanelSubControlTempo.Cursor = System.Windows.Forms.Cursors.Default
		PanelSubControlTempo.ForeColor = System.Drawing.SystemColors.ControlText
		PanelSubControlTempo.Location = New System.Drawing.Point(0, 5)
		PanelSubControlTempo.Margin = New System.Windows.Forms.Padding(4)
		PanelSubControlTempo.Name = "PanelSubControlTempo"
		PanelSubControlTempo.RightToLeft = System.Windows.Forms.RightToLeft.No
		PanelSubControlTempo.Size = New System.Drawing.Size(428, 54)
		PanelSubControlTempo.TabIndex = 131
		hscrlTempo.Cursor = System.Windows.Forms.Cursors.Default
		hscrlTempo.LargeChange = 1
		hscrlTempo.Location = New System.Drawing.Point(88, 5)
		hscrlTempo.Maximum = 120
		hscrlTempo.Minimum = -120
		hscrlTempo.Name = "hscrlTempo"
		hscrlTempo.RightToLeft = System.Windows.Forms.RightToLeft.No
		hscrlTempo.Size = New System.Drawing.Size(191, 16)
		hscrlTempo.TabIndex = 3
		lblHelpTempo.BackColor = System.Drawing.Color.Transparent
		lblHelpTempo.Cursor = System.Windows.Forms.Cursors.Default
		lblHelpTempo.ForeColor = System.Drawing.SystemColors.ControlText
		lblHelpTempo.Location = New System.Drawing.Point(336, 27)
		lblHelpTempo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		lblHelpTempo.Name = "lblHelpTempo"
		lblHelpTempo.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblHelpTempo.Size = New System.Drawing.Size(79, 21)
		lblHelpTempo.TabIndex = 7
		lblHelpTempo.Text = "keys:  <  >"
		lblTempo.BackColor = System.Drawing.Color.Transparent
		lblTempo.Cursor = System.Windows.Forms.Cursors.Default
		lblTempo.ForeColor = System.Drawing.SystemColors.ControlText
		lblTempo.Location = New System.Drawing.Point(336, 6)
		lblTempo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		lblTempo.Name = "lblTempo"
		lblTempo.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblTempo.Size = New System.Drawing.Size(55, 21)
		lblTempo.TabIndex = 6
		lblTempo.Text = "lblTempo"
		lblHeaderTempo.AutoSize = True
		lblHeaderTempo.BackColor = System.Drawing.Color.Transparent
		lblHeaderTempo.Cursor = System.Windows.Forms.Cursors.Default
		lblHeaderTempo.ForeColor = System.Drawing.SystemColors.ControlText
		lblHeaderTempo.Location = New System.Drawing.Point(0, 5)
		lblHeaderTempo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		lblHeaderTempo.Name = "lblHeaderTempo"
		lblHeaderTempo.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblHeaderTempo.Size = New System.Drawing.Size(52, 17)
		lblHeaderTempo.TabIndex = 1
		lblHeaderTempo.Text = "Tempo"
		lblNoBpm.BackColor = System.Drawing.SystemColors.ActiveCaption
		lblNoBpm.Cursor = System.Windows.Forms.Cursors.Default
		lblNoBpm.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
		lblNoBpm.Location = New System.Drawing.Point(64, 5)
		lblNoBpm.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		lblNoBpm.Name = "lblNoBpm"
		lblNoBpm.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblNoBpm.Size = New System.Drawing.Size(215, 26)
		lblNoBpm.TabIndex = 134
		lblNoBpm.Text = "BPM must be set before Tempo"
		lblNoBpm.TextAlign = System.Drawing.ContentAlignment.TopCenter
		lblNoPlugIn.BackColor = System.Drawing.SystemColors.ActiveCaption
		lblNoPlugIn.Cursor = System.Windows.Forms.Cursors.Default
		lblNoPlugIn.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
		lblNoPlugIn.Location = New System.Drawing.Point(64, 5)
		lblNoPlugIn.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		lblNoPlugIn.Name = "lblNoPlugIn"
		lblNoPlugIn.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblNoPlugIn.Size = New System.Drawing.Size(215, 46)
		lblNoPlugIn.TabIndex = 133
		lblNoPlugIn.Text = "PaceMaker or Chronotron II plug-in not found"
		lblNoPlugIn.TextAlign = System.Drawing.ContentAlignment.TopCenter
		lblPlugIn.BackColor = System.Drawing.Color.Transparent
		lblPlugIn.Cursor = System.Windows.Forms.Cursors.Default
		lblPlugIn.ForeColor = System.Drawing.SystemColors.ControlText
		lblPlugIn.Location = New System.Drawing.Point(436, 123)
		lblPlugIn.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		lblPlugIn.Name = "lblPlugIn"
		lblPlugIn.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblPlugIn.Size = New System.Drawing.Size(163, TSU_INTERVAL_SMALL)
		lblPlugIn.TabIndex = 4
		lblPlugIn.Text = "PaceMaker plug-in found"
		lblPlugIn.TextAlign = System.Drawing.ContentAlignment.TopCenter
		lblBpmValue2.BackColor = System.Drawing.Color.Transparent
		lblBpmValue2.Cursor = System.Windows.Forms.Cursors.Default
		lblBpmValue2.ForeColor = System.Drawing.SystemColors.ControlText
		lblBpmValue2.Location = New System.Drawing.Point(433, TRR_INTERVAL_SMALL)
		lblBpmValue2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		lblBpmValue2.Name = "lblBpmValue2"
		lblBpmValue2.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblBpmValue2.Size = New System.Drawing.Size(65, 20)
		lblBpmValue2.TabIndex = 2
		lblBpmValue2.Text = "128.6"
		lblBpmValue2.TextAlign = System.Drawing.ContentAlignment.TopRight
		lblBpmUnits2.BackColor = System.Drawing.Color.Transparent
		lblBpmUnits2.Cursor = System.Windows.Forms.Cursors.Default
		lblBpmUnits2.ForeColor = System.Drawing.SystemColors.ControlText
		lblBpmUnits2.Location = New System.Drawing.Point(484, TRR_INTERVAL_SMALL)
		lblBpmUnits2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		lblBpmUnits2.Name = "lblBpmUnits2"
		lblBpmUnits2.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblBpmUnits2.Size = New System.Drawing.Size(55, 20)
		lblBpmUnits2.TabIndex = 3
		lblBpmUnits2.Text = "   bpm"
		TabPage2.BackColor = System.Drawing.Color.White
		TabPage2.Controls.Add(PanelMixer)
		TabPage2.Location = New System.Drawing.Point(4, DEFAULT_MAX_BPM_INDEX)
		TabPage2.Margin = New System.Windows.Forms.Padding(4)
		TabPage2.Name = "TabPage2"
		TabPage2.Size = New System.Drawing.Size(631, 223)
		TabPage2.TabIndex = 2
		TabPage2.Text = "Mixer"
		PanelMixer.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		PanelMixer.Controls.Add(cmdWaveBalanceDefault)
		PanelMixer.Controls.Add(TrackBarWaveBalance)
		PanelMixer.Controls.Add(lblWaveBalance)
		PanelMixer.Controls.Add(TrackBarMixerVolume)
		PanelMixer.Controls.Add(cmdWindowsMixer)
		PanelMixer.Controls.Add(cmdAudioDevice)
		PanelMixer.Controls.Add(chkMusicNormalizeBalance)
		PanelMixer.Controls.Add(chkMixerMute)
		PanelMixer.Controls.Add(chkMusicMaxVolume)
		PanelMixer.Controls.Add(imageMute)
		PanelMixer.Controls.Add(imageNotMute)
		PanelMixer.Controls.Add(lblMixerVolumeHeader)
		PanelMixer.Controls.Add(imageSpeakerLeft)
		PanelMixer.Controls.Add(imageSpeakerRight)
		PanelMixer.Controls.Add(lblWaveVolumeHeader)
		PanelMixer.Controls.Add(TrackBarWaveVolume)
		PanelMixer.Controls.Add(GroupBoxOverallTempo)
		PanelMixer.Cursor = System.Windows.Forms.Cursors.Default
		PanelMixer.ForeColor = System.Drawing.SystemColors.ControlText
		PanelMixer.Location = New System.Drawing.Point(11, TRR_INTERVAL_SMALL)
		PanelMixer.Margin = New System.Windows.Forms.Padding(4)
		PanelMixer.Name = "PanelMixer"
		PanelMixer.RightToLeft = System.Windows.Forms.RightToLeft.No
		PanelMixer.Size = New System.Drawing.Size(567, 201)
		PanelMixer.TabIndex = 0
		TrackBarWaveBalance.AutoSize = False
		TrackBarWaveBalance.BackColor = System.Drawing.SystemColors.Control
		TrackBarWaveBalance.LargeChange = 1
		TrackBarWaveBalance.Location = New System.Drawing.Point(127, 134)
		TrackBarWaveBalance.Margin = New System.Windows.Forms.Padding(4)
		TrackBarWaveBalance.Name = "TrackBarWaveBalance"
		TrackBarWaveBalance.Size = New System.Drawing.Size(76, 37)
		TrackBarWaveBalance.TabIndex = 5
		TrackBarWaveBalance.Value = 5
		lblWaveBalance.Anchor = System.Windows.Forms.AnchorStyles.Top
		lblWaveBalance.BackColor = System.Drawing.Color.Transparent
		lblWaveBalance.Cursor = System.Windows.Forms.Cursors.Default
		lblWaveBalance.ForeColor = System.Drawing.SystemColors.ControlText
		lblWaveBalance.Location = New System.Drawing.Point(109, 175)
		lblWaveBalance.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		lblWaveBalance.Name = "lblWaveBalance"
		lblWaveBalance.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblWaveBalance.Size = New System.Drawing.Size(113, 16)
		lblWaveBalance.TabIndex = 6
		lblWaveBalance.Text = "lblWaveBalance"
		lblWaveBalance.TextAlign = System.Drawing.ContentAlignment.TopCenter
		TrackBarMixerVolume.AutoSize = False
		TrackBarMixerVolume.BackColor = System.Drawing.SystemColors.Control
		TrackBarMixerVolume.LargeChange = 1
		TrackBarMixerVolume.Location = New System.Drawing.Point(40, 31)
		TrackBarMixerVolume.Margin = New System.Windows.Forms.Padding(4)
		TrackBarMixerVolume.Maximum = 40
		TrackBarMixerVolume.Name = "TrackBarMixerVolume"
		TrackBarMixerVolume.Orientation = System.Windows.Forms.Orientation.Vertical
		TrackBarMixerVolume.Size = New System.Drawing.Size(55, 110)
		TrackBarMixerVolume.TabIndex = 1
		TrackBarMixerVolume.TickFrequency = 8
		TrackBarMixerVolume.TickStyle = System.Windows.Forms.TickStyle.Both
		TrackBarMixerVolume.Value = 40
		cmdWindowsMixer.BackColor = System.Drawing.SystemColors.Control
		cmdWindowsMixer.Cursor = System.Windows.Forms.Cursors.Default
		cmdWindowsMixer.ForeColor = System.Drawing.SystemColors.ControlText
		cmdWindowsMixer.Location = New System.Drawing.Point(395, 134)
		cmdWindowsMixer.Margin = New System.Windows.Forms.Padding(4)
		cmdWindowsMixer.Name = "cmdWindowsMixer"
		cmdWindowsMixer.RightToLeft = System.Windows.Forms.RightToLeft.No
		cmdWindowsMixer.Size = New System.Drawing.Size(160, 31)
		cmdWindowsMixer.TabIndex = 2
		cmdWindowsMixer.Text = " Windows Mixer"
		cmdWindowsMixer.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		cmdWindowsMixer.UseVisualStyleBackColor = True
		cmdAudioDevice.BackColor = System.Drawing.SystemColors.Control
		cmdAudioDevice.Cursor = System.Windows.Forms.Cursors.Default
		cmdAudioDevice.ForeColor = System.Drawing.SystemColors.ControlText
		cmdAudioDevice.Location = New System.Drawing.Point(267, 134)
		cmdAudioDevice.Margin = New System.Windows.Forms.Padding(4)
		cmdAudioDevice.Name = "cmdAudioDevice"
		cmdAudioDevice.RightToLeft = System.Windows.Forms.RightToLeft.No
		cmdAudioDevice.Size = New System.Drawing.Size(119, 31)
		cmdAudioDevice.TabIndex = 1
		cmdAudioDevice.Text = "Audio Devices"
		cmdAudioDevice.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
		cmdAudioDevice.UseVisualStyleBackColor = True
		chkMixerMute.BackColor = System.Drawing.Color.Transparent
		chkMixerMute.Cursor = System.Windows.Forms.Cursors.Default
		chkMixerMute.ForeColor = System.Drawing.SystemColors.ControlText
		chkMixerMute.Location = New System.Drawing.Point(11, 148)
		chkMixerMute.Margin = New System.Windows.Forms.Padding(4)
		chkMixerMute.Name = "chkMixerMute"
		chkMixerMute.RightToLeft = System.Windows.Forms.RightToLeft.No
		chkMixerMute.Size = New System.Drawing.Size(97, 21)
		chkMixerMute.TabIndex = 2
		chkMixerMute.TabStop = False
		chkMixerMute.Text = "Mute all"
		chkMixerMute.UseVisualStyleBackColor = False
		imageMute.Cursor = System.Windows.Forms.Cursors.Default
		imageMute.Image = CType(resources.GetObject("imageMute.Image"), System.Drawing.Image)
		imageMute.Location = New System.Drawing.Point(0, 69)
		imageMute.Margin = New System.Windows.Forms.Padding(4)
		imageMute.Name = "imageMute"
		imageMute.Size = New System.Drawing.Size(32, 30)
		imageMute.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		imageMute.TabIndex = 224
		imageMute.TabStop = False
		imageNotMute.Cursor = System.Windows.Forms.Cursors.Default
		imageNotMute.Image = CType(resources.GetObject("imageNotMute.Image"), System.Drawing.Image)
		imageNotMute.Location = New System.Drawing.Point(0, 69)
		imageNotMute.Margin = New System.Windows.Forms.Padding(4)
		imageNotMute.Name = "imageNotMute"
		imageNotMute.Size = New System.Drawing.Size(32, 30)
		imageNotMute.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		imageNotMute.TabIndex = 225
		imageNotMute.TabStop = False
		lblMixerVolumeHeader.AutoSize = True
		lblMixerVolumeHeader.BackColor = System.Drawing.Color.Transparent
		lblMixerVolumeHeader.Cursor = System.Windows.Forms.Cursors.Default
		lblMixerVolumeHeader.ForeColor = System.Drawing.SystemColors.ControlText
		lblMixerVolumeHeader.Location = New System.Drawing.Point(5, TRR_INTERVAL_SMALL)
		lblMixerVolumeHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		lblMixerVolumeHeader.Name = "lblMixerVolumeHeader"
		lblMixerVolumeHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblMixerVolumeHeader.Size = New System.Drawing.Size(106, 17)
		lblMixerVolumeHeader.TabIndex = 0
		lblMixerVolumeHeader.Text = "Master Volume:"
		imageSpeakerLeft.Cursor = System.Windows.Forms.Cursors.Default
		imageSpeakerLeft.Image = CType(resources.GetObject("imageSpeakerLeft.Image"), System.Drawing.Image)
		imageSpeakerLeft.Location = New System.Drawing.Point(108, 137)
		imageSpeakerLeft.Margin = New System.Windows.Forms.Padding(4)
		imageSpeakerLeft.Name = "imageSpeakerLeft"
		imageSpeakerLeft.Size = New System.Drawing.Size(21, 20)
		imageSpeakerLeft.TabIndex = 226
		imageSpeakerLeft.TabStop = False
		imageSpeakerRight.Cursor = System.Windows.Forms.Cursors.Default
		imageSpeakerRight.Image = CType(resources.GetObject("imageSpeakerRight.Image"), System.Drawing.Image)
		imageSpeakerRight.Location = New System.Drawing.Point(203, 137)
		imageSpeakerRight.Margin = New System.Windows.Forms.Padding(4)
		imageSpeakerRight.Name = "imageSpeakerRight"
		imageSpeakerRight.Size = New System.Drawing.Size(21, 20)
		imageSpeakerRight.TabIndex = 227
		imageSpeakerRight.TabStop = False
		lblWaveVolumeHeader.AutoSize = True
		lblWaveVolumeHeader.BackColor = System.Drawing.Color.Transparent
		lblWaveVolumeHeader.Cursor = System.Windows.Forms.Cursors.Default
		lblWaveVolumeHeader.ForeColor = System.Drawing.SystemColors.ControlText
		lblWaveVolumeHeader.Location = New System.Drawing.Point(116, TRR_INTERVAL_SMALL)
		lblWaveVolumeHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		lblWaveVolumeHeader.Name = "lblWaveVolumeHeader"
		lblWaveVolumeHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblWaveVolumeHeader.Size = New System.Drawing.Size(99, 17)
		lblWaveVolumeHeader.TabIndex = 3
		lblWaveVolumeHeader.Text = "Wave Volume:"
		TrackBarWaveVolume.AutoSize = False
		TrackBarWaveVolume.BackColor = System.Drawing.SystemColors.Control
		TrackBarWaveVolume.LargeChange = 1
		TrackBarWaveVolume.Location = New System.Drawing.Point(137, 31)
		TrackBarWaveVolume.Margin = New System.Windows.Forms.Padding(4)
		TrackBarWaveVolume.Maximum = 60
		TrackBarWaveVolume.Minimum = -60
		TrackBarWaveVolume.Name = "TrackBarWaveVolume"
		TrackBarWaveVolume.Orientation = System.Windows.Forms.Orientation.Vertical
		TrackBarWaveVolume.Size = New System.Drawing.Size(55, 110)
		TrackBarWaveVolume.TabIndex = 4
		TrackBarWaveVolume.TickFrequency = 8
		TrackBarWaveVolume.TickStyle = System.Windows.Forms.TickStyle.Both
		TrackBarWaveVolume.Value = 60
		GroupBoxOverallTempo.BackColor = System.Drawing.Color.Transparent
		GroupBoxOverallTempo.Controls.Add(cmdOverallTempoDefault)
		GroupBoxOverallTempo.Controls.Add(hscrlOverallTempo)
		GroupBoxOverallTempo.Controls.Add(lblOverallTempo)
		GroupBoxOverallTempo.ForeColor = System.Drawing.SystemColors.ControlText
		GroupBoxOverallTempo.Location = New System.Drawing.Point(267, 59)
		GroupBoxOverallTempo.Margin = New System.Windows.Forms.Padding(4)
		GroupBoxOverallTempo.Name = "GroupBoxOverallTempo"
		GroupBoxOverallTempo.Padding = New System.Windows.Forms.Padding(0)
		GroupBoxOverallTempo.RightToLeft = System.Windows.Forms.RightToLeft.No
		GroupBoxOverallTempo.Size = New System.Drawing.Size(289, 60)
		GroupBoxOverallTempo.TabIndex = 9
		GroupBoxOverallTempo.TabStop = False
		GroupBoxOverallTempo.Text = "Overall Tempo Adjustment"
		hscrlOverallTempo.Cursor = System.Windows.Forms.Cursors.Default
		hscrlOverallTempo.LargeChange = 1
		hscrlOverallTempo.Location = New System.Drawing.Point(11, 25)
		hscrlOverallTempo.Name = "hscrlOverallTempo"
		hscrlOverallTempo.RightToLeft = System.Windows.Forms.RightToLeft.No
		hscrlOverallTempo.Size = New System.Drawing.Size(168, 16)
		hscrlOverallTempo.TabIndex = 0
		lblOverallTempo.BackColor = System.Drawing.SystemColors.Control
		lblOverallTempo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		lblOverallTempo.Cursor = System.Windows.Forms.Cursors.Default
		lblOverallTempo.ForeColor = System.Drawing.SystemColors.ControlText
		lblOverallTempo.Location = New System.Drawing.Point(213, 25)
		lblOverallTempo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		lblOverallTempo.Name = "lblOverallTempo"
		lblOverallTempo.RightToLeft = System.Windows.Forms.RightToLeft.No
		lblOverallTempo.Size = New System.Drawing.Size(65, 21)
		lblOverallTempo.TabIndex = 2
		lblOverallTempo.Text = "lblOverallTempo"
		lblOverallTempo.TextAlign = System.Drawing.ContentAlignment.TopCenter
		TabPage3.BackColor = System.Drawing.Color.White
		TabPage3.Controls.Add(PanelLoop)
		TabPage3.Location = New System.Drawing.Point(4, DEFAULT_MAX_BPM_INDEX)
		TabPage3.Margin = New System.Windows.Forms.Padding(4)
		TabPage3.Name = "TabPage3"
		TabPage3.Size = New System.Drawing.Size(631, 223)
		TabPage3.TabIndex = 3
		TabPage3.Text = "Loop"
		PanelLoop.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
		PanelLoop.Controls.Add(cmdSaveChangesToMusicDatabase)
		PanelLoop.Controls.Add(cmdLoopShiftPlus)
		PanelLoop.Controls.Add(cmdLoopShiftMinus)
	End Sub
#End Region
End Class
