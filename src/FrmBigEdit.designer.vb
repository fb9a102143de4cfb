<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBigEdit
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
    Public WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSaveAs As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashAfterSave As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuUndo As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashARF As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuEditCut As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditCopy As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditPaste As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashQQQ As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuEditSelectAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditSelectNone As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDash1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuEditClear As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuWordWrap As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSetFont As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFormat As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFind As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFindNext As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSearch As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents CaptionImageList As System.Windows.Forms.ImageList
    Public WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Public WithEvents lblHidden As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBigEdit))
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSaveAs = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFileProperties = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashAfterSave = New System.Windows.Forms.ToolStripSeparator
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuInsertFromFile = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuRestore = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUndo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRedo = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashARF = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEditCut = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashQQQ = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEditSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEditSelectNone = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDash1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuEditClear = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSearch = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFind = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFindPrevious = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFindNext = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuReplace = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuGoToLine = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFormat = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuWordWrap = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSetFont = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuShowToolbar = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewLineNumbers = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewNumberOfRows = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewRowAndColumn = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuScrollTop = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuScrollBottom = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuZoomIn = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuZoomOut = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuZoom100 = New System.Windows.Forms.ToolStripMenuItem
        Me.CaptionImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuPopupUndo = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPopupCut = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopupCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopupPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPopupDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPopupSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.lblHidden = New System.Windows.Forms.Label
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip
        Me.LocalImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.lblNRow = New System.Windows.Forms.Label
        Me.lblPrompt = New System.Windows.Forms.Label
        Me.lblHiddenLineNumberWidth = New System.Windows.Forms.Label
        Me.cmdCallback = New System.Windows.Forms.Button
        Me.MainMenu1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuSearch, Me.mnuFormat, Me.ViewToolStripMenuItem})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(791, 28)
        Me.MainMenu1.TabIndex = 3
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOpen, Me.mnuSave, Me.mnuSaveAs, Me.ToolStripMenuItem4, Me.mnuFilePrint, Me.mnuFileProperties, Me.mnuDashAfterSave, Me.mnuClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(44, 24)
        Me.mnuFile.Text = "&File"
        '
        'mnuOpen
        '
        Me.mnuOpen.Name = "mnuOpen"
        Me.mnuOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuOpen.Size = New System.Drawing.Size(176, 24)
        Me.mnuOpen.Text = "Open..."
        '
        'mnuSave
        '
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuSave.Size = New System.Drawing.Size(176, 24)
        Me.mnuSave.Text = "&Save"
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.Name = "mnuSaveAs"
        Me.mnuSaveAs.Size = New System.Drawing.Size(176, 24)
        Me.mnuSaveAs.Text = "Save As..."
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(173, 6)
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePrint.Size = New System.Drawing.Size(176, 24)
        Me.mnuFilePrint.Text = "Print..."
        '
        'mnuFileProperties
        '
        Me.mnuFileProperties.Name = "mnuFileProperties"
        Me.mnuFileProperties.Size = New System.Drawing.Size(176, 24)
        Me.mnuFileProperties.Text = "File Properties"
        '
        'mnuDashAfterSave
        '
        Me.mnuDashAfterSave.Name = "mnuDashAfterSave"
        Me.mnuDashAfterSave.Size = New System.Drawing.Size(173, 6)
        '
        'mnuClose
        '
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuClose.Size = New System.Drawing.Size(176, 24)
        Me.mnuClose.Text = "Close"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInsertFromFile, Me.ToolStripMenuItem1, Me.mnuRestore, Me.mnuUndo, Me.mnuRedo, Me.mnuDashARF, Me.mnuEditCut, Me.mnuEditCopy, Me.mnuEditPaste, Me.mnuDelete, Me.mnuDashQQQ, Me.mnuEditSelectAll, Me.mnuEditSelectNone, Me.mnuDash1, Me.mnuEditClear})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(47, 24)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuInsertFromFile
        '
        Me.mnuInsertFromFile.Name = "mnuInsertFromFile"
        Me.mnuInsertFromFile.Size = New System.Drawing.Size(235, 24)
        Me.mnuInsertFromFile.Text = "Insert from Text File..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(232, 6)
        '
        'mnuRestore
        '
        Me.mnuRestore.Name = "mnuRestore"
        Me.mnuRestore.Size = New System.Drawing.Size(235, 24)
        Me.mnuRestore.Text = "Restore (since last save)"
        '
        'mnuUndo
        '
        Me.mnuUndo.Name = "mnuUndo"
        Me.mnuUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.mnuUndo.Size = New System.Drawing.Size(235, 24)
        Me.mnuUndo.Text = "Undo"
        '
        'mnuRedo
        '
        Me.mnuRedo.Name = "mnuRedo"
        Me.mnuRedo.Size = New System.Drawing.Size(235, 24)
        Me.mnuRedo.Text = "Redo"
        '
        'mnuDashARF
        '
        Me.mnuDashARF.Name = "mnuDashARF"
        Me.mnuDashARF.Size = New System.Drawing.Size(232, 6)
        '
        'mnuEditCut
        '
        Me.mnuEditCut.Name = "mnuEditCut"
        Me.mnuEditCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuEditCut.Size = New System.Drawing.Size(235, 24)
        Me.mnuEditCut.Text = "Cu&t"
        '
        'mnuEditCopy
        '
        Me.mnuEditCopy.Name = "mnuEditCopy"
        Me.mnuEditCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuEditCopy.Size = New System.Drawing.Size(235, 24)
        Me.mnuEditCopy.Text = "&Copy"
        '
        'mnuEditPaste
        '
        Me.mnuEditPaste.Name = "mnuEditPaste"
        Me.mnuEditPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.mnuEditPaste.Size = New System.Drawing.Size(235, 24)
        Me.mnuEditPaste.Text = "&Paste"
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.mnuDelete.Size = New System.Drawing.Size(235, 24)
        Me.mnuDelete.Text = "Delete"
        '
        'mnuDashQQQ
        '
        Me.mnuDashQQQ.Name = "mnuDashQQQ"
        Me.mnuDashQQQ.Size = New System.Drawing.Size(232, 6)
        '
        'mnuEditSelectAll
        '
        Me.mnuEditSelectAll.Name = "mnuEditSelectAll"
        Me.mnuEditSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuEditSelectAll.Size = New System.Drawing.Size(235, 24)
        Me.mnuEditSelectAll.Text = "Select &All"
        '
        'mnuEditSelectNone
        '
        Me.mnuEditSelectNone.Name = "mnuEditSelectNone"
        Me.mnuEditSelectNone.Size = New System.Drawing.Size(235, 24)
        Me.mnuEditSelectNone.Text = "Select &None"
        '
        'mnuDash1
        '
        Me.mnuDash1.Name = "mnuDash1"
        Me.mnuDash1.Size = New System.Drawing.Size(232, 6)
        '
        'mnuEditClear
        '
        Me.mnuEditClear.Name = "mnuEditClear"
        Me.mnuEditClear.Size = New System.Drawing.Size(235, 24)
        Me.mnuEditClear.Text = "Clea&r"
        '
        'mnuSearch
        '
        Me.mnuSearch.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFind, Me.mnuFindPrevious, Me.mnuFindNext, Me.ToolStripMenuItem2, Me.mnuReplace, Me.ToolStripMenuItem7, Me.mnuGoToLine})
        Me.mnuSearch.Name = "mnuSearch"
        Me.mnuSearch.Size = New System.Drawing.Size(65, 24)
        Me.mnuSearch.Text = "&Search"
        '
        'mnuFind
        '
        Me.mnuFind.Name = "mnuFind"
        Me.mnuFind.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuFind.Size = New System.Drawing.Size(222, 24)
        Me.mnuFind.Text = "&Find..."
        '
        'mnuFindPrevious
        '
        Me.mnuFindPrevious.Name = "mnuFindPrevious"
        Me.mnuFindPrevious.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F3), System.Windows.Forms.Keys)
        Me.mnuFindPrevious.Size = New System.Drawing.Size(222, 24)
        Me.mnuFindPrevious.Text = "Find Previous"
        '
        'mnuFindNext
        '
        Me.mnuFindNext.Name = "mnuFindNext"
        Me.mnuFindNext.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.mnuFindNext.Size = New System.Drawing.Size(222, 24)
        Me.mnuFindNext.Text = "Find &Next"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(219, 6)
        '
        'mnuReplace
        '
        Me.mnuReplace.Name = "mnuReplace"
        Me.mnuReplace.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.mnuReplace.Size = New System.Drawing.Size(222, 24)
        Me.mnuReplace.Text = "Replace..."
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(219, 6)
        '
        'mnuGoToLine
        '
        Me.mnuGoToLine.Name = "mnuGoToLine"
        Me.mnuGoToLine.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.mnuGoToLine.Size = New System.Drawing.Size(222, 24)
        Me.mnuGoToLine.Text = "Go To Line #"
        '
        'mnuFormat
        '
        Me.mnuFormat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuWordWrap, Me.mnuSetFont})
        Me.mnuFormat.Name = "mnuFormat"
        Me.mnuFormat.Size = New System.Drawing.Size(68, 24)
        Me.mnuFormat.Text = "&Format"
        '
        'mnuWordWrap
        '
        Me.mnuWordWrap.Name = "mnuWordWrap"
        Me.mnuWordWrap.Size = New System.Drawing.Size(154, 24)
        Me.mnuWordWrap.Text = "Word Wrap"
        '
        'mnuSetFont
        '
        Me.mnuSetFont.Name = "mnuSetFont"
        Me.mnuSetFont.Size = New System.Drawing.Size(154, 24)
        Me.mnuSetFont.Text = "&Font..."
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuShowToolbar, Me.mnuViewLineNumbers, Me.mnuViewNumberOfRows, Me.mnuViewRowAndColumn, Me.ToolStripMenuItem3, Me.mnuScrollTop, Me.mnuScrollBottom, Me.ToolStripMenuItem8, Me.mnuZoomIn, Me.mnuZoomOut, Me.mnuZoom100})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(53, 24)
        Me.ViewToolStripMenuItem.Text = "View"
        '
        'mnuShowToolbar
        '
        Me.mnuShowToolbar.Name = "mnuShowToolbar"
        Me.mnuShowToolbar.Size = New System.Drawing.Size(277, 24)
        Me.mnuShowToolbar.Text = "Toolbar"
        '
        'mnuViewLineNumbers
        '
        Me.mnuViewLineNumbers.Name = "mnuViewLineNumbers"
        Me.mnuViewLineNumbers.Size = New System.Drawing.Size(277, 24)
        Me.mnuViewLineNumbers.Text = "Line numbers (left)"
        '
        'mnuViewNumberOfRows
        '
        Me.mnuViewNumberOfRows.Name = "mnuViewNumberOfRows"
        Me.mnuViewNumberOfRows.Size = New System.Drawing.Size(277, 24)
        Me.mnuViewNumberOfRows.Text = "Number of rows  (upper right)"
        '
        'mnuViewRowAndColumn
        '
        Me.mnuViewRowAndColumn.Name = "mnuViewRowAndColumn"
        Me.mnuViewRowAndColumn.Size = New System.Drawing.Size(277, 24)
        Me.mnuViewRowAndColumn.Text = "Row and column  (lower left)"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(274, 6)
        '
        'mnuScrollTop
        '
        Me.mnuScrollTop.Name = "mnuScrollTop"
        Me.mnuScrollTop.Size = New System.Drawing.Size(277, 24)
        Me.mnuScrollTop.Text = "Scroll to Top"
        '
        'mnuScrollBottom
        '
        Me.mnuScrollBottom.Name = "mnuScrollBottom"
        Me.mnuScrollBottom.Size = New System.Drawing.Size(277, 24)
        Me.mnuScrollBottom.Text = "Scroll to Bottom"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(274, 6)
        '
        'mnuZoomIn
        '
        Me.mnuZoomIn.Name = "mnuZoomIn"
        Me.mnuZoomIn.ShortcutKeyDisplayString = "Ctrl++"
        Me.mnuZoomIn.Size = New System.Drawing.Size(277, 24)
        Me.mnuZoomIn.Text = "Zoom In"
        '
        'mnuZoomOut
        '
        Me.mnuZoomOut.Name = "mnuZoomOut"
        Me.mnuZoomOut.ShortcutKeyDisplayString = "Ctrl+-"
        Me.mnuZoomOut.Size = New System.Drawing.Size(277, 24)
        Me.mnuZoomOut.Text = "Zoom Out"
        '
        'mnuZoom100
        '
        Me.mnuZoom100.Name = "mnuZoom100"
        Me.mnuZoom100.ShortcutKeyDisplayString = "Ctrl+0"
        Me.mnuZoom100.Size = New System.Drawing.Size(277, 24)
        Me.mnuZoom100.Text = "Zoom 100%"
        '
        'CaptionImageList
        '
        Me.CaptionImageList.ImageStream = CType(resources.GetObject("CaptionImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.CaptionImageList.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CaptionImageList.Images.SetKeyName(0, "")
        Me.CaptionImageList.Images.SetKeyName(1, "")
        Me.CaptionImageList.Images.SetKeyName(2, "AddNote16.ico")
        Me.CaptionImageList.Images.SetKeyName(3, "EditHtml16.ico")
        Me.CaptionImageList.Images.SetKeyName(4, "Wrench16.ico")
        Me.CaptionImageList.Images.SetKeyName(5, "EditData16.ico")
        Me.CaptionImageList.Images.SetKeyName(6, "EditNote16.ico")
        Me.CaptionImageList.Images.SetKeyName(7, "EditTxt16.ico")
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RichTextBox1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.RichTextBox1.Location = New System.Drawing.Point(97, 137)
        Me.RichTextBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(553, 238)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = "RichTextBox1"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopupUndo, Me.ToolStripMenuItem5, Me.mnuPopupCut, Me.mnuPopupCopy, Me.mnuPopupPaste, Me.mnuPopupDelete, Me.ToolStripMenuItem6, Me.mnuPopupSelectAll})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(141, 160)
        '
        'mnuPopupUndo
        '
        Me.mnuPopupUndo.Name = "mnuPopupUndo"
        Me.mnuPopupUndo.Size = New System.Drawing.Size(140, 24)
        Me.mnuPopupUndo.Text = "Undo"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(137, 6)
        '
        'mnuPopupCut
        '
        Me.mnuPopupCut.Name = "mnuPopupCut"
        Me.mnuPopupCut.Size = New System.Drawing.Size(140, 24)
        Me.mnuPopupCut.Text = "Cut"
        '
        'mnuPopupCopy
        '
        Me.mnuPopupCopy.Name = "mnuPopupCopy"
        Me.mnuPopupCopy.Size = New System.Drawing.Size(140, 24)
        Me.mnuPopupCopy.Text = "Copy"
        '
        'mnuPopupPaste
        '
        Me.mnuPopupPaste.Name = "mnuPopupPaste"
        Me.mnuPopupPaste.Size = New System.Drawing.Size(140, 24)
        Me.mnuPopupPaste.Text = "Paste"
        '
        'mnuPopupDelete
        '
        Me.mnuPopupDelete.Name = "mnuPopupDelete"
        Me.mnuPopupDelete.Size = New System.Drawing.Size(140, 24)
        Me.mnuPopupDelete.Text = "Delete"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(137, 6)
        '
        'mnuPopupSelectAll
        '
        Me.mnuPopupSelectAll.Name = "mnuPopupSelectAll"
        Me.mnuPopupSelectAll.Size = New System.Drawing.Size(140, 24)
        Me.mnuPopupSelectAll.Text = "Select All"
        '
        'lblHidden
        '
        Me.lblHidden.AutoSize = True
        Me.lblHidden.BackColor = System.Drawing.SystemColors.Control
        Me.lblHidden.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHidden.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHidden.Location = New System.Drawing.Point(661, 177)
        Me.lblHidden.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHidden.Name = "lblHidden"
        Me.lblHidden.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHidden.Size = New System.Drawing.Size(67, 17)
        Me.lblHidden.TabIndex = 2
        Me.lblHidden.Text = "lblHidden"
        Me.lblHidden.Visible = False
        '
        'Toolbar1
        '
        Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.None
        Me.Toolbar1.Location = New System.Drawing.Point(0, 30)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(111, 25)
        Me.Toolbar1.TabIndex = 4
        Me.Toolbar1.Text = "ToolStrip1"
        '
        'LocalImageList
        '
        Me.LocalImageList.ImageStream = CType(resources.GetObject("LocalImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.LocalImageList.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LocalImageList.Images.SetKeyName(0, "Save16.ico")
        Me.LocalImageList.Images.SetKeyName(1, "SaveAs16.ico")
        Me.LocalImageList.Images.SetKeyName(2, "undoall_2_16.ico")
        Me.LocalImageList.Images.SetKeyName(3, "Undo16New.ico")
        Me.LocalImageList.Images.SetKeyName(4, "Redo16New.ico")
        Me.LocalImageList.Images.SetKeyName(5, "Cut16.ico")
        Me.LocalImageList.Images.SetKeyName(6, "Copy16.ico")
        Me.LocalImageList.Images.SetKeyName(7, "Paste16.ico")
        Me.LocalImageList.Images.SetKeyName(8, "Delete16.ico")
        Me.LocalImageList.Images.SetKeyName(9, "fonts_black16.ico")
        Me.LocalImageList.Images.SetKeyName(10, "Find16.ico")
        Me.LocalImageList.Images.SetKeyName(11, "FindPrevious16.ico")
        Me.LocalImageList.Images.SetKeyName(12, "FindNext16.ico")
        Me.LocalImageList.Images.SetKeyName(13, "replace16.ico")
        Me.LocalImageList.Images.SetKeyName(14, "Clear16.ico")
        Me.LocalImageList.Images.SetKeyName(15, "Close2_16.ico")
        Me.LocalImageList.Images.SetKeyName(16, "cmdScrollUp16.ico")
        Me.LocalImageList.Images.SetKeyName(17, "cmdScrollDown16.ico")
        Me.LocalImageList.Images.SetKeyName(18, "Print16.ico")
        Me.LocalImageList.Images.SetKeyName(19, "SelectAll16.ico")
        Me.LocalImageList.Images.SetKeyName(20, "SelectNone16.ico")
        Me.LocalImageList.Images.SetKeyName(21, "ZoomOut16.ico")
        Me.LocalImageList.Images.SetKeyName(22, "ZoomIn16.ico")
        Me.LocalImageList.Images.SetKeyName(23, "ZoomDefault16Two.ico")
        Me.LocalImageList.Images.SetKeyName(24, "LineNumber16.ico")
        Me.LocalImageList.Images.SetKeyName(25, "FileProperties16.ico")
        Me.LocalImageList.Images.SetKeyName(26, "open16New.ico")
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 399)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(791, 28)
        Me.StatusStrip1.TabIndex = 5
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(170, 23)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdOK.Location = New System.Drawing.Point(667, 270)
        Me.cmdOK.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(108, 31)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(665, 326)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(108, 31)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'lblNRow
        '
        Me.lblNRow.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblNRow.AutoSize = True
        Me.lblNRow.BackColor = System.Drawing.SystemColors.Control
        Me.lblNRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNRow.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.lblNRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNRow.Location = New System.Drawing.Point(671, 44)
        Me.lblNRow.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNRow.Name = "lblNRow"
        Me.lblNRow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNRow.Size = New System.Drawing.Size(73, 23)
        Me.lblNRow.TabIndex = 8
        Me.lblNRow.Text = "lblNRow"
        Me.lblNRow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPrompt
        '
        Me.lblPrompt.AutoSize = True
        Me.lblPrompt.BackColor = System.Drawing.Color.Transparent
        Me.lblPrompt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrompt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrompt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPrompt.Location = New System.Drawing.Point(7, 73)
        Me.lblPrompt.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPrompt.Name = "lblPrompt"
        Me.lblPrompt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrompt.Size = New System.Drawing.Size(76, 17)
        Me.lblPrompt.TabIndex = 9
        Me.lblPrompt.Text = "lblPrompt" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblPrompt.Visible = False
        '
        'lblHiddenLineNumberWidth
        '
        Me.lblHiddenLineNumberWidth.AutoSize = True
        Me.lblHiddenLineNumberWidth.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHiddenLineNumberWidth.Location = New System.Drawing.Point(480, 92)
        Me.lblHiddenLineNumberWidth.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHiddenLineNumberWidth.Name = "lblHiddenLineNumberWidth"
        Me.lblHiddenLineNumberWidth.Size = New System.Drawing.Size(200, 17)
        Me.lblHiddenLineNumberWidth.TabIndex = 11
        Me.lblHiddenLineNumberWidth.Text = "lblHiddenLineNumberWidth" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblHiddenLineNumberWidth.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblHiddenLineNumberWidth.Visible = False
        '
        'cmdCallback
        '
        Me.cmdCallback.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCallback.Location = New System.Drawing.Point(329, 1)
        Me.cmdCallback.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCallback.Name = "cmdCallback"
        Me.cmdCallback.Size = New System.Drawing.Size(156, 28)
        Me.cmdCallback.TabIndex = 12
        Me.cmdCallback.Text = "Apply Changes"
        Me.cmdCallback.UseVisualStyleBackColor = True
        '
        'frmBigEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(791, 427)
        Me.Controls.Add(Me.cmdCallback)
        Me.Controls.Add(Me.lblHiddenLineNumberWidth)
        Me.Controls.Add(Me.lblPrompt)
        Me.Controls.Add(Me.lblNRow)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.lblHidden)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(11, 32)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimizeBox = False
        Me.Name = "frmBigEdit"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmBigEdit"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Public WithEvents LocalImageList As System.Windows.Forms.ImageList
    Friend WithEvents mnuReplace As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mnuRedo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents mnuInsertFromFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFindPrevious As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents lblNRow As System.Windows.Forms.Label
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewNumberOfRows As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuScrollTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuScrollBottom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFilePrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRestore As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoomOut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoomIn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom100 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents lblPrompt As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPopupUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewLineNumbers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblHiddenLineNumberWidth As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGoToLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileProperties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewRowAndColumn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdCallback As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuShowToolbar As System.Windows.Forms.ToolStripMenuItem
#End Region
End Class
