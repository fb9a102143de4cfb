<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLyricsDatabase
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNewItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDeleteItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashFile1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDatabaseProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClearContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashFile2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewLyricsRtf = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewLyricsHtml = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewLyricsTxt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDashView1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuColorsAndFonts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFindText = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFindByID = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.colId = New System.Windows.Forms.ColumnHeader()
        Me.colTitle = New System.Windows.Forms.ColumnHeader()
        Me.colYear = New System.Windows.Forms.ColumnHeader()
        Me.colRecordedBy = New System.Windows.Forms.ColumnHeader()
        Me.rtfPreview = New System.Windows.Forms.RichTextBox()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.panelBottom = New System.Windows.Forms.Panel()
        Me.lblUniqueId = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.MainMenu1.SuspendLayout()
        Me.panelBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuView, Me.mnuTools})
        Me.MainMenu1.Name = "MainMenu1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewItem, Me.mnuEditItem, Me.mnuDeleteItem, Me.mnuDashFile1, Me.mnuDatabaseProperties, Me.mnuClearContents, Me.mnuDashFile2, Me.mnuFileClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Text = "&File"
        Me.mnuNewItem.Name = "mnuNewItem"
        Me.mnuNewItem.Text = "New lyrics..."
        Me.mnuEditItem.Name = "mnuEditItem"
        Me.mnuEditItem.Text = "Edit lyrics..."
        Me.mnuDeleteItem.Name = "mnuDeleteItem"
        Me.mnuDeleteItem.Text = "Delete lyrics"
        Me.mnuDashFile1.Name = "mnuDashFile1"
        Me.mnuDatabaseProperties.Name = "mnuDatabaseProperties"
        Me.mnuDatabaseProperties.Text = "Database Properties"
        Me.mnuClearContents.Name = "mnuClearContents"
        Me.mnuClearContents.Text = "Clear contents of database"
        Me.mnuDashFile2.Name = "mnuDashFile2"
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.Text = "Close"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewLyricsRtf, Me.mnuViewLyricsHtml, Me.mnuViewLyricsTxt, Me.mnuDashView1, Me.mnuColorsAndFonts})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Text = "&View"
        Me.mnuViewLyricsRtf.Name = "mnuViewLyricsRtf"
        Me.mnuViewLyricsRtf.Text = "Lyrics (RTF format)"
        Me.mnuViewLyricsHtml.Name = "mnuViewLyricsHtml"
        Me.mnuViewLyricsHtml.Text = "Lyrics (HTML format)"
        Me.mnuViewLyricsTxt.Name = "mnuViewLyricsTxt"
        Me.mnuViewLyricsTxt.Text = "Lyrics (TXT format)"
        Me.mnuDashView1.Name = "mnuDashView1"
        Me.mnuColorsAndFonts.Name = "mnuColorsAndFonts"
        Me.mnuColorsAndFonts.Text = "Colors and fonts  (Lyrics)"
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFindText, Me.mnuFindByID})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Text = "&Tools"
        Me.mnuFindText.Name = "mnuFindText"
        Me.mnuFindText.Text = "Find Text within Lyrics"
        Me.mnuFindByID.Name = "mnuFindByID"
        Me.mnuFindByID.Text = "Find by ID"
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colId, Me.colTitle, Me.colYear, Me.colRecordedBy})
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Left
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HideSelection = False
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(470, 400)
        Me.ListView1.View = System.Windows.Forms.View.Details
        Me.colId.Text = "ID"
        Me.colId.Width = 60
        Me.colTitle.Text = "Title"
        Me.colTitle.Width = 220
        Me.colYear.Text = "Year"
        Me.colYear.Width = 50
        Me.colRecordedBy.Text = "Recorded By"
        Me.colRecordedBy.Width = 130
        '
        'Splitter1
        '
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Left
        '
        'rtfPreview
        '
        Me.rtfPreview.BackColor = System.Drawing.Color.White
        Me.rtfPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtfPreview.Name = "rtfPreview"
        Me.rtfPreview.ReadOnly = True
        '
        'panelBottom
        '
        Me.panelBottom.Controls.Add(Me.lblUniqueId)
        Me.panelBottom.Controls.Add(Me.cmdClose)
        Me.panelBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panelBottom.Name = "panelBottom"
        Me.panelBottom.Size = New System.Drawing.Size(800, 36)
        Me.lblUniqueId.AutoSize = True
        Me.lblUniqueId.Location = New System.Drawing.Point(6, 10)
        Me.lblUniqueId.Name = "lblUniqueId"
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(700, 5)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 26)
        Me.cmdClose.Text = "&Close"
        '
        'frmLyricsDatabase
        '
        Me.ClientSize = New System.Drawing.Size(800, 480)
        Me.Controls.Add(Me.rtfPreview)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.panelBottom)
        Me.Controls.Add(Me.MainMenu1)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MainMenu1
        Me.Name = "frmLyricsDatabase"
        Me.Text = "Lyrics Database"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.panelBottom.ResumeLayout(False)
        Me.panelBottom.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNewItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashFile1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDatabaseProperties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuClearContents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashFile2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewLyricsRtf As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewLyricsHtml As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewLyricsTxt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashView1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuColorsAndFonts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFindText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFindByID As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents colId As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTitle As System.Windows.Forms.ColumnHeader
    Friend WithEvents colYear As System.Windows.Forms.ColumnHeader
    Friend WithEvents colRecordedBy As System.Windows.Forms.ColumnHeader
    Friend WithEvents rtfPreview As System.Windows.Forms.RichTextBox
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents panelBottom As System.Windows.Forms.Panel
    Friend WithEvents lblUniqueId As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
End Class
