<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.Drawing.ToolboxBitmap(GetType(NowPlayingControl), "NowPlayingControl.ToolboxBitmap")> _
Partial Class NowPlayingControl
	Inherits System.Windows.Forms.UserControl
#Region "Windows Form Designer generated code "
	'UserControl overrides dispose to clean up the component list.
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
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	Friend WithEvents lblCurTime As System.Windows.Forms.Label
	Friend WithEvents GroupBoxTime As System.Windows.Forms.GroupBox
	Friend WithEvents lblIdStr As System.Windows.Forms.Label
	Friend WithEvents lblTitle As System.Windows.Forms.Label
	Friend WithEvents lblStatus As System.Windows.Forms.Label
	Friend WithEvents GroupBoxNowPlaying As System.Windows.Forms.GroupBox
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBoxTime = New System.Windows.Forms.GroupBox
        Me.lblCurTime = New System.Windows.Forms.Label
        Me.GroupBoxNowPlaying = New System.Windows.Forms.GroupBox
        Me.lblIdStr = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.GroupBoxTime.SuspendLayout()
        Me.GroupBoxNowPlaying.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxTime
        '
        Me.GroupBoxTime.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBoxTime.Controls.Add(Me.lblCurTime)
        Me.GroupBoxTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxTime.Location = New System.Drawing.Point(352, -6)
        Me.GroupBoxTime.Name = "GroupBoxTime"
        Me.GroupBoxTime.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxTime.Size = New System.Drawing.Size(121, 25)
        Me.GroupBoxTime.TabIndex = 4
        Me.GroupBoxTime.TabStop = False
        '
        'lblCurTime
        '
        Me.lblCurTime.AutoSize = True
        Me.lblCurTime.BackColor = System.Drawing.Color.Transparent
        Me.lblCurTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurTime.Location = New System.Drawing.Point(0, 8)
        Me.lblCurTime.Name = "lblCurTime"
        Me.lblCurTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurTime.Size = New System.Drawing.Size(72, 17)
        Me.lblCurTime.TabIndex = 5
        Me.lblCurTime.Text = "00:00.000"
        '
        'GroupBoxNowPlaying
        '
        Me.GroupBoxNowPlaying.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBoxNowPlaying.Controls.Add(Me.lblIdStr)
        Me.GroupBoxNowPlaying.Controls.Add(Me.lblTitle)
        Me.GroupBoxNowPlaying.Controls.Add(Me.lblStatus)
        Me.GroupBoxNowPlaying.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxNowPlaying.Location = New System.Drawing.Point(0, -6)
        Me.GroupBoxNowPlaying.Name = "GroupBoxNowPlaying"
        Me.GroupBoxNowPlaying.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxNowPlaying.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxNowPlaying.Size = New System.Drawing.Size(345, 25)
        Me.GroupBoxNowPlaying.TabIndex = 0
        Me.GroupBoxNowPlaying.TabStop = False
        '
        'lblIdStr
        '
        Me.lblIdStr.AutoSize = True
        Me.lblIdStr.BackColor = System.Drawing.Color.Transparent
        Me.lblIdStr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIdStr.ForeColor = System.Drawing.Color.Black
        Me.lblIdStr.Location = New System.Drawing.Point(152, 8)
        Me.lblIdStr.Name = "lblIdStr"
        Me.lblIdStr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIdStr.Size = New System.Drawing.Size(51, 17)
        Me.lblIdStr.TabIndex = 3
        Me.lblIdStr.Text = "lblIdStr"
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Black
        Me.lblTitle.Location = New System.Drawing.Point(80, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(57, 17)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "lblTitle"
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatus.ForeColor = System.Drawing.Color.Black
        Me.lblStatus.Location = New System.Drawing.Point(8, 8)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatus.Size = New System.Drawing.Size(96, 17)
        Me.lblStatus.TabIndex = 1
        Me.lblStatus.Text = "Now playing..."
        '
        'NowPlayingControl
        '
        Me.Controls.Add(Me.GroupBoxTime)
        Me.Controls.Add(Me.GroupBoxNowPlaying)
        Me.Name = "NowPlayingControl"
        Me.Size = New System.Drawing.Size(523, 19)
        Me.GroupBoxTime.ResumeLayout(False)
        Me.GroupBoxTime.PerformLayout()
        Me.GroupBoxNowPlaying.ResumeLayout(False)
        Me.GroupBoxNowPlaying.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
