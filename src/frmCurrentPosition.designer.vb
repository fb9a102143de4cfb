Partial Class frmCurrentPosition
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCurrentPosition))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdLastSnapshot = New System.Windows.Forms.Button()
        Me.PictureContainer = New System.Windows.Forms.Panel()
        Me.PictureAfter = New System.Windows.Forms.PictureBox()
        Me.rtfAfter = New System.Windows.Forms.RichTextBox()
        Me.panelBadSquaredb = New System.Windows.Forms.Panel()
        Me.lblBadSquaredb = New System.Windows.Forms.Label()
        Me.PictureError = New System.Windows.Forms.PictureBox()
        Me.PanelSquareDb = New System.Windows.Forms.Panel()
        Me.ToolbarGetin = New System.Windows.Forms.ToolStrip()
        Me.GridControlGetout = New DevExpress.XtraGrid.GridControl()
        Me.ContextMenuGetout = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuGetoutEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGetoutProgression = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGetoutProofread = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGetoutDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridControlGetin = New DevExpress.XtraGrid.GridControl()
        Me.ContextMenuGetin = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuGetinEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGetinProgression = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGetinProofread = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGetinDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.ToolbarGetout = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.chkLimitOnLevel = New System.Windows.Forms.CheckBox()
        Me.lblFn2 = New System.Windows.Forms.Label()
        Me.lblFn1 = New System.Windows.Forms.Label()
        Me.lblGetoutMasterID = New System.Windows.Forms.Label()
        Me.lblGetinMasterID = New System.Windows.Forms.Label()
        Me.lblGetoutIRec = New System.Windows.Forms.Label()
        Me.lblGetinIRec = New System.Windows.Forms.Label()
        Me.lblNItemGetout = New System.Windows.Forms.Label()
        Me.lblNItemGetin = New System.Windows.Forms.Label()
        Me.lblHeaderGetin = New System.Windows.Forms.Label()
        Me.lblHeaderGetout = New System.Windows.Forms.Label()
        Me.rtfSequence = New System.Windows.Forms.RichTextBox()
        Me.rtfErrorMessage = New System.Windows.Forms.RichTextBox()
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip()
        Me.lblSeqInfo = New System.Windows.Forms.Label()
        Me.lblHidden = New System.Windows.Forms.Label()
        Me.lblHeaderSequence = New System.Windows.Forms.Label()
        Me.ContextMenuGetinColor = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuGetinColorOne = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGetinColorTwo = New System.Windows.Forms.ToolStripMenuItem()
        Me.UseDefaultToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuGetoutColor = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuGetoutColorOne = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGetoutColorTwo = New System.Windows.Forms.ToolStripMenuItem()
        Me.UseDefaultToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolbarNavigate = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.TimerFtt = New System.Windows.Forms.Timer(Me.components)
        Me.MusicControl1 = New csds2.MusicControl()
        Me.PictureContainer.SuspendLayout()
        CType(Me.PictureAfter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelBadSquaredb.SuspendLayout()
        CType(Me.PictureError, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSquareDb.SuspendLayout()
        CType(Me.GridControlGetout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuGetout.SuspendLayout()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControlGetin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuGetin.SuspendLayout()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolbarGetout.SuspendLayout()
        Me.ContextMenuGetinColor.SuspendLayout()
        Me.ContextMenuGetoutColor.SuspendLayout()
        Me.ToolbarNavigate.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdLastSnapshot
        '
        Me.cmdLastSnapshot.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLastSnapshot.Location = New System.Drawing.Point(455, 5)
        Me.cmdLastSnapshot.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdLastSnapshot.Name = "cmdLastSnapshot"
        Me.cmdLastSnapshot.Size = New System.Drawing.Size(108, 30)
        Me.cmdLastSnapshot.TabIndex = 30
        Me.cmdLastSnapshot.Text = "Last snapshot"
        Me.ToolTip1.SetToolTip(Me.cmdLastSnapshot, "Last snapshot used")
        Me.cmdLastSnapshot.UseVisualStyleBackColor = False
        '
        'PictureContainer
        '
        Me.PictureContainer.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureContainer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureContainer.Controls.Add(Me.PictureAfter)
        Me.PictureContainer.Controls.Add(Me.rtfAfter)
        Me.PictureContainer.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureContainer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PictureContainer.Location = New System.Drawing.Point(5, 41)
        Me.PictureContainer.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureContainer.Name = "PictureContainer"
        Me.PictureContainer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PictureContainer.Size = New System.Drawing.Size(224, 79)
        Me.PictureContainer.TabIndex = 28
        '
        'PictureAfter
        '
        Me.PictureAfter.BackColor = System.Drawing.Color.White
        Me.PictureAfter.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureAfter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PictureAfter.Location = New System.Drawing.Point(11, 39)
        Me.PictureAfter.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureAfter.Name = "PictureAfter"
        Me.PictureAfter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PictureAfter.Size = New System.Drawing.Size(76, 31)
        Me.PictureAfter.TabIndex = 30
        Me.PictureAfter.TabStop = False
        '
        'rtfAfter
        '
        Me.rtfAfter.BackColor = System.Drawing.Color.White
        Me.rtfAfter.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfAfter.Location = New System.Drawing.Point(11, 10)
        Me.rtfAfter.Margin = New System.Windows.Forms.Padding(4)
        Me.rtfAfter.Name = "rtfAfter"
        Me.rtfAfter.ReadOnly = True
        Me.rtfAfter.RightMargin = 2000
        Me.rtfAfter.Size = New System.Drawing.Size(471, 20)
        Me.rtfAfter.TabIndex = 29
        Me.rtfAfter.TabStop = False
        Me.rtfAfter.Text = "rtfAfter"
        '
        'panelBadSquaredb
        '
        Me.panelBadSquaredb.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelBadSquaredb.Controls.Add(Me.lblBadSquaredb)
        Me.panelBadSquaredb.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelBadSquaredb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelBadSquaredb.Location = New System.Drawing.Point(181, 601)
        Me.panelBadSquaredb.Margin = New System.Windows.Forms.Padding(4)
        Me.panelBadSquaredb.Name = "panelBadSquaredb"
        Me.panelBadSquaredb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelBadSquaredb.Size = New System.Drawing.Size(300, 50)
        Me.panelBadSquaredb.TabIndex = 20
        Me.panelBadSquaredb.Text = "panelBadSquaredb"
        '
        'lblBadSquaredb
        '
        Me.lblBadSquaredb.BackColor = System.Drawing.SystemColors.Control
        Me.lblBadSquaredb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBadSquaredb.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBadSquaredb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBadSquaredb.Location = New System.Drawing.Point(0, 0)
        Me.lblBadSquaredb.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBadSquaredb.Name = "lblBadSquaredb"
        Me.lblBadSquaredb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBadSquaredb.Size = New System.Drawing.Size(300, 50)
        Me.lblBadSquaredb.TabIndex = 21
        Me.lblBadSquaredb.Text = "Formation not supported in GETIN or GETOUT database"
        Me.lblBadSquaredb.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PictureError
        '
        Me.PictureError.BackColor = System.Drawing.SystemColors.Window
        Me.PictureError.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureError.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PictureError.Image = CType(resources.GetObject("PictureError.Image"), System.Drawing.Image)
        Me.PictureError.Location = New System.Drawing.Point(368, 149)
        Me.PictureError.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureError.Name = "PictureError"
        Me.PictureError.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PictureError.Size = New System.Drawing.Size(32, 32)
        Me.PictureError.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureError.TabIndex = 19
        Me.PictureError.TabStop = False
        '
        'PanelSquareDb
        '
        Me.PanelSquareDb.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelSquareDb.Controls.Add(Me.ToolbarGetin)
        Me.PanelSquareDb.Controls.Add(Me.GridControlGetout)
        Me.PanelSquareDb.Controls.Add(Me.GridControlGetin)
        Me.PanelSquareDb.Controls.Add(Me.ToolbarGetout)
        Me.PanelSquareDb.Controls.Add(Me.chkLimitOnLevel)
        Me.PanelSquareDb.Controls.Add(Me.lblFn2)
        Me.PanelSquareDb.Controls.Add(Me.lblFn1)
        Me.PanelSquareDb.Controls.Add(Me.lblGetoutMasterID)
        Me.PanelSquareDb.Controls.Add(Me.lblGetinMasterID)
        Me.PanelSquareDb.Controls.Add(Me.lblGetoutIRec)
        Me.PanelSquareDb.Controls.Add(Me.lblGetinIRec)
        Me.PanelSquareDb.Controls.Add(Me.lblNItemGetout)
        Me.PanelSquareDb.Controls.Add(Me.lblNItemGetin)
        Me.PanelSquareDb.Controls.Add(Me.lblHeaderGetin)
        Me.PanelSquareDb.Controls.Add(Me.lblHeaderGetout)
        Me.PanelSquareDb.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelSquareDb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PanelSquareDb.Location = New System.Drawing.Point(11, 226)
        Me.PanelSquareDb.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelSquareDb.Name = "PanelSquareDb"
        Me.PanelSquareDb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelSquareDb.Size = New System.Drawing.Size(759, 346)
        Me.PanelSquareDb.TabIndex = 1
        Me.PanelSquareDb.Text = "PanelSquareDb"
        '
        'ToolbarGetin
        '
        Me.ToolbarGetin.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ToolbarGetin.CanOverflow = False
        Me.ToolbarGetin.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarGetin.Location = New System.Drawing.Point(171, 10)
        Me.ToolbarGetin.Name = "ToolbarGetin"
        Me.ToolbarGetin.Size = New System.Drawing.Size(111, 25)
        Me.ToolbarGetin.TabIndex = 15
        '
        'GridControlGetout
        '
        Me.GridControlGetout.ContextMenuStrip = Me.ContextMenuGetout
        Me.GridControlGetout.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControlGetout.Location = New System.Drawing.Point(404, 58)
        Me.GridControlGetout.MainView = Me.GridView2
        Me.GridControlGetout.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControlGetout.Name = "GridControlGetout"
        Me.GridControlGetout.Size = New System.Drawing.Size(333, 207)
        Me.GridControlGetout.TabIndex = 31
        Me.GridControlGetout.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2})
        '
        'ContextMenuGetout
        '
        Me.ContextMenuGetout.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGetoutEdit, Me.ToolStripMenuItem1, Me.mnuGetoutProgression, Me.ToolStripMenuItem2, Me.mnuGetoutProofread, Me.ToolStripMenuItem3, Me.mnuGetoutDelete})
        Me.ContextMenuGetout.Name = "ContextMenuStrip1"
        Me.ContextMenuGetout.Size = New System.Drawing.Size(197, 118)
        '
        'mnuGetoutEdit
        '
        Me.mnuGetoutEdit.Name = "mnuGetoutEdit"
        Me.mnuGetoutEdit.Size = New System.Drawing.Size(196, 24)
        Me.mnuGetoutEdit.Text = "Edit"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(193, 6)
        '
        'mnuGetoutProgression
        '
        Me.mnuGetoutProgression.Name = "mnuGetoutProgression"
        Me.mnuGetoutProgression.Size = New System.Drawing.Size(196, 24)
        Me.mnuGetoutProgression.Text = "Show progression"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(193, 6)
        '
        'mnuGetoutProofread
        '
        Me.mnuGetoutProofread.Name = "mnuGetoutProofread"
        Me.mnuGetoutProofread.Size = New System.Drawing.Size(196, 24)
        Me.mnuGetoutProofread.Text = "Proofread"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(193, 6)
        '
        'mnuGetoutDelete
        '
        Me.mnuGetoutDelete.Name = "mnuGetoutDelete"
        Me.mnuGetoutDelete.Size = New System.Drawing.Size(196, 24)
        Me.mnuGetoutDelete.Text = "Toggle delete"
        '
        'GridView2
        '
        Me.GridView2.GridControl = Me.GridControlGetout
        Me.GridView2.Name = "GridView2"
        '
        'GridControlGetin
        '
        Me.GridControlGetin.ContextMenuStrip = Me.ContextMenuGetin
        Me.GridControlGetin.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControlGetin.Location = New System.Drawing.Point(41, 58)
        Me.GridControlGetin.MainView = Me.GridView1
        Me.GridControlGetin.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControlGetin.Name = "GridControlGetin"
        Me.GridControlGetin.Size = New System.Drawing.Size(333, 207)
        Me.GridControlGetin.TabIndex = 30
        Me.GridControlGetin.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'ContextMenuGetin
        '
        Me.ContextMenuGetin.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGetinEdit, Me.ToolStripSeparator1, Me.mnuGetinProgression, Me.ToolStripSeparator2, Me.mnuGetinProofread, Me.ToolStripSeparator3, Me.mnuGetinDelete})
        Me.ContextMenuGetin.Name = "ContextMenuStrip1"
        Me.ContextMenuGetin.Size = New System.Drawing.Size(197, 118)
        '
        'mnuGetinEdit
        '
        Me.mnuGetinEdit.Name = "mnuGetinEdit"
        Me.mnuGetinEdit.Size = New System.Drawing.Size(196, 24)
        Me.mnuGetinEdit.Text = "Edit"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(193, 6)
        '
        'mnuGetinProgression
        '
        Me.mnuGetinProgression.Name = "mnuGetinProgression"
        Me.mnuGetinProgression.Size = New System.Drawing.Size(196, 24)
        Me.mnuGetinProgression.Text = "Show progression"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(193, 6)
        '
        'mnuGetinProofread
        '
        Me.mnuGetinProofread.Name = "mnuGetinProofread"
        Me.mnuGetinProofread.Size = New System.Drawing.Size(196, 24)
        Me.mnuGetinProofread.Text = "Proofread"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(193, 6)
        '
        'mnuGetinDelete
        '
        Me.mnuGetinDelete.Name = "mnuGetinDelete"
        Me.mnuGetinDelete.Size = New System.Drawing.Size(196, 24)
        Me.mnuGetinDelete.Text = "Toggle delete"
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.GridControlGetin
        Me.GridView1.Name = "GridView1"
        '
        'ToolbarGetout
        '
        Me.ToolbarGetout.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ToolbarGetout.CanOverflow = False
        Me.ToolbarGetout.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarGetout.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1})
        Me.ToolbarGetout.Location = New System.Drawing.Point(556, 10)
        Me.ToolbarGetout.Name = "ToolbarGetout"
        Me.ToolbarGetout.Size = New System.Drawing.Size(35, 25)
        Me.ToolbarGetout.TabIndex = 16
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        '
        'chkLimitOnLevel
        '
        Me.chkLimitOnLevel.BackColor = System.Drawing.Color.Transparent
        Me.chkLimitOnLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLimitOnLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLimitOnLevel.Location = New System.Drawing.Point(11, 325)
        Me.chkLimitOnLevel.Margin = New System.Windows.Forms.Padding(4)
        Me.chkLimitOnLevel.Name = "chkLimitOnLevel"
        Me.chkLimitOnLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLimitOnLevel.Size = New System.Drawing.Size(364, 21)
        Me.chkLimitOnLevel.TabIndex = 17
        Me.chkLimitOnLevel.Text = "Getins/Getouts at or below max level only"
        Me.chkLimitOnLevel.UseVisualStyleBackColor = False
        '
        'lblFn2
        '
        Me.lblFn2.AutoSize = True
        Me.lblFn2.BackColor = System.Drawing.SystemColors.InfoText
        Me.lblFn2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFn2.ForeColor = System.Drawing.SystemColors.Info
        Me.lblFn2.Location = New System.Drawing.Point(395, 5)
        Me.lblFn2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFn2.Name = "lblFn2"
        Me.lblFn2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFn2.Size = New System.Drawing.Size(24, 17)
        Me.lblFn2.TabIndex = 26
        Me.lblFn2.Text = "F2"
        Me.lblFn2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFn1
        '
        Me.lblFn1.AutoSize = True
        Me.lblFn1.BackColor = System.Drawing.SystemColors.InfoText
        Me.lblFn1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFn1.ForeColor = System.Drawing.SystemColors.Info
        Me.lblFn1.Location = New System.Drawing.Point(11, 5)
        Me.lblFn1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFn1.Name = "lblFn1"
        Me.lblFn1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFn1.Size = New System.Drawing.Size(24, 17)
        Me.lblFn1.TabIndex = 25
        Me.lblFn1.Text = "F1"
        Me.lblFn1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblGetoutMasterID
        '
        Me.lblGetoutMasterID.AutoSize = True
        Me.lblGetoutMasterID.BackColor = System.Drawing.Color.Transparent
        Me.lblGetoutMasterID.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGetoutMasterID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGetoutMasterID.Location = New System.Drawing.Point(631, 305)
        Me.lblGetoutMasterID.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGetoutMasterID.Name = "lblGetoutMasterID"
        Me.lblGetoutMasterID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGetoutMasterID.Size = New System.Drawing.Size(121, 17)
        Me.lblGetoutMasterID.TabIndex = 23
        Me.lblGetoutMasterID.Text = "lblGetoutMasterID"
        Me.lblGetoutMasterID.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblGetinMasterID
        '
        Me.lblGetinMasterID.AutoSize = True
        Me.lblGetinMasterID.BackColor = System.Drawing.Color.Transparent
        Me.lblGetinMasterID.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGetinMasterID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGetinMasterID.Location = New System.Drawing.Point(261, 305)
        Me.lblGetinMasterID.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGetinMasterID.Name = "lblGetinMasterID"
        Me.lblGetinMasterID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGetinMasterID.Size = New System.Drawing.Size(112, 17)
        Me.lblGetinMasterID.TabIndex = 22
        Me.lblGetinMasterID.Text = "lblGetinMasterID"
        Me.lblGetinMasterID.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblGetoutIRec
        '
        Me.lblGetoutIRec.AutoSize = True
        Me.lblGetoutIRec.BackColor = System.Drawing.Color.Transparent
        Me.lblGetoutIRec.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGetoutIRec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGetoutIRec.Location = New System.Drawing.Point(395, 305)
        Me.lblGetoutIRec.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGetoutIRec.Name = "lblGetoutIRec"
        Me.lblGetoutIRec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGetoutIRec.Size = New System.Drawing.Size(93, 17)
        Me.lblGetoutIRec.TabIndex = 13
        Me.lblGetoutIRec.Text = "lblGetoutIRec"
        '
        'lblGetinIRec
        '
        Me.lblGetinIRec.AutoSize = True
        Me.lblGetinIRec.BackColor = System.Drawing.Color.Transparent
        Me.lblGetinIRec.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGetinIRec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGetinIRec.Location = New System.Drawing.Point(11, 305)
        Me.lblGetinIRec.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGetinIRec.Name = "lblGetinIRec"
        Me.lblGetinIRec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGetinIRec.Size = New System.Drawing.Size(84, 17)
        Me.lblGetinIRec.TabIndex = 12
        Me.lblGetinIRec.Text = "lblGetinIRec"
        '
        'lblNItemGetout
        '
        Me.lblNItemGetout.BackColor = System.Drawing.Color.Transparent
        Me.lblNItemGetout.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNItemGetout.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNItemGetout.Location = New System.Drawing.Point(640, 20)
        Me.lblNItemGetout.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNItemGetout.Name = "lblNItemGetout"
        Me.lblNItemGetout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNItemGetout.Size = New System.Drawing.Size(97, 21)
        Me.lblNItemGetout.TabIndex = 11
        Me.lblNItemGetout.Text = "lblNItemGetout"
        Me.lblNItemGetout.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNItemGetin
        '
        Me.lblNItemGetin.BackColor = System.Drawing.Color.Transparent
        Me.lblNItemGetin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNItemGetin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNItemGetin.Location = New System.Drawing.Point(267, 20)
        Me.lblNItemGetin.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNItemGetin.Name = "lblNItemGetin"
        Me.lblNItemGetin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNItemGetin.Size = New System.Drawing.Size(97, 21)
        Me.lblNItemGetin.TabIndex = 10
        Me.lblNItemGetin.Text = "lblNItemGetin"
        Me.lblNItemGetin.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblHeaderGetin
        '
        Me.lblHeaderGetin.AutoSize = True
        Me.lblHeaderGetin.BackColor = System.Drawing.Color.Transparent
        Me.lblHeaderGetin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderGetin.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderGetin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeaderGetin.Location = New System.Drawing.Point(37, 0)
        Me.lblHeaderGetin.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHeaderGetin.Name = "lblHeaderGetin"
        Me.lblHeaderGetin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderGetin.Size = New System.Drawing.Size(99, 31)
        Me.lblHeaderGetin.TabIndex = 5
        Me.lblHeaderGetin.Text = "Getins"
        '
        'lblHeaderGetout
        '
        Me.lblHeaderGetout.AutoSize = True
        Me.lblHeaderGetout.BackColor = System.Drawing.Color.Transparent
        Me.lblHeaderGetout.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderGetout.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderGetout.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeaderGetout.Location = New System.Drawing.Point(427, 0)
        Me.lblHeaderGetout.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHeaderGetout.Name = "lblHeaderGetout"
        Me.lblHeaderGetout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderGetout.Size = New System.Drawing.Size(117, 31)
        Me.lblHeaderGetout.TabIndex = 4
        Me.lblHeaderGetout.Text = "Getouts"
        '
        'rtfSequence
        '
        Me.rtfSequence.BackColor = System.Drawing.Color.White
        Me.rtfSequence.Location = New System.Drawing.Point(485, 41)
        Me.rtfSequence.Margin = New System.Windows.Forms.Padding(4)
        Me.rtfSequence.Name = "rtfSequence"
        Me.rtfSequence.ReadOnly = True
        Me.rtfSequence.RightMargin = 2000
        Me.rtfSequence.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtfSequence.Size = New System.Drawing.Size(256, 246)
        Me.rtfSequence.TabIndex = 0
        Me.rtfSequence.Text = "rtfSequence"
        '
        'rtfErrorMessage
        '
        Me.rtfErrorMessage.BackColor = System.Drawing.Color.White
        Me.rtfErrorMessage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfErrorMessage.Location = New System.Drawing.Point(5, 129)
        Me.rtfErrorMessage.Margin = New System.Windows.Forms.Padding(4)
        Me.rtfErrorMessage.Name = "rtfErrorMessage"
        Me.rtfErrorMessage.ReadOnly = True
        Me.rtfErrorMessage.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtfErrorMessage.Size = New System.Drawing.Size(257, 60)
        Me.rtfErrorMessage.TabIndex = 18
        Me.rtfErrorMessage.Text = "rtfErrorMessage"
        '
        'Toolbar1
        '
        Me.Toolbar1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Toolbar1.CanOverflow = False
        Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.None
        Me.Toolbar1.Location = New System.Drawing.Point(328, 7)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(111, 25)
        Me.Toolbar1.TabIndex = 27
        '
        'lblSeqInfo
        '
        Me.lblSeqInfo.AutoSize = True
        Me.lblSeqInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblSeqInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSeqInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSeqInfo.Location = New System.Drawing.Point(680, 18)
        Me.lblSeqInfo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSeqInfo.Name = "lblSeqInfo"
        Me.lblSeqInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSeqInfo.Size = New System.Drawing.Size(70, 17)
        Me.lblSeqInfo.TabIndex = 9
        Me.lblSeqInfo.Text = "lblSeqInfo"
        Me.lblSeqInfo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblHidden
        '
        Me.lblHidden.AutoSize = True
        Me.lblHidden.BackColor = System.Drawing.Color.Transparent
        Me.lblHidden.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHidden.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHidden.Location = New System.Drawing.Point(293, 159)
        Me.lblHidden.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHidden.Name = "lblHidden"
        Me.lblHidden.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHidden.Size = New System.Drawing.Size(67, 17)
        Me.lblHidden.TabIndex = 8
        Me.lblHidden.Text = "lblHidden"
        Me.lblHidden.Visible = False
        '
        'lblHeaderSequence
        '
        Me.lblHeaderSequence.AutoSize = True
        Me.lblHeaderSequence.BackColor = System.Drawing.Color.Transparent
        Me.lblHeaderSequence.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderSequence.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderSequence.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeaderSequence.Location = New System.Drawing.Point(5, 11)
        Me.lblHeaderSequence.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHeaderSequence.Name = "lblHeaderSequence"
        Me.lblHeaderSequence.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderSequence.Size = New System.Drawing.Size(269, 31)
        Me.lblHeaderSequence.TabIndex = 6
        Me.lblHeaderSequence.Text = "lblSequenceHeader"
        '
        'ContextMenuGetinColor
        '
        Me.ContextMenuGetinColor.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGetinColorOne, Me.mnuGetinColorTwo, Me.UseDefaultToolStripMenuItem})
        Me.ContextMenuGetinColor.Name = "ContextMenuStrip1"
        Me.ContextMenuGetinColor.Size = New System.Drawing.Size(154, 76)
        '
        'mnuGetinColorOne
        '
        Me.mnuGetinColorOne.Name = "mnuGetinColorOne"
        Me.mnuGetinColorOne.Size = New System.Drawing.Size(153, 24)
        Me.mnuGetinColorOne.Text = "Color 1"
        '
        'mnuGetinColorTwo
        '
        Me.mnuGetinColorTwo.Name = "mnuGetinColorTwo"
        Me.mnuGetinColorTwo.Size = New System.Drawing.Size(153, 24)
        Me.mnuGetinColorTwo.Text = "Color 2"
        '
        'UseDefaultToolStripMenuItem
        '
        Me.UseDefaultToolStripMenuItem.Name = "UseDefaultToolStripMenuItem"
        Me.UseDefaultToolStripMenuItem.Size = New System.Drawing.Size(153, 24)
        Me.UseDefaultToolStripMenuItem.Text = "Use default"
        '
        'ContextMenuGetoutColor
        '
        Me.ContextMenuGetoutColor.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGetoutColorOne, Me.mnuGetoutColorTwo, Me.UseDefaultToolStripMenuItem1})
        Me.ContextMenuGetoutColor.Name = "ContextMenuStrip1"
        Me.ContextMenuGetoutColor.Size = New System.Drawing.Size(154, 76)
        '
        'mnuGetoutColorOne
        '
        Me.mnuGetoutColorOne.Name = "mnuGetoutColorOne"
        Me.mnuGetoutColorOne.Size = New System.Drawing.Size(153, 24)
        Me.mnuGetoutColorOne.Text = "Color 1"
        '
        'mnuGetoutColorTwo
        '
        Me.mnuGetoutColorTwo.Name = "mnuGetoutColorTwo"
        Me.mnuGetoutColorTwo.Size = New System.Drawing.Size(153, 24)
        Me.mnuGetoutColorTwo.Text = "Color 2"
        '
        'UseDefaultToolStripMenuItem1
        '
        Me.UseDefaultToolStripMenuItem1.Name = "UseDefaultToolStripMenuItem1"
        Me.UseDefaultToolStripMenuItem1.Size = New System.Drawing.Size(153, 24)
        Me.UseDefaultToolStripMenuItem1.Text = "Use default"
        '
        'ToolbarNavigate
        '
        Me.ToolbarNavigate.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ToolbarNavigate.CanOverflow = False
        Me.ToolbarNavigate.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarNavigate.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton2})
        Me.ToolbarNavigate.Location = New System.Drawing.Point(583, 7)
        Me.ToolbarNavigate.Name = "ToolbarNavigate"
        Me.ToolbarNavigate.Size = New System.Drawing.Size(35, 25)
        Me.ToolbarNavigate.TabIndex = 31
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton2.Text = "ToolStripButton2"
        '
        'TimerFtt
        '
        Me.TimerFtt.Interval = 50
        '
        'MusicControl1
        '
        Me.MusicControl1.BackColor = System.Drawing.Color.Transparent
        Me.MusicControl1.Enabled = False
        Me.MusicControl1.Location = New System.Drawing.Point(506, 601)
        Me.MusicControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.MusicControl1.Name = "MusicControl1"
        Me.MusicControl1.Size = New System.Drawing.Size(257, 41)
        Me.MusicControl1.TabIndex = 179
        Me.MusicControl1.Visible = False
        '
        'frmCurrentPosition
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(776, 668)
        Me.Controls.Add(Me.MusicControl1)
        Me.Controls.Add(Me.ToolbarNavigate)
        Me.Controls.Add(Me.panelBadSquaredb)
        Me.Controls.Add(Me.PanelSquareDb)
        Me.Controls.Add(Me.lblHeaderSequence)
        Me.Controls.Add(Me.lblHidden)
        Me.Controls.Add(Me.PictureContainer)
        Me.Controls.Add(Me.lblSeqInfo)
        Me.Controls.Add(Me.PictureError)
        Me.Controls.Add(Me.cmdLastSnapshot)
        Me.Controls.Add(Me.rtfErrorMessage)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.rtfSequence)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmCurrentPosition"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmCurrentPosition"
        Me.PictureContainer.ResumeLayout(False)
        CType(Me.PictureAfter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelBadSquaredb.ResumeLayout(False)
        CType(Me.PictureError, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelSquareDb.ResumeLayout(False)
        Me.PanelSquareDb.PerformLayout()
        CType(Me.GridControlGetout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuGetout.ResumeLayout(False)
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControlGetin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuGetin.ResumeLayout(False)
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolbarGetout.ResumeLayout(False)
        Me.ToolbarGetout.PerformLayout()
        Me.ContextMenuGetinColor.ResumeLayout(False)
        Me.ContextMenuGetoutColor.ResumeLayout(False)
        Me.ToolbarNavigate.ResumeLayout(False)
        Me.ToolbarNavigate.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
