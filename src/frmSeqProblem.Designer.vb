<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeqProblem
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSeqProblem))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdSetAll = New System.Windows.Forms.Button
        Me.cmdClearAll = New System.Windows.Forms.Button
        Me.cmdEditUserDefinedProblem9 = New System.Windows.Forms.Button
        Me.cmdEditUserDefinedProblem10 = New System.Windows.Forms.Button
        Me.cmdEditUserDefinedProblem11 = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdEditUserDefinedProblem14 = New System.Windows.Forms.Button
        Me.cmdEditUserDefinedProblem13 = New System.Windows.Forms.Button
        Me.cmdEditUserDefinedProblem12 = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Location = New System.Drawing.Point(256, 416)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Location = New System.Drawing.Point(159, 416)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdSetAll
        '
        Me.cmdSetAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSetAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSetAll.Location = New System.Drawing.Point(226, 18)
        Me.cmdSetAll.Name = "cmdSetAll"
        Me.cmdSetAll.Size = New System.Drawing.Size(81, 25)
        Me.cmdSetAll.TabIndex = 0
        Me.cmdSetAll.Text = " &Set all"
        Me.cmdSetAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSetAll.UseVisualStyleBackColor = False
        '
        'cmdClearAll
        '
        Me.cmdClearAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClearAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClearAll.Location = New System.Drawing.Point(226, 49)
        Me.cmdClearAll.Name = "cmdClearAll"
        Me.cmdClearAll.Size = New System.Drawing.Size(81, 25)
        Me.cmdClearAll.TabIndex = 1
        Me.cmdClearAll.Text = " Clear &all"
        Me.cmdClearAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdClearAll.UseVisualStyleBackColor = False
        '
        'cmdEditUserDefinedProblem9
        '
        Me.cmdEditUserDefinedProblem9.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdEditUserDefinedProblem9.Image = CType(resources.GetObject("cmdEditUserDefinedProblem9.Image"), System.Drawing.Image)
        Me.cmdEditUserDefinedProblem9.Location = New System.Drawing.Point(3, 236)
        Me.cmdEditUserDefinedProblem9.Name = "cmdEditUserDefinedProblem9"
        Me.cmdEditUserDefinedProblem9.Size = New System.Drawing.Size(21, 21)
        Me.cmdEditUserDefinedProblem9.TabIndex = 2
        Me.cmdEditUserDefinedProblem9.UseVisualStyleBackColor = False
        '
        'cmdEditUserDefinedProblem10
        '
        Me.cmdEditUserDefinedProblem10.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdEditUserDefinedProblem10.Image = CType(resources.GetObject("cmdEditUserDefinedProblem10.Image"), System.Drawing.Image)
        Me.cmdEditUserDefinedProblem10.Location = New System.Drawing.Point(3, 261)
        Me.cmdEditUserDefinedProblem10.Name = "cmdEditUserDefinedProblem10"
        Me.cmdEditUserDefinedProblem10.Size = New System.Drawing.Size(21, 21)
        Me.cmdEditUserDefinedProblem10.TabIndex = 3
        Me.cmdEditUserDefinedProblem10.UseVisualStyleBackColor = False
        '
        'cmdEditUserDefinedProblem11
        '
        Me.cmdEditUserDefinedProblem11.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdEditUserDefinedProblem11.Image = CType(resources.GetObject("cmdEditUserDefinedProblem11.Image"), System.Drawing.Image)
        Me.cmdEditUserDefinedProblem11.Location = New System.Drawing.Point(3, 285)
        Me.cmdEditUserDefinedProblem11.Name = "cmdEditUserDefinedProblem11"
        Me.cmdEditUserDefinedProblem11.Size = New System.Drawing.Size(21, 21)
        Me.cmdEditUserDefinedProblem11.TabIndex = 4
        Me.cmdEditUserDefinedProblem11.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.cmdEditUserDefinedProblem14)
        Me.GroupBox1.Controls.Add(Me.cmdEditUserDefinedProblem13)
        Me.GroupBox1.Controls.Add(Me.cmdEditUserDefinedProblem12)
        Me.GroupBox1.Controls.Add(Me.cmdEditUserDefinedProblem11)
        Me.GroupBox1.Controls.Add(Me.cmdEditUserDefinedProblem10)
        Me.GroupBox1.Controls.Add(Me.cmdEditUserDefinedProblem9)
        Me.GroupBox1.Controls.Add(Me.cmdClearAll)
        Me.GroupBox1.Controls.Add(Me.cmdSetAll)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(16, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(321, 392)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Problems with sequence: "
        '
        'cmdEditUserDefinedProblem14
        '
        Me.cmdEditUserDefinedProblem14.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdEditUserDefinedProblem14.Image = CType(resources.GetObject("cmdEditUserDefinedProblem14.Image"), System.Drawing.Image)
        Me.cmdEditUserDefinedProblem14.Location = New System.Drawing.Point(3, 357)
        Me.cmdEditUserDefinedProblem14.Name = "cmdEditUserDefinedProblem14"
        Me.cmdEditUserDefinedProblem14.Size = New System.Drawing.Size(21, 21)
        Me.cmdEditUserDefinedProblem14.TabIndex = 7
        Me.cmdEditUserDefinedProblem14.UseVisualStyleBackColor = False
        '
        'cmdEditUserDefinedProblem13
        '
        Me.cmdEditUserDefinedProblem13.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdEditUserDefinedProblem13.Image = CType(resources.GetObject("cmdEditUserDefinedProblem13.Image"), System.Drawing.Image)
        Me.cmdEditUserDefinedProblem13.Location = New System.Drawing.Point(3, 333)
        Me.cmdEditUserDefinedProblem13.Name = "cmdEditUserDefinedProblem13"
        Me.cmdEditUserDefinedProblem13.Size = New System.Drawing.Size(21, 21)
        Me.cmdEditUserDefinedProblem13.TabIndex = 6
        Me.cmdEditUserDefinedProblem13.UseVisualStyleBackColor = False
        '
        'cmdEditUserDefinedProblem12
        '
        Me.cmdEditUserDefinedProblem12.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdEditUserDefinedProblem12.Image = CType(resources.GetObject("cmdEditUserDefinedProblem12.Image"), System.Drawing.Image)
        Me.cmdEditUserDefinedProblem12.Location = New System.Drawing.Point(3, 309)
        Me.cmdEditUserDefinedProblem12.Name = "cmdEditUserDefinedProblem12"
        Me.cmdEditUserDefinedProblem12.Size = New System.Drawing.Size(21, 21)
        Me.cmdEditUserDefinedProblem12.TabIndex = 5
        Me.cmdEditUserDefinedProblem12.UseVisualStyleBackColor = False
        '
        'frmSeqProblem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(353, 456)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 12)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSeqProblem"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sequence problems"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdSetAll As System.Windows.Forms.Button
    Friend WithEvents cmdClearAll As System.Windows.Forms.Button
    Friend WithEvents cmdEditUserDefinedProblem9 As System.Windows.Forms.Button
    Friend WithEvents cmdEditUserDefinedProblem10 As System.Windows.Forms.Button
    Friend WithEvents cmdEditUserDefinedProblem11 As System.Windows.Forms.Button
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdEditUserDefinedProblem14 As System.Windows.Forms.Button
    Friend WithEvents cmdEditUserDefinedProblem13 As System.Windows.Forms.Button
    Friend WithEvents cmdEditUserDefinedProblem12 As System.Windows.Forms.Button
#End Region 
End Class
