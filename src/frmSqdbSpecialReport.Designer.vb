<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSqdbSpecialReport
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
    Public WithEvents txtHandle As System.Windows.Forms.TextBox
    Public WithEvents comboMaxLevel As System.Windows.Forms.ComboBox
    Public WithEvents comboMinLevel As System.Windows.Forms.ComboBox
    Public WithEvents txtOutputPathname As System.Windows.Forms.TextBox
    Public WithEvents comboDatabase As System.Windows.Forms.ComboBox
    Public WithEvents chkProcUnmatchedRecs As System.Windows.Forms.CheckBox
    Public WithEvents lblOptional As System.Windows.Forms.Label
    Public WithEvents lblHandle As System.Windows.Forms.Label
    Public WithEvents lblTo As System.Windows.Forms.Label
    Public WithEvents lblLevelRange As System.Windows.Forms.Label
    Public WithEvents lblOutputPathname As System.Windows.Forms.Label
    Public WithEvents lblDatabase As System.Windows.Forms.Label
    Public WithEvents lblWarning As System.Windows.Forms.Label
    Public WithEvents lblExplanation As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtHandle = New System.Windows.Forms.TextBox
        Me.comboMaxLevel = New System.Windows.Forms.ComboBox
        Me.comboMinLevel = New System.Windows.Forms.ComboBox
        Me.txtOutputPathname = New System.Windows.Forms.TextBox
        Me.comboDatabase = New System.Windows.Forms.ComboBox
        Me.chkProcUnmatchedRecs = New System.Windows.Forms.CheckBox
        Me.lblOptional = New System.Windows.Forms.Label
        Me.lblHandle = New System.Windows.Forms.Label
        Me.lblTo = New System.Windows.Forms.Label
        Me.lblLevelRange = New System.Windows.Forms.Label
        Me.lblOutputPathname = New System.Windows.Forms.Label
        Me.lblDatabase = New System.Windows.Forms.Label
        Me.lblWarning = New System.Windows.Forms.Label
        Me.lblExplanation = New System.Windows.Forms.Label
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdGenerateReport = New System.Windows.Forms.Button
        Me.cmdVerifyLevels = New System.Windows.Forms.Button
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtHandle
        '
        Me.txtHandle.AcceptsReturn = True
        Me.txtHandle.BackColor = System.Drawing.SystemColors.Window
        Me.txtHandle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHandle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHandle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHandle.Location = New System.Drawing.Point(208, 216)
        Me.txtHandle.MaxLength = 0
        Me.txtHandle.Name = "txtHandle"
        Me.txtHandle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHandle.Size = New System.Drawing.Size(297, 22)
        Me.txtHandle.TabIndex = 10
        Me.txtHandle.Text = "txtHandle"
        '
        'comboMaxLevel
        '
        Me.comboMaxLevel.BackColor = System.Drawing.SystemColors.Window
        Me.comboMaxLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboMaxLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboMaxLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboMaxLevel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboMaxLevel.Location = New System.Drawing.Point(344, 176)
        Me.comboMaxLevel.Name = "comboMaxLevel"
        Me.comboMaxLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboMaxLevel.Size = New System.Drawing.Size(89, 24)
        Me.comboMaxLevel.TabIndex = 8
        '
        'comboMinLevel
        '
        Me.comboMinLevel.BackColor = System.Drawing.SystemColors.Window
        Me.comboMinLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboMinLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboMinLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboMinLevel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboMinLevel.Location = New System.Drawing.Point(208, 176)
        Me.comboMinLevel.Name = "comboMinLevel"
        Me.comboMinLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboMinLevel.Size = New System.Drawing.Size(89, 24)
        Me.comboMinLevel.TabIndex = 6
        '
        'txtOutputPathname
        '
        Me.txtOutputPathname.AcceptsReturn = True
        Me.txtOutputPathname.BackColor = System.Drawing.SystemColors.Window
        Me.txtOutputPathname.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOutputPathname.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutputPathname.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOutputPathname.Location = New System.Drawing.Point(85, 256)
        Me.txtOutputPathname.MaxLength = 0
        Me.txtOutputPathname.Name = "txtOutputPathname"
        Me.txtOutputPathname.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOutputPathname.Size = New System.Drawing.Size(476, 22)
        Me.txtOutputPathname.TabIndex = 13
        Me.txtOutputPathname.Text = "txtOutputPathname"
        '
        'comboDatabase
        '
        Me.comboDatabase.BackColor = System.Drawing.SystemColors.Window
        Me.comboDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboDatabase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboDatabase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboDatabase.Location = New System.Drawing.Point(208, 136)
        Me.comboDatabase.Name = "comboDatabase"
        Me.comboDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboDatabase.Size = New System.Drawing.Size(145, 24)
        Me.comboDatabase.TabIndex = 4
        '
        'chkProcUnmatchedRecs
        '
        Me.chkProcUnmatchedRecs.BackColor = System.Drawing.Color.Transparent
        Me.chkProcUnmatchedRecs.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkProcUnmatchedRecs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkProcUnmatchedRecs.Location = New System.Drawing.Point(208, 296)
        Me.chkProcUnmatchedRecs.Name = "chkProcUnmatchedRecs"
        Me.chkProcUnmatchedRecs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkProcUnmatchedRecs.Size = New System.Drawing.Size(257, 17)
        Me.chkProcUnmatchedRecs.TabIndex = 15
        Me.chkProcUnmatchedRecs.Text = "&Process un-matched records"
        Me.chkProcUnmatchedRecs.UseVisualStyleBackColor = False
        '
        'lblOptional
        '
        Me.lblOptional.BackColor = System.Drawing.Color.Transparent
        Me.lblOptional.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOptional.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblOptional.Location = New System.Drawing.Point(512, 218)
        Me.lblOptional.Name = "lblOptional"
        Me.lblOptional.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOptional.Size = New System.Drawing.Size(81, 17)
        Me.lblOptional.TabIndex = 11
        Me.lblOptional.Text = "(optional)"
        '
        'lblHandle
        '
        Me.lblHandle.BackColor = System.Drawing.Color.Transparent
        Me.lblHandle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHandle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHandle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblHandle.Location = New System.Drawing.Point(-16, 218)
        Me.lblHandle.Name = "lblHandle"
        Me.lblHandle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHandle.Size = New System.Drawing.Size(217, 17)
        Me.lblHandle.TabIndex = 9
        Me.lblHandle.Text = "&Additional call (or handle) to find"
        Me.lblHandle.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTo
        '
        Me.lblTo.BackColor = System.Drawing.Color.Transparent
        Me.lblTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblTo.Location = New System.Drawing.Point(304, 178)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTo.Size = New System.Drawing.Size(33, 17)
        Me.lblTo.TabIndex = 7
        Me.lblTo.Text = "&to"
        Me.lblTo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblLevelRange
        '
        Me.lblLevelRange.BackColor = System.Drawing.Color.Transparent
        Me.lblLevelRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLevelRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLevelRange.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblLevelRange.Location = New System.Drawing.Point(0, 178)
        Me.lblLevelRange.Name = "lblLevelRange"
        Me.lblLevelRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLevelRange.Size = New System.Drawing.Size(201, 17)
        Me.lblLevelRange.TabIndex = 5
        Me.lblLevelRange.Text = "&Level range"
        Me.lblLevelRange.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblOutputPathname
        '
        Me.lblOutputPathname.BackColor = System.Drawing.Color.Transparent
        Me.lblOutputPathname.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOutputPathname.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutputPathname.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblOutputPathname.Location = New System.Drawing.Point(0, 261)
        Me.lblOutputPathname.Name = "lblOutputPathname"
        Me.lblOutputPathname.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOutputPathname.Size = New System.Drawing.Size(79, 17)
        Me.lblOutputPathname.TabIndex = 12
        Me.lblOutputPathname.Text = "&Output file"
        Me.lblOutputPathname.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDatabase
        '
        Me.lblDatabase.BackColor = System.Drawing.Color.Transparent
        Me.lblDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatabase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDatabase.Location = New System.Drawing.Point(64, 138)
        Me.lblDatabase.Name = "lblDatabase"
        Me.lblDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDatabase.Size = New System.Drawing.Size(137, 17)
        Me.lblDatabase.TabIndex = 3
        Me.lblDatabase.Text = "&Database"
        Me.lblDatabase.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblWarning
        '
        Me.lblWarning.BackColor = System.Drawing.SystemColors.Info
        Me.lblWarning.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblWarning.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.ForeColor = System.Drawing.SystemColors.InfoText
        Me.lblWarning.Location = New System.Drawing.Point(144, 72)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWarning.Size = New System.Drawing.Size(361, 41)
        Me.lblWarning.TabIndex = 1
        Me.lblWarning.Text = "Prior to generating the special report, 'Verify Levels' should be performed on th" & _
            "e selected database"
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblExplanation
        '
        Me.lblExplanation.BackColor = System.Drawing.Color.Transparent
        Me.lblExplanation.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExplanation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExplanation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExplanation.Location = New System.Drawing.Point(16, 16)
        Me.lblExplanation.Name = "lblExplanation"
        Me.lblExplanation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExplanation.Size = New System.Drawing.Size(577, 49)
        Me.lblExplanation.TabIndex = 0
        Me.lblExplanation.Text = "lblExplanation"
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Location = New System.Drawing.Point(511, 338)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(81, 25)
        Me.cmdClose.TabIndex = 17
        Me.cmdClose.Text = " &Close"
        Me.cmdClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdGenerateReport
        '
        Me.cmdGenerateReport.BackColor = System.Drawing.SystemColors.Control
        Me.cmdGenerateReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGenerateReport.Location = New System.Drawing.Point(372, 338)
        Me.cmdGenerateReport.Name = "cmdGenerateReport"
        Me.cmdGenerateReport.Size = New System.Drawing.Size(124, 25)
        Me.cmdGenerateReport.TabIndex = 16
        Me.cmdGenerateReport.Text = "&Generate Report"
        Me.cmdGenerateReport.UseVisualStyleBackColor = False
        '
        'cmdVerifyLevels
        '
        Me.cmdVerifyLevels.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVerifyLevels.Location = New System.Drawing.Point(511, 72)
        Me.cmdVerifyLevels.Name = "cmdVerifyLevels"
        Me.cmdVerifyLevels.Size = New System.Drawing.Size(81, 25)
        Me.cmdVerifyLevels.TabIndex = 2
        Me.cmdVerifyLevels.Text = "&Verify Levels"
        Me.cmdVerifyLevels.UseVisualStyleBackColor = False
        '
        'cmdBrowse
        '
        Me.cmdBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowse.Location = New System.Drawing.Point(567, 255)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(25, 25)
        Me.cmdBrowse.TabIndex = 14
        Me.cmdBrowse.UseVisualStyleBackColor = False
        '
        'frmSqdbSpecialReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(607, 375)
        Me.Controls.Add(Me.cmdBrowse)
        Me.Controls.Add(Me.cmdVerifyLevels)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdGenerateReport)
        Me.Controls.Add(Me.txtHandle)
        Me.Controls.Add(Me.comboMaxLevel)
        Me.Controls.Add(Me.comboMinLevel)
        Me.Controls.Add(Me.txtOutputPathname)
        Me.Controls.Add(Me.comboDatabase)
        Me.Controls.Add(Me.chkProcUnmatchedRecs)
        Me.Controls.Add(Me.lblOptional)
        Me.Controls.Add(Me.lblHandle)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.lblLevelRange)
        Me.Controls.Add(Me.lblOutputPathname)
        Me.Controls.Add(Me.lblDatabase)
        Me.Controls.Add(Me.lblWarning)
        Me.Controls.Add(Me.lblExplanation)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(236, 39)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSqdbSpecialReport"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Getin/Getout Special Report"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdGenerateReport As System.Windows.Forms.Button
    Friend WithEvents cmdVerifyLevels As System.Windows.Forms.Button
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
#End Region 
End Class
