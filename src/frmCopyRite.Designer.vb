<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmCopyRite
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
    Public WithEvents lblTerms As System.Windows.Forms.Label
    Public WithEvents lblPrompt As System.Windows.Forms.Label

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdNo = New System.Windows.Forms.Button
		Me.cmdYes = New System.Windows.Forms.Button
		Me.cmdFirstFocus = New System.Windows.Forms.Button
		Me.lblTerms = New System.Windows.Forms.Label
		Me.lblPrompt = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.cmdNo.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNo.Location = New System.Drawing.Point(224, 216)
		Me.cmdNo.Name = "cmdNo"
		Me.cmdNo.Size = New System.Drawing.Size(81, 25)
		Me.cmdNo.TabIndex = 4
		Me.cmdNo.Text = " No"
		Me.cmdNo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdNo.UseVisualStyleBackColor = False
		Me.cmdYes.BackColor = System.Drawing.SystemColors.Control
		Me.cmdYes.Location = New System.Drawing.Point(128, 216)
		Me.cmdYes.Name = "cmdYes"
		Me.cmdYes.Size = New System.Drawing.Size(81, 25)
		Me.cmdYes.TabIndex = 3
		Me.cmdYes.Text = " Yes"
		Me.cmdYes.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdYes.UseVisualStyleBackColor = False
		Me.cmdFirstFocus.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFirstFocus.Location = New System.Drawing.Point(16, 216)
		Me.cmdFirstFocus.Name = "cmdFirstFocus"
		Me.cmdFirstFocus.Size = New System.Drawing.Size(81, 25)
		Me.cmdFirstFocus.TabIndex = 2
		Me.cmdFirstFocus.Text = "FirstFocus"
		Me.cmdFirstFocus.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdFirstFocus.UseVisualStyleBackColor = False
		Me.lblTerms.BackColor = System.Drawing.SystemColors.Info
		Me.lblTerms.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblTerms.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTerms.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTerms.ForeColor = System.Drawing.SystemColors.InfoText
		Me.lblTerms.Location = New System.Drawing.Point(32, 32)
		Me.lblTerms.Name = "lblTerms"
		Me.lblTerms.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTerms.Size = New System.Drawing.Size(369, 113)
		Me.lblTerms.TabIndex = 0
		Me.lblTerms.Text = "lblTerms"
		Me.lblTerms.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.lblPrompt.BackColor = System.Drawing.Color.Transparent
		Me.lblPrompt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPrompt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPrompt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPrompt.Location = New System.Drawing.Point(8, 160)
		Me.lblPrompt.Name = "lblPrompt"
		Me.lblPrompt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPrompt.Size = New System.Drawing.Size(417, 25)
		Me.lblPrompt.TabIndex = 1
		Me.lblPrompt.Text = "Do you agree to the above terms?"
		Me.lblPrompt.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(439, 261)
		Me.Controls.Add(Me.cmdNo)
		Me.Controls.Add(Me.cmdYes)
		Me.Controls.Add(Me.cmdFirstFocus)
		Me.Controls.Add(Me.lblTerms)
		Me.Controls.Add(Me.lblPrompt)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(45, 180)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmCopyRite"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Csds2 Software License Agreement"
		Me.ResumeLayout(False)
	End Sub
	Friend WithEvents cmdNo As System.Windows.Forms.Button
	Friend WithEvents cmdYes As System.Windows.Forms.Button
	Friend WithEvents cmdFirstFocus As System.Windows.Forms.Button
#End Region
End Class
