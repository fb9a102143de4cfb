<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSnapExport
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
	Public WithEvents chkSearchOnAuthor As System.Windows.Forms.CheckBox
	Public WithEvents comboAuthor As System.Windows.Forms.ComboBox
	Public WithEvents optAuthorEqual As System.Windows.Forms.RadioButton
	Public WithEvents optAuthorNotEqual As System.Windows.Forms.RadioButton
	Public WithEvents panelAuthor As System.Windows.Forms.Panel
	Public WithEvents chkSearchOnTlm As System.Windows.Forms.CheckBox
	Public WithEvents lblLastModifiedTo As System.Windows.Forms.Label
	Public WithEvents panelTLM As System.Windows.Forms.Panel
	Public WithEvents GroupBoxOtherFields As System.Windows.Forms.GroupBox
	Public WithEvents optAsymmetricYes As System.Windows.Forms.RadioButton
	Public WithEvents optAsymmetricNo As System.Windows.Forms.RadioButton
	Public WithEvents chkSearchOnAsymmetric As System.Windows.Forms.CheckBox
	Public WithEvents PanelFlagAsymmetric As System.Windows.Forms.Panel
	Public WithEvents optDeletedNo As System.Windows.Forms.RadioButton
	Public WithEvents optDeletedYes As System.Windows.Forms.RadioButton
	Public WithEvents chkSearchOnDeleted As System.Windows.Forms.CheckBox
	Public WithEvents PanelFlagDeleted As System.Windows.Forms.Panel
	Public WithEvents optGetoutGenYes As System.Windows.Forms.RadioButton
	Public WithEvents optGetoutGenNo As System.Windows.Forms.RadioButton
	Public WithEvents chkSearchOnGetoutGen As System.Windows.Forms.CheckBox
	Public WithEvents PanelFlagGetoutGenerated As System.Windows.Forms.Panel
	Public WithEvents optHexNo As System.Windows.Forms.RadioButton
	Public WithEvents optHexYes As System.Windows.Forms.RadioButton
	Public WithEvents chkSearchOnHex As System.Windows.Forms.CheckBox
	Public WithEvents PanelFlagHex As System.Windows.Forms.Panel
	Public WithEvents optMirrorSameYes As System.Windows.Forms.RadioButton
	Public WithEvents optMirrorSameNo As System.Windows.Forms.RadioButton
	Public WithEvents chkSearchOnMirrorSame As System.Windows.Forms.CheckBox
	Public WithEvents PanelFlagMirrorSame As System.Windows.Forms.Panel
	Public WithEvents optResolveYes As System.Windows.Forms.RadioButton
	Public WithEvents optResolveNo As System.Windows.Forms.RadioButton
	Public WithEvents chkSearchOnResolve As System.Windows.Forms.CheckBox
	Public WithEvents PanelFlagResolve As System.Windows.Forms.Panel
	Public WithEvents optSexDepYes As System.Windows.Forms.RadioButton
	Public WithEvents optSexDepNo As System.Windows.Forms.RadioButton
	Public WithEvents chkSearchOnSexDep As System.Windows.Forms.CheckBox
	Public WithEvents PanelFlagSexDependent As System.Windows.Forms.Panel
	Public WithEvents optPrivateNo As System.Windows.Forms.RadioButton
	Public WithEvents optPrivateYes As System.Windows.Forms.RadioButton
	Public WithEvents chkSearchOnPrivate As System.Windows.Forms.CheckBox
	Public WithEvents PanelFlagPrivate As System.Windows.Forms.Panel
	Public WithEvents optProtectedYes As System.Windows.Forms.RadioButton
	Public WithEvents optProtectedNo As System.Windows.Forms.RadioButton
	Public WithEvents chkSearchOnProtected As System.Windows.Forms.CheckBox
	Public WithEvents PanelFlagProtected As System.Windows.Forms.Panel
	Public WithEvents optNoFuzzyYes As System.Windows.Forms.RadioButton
	Public WithEvents optNoFuzzyNo As System.Windows.Forms.RadioButton
	Public WithEvents chkSearchOnNoFuzzy As System.Windows.Forms.CheckBox
	Public WithEvents PanelFlagNoFuzzy As System.Windows.Forms.Panel
	Public WithEvents optNonStandardYes As System.Windows.Forms.RadioButton
	Public WithEvents optNonStandardNo As System.Windows.Forms.RadioButton
	Public WithEvents chkSearchOnNonStandard As System.Windows.Forms.CheckBox
	Public WithEvents PanelFlagNonStandard As System.Windows.Forms.Panel
	Public WithEvents optMasterIdNo As System.Windows.Forms.RadioButton
	Public WithEvents optMasterIdYes As System.Windows.Forms.RadioButton
	Public WithEvents chkSearchOnMasterId As System.Windows.Forms.CheckBox
	Public WithEvents PanelFlagHasMasterId As System.Windows.Forms.Panel
	Public WithEvents GroupBoxFlags As System.Windows.Forms.GroupBox
	Public WithEvents txtOutputFile As System.Windows.Forms.TextBox
	Public WithEvents txtEndRec As System.Windows.Forms.TextBox
	Public WithEvents txtStartRec As System.Windows.Forms.TextBox
	Public WithEvents lblNRecInRange As System.Windows.Forms.Label
	Public WithEvents lblOutputFileHeader As System.Windows.Forms.Label
	Public WithEvents lblEndRecHeader As System.Windows.Forms.Label
	Public WithEvents lblStartRecHeader As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container
Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
Me.lblViewStart = New System.Windows.Forms.LinkLabel()
Me.lblViewEnd = New System.Windows.Forms.LinkLabel()
Me.GroupBoxOtherFields = New System.Windows.Forms.GroupBox()
Me.chkSearchOnAuthor = New System.Windows.Forms.CheckBox()
Me.panelAuthor = New System.Windows.Forms.Panel()
Me.comboAuthor = New System.Windows.Forms.ComboBox()
Me.optAuthorEqual = New System.Windows.Forms.RadioButton()
Me.optAuthorNotEqual = New System.Windows.Forms.RadioButton()
Me.chkSearchOnTlm = New System.Windows.Forms.CheckBox()
Me.panelTLM = New System.Windows.Forms.Panel()
Me.dtDateEnd = New System.Windows.Forms.DateTimePicker()
Me.dtDateBegin = New System.Windows.Forms.DateTimePicker()
Me.lblLastModifiedTo = New System.Windows.Forms.Label()
Me.GroupBoxFlags = New System.Windows.Forms.GroupBox()
Me.PanelFlagAsymmetric = New System.Windows.Forms.Panel()
Me.optAsymmetricYes = New System.Windows.Forms.RadioButton()
Me.optAsymmetricNo = New System.Windows.Forms.RadioButton()
Me.chkSearchOnAsymmetric = New System.Windows.Forms.CheckBox()
Me.PanelFlagDeleted = New System.Windows.Forms.Panel()
Me.optDeletedNo = New System.Windows.Forms.RadioButton()
Me.optDeletedYes = New System.Windows.Forms.RadioButton()
Me.chkSearchOnDeleted = New System.Windows.Forms.CheckBox()
Me.PanelFlagGetoutGenerated = New System.Windows.Forms.Panel()
Me.optGetoutGenYes = New System.Windows.Forms.RadioButton()
Me.optGetoutGenNo = New System.Windows.Forms.RadioButton()
Me.chkSearchOnGetoutGen = New System.Windows.Forms.CheckBox()
Me.PanelFlagHex = New System.Windows.Forms.Panel()
Me.optHexNo = New System.Windows.Forms.RadioButton()
Me.optHexYes = New System.Windows.Forms.RadioButton()
Me.chkSearchOnHex = New System.Windows.Forms.CheckBox()
Me.PanelFlagMirrorSame = New System.Windows.Forms.Panel()
Me.optMirrorSameYes = New System.Windows.Forms.RadioButton()
Me.optMirrorSameNo = New System.Windows.Forms.RadioButton()
Me.chkSearchOnMirrorSame = New System.Windows.Forms.CheckBox()
Me.PanelFlagResolve = New System.Windows.Forms.Panel()
Me.optResolveYes = New System.Windows.Forms.RadioButton()
Me.optResolveNo = New System.Windows.Forms.RadioButton()
Me.chkSearchOnResolve = New System.Windows.Forms.CheckBox()
Me.PanelFlagSexDependent = New System.Windows.Forms.Panel()
Me.optSexDepYes = New System.Windows.Forms.RadioButton()
Me.optSexDepNo = New System.Windows.Forms.RadioButton()
Me.chkSearchOnSexDep = New System.Windows.Forms.CheckBox()
Me.PanelFlagPrivate = New System.Windows.Forms.Panel()
Me.optPrivateNo = New System.Windows.Forms.RadioButton()
Me.optPrivateYes = New System.Windows.Forms.RadioButton()
Me.chkSearchOnPrivate = New System.Windows.Forms.CheckBox()
Me.PanelFlagProtected = New System.Windows.Forms.Panel()
Me.optProtectedYes = New System.Windows.Forms.RadioButton()
Me.optProtectedNo = New System.Windows.Forms.RadioButton()
Me.chkSearchOnProtected = New System.Windows.Forms.CheckBox()
Me.PanelFlagNoFuzzy = New System.Windows.Forms.Panel()
Me.optNoFuzzyYes = New System.Windows.Forms.RadioButton()
Me.optNoFuzzyNo = New System.Windows.Forms.RadioButton()
Me.chkSearchOnNoFuzzy = New System.Windows.Forms.CheckBox()
Me.PanelFlagNonStandard = New System.Windows.Forms.Panel()
Me.optNonStandardYes = New System.Windows.Forms.RadioButton()
Me.optNonStandardNo = New System.Windows.Forms.RadioButton()
Me.chkSearchOnNonStandard = New System.Windows.Forms.CheckBox()
Me.PanelFlagHasMasterId = New System.Windows.Forms.Panel()
Me.optMasterIdNo = New System.Windows.Forms.RadioButton()
Me.optMasterIdYes = New System.Windows.Forms.RadioButton()
Me.chkSearchOnMasterId = New System.Windows.Forms.CheckBox()
Me.txtOutputFile = New System.Windows.Forms.TextBox()
Me.txtEndRec = New System.Windows.Forms.TextBox()
Me.txtStartRec = New System.Windows.Forms.TextBox()
Me.lblNRecInRange = New System.Windows.Forms.Label()
Me.lblOutputFileHeader = New System.Windows.Forms.Label()
Me.lblEndRecHeader = New System.Windows.Forms.Label()
Me.lblStartRecHeader = New System.Windows.Forms.Label()
Me.cmdCancel = New System.Windows.Forms.Button()
Me.cmdOK = New System.Windows.Forms.Button()
Me.cmdBrowse = New System.Windows.Forms.Button()
Me.cmdMin = New System.Windows.Forms.Button()
Me.cmdMax = New System.Windows.Forms.Button()
Me.cmdLastSorted = New System.Windows.Forms.Button()
Me.GroupBoxOtherFields.SuspendLayout()
Me.panelAuthor.SuspendLayout()
Me.panelTLM.SuspendLayout()
Me.GroupBoxFlags.SuspendLayout()
Me.PanelFlagAsymmetric.SuspendLayout()
Me.PanelFlagDeleted.SuspendLayout()
Me.PanelFlagGetoutGenerated.SuspendLayout()
Me.PanelFlagHex.SuspendLayout()
Me.PanelFlagMirrorSame.SuspendLayout()
Me.PanelFlagResolve.SuspendLayout()
Me.PanelFlagSexDependent.SuspendLayout()
Me.PanelFlagPrivate.SuspendLayout()
Me.PanelFlagProtected.SuspendLayout()
Me.PanelFlagNoFuzzy.SuspendLayout()
Me.PanelFlagNonStandard.SuspendLayout()
Me.PanelFlagHasMasterId.SuspendLayout()
Me.SuspendLayout()
'
'lblViewStart
'
Me.lblViewStart.AutoSize = True
Me.lblViewStart.BackColor = System.Drawing.SystemColors.Control
Me.lblViewStart.Font = New System.Drawing.Font("Tahoma", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblViewStart.Location = New System.Drawing.Point(621, 62)
Me.lblViewStart.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblViewStart.Name = "lblViewStart"
Me.lblViewStart.Size = New System.Drawing.Size(131, 17)
Me.lblViewStart.TabIndex = 15
Me.lblViewStart.TabStop = True
Me.lblViewStart.Text = "view Start Record"
'
'lblViewEnd
'
Me.lblViewEnd.AutoSize = True
Me.lblViewEnd.BackColor = System.Drawing.SystemColors.Control
Me.lblViewEnd.Font = New System.Drawing.Font("Tahoma", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblViewEnd.Location = New System.Drawing.Point(621, 103)
Me.lblViewEnd.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblViewEnd.Name = "lblViewEnd"
Me.lblViewEnd.Size = New System.Drawing.Size(123, 17)
Me.lblViewEnd.TabIndex = 16
Me.lblViewEnd.TabStop = True
Me.lblViewEnd.Text = "view End Record"
'
'GroupBoxOtherFields
'
Me.GroupBoxOtherFields.BackColor = System.Drawing.SystemColors.Control
Me.GroupBoxOtherFields.Controls.Add(Me.chkSearchOnAuthor)
Me.GroupBoxOtherFields.Controls.Add(Me.panelAuthor)
Me.GroupBoxOtherFields.Controls.Add(Me.chkSearchOnTlm)
Me.GroupBoxOtherFields.Controls.Add(Me.panelTLM)
Me.GroupBoxOtherFields.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.GroupBoxOtherFields.ForeColor = System.Drawing.SystemColors.ControlText
Me.GroupBoxOtherFields.Location = New System.Drawing.Point(384, 167)
Me.GroupBoxOtherFields.Margin = New System.Windows.Forms.Padding(4)
Me.GroupBoxOtherFields.Name = "GroupBoxOtherFields"
Me.GroupBoxOtherFields.Padding = New System.Windows.Forms.Padding(0)
Me.GroupBoxOtherFields.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.GroupBoxOtherFields.Size = New System.Drawing.Size(436, 198)
Me.GroupBoxOtherFields.TabIndex = 12
Me.GroupBoxOtherFields.TabStop = False
Me.GroupBoxOtherFields.Text = "Other Fields"
'
'chkSearchOnAuthor
'
Me.chkSearchOnAuthor.BackColor = System.Drawing.Color.Transparent
Me.chkSearchOnAuthor.Cursor = System.Windows.Forms.Cursors.Default
Me.chkSearchOnAuthor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkSearchOnAuthor.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkSearchOnAuthor.Location = New System.Drawing.Point(20, 30)
Me.chkSearchOnAuthor.Margin = New System.Windows.Forms.Padding(4)
Me.chkSearchOnAuthor.Name = "chkSearchOnAuthor"
Me.chkSearchOnAuthor.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkSearchOnAuthor.Size = New System.Drawing.Size(97, 21)
Me.chkSearchOnAuthor.TabIndex = 0
Me.chkSearchOnAuthor.Text = "Author"
Me.chkSearchOnAuthor.UseVisualStyleBackColor = False
'
'panelAuthor
'
Me.panelAuthor.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
Me.panelAuthor.Controls.Add(Me.comboAuthor)
Me.panelAuthor.Controls.Add(Me.optAuthorEqual)
Me.panelAuthor.Controls.Add(Me.optAuthorNotEqual)
Me.panelAuthor.Cursor = System.Windows.Forms.Cursors.Default
Me.panelAuthor.ForeColor = System.Drawing.SystemColors.ControlText
Me.panelAuthor.Location = New System.Drawing.Point(20, 54)
Me.panelAuthor.Margin = New System.Windows.Forms.Padding(4)
Me.panelAuthor.Name = "panelAuthor"
Me.panelAuthor.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.panelAuthor.Size = New System.Drawing.Size(300, 60)
Me.panelAuthor.TabIndex = 1
'
'comboAuthor
'
Me.comboAuthor.BackColor = System.Drawing.SystemColors.Window
Me.comboAuthor.Cursor = System.Windows.Forms.Cursors.Default
Me.comboAuthor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.comboAuthor.ForeColor = System.Drawing.SystemColors.WindowText
Me.comboAuthor.Location = New System.Drawing.Point(21, 25)
Me.comboAuthor.Margin = New System.Windows.Forms.Padding(4)
Me.comboAuthor.Name = "comboAuthor"
Me.comboAuthor.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.comboAuthor.Size = New System.Drawing.Size(267, 28)
Me.comboAuthor.Sorted = True
Me.comboAuthor.TabIndex = 2
'
'optAuthorEqual
'
Me.optAuthorEqual.BackColor = System.Drawing.Color.Transparent
Me.optAuthorEqual.Cursor = System.Windows.Forms.Cursors.Default
Me.optAuthorEqual.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optAuthorEqual.ForeColor = System.Drawing.SystemColors.ControlText
Me.optAuthorEqual.Location = New System.Drawing.Point(21, 0)
Me.optAuthorEqual.Margin = New System.Windows.Forms.Padding(4)
Me.optAuthorEqual.Name = "optAuthorEqual"
Me.optAuthorEqual.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optAuthorEqual.Size = New System.Drawing.Size(97, 21)
Me.optAuthorEqual.TabIndex = 0
Me.optAuthorEqual.TabStop = True
Me.optAuthorEqual.Text = "Equal to"
Me.optAuthorEqual.UseVisualStyleBackColor = False
'
'optAuthorNotEqual
'
Me.optAuthorNotEqual.BackColor = System.Drawing.Color.Transparent
Me.optAuthorNotEqual.Cursor = System.Windows.Forms.Cursors.Default
Me.optAuthorNotEqual.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optAuthorNotEqual.ForeColor = System.Drawing.SystemColors.ControlText
Me.optAuthorNotEqual.Location = New System.Drawing.Point(128, 0)
Me.optAuthorNotEqual.Margin = New System.Windows.Forms.Padding(4)
Me.optAuthorNotEqual.Name = "optAuthorNotEqual"
Me.optAuthorNotEqual.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optAuthorNotEqual.Size = New System.Drawing.Size(129, 21)
Me.optAuthorNotEqual.TabIndex = 1
Me.optAuthorNotEqual.TabStop = True
Me.optAuthorNotEqual.Text = "Not equal to"
Me.optAuthorNotEqual.UseVisualStyleBackColor = False
'
'chkSearchOnTlm
'
Me.chkSearchOnTlm.BackColor = System.Drawing.Color.Transparent
Me.chkSearchOnTlm.Cursor = System.Windows.Forms.Cursors.Default
Me.chkSearchOnTlm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkSearchOnTlm.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkSearchOnTlm.Location = New System.Drawing.Point(20, 118)
Me.chkSearchOnTlm.Margin = New System.Windows.Forms.Padding(4)
Me.chkSearchOnTlm.Name = "chkSearchOnTlm"
Me.chkSearchOnTlm.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkSearchOnTlm.Size = New System.Drawing.Size(289, 21)
Me.chkSearchOnTlm.TabIndex = 2
Me.chkSearchOnTlm.Text = "Last modified"
Me.chkSearchOnTlm.UseVisualStyleBackColor = False
'
'panelTLM
'
Me.panelTLM.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
Me.panelTLM.Controls.Add(Me.dtDateEnd)
Me.panelTLM.Controls.Add(Me.dtDateBegin)
Me.panelTLM.Controls.Add(Me.lblLastModifiedTo)
Me.panelTLM.Cursor = System.Windows.Forms.Cursors.Default
Me.panelTLM.ForeColor = System.Drawing.SystemColors.ControlText
Me.panelTLM.Location = New System.Drawing.Point(20, 138)
Me.panelTLM.Margin = New System.Windows.Forms.Padding(4)
Me.panelTLM.Name = "panelTLM"
Me.panelTLM.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.panelTLM.Size = New System.Drawing.Size(407, 50)
Me.panelTLM.TabIndex = 3
'
'dtDateEnd
'
Me.dtDateEnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.dtDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
Me.dtDateEnd.Location = New System.Drawing.Point(221, 9)
Me.dtDateEnd.Margin = New System.Windows.Forms.Padding(4)
Me.dtDateEnd.Name = "dtDateEnd"
Me.dtDateEnd.Size = New System.Drawing.Size(169, 26)
Me.dtDateEnd.TabIndex = 2
'
'dtDateBegin
'
Me.dtDateBegin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.dtDateBegin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
Me.dtDateBegin.Location = New System.Drawing.Point(20, 9)
Me.dtDateBegin.Margin = New System.Windows.Forms.Padding(4)
Me.dtDateBegin.Name = "dtDateBegin"
Me.dtDateBegin.Size = New System.Drawing.Size(169, 26)
Me.dtDateBegin.TabIndex = 0
'
'lblLastModifiedTo
'
Me.lblLastModifiedTo.BackColor = System.Drawing.Color.Transparent
Me.lblLastModifiedTo.Cursor = System.Windows.Forms.Cursors.Default
Me.lblLastModifiedTo.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblLastModifiedTo.Location = New System.Drawing.Point(185, 12)
Me.lblLastModifiedTo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblLastModifiedTo.Name = "lblLastModifiedTo"
Me.lblLastModifiedTo.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblLastModifiedTo.Size = New System.Drawing.Size(44, 21)
Me.lblLastModifiedTo.TabIndex = 1
Me.lblLastModifiedTo.Text = "to"
Me.lblLastModifiedTo.TextAlign = System.Drawing.ContentAlignment.TopCenter
'
'GroupBoxFlags
'
Me.GroupBoxFlags.BackColor = System.Drawing.SystemColors.Control
Me.GroupBoxFlags.Controls.Add(Me.PanelFlagAsymmetric)
Me.GroupBoxFlags.Controls.Add(Me.PanelFlagDeleted)
Me.GroupBoxFlags.Controls.Add(Me.PanelFlagGetoutGenerated)
Me.GroupBoxFlags.Controls.Add(Me.PanelFlagHex)
Me.GroupBoxFlags.Controls.Add(Me.PanelFlagMirrorSame)
Me.GroupBoxFlags.Controls.Add(Me.PanelFlagResolve)
Me.GroupBoxFlags.Controls.Add(Me.PanelFlagSexDependent)
Me.GroupBoxFlags.Controls.Add(Me.PanelFlagPrivate)
Me.GroupBoxFlags.Controls.Add(Me.PanelFlagProtected)
Me.GroupBoxFlags.Controls.Add(Me.PanelFlagNoFuzzy)
Me.GroupBoxFlags.Controls.Add(Me.PanelFlagNonStandard)
Me.GroupBoxFlags.Controls.Add(Me.PanelFlagHasMasterId)
Me.GroupBoxFlags.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.GroupBoxFlags.ForeColor = System.Drawing.SystemColors.ControlText
Me.GroupBoxFlags.Location = New System.Drawing.Point(21, 167)
Me.GroupBoxFlags.Margin = New System.Windows.Forms.Padding(4)
Me.GroupBoxFlags.Name = "GroupBoxFlags"
Me.GroupBoxFlags.Padding = New System.Windows.Forms.Padding(0)
Me.GroupBoxFlags.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.GroupBoxFlags.Size = New System.Drawing.Size(332, 407)
Me.GroupBoxFlags.TabIndex = 11
Me.GroupBoxFlags.TabStop = False
Me.GroupBoxFlags.Text = "Flags"
'
'PanelFlagAsymmetric
'
Me.PanelFlagAsymmetric.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
Me.PanelFlagAsymmetric.Controls.Add(Me.optAsymmetricYes)
Me.PanelFlagAsymmetric.Controls.Add(Me.optAsymmetricNo)
Me.PanelFlagAsymmetric.Controls.Add(Me.chkSearchOnAsymmetric)
Me.PanelFlagAsymmetric.Cursor = System.Windows.Forms.Cursors.Default
Me.PanelFlagAsymmetric.ForeColor = System.Drawing.SystemColors.ControlText
Me.PanelFlagAsymmetric.Location = New System.Drawing.Point(11, 167)
Me.PanelFlagAsymmetric.Margin = New System.Windows.Forms.Padding(4)
Me.PanelFlagAsymmetric.Name = "PanelFlagAsymmetric"
Me.PanelFlagAsymmetric.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.PanelFlagAsymmetric.Size = New System.Drawing.Size(311, 31)
Me.PanelFlagAsymmetric.TabIndex = 4
'
'optAsymmetricYes
'
Me.optAsymmetricYes.BackColor = System.Drawing.Color.Transparent
Me.optAsymmetricYes.Cursor = System.Windows.Forms.Cursors.Default
Me.optAsymmetricYes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optAsymmetricYes.ForeColor = System.Drawing.SystemColors.ControlText
Me.optAsymmetricYes.Location = New System.Drawing.Point(181, 0)
Me.optAsymmetricYes.Margin = New System.Windows.Forms.Padding(4)
Me.optAsymmetricYes.Name = "optAsymmetricYes"
Me.optAsymmetricYes.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optAsymmetricYes.Size = New System.Drawing.Size(65, 21)
Me.optAsymmetricYes.TabIndex = 1
Me.optAsymmetricYes.TabStop = True
Me.optAsymmetricYes.Text = "Yes"
Me.optAsymmetricYes.UseVisualStyleBackColor = False
'
'optAsymmetricNo
'
Me.optAsymmetricNo.BackColor = System.Drawing.Color.Transparent
Me.optAsymmetricNo.Cursor = System.Windows.Forms.Cursors.Default
Me.optAsymmetricNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optAsymmetricNo.ForeColor = System.Drawing.SystemColors.ControlText
Me.optAsymmetricNo.Location = New System.Drawing.Point(245, 0)
Me.optAsymmetricNo.Margin = New System.Windows.Forms.Padding(4)
Me.optAsymmetricNo.Name = "optAsymmetricNo"
Me.optAsymmetricNo.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optAsymmetricNo.Size = New System.Drawing.Size(55, 21)
Me.optAsymmetricNo.TabIndex = 2
Me.optAsymmetricNo.TabStop = True
Me.optAsymmetricNo.Text = "No"
Me.optAsymmetricNo.UseVisualStyleBackColor = False
'
'chkSearchOnAsymmetric
'
Me.chkSearchOnAsymmetric.BackColor = System.Drawing.Color.Transparent
Me.chkSearchOnAsymmetric.Cursor = System.Windows.Forms.Cursors.Default
Me.chkSearchOnAsymmetric.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkSearchOnAsymmetric.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkSearchOnAsymmetric.Location = New System.Drawing.Point(11, 0)
Me.chkSearchOnAsymmetric.Margin = New System.Windows.Forms.Padding(4)
Me.chkSearchOnAsymmetric.Name = "chkSearchOnAsymmetric"
Me.chkSearchOnAsymmetric.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkSearchOnAsymmetric.Size = New System.Drawing.Size(161, 21)
Me.chkSearchOnAsymmetric.TabIndex = 0
Me.chkSearchOnAsymmetric.Text = "Asymmetric"
Me.chkSearchOnAsymmetric.UseVisualStyleBackColor = False
'
'PanelFlagDeleted
'
Me.PanelFlagDeleted.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
Me.PanelFlagDeleted.Controls.Add(Me.optDeletedNo)
Me.PanelFlagDeleted.Controls.Add(Me.optDeletedYes)
Me.PanelFlagDeleted.Controls.Add(Me.chkSearchOnDeleted)
Me.PanelFlagDeleted.Cursor = System.Windows.Forms.Cursors.Default
Me.PanelFlagDeleted.ForeColor = System.Drawing.SystemColors.ControlText
Me.PanelFlagDeleted.Location = New System.Drawing.Point(11, 197)
Me.PanelFlagDeleted.Margin = New System.Windows.Forms.Padding(4)
Me.PanelFlagDeleted.Name = "PanelFlagDeleted"
Me.PanelFlagDeleted.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.PanelFlagDeleted.Size = New System.Drawing.Size(311, 31)
Me.PanelFlagDeleted.TabIndex = 5
'
'optDeletedNo
'
Me.optDeletedNo.BackColor = System.Drawing.Color.Transparent
Me.optDeletedNo.Cursor = System.Windows.Forms.Cursors.Default
Me.optDeletedNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optDeletedNo.ForeColor = System.Drawing.SystemColors.ControlText
Me.optDeletedNo.Location = New System.Drawing.Point(245, 0)
Me.optDeletedNo.Margin = New System.Windows.Forms.Padding(4)
Me.optDeletedNo.Name = "optDeletedNo"
Me.optDeletedNo.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optDeletedNo.Size = New System.Drawing.Size(55, 21)
Me.optDeletedNo.TabIndex = 2
Me.optDeletedNo.TabStop = True
Me.optDeletedNo.Text = "No"
Me.optDeletedNo.UseVisualStyleBackColor = False
'
'optDeletedYes
'
Me.optDeletedYes.BackColor = System.Drawing.Color.Transparent
Me.optDeletedYes.Cursor = System.Windows.Forms.Cursors.Default
Me.optDeletedYes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optDeletedYes.ForeColor = System.Drawing.SystemColors.ControlText
Me.optDeletedYes.Location = New System.Drawing.Point(181, 0)
Me.optDeletedYes.Margin = New System.Windows.Forms.Padding(4)
Me.optDeletedYes.Name = "optDeletedYes"
Me.optDeletedYes.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optDeletedYes.Size = New System.Drawing.Size(65, 21)
Me.optDeletedYes.TabIndex = 1
Me.optDeletedYes.TabStop = True
Me.optDeletedYes.Text = "Yes"
Me.optDeletedYes.UseVisualStyleBackColor = False
'
'chkSearchOnDeleted
'
Me.chkSearchOnDeleted.BackColor = System.Drawing.Color.Transparent
Me.chkSearchOnDeleted.Cursor = System.Windows.Forms.Cursors.Default
Me.chkSearchOnDeleted.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkSearchOnDeleted.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkSearchOnDeleted.Location = New System.Drawing.Point(11, 0)
Me.chkSearchOnDeleted.Margin = New System.Windows.Forms.Padding(4)
Me.chkSearchOnDeleted.Name = "chkSearchOnDeleted"
Me.chkSearchOnDeleted.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkSearchOnDeleted.Size = New System.Drawing.Size(161, 21)
Me.chkSearchOnDeleted.TabIndex = 0
Me.chkSearchOnDeleted.Text = "Deleted"
Me.chkSearchOnDeleted.UseVisualStyleBackColor = False
'
'PanelFlagGetoutGenerated
'
Me.PanelFlagGetoutGenerated.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
Me.PanelFlagGetoutGenerated.Controls.Add(Me.optGetoutGenYes)
Me.PanelFlagGetoutGenerated.Controls.Add(Me.optGetoutGenNo)
Me.PanelFlagGetoutGenerated.Controls.Add(Me.chkSearchOnGetoutGen)
Me.PanelFlagGetoutGenerated.Cursor = System.Windows.Forms.Cursors.Default
Me.PanelFlagGetoutGenerated.ForeColor = System.Drawing.SystemColors.ControlText
Me.PanelFlagGetoutGenerated.Location = New System.Drawing.Point(11, 226)
Me.PanelFlagGetoutGenerated.Margin = New System.Windows.Forms.Padding(4)
Me.PanelFlagGetoutGenerated.Name = "PanelFlagGetoutGenerated"
Me.PanelFlagGetoutGenerated.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.PanelFlagGetoutGenerated.Size = New System.Drawing.Size(311, 31)
Me.PanelFlagGetoutGenerated.TabIndex = 6
'
'optGetoutGenYes
'
Me.optGetoutGenYes.BackColor = System.Drawing.Color.Transparent
Me.optGetoutGenYes.Cursor = System.Windows.Forms.Cursors.Default
Me.optGetoutGenYes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optGetoutGenYes.ForeColor = System.Drawing.SystemColors.ControlText
Me.optGetoutGenYes.Location = New System.Drawing.Point(181, 0)
Me.optGetoutGenYes.Margin = New System.Windows.Forms.Padding(4)
Me.optGetoutGenYes.Name = "optGetoutGenYes"
Me.optGetoutGenYes.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optGetoutGenYes.Size = New System.Drawing.Size(65, 21)
Me.optGetoutGenYes.TabIndex = 1
Me.optGetoutGenYes.TabStop = True
Me.optGetoutGenYes.Text = "Yes"
Me.optGetoutGenYes.UseVisualStyleBackColor = False
'
'optGetoutGenNo
'
Me.optGetoutGenNo.BackColor = System.Drawing.Color.Transparent
Me.optGetoutGenNo.Cursor = System.Windows.Forms.Cursors.Default
Me.optGetoutGenNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optGetoutGenNo.ForeColor = System.Drawing.SystemColors.ControlText
Me.optGetoutGenNo.Location = New System.Drawing.Point(245, 0)
Me.optGetoutGenNo.Margin = New System.Windows.Forms.Padding(4)
Me.optGetoutGenNo.Name = "optGetoutGenNo"
Me.optGetoutGenNo.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optGetoutGenNo.Size = New System.Drawing.Size(55, 21)
Me.optGetoutGenNo.TabIndex = 2
Me.optGetoutGenNo.TabStop = True
Me.optGetoutGenNo.Text = "No"
Me.optGetoutGenNo.UseVisualStyleBackColor = False
'
'chkSearchOnGetoutGen
'
Me.chkSearchOnGetoutGen.BackColor = System.Drawing.Color.Transparent
Me.chkSearchOnGetoutGen.Cursor = System.Windows.Forms.Cursors.Default
Me.chkSearchOnGetoutGen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkSearchOnGetoutGen.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkSearchOnGetoutGen.Location = New System.Drawing.Point(11, 0)
Me.chkSearchOnGetoutGen.Margin = New System.Windows.Forms.Padding(4)
Me.chkSearchOnGetoutGen.Name = "chkSearchOnGetoutGen"
Me.chkSearchOnGetoutGen.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkSearchOnGetoutGen.Size = New System.Drawing.Size(175, 21)
Me.chkSearchOnGetoutGen.TabIndex = 0
Me.chkSearchOnGetoutGen.Text = "Getout generated"
Me.chkSearchOnGetoutGen.UseVisualStyleBackColor = False
'
'PanelFlagHex
'
Me.PanelFlagHex.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
Me.PanelFlagHex.Controls.Add(Me.optHexNo)
Me.PanelFlagHex.Controls.Add(Me.optHexYes)
Me.PanelFlagHex.Controls.Add(Me.chkSearchOnHex)
Me.PanelFlagHex.Cursor = System.Windows.Forms.Cursors.Default
Me.PanelFlagHex.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.PanelFlagHex.ForeColor = System.Drawing.SystemColors.ControlText
Me.PanelFlagHex.Location = New System.Drawing.Point(11, 256)
Me.PanelFlagHex.Margin = New System.Windows.Forms.Padding(4)
Me.PanelFlagHex.Name = "PanelFlagHex"
Me.PanelFlagHex.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.PanelFlagHex.Size = New System.Drawing.Size(311, 31)
Me.PanelFlagHex.TabIndex = 7
'
'optHexNo
'
Me.optHexNo.BackColor = System.Drawing.Color.Transparent
Me.optHexNo.Cursor = System.Windows.Forms.Cursors.Default
Me.optHexNo.ForeColor = System.Drawing.SystemColors.ControlText
Me.optHexNo.Location = New System.Drawing.Point(245, 0)
Me.optHexNo.Margin = New System.Windows.Forms.Padding(4)
Me.optHexNo.Name = "optHexNo"
Me.optHexNo.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optHexNo.Size = New System.Drawing.Size(55, 21)
Me.optHexNo.TabIndex = 2
Me.optHexNo.TabStop = True
Me.optHexNo.Text = "No"
Me.optHexNo.UseVisualStyleBackColor = False
'
'optHexYes
'
Me.optHexYes.BackColor = System.Drawing.Color.Transparent
Me.optHexYes.Cursor = System.Windows.Forms.Cursors.Default
Me.optHexYes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optHexYes.ForeColor = System.Drawing.SystemColors.ControlText
Me.optHexYes.Location = New System.Drawing.Point(181, 0)
Me.optHexYes.Margin = New System.Windows.Forms.Padding(4)
Me.optHexYes.Name = "optHexYes"
Me.optHexYes.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optHexYes.Size = New System.Drawing.Size(65, 21)
Me.optHexYes.TabIndex = 1
Me.optHexYes.TabStop = True
Me.optHexYes.Text = "Yes"
Me.optHexYes.UseVisualStyleBackColor = False
'
'chkSearchOnHex
'
Me.chkSearchOnHex.BackColor = System.Drawing.Color.Transparent
Me.chkSearchOnHex.Cursor = System.Windows.Forms.Cursors.Default
Me.chkSearchOnHex.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkSearchOnHex.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkSearchOnHex.Location = New System.Drawing.Point(11, 0)
Me.chkSearchOnHex.Margin = New System.Windows.Forms.Padding(4)
Me.chkSearchOnHex.Name = "chkSearchOnHex"
Me.chkSearchOnHex.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkSearchOnHex.Size = New System.Drawing.Size(161, 21)
Me.chkSearchOnHex.TabIndex = 0
Me.chkSearchOnHex.Text = "Hex squares"
Me.chkSearchOnHex.UseVisualStyleBackColor = False
'
'PanelFlagMirrorSame
'
Me.PanelFlagMirrorSame.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
Me.PanelFlagMirrorSame.Controls.Add(Me.optMirrorSameYes)
Me.PanelFlagMirrorSame.Controls.Add(Me.optMirrorSameNo)
Me.PanelFlagMirrorSame.Controls.Add(Me.chkSearchOnMirrorSame)
Me.PanelFlagMirrorSame.Cursor = System.Windows.Forms.Cursors.Default
Me.PanelFlagMirrorSame.ForeColor = System.Drawing.SystemColors.ControlText
Me.PanelFlagMirrorSame.Location = New System.Drawing.Point(11, 286)
Me.PanelFlagMirrorSame.Margin = New System.Windows.Forms.Padding(4)
Me.PanelFlagMirrorSame.Name = "PanelFlagMirrorSame"
Me.PanelFlagMirrorSame.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.PanelFlagMirrorSame.Size = New System.Drawing.Size(311, 31)
Me.PanelFlagMirrorSame.TabIndex = 8
'
'optMirrorSameYes
'
Me.optMirrorSameYes.BackColor = System.Drawing.Color.Transparent
Me.optMirrorSameYes.Cursor = System.Windows.Forms.Cursors.Default
Me.optMirrorSameYes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optMirrorSameYes.ForeColor = System.Drawing.SystemColors.ControlText
Me.optMirrorSameYes.Location = New System.Drawing.Point(181, 0)
Me.optMirrorSameYes.Margin = New System.Windows.Forms.Padding(4)
Me.optMirrorSameYes.Name = "optMirrorSameYes"
Me.optMirrorSameYes.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optMirrorSameYes.Size = New System.Drawing.Size(65, 21)
Me.optMirrorSameYes.TabIndex = 1
Me.optMirrorSameYes.TabStop = True
Me.optMirrorSameYes.Text = "Yes"
Me.optMirrorSameYes.UseVisualStyleBackColor = False
'
'optMirrorSameNo
'
Me.optMirrorSameNo.BackColor = System.Drawing.Color.Transparent
Me.optMirrorSameNo.Cursor = System.Windows.Forms.Cursors.Default
Me.optMirrorSameNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optMirrorSameNo.ForeColor = System.Drawing.SystemColors.ControlText
Me.optMirrorSameNo.Location = New System.Drawing.Point(245, 0)
Me.optMirrorSameNo.Margin = New System.Windows.Forms.Padding(4)
Me.optMirrorSameNo.Name = "optMirrorSameNo"
Me.optMirrorSameNo.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optMirrorSameNo.Size = New System.Drawing.Size(55, 21)
Me.optMirrorSameNo.TabIndex = 2
Me.optMirrorSameNo.TabStop = True
Me.optMirrorSameNo.Text = "No"
Me.optMirrorSameNo.UseVisualStyleBackColor = False
'
'chkSearchOnMirrorSame
'
Me.chkSearchOnMirrorSame.BackColor = System.Drawing.Color.Transparent
Me.chkSearchOnMirrorSame.Cursor = System.Windows.Forms.Cursors.Default
Me.chkSearchOnMirrorSame.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkSearchOnMirrorSame.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkSearchOnMirrorSame.Location = New System.Drawing.Point(11, 0)
Me.chkSearchOnMirrorSame.Margin = New System.Windows.Forms.Padding(4)
Me.chkSearchOnMirrorSame.Name = "chkSearchOnMirrorSame"
Me.chkSearchOnMirrorSame.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkSearchOnMirrorSame.Size = New System.Drawing.Size(161, 21)
Me.chkSearchOnMirrorSame.TabIndex = 0
Me.chkSearchOnMirrorSame.Text = "Mirror same"
Me.chkSearchOnMirrorSame.UseVisualStyleBackColor = False
'
'PanelFlagResolve
'
Me.PanelFlagResolve.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
Me.PanelFlagResolve.Controls.Add(Me.optResolveYes)
Me.PanelFlagResolve.Controls.Add(Me.optResolveNo)
Me.PanelFlagResolve.Controls.Add(Me.chkSearchOnResolve)
Me.PanelFlagResolve.Cursor = System.Windows.Forms.Cursors.Default
Me.PanelFlagResolve.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.PanelFlagResolve.ForeColor = System.Drawing.SystemColors.ControlText
Me.PanelFlagResolve.Location = New System.Drawing.Point(11, 315)
Me.PanelFlagResolve.Margin = New System.Windows.Forms.Padding(4)
Me.PanelFlagResolve.Name = "PanelFlagResolve"
Me.PanelFlagResolve.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.PanelFlagResolve.Size = New System.Drawing.Size(311, 31)
Me.PanelFlagResolve.TabIndex = 9
'
'optResolveYes
'
Me.optResolveYes.BackColor = System.Drawing.Color.Transparent
Me.optResolveYes.Cursor = System.Windows.Forms.Cursors.Default
Me.optResolveYes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optResolveYes.ForeColor = System.Drawing.SystemColors.ControlText
Me.optResolveYes.Location = New System.Drawing.Point(181, 0)
Me.optResolveYes.Margin = New System.Windows.Forms.Padding(4)
Me.optResolveYes.Name = "optResolveYes"
Me.optResolveYes.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optResolveYes.Size = New System.Drawing.Size(65, 21)
Me.optResolveYes.TabIndex = 1
Me.optResolveYes.TabStop = True
Me.optResolveYes.Text = "Yes"
Me.optResolveYes.UseVisualStyleBackColor = False
'
'optResolveNo
'
Me.optResolveNo.BackColor = System.Drawing.Color.Transparent
Me.optResolveNo.Cursor = System.Windows.Forms.Cursors.Default
Me.optResolveNo.ForeColor = System.Drawing.SystemColors.ControlText
Me.optResolveNo.Location = New System.Drawing.Point(245, 0)
Me.optResolveNo.Margin = New System.Windows.Forms.Padding(4)
Me.optResolveNo.Name = "optResolveNo"
Me.optResolveNo.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optResolveNo.Size = New System.Drawing.Size(55, 21)
Me.optResolveNo.TabIndex = 2
Me.optResolveNo.TabStop = True
Me.optResolveNo.Text = "No"
Me.optResolveNo.UseVisualStyleBackColor = False
'
'chkSearchOnResolve
'
Me.chkSearchOnResolve.BackColor = System.Drawing.Color.Transparent
Me.chkSearchOnResolve.Cursor = System.Windows.Forms.Cursors.Default
Me.chkSearchOnResolve.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkSearchOnResolve.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkSearchOnResolve.Location = New System.Drawing.Point(11, 0)
Me.chkSearchOnResolve.Margin = New System.Windows.Forms.Padding(4)
Me.chkSearchOnResolve.Name = "chkSearchOnResolve"
Me.chkSearchOnResolve.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkSearchOnResolve.Size = New System.Drawing.Size(161, 21)
Me.chkSearchOnResolve.TabIndex = 0
Me.chkSearchOnResolve.Text = "Resolve"
Me.chkSearchOnResolve.UseVisualStyleBackColor = False
'
'PanelFlagSexDependent
'
Me.PanelFlagSexDependent.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
Me.PanelFlagSexDependent.Controls.Add(Me.optSexDepYes)
Me.PanelFlagSexDependent.Controls.Add(Me.optSexDepNo)
Me.PanelFlagSexDependent.Controls.Add(Me.chkSearchOnSexDep)
Me.PanelFlagSexDependent.Cursor = System.Windows.Forms.Cursors.Default
Me.PanelFlagSexDependent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.PanelFlagSexDependent.ForeColor = System.Drawing.SystemColors.ControlText
Me.PanelFlagSexDependent.Location = New System.Drawing.Point(11, 345)
Me.PanelFlagSexDependent.Margin = New System.Windows.Forms.Padding(4)
Me.PanelFlagSexDependent.Name = "PanelFlagSexDependent"
Me.PanelFlagSexDependent.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.PanelFlagSexDependent.Size = New System.Drawing.Size(311, 31)
Me.PanelFlagSexDependent.TabIndex = 10
'
'optSexDepYes
'
Me.optSexDepYes.BackColor = System.Drawing.Color.Transparent
Me.optSexDepYes.Cursor = System.Windows.Forms.Cursors.Default
Me.optSexDepYes.ForeColor = System.Drawing.SystemColors.ControlText
Me.optSexDepYes.Location = New System.Drawing.Point(181, 0)
Me.optSexDepYes.Margin = New System.Windows.Forms.Padding(4)
Me.optSexDepYes.Name = "optSexDepYes"
Me.optSexDepYes.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optSexDepYes.Size = New System.Drawing.Size(65, 21)
Me.optSexDepYes.TabIndex = 0
Me.optSexDepYes.TabStop = True
Me.optSexDepYes.Text = "Yes"
Me.optSexDepYes.UseVisualStyleBackColor = False
'
'optSexDepNo
'
Me.optSexDepNo.BackColor = System.Drawing.Color.Transparent
Me.optSexDepNo.Cursor = System.Windows.Forms.Cursors.Default
Me.optSexDepNo.ForeColor = System.Drawing.SystemColors.ControlText
Me.optSexDepNo.Location = New System.Drawing.Point(245, 0)
Me.optSexDepNo.Margin = New System.Windows.Forms.Padding(4)
Me.optSexDepNo.Name = "optSexDepNo"
Me.optSexDepNo.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optSexDepNo.Size = New System.Drawing.Size(55, 21)
Me.optSexDepNo.TabIndex = 1
Me.optSexDepNo.TabStop = True
Me.optSexDepNo.Text = "No"
Me.optSexDepNo.UseVisualStyleBackColor = False
'
'chkSearchOnSexDep
'
Me.chkSearchOnSexDep.BackColor = System.Drawing.Color.Transparent
Me.chkSearchOnSexDep.Cursor = System.Windows.Forms.Cursors.Default
Me.chkSearchOnSexDep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkSearchOnSexDep.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkSearchOnSexDep.Location = New System.Drawing.Point(11, 0)
Me.chkSearchOnSexDep.Margin = New System.Windows.Forms.Padding(4)
Me.chkSearchOnSexDep.Name = "chkSearchOnSexDep"
Me.chkSearchOnSexDep.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkSearchOnSexDep.Size = New System.Drawing.Size(161, 21)
Me.chkSearchOnSexDep.TabIndex = 2
Me.chkSearchOnSexDep.Text = "Sex-dependent"
Me.chkSearchOnSexDep.UseVisualStyleBackColor = False
'
'PanelFlagPrivate
'
Me.PanelFlagPrivate.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
Me.PanelFlagPrivate.Controls.Add(Me.optPrivateNo)
Me.PanelFlagPrivate.Controls.Add(Me.optPrivateYes)
Me.PanelFlagPrivate.Controls.Add(Me.chkSearchOnPrivate)
Me.PanelFlagPrivate.Cursor = System.Windows.Forms.Cursors.Default
Me.PanelFlagPrivate.ForeColor = System.Drawing.SystemColors.ControlText
Me.PanelFlagPrivate.Location = New System.Drawing.Point(11, 30)
Me.PanelFlagPrivate.Margin = New System.Windows.Forms.Padding(4)
Me.PanelFlagPrivate.Name = "PanelFlagPrivate"
Me.PanelFlagPrivate.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.PanelFlagPrivate.Size = New System.Drawing.Size(311, 31)
Me.PanelFlagPrivate.TabIndex = 0
'
'optPrivateNo
'
Me.optPrivateNo.BackColor = System.Drawing.Color.Transparent
Me.optPrivateNo.Cursor = System.Windows.Forms.Cursors.Default
Me.optPrivateNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optPrivateNo.ForeColor = System.Drawing.SystemColors.ControlText
Me.optPrivateNo.Location = New System.Drawing.Point(245, 0)
Me.optPrivateNo.Margin = New System.Windows.Forms.Padding(4)
Me.optPrivateNo.Name = "optPrivateNo"
Me.optPrivateNo.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optPrivateNo.Size = New System.Drawing.Size(55, 21)
Me.optPrivateNo.TabIndex = 2
Me.optPrivateNo.TabStop = True
Me.optPrivateNo.Text = "No"
Me.optPrivateNo.UseVisualStyleBackColor = False
'
'optPrivateYes
'
Me.optPrivateYes.BackColor = System.Drawing.Color.Transparent
Me.optPrivateYes.Cursor = System.Windows.Forms.Cursors.Default
Me.optPrivateYes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optPrivateYes.ForeColor = System.Drawing.SystemColors.ControlText
Me.optPrivateYes.Location = New System.Drawing.Point(181, 0)
Me.optPrivateYes.Margin = New System.Windows.Forms.Padding(4)
Me.optPrivateYes.Name = "optPrivateYes"
Me.optPrivateYes.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optPrivateYes.Size = New System.Drawing.Size(65, 21)
Me.optPrivateYes.TabIndex = 1
Me.optPrivateYes.TabStop = True
Me.optPrivateYes.Text = "Yes"
Me.optPrivateYes.UseVisualStyleBackColor = False
'
'chkSearchOnPrivate
'
Me.chkSearchOnPrivate.BackColor = System.Drawing.Color.Transparent
Me.chkSearchOnPrivate.Cursor = System.Windows.Forms.Cursors.Default
Me.chkSearchOnPrivate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkSearchOnPrivate.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkSearchOnPrivate.Location = New System.Drawing.Point(11, 0)
Me.chkSearchOnPrivate.Margin = New System.Windows.Forms.Padding(4)
Me.chkSearchOnPrivate.Name = "chkSearchOnPrivate"
Me.chkSearchOnPrivate.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkSearchOnPrivate.Size = New System.Drawing.Size(161, 21)
Me.chkSearchOnPrivate.TabIndex = 0
Me.chkSearchOnPrivate.Text = "Private"
Me.chkSearchOnPrivate.UseVisualStyleBackColor = False
'
'PanelFlagProtected
'
Me.PanelFlagProtected.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
Me.PanelFlagProtected.Controls.Add(Me.optProtectedYes)
Me.PanelFlagProtected.Controls.Add(Me.optProtectedNo)
Me.PanelFlagProtected.Controls.Add(Me.chkSearchOnProtected)
Me.PanelFlagProtected.Cursor = System.Windows.Forms.Cursors.Default
Me.PanelFlagProtected.ForeColor = System.Drawing.SystemColors.ControlText
Me.PanelFlagProtected.Location = New System.Drawing.Point(11, 59)
Me.PanelFlagProtected.Margin = New System.Windows.Forms.Padding(4)
Me.PanelFlagProtected.Name = "PanelFlagProtected"
Me.PanelFlagProtected.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.PanelFlagProtected.Size = New System.Drawing.Size(311, 31)
Me.PanelFlagProtected.TabIndex = 1
'
'optProtectedYes
'
Me.optProtectedYes.BackColor = System.Drawing.Color.Transparent
Me.optProtectedYes.Cursor = System.Windows.Forms.Cursors.Default
Me.optProtectedYes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optProtectedYes.ForeColor = System.Drawing.SystemColors.ControlText
Me.optProtectedYes.Location = New System.Drawing.Point(181, 0)
Me.optProtectedYes.Margin = New System.Windows.Forms.Padding(4)
Me.optProtectedYes.Name = "optProtectedYes"
Me.optProtectedYes.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optProtectedYes.Size = New System.Drawing.Size(65, 21)
Me.optProtectedYes.TabIndex = 1
Me.optProtectedYes.TabStop = True
Me.optProtectedYes.Text = "Yes"
Me.optProtectedYes.UseVisualStyleBackColor = False
'
'optProtectedNo
'
Me.optProtectedNo.BackColor = System.Drawing.Color.Transparent
Me.optProtectedNo.Cursor = System.Windows.Forms.Cursors.Default
Me.optProtectedNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optProtectedNo.ForeColor = System.Drawing.SystemColors.ControlText
Me.optProtectedNo.Location = New System.Drawing.Point(245, 0)
Me.optProtectedNo.Margin = New System.Windows.Forms.Padding(4)
Me.optProtectedNo.Name = "optProtectedNo"
Me.optProtectedNo.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optProtectedNo.Size = New System.Drawing.Size(55, 21)
Me.optProtectedNo.TabIndex = 2
Me.optProtectedNo.TabStop = True
Me.optProtectedNo.Text = "No"
Me.optProtectedNo.UseVisualStyleBackColor = False
'
'chkSearchOnProtected
'
Me.chkSearchOnProtected.BackColor = System.Drawing.Color.Transparent
Me.chkSearchOnProtected.Cursor = System.Windows.Forms.Cursors.Default
Me.chkSearchOnProtected.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkSearchOnProtected.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkSearchOnProtected.Location = New System.Drawing.Point(11, 0)
Me.chkSearchOnProtected.Margin = New System.Windows.Forms.Padding(4)
Me.chkSearchOnProtected.Name = "chkSearchOnProtected"
Me.chkSearchOnProtected.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkSearchOnProtected.Size = New System.Drawing.Size(161, 21)
Me.chkSearchOnProtected.TabIndex = 0
Me.chkSearchOnProtected.Text = "Protected"
Me.chkSearchOnProtected.UseVisualStyleBackColor = False
'
'PanelFlagNoFuzzy
'
Me.PanelFlagNoFuzzy.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
Me.PanelFlagNoFuzzy.Controls.Add(Me.optNoFuzzyYes)
Me.PanelFlagNoFuzzy.Controls.Add(Me.optNoFuzzyNo)
Me.PanelFlagNoFuzzy.Controls.Add(Me.chkSearchOnNoFuzzy)
Me.PanelFlagNoFuzzy.Cursor = System.Windows.Forms.Cursors.Default
Me.PanelFlagNoFuzzy.ForeColor = System.Drawing.SystemColors.ControlText
Me.PanelFlagNoFuzzy.Location = New System.Drawing.Point(11, 89)
Me.PanelFlagNoFuzzy.Margin = New System.Windows.Forms.Padding(4)
Me.PanelFlagNoFuzzy.Name = "PanelFlagNoFuzzy"
Me.PanelFlagNoFuzzy.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.PanelFlagNoFuzzy.Size = New System.Drawing.Size(311, 31)
Me.PanelFlagNoFuzzy.TabIndex = 2
'
'optNoFuzzyYes
'
Me.optNoFuzzyYes.BackColor = System.Drawing.Color.Transparent
Me.optNoFuzzyYes.Cursor = System.Windows.Forms.Cursors.Default
Me.optNoFuzzyYes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optNoFuzzyYes.ForeColor = System.Drawing.SystemColors.ControlText
Me.optNoFuzzyYes.Location = New System.Drawing.Point(181, 0)
Me.optNoFuzzyYes.Margin = New System.Windows.Forms.Padding(4)
Me.optNoFuzzyYes.Name = "optNoFuzzyYes"
Me.optNoFuzzyYes.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optNoFuzzyYes.Size = New System.Drawing.Size(65, 21)
Me.optNoFuzzyYes.TabIndex = 1
Me.optNoFuzzyYes.TabStop = True
Me.optNoFuzzyYes.Text = "Yes"
Me.optNoFuzzyYes.UseVisualStyleBackColor = False
'
'optNoFuzzyNo
'
Me.optNoFuzzyNo.BackColor = System.Drawing.Color.Transparent
Me.optNoFuzzyNo.Cursor = System.Windows.Forms.Cursors.Default
Me.optNoFuzzyNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optNoFuzzyNo.ForeColor = System.Drawing.SystemColors.ControlText
Me.optNoFuzzyNo.Location = New System.Drawing.Point(245, 0)
Me.optNoFuzzyNo.Margin = New System.Windows.Forms.Padding(4)
Me.optNoFuzzyNo.Name = "optNoFuzzyNo"
Me.optNoFuzzyNo.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optNoFuzzyNo.Size = New System.Drawing.Size(55, 21)
Me.optNoFuzzyNo.TabIndex = 2
Me.optNoFuzzyNo.TabStop = True
Me.optNoFuzzyNo.Text = "No"
Me.optNoFuzzyNo.UseVisualStyleBackColor = False
'
'chkSearchOnNoFuzzy
'
Me.chkSearchOnNoFuzzy.BackColor = System.Drawing.Color.Transparent
Me.chkSearchOnNoFuzzy.Cursor = System.Windows.Forms.Cursors.Default
Me.chkSearchOnNoFuzzy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkSearchOnNoFuzzy.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkSearchOnNoFuzzy.Location = New System.Drawing.Point(11, 0)
Me.chkSearchOnNoFuzzy.Margin = New System.Windows.Forms.Padding(4)
Me.chkSearchOnNoFuzzy.Name = "chkSearchOnNoFuzzy"
Me.chkSearchOnNoFuzzy.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkSearchOnNoFuzzy.Size = New System.Drawing.Size(161, 21)
Me.chkSearchOnNoFuzzy.TabIndex = 0
Me.chkSearchOnNoFuzzy.Text = "No Fuzzy"
Me.chkSearchOnNoFuzzy.UseVisualStyleBackColor = False
'
'PanelFlagNonStandard
'
Me.PanelFlagNonStandard.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
Me.PanelFlagNonStandard.Controls.Add(Me.optNonStandardYes)
Me.PanelFlagNonStandard.Controls.Add(Me.optNonStandardNo)
Me.PanelFlagNonStandard.Controls.Add(Me.chkSearchOnNonStandard)
Me.PanelFlagNonStandard.Cursor = System.Windows.Forms.Cursors.Default
Me.PanelFlagNonStandard.ForeColor = System.Drawing.SystemColors.ControlText
Me.PanelFlagNonStandard.Location = New System.Drawing.Point(11, 118)
Me.PanelFlagNonStandard.Margin = New System.Windows.Forms.Padding(4)
Me.PanelFlagNonStandard.Name = "PanelFlagNonStandard"
Me.PanelFlagNonStandard.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.PanelFlagNonStandard.Size = New System.Drawing.Size(311, 31)
Me.PanelFlagNonStandard.TabIndex = 3
'
'optNonStandardYes
'
Me.optNonStandardYes.BackColor = System.Drawing.Color.Transparent
Me.optNonStandardYes.Cursor = System.Windows.Forms.Cursors.Default
Me.optNonStandardYes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optNonStandardYes.ForeColor = System.Drawing.SystemColors.ControlText
Me.optNonStandardYes.Location = New System.Drawing.Point(181, 0)
Me.optNonStandardYes.Margin = New System.Windows.Forms.Padding(4)
Me.optNonStandardYes.Name = "optNonStandardYes"
Me.optNonStandardYes.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optNonStandardYes.Size = New System.Drawing.Size(65, 21)
Me.optNonStandardYes.TabIndex = 1
Me.optNonStandardYes.TabStop = True
Me.optNonStandardYes.Text = "Yes"
Me.optNonStandardYes.UseVisualStyleBackColor = False
'
'optNonStandardNo
'
Me.optNonStandardNo.BackColor = System.Drawing.Color.Transparent
Me.optNonStandardNo.Cursor = System.Windows.Forms.Cursors.Default
Me.optNonStandardNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.optNonStandardNo.ForeColor = System.Drawing.SystemColors.ControlText
Me.optNonStandardNo.Location = New System.Drawing.Point(245, 0)
Me.optNonStandardNo.Margin = New System.Windows.Forms.Padding(4)
Me.optNonStandardNo.Name = "optNonStandardNo"
Me.optNonStandardNo.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optNonStandardNo.Size = New System.Drawing.Size(55, 21)
Me.optNonStandardNo.TabIndex = 2
Me.optNonStandardNo.TabStop = True
Me.optNonStandardNo.Text = "No"
Me.optNonStandardNo.UseVisualStyleBackColor = False
'
'chkSearchOnNonStandard
'
Me.chkSearchOnNonStandard.BackColor = System.Drawing.Color.Transparent
Me.chkSearchOnNonStandard.Cursor = System.Windows.Forms.Cursors.Default
Me.chkSearchOnNonStandard.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkSearchOnNonStandard.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkSearchOnNonStandard.Location = New System.Drawing.Point(11, 0)
Me.chkSearchOnNonStandard.Margin = New System.Windows.Forms.Padding(4)
Me.chkSearchOnNonStandard.Name = "chkSearchOnNonStandard"
Me.chkSearchOnNonStandard.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkSearchOnNonStandard.Size = New System.Drawing.Size(161, 21)
Me.chkSearchOnNonStandard.TabIndex = 0
Me.chkSearchOnNonStandard.Text = "Non-Standard"
Me.chkSearchOnNonStandard.UseVisualStyleBackColor = False
'
'PanelFlagHasMasterId
'
Me.PanelFlagHasMasterId.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
Me.PanelFlagHasMasterId.Controls.Add(Me.optMasterIdNo)
Me.PanelFlagHasMasterId.Controls.Add(Me.optMasterIdYes)
Me.PanelFlagHasMasterId.Controls.Add(Me.chkSearchOnMasterId)
Me.PanelFlagHasMasterId.Cursor = System.Windows.Forms.Cursors.Default
Me.PanelFlagHasMasterId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.PanelFlagHasMasterId.ForeColor = System.Drawing.SystemColors.ControlText
Me.PanelFlagHasMasterId.Location = New System.Drawing.Point(11, 374)
Me.PanelFlagHasMasterId.Margin = New System.Windows.Forms.Padding(4)
Me.PanelFlagHasMasterId.Name = "PanelFlagHasMasterId"
Me.PanelFlagHasMasterId.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.PanelFlagHasMasterId.Size = New System.Drawing.Size(311, 31)
Me.PanelFlagHasMasterId.TabIndex = 11
'
'optMasterIdNo
'
Me.optMasterIdNo.BackColor = System.Drawing.Color.Transparent
Me.optMasterIdNo.Cursor = System.Windows.Forms.Cursors.Default
Me.optMasterIdNo.ForeColor = System.Drawing.SystemColors.ControlText
Me.optMasterIdNo.Location = New System.Drawing.Point(245, 0)
Me.optMasterIdNo.Margin = New System.Windows.Forms.Padding(4)
Me.optMasterIdNo.Name = "optMasterIdNo"
Me.optMasterIdNo.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optMasterIdNo.Size = New System.Drawing.Size(55, 21)
Me.optMasterIdNo.TabIndex = 2
Me.optMasterIdNo.TabStop = True
Me.optMasterIdNo.Text = "No"
Me.optMasterIdNo.UseVisualStyleBackColor = False
'
'optMasterIdYes
'
Me.optMasterIdYes.BackColor = System.Drawing.Color.Transparent
Me.optMasterIdYes.Cursor = System.Windows.Forms.Cursors.Default
Me.optMasterIdYes.ForeColor = System.Drawing.SystemColors.ControlText
Me.optMasterIdYes.Location = New System.Drawing.Point(181, 0)
Me.optMasterIdYes.Margin = New System.Windows.Forms.Padding(4)
Me.optMasterIdYes.Name = "optMasterIdYes"
Me.optMasterIdYes.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optMasterIdYes.Size = New System.Drawing.Size(65, 21)
Me.optMasterIdYes.TabIndex = 1
Me.optMasterIdYes.TabStop = True
Me.optMasterIdYes.Text = "Yes"
Me.optMasterIdYes.UseVisualStyleBackColor = False
'
'chkSearchOnMasterId
'
Me.chkSearchOnMasterId.BackColor = System.Drawing.Color.Transparent
Me.chkSearchOnMasterId.Cursor = System.Windows.Forms.Cursors.Default
Me.chkSearchOnMasterId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.chkSearchOnMasterId.ForeColor = System.Drawing.SystemColors.ControlText
Me.chkSearchOnMasterId.Location = New System.Drawing.Point(11, 0)
Me.chkSearchOnMasterId.Margin = New System.Windows.Forms.Padding(4)
Me.chkSearchOnMasterId.Name = "chkSearchOnMasterId"
Me.chkSearchOnMasterId.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.chkSearchOnMasterId.Size = New System.Drawing.Size(161, 21)
Me.chkSearchOnMasterId.TabIndex = 0
Me.chkSearchOnMasterId.Text = "Has Master ID"
Me.chkSearchOnMasterId.UseVisualStyleBackColor = False
'
'txtOutputFile
'
Me.txtOutputFile.AcceptsReturn = True
Me.txtOutputFile.BackColor = System.Drawing.SystemColors.Window
Me.txtOutputFile.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtOutputFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtOutputFile.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtOutputFile.Location = New System.Drawing.Point(128, 10)
Me.txtOutputFile.Margin = New System.Windows.Forms.Padding(4)
Me.txtOutputFile.MaxLength = 0
Me.txtOutputFile.Name = "txtOutputFile"
Me.txtOutputFile.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtOutputFile.Size = New System.Drawing.Size(575, 26)
Me.txtOutputFile.TabIndex = 1
Me.txtOutputFile.Text = "txtOutputFile"
'
'txtEndRec
'
Me.txtEndRec.AcceptsReturn = True
Me.txtEndRec.BackColor = System.Drawing.SystemColors.Window
Me.txtEndRec.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtEndRec.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtEndRec.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtEndRec.Location = New System.Drawing.Point(128, 98)
Me.txtEndRec.Margin = New System.Windows.Forms.Padding(4)
Me.txtEndRec.MaxLength = 0
Me.txtEndRec.Name = "txtEndRec"
Me.txtEndRec.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtEndRec.Size = New System.Drawing.Size(107, 26)
Me.txtEndRec.TabIndex = 7
Me.txtEndRec.Text = "txtEndRec"
'
'txtStartRec
'
Me.txtStartRec.AcceptsReturn = True
Me.txtStartRec.BackColor = System.Drawing.SystemColors.Window
Me.txtStartRec.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtStartRec.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.txtStartRec.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtStartRec.Location = New System.Drawing.Point(128, 59)
Me.txtStartRec.Margin = New System.Windows.Forms.Padding(4)
Me.txtStartRec.MaxLength = 0
Me.txtStartRec.Name = "txtStartRec"
Me.txtStartRec.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtStartRec.Size = New System.Drawing.Size(107, 26)
Me.txtStartRec.TabIndex = 4
Me.txtStartRec.Text = "txtStartRe"
'
'lblNRecInRange
'
Me.lblNRecInRange.BackColor = System.Drawing.Color.Transparent
Me.lblNRecInRange.Cursor = System.Windows.Forms.Cursors.Default
Me.lblNRecInRange.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblNRecInRange.Location = New System.Drawing.Point(128, 138)
Me.lblNRecInRange.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblNRecInRange.Name = "lblNRecInRange"
Me.lblNRecInRange.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblNRecInRange.Size = New System.Drawing.Size(364, 31)
Me.lblNRecInRange.TabIndex = 10
Me.lblNRecInRange.Text = "lblNRecInRange"
'
'lblOutputFileHeader
'
Me.lblOutputFileHeader.BackColor = System.Drawing.Color.Transparent
Me.lblOutputFileHeader.Cursor = System.Windows.Forms.Cursors.Default
Me.lblOutputFileHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblOutputFileHeader.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblOutputFileHeader.Location = New System.Drawing.Point(16, 12)
Me.lblOutputFileHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblOutputFileHeader.Name = "lblOutputFileHeader"
Me.lblOutputFileHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblOutputFileHeader.Size = New System.Drawing.Size(103, 21)
Me.lblOutputFileHeader.TabIndex = 0
Me.lblOutputFileHeader.Text = "Output &file"
Me.lblOutputFileHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'lblEndRecHeader
'
Me.lblEndRecHeader.BackColor = System.Drawing.Color.Transparent
Me.lblEndRecHeader.Cursor = System.Windows.Forms.Cursors.Default
Me.lblEndRecHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblEndRecHeader.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblEndRecHeader.Location = New System.Drawing.Point(21, 101)
Me.lblEndRecHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblEndRecHeader.Name = "lblEndRecHeader"
Me.lblEndRecHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblEndRecHeader.Size = New System.Drawing.Size(97, 21)
Me.lblEndRecHeader.TabIndex = 6
Me.lblEndRecHeader.Text = "&End index"
Me.lblEndRecHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'lblStartRecHeader
'
Me.lblStartRecHeader.BackColor = System.Drawing.Color.Transparent
Me.lblStartRecHeader.Cursor = System.Windows.Forms.Cursors.Default
Me.lblStartRecHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblStartRecHeader.ForeColor = System.Drawing.SystemColors.WindowText
Me.lblStartRecHeader.Location = New System.Drawing.Point(16, 64)
Me.lblStartRecHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
Me.lblStartRecHeader.Name = "lblStartRecHeader"
Me.lblStartRecHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblStartRecHeader.Size = New System.Drawing.Size(103, 21)
Me.lblStartRecHeader.TabIndex = 3
Me.lblStartRecHeader.Text = "&Start index"
Me.lblStartRecHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
'
'cmdCancel
'
Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdCancel.Location = New System.Drawing.Point(712, 544)
Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4)
Me.cmdCancel.Name = "cmdCancel"
Me.cmdCancel.Size = New System.Drawing.Size(108, 31)
Me.cmdCancel.TabIndex = 14
Me.cmdCancel.Text = "&Cancel"
Me.cmdCancel.UseVisualStyleBackColor = False
'
'cmdOK
'
Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdOK.Location = New System.Drawing.Point(583, 544)
Me.cmdOK.Margin = New System.Windows.Forms.Padding(4)
Me.cmdOK.Name = "cmdOK"
Me.cmdOK.Size = New System.Drawing.Size(108, 31)
Me.cmdOK.TabIndex = 13
Me.cmdOK.Text = "&OK"
Me.cmdOK.UseVisualStyleBackColor = False
'
'cmdBrowse
'
Me.cmdBrowse.BackColor = System.Drawing.SystemColors.Control
Me.cmdBrowse.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdBrowse.Location = New System.Drawing.Point(712, 9)
Me.cmdBrowse.Margin = New System.Windows.Forms.Padding(4)
Me.cmdBrowse.Name = "cmdBrowse"
Me.cmdBrowse.Size = New System.Drawing.Size(108, 31)
Me.cmdBrowse.TabIndex = 2
Me.cmdBrowse.Text = "&Browse..."
Me.cmdBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
Me.cmdBrowse.UseVisualStyleBackColor = False
'
'cmdMin
'
Me.cmdMin.BackColor = System.Drawing.SystemColors.Control
Me.cmdMin.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdMin.Location = New System.Drawing.Point(245, 57)
Me.cmdMin.Margin = New System.Windows.Forms.Padding(4)
Me.cmdMin.Name = "cmdMin"
Me.cmdMin.Size = New System.Drawing.Size(108, 31)
Me.cmdMin.TabIndex = 5
Me.cmdMin.Text = "Min"
Me.cmdMin.UseVisualStyleBackColor = False
'
'cmdMax
'
Me.cmdMax.BackColor = System.Drawing.SystemColors.Control
Me.cmdMax.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdMax.Location = New System.Drawing.Point(245, 101)
Me.cmdMax.Margin = New System.Windows.Forms.Padding(4)
Me.cmdMax.Name = "cmdMax"
Me.cmdMax.Size = New System.Drawing.Size(108, 31)
Me.cmdMax.TabIndex = 8
Me.cmdMax.Text = "Max"
Me.cmdMax.UseVisualStyleBackColor = False
'
'cmdLastSorted
'
Me.cmdLastSorted.BackColor = System.Drawing.SystemColors.Control
Me.cmdLastSorted.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdLastSorted.Location = New System.Drawing.Point(361, 57)
Me.cmdLastSorted.Margin = New System.Windows.Forms.Padding(4)
Me.cmdLastSorted.Name = "cmdLastSorted"
Me.cmdLastSorted.Size = New System.Drawing.Size(233, 31)
Me.cmdLastSorted.TabIndex = 9
Me.cmdLastSorted.Text = "Last Sorted"
Me.cmdLastSorted.UseVisualStyleBackColor = False
'
'frmSnapExport
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.SystemColors.Control
Me.ClientSize = New System.Drawing.Size(840, 591)
Me.Controls.Add(Me.lblViewEnd)
Me.Controls.Add(Me.lblViewStart)
Me.Controls.Add(Me.cmdLastSorted)
Me.Controls.Add(Me.cmdMax)
Me.Controls.Add(Me.cmdMin)
Me.Controls.Add(Me.cmdCancel)
Me.Controls.Add(Me.cmdOK)
Me.Controls.Add(Me.cmdBrowse)
Me.Controls.Add(Me.GroupBoxOtherFields)
Me.Controls.Add(Me.GroupBoxFlags)
Me.Controls.Add(Me.txtOutputFile)
Me.Controls.Add(Me.txtEndRec)
Me.Controls.Add(Me.txtStartRec)
Me.Controls.Add(Me.lblNRecInRange)
Me.Controls.Add(Me.lblOutputFileHeader)
Me.Controls.Add(Me.lblEndRecHeader)
Me.Controls.Add(Me.lblStartRecHeader)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.ForeColor = System.Drawing.SystemColors.WindowText
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
Me.KeyPreview = True
Me.Location = New System.Drawing.Point(146, 132)
Me.Margin = New System.Windows.Forms.Padding(4)
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.Name = "frmSnapExport"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
Me.Text = "Export Snapshot Records"
Me.GroupBoxOtherFields.ResumeLayout(False)
Me.panelAuthor.ResumeLayout(False)
Me.panelTLM.ResumeLayout(False)
Me.GroupBoxFlags.ResumeLayout(False)
Me.PanelFlagAsymmetric.ResumeLayout(False)
Me.PanelFlagDeleted.ResumeLayout(False)
Me.PanelFlagGetoutGenerated.ResumeLayout(False)
Me.PanelFlagHex.ResumeLayout(False)
Me.PanelFlagMirrorSame.ResumeLayout(False)
Me.PanelFlagResolve.ResumeLayout(False)
Me.PanelFlagSexDependent.ResumeLayout(False)
Me.PanelFlagPrivate.ResumeLayout(False)
Me.PanelFlagProtected.ResumeLayout(False)
Me.PanelFlagNoFuzzy.ResumeLayout(False)
Me.PanelFlagNonStandard.ResumeLayout(False)
Me.PanelFlagHasMasterId.ResumeLayout(False)
Me.ResumeLayout(False)
Me.PerformLayout()

	End Sub
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents cmdBrowse As System.Windows.Forms.Button
	Friend WithEvents cmdMin As System.Windows.Forms.Button
	Friend WithEvents cmdMax As System.Windows.Forms.Button
	Friend WithEvents cmdLastSorted As System.Windows.Forms.Button
    Friend WithEvents dtDateEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtDateBegin As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblViewStart As System.Windows.Forms.LinkLabel
    Friend WithEvents lblViewEnd As System.Windows.Forms.LinkLabel
#End Region
End Class
