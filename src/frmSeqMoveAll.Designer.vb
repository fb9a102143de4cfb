<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSeqMoveAll
#Region "Windows Form Designer generated code "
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
	Public WithEvents comboDatabaseSource As System.Windows.Forms.ComboBox
	Public WithEvents lblDatabaseSource As System.Windows.Forms.Label
	Public WithEvents comboDatabaseDest As System.Windows.Forms.ComboBox
	Public WithEvents lblDatabaseDest As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.comboDatabaseSource = New System.Windows.Forms.ComboBox
        Me.lblDatabaseSource = New System.Windows.Forms.Label
        Me.comboDatabaseDest = New System.Windows.Forms.ComboBox
        Me.lblDatabaseDest = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'comboDatabaseSource
        '
        Me.comboDatabaseSource.BackColor = System.Drawing.SystemColors.Window
        Me.comboDatabaseSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboDatabaseSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboDatabaseSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboDatabaseSource.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboDatabaseSource.Location = New System.Drawing.Point(128, 23)
        Me.comboDatabaseSource.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.comboDatabaseSource.Name = "comboDatabaseSource"
        Me.comboDatabaseSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboDatabaseSource.Size = New System.Drawing.Size(427, 28)
        Me.comboDatabaseSource.Sorted = True
        Me.comboDatabaseSource.TabIndex = 1
        '
        'lblDatabaseSource
        '
        Me.lblDatabaseSource.BackColor = System.Drawing.Color.Transparent
        Me.lblDatabaseSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDatabaseSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatabaseSource.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDatabaseSource.Location = New System.Drawing.Point(33, 23)
        Me.lblDatabaseSource.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDatabaseSource.Name = "lblDatabaseSource"
        Me.lblDatabaseSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDatabaseSource.Size = New System.Drawing.Size(87, 38)
        Me.lblDatabaseSource.TabIndex = 0
        Me.lblDatabaseSource.Text = "Source Database"
        Me.lblDatabaseSource.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'comboDatabaseDest
        '
        Me.comboDatabaseDest.BackColor = System.Drawing.SystemColors.Window
        Me.comboDatabaseDest.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboDatabaseDest.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboDatabaseDest.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboDatabaseDest.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboDatabaseDest.Location = New System.Drawing.Point(128, 81)
        Me.comboDatabaseDest.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.comboDatabaseDest.Name = "comboDatabaseDest"
        Me.comboDatabaseDest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboDatabaseDest.Size = New System.Drawing.Size(427, 28)
        Me.comboDatabaseDest.Sorted = True
        Me.comboDatabaseDest.TabIndex = 1
        '
        'lblDatabaseDest
        '
        Me.lblDatabaseDest.BackColor = System.Drawing.Color.Transparent
        Me.lblDatabaseDest.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDatabaseDest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatabaseDest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDatabaseDest.Location = New System.Drawing.Point(23, 81)
        Me.lblDatabaseDest.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDatabaseDest.Name = "lblDatabaseDest"
        Me.lblDatabaseDest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDatabaseDest.Size = New System.Drawing.Size(97, 43)
        Me.lblDatabaseDest.TabIndex = 0
        Me.lblDatabaseDest.Text = "Destination Database"
        Me.lblDatabaseDest.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Location = New System.Drawing.Point(448, 146)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(108, 31)
        Me.cmdCancel.TabIndex = 18
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Location = New System.Drawing.Point(319, 146)
        Me.cmdOK.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(108, 31)
        Me.cmdOK.TabIndex = 17
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'frmSeqMoveAll
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(579, 198)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.comboDatabaseSource)
        Me.Controls.Add(Me.comboDatabaseDest)
        Me.Controls.Add(Me.lblDatabaseDest)
        Me.Controls.Add(Me.lblDatabaseSource)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 27)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSeqMoveAll"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Move all sequences from one database to another"
        Me.ResumeLayout(False)

    End Sub
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents cmdOK As System.Windows.Forms.Button
#End Region 
End Class
