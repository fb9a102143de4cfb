Partial Class frmPreferences
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        '
        'TabPage18
        '
        Me.TabPage18.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage18.Name = "TabPage18"
        Me.TabPage18.Size = New System.Drawing.Size(763, 471)
        Me.TabPage18.TabIndex = TAB_WEB
        Me.TabPage18.Text = "TabPage18"
        Me.TabPage18.UseVisualStyleBackColor = True
        '
        'TabPage19
        '
        Me.TabPage19.Controls.Add(Me.PanelMusic4)
        Me.TabPage19.Location = New System.Drawing.Point(4, 25)
        Me.TabPage19.Name = "TabPage19"
        Me.TabPage19.Size = New System.Drawing.Size(763, 471)
        Me.TabPage19.TabIndex = 18
        Me.TabPage19.Text = "TabPage19"
        Me.TabPage19.UseVisualStyleBackColor = True
        '
        'PanelMusic4
        '
        Me.PanelMusic4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelMusic4.Controls.Add(Me.cmdMusicPreviewFont)
        Me.PanelMusic4.Controls.Add(Me.GroupBoxEx2)
        Me.PanelMusic4.Controls.Add(Me.chkMusicShowSingerBarIfPatter)
        Me.PanelMusic4.Controls.Add(Me.chkMusicUseGenreProseNames)
        Me.PanelMusic4.Controls.Add(Me.comboNSecDelay)
        Me.PanelMusic4.Controls.Add(Me.chkMusicRatingNumericOnly)
        Me.PanelMusic4.Controls.Add(Me.chkMusicDelayAndPlay)
        Me.PanelMusic4.Controls.Add(Me.lblNSecDelay)
        Me.PanelMusic4.Controls.Add(Me.lblNSecBefore)
        Me.PanelMusic4.Controls.Add(Me.comboNSecBefore)
        Me.PanelMusic4.Controls.Add(Me.chkMusicShowRpm)
        Me.PanelMusic4.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelMusic4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PanelMusic4.Location = New System.Drawing.Point(8, 8)
        Me.PanelMusic4.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelMusic4.Name = "PanelMusic4"
        Me.PanelMusic4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelMusic4.Size = New System.Drawing.Size(941, 475)
        Me.PanelMusic4.TabIndex = 115
        '
        'cmdMusicPreviewFont
        '
        Me.cmdMusicPreviewFont.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMusicPreviewFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMusicPreviewFont.Location = New System.Drawing.Point(45, 156)
        Me.cmdMusicPreviewFont.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdMusicPreviewFont.Name = "cmdMusicPreviewFont"
        Me.cmdMusicPreviewFont.Size = New System.Drawing.Size(140, 31)
        Me.cmdMusicPreviewFont.TabIndex = 244
        Me.cmdMusicPreviewFont.Text = "Preview Font"
        Me.cmdMusicPreviewFont.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdMusicPreviewFont.UseVisualStyleBackColor = False
        '
        'GroupBoxEx2
        '
        Me.GroupBoxEx2.BackgroundPanelImage = Nothing
        Me.GroupBoxEx2.Controls.Add(Me.cmdChangeMusicHistorySeconds)
        Me.GroupBoxEx2.Controls.Add(Me.chkMusicHistoryDoNotAddIfPlaylist)
        Me.GroupBoxEx2.Controls.Add(Me.chkMusicHistoryMoreThanNSec)
        Me.GroupBoxEx2.DrawGroupBorder = False
        Me.GroupBoxEx2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBoxEx2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxEx2.GroupBorderColor = System.Drawing.Color.Black
        Me.GroupBoxEx2.GroupPanelColor = System.Drawing.SystemColors.Control
        Me.GroupBoxEx2.GroupPanelShape = GroupBoxEx.PanelType.Rounded
        Me.GroupBoxEx2.Location = New System.Drawing.Point(43, 208)
        Me.GroupBoxEx2.Name = "GroupBoxEx2"
        Me.GroupBoxEx2.Size = New System.Drawing.Size(512, 122)
        Me.GroupBoxEx2.TabIndex = 243
        Me.GroupBoxEx2.TabStop = False
        Me.GroupBoxEx2.Text = "History List"
        Me.GroupBoxEx2.TextBackColor = System.Drawing.Color.White
        Me.GroupBoxEx2.TextBorderColor = System.Drawing.Color.Black
        '
        'chkMusicHistoryDoNotAddIfPlaylist
        '
        Me.chkMusicHistoryDoNotAddIfPlaylist.BackColor = System.Drawing.Color.Transparent
        Me.chkMusicHistoryDoNotAddIfPlaylist.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMusicHistoryDoNotAddIfPlaylist.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMusicHistoryDoNotAddIfPlaylist.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMusicHistoryDoNotAddIfPlaylist.Location = New System.Drawing.Point(32, 72)
        Me.chkMusicHistoryDoNotAddIfPlaylist.Margin = New System.Windows.Forms.Padding(4)
        Me.chkMusicHistoryDoNotAddIfPlaylist.Name = "chkMusicHistoryDoNotAddIfPlaylist"
        Me.chkMusicHistoryDoNotAddIfPlaylist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMusicHistoryDoNotAddIfPlaylist.Size = New System.Drawing.Size(673, 21)
        Me.chkMusicHistoryDoNotAddIfPlaylist.TabIndex = 163
        Me.chkMusicHistoryDoNotAddIfPlaylist.Text = "Do not add if Quick List is in playlist mode"
        Me.chkMusicHistoryDoNotAddIfPlaylist.UseVisualStyleBackColor = False
        '
        'chkMusicHistoryMoreThanNSec
        '
        Me.chkMusicHistoryMoreThanNSec.BackColor = System.Drawing.Color.Transparent
        Me.chkMusicHistoryMoreThanNSec.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMusicHistoryMoreThanNSec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMusicHistoryMoreThanNSec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMusicHistoryMoreThanNSec.Location = New System.Drawing.Point(32, 42)
        Me.chkMusicHistoryMoreThanNSec.Margin = New System.Windows.Forms.Padding(4)
        Me.chkMusicHistoryMoreThanNSec.Name = "chkMusicHistoryMoreThanNSec"
        Me.chkMusicHistoryMoreThanNSec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMusicHistoryMoreThanNSec.Size = New System.Drawing.Size(673, 21)
        Me.chkMusicHistoryMoreThanNSec.TabIndex = 161
        Me.chkMusicHistoryMoreThanNSec.Text = "Add only if played for more than N seconds"
        Me.chkMusicHistoryMoreThanNSec.UseVisualStyleBackColor = False
        '
        'PanelSectionHeader
        '
        Me.PanelSectionHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PanelSectionHeader.Controls.Add(Me.lblSectionHeader)
        Me.PanelSectionHeader.Controls.Add(Me.cmdHelp)
        Me.PanelSectionHeader.Location = New System.Drawing.Point(48, 253)
        Me.PanelSectionHeader.Name = "PanelSectionHeader"
        Me.PanelSectionHeader.Size = New System.Drawing.Size(467, 62)
        Me.PanelSectionHeader.TabIndex = 242
        '
        'cmdHelp
        '
        Me.cmdHelp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelp.Location = New System.Drawing.Point(248, 5)
        Me.cmdHelp.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(154, 31)
        Me.cmdHelp.TabIndex = 244
        Me.cmdHelp.Text = "Help - This Tab"
        Me.cmdHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdHelp.UseVisualStyleBackColor = False
        '
        'PanelOuter
        '
        Me.PanelOuter.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PanelOuter.Controls.Add(Me.TabControl1)
        Me.PanelOuter.Location = New System.Drawing.Point(78, 12)
        Me.PanelOuter.Name = "PanelOuter"
        Me.PanelOuter.Size = New System.Drawing.Size(1330, 539)
        Me.PanelOuter.TabIndex = 243
        '
        'frmPreferences
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8!, 16!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1081, 563)
        Me.Controls.Add(Me.PanelOuter)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.PanelSectionHeader)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(241, 130)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPreferences"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CSDS Preferences"
        Me.PanelCallFromScreen.ResumeLayout(False)
        Me.PanelColors1.ResumeLayout(False)
        Me.PanelColors1.PerformLayout()
        Me.ToolbarSample.ResumeLayout(False)
        Me.ToolbarSample.PerformLayout()
        Me.PanelDates.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.PanelDisplay.ResumeLayout(False)
        Me.PanelDisplay.PerformLayout()
        CType(Me.imageMainWindowBackground, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMusic1.ResumeLayout(False)
        Me.GroupBoxEx1.ResumeLayout(False)
        CType(Me.ImageOptOutputWinamp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMusic2.ResumeLayout(False)
        Me.GroupBoxMusicCueSheets.ResumeLayout(False)
        Me.PanelSequences.ResumeLayout(False)
        Me.PanelSequences.PerformLayout()
        Me.PanelTimerParent.ResumeLayout(False)
        Me.GroupBoxTimerBreak.ResumeLayout(False)
        CType(Me.UpDownSecondsBreak, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDownMinutesBreak, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxTimerTip.ResumeLayout(False)
        CType(Me.UpDownMinutesTip, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDownSecondsTip, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelWeb.ResumeLayout(False)
        Me.PanelMiscellaneous.ResumeLayout(False)
        Me.PanelMiscellaneous.PerformLayout()
        Me.PanelCallExecution.ResumeLayout(False)
        Me.GroupBoxFonts.ResumeLayout(False)
        Me.GroupBoxFolders.ResumeLayout(False)
        Me.GroupBoxFolders.PerformLayout()
        Me.GroupBoxDancers.ResumeLayout(False)
        Me.GroupBoxDancers.PerformLayout()
        CType(Me.NumericUpDownSmall, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownNormal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureSmall, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureNormal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBarSmall, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBarNormal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureHidden, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxColorScheme.ResumeLayout(False)
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelProgramUpdates.ResumeLayout(False)
        Me.PanelColors2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.PanelCmpFadeSample.ResumeLayout(False)
        Me.PanelCmpPauseSample.ResumeLayout(False)
        Me.PanelCmpPlaySample.ResumeLayout(False)
        Me.PanelCmpStopSample.ResumeLayout(False)
        Me.PanelSd.ResumeLayout(False)
        Me.PanelMusic3.ResumeLayout(False)
        Me.PanelMusic3.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage11.ResumeLayout(False)
        Me.TabPage12.ResumeLayout(False)
        Me.TabPage13.ResumeLayout(False)
        Me.TabPage14.ResumeLayout(False)
        Me.TabPage15.ResumeLayout(False)
        Me.TabPage16.ResumeLayout(False)
        Me.TabPage17.ResumeLayout(False)
        Me.TabPage18.ResumeLayout(False)
        Me.TabPage19.ResumeLayout(False)
        Me.PanelMusic4.ResumeLayout(False)
        Me.GroupBoxEx2.ResumeLayout(False)
        Me.PanelSectionHeader.ResumeLayout(False)
        Me.PanelSectionHeader.PerformLayout()
        Me.PanelOuter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
