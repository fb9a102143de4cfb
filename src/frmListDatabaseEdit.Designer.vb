Option Strict Off
Option Explicit On
Imports csds2
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmListDatabaseEdit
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
	Public WithEvents mnuAdd As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuDashExit As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEditMenu As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuXRef As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	Public WithEvents txtEditText As System.Windows.Forms.TextBox
	Public WithEvents optM As System.Windows.Forms.RadioButton
    Public WithEvents optP As System.Windows.Forms.RadioButton
    Public WithEvents optN As System.Windows.Forms.RadioButton
    Public WithEvents optF As System.Windows.Forms.RadioButton
    Public WithEvents optD As System.Windows.Forms.RadioButton
    Public WithEvents optY As System.Windows.Forms.RadioButton
    Public WithEvents optZ As System.Windows.Forms.RadioButton
    Public WithEvents optI As System.Windows.Forms.RadioButton
    Public WithEvents GroupBoxType As System.Windows.Forms.GroupBox
    Public WithEvents chkSpaceInvader As System.Windows.Forms.CheckBox
	Public WithEvents chkNoDivide As System.Windows.Forms.CheckBox
	Public WithEvents chkSexDependent As System.Windows.Forms.CheckBox
	Public WithEvents chkMirrorSame As System.Windows.Forms.CheckBox
	Public WithEvents chkLastPart As System.Windows.Forms.CheckBox
	Public WithEvents chkGarbage As System.Windows.Forms.CheckBox
	Public WithEvents chkFirstPart As System.Windows.Forms.CheckBox
	Public WithEvents chkRequiresFlow As System.Windows.Forms.CheckBox
	Public WithEvents chkAsymmetric As System.Windows.Forms.CheckBox
	Public WithEvents chkPseudoTwoDancer As System.Windows.Forms.CheckBox
	Public WithEvents chkSkipFlashcard As System.Windows.Forms.CheckBox
	Public WithEvents GroupBoxFlags As System.Windows.Forms.GroupBox
	Public WithEvents comboLevel As System.Windows.Forms.ComboBox
	Public WithEvents comboNDan As System.Windows.Forms.ComboBox
	Public WithEvents comboNPart As System.Windows.Forms.ComboBox
	Public WithEvents lblNoAccess As System.Windows.Forms.Label
	Public WithEvents lblHandle2 As System.Windows.Forms.Label
	Public WithEvents lblNDan2 As System.Windows.Forms.Label
	Public WithEvents lblNPart2 As System.Windows.Forms.Label
	Public WithEvents lblLevel2 As System.Windows.Forms.Label
	Public WithEvents lblCallName2 As System.Windows.Forms.Label
	Public WithEvents GroupBoxEdit As System.Windows.Forms.GroupBox
    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
	Public WithEvents lblInProgress As System.Windows.Forms.Label
    Friend WithEvents cmdSaveEdits As System.Windows.Forms.Button
    Friend WithEvents cmdCancelEdits As System.Windows.Forms.Button
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGridCustomize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtOrdinal As System.Windows.Forms.TextBox
    Public WithEvents lblOrdinal As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuEdit2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuXRef2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGlossary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtCoopWeek As System.Windows.Forms.TextBox
    Public WithEvents lblCoopWeek As System.Windows.Forms.Label
    Friend WithEvents txtCoopModule As System.Windows.Forms.TextBox
    Public WithEvents lblCoopModule As System.Windows.Forms.Label
    Friend WithEvents lblHandle3 As System.Windows.Forms.Label
    Friend WithEvents mnuViewDefinition As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewDefinition2 As System.Windows.Forms.ToolStripMenuItem
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuEditMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDashExit = New System.Windows.Forms.ToolStripSeparator
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem
        Me.GridToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGridCustomize = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuViewDefinition = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuGlossary = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuXRef = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBoxEdit = New System.Windows.Forms.GroupBox
        Me.lblHandle3 = New System.Windows.Forms.Label
        Me.txtOrdinal = New System.Windows.Forms.TextBox
        Me.txtCoopModule = New System.Windows.Forms.TextBox
        Me.lblCoopModule = New System.Windows.Forms.Label
        Me.txtCoopWeek = New System.Windows.Forms.TextBox
        Me.lblCoopWeek = New System.Windows.Forms.Label
        Me.lblOrdinal = New System.Windows.Forms.Label
        Me.txtEditText = New System.Windows.Forms.TextBox
        Me.GroupBoxType = New System.Windows.Forms.GroupBox
        Me.optM = New System.Windows.Forms.RadioButton
        Me.optP = New System.Windows.Forms.RadioButton
        Me.optN = New System.Windows.Forms.RadioButton
        Me.optF = New System.Windows.Forms.RadioButton
        Me.optD = New System.Windows.Forms.RadioButton
        Me.optY = New System.Windows.Forms.RadioButton
        Me.optZ = New System.Windows.Forms.RadioButton
        Me.optI = New System.Windows.Forms.RadioButton
        Me.GroupBoxFlags = New System.Windows.Forms.GroupBox
        Me.chkSpaceInvader = New System.Windows.Forms.CheckBox
        Me.chkNoDivide = New System.Windows.Forms.CheckBox
        Me.chkSexDependent = New System.Windows.Forms.CheckBox
        Me.chkMirrorSame = New System.Windows.Forms.CheckBox
        Me.chkLastPart = New System.Windows.Forms.CheckBox
        Me.chkGarbage = New System.Windows.Forms.CheckBox
        Me.chkFirstPart = New System.Windows.Forms.CheckBox
        Me.chkRequiresFlow = New System.Windows.Forms.CheckBox
        Me.chkAsymmetric = New System.Windows.Forms.CheckBox
        Me.chkPseudoTwoDancer = New System.Windows.Forms.CheckBox
        Me.chkSkipFlashcard = New System.Windows.Forms.CheckBox
        Me.comboLevel = New System.Windows.Forms.ComboBox
        Me.comboNDan = New System.Windows.Forms.ComboBox
        Me.comboNPart = New System.Windows.Forms.ComboBox
        Me.cmdSaveEdits = New System.Windows.Forms.Button
        Me.cmdCancelEdits = New System.Windows.Forms.Button
        Me.lblNoAccess = New System.Windows.Forms.Label
        Me.lblHandle2 = New System.Windows.Forms.Label
        Me.lblNDan2 = New System.Windows.Forms.Label
        Me.lblNPart2 = New System.Windows.Forms.Label
        Me.lblLevel2 = New System.Windows.Forms.Label
        Me.lblCallName2 = New System.Windows.Forms.Label
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip
        Me.lblInProgress = New System.Windows.Forms.Label
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuEdit2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDelete2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuViewDefinition2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuXRef2 = New System.Windows.Forms.ToolStripMenuItem
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.MainMenu1.SuspendLayout()
        Me.GroupBoxEdit.SuspendLayout()
        Me.GroupBoxType.SuspendLayout()
        Me.GroupBoxFlags.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditMenu, Me.GridToolStripMenuItem, Me.mnuTools})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MainMenu1.Size = New System.Drawing.Size(940, 28)
        Me.MainMenu1.TabIndex = 0
        '
        'mnuEditMenu
        '
        Me.mnuEditMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAdd, Me.mnuEdit, Me.mnuDelete, Me.mnuDashExit, Me.mnuClose})
        Me.mnuEditMenu.Name = "mnuEditMenu"
        Me.mnuEditMenu.Size = New System.Drawing.Size(47, 24)
        Me.mnuEditMenu.Text = "&Edit"
        '
        'mnuAdd
        '
        Me.mnuAdd.Name = "mnuAdd"
        Me.mnuAdd.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuAdd.Size = New System.Drawing.Size(281, 24)
        Me.mnuAdd.Text = "&New record"
        '
        'mnuEdit
        '
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuEdit.Size = New System.Drawing.Size(281, 24)
        Me.mnuEdit.Text = "&Edit selected record"
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mnuDelete.Size = New System.Drawing.Size(281, 24)
        Me.mnuDelete.Text = "&Delete selected record"
        '
        'mnuDashExit
        '
        Me.mnuDashExit.Name = "mnuDashExit"
        Me.mnuDashExit.Size = New System.Drawing.Size(278, 6)
        '
        'mnuClose
        '
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuClose.Size = New System.Drawing.Size(281, 24)
        Me.mnuClose.Text = "&Close"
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
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewDefinition, Me.ToolStripMenuItem3, Me.mnuGlossary, Me.ToolStripMenuItem2, Me.mnuXRef})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Size = New System.Drawing.Size(56, 24)
        Me.mnuTools.Text = "&Tools"
        '
        'mnuViewDefinition
        '
        Me.mnuViewDefinition.Name = "mnuViewDefinition"
        Me.mnuViewDefinition.Size = New System.Drawing.Size(280, 24)
        Me.mnuViewDefinition.Text = "View definition"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(277, 6)
        '
        'mnuGlossary
        '
        Me.mnuGlossary.Name = "mnuGlossary"
        Me.mnuGlossary.Size = New System.Drawing.Size(280, 24)
        Me.mnuGlossary.Text = "Glossary"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(277, 6)
        '
        'mnuXRef
        '
        Me.mnuXRef.Name = "mnuXRef"
        Me.mnuXRef.Size = New System.Drawing.Size(280, 24)
        Me.mnuXRef.Text = "Parse database cross reference"
        '
        'GroupBoxEdit
        '
        Me.GroupBoxEdit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupBoxEdit.Controls.Add(Me.lblHandle3)
        Me.GroupBoxEdit.Controls.Add(Me.txtOrdinal)
        Me.GroupBoxEdit.Controls.Add(Me.txtCoopModule)
        Me.GroupBoxEdit.Controls.Add(Me.lblCoopModule)
        Me.GroupBoxEdit.Controls.Add(Me.txtCoopWeek)
        Me.GroupBoxEdit.Controls.Add(Me.lblCoopWeek)
        Me.GroupBoxEdit.Controls.Add(Me.lblOrdinal)
        Me.GroupBoxEdit.Controls.Add(Me.txtEditText)
        Me.GroupBoxEdit.Controls.Add(Me.GroupBoxType)
        Me.GroupBoxEdit.Controls.Add(Me.GroupBoxFlags)
        Me.GroupBoxEdit.Controls.Add(Me.comboLevel)
        Me.GroupBoxEdit.Controls.Add(Me.comboNDan)
        Me.GroupBoxEdit.Controls.Add(Me.comboNPart)
        Me.GroupBoxEdit.Controls.Add(Me.cmdSaveEdits)
        Me.GroupBoxEdit.Controls.Add(Me.cmdCancelEdits)
        Me.GroupBoxEdit.Controls.Add(Me.lblNoAccess)
        Me.GroupBoxEdit.Controls.Add(Me.lblHandle2)
        Me.GroupBoxEdit.Controls.Add(Me.lblNDan2)
        Me.GroupBoxEdit.Controls.Add(Me.lblNPart2)
        Me.GroupBoxEdit.Controls.Add(Me.lblLevel2)
        Me.GroupBoxEdit.Controls.Add(Me.lblCallName2)
        Me.GroupBoxEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxEdit.Location = New System.Drawing.Point(11, 197)
        Me.GroupBoxEdit.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBoxEdit.Name = "GroupBoxEdit"
        Me.GroupBoxEdit.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxEdit.Size = New System.Drawing.Size(908, 331)
        Me.GroupBoxEdit.TabIndex = 3
        Me.GroupBoxEdit.TabStop = False
        Me.GroupBoxEdit.Text = "GroupBoxEdit"
        Me.GroupBoxEdit.Visible = False
        '
        'lblHandle3
        '
        Me.lblHandle3.AutoSize = True
        Me.lblHandle3.Location = New System.Drawing.Point(799, 32)
        Me.lblHandle3.Name = "lblHandle3"
        Me.lblHandle3.Size = New System.Drawing.Size(88, 20)
        Me.lblHandle3.TabIndex = 23
        Me.lblHandle3.Text = "lblHandle3"
        '
        'txtOrdinal
        '
        Me.txtOrdinal.Location = New System.Drawing.Point(799, 65)
        Me.txtOrdinal.Margin = New System.Windows.Forms.Padding(4)
        Me.txtOrdinal.MaxLength = 6
        Me.txtOrdinal.Name = "txtOrdinal"
        Me.txtOrdinal.Size = New System.Drawing.Size(85, 26)
        Me.txtOrdinal.TabIndex = 8
        '
        'txtCoopModule
        '
        Me.txtCoopModule.Location = New System.Drawing.Point(800, 171)
        Me.txtCoopModule.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCoopModule.MaxLength = 6
        Me.txtCoopModule.Name = "txtCoopModule"
        Me.txtCoopModule.Size = New System.Drawing.Size(85, 26)
        Me.txtCoopModule.TabIndex = 16
        '
        'lblCoopModule
        '
        Me.lblCoopModule.BackColor = System.Drawing.Color.Transparent
        Me.lblCoopModule.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCoopModule.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCoopModule.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCoopModule.Location = New System.Drawing.Point(673, 176)
        Me.lblCoopModule.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCoopModule.Name = "lblCoopModule"
        Me.lblCoopModule.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCoopModule.Size = New System.Drawing.Size(116, 21)
        Me.lblCoopModule.TabIndex = 15
        Me.lblCoopModule.Text = "Coop Module"
        Me.lblCoopModule.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtCoopWeek
        '
        Me.txtCoopWeek.Location = New System.Drawing.Point(802, 138)
        Me.txtCoopWeek.Margin = New System.Windows.Forms.Padding(4)
        Me.txtCoopWeek.MaxLength = 6
        Me.txtCoopWeek.Name = "txtCoopWeek"
        Me.txtCoopWeek.Size = New System.Drawing.Size(85, 26)
        Me.txtCoopWeek.TabIndex = 14
        '
        'lblCoopWeek
        '
        Me.lblCoopWeek.BackColor = System.Drawing.Color.Transparent
        Me.lblCoopWeek.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCoopWeek.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCoopWeek.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCoopWeek.Location = New System.Drawing.Point(675, 143)
        Me.lblCoopWeek.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCoopWeek.Name = "lblCoopWeek"
        Me.lblCoopWeek.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCoopWeek.Size = New System.Drawing.Size(116, 21)
        Me.lblCoopWeek.TabIndex = 13
        Me.lblCoopWeek.Text = "Coop Week"
        Me.lblCoopWeek.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblOrdinal
        '
        Me.lblOrdinal.BackColor = System.Drawing.Color.Transparent
        Me.lblOrdinal.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOrdinal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrdinal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblOrdinal.Location = New System.Drawing.Point(715, 70)
        Me.lblOrdinal.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblOrdinal.Name = "lblOrdinal"
        Me.lblOrdinal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOrdinal.Size = New System.Drawing.Size(76, 21)
        Me.lblOrdinal.TabIndex = 7
        Me.lblOrdinal.Text = "Ordinal"
        Me.lblOrdinal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtEditText
        '
        Me.txtEditText.AcceptsReturn = True
        Me.txtEditText.BackColor = System.Drawing.SystemColors.Window
        Me.txtEditText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEditText.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEditText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEditText.Location = New System.Drawing.Point(79, 30)
        Me.txtEditText.Margin = New System.Windows.Forms.Padding(4)
        Me.txtEditText.MaxLength = 0
        Me.txtEditText.Name = "txtEditText"
        Me.txtEditText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEditText.Size = New System.Drawing.Size(584, 26)
        Me.txtEditText.TabIndex = 1
        Me.txtEditText.Text = "txtEditText"
        '
        'GroupBoxType
        '
        Me.GroupBoxType.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GroupBoxType.Controls.Add(Me.optM)
        Me.GroupBoxType.Controls.Add(Me.optP)
        Me.GroupBoxType.Controls.Add(Me.optN)
        Me.GroupBoxType.Controls.Add(Me.optF)
        Me.GroupBoxType.Controls.Add(Me.optD)
        Me.GroupBoxType.Controls.Add(Me.optY)
        Me.GroupBoxType.Controls.Add(Me.optZ)
        Me.GroupBoxType.Controls.Add(Me.optI)
        Me.GroupBoxType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxType.Location = New System.Drawing.Point(21, 69)
        Me.GroupBoxType.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBoxType.Name = "GroupBoxType"
        Me.GroupBoxType.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxType.Size = New System.Drawing.Size(216, 198)
        Me.GroupBoxType.TabIndex = 2
        Me.GroupBoxType.TabStop = False
        Me.GroupBoxType.Text = "&Type"
        '
        'optM
        '
        Me.optM.BackColor = System.Drawing.Color.Transparent
        Me.optM.Cursor = System.Windows.Forms.Cursors.Default
        Me.optM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optM.Location = New System.Drawing.Point(22, 147)
        Me.optM.Margin = New System.Windows.Forms.Padding(4)
        Me.optM.Name = "optM"
        Me.optM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optM.Size = New System.Drawing.Size(176, 20)
        Me.optM.TabIndex = 7
        Me.optM.TabStop = True
        Me.optM.Text = "Meta-Concept  (M)"
        Me.optM.UseVisualStyleBackColor = False
        '
        'optP
        '
        Me.optP.BackColor = System.Drawing.Color.Transparent
        Me.optP.Cursor = System.Windows.Forms.Cursors.Default
        Me.optP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optP.Location = New System.Drawing.Point(22, 107)
        Me.optP.Margin = New System.Windows.Forms.Padding(4)
        Me.optP.Name = "optP"
        Me.optP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optP.Size = New System.Drawing.Size(140, 20)
        Me.optP.TabIndex = 4
        Me.optP.TabStop = True
        Me.optP.Text = "Pseudo-call  (P)"
        Me.optP.UseVisualStyleBackColor = False
        '
        'optN
        '
        Me.optN.BackColor = System.Drawing.Color.Transparent
        Me.optN.Cursor = System.Windows.Forms.Cursors.Default
        Me.optN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optN.Location = New System.Drawing.Point(22, 88)
        Me.optN.Margin = New System.Windows.Forms.Padding(4)
        Me.optN.Name = "optN"
        Me.optN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optN.Size = New System.Drawing.Size(140, 20)
        Me.optN.TabIndex = 3
        Me.optN.TabStop = True
        Me.optN.Text = "Call  (N)"
        Me.optN.UseVisualStyleBackColor = False
        '
        'optF
        '
        Me.optF.BackColor = System.Drawing.Color.Transparent
        Me.optF.Cursor = System.Windows.Forms.Cursors.Default
        Me.optF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optF.Location = New System.Drawing.Point(22, 48)
        Me.optF.Margin = New System.Windows.Forms.Padding(4)
        Me.optF.Name = "optF"
        Me.optF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optF.Size = New System.Drawing.Size(140, 20)
        Me.optF.TabIndex = 1
        Me.optF.TabStop = True
        Me.optF.Text = "Formation  (F)"
        Me.optF.UseVisualStyleBackColor = False
        '
        'optD
        '
        Me.optD.BackColor = System.Drawing.Color.Transparent
        Me.optD.Cursor = System.Windows.Forms.Cursors.Default
        Me.optD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optD.Location = New System.Drawing.Point(22, 29)
        Me.optD.Margin = New System.Windows.Forms.Padding(4)
        Me.optD.Name = "optD"
        Me.optD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optD.Size = New System.Drawing.Size(140, 20)
        Me.optD.TabIndex = 0
        Me.optD.TabStop = True
        Me.optD.Text = "Direction  (D)"
        Me.optD.UseVisualStyleBackColor = False
        '
        'optY
        '
        Me.optY.BackColor = System.Drawing.Color.Transparent
        Me.optY.Cursor = System.Windows.Forms.Cursors.Default
        Me.optY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optY.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optY.Location = New System.Drawing.Point(22, 127)
        Me.optY.Margin = New System.Windows.Forms.Padding(4)
        Me.optY.Name = "optY"
        Me.optY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optY.Size = New System.Drawing.Size(140, 20)
        Me.optY.TabIndex = 6
        Me.optY.TabStop = True
        Me.optY.Text = "Concept  (Y)"
        Me.optY.UseVisualStyleBackColor = False
        '
        'optZ
        '
        Me.optZ.BackColor = System.Drawing.Color.Transparent
        Me.optZ.Cursor = System.Windows.Forms.Cursors.Default
        Me.optZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optZ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optZ.Location = New System.Drawing.Point(22, 167)
        Me.optZ.Margin = New System.Windows.Forms.Padding(4)
        Me.optZ.Name = "optZ"
        Me.optZ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optZ.Size = New System.Drawing.Size(140, 20)
        Me.optZ.TabIndex = 0
        Me.optZ.TabStop = True
        Me.optZ.Text = "Numeric  (Z)"
        Me.optZ.UseVisualStyleBackColor = False
        '
        'optI
        '
        Me.optI.BackColor = System.Drawing.Color.Transparent
        Me.optI.Cursor = System.Windows.Forms.Cursors.Default
        Me.optI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optI.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optI.Location = New System.Drawing.Point(22, 68)
        Me.optI.Margin = New System.Windows.Forms.Padding(4)
        Me.optI.Name = "optI"
        Me.optI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optI.Size = New System.Drawing.Size(140, 20)
        Me.optI.TabIndex = 2
        Me.optI.TabStop = True
        Me.optI.Text = "Identifier  (I)"
        Me.optI.UseVisualStyleBackColor = False
        '
        'GroupBoxFlags
        '
        Me.GroupBoxFlags.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBoxFlags.Controls.Add(Me.chkSpaceInvader)
        Me.GroupBoxFlags.Controls.Add(Me.chkNoDivide)
        Me.GroupBoxFlags.Controls.Add(Me.chkSexDependent)
        Me.GroupBoxFlags.Controls.Add(Me.chkMirrorSame)
        Me.GroupBoxFlags.Controls.Add(Me.chkLastPart)
        Me.GroupBoxFlags.Controls.Add(Me.chkGarbage)
        Me.GroupBoxFlags.Controls.Add(Me.chkFirstPart)
        Me.GroupBoxFlags.Controls.Add(Me.chkRequiresFlow)
        Me.GroupBoxFlags.Controls.Add(Me.chkAsymmetric)
        Me.GroupBoxFlags.Controls.Add(Me.chkPseudoTwoDancer)
        Me.GroupBoxFlags.Controls.Add(Me.chkSkipFlashcard)
        Me.GroupBoxFlags.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxFlags.Location = New System.Drawing.Point(245, 69)
        Me.GroupBoxFlags.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBoxFlags.Name = "GroupBoxFlags"
        Me.GroupBoxFlags.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxFlags.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxFlags.Size = New System.Drawing.Size(419, 159)
        Me.GroupBoxFlags.TabIndex = 3
        Me.GroupBoxFlags.TabStop = False
        Me.GroupBoxFlags.Text = "&Flags"
        '
        'chkSpaceInvader
        '
        Me.chkSpaceInvader.BackColor = System.Drawing.Color.Transparent
        Me.chkSpaceInvader.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSpaceInvader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSpaceInvader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSpaceInvader.Location = New System.Drawing.Point(21, 89)
        Me.chkSpaceInvader.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSpaceInvader.Name = "chkSpaceInvader"
        Me.chkSpaceInvader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSpaceInvader.Size = New System.Drawing.Size(183, 20)
        Me.chkSpaceInvader.TabIndex = 3
        Me.chkSpaceInvader.Text = "Space invader  (I)"
        Me.chkSpaceInvader.UseVisualStyleBackColor = False
        '
        'chkNoDivide
        '
        Me.chkNoDivide.BackColor = System.Drawing.Color.Transparent
        Me.chkNoDivide.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNoDivide.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNoDivide.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNoDivide.Location = New System.Drawing.Point(217, 89)
        Me.chkNoDivide.Margin = New System.Windows.Forms.Padding(4)
        Me.chkNoDivide.Name = "chkNoDivide"
        Me.chkNoDivide.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNoDivide.Size = New System.Drawing.Size(151, 20)
        Me.chkNoDivide.TabIndex = 9
        Me.chkNoDivide.Text = "No divide  (Z)"
        Me.chkNoDivide.UseVisualStyleBackColor = False
        '
        'chkSexDependent
        '
        Me.chkSexDependent.BackColor = System.Drawing.Color.Transparent
        Me.chkSexDependent.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSexDependent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSexDependent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSexDependent.Location = New System.Drawing.Point(217, 69)
        Me.chkSexDependent.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSexDependent.Name = "chkSexDependent"
        Me.chkSexDependent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSexDependent.Size = New System.Drawing.Size(180, 20)
        Me.chkSexDependent.TabIndex = 8
        Me.chkSexDependent.Text = "Sex dependent  (S)"
        Me.chkSexDependent.UseVisualStyleBackColor = False
        '
        'chkMirrorSame
        '
        Me.chkMirrorSame.BackColor = System.Drawing.Color.Transparent
        Me.chkMirrorSame.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMirrorSame.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMirrorSame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMirrorSame.Location = New System.Drawing.Point(217, 30)
        Me.chkMirrorSame.Margin = New System.Windows.Forms.Padding(4)
        Me.chkMirrorSame.Name = "chkMirrorSame"
        Me.chkMirrorSame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMirrorSame.Size = New System.Drawing.Size(168, 20)
        Me.chkMirrorSame.TabIndex = 6
        Me.chkMirrorSame.Text = "Mirror same  (M)"
        Me.chkMirrorSame.UseVisualStyleBackColor = False
        '
        'chkLastPart
        '
        Me.chkLastPart.BackColor = System.Drawing.Color.Transparent
        Me.chkLastPart.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLastPart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLastPart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLastPart.Location = New System.Drawing.Point(21, 108)
        Me.chkLastPart.Margin = New System.Windows.Forms.Padding(4)
        Me.chkLastPart.Name = "chkLastPart"
        Me.chkLastPart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLastPart.Size = New System.Drawing.Size(151, 20)
        Me.chkLastPart.TabIndex = 4
        Me.chkLastPart.Text = "Last part  (L)"
        Me.chkLastPart.UseVisualStyleBackColor = False
        '
        'chkGarbage
        '
        Me.chkGarbage.BackColor = System.Drawing.Color.Transparent
        Me.chkGarbage.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGarbage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGarbage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGarbage.Location = New System.Drawing.Point(21, 49)
        Me.chkGarbage.Margin = New System.Windows.Forms.Padding(4)
        Me.chkGarbage.Name = "chkGarbage"
        Me.chkGarbage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGarbage.Size = New System.Drawing.Size(151, 20)
        Me.chkGarbage.TabIndex = 1
        Me.chkGarbage.Text = "Garbage  (G)"
        Me.chkGarbage.UseVisualStyleBackColor = False
        '
        'chkFirstPart
        '
        Me.chkFirstPart.BackColor = System.Drawing.Color.Transparent
        Me.chkFirstPart.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFirstPart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFirstPart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFirstPart.Location = New System.Drawing.Point(21, 30)
        Me.chkFirstPart.Margin = New System.Windows.Forms.Padding(4)
        Me.chkFirstPart.Name = "chkFirstPart"
        Me.chkFirstPart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFirstPart.Size = New System.Drawing.Size(151, 20)
        Me.chkFirstPart.TabIndex = 0
        Me.chkFirstPart.Text = "First part  (F)"
        Me.chkFirstPart.UseVisualStyleBackColor = False
        '
        'chkRequiresFlow
        '
        Me.chkRequiresFlow.BackColor = System.Drawing.Color.Transparent
        Me.chkRequiresFlow.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRequiresFlow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRequiresFlow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRequiresFlow.Location = New System.Drawing.Point(217, 49)
        Me.chkRequiresFlow.Margin = New System.Windows.Forms.Padding(4)
        Me.chkRequiresFlow.Name = "chkRequiresFlow"
        Me.chkRequiresFlow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRequiresFlow.Size = New System.Drawing.Size(180, 20)
        Me.chkRequiresFlow.TabIndex = 7
        Me.chkRequiresFlow.Text = "Requires flow  (R)"
        Me.chkRequiresFlow.UseVisualStyleBackColor = False
        '
        'chkAsymmetric
        '
        Me.chkAsymmetric.BackColor = System.Drawing.Color.Transparent
        Me.chkAsymmetric.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAsymmetric.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAsymmetric.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAsymmetric.Location = New System.Drawing.Point(21, 69)
        Me.chkAsymmetric.Margin = New System.Windows.Forms.Padding(4)
        Me.chkAsymmetric.Name = "chkAsymmetric"
        Me.chkAsymmetric.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAsymmetric.Size = New System.Drawing.Size(151, 20)
        Me.chkAsymmetric.TabIndex = 2
        Me.chkAsymmetric.Text = "Asymmetric  (A)"
        Me.chkAsymmetric.UseVisualStyleBackColor = False
        '
        'chkPseudoTwoDancer
        '
        Me.chkPseudoTwoDancer.BackColor = System.Drawing.Color.Transparent
        Me.chkPseudoTwoDancer.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPseudoTwoDancer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPseudoTwoDancer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPseudoTwoDancer.Location = New System.Drawing.Point(217, 108)
        Me.chkPseudoTwoDancer.Margin = New System.Windows.Forms.Padding(4)
        Me.chkPseudoTwoDancer.Name = "chkPseudoTwoDancer"
        Me.chkPseudoTwoDancer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPseudoTwoDancer.Size = New System.Drawing.Size(197, 20)
        Me.chkPseudoTwoDancer.TabIndex = 10
        Me.chkPseudoTwoDancer.Text = "Pseudo 2-dancer  (2)"
        Me.chkPseudoTwoDancer.UseVisualStyleBackColor = False
        '
        'chkSkipFlashcard
        '
        Me.chkSkipFlashcard.BackColor = System.Drawing.Color.Transparent
        Me.chkSkipFlashcard.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSkipFlashcard.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSkipFlashcard.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSkipFlashcard.Location = New System.Drawing.Point(21, 128)
        Me.chkSkipFlashcard.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSkipFlashcard.Name = "chkSkipFlashcard"
        Me.chkSkipFlashcard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSkipFlashcard.Size = New System.Drawing.Size(183, 20)
        Me.chkSkipFlashcard.TabIndex = 5
        Me.chkSkipFlashcard.Text = "Skip flashcard  (K)"
        Me.chkSkipFlashcard.UseVisualStyleBackColor = False
        '
        'comboLevel
        '
        Me.comboLevel.BackColor = System.Drawing.SystemColors.Window
        Me.comboLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboLevel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboLevel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboLevel.Location = New System.Drawing.Point(800, 99)
        Me.comboLevel.Margin = New System.Windows.Forms.Padding(4)
        Me.comboLevel.Name = "comboLevel"
        Me.comboLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboLevel.Size = New System.Drawing.Size(85, 28)
        Me.comboLevel.TabIndex = 10
        '
        'comboNDan
        '
        Me.comboNDan.BackColor = System.Drawing.SystemColors.Window
        Me.comboNDan.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboNDan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboNDan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboNDan.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboNDan.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboNDan.Location = New System.Drawing.Point(800, 239)
        Me.comboNDan.Margin = New System.Windows.Forms.Padding(4)
        Me.comboNDan.Name = "comboNDan"
        Me.comboNDan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboNDan.Size = New System.Drawing.Size(85, 28)
        Me.comboNDan.TabIndex = 20
        '
        'comboNPart
        '
        Me.comboNPart.BackColor = System.Drawing.SystemColors.Window
        Me.comboNPart.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboNPart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboNPart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.comboNPart.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboNPart.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboNPart.Location = New System.Drawing.Point(800, 205)
        Me.comboNPart.Margin = New System.Windows.Forms.Padding(4)
        Me.comboNPart.Name = "comboNPart"
        Me.comboNPart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboNPart.Size = New System.Drawing.Size(85, 28)
        Me.comboNPart.TabIndex = 18
        '
        'cmdSaveEdits
        '
        Me.cmdSaveEdits.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSaveEdits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveEdits.Location = New System.Drawing.Point(663, 282)
        Me.cmdSaveEdits.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSaveEdits.Name = "cmdSaveEdits"
        Me.cmdSaveEdits.Size = New System.Drawing.Size(108, 31)
        Me.cmdSaveEdits.TabIndex = 21
        Me.cmdSaveEdits.Text = " &Save"
        Me.cmdSaveEdits.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSaveEdits.UseVisualStyleBackColor = False
        '
        'cmdCancelEdits
        '
        Me.cmdCancelEdits.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancelEdits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelEdits.Location = New System.Drawing.Point(779, 282)
        Me.cmdCancelEdits.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCancelEdits.Name = "cmdCancelEdits"
        Me.cmdCancelEdits.Size = New System.Drawing.Size(108, 31)
        Me.cmdCancelEdits.TabIndex = 22
        Me.cmdCancelEdits.Text = " &Cancel"
        Me.cmdCancelEdits.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancelEdits.UseVisualStyleBackColor = False
        '
        'lblNoAccess
        '
        Me.lblNoAccess.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblNoAccess.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNoAccess.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNoAccess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoAccess.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblNoAccess.Location = New System.Drawing.Point(245, 236)
        Me.lblNoAccess.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNoAccess.Name = "lblNoAccess"
        Me.lblNoAccess.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNoAccess.Size = New System.Drawing.Size(385, 31)
        Me.lblNoAccess.TabIndex = 4
        Me.lblNoAccess.Text = " You do not have privileges to edit the entire record "
        Me.lblNoAccess.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblHandle2
        '
        Me.lblHandle2.BackColor = System.Drawing.Color.Transparent
        Me.lblHandle2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHandle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHandle2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblHandle2.Location = New System.Drawing.Point(709, 34)
        Me.lblHandle2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHandle2.Name = "lblHandle2"
        Me.lblHandle2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHandle2.Size = New System.Drawing.Size(83, 21)
        Me.lblHandle2.TabIndex = 5
        Me.lblHandle2.Text = "Handle"
        Me.lblHandle2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNDan2
        '
        Me.lblNDan2.BackColor = System.Drawing.Color.Transparent
        Me.lblNDan2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNDan2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNDan2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblNDan2.Location = New System.Drawing.Point(672, 242)
        Me.lblNDan2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNDan2.Name = "lblNDan2"
        Me.lblNDan2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNDan2.Size = New System.Drawing.Size(119, 21)
        Me.lblNDan2.TabIndex = 19
        Me.lblNDan2.Text = "# of &Dancers"
        Me.lblNDan2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNPart2
        '
        Me.lblNPart2.BackColor = System.Drawing.Color.Transparent
        Me.lblNPart2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNPart2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNPart2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblNPart2.Location = New System.Drawing.Point(704, 208)
        Me.lblNPart2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNPart2.Name = "lblNPart2"
        Me.lblNPart2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNPart2.Size = New System.Drawing.Size(87, 21)
        Me.lblNPart2.TabIndex = 17
        Me.lblNPart2.Text = "# of &Parts"
        Me.lblNPart2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLevel2
        '
        Me.lblLevel2.BackColor = System.Drawing.Color.Transparent
        Me.lblLevel2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLevel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLevel2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblLevel2.Location = New System.Drawing.Point(715, 102)
        Me.lblLevel2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLevel2.Name = "lblLevel2"
        Me.lblLevel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLevel2.Size = New System.Drawing.Size(76, 21)
        Me.lblLevel2.TabIndex = 9
        Me.lblLevel2.Text = "&Level"
        Me.lblLevel2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCallName2
        '
        Me.lblCallName2.BackColor = System.Drawing.Color.Transparent
        Me.lblCallName2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCallName2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCallName2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblCallName2.Location = New System.Drawing.Point(21, 34)
        Me.lblCallName2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCallName2.Name = "lblCallName2"
        Me.lblCallName2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCallName2.Size = New System.Drawing.Size(49, 21)
        Me.lblCallName2.TabIndex = 0
        Me.lblCallName2.Text = "&Text"
        Me.lblCallName2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Toolbar1
        '
        Me.Toolbar1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Toolbar1.CanOverflow = False
        Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.None
        Me.Toolbar1.Location = New System.Drawing.Point(0, 49)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(111, 25)
        Me.Toolbar1.TabIndex = 1
        '
        'lblInProgress
        '
        Me.lblInProgress.AutoSize = True
        Me.lblInProgress.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblInProgress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblInProgress.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInProgress.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInProgress.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblInProgress.Location = New System.Drawing.Point(380, 566)
        Me.lblInProgress.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblInProgress.Name = "lblInProgress"
        Me.lblInProgress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInProgress.Size = New System.Drawing.Size(109, 22)
        Me.lblInProgress.TabIndex = 4
        Me.lblInProgress.Text = "lblInProgress"
        Me.lblInProgress.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblInProgress.Visible = False
        '
        'GridControl1
        '
        Me.GridControl1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Location = New System.Drawing.Point(29, 84)
        Me.GridControl1.LookAndFeel.SkinName = "Seven Classic"
        Me.GridControl1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
        Me.GridControl1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(460, 106)
        Me.GridControl1.TabIndex = 2
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEdit2, Me.mnuDelete2, Me.ToolStripMenuItem1, Me.mnuViewDefinition2, Me.ToolStripMenuItem4, Me.mnuXRef2})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(281, 112)
        '
        'mnuEdit2
        '
        Me.mnuEdit2.Name = "mnuEdit2"
        Me.mnuEdit2.Size = New System.Drawing.Size(280, 24)
        Me.mnuEdit2.Text = "Edit"
        '
        'mnuDelete2
        '
        Me.mnuDelete2.Name = "mnuDelete2"
        Me.mnuDelete2.Size = New System.Drawing.Size(280, 24)
        Me.mnuDelete2.Text = "Delete"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(277, 6)
        '
        'mnuViewDefinition2
        '
        Me.mnuViewDefinition2.Name = "mnuViewDefinition2"
        Me.mnuViewDefinition2.Size = New System.Drawing.Size(280, 24)
        Me.mnuViewDefinition2.Text = "View definition"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(277, 6)
        '
        'mnuXRef2
        '
        Me.mnuXRef2.Name = "mnuXRef2"
        Me.mnuXRef2.Size = New System.Drawing.Size(280, 24)
        Me.mnuXRef2.Text = "Parse database cross reference"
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
        'frmListDatabaseEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(940, 604)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.GroupBoxEdit)
        Me.Controls.Add(Me.Toolbar1)
        Me.Controls.Add(Me.lblInProgress)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(256, 156)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimizeBox = False
        Me.Name = "frmListDatabaseEdit"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Edit List Database"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.GroupBoxEdit.ResumeLayout(False)
        Me.GroupBoxEdit.PerformLayout()
        Me.GroupBoxType.ResumeLayout(False)
        Me.GroupBoxFlags.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
