<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbbreviationDatabaseEdit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip
        Me.mnuEdit2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDelete2 = New System.Windows.Forms.ToolStripMenuItem
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.txtAbbreviation = New System.Windows.Forms.TextBox
        Me.txtExpansion = New System.Windows.Forms.TextBox
        Me.cmdSaveEdits = New System.Windows.Forms.Button
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuEditMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem
        Me.GridToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGridCustomize = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuValidate = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFindDup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCheckParse = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.lblHeaderExpansion = New System.Windows.Forms.Label
        Me.lblHeaderAbbreviation = New System.Windows.Forms.Label
        Me.cmdCancelEdits = New System.Windows.Forms.Button
        Me.GroupBoxEdit = New csds2.GroupBoxEx
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainMenu1.SuspendLayout()
        Me.GroupBoxEdit.SuspendLayout()
        Me.SuspendLayout()
        '
        'Toolbar1
        '
        Me.Toolbar1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.None
        Me.Toolbar1.Location = New System.Drawing.Point(0, 30)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(111, 25)
        Me.Toolbar1.TabIndex = 1
        '
        'GridControl1
        '
        Me.GridControl1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GridControl1.Location = New System.Drawing.Point(532, 406)
        Me.GridControl1.LookAndFeel.SkinName = "Seven Classic"
        Me.GridControl1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
        Me.GridControl1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(384, 128)
        Me.GridControl1.TabIndex = 4
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEdit2, Me.mnuDelete2})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(123, 52)
        '
        'mnuEdit2
        '
        Me.mnuEdit2.Name = "mnuEdit2"
        Me.mnuEdit2.Size = New System.Drawing.Size(122, 24)
        Me.mnuEdit2.Text = "Edit"
        '
        'mnuDelete2
        '
        Me.mnuDelete2.Name = "mnuDelete2"
        Me.mnuDelete2.Size = New System.Drawing.Size(122, 24)
        Me.mnuDelete2.Text = "Delete"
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
        'txtAbbreviation
        '
        Me.txtAbbreviation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAbbreviation.Location = New System.Drawing.Point(135, 39)
        Me.txtAbbreviation.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtAbbreviation.Name = "txtAbbreviation"
        Me.txtAbbreviation.Size = New System.Drawing.Size(367, 26)
        Me.txtAbbreviation.TabIndex = 1
        Me.txtAbbreviation.Text = "txtAbbreviation"
        '
        'txtExpansion
        '
        Me.txtExpansion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExpansion.Location = New System.Drawing.Point(135, 81)
        Me.txtExpansion.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtExpansion.Name = "txtExpansion"
        Me.txtExpansion.Size = New System.Drawing.Size(367, 26)
        Me.txtExpansion.TabIndex = 3
        Me.txtExpansion.Text = "txtExpansion"
        '
        'cmdSaveEdits
        '
        Me.cmdSaveEdits.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSaveEdits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveEdits.Location = New System.Drawing.Point(204, 127)
        Me.cmdSaveEdits.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdSaveEdits.Name = "cmdSaveEdits"
        Me.cmdSaveEdits.Size = New System.Drawing.Size(145, 31)
        Me.cmdSaveEdits.TabIndex = 4
        Me.cmdSaveEdits.Text = " Save Edits"
        Me.cmdSaveEdits.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSaveEdits.UseVisualStyleBackColor = False
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditMenu, Me.GridToolStripMenuItem, Me.mnuValidate, Me.HelpToolStripMenuItem})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(996, 28)
        Me.MainMenu1.TabIndex = 0
        Me.MainMenu1.Text = "MenuStrip1"
        '
        'mnuEditMenu
        '
        Me.mnuEditMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAdd, Me.mnuEdit, Me.mnuDelete, Me.ToolStripMenuItem3, Me.mnuClose})
        Me.mnuEditMenu.Name = "mnuEditMenu"
        Me.mnuEditMenu.Size = New System.Drawing.Size(47, 24)
        Me.mnuEditMenu.Text = "Edit"
        '
        'mnuAdd
        '
        Me.mnuAdd.Name = "mnuAdd"
        Me.mnuAdd.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuAdd.Size = New System.Drawing.Size(281, 24)
        Me.mnuAdd.Text = "New record"
        '
        'mnuEdit
        '
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuEdit.Size = New System.Drawing.Size(281, 24)
        Me.mnuEdit.Text = "Edit selected record"
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuDelete.Size = New System.Drawing.Size(281, 24)
        Me.mnuDelete.Text = "Delete selected record"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(278, 6)
        '
        'mnuClose
        '
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuClose.Size = New System.Drawing.Size(281, 24)
        Me.mnuClose.Text = "Close"
        '
        'GridToolStripMenuItem
        '
        Me.GridToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGridCustomize})
        Me.GridToolStripMenuItem.Name = "GridToolStripMenuItem"
        Me.GridToolStripMenuItem.Size = New System.Drawing.Size(49, 24)
        Me.GridToolStripMenuItem.Text = "Grid"
        '
        'mnuGridCustomize
        '
        Me.mnuGridCustomize.Name = "mnuGridCustomize"
        Me.mnuGridCustomize.Size = New System.Drawing.Size(147, 24)
        Me.mnuGridCustomize.Text = "Customize"
        '
        'mnuValidate
        '
        Me.mnuValidate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFindDup, Me.mnuCheckParse})
        Me.mnuValidate.Name = "mnuValidate"
        Me.mnuValidate.Size = New System.Drawing.Size(75, 24)
        Me.mnuValidate.Text = "Validate"
        '
        'mnuFindDup
        '
        Me.mnuFindDup.Name = "mnuFindDup"
        Me.mnuFindDup.Size = New System.Drawing.Size(274, 24)
        Me.mnuFindDup.Text = "Find duplicate abbreviations"
        '
        'mnuCheckParse
        '
        Me.mnuCheckParse.Name = "mnuCheckParse"
        Me.mnuCheckParse.Size = New System.Drawing.Size(274, 24)
        Me.mnuCheckParse.Text = "Check against parse database"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAbout})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(53, 24)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(261, 24)
        Me.mnuAbout.Text = "Edit Abbreviation Database"
        '
        'lblHeaderExpansion
        '
        Me.lblHeaderExpansion.AutoSize = True
        Me.lblHeaderExpansion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderExpansion.Location = New System.Drawing.Point(23, 81)
        Me.lblHeaderExpansion.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHeaderExpansion.Name = "lblHeaderExpansion"
        Me.lblHeaderExpansion.Size = New System.Drawing.Size(82, 17)
        Me.lblHeaderExpansion.TabIndex = 2
        Me.lblHeaderExpansion.Text = "Expansion"
        '
        'lblHeaderAbbreviation
        '
        Me.lblHeaderAbbreviation.AutoSize = True
        Me.lblHeaderAbbreviation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderAbbreviation.Location = New System.Drawing.Point(23, 46)
        Me.lblHeaderAbbreviation.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHeaderAbbreviation.Name = "lblHeaderAbbreviation"
        Me.lblHeaderAbbreviation.Size = New System.Drawing.Size(99, 17)
        Me.lblHeaderAbbreviation.TabIndex = 0
        Me.lblHeaderAbbreviation.Text = "Abbreviation"
        '
        'cmdCancelEdits
        '
        Me.cmdCancelEdits.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancelEdits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelEdits.Location = New System.Drawing.Point(357, 127)
        Me.cmdCancelEdits.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdCancelEdits.Name = "cmdCancelEdits"
        Me.cmdCancelEdits.Size = New System.Drawing.Size(145, 31)
        Me.cmdCancelEdits.TabIndex = 5
        Me.cmdCancelEdits.Text = "Cancel"
        Me.cmdCancelEdits.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancelEdits.UseVisualStyleBackColor = False
        '
        'GroupBoxEdit
        '
        Me.GroupBoxEdit.BackgroundPanelImage = Nothing
        Me.GroupBoxEdit.Controls.Add(Me.lblHeaderExpansion)
        Me.GroupBoxEdit.Controls.Add(Me.cmdCancelEdits)
        Me.GroupBoxEdit.Controls.Add(Me.lblHeaderAbbreviation)
        Me.GroupBoxEdit.Controls.Add(Me.cmdSaveEdits)
        Me.GroupBoxEdit.Controls.Add(Me.txtExpansion)
        Me.GroupBoxEdit.Controls.Add(Me.txtAbbreviation)
        Me.GroupBoxEdit.DrawGroupBorder = True
        Me.GroupBoxEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBoxEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxEdit.GroupBorderColor = System.Drawing.Color.Black
        Me.GroupBoxEdit.GroupPanelColor = System.Drawing.SystemColors.Control
        Me.GroupBoxEdit.GroupPanelShape = csds2.GroupBoxEx.PanelType.Rounded
        Me.GroupBoxEdit.Location = New System.Drawing.Point(36, 278)
        Me.GroupBoxEdit.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBoxEdit.Name = "GroupBoxEdit"
        Me.GroupBoxEdit.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBoxEdit.Size = New System.Drawing.Size(537, 177)
        Me.GroupBoxEdit.TabIndex = 6
        Me.GroupBoxEdit.TabStop = False
        Me.GroupBoxEdit.Text = "Current Record"
        Me.GroupBoxEdit.TextBackColor = System.Drawing.Color.White
        Me.GroupBoxEdit.TextBorderColor = System.Drawing.Color.Black
        '
        'frmAbbreviationDatabaseEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(996, 549)
        Me.Controls.Add(Me.GroupBoxEdit)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.MainMenu1)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MainMenu1
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MinimizeBox = False
        Me.Name = "frmAbbreviationDatabaseEdit"
        Me.Text = "Edit Abbreviation Database"
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.GroupBoxEdit.ResumeLayout(False)
        Me.GroupBoxEdit.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents txtAbbreviation As System.Windows.Forms.TextBox
    Friend WithEvents txtExpansion As System.Windows.Forms.TextBox
    Friend WithEvents cmdSaveEdits As System.Windows.Forms.Button
    Friend WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuEditMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GridToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGridCustomize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuValidate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFindDup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCheckParse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdCancelEdits As System.Windows.Forms.Button
    Friend WithEvents lblHeaderExpansion As System.Windows.Forms.Label
    Friend WithEvents lblHeaderAbbreviation As System.Windows.Forms.Label
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuEdit2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBoxEdit As csds2.GroupBoxEx
End Class
