Partial Class frmPreferences
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
		'
		'lblSeconds0
		'
		Me.lblSeconds0.Size = New System.Drawing.Size(87, 21)
		Me.lblSeconds0.TabIndex = 175
		Me.lblSeconds0.Text = "&Seconds"
		'
		'cmdTimerTipBeepTest
		'
		Me.cmdTimerTipBeepTest.BackColor = System.Drawing.SystemColors.Control
		Me.cmdTimerTipBeepTest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdTimerTipBeepTest.Location = New System.Drawing.Point(252, 142)
		Me.cmdTimerTipBeepTest.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdTimerTipBeepTest.Name = "cmdTimerTipBeepTest"
		Me.cmdTimerTipBeepTest.Size = New System.Drawing.Size(65, 26)
		Me.cmdTimerTipBeepTest.TabIndex = 180
		Me.cmdTimerTipBeepTest.Text = "Test"
		Me.cmdTimerTipBeepTest.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdTimerTipBeepTest.UseVisualStyleBackColor = False
		'
		'lblMinutes0
		'
		Me.lblMinutes0.BackColor = System.Drawing.Color.Transparent
		Me.lblMinutes0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMinutes0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMinutes0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblMinutes0.Location = New System.Drawing.Point(28, 38)
		Me.lblMinutes0.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblMinutes0.Name = "lblMinutes0"
		Me.lblMinutes0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMinutes0.Size = New System.Drawing.Size(75, 21)
		Me.lblMinutes0.TabIndex = 171
		Me.lblMinutes0.Text = "&Minutes"
		'
		'chkTipTimerBlink
		'
		Me.chkTipTimerBlink.BackColor = System.Drawing.Color.Transparent
		Me.chkTipTimerBlink.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkTipTimerBlink.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkTipTimerBlink.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkTipTimerBlink.Location = New System.Drawing.Point(60, 171)
		Me.chkTipTimerBlink.Margin = New System.Windows.Forms.Padding(4)
		Me.chkTipTimerBlink.Name = "chkTipTimerBlink"
		Me.chkTipTimerBlink.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkTipTimerBlink.Size = New System.Drawing.Size(204, 21)
		Me.chkTipTimerBlink.TabIndex = 181
		Me.chkTipTimerBlink.Text = "Blink screen"
		Me.chkTipTimerBlink.UseVisualStyleBackColor = False
		'
		'lblTipTimerMusicTitle
		'
		Me.lblTipTimerMusicTitle.BackColor = System.Drawing.Color.Transparent
		Me.lblTipTimerMusicTitle.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTipTimerMusicTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTipTimerMusicTitle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTipTimerMusicTitle.Location = New System.Drawing.Point(81, 225)
		Me.lblTipTimerMusicTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblTipTimerMusicTitle.Name = "lblTipTimerMusicTitle"
		Me.lblTipTimerMusicTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTipTimerMusicTitle.Size = New System.Drawing.Size(257, 41)
		Me.lblTipTimerMusicTitle.TabIndex = 185
		Me.lblTipTimerMusicTitle.Text = "lblTipTimerMusicTitle"
		'
		'chkTipTimerBeep
		'
		Me.chkTipTimerBeep.BackColor = System.Drawing.Color.Transparent
		Me.chkTipTimerBeep.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkTipTimerBeep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkTipTimerBeep.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkTipTimerBeep.Location = New System.Drawing.Point(60, 146)
		Me.chkTipTimerBeep.Margin = New System.Windows.Forms.Padding(4)
		Me.chkTipTimerBeep.Name = "chkTipTimerBeep"
		Me.chkTipTimerBeep.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkTipTimerBeep.Size = New System.Drawing.Size(193, 21)
		Me.chkTipTimerBeep.TabIndex = 179
		Me.chkTipTimerBeep.Text = "Beep a few times"
		Me.chkTipTimerBeep.UseVisualStyleBackColor = False
		'
		'chkTipTimerPlayFile
		'
		Me.chkTipTimerPlayFile.BackColor = System.Drawing.Color.Transparent
		Me.chkTipTimerPlayFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkTipTimerPlayFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkTipTimerPlayFile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkTipTimerPlayFile.Location = New System.Drawing.Point(60, 196)
		Me.chkTipTimerPlayFile.Margin = New System.Windows.Forms.Padding(4)
		Me.chkTipTimerPlayFile.Name = "chkTipTimerPlayFile"
		Me.chkTipTimerPlayFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkTipTimerPlayFile.Size = New System.Drawing.Size(108, 21)
		Me.chkTipTimerPlayFile.TabIndex = 182
		Me.chkTipTimerPlayFile.Text = "Play file"
		Me.chkTipTimerPlayFile.UseVisualStyleBackColor = False
		'
		'chkStartTipTimerUponPlay
		'
		Me.chkStartTipTimerUponPlay.BackColor = System.Drawing.Color.Transparent
		Me.chkStartTipTimerUponPlay.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkStartTipTimerUponPlay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkStartTipTimerUponPlay.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkStartTipTimerUponPlay.Location = New System.Drawing.Point(43, 310)
		Me.chkStartTipTimerUponPlay.Margin = New System.Windows.Forms.Padding(4)
		Me.chkStartTipTimerUponPlay.Name = "chkStartTipTimerUponPlay"
		Me.chkStartTipTimerUponPlay.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkStartTipTimerUponPlay.Size = New System.Drawing.Size(695, 21)
		Me.chkStartTipTimerUponPlay.TabIndex = 204
		Me.chkStartTipTimerUponPlay.Text = "Start Tip Timer when music is played"
		Me.chkStartTipTimerUponPlay.UseVisualStyleBackColor = False
		'
		'lblTimerHelp
		'
		Me.lblTimerHelp.BackColor = System.Drawing.SystemColors.Info
		Me.lblTimerHelp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblTimerHelp.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTimerHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTimerHelp.ForeColor = System.Drawing.SystemColors.InfoText
		Me.lblTimerHelp.Location = New System.Drawing.Point(TAB_MISCELLANEOUS, 343)
		Me.lblTimerHelp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblTimerHelp.Name = "lblTimerHelp"
		Me.lblTimerHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTimerHelp.Size = New System.Drawing.Size(727, 108)
		Me.lblTimerHelp.TabIndex = 205
		Me.lblTimerHelp.Text = "lblTimerBreakHelp"
		'
		'PanelWeb
		'
		Me.PanelWeb.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.PanelWeb.Controls.Add(Me.chkWebUseInlineImages)
		Me.PanelWeb.Controls.Add(Me.chkWebConvertSlashes)
		Me.PanelWeb.Controls.Add(Me.chkWebConvertSpaces)
		Me.PanelWeb.Cursor = System.Windows.Forms.Cursors.Default
		Me.PanelWeb.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PanelWeb.Location = New System.Drawing.Point(8, 8)
		Me.PanelWeb.Margin = New System.Windows.Forms.Padding(4)
		Me.PanelWeb.Name = "PanelWeb"
		Me.PanelWeb.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PanelWeb.Size = New System.Drawing.Size(941, 475)
		Me.PanelWeb.TabIndex = 222
		'
		'chkWebUseInlineImages
		'
		Me.chkWebUseInlineImages.BackColor = System.Drawing.Color.Transparent
		Me.chkWebUseInlineImages.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkWebUseInlineImages.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkWebUseInlineImages.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkWebUseInlineImages.Location = New System.Drawing.Point(41, 82)
		Me.chkWebUseInlineImages.Margin = New System.Windows.Forms.Padding(4)
		Me.chkWebUseInlineImages.Name = "chkWebUseInlineImages"
		Me.chkWebUseInlineImages.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkWebUseInlineImages.Size = New System.Drawing.Size(673, 21)
		Me.chkWebUseInlineImages.TabIndex = 228
		Me.chkWebUseInlineImages.Text = "Use in-line images"
		Me.chkWebUseInlineImages.UseVisualStyleBackColor = False
		'
		'chkWebConvertSlashes
		'
		Me.chkWebConvertSlashes.BackColor = System.Drawing.Color.Transparent
		Me.chkWebConvertSlashes.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkWebConvertSlashes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkWebConvertSlashes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkWebConvertSlashes.Location = New System.Drawing.Point(41, 46)
		Me.chkWebConvertSlashes.Margin = New System.Windows.Forms.Padding(4)
		Me.chkWebConvertSlashes.Name = "chkWebConvertSlashes"
		Me.chkWebConvertSlashes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkWebConvertSlashes.Size = New System.Drawing.Size(673, 21)
		Me.chkWebConvertSlashes.TabIndex = 226
		Me.chkWebConvertSlashes.Text = "Convert backward slashes to forward slashes"
		Me.chkWebConvertSlashes.UseVisualStyleBackColor = False
		'
		'chkWebConvertSpaces
		'
		Me.chkWebConvertSpaces.BackColor = System.Drawing.Color.Transparent
		Me.chkWebConvertSpaces.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkWebConvertSpaces.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkWebConvertSpaces.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkWebConvertSpaces.Location = New System.Drawing.Point(41, 9)
		Me.chkWebConvertSpaces.Margin = New System.Windows.Forms.Padding(4)
		Me.chkWebConvertSpaces.Name = "chkWebConvertSpaces"
		Me.chkWebConvertSpaces.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkWebConvertSpaces.Size = New System.Drawing.Size(673, 21)
		Me.chkWebConvertSpaces.TabIndex = 224
		Me.chkWebConvertSpaces.Text = "Convert spaces to %20"
		Me.chkWebConvertSpaces.UseVisualStyleBackColor = False
		'
		'PanelMiscellaneous
		'
		Me.PanelMiscellaneous.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.PanelMiscellaneous.Controls.Add(Me.cmdHelpPortableDrive)
		Me.PanelMiscellaneous.Controls.Add(Me.chkRtfInsertUseClipboard)
		Me.PanelMiscellaneous.Controls.Add(Me.lblGlobalPrinterName)
		Me.PanelMiscellaneous.Controls.Add(Me.cmdPrinterName)
		Me.PanelMiscellaneous.Controls.Add(Me.txtPrintedLineWidth)
		Me.PanelMiscellaneous.Controls.Add(Me.chkRunFromPortableDrive)
		Me.PanelMiscellaneous.Controls.Add(Me.cmdRatings)
		Me.PanelMiscellaneous.Controls.Add(Me.lblPrintedLineWidthHelp)
		Me.PanelMiscellaneous.Controls.Add(Me.lblPrintedLineWidth)
		Me.PanelMiscellaneous.Cursor = System.Windows.Forms.Cursors.Default
		Me.PanelMiscellaneous.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PanelMiscellaneous.Location = New System.Drawing.Point(8, 8)
		Me.PanelMiscellaneous.Margin = New System.Windows.Forms.Padding(4)
		Me.PanelMiscellaneous.Name = "PanelMiscellaneous"
		Me.PanelMiscellaneous.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PanelMiscellaneous.Size = New System.Drawing.Size(941, 475)
		Me.PanelMiscellaneous.TabIndex = 235
		'
		'cmdHelpPortableDrive
		'
		Me.cmdHelpPortableDrive.BackColor = System.Drawing.SystemColors.Control
		Me.cmdHelpPortableDrive.Location = New System.Drawing.Point(271, 5)
		Me.cmdHelpPortableDrive.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdHelpPortableDrive.Name = "cmdHelpPortableDrive"
		Me.cmdHelpPortableDrive.Size = New System.Drawing.Size(313, 31)
		Me.cmdHelpPortableDrive.TabIndex = 271
		Me.cmdHelpPortableDrive.Text = "How to Install CSDS onto Portable Drive"
		Me.cmdHelpPortableDrive.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdHelpPortableDrive.UseVisualStyleBackColor = False
		'
		'chkRtfInsertUseClipboard
		'
		Me.chkRtfInsertUseClipboard.BackColor = System.Drawing.Color.Transparent
		Me.chkRtfInsertUseClipboard.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkRtfInsertUseClipboard.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkRtfInsertUseClipboard.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkRtfInsertUseClipboard.Location = New System.Drawing.Point(43, 227)
		Me.chkRtfInsertUseClipboard.Margin = New System.Windows.Forms.Padding(4)
		Me.chkRtfInsertUseClipboard.Name = "chkRtfInsertUseClipboard"
		Me.chkRtfInsertUseClipboard.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkRtfInsertUseClipboard.Size = New System.Drawing.Size(673, 21)
		Me.chkRtfInsertUseClipboard.TabIndex = 270
		Me.chkRtfInsertUseClipboard.Text = "Use clipboard to insert images into RTF"
		Me.chkRtfInsertUseClipboard.UseVisualStyleBackColor = False
		'
		'lblGlobalPrinterName
		'
		Me.lblGlobalPrinterName.BackColor = System.Drawing.Color.Transparent
		Me.lblGlobalPrinterName.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblGlobalPrinterName.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGlobalPrinterName.Location = New System.Drawing.Point(165, 186)
		Me.lblGlobalPrinterName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblGlobalPrinterName.Name = "lblGlobalPrinterName"
		Me.lblGlobalPrinterName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblGlobalPrinterName.Size = New System.Drawing.Size(477, 21)
		Me.lblGlobalPrinterName.TabIndex = 268
		Me.lblGlobalPrinterName.Text = "lblGlobalPrinterName"
		'
		'cmdPrinterName
		'
		Me.cmdPrinterName.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPrinterName.Location = New System.Drawing.Point(43, 181)
		Me.cmdPrinterName.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdPrinterName.Name = "cmdPrinterName"
		Me.cmdPrinterName.Size = New System.Drawing.Size(108, 31)
		Me.cmdPrinterName.TabIndex = 267
		Me.cmdPrinterName.Text = "Printer Name"
		Me.cmdPrinterName.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdPrinterName.UseVisualStyleBackColor = False
		'
		'txtPrintedLineWidth
		'
		Me.txtPrintedLineWidth.AcceptsReturn = True
		Me.txtPrintedLineWidth.BackColor = System.Drawing.SystemColors.Window
		Me.txtPrintedLineWidth.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPrintedLineWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPrintedLineWidth.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPrintedLineWidth.Location = New System.Drawing.Point(277, 74)
		Me.txtPrintedLineWidth.Margin = New System.Windows.Forms.Padding(4)
		Me.txtPrintedLineWidth.MaxLength = 2
		Me.txtPrintedLineWidth.Name = "txtPrintedLineWidth"
		Me.txtPrintedLineWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPrintedLineWidth.Size = New System.Drawing.Size(43, 26)
		Me.txtPrintedLineWidth.TabIndex = 261
		Me.txtPrintedLineWidth.Text = "txtNYears"
		'
		'chkRunFromPortableDrive
		'
		Me.chkRunFromPortableDrive.BackColor = System.Drawing.Color.Transparent
		Me.chkRunFromPortableDrive.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkRunFromPortableDrive.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkRunFromPortableDrive.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkRunFromPortableDrive.Location = New System.Drawing.Point(43, TAB_MUSIC1)
		Me.chkRunFromPortableDrive.Margin = New System.Windows.Forms.Padding(4)
		Me.chkRunFromPortableDrive.Name = "chkRunFromPortableDrive"
		Me.chkRunFromPortableDrive.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkRunFromPortableDrive.Size = New System.Drawing.Size(673, 21)
		Me.chkRunFromPortableDrive.TabIndex = 239
		Me.chkRunFromPortableDrive.Text = "Run from portable drive"
		Me.chkRunFromPortableDrive.UseVisualStyleBackColor = False
		'
		'cmdRatings
		'
		Me.cmdRatings.BackColor = System.Drawing.SystemColors.Control
		Me.cmdRatings.Location = New System.Drawing.Point(43, 137)
		Me.cmdRatings.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdRatings.Name = "cmdRatings"
		Me.cmdRatings.Size = New System.Drawing.Size(108, 31)
		Me.cmdRatings.TabIndex = 266
		Me.cmdRatings.Text = "Ratings"
		Me.cmdRatings.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdRatings.UseVisualStyleBackColor = False
		'
		'lblPrintedLineWidthHelp
		'
		Me.lblPrintedLineWidthHelp.BackColor = System.Drawing.Color.Transparent
		Me.lblPrintedLineWidthHelp.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPrintedLineWidthHelp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPrintedLineWidthHelp.Location = New System.Drawing.Point(331, 79)
		Me.lblPrintedLineWidthHelp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblPrintedLineWidthHelp.Name = "lblPrintedLineWidthHelp"
		Me.lblPrintedLineWidthHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPrintedLineWidthHelp.Size = New System.Drawing.Size(236, 21)
		Me.lblPrintedLineWidthHelp.TabIndex = 262
		Me.lblPrintedLineWidthHelp.Text = "(1 to 99)"
		'
		'lblPrintedLineWidth
		'
		Me.lblPrintedLineWidth.BackColor = System.Drawing.Color.Transparent
		Me.lblPrintedLineWidth.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPrintedLineWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPrintedLineWidth.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPrintedLineWidth.Location = New System.Drawing.Point(43, 74)
		Me.lblPrintedLineWidth.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblPrintedLineWidth.Name = "lblPrintedLineWidth"
		Me.lblPrintedLineWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPrintedLineWidth.Size = New System.Drawing.Size(225, 39)
		Me.lblPrintedLineWidth.TabIndex = 260
		Me.lblPrintedLineWidth.Text = "Line width in pixels for printed dancer icons"
		'
		'PanelCallExecution
		'
		Me.PanelCallExecution.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.PanelCallExecution.Controls.Add(Me.chkHexPreferBoxes)
		Me.PanelCallExecution.Controls.Add(Me.chkCheckForGratuitousConcept)
		Me.PanelCallExecution.Controls.Add(Me.chkCheckForIllegalCall)
		Me.PanelCallExecution.Controls.Add(Me.chkResetActives)
		Me.PanelCallExecution.Controls.Add(Me.chkTryCenter4)
		Me.PanelCallExecution.Controls.Add(Me.lblHelpCallExecution)
		Me.PanelCallExecution.Cursor = System.Windows.Forms.Cursors.Default
		Me.PanelCallExecution.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PanelCallExecution.Location = New System.Drawing.Point(8, 8)
		Me.PanelCallExecution.Margin = New System.Windows.Forms.Padding(4)
		Me.PanelCallExecution.Name = "PanelCallExecution"
		Me.PanelCallExecution.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PanelCallExecution.Size = New System.Drawing.Size(941, 475)
		Me.PanelCallExecution.TabIndex = 229
		'
		'chkHexPreferBoxes
		'
		Me.chkHexPreferBoxes.BackColor = System.Drawing.Color.Transparent
		Me.chkHexPreferBoxes.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHexPreferBoxes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkHexPreferBoxes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHexPreferBoxes.Location = New System.Drawing.Point(43, 142)
		Me.chkHexPreferBoxes.Margin = New System.Windows.Forms.Padding(4)
		Me.chkHexPreferBoxes.Name = "chkHexPreferBoxes"
		Me.chkHexPreferBoxes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHexPreferBoxes.Size = New System.Drawing.Size(492, 21)
		Me.chkHexPreferBoxes.TabIndex = 242
		Me.chkHexPreferBoxes.Text = "Hex - Prefer Boxes"
		Me.chkHexPreferBoxes.UseVisualStyleBackColor = False
		'
		'chkCheckForGratuitousConcept
		'
		Me.chkCheckForGratuitousConcept.BackColor = System.Drawing.Color.Transparent
		Me.chkCheckForGratuitousConcept.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkCheckForGratuitousConcept.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkCheckForGratuitousConcept.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkCheckForGratuitousConcept.Location = New System.Drawing.Point(43, 95)
		Me.chkCheckForGratuitousConcept.Margin = New System.Windows.Forms.Padding(4)
		Me.chkCheckForGratuitousConcept.Name = "chkCheckForGratuitousConcept"
		Me.chkCheckForGratuitousConcept.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkCheckForGratuitousConcept.Size = New System.Drawing.Size(492, 21)
		Me.chkCheckForGratuitousConcept.TabIndex = 240
		Me.chkCheckForGratuitousConcept.Text = "Check for gratuitous concepts"
		Me.chkCheckForGratuitousConcept.UseVisualStyleBackColor = False
		'
		'chkCheckForIllegalCall
		'
		Me.chkCheckForIllegalCall.BackColor = System.Drawing.Color.Transparent
		Me.chkCheckForIllegalCall.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkCheckForIllegalCall.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkCheckForIllegalCall.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkCheckForIllegalCall.Location = New System.Drawing.Point(43, 65)
		Me.chkCheckForIllegalCall.Margin = New System.Windows.Forms.Padding(4)
		Me.chkCheckForIllegalCall.Name = "chkCheckForIllegalCall"
		Me.chkCheckForIllegalCall.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkCheckForIllegalCall.Size = New System.Drawing.Size(492, 21)
		Me.chkCheckForIllegalCall.TabIndex = 236
		Me.chkCheckForIllegalCall.Text = "Check for potential illegal calls"
		Me.chkCheckForIllegalCall.UseVisualStyleBackColor = False
		'
		'chkResetActives
		'
		Me.chkResetActives.BackColor = System.Drawing.Color.Transparent
		Me.chkResetActives.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkResetActives.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkResetActives.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkResetActives.Location = New System.Drawing.Point(43, 6)
		Me.chkResetActives.Margin = New System.Windows.Forms.Padding(4)
		Me.chkResetActives.Name = "chkResetActives"
		Me.chkResetActives.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkResetActives.Size = New System.Drawing.Size(385, 21)
		Me.chkResetActives.TabIndex = 230
		Me.chkResetActives.Text = "Activate all dancers after each line"
		Me.chkResetActives.UseVisualStyleBackColor = False
		'
		'chkTryCenter4
		'
		Me.chkTryCenter4.BackColor = System.Drawing.Color.Transparent
		Me.chkTryCenter4.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkTryCenter4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkTryCenter4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkTryCenter4.Location = New System.Drawing.Point(43, 36)
		Me.chkTryCenter4.Margin = New System.Windows.Forms.Padding(4)
		Me.chkTryCenter4.Name = "chkTryCenter4"
		Me.chkTryCenter4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkTryCenter4.Size = New System.Drawing.Size(300, 21)
		Me.chkTryCenter4.TabIndex = 231
		Me.chkTryCenter4.Text = "Try center 4"
		Me.chkTryCenter4.UseVisualStyleBackColor = False
		'
		'lblHelpCallExecution
		'
		Me.lblHelpCallExecution.BackColor = System.Drawing.SystemColors.Info
		Me.lblHelpCallExecution.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblHelpCallExecution.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHelpCallExecution.ForeColor = System.Drawing.SystemColors.InfoText
		Me.lblHelpCallExecution.Location = New System.Drawing.Point(21, 305)
		Me.lblHelpCallExecution.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblHelpCallExecution.Name = "lblHelpCallExecution"
		Me.lblHelpCallExecution.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHelpCallExecution.Size = New System.Drawing.Size(705, 80)
		Me.lblHelpCallExecution.TabIndex = 234
		'
		'GroupBoxFonts
		'
		Me.GroupBoxFonts.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.GroupBoxFonts.Controls.Add(Me.cmdFontCueSheets)
		Me.GroupBoxFonts.Controls.Add(Me.cmdFontLyrics)
		Me.GroupBoxFonts.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBoxFonts.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GroupBoxFonts.Location = New System.Drawing.Point(8, 8)
		Me.GroupBoxFonts.Margin = New System.Windows.Forms.Padding(4)
		Me.GroupBoxFonts.Name = "GroupBoxFonts"
		Me.GroupBoxFonts.Padding = New System.Windows.Forms.Padding(0)
		Me.GroupBoxFonts.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GroupBoxFonts.Size = New System.Drawing.Size(941, 475)
		Me.GroupBoxFonts.TabIndex = 111
		Me.GroupBoxFonts.TabStop = False
		Me.GroupBoxFonts.Text = "Colors and Fonts"
		'
		'cmdFontCueSheets
		'
		Me.cmdFontCueSheets.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFontCueSheets.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdFontCueSheets.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdFontCueSheets.Location = New System.Drawing.Point(32, 39)
		Me.cmdFontCueSheets.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdFontCueSheets.Name = "cmdFontCueSheets"
		Me.cmdFontCueSheets.Size = New System.Drawing.Size(140, 31)
		Me.cmdFontCueSheets.TabIndex = 112
		Me.cmdFontCueSheets.Text = "  Cue Sheets"
		Me.cmdFontCueSheets.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdFontCueSheets.UseVisualStyleBackColor = False
		'
		'cmdFontLyrics
		'
		Me.cmdFontLyrics.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFontLyrics.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdFontLyrics.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdFontLyrics.Location = New System.Drawing.Point(32, 89)
		Me.cmdFontLyrics.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdFontLyrics.Name = "cmdFontLyrics"
		Me.cmdFontLyrics.Size = New System.Drawing.Size(140, 31)
		Me.cmdFontLyrics.TabIndex = 113
		Me.cmdFontLyrics.Text = "  Lyrics"
		Me.cmdFontLyrics.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdFontLyrics.UseVisualStyleBackColor = False
		'
		'cmdFontSdFormations
		'
		Me.cmdFontSdFormations.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFontSdFormations.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdFontSdFormations.Location = New System.Drawing.Point(65, 62)
		Me.cmdFontSdFormations.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdFontSdFormations.Name = "cmdFontSdFormations"
		Me.cmdFontSdFormations.Size = New System.Drawing.Size(140, 31)
		Me.cmdFontSdFormations.TabIndex = 114
		Me.cmdFontSdFormations.Text = "Formation Font"
		Me.cmdFontSdFormations.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdFontSdFormations.UseVisualStyleBackColor = False
		'
		'GroupBoxFolders
		'
		Me.GroupBoxFolders.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.GroupBoxFolders.Controls.Add(Me.cmdFolderUndoDefaultAll)
		Me.GroupBoxFolders.Controls.Add(Me.cmdDocumentFolderBrowse)
		Me.GroupBoxFolders.Controls.Add(Me.txtDocumentFolder)
		Me.GroupBoxFolders.Controls.Add(Me.lblTempAbout5)
		Me.GroupBoxFolders.Controls.Add(Me.lblDocumentFolder)
		Me.GroupBoxFolders.Controls.Add(Me.cmdFoldersDefaultAll)
		Me.GroupBoxFolders.Controls.Add(Me.cmdLyricsFolderBrowse)
		Me.GroupBoxFolders.Controls.Add(Me.txtLyricsFolder)
		Me.GroupBoxFolders.Controls.Add(Me.txtCueSheetFolder)
		Me.GroupBoxFolders.Controls.Add(Me.cmdCueSheetFolderBrowse)
		Me.GroupBoxFolders.Controls.Add(Me.txtMp3Folder)
		Me.GroupBoxFolders.Controls.Add(Me.cmdMp3FolderBrowse)
		Me.GroupBoxFolders.Controls.Add(Me.cmdOutputFolderBrowse)
		Me.GroupBoxFolders.Controls.Add(Me.txtOutputFolder)
		Me.GroupBoxFolders.Controls.Add(Me.txtTempFolder)
		Me.GroupBoxFolders.Controls.Add(Me.cmdTempFolderBrowse)
		Me.GroupBoxFolders.Controls.Add(Me.lblTempAbout3)
		Me.GroupBoxFolders.Controls.Add(Me.lblTempAbout2)
		Me.GroupBoxFolders.Controls.Add(Me.lblTempAbout1)
		Me.GroupBoxFolders.Controls.Add(Me.lblCueSheetFolder)
		Me.GroupBoxFolders.Controls.Add(Me.lblMp3Folder)
		Me.GroupBoxFolders.Controls.Add(Me.lblOutputFolder)
		Me.GroupBoxFolders.Controls.Add(Me.lblTempFolder)
		Me.GroupBoxFolders.Controls.Add(Me.lblTempAbout0)
		Me.GroupBoxFolders.Controls.Add(Me.lblLyricsFolder)
		Me.GroupBoxFolders.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBoxFolders.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GroupBoxFolders.Location = New System.Drawing.Point(8, 8)
		Me.GroupBoxFolders.Margin = New System.Windows.Forms.Padding(4)
		Me.GroupBoxFolders.Name = "GroupBoxFolders"
		Me.GroupBoxFolders.Padding = New System.Windows.Forms.Padding(0)
		Me.GroupBoxFolders.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GroupBoxFolders.Size = New System.Drawing.Size(941, 475)
		Me.GroupBoxFolders.TabIndex = 91
		Me.GroupBoxFolders.TabStop = False
		Me.GroupBoxFolders.Text = "Default folders"
		'
		'cmdFolderUndoDefaultAll
		'
		Me.cmdFolderUndoDefaultAll.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFolderUndoDefaultAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdFolderUndoDefaultAll.Location = New System.Drawing.Point(280, 402)
		Me.cmdFolderUndoDefaultAll.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdFolderUndoDefaultAll.Name = "cmdFolderUndoDefaultAll"
		Me.cmdFolderUndoDefaultAll.Size = New System.Drawing.Size(167, 31)
		Me.cmdFolderUndoDefaultAll.TabIndex = 264
		Me.cmdFolderUndoDefaultAll.Text = "Undo Default All"
		Me.cmdFolderUndoDefaultAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdFolderUndoDefaultAll.UseVisualStyleBackColor = False
		'
		'cmdDocumentFolderBrowse
		'
		Me.cmdDocumentFolderBrowse.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDocumentFolderBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdDocumentFolderBrowse.Location = New System.Drawing.Point(632, 333)
		Me.cmdDocumentFolderBrowse.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdDocumentFolderBrowse.Name = "cmdDocumentFolderBrowse"
		Me.cmdDocumentFolderBrowse.Size = New System.Drawing.Size(87, 31)
		Me.cmdDocumentFolderBrowse.TabIndex = 262
		Me.cmdDocumentFolderBrowse.Text = "Browse..."
		Me.cmdDocumentFolderBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdDocumentFolderBrowse.UseVisualStyleBackColor = False
		'
		'txtDocumentFolder
		'
		Me.txtDocumentFolder.AcceptsReturn = True
		Me.txtDocumentFolder.BackColor = System.Drawing.SystemColors.Window
		Me.txtDocumentFolder.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDocumentFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDocumentFolder.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDocumentFolder.Location = New System.Drawing.Point(152, 333)
		Me.txtDocumentFolder.Margin = New System.Windows.Forms.Padding(4)
		Me.txtDocumentFolder.MaxLength = 0
		Me.txtDocumentFolder.Name = "txtDocumentFolder"
		Me.txtDocumentFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDocumentFolder.Size = New System.Drawing.Size(459, 26)
		Me.txtDocumentFolder.TabIndex = 261
		Me.txtDocumentFolder.Text = "txtDocumentFolder"
		'
		'lblTempAbout5
		'
		Me.lblTempAbout5.BackColor = System.Drawing.Color.Transparent
		Me.lblTempAbout5.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTempAbout5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTempAbout5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTempAbout5.Location = New System.Drawing.Point(152, 365)
		Me.lblTempAbout5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblTempAbout5.Name = "lblTempAbout5"
		Me.lblTempAbout5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTempAbout5.Size = New System.Drawing.Size(364, 21)
		Me.lblTempAbout5.TabIndex = 263
		Me.lblTempAbout5.Text = "Document files in Call From Screen"
		'
		'lblDocumentFolder
		'
		Me.lblDocumentFolder.BackColor = System.Drawing.Color.Transparent
		Me.lblDocumentFolder.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDocumentFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDocumentFolder.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDocumentFolder.Location = New System.Drawing.Point(TAB_DANCERS, 335)
		Me.lblDocumentFolder.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblDocumentFolder.Name = "lblDocumentFolder"
		Me.lblDocumentFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDocumentFolder.Size = New System.Drawing.Size(129, 21)
		Me.lblDocumentFolder.TabIndex = 260
		Me.lblDocumentFolder.Text = "Document files"
		Me.lblDocumentFolder.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'cmdFoldersDefaultAll
		'
		Me.cmdFoldersDefaultAll.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFoldersDefaultAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdFoldersDefaultAll.Location = New System.Drawing.Point(149, 402)
		Me.cmdFoldersDefaultAll.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdFoldersDefaultAll.Name = "cmdFoldersDefaultAll"
		Me.cmdFoldersDefaultAll.Size = New System.Drawing.Size(108, 31)
		Me.cmdFoldersDefaultAll.TabIndex = 259
		Me.cmdFoldersDefaultAll.Text = "Default All"
		Me.cmdFoldersDefaultAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdFoldersDefaultAll.UseVisualStyleBackColor = False
		'
		'cmdLyricsFolderBrowse
		'
		Me.cmdLyricsFolderBrowse.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLyricsFolderBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdLyricsFolderBrowse.Location = New System.Drawing.Point(629, 276)
		Me.cmdLyricsFolderBrowse.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdLyricsFolderBrowse.Name = "cmdLyricsFolderBrowse"
		Me.cmdLyricsFolderBrowse.Size = New System.Drawing.Size(87, 31)
		Me.cmdLyricsFolderBrowse.TabIndex = 109
		Me.cmdLyricsFolderBrowse.Text = "Browse..."
		Me.cmdLyricsFolderBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdLyricsFolderBrowse.UseVisualStyleBackColor = False
		'
		'txtLyricsFolder
		'
		Me.txtLyricsFolder.AcceptsReturn = True
		Me.txtLyricsFolder.BackColor = System.Drawing.SystemColors.Window
		Me.txtLyricsFolder.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLyricsFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtLyricsFolder.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLyricsFolder.Location = New System.Drawing.Point(149, 276)
		Me.txtLyricsFolder.Margin = New System.Windows.Forms.Padding(4)
		Me.txtLyricsFolder.MaxLength = 0
		Me.txtLyricsFolder.Name = "txtLyricsFolder"
		Me.txtLyricsFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLyricsFolder.Size = New System.Drawing.Size(459, 26)
		Me.txtLyricsFolder.TabIndex = 108
		Me.txtLyricsFolder.Text = "txtLyricsFolder"
		'
		'txtCueSheetFolder
		'
		Me.txtCueSheetFolder.AcceptsReturn = True
		Me.txtCueSheetFolder.BackColor = System.Drawing.SystemColors.Window
		Me.txtCueSheetFolder.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCueSheetFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCueSheetFolder.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCueSheetFolder.Location = New System.Drawing.Point(149, 217)
		Me.txtCueSheetFolder.Margin = New System.Windows.Forms.Padding(4)
		Me.txtCueSheetFolder.MaxLength = 0
		Me.txtCueSheetFolder.Name = "txtCueSheetFolder"
		Me.txtCueSheetFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCueSheetFolder.Size = New System.Drawing.Size(459, 26)
		Me.txtCueSheetFolder.TabIndex = 104
		Me.txtCueSheetFolder.Text = "txtCueSheetFolder"
		'
		'cmdCueSheetFolderBrowse
		'
		Me.cmdCueSheetFolderBrowse.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCueSheetFolderBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCueSheetFolderBrowse.Location = New System.Drawing.Point(629, 217)
		Me.cmdCueSheetFolderBrowse.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdCueSheetFolderBrowse.Name = "cmdCueSheetFolderBrowse"
		Me.cmdCueSheetFolderBrowse.Size = New System.Drawing.Size(87, 31)
		Me.cmdCueSheetFolderBrowse.TabIndex = 105
		Me.cmdCueSheetFolderBrowse.Text = "Browse..."
		Me.cmdCueSheetFolderBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdCueSheetFolderBrowse.UseVisualStyleBackColor = False
		'
		'txtMp3Folder
		'
		Me.txtMp3Folder.AcceptsReturn = True
		Me.txtMp3Folder.BackColor = System.Drawing.SystemColors.Window
		Me.txtMp3Folder.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMp3Folder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMp3Folder.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMp3Folder.Location = New System.Drawing.Point(149, 158)
		Me.txtMp3Folder.Margin = New System.Windows.Forms.Padding(4)
		Me.txtMp3Folder.MaxLength = 0
		Me.txtMp3Folder.Name = "txtMp3Folder"
		Me.txtMp3Folder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMp3Folder.Size = New System.Drawing.Size(459, 26)
		Me.txtMp3Folder.TabIndex = MAX_SIZE_DANCER
		Me.txtMp3Folder.Text = "txtMp3Folder"
		'
		'cmdMp3FolderBrowse
		'
		Me.cmdMp3FolderBrowse.BackColor = System.Drawing.SystemColors.Control
		Me.cmdMp3FolderBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdMp3FolderBrowse.Location = New System.Drawing.Point(629, 158)
		Me.cmdMp3FolderBrowse.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdMp3FolderBrowse.Name = "cmdMp3FolderBrowse"
		Me.cmdMp3FolderBrowse.Size = New System.Drawing.Size(87, 31)
		Me.cmdMp3FolderBrowse.TabIndex = 101
		Me.cmdMp3FolderBrowse.Text = "Browse..."
		Me.cmdMp3FolderBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdMp3FolderBrowse.UseVisualStyleBackColor = False
		'
		'cmdOutputFolderBrowse
		'
		Me.cmdOutputFolderBrowse.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOutputFolderBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOutputFolderBrowse.Location = New System.Drawing.Point(629, 39)
		Me.cmdOutputFolderBrowse.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdOutputFolderBrowse.Name = "cmdOutputFolderBrowse"
		Me.cmdOutputFolderBrowse.Size = New System.Drawing.Size(87, 31)
		Me.cmdOutputFolderBrowse.TabIndex = 94
		Me.cmdOutputFolderBrowse.Text = "Browse..."
		Me.cmdOutputFolderBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdOutputFolderBrowse.UseVisualStyleBackColor = False
		'
		'txtOutputFolder
		'
		Me.txtOutputFolder.AcceptsReturn = True
		Me.txtOutputFolder.BackColor = System.Drawing.SystemColors.Window
		Me.txtOutputFolder.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtOutputFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtOutputFolder.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtOutputFolder.Location = New System.Drawing.Point(149, 39)
		Me.txtOutputFolder.Margin = New System.Windows.Forms.Padding(4)
		Me.txtOutputFolder.MaxLength = 0
		Me.txtOutputFolder.Name = "txtOutputFolder"
		Me.txtOutputFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtOutputFolder.Size = New System.Drawing.Size(459, 26)
		Me.txtOutputFolder.TabIndex = 93
		Me.txtOutputFolder.Text = "txtOutputFolder"
		'
		'txtTempFolder
		'
		Me.txtTempFolder.AcceptsReturn = True
		Me.txtTempFolder.BackColor = System.Drawing.SystemColors.Window
		Me.txtTempFolder.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTempFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTempFolder.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTempFolder.Location = New System.Drawing.Point(149, 98)
		Me.txtTempFolder.Margin = New System.Windows.Forms.Padding(4)
		Me.txtTempFolder.MaxLength = 0
		Me.txtTempFolder.Name = "txtTempFolder"
		Me.txtTempFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTempFolder.Size = New System.Drawing.Size(459, 26)
		Me.txtTempFolder.TabIndex = 96
		Me.txtTempFolder.Text = "txtTempFolder"
		'
		'cmdTempFolderBrowse
		'
		Me.cmdTempFolderBrowse.BackColor = System.Drawing.SystemColors.Control
		Me.cmdTempFolderBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdTempFolderBrowse.Location = New System.Drawing.Point(629, 98)
		Me.cmdTempFolderBrowse.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdTempFolderBrowse.Name = "cmdTempFolderBrowse"
		Me.cmdTempFolderBrowse.Size = New System.Drawing.Size(87, 31)
		Me.cmdTempFolderBrowse.TabIndex = 97
		Me.cmdTempFolderBrowse.Text = "Browse..."
		Me.cmdTempFolderBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdTempFolderBrowse.UseVisualStyleBackColor = False
		'
		'lblTempAbout3
		'
		Me.lblTempAbout3.BackColor = System.Drawing.Color.Transparent
		Me.lblTempAbout3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTempAbout3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTempAbout3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTempAbout3.Location = New System.Drawing.Point(149, 308)
		Me.lblTempAbout3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblTempAbout3.Name = "lblTempAbout3"
		Me.lblTempAbout3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTempAbout3.Size = New System.Drawing.Size(364, 21)
		Me.lblTempAbout3.TabIndex = 110
		Me.lblTempAbout3.Text = "Lyrics files in Music Database"
		'
		'lblTempAbout2
		'
		Me.lblTempAbout2.BackColor = System.Drawing.Color.Transparent
		Me.lblTempAbout2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTempAbout2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTempAbout2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTempAbout2.Location = New System.Drawing.Point(149, 249)
		Me.lblTempAbout2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblTempAbout2.Name = "lblTempAbout2"
		Me.lblTempAbout2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTempAbout2.Size = New System.Drawing.Size(364, 21)
		Me.lblTempAbout2.TabIndex = 106
		Me.lblTempAbout2.Text = "Cue Sheet files in Music Database"
		'
		'lblTempAbout1
		'
		Me.lblTempAbout1.BackColor = System.Drawing.Color.Transparent
		Me.lblTempAbout1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTempAbout1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTempAbout1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTempAbout1.Location = New System.Drawing.Point(149, 190)
		Me.lblTempAbout1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblTempAbout1.Name = "lblTempAbout1"
		Me.lblTempAbout1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTempAbout1.Size = New System.Drawing.Size(364, 21)
		Me.lblTempAbout1.TabIndex = 102
		Me.lblTempAbout1.Text = "MP3 and WAV files in Music Database"
		'
		'lblCueSheetFolder
		'
		Me.lblCueSheetFolder.BackColor = System.Drawing.Color.Transparent
		Me.lblCueSheetFolder.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCueSheetFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCueSheetFolder.ForeColor = System.Drawing.SystemColors.ControlText
	End Sub
#End Region 
End Class
