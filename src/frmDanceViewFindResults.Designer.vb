<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDanceViewFindResults
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDanceViewFindResults))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdChangeFrame = New System.Windows.Forms.Button
        Me.cmdJumpToSeq = New System.Windows.Forms.Button
        Me.cmdRemoveFromDance = New System.Windows.Forms.Button
        Me.cmdPreviewClose = New System.Windows.Forms.Button
        Me.cmdPreviewOpen = New System.Windows.Forms.Button
        Me.cmdNewSearch = New System.Windows.Forms.Button
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileProperties = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashODO = New System.Windows.Forms.ToolStripSeparator
        Me.mnuUpload = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashIIEG = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditGraphics = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditText = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashIIEE = New System.Windows.Forms.ToolStripSeparator
        Me.mnuShowProgression = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDateEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashArf = New System.Windows.Forms.ToolStripSeparator
        Me.mnuProblemSeq = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditProperties = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOtherDash = New System.Windows.Forms.ToolStripSeparator
        Me.mnuParse = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuProofread = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPreviewPane = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDisplayShowPreviewPane = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSeqFont = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDisplayColorsAndFonts = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGrid = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGridCustomize = New System.Windows.Forms.ToolStripMenuItem
        Me.timerRemove = New System.Windows.Forms.Timer(Me.components)
        Me.panelUpperButtons = New System.Windows.Forms.Panel
        Me.panelContainer = New System.Windows.Forms.Panel
        Me.rtfPreview = New System.Windows.Forms.RichTextBox
        Me.ContextMenuSequence = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSeqFont2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDisplayColorsAndFonts2 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdGridCollapseAll = New System.Windows.Forms.Button
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuRemove2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuMove2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuJumpToSequence2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPrint2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuShowProgression2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEditGraphics2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditText2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDateEdit2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuProblemSeq2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuParse2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuProofread2 = New System.Windows.Forms.ToolStripMenuItem
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.cmdGridExpandAll = New System.Windows.Forms.Button
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip
        Me.TimerAfterNavigate = New System.Windows.Forms.Timer(Me.components)
        Me.MainMenu1.SuspendLayout()
        Me.panelUpperButtons.SuspendLayout()
        Me.panelContainer.SuspendLayout()
        Me.ContextMenuSequence.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdChangeFrame
        '
        Me.cmdChangeFrame.BackColor = System.Drawing.SystemColors.Control
        Me.cmdChangeFrame.Location = New System.Drawing.Point(404, 0)
        Me.cmdChangeFrame.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdChangeFrame.Name = "cmdChangeFrame"
        Me.cmdChangeFrame.Size = New System.Drawing.Size(183, 31)
        Me.cmdChangeFrame.TabIndex = 15
        Me.cmdChangeFrame.Text = "  Move to Frame"
        Me.cmdChangeFrame.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdChangeFrame, "Move selected sequence(s) to another frame")
        Me.cmdChangeFrame.UseVisualStyleBackColor = False
        '
        'cmdJumpToSeq
        '
        Me.cmdJumpToSeq.BackColor = System.Drawing.SystemColors.Control
        Me.cmdJumpToSeq.Location = New System.Drawing.Point(605, 0)
        Me.cmdJumpToSeq.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdJumpToSeq.Name = "cmdJumpToSeq"
        Me.cmdJumpToSeq.Size = New System.Drawing.Size(183, 31)
        Me.cmdJumpToSeq.TabIndex = 16
        Me.cmdJumpToSeq.Text = "Jump to Sequence"
        Me.cmdJumpToSeq.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdJumpToSeq, "Jump to sequence within Call From Screen")
        Me.cmdJumpToSeq.UseVisualStyleBackColor = False
        '
        'cmdRemoveFromDance
        '
        Me.cmdRemoveFromDance.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRemoveFromDance.Location = New System.Drawing.Point(200, 0)
        Me.cmdRemoveFromDance.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdRemoveFromDance.Name = "cmdRemoveFromDance"
        Me.cmdRemoveFromDance.Size = New System.Drawing.Size(183, 31)
        Me.cmdRemoveFromDance.TabIndex = 14
        Me.cmdRemoveFromDance.Text = "Remove from Dance"
        Me.cmdRemoveFromDance.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdRemoveFromDance, "Remove selected sequence(s) from dance")
        Me.cmdRemoveFromDance.UseVisualStyleBackColor = False
        '
        'cmdPreviewClose
        '
        Me.cmdPreviewClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPreviewClose.Image = CType(resources.GetObject("cmdPreviewClose.Image"), System.Drawing.Image)
        Me.cmdPreviewClose.Location = New System.Drawing.Point(923, 381)
        Me.cmdPreviewClose.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdPreviewClose.Name = "cmdPreviewClose"
        Me.cmdPreviewClose.Size = New System.Drawing.Size(29, 27)
        Me.cmdPreviewClose.TabIndex = 12
        Me.cmdPreviewClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdPreviewClose, "Hide preview pane")
        Me.cmdPreviewClose.UseVisualStyleBackColor = False
        '
        'cmdPreviewOpen
        '
        Me.cmdPreviewOpen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPreviewOpen.Image = CType(resources.GetObject("cmdPreviewOpen.Image"), System.Drawing.Image)
        Me.cmdPreviewOpen.Location = New System.Drawing.Point(886, 381)
        Me.cmdPreviewOpen.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdPreviewOpen.Name = "cmdPreviewOpen"
        Me.cmdPreviewOpen.Size = New System.Drawing.Size(29, 27)
        Me.cmdPreviewOpen.TabIndex = 13
        Me.cmdPreviewOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdPreviewOpen, "Show preview pane")
        Me.cmdPreviewOpen.UseVisualStyleBackColor = False
        '
        'cmdNewSearch
        '
        Me.cmdNewSearch.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNewSearch.Location = New System.Drawing.Point(0, 0)
        Me.cmdNewSearch.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdNewSearch.Name = "cmdNewSearch"
        Me.cmdNewSearch.Size = New System.Drawing.Size(183, 31)
        Me.cmdNewSearch.TabIndex = 17
        Me.cmdNewSearch.Text = "  New Search"
        Me.cmdNewSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdNewSearch, "Start a new search")
        Me.cmdNewSearch.UseVisualStyleBackColor = False
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuPreviewPane, Me.mnuGrid})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(969, 28)
        Me.MainMenu1.TabIndex = 11
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPrint, Me.ToolStripMenuItem1, Me.mnuFileProperties, Me.mnuDashODO, Me.mnuUpload, Me.mnuDashIIEG, Me.mnuFileClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(44, 24)
        Me.mnuFile.Text = "&File"
        '
        'mnuPrint
        '
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.Size = New System.Drawing.Size(375, 24)
        Me.mnuPrint.Text = "&Print..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(372, 6)
        '
        'mnuFileProperties
        '
        Me.mnuFileProperties.Name = "mnuFileProperties"
        Me.mnuFileProperties.Size = New System.Drawing.Size(375, 24)
        Me.mnuFileProperties.Text = "Properties"
        '
        'mnuDashODO
        '
        Me.mnuDashODO.Name = "mnuDashODO"
        Me.mnuDashODO.Size = New System.Drawing.Size(372, 6)
        '
        'mnuUpload
        '
        Me.mnuUpload.Name = "mnuUpload"
        Me.mnuUpload.Size = New System.Drawing.Size(375, 24)
        Me.mnuUpload.Text = "Upload to ellavan.net Choreography Database"
        '
        'mnuDashIIEG
        '
        Me.mnuDashIIEG.Name = "mnuDashIIEG"
        Me.mnuDashIIEG.Size = New System.Drawing.Size(372, 6)
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuFileClose.Size = New System.Drawing.Size(375, 24)
        Me.mnuFileClose.Text = "Close"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditGraphics, Me.mnuEditText, Me.mnuDashIIEE, Me.mnuShowProgression, Me.ToolStripMenuItem2, Me.mnuDateEdit, Me.mnuDashArf, Me.mnuProblemSeq, Me.mnuEditProperties, Me.mnuOtherDash, Me.mnuParse, Me.mnuProofread})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(47, 24)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuEditGraphics
        '
        Me.mnuEditGraphics.Name = "mnuEditGraphics"
        Me.mnuEditGraphics.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.mnuEditGraphics.Size = New System.Drawing.Size(293, 24)
        Me.mnuEditGraphics.Text = "Edit sequence [Graphics]"
        '
        'mnuEditText
        '
        Me.mnuEditText.Name = "mnuEditText"
        Me.mnuEditText.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuEditText.Size = New System.Drawing.Size(293, 24)
        Me.mnuEditText.Text = "Edit sequence [Text]"
        '
        'mnuDashIIEE
        '
        Me.mnuDashIIEE.Name = "mnuDashIIEE"
        Me.mnuDashIIEE.Size = New System.Drawing.Size(290, 6)
        '
        'mnuShowProgression
        '
        Me.mnuShowProgression.Name = "mnuShowProgression"
        Me.mnuShowProgression.Size = New System.Drawing.Size(293, 24)
        Me.mnuShowProgression.Text = "Show progression"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(290, 6)
        '
        'mnuDateEdit
        '
        Me.mnuDateEdit.Name = "mnuDateEdit"
        Me.mnuDateEdit.Size = New System.Drawing.Size(293, 24)
        Me.mnuDateEdit.Text = "Date of sequence"
        '
        'mnuDashArf
        '
        Me.mnuDashArf.Name = "mnuDashArf"
        Me.mnuDashArf.Size = New System.Drawing.Size(290, 6)
        '
        'mnuProblemSeq
        '
        Me.mnuProblemSeq.Name = "mnuProblemSeq"
        Me.mnuProblemSeq.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuProblemSeq.Size = New System.Drawing.Size(293, 24)
        Me.mnuProblemSeq.Text = "Problems"
        '
        'mnuEditProperties
        '
        Me.mnuEditProperties.Name = "mnuEditProperties"
        Me.mnuEditProperties.Size = New System.Drawing.Size(293, 24)
        Me.mnuEditProperties.Text = "Difficulty / Rating / Star"
        '
        'mnuOtherDash
        '
        Me.mnuOtherDash.Name = "mnuOtherDash"
        Me.mnuOtherDash.Size = New System.Drawing.Size(290, 6)
        '
        'mnuParse
        '
        Me.mnuParse.Name = "mnuParse"
        Me.mnuParse.Size = New System.Drawing.Size(293, 24)
        Me.mnuParse.Text = "Parse sequence"
        '
        'mnuProofread
        '
        Me.mnuProofread.Name = "mnuProofread"
        Me.mnuProofread.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.mnuProofread.Size = New System.Drawing.Size(293, 24)
        Me.mnuProofread.Text = "Proofread sequence"
        '
        'mnuPreviewPane
        '
        Me.mnuPreviewPane.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDisplayShowPreviewPane, Me.ToolStripMenuItem8, Me.mnuSeqFont, Me.mnuDisplayColorsAndFonts})
        Me.mnuPreviewPane.Name = "mnuPreviewPane"
        Me.mnuPreviewPane.Size = New System.Drawing.Size(107, 24)
        Me.mnuPreviewPane.Text = "Preview Pane"
        '
        'mnuDisplayShowPreviewPane
        '
        Me.mnuDisplayShowPreviewPane.Name = "mnuDisplayShowPreviewPane"
        Me.mnuDisplayShowPreviewPane.Size = New System.Drawing.Size(275, 24)
        Me.mnuDisplayShowPreviewPane.Text = "Show preview pane"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(272, 6)
        '
        'mnuSeqFont
        '
        Me.mnuSeqFont.Name = "mnuSeqFont"
        Me.mnuSeqFont.Size = New System.Drawing.Size(275, 24)
        Me.mnuSeqFont.Text = "Font..."
        '
        'mnuDisplayColorsAndFonts
        '
        Me.mnuDisplayColorsAndFonts.Name = "mnuDisplayColorsAndFonts"
        Me.mnuDisplayColorsAndFonts.Size = New System.Drawing.Size(275, 24)
        Me.mnuDisplayColorsAndFonts.Text = "Text colors and relative sizes..."
        '
        'mnuGrid
        '
        Me.mnuGrid.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGridCustomize})
        Me.mnuGrid.Name = "mnuGrid"
        Me.mnuGrid.Size = New System.Drawing.Size(49, 24)
        Me.mnuGrid.Text = "&Grid"
        '
        'mnuGridCustomize
        '
        Me.mnuGridCustomize.Name = "mnuGridCustomize"
        Me.mnuGridCustomize.Size = New System.Drawing.Size(147, 24)
        Me.mnuGridCustomize.Text = "Customize"
        '
        'timerRemove
        '
        Me.timerRemove.Interval = 500
        '
        'panelUpperButtons
        '
        Me.panelUpperButtons.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelUpperButtons.Controls.Add(Me.cmdNewSearch)
        Me.panelUpperButtons.Controls.Add(Me.cmdChangeFrame)
        Me.panelUpperButtons.Controls.Add(Me.cmdJumpToSeq)
        Me.panelUpperButtons.Controls.Add(Me.cmdRemoveFromDance)
        Me.panelUpperButtons.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelUpperButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelUpperButtons.Location = New System.Drawing.Point(67, 181)
        Me.panelUpperButtons.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.panelUpperButtons.Name = "panelUpperButtons"
        Me.panelUpperButtons.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelUpperButtons.Size = New System.Drawing.Size(789, 31)
        Me.panelUpperButtons.TabIndex = 10
        '
        'panelContainer
        '
        Me.panelContainer.BackColor = System.Drawing.Color.White
        Me.panelContainer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panelContainer.Controls.Add(Me.rtfPreview)
        Me.panelContainer.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelContainer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelContainer.Location = New System.Drawing.Point(591, 416)
        Me.panelContainer.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.panelContainer.Name = "panelContainer"
        Me.panelContainer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelContainer.Size = New System.Drawing.Size(361, 205)
        Me.panelContainer.TabIndex = 4
        Me.panelContainer.TabStop = True
        '
        'rtfPreview
        '
        Me.rtfPreview.BackColor = System.Drawing.Color.White
        Me.rtfPreview.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfPreview.ContextMenuStrip = Me.ContextMenuSequence
        Me.rtfPreview.Location = New System.Drawing.Point(11, 10)
        Me.rtfPreview.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.rtfPreview.Name = "rtfPreview"
        Me.rtfPreview.ReadOnly = True
        Me.rtfPreview.RightMargin = 100000
        Me.rtfPreview.Size = New System.Drawing.Size(307, 175)
        Me.rtfPreview.TabIndex = 6
        Me.rtfPreview.Text = "rtfPreview"
        '
        'ContextMenuSequence
        '
        Me.ContextMenuSequence.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSeqFont2, Me.mnuDisplayColorsAndFonts2})
        Me.ContextMenuSequence.Name = "ContextMenuSequence"
        Me.ContextMenuSequence.Size = New System.Drawing.Size(276, 52)
        '
        'mnuSeqFont2
        '
        Me.mnuSeqFont2.Name = "mnuSeqFont2"
        Me.mnuSeqFont2.Size = New System.Drawing.Size(275, 24)
        Me.mnuSeqFont2.Text = "Font..."
        '
        'mnuDisplayColorsAndFonts2
        '
        Me.mnuDisplayColorsAndFonts2.Name = "mnuDisplayColorsAndFonts2"
        Me.mnuDisplayColorsAndFonts2.Size = New System.Drawing.Size(275, 24)
        Me.mnuDisplayColorsAndFonts2.Text = "Text colors and relative sizes..."
        '
        'cmdGridCollapseAll
        '
        Me.cmdGridCollapseAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGridCollapseAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGridCollapseAll.Image = CType(resources.GetObject("cmdGridCollapseAll.Image"), System.Drawing.Image)
        Me.cmdGridCollapseAll.Location = New System.Drawing.Point(496, 416)
        Me.cmdGridCollapseAll.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdGridCollapseAll.Name = "cmdGridCollapseAll"
        Me.cmdGridCollapseAll.Size = New System.Drawing.Size(33, 31)
        Me.cmdGridCollapseAll.TabIndex = 130
        Me.cmdGridCollapseAll.UseVisualStyleBackColor = False
        '
        'GridControl1
        '
        Me.GridControl1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GridControl1.Location = New System.Drawing.Point(191, 263)
        Me.GridControl1.LookAndFeel.SkinName = "Seven Classic"
        Me.GridControl1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
        Me.GridControl1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(245, 85)
        Me.GridControl1.TabIndex = 45
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRemove2, Me.ToolStripSeparator1, Me.mnuMove2, Me.ToolStripMenuItem4, Me.mnuJumpToSequence2, Me.ToolStripSeparator2, Me.mnuPrint2, Me.ToolStripMenuItem3, Me.mnuShowProgression2, Me.ToolStripMenuItem11, Me.mnuEditGraphics2, Me.mnuEditText2, Me.ToolStripMenuItem5, Me.mnuDateEdit2, Me.ToolStripMenuItem6, Me.mnuProblemSeq2, Me.ToolStripMenuItem7, Me.mnuParse2, Me.mnuProofread2})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(242, 316)
        '
        'mnuRemove2
        '
        Me.mnuRemove2.Name = "mnuRemove2"
        Me.mnuRemove2.Size = New System.Drawing.Size(241, 24)
        Me.mnuRemove2.Text = "Remove from Dance"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(238, 6)
        '
        'mnuMove2
        '
        Me.mnuMove2.Name = "mnuMove2"
        Me.mnuMove2.Size = New System.Drawing.Size(241, 24)
        Me.mnuMove2.Text = "Move to Frame"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(238, 6)
        '
        'mnuJumpToSequence2
        '
        Me.mnuJumpToSequence2.Name = "mnuJumpToSequence2"
        Me.mnuJumpToSequence2.Size = New System.Drawing.Size(241, 24)
        Me.mnuJumpToSequence2.Text = "Jump to Sequence"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(238, 6)
        '
        'mnuPrint2
        '
        Me.mnuPrint2.Name = "mnuPrint2"
        Me.mnuPrint2.Size = New System.Drawing.Size(241, 24)
        Me.mnuPrint2.Text = "Print..."
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(238, 6)
        '
        'mnuShowProgression2
        '
        Me.mnuShowProgression2.Name = "mnuShowProgression2"
        Me.mnuShowProgression2.Size = New System.Drawing.Size(241, 24)
        Me.mnuShowProgression2.Text = "Show progression"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(238, 6)
        '
        'mnuEditGraphics2
        '
        Me.mnuEditGraphics2.Name = "mnuEditGraphics2"
        Me.mnuEditGraphics2.Size = New System.Drawing.Size(241, 24)
        Me.mnuEditGraphics2.Text = "Edit sequence [Graphics]"
        '
        'mnuEditText2
        '
        Me.mnuEditText2.Name = "mnuEditText2"
        Me.mnuEditText2.Size = New System.Drawing.Size(241, 24)
        Me.mnuEditText2.Text = "Edit sequence [Text]"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(238, 6)
        '
        'mnuDateEdit2
        '
        Me.mnuDateEdit2.Name = "mnuDateEdit2"
        Me.mnuDateEdit2.Size = New System.Drawing.Size(241, 24)
        Me.mnuDateEdit2.Text = "Date of sequence"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(238, 6)
        '
        'mnuProblemSeq2
        '
        Me.mnuProblemSeq2.Name = "mnuProblemSeq2"
        Me.mnuProblemSeq2.Size = New System.Drawing.Size(241, 24)
        Me.mnuProblemSeq2.Text = "Problems"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(238, 6)
        '
        'mnuParse2
        '
        Me.mnuParse2.Name = "mnuParse2"
        Me.mnuParse2.Size = New System.Drawing.Size(241, 24)
        Me.mnuParse2.Text = "Parse sequence"
        '
        'mnuProofread2
        '
        Me.mnuProofread2.Name = "mnuProofread2"
        Me.mnuProofread2.Size = New System.Drawing.Size(241, 24)
        Me.mnuProofread2.Text = "Proofread sequence"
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
        Me.GridView1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsCustomization.AllowFilter = False
        Me.GridView1.OptionsCustomization.AllowSort = False
        Me.GridView1.OptionsView.AllowHtmlDrawHeaders = True
        '
        'cmdGridExpandAll
        '
        Me.cmdGridExpandAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGridExpandAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGridExpandAll.Image = CType(resources.GetObject("cmdGridExpandAll.Image"), System.Drawing.Image)
        Me.cmdGridExpandAll.Location = New System.Drawing.Point(455, 416)
        Me.cmdGridExpandAll.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdGridExpandAll.Name = "cmdGridExpandAll"
        Me.cmdGridExpandAll.Size = New System.Drawing.Size(33, 31)
        Me.cmdGridExpandAll.TabIndex = 129
        Me.cmdGridExpandAll.UseVisualStyleBackColor = False
        '
        'Toolbar1
        '
        Me.Toolbar1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.None
        Me.Toolbar1.Location = New System.Drawing.Point(67, 30)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(111, 25)
        Me.Toolbar1.TabIndex = 2
        '
        'TimerAfterNavigate
        '
        Me.TimerAfterNavigate.Interval = 300
        '
        'frmDanceViewFindResults
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(969, 655)
        Me.Controls.Add(Me.cmdPreviewClose)
        Me.Controls.Add(Me.cmdPreviewOpen)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.cmdGridCollapseAll)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.cmdGridExpandAll)
        Me.Controls.Add(Me.panelContainer)
        Me.Controls.Add(Me.panelUpperButtons)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 30)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MinimizeBox = False
        Me.Name = "frmDanceViewFindResults"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmDanceViewFindResults"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.panelUpperButtons.ResumeLayout(False)
        Me.panelContainer.ResumeLayout(False)
        Me.ContextMenuSequence.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashODO As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuUpload As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashIIEG As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFileClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditGraphics As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditText As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashIIEE As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuDateEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashArf As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuProblemSeq As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOtherDash As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuParse As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuProofread As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuGrid As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSeqFont As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDisplayColorsAndFonts As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuPreviewPane As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents timerRemove As System.Windows.Forms.Timer
    Public WithEvents panelUpperButtons As System.Windows.Forms.Panel
    Public WithEvents rtfPreview As System.Windows.Forms.RichTextBox
    Public WithEvents panelContainer As System.Windows.Forms.Panel
    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents cmdJumpToSeq As System.Windows.Forms.Button
    Friend WithEvents cmdChangeFrame As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveFromDance As System.Windows.Forms.Button
    Friend WithEvents cmdPreviewClose As System.Windows.Forms.Button
    Friend WithEvents cmdPreviewOpen As System.Windows.Forms.Button
    Friend WithEvents mnuGridCustomize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileProperties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditProperties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenuSequence As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuSeqFont2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDisplayColorsAndFonts2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerAfterNavigate As System.Windows.Forms.Timer
    Friend WithEvents cmdGridCollapseAll As System.Windows.Forms.Button
    Friend WithEvents cmdGridExpandAll As System.Windows.Forms.Button
    Friend WithEvents mnuShowProgression As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuRemove2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMove2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPrint2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuShowProgression2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditGraphics2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditText2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDateEdit2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuProblemSeq2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuParse2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProofread2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuJumpToSequence2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDisplayShowPreviewPane As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdNewSearch As System.Windows.Forms.Button
#End Region 
End Class
