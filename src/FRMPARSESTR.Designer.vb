<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParseStr
    Inherits System.Windows.Forms.Form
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
	Public WithEvents chkCTagsOnly As System.Windows.Forms.CheckBox
	Public WithEvents txtHandleList As System.Windows.Forms.TextBox
	Public WithEvents txtReconstructedString As System.Windows.Forms.TextBox
    Public WithEvents Text1 As System.Windows.Forms.TextBox
	Public WithEvents chkResolveAbbrev As System.Windows.Forms.CheckBox
	Public WithEvents lblHandleListHeader As System.Windows.Forms.Label
	Public WithEvents lblParsedLevelText As System.Windows.Forms.Label
	Public WithEvents lblParsedLevelHeader As System.Windows.Forms.Label
	Public WithEvents lblReconstructedStringHeader As System.Windows.Forms.Label
	Public WithEvents lblResults As System.Windows.Forms.Label
	Public WithEvents lblStringToParse As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdClear = New System.Windows.Forms.Button
        Me.cmdBigEdit = New System.Windows.Forms.Button
        Me.chkCTagsOnly = New System.Windows.Forms.CheckBox
        Me.txtHandleList = New System.Windows.Forms.TextBox
        Me.txtReconstructedString = New System.Windows.Forms.TextBox
        Me.Text1 = New System.Windows.Forms.TextBox
        Me.chkResolveAbbrev = New System.Windows.Forms.CheckBox
        Me.lblHandleListHeader = New System.Windows.Forms.Label
        Me.lblParsedLevelText = New System.Windows.Forms.Label
        Me.lblParsedLevelHeader = New System.Windows.Forms.Label
        Me.lblReconstructedStringHeader = New System.Windows.Forms.Label
        Me.lblResults = New System.Windows.Forms.Label
        Me.lblStringToParse = New System.Windows.Forms.Label
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdParseIt = New System.Windows.Forms.Button
        Me.cmdSwapHeadsAndSides = New System.Windows.Forms.Button
        Me.cmdCopyToClipboard = New System.Windows.Forms.Button
        Me.cmdEditParseDb = New System.Windows.Forms.Button
        Me.cmdEditAbbrevDb = New System.Windows.Forms.Button
        Me.cmdEditListDb = New System.Windows.Forms.Button
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdClear
        '
        Me.cmdClear.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdClear.Location = New System.Drawing.Point(257, 89)
        Me.cmdClear.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(33, 31)
        Me.cmdClear.TabIndex = 5
        Me.cmdClear.UseVisualStyleBackColor = False
        '
        'cmdBigEdit
        '
        Me.cmdBigEdit.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdBigEdit.Location = New System.Drawing.Point(299, 89)
        Me.cmdBigEdit.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdBigEdit.Name = "cmdBigEdit"
        Me.cmdBigEdit.Size = New System.Drawing.Size(33, 31)
        Me.cmdBigEdit.TabIndex = 6
        Me.cmdBigEdit.UseVisualStyleBackColor = False
        '
        'chkCTagsOnly
        '
        Me.chkCTagsOnly.BackColor = System.Drawing.Color.Transparent
        Me.chkCTagsOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCTagsOnly.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCTagsOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCTagsOnly.Location = New System.Drawing.Point(21, 522)
        Me.chkCTagsOnly.Margin = New System.Windows.Forms.Padding(4)
        Me.chkCTagsOnly.Name = "chkCTagsOnly"
        Me.chkCTagsOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCTagsOnly.Size = New System.Drawing.Size(257, 21)
        Me.chkCTagsOnly.TabIndex = 20
        Me.chkCTagsOnly.Text = "<C-Tags ALT= only>"
        Me.chkCTagsOnly.UseVisualStyleBackColor = False
        '
        'txtHandleList
        '
        Me.txtHandleList.AcceptsReturn = True
        Me.txtHandleList.BackColor = System.Drawing.SystemColors.Info
        Me.txtHandleList.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHandleList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHandleList.ForeColor = System.Drawing.SystemColors.InfoText
        Me.txtHandleList.Location = New System.Drawing.Point(21, 453)
        Me.txtHandleList.Margin = New System.Windows.Forms.Padding(4)
        Me.txtHandleList.MaxLength = 0
        Me.txtHandleList.Multiline = True
        Me.txtHandleList.Name = "txtHandleList"
        Me.txtHandleList.ReadOnly = True
        Me.txtHandleList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHandleList.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHandleList.Size = New System.Drawing.Size(800, 50)
        Me.txtHandleList.TabIndex = 18
        Me.txtHandleList.Text = "txtHandleList" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'txtReconstructedString
        '
        Me.txtReconstructedString.AcceptsReturn = True
        Me.txtReconstructedString.BackColor = System.Drawing.SystemColors.Info
        Me.txtReconstructedString.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReconstructedString.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReconstructedString.ForeColor = System.Drawing.SystemColors.InfoText
        Me.txtReconstructedString.Location = New System.Drawing.Point(21, 374)
        Me.txtReconstructedString.Margin = New System.Windows.Forms.Padding(4)
        Me.txtReconstructedString.MaxLength = 0
        Me.txtReconstructedString.Multiline = True
        Me.txtReconstructedString.Name = "txtReconstructedString"
        Me.txtReconstructedString.ReadOnly = True
        Me.txtReconstructedString.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReconstructedString.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtReconstructedString.Size = New System.Drawing.Size(800, 50)
        Me.txtReconstructedString.TabIndex = 15
        Me.txtReconstructedString.Text = "txtReconstructedString" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Text1
        '
        Me.Text1.AcceptsReturn = True
        Me.Text1.BackColor = System.Drawing.SystemColors.Window
        Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text1.Location = New System.Drawing.Point(21, 30)
        Me.Text1.Margin = New System.Windows.Forms.Padding(4)
        Me.Text1.MaxLength = 0
        Me.Text1.Multiline = True
        Me.Text1.Name = "Text1"
        Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Text1.Size = New System.Drawing.Size(800, 50)
        Me.Text1.TabIndex = 1
        Me.Text1.Text = "Text1"
        '
        'chkResolveAbbrev
        '
        Me.chkResolveAbbrev.BackColor = System.Drawing.Color.Transparent
        Me.chkResolveAbbrev.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkResolveAbbrev.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkResolveAbbrev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkResolveAbbrev.Location = New System.Drawing.Point(619, 0)
        Me.chkResolveAbbrev.Margin = New System.Windows.Forms.Padding(4)
        Me.chkResolveAbbrev.Name = "chkResolveAbbrev"
        Me.chkResolveAbbrev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkResolveAbbrev.Size = New System.Drawing.Size(204, 31)
        Me.chkResolveAbbrev.TabIndex = 2
        Me.chkResolveAbbrev.Text = "Resolve &abbreviations"
        Me.chkResolveAbbrev.UseVisualStyleBackColor = False
        '
        'lblHandleListHeader
        '
        Me.lblHandleListHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHandleListHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHandleListHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHandleListHeader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblHandleListHeader.Location = New System.Drawing.Point(21, 433)
        Me.lblHandleListHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHandleListHeader.Name = "lblHandleListHeader"
        Me.lblHandleListHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHandleListHeader.Size = New System.Drawing.Size(268, 21)
        Me.lblHandleListHeader.TabIndex = 16
        Me.lblHandleListHeader.Text = "Handle list:"
        '
        'lblParsedLevelText
        '
        Me.lblParsedLevelText.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblParsedLevelText.BackColor = System.Drawing.SystemColors.Info
        Me.lblParsedLevelText.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblParsedLevelText.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParsedLevelText.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParsedLevelText.ForeColor = System.Drawing.SystemColors.InfoText
        Me.lblParsedLevelText.Location = New System.Drawing.Point(229, 140)
        Me.lblParsedLevelText.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblParsedLevelText.Name = "lblParsedLevelText"
        Me.lblParsedLevelText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParsedLevelText.Size = New System.Drawing.Size(108, 21)
        Me.lblParsedLevelText.TabIndex = 12
        Me.lblParsedLevelText.Text = "A2"
        Me.lblParsedLevelText.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblParsedLevelHeader
        '
        Me.lblParsedLevelHeader.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblParsedLevelHeader.AutoSize = True
        Me.lblParsedLevelHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblParsedLevelHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParsedLevelHeader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblParsedLevelHeader.Location = New System.Drawing.Point(123, 144)
        Me.lblParsedLevelHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblParsedLevelHeader.Name = "lblParsedLevelHeader"
        Me.lblParsedLevelHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParsedLevelHeader.Size = New System.Drawing.Size(86, 17)
        Me.lblParsedLevelHeader.TabIndex = 11
        Me.lblParsedLevelHeader.Text = "Parsed level"
        Me.lblParsedLevelHeader.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblReconstructedStringHeader
        '
        Me.lblReconstructedStringHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblReconstructedStringHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblReconstructedStringHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReconstructedStringHeader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblReconstructedStringHeader.Location = New System.Drawing.Point(21, 354)
        Me.lblReconstructedStringHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblReconstructedStringHeader.Name = "lblReconstructedStringHeader"
        Me.lblReconstructedStringHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblReconstructedStringHeader.Size = New System.Drawing.Size(268, 21)
        Me.lblReconstructedStringHeader.TabIndex = 14
        Me.lblReconstructedStringHeader.Text = "Reconstructed string:"
        '
        'lblResults
        '
        Me.lblResults.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblResults.BackColor = System.Drawing.Color.Transparent
        Me.lblResults.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblResults.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResults.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblResults.Location = New System.Drawing.Point(27, 134)
        Me.lblResults.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblResults.Name = "lblResults"
        Me.lblResults.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblResults.Size = New System.Drawing.Size(76, 21)
        Me.lblResults.TabIndex = 10
        Me.lblResults.Text = "Results"
        '
        'lblStringToParse
        '
        Me.lblStringToParse.BackColor = System.Drawing.Color.Transparent
        Me.lblStringToParse.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStringToParse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStringToParse.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblStringToParse.Location = New System.Drawing.Point(21, 10)
        Me.lblStringToParse.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblStringToParse.Name = "lblStringToParse"
        Me.lblStringToParse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStringToParse.Size = New System.Drawing.Size(407, 21)
        Me.lblStringToParse.TabIndex = 0
        Me.lblStringToParse.Text = "String to parse"
        '
        'GridControl1
        '
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Location = New System.Drawing.Point(25, 159)
        Me.GridControl1.LookAndFeel.SkinName = "Seven Classic"
        Me.GridControl1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Skin
        Me.GridControl1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(621, 192)
        Me.GridControl1.TabIndex = 13
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridView1.Appearance.EvenRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridView1.Appearance.EvenRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GridView1.Appearance.EvenRow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.GridView1.Appearance.EvenRow.Options.UseBackColor = True
        Me.GridView1.Appearance.EvenRow.Options.UseBorderColor = True
        Me.GridView1.Appearance.EvenRow.Options.UseForeColor = True
        Me.GridView1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.CellFocus
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsCustomization.AllowFilter = False
        Me.GridView1.OptionsCustomization.AllowSort = False
        Me.GridView1.OptionsView.AllowHtmlDrawHeaders = True
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(715, 526)
        Me.cmdClose.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(108, 31)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "  &Close"
        Me.cmdClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdParseIt
        '
        Me.cmdParseIt.BackColor = System.Drawing.SystemColors.Control
        Me.cmdParseIt.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdParseIt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdParseIt.Location = New System.Drawing.Point(23, 87)
        Me.cmdParseIt.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdParseIt.Name = "cmdParseIt"
        Me.cmdParseIt.Size = New System.Drawing.Size(108, 31)
        Me.cmdParseIt.TabIndex = 3
        Me.cmdParseIt.Text = "&Parse It"
        Me.cmdParseIt.UseVisualStyleBackColor = False
        '
        'cmdSwapHeadsAndSides
        '
        Me.cmdSwapHeadsAndSides.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSwapHeadsAndSides.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSwapHeadsAndSides.Location = New System.Drawing.Point(139, 87)
        Me.cmdSwapHeadsAndSides.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSwapHeadsAndSides.Name = "cmdSwapHeadsAndSides"
        Me.cmdSwapHeadsAndSides.Size = New System.Drawing.Size(108, 31)
        Me.cmdSwapHeadsAndSides.TabIndex = 4
        Me.cmdSwapHeadsAndSides.Text = "Swap H/S"
        Me.cmdSwapHeadsAndSides.UseVisualStyleBackColor = False
        '
        'cmdCopyToClipboard
        '
        Me.cmdCopyToClipboard.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCopyToClipboard.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCopyToClipboard.Location = New System.Drawing.Point(121, 428)
        Me.cmdCopyToClipboard.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCopyToClipboard.Name = "cmdCopyToClipboard"
        Me.cmdCopyToClipboard.Size = New System.Drawing.Size(140, 26)
        Me.cmdCopyToClipboard.TabIndex = 17
        Me.cmdCopyToClipboard.Text = "copy to clipboard"
        Me.cmdCopyToClipboard.UseVisualStyleBackColor = False
        '
        'cmdEditParseDb
        '
        Me.cmdEditParseDb.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEditParseDb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditParseDb.Location = New System.Drawing.Point(411, 89)
        Me.cmdEditParseDb.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdEditParseDb.Name = "cmdEditParseDb"
        Me.cmdEditParseDb.Size = New System.Drawing.Size(132, 42)
        Me.cmdEditParseDb.TabIndex = 7
        Me.cmdEditParseDb.Text = "Edit Parse Database"
        Me.cmdEditParseDb.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdEditParseDb.UseVisualStyleBackColor = False
        '
        'cmdEditAbbrevDb
        '
        Me.cmdEditAbbrevDb.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEditAbbrevDb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditAbbrevDb.Location = New System.Drawing.Point(551, 89)
        Me.cmdEditAbbrevDb.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdEditAbbrevDb.Name = "cmdEditAbbrevDb"
        Me.cmdEditAbbrevDb.Size = New System.Drawing.Size(132, 42)
        Me.cmdEditAbbrevDb.TabIndex = 8
        Me.cmdEditAbbrevDb.Text = "Abbreviation Database"
        Me.cmdEditAbbrevDb.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdEditAbbrevDb.UseVisualStyleBackColor = False
        '
        'cmdEditListDb
        '
        Me.cmdEditListDb.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEditListDb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditListDb.Location = New System.Drawing.Point(691, 89)
        Me.cmdEditListDb.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdEditListDb.Name = "cmdEditListDb"
        Me.cmdEditListDb.Size = New System.Drawing.Size(132, 42)
        Me.cmdEditListDb.TabIndex = 9
        Me.cmdEditListDb.Text = "Edit List Database"
        Me.cmdEditListDb.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdEditListDb.UseVisualStyleBackColor = False
        '
        'frmParseStr
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(907, 585)
        Me.Controls.Add(Me.cmdEditListDb)
        Me.Controls.Add(Me.cmdEditAbbrevDb)
        Me.Controls.Add(Me.cmdEditParseDb)
        Me.Controls.Add(Me.cmdCopyToClipboard)
        Me.Controls.Add(Me.cmdSwapHeadsAndSides)
        Me.Controls.Add(Me.cmdParseIt)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdBigEdit)
        Me.Controls.Add(Me.cmdClear)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.chkCTagsOnly)
        Me.Controls.Add(Me.txtHandleList)
        Me.Controls.Add(Me.txtReconstructedString)
        Me.Controls.Add(Me.Text1)
        Me.Controls.Add(Me.chkResolveAbbrev)
        Me.Controls.Add(Me.lblHandleListHeader)
        Me.Controls.Add(Me.lblParsedLevelText)
        Me.Controls.Add(Me.lblParsedLevelHeader)
        Me.Controls.Add(Me.lblReconstructedStringHeader)
        Me.Controls.Add(Me.lblResults)
        Me.Controls.Add(Me.lblStringToParse)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(-70, 182)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmParseStr"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Parse Text String"
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents cmdBigEdit As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdParseIt As System.Windows.Forms.Button
    Friend WithEvents cmdSwapHeadsAndSides As System.Windows.Forms.Button
    Friend WithEvents cmdCopyToClipboard As System.Windows.Forms.Button
    Friend WithEvents cmdEditParseDb As System.Windows.Forms.Button
    Friend WithEvents cmdEditAbbrevDb As System.Windows.Forms.Button
    Friend WithEvents cmdEditListDb As System.Windows.Forms.Button
#End Region

End Class
