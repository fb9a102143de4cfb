<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMusicItemFlags
	Inherits System.Windows.Forms.Form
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
	Public WithEvents PanelRightButtons As System.Windows.Forms.Panel
    Public WithEvents PanelLeftButtons As System.Windows.Forms.Panel
	Public WithEvents lblTitle As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.PanelRightButtons = New System.Windows.Forms.Panel
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.PanelLeftButtons = New System.Windows.Forms.Panel
		Me.cmdReset = New System.Windows.Forms.Button
		Me.cmdHelpFlags = New System.Windows.Forms.Button
		Me.cmdClearAll = New System.Windows.Forms.Button
		Me.cmdEdit = New System.Windows.Forms.Button
		Me.lblTitle = New System.Windows.Forms.Label
		Me.PanelRightButtons.SuspendLayout()
		Me.PanelLeftButtons.SuspendLayout()
		Me.SuspendLayout()
		Me.PanelRightButtons.BackColor = System.Drawing.Color.FromARGB(CType(255, Byte), CType(255, Byte), CType(192, Byte))
		Me.PanelRightButtons.Controls.Add(cmdCancel)
		Me.PanelRightButtons.Controls.Add(cmdOK)
		Me.PanelRightButtons.Cursor = System.Windows.Forms.Cursors.Default
		Me.PanelRightButtons.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PanelRightButtons.Location = New System.Drawing.Point(523, 177)
		Me.PanelRightButtons.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.PanelRightButtons.Name = "PanelRightButtons"
		Me.PanelRightButtons.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PanelRightButtons.Size = New System.Drawing.Size(108, 70)
		Me.PanelRightButtons.TabIndex = 6
		Me.PanelRightButtons.Text = "PanelRightButtons"
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Location = New System.Drawing.Point(0, 39)
		Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(108, 31)
		Me.cmdCancel.TabIndex = 1
		Me.cmdCancel.Text = "  &Cancel"
		Me.cmdCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdCancel.UseVisualStyleBackColor = False
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Location = New System.Drawing.Point(0, 1)
		Me.cmdOK.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.Size = New System.Drawing.Size(108, 31)
		Me.cmdOK.TabIndex = 0
		Me.cmdOK.Text = "  &OK"
		Me.cmdOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdOK.UseVisualStyleBackColor = False
		Me.PanelLeftButtons.BackColor = System.Drawing.Color.FromARGB(CType(255, Byte), CType(192, Byte), CType(192, Byte))
		Me.PanelLeftButtons.Controls.Add(cmdReset)
		Me.PanelLeftButtons.Controls.Add(cmdHelpFlags)
		Me.PanelLeftButtons.Controls.Add(cmdClearAll)
		Me.PanelLeftButtons.Controls.Add(cmdEdit)
		Me.PanelLeftButtons.Cursor = System.Windows.Forms.Cursors.Default
		Me.PanelLeftButtons.ForeColor = System.Drawing.Color.FromARGB(CType(255, Byte), CType(255, Byte), CType(192, Byte))
		Me.PanelLeftButtons.Location = New System.Drawing.Point(11, 187)
		Me.PanelLeftButtons.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.PanelLeftButtons.Name = "PanelLeftButtons"
		Me.PanelLeftButtons.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PanelLeftButtons.Size = New System.Drawing.Size(236, 70)
		Me.PanelLeftButtons.TabIndex = 2
		Me.PanelLeftButtons.Text = "PanelLeftButtons"
		Me.cmdReset.BackColor = System.Drawing.SystemColors.Control
		Me.cmdReset.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdReset.Location = New System.Drawing.Point(0, 1)
		Me.cmdReset.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.cmdReset.Name = "cmdReset"
		Me.cmdReset.Size = New System.Drawing.Size(108, 31)
		Me.cmdReset.TabIndex = 0
		Me.cmdReset.Text = "  Reset"
		Me.cmdReset.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdReset.UseVisualStyleBackColor = False
		Me.cmdHelpFlags.BackColor = System.Drawing.SystemColors.Control
		Me.cmdHelpFlags.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdHelpFlags.Location = New System.Drawing.Point(0, 39)
		Me.cmdHelpFlags.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.cmdHelpFlags.Name = "cmdHelpFlags"
		Me.cmdHelpFlags.Size = New System.Drawing.Size(108, 31)
		Me.cmdHelpFlags.TabIndex = 2
		Me.cmdHelpFlags.Text = "  Help"
		Me.cmdHelpFlags.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdHelpFlags.UseVisualStyleBackColor = False
		Me.cmdClearAll.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClearAll.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClearAll.Location = New System.Drawing.Point(128, 0)
		Me.cmdClearAll.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.cmdClearAll.Name = "cmdClearAll"
		Me.cmdClearAll.Size = New System.Drawing.Size(108, 31)
		Me.cmdClearAll.TabIndex = 1
		Me.cmdClearAll.Text = "  Clear All"
		Me.cmdClearAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdClearAll.UseVisualStyleBackColor = False
		Me.cmdEdit.BackColor = System.Drawing.SystemColors.Control
		Me.cmdEdit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEdit.Location = New System.Drawing.Point(128, 39)
		Me.cmdEdit.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.cmdEdit.Name = "cmdEdit"
		Me.cmdEdit.Size = New System.Drawing.Size(108, 31)
		Me.cmdEdit.TabIndex = 3
		Me.cmdEdit.Text = "Edit Flags"
		Me.cmdEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdEdit.UseVisualStyleBackColor = False
		Me.lblTitle.AutoSize = True
		Me.lblTitle.BackColor = System.Drawing.Color.Transparent
		Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTitle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTitle.Location = New System.Drawing.Point(21, 10)
		Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblTitle.Name = "lblTitle"
		Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTitle.Size = New System.Drawing.Size(66, 20)
		Me.lblTitle.TabIndex = 0
		Me.lblTitle.Text = "lblTitle"
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(647, 258)
		Me.Controls.Add(PanelRightButtons)
		Me.Controls.Add(PanelLeftButtons)
		Me.Controls.Add(lblTitle)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmMusicItemFlags"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "frmMusicItemFlags"
		Me.PanelRightButtons.ResumeLayout(False)
		Me.PanelLeftButtons.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents cmdReset As System.Windows.Forms.Button
	Friend WithEvents cmdHelpFlags As System.Windows.Forms.Button
	Friend WithEvents cmdClearAll As System.Windows.Forms.Button
	Friend WithEvents cmdEdit As Button
#End Region 
End Class
