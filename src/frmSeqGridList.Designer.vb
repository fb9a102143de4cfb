<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeqGridList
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
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Public WithEvents mnuRemove As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashBefMove As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuMove As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashOINK As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashBefAddToDance As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuAddToDance As System.Windows.Forms.ToolStripMenuItem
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
    Public WithEvents rtfPreview As System.Windows.Forms.RichTextBox
    Public WithEvents panelContainer As System.Windows.Forms.Panel
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents cmdPreviewClose As System.Windows.Forms.Button
    Friend WithEvents cmdPreviewOpen As System.Windows.Forms.Button
    Friend WithEvents ContextMenuGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuRemove2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashBefMove2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMove2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPrint2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashBefAddToDance2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAddToDance2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditGraphics2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditText2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDateEdit2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuProblemSeq2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuParse2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProofread2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGridCustomize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShowProperties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TimerAfterNavigate As System.Windows.Forms.Timer
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectNone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectInvert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddToPrintList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdGridCollapseAll As System.Windows.Forms.Button
    Friend WithEvents cmdGridExpandAll As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuShowProgression As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShowProgression2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuShowPreviewPane As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Friend WithEvents chkPreviewLine As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuAddToPrintList2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShowProperties2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuUpload2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerFtt As System.Windows.Forms.Timer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSeqGridList))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdPreviewClose = New System.Windows.Forms.Button
        Me.cmdPreviewOpen = New System.Windows.Forms.Button
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRemove = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashBefMove = New System.Windows.Forms.ToolStripSeparator
        Me.mnuMove = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashOINK = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAddToPrintList = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashBefAddToDance = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAddToDance = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashODO = New System.Windows.Forms.ToolStripSeparator
        Me.mnuUpload = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashIIEG = New System.Windows.Forms.ToolStripSeparator
        Me.mnuShowProperties = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditGraphics = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditText = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuShowProgression = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashIIEE = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDateEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashArf = New System.Windows.Forms.ToolStripSeparator
        Me.mnuProblemSeq = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOtherDash = New System.Windows.Forms.ToolStripSeparator
        Me.mnuParse = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuProofread = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSelectNone = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSelectInvert = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPreviewPane = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuShowPreviewPane = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSeqFont = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDisplayColorsAndFonts = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGrid = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGridCustomize = New System.Windows.Forms.ToolStripMenuItem
        Me.panelContainer = New System.Windows.Forms.Panel
        Me.rtfPreview = New System.Windows.Forms.RichTextBox
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl
        Me.ContextMenuGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuRemove2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashBefMove2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuMove2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPrint2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAddToPrintList2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashBefAddToDance2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAddToDance2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuUpload2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuShowProperties2 = New System.Windows.Forms.ToolStripMenuItem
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
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.TimerAfterNavigate = New System.Windows.Forms.Timer(Me.components)
        Me.cmdGridCollapseAll = New System.Windows.Forms.Button
        Me.cmdGridExpandAll = New System.Windows.Forms.Button
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.chkPreviewLine = New System.Windows.Forms.CheckBox
        Me.TimerFtt = New System.Windows.Forms.Timer(Me.components)
        Me.MainMenu1.SuspendLayout()
        Me.panelContainer.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuGrid.SuspendLayout()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Toolbar1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdPreviewClose
        '
        Me.cmdPreviewClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPreviewClose.Image = CType(resources.GetObject("cmdPreviewClose.Image"), System.Drawing.Image)
        Me.cmdPreviewClose.Location = New System.Drawing.Point(748, 330)
        Me.cmdPreviewClose.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdPreviewClose.Name = "cmdPreviewClose"
        Me.cmdPreviewClose.Size = New System.Drawing.Size(29, 27)
        Me.cmdPreviewClose.TabIndex = 16
        Me.cmdPreviewClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdPreviewClose, "Hide preview pane")
        Me.cmdPreviewClose.UseVisualStyleBackColor = False
        '
        'cmdPreviewOpen
        '
        Me.cmdPreviewOpen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPreviewOpen.Image = CType(resources.GetObject("cmdPreviewOpen.Image"), System.Drawing.Image)
        Me.cmdPreviewOpen.Location = New System.Drawing.Point(785, 330)
        Me.cmdPreviewOpen.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdPreviewOpen.Name = "cmdPreviewOpen"
        Me.cmdPreviewOpen.Size = New System.Drawing.Size(29, 27)
        Me.cmdPreviewOpen.TabIndex = 17
        Me.cmdPreviewOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdPreviewOpen, "Show preview pane")
        Me.cmdPreviewOpen.UseVisualStyleBackColor = False
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuPreviewPane, Me.mnuGrid})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(969, 28)
        Me.MainMenu1.TabIndex = 15
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRemove, Me.mnuDashBefMove, Me.mnuMove, Me.mnuDashOINK, Me.mnuPrint, Me.mnuAddToPrintList, Me.mnuDashBefAddToDance, Me.mnuAddToDance, Me.mnuDashODO, Me.mnuUpload, Me.mnuDashIIEG, Me.mnuShowProperties, Me.ToolStripMenuItem8, Me.mnuFileClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(44, 24)
        Me.mnuFile.Text = "&File"
        '
        'mnuRemove
        '
        Me.mnuRemove.Name = "mnuRemove"
        Me.mnuRemove.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuRemove.Size = New System.Drawing.Size(375, 24)
        Me.mnuRemove.Text = "Remove item(s) from list"
        '
        'mnuDashBefMove
        '
        Me.mnuDashBefMove.Name = "mnuDashBefMove"
        Me.mnuDashBefMove.Size = New System.Drawing.Size(372, 6)
        '
        'mnuMove
        '
        Me.mnuMove.Name = "mnuMove"
        Me.mnuMove.Size = New System.Drawing.Size(375, 24)
        Me.mnuMove.Text = "Move to another database"
        '
        'mnuDashOINK
        '
        Me.mnuDashOINK.Name = "mnuDashOINK"
        Me.mnuDashOINK.Size = New System.Drawing.Size(372, 6)
        '
        'mnuPrint
        '
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.Size = New System.Drawing.Size(375, 24)
        Me.mnuPrint.Text = "&Print..."
        '
        'mnuAddToPrintList
        '
        Me.mnuAddToPrintList.Name = "mnuAddToPrintList"
        Me.mnuAddToPrintList.Size = New System.Drawing.Size(375, 24)
        Me.mnuAddToPrintList.Text = "Add item(s) to Sequence Print List"
        '
        'mnuDashBefAddToDance
        '
        Me.mnuDashBefAddToDance.Name = "mnuDashBefAddToDance"
        Me.mnuDashBefAddToDance.Size = New System.Drawing.Size(372, 6)
        '
        'mnuAddToDance
        '
        Me.mnuAddToDance.Name = "mnuAddToDance"
        Me.mnuAddToDance.Size = New System.Drawing.Size(375, 24)
        Me.mnuAddToDance.Text = "Add to dance..."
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
        Me.mnuUpload.Text = "Upload to choreo.example Choreography Database"
        '
        'mnuDashIIEG
        '
        Me.mnuDashIIEG.Name = "mnuDashIIEG"
        Me.mnuDashIIEG.Size = New System.Drawing.Size(372, 6)
        '
        'mnuShowProperties
        '
        Me.mnuShowProperties.Name = "mnuShowProperties"
        Me.mnuShowProperties.Size = New System.Drawing.Size(375, 24)
        Me.mnuShowProperties.Text = "Properties"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(372, 6)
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
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditGraphics, Me.mnuEditText, Me.ToolStripMenuItem10, Me.mnuShowProgression, Me.mnuDashIIEE, Me.mnuDateEdit, Me.mnuDashArf, Me.mnuProblemSeq, Me.mnuOtherDash, Me.mnuParse, Me.mnuProofread, Me.ToolStripMenuItem9, Me.mnuSelectAll, Me.mnuSelectNone, Me.mnuSelectInvert})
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
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(290, 6)
        '
        'mnuShowProgression
        '
        Me.mnuShowProgression.Name = "mnuShowProgression"
        Me.mnuShowProgression.Size = New System.Drawing.Size(293, 24)
        Me.mnuShowProgression.Text = "Show progression"
        '
        'mnuDashIIEE
        '
        Me.mnuDashIIEE.Name = "mnuDashIIEE"
        Me.mnuDashIIEE.Size = New System.Drawing.Size(290, 6)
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
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(290, 6)
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Name = "mnuSelectAll"
        Me.mnuSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuSelectAll.Size = New System.Drawing.Size(293, 24)
        Me.mnuSelectAll.Text = "Select All"
        '
        'mnuSelectNone
        '
        Me.mnuSelectNone.Name = "mnuSelectNone"
        Me.mnuSelectNone.Size = New System.Drawing.Size(293, 24)
        Me.mnuSelectNone.Text = "Select None"
        '
        'mnuSelectInvert
        '
        Me.mnuSelectInvert.Name = "mnuSelectInvert"
        Me.mnuSelectInvert.Size = New System.Drawing.Size(293, 24)
        Me.mnuSelectInvert.Text = "Select Invert"
        '
        'mnuPreviewPane
        '
        Me.mnuPreviewPane.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuShowPreviewPane, Me.ToolStripMenuItem12, Me.mnuSeqFont, Me.mnuDisplayColorsAndFonts})
        Me.mnuPreviewPane.Name = "mnuPreviewPane"
        Me.mnuPreviewPane.Size = New System.Drawing.Size(107, 24)
        Me.mnuPreviewPane.Text = "Preview Pane"
        '
        'mnuShowPreviewPane
        '
        Me.mnuShowPreviewPane.Name = "mnuShowPreviewPane"
        Me.mnuShowPreviewPane.Size = New System.Drawing.Size(275, 24)
        Me.mnuShowPreviewPane.Text = "Show preview pane"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(272, 6)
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
        'panelContainer
        '
        Me.panelContainer.BackColor = System.Drawing.Color.White
        Me.panelContainer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panelContainer.Controls.Add(Me.rtfPreview)
        Me.panelContainer.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelContainer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelContainer.Location = New System.Drawing.Point(427, 364)
        Me.panelContainer.Margin = New System.Windows.Forms.Padding(4)
        Me.panelContainer.Name = "panelContainer"
        Me.panelContainer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelContainer.Size = New System.Drawing.Size(427, 286)
        Me.panelContainer.TabIndex = 4
        Me.panelContainer.TabStop = True
        '
        'rtfPreview
        '
        Me.rtfPreview.BackColor = System.Drawing.Color.White
        Me.rtfPreview.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfPreview.Location = New System.Drawing.Point(11, 10)
        Me.rtfPreview.Margin = New System.Windows.Forms.Padding(4)
        Me.rtfPreview.Name = "rtfPreview"
        Me.rtfPreview.ReadOnly = True
        Me.rtfPreview.Size = New System.Drawing.Size(396, 267)
        Me.rtfPreview.TabIndex = 6
        Me.rtfPreview.Text = "rtfPreview"
        '
        'GridControl1
        '
        Me.GridControl1.ContextMenuStrip = Me.ContextMenuGrid
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Location = New System.Drawing.Point(455, 114)
        Me.GridControl1.LookAndFeel.SkinName = "Seven Classic"
        Me.GridControl1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
        Me.GridControl1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(399, 192)
        Me.GridControl1.TabIndex = 42
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'ContextMenuGrid
        '
        Me.ContextMenuGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRemove2, Me.mnuDashBefMove2, Me.mnuMove2, Me.ToolStripMenuItem1, Me.mnuPrint2, Me.mnuAddToPrintList2, Me.mnuDashBefAddToDance2, Me.mnuAddToDance2, Me.ToolStripMenuItem14, Me.mnuUpload2, Me.ToolStripMenuItem4, Me.mnuShowProperties2, Me.mnuShowProgression2, Me.ToolStripMenuItem11, Me.mnuEditGraphics2, Me.mnuEditText2, Me.ToolStripMenuItem5, Me.mnuDateEdit2, Me.ToolStripMenuItem6, Me.mnuProblemSeq2, Me.ToolStripMenuItem7, Me.mnuParse2, Me.mnuProofread2, Me.ToolStripMenuItem13})
        Me.ContextMenuGrid.Name = "ContextMenuStrip1"
        Me.ContextMenuGrid.Size = New System.Drawing.Size(376, 422)
        '
        'mnuRemove2
        '
        Me.mnuRemove2.Name = "mnuRemove2"
        Me.mnuRemove2.Size = New System.Drawing.Size(375, 24)
        Me.mnuRemove2.Text = "Remove item(s) from list"
        '
        'mnuDashBefMove2
        '
        Me.mnuDashBefMove2.Name = "mnuDashBefMove2"
        Me.mnuDashBefMove2.Size = New System.Drawing.Size(372, 6)
        '
        'mnuMove2
        '
        Me.mnuMove2.Name = "mnuMove2"
        Me.mnuMove2.Size = New System.Drawing.Size(375, 24)
        Me.mnuMove2.Text = "Move to another database"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(372, 6)
        '
        'mnuPrint2
        '
        Me.mnuPrint2.Name = "mnuPrint2"
        Me.mnuPrint2.Size = New System.Drawing.Size(375, 24)
        Me.mnuPrint2.Text = "Print..."
        '
        'mnuAddToPrintList2
        '
        Me.mnuAddToPrintList2.Name = "mnuAddToPrintList2"
        Me.mnuAddToPrintList2.Size = New System.Drawing.Size(375, 24)
        Me.mnuAddToPrintList2.Text = "Add to Sequence Print List"
        '
        'mnuDashBefAddToDance2
        '
        Me.mnuDashBefAddToDance2.Name = "mnuDashBefAddToDance2"
        Me.mnuDashBefAddToDance2.Size = New System.Drawing.Size(372, 6)
        '
        'mnuAddToDance2
        '
        Me.mnuAddToDance2.Name = "mnuAddToDance2"
        Me.mnuAddToDance2.Size = New System.Drawing.Size(375, 24)
        Me.mnuAddToDance2.Text = "Add to dance..."
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(372, 6)
        '
        'mnuUpload2
        '
        Me.mnuUpload2.Name = "mnuUpload2"
        Me.mnuUpload2.Size = New System.Drawing.Size(375, 24)
        Me.mnuUpload2.Text = "Upload to choreo.example Choreography Database"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(372, 6)
        '
        'mnuShowProperties2
        '
        Me.mnuShowProperties2.Name = "mnuShowProperties2"
        Me.mnuShowProperties2.Size = New System.Drawing.Size(375, 24)
        Me.mnuShowProperties2.Text = "Properties"
        '
        'mnuShowProgression2
        '
        Me.mnuShowProgression2.Name = "mnuShowProgression2"
        Me.mnuShowProgression2.Size = New System.Drawing.Size(375, 24)
        Me.mnuShowProgression2.Text = "Show progression"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(372, 6)
        '
        'mnuEditGraphics2
        '
        Me.mnuEditGraphics2.Name = "mnuEditGraphics2"
        Me.mnuEditGraphics2.Size = New System.Drawing.Size(375, 24)
        Me.mnuEditGraphics2.Text = "Edit sequence [Graphics]"
        '
        'mnuEditText2
        '
        Me.mnuEditText2.Name = "mnuEditText2"
        Me.mnuEditText2.Size = New System.Drawing.Size(375, 24)
        Me.mnuEditText2.Text = "Edit sequence [Text]"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(372, 6)
        '
        'mnuDateEdit2
        '
        Me.mnuDateEdit2.Name = "mnuDateEdit2"
        Me.mnuDateEdit2.Size = New System.Drawing.Size(375, 24)
        Me.mnuDateEdit2.Text = "Date of sequence"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(372, 6)
        '
        'mnuProblemSeq2
        '
        Me.mnuProblemSeq2.Name = "mnuProblemSeq2"
        Me.mnuProblemSeq2.Size = New System.Drawing.Size(375, 24)
        Me.mnuProblemSeq2.Text = "Problems"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(372, 6)
        '
        'mnuParse2
        '
        Me.mnuParse2.Name = "mnuParse2"
        Me.mnuParse2.Size = New System.Drawing.Size(375, 24)
        Me.mnuParse2.Text = "Parse sequence"
        '
        'mnuProofread2
        '
        Me.mnuProofread2.Name = "mnuProofread2"
        Me.mnuProofread2.Size = New System.Drawing.Size(375, 24)
        Me.mnuProofread2.Text = "Proofread sequence"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(372, 6)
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
        'TimerAfterNavigate
        '
        Me.TimerAfterNavigate.Interval = 300
        '
        'cmdGridCollapseAll
        '
        Me.cmdGridCollapseAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGridCollapseAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGridCollapseAll.Image = CType(resources.GetObject("cmdGridCollapseAll.Image"), System.Drawing.Image)
        Me.cmdGridCollapseAll.Location = New System.Drawing.Point(99, 551)
        Me.cmdGridCollapseAll.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdGridCollapseAll.Name = "cmdGridCollapseAll"
        Me.cmdGridCollapseAll.Size = New System.Drawing.Size(33, 31)
        Me.cmdGridCollapseAll.TabIndex = 130
        Me.cmdGridCollapseAll.UseVisualStyleBackColor = False
        '
        'cmdGridExpandAll
        '
        Me.cmdGridExpandAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGridExpandAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGridExpandAll.Image = CType(resources.GetObject("cmdGridExpandAll.Image"), System.Drawing.Image)
        Me.cmdGridExpandAll.Location = New System.Drawing.Point(57, 551)
        Me.cmdGridExpandAll.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdGridExpandAll.Name = "cmdGridExpandAll"
        Me.cmdGridExpandAll.Size = New System.Drawing.Size(33, 31)
        Me.cmdGridExpandAll.TabIndex = 129
        Me.cmdGridExpandAll.UseVisualStyleBackColor = False
        '
        'Toolbar1
        '
        Me.Toolbar1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.None
        Me.Toolbar1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1})
        Me.Toolbar1.Location = New System.Drawing.Point(601, 68)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(35, 25)
        Me.Toolbar1.TabIndex = 2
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
        'chkPreviewLine
        '
        Me.chkPreviewLine.AutoSize = True
        Me.chkPreviewLine.Location = New System.Drawing.Point(16, 31)
        Me.chkPreviewLine.Name = "chkPreviewLine"
        Me.chkPreviewLine.Size = New System.Drawing.Size(148, 21)
        Me.chkPreviewLine.TabIndex = 132
        Me.chkPreviewLine.Text = "Show Preview Line"
        Me.chkPreviewLine.UseVisualStyleBackColor = True
        '
        'frmSeqGridList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(969, 655)
        Me.Controls.Add(Me.chkPreviewLine)
        Me.Controls.Add(Me.cmdPreviewClose)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.cmdGridCollapseAll)
        Me.Controls.Add(Me.cmdGridExpandAll)
        Me.Controls.Add(Me.panelContainer)
        Me.Controls.Add(Me.cmdPreviewOpen)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 30)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimizeBox = False
        Me.Name = "frmSeqGridList"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmSeqGridList"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.panelContainer.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuGrid.ResumeLayout(False)
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Toolbar1.ResumeLayout(False)
        Me.Toolbar1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
