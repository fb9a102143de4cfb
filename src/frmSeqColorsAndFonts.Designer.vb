<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeqColorsAndFonts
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
	Public ToolTip1 As ToolTip
	Public WithEvents RichTextBox1 As RichTextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents panelFont As System.Windows.Forms.Panel
	Public WithEvents _lblHeader_1 As System.Windows.Forms.Label
	Public WithEvents _lblHeader_2 As System.Windows.Forms.Label
	Public WithEvents _lblHeader_0 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.panelFont = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me._lblHeader_1 = New System.Windows.Forms.Label()
        Me._lblHeader_2 = New System.Windows.Forms.Label()
        Me._lblHeader_0 = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdReset = New System.Windows.Forms.Button()
        Me.cmdDefault = New System.Windows.Forms.Button()
        Me.cmdViewText = New System.Windows.Forms.Button()
        Me.panelFont.SuspendLayout()
        Me.SuspendLayout()
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.Color.White
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox1.Location = New System.Drawing.Point(384, 30)
        Me.RichTextBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.RichTextBox1.Size = New System.Drawing.Size(300, 326)
        Me.RichTextBox1.TabIndex = 6
        Me.RichTextBox1.Text = "RichTextBox1"
        '
        'panelFont
        '
        Me.panelFont.BackColor = System.Drawing.Color.White
        Me.panelFont.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panelFont.Controls.Add(Me.Label1)
        Me.panelFont.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelFont.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelFont.Location = New System.Drawing.Point(21, 30)
        Me.panelFont.Margin = New System.Windows.Forms.Padding(4)
        Me.panelFont.Name = "panelFont"
        Me.panelFont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelFont.Size = New System.Drawing.Size(341, 326)
        Me.panelFont.TabIndex = 3
        Me.panelFont.TabStop = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(253, 17)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(55, 21)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "100 %"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblHeader_1
        '
        Me._lblHeader_1.BackColor = System.Drawing.Color.Transparent
        Me._lblHeader_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblHeader_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblHeader_1.Location = New System.Drawing.Point(395, 10)
        Me._lblHeader_1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me._lblHeader_1.Name = "_lblHeader_1"
        Me._lblHeader_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblHeader_1.Size = New System.Drawing.Size(76, 21)
        Me._lblHeader_1.TabIndex = 4
        Me._lblHeader_1.Text = "Sample"
        '
        '_lblHeader_2
        '
        Me._lblHeader_2.BackColor = System.Drawing.Color.Transparent
        Me._lblHeader_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblHeader_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblHeader_2.Location = New System.Drawing.Point(288, 10)
        Me._lblHeader_2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me._lblHeader_2.Name = "_lblHeader_2"
        Me._lblHeader_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblHeader_2.Size = New System.Drawing.Size(76, 21)
        Me._lblHeader_2.TabIndex = 1
        Me._lblHeader_2.Text = "Size"
        '
        '_lblHeader_0
        '
        Me._lblHeader_0.BackColor = System.Drawing.Color.Transparent
        Me._lblHeader_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblHeader_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblHeader_0.Location = New System.Drawing.Point(32, 10)
        Me._lblHeader_0.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me._lblHeader_0.Name = "_lblHeader_0"
        Me._lblHeader_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblHeader_0.Size = New System.Drawing.Size(108, 21)
        Me._lblHeader_0.TabIndex = 0
        Me._lblHeader_0.Text = "Style"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Location = New System.Drawing.Point(574, 372)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(108, 31)
        Me.cmdCancel.TabIndex = 0
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Location = New System.Drawing.Point(417, 372)
        Me.cmdOK.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(136, 31)
        Me.cmdOK.TabIndex = 9
        Me.cmdOK.Text = "Save Changes"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdReset
        '
        Me.cmdReset.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReset.Location = New System.Drawing.Point(19, 371)
        Me.cmdReset.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(108, 31)
        Me.cmdReset.TabIndex = 7
        Me.cmdReset.Text = "&Reset"
        Me.cmdReset.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdReset.UseVisualStyleBackColor = False
        '
        'cmdDefault
        '
        Me.cmdDefault.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDefault.Location = New System.Drawing.Point(149, 371)
        Me.cmdDefault.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdDefault.Name = "cmdDefault"
        Me.cmdDefault.Size = New System.Drawing.Size(108, 31)
        Me.cmdDefault.TabIndex = 8
        Me.cmdDefault.Text = "Default"
        Me.cmdDefault.UseVisualStyleBackColor = False
        '
        'cmdViewText
        '
        Me.cmdViewText.BackColor = System.Drawing.SystemColors.Control
        Me.cmdViewText.Location = New System.Drawing.Point(597, 5)
        Me.cmdViewText.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdViewText.Name = "cmdViewText"
        Me.cmdViewText.Size = New System.Drawing.Size(87, 26)
        Me.cmdViewText.TabIndex = 5
        Me.cmdViewText.Text = "View Text"
        Me.cmdViewText.UseVisualStyleBackColor = False
        '
        'frmSeqColorsAndFonts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(701, 416)
        Me.Controls.Add(Me.cmdViewText)
        Me.Controls.Add(Me.cmdDefault)
        Me.Controls.Add(Me.cmdReset)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.panelFont)
        Me.Controls.Add(Me._lblHeader_1)
        Me.Controls.Add(Me._lblHeader_2)
        Me.Controls.Add(Me._lblHeader_0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSeqColorsAndFonts"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sequence Text Colors and Relative Sizes"
        Me.panelFont.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdReset As System.Windows.Forms.Button
    Friend WithEvents cmdDefault As System.Windows.Forms.Button
    Friend WithEvents cmdViewText As System.Windows.Forms.Button
#End Region 
End Class
