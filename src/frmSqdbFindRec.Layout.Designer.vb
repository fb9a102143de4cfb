Partial Friend Class frmSqdbFindRec
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.SSTab1 = New System.Windows.Forms.TabControl
		Me.TabPage0 = New System.Windows.Forms.TabPage
		Me.chkUsePopup = New System.Windows.Forms.CheckBox
		Me.chkSkipDeleted = New System.Windows.Forms.CheckBox
		Me.cmdHelpFasr = New System.Windows.Forms.Button
		Me.txtNumericPerm = New System.Windows.Forms.TextBox
		Me.txtTextString = New System.Windows.Forms.TextBox
		Me.txtFasr = New System.Windows.Forms.TextBox
		Me.lblFacingHelp = New System.Windows.Forms.Label
		Me.lblSwapHelp = New System.Windows.Forms.Label
		Me.comboFormation = New System.Windows.Forms.ComboBox
		Me.lblE = New System.Windows.Forms.Label
		Me.lblY = New System.Windows.Forms.Label
		Me.lblPermNumeric = New System.Windows.Forms.Label
		Me.lblC = New System.Windows.Forms.Label
		Me.lblTextStringHeader = New System.Windows.Forms.Label
		Me.lblA = New System.Windows.Forms.Label
		Me.lblFormationHeader = New System.Windows.Forms.Label
		Me.lblFasrHeader = New System.Windows.Forms.Label
		Me.TabPage1 = New System.Windows.Forms.TabPage
		Me.cmdMinRec = New System.Windows.Forms.Button
		Me.txtStartRec = New System.Windows.Forms.TextBox
		Me.cmdMaxRec = New System.Windows.Forms.Button
		Me.txtEndRec = New System.Windows.Forms.TextBox
		Me.txtEndQuickie = New System.Windows.Forms.TextBox
		Me.lblF1 = New System.Windows.Forms.Label
		Me.txtStartQuickie = New System.Windows.Forms.TextBox
		Me.lblF2 = New System.Windows.Forms.Label
		Me.txtText = New System.Windows.Forms.TextBox
		Me.lblF3 = New System.Windows.Forms.Label
		Me.txtHandle = New System.Windows.Forms.TextBox
		Me.lblF4 = New System.Windows.Forms.Label
		Me.txtEndUseCount = New System.Windows.Forms.TextBox
		Me.lblF5 = New System.Windows.Forms.Label
		Me.txtStartUseCount = New System.Windows.Forms.TextBox
		Me.lblF6 = New System.Windows.Forms.Label
		Me.ComboEndLevel = New System.Windows.Forms.ComboBox
		Me.lblF7 = New System.Windows.Forms.Label
		Me.ComboEndLastLevel = New System.Windows.Forms.ComboBox
		Me.lblF8 = New System.Windows.Forms.Label
		Me.ComboStartLastLevel = New System.Windows.Forms.ComboBox
		Me.lblF9 = New System.Windows.Forms.Label
		Me.ComboStartLevel = New System.Windows.Forms.ComboBox
		Me.lblF10 = New System.Windows.Forms.Label
		Me.ComboAuthor = New System.Windows.Forms.ComboBox
		Me.lblEndLevel = New System.Windows.Forms.Label
		Me.GroupBoxPrivate = New System.Windows.Forms.GroupBox
		Me.optPrivateYes = New System.Windows.Forms.RadioButton
		Me.optPrivateNo = New System.Windows.Forms.RadioButton
		Me.lblEndUseCount = New System.Windows.Forms.Label
		Me.GroupBoxProofread = New System.Windows.Forms.GroupBox
		Me.optProofNo = New System.Windows.Forms.RadioButton
		Me.optProofYes = New System.Windows.Forms.RadioButton
		Me.lblEndQuickie = New System.Windows.Forms.Label
		Me.chkUseCount = New System.Windows.Forms.CheckBox
		Me.lblEndLastLevel = New System.Windows.Forms.Label
		Me.chkRecord = New System.Windows.Forms.CheckBox
		Me.lblStartUseCount = New System.Windows.Forms.Label
		Me.chkLastLevel = New System.Windows.Forms.CheckBox
		Me.lblStartLevel = New System.Windows.Forms.Label
		Me.chkLevel = New System.Windows.Forms.CheckBox
		Me.lblStartQuickie = New System.Windows.Forms.Label
		Me.chkText = New System.Windows.Forms.CheckBox
		Me.lblStartLastLevel = New System.Windows.Forms.Label
		Me.chkProof = New System.Windows.Forms.CheckBox
		Me.lblStartRec = New System.Windows.Forms.Label
		Me.chkPrivate = New System.Windows.Forms.CheckBox
		Me.lblEndRec = New System.Windows.Forms.Label
		Me.chkQuickie = New System.Windows.Forms.CheckBox
		Me.lblF11 = New System.Windows.Forms.Label
		Me.chkHandle = New System.Windows.Forms.CheckBox
		Me.lblF12 = New System.Windows.Forms.Label
		Me.chkUserId = New System.Windows.Forms.CheckBox
		Me.chkDeleted = New System.Windows.Forms.CheckBox
		Me.chkSearchOnTlm = New System.Windows.Forms.CheckBox
		Me.GroupBoxDeleted = New System.Windows.Forms.GroupBox
		Me.optDeletedNo = New System.Windows.Forms.RadioButton
		Me.optDeletedYes = New System.Windows.Forms.RadioButton
		Me.PanelTlm = New System.Windows.Forms.Panel
		Me.dtDateEnd = New System.Windows.Forms.DateTimePicker
		Me.dtDateBegin = New System.Windows.Forms.DateTimePicker
		Me.lblDateTo = New System.Windows.Forms.Label
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.ContextMenuFacingDirections = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mnuFacingUp = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuFacingDown = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
		Me.mnuFacingRight = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuFacingLeft = New System.Windows.Forms.ToolStripMenuItem
		Me.SSTab1.SuspendLayout()
		Me.TabPage0.SuspendLayout()
		Me.TabPage1.SuspendLayout()
		Me.GroupBoxPrivate.SuspendLayout()
		Me.GroupBoxProofread.SuspendLayout()
		Me.GroupBoxDeleted.SuspendLayout()
		Me.PanelTlm.SuspendLayout()
		Me.ContextMenuFacingDirections.SuspendLayout()
		Me.SuspendLayout()
		'
		'SSTab1
		'
		Me.SSTab1.Controls.Add(Me.TabPage0)
		Me.SSTab1.Controls.Add(Me.TabPage1)
		Me.SSTab1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
		Me.SSTab1.Location = New System.Drawing.Point(16, 15)
		Me.SSTab1.Margin = New System.Windows.Forms.Padding(4)
		Me.SSTab1.Name = "SSTab1"
		Me.SSTab1.SelectedIndex = 0
		Me.SSTab1.Size = New System.Drawing.Size(556, 585)
		Me.SSTab1.TabIndex = 1
		'
		'TabPage0
		'
		Me.TabPage0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.TabPage0.Controls.Add(Me.chkUsePopup)
		Me.TabPage0.Controls.Add(Me.chkSkipDeleted)
		Me.TabPage0.Controls.Add(Me.cmdHelpFasr)
		Me.TabPage0.Controls.Add(Me.txtNumericPerm)
		Me.TabPage0.Controls.Add(Me.txtTextString)
		Me.TabPage0.Controls.Add(Me.txtFasr)
		Me.TabPage0.Controls.Add(Me.lblFacingHelp)
		Me.TabPage0.Controls.Add(Me.lblSwapHelp)
		Me.TabPage0.Controls.Add(Me.comboFormation)
		Me.TabPage0.Controls.Add(Me.lblE)
		Me.TabPage0.Controls.Add(Me.lblY)
		Me.TabPage0.Controls.Add(Me.lblPermNumeric)
		Me.TabPage0.Controls.Add(Me.lblC)
		Me.TabPage0.Controls.Add(Me.lblTextStringHeader)
		Me.TabPage0.Controls.Add(Me.lblA)
		Me.TabPage0.Controls.Add(Me.lblFormationHeader)
		Me.TabPage0.Controls.Add(Me.lblFasrHeader)
		Me.TabPage0.Location = New System.Drawing.Point(4, 22)
		Me.TabPage0.Margin = New System.Windows.Forms.Padding(4)
		Me.TabPage0.Name = "TabPage0"
		Me.TabPage0.Size = New System.Drawing.Size(548, 559)
		Me.TabPage0.TabIndex = 0
		Me.TabPage0.Text = " Perm number "
		'
		'chkUsePopup
		'
		Me.chkUsePopup.BackColor = System.Drawing.Color.Transparent
		Me.chkUsePopup.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkUsePopup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkUsePopup.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkUsePopup.Location = New System.Drawing.Point(40, 457)
		Me.chkUsePopup.Margin = New System.Windows.Forms.Padding(4)
		Me.chkUsePopup.Name = "chkUsePopup"
		Me.chkUsePopup.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkUsePopup.Size = New System.Drawing.Size(365, 21)
		Me.chkUsePopup.TabIndex = 15
		Me.chkUsePopup.Text = "Use pop-up menu for facing directions"
		Me.chkUsePopup.UseVisualStyleBackColor = False
		'
		'chkSkipDeleted
		'
		Me.chkSkipDeleted.BackColor = System.Drawing.Color.Transparent
		Me.chkSkipDeleted.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSkipDeleted.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSkipDeleted.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSkipDeleted.Location = New System.Drawing.Point(40, 510)
		Me.chkSkipDeleted.Margin = New System.Windows.Forms.Padding(4)
		Me.chkSkipDeleted.Name = "chkSkipDeleted"
		Me.chkSkipDeleted.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSkipDeleted.Size = New System.Drawing.Size(300, 21)
		Me.chkSkipDeleted.TabIndex = 16
		Me.chkSkipDeleted.Text = "S&kip deleted records"
		Me.chkSkipDeleted.UseVisualStyleBackColor = False
		'
		'cmdHelpFasr
		'
		Me.cmdHelpFasr.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.cmdHelpFasr.Location = New System.Drawing.Point(445, 112)
		Me.cmdHelpFasr.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdHelpFasr.Name = "cmdHelpFasr"
		Me.cmdHelpFasr.Size = New System.Drawing.Size(33, 31)
		Me.cmdHelpFasr.TabIndex = 10
		Me.cmdHelpFasr.UseVisualStyleBackColor = False
		'
		'txtNumericPerm
		'
		Me.txtNumericPerm.AcceptsReturn = True
		Me.txtNumericPerm.BackColor = System.Drawing.SystemColors.Window
		Me.txtNumericPerm.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNumericPerm.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNumericPerm.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNumericPerm.Location = New System.Drawing.Point(180, 75)
		Me.txtNumericPerm.Margin = New System.Windows.Forms.Padding(4)
		Me.txtNumericPerm.MaxLength = 10
		Me.txtNumericPerm.Name = "txtNumericPerm"
		Me.txtNumericPerm.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNumericPerm.Size = New System.Drawing.Size(256, 30)
		Me.txtNumericPerm.TabIndex = 7
		Me.txtNumericPerm.Text = "txtNumericPerm"
		'
		'txtTextString
		'
		Me.txtTextString.AcceptsReturn = True
		Me.txtTextString.BackColor = System.Drawing.SystemColors.Window
		Me.txtTextString.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTextString.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTextString.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTextString.Location = New System.Drawing.Point(180, 36)
		Me.txtTextString.Margin = New System.Windows.Forms.Padding(4)
		Me.txtTextString.MaxLength = 0
		Me.txtTextString.Name = "txtTextString"
		Me.txtTextString.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTextString.Size = New System.Drawing.Size(256, 30)
		Me.txtTextString.TabIndex = 5
		Me.txtTextString.Text = "txtTextString"
		'
		'txtFasr
		'
		Me.txtFasr.AcceptsReturn = True
		Me.txtFasr.BackColor = System.Drawing.SystemColors.Window
		Me.txtFasr.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFasr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFasr.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFasr.Location = New System.Drawing.Point(180, 114)
		Me.txtFasr.Margin = New System.Windows.Forms.Padding(4)
		Me.txtFasr.MaxLength = 7
		Me.txtFasr.Name = "txtFasr"
		Me.txtFasr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFasr.Size = New System.Drawing.Size(256, 26)
		Me.txtFasr.TabIndex = 9
		Me.txtFasr.Text = "txtFasr"
		'
		'lblFacingHelp
		'
		Me.lblFacingHelp.BackColor = System.Drawing.SystemColors.Info
		Me.lblFacingHelp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblFacingHelp.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFacingHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFacingHelp.ForeColor = System.Drawing.SystemColors.InfoText
		Me.lblFacingHelp.Location = New System.Drawing.Point(297, 380)
		Me.lblFacingHelp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblFacingHelp.Name = "lblFacingHelp"
		Me.lblFacingHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFacingHelp.Size = New System.Drawing.Size(204, 60)
		Me.lblFacingHelp.TabIndex = 14
		Me.lblFacingHelp.Text = " Click the right mouse button on a dancer to change their facing direction"
		Me.lblFacingHelp.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblSwapHelp
		'
		Me.lblSwapHelp.BackColor = System.Drawing.SystemColors.Info
		Me.lblSwapHelp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblSwapHelp.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSwapHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSwapHelp.ForeColor = System.Drawing.SystemColors.InfoText
		Me.lblSwapHelp.Location = New System.Drawing.Point(52, 380)
		Me.lblSwapHelp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblSwapHelp.Name = "lblSwapHelp"
		Me.lblSwapHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSwapHelp.Size = New System.Drawing.Size(204, 60)
		Me.lblSwapHelp.TabIndex = 13
		Me.lblSwapHelp.Text = "Consecutively click the left mouse button on two dancers to swap their positions"
		Me.lblSwapHelp.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'comboFormation
		'
		Me.comboFormation.BackColor = System.Drawing.SystemColors.Window
		Me.comboFormation.Cursor = System.Windows.Forms.Cursors.Default
		Me.comboFormation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.comboFormation.ForeColor = System.Drawing.SystemColors.WindowText
		Me.comboFormation.Location = New System.Drawing.Point(180, 154)
		Me.comboFormation.Margin = New System.Windows.Forms.Padding(4)
		Me.comboFormation.Name = "comboFormation"
		Me.comboFormation.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.comboFormation.Size = New System.Drawing.Size(256, 28)
		Me.comboFormation.TabIndex = 12
		'
		'lblE
		'
		Me.lblE.BackColor = System.Drawing.Color.Transparent
		Me.lblE.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblE.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblE.Location = New System.Drawing.Point(329, 16)
		Me.lblE.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblE.Name = "lblE"
		Me.lblE.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblE.Size = New System.Drawing.Size(23, 21)
		Me.lblE.TabIndex = 2
		Me.lblE.Text = "E"
		'
		'lblY
		'
		Me.lblY.BackColor = System.Drawing.Color.Transparent
		Me.lblY.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblY.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblY.Location = New System.Drawing.Point(383, 16)
		Me.lblY.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblY.Name = "lblY"
		Me.lblY.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblY.Size = New System.Drawing.Size(23, 21)
		Me.lblY.TabIndex = 3
		Me.lblY.Text = "Y"
		'
		'lblPermNumeric
		'
		Me.lblPermNumeric.BackColor = System.Drawing.Color.Transparent
		Me.lblPermNumeric.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPermNumeric.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPermNumeric.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblPermNumeric.Location = New System.Drawing.Point(20, 80)
		Me.lblPermNumeric.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblPermNumeric.Name = "lblPermNumeric"
		Me.lblPermNumeric.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPermNumeric.Size = New System.Drawing.Size(151, 21)
		Me.lblPermNumeric.TabIndex = 6
		Me.lblPermNumeric.Text = "Per&m # - numeric"
		Me.lblPermNumeric.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblC
		'
		Me.lblC.BackColor = System.Drawing.Color.Transparent
		Me.lblC.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblC.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblC.Location = New System.Drawing.Point(276, 16)
		Me.lblC.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblC.Name = "lblC"
		Me.lblC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblC.Size = New System.Drawing.Size(23, 21)
		Me.lblC.TabIndex = 1
		Me.lblC.Text = "C"
		'
		'lblTextStringHeader
		'
		Me.lblTextStringHeader.BackColor = System.Drawing.Color.Transparent
		Me.lblTextStringHeader.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTextStringHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTextStringHeader.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblTextStringHeader.Location = New System.Drawing.Point(20, 41)
		Me.lblTextStringHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblTextStringHeader.Name = "lblTextStringHeader"
		Me.lblTextStringHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTextStringHeader.Size = New System.Drawing.Size(151, 21)
		Me.lblTextStringHeader.TabIndex = 4
		Me.lblTextStringHeader.Text = "Per&m # - text"
		Me.lblTextStringHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblA
		'
		Me.lblA.BackColor = System.Drawing.Color.Transparent
		Me.lblA.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblA.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblA.Location = New System.Drawing.Point(223, 16)
		Me.lblA.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblA.Name = "lblA"
		Me.lblA.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblA.Size = New System.Drawing.Size(23, 21)
		Me.lblA.TabIndex = 0
		Me.lblA.Text = "A"
		'
		'lblFormationHeader
		'
		Me.lblFormationHeader.BackColor = System.Drawing.Color.Transparent
		Me.lblFormationHeader.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFormationHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFormationHeader.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblFormationHeader.Location = New System.Drawing.Point(20, 159)
		Me.lblFormationHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblFormationHeader.Name = "lblFormationHeader"
		Me.lblFormationHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFormationHeader.Size = New System.Drawing.Size(151, 21)
		Me.lblFormationHeader.TabIndex = 11
		Me.lblFormationHeader.Text = "&Formation"
		Me.lblFormationHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblFasrHeader
		'
		Me.lblFasrHeader.BackColor = System.Drawing.Color.Transparent
		Me.lblFasrHeader.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFasrHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFasrHeader.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblFasrHeader.Location = New System.Drawing.Point(20, 119)
		Me.lblFasrHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblFasrHeader.Name = "lblFasrHeader"
		Me.lblFasrHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFasrHeader.Size = New System.Drawing.Size(151, 21)
		Me.lblFasrHeader.TabIndex = 8
		Me.lblFasrHeader.Text = "FASR &symbol"
		Me.lblFasrHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'TabPage1
		'
		Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.TabPage1.Controls.Add(Me.cmdMinRec)
		Me.TabPage1.Controls.Add(Me.txtStartRec)
		Me.TabPage1.Controls.Add(Me.cmdMaxRec)
		Me.TabPage1.Controls.Add(Me.txtEndRec)
		Me.TabPage1.Controls.Add(Me.txtEndQuickie)
		Me.TabPage1.Controls.Add(Me.lblF1)
		Me.TabPage1.Controls.Add(Me.txtStartQuickie)
		Me.TabPage1.Controls.Add(Me.lblF2)
		Me.TabPage1.Controls.Add(Me.txtText)
		Me.TabPage1.Controls.Add(Me.lblF3)
		Me.TabPage1.Controls.Add(Me.txtHandle)
		Me.TabPage1.Controls.Add(Me.lblF4)
		Me.TabPage1.Controls.Add(Me.txtEndUseCount)
		Me.TabPage1.Controls.Add(Me.lblF5)
		Me.TabPage1.Controls.Add(Me.txtStartUseCount)
		Me.TabPage1.Controls.Add(Me.lblF6)
		Me.TabPage1.Controls.Add(Me.ComboEndLevel)
		Me.TabPage1.Controls.Add(Me.lblF7)
		Me.TabPage1.Controls.Add(Me.ComboEndLastLevel)
		Me.TabPage1.Controls.Add(Me.lblF8)
		Me.TabPage1.Controls.Add(Me.ComboStartLastLevel)
		Me.TabPage1.Controls.Add(Me.lblF9)
		Me.TabPage1.Controls.Add(Me.ComboStartLevel)
		Me.TabPage1.Controls.Add(Me.lblF10)
		Me.TabPage1.Controls.Add(Me.ComboAuthor)
		Me.TabPage1.Controls.Add(Me.lblEndLevel)
		Me.TabPage1.Controls.Add(Me.GroupBoxPrivate)
		Me.TabPage1.Controls.Add(Me.lblEndUseCount)
		Me.TabPage1.Controls.Add(Me.GroupBoxProofread)
		Me.TabPage1.Controls.Add(Me.lblEndQuickie)
		Me.TabPage1.Controls.Add(Me.chkUseCount)
		Me.TabPage1.Controls.Add(Me.lblEndLastLevel)
		Me.TabPage1.Controls.Add(Me.chkRecord)
		Me.TabPage1.Controls.Add(Me.lblStartUseCount)
		Me.TabPage1.Controls.Add(Me.chkLastLevel)
		Me.TabPage1.Controls.Add(Me.lblStartLevel)
		Me.TabPage1.Controls.Add(Me.chkLevel)
		Me.TabPage1.Controls.Add(Me.lblStartQuickie)
		Me.TabPage1.Controls.Add(Me.chkText)
		Me.TabPage1.Controls.Add(Me.lblStartLastLevel)
		Me.TabPage1.Controls.Add(Me.chkProof)
		Me.TabPage1.Controls.Add(Me.lblStartRec)
		Me.TabPage1.Controls.Add(Me.chkPrivate)
		Me.TabPage1.Controls.Add(Me.lblEndRec)
		Me.TabPage1.Controls.Add(Me.chkQuickie)
		Me.TabPage1.Controls.Add(Me.lblF11)
		Me.TabPage1.Controls.Add(Me.chkHandle)
		Me.TabPage1.Controls.Add(Me.lblF12)
		Me.TabPage1.Controls.Add(Me.chkUserId)
		Me.TabPage1.Controls.Add(Me.chkDeleted)
		Me.TabPage1.Controls.Add(Me.chkSearchOnTlm)
		Me.TabPage1.Controls.Add(Me.GroupBoxDeleted)
		Me.TabPage1.Controls.Add(Me.PanelTlm)
		Me.TabPage1.Location = New System.Drawing.Point(4, 22)
		Me.TabPage1.Margin = New System.Windows.Forms.Padding(4)
		Me.TabPage1.Name = "TabPage1"
		Me.TabPage1.Size = New System.Drawing.Size(548, 559)
		Me.TabPage1.TabIndex = 1
		Me.TabPage1.Text = " Generalized "
		'
		'cmdMinRec
		'
		Me.cmdMinRec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdMinRec.Location = New System.Drawing.Point(304, 7)
		Me.cmdMinRec.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdMinRec.Name = "cmdMinRec"
		Me.cmdMinRec.Size = New System.Drawing.Size(85, 26)
		Me.cmdMinRec.TabIndex = 84
		Me.cmdMinRec.Text = "cmdMinRec"
		Me.cmdMinRec.UseVisualStyleBackColor = True
		'
		'txtStartRec
		'
		Me.txtStartRec.AcceptsReturn = True
		Me.txtStartRec.BackColor = System.Drawing.SystemColors.Window
		Me.txtStartRec.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtStartRec.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStartRec.Location = New System.Drawing.Point(304, 38)
		Me.txtStartRec.Margin = New System.Windows.Forms.Padding(4)
		Me.txtStartRec.MaxLength = 6
		Me.txtStartRec.Name = "txtStartRec"
		Me.txtStartRec.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtStartRec.Size = New System.Drawing.Size(85, 26)
		Me.txtStartRec.TabIndex = 21
		Me.txtStartRec.Text = "txtSta"
		'
		'cmdMaxRec
		'
		Me.cmdMaxRec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdMaxRec.Location = New System.Drawing.Point(439, 7)
		Me.cmdMaxRec.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdMaxRec.Name = "cmdMaxRec"
		Me.cmdMaxRec.Size = New System.Drawing.Size(89, 26)
		Me.cmdMaxRec.TabIndex = 83
		Me.cmdMaxRec.Text = "cmdMaxRec"
		Me.cmdMaxRec.UseVisualStyleBackColor = True
		'
		'txtEndRec
		'
		Me.txtEndRec.AcceptsReturn = True
		Me.txtEndRec.BackColor = System.Drawing.SystemColors.Window
		Me.txtEndRec.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtEndRec.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEndRec.Location = New System.Drawing.Point(443, 38)
		Me.txtEndRec.Margin = New System.Windows.Forms.Padding(4)
		Me.txtEndRec.MaxLength = 6
		Me.txtEndRec.Name = "txtEndRec"
		Me.txtEndRec.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtEndRec.Size = New System.Drawing.Size(85, 26)
		Me.txtEndRec.TabIndex = 23
		Me.txtEndRec.Text = "txtEnd"
		'
		'txtEndQuickie
		'
		Me.txtEndQuickie.AcceptsReturn = True
		Me.txtEndQuickie.BackColor = System.Drawing.SystemColors.Window
		Me.txtEndQuickie.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtEndQuickie.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEndQuickie.Location = New System.Drawing.Point(443, 314)
		Me.txtEndQuickie.Margin = New System.Windows.Forms.Padding(4)
		Me.txtEndQuickie.MaxLength = 4
		Me.txtEndQuickie.Name = "txtEndQuickie"
		Me.txtEndQuickie.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtEndQuickie.Size = New System.Drawing.Size(85, 26)
		Me.txtEndQuickie.TabIndex = 57
		Me.txtEndQuickie.Text = "txtE"
		'
		'lblF1
		'
		Me.lblF1.BackColor = System.Drawing.Color.Transparent
		Me.lblF1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblF1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblF1.Location = New System.Drawing.Point(27, 38)
		Me.lblF1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblF1.Name = "lblF1"
		Me.lblF1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblF1.Size = New System.Drawing.Size(41, 21)
		Me.lblF1.TabIndex = 18
		Me.lblF1.Text = "F1"
		Me.lblF1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'txtStartQuickie
		'
		Me.txtStartQuickie.AcceptsReturn = True
		Me.txtStartQuickie.BackColor = System.Drawing.SystemColors.Window
		Me.txtStartQuickie.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtStartQuickie.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStartQuickie.Location = New System.Drawing.Point(304, 314)
		Me.txtStartQuickie.Margin = New System.Windows.Forms.Padding(4)
		Me.txtStartQuickie.MaxLength = 4
		Me.txtStartQuickie.Name = "txtStartQuickie"
		Me.txtStartQuickie.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtStartQuickie.Size = New System.Drawing.Size(85, 26)
		Me.txtStartQuickie.TabIndex = 55
		Me.txtStartQuickie.Text = "txtS"
		'
		'lblF2
		'
		Me.lblF2.BackColor = System.Drawing.Color.Transparent
		Me.lblF2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblF2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblF2.Location = New System.Drawing.Point(27, 78)
		Me.lblF2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblF2.Name = "lblF2"
		Me.lblF2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblF2.Size = New System.Drawing.Size(41, 21)
		Me.lblF2.TabIndex = 24
		Me.lblF2.Text = "F2"
		Me.lblF2.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'txtText
		'
		Me.txtText.AcceptsReturn = True
		Me.txtText.BackColor = System.Drawing.SystemColors.Window
		Me.txtText.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.txtText.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtText.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtText.Location = New System.Drawing.Point(261, 117)
		Me.txtText.Margin = New System.Windows.Forms.Padding(4)
		Me.txtText.MaxLength = 0
		Me.txtText.Name = "txtText"
		Me.txtText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtText.Size = New System.Drawing.Size(267, 26)
		Me.txtText.TabIndex = 32
		Me.txtText.Text = "TXTTEXT"
		'
		'lblF3
		'
		Me.lblF3.BackColor = System.Drawing.Color.Transparent
		Me.lblF3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblF3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblF3.Location = New System.Drawing.Point(27, 117)
		Me.lblF3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblF3.Name = "lblF3"
		Me.lblF3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblF3.Size = New System.Drawing.Size(41, 21)
		Me.lblF3.TabIndex = 30
		Me.lblF3.Text = "F3"
		Me.lblF3.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'txtHandle
		'
		Me.txtHandle.AcceptsReturn = True
		Me.txtHandle.BackColor = System.Drawing.SystemColors.Window
		Me.txtHandle.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtHandle.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtHandle.Location = New System.Drawing.Point(261, 274)
		Me.txtHandle.Margin = New System.Windows.Forms.Padding(4)
		Me.txtHandle.MaxLength = 0
		Me.txtHandle.Name = "txtHandle"
		Me.txtHandle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtHandle.Size = New System.Drawing.Size(267, 26)
		Me.txtHandle.TabIndex = 51
		Me.txtHandle.Text = "txtHandle"
		'
		'lblF4
		'
		Me.lblF4.BackColor = System.Drawing.Color.Transparent
		Me.lblF4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblF4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblF4.Location = New System.Drawing.Point(27, 156)
		Me.lblF4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblF4.Name = "lblF4"
		Me.lblF4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblF4.Size = New System.Drawing.Size(41, 21)
		Me.lblF4.TabIndex = 33
		Me.lblF4.Text = "F4"
		Me.lblF4.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'txtEndUseCount
		'
		Me.txtEndUseCount.AcceptsReturn = True
		Me.txtEndUseCount.BackColor = System.Drawing.SystemColors.Window
		Me.txtEndUseCount.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtEndUseCount.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEndUseCount.Location = New System.Drawing.Point(443, 235)
		Me.txtEndUseCount.Margin = New System.Windows.Forms.Padding(4)
		Me.txtEndUseCount.MaxLength = 4
		Me.txtEndUseCount.Name = "txtEndUseCount"
		Me.txtEndUseCount.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtEndUseCount.Size = New System.Drawing.Size(85, 26)
		Me.txtEndUseCount.TabIndex = 48
		Me.txtEndUseCount.Text = "Text"
		'
		'lblF5
		'
		Me.lblF5.BackColor = System.Drawing.Color.Transparent
		Me.lblF5.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblF5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblF5.Location = New System.Drawing.Point(27, 196)
		Me.lblF5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblF5.Name = "lblF5"
		Me.lblF5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblF5.Size = New System.Drawing.Size(41, 21)
		Me.lblF5.TabIndex = 38
		Me.lblF5.Text = "F5"
		Me.lblF5.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'txtStartUseCount
		'
		Me.txtStartUseCount.AcceptsReturn = True
		Me.txtStartUseCount.BackColor = System.Drawing.SystemColors.Window
		Me.txtStartUseCount.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtStartUseCount.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStartUseCount.Location = New System.Drawing.Point(304, 235)
		Me.txtStartUseCount.Margin = New System.Windows.Forms.Padding(4)
		Me.txtStartUseCount.MaxLength = 4
		Me.txtStartUseCount.Name = "txtStartUseCount"
		Me.txtStartUseCount.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtStartUseCount.Size = New System.Drawing.Size(85, 26)
		Me.txtStartUseCount.TabIndex = 46
		Me.txtStartUseCount.Text = "Text"
		'
		'lblF6
		'
		Me.lblF6.BackColor = System.Drawing.Color.Transparent
		Me.lblF6.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblF6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblF6.Location = New System.Drawing.Point(27, 235)
		Me.lblF6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblF6.Name = "lblF6"
		Me.lblF6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblF6.Size = New System.Drawing.Size(41, 21)
		Me.lblF6.TabIndex = 43
		Me.lblF6.Text = "F6"
		Me.lblF6.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'ComboEndLevel
		'
		Me.ComboEndLevel.BackColor = System.Drawing.SystemColors.Window
		Me.ComboEndLevel.Cursor = System.Windows.Forms.Cursors.Default
		Me.ComboEndLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboEndLevel.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ComboEndLevel.Location = New System.Drawing.Point(443, 78)
		Me.ComboEndLevel.Margin = New System.Windows.Forms.Padding(4)
		Me.ComboEndLevel.Name = "ComboEndLevel"
		Me.ComboEndLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ComboEndLevel.Size = New System.Drawing.Size(85, 28)
		Me.ComboEndLevel.TabIndex = 29
		'
		'lblF7
		'
		Me.lblF7.BackColor = System.Drawing.Color.Transparent
		Me.lblF7.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblF7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblF7.Location = New System.Drawing.Point(27, 274)
		Me.lblF7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblF7.Name = "lblF7"
		Me.lblF7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblF7.Size = New System.Drawing.Size(41, 21)
		Me.lblF7.TabIndex = 49
		Me.lblF7.Text = "F7"
		Me.lblF7.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'ComboEndLastLevel
		'
		Me.ComboEndLastLevel.BackColor = System.Drawing.SystemColors.Window
		Me.ComboEndLastLevel.Cursor = System.Windows.Forms.Cursors.Default
		Me.ComboEndLastLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboEndLastLevel.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ComboEndLastLevel.Location = New System.Drawing.Point(443, 353)
		Me.ComboEndLastLevel.Margin = New System.Windows.Forms.Padding(4)
		Me.ComboEndLastLevel.Name = "ComboEndLastLevel"
		Me.ComboEndLastLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ComboEndLastLevel.Size = New System.Drawing.Size(85, 28)
		Me.ComboEndLastLevel.TabIndex = 63
		'
		'lblF8
		'
		Me.lblF8.BackColor = System.Drawing.Color.Transparent
		Me.lblF8.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblF8.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblF8.Location = New System.Drawing.Point(27, 314)
		Me.lblF8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblF8.Name = "lblF8"
		Me.lblF8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblF8.Size = New System.Drawing.Size(41, 21)
		Me.lblF8.TabIndex = 52
		Me.lblF8.Text = "F8"
		Me.lblF8.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'ComboStartLastLevel
		'
		Me.ComboStartLastLevel.BackColor = System.Drawing.SystemColors.Window
		Me.ComboStartLastLevel.Cursor = System.Windows.Forms.Cursors.Default
		Me.ComboStartLastLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboStartLastLevel.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ComboStartLastLevel.Location = New System.Drawing.Point(304, 353)
		Me.ComboStartLastLevel.Margin = New System.Windows.Forms.Padding(4)
		Me.ComboStartLastLevel.Name = "ComboStartLastLevel"
		Me.ComboStartLastLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ComboStartLastLevel.Size = New System.Drawing.Size(85, 28)
		Me.ComboStartLastLevel.TabIndex = 61
		'
		'lblF9
		'
		Me.lblF9.BackColor = System.Drawing.Color.Transparent
		Me.lblF9.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblF9.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblF9.Location = New System.Drawing.Point(27, 353)
		Me.lblF9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblF9.Name = "lblF9"
		Me.lblF9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblF9.Size = New System.Drawing.Size(41, 21)
		Me.lblF9.TabIndex = 58
		Me.lblF9.Text = "F9"
		Me.lblF9.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'ComboStartLevel
		'
		Me.ComboStartLevel.BackColor = System.Drawing.SystemColors.Window
		Me.ComboStartLevel.Cursor = System.Windows.Forms.Cursors.Default
		Me.ComboStartLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboStartLevel.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ComboStartLevel.Location = New System.Drawing.Point(304, 78)
		Me.ComboStartLevel.Margin = New System.Windows.Forms.Padding(4)
		Me.ComboStartLevel.Name = "ComboStartLevel"
		Me.ComboStartLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ComboStartLevel.Size = New System.Drawing.Size(85, 28)
		Me.ComboStartLevel.TabIndex = 27
		'
		'lblF10
		'
		Me.lblF10.BackColor = System.Drawing.Color.Transparent
		Me.lblF10.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblF10.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblF10.Location = New System.Drawing.Point(27, 393)
		Me.lblF10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblF10.Name = "lblF10"
		Me.lblF10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblF10.Size = New System.Drawing.Size(41, 21)
		Me.lblF10.TabIndex = 64
		Me.lblF10.Text = "F10"
		Me.lblF10.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'ComboAuthor
		'
		Me.ComboAuthor.BackColor = System.Drawing.SystemColors.Window
		Me.ComboAuthor.Cursor = System.Windows.Forms.Cursors.Default
		Me.ComboAuthor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboAuthor.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ComboAuthor.Location = New System.Drawing.Point(261, 393)
		Me.ComboAuthor.Margin = New System.Windows.Forms.Padding(4)
		Me.ComboAuthor.Name = "ComboAuthor"
		Me.ComboAuthor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ComboAuthor.Size = New System.Drawing.Size(267, 28)
		Me.ComboAuthor.Sorted = True
		Me.ComboAuthor.TabIndex = 66
		'
		'lblEndLevel
		'
		Me.lblEndLevel.BackColor = System.Drawing.Color.Transparent
		Me.lblEndLevel.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblEndLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEndLevel.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblEndLevel.Location = New System.Drawing.Point(389, 82)
		Me.lblEndLevel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblEndLevel.Name = "lblEndLevel"
		Me.lblEndLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblEndLevel.Size = New System.Drawing.Size(44, 21)
		Me.lblEndLevel.TabIndex = 28
		Me.lblEndLevel.Text = "&End"
		Me.lblEndLevel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'GroupBoxPrivate
		'
		Me.GroupBoxPrivate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.GroupBoxPrivate.Controls.Add(Me.optPrivateYes)
		Me.GroupBoxPrivate.Controls.Add(Me.optPrivateNo)
		Me.GroupBoxPrivate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GroupBoxPrivate.Location = New System.Drawing.Point(336, 192)
		Me.GroupBoxPrivate.Margin = New System.Windows.Forms.Padding(4)
		Me.GroupBoxPrivate.Name = "GroupBoxPrivate"
		Me.GroupBoxPrivate.Padding = New System.Windows.Forms.Padding(0)
		Me.GroupBoxPrivate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GroupBoxPrivate.Size = New System.Drawing.Size(193, 34)
		Me.GroupBoxPrivate.TabIndex = 40
		Me.GroupBoxPrivate.TabStop = False
		'
		'optPrivateYes
		'
		Me.optPrivateYes.BackColor = System.Drawing.Color.Transparent
		Me.optPrivateYes.Cursor = System.Windows.Forms.Cursors.Default
		Me.optPrivateYes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optPrivateYes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optPrivateYes.Location = New System.Drawing.Point(21, 11)
		Me.optPrivateYes.Margin = New System.Windows.Forms.Padding(4)
		Me.optPrivateYes.Name = "optPrivateYes"
		Me.optPrivateYes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optPrivateYes.Size = New System.Drawing.Size(65, 21)
		Me.optPrivateYes.TabIndex = 41
		Me.optPrivateYes.TabStop = True
		Me.optPrivateYes.Text = "&Yes"
		Me.optPrivateYes.UseVisualStyleBackColor = False
		'
		'optPrivateNo
		'
		Me.optPrivateNo.BackColor = System.Drawing.Color.Transparent
		Me.optPrivateNo.Cursor = System.Windows.Forms.Cursors.Default
		Me.optPrivateNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optPrivateNo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optPrivateNo.Location = New System.Drawing.Point(107, 11)
		Me.optPrivateNo.Margin = New System.Windows.Forms.Padding(4)
		Me.optPrivateNo.Name = "optPrivateNo"
		Me.optPrivateNo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optPrivateNo.Size = New System.Drawing.Size(76, 21)
		Me.optPrivateNo.TabIndex = 42
		Me.optPrivateNo.TabStop = True
		Me.optPrivateNo.Text = "&No"
		Me.optPrivateNo.UseVisualStyleBackColor = False
		'
		'lblEndUseCount
		'
		Me.lblEndUseCount.BackColor = System.Drawing.Color.Transparent
		Me.lblEndUseCount.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblEndUseCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEndUseCount.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblEndUseCount.Location = New System.Drawing.Point(389, 240)
		Me.lblEndUseCount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblEndUseCount.Name = "lblEndUseCount"
		Me.lblEndUseCount.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblEndUseCount.Size = New System.Drawing.Size(44, 21)
		Me.lblEndUseCount.TabIndex = 47
		Me.lblEndUseCount.Text = "&End"
		Me.lblEndUseCount.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'GroupBoxProofread
		'
		Me.GroupBoxProofread.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.GroupBoxProofread.Controls.Add(Me.optProofNo)
		Me.GroupBoxProofread.Controls.Add(Me.optProofYes)
		Me.GroupBoxProofread.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GroupBoxProofread.Location = New System.Drawing.Point(336, 153)
		Me.GroupBoxProofread.Margin = New System.Windows.Forms.Padding(4)
		Me.GroupBoxProofread.Name = "GroupBoxProofread"
		Me.GroupBoxProofread.Padding = New System.Windows.Forms.Padding(0)
		Me.GroupBoxProofread.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GroupBoxProofread.Size = New System.Drawing.Size(193, 34)
		Me.GroupBoxProofread.TabIndex = 35
		Me.GroupBoxProofread.TabStop = False
		'
		'optProofNo
		'
		Me.optProofNo.BackColor = System.Drawing.Color.Transparent
		Me.optProofNo.Cursor = System.Windows.Forms.Cursors.Default
		Me.optProofNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optProofNo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optProofNo.Location = New System.Drawing.Point(107, 11)
		Me.optProofNo.Margin = New System.Windows.Forms.Padding(4)
		Me.optProofNo.Name = "optProofNo"
		Me.optProofNo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optProofNo.Size = New System.Drawing.Size(65, 21)
		Me.optProofNo.TabIndex = 37
		Me.optProofNo.TabStop = True
		Me.optProofNo.Text = "&No"
		Me.optProofNo.UseVisualStyleBackColor = False
		'
		'optProofYes
		'
		Me.optProofYes.BackColor = System.Drawing.Color.Transparent
		Me.optProofYes.Cursor = System.Windows.Forms.Cursors.Default
		Me.optProofYes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optProofYes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optProofYes.Location = New System.Drawing.Point(21, 11)
		Me.optProofYes.Margin = New System.Windows.Forms.Padding(4)
		Me.optProofYes.Name = "optProofYes"
		Me.optProofYes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optProofYes.Size = New System.Drawing.Size(65, 21)
		Me.optProofYes.TabIndex = 36
		Me.optProofYes.TabStop = True
		Me.optProofYes.Text = "&Yes"
		Me.optProofYes.UseVisualStyleBackColor = False
		'
		'lblEndQuickie
		'
		Me.lblEndQuickie.BackColor = System.Drawing.Color.Transparent
		Me.lblEndQuickie.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblEndQuickie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEndQuickie.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblEndQuickie.Location = New System.Drawing.Point(389, 319)
		Me.lblEndQuickie.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblEndQuickie.Name = "lblEndQuickie"
		Me.lblEndQuickie.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblEndQuickie.Size = New System.Drawing.Size(44, 21)
		Me.lblEndQuickie.TabIndex = 56
		Me.lblEndQuickie.Text = "&End"
		Me.lblEndQuickie.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'chkUseCount
		'
		Me.chkUseCount.BackColor = System.Drawing.Color.Transparent
		Me.chkUseCount.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkUseCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkUseCount.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkUseCount.Location = New System.Drawing.Point(69, 235)
		Me.chkUseCount.Margin = New System.Windows.Forms.Padding(4)
		Me.chkUseCount.Name = "chkUseCount"
		Me.chkUseCount.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkUseCount.Size = New System.Drawing.Size(172, 21)
		Me.chkUseCount.TabIndex = 44
		Me.chkUseCount.Text = "Use count"
		Me.chkUseCount.UseVisualStyleBackColor = False
		'
		'lblEndLastLevel
		'
		Me.lblEndLastLevel.BackColor = System.Drawing.Color.Transparent
		Me.lblEndLastLevel.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblEndLastLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEndLastLevel.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblEndLastLevel.Location = New System.Drawing.Point(389, 358)
		Me.lblEndLastLevel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblEndLastLevel.Name = "lblEndLastLevel"
		Me.lblEndLastLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblEndLastLevel.Size = New System.Drawing.Size(44, 21)
		Me.lblEndLastLevel.TabIndex = 62
		Me.lblEndLastLevel.Text = "&End"
		Me.lblEndLastLevel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'chkRecord
		'
		Me.chkRecord.BackColor = System.Drawing.Color.Transparent
		Me.chkRecord.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkRecord.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkRecord.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkRecord.Location = New System.Drawing.Point(69, 38)
		Me.chkRecord.Margin = New System.Windows.Forms.Padding(4)
		Me.chkRecord.Name = "chkRecord"
		Me.chkRecord.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkRecord.Size = New System.Drawing.Size(183, 21)
		Me.chkRecord.TabIndex = 19
		Me.chkRecord.Text = "Record range"
		Me.chkRecord.UseVisualStyleBackColor = False
		'
		'lblStartUseCount
		'
		Me.lblStartUseCount.BackColor = System.Drawing.Color.Transparent
		Me.lblStartUseCount.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStartUseCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblStartUseCount.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblStartUseCount.Location = New System.Drawing.Point(249, 240)
		Me.lblStartUseCount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblStartUseCount.Name = "lblStartUseCount"
		Me.lblStartUseCount.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStartUseCount.Size = New System.Drawing.Size(45, 21)
		Me.lblStartUseCount.TabIndex = 45
		Me.lblStartUseCount.Text = "&Start"
		Me.lblStartUseCount.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'chkLastLevel
		'
		Me.chkLastLevel.BackColor = System.Drawing.Color.Transparent
		Me.chkLastLevel.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkLastLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkLastLevel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkLastLevel.Location = New System.Drawing.Point(69, 353)
		Me.chkLastLevel.Margin = New System.Windows.Forms.Padding(4)
		Me.chkLastLevel.Name = "chkLastLevel"
		Me.chkLastLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkLastLevel.Size = New System.Drawing.Size(172, 21)
		Me.chkLastLevel.TabIndex = 59
		Me.chkLastLevel.Text = "Level used at"
		Me.chkLastLevel.UseVisualStyleBackColor = False
		'
		'lblStartLevel
		'
		Me.lblStartLevel.BackColor = System.Drawing.Color.Transparent
		Me.lblStartLevel.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStartLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblStartLevel.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblStartLevel.Location = New System.Drawing.Point(244, 82)
		Me.lblStartLevel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblStartLevel.Name = "lblStartLevel"
		Me.lblStartLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStartLevel.Size = New System.Drawing.Size(51, 21)
		Me.lblStartLevel.TabIndex = 26
		Me.lblStartLevel.Text = "&Start"
		Me.lblStartLevel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'chkLevel
		'
		Me.chkLevel.BackColor = System.Drawing.Color.Transparent
		Me.chkLevel.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkLevel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkLevel.Location = New System.Drawing.Point(69, 78)
		Me.chkLevel.Margin = New System.Windows.Forms.Padding(4)
		Me.chkLevel.Name = "chkLevel"
		Me.chkLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkLevel.Size = New System.Drawing.Size(183, 21)
		Me.chkLevel.TabIndex = 25
		Me.chkLevel.Text = "Level"
		Me.chkLevel.UseVisualStyleBackColor = False
		'
		'lblStartQuickie
		'
		Me.lblStartQuickie.BackColor = System.Drawing.Color.Transparent
		Me.lblStartQuickie.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStartQuickie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblStartQuickie.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblStartQuickie.Location = New System.Drawing.Point(249, 319)
		Me.lblStartQuickie.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblStartQuickie.Name = "lblStartQuickie"
		Me.lblStartQuickie.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStartQuickie.Size = New System.Drawing.Size(45, 21)
		Me.lblStartQuickie.TabIndex = 54
		Me.lblStartQuickie.Text = "&Start"
		Me.lblStartQuickie.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'chkText
		'
		Me.chkText.BackColor = System.Drawing.Color.Transparent
		Me.chkText.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkText.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkText.Location = New System.Drawing.Point(69, 117)
		Me.chkText.Margin = New System.Windows.Forms.Padding(4)
		Me.chkText.Name = "chkText"
		Me.chkText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkText.Size = New System.Drawing.Size(183, 21)
		Me.chkText.TabIndex = 31
		Me.chkText.Text = "Text"
		Me.chkText.UseVisualStyleBackColor = False
		'
		'lblStartLastLevel
		'
		Me.lblStartLastLevel.BackColor = System.Drawing.Color.Transparent
		Me.lblStartLastLevel.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStartLastLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblStartLastLevel.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblStartLastLevel.Location = New System.Drawing.Point(249, 358)
		Me.lblStartLastLevel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblStartLastLevel.Name = "lblStartLastLevel"
		Me.lblStartLastLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStartLastLevel.Size = New System.Drawing.Size(45, 21)
		Me.lblStartLastLevel.TabIndex = 60
		Me.lblStartLastLevel.Text = "&Start"
		Me.lblStartLastLevel.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'chkProof
		'
		Me.chkProof.BackColor = System.Drawing.Color.Transparent
		Me.chkProof.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkProof.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkProof.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkProof.Location = New System.Drawing.Point(69, 156)
		Me.chkProof.Margin = New System.Windows.Forms.Padding(4)
		Me.chkProof.Name = "chkProof"
		Me.chkProof.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkProof.Size = New System.Drawing.Size(183, 21)
		Me.chkProof.TabIndex = 34
		Me.chkProof.Text = "Proofread status"
		Me.chkProof.UseVisualStyleBackColor = False
		'
		'lblStartRec
		'
		Me.lblStartRec.BackColor = System.Drawing.Color.Transparent
		Me.lblStartRec.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStartRec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblStartRec.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblStartRec.Location = New System.Drawing.Point(248, 43)
		Me.lblStartRec.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblStartRec.Name = "lblStartRec"
		Me.lblStartRec.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStartRec.Size = New System.Drawing.Size(47, 21)
		Me.lblStartRec.TabIndex = 20
		Me.lblStartRec.Text = "&Start"
		Me.lblStartRec.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'chkPrivate
		'
		Me.chkPrivate.BackColor = System.Drawing.Color.Transparent
		Me.chkPrivate.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkPrivate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkPrivate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkPrivate.Location = New System.Drawing.Point(69, 196)
		Me.chkPrivate.Margin = New System.Windows.Forms.Padding(4)
		Me.chkPrivate.Name = "chkPrivate"
		Me.chkPrivate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkPrivate.Size = New System.Drawing.Size(183, 21)
		Me.chkPrivate.TabIndex = 39
		Me.chkPrivate.Text = "Private status"
		Me.chkPrivate.UseVisualStyleBackColor = False
		'
		'lblEndRec
		'
		Me.lblEndRec.BackColor = System.Drawing.Color.Transparent
		Me.lblEndRec.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblEndRec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEndRec.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblEndRec.Location = New System.Drawing.Point(389, 43)
		Me.lblEndRec.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblEndRec.Name = "lblEndRec"
		Me.lblEndRec.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblEndRec.Size = New System.Drawing.Size(44, 21)
		Me.lblEndRec.TabIndex = 22
		Me.lblEndRec.Text = "&End"
		Me.lblEndRec.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'chkQuickie
		'
		Me.chkQuickie.BackColor = System.Drawing.Color.Transparent
		Me.chkQuickie.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkQuickie.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkQuickie.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkQuickie.Location = New System.Drawing.Point(69, 314)
		Me.chkQuickie.Margin = New System.Windows.Forms.Padding(4)
		Me.chkQuickie.Name = "chkQuickie"
		Me.chkQuickie.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkQuickie.Size = New System.Drawing.Size(172, 21)
		Me.chkQuickie.TabIndex = 53
		Me.chkQuickie.Text = "Quick use"
		Me.chkQuickie.UseVisualStyleBackColor = False
		'
		'lblF11
		'
		Me.lblF11.BackColor = System.Drawing.Color.Transparent
		Me.lblF11.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblF11.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblF11.Location = New System.Drawing.Point(27, 432)
		Me.lblF11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblF11.Name = "lblF11"
		Me.lblF11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblF11.Size = New System.Drawing.Size(41, 21)
		Me.lblF11.TabIndex = 79
		Me.lblF11.Text = "F11"
		Me.lblF11.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'chkHandle
		'
		Me.chkHandle.BackColor = System.Drawing.Color.Transparent
		Me.chkHandle.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHandle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkHandle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkHandle.Location = New System.Drawing.Point(69, 274)
		Me.chkHandle.Margin = New System.Windows.Forms.Padding(4)
		Me.chkHandle.Name = "chkHandle"
		Me.chkHandle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHandle.Size = New System.Drawing.Size(183, 21)
		Me.chkHandle.TabIndex = 50
		Me.chkHandle.Text = "Call or Handle"
		Me.chkHandle.UseVisualStyleBackColor = False
		'
		'lblF12
		'
		Me.lblF12.BackColor = System.Drawing.Color.Transparent
		Me.lblF12.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblF12.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblF12.Location = New System.Drawing.Point(27, 471)
		Me.lblF12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblF12.Name = "lblF12"
		Me.lblF12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblF12.Size = New System.Drawing.Size(41, 21)
		Me.lblF12.TabIndex = 80
		Me.lblF12.Text = "F12"
		Me.lblF12.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'chkUserId
		'
		Me.chkUserId.BackColor = System.Drawing.Color.Transparent
		Me.chkUserId.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkUserId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkUserId.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkUserId.Location = New System.Drawing.Point(69, 393)
		Me.chkUserId.Margin = New System.Windows.Forms.Padding(4)
		Me.chkUserId.Name = "chkUserId"
		Me.chkUserId.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkUserId.Size = New System.Drawing.Size(183, 21)
		Me.chkUserId.TabIndex = 65
		Me.chkUserId.Text = "Author"
		Me.chkUserId.UseVisualStyleBackColor = False
		'
		'chkDeleted
		'
		Me.chkDeleted.BackColor = System.Drawing.Color.Transparent
		Me.chkDeleted.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDeleted.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDeleted.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDeleted.Location = New System.Drawing.Point(69, 471)
		Me.chkDeleted.Margin = New System.Windows.Forms.Padding(4)
		Me.chkDeleted.Name = "chkDeleted"
		Me.chkDeleted.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDeleted.Size = New System.Drawing.Size(183, 21)
		Me.chkDeleted.TabIndex = 72
		Me.chkDeleted.Text = "Deleted status"
		Me.chkDeleted.UseVisualStyleBackColor = False
		'
		'chkSearchOnTlm
		'
		Me.chkSearchOnTlm.BackColor = System.Drawing.Color.Transparent
		Me.chkSearchOnTlm.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSearchOnTlm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSearchOnTlm.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSearchOnTlm.Location = New System.Drawing.Point(69, 432)
		Me.chkSearchOnTlm.Margin = New System.Windows.Forms.Padding(4)
		Me.chkSearchOnTlm.Name = "chkSearchOnTlm"
		Me.chkSearchOnTlm.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSearchOnTlm.Size = New System.Drawing.Size(140, 21)
		Me.chkSearchOnTlm.TabIndex = 67
		Me.chkSearchOnTlm.Text = "Date"
		Me.chkSearchOnTlm.UseVisualStyleBackColor = False
		'
		'GroupBoxDeleted
		'
		Me.GroupBoxDeleted.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.GroupBoxDeleted.Controls.Add(Me.optDeletedNo)
		Me.GroupBoxDeleted.Controls.Add(Me.optDeletedYes)
		Me.GroupBoxDeleted.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GroupBoxDeleted.Location = New System.Drawing.Point(336, 468)
		Me.GroupBoxDeleted.Margin = New System.Windows.Forms.Padding(4)
		Me.GroupBoxDeleted.Name = "GroupBoxDeleted"
		Me.GroupBoxDeleted.Padding = New System.Windows.Forms.Padding(0)
		Me.GroupBoxDeleted.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GroupBoxDeleted.Size = New System.Drawing.Size(193, 34)
		Me.GroupBoxDeleted.TabIndex = 73
		Me.GroupBoxDeleted.TabStop = False
		'
		'optDeletedNo
		'
		Me.optDeletedNo.BackColor = System.Drawing.Color.Transparent
		Me.optDeletedNo.Cursor = System.Windows.Forms.Cursors.Default
		Me.optDeletedNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optDeletedNo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optDeletedNo.Location = New System.Drawing.Point(107, 11)
		Me.optDeletedNo.Margin = New System.Windows.Forms.Padding(4)
		Me.optDeletedNo.Name = "optDeletedNo"
		Me.optDeletedNo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optDeletedNo.Size = New System.Drawing.Size(76, 21)
		Me.optDeletedNo.TabIndex = 75
		Me.optDeletedNo.TabStop = True
		Me.optDeletedNo.Text = "&No"
		Me.optDeletedNo.UseVisualStyleBackColor = False
		'
		'optDeletedYes
		'
		Me.optDeletedYes.BackColor = System.Drawing.Color.Transparent
		Me.optDeletedYes.Cursor = System.Windows.Forms.Cursors.Default
		Me.optDeletedYes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optDeletedYes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optDeletedYes.Location = New System.Drawing.Point(21, 11)
		Me.optDeletedYes.Margin = New System.Windows.Forms.Padding(4)
		Me.optDeletedYes.Name = "optDeletedYes"
		Me.optDeletedYes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optDeletedYes.Size = New System.Drawing.Size(65, 21)
		Me.optDeletedYes.TabIndex = 74
		Me.optDeletedYes.TabStop = True
		Me.optDeletedYes.Text = "&Yes"
		Me.optDeletedYes.UseVisualStyleBackColor = False
		'
		'PanelTlm
		'
		Me.PanelTlm.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.PanelTlm.Controls.Add(Me.dtDateEnd)
		Me.PanelTlm.Controls.Add(Me.dtDateBegin)
		Me.PanelTlm.Controls.Add(Me.lblDateTo)
		Me.PanelTlm.Cursor = System.Windows.Forms.Cursors.Default
		Me.PanelTlm.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PanelTlm.Location = New System.Drawing.Point(229, 432)
		Me.PanelTlm.Margin = New System.Windows.Forms.Padding(4)
		Me.PanelTlm.Name = "PanelTlm"
		Me.PanelTlm.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PanelTlm.Size = New System.Drawing.Size(300, 31)
		Me.PanelTlm.TabIndex = 68
		'
		'dtDateEnd
		'
		Me.dtDateEnd.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.dtDateEnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.dtDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dtDateEnd.Location = New System.Drawing.Point(177, 0)
		Me.dtDateEnd.Margin = New System.Windows.Forms.Padding(4)
		Me.dtDateEnd.Name = "dtDateEnd"
		Me.dtDateEnd.Size = New System.Drawing.Size(121, 26)
		Me.dtDateEnd.TabIndex = 72
		'
		'dtDateBegin
		'
		Me.dtDateBegin.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.dtDateBegin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.dtDateBegin.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dtDateBegin.Location = New System.Drawing.Point(0, 0)
		Me.dtDateBegin.Margin = New System.Windows.Forms.Padding(4)
		Me.dtDateBegin.Name = "dtDateBegin"
		Me.dtDateBegin.Size = New System.Drawing.Size(121, 26)
		Me.dtDateBegin.TabIndex = 71
		'
		'lblDateTo
		'
		Me.lblDateTo.BackColor = System.Drawing.Color.Transparent
		Me.lblDateTo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDateTo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblDateTo.Location = New System.Drawing.Point(131, 6)
		Me.lblDateTo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblDateTo.Name = "lblDateTo"
		Me.lblDateTo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDateTo.Size = New System.Drawing.Size(44, 21)
		Me.lblDateTo.TabIndex = 70
		Me.lblDateTo.Text = "to"
		Me.lblDateTo.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(459, 618)
		Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(108, 31)
		Me.cmdCancel.TabIndex = 1
		Me.cmdCancel.Text = "&Cancel"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(329, 618)
		Me.cmdOK.Margin = New System.Windows.Forms.Padding(4)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.Size = New System.Drawing.Size(108, 31)
		Me.cmdOK.TabIndex = 0
		Me.cmdOK.Text = "&OK"
		Me.cmdOK.UseVisualStyleBackColor = False
		'
		'ContextMenuFacingDirections
		'
		Me.ContextMenuFacingDirections.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFacingUp, Me.mnuFacingDown, Me.ToolStripMenuItem1, Me.mnuFacingRight, Me.mnuFacingLeft})
		Me.ContextMenuFacingDirections.Name = "ContextMenuFacingDirections"
		Me.ContextMenuFacingDirections.Size = New System.Drawing.Size(118, 106)
		'
		'mnuFacingUp
		'
		Me.mnuFacingUp.Name = "mnuFacingUp"
		Me.mnuFacingUp.Size = New System.Drawing.Size(117, 24)
		Me.mnuFacingUp.Text = "Up"
		'
		'mnuFacingDown
		'
		Me.mnuFacingDown.Name = "mnuFacingDown"
		Me.mnuFacingDown.Size = New System.Drawing.Size(117, 24)
		Me.mnuFacingDown.Text = "Down"
		'
		'ToolStripMenuItem1
		'
		Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
		Me.ToolStripMenuItem1.Size = New System.Drawing.Size(114, 6)
		'
		'mnuFacingRight
		'
		Me.mnuFacingRight.Name = "mnuFacingRight"
		Me.mnuFacingRight.Size = New System.Drawing.Size(117, 24)
		Me.mnuFacingRight.Text = "Right"
		'
		'mnuFacingLeft
		'
		Me.mnuFacingLeft.Name = "mnuFacingLeft"
		Me.mnuFacingLeft.Size = New System.Drawing.Size(117, 24)
		Me.mnuFacingLeft.Text = "Left"
		'
		'frmSqdbFindRec
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(587, 665)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.SSTab1)
		Me.Controls.Add(Me.cmdOK)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(86, 74)
		Me.Margin = New System.Windows.Forms.Padding(4)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmSqdbFindRec"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Find Getin/Getout Record"
		Me.SSTab1.ResumeLayout(False)
		Me.TabPage0.ResumeLayout(False)
		Me.TabPage0.PerformLayout()
		Me.TabPage1.ResumeLayout(False)
		Me.TabPage1.PerformLayout()
		Me.GroupBoxPrivate.ResumeLayout(False)
		Me.GroupBoxProofread.ResumeLayout(False)
		Me.GroupBoxDeleted.ResumeLayout(False)
		Me.PanelTlm.ResumeLayout(False)
		Me.ContextMenuFacingDirections.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
