Partial Class frmMusicPlayer
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form. 
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMusicPlayer))
        Me.lblChoreographerAndYear.Text = "lblChoreographerAndYear"
        Me.lblDuration.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDuration.AutoSize = True
        Me.lblDuration.BackColor = System.Drawing.Color.Transparent
        Me.lblDuration.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDuration.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDuration.Location = New System.Drawing.Point(432, 180)
        Me.lblDuration.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDuration.Name = "lblDuration"
        Me.lblDuration.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDuration.Size = New System.Drawing.Size(76, 17)
        Me.lblDuration.TabIndex = 11
        Me.lblDuration.Text = "lblDuration"
        Me.lblDuration.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMusicTitleHidden
        '
        Me.lblMusicTitleHidden.AutoSize = True
        Me.lblMusicTitleHidden.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblMusicTitleHidden.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMusicTitleHidden.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMusicTitleHidden.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblMusicTitleHidden.Location = New System.Drawing.Point(213, TRR_INTERVAL_SMALL)
        Me.lblMusicTitleHidden.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMusicTitleHidden.Name = "lblMusicTitleHidden"
        Me.lblMusicTitleHidden.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMusicTitleHidden.Size = New System.Drawing.Size(132, 19)
        Me.lblMusicTitleHidden.TabIndex = 3
        Me.lblMusicTitleHidden.Text = "lblMusicTitleHidden"
        Me.lblMusicTitleHidden.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblMusicTitleHidden.Visible = False
        '
        'lblComments
        '
        Me.lblComments.BackColor = System.Drawing.Color.Transparent
        Me.lblComments.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblComments.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblComments.Location = New System.Drawing.Point(11, 59)
        Me.lblComments.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblComments.Name = "lblComments"
        Me.lblComments.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblComments.Size = New System.Drawing.Size(524, 31)
        Me.lblComments.TabIndex = 8
        Me.lblComments.Text = "lblComments"
        Me.lblComments.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'imageCurrentPlayer
        '
        Me.imageCurrentPlayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.imageCurrentPlayer.Image = CType(resources.GetObject("imageCurrentPlayer.Image"), System.Drawing.Image)
        Me.imageCurrentPlayer.Location = New System.Drawing.Point(0, 22)
        Me.imageCurrentPlayer.Margin = New System.Windows.Forms.Padding(4)
        Me.imageCurrentPlayer.Name = "imageCurrentPlayer"
        Me.imageCurrentPlayer.Size = New System.Drawing.Size(43, 39)
        Me.imageCurrentPlayer.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imageCurrentPlayer.TabIndex = 226
        Me.imageCurrentPlayer.TabStop = False
        '
        'lblMusicTitle
        '
        Me.lblMusicTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblMusicTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMusicTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMusicTitle.ForeColor = System.Drawing.Color.Black
        Me.lblMusicTitle.Location = New System.Drawing.Point(32, 30)
        Me.lblMusicTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMusicTitle.Name = "lblMusicTitle"
        Me.lblMusicTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMusicTitle.Size = New System.Drawing.Size(481, 26)
        Me.lblMusicTitle.TabIndex = 9
        Me.lblMusicTitle.Text = "lblMusicTitle"
        Me.lblMusicTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdDelayBeforePlay
        '
        Me.cmdDelayBeforePlay.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelayBeforePlay.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelayBeforePlay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelayBeforePlay.Location = New System.Drawing.Point(369, 207)
        Me.cmdDelayBeforePlay.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdDelayBeforePlay.Name = "cmdDelayBeforePlay"
        Me.cmdDelayBeforePlay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelayBeforePlay.Size = New System.Drawing.Size(77, TSU_INTERVAL_SMALL)
        Me.cmdDelayBeforePlay.TabIndex = 17
        Me.cmdDelayBeforePlay.Text = "Delay  " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "+ Play"
        Me.cmdDelayBeforePlay.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdDelayBeforePlay.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdDelayBeforePlay.UseVisualStyleBackColor = True
        '
        'lblLabelAndNumber
        '
        Me.lblLabelAndNumber.BackColor = System.Drawing.Color.Transparent
        Me.lblLabelAndNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLabelAndNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLabelAndNumber.Location = New System.Drawing.Point(21, TRR_INTERVAL_SMALL)
        Me.lblLabelAndNumber.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLabelAndNumber.Name = "lblLabelAndNumber"
        Me.lblLabelAndNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLabelAndNumber.Size = New System.Drawing.Size(492, 26)
        Me.lblLabelAndNumber.TabIndex = 5
        Me.lblLabelAndNumber.Text = "lblLabelAndNumber"
        Me.lblLabelAndNumber.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFlags
        '
        Me.lblFlags.BackColor = System.Drawing.Color.Transparent
        Me.lblFlags.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFlags.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFlags.Location = New System.Drawing.Point(83, 300)
        Me.lblFlags.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFlags.Name = "lblFlags"
        Me.lblFlags.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFlags.Size = New System.Drawing.Size(357, 86)
        Me.lblFlags.TabIndex = 4
        Me.lblFlags.Text = "lblFlags"
        '
        'lblNoMusicFileIsLoaded
        '
        Me.lblNoMusicFileIsLoaded.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblNoMusicFileIsLoaded.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNoMusicFileIsLoaded.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNoMusicFileIsLoaded.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoMusicFileIsLoaded.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblNoMusicFileIsLoaded.Location = New System.Drawing.Point(32, 79)
        Me.lblNoMusicFileIsLoaded.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNoMusicFileIsLoaded.Name = "lblNoMusicFileIsLoaded"
        Me.lblNoMusicFileIsLoaded.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNoMusicFileIsLoaded.Size = New System.Drawing.Size(560, 37)
        Me.lblNoMusicFileIsLoaded.TabIndex = 12
        Me.lblNoMusicFileIsLoaded.Text = "No music file loaded"
        Me.lblNoMusicFileIsLoaded.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TimerAfterPlay
        '
        Me.TimerAfterPlay.Interval = 2000
        '
        'frmMusicPlayer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(643, 592)
        Me.Controls.Add(Me.cmdFlags)
        Me.Controls.Add(Me.panelRating)
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.panelTimer)
        Me.Controls.Add(Me.panelMediaPlayer)
        Me.Controls.Add(Me.lblNoMusicFileIsLoaded)
        Me.Controls.Add(Me.lblFlags)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 30)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMusicPlayer"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "-"
        Me.Text = "frmMusicPlayer"
        CType(Me.TrackBarHeight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelRating.ResumeLayout(False)
        Me.panelRating.PerformLayout()
        Me.SSTab1.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        Me.PanelLoad.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.PanelControls.ResumeLayout(False)
        Me.PanelSubControlVolume.ResumeLayout(False)
        Me.PanelSubControlPitch.ResumeLayout(False)
        Me.PanelSubControlPitch.PerformLayout()
        Me.PanelSubControlHelp.ResumeLayout(False)
        Me.PanelSubControlHelp.PerformLayout()
        Me.PanelSubControlBalance.ResumeLayout(False)
        Me.PanelSubControlTempo.ResumeLayout(False)
        Me.PanelSubControlTempo.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.PanelMixer.ResumeLayout(False)
        Me.PanelMixer.PerformLayout()
        CType(Me.TrackBarWaveBalance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBarMixerVolume, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imageMute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imageNotMute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imageSpeakerLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imageSpeakerRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBarWaveVolume, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxOverallTempo.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.PanelLoop.ResumeLayout(False)
        Me.PanelLoop.PerformLayout()
        Me.panelSpinLoopStart.ResumeLayout(False)
        CType(Me.UdLoopStart3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UdLoopStart2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UdLoopStart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UdLoopStart0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelSpinLoopEnd.ResumeLayout(False)
        CType(Me.UdLoopEnd2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UdLoopEnd1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UdLoopEnd0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UdLoopEnd3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.PanelTabPlayer.ResumeLayout(False)
        Me.PanelTabPlayer.PerformLayout()
        CType(Me.ImageOptOutputWindowsMedia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageOptOutputDirectShow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageOptOutputWinamp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageOptOutputWindowsApi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.PanelBpm.ResumeLayout(False)
        CType(Me.pictProgressBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.PanelMarkers.ResumeLayout(False)
        Me.PanelMarkers.PerformLayout()
        CType(Me.GridMarkers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.PanelHelp.ResumeLayout(False)
        Me.panelTimer.ResumeLayout(False)
        Me.PanelTimerControl.ResumeLayout(False)
        Me.panelMediaPlayer.ResumeLayout(False)
        Me.panelMediaPlayer.PerformLayout()
        Me.panelPlayer.ResumeLayout(False)
        Me.panelPlayerStatus.ResumeLayout(False)
        Me.panelShowMarkers.ResumeLayout(False)
        CType(Me.TrackBarTrackPos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelEffectiveBpm.ResumeLayout(False)
        Me.panelRpm.ResumeLayout(False)
        CType(Me.imageCurrentPlayer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
