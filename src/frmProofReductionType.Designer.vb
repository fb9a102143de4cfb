<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmProofReductionType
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
    Public WithEvents comboDatabaseName As System.Windows.Forms.ComboBox
    Public WithEvents txtRangeStr As System.Windows.Forms.TextBox
    Public WithEvents chkProcessAll As System.Windows.Forms.CheckBox
    Public WithEvents lblF1 As System.Windows.Forms.Label
    Public WithEvents lblDatabase As System.Windows.Forms.Label
    Public WithEvents lblRange As System.Windows.Forms.Label
    Public WithEvents lblRangeStr As System.Windows.Forms.Label
    Public WithEvents lblTitle As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.comboDatabaseName = New System.Windows.Forms.ComboBox
        Me.txtRangeStr = New System.Windows.Forms.TextBox
        Me.chkProcessAll = New System.Windows.Forms.CheckBox
        Me.lblF1 = New System.Windows.Forms.Label
        Me.lblDatabase = New System.Windows.Forms.Label
        Me.lblRange = New System.Windows.Forms.Label
        Me.lblRangeStr = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.chkSkipEmpty = New System.Windows.Forms.CheckBox
        Me.lblF2 = New System.Windows.Forms.Label
        Me.chkSkipGratuitous = New System.Windows.Forms.CheckBox
        Me.lblF3 = New System.Windows.Forms.Label
        Me.lblF4 = New System.Windows.Forms.Label
        Me.chkOpenSeqEdit = New System.Windows.Forms.CheckBox
        Me.lblF5 = New System.Windows.Forms.Label
        Me.chkShowIdsOfProofreadItems = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'comboDatabaseName
        '
        Me.comboDatabaseName.BackColor = System.Drawing.SystemColors.Window
        Me.comboDatabaseName.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboDatabaseName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboDatabaseName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboDatabaseName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboDatabaseName.Location = New System.Drawing.Point(117, 10)
        Me.comboDatabaseName.Margin = New System.Windows.Forms.Padding(4)
        Me.comboDatabaseName.Name = "comboDatabaseName"
        Me.comboDatabaseName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboDatabaseName.Size = New System.Drawing.Size(235, 28)
        Me.comboDatabaseName.Sorted = True
        Me.comboDatabaseName.TabIndex = 1
        '
        'txtRangeStr
        '
        Me.txtRangeStr.AcceptsReturn = True
        Me.txtRangeStr.BackColor = System.Drawing.SystemColors.Window
        Me.txtRangeStr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRangeStr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRangeStr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRangeStr.Location = New System.Drawing.Point(117, 59)
        Me.txtRangeStr.Margin = New System.Windows.Forms.Padding(4)
        Me.txtRangeStr.MaxLength = 0
        Me.txtRangeStr.Name = "txtRangeStr"
        Me.txtRangeStr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRangeStr.Size = New System.Drawing.Size(469, 26)
        Me.txtRangeStr.TabIndex = 4
        Me.txtRangeStr.Text = "txtRangeStr"
        '
        'chkProcessAll
        '
        Me.chkProcessAll.BackColor = System.Drawing.Color.Transparent
        Me.chkProcessAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkProcessAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkProcessAll.Location = New System.Drawing.Point(117, 108)
        Me.chkProcessAll.Margin = New System.Windows.Forms.Padding(4)
        Me.chkProcessAll.Name = "chkProcessAll"
        Me.chkProcessAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkProcessAll.Size = New System.Drawing.Size(471, 21)
        Me.chkProcessAll.TabIndex = 7
        Me.chkProcessAll.Text = "Process previous"
        Me.chkProcessAll.UseVisualStyleBackColor = False
        '
        'lblF1
        '
        Me.lblF1.BackColor = System.Drawing.Color.Transparent
        Me.lblF1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblF1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblF1.Location = New System.Drawing.Point(80, 108)
        Me.lblF1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblF1.Name = "lblF1"
        Me.lblF1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblF1.Size = New System.Drawing.Size(28, 21)
        Me.lblF1.TabIndex = 6
        Me.lblF1.Text = "F1"
        Me.lblF1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDatabase
        '
        Me.lblDatabase.BackColor = System.Drawing.Color.Transparent
        Me.lblDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatabase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDatabase.Location = New System.Drawing.Point(0, 10)
        Me.lblDatabase.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDatabase.Name = "lblDatabase"
        Me.lblDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDatabase.Size = New System.Drawing.Size(108, 41)
        Me.lblDatabase.TabIndex = 0
        Me.lblDatabase.Text = "lblDatabase"
        Me.lblDatabase.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblRange
        '
        Me.lblRange.BackColor = System.Drawing.Color.Transparent
        Me.lblRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRange.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblRange.Location = New System.Drawing.Point(596, 65)
        Me.lblRange.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRange.Name = "lblRange"
        Me.lblRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRange.Size = New System.Drawing.Size(129, 31)
        Me.lblRange.TabIndex = 5
        Me.lblRange.Text = "lblRange"
        '
        'lblRangeStr
        '
        Me.lblRangeStr.BackColor = System.Drawing.Color.Transparent
        Me.lblRangeStr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRangeStr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRangeStr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblRangeStr.Location = New System.Drawing.Point(11, 59)
        Me.lblRangeStr.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRangeStr.Name = "lblRangeStr"
        Me.lblRangeStr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRangeStr.Size = New System.Drawing.Size(97, 41)
        Me.lblRangeStr.TabIndex = 3
        Me.lblRangeStr.Text = "&Records to prooofread"
        Me.lblRangeStr.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblTitle.Location = New System.Drawing.Point(320, 10)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(70, 27)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "lblTitle"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(599, 232)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(108, 31)
        Me.cmdCancel.TabIndex = 13
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(469, 232)
        Me.cmdOK.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(108, 31)
        Me.cmdOK.TabIndex = 12
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'chkSkipEmpty
        '
        Me.chkSkipEmpty.BackColor = System.Drawing.Color.Transparent
        Me.chkSkipEmpty.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSkipEmpty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSkipEmpty.Location = New System.Drawing.Point(117, 164)
        Me.chkSkipEmpty.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSkipEmpty.Name = "chkSkipEmpty"
        Me.chkSkipEmpty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSkipEmpty.Size = New System.Drawing.Size(336, 21)
        Me.chkSkipEmpty.TabIndex = 11
        Me.chkSkipEmpty.Text = "Skip empty sequences"
        Me.chkSkipEmpty.UseVisualStyleBackColor = False
        '
        'lblF2
        '
        Me.lblF2.BackColor = System.Drawing.Color.Transparent
        Me.lblF2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblF2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblF2.Location = New System.Drawing.Point(80, 138)
        Me.lblF2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblF2.Name = "lblF2"
        Me.lblF2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblF2.Size = New System.Drawing.Size(28, 21)
        Me.lblF2.TabIndex = 8
        Me.lblF2.Text = "F2"
        Me.lblF2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkSkipGratuitous
        '
        Me.chkSkipGratuitous.BackColor = System.Drawing.Color.Transparent
        Me.chkSkipGratuitous.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSkipGratuitous.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSkipGratuitous.Location = New System.Drawing.Point(117, 137)
        Me.chkSkipGratuitous.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSkipGratuitous.Name = "chkSkipGratuitous"
        Me.chkSkipGratuitous.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSkipGratuitous.Size = New System.Drawing.Size(335, 21)
        Me.chkSkipGratuitous.TabIndex = 9
        Me.chkSkipGratuitous.Text = "Skip gratuitous concept messages"
        Me.chkSkipGratuitous.UseVisualStyleBackColor = False
        '
        'lblF3
        '
        Me.lblF3.BackColor = System.Drawing.Color.Transparent
        Me.lblF3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblF3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblF3.Location = New System.Drawing.Point(80, 164)
        Me.lblF3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblF3.Name = "lblF3"
        Me.lblF3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblF3.Size = New System.Drawing.Size(28, 21)
        Me.lblF3.TabIndex = 10
        Me.lblF3.Text = "F3"
        Me.lblF3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblF4
        '
        Me.lblF4.BackColor = System.Drawing.Color.Transparent
        Me.lblF4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblF4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblF4.Location = New System.Drawing.Point(79, 193)
        Me.lblF4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblF4.Name = "lblF4"
        Me.lblF4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblF4.Size = New System.Drawing.Size(28, 21)
        Me.lblF4.TabIndex = 14
        Me.lblF4.Text = "F4"
        Me.lblF4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkOpenSeqEdit
        '
        Me.chkOpenSeqEdit.BackColor = System.Drawing.Color.Transparent
        Me.chkOpenSeqEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOpenSeqEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOpenSeqEdit.Location = New System.Drawing.Point(116, 193)
        Me.chkOpenSeqEdit.Margin = New System.Windows.Forms.Padding(4)
        Me.chkOpenSeqEdit.Name = "chkOpenSeqEdit"
        Me.chkOpenSeqEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkOpenSeqEdit.Size = New System.Drawing.Size(374, 21)
        Me.chkOpenSeqEdit.TabIndex = 15
        Me.chkOpenSeqEdit.Text = "Open Seq Edit [Graphics] if not proofread" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.chkOpenSeqEdit.UseVisualStyleBackColor = False
        '
        'lblF5
        '
        Me.lblF5.BackColor = System.Drawing.Color.Transparent
        Me.lblF5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblF5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblF5.Location = New System.Drawing.Point(79, 222)
        Me.lblF5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblF5.Name = "lblF5"
        Me.lblF5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblF5.Size = New System.Drawing.Size(28, 21)
        Me.lblF5.TabIndex = 16
        Me.lblF5.Text = "F5"
        Me.lblF5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkShowIdsOfProofreadItems
        '
        Me.chkShowIdsOfProofreadItems.BackColor = System.Drawing.Color.Transparent
        Me.chkShowIdsOfProofreadItems.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowIdsOfProofreadItems.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowIdsOfProofreadItems.Location = New System.Drawing.Point(116, 222)
        Me.chkShowIdsOfProofreadItems.Margin = New System.Windows.Forms.Padding(4)
        Me.chkShowIdsOfProofreadItems.Name = "chkShowIdsOfProofreadItems"
        Me.chkShowIdsOfProofreadItems.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowIdsOfProofreadItems.Size = New System.Drawing.Size(336, 21)
        Me.chkShowIdsOfProofreadItems.TabIndex = 17
        Me.chkShowIdsOfProofreadItems.Text = "Show IDs of proofread items"
        Me.chkShowIdsOfProofreadItems.UseVisualStyleBackColor = False
        '
        'frmProofReductionType
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(735, 276)
        Me.Controls.Add(Me.lblF5)
        Me.Controls.Add(Me.chkShowIdsOfProofreadItems)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblF4)
        Me.Controls.Add(Me.chkOpenSeqEdit)
        Me.Controls.Add(Me.chkSkipGratuitous)
        Me.Controls.Add(Me.lblF3)
        Me.Controls.Add(Me.chkSkipEmpty)
        Me.Controls.Add(Me.lblF2)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.comboDatabaseName)
        Me.Controls.Add(Me.txtRangeStr)
        Me.Controls.Add(Me.chkProcessAll)
        Me.Controls.Add(Me.lblF1)
        Me.Controls.Add(Me.lblDatabase)
        Me.Controls.Add(Me.lblRange)
        Me.Controls.Add(Me.lblRangeStr)
        Me.Controls.Add(Me.lblTitle)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(294, 94)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProofReductionType"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Proofread Parameters"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents chkSkipEmpty As System.Windows.Forms.CheckBox
    Public WithEvents lblF2 As System.Windows.Forms.Label
    Public WithEvents chkSkipGratuitous As System.Windows.Forms.CheckBox
    Public WithEvents lblF3 As System.Windows.Forms.Label
    Public WithEvents lblF4 As System.Windows.Forms.Label
    Public WithEvents chkOpenSeqEdit As System.Windows.Forms.CheckBox
    Public WithEvents lblF5 As System.Windows.Forms.Label
    Public WithEvents chkShowIdsOfProofreadItems As System.Windows.Forms.CheckBox
#End Region 
End Class
