<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGetTwoPathnames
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
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGetTwoPathnames))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdBrowseTwo = New System.Windows.Forms.Button
		Me.cmdBrowseOne = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.txtPathnameOne = New System.Windows.Forms.TextBox
		Me.txtPathnameTwo = New System.Windows.Forms.TextBox
		Me.lblPathnameOne = New System.Windows.Forms.Label
		Me.lblPathnameTwo = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'cmdBrowseTwo
		'
		Me.cmdBrowseTwo.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.cmdBrowseTwo.Image = CType(resources.GetObject("cmdBrowseTwo.Image"), System.Drawing.Image)
		Me.cmdBrowseTwo.Location = New System.Drawing.Point(530, 50)
		Me.cmdBrowseTwo.Name = "cmdBrowseTwo"
		Me.cmdBrowseTwo.Size = New System.Drawing.Size(25, 25)
		Me.cmdBrowseTwo.TabIndex = 20
		Me.ToolTip1.SetToolTip(Me.cmdBrowseTwo, "Browse for file")
		Me.cmdBrowseTwo.UseVisualStyleBackColor = False
		'
		'cmdBrowseOne
		'
		Me.cmdBrowseOne.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.cmdBrowseOne.Image = CType(resources.GetObject("cmdBrowseOne.Image"), System.Drawing.Image)
		Me.cmdBrowseOne.Location = New System.Drawing.Point(530, 10)
		Me.cmdBrowseOne.Name = "cmdBrowseOne"
		Me.cmdBrowseOne.Size = New System.Drawing.Size(25, 25)
		Me.cmdBrowseOne.TabIndex = 19
		Me.ToolTip1.SetToolTip(Me.cmdBrowseOne, "Browse for file")
		Me.cmdBrowseOne.UseVisualStyleBackColor = False
		'
		'cmdCancel
		'
		Me.cmdCancel.Location = New System.Drawing.Point(474, 90)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
		Me.cmdCancel.TabIndex = 14
		Me.cmdCancel.Text = "Cancel"
		Me.cmdCancel.UseVisualStyleBackColor = True
		'
		'cmdOK
		'
		Me.cmdOK.Location = New System.Drawing.Point(377, 90)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.Size = New System.Drawing.Size(81, 25)
		Me.cmdOK.TabIndex = 13
		Me.cmdOK.Text = "&OK"
		Me.cmdOK.UseVisualStyleBackColor = True
		'
		'txtPathnameOne
		'
		Me.txtPathnameOne.AcceptsReturn = True
		Me.txtPathnameOne.BackColor = System.Drawing.SystemColors.Window
		Me.txtPathnameOne.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPathnameOne.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPathnameOne.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPathnameOne.Location = New System.Drawing.Point(90, 12)
		Me.txtPathnameOne.MaxLength = 0
		Me.txtPathnameOne.Name = "txtPathnameOne"
		Me.txtPathnameOne.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPathnameOne.Size = New System.Drawing.Size(433, 22)
		Me.txtPathnameOne.TabIndex = 16
		Me.txtPathnameOne.Text = "txtPathnameOne"
		'
		'txtPathnameTwo
		'
		Me.txtPathnameTwo.AcceptsReturn = True
		Me.txtPathnameTwo.BackColor = System.Drawing.SystemColors.Window
		Me.txtPathnameTwo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPathnameTwo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPathnameTwo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPathnameTwo.Location = New System.Drawing.Point(90, 52)
		Me.txtPathnameTwo.MaxLength = 0
		Me.txtPathnameTwo.Name = "txtPathnameTwo"
		Me.txtPathnameTwo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPathnameTwo.Size = New System.Drawing.Size(433, 22)
		Me.txtPathnameTwo.TabIndex = 18
		Me.txtPathnameTwo.Text = "txtPathnameTwo"
		'
		'lblPathnameOne
		'
		Me.lblPathnameOne.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPathnameOne.Location = New System.Drawing.Point(10, 16)
		Me.lblPathnameOne.Name = "lblPathnameOne"
		Me.lblPathnameOne.Size = New System.Drawing.Size(99, 13)
		Me.lblPathnameOne.TabIndex = 22
		Me.lblPathnameOne.Text = "lblPathnameOne"
		'
		'lblPathnameTwo
		'
		Me.lblPathnameTwo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPathnameTwo.Location = New System.Drawing.Point(10, 56)
		Me.lblPathnameTwo.Name = "lblPathnameTwo"
		Me.lblPathnameTwo.Size = New System.Drawing.Size(99, 13)
		Me.lblPathnameTwo.TabIndex = 23
		Me.lblPathnameTwo.Text = "lblPathnameTwo"
		'
		'frmGetTwoPathnames
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(571, 130)
		Me.Controls.Add(Me.txtPathnameTwo)
		Me.Controls.Add(Me.txtPathnameOne)
		Me.Controls.Add(Me.cmdBrowseTwo)
		Me.Controls.Add(Me.cmdBrowseOne)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.lblPathnameOne)
		Me.Controls.Add(Me.lblPathnameTwo)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmGetTwoPathnames"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "frmGetTwoPathnames"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents cmdBrowseTwo As System.Windows.Forms.Button
	Friend WithEvents cmdBrowseOne As System.Windows.Forms.Button
    Public WithEvents txtPathnameOne As System.Windows.Forms.TextBox
    Public WithEvents txtPathnameTwo As System.Windows.Forms.TextBox
	Friend WithEvents lblPathnameOne As System.Windows.Forms.Label
	Friend WithEvents lblPathnameTwo As System.Windows.Forms.Label
#End Region 
End Class
