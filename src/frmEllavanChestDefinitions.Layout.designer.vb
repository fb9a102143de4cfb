Imports csds2
Partial Class frmEllavanChestDefinitions
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEllavanChestDefinitions))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdLangEnglish = New System.Windows.Forms.Button
        Me.cmdLangDanish = New System.Windows.Forms.Button
        Me.cmdLangGerman = New System.Windows.Forms.Button
        Me.cmdLangSwedish = New System.Windows.Forms.Button
        Me.cmdLangJapanese = New System.Windows.Forms.Button
        Me.cmdLangCzech = New System.Windows.Forms.Button
        Me.cmdLangChinese = New System.Windows.Forms.Button
        Me.panelFilter = New System.Windows.Forms.Panel
        Me.cmdFindGo = New System.Windows.Forms.Button
        Me.txtFind = New System.Windows.Forms.TextBox
        Me.lblFindWhat = New System.Windows.Forms.Label
        Me.cmdCallerlabDef = New System.Windows.Forms.Button
        Me.comboCallConcept = New System.Windows.Forms.ComboBox
        Me.comboLevel = New System.Windows.Forms.ComboBox
        Me.lblCallConceptHeader = New System.Windows.Forms.Label
        Me.lblLevelHeader = New System.Windows.Forms.Label
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip
        Me.txtHidden = New System.Windows.Forms.TextBox
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser
        Me.lblHidden = New System.Windows.Forms.Label
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDatabaseProperties = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem
        Me.IndexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuIndexMainstream = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuIndexPlus = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuIndexA1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuIndexA2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuIndexC1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuIndexC2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuIndexC3A = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuIndexC3B = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuIndexC4 = New System.Windows.Forms.ToolStripMenuItem
        Me.FindToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSearchAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFindOnThisPage = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFindByHandle = New System.Windows.Forms.ToolStripMenuItem
        Me.NavigateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHome = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuBack = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuForward = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFirst = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPrevious = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNext = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLast = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuRefresh = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLanguage = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLanguageChinese = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLanguageCzech = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLanguageDanish = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLanguageEnglish = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLanguageGerman = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLanguageJapanese = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLanguageSwedish = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewInnerHtmlSource = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewEllavanChestDbEnglishText = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewSingleDefinition = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewItemOnWeb = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGridOfAllItems = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuZoomIn = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuZoomOut = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuZoom100 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolsUpdateIndexFiles = New System.Windows.Forms.ToolStripMenuItem
        Me.UpdateALLLEVELSFromWebToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UpdateAllFromWeb = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUpdateCurrentItemFromWeb = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAddMissingPhpFiles = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuClearContentsOfDatabase = New System.Windows.Forms.ToolStripMenuItem
        Me.ImageListFlags = New System.Windows.Forms.ImageList(Me.components)
        Me.panelFilter.SuspendLayout()
        Me.MainMenu1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdLangEnglish
        '
        Me.cmdLangEnglish.Location = New System.Drawing.Point(1, 34)
        Me.cmdLangEnglish.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdLangEnglish.Name = "cmdLangEnglish"
        Me.cmdLangEnglish.Size = New System.Drawing.Size(36, 28)
        Me.cmdLangEnglish.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.cmdLangEnglish, "English")
        Me.cmdLangEnglish.UseVisualStyleBackColor = True
        '
        'cmdLangDanish
        '
        Me.cmdLangDanish.Location = New System.Drawing.Point(109, 34)
        Me.cmdLangDanish.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdLangDanish.Name = "cmdLangDanish"
        Me.cmdLangDanish.Size = New System.Drawing.Size(36, 28)
        Me.cmdLangDanish.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.cmdLangDanish, "Danish")
        Me.cmdLangDanish.UseVisualStyleBackColor = True
        '
        'cmdLangGerman
        '
        Me.cmdLangGerman.Location = New System.Drawing.Point(145, 34)
        Me.cmdLangGerman.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdLangGerman.Name = "cmdLangGerman"
        Me.cmdLangGerman.Size = New System.Drawing.Size(36, 28)
        Me.cmdLangGerman.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.cmdLangGerman, "German")
        Me.cmdLangGerman.UseVisualStyleBackColor = True
        '
        'cmdLangSwedish
        '
        Me.cmdLangSwedish.Location = New System.Drawing.Point(217, 34)
        Me.cmdLangSwedish.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdLangSwedish.Name = "cmdLangSwedish"
        Me.cmdLangSwedish.Size = New System.Drawing.Size(36, 28)
        Me.cmdLangSwedish.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.cmdLangSwedish, "Swedish")
        Me.cmdLangSwedish.UseVisualStyleBackColor = True
        '
        'cmdLangJapanese
        '
        Me.cmdLangJapanese.Location = New System.Drawing.Point(181, 34)
        Me.cmdLangJapanese.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdLangJapanese.Name = "cmdLangJapanese"
        Me.cmdLangJapanese.Size = New System.Drawing.Size(36, 28)
        Me.cmdLangJapanese.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.cmdLangJapanese, "Japanese")
        Me.cmdLangJapanese.UseVisualStyleBackColor = True
        '
        'cmdLangCzech
        '
        Me.cmdLangCzech.Location = New System.Drawing.Point(73, 34)
        Me.cmdLangCzech.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdLangCzech.Name = "cmdLangCzech"
        Me.cmdLangCzech.Size = New System.Drawing.Size(36, 28)
        Me.cmdLangCzech.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.cmdLangCzech, "Czech")
        Me.cmdLangCzech.UseVisualStyleBackColor = True
        '
        'cmdLangChinese
        '
        Me.cmdLangChinese.Location = New System.Drawing.Point(37, 34)
        Me.cmdLangChinese.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdLangChinese.Name = "cmdLangChinese"
        Me.cmdLangChinese.Size = New System.Drawing.Size(36, 28)
        Me.cmdLangChinese.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.cmdLangChinese, "Chinese")
        Me.cmdLangChinese.UseVisualStyleBackColor = True
        '
        'panelFilter
        '
        Me.panelFilter.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelFilter.Controls.Add(Me.cmdLangChinese)
        Me.panelFilter.Controls.Add(Me.cmdFindGo)
        Me.panelFilter.Controls.Add(Me.txtFind)
        Me.panelFilter.Controls.Add(Me.lblFindWhat)
        Me.panelFilter.Controls.Add(Me.cmdLangCzech)
        Me.panelFilter.Controls.Add(Me.cmdLangJapanese)
        Me.panelFilter.Controls.Add(Me.cmdLangSwedish)
        Me.panelFilter.Controls.Add(Me.cmdLangGerman)
        Me.panelFilter.Controls.Add(Me.cmdLangDanish)
        Me.panelFilter.Controls.Add(Me.cmdLangEnglish)
        Me.panelFilter.Controls.Add(Me.cmdCallerlabDef)
        Me.panelFilter.Controls.Add(Me.comboCallConcept)
        Me.panelFilter.Controls.Add(Me.comboLevel)
        Me.panelFilter.Controls.Add(Me.lblCallConceptHeader)
        Me.panelFilter.Controls.Add(Me.lblLevelHeader)
        Me.panelFilter.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelFilter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelFilter.Location = New System.Drawing.Point(21, 85)
        Me.panelFilter.Margin = New System.Windows.Forms.Padding(4)
        Me.panelFilter.Name = "panelFilter"
        Me.panelFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelFilter.Size = New System.Drawing.Size(955, 71)
        Me.panelFilter.TabIndex = 7
        '
        'cmdFindGo
        '
        Me.cmdFindGo.Location = New System.Drawing.Point(703, 34)
        Me.cmdFindGo.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdFindGo.Name = "cmdFindGo"
        Me.cmdFindGo.Size = New System.Drawing.Size(47, 28)
        Me.cmdFindGo.TabIndex = 22
        Me.cmdFindGo.Text = "Go!"
        Me.cmdFindGo.UseVisualStyleBackColor = True
        '
        'txtFind
        '
        Me.txtFind.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFind.Location = New System.Drawing.Point(364, 36)
        Me.txtFind.Margin = New System.Windows.Forms.Padding(4)
        Me.txtFind.Name = "txtFind"
        Me.txtFind.Size = New System.Drawing.Size(329, 26)
        Me.txtFind.TabIndex = 21
        '
        'lblFindWhat
        '
        Me.lblFindWhat.BackColor = System.Drawing.Color.Transparent
        Me.lblFindWhat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFindWhat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFindWhat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblFindWhat.Location = New System.Drawing.Point(272, 42)
        Me.lblFindWhat.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFindWhat.Name = "lblFindWhat"
        Me.lblFindWhat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFindWhat.Size = New System.Drawing.Size(96, 21)
        Me.lblFindWhat.TabIndex = 20
        Me.lblFindWhat.Text = "&Find what:"
        '
        'cmdCallerlabDef
        '
        Me.cmdCallerlabDef.Image = CType(resources.GetObject("cmdCallerlabDef.Image"), System.Drawing.Image)
        Me.cmdCallerlabDef.Location = New System.Drawing.Point(785, 1)
        Me.cmdCallerlabDef.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCallerlabDef.Name = "cmdCallerlabDef"
        Me.cmdCallerlabDef.Size = New System.Drawing.Size(165, 70)
        Me.cmdCallerlabDef.TabIndex = 13
        Me.cmdCallerlabDef.Text = "Callerlab Definition"
        Me.cmdCallerlabDef.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCallerlabDef.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCallerlabDef.UseVisualStyleBackColor = True
        '
        'comboCallConcept
        '
        Me.comboCallConcept.BackColor = System.Drawing.SystemColors.Window
        Me.comboCallConcept.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboCallConcept.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboCallConcept.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboCallConcept.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboCallConcept.Location = New System.Drawing.Point(364, 1)
        Me.comboCallConcept.Margin = New System.Windows.Forms.Padding(4)
        Me.comboCallConcept.Name = "comboCallConcept"
        Me.comboCallConcept.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboCallConcept.Size = New System.Drawing.Size(384, 28)
        Me.comboCallConcept.TabIndex = 9
        '
        'comboLevel
        '
        Me.comboLevel.BackColor = System.Drawing.SystemColors.Window
        Me.comboLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboLevel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboLevel.Location = New System.Drawing.Point(64, 0)
        Me.comboLevel.Margin = New System.Windows.Forms.Padding(4)
        Me.comboLevel.Name = "comboLevel"
        Me.comboLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboLevel.Size = New System.Drawing.Size(128, 28)
        Me.comboLevel.TabIndex = 8
        '
        'lblCallConceptHeader
        '
        Me.lblCallConceptHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblCallConceptHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCallConceptHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCallConceptHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCallConceptHeader.Location = New System.Drawing.Point(216, 7)
        Me.lblCallConceptHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCallConceptHeader.Name = "lblCallConceptHeader"
        Me.lblCallConceptHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCallConceptHeader.Size = New System.Drawing.Size(140, 21)
        Me.lblCallConceptHeader.TabIndex = 12
        Me.lblCallConceptHeader.Text = "&Call or Concept:"
        Me.lblCallConceptHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLevelHeader
        '
        Me.lblLevelHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblLevelHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLevelHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLevelHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLevelHeader.Location = New System.Drawing.Point(0, 5)
        Me.lblLevelHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLevelHeader.Name = "lblLevelHeader"
        Me.lblLevelHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLevelHeader.Size = New System.Drawing.Size(56, 21)
        Me.lblLevelHeader.TabIndex = 11
        Me.lblLevelHeader.Text = "&Level:"
        Me.lblLevelHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Toolbar1
        '
        Me.Toolbar1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Toolbar1.CanOverflow = False
        Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.None
        Me.Toolbar1.Location = New System.Drawing.Point(93, 30)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(111, 25)
        Me.Toolbar1.TabIndex = 0
        '
        'txtHidden
        '
        Me.txtHidden.AcceptsReturn = True
        Me.txtHidden.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtHidden.BackColor = System.Drawing.SystemColors.Window
        Me.txtHidden.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHidden.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHidden.Location = New System.Drawing.Point(904, 305)
        Me.txtHidden.Margin = New System.Windows.Forms.Padding(4)
        Me.txtHidden.MaxLength = 0
        Me.txtHidden.Name = "txtHidden"
        Me.txtHidden.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHidden.Size = New System.Drawing.Size(107, 22)
        Me.txtHidden.TabIndex = 2
        Me.txtHidden.Text = "txtHidden"
        Me.txtHidden.Visible = False
        '
        'WebBrowser1
        '
        Me.WebBrowser1.IsWebBrowserContextMenuEnabled = False
        Me.WebBrowser1.Location = New System.Drawing.Point(21, 171)
        Me.WebBrowser1.Margin = New System.Windows.Forms.Padding(4)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(705, 313)
        Me.WebBrowser1.TabIndex = 1
        '
        'lblHidden
        '
        Me.lblHidden.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblHidden.AutoSize = True
        Me.lblHidden.Location = New System.Drawing.Point(918, 263)
        Me.lblHidden.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHidden.Name = "lblHidden"
        Me.lblHidden.Size = New System.Drawing.Size(67, 17)
        Me.lblHidden.TabIndex = 32
        Me.lblHidden.Text = "lblHidden"
        Me.lblHidden.Visible = False
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.IndexToolStripMenuItem, Me.FindToolStripMenuItem, Me.NavigateToolStripMenuItem, Me.mnuLanguage, Me.mnuView, Me.mnuTools})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(1179, 28)
        Me.MainMenu1.TabIndex = 33
        Me.MainMenu1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPrint, Me.ToolStripMenuItem2, Me.mnuDatabaseProperties, Me.ToolStripMenuItem1, Me.mnuClose})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(44, 24)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'mnuPrint
        '
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.Size = New System.Drawing.Size(212, 24)
        Me.mnuPrint.Text = "Print..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(209, 6)
        '
        'mnuDatabaseProperties
        '
        Me.mnuDatabaseProperties.Name = "mnuDatabaseProperties"
        Me.mnuDatabaseProperties.Size = New System.Drawing.Size(212, 24)
        Me.mnuDatabaseProperties.Text = "Database Properties"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(209, 6)
        '
        'mnuClose
        '
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.Size = New System.Drawing.Size(212, 24)
        Me.mnuClose.Text = "Close"
        '
        'IndexToolStripMenuItem
        '
        Me.IndexToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuIndexMainstream, Me.mnuIndexPlus, Me.mnuIndexA1, Me.mnuIndexA2, Me.mnuIndexC1, Me.mnuIndexC2, Me.mnuIndexC3A, Me.mnuIndexC3B, Me.mnuIndexC4})
        Me.IndexToolStripMenuItem.Name = "IndexToolStripMenuItem"
        Me.IndexToolStripMenuItem.Size = New System.Drawing.Size(57, 24)
        Me.IndexToolStripMenuItem.Text = "Index"
        '
        'mnuIndexMainstream
        '
        Me.mnuIndexMainstream.Name = "mnuIndexMainstream"
        Me.mnuIndexMainstream.Size = New System.Drawing.Size(245, 24)
        Me.mnuIndexMainstream.Text = "Mainstream - incomplete"
        '
        'mnuIndexPlus
        '
        Me.mnuIndexPlus.Name = "mnuIndexPlus"
        Me.mnuIndexPlus.Size = New System.Drawing.Size(245, 24)
        Me.mnuIndexPlus.Text = "Plus"
        '
        'mnuIndexA1
        '
        Me.mnuIndexA1.Name = "mnuIndexA1"
        Me.mnuIndexA1.Size = New System.Drawing.Size(245, 24)
        Me.mnuIndexA1.Text = "A1"
        '
        'mnuIndexA2
        '
        Me.mnuIndexA2.Name = "mnuIndexA2"
        Me.mnuIndexA2.Size = New System.Drawing.Size(245, 24)
        Me.mnuIndexA2.Text = "A2"
        '
        'mnuIndexC1
        '
        Me.mnuIndexC1.Name = "mnuIndexC1"
        Me.mnuIndexC1.Size = New System.Drawing.Size(245, 24)
        Me.mnuIndexC1.Text = "C1"
        '
        'mnuIndexC2
        '
        Me.mnuIndexC2.Name = "mnuIndexC2"
        Me.mnuIndexC2.Size = New System.Drawing.Size(245, 24)
        Me.mnuIndexC2.Text = "C2"
        '
        'mnuIndexC3A
        '
        Me.mnuIndexC3A.Name = "mnuIndexC3A"
        Me.mnuIndexC3A.Size = New System.Drawing.Size(245, 24)
        Me.mnuIndexC3A.Text = "C3A"
        '
        'mnuIndexC3B
        '
        Me.mnuIndexC3B.Name = "mnuIndexC3B"
        Me.mnuIndexC3B.Size = New System.Drawing.Size(245, 24)
        Me.mnuIndexC3B.Text = "C3B"
        '
        'mnuIndexC4
        '
        Me.mnuIndexC4.Name = "mnuIndexC4"
        Me.mnuIndexC4.Size = New System.Drawing.Size(245, 24)
        Me.mnuIndexC4.Text = "C4 - incomplete"
        '
        'FindToolStripMenuItem
        '
        Me.FindToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSearchAll, Me.mnuFindOnThisPage, Me.ToolStripMenuItem9, Me.mnuFindByHandle})
        Me.FindToolStripMenuItem.Name = "FindToolStripMenuItem"
        Me.FindToolStripMenuItem.Size = New System.Drawing.Size(49, 24)
        Me.FindToolStripMenuItem.Text = "Find"
        '
        'mnuSearchAll
        '
        Me.mnuSearchAll.Name = "mnuSearchAll"
        Me.mnuSearchAll.Size = New System.Drawing.Size(261, 24)
        Me.mnuSearchAll.Text = "Search all definitions..."
        '
        'mnuFindOnThisPage
        '
        Me.mnuFindOnThisPage.Name = "mnuFindOnThisPage"
        Me.mnuFindOnThisPage.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mnuFindOnThisPage.Size = New System.Drawing.Size(261, 24)
        Me.mnuFindOnThisPage.Text = "Find (on This Page)..."
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(258, 6)
        '
        'mnuFindByHandle
        '
        Me.mnuFindByHandle.Name = "mnuFindByHandle"
        Me.mnuFindByHandle.Size = New System.Drawing.Size(261, 24)
        Me.mnuFindByHandle.Text = "Find by Handle"
        '
        'NavigateToolStripMenuItem
        '
        Me.NavigateToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHome, Me.ToolStripMenuItem3, Me.mnuBack, Me.mnuForward, Me.ToolStripMenuItem4, Me.mnuFirst, Me.mnuPrevious, Me.mnuNext, Me.mnuLast, Me.ToolStripMenuItem5, Me.mnuRefresh})
        Me.NavigateToolStripMenuItem.Name = "NavigateToolStripMenuItem"
        Me.NavigateToolStripMenuItem.Size = New System.Drawing.Size(81, 24)
        Me.NavigateToolStripMenuItem.Text = "Navigate"
        '
        'mnuHome
        '
        Me.mnuHome.Name = "mnuHome"
        Me.mnuHome.Size = New System.Drawing.Size(277, 24)
        Me.mnuHome.Text = "Home"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(274, 6)
        '
        'mnuBack
        '
        Me.mnuBack.Name = "mnuBack"
        Me.mnuBack.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuBack.Size = New System.Drawing.Size(277, 24)
        Me.mnuBack.Text = "Back"
        '
        'mnuForward
        '
        Me.mnuForward.Name = "mnuForward"
        Me.mnuForward.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.mnuForward.Size = New System.Drawing.Size(277, 24)
        Me.mnuForward.Text = "Forward"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(274, 6)
        '
        'mnuFirst
        '
        Me.mnuFirst.Name = "mnuFirst"
        Me.mnuFirst.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F11), System.Windows.Forms.Keys)
        Me.mnuFirst.Size = New System.Drawing.Size(277, 24)
        Me.mnuFirst.Text = "First definition in list"
        '
        'mnuPrevious
        '
        Me.mnuPrevious.Name = "mnuPrevious"
        Me.mnuPrevious.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.mnuPrevious.Size = New System.Drawing.Size(277, 24)
        Me.mnuPrevious.Text = "Previous definition in list"
        '
        'mnuNext
        '
        Me.mnuNext.Name = "mnuNext"
        Me.mnuNext.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.mnuNext.Size = New System.Drawing.Size(277, 24)
        Me.mnuNext.Text = "Next definition in list"
        '
        'mnuLast
        '
        Me.mnuLast.Name = "mnuLast"
        Me.mnuLast.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F12), System.Windows.Forms.Keys)
        Me.mnuLast.Size = New System.Drawing.Size(277, 24)
        Me.mnuLast.Text = "Last definition in list"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(274, 6)
        '
        'mnuRefresh
        '
        Me.mnuRefresh.Name = "mnuRefresh"
        Me.mnuRefresh.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuRefresh.Size = New System.Drawing.Size(277, 24)
        Me.mnuRefresh.Text = "Refresh"
        '
        'mnuLanguage
        '
        Me.mnuLanguage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLanguageChinese, Me.mnuLanguageCzech, Me.mnuLanguageDanish, Me.mnuLanguageEnglish, Me.mnuLanguageGerman, Me.mnuLanguageJapanese, Me.mnuLanguageSwedish})
        Me.mnuLanguage.Name = "mnuLanguage"
        Me.mnuLanguage.Size = New System.Drawing.Size(86, 24)
        Me.mnuLanguage.Text = "Language"
        '
        'mnuLanguageChinese
        '
        Me.mnuLanguageChinese.Name = "mnuLanguageChinese"
        Me.mnuLanguageChinese.Size = New System.Drawing.Size(138, 24)
        Me.mnuLanguageChinese.Text = "Chinese"
        '
        'mnuLanguageCzech
        '
        Me.mnuLanguageCzech.Name = "mnuLanguageCzech"
        Me.mnuLanguageCzech.Size = New System.Drawing.Size(138, 24)
        Me.mnuLanguageCzech.Text = "Czech"
        '
        'mnuLanguageDanish
        '
        Me.mnuLanguageDanish.Name = "mnuLanguageDanish"
        Me.mnuLanguageDanish.Size = New System.Drawing.Size(138, 24)
        Me.mnuLanguageDanish.Text = "Danish"
        '
        'mnuLanguageEnglish
        '
        Me.mnuLanguageEnglish.Name = "mnuLanguageEnglish"
        Me.mnuLanguageEnglish.Size = New System.Drawing.Size(138, 24)
        Me.mnuLanguageEnglish.Text = "English"
        '
        'mnuLanguageGerman
        '
        Me.mnuLanguageGerman.Name = "mnuLanguageGerman"
        Me.mnuLanguageGerman.Size = New System.Drawing.Size(138, 24)
        Me.mnuLanguageGerman.Text = "German"
        '
        'mnuLanguageJapanese
        '
        Me.mnuLanguageJapanese.Name = "mnuLanguageJapanese"
        Me.mnuLanguageJapanese.Size = New System.Drawing.Size(138, 24)
        Me.mnuLanguageJapanese.Text = "Japanese"
        '
        'mnuLanguageSwedish
        '
        Me.mnuLanguageSwedish.Name = "mnuLanguageSwedish"
        Me.mnuLanguageSwedish.Size = New System.Drawing.Size(138, 24)
        Me.mnuLanguageSwedish.Text = "Swedish"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewInnerHtmlSource, Me.mnuViewEllavanChestDbEnglishText, Me.mnuViewSingleDefinition, Me.mnuViewItemOnWeb, Me.mnuGridOfAllItems, Me.ToolStripMenuItem7, Me.mnuZoomIn, Me.mnuZoomOut, Me.mnuZoom100})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(53, 24)
        Me.mnuView.Text = "View"
        '
        'mnuViewInnerHtmlSource
        '
        Me.mnuViewInnerHtmlSource.Name = "mnuViewInnerHtmlSource"
        Me.mnuViewInnerHtmlSource.Size = New System.Drawing.Size(312, 24)
        Me.mnuViewInnerHtmlSource.Text = "<Html Source>"
        '
        'mnuViewEllavanChestDbEnglishText
        '
        Me.mnuViewEllavanChestDbEnglishText.Name = "mnuViewEllavanChestDbEnglishText"
        Me.mnuViewEllavanChestDbEnglishText.Size = New System.Drawing.Size(312, 24)
        Me.mnuViewEllavanChestDbEnglishText.Text = "<EllavanChestDb.EnglishText>"
        '
        'mnuViewSingleDefinition
        '
        Me.mnuViewSingleDefinition.Name = "mnuViewSingleDefinition"
        Me.mnuViewSingleDefinition.Size = New System.Drawing.Size(312, 24)
        Me.mnuViewSingleDefinition.Text = "Callerlab definition"
        '
        'mnuViewItemOnWeb
        '
        Me.mnuViewItemOnWeb.Name = "mnuViewItemOnWeb"
        Me.mnuViewItemOnWeb.Size = New System.Drawing.Size(312, 24)
        Me.mnuViewItemOnWeb.Text = "View item on web  (www.dancedefs.example)"
        '
        'mnuGridOfAllItems
        '
        Me.mnuGridOfAllItems.Name = "mnuGridOfAllItems"
        Me.mnuGridOfAllItems.Size = New System.Drawing.Size(312, 24)
        Me.mnuGridOfAllItems.Text = "All Items"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(309, 6)
        '
        'mnuZoomIn
        '
        Me.mnuZoomIn.Name = "mnuZoomIn"
        Me.mnuZoomIn.ShortcutKeyDisplayString = "Ctrl++"
        Me.mnuZoomIn.Size = New System.Drawing.Size(312, 24)
        Me.mnuZoomIn.Text = "Zoom In"
        '
        'mnuZoomOut
        '
        Me.mnuZoomOut.Name = "mnuZoomOut"
        Me.mnuZoomOut.ShortcutKeyDisplayString = "Ctrl+-"
        Me.mnuZoomOut.Size = New System.Drawing.Size(312, 24)
        Me.mnuZoomOut.Text = "Zoom Out"
        '
        'mnuZoom100
        '
        Me.mnuZoom100.Name = "mnuZoom100"
        Me.mnuZoom100.ShortcutKeyDisplayString = "Ctrl+0"
        Me.mnuZoom100.Size = New System.Drawing.Size(312, 24)
        Me.mnuZoom100.Text = "Zoom 100%"
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsUpdateIndexFiles, Me.UpdateALLLEVELSFromWebToolStripMenuItem, Me.UpdateAllFromWeb, Me.mnuUpdateCurrentItemFromWeb, Me.ToolStripMenuItem6, Me.mnuAddMissingPhpFiles, Me.ToolStripMenuItem8, Me.mnuClearContentsOfDatabase})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Size = New System.Drawing.Size(76, 24)
        Me.mnuTools.Text = "<Tools>"
        '
        'mnuToolsUpdateIndexFiles
        '
        Me.mnuToolsUpdateIndexFiles.Name = "mnuToolsUpdateIndexFiles"
        Me.mnuToolsUpdateIndexFiles.Size = New System.Drawing.Size(331, 24)
        Me.mnuToolsUpdateIndexFiles.Text = "<Update INDEX FILES from Web>"
        '
        'UpdateALLLEVELSFromWebToolStripMenuItem
        '
        Me.UpdateALLLEVELSFromWebToolStripMenuItem.Name = "UpdateALLLEVELSFromWebToolStripMenuItem"
        Me.UpdateALLLEVELSFromWebToolStripMenuItem.Size = New System.Drawing.Size(331, 24)
        Me.UpdateALLLEVELSFromWebToolStripMenuItem.Text = "<Update ALL LEVELS from Web>"
        '
        'UpdateAllFromWeb
        '
        Me.UpdateAllFromWeb.Name = "UpdateAllFromWeb"
        Me.UpdateAllFromWeb.Size = New System.Drawing.Size(331, 24)
        Me.UpdateAllFromWeb.Text = "<Update SELECTED LEVEL from Web>"
        '
        'mnuUpdateCurrentItemFromWeb
        '
        Me.mnuUpdateCurrentItemFromWeb.Name = "mnuUpdateCurrentItemFromWeb"
        Me.mnuUpdateCurrentItemFromWeb.Size = New System.Drawing.Size(331, 24)
        Me.mnuUpdateCurrentItemFromWeb.Text = "<Update THIS ITEM from Web>"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(328, 6)
        '
        'mnuAddMissingPhpFiles
        '
        Me.mnuAddMissingPhpFiles.Name = "mnuAddMissingPhpFiles"
        Me.mnuAddMissingPhpFiles.Size = New System.Drawing.Size(331, 24)
        Me.mnuAddMissingPhpFiles.Text = "<Add Missing Php Definition Files>"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(328, 6)
        '
        'mnuClearContentsOfDatabase
        '
        Me.mnuClearContentsOfDatabase.Name = "mnuClearContentsOfDatabase"
        Me.mnuClearContentsOfDatabase.Size = New System.Drawing.Size(331, 24)
        Me.mnuClearContentsOfDatabase.Text = "<Clear Contents of Database>"
        '
        'ImageListFlags
        '
        Me.ImageListFlags.ImageStream = CType(resources.GetObject("ImageListFlags.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListFlags.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListFlags.Images.SetKeyName(0, "flag_czech_tiny.gif")
        Me.ImageListFlags.Images.SetKeyName(1, "flag_denmark_tiny.gif")
        Me.ImageListFlags.Images.SetKeyName(2, "flag_germany_tiny.gif")
        Me.ImageListFlags.Images.SetKeyName(3, "flag_japan_tiny.gif")
        Me.ImageListFlags.Images.SetKeyName(4, "flag_sweden_tiny.gif")
        Me.ImageListFlags.Images.SetKeyName(5, "flag_usa_tiny.gif")
        Me.ImageListFlags.Images.SetKeyName(6, "flag_china_tiny.gif")
        '
        'frmEllavanChestDefinitions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1179, 507)
        Me.Controls.Add(Me.lblHidden)
        Me.Controls.Add(Me.panelFilter)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.txtHidden)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MainMenuStrip = Me.MainMenu1
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimizeBox = False
        Me.Name = "frmEllavanChestDefinitions"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmEllavanChestDefinitions"
        Me.panelFilter.ResumeLayout(False)
        Me.panelFilter.PerformLayout()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
