<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeqImport
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents txtSourcePathname As System.Windows.Forms.TextBox

    Public WithEvents comboListName As System.Windows.Forms.ComboBox

    Public WithEvents comboDestDbName As System.Windows.Forms.ComboBox
    Public WithEvents optSeqDb As System.Windows.Forms.RadioButton
    Public WithEvents optTextFileAtSign As System.Windows.Forms.RadioButton
    Public WithEvents optTextFileBlankLine As System.Windows.Forms.RadioButton
    Public WithEvents optSdFormat As System.Windows.Forms.RadioButton
    Public WithEvents lblSdFormat As System.Windows.Forms.Label
    Public WithEvents lblTextFileBlankLineHelp As System.Windows.Forms.Label
    Public WithEvents lblTextFileAtSignHelp As System.Windows.Forms.Label
    Public WithEvents chkAddToPrintList As System.Windows.Forms.CheckBox
    Public WithEvents chkIgnoreParseProblems As System.Windows.Forms.CheckBox
    Public WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Public WithEvents chkSkipDuplicates As System.Windows.Forms.CheckBox
    Public WithEvents lblSourceNRec As System.Windows.Forms.Label
    Public WithEvents lblNAdded As System.Windows.Forms.Label
    Public WithEvents lblNAddedHeader As System.Windows.Forms.Label
    Public WithEvents lblListNameHeader As System.Windows.Forms.Label
    Public WithEvents lblDestDbNameHeader As System.Windows.Forms.Label
    Public WithEvents lblSourcePathnameHeader As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkSkipDuplicates = New System.Windows.Forms.CheckBox()
        Me.txtSourcePathname = New System.Windows.Forms.TextBox()
        Me.comboListName = New System.Windows.Forms.ComboBox()
        Me.comboDestDbName = New System.Windows.Forms.ComboBox()
        Me.chkAddToPrintList = New System.Windows.Forms.CheckBox()
        Me.chkIgnoreParseProblems = New System.Windows.Forms.CheckBox()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.lblSourceNRec = New System.Windows.Forms.Label()
        Me.lblNAdded = New System.Windows.Forms.Label()
        Me.lblNAddedHeader = New System.Windows.Forms.Label()
        Me.lblListNameHeader = New System.Windows.Forms.Label()
        Me.lblDestDbNameHeader = New System.Windows.Forms.Label()
        Me.lblSourcePathnameHeader = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdImport = New System.Windows.Forms.Button()
        Me.cmdWebSeqDb = New System.Windows.Forms.Button()
        Me.cmdAbortImporting = New System.Windows.Forms.Button()
        Me.ToolbarSource = New System.Windows.Forms.ToolStrip()
        Me.ToolbarDestination = New System.Windows.Forms.ToolStrip()
        Me.ToolbarList = New System.Windows.Forms.ToolStrip()
        Me.cmdUndoLastImport = New System.Windows.Forms.Button()
        Me.cmdViewSeqLast = New System.Windows.Forms.Button()
        Me.cmdViewSeqFirst = New System.Windows.Forms.Button()
        Me.GroupBoxSource = New GroupBoxEx()
        Me.lblSeqDbHelp = New System.Windows.Forms.Label()
        Me.optSeqDb = New System.Windows.Forms.RadioButton()
        Me.optTextFileAtSign = New System.Windows.Forms.RadioButton()
        Me.lblTextFileBlankLineHelp = New System.Windows.Forms.Label()
        Me.optTextFileBlankLine = New System.Windows.Forms.RadioButton()
        Me.lblSdFormat = New System.Windows.Forms.Label()
        Me.optSdFormat = New System.Windows.Forms.RadioButton()
        Me.lblTextFileAtSignHelp = New System.Windows.Forms.Label()
        Me.chkProofread = New System.Windows.Forms.CheckBox()
        Me.GroupBoxSource.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkSkipDuplicates
        '
        Me.chkSkipDuplicates.BackColor = System.Drawing.Color.Transparent
        Me.chkSkipDuplicates.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSkipDuplicates.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSkipDuplicates.Location = New System.Drawing.Point(128, 256)
        Me.chkSkipDuplicates.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSkipDuplicates.Name = "chkSkipDuplicates"
        Me.chkSkipDuplicates.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSkipDuplicates.Size = New System.Drawing.Size(375, 21)
        Me.chkSkipDuplicates.TabIndex = 16
        Me.chkSkipDuplicates.Text = "Skip duplicate sequences"
        Me.ToolTip1.SetToolTip(Me.chkSkipDuplicates, "Scan destination database for sequence before adding it")
        Me.chkSkipDuplicates.UseVisualStyleBackColor = False
        '
        'txtSourcePathname
        '
        Me.txtSourcePathname.AcceptsReturn = True
        Me.txtSourcePathname.BackColor = System.Drawing.SystemColors.Window
        Me.txtSourcePathname.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSourcePathname.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSourcePathname.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSourcePathname.Location = New System.Drawing.Point(128, 20)
        Me.txtSourcePathname.Margin = New System.Windows.Forms.Padding(4)
        Me.txtSourcePathname.MaxLength = 0
        Me.txtSourcePathname.Name = "txtSourcePathname"
        Me.txtSourcePathname.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSourcePathname.Size = New System.Drawing.Size(309, 26)
        Me.txtSourcePathname.TabIndex = 2
        Me.txtSourcePathname.Text = "txtSourcePathname"
        '
        'comboListName
        '
        Me.comboListName.BackColor = System.Drawing.SystemColors.Window
        Me.comboListName.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboListName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboListName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboListName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboListName.Location = New System.Drawing.Point(128, 118)
        Me.comboListName.Margin = New System.Windows.Forms.Padding(4)
        Me.comboListName.Name = "comboListName"
        Me.comboListName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboListName.Size = New System.Drawing.Size(309, 28)
        Me.comboListName.Sorted = True
        Me.comboListName.TabIndex = 10
        '
        'comboDestDbName
        '
        Me.comboDestDbName.BackColor = System.Drawing.SystemColors.Window
        Me.comboDestDbName.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboDestDbName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboDestDbName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboDestDbName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboDestDbName.Location = New System.Drawing.Point(128, 69)
        Me.comboDestDbName.Margin = New System.Windows.Forms.Padding(4)
        Me.comboDestDbName.Name = "comboDestDbName"
        Me.comboDestDbName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboDestDbName.Size = New System.Drawing.Size(309, 28)
        Me.comboDestDbName.Sorted = True
        Me.comboDestDbName.TabIndex = 6
        '
        'chkAddToPrintList
        '
        Me.chkAddToPrintList.BackColor = System.Drawing.Color.Transparent
        Me.chkAddToPrintList.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAddToPrintList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAddToPrintList.Location = New System.Drawing.Point(128, 167)
        Me.chkAddToPrintList.Margin = New System.Windows.Forms.Padding(4)
        Me.chkAddToPrintList.Name = "chkAddToPrintList"
        Me.chkAddToPrintList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAddToPrintList.Size = New System.Drawing.Size(375, 21)
        Me.chkAddToPrintList.TabIndex = 14
        Me.chkAddToPrintList.Text = "&Add imported sequences to print list"
        Me.chkAddToPrintList.UseVisualStyleBackColor = False
        '
        'chkIgnoreParseProblems
        '
        Me.chkIgnoreParseProblems.BackColor = System.Drawing.Color.Transparent
        Me.chkIgnoreParseProblems.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIgnoreParseProblems.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIgnoreParseProblems.Location = New System.Drawing.Point(128, 227)
        Me.chkIgnoreParseProblems.Margin = New System.Windows.Forms.Padding(4)
        Me.chkIgnoreParseProblems.Name = "chkIgnoreParseProblems"
        Me.chkIgnoreParseProblems.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIgnoreParseProblems.Size = New System.Drawing.Size(375, 21)
        Me.chkIgnoreParseProblems.TabIndex = 15
        Me.chkIgnoreParseProblems.Text = "&Ignore parse problems"
        Me.chkIgnoreParseProblems.UseVisualStyleBackColor = False
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.Color.White
        Me.RichTextBox1.Location = New System.Drawing.Point(203, 296)
        Me.RichTextBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.RichTextBox1.Size = New System.Drawing.Size(352, 276)
        Me.RichTextBox1.TabIndex = 19
        Me.RichTextBox1.Text = "RichTextBox1"
        '
        'lblSourceNRec
        '
        Me.lblSourceNRec.AutoSize = True
        Me.lblSourceNRec.BackColor = System.Drawing.Color.Transparent
        Me.lblSourceNRec.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSourceNRec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSourceNRec.Location = New System.Drawing.Point(343, 2)
        Me.lblSourceNRec.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSourceNRec.Name = "lblSourceNRec"
        Me.lblSourceNRec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSourceNRec.Size = New System.Drawing.Size(102, 17)
        Me.lblSourceNRec.TabIndex = 1
        Me.lblSourceNRec.Text = "lblSourceNRec"
        Me.lblSourceNRec.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNAdded
        '
        Me.lblNAdded.BackColor = System.Drawing.SystemColors.Control
        Me.lblNAdded.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNAdded.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNAdded.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNAdded.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNAdded.Location = New System.Drawing.Point(128, 296)
        Me.lblNAdded.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNAdded.Name = "lblNAdded"
        Me.lblNAdded.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNAdded.Size = New System.Drawing.Size(55, 30)
        Me.lblNAdded.TabIndex = 18
        Me.lblNAdded.Text = "lblNAdded"
        Me.lblNAdded.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblNAddedHeader
        '
        Me.lblNAddedHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblNAddedHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNAddedHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNAddedHeader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblNAddedHeader.Location = New System.Drawing.Point(0, 296)
        Me.lblNAddedHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNAddedHeader.Name = "lblNAddedHeader"
        Me.lblNAddedHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNAddedHeader.Size = New System.Drawing.Size(119, 60)
        Me.lblNAddedHeader.TabIndex = 17
        Me.lblNAddedHeader.Text = "Number of sequences imported"
        Me.lblNAddedHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblListNameHeader
        '
        Me.lblListNameHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblListNameHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblListNameHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblListNameHeader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblListNameHeader.Location = New System.Drawing.Point(0, 123)
        Me.lblListNameHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblListNameHeader.Name = "lblListNameHeader"
        Me.lblListNameHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblListNameHeader.Size = New System.Drawing.Size(119, 21)
        Me.lblListNameHeader.TabIndex = 9
        Me.lblListNameHeader.Text = "&List to update"
        Me.lblListNameHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDestDbNameHeader
        '
        Me.lblDestDbNameHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblDestDbNameHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDestDbNameHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDestDbNameHeader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDestDbNameHeader.Location = New System.Drawing.Point(11, 71)
        Me.lblDestDbNameHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDestDbNameHeader.Name = "lblDestDbNameHeader"
        Me.lblDestDbNameHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDestDbNameHeader.Size = New System.Drawing.Size(108, 41)
        Me.lblDestDbNameHeader.TabIndex = 5
        Me.lblDestDbNameHeader.Text = "&Destination database"
        Me.lblDestDbNameHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSourcePathnameHeader
        '
        Me.lblSourcePathnameHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblSourcePathnameHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSourcePathnameHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSourcePathnameHeader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSourcePathnameHeader.Location = New System.Drawing.Point(11, 22)
        Me.lblSourcePathnameHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSourcePathnameHeader.Name = "lblSourcePathnameHeader"
        Me.lblSourcePathnameHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSourcePathnameHeader.Size = New System.Drawing.Size(108, 49)
        Me.lblSourcePathnameHeader.TabIndex = 0
        Me.lblSourcePathnameHeader.Text = "&Source database"
        Me.lblSourcePathnameHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(725, 542)
        Me.cmdClose.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(108, 31)
        Me.cmdClose.TabIndex = 24
        Me.cmdClose.Text = " &Close"
        Me.cmdClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdImport
        '
        Me.cmdImport.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImport.Location = New System.Drawing.Point(556, 542)
        Me.cmdImport.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(162, 31)
        Me.cmdImport.TabIndex = 23
        Me.cmdImport.Text = "Import Sequences"
        Me.cmdImport.UseVisualStyleBackColor = False
        '
        'cmdWebSeqDb
        '
        Me.cmdWebSeqDb.BackColor = System.Drawing.SystemColors.Control
        Me.cmdWebSeqDb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdWebSeqDb.Location = New System.Drawing.Point(16, 541)
        Me.cmdWebSeqDb.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdWebSeqDb.Name = "cmdWebSeqDb"
        Me.cmdWebSeqDb.Size = New System.Drawing.Size(129, 31)
        Me.cmdWebSeqDb.TabIndex = 21
        Me.cmdWebSeqDb.Text = "<&Web Seq Db>"
        Me.cmdWebSeqDb.UseVisualStyleBackColor = False
        '
        'cmdAbortImporting
        '
        Me.cmdAbortImporting.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAbortImporting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAbortImporting.Location = New System.Drawing.Point(680, 453)
        Me.cmdAbortImporting.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdAbortImporting.Name = "cmdAbortImporting"
        Me.cmdAbortImporting.Size = New System.Drawing.Size(153, 31)
        Me.cmdAbortImporting.TabIndex = 22
        Me.cmdAbortImporting.Text = "&Abort import"
        Me.cmdAbortImporting.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAbortImporting.UseVisualStyleBackColor = False
        '
        'ToolbarSource
        '
        Me.ToolbarSource.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ToolbarSource.AutoSize = False
        Me.ToolbarSource.CanOverflow = False
        Me.ToolbarSource.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarSource.Location = New System.Drawing.Point(447, 20)
        Me.ToolbarSource.Name = "ToolbarSource"
        Me.ToolbarSource.Size = New System.Drawing.Size(56, 31)
        Me.ToolbarSource.TabIndex = 25
        '
        'ToolbarDestination
        '
        Me.ToolbarDestination.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ToolbarDestination.AutoSize = False
        Me.ToolbarDestination.CanOverflow = False
        Me.ToolbarDestination.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarDestination.Location = New System.Drawing.Point(447, 69)
        Me.ToolbarDestination.Name = "ToolbarDestination"
        Me.ToolbarDestination.Size = New System.Drawing.Size(71, 31)
        Me.ToolbarDestination.TabIndex = 26
        '
        'ToolbarList
        '
        Me.ToolbarList.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ToolbarList.AutoSize = False
        Me.ToolbarList.CanOverflow = False
        Me.ToolbarList.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarList.Location = New System.Drawing.Point(447, 118)
        Me.ToolbarList.Name = "ToolbarList"
        Me.ToolbarList.Size = New System.Drawing.Size(71, 31)
        Me.ToolbarList.TabIndex = 27
        '
        'cmdUndoLastImport
        '
        Me.cmdUndoLastImport.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUndoLastImport.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUndoLastImport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUndoLastImport.Location = New System.Drawing.Point(153, 541)
        Me.cmdUndoLastImport.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdUndoLastImport.Name = "cmdUndoLastImport"
        Me.cmdUndoLastImport.Size = New System.Drawing.Size(153, 31)
        Me.cmdUndoLastImport.TabIndex = 28
        Me.cmdUndoLastImport.Text = "Undo Last Import"
        Me.cmdUndoLastImport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdUndoLastImport.UseVisualStyleBackColor = False
        '
        'cmdViewSeqLast
        '
        Me.cmdViewSeqLast.BackColor = System.Drawing.SystemColors.Control
        Me.cmdViewSeqLast.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdViewSeqLast.Location = New System.Drawing.Point(315, 542)
        Me.cmdViewSeqLast.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdViewSeqLast.Name = "cmdViewSeqLast"
        Me.cmdViewSeqLast.Size = New System.Drawing.Size(233, 31)
        Me.cmdViewSeqLast.TabIndex = 29
        Me.cmdViewSeqLast.Text = "View LAST Sequence Imported"
        Me.cmdViewSeqLast.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdViewSeqLast.UseVisualStyleBackColor = False
        '
        'cmdViewSeqFirst
        '
        Me.cmdViewSeqFirst.BackColor = System.Drawing.SystemColors.Control
        Me.cmdViewSeqFirst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdViewSeqFirst.Location = New System.Drawing.Point(315, 503)
        Me.cmdViewSeqFirst.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdViewSeqFirst.Name = "cmdViewSeqFirst"
        Me.cmdViewSeqFirst.Size = New System.Drawing.Size(233, 31)
        Me.cmdViewSeqFirst.TabIndex = 31
        Me.cmdViewSeqFirst.Text = "View FIRST Sequence Imported"
        Me.cmdViewSeqFirst.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdViewSeqFirst.UseVisualStyleBackColor = False
        '
        'GroupBoxSource
        '
        Me.GroupBoxSource.BackgroundPanelImage = Nothing
        Me.GroupBoxSource.Controls.Add(Me.lblSeqDbHelp)
        Me.GroupBoxSource.Controls.Add(Me.optSeqDb)
        Me.GroupBoxSource.Controls.Add(Me.optTextFileAtSign)
        Me.GroupBoxSource.Controls.Add(Me.lblTextFileBlankLineHelp)
        Me.GroupBoxSource.Controls.Add(Me.optTextFileBlankLine)
        Me.GroupBoxSource.Controls.Add(Me.lblSdFormat)
        Me.GroupBoxSource.Controls.Add(Me.optSdFormat)
        Me.GroupBoxSource.Controls.Add(Me.lblTextFileAtSignHelp)
        Me.GroupBoxSource.DrawGroupBorder = True
        Me.GroupBoxSource.GroupBorderColor = System.Drawing.Color.Black
        Me.GroupBoxSource.GroupPanelColor = System.Drawing.SystemColors.Control
        Me.GroupBoxSource.GroupPanelShape = GroupBoxEx.PanelType.Rounded
        Me.GroupBoxSource.Location = New System.Drawing.Point(580, 20)
        Me.GroupBoxSource.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBoxSource.Name = "GroupBoxSource"
        Me.GroupBoxSource.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBoxSource.Size = New System.Drawing.Size(253, 306)
        Me.GroupBoxSource.TabIndex = 30
        Me.GroupBoxSource.TabStop = False
        Me.GroupBoxSource.Text = "Source Type"
        Me.GroupBoxSource.TextBackColor = System.Drawing.Color.White
        Me.GroupBoxSource.TextBorderColor = System.Drawing.Color.Black
        '
        'lblSeqDbHelp
        '
        Me.lblSeqDbHelp.BackColor = System.Drawing.Color.Transparent
        Me.lblSeqDbHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSeqDbHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSeqDbHelp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSeqDbHelp.Location = New System.Drawing.Point(40, 60)
        Me.lblSeqDbHelp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSeqDbHelp.Name = "lblSeqDbHelp"
        Me.lblSeqDbHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSeqDbHelp.Size = New System.Drawing.Size(193, 28)
        Me.lblSeqDbHelp.TabIndex = 7
        Me.lblSeqDbHelp.Text = "*.SeqMdb files"
        '
        'optSeqDb
        '
        Me.optSeqDb.BackColor = System.Drawing.Color.Transparent
        Me.optSeqDb.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSeqDb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSeqDb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSeqDb.Location = New System.Drawing.Point(19, 38)
        Me.optSeqDb.Margin = New System.Windows.Forms.Padding(4)
        Me.optSeqDb.Name = "optSeqDb"
        Me.optSeqDb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSeqDb.Size = New System.Drawing.Size(225, 21)
        Me.optSeqDb.TabIndex = 0
        Me.optSeqDb.TabStop = True
        Me.optSeqDb.Text = "Sequence database"
        Me.optSeqDb.UseVisualStyleBackColor = False
        '
        'optTextFileAtSign
        '
        Me.optTextFileAtSign.BackColor = System.Drawing.Color.Transparent
        Me.optTextFileAtSign.Cursor = System.Windows.Forms.Cursors.Default
        Me.optTextFileAtSign.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTextFileAtSign.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTextFileAtSign.Location = New System.Drawing.Point(19, 92)
        Me.optTextFileAtSign.Margin = New System.Windows.Forms.Padding(4)
        Me.optTextFileAtSign.Name = "optTextFileAtSign"
        Me.optTextFileAtSign.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optTextFileAtSign.Size = New System.Drawing.Size(193, 21)
        Me.optTextFileAtSign.TabIndex = 1
        Me.optTextFileAtSign.TabStop = True
        Me.optTextFileAtSign.Text = "Text file  (at-sign)"
        Me.optTextFileAtSign.UseVisualStyleBackColor = False
        '
        'lblTextFileBlankLineHelp
        '
        Me.lblTextFileBlankLineHelp.BackColor = System.Drawing.Color.Transparent
        Me.lblTextFileBlankLineHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTextFileBlankLineHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTextFileBlankLineHelp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblTextFileBlankLineHelp.Location = New System.Drawing.Point(40, 176)
        Me.lblTextFileBlankLineHelp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTextFileBlankLineHelp.Name = "lblTextFileBlankLineHelp"
        Me.lblTextFileBlankLineHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTextFileBlankLineHelp.Size = New System.Drawing.Size(193, 50)
        Me.lblTextFileBlankLineHelp.TabIndex = 4
        Me.lblTextFileBlankLineHelp.Text = "Sequences separated by a blank line"
        '
        'optTextFileBlankLine
        '
        Me.optTextFileBlankLine.BackColor = System.Drawing.Color.Transparent
        Me.optTextFileBlankLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.optTextFileBlankLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTextFileBlankLine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTextFileBlankLine.Location = New System.Drawing.Point(19, 156)
        Me.optTextFileBlankLine.Margin = New System.Windows.Forms.Padding(4)
        Me.optTextFileBlankLine.Name = "optTextFileBlankLine"
        Me.optTextFileBlankLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optTextFileBlankLine.Size = New System.Drawing.Size(193, 21)
        Me.optTextFileBlankLine.TabIndex = 3
        Me.optTextFileBlankLine.TabStop = True
        Me.optTextFileBlankLine.Text = "Text file  (blank line)"
        Me.optTextFileBlankLine.UseVisualStyleBackColor = False
        '
        'lblSdFormat
        '
        Me.lblSdFormat.BackColor = System.Drawing.Color.Transparent
        Me.lblSdFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSdFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSdFormat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSdFormat.Location = New System.Drawing.Point(40, 245)
        Me.lblSdFormat.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSdFormat.Name = "lblSdFormat"
        Me.lblSdFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSdFormat.Size = New System.Drawing.Size(193, 50)
        Me.lblSdFormat.TabIndex = 6
        Me.lblSdFormat.Text = "Sequences created by the SD program"
        '
        'optSdFormat
        '
        Me.optSdFormat.BackColor = System.Drawing.Color.Transparent
        Me.optSdFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSdFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSdFormat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSdFormat.Location = New System.Drawing.Point(19, 225)
        Me.optSdFormat.Margin = New System.Windows.Forms.Padding(4)
        Me.optSdFormat.Name = "optSdFormat"
        Me.optSdFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSdFormat.Size = New System.Drawing.Size(172, 21)
        Me.optSdFormat.TabIndex = 5
        Me.optSdFormat.TabStop = True
        Me.optSdFormat.Text = "SD format"
        Me.optSdFormat.UseVisualStyleBackColor = False
        '
        'lblTextFileAtSignHelp
        '
        Me.lblTextFileAtSignHelp.BackColor = System.Drawing.Color.Transparent
        Me.lblTextFileAtSignHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTextFileAtSignHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTextFileAtSignHelp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblTextFileAtSignHelp.Location = New System.Drawing.Point(40, 112)
        Me.lblTextFileAtSignHelp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTextFileAtSignHelp.Name = "lblTextFileAtSignHelp"
        Me.lblTextFileAtSignHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTextFileAtSignHelp.Size = New System.Drawing.Size(193, 60)
        Me.lblTextFileAtSignHelp.TabIndex = 2
        Me.lblTextFileAtSignHelp.Text = "Sequences separated by an at-sign (@) in column #1."
        '
        'chkProofread
        '
        Me.chkProofread.BackColor = System.Drawing.Color.Transparent
        Me.chkProofread.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkProofread.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkProofread.Location = New System.Drawing.Point(128, 196)
        Me.chkProofread.Margin = New System.Windows.Forms.Padding(4)
        Me.chkProofread.Name = "chkProofread"
        Me.chkProofread.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkProofread.Size = New System.Drawing.Size(420, 21)
        Me.chkProofread.TabIndex = 32
        Me.chkProofread.Text = "Proofread non-proofread sequences on import"
        Me.chkProofread.UseVisualStyleBackColor = False
        '
        'frmSeqImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(849, 586)
        Me.Controls.Add(Me.chkProofread)
        Me.Controls.Add(Me.cmdViewSeqFirst)
        Me.Controls.Add(Me.GroupBoxSource)
        Me.Controls.Add(Me.cmdViewSeqLast)
        Me.Controls.Add(Me.cmdUndoLastImport)
        Me.Controls.Add(Me.ToolbarList)
        Me.Controls.Add(Me.ToolbarDestination)
        Me.Controls.Add(Me.ToolbarSource)
        Me.Controls.Add(Me.cmdAbortImporting)
        Me.Controls.Add(Me.cmdWebSeqDb)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdImport)
        Me.Controls.Add(Me.txtSourcePathname)
        Me.Controls.Add(Me.comboListName)
        Me.Controls.Add(Me.comboDestDbName)
        Me.Controls.Add(Me.chkAddToPrintList)
        Me.Controls.Add(Me.chkIgnoreParseProblems)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.chkSkipDuplicates)
        Me.Controls.Add(Me.lblSourceNRec)
        Me.Controls.Add(Me.lblNAdded)
        Me.Controls.Add(Me.lblNAddedHeader)
        Me.Controls.Add(Me.lblListNameHeader)
        Me.Controls.Add(Me.lblDestDbNameHeader)
        Me.Controls.Add(Me.lblSourcePathnameHeader)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(80, 83)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSeqImport"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sequence - Import"
        Me.GroupBoxSource.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdImport As System.Windows.Forms.Button
    Friend WithEvents cmdWebSeqDb As System.Windows.Forms.Button
    Friend WithEvents cmdAbortImporting As System.Windows.Forms.Button
    Public WithEvents ToolbarSource As System.Windows.Forms.ToolStrip
    Public WithEvents ToolbarDestination As System.Windows.Forms.ToolStrip
    Public WithEvents ToolbarList As System.Windows.Forms.ToolStrip
    Public WithEvents lblSeqDbHelp As System.Windows.Forms.Label
    Friend WithEvents cmdUndoLastImport As System.Windows.Forms.Button
    Friend WithEvents cmdViewSeqLast As System.Windows.Forms.Button
    Friend WithEvents GroupBoxSource As GroupBoxEx
    Friend WithEvents cmdViewSeqFirst As System.Windows.Forms.Button
    Public WithEvents chkProofread As System.Windows.Forms.CheckBox
End Class
