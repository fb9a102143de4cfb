<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMusicListen
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents TimerScrollUpdate As System.Windows.Forms.Timer
	Public WithEvents TimerFadeOut As System.Windows.Forms.Timer
	Public WithEvents ToolbarBottom As System.Windows.Forms.ToolStrip
	Public WithEvents lblPlayerTime As System.Windows.Forms.Label

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdChangePlayerType = New System.Windows.Forms.Button
        Me.TimerScrollUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.TimerFadeOut = New System.Windows.Forms.Timer(Me.components)
        Me.ToolbarBottom = New System.Windows.Forms.ToolStrip
        Me.lblPlayerTime = New System.Windows.Forms.Label
        Me.TrackBarTrackPos = New System.Windows.Forms.TrackBar
        Me.lblComments = New System.Windows.Forms.Label
        Me.ToolbarEdit = New System.Windows.Forms.ToolStrip
        Me.NowPlayingControl1 = New csds2.NowPlayingControl
        CType(Me.TrackBarTrackPos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Location = New System.Drawing.Point(458, 97)
        Me.cmdClose.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(133, 31)
        Me.cmdClose.TabIndex = 8
        Me.cmdClose.Text = " Close (Esc)"
        Me.cmdClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdClose, "Close Window (Esc or F12)")
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdChangePlayerType
        '
        Me.cmdChangePlayerType.BackColor = System.Drawing.SystemColors.Control
        Me.cmdChangePlayerType.Location = New System.Drawing.Point(417, 97)
        Me.cmdChangePlayerType.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdChangePlayerType.Name = "cmdChangePlayerType"
        Me.cmdChangePlayerType.Size = New System.Drawing.Size(33, 31)
        Me.cmdChangePlayerType.TabIndex = 243
        Me.cmdChangePlayerType.TabStop = False
        Me.cmdChangePlayerType.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdChangePlayerType, "Select player for Listen")
        Me.cmdChangePlayerType.UseVisualStyleBackColor = False
        '
        'ToolbarBottom
        '
        Me.ToolbarBottom.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ToolbarBottom.CanOverflow = False
        Me.ToolbarBottom.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarBottom.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolbarBottom.Location = New System.Drawing.Point(240, 97)
        Me.ToolbarBottom.Name = "ToolbarBottom"
        Me.ToolbarBottom.Size = New System.Drawing.Size(102, 25)
        Me.ToolbarBottom.TabIndex = 0
        '
        'lblPlayerTime
        '
        Me.lblPlayerTime.BackColor = System.Drawing.Color.Transparent
        Me.lblPlayerTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPlayerTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlayerTime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPlayerTime.Location = New System.Drawing.Point(483, 58)
        Me.lblPlayerTime.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPlayerTime.Name = "lblPlayerTime"
        Me.lblPlayerTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPlayerTime.Size = New System.Drawing.Size(112, 20)
        Me.lblPlayerTime.TabIndex = 4
        Me.lblPlayerTime.Text = "lblPlayerTime"
        Me.lblPlayerTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TrackBarTrackPos
        '
        Me.TrackBarTrackPos.AutoSize = False
        Me.TrackBarTrackPos.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TrackBarTrackPos.LargeChange = 1
        Me.TrackBarTrackPos.Location = New System.Drawing.Point(11, 58)
        Me.TrackBarTrackPos.Margin = New System.Windows.Forms.Padding(4)
        Me.TrackBarTrackPos.Name = "TrackBarTrackPos"
        Me.TrackBarTrackPos.Size = New System.Drawing.Size(490, 32)
        Me.TrackBarTrackPos.TabIndex = 35
        Me.TrackBarTrackPos.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'lblComments
        '
        Me.lblComments.AutoSize = True
        Me.lblComments.BackColor = System.Drawing.Color.Transparent
        Me.lblComments.Location = New System.Drawing.Point(21, 37)
        Me.lblComments.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblComments.Name = "lblComments"
        Me.lblComments.Size = New System.Drawing.Size(88, 17)
        Me.lblComments.TabIndex = 36
        Me.lblComments.Text = "lblComments"
        '
        'ToolbarEdit
        '
        Me.ToolbarEdit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ToolbarEdit.CanOverflow = False
        Me.ToolbarEdit.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarEdit.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolbarEdit.Location = New System.Drawing.Point(16, 97)
        Me.ToolbarEdit.Name = "ToolbarEdit"
        Me.ToolbarEdit.Size = New System.Drawing.Size(102, 25)
        Me.ToolbarEdit.TabIndex = 37
        '
        'NowPlayingControl1
        '
        Me.NowPlayingControl1.Location = New System.Drawing.Point(11, 10)
        Me.NowPlayingControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.NowPlayingControl1.Name = "NowPlayingControl1"
        Me.NowPlayingControl1.Size = New System.Drawing.Size(460, 19)
        Me.NowPlayingControl1.TabIndex = 9
        Me.NowPlayingControl1.TimeIsVisible = True
        '
        'frmMusicListen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(604, 143)
        Me.Controls.Add(Me.cmdChangePlayerType)
        Me.Controls.Add(Me.ToolbarEdit)
        Me.Controls.Add(Me.lblComments)
        Me.Controls.Add(Me.NowPlayingControl1)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.ToolbarBottom)
        Me.Controls.Add(Me.TrackBarTrackPos)
        Me.Controls.Add(Me.lblPlayerTime)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 29)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMusicListen"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmMusicListen"
        CType(Me.TrackBarTrackPos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub
#End Region
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents NowPlayingControl1 As csds2.NowPlayingControl
    Friend WithEvents TrackBarTrackPos As System.Windows.Forms.TrackBar
    Friend WithEvents lblComments As System.Windows.Forms.Label
    Public WithEvents ToolbarEdit As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdChangePlayerType As System.Windows.Forms.Button
End Class
