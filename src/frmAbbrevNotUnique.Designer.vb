<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAbbrevNotUnique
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
	Public WithEvents List1 As System.Windows.Forms.ListBox
	Public WithEvents lblAbbrev As System.Windows.Forms.Label
	Public WithEvents lblHelp As System.Windows.Forms.Label
	Public WithEvents lblAbbrevHeader As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdDelete = New System.Windows.Forms.Button()
		Me.List1 = New System.Windows.Forms.ListBox()
		Me.lblAbbrev = New System.Windows.Forms.Label()
		Me.lblHelp = New System.Windows.Forms.Label()
		Me.lblAbbrevHeader = New System.Windows.Forms.Label()
		Me.cmdCancel = New System.Windows.Forms.Button()
		Me.cmdOK = New System.Windows.Forms.Button()
		Me.SuspendLayout()
		Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDelete.Location = New System.Drawing.Point(13, 235)
		Me.cmdDelete.Name = "cmdDelete"
		Me.cmdDelete.Size = New System.Drawing.Size(81, 25)
		Me.cmdDelete.TabIndex = 4
		Me.cmdDelete.Text = "&Delete"
		Me.cmdDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip1.SetToolTip(Me.cmdDelete, "Delete abbreviation from Abbreviation Datahbase")
		Me.cmdDelete.UseVisualStyleBackColor = False
		Me.List1.BackColor = System.Drawing.SystemColors.Window
		Me.List1.Cursor = System.Windows.Forms.Cursors.Default
		Me.List1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.List1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.List1.ItemHeight = 16
		Me.List1.Location = New System.Drawing.Point(8, 88)
		Me.List1.Name = "List1"
		Me.List1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.List1.Size = New System.Drawing.Size(321, 132)
		Me.List1.Sorted = True
		Me.List1.TabIndex = 3
		Me.lblAbbrev.AutoSize = True
		Me.lblAbbrev.BackColor = System.Drawing.SystemColors.ActiveCaption
		Me.lblAbbrev.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblAbbrev.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAbbrev.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAbbrev.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
		Me.lblAbbrev.Location = New System.Drawing.Point(27, 33)
		Me.lblAbbrev.Name = "lblAbbrev"
		Me.lblAbbrev.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAbbrev.Size = New System.Drawing.Size(76, 22)
		Me.lblAbbrev.TabIndex = 1
		Me.lblAbbrev.Text = "lblAbbrev"
		Me.lblHelp.BackColor = System.Drawing.Color.Transparent
		Me.lblHelp.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHelp.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblHelp.Location = New System.Drawing.Point(8, 64)
		Me.lblHelp.Name = "lblHelp"
		Me.lblHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHelp.Size = New System.Drawing.Size(321, 25)
		Me.lblHelp.TabIndex = 2
		Me.lblHelp.Text = "Please select an expansion"
		Me.lblAbbrevHeader.BackColor = System.Drawing.Color.Transparent
		Me.lblAbbrevHeader.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAbbrevHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAbbrevHeader.ForeColor = System.Drawing.Color.Black
		Me.lblAbbrevHeader.Location = New System.Drawing.Point(8, 8)
		Me.lblAbbrevHeader.Name = "lblAbbrevHeader"
		Me.lblAbbrevHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAbbrevHeader.Size = New System.Drawing.Size(321, 17)
		Me.lblAbbrevHeader.TabIndex = 0
		Me.lblAbbrevHeader.Text = "Abbreviation is not unique"
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(248, 235)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
		Me.cmdCancel.TabIndex = 6
		Me.cmdCancel.Text = "&Cancel"
		Me.cmdCancel.UseVisualStyleBackColor = False
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(151, 235)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.Size = New System.Drawing.Size(81, 25)
		Me.cmdOK.TabIndex = 5
		Me.cmdOK.Text = "&OK"
		Me.cmdOK.UseVisualStyleBackColor = False
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(339, 274)
		Me.Controls.Add(Me.cmdDelete)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.List1)
		Me.Controls.Add(Me.lblAbbrev)
		Me.Controls.Add(Me.lblHelp)
		Me.Controls.Add(Me.lblAbbrevHeader)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(127, 89)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmAbbrevNotUnique"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Ambiguous abbreviation"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents cmdDelete As System.Windows.Forms.Button
#End Region 
End Class
