Partial Class frmSpecialtySquares

    ' No designer file of this form survives. This one creates the controls that its code
    ' declares, in a plain layout; Form_Resize places the main ones.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cmdMoveOn = New System.Windows.Forms.Button() With {.Name = "cmdMoveOn", .Text = "Move On", .Location = New System.Drawing.Point(408, 2), .Size = New System.Drawing.Size(110, 23)}
        Me.cmd13Trade = New System.Windows.Forms.Button() With {.Name = "cmd13Trade", .Text = "#1 + #3 Trade", .Location = New System.Drawing.Point(408, 102), .Size = New System.Drawing.Size(110, 23)}
        Me.PanelBottom = New System.Windows.Forms.Panel() With {.Name = "PanelBottom", .Location = New System.Drawing.Point(8, 368), .Size = New System.Drawing.Size(520, 230)}
        Me.lblEditBuffer = New System.Windows.Forms.Label() With {.Name = "lblEditBuffer", .Text = "Edit buffer", .Location = New System.Drawing.Point(0, 26), .Size = New System.Drawing.Size(200, 17)}
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmd24Trade = New System.Windows.Forms.Button() With {.Name = "cmd24Trade", .Text = "#2 + #4 Trade", .Location = New System.Drawing.Point(408, 127), .Size = New System.Drawing.Size(110, 23)}
        Me.cmd1Trade = New System.Windows.Forms.Button() With {.Name = "cmd1Trade", .Text = "#1 Trade", .Location = New System.Drawing.Point(408, 52), .Size = New System.Drawing.Size(110, 23)}
        Me.cmd2Trade = New System.Windows.Forms.Button() With {.Name = "cmd2Trade", .Text = "#2 Trade", .Location = New System.Drawing.Point(408, 77), .Size = New System.Drawing.Size(110, 23)}
        Me.InProgressControl1 = New InProgressControl() With {.Name = "InProgressControl1", .Size = New System.Drawing.Size(409, 124), .Visible = False}
        Me.PictureBox2 = New System.Windows.Forms.PictureBox() With {.Name = "PictureBox2", .Location = New System.Drawing.Point(760, 380), .Size = New System.Drawing.Size(150, 150)}
        Me.PictureBox1 = New System.Windows.Forms.PictureBox() With {.Name = "PictureBox1", .Location = New System.Drawing.Point(760, 60), .Size = New System.Drawing.Size(150, 150)}
        Me.PictureBoxBackground = New System.Windows.Forms.PictureBox() With {.Name = "PictureBoxBackground", .Location = New System.Drawing.Point(0, 0), .Size = New System.Drawing.Size(48, 48), .Visible = False}
        Me.PictureBox3 = New System.Windows.Forms.PictureBox() With {.Name = "PictureBox3", .Location = New System.Drawing.Point(440, 380), .Size = New System.Drawing.Size(150, 150)}
        Me.PictureBox4 = New System.Windows.Forms.PictureBox() With {.Name = "PictureBox4", .Location = New System.Drawing.Point(440, 60), .Size = New System.Drawing.Size(150, 150)}
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip() With {.Name = "MenuStrip1"}
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "ViewToolStripMenuItem", .Text = "&View"}
        Me.mnuViewLastSnapshotUsed = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuViewLastSnapshotUsed", .Text = "Last snapshot used"}
        Me.FindToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "FindToolStripMenuItem", .Text = "F&ind"}
        Me.mnuFindGetout = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuFindGetout", .Text = "Getout..."}
        Me.cmdWaveCirc = New System.Windows.Forms.Button() With {.Name = "cmdWaveCirc", .Text = "Wave / Circ", .Location = New System.Drawing.Point(408, 27), .Size = New System.Drawing.Size(110, 23)}
        Me.PictureCanvas = New System.Windows.Forms.PictureBox() With {.Name = "PictureCanvas", .Location = New System.Drawing.Point(0, 0), .Size = New System.Drawing.Size(920, 610)}
        Me.DisplayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "DisplayToolStripMenuItem", .Text = "&Display"}
        Me.mnuFont = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuFont", .Text = "Font..."}
        Me.mnuFormationSize = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuFormationSize", .Text = "Formation size..."}
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "HelpToolStripMenuItem", .Text = "&Help"}
        Me.mnuHelpProgressiveSquares = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuHelpProgressiveSquares", .Text = "Progressive squares"}
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator() With {.Name = "ToolStripMenuItem2"}
        Me.mnuViewALevel = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuViewALevel", .Text = "A level"}
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuFile", .Text = "&File"}
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuNew", .Text = "New"}
        Me.mnuSaveAsText = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuSaveAsText", .Text = "Save as text..."}
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator() With {.Name = "ToolStripMenuItem3"}
        Me.mnuCopyTextToClipboard = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuCopyTextToClipboard", .Text = "Copy text to clipboard"}
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator() With {.Name = "ToolStripMenuItem1"}
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuClose", .Text = "Close"}
        Me.mnuSaveToSequenceDatabase = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuSaveToSequenceDatabase", .Text = "Save to sequence database..."}
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator() With {.Name = "ToolStripMenuItem4"}
        Me.rtfEditBuffer = New System.Windows.Forms.RichTextBox() With {.Name = "rtfEditBuffer", .Location = New System.Drawing.Point(0, 44), .Size = New System.Drawing.Size(400, 84)}
        Me.mnuHelpSequenceTextSpecialCharacters = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuHelpSequenceTextSpecialCharacters", .Text = "Sequence text special characters"}
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "EditToolStripMenuItem", .Text = "&Edit"}
        Me.mnuEditInsertNewLine = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuEditInsertNewLine", .Text = "Insert new line"}
        Me.mnuEditText = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuEditText", .Text = "Edit text..."}
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator() With {.Name = "ToolStripMenuItem5"}
        Me.mnuSaveAsRtf = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuSaveAsRtf", .Text = "Save as RTF..."}
        Me.mnuShowMeViaPrefixAndCall = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuShowMeViaPrefixAndCall", .Text = "Show me via prefix and call..."}
        Me.mnuShowMeViaSnapshot = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuShowMeViaSnapshot", .Text = "Show me via snapshot..."}
        Me.cmdContraNew = New System.Windows.Forms.Button() With {.Name = "cmdContraNew", .Text = "New", .Location = New System.Drawing.Point(408, 152), .Size = New System.Drawing.Size(110, 23)}
        Me.cmdContraShow = New System.Windows.Forms.Button() With {.Name = "cmdContraShow", .Text = "Show", .Location = New System.Drawing.Point(408, 177), .Size = New System.Drawing.Size(110, 23)}
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator() With {.Name = "ToolStripMenuItem6"}
        Me.mnuViewFormationBitmap = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuViewFormationBitmap", .Text = "Formation bitmap"}
        Me.ContextMenuToolbarSaveAs = New System.Windows.Forms.ContextMenuStrip(Me.components) With {.Name = "ContextMenuToolbarSaveAs"}
        Me.mnuSaveAsText2 = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuSaveAsText2", .Text = "Save as text..."}
        Me.mnuSaveAsRtf2 = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuSaveAsRtf2", .Text = "Save as RTF..."}
        Me.mnuSeqDatabaseWriteNewSeq2 = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuSeqDatabaseWriteNewSeq2", .Text = "Save to sequence database..."}
        Me.ContextMenuText = New System.Windows.Forms.ContextMenuStrip(Me.components) With {.Name = "ContextMenuText"}
        Me.mnuCopyTextToClipboard2 = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuCopyTextToClipboard2", .Text = "Copy text to clipboard"}
        Me.lblCurrentItem = New System.Windows.Forms.Label() With {.Name = "lblCurrentItem", .Text = "", .Location = New System.Drawing.Point(440, 40), .Size = New System.Drawing.Size(300, 17)}
        Me.mnuNumberOfBoxes = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuNumberOfBoxes", .Text = "Number of boxes..."}
        Me.mnuNumberOfRowsAndColumns = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuNumberOfRowsAndColumns", .Text = "Number of rows and columns..."}
        Me.mnuDashNSet = New System.Windows.Forms.ToolStripSeparator() With {.Name = "mnuDashNSet"}
        Me.mnuExtraColors = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuExtraColors", .Text = "Extra colors"}
        Me.PanelExplodingInner = New System.Windows.Forms.Panel() With {.Name = "PanelExplodingInner", .Location = New System.Drawing.Point(600, 220), .Size = New System.Drawing.Size(150, 150), .Visible = False}
        Me.PictureBox5 = New System.Windows.Forms.PictureBox() With {.Name = "PictureBox5", .Location = New System.Drawing.Point(604, 224), .Size = New System.Drawing.Size(60, 60)}
        Me.PictureBox6 = New System.Windows.Forms.PictureBox() With {.Name = "PictureBox6", .Location = New System.Drawing.Point(686, 224), .Size = New System.Drawing.Size(60, 60)}
        Me.PictureBox7 = New System.Windows.Forms.PictureBox() With {.Name = "PictureBox7", .Location = New System.Drawing.Point(604, 306), .Size = New System.Drawing.Size(60, 60)}
        Me.PictureBox8 = New System.Windows.Forms.PictureBox() With {.Name = "PictureBox8", .Location = New System.Drawing.Point(686, 306), .Size = New System.Drawing.Size(60, 60)}
        Me.PictureBox9 = New System.Windows.Forms.PictureBox() With {.Name = "PictureBox9", .Location = New System.Drawing.Point(645, 265), .Size = New System.Drawing.Size(60, 60)}
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator() With {.Name = "ToolStripMenuItem7"}
        Me.mnuSaveAsCopyTextToClipboard = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuSaveAsCopyTextToClipboard", .Text = "Copy text to clipboard"}
        Me.mnuDashBefExtraColors = New System.Windows.Forms.ToolStripSeparator() With {.Name = "mnuDashBefExtraColors"}
        Me.mnuExtraIdentifiers = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuExtraIdentifiers", .Text = "Extra identifiers"}
        Me.PictureComposite = New System.Windows.Forms.PictureBox() With {.Name = "PictureComposite", .Location = New System.Drawing.Point(48, 48), .Size = New System.Drawing.Size(100, 100), .Visible = False}
        Me.mnuHelpExplodingSquares = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuHelpExplodingSquares", .Text = "Exploding squares"}
        Me.cmdHexAdjust = New System.Windows.Forms.Button() With {.Name = "cmdHexAdjust", .Text = "Adjust", .Location = New System.Drawing.Point(408, 202), .Size = New System.Drawing.Size(110, 23)}
        Me.PopupText = New System.Windows.Forms.ContextMenuStrip(Me.components) With {.Name = "PopupText"}
        Me.mnuPopupCopyProcessedTextToClipboard = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuPopupCopyProcessedTextToClipboard", .Text = "Copy processed text to clipboard"}
        Me.mnuiuPopupCopyAllTextToClipboard = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuiuPopupCopyAllTextToClipboard", .Text = "Copy all text to clipboard"}
        Me.mnuAddToDance = New System.Windows.Forms.ToolStripMenuItem() With {.Name = "mnuAddToDance", .Text = "Add to dance..."}
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator() With {.Name = "ToolStripMenuItem8"}
        Me.PanelKaleidoExtra = New System.Windows.Forms.Panel() With {.Name = "PanelKaleidoExtra", .Location = New System.Drawing.Point(536, 418), .Size = New System.Drawing.Size(100, 170), .Visible = False}
        Me.cmd34 = New System.Windows.Forms.Button() With {.Name = "cmd34", .Text = "3-4", .Location = New System.Drawing.Point(4, 139), .Size = New System.Drawing.Size(90, 23)}
        Me.cmd24 = New System.Windows.Forms.Button() With {.Name = "cmd24", .Text = "2-4", .Location = New System.Drawing.Point(4, 112), .Size = New System.Drawing.Size(90, 23)}
        Me.cmd23 = New System.Windows.Forms.Button() With {.Name = "cmd23", .Text = "2-3", .Location = New System.Drawing.Point(4, 85), .Size = New System.Drawing.Size(90, 23)}
        Me.cmd14 = New System.Windows.Forms.Button() With {.Name = "cmd14", .Text = "1-4", .Location = New System.Drawing.Point(4, 58), .Size = New System.Drawing.Size(90, 23)}
        Me.cmd13 = New System.Windows.Forms.Button() With {.Name = "cmd13", .Text = "1-3", .Location = New System.Drawing.Point(4, 31), .Size = New System.Drawing.Size(90, 23)}
        Me.cmd12 = New System.Windows.Forms.Button() With {.Name = "cmd12", .Text = "1-2", .Location = New System.Drawing.Point(4, 4), .Size = New System.Drawing.Size(90, 23)}
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip() With {.Name = "Toolbar1", .Dock = System.Windows.Forms.DockStyle.None, .Location = New System.Drawing.Point(8, 28)}
        Me.panelDone = New System.Windows.Forms.Panel() With {.Name = "panelDone", .Location = New System.Drawing.Point(8, 60), .Size = New System.Drawing.Size(400, 300)}
        Me.rtfProcessed = New System.Windows.Forms.RichTextBox() With {.Name = "rtfProcessed", .Location = New System.Drawing.Point(0, 20), .Size = New System.Drawing.Size(400, 280), .ReadOnly = True}
        Me.lblNLines = New System.Windows.Forms.Label() With {.Name = "lblNLines", .Text = "", .Location = New System.Drawing.Point(320, 0), .Size = New System.Drawing.Size(80, 17)}
        Me.lblHeader = New System.Windows.Forms.Label() With {.Name = "lblHeader", .Text = "Sequence", .Location = New System.Drawing.Point(0, 0), .Size = New System.Drawing.Size(300, 17)}
        Me.panelEditHelp = New System.Windows.Forms.Panel() With {.Name = "panelEditHelp", .Location = New System.Drawing.Point(4, 96), .Size = New System.Drawing.Size(200, 28), .Visible = False}
        Me.ToolbarEditBuffer = New System.Windows.Forms.ToolStrip() With {.Name = "ToolbarEditBuffer", .Location = New System.Drawing.Point(0, 0), .Size = New System.Drawing.Size(400, 25), .Dock = System.Windows.Forms.DockStyle.None}
        Me.SuspendLayout()
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.EditToolStripMenuItem, Me.ViewToolStripMenuItem, Me.FindToolStripMenuItem, Me.DisplayToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.ToolStripMenuItem1, Me.mnuSaveToSequenceDatabase, Me.mnuAddToDance, Me.ToolStripMenuItem3, Me.mnuSaveAsText, Me.mnuSaveAsRtf, Me.mnuCopyTextToClipboard, Me.ToolStripMenuItem4, Me.mnuClose})
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditText, Me.mnuEditInsertNewLine})
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewLastSnapshotUsed, Me.mnuViewALevel, Me.ToolStripMenuItem5, Me.mnuViewFormationBitmap, Me.ToolStripMenuItem6, Me.mnuShowMeViaPrefixAndCall, Me.mnuShowMeViaSnapshot})
        Me.FindToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFindGetout})
        Me.DisplayToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFont, Me.mnuFormationSize, Me.mnuDashNSet, Me.mnuNumberOfBoxes, Me.mnuNumberOfRowsAndColumns, Me.mnuDashBefExtraColors, Me.mnuExtraColors, Me.mnuExtraIdentifiers})
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpProgressiveSquares, Me.mnuHelpExplodingSquares, Me.ToolStripMenuItem2, Me.mnuHelpSequenceTextSpecialCharacters})
        Me.ContextMenuToolbarSaveAs.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSaveAsText2, Me.mnuSaveAsRtf2, Me.mnuSaveAsCopyTextToClipboard, Me.ToolStripMenuItem7, Me.mnuSeqDatabaseWriteNewSeq2})
        Me.ContextMenuText.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopyTextToClipboard2})
        Me.PopupText.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPopupCopyProcessedTextToClipboard, Me.mnuiuPopupCopyAllTextToClipboard, Me.ToolStripMenuItem8})
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.InProgressControl1, Me.panelDone, Me.PanelBottom, Me.PanelKaleidoExtra, Me.PictureBox4, Me.PictureBox1, Me.PictureBox3, Me.PictureBox2, Me.PanelExplodingInner, Me.PictureBox5, Me.PictureBox6, Me.PictureBox7, Me.PictureBox8, Me.PictureBox9, Me.PictureComposite, Me.PictureBoxBackground, Me.lblCurrentItem, Me.PictureCanvas, Me.Toolbar1, Me.MenuStrip1})
        Me.panelDone.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblHeader, Me.lblNLines, Me.rtfProcessed})
        Me.PanelBottom.Controls.AddRange(New System.Windows.Forms.Control() {Me.ToolbarEditBuffer, Me.lblEditBuffer, Me.rtfEditBuffer, Me.panelEditHelp, Me.cmdMoveOn, Me.cmdWaveCirc, Me.cmd1Trade, Me.cmd2Trade, Me.cmd13Trade, Me.cmd24Trade, Me.cmdContraNew, Me.cmdContraShow, Me.cmdHexAdjust})
        Me.PanelKaleidoExtra.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmd12, Me.cmd13, Me.cmd14, Me.cmd23, Me.cmd24, Me.cmd34})
        Me.rtfProcessed.ContextMenuStrip = Me.PopupText
        Me.rtfEditBuffer.ContextMenuStrip = Me.ContextMenuText
        Me.KeyPreview = True
        Me.PictureCanvas.SendToBack()
        Me.MainMenuStrip = Me.MenuStrip1
        Me.ClientSize = New System.Drawing.Size(938, 626)
        Me.Name = "frmSpecialtySquares"
        Me.Text = "Specialty Squares"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
