<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmXtraGridSelectFields
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmXtraGridSelectFields))
        Me.PanelLeftButtons = New System.Windows.Forms.Panel
        Me.cmdClearAll = New System.Windows.Forms.Button
        Me.cmdReset = New System.Windows.Forms.Button
        Me.cmdSetAll = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelRightButtons = New System.Windows.Forms.Panel
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lblPrompt = New System.Windows.Forms.Label
        Me.PanelLeftButtons.SuspendLayout()
        Me.PanelRightButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelLeftButtons
        '
        Me.PanelLeftButtons.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelLeftButtons.Controls.Add(Me.cmdClearAll)
        Me.PanelLeftButtons.Controls.Add(Me.cmdReset)
        Me.PanelLeftButtons.Controls.Add(Me.cmdSetAll)
        Me.PanelLeftButtons.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelLeftButtons.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelLeftButtons.Location = New System.Drawing.Point(10, 300)
        Me.PanelLeftButtons.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelLeftButtons.Name = "PanelLeftButtons"
        Me.PanelLeftButtons.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelLeftButtons.Size = New System.Drawing.Size(368, 34)
        Me.PanelLeftButtons.TabIndex = 8
        Me.PanelLeftButtons.Text = "PanelLeftButtons"
        '
        'cmdClearAll
        '
        Me.cmdClearAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClearAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClearAll.Image = CType(resources.GetObject("cmdClearAll.Image"), System.Drawing.Image)
        Me.cmdClearAll.Location = New System.Drawing.Point(128, 0)
        Me.cmdClearAll.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdClearAll.Name = "cmdClearAll"
        Me.cmdClearAll.Size = New System.Drawing.Size(108, 31)
        Me.cmdClearAll.TabIndex = 1
        Me.cmdClearAll.Text = "  Clear All"
        Me.cmdClearAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdClearAll.UseVisualStyleBackColor = False
        '
        'cmdReset
        '
        Me.cmdReset.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReset.Image = CType(resources.GetObject("cmdReset.Image"), System.Drawing.Image)
        Me.cmdReset.Location = New System.Drawing.Point(255, 0)
        Me.cmdReset.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(108, 31)
        Me.cmdReset.TabIndex = 2
        Me.cmdReset.Text = "  Reset"
        Me.cmdReset.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdReset.UseVisualStyleBackColor = False
        '
        'cmdSetAll
        '
        Me.cmdSetAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSetAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSetAll.Image = CType(resources.GetObject("cmdSetAll.Image"), System.Drawing.Image)
        Me.cmdSetAll.Location = New System.Drawing.Point(0, 0)
        Me.cmdSetAll.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSetAll.Name = "cmdSetAll"
        Me.cmdSetAll.Size = New System.Drawing.Size(108, 31)
        Me.cmdSetAll.TabIndex = 0
        Me.cmdSetAll.Text = "  Set All"
        Me.cmdSetAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSetAll.UseVisualStyleBackColor = False
        '
        'PanelRightButtons
        '
        Me.PanelRightButtons.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelRightButtons.Controls.Add(Me.cmdCancel)
        Me.PanelRightButtons.Controls.Add(Me.cmdOK)
        Me.PanelRightButtons.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelRightButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PanelRightButtons.Location = New System.Drawing.Point(431, 242)
        Me.PanelRightButtons.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelRightButtons.Name = "PanelRightButtons"
        Me.PanelRightButtons.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelRightButtons.Size = New System.Drawing.Size(236, 34)
        Me.PanelRightButtons.TabIndex = 9
        Me.PanelRightButtons.Text = "PanelRightButtons"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.Location = New System.Drawing.Point(125, 0)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(108, 31)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "  &Cancel"
        Me.cmdCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"), System.Drawing.Image)
        Me.cmdOK.Location = New System.Drawing.Point(0, 0)
        Me.cmdOK.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(108, 31)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "  &OK"
        Me.cmdOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'lblPrompt
        '
        Me.lblPrompt.AutoSize = True
        Me.lblPrompt.BackColor = System.Drawing.Color.Transparent
        Me.lblPrompt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrompt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrompt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPrompt.Location = New System.Drawing.Point(13, 19)
        Me.lblPrompt.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPrompt.Name = "lblPrompt"
        Me.lblPrompt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrompt.Size = New System.Drawing.Size(89, 20)
        Me.lblPrompt.TabIndex = 0
        Me.lblPrompt.Text = "lblPrompt"
        '
        'frmXtraGridSelectFields
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(859, 396)
        Me.Controls.Add(Me.PanelRightButtons)
        Me.Controls.Add(Me.PanelLeftButtons)
        Me.Controls.Add(Me.lblPrompt)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmXtraGridSelectFields"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmXtraGridSelectFields"
        Me.PanelLeftButtons.ResumeLayout(False)
        Me.PanelRightButtons.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents PanelLeftButtons As System.Windows.Forms.Panel
    Friend WithEvents cmdReset As System.Windows.Forms.Button
    Friend WithEvents cmdSetAll As System.Windows.Forms.Button
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents PanelRightButtons As System.Windows.Forms.Panel
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents lblPrompt As System.Windows.Forms.Label
    Friend WithEvents cmdClearAll As System.Windows.Forms.Button
End Class
