<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmPermuteEdit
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
	Public WithEvents txtCallName As System.Windows.Forms.TextBox
	Public WithEvents lblStartSpots As System.Windows.Forms.Label
	Public WithEvents lblTableTop As System.Windows.Forms.Label
	Public WithEvents GroupBoxMovementTable As System.Windows.Forms.GroupBox
	Public WithEvents GroupBoxStartSpots As System.Windows.Forms.GroupBox
	Public WithEvents lblCallName As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmd2x4 = New System.Windows.Forms.Button
        Me.txtCallName = New System.Windows.Forms.TextBox
        Me.GroupBoxMovementTable = New System.Windows.Forms.GroupBox
        Me.GridAfter = New DevExpress.XtraGrid.GridControl
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.GridStartSpots = New DevExpress.XtraGrid.GridControl
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.lblStartSpots = New System.Windows.Forms.Label
        Me.lblTableTop = New System.Windows.Forms.Label
        Me.GroupBoxStartSpots = New System.Windows.Forms.GroupBox
        Me.cmdReset = New System.Windows.Forms.Button
        Me.cmdInvert = New System.Windows.Forms.Button
        Me.cmdClearAll = New System.Windows.Forms.Button
        Me.cmdSetAll = New System.Windows.Forms.Button
        Me.lblCallName = New System.Windows.Forms.Label
        Me.cmdCancelEdits = New System.Windows.Forms.Button
        Me.cmdContinue = New System.Windows.Forms.Button
        Me.cmdBack = New System.Windows.Forms.Button
        Me.GroupBoxMovementTable.SuspendLayout()
        CType(Me.GridAfter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridStartSpots, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxStartSpots.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmd2x4
        '
        Me.cmd2x4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd2x4.Location = New System.Drawing.Point(304, 143)
        Me.cmd2x4.Name = "cmd2x4"
        Me.cmd2x4.Size = New System.Drawing.Size(81, 25)
        Me.cmd2x4.TabIndex = 21
        Me.cmd2x4.Text = "2x4 Hori"
        Me.cmd2x4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmd2x4, "2x4 formation, horizontal orientation")
        Me.cmd2x4.UseVisualStyleBackColor = True
        '
        'txtCallName
        '
        Me.txtCallName.AcceptsReturn = True
        Me.txtCallName.BackColor = System.Drawing.SystemColors.Window
        Me.txtCallName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCallName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCallName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCallName.Location = New System.Drawing.Point(16, 24)
        Me.txtCallName.MaxLength = 0
        Me.txtCallName.Name = "txtCallName"
        Me.txtCallName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCallName.Size = New System.Drawing.Size(401, 22)
        Me.txtCallName.TabIndex = 1
        Me.txtCallName.Text = "txtCallName"
        '
        'GroupBoxMovementTable
        '
        Me.GroupBoxMovementTable.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxMovementTable.Controls.Add(Me.GridAfter)
        Me.GroupBoxMovementTable.Controls.Add(Me.GridStartSpots)
        Me.GroupBoxMovementTable.Controls.Add(Me.lblStartSpots)
        Me.GroupBoxMovementTable.Controls.Add(Me.lblTableTop)
        Me.GroupBoxMovementTable.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxMovementTable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxMovementTable.Location = New System.Drawing.Point(16, 64)
        Me.GroupBoxMovementTable.Name = "GroupBoxMovementTable"
        Me.GroupBoxMovementTable.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxMovementTable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxMovementTable.Size = New System.Drawing.Size(401, 201)
        Me.GroupBoxMovementTable.TabIndex = 8
        Me.GroupBoxMovementTable.TabStop = False
        Me.GroupBoxMovementTable.Text = "Movement Table"
        '
        'GridAfter
        '
        Me.GridAfter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridAfter.Location = New System.Drawing.Point(165, 56)
        Me.GridAfter.MainView = Me.GridView2
        Me.GridAfter.Name = "GridAfter"
        Me.GridAfter.Size = New System.Drawing.Size(220, 114)
        Me.GridAfter.TabIndex = 19
        Me.GridAfter.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2})
        '
        'GridView2
        '
        Me.GridView2.GridControl = Me.GridAfter
        Me.GridView2.Name = "GridView2"
        '
        'GridStartSpots
        '
        Me.GridStartSpots.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridStartSpots.Location = New System.Drawing.Point(19, 56)
        Me.GridStartSpots.MainView = Me.GridView1
        Me.GridStartSpots.Name = "GridStartSpots"
        Me.GridStartSpots.Size = New System.Drawing.Size(100, 96)
        Me.GridStartSpots.TabIndex = 18
        Me.GridStartSpots.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.GridStartSpots
        Me.GridView1.Name = "GridView1"
        '
        'lblStartSpots
        '
        Me.lblStartSpots.BackColor = System.Drawing.Color.Transparent
        Me.lblStartSpots.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStartSpots.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartSpots.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStartSpots.Location = New System.Drawing.Point(16, 36)
        Me.lblStartSpots.Name = "lblStartSpots"
        Me.lblStartSpots.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStartSpots.Size = New System.Drawing.Size(89, 17)
        Me.lblStartSpots.TabIndex = 17
        Me.lblStartSpots.Text = "Start spots"
        Me.lblStartSpots.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblTableTop
        '
        Me.lblTableTop.BackColor = System.Drawing.Color.Transparent
        Me.lblTableTop.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTableTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTableTop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTableTop.Location = New System.Drawing.Point(165, 36)
        Me.lblTableTop.Name = "lblTableTop"
        Me.lblTableTop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTableTop.Size = New System.Drawing.Size(220, 17)
        Me.lblTableTop.TabIndex = 9
        Me.lblTableTop.Text = "Facing directions"
        Me.lblTableTop.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBoxStartSpots
        '
        Me.GroupBoxStartSpots.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxStartSpots.Controls.Add(Me.cmd2x4)
        Me.GroupBoxStartSpots.Controls.Add(Me.cmdReset)
        Me.GroupBoxStartSpots.Controls.Add(Me.cmdInvert)
        Me.GroupBoxStartSpots.Controls.Add(Me.cmdClearAll)
        Me.GroupBoxStartSpots.Controls.Add(Me.cmdSetAll)
        Me.GroupBoxStartSpots.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxStartSpots.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxStartSpots.Location = New System.Drawing.Point(16, 64)
        Me.GroupBoxStartSpots.Name = "GroupBoxStartSpots"
        Me.GroupBoxStartSpots.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxStartSpots.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxStartSpots.Size = New System.Drawing.Size(401, 201)
        Me.GroupBoxStartSpots.TabIndex = 2
        Me.GroupBoxStartSpots.TabStop = False
        Me.GroupBoxStartSpots.Text = "Start Spots"
        '
        'cmdReset
        '
        Me.cmdReset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReset.Location = New System.Drawing.Point(304, 112)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(81, 25)
        Me.cmdReset.TabIndex = 20
        Me.cmdReset.Text = "Reset"
        Me.cmdReset.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdReset.UseVisualStyleBackColor = True
        '
        'cmdInvert
        '
        Me.cmdInvert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdInvert.Location = New System.Drawing.Point(304, 81)
        Me.cmdInvert.Name = "cmdInvert"
        Me.cmdInvert.Size = New System.Drawing.Size(81, 25)
        Me.cmdInvert.TabIndex = 19
        Me.cmdInvert.Text = "Invert"
        Me.cmdInvert.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdInvert.UseVisualStyleBackColor = True
        '
        'cmdClearAll
        '
        Me.cmdClearAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClearAll.Location = New System.Drawing.Point(304, 50)
        Me.cmdClearAll.Name = "cmdClearAll"
        Me.cmdClearAll.Size = New System.Drawing.Size(81, 25)
        Me.cmdClearAll.TabIndex = 18
        Me.cmdClearAll.Text = "Clear all"
        Me.cmdClearAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdClearAll.UseVisualStyleBackColor = True
        '
        'cmdSetAll
        '
        Me.cmdSetAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSetAll.Location = New System.Drawing.Point(304, 16)
        Me.cmdSetAll.Name = "cmdSetAll"
        Me.cmdSetAll.Size = New System.Drawing.Size(81, 25)
        Me.cmdSetAll.TabIndex = 17
        Me.cmdSetAll.Text = "Set all"
        Me.cmdSetAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSetAll.UseVisualStyleBackColor = True
        '
        'lblCallName
        '
        Me.lblCallName.BackColor = System.Drawing.Color.Transparent
        Me.lblCallName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCallName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCallName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCallName.Location = New System.Drawing.Point(16, 6)
        Me.lblCallName.Name = "lblCallName"
        Me.lblCallName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCallName.Size = New System.Drawing.Size(81, 17)
        Me.lblCallName.TabIndex = 0
        Me.lblCallName.Text = "&Call name"
        '
        'cmdCancelEdits
        '
        Me.cmdCancelEdits.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancelEdits.Location = New System.Drawing.Point(336, 288)
        Me.cmdCancelEdits.Name = "cmdCancelEdits"
        Me.cmdCancelEdits.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancelEdits.TabIndex = 16
        Me.cmdCancelEdits.Text = "&Cancel"
        Me.cmdCancelEdits.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancelEdits.UseVisualStyleBackColor = False
        '
        'cmdContinue
        '
        Me.cmdContinue.BackColor = System.Drawing.SystemColors.Control
        Me.cmdContinue.Location = New System.Drawing.Point(240, 288)
        Me.cmdContinue.Name = "cmdContinue"
        Me.cmdContinue.Size = New System.Drawing.Size(81, 25)
        Me.cmdContinue.TabIndex = 17
        Me.cmdContinue.Text = " Continue"
        Me.cmdContinue.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdContinue.UseVisualStyleBackColor = False
        '
        'cmdBack
        '
        Me.cmdBack.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBack.Location = New System.Drawing.Point(147, 288)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(81, 25)
        Me.cmdBack.TabIndex = 18
        Me.cmdBack.Text = " &Back"
        Me.cmdBack.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdBack.UseVisualStyleBackColor = False
        '
        'frmPermuteEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(432, 326)
        Me.Controls.Add(Me.cmdCancelEdits)
        Me.Controls.Add(Me.txtCallName)
        Me.Controls.Add(Me.lblCallName)
        Me.Controls.Add(Me.GroupBoxMovementTable)
        Me.Controls.Add(Me.GroupBoxStartSpots)
        Me.Controls.Add(Me.cmdContinue)
        Me.Controls.Add(Me.cmdBack)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(300, 186)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPermuteEdit"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmPermuteEdit"
        Me.GroupBoxMovementTable.ResumeLayout(False)
        CType(Me.GridAfter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridStartSpots, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxStartSpots.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCancelEdits As System.Windows.Forms.Button
    Friend WithEvents cmdContinue As System.Windows.Forms.Button
    Friend WithEvents cmdBack As System.Windows.Forms.Button
    Friend WithEvents cmdReset As System.Windows.Forms.Button
    Friend WithEvents cmdInvert As System.Windows.Forms.Button
    Friend WithEvents cmdClearAll As System.Windows.Forms.Button
    Friend WithEvents cmdSetAll As System.Windows.Forms.Button
    Friend WithEvents GridAfter As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridStartSpots As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents cmd2x4 As System.Windows.Forms.Button
#End Region
End Class
