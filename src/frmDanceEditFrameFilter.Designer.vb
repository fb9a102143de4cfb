<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDanceEditFrameFilter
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
	Public WithEvents GroupBoxDifficulty As System.Windows.Forms.GroupBox
	Public WithEvents panelButton As System.Windows.Forms.Panel
	Public WithEvents lblNowApplying1 As System.Windows.Forms.Label
	Public WithEvents lblNowApplying0 As System.Windows.Forms.Label
	Public WithEvents GroupBoxApplyingNow As System.Windows.Forms.GroupBox
	Public WithEvents optUsedSequencesOnly As System.Windows.Forms.RadioButton
	Public WithEvents optNeverUsedSequences As System.Windows.Forms.RadioButton
	Public WithEvents optAllSequences As System.Windows.Forms.RadioButton
	Public WithEvents lblHelpNew As System.Windows.Forms.Label
	Public WithEvents GroupBoxUsed As System.Windows.Forms.GroupBox
	Public WithEvents lblHelpTop As System.Windows.Forms.Label
	Public WithEvents lblHelpBottom As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBoxDifficulty = New System.Windows.Forms.GroupBox
        Me.chkDifficulty4 = New System.Windows.Forms.CheckBox
        Me.chkDifficulty3 = New System.Windows.Forms.CheckBox
        Me.chkDifficulty0 = New System.Windows.Forms.CheckBox
        Me.chkDifficulty2 = New System.Windows.Forms.CheckBox
        Me.chkDifficulty1 = New System.Windows.Forms.CheckBox
        Me.panelButton = New System.Windows.Forms.Panel
        Me.cmdClear = New System.Windows.Forms.Button
        Me.cmdApplyNow = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.GroupBoxApplyingNow = New System.Windows.Forms.GroupBox
        Me.lblNowApplying1 = New System.Windows.Forms.Label
        Me.lblNowApplying0 = New System.Windows.Forms.Label
        Me.GroupBoxUsed = New System.Windows.Forms.GroupBox
        Me.optUsedSequencesOnly = New System.Windows.Forms.RadioButton
        Me.optNeverUsedSequences = New System.Windows.Forms.RadioButton
        Me.optAllSequences = New System.Windows.Forms.RadioButton
        Me.lblHelpNew = New System.Windows.Forms.Label
        Me.lblHelpTop = New System.Windows.Forms.Label
        Me.lblHelpBottom = New System.Windows.Forms.Label
        Me.GroupBoxDifficulty.SuspendLayout()
        Me.panelButton.SuspendLayout()
        Me.GroupBoxApplyingNow.SuspendLayout()
        Me.GroupBoxUsed.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxDifficulty
        '
        Me.GroupBoxDifficulty.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxDifficulty.Controls.Add(Me.chkDifficulty4)
        Me.GroupBoxDifficulty.Controls.Add(Me.chkDifficulty3)
        Me.GroupBoxDifficulty.Controls.Add(Me.chkDifficulty0)
        Me.GroupBoxDifficulty.Controls.Add(Me.chkDifficulty2)
        Me.GroupBoxDifficulty.Controls.Add(Me.chkDifficulty1)
        Me.GroupBoxDifficulty.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxDifficulty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxDifficulty.Location = New System.Drawing.Point(16, 160)
        Me.GroupBoxDifficulty.Name = "GroupBoxDifficulty"
        Me.GroupBoxDifficulty.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxDifficulty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxDifficulty.Size = New System.Drawing.Size(433, 161)
        Me.GroupBoxDifficulty.TabIndex = 2
        Me.GroupBoxDifficulty.TabStop = False
        Me.GroupBoxDifficulty.Text = " Difficulty"
        '
        'chkDifficulty4
        '
        Me.chkDifficulty4.AutoSize = True
        Me.chkDifficulty4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDifficulty4.Location = New System.Drawing.Point(32, 126)
        Me.chkDifficulty4.Name = "chkDifficulty4"
        Me.chkDifficulty4.Size = New System.Drawing.Size(90, 17)
        Me.chkDifficulty4.TabIndex = 4
        Me.chkDifficulty4.Text = "chkDifficulty4"
        Me.chkDifficulty4.UseVisualStyleBackColor = True
        '
        'chkDifficulty3
        '
        Me.chkDifficulty3.AutoSize = True
        Me.chkDifficulty3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDifficulty3.Location = New System.Drawing.Point(32, 103)
        Me.chkDifficulty3.Name = "chkDifficulty3"
        Me.chkDifficulty3.Size = New System.Drawing.Size(90, 17)
        Me.chkDifficulty3.TabIndex = 3
        Me.chkDifficulty3.Text = "chkDifficulty3"
        Me.chkDifficulty3.UseVisualStyleBackColor = True
        '
        'chkDifficulty0
        '
        Me.chkDifficulty0.AutoSize = True
        Me.chkDifficulty0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDifficulty0.Location = New System.Drawing.Point(32, 34)
        Me.chkDifficulty0.Name = "chkDifficulty0"
        Me.chkDifficulty0.Size = New System.Drawing.Size(90, 17)
        Me.chkDifficulty0.TabIndex = 0
        Me.chkDifficulty0.Text = "chkDifficulty0"
        Me.chkDifficulty0.UseVisualStyleBackColor = True
        '
        'chkDifficulty2
        '
        Me.chkDifficulty2.AutoSize = True
        Me.chkDifficulty2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDifficulty2.Location = New System.Drawing.Point(32, 80)
        Me.chkDifficulty2.Name = "chkDifficulty2"
        Me.chkDifficulty2.Size = New System.Drawing.Size(90, 17)
        Me.chkDifficulty2.TabIndex = 2
        Me.chkDifficulty2.Text = "chkDifficulty2"
        Me.chkDifficulty2.UseVisualStyleBackColor = True
        '
        'chkDifficulty1
        '
        Me.chkDifficulty1.AutoSize = True
        Me.chkDifficulty1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDifficulty1.Location = New System.Drawing.Point(32, 57)
        Me.chkDifficulty1.Name = "chkDifficulty1"
        Me.chkDifficulty1.Size = New System.Drawing.Size(90, 17)
        Me.chkDifficulty1.TabIndex = 1
        Me.chkDifficulty1.Text = "chkDifficulty1"
        Me.chkDifficulty1.UseVisualStyleBackColor = True
        '
        'panelButton
        '
        Me.panelButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelButton.Controls.Add(Me.cmdClear)
        Me.panelButton.Controls.Add(Me.cmdApplyNow)
        Me.panelButton.Controls.Add(Me.cmdCancel)
        Me.panelButton.Controls.Add(Me.cmdOK)
        Me.panelButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelButton.Location = New System.Drawing.Point(16, 336)
        Me.panelButton.Name = "panelButton"
        Me.panelButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelButton.Size = New System.Drawing.Size(433, 25)
        Me.panelButton.TabIndex = 13
        '
        'cmdClear
        '
        Me.cmdClear.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClear.Location = New System.Drawing.Point(0, 0)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(81, 25)
        Me.cmdClear.TabIndex = 0
        Me.cmdClear.Text = " Clear"
        Me.cmdClear.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdClear.UseVisualStyleBackColor = False
        '
        'cmdApplyNow
        '
        Me.cmdApplyNow.BackColor = System.Drawing.SystemColors.Control
        Me.cmdApplyNow.Location = New System.Drawing.Point(95, 0)
        Me.cmdApplyNow.Name = "cmdApplyNow"
        Me.cmdApplyNow.Size = New System.Drawing.Size(90, 25)
        Me.cmdApplyNow.TabIndex = 1
        Me.cmdApplyNow.Text = " Apply Now"
        Me.cmdApplyNow.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdApplyNow.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Location = New System.Drawing.Point(352, 0)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Location = New System.Drawing.Point(258, 0)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'GroupBoxApplyingNow
        '
        Me.GroupBoxApplyingNow.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxApplyingNow.Controls.Add(Me.lblNowApplying1)
        Me.GroupBoxApplyingNow.Controls.Add(Me.lblNowApplying0)
        Me.GroupBoxApplyingNow.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxApplyingNow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxApplyingNow.Location = New System.Drawing.Point(16, 40)
        Me.GroupBoxApplyingNow.Name = "GroupBoxApplyingNow"
        Me.GroupBoxApplyingNow.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxApplyingNow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxApplyingNow.Size = New System.Drawing.Size(433, 73)
        Me.GroupBoxApplyingNow.TabIndex = 1
        Me.GroupBoxApplyingNow.TabStop = False
        Me.GroupBoxApplyingNow.Text = "Now applying..."
        '
        'lblNowApplying1
        '
        Me.lblNowApplying1.BackColor = System.Drawing.Color.Transparent
        Me.lblNowApplying1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNowApplying1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNowApplying1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNowApplying1.Location = New System.Drawing.Point(32, 48)
        Me.lblNowApplying1.Name = "lblNowApplying1"
        Me.lblNowApplying1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNowApplying1.Size = New System.Drawing.Size(385, 17)
        Me.lblNowApplying1.TabIndex = 1
        Me.lblNowApplying1.Text = "lblNowApplying1"
        '
        'lblNowApplying0
        '
        Me.lblNowApplying0.BackColor = System.Drawing.Color.Transparent
        Me.lblNowApplying0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNowApplying0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNowApplying0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNowApplying0.Location = New System.Drawing.Point(32, 24)
        Me.lblNowApplying0.Name = "lblNowApplying0"
        Me.lblNowApplying0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNowApplying0.Size = New System.Drawing.Size(385, 17)
        Me.lblNowApplying0.TabIndex = 0
        Me.lblNowApplying0.Text = "lblNowApplying0"
        '
        'GroupBoxUsed
        '
        Me.GroupBoxUsed.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxUsed.Controls.Add(Me.optUsedSequencesOnly)
        Me.GroupBoxUsed.Controls.Add(Me.optNeverUsedSequences)
        Me.GroupBoxUsed.Controls.Add(Me.optAllSequences)
        Me.GroupBoxUsed.Controls.Add(Me.lblHelpNew)
        Me.GroupBoxUsed.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxUsed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxUsed.Location = New System.Drawing.Point(16, 40)
        Me.GroupBoxUsed.Name = "GroupBoxUsed"
        Me.GroupBoxUsed.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxUsed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxUsed.Size = New System.Drawing.Size(433, 113)
        Me.GroupBoxUsed.TabIndex = 1
        Me.GroupBoxUsed.TabStop = False
        Me.GroupBoxUsed.Text = " Used / Not-Used"
        '
        'optUsedSequencesOnly
        '
        Me.optUsedSequencesOnly.BackColor = System.Drawing.Color.Transparent
        Me.optUsedSequencesOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.optUsedSequencesOnly.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optUsedSequencesOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optUsedSequencesOnly.Location = New System.Drawing.Point(32, 72)
        Me.optUsedSequencesOnly.Name = "optUsedSequencesOnly"
        Me.optUsedSequencesOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optUsedSequencesOnly.Size = New System.Drawing.Size(153, 25)
        Me.optUsedSequencesOnly.TabIndex = 0
        Me.optUsedSequencesOnly.TabStop = True
        Me.optUsedSequencesOnly.Text = "&Used sequences only"
        Me.optUsedSequencesOnly.UseVisualStyleBackColor = False
        '
        'optNeverUsedSequences
        '
        Me.optNeverUsedSequences.BackColor = System.Drawing.Color.Transparent
        Me.optNeverUsedSequences.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNeverUsedSequences.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNeverUsedSequences.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optNeverUsedSequences.Location = New System.Drawing.Point(32, 48)
        Me.optNeverUsedSequences.Name = "optNeverUsedSequences"
        Me.optNeverUsedSequences.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optNeverUsedSequences.Size = New System.Drawing.Size(153, 25)
        Me.optNeverUsedSequences.TabIndex = 3
        Me.optNeverUsedSequences.TabStop = True
        Me.optNeverUsedSequences.Text = "&New sequences only "
        Me.optNeverUsedSequences.UseVisualStyleBackColor = False
        '
        'optAllSequences
        '
        Me.optAllSequences.BackColor = System.Drawing.Color.Transparent
        Me.optAllSequences.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAllSequences.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAllSequences.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAllSequences.Location = New System.Drawing.Point(32, 24)
        Me.optAllSequences.Name = "optAllSequences"
        Me.optAllSequences.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAllSequences.Size = New System.Drawing.Size(153, 25)
        Me.optAllSequences.TabIndex = 2
        Me.optAllSequences.TabStop = True
        Me.optAllSequences.Text = "&All sequences"
        Me.optAllSequences.UseVisualStyleBackColor = False
        '
        'lblHelpNew
        '
        Me.lblHelpNew.BackColor = System.Drawing.Color.Transparent
        Me.lblHelpNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHelpNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHelpNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHelpNew.Location = New System.Drawing.Point(184, 54)
        Me.lblHelpNew.Name = "lblHelpNew"
        Me.lblHelpNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHelpNew.Size = New System.Drawing.Size(169, 17)
        Me.lblHelpNew.TabIndex = 4
        Me.lblHelpNew.Text = "( i.e., never-used sequences )"
        '
        'lblHelpTop
        '
        Me.lblHelpTop.BackColor = System.Drawing.SystemColors.Info
        Me.lblHelpTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHelpTop.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHelpTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHelpTop.ForeColor = System.Drawing.SystemColors.InfoText
        Me.lblHelpTop.Location = New System.Drawing.Point(16, 8)
        Me.lblHelpTop.Name = "lblHelpTop"
        Me.lblHelpTop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHelpTop.Size = New System.Drawing.Size(431, 20)
        Me.lblHelpTop.TabIndex = 0
        Me.lblHelpTop.Text = " Sequences matching filter are retained "
        '
        'lblHelpBottom
        '
        Me.lblHelpBottom.BackColor = System.Drawing.SystemColors.Info
        Me.lblHelpBottom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHelpBottom.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHelpBottom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHelpBottom.ForeColor = System.Drawing.SystemColors.InfoText
        Me.lblHelpBottom.Location = New System.Drawing.Point(16, 376)
        Me.lblHelpBottom.Name = "lblHelpBottom"
        Me.lblHelpBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHelpBottom.Size = New System.Drawing.Size(431, 20)
        Me.lblHelpBottom.TabIndex = 3
        Me.lblHelpBottom.Text = " Filters are applied when dance is saved "
        '
        'frmDanceEditFrameFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(464, 408)
        Me.Controls.Add(Me.GroupBoxDifficulty)
        Me.Controls.Add(Me.panelButton)
        Me.Controls.Add(Me.lblHelpTop)
        Me.Controls.Add(Me.lblHelpBottom)
        Me.Controls.Add(Me.GroupBoxApplyingNow)
        Me.Controls.Add(Me.GroupBoxUsed)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDanceEditFrameFilter"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmDanceEditFrameFilter"
        Me.GroupBoxDifficulty.ResumeLayout(False)
        Me.GroupBoxDifficulty.PerformLayout()
        Me.panelButton.ResumeLayout(False)
        Me.GroupBoxApplyingNow.ResumeLayout(False)
        Me.GroupBoxUsed.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents cmdApplyNow As System.Windows.Forms.Button
    Friend WithEvents chkDifficulty1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDifficulty2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDifficulty4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDifficulty3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDifficulty0 As System.Windows.Forms.CheckBox
#End Region
End Class
