<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMusicReplaceFolderName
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
	Public WithEvents txtNewFolder As System.Windows.Forms.TextBox
	Public WithEvents txtOldFolder As System.Windows.Forms.TextBox
	Public WithEvents lblFolder1 As System.Windows.Forms.Label
	Public WithEvents lblNewFolder As System.Windows.Forms.Label
	Public WithEvents lblOldName As System.Windows.Forms.Label
	Public WithEvents lblFolder0 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer. 
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNewFolder = New System.Windows.Forms.TextBox
        Me.txtOldFolder = New System.Windows.Forms.TextBox
        Me.lblFolder1 = New System.Windows.Forms.Label
        Me.lblNewFolder = New System.Windows.Forms.Label
        Me.lblOldName = New System.Windows.Forms.Label
        Me.lblFolder0 = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtNewFolder
        '
        Me.txtNewFolder.AcceptsReturn = True
        Me.txtNewFolder.BackColor = System.Drawing.SystemColors.Window
        Me.txtNewFolder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNewFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNewFolder.Location = New System.Drawing.Point(96, 104)
        Me.txtNewFolder.MaxLength = 0
        Me.txtNewFolder.Name = "txtNewFolder"
        Me.txtNewFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNewFolder.Size = New System.Drawing.Size(345, 22)
        Me.txtNewFolder.TabIndex = 5
        Me.txtNewFolder.Text = "txtNewFolder"
        '
        'txtOldFolder
        '
        Me.txtOldFolder.AcceptsReturn = True
        Me.txtOldFolder.BackColor = System.Drawing.SystemColors.Window
        Me.txtOldFolder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOldFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOldFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOldFolder.Location = New System.Drawing.Point(96, 72)
        Me.txtOldFolder.MaxLength = 0
        Me.txtOldFolder.Name = "txtOldFolder"
        Me.txtOldFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOldFolder.Size = New System.Drawing.Size(345, 22)
        Me.txtOldFolder.TabIndex = 3
        Me.txtOldFolder.Text = "txtOldFolder"
        '
        'lblFolder1
        '
        Me.lblFolder1.BackColor = System.Drawing.Color.Transparent
        Me.lblFolder1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFolder1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFolder1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblFolder1.Location = New System.Drawing.Point(24, 32)
        Me.lblFolder1.Name = "lblFolder1"
        Me.lblFolder1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFolder1.Size = New System.Drawing.Size(517, 33)
        Me.lblFolder1.TabIndex = 1
        Me.lblFolder1.Text = "The replacement occurs in the 'Music File', 'Cue Sheet File', and 'Lyrics File' f" & _
            "ields."
        '
        'lblNewFolder
        '
        Me.lblNewFolder.BackColor = System.Drawing.Color.Transparent
        Me.lblNewFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNewFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNewFolder.Location = New System.Drawing.Point(8, 106)
        Me.lblNewFolder.Name = "lblNewFolder"
        Me.lblNewFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNewFolder.Size = New System.Drawing.Size(81, 17)
        Me.lblNewFolder.TabIndex = 4
        Me.lblNewFolder.Text = "&New folder"
        Me.lblNewFolder.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblOldName
        '
        Me.lblOldName.BackColor = System.Drawing.Color.Transparent
        Me.lblOldName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOldName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOldName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOldName.Location = New System.Drawing.Point(8, 74)
        Me.lblOldName.Name = "lblOldName"
        Me.lblOldName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOldName.Size = New System.Drawing.Size(81, 17)
        Me.lblOldName.TabIndex = 2
        Me.lblOldName.Text = "Ol&d folder"
        Me.lblOldName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFolder0
        '
        Me.lblFolder0.BackColor = System.Drawing.Color.Transparent
        Me.lblFolder0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFolder0.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFolder0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblFolder0.Location = New System.Drawing.Point(24, 8)
        Me.lblFolder0.Name = "lblFolder0"
        Me.lblFolder0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFolder0.Size = New System.Drawing.Size(513, 33)
        Me.lblFolder0.TabIndex = 0
        Me.lblFolder0.Text = "Replace one folder pathname with another, throughout the music database."
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Location = New System.Drawing.Point(456, 164)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Location = New System.Drawing.Point(359, 164)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 7
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdBrowse
        '
        Me.cmdBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowse.Location = New System.Drawing.Point(456, 103)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(81, 25)
        Me.cmdBrowse.TabIndex = 6
        Me.cmdBrowse.Text = "Browse..."
        Me.cmdBrowse.UseVisualStyleBackColor = False
        '
        'frmMusicReplaceFolderName
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(553, 201)
        Me.Controls.Add(Me.cmdBrowse)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.txtNewFolder)
        Me.Controls.Add(Me.txtOldFolder)
        Me.Controls.Add(Me.lblFolder1)
        Me.Controls.Add(Me.lblNewFolder)
        Me.Controls.Add(Me.lblOldName)
        Me.Controls.Add(Me.lblFolder0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMusicReplaceFolderName"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Replace Folder Name"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
#End Region 
End Class
