Partial Class frmSeqPrint

    ' No designer file of this form survives. This one creates the controls that its code
    ' declares, in a plain layout; the font buttons and name boxes are made in code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.mnuEditFullScreen = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuEditFullScreen", .Text = "Edit list full screen"}
        Me.mnuDashIUEW = New System.Windows.Forms.ToolStripSeparator() With {.Name = "mnuDashIUEW"}
        Me.mnuEditSelectAll = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuEditSelectAll", .Text = "Select all"}
        Me.mnuDashIIEE = New System.Windows.Forms.ToolStripSeparator() With {.Name = "mnuDashIIEE"}
        Me.mnuClear = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuClear", .Text = "Clear"}
        Me.mnuReset = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuReset", .Text = "Reset"}
        Me.mnuDash1 = New System.Windows.Forms.ToolStripSeparator() With {.Name = "mnuDash1"}
        Me.mnuAddDate = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuAddDate", .Text = "Add date..."}
        Me.mnuAddDance = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuAddDance", .Text = "Add dance..."}
        Me.mnuDashiie = New System.Windows.Forms.ToolStripSeparator() With {.Name = "mnuDashiie"}
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuClose", .Text = "&Close"}
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuEdit", .Text = "&Edit"}
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuHelp", .Text = "&Help"}
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip() With {.Name = "MainMenu1"}
        Me.panelButtons = New System.Windows.Forms.Panel() With {.Name = "panelButtons", .Location = New System.Drawing.Point(8, 567), .Size = New System.Drawing.Size(200, 35)}
        Me.txtPrintList = New System.Windows.Forms.TextBox() With {.Name = "txtPrintList", .Location = New System.Drawing.Point(8, 79), .Size = New System.Drawing.Size(680, 110), .Multiline = True, .ScrollBars = System.Windows.Forms.ScrollBars.Vertical}
        Me.chkDoubleSpace = New System.Windows.Forms.CheckBox() With {.Name = "chkDoubleSpace", .Text = "Double Space", .Location = New System.Drawing.Point(8, 18), .Size = New System.Drawing.Size(110, 20), .AutoSize = True}
        Me.chkOnlyProofed = New System.Windows.Forms.CheckBox() With {.Name = "chkOnlyProofed", .Text = "Only Proofed", .Location = New System.Drawing.Point(8, 44), .Size = New System.Drawing.Size(110, 20), .AutoSize = True}
        Me.GroupBoxNameAndAddress = New System.Windows.Forms.GroupBox() With {.Name = "GroupBoxNameAndAddress", .Text = "Name And Address", .Location = New System.Drawing.Point(354, 299), .Size = New System.Drawing.Size(340, 60)}
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip() With {.Name = "Toolbar1"}
        Me.txtOutputPathname = New System.Windows.Forms.TextBox() With {.Name = "txtOutputPathname", .Location = New System.Drawing.Point(106, 18), .Size = New System.Drawing.Size(160, 20)}
        Me.chkIncludeCommentHeader = New System.Windows.Forms.CheckBox() With {.Name = "chkIncludeCommentHeader", .Text = "Include Comment Header", .Location = New System.Drawing.Point(124, 44), .Size = New System.Drawing.Size(180, 20), .AutoSize = True}
        Me.lblOutputPathnameHeader = New System.Windows.Forms.Label() With {.Name = "lblOutputPathnameHeader", .Text = "Output file:", .Location = New System.Drawing.Point(8, 18), .Size = New System.Drawing.Size(92, 17), .AutoSize = True}
        Me.GroupBoxOneTextFile = New System.Windows.Forms.GroupBox() With {.Name = "GroupBoxOneTextFile", .Text = "One file", .Location = New System.Drawing.Point(8, 377), .Size = New System.Drawing.Size(340, 75)}
        Me.txtNormalLineSpacing = New System.Windows.Forms.TextBox() With {.Name = "txtNormalLineSpacing", .Location = New System.Drawing.Point(113, 18), .Size = New System.Drawing.Size(50, 20)}
        Me.lblNormalLineSpacing = New System.Windows.Forms.Label() With {.Name = "lblNormalLineSpacing", .Text = "Line spacing:", .Location = New System.Drawing.Point(8, 18), .Size = New System.Drawing.Size(99, 17), .AutoSize = True}
        Me.GroupBoxFontNormal = New System.Windows.Forms.GroupBox() With {.Name = "GroupBoxFontNormal", .Text = "Font", .Location = New System.Drawing.Point(8, 299), .Size = New System.Drawing.Size(340, 72)}
        Me.List1 = New System.Windows.Forms.ListBox() With {.Name = "List1", .Location = New System.Drawing.Point(8, 73), .Size = New System.Drawing.Size(320, 80)}
        Me.lblOutputDirectory = New System.Windows.Forms.Label() With {.Name = "lblOutputDirectory", .Text = "Output folder:", .Location = New System.Drawing.Point(8, 18), .Size = New System.Drawing.Size(106, 17), .AutoSize = True}
        Me.cmdClose = New System.Windows.Forms.Button() With {.Name = "cmdClose", .Text = "Close", .Location = New System.Drawing.Point(85, 4), .Size = New System.Drawing.Size(75, 23)}
        Me.cmdPrint = New System.Windows.Forms.Button() With {.Name = "cmdPrint", .Text = "Print", .Location = New System.Drawing.Point(4, 4), .Size = New System.Drawing.Size(75, 23)}
        Me.cmdOutputPathnameDefault = New System.Windows.Forms.Button() With {.Name = "cmdOutputPathnameDefault", .Text = "Default", .Location = New System.Drawing.Point(93, 44), .Size = New System.Drawing.Size(75, 23)}
        Me.cmdOutputPathnameBrowse = New System.Windows.Forms.Button() With {.Name = "cmdOutputPathnameBrowse", .Text = "Browse...", .Location = New System.Drawing.Point(8, 44), .Size = New System.Drawing.Size(79, 23)}
        Me.GroupBoxFormat = New System.Windows.Forms.GroupBox() With {.Name = "GroupBoxFormat", .Text = "Format", .Location = New System.Drawing.Point(8, 195), .Size = New System.Drawing.Size(340, 98)}
        Me.mnuEditAdd = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuEditAdd", .Text = "Add..."}
        Me.mnuSort = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuSort", .Text = "Sort"}
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "ViewToolStripMenuItem", .Text = "&View"}
        Me.mnuAllSequenceDatabases = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuAllSequenceDatabases", .Text = "All Sequence Databases"}
        Me.ContextMenuTextBox = New System.Windows.Forms.ContextMenuStrip(Me.components) With {.Name = "ContextMenuTextBox"}
        Me.mnuPopupEditListfullScreen = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuPopupEditListfullScreen", .Text = "Edit list full screen"}
        Me.mnuEditSelectNone = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuEditSelectNone", .Text = "Select none"}
        Me.mnuPopupEditAdd = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuPopupEditAdd", .Text = "Add..."}
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator() With {.Name = "ToolStripMenuItem1"}
        Me.mnuPopupSort = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuPopupSort", .Text = "Sort"}
        Me.mnuPopupClear = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuPopupClear", .Text = "Clear"}
        Me.mnuPopupReset = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuPopupReset", .Text = "Reset"}
        Me.mnuEditByItem = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuEditByItem", .Text = "Edit by item..."}
        Me.cmdOutputFolderOpen = New System.Windows.Forms.Button() With {.Name = "cmdOutputFolderOpen", .Text = "Open", .Location = New System.Drawing.Point(93, 44), .Size = New System.Drawing.Size(75, 23)}
        Me.cmdOutputFolderBrowse = New System.Windows.Forms.Button() With {.Name = "cmdOutputFolderBrowse", .Text = "Browse...", .Location = New System.Drawing.Point(8, 44), .Size = New System.Drawing.Size(79, 23)}
        Me.InProgressControl1 = New InProgressControl() With {.Name = "InProgressControl1", .Size = New System.Drawing.Size(409, 124), .Visible = False}
        Me.cmdPrinterName = New System.Windows.Forms.Button() With {.Name = "cmdPrinterName", .Text = "Printer...", .Location = New System.Drawing.Point(169, 18), .Size = New System.Drawing.Size(86, 23)}
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator() With {.Name = "ToolStripMenuItem2"}
        Me.mnuEditSelectAll2 = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuEditSelectAll2", .Text = "Select all"}
        Me.mnuEditSelectNone2 = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuEditSelectNone2", .Text = "Select none"}
        Me.mnuHelpSequencePrintList = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuHelpSequencePrintList", .Text = "Sequence print list"}
        Me.mnuShuffle = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuShuffle", .Text = "Shuffle"}
        Me.mnuPopupShuffle = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuPopupShuffle", .Text = "Shuffle"}
        Me.optFormatOneTextFile = New System.Windows.Forms.RadioButton() With {.Name = "optFormatOneTextFile", .Text = "One text file", .Location = New System.Drawing.Point(187, 70), .Size = New System.Drawing.Size(117, 20), .AutoSize = True}
        Me.optFormatIndividualTextFiles = New System.Windows.Forms.RadioButton() With {.Name = "optFormatIndividualTextFiles", .Text = "Individual text files", .Location = New System.Drawing.Point(8, 70), .Size = New System.Drawing.Size(173, 20), .AutoSize = True}
        Me.optFormatRtfToFiles = New System.Windows.Forms.RadioButton() With {.Name = "optFormatRtfToFiles", .Text = "RTF to files", .Location = New System.Drawing.Point(8, 44), .Size = New System.Drawing.Size(110, 20), .AutoSize = True}
        Me.optFormatRtfToPrinter = New System.Windows.Forms.RadioButton() With {.Name = "optFormatRtfToPrinter", .Text = "RTF to printer", .Location = New System.Drawing.Point(152, 18), .Size = New System.Drawing.Size(124, 20), .AutoSize = True}
        Me.optFormatNormal = New System.Windows.Forms.RadioButton() With {.Name = "optFormatNormal", .Text = "Normal (printer)", .Location = New System.Drawing.Point(8, 18), .Size = New System.Drawing.Size(138, 20), .AutoSize = True}
        Me.chkRemoveFormatting = New System.Windows.Forms.CheckBox() With {.Name = "chkRemoveFormatting", .Text = "Remove Formatting", .Location = New System.Drawing.Point(124, 18), .Size = New System.Drawing.Size(145, 20), .AutoSize = True}
        Me.GroupBoxOptions = New System.Windows.Forms.GroupBox() With {.Name = "GroupBoxOptions", .Text = "Options", .Location = New System.Drawing.Point(354, 195), .Size = New System.Drawing.Size(340, 98)}
        Me.txtOutputFolder = New System.Windows.Forms.TextBox() With {.Name = "txtOutputFolder", .Location = New System.Drawing.Point(120, 18), .Size = New System.Drawing.Size(160, 20)}
        Me.lblGlobalPrinterName = New System.Windows.Forms.Label() With {.Name = "lblGlobalPrinterName", .Text = "", .Location = New System.Drawing.Point(8, 47), .Size = New System.Drawing.Size(300, 17), .AutoSize = False}
        Me.optFormatOneRtfFile = New System.Windows.Forms.RadioButton() With {.Name = "optFormatOneRtfFile", .Text = "One RTF file", .Location = New System.Drawing.Point(124, 44), .Size = New System.Drawing.Size(110, 20), .AutoSize = True}
        Me.chkRawText = New System.Windows.Forms.CheckBox() With {.Name = "chkRawText", .Text = "Raw Text", .Location = New System.Drawing.Point(8, 70), .Size = New System.Drawing.Size(82, 20), .AutoSize = True}
        Me.lblClickToView = New System.Windows.Forms.Label() With {.Name = "lblClickToView", .Text = "Click a file to view it", .Location = New System.Drawing.Point(8, 159), .Size = New System.Drawing.Size(169, 17), .AutoSize = True}
        Me.lblFilesCreated = New System.Windows.Forms.Label() With {.Name = "lblFilesCreated", .Text = "Files created:", .Location = New System.Drawing.Point(174, 44), .Size = New System.Drawing.Size(106, 17), .AutoSize = True}
        Me.GroupBoxIndivTextFiles = New System.Windows.Forms.GroupBox() With {.Name = "GroupBoxIndivTextFiles", .Text = "Individual text files", .Location = New System.Drawing.Point(354, 377), .Size = New System.Drawing.Size(340, 184)}
        Me.lblPrintListHeader = New System.Windows.Forms.Label() With {.Name = "lblPrintListHeader", .Text = "Print list:", .Location = New System.Drawing.Point(8, 56), .Size = New System.Drawing.Size(85, 17), .AutoSize = True}
        Me.lblNItem = New System.Windows.Forms.Label() With {.Name = "lblNItem", .Text = "0 sequences", .Location = New System.Drawing.Point(99, 56), .Size = New System.Drawing.Size(85, 17), .AutoSize = True}
        Me.SuspendLayout()
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuClose, Me.mnuEdit, Me.ViewToolStripMenuItem, Me.mnuHelp})
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditAdd, Me.mnuEditByItem, Me.mnuAddDate, Me.mnuAddDance, Me.mnuDash1, Me.mnuEditSelectAll, Me.mnuEditSelectNone, Me.mnuDashIIEE, Me.mnuSort, Me.mnuShuffle, Me.mnuClear, Me.mnuReset, Me.mnuDashIUEW, Me.mnuEditFullScreen, Me.mnuDashiie})
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAllSequenceDatabases})
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpSequencePrintList})
        Me.ContextMenuTextBox.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopupEditListfullScreen, Me.ToolStripMenuItem2, Me.mnuEditSelectAll2, Me.mnuEditSelectNone2, Me.ToolStripMenuItem1, Me.mnuPopupEditAdd, Me.mnuPopupSort, Me.mnuPopupShuffle, Me.mnuPopupClear, Me.mnuPopupReset})
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.InProgressControl1, Me.lblPrintListHeader, Me.lblNItem, Me.txtPrintList, Me.GroupBoxFormat, Me.GroupBoxOptions, Me.GroupBoxFontNormal, Me.GroupBoxNameAndAddress, Me.GroupBoxOneTextFile, Me.GroupBoxIndivTextFiles, Me.panelButtons, Me.Toolbar1, Me.MainMenu1})
        Me.GroupBoxFormat.Controls.AddRange(New System.Windows.Forms.Control() {Me.optFormatNormal, Me.optFormatRtfToPrinter, Me.optFormatRtfToFiles, Me.optFormatOneRtfFile, Me.optFormatIndividualTextFiles, Me.optFormatOneTextFile})
        Me.GroupBoxOptions.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkDoubleSpace, Me.chkRemoveFormatting, Me.chkOnlyProofed, Me.chkIncludeCommentHeader, Me.chkRawText})
        Me.GroupBoxFontNormal.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblNormalLineSpacing, Me.txtNormalLineSpacing, Me.cmdPrinterName, Me.lblGlobalPrinterName})
        Me.GroupBoxOneTextFile.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblOutputPathnameHeader, Me.txtOutputPathname, Me.cmdOutputPathnameBrowse, Me.cmdOutputPathnameDefault})
        Me.GroupBoxIndivTextFiles.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblOutputDirectory, Me.txtOutputFolder, Me.cmdOutputFolderBrowse, Me.cmdOutputFolderOpen, Me.lblFilesCreated, Me.List1, Me.lblClickToView})
        Me.panelButtons.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdPrint, Me.cmdClose})
        Me.txtPrintList.ContextMenuStrip = Me.ContextMenuTextBox
        Me.MainMenuStrip = Me.MainMenu1
        Me.ClientSize = New System.Drawing.Size(720, 618)
        Me.Name = "frmSeqPrint"
        Me.Text = "Print Sequences"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
