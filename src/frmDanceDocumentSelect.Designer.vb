<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDanceDocumentSelect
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
	Public WithEvents txtTitle As System.Windows.Forms.TextBox
	Public WithEvents txtPathname As System.Windows.Forms.TextBox
	Public WithEvents lblHeaderQuick As System.Windows.Forms.Label
	Public WithEvents lblDocumentTitle As System.Windows.Forms.Label
	Public WithEvents lblDocumentPathname As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.txtPathname = New System.Windows.Forms.TextBox
        Me.lblHeaderQuick = New System.Windows.Forms.Label
        Me.lblDocumentTitle = New System.Windows.Forms.Label
        Me.lblDocumentPathname = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdAddList = New System.Windows.Forms.Button
        Me.cmdListNew = New System.Windows.Forms.Button
        Me.cmdListEdit = New System.Windows.Forms.Button
        Me.cmdDocumentClear = New System.Windows.Forms.Button
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.cmdView = New System.Windows.Forms.Button
        Me.cmdShortcutAdv = New System.Windows.Forms.Button
        Me.cmdShortcutMs = New System.Windows.Forms.Button
        Me.cmdShortcutPl = New System.Windows.Forms.Button
        Me.cmdShortcutA1 = New System.Windows.Forms.Button
        Me.cmdShortcutA2 = New System.Windows.Forms.Button
        Me.cmdShortcutC1 = New System.Windows.Forms.Button
        Me.cmdShortcutC2 = New System.Windows.Forms.Button
        Me.cmdShortcutC4 = New System.Windows.Forms.Button
        Me.cmdShortcutC3b = New System.Windows.Forms.Button
        Me.cmdShortcutC3a = New System.Windows.Forms.Button
        Me.cmdShortcutC3aC3b = New System.Windows.Forms.Button
        Me.cmdShortcutMsPl = New System.Windows.Forms.Button
        Me.cmdCallerlabSelect = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtTitle
        '
        Me.txtTitle.AcceptsReturn = True
        Me.txtTitle.BackColor = System.Drawing.SystemColors.Window
        Me.txtTitle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTitle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTitle.Location = New System.Drawing.Point(125, 136)
        Me.txtTitle.Margin = New System.Windows.Forms.Padding(4)
        Me.txtTitle.MaxLength = 0
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTitle.Size = New System.Drawing.Size(267, 26)
        Me.txtTitle.TabIndex = 17
        Me.txtTitle.Text = "txtTitle"
        '
        'txtPathname
        '
        Me.txtPathname.AcceptsReturn = True
        Me.txtPathname.BackColor = System.Drawing.SystemColors.Window
        Me.txtPathname.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPathname.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPathname.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPathname.Location = New System.Drawing.Point(125, 165)
        Me.txtPathname.Margin = New System.Windows.Forms.Padding(4)
        Me.txtPathname.MaxLength = 0
        Me.txtPathname.Name = "txtPathname"
        Me.txtPathname.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPathname.Size = New System.Drawing.Size(470, 26)
        Me.txtPathname.TabIndex = 20
        Me.txtPathname.Text = "txtPathname"
        '
        'lblHeaderQuick
        '
        Me.lblHeaderQuick.BackColor = System.Drawing.Color.Transparent
        Me.lblHeaderQuick.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderQuick.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderQuick.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeaderQuick.Location = New System.Drawing.Point(11, 10)
        Me.lblHeaderQuick.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHeaderQuick.Name = "lblHeaderQuick"
        Me.lblHeaderQuick.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderQuick.Size = New System.Drawing.Size(108, 21)
        Me.lblHeaderQuick.TabIndex = 0
        Me.lblHeaderQuick.Text = "Shortcuts -->"
        Me.lblHeaderQuick.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDocumentTitle
        '
        Me.lblDocumentTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblDocumentTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDocumentTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocumentTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDocumentTitle.Location = New System.Drawing.Point(50, 138)
        Me.lblDocumentTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDocumentTitle.Name = "lblDocumentTitle"
        Me.lblDocumentTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDocumentTitle.Size = New System.Drawing.Size(65, 21)
        Me.lblDocumentTitle.TabIndex = 16
        Me.lblDocumentTitle.Text = "&Title"
        Me.lblDocumentTitle.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDocumentPathname
        '
        Me.lblDocumentPathname.BackColor = System.Drawing.Color.Transparent
        Me.lblDocumentPathname.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDocumentPathname.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocumentPathname.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDocumentPathname.Location = New System.Drawing.Point(8, 168)
        Me.lblDocumentPathname.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDocumentPathname.Name = "lblDocumentPathname"
        Me.lblDocumentPathname.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDocumentPathname.Size = New System.Drawing.Size(108, 21)
        Me.lblDocumentPathname.TabIndex = 19
        Me.lblDocumentPathname.Text = "&Document #N"
        Me.lblDocumentPathname.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Location = New System.Drawing.Point(688, 224)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(108, 31)
        Me.cmdCancel.TabIndex = 27
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Location = New System.Drawing.Point(558, 224)
        Me.cmdOK.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(108, 31)
        Me.cmdOK.TabIndex = 26
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdAddList
        '
        Me.cmdAddList.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddList.Location = New System.Drawing.Point(13, 223)
        Me.cmdAddList.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdAddList.Name = "cmdAddList"
        Me.cmdAddList.Size = New System.Drawing.Size(171, 31)
        Me.cmdAddList.TabIndex = 23
        Me.cmdAddList.Text = "Add a Selected List"
        Me.cmdAddList.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAddList.UseVisualStyleBackColor = False
        '
        'cmdListNew
        '
        Me.cmdListNew.BackColor = System.Drawing.SystemColors.Control
        Me.cmdListNew.Location = New System.Drawing.Point(207, 223)
        Me.cmdListNew.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdListNew.Name = "cmdListNew"
        Me.cmdListNew.Size = New System.Drawing.Size(108, 31)
        Me.cmdListNew.TabIndex = 24
        Me.cmdListNew.Text = "Ne&w List"
        Me.cmdListNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdListNew.UseVisualStyleBackColor = False
        '
        'cmdListEdit
        '
        Me.cmdListEdit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdListEdit.Location = New System.Drawing.Point(337, 223)
        Me.cmdListEdit.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdListEdit.Name = "cmdListEdit"
        Me.cmdListEdit.Size = New System.Drawing.Size(108, 31)
        Me.cmdListEdit.TabIndex = 25
        Me.cmdListEdit.Text = "Edit List"
        Me.cmdListEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdListEdit.UseVisualStyleBackColor = False
        '
        'cmdDocumentClear
        '
        Me.cmdDocumentClear.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDocumentClear.Location = New System.Drawing.Point(401, 132)
        Me.cmdDocumentClear.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdDocumentClear.Name = "cmdDocumentClear"
        Me.cmdDocumentClear.Size = New System.Drawing.Size(88, 31)
        Me.cmdDocumentClear.TabIndex = 18
        Me.cmdDocumentClear.Text = "&Clear"
        Me.cmdDocumentClear.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDocumentClear.UseVisualStyleBackColor = False
        '
        'cmdBrowse
        '
        Me.cmdBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowse.Location = New System.Drawing.Point(603, 161)
        Me.cmdBrowse.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(97, 31)
        Me.cmdBrowse.TabIndex = 21
        Me.cmdBrowse.Text = "&Browse"
        Me.cmdBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdBrowse.UseVisualStyleBackColor = False
        '
        'cmdView
        '
        Me.cmdView.BackColor = System.Drawing.SystemColors.Control
        Me.cmdView.Location = New System.Drawing.Point(708, 161)
        Me.cmdView.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdView.Name = "cmdView"
        Me.cmdView.Size = New System.Drawing.Size(88, 31)
        Me.cmdView.TabIndex = 22
        Me.cmdView.Text = "&View"
        Me.cmdView.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdView.UseVisualStyleBackColor = False
        '
        'cmdShortcutAdv
        '
        Me.cmdShortcutAdv.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShortcutAdv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShortcutAdv.Location = New System.Drawing.Point(421, 3)
        Me.cmdShortcutAdv.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdShortcutAdv.Name = "cmdShortcutAdv"
        Me.cmdShortcutAdv.Size = New System.Drawing.Size(75, 26)
        Me.cmdShortcutAdv.TabIndex = 9
        Me.cmdShortcutAdv.Text = "A1+A2"
        Me.cmdShortcutAdv.UseVisualStyleBackColor = False
        '
        'cmdShortcutMs
        '
        Me.cmdShortcutMs.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShortcutMs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShortcutMs.Location = New System.Drawing.Point(125, 5)
        Me.cmdShortcutMs.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdShortcutMs.Name = "cmdShortcutMs"
        Me.cmdShortcutMs.Size = New System.Drawing.Size(44, 26)
        Me.cmdShortcutMs.TabIndex = 3
        Me.cmdShortcutMs.Text = "MS"
        Me.cmdShortcutMs.UseVisualStyleBackColor = False
        '
        'cmdShortcutPl
        '
        Me.cmdShortcutPl.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShortcutPl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShortcutPl.Location = New System.Drawing.Point(177, 4)
        Me.cmdShortcutPl.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdShortcutPl.Name = "cmdShortcutPl"
        Me.cmdShortcutPl.Size = New System.Drawing.Size(44, 26)
        Me.cmdShortcutPl.TabIndex = 5
        Me.cmdShortcutPl.Text = "PL"
        Me.cmdShortcutPl.UseVisualStyleBackColor = False
        '
        'cmdShortcutA1
        '
        Me.cmdShortcutA1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShortcutA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShortcutA1.Location = New System.Drawing.Point(317, 4)
        Me.cmdShortcutA1.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdShortcutA1.Name = "cmdShortcutA1"
        Me.cmdShortcutA1.Size = New System.Drawing.Size(44, 26)
        Me.cmdShortcutA1.TabIndex = 7
        Me.cmdShortcutA1.Text = "A1"
        Me.cmdShortcutA1.UseVisualStyleBackColor = False
        '
        'cmdShortcutA2
        '
        Me.cmdShortcutA2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShortcutA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShortcutA2.Location = New System.Drawing.Point(369, 4)
        Me.cmdShortcutA2.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdShortcutA2.Name = "cmdShortcutA2"
        Me.cmdShortcutA2.Size = New System.Drawing.Size(44, 26)
        Me.cmdShortcutA2.TabIndex = 8
        Me.cmdShortcutA2.Text = "A2"
        Me.cmdShortcutA2.UseVisualStyleBackColor = False
        '
        'cmdShortcutC1
        '
        Me.cmdShortcutC1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShortcutC1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShortcutC1.Location = New System.Drawing.Point(128, 39)
        Me.cmdShortcutC1.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdShortcutC1.Name = "cmdShortcutC1"
        Me.cmdShortcutC1.Size = New System.Drawing.Size(44, 26)
        Me.cmdShortcutC1.TabIndex = 10
        Me.cmdShortcutC1.Text = "C1"
        Me.cmdShortcutC1.UseVisualStyleBackColor = False
        '
        'cmdShortcutC2
        '
        Me.cmdShortcutC2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShortcutC2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShortcutC2.Location = New System.Drawing.Point(181, 39)
        Me.cmdShortcutC2.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdShortcutC2.Name = "cmdShortcutC2"
        Me.cmdShortcutC2.Size = New System.Drawing.Size(44, 26)
        Me.cmdShortcutC2.TabIndex = 11
        Me.cmdShortcutC2.Text = "C2"
        Me.cmdShortcutC2.UseVisualStyleBackColor = False
        '
        'cmdShortcutC4
        '
        Me.cmdShortcutC4.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShortcutC4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShortcutC4.Location = New System.Drawing.Point(473, 39)
        Me.cmdShortcutC4.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdShortcutC4.Name = "cmdShortcutC4"
        Me.cmdShortcutC4.Size = New System.Drawing.Size(44, 26)
        Me.cmdShortcutC4.TabIndex = 15
        Me.cmdShortcutC4.Text = "C4"
        Me.cmdShortcutC4.UseVisualStyleBackColor = False
        '
        'cmdShortcutC3b
        '
        Me.cmdShortcutC3b.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShortcutC3b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShortcutC3b.Location = New System.Drawing.Point(300, 38)
        Me.cmdShortcutC3b.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdShortcutC3b.Name = "cmdShortcutC3b"
        Me.cmdShortcutC3b.Size = New System.Drawing.Size(56, 26)
        Me.cmdShortcutC3b.TabIndex = 13
        Me.cmdShortcutC3b.Text = "C3B"
        Me.cmdShortcutC3b.UseVisualStyleBackColor = False
        '
        'cmdShortcutC3a
        '
        Me.cmdShortcutC3a.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShortcutC3a.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShortcutC3a.Location = New System.Drawing.Point(233, 39)
        Me.cmdShortcutC3a.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdShortcutC3a.Name = "cmdShortcutC3a"
        Me.cmdShortcutC3a.Size = New System.Drawing.Size(56, 26)
        Me.cmdShortcutC3a.TabIndex = 12
        Me.cmdShortcutC3a.Text = "C3A"
        Me.cmdShortcutC3a.UseVisualStyleBackColor = False
        '
        'cmdShortcutC3aC3b
        '
        Me.cmdShortcutC3aC3b.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShortcutC3aC3b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShortcutC3aC3b.Location = New System.Drawing.Point(364, 39)
        Me.cmdShortcutC3aC3b.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdShortcutC3aC3b.Name = "cmdShortcutC3aC3b"
        Me.cmdShortcutC3aC3b.Size = New System.Drawing.Size(97, 26)
        Me.cmdShortcutC3aC3b.TabIndex = 14
        Me.cmdShortcutC3aC3b.Text = "C3A+C3B"
        Me.cmdShortcutC3aC3b.UseVisualStyleBackColor = False
        '
        'cmdShortcutMsPl
        '
        Me.cmdShortcutMsPl.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShortcutMsPl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShortcutMsPl.Location = New System.Drawing.Point(229, 4)
        Me.cmdShortcutMsPl.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdShortcutMsPl.Name = "cmdShortcutMsPl"
        Me.cmdShortcutMsPl.Size = New System.Drawing.Size(80, 26)
        Me.cmdShortcutMsPl.TabIndex = 6
        Me.cmdShortcutMsPl.Text = "MS+PL"
        Me.cmdShortcutMsPl.UseVisualStyleBackColor = False
        '
        'cmdCallerlabSelect
        '
        Me.cmdCallerlabSelect.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCallerlabSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCallerlabSelect.Location = New System.Drawing.Point(128, 87)
        Me.cmdCallerlabSelect.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCallerlabSelect.Name = "cmdCallerlabSelect"
        Me.cmdCallerlabSelect.Size = New System.Drawing.Size(179, 31)
        Me.cmdCallerlabSelect.TabIndex = 28
        Me.cmdCallerlabSelect.Text = "Add Callelab List..."
        Me.cmdCallerlabSelect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCallerlabSelect.UseVisualStyleBackColor = False
        '
        'frmDanceDocumentSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(815, 279)
        Me.Controls.Add(Me.cmdCallerlabSelect)
        Me.Controls.Add(Me.cmdShortcutMsPl)
        Me.Controls.Add(Me.cmdShortcutC3aC3b)
        Me.Controls.Add(Me.cmdShortcutC3a)
        Me.Controls.Add(Me.cmdShortcutC3b)
        Me.Controls.Add(Me.cmdShortcutC4)
        Me.Controls.Add(Me.cmdShortcutC2)
        Me.Controls.Add(Me.cmdShortcutC1)
        Me.Controls.Add(Me.cmdShortcutA2)
        Me.Controls.Add(Me.cmdShortcutA1)
        Me.Controls.Add(Me.cmdShortcutPl)
        Me.Controls.Add(Me.cmdShortcutMs)
        Me.Controls.Add(Me.cmdShortcutAdv)
        Me.Controls.Add(Me.cmdView)
        Me.Controls.Add(Me.cmdBrowse)
        Me.Controls.Add(Me.cmdDocumentClear)
        Me.Controls.Add(Me.cmdListEdit)
        Me.Controls.Add(Me.cmdListNew)
        Me.Controls.Add(Me.cmdAddList)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.txtPathname)
        Me.Controls.Add(Me.lblHeaderQuick)
        Me.Controls.Add(Me.lblDocumentTitle)
        Me.Controls.Add(Me.lblDocumentPathname)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDanceDocumentSelect"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmDanceSelectDocument"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents cmdAddList As System.Windows.Forms.Button
	Friend WithEvents cmdListNew As System.Windows.Forms.Button
	Friend WithEvents cmdListEdit As System.Windows.Forms.Button
	Friend WithEvents cmdDocumentClear As System.Windows.Forms.Button
	Friend WithEvents cmdBrowse As System.Windows.Forms.Button
	Friend WithEvents cmdView As System.Windows.Forms.Button
	Friend WithEvents cmdShortcutAdv As System.Windows.Forms.Button
	Friend WithEvents cmdShortcutMs As System.Windows.Forms.Button
    Friend WithEvents cmdShortcutPl As System.Windows.Forms.Button
	Friend WithEvents cmdShortcutA1 As System.Windows.Forms.Button
    Friend WithEvents cmdShortcutA2 As System.Windows.Forms.Button
    Friend WithEvents cmdShortcutC1 As System.Windows.Forms.Button
    Friend WithEvents cmdShortcutC2 As System.Windows.Forms.Button
	Friend WithEvents cmdShortcutC4 As System.Windows.Forms.Button
    Friend WithEvents cmdShortcutC3b As System.Windows.Forms.Button
    Friend WithEvents cmdShortcutC3a As System.Windows.Forms.Button
    Friend WithEvents cmdShortcutC3aC3b As System.Windows.Forms.Button
    Friend WithEvents cmdShortcutMsPl As System.Windows.Forms.Button
    Friend WithEvents cmdCallerlabSelect As System.Windows.Forms.Button
#End Region
End Class
