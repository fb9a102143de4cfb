<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListEditByButton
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
	Public WithEvents lblHeaderLevelOnly As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblHeaderLevelOnly = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdA1A21 = New System.Windows.Forms.Button()
        Me.cmdMs1 = New System.Windows.Forms.Button()
        Me.cmdPl1 = New System.Windows.Forms.Button()
        Me.cmdA11 = New System.Windows.Forms.Button()
        Me.cmdA21 = New System.Windows.Forms.Button()
        Me.cmdC11 = New System.Windows.Forms.Button()
        Me.cmdC21 = New System.Windows.Forms.Button()
        Me.cmdC41 = New System.Windows.Forms.Button()
        Me.cmdC3B1 = New System.Windows.Forms.Button()
        Me.cmdC3A1 = New System.Windows.Forms.Button()
        Me.cmdC3AC3B1 = New System.Windows.Forms.Button()
        Me.cmdMsPl1 = New System.Windows.Forms.Button()
        Me.cmdMsPl2 = New System.Windows.Forms.Button()
        Me.cmdC3AC3B2 = New System.Windows.Forms.Button()
        Me.cmdC3A2 = New System.Windows.Forms.Button()
        Me.cmdC3B2 = New System.Windows.Forms.Button()
        Me.cmdC42 = New System.Windows.Forms.Button()
        Me.cmdC22 = New System.Windows.Forms.Button()
        Me.cmdC12 = New System.Windows.Forms.Button()
        Me.cmdA22 = New System.Windows.Forms.Button()
        Me.cmdA12 = New System.Windows.Forms.Button()
        Me.cmdPl2 = New System.Windows.Forms.Button()
        Me.cmdMs2 = New System.Windows.Forms.Button()
        Me.cmdA1A22 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblHeaderLevelOnly
        '
        Me.lblHeaderLevelOnly.BackColor = System.Drawing.Color.Transparent
        Me.lblHeaderLevelOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderLevelOnly.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderLevelOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeaderLevelOnly.Location = New System.Drawing.Point(13, 14)
        Me.lblHeaderLevelOnly.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHeaderLevelOnly.Name = "lblHeaderLevelOnly"
        Me.lblHeaderLevelOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderLevelOnly.Size = New System.Drawing.Size(152, 21)
        Me.lblHeaderLevelOnly.TabIndex = 0
        Me.lblHeaderLevelOnly.Text = "Level Only -->"
        Me.lblHeaderLevelOnly.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Location = New System.Drawing.Point(447, 194)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(108, 31)
        Me.cmdCancel.TabIndex = 32
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdA1A21
        '
        Me.cmdA1A21.BackColor = System.Drawing.SystemColors.Control
        Me.cmdA1A21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdA1A21.Location = New System.Drawing.Point(463, 11)
        Me.cmdA1A21.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdA1A21.Name = "cmdA1A21"
        Me.cmdA1A21.Size = New System.Drawing.Size(75, 26)
        Me.cmdA1A21.TabIndex = 9
        Me.cmdA1A21.Text = "A1+A2"
        Me.cmdA1A21.UseVisualStyleBackColor = False
        '
        'cmdMs1
        '
        Me.cmdMs1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMs1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMs1.Location = New System.Drawing.Point(166, 11)
        Me.cmdMs1.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdMs1.Name = "cmdMs1"
        Me.cmdMs1.Size = New System.Drawing.Size(44, 26)
        Me.cmdMs1.TabIndex = 3
        Me.cmdMs1.Text = "MS"
        Me.cmdMs1.UseVisualStyleBackColor = False
        '
        'cmdPl1
        '
        Me.cmdPl1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPl1.Location = New System.Drawing.Point(218, 11)
        Me.cmdPl1.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdPl1.Name = "cmdPl1"
        Me.cmdPl1.Size = New System.Drawing.Size(44, 26)
        Me.cmdPl1.TabIndex = 5
        Me.cmdPl1.Text = "PL"
        Me.cmdPl1.UseVisualStyleBackColor = False
        '
        'cmdA11
        '
        Me.cmdA11.BackColor = System.Drawing.SystemColors.Control
        Me.cmdA11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdA11.Location = New System.Drawing.Point(359, 11)
        Me.cmdA11.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdA11.Name = "cmdA11"
        Me.cmdA11.Size = New System.Drawing.Size(44, 26)
        Me.cmdA11.TabIndex = 7
        Me.cmdA11.Text = "A1"
        Me.cmdA11.UseVisualStyleBackColor = False
        '
        'cmdA21
        '
        Me.cmdA21.BackColor = System.Drawing.SystemColors.Control
        Me.cmdA21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdA21.Location = New System.Drawing.Point(411, 11)
        Me.cmdA21.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdA21.Name = "cmdA21"
        Me.cmdA21.Size = New System.Drawing.Size(44, 26)
        Me.cmdA21.TabIndex = 8
        Me.cmdA21.Text = "A2"
        Me.cmdA21.UseVisualStyleBackColor = False
        '
        'cmdC11
        '
        Me.cmdC11.BackColor = System.Drawing.SystemColors.Control
        Me.cmdC11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdC11.Location = New System.Drawing.Point(166, 45)
        Me.cmdC11.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdC11.Name = "cmdC11"
        Me.cmdC11.Size = New System.Drawing.Size(44, 26)
        Me.cmdC11.TabIndex = 10
        Me.cmdC11.Text = "C1"
        Me.cmdC11.UseVisualStyleBackColor = False
        '
        'cmdC21
        '
        Me.cmdC21.BackColor = System.Drawing.SystemColors.Control
        Me.cmdC21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdC21.Location = New System.Drawing.Point(219, 45)
        Me.cmdC21.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdC21.Name = "cmdC21"
        Me.cmdC21.Size = New System.Drawing.Size(44, 26)
        Me.cmdC21.TabIndex = 11
        Me.cmdC21.Text = "C2"
        Me.cmdC21.UseVisualStyleBackColor = False
        '
        'cmdC41
        '
        Me.cmdC41.BackColor = System.Drawing.SystemColors.Control
        Me.cmdC41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdC41.Location = New System.Drawing.Point(511, 45)
        Me.cmdC41.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdC41.Name = "cmdC41"
        Me.cmdC41.Size = New System.Drawing.Size(44, 26)
        Me.cmdC41.TabIndex = 15
        Me.cmdC41.Text = "C4"
        Me.cmdC41.UseVisualStyleBackColor = False
        '
        'cmdC3B1
        '
        Me.cmdC3B1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdC3B1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdC3B1.Location = New System.Drawing.Point(338, 44)
        Me.cmdC3B1.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdC3B1.Name = "cmdC3B1"
        Me.cmdC3B1.Size = New System.Drawing.Size(56, 26)
        Me.cmdC3B1.TabIndex = 13
        Me.cmdC3B1.Text = "C3B"
        Me.cmdC3B1.UseVisualStyleBackColor = False
        '
        'cmdC3A1
        '
        Me.cmdC3A1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdC3A1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdC3A1.Location = New System.Drawing.Point(271, 45)
        Me.cmdC3A1.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdC3A1.Name = "cmdC3A1"
        Me.cmdC3A1.Size = New System.Drawing.Size(56, 26)
        Me.cmdC3A1.TabIndex = 12
        Me.cmdC3A1.Text = "C3A"
        Me.cmdC3A1.UseVisualStyleBackColor = False
        '
        'cmdC3AC3B1
        '
        Me.cmdC3AC3B1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdC3AC3B1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdC3AC3B1.Location = New System.Drawing.Point(402, 45)
        Me.cmdC3AC3B1.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdC3AC3B1.Name = "cmdC3AC3B1"
        Me.cmdC3AC3B1.Size = New System.Drawing.Size(97, 26)
        Me.cmdC3AC3B1.TabIndex = 14
        Me.cmdC3AC3B1.Text = "C3A+C3B"
        Me.cmdC3AC3B1.UseVisualStyleBackColor = False
        '
        'cmdMsPl1
        '
        Me.cmdMsPl1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMsPl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMsPl1.Location = New System.Drawing.Point(270, 11)
        Me.cmdMsPl1.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdMsPl1.Name = "cmdMsPl1"
        Me.cmdMsPl1.Size = New System.Drawing.Size(80, 26)
        Me.cmdMsPl1.TabIndex = 6
        Me.cmdMsPl1.Text = "MS+PL"
        Me.cmdMsPl1.UseVisualStyleBackColor = False
        '
        'cmdMsPl2
        '
        Me.cmdMsPl2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMsPl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMsPl2.Location = New System.Drawing.Point(271, 92)
        Me.cmdMsPl2.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdMsPl2.Name = "cmdMsPl2"
        Me.cmdMsPl2.Size = New System.Drawing.Size(80, 26)
        Me.cmdMsPl2.TabIndex = 22
        Me.cmdMsPl2.Text = "MS+PL"
        Me.cmdMsPl2.UseVisualStyleBackColor = False
        '
        'cmdC3AC3B2
        '
        Me.cmdC3AC3B2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdC3AC3B2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdC3AC3B2.Location = New System.Drawing.Point(402, 125)
        Me.cmdC3AC3B2.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdC3AC3B2.Name = "cmdC3AC3B2"
        Me.cmdC3AC3B2.Size = New System.Drawing.Size(97, 26)
        Me.cmdC3AC3B2.TabIndex = 30
        Me.cmdC3AC3B2.Text = "C3A+C3B"
        Me.cmdC3AC3B2.UseVisualStyleBackColor = False
        '
        'cmdC3A2
        '
        Me.cmdC3A2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdC3A2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdC3A2.Location = New System.Drawing.Point(271, 125)
        Me.cmdC3A2.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdC3A2.Name = "cmdC3A2"
        Me.cmdC3A2.Size = New System.Drawing.Size(56, 26)
        Me.cmdC3A2.TabIndex = 28
        Me.cmdC3A2.Text = "C3A"
        Me.cmdC3A2.UseVisualStyleBackColor = False
        '
        'cmdC3B2
        '
        Me.cmdC3B2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdC3B2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdC3B2.Location = New System.Drawing.Point(338, 124)
        Me.cmdC3B2.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdC3B2.Name = "cmdC3B2"
        Me.cmdC3B2.Size = New System.Drawing.Size(56, 26)
        Me.cmdC3B2.TabIndex = 29
        Me.cmdC3B2.Text = "C3B"
        Me.cmdC3B2.UseVisualStyleBackColor = False
        '
        'cmdC42
        '
        Me.cmdC42.BackColor = System.Drawing.SystemColors.Control
        Me.cmdC42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdC42.Location = New System.Drawing.Point(511, 125)
        Me.cmdC42.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdC42.Name = "cmdC42"
        Me.cmdC42.Size = New System.Drawing.Size(44, 26)
        Me.cmdC42.TabIndex = 31
        Me.cmdC42.Text = "C4"
        Me.cmdC42.UseVisualStyleBackColor = False
        '
        'cmdC22
        '
        Me.cmdC22.BackColor = System.Drawing.SystemColors.Control
        Me.cmdC22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdC22.Location = New System.Drawing.Point(219, 125)
        Me.cmdC22.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdC22.Name = "cmdC22"
        Me.cmdC22.Size = New System.Drawing.Size(44, 26)
        Me.cmdC22.TabIndex = 27
        Me.cmdC22.Text = "C2"
        Me.cmdC22.UseVisualStyleBackColor = False
        '
        'cmdC12
        '
        Me.cmdC12.BackColor = System.Drawing.SystemColors.Control
        Me.cmdC12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdC12.Location = New System.Drawing.Point(166, 125)
        Me.cmdC12.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdC12.Name = "cmdC12"
        Me.cmdC12.Size = New System.Drawing.Size(44, 26)
        Me.cmdC12.TabIndex = 26
        Me.cmdC12.Text = "C1"
        Me.cmdC12.UseVisualStyleBackColor = False
        '
        'cmdA22
        '
        Me.cmdA22.BackColor = System.Drawing.SystemColors.Control
        Me.cmdA22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdA22.Location = New System.Drawing.Point(411, 92)
        Me.cmdA22.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdA22.Name = "cmdA22"
        Me.cmdA22.Size = New System.Drawing.Size(44, 26)
        Me.cmdA22.TabIndex = 24
        Me.cmdA22.Text = "A2"
        Me.cmdA22.UseVisualStyleBackColor = False
        '
        'cmdA12
        '
        Me.cmdA12.BackColor = System.Drawing.SystemColors.Control
        Me.cmdA12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdA12.Location = New System.Drawing.Point(359, 92)
        Me.cmdA12.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdA12.Name = "cmdA12"
        Me.cmdA12.Size = New System.Drawing.Size(44, 26)
        Me.cmdA12.TabIndex = 23
        Me.cmdA12.Text = "A1"
        Me.cmdA12.UseVisualStyleBackColor = False
        '
        'cmdPl2
        '
        Me.cmdPl2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPl2.Location = New System.Drawing.Point(219, 92)
        Me.cmdPl2.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdPl2.Name = "cmdPl2"
        Me.cmdPl2.Size = New System.Drawing.Size(44, 26)
        Me.cmdPl2.TabIndex = 21
        Me.cmdPl2.Text = "PL"
        Me.cmdPl2.UseVisualStyleBackColor = False
        '
        'cmdMs2
        '
        Me.cmdMs2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMs2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMs2.Location = New System.Drawing.Point(166, 92)
        Me.cmdMs2.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdMs2.Name = "cmdMs2"
        Me.cmdMs2.Size = New System.Drawing.Size(44, 26)
        Me.cmdMs2.TabIndex = 19
        Me.cmdMs2.Text = "MS"
        Me.cmdMs2.UseVisualStyleBackColor = False
        '
        'cmdA1A22
        '
        Me.cmdA1A22.BackColor = System.Drawing.SystemColors.Control
        Me.cmdA1A22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdA1A22.Location = New System.Drawing.Point(463, 92)
        Me.cmdA1A22.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdA1A22.Name = "cmdA1A22"
        Me.cmdA1A22.Size = New System.Drawing.Size(75, 26)
        Me.cmdA1A22.TabIndex = 25
        Me.cmdA1A22.Text = "A1+A2"
        Me.cmdA1A22.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(13, 95)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(152, 21)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Level + Below -->"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmListEditByButton
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(580, 238)
        Me.Controls.Add(Me.cmdMsPl2)
        Me.Controls.Add(Me.cmdC3AC3B2)
        Me.Controls.Add(Me.cmdC3A2)
        Me.Controls.Add(Me.cmdC3B2)
        Me.Controls.Add(Me.cmdC42)
        Me.Controls.Add(Me.cmdC22)
        Me.Controls.Add(Me.cmdC12)
        Me.Controls.Add(Me.cmdA22)
        Me.Controls.Add(Me.cmdA12)
        Me.Controls.Add(Me.cmdPl2)
        Me.Controls.Add(Me.cmdMs2)
        Me.Controls.Add(Me.cmdA1A22)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdMsPl1)
        Me.Controls.Add(Me.cmdC3AC3B1)
        Me.Controls.Add(Me.cmdC3A1)
        Me.Controls.Add(Me.cmdC3B1)
        Me.Controls.Add(Me.cmdC41)
        Me.Controls.Add(Me.cmdC21)
        Me.Controls.Add(Me.cmdC11)
        Me.Controls.Add(Me.cmdA21)
        Me.Controls.Add(Me.cmdA11)
        Me.Controls.Add(Me.cmdPl1)
        Me.Controls.Add(Me.cmdMs1)
        Me.Controls.Add(Me.cmdA1A21)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblHeaderLevelOnly)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmListEditByButton"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Create New List by Single Button"
        Me.ResumeLayout(False)

    End Sub
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdA1A21 As System.Windows.Forms.Button
    Friend WithEvents cmdMs1 As System.Windows.Forms.Button
    Friend WithEvents cmdPl1 As System.Windows.Forms.Button
    Friend WithEvents cmdA11 As System.Windows.Forms.Button
    Friend WithEvents cmdA21 As System.Windows.Forms.Button
    Friend WithEvents cmdC11 As System.Windows.Forms.Button
    Friend WithEvents cmdC21 As System.Windows.Forms.Button
    Friend WithEvents cmdC41 As System.Windows.Forms.Button
    Friend WithEvents cmdC3B1 As System.Windows.Forms.Button
    Friend WithEvents cmdC3A1 As System.Windows.Forms.Button
    Friend WithEvents cmdC3AC3B1 As System.Windows.Forms.Button
    Friend WithEvents cmdMsPl1 As System.Windows.Forms.Button
    Friend WithEvents cmdMsPl2 As System.Windows.Forms.Button
    Friend WithEvents cmdC3AC3B2 As System.Windows.Forms.Button
    Friend WithEvents cmdC3A2 As System.Windows.Forms.Button
    Friend WithEvents cmdC3B2 As System.Windows.Forms.Button
    Friend WithEvents cmdC42 As System.Windows.Forms.Button
    Friend WithEvents cmdC22 As System.Windows.Forms.Button
    Friend WithEvents cmdC12 As System.Windows.Forms.Button
    Friend WithEvents cmdA22 As System.Windows.Forms.Button
    Friend WithEvents cmdA12 As System.Windows.Forms.Button
    Friend WithEvents cmdPl2 As System.Windows.Forms.Button
    Friend WithEvents cmdMs2 As System.Windows.Forms.Button
    Friend WithEvents cmdA1A22 As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
#End Region 
End Class
