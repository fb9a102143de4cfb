Option Strict Off
Option Explicit On

Imports csds2
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic


Partial Friend Class frmMusicPlayer
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMusicPlayer))
        Me.PanelLoop.Controls.Add(Me.cmdClearLoop)
        Me.PanelLoop.Controls.Add(Me.cmdDefaultLoop)
        Me.PanelLoop.Controls.Add(Me.cmdResetLoopValues)
        Me.PanelLoop.Controls.Add(Me.cmdTestLoop)
        Me.PanelLoop.Controls.Add(Me.cmdShowPosition)
        Me.PanelLoop.Controls.Add(Me.panelSpinLoopStart)
        Me.PanelLoop.Controls.Add(Me.txtLoopStartTime)
        Me.PanelLoop.Controls.Add(Me.txtLoopEndTime)
        Me.PanelLoop.Controls.Add(Me.panelSpinLoopEnd)
        Me.PanelLoop.Controls.Add(Me.lblWinampLoops)
        Me.PanelLoop.Controls.Add(Me.lblLoopEndHeader)
        Me.PanelLoop.Controls.Add(Me.lblLoopStartHeader)
        Me.PanelLoop.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelLoop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PanelLoop.Location = New System.Drawing.Point(11, TRR_INTERVAL_SMALL)
        Me.PanelLoop.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelLoop.Name = "PanelLoop"
        Me.PanelLoop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelLoop.Size = New System.Drawing.Size(TSU_INTERVAL_BIG, 207)
        Me.PanelLoop.TabIndex = 0
        '
        'cmdSaveChangesToMusicDatabase
        '
        Me.cmdSaveChangesToMusicDatabase.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSaveChangesToMusicDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSaveChangesToMusicDatabase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSaveChangesToMusicDatabase.Location = New System.Drawing.Point(131, 167)
        Me.cmdSaveChangesToMusicDatabase.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSaveChangesToMusicDatabase.Name = "cmdSaveChangesToMusicDatabase"
        Me.cmdSaveChangesToMusicDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSaveChangesToMusicDatabase.Size = New System.Drawing.Size(285, 31)
        Me.cmdSaveChangesToMusicDatabase.TabIndex = TRR_INTERVAL_SMALL
        Me.cmdSaveChangesToMusicDatabase.Text = "Save Changes to Music Database"
        Me.cmdSaveChangesToMusicDatabase.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSaveChangesToMusicDatabase.UseVisualStyleBackColor = True
        '
        'cmdLoopShiftPlus
        '
        Me.cmdLoopShiftPlus.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLoopShiftPlus.Image = CType(resources.GetObject("cmdLoopShiftPlus.Image"), System.Drawing.Image)
        Me.cmdLoopShiftPlus.Location = New System.Drawing.Point(64, 126)
        Me.cmdLoopShiftPlus.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdLoopShiftPlus.Name = "cmdLoopShiftPlus"
        Me.cmdLoopShiftPlus.Size = New System.Drawing.Size(33, 31)
        Me.cmdLoopShiftPlus.TabIndex = 7
        Me.cmdLoopShiftPlus.UseVisualStyleBackColor = True
        '
        'cmdLoopShiftMinus
        '
        Me.cmdLoopShiftMinus.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLoopShiftMinus.Image = CType(resources.GetObject("cmdLoopShiftMinus.Image"), System.Drawing.Image)
        Me.cmdLoopShiftMinus.Location = New System.Drawing.Point(32, 126)
        Me.cmdLoopShiftMinus.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdLoopShiftMinus.Name = "cmdLoopShiftMinus"
        Me.cmdLoopShiftMinus.Size = New System.Drawing.Size(33, 31)
        Me.cmdLoopShiftMinus.TabIndex = 6
        Me.cmdLoopShiftMinus.UseVisualStyleBackColor = True
        '
        'cmdClearLoop
        '
        Me.cmdClearLoop.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClearLoop.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClearLoop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClearLoop.Location = New System.Drawing.Point(504, 97)
        Me.cmdClearLoop.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdClearLoop.Name = "cmdClearLoop"
        Me.cmdClearLoop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClearLoop.Size = New System.Drawing.Size(92, 31)
        Me.cmdClearLoop.TabIndex = 13
        Me.cmdClearLoop.Text = "Clear"
        Me.cmdClearLoop.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdClearLoop.UseVisualStyleBackColor = True
        '
        'cmdDefaultLoop
        '
        Me.cmdDefaultLoop.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDefaultLoop.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDefaultLoop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDefaultLoop.Location = New System.Drawing.Point(504, 59)
        Me.cmdDefaultLoop.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdDefaultLoop.Name = "cmdDefaultLoop"
        Me.cmdDefaultLoop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDefaultLoop.Size = New System.Drawing.Size(92, 31)
        Me.cmdDefaultLoop.TabIndex = 12
        Me.cmdDefaultLoop.Text = "Default"
        Me.cmdDefaultLoop.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDefaultLoop.UseVisualStyleBackColor = True
        '
        'cmdResetLoopValues
        '
        Me.cmdResetLoopValues.BackColor = System.Drawing.SystemColors.Control
        Me.cmdResetLoopValues.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdResetLoopValues.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdResetLoopValues.Location = New System.Drawing.Point(504, 20)
        Me.cmdResetLoopValues.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdResetLoopValues.Name = "cmdResetLoopValues"
        Me.cmdResetLoopValues.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdResetLoopValues.Size = New System.Drawing.Size(92, 31)
        Me.cmdResetLoopValues.TabIndex = 11
        Me.cmdResetLoopValues.Text = "Reset"
        Me.cmdResetLoopValues.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdResetLoopValues.UseVisualStyleBackColor = True
        '
        'cmdTestLoop
        '
        Me.cmdTestLoop.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTestLoop.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTestLoop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTestLoop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTestLoop.Location = New System.Drawing.Point(276, 129)
        Me.cmdTestLoop.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdTestLoop.Name = "cmdTestLoop"
        Me.cmdTestLoop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTestLoop.Size = New System.Drawing.Size(140, 31)
        Me.cmdTestLoop.TabIndex = 9
        Me.cmdTestLoop.Text = "  Test loop"
        Me.cmdTestLoop.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdTestLoop.UseVisualStyleBackColor = True
        '
        'cmdShowPosition
        '
        Me.cmdShowPosition.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShowPosition.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdShowPosition.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdShowPosition.Location = New System.Drawing.Point(131, 129)
        Me.cmdShowPosition.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdShowPosition.Name = "cmdShowPosition"
        Me.cmdShowPosition.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdShowPosition.Size = New System.Drawing.Size(129, 31)
        Me.cmdShowPosition.TabIndex = 8
        Me.cmdShowPosition.Text = "Show position"
        Me.cmdShowPosition.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdShowPosition.UseVisualStyleBackColor = True
        '
        'panelSpinLoopStart
        '
        Me.panelSpinLoopStart.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelSpinLoopStart.Controls.Add(Me.cmdJumpToLoopStart)
        Me.panelSpinLoopStart.Controls.Add(Me.cmdLoopSetStart)
        Me.panelSpinLoopStart.Controls.Add(Me.UdLoopStart3)
        Me.panelSpinLoopStart.Controls.Add(Me.UdLoopStart2)
        Me.panelSpinLoopStart.Controls.Add(Me.UdLoopStart1)
        Me.panelSpinLoopStart.Controls.Add(Me.UdLoopStart0)
        Me.panelSpinLoopStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelSpinLoopStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelSpinLoopStart.Location = New System.Drawing.Point(131, 11)
        Me.panelSpinLoopStart.Margin = New System.Windows.Forms.Padding(4)
        Me.panelSpinLoopStart.Name = "panelSpinLoopStart"
        Me.panelSpinLoopStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSpinLoopStart.Size = New System.Drawing.Size(353, TSU_INTERVAL_SMALL)
        Me.panelSpinLoopStart.TabIndex = 4
        '
        'cmdJumpToLoopStart
        '
        Me.cmdJumpToLoopStart.BackColor = System.Drawing.SystemColors.Control
        Me.cmdJumpToLoopStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdJumpToLoopStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdJumpToLoopStart.Location = New System.Drawing.Point(272, 20)
        Me.cmdJumpToLoopStart.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdJumpToLoopStart.Name = "cmdJumpToLoopStart"
        Me.cmdJumpToLoopStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdJumpToLoopStart.Size = New System.Drawing.Size(71, 31)
        Me.cmdJumpToLoopStart.TabIndex = 5
        Me.cmdJumpToLoopStart.Text = "Jump to"
        Me.cmdJumpToLoopStart.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdJumpToLoopStart.UseVisualStyleBackColor = True
        '
        'cmdLoopSetStart
        '
        Me.cmdLoopSetStart.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLoopSetStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLoopSetStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLoopSetStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLoopSetStart.Location = New System.Drawing.Point(204, 20)
        Me.cmdLoopSetStart.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdLoopSetStart.Name = "cmdLoopSetStart"
        Me.cmdLoopSetStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLoopSetStart.Size = New System.Drawing.Size(60, 31)
        Me.cmdLoopSetStart.TabIndex = 4
        Me.cmdLoopSetStart.Text = "Set"
        Me.cmdLoopSetStart.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdLoopSetStart.UseVisualStyleBackColor = True
        '
        'UdLoopStart3
        '
        Me.UdLoopStart3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UdLoopStart3.Location = New System.Drawing.Point(BPM_INDEX_MAX, 18)
        Me.UdLoopStart3.Margin = New System.Windows.Forms.Padding(4)
        Me.UdLoopStart3.Maximum = New Decimal(New Integer() {TRR_INTERVAL_SMALL, 0, 0, 0})
        Me.UdLoopStart3.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.UdLoopStart3.Name = "UdLoopStart3"
        Me.UdLoopStart3.Size = New System.Drawing.Size(40, 30)
        Me.UdLoopStart3.TabIndex = 3
        Me.UdLoopStart3.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'UdLoopStart2
        '
        Me.UdLoopStart2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UdLoopStart2.Location = New System.Drawing.Point(88, 18)
        Me.UdLoopStart2.Margin = New System.Windows.Forms.Padding(4)
        Me.UdLoopStart2.Maximum = New Decimal(New Integer() {TRR_INTERVAL_SMALL, 0, 0, 0})
        Me.UdLoopStart2.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.UdLoopStart2.Name = "UdLoopStart2"
        Me.UdLoopStart2.Size = New System.Drawing.Size(40, 30)
        Me.UdLoopStart2.TabIndex = 2
        Me.UdLoopStart2.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'UdLoopStart1
        '
        Me.UdLoopStart1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UdLoopStart1.Location = New System.Drawing.Point(48, 18)
        Me.UdLoopStart1.Margin = New System.Windows.Forms.Padding(4)
        Me.UdLoopStart1.Maximum = New Decimal(New Integer() {TRR_INTERVAL_SMALL, 0, 0, 0})
        Me.UdLoopStart1.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.UdLoopStart1.Name = "UdLoopStart1"
        Me.UdLoopStart1.Size = New System.Drawing.Size(40, 30)
        Me.UdLoopStart1.TabIndex = 1
        Me.UdLoopStart1.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'UdLoopStart0
        '
        Me.UdLoopStart0.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UdLoopStart0.Location = New System.Drawing.Point(0, 18)
        Me.UdLoopStart0.Margin = New System.Windows.Forms.Padding(4)
        Me.UdLoopStart0.Maximum = New Decimal(New Integer() {TRR_INTERVAL_SMALL, 0, 0, 0})
        Me.UdLoopStart0.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.UdLoopStart0.Name = "UdLoopStart0"
        Me.UdLoopStart0.Size = New System.Drawing.Size(40, 30)
        Me.UdLoopStart0.TabIndex = 0
        '
        'txtLoopStartTime
        '
        Me.txtLoopStartTime.AllowPromptAsInput = False
        Me.txtLoopStartTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLoopStartTime.Location = New System.Drawing.Point(32, 30)
        Me.txtLoopStartTime.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLoopStartTime.Mask = "99:99:999"
        Me.txtLoopStartTime.Name = "txtLoopStartTime"
        Me.txtLoopStartTime.Size = New System.Drawing.Size(89, 26)
        Me.txtLoopStartTime.TabIndex = 1
        '
        'txtLoopEndTime
        '
        Me.txtLoopEndTime.AllowPromptAsInput = False
        Me.txtLoopEndTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLoopEndTime.Location = New System.Drawing.Point(32, 89)
        Me.txtLoopEndTime.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLoopEndTime.Mask = "99:99:999"
        Me.txtLoopEndTime.Name = "txtLoopEndTime"
        Me.txtLoopEndTime.Size = New System.Drawing.Size(89, 26)
        Me.txtLoopEndTime.TabIndex = 3
        '
        'panelSpinLoopEnd
        '
        Me.panelSpinLoopEnd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelSpinLoopEnd.Controls.Add(Me.cmdJumpToLoopEnd)
        Me.panelSpinLoopEnd.Controls.Add(Me.cmdLoopEndSet)
        Me.panelSpinLoopEnd.Controls.Add(Me.UdLoopEnd2)
        Me.panelSpinLoopEnd.Controls.Add(Me.UdLoopEnd1)
        Me.panelSpinLoopEnd.Controls.Add(Me.UdLoopEnd0)
        Me.panelSpinLoopEnd.Controls.Add(Me.UdLoopEnd3)
        Me.panelSpinLoopEnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelSpinLoopEnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelSpinLoopEnd.Location = New System.Drawing.Point(131, 70)
        Me.panelSpinLoopEnd.Margin = New System.Windows.Forms.Padding(4)
        Me.panelSpinLoopEnd.Name = "panelSpinLoopEnd"
        Me.panelSpinLoopEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSpinLoopEnd.Size = New System.Drawing.Size(344, TSU_INTERVAL_SMALL)
        Me.panelSpinLoopEnd.TabIndex = 5
        '
        'cmdJumpToLoopEnd
        '
        Me.cmdJumpToLoopEnd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdJumpToLoopEnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdJumpToLoopEnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdJumpToLoopEnd.Location = New System.Drawing.Point(272, 18)
        Me.cmdJumpToLoopEnd.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdJumpToLoopEnd.Name = "cmdJumpToLoopEnd"
        Me.cmdJumpToLoopEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdJumpToLoopEnd.Size = New System.Drawing.Size(72, 31)
        Me.cmdJumpToLoopEnd.TabIndex = 5
        Me.cmdJumpToLoopEnd.Text = "Jump to"
        Me.cmdJumpToLoopEnd.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdJumpToLoopEnd.UseVisualStyleBackColor = True
        '
        'cmdLoopEndSet
        '
        Me.cmdLoopEndSet.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLoopEndSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLoopEndSet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLoopEndSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLoopEndSet.Location = New System.Drawing.Point(204, 18)
        Me.cmdLoopEndSet.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdLoopEndSet.Name = "cmdLoopEndSet"
        Me.cmdLoopEndSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLoopEndSet.Size = New System.Drawing.Size(60, 31)
        Me.cmdLoopEndSet.TabIndex = 4
        Me.cmdLoopEndSet.Text = "Set"
        Me.cmdLoopEndSet.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdLoopEndSet.UseVisualStyleBackColor = True
        '
        'UdLoopEnd2
        '
        Me.UdLoopEnd2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UdLoopEnd2.Location = New System.Drawing.Point(88, 18)
        Me.UdLoopEnd2.Margin = New System.Windows.Forms.Padding(4)
        Me.UdLoopEnd2.Maximum = New Decimal(New Integer() {TRR_INTERVAL_SMALL, 0, 0, 0})
        Me.UdLoopEnd2.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.UdLoopEnd2.Name = "UdLoopEnd2"
        Me.UdLoopEnd2.Size = New System.Drawing.Size(40, 30)
        Me.UdLoopEnd2.TabIndex = 2
        Me.UdLoopEnd2.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'UdLoopEnd1
        '
        Me.UdLoopEnd1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UdLoopEnd1.Location = New System.Drawing.Point(48, 18)
        Me.UdLoopEnd1.Margin = New System.Windows.Forms.Padding(4)
        Me.UdLoopEnd1.Maximum = New Decimal(New Integer() {TRR_INTERVAL_SMALL, 0, 0, 0})
        Me.UdLoopEnd1.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.UdLoopEnd1.Name = "UdLoopEnd1"
        Me.UdLoopEnd1.Size = New System.Drawing.Size(40, 30)
        Me.UdLoopEnd1.TabIndex = 1
        Me.UdLoopEnd1.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'UdLoopEnd0
        '
        Me.UdLoopEnd0.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UdLoopEnd0.Location = New System.Drawing.Point(0, 18)
        Me.UdLoopEnd0.Margin = New System.Windows.Forms.Padding(4)
        Me.UdLoopEnd0.Maximum = New Decimal(New Integer() {TRR_INTERVAL_SMALL, 0, 0, 0})
        Me.UdLoopEnd0.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.UdLoopEnd0.Name = "UdLoopEnd0"
        Me.UdLoopEnd0.Size = New System.Drawing.Size(40, 30)
        Me.UdLoopEnd0.TabIndex = 0
        Me.UdLoopEnd0.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'UdLoopEnd3
        '
        Me.UdLoopEnd3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UdLoopEnd3.Location = New System.Drawing.Point(BPM_INDEX_MAX, 18)
        Me.UdLoopEnd3.Margin = New System.Windows.Forms.Padding(4)
        Me.UdLoopEnd3.Maximum = New Decimal(New Integer() {TRR_INTERVAL_SMALL, 0, 0, 0})
        Me.UdLoopEnd3.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.UdLoopEnd3.Name = "UdLoopEnd3"
        Me.UdLoopEnd3.Size = New System.Drawing.Size(40, 30)
        Me.UdLoopEnd3.TabIndex = 3
        Me.UdLoopEnd3.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'lblWinampLoops
        '
        Me.lblWinampLoops.BackColor = System.Drawing.Color.Transparent
        Me.lblWinampLoops.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWinampLoops.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWinampLoops.Location = New System.Drawing.Point(445, 133)
        Me.lblWinampLoops.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblWinampLoops.Name = "lblWinampLoops"
        Me.lblWinampLoops.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWinampLoops.Size = New System.Drawing.Size(151, 41)
        Me.lblWinampLoops.TabIndex = 14
        Me.lblWinampLoops.Text = "For smooth loops, use the Winamp player"
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.White
        Me.TabPage4.Controls.Add(Me.cmdDebug)
        Me.TabPage4.Controls.Add(Me.PanelTabPlayer)
        Me.TabPage4.Location = New System.Drawing.Point(4, DEFAULT_MAX_BPM_INDEX)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(631, 223)
        Me.TabPage4.TabIndex = 4
        Me.TabPage4.Text = "Player"
        '
        'cmdDebug
        '
        Me.cmdDebug.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDebug.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDebug.Location = New System.Drawing.Point(515, TRR_INTERVAL_SMALL)
        Me.cmdDebug.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdDebug.Name = "cmdDebug"
        Me.cmdDebug.Size = New System.Drawing.Size(108, 31)
        Me.cmdDebug.TabIndex = 2
        Me.cmdDebug.Text = "Debug"
        Me.cmdDebug.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDebug.UseVisualStyleBackColor = False
        '
        'PanelTabPlayer
        '
        Me.PanelTabPlayer.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PanelTabPlayer.Controls.Add(Me.optOutputWindowsMedia)
        Me.PanelTabPlayer.Controls.Add(Me.lblOptOutputWindowsMedia)
        Me.PanelTabPlayer.Controls.Add(Me.ImageOptOutputWindowsMedia)
        Me.PanelTabPlayer.Controls.Add(Me.optOutputDirectShow)
        Me.PanelTabPlayer.Controls.Add(Me.optOutputWinamp)
        Me.PanelTabPlayer.Controls.Add(Me.optOutputWindowsApi)
        Me.PanelTabPlayer.Controls.Add(Me.ImageOptOutputDirectShow)
        Me.PanelTabPlayer.Controls.Add(Me.lblHelpWinampPlugIn)
        Me.PanelTabPlayer.Controls.Add(Me.lblOptOutputDirectShow)
        Me.PanelTabPlayer.Controls.Add(Me.lblRecommendedPlayer)
        Me.PanelTabPlayer.Controls.Add(Me.lblOutputFrom)
        Me.PanelTabPlayer.Controls.Add(Me.ImageOptOutputWinamp)
        Me.PanelTabPlayer.Controls.Add(Me.lblOptOutputWinamp)
        Me.PanelTabPlayer.Controls.Add(Me.ImageOptOutputWindowsApi)
        Me.PanelTabPlayer.Controls.Add(Me.lblOptOutputWindowsApi)
        Me.PanelTabPlayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelTabPlayer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PanelTabPlayer.Location = New System.Drawing.Point(11, TRR_INTERVAL_SMALL)
        Me.PanelTabPlayer.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelTabPlayer.Name = "PanelTabPlayer"
        Me.PanelTabPlayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelTabPlayer.Size = New System.Drawing.Size(551, 186)
        Me.PanelTabPlayer.TabIndex = 0
        '
        'optOutputWindowsMedia
        '
        Me.optOutputWindowsMedia.BackColor = System.Drawing.Color.Transparent
        Me.optOutputWindowsMedia.Cursor = System.Windows.Forms.Cursors.Default
        Me.optOutputWindowsMedia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optOutputWindowsMedia.Location = New System.Drawing.Point(319, 91)
        Me.optOutputWindowsMedia.Margin = New System.Windows.Forms.Padding(4)
        Me.optOutputWindowsMedia.Name = "optOutputWindowsMedia"
        Me.optOutputWindowsMedia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optOutputWindowsMedia.Size = New System.Drawing.Size(23, 21)
        Me.optOutputWindowsMedia.TabIndex = 7
        Me.optOutputWindowsMedia.TabStop = True
        Me.optOutputWindowsMedia.UseVisualStyleBackColor = False
        '
        'lblOptOutputWindowsMedia
        '
        Me.lblOptOutputWindowsMedia.BackColor = System.Drawing.Color.Transparent
        Me.lblOptOutputWindowsMedia.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOptOutputWindowsMedia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOptOutputWindowsMedia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOptOutputWindowsMedia.Location = New System.Drawing.Point(393, 91)
        Me.lblOptOutputWindowsMedia.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblOptOutputWindowsMedia.Name = "lblOptOutputWindowsMedia"
        Me.lblOptOutputWindowsMedia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOptOutputWindowsMedia.Size = New System.Drawing.Size(145, 21)
        Me.lblOptOutputWindowsMedia.TabIndex = 8
        Me.lblOptOutputWindowsMedia.Text = "Windows Media"
        '
        'ImageOptOutputWindowsMedia
        '
        Me.ImageOptOutputWindowsMedia.BackColor = System.Drawing.Color.White
        Me.ImageOptOutputWindowsMedia.Cursor = System.Windows.Forms.Cursors.Default
        Me.ImageOptOutputWindowsMedia.Image = CType(resources.GetObject("ImageOptOutputWindowsMedia.Image"), System.Drawing.Image)
        Me.ImageOptOutputWindowsMedia.Location = New System.Drawing.Point(344, 80)
        Me.ImageOptOutputWindowsMedia.Margin = New System.Windows.Forms.Padding(4)
        Me.ImageOptOutputWindowsMedia.Name = "ImageOptOutputWindowsMedia"
        Me.ImageOptOutputWindowsMedia.Size = New System.Drawing.Size(43, 39)
        Me.ImageOptOutputWindowsMedia.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ImageOptOutputWindowsMedia.TabIndex = 73
        Me.ImageOptOutputWindowsMedia.TabStop = False
        '
        'optOutputDirectShow
        '
        Me.optOutputDirectShow.BackColor = System.Drawing.Color.Transparent
        Me.optOutputDirectShow.Cursor = System.Windows.Forms.Cursors.Default
        Me.optOutputDirectShow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optOutputDirectShow.Location = New System.Drawing.Point(320, 39)
        Me.optOutputDirectShow.Margin = New System.Windows.Forms.Padding(4)
        Me.optOutputDirectShow.Name = "optOutputDirectShow"
        Me.optOutputDirectShow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optOutputDirectShow.Size = New System.Drawing.Size(23, 21)
        Me.optOutputDirectShow.TabIndex = 5
        Me.optOutputDirectShow.TabStop = True
        Me.optOutputDirectShow.UseVisualStyleBackColor = False
        '
        'optOutputWinamp
        '
        Me.optOutputWinamp.BackColor = System.Drawing.Color.Transparent
        Me.optOutputWinamp.Cursor = System.Windows.Forms.Cursors.Default
        Me.optOutputWinamp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optOutputWinamp.Location = New System.Drawing.Point(32, 89)
        Me.optOutputWinamp.Margin = New System.Windows.Forms.Padding(4)
        Me.optOutputWinamp.Name = "optOutputWinamp"
        Me.optOutputWinamp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optOutputWinamp.Size = New System.Drawing.Size(23, 21)
        Me.optOutputWinamp.TabIndex = 3
        Me.optOutputWinamp.TabStop = True
        Me.optOutputWinamp.UseVisualStyleBackColor = False
        '
        'optOutputWindowsApi
        '
        Me.optOutputWindowsApi.BackColor = System.Drawing.Color.Transparent
        Me.optOutputWindowsApi.Cursor = System.Windows.Forms.Cursors.Default
        Me.optOutputWindowsApi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optOutputWindowsApi.Location = New System.Drawing.Point(32, 39)
        Me.optOutputWindowsApi.Margin = New System.Windows.Forms.Padding(4)
        Me.optOutputWindowsApi.Name = "optOutputWindowsApi"
        Me.optOutputWindowsApi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optOutputWindowsApi.Size = New System.Drawing.Size(23, 21)
        Me.optOutputWindowsApi.TabIndex = 1
        Me.optOutputWindowsApi.TabStop = True
        Me.optOutputWindowsApi.UseVisualStyleBackColor = False
        '
        'ImageOptOutputDirectShow
        '
        Me.ImageOptOutputDirectShow.Cursor = System.Windows.Forms.Cursors.Default
        Me.ImageOptOutputDirectShow.Image = CType(resources.GetObject("ImageOptOutputDirectShow.Image"), System.Drawing.Image)
        Me.ImageOptOutputDirectShow.Location = New System.Drawing.Point(344, 30)
        Me.ImageOptOutputDirectShow.Margin = New System.Windows.Forms.Padding(4)
        Me.ImageOptOutputDirectShow.Name = "ImageOptOutputDirectShow"
        Me.ImageOptOutputDirectShow.Size = New System.Drawing.Size(43, 39)
        Me.ImageOptOutputDirectShow.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ImageOptOutputDirectShow.TabIndex = 69
        Me.ImageOptOutputDirectShow.TabStop = False
        '
        'lblHelpWinampPlugIn
        '
        Me.lblHelpWinampPlugIn.AutoSize = True
        Me.lblHelpWinampPlugIn.BackColor = System.Drawing.Color.Transparent
        Me.lblHelpWinampPlugIn.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHelpWinampPlugIn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHelpWinampPlugIn.Location = New System.Drawing.Point(12, 132)
        Me.lblHelpWinampPlugIn.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHelpWinampPlugIn.Name = "lblHelpWinampPlugIn"
        Me.lblHelpWinampPlugIn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHelpWinampPlugIn.Size = New System.Drawing.Size(141, 17)
        Me.lblHelpWinampPlugIn.TabIndex = 5
        Me.lblHelpWinampPlugIn.Text = "lblHelpWinampPlugIn"
        Me.lblHelpWinampPlugIn.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblOptOutputDirectShow
        '
        Me.lblOptOutputDirectShow.BackColor = System.Drawing.Color.Transparent
        Me.lblOptOutputDirectShow.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOptOutputDirectShow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOptOutputDirectShow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOptOutputDirectShow.Location = New System.Drawing.Point(395, 39)
        Me.lblOptOutputDirectShow.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblOptOutputDirectShow.Name = "lblOptOutputDirectShow"
        Me.lblOptOutputDirectShow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOptOutputDirectShow.Size = New System.Drawing.Size(145, 21)
        Me.lblOptOutputDirectShow.TabIndex = 6
        Me.lblOptOutputDirectShow.Text = "Direct Show"
        '
        'lblRecommendedPlayer
        '
        Me.lblRecommendedPlayer.BackColor = System.Drawing.Color.Transparent
        Me.lblRecommendedPlayer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRecommendedPlayer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRecommendedPlayer.Location = New System.Drawing.Point(313, 132)
        Me.lblRecommendedPlayer.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRecommendedPlayer.Name = "lblRecommendedPlayer"
        Me.lblRecommendedPlayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRecommendedPlayer.Size = New System.Drawing.Size(236, 41)
        Me.lblRecommendedPlayer.TabIndex = 9
        Me.lblRecommendedPlayer.Text = "WinAmp 5.xx with the PaceMaker plug-in is the recommended player."
        '
        'lblOutputFrom
        '
        Me.lblOutputFrom.BackColor = System.Drawing.Color.Transparent
        Me.lblOutputFrom.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOutputFrom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOutputFrom.Location = New System.Drawing.Point(11, TRR_INTERVAL_SMALL)
        Me.lblOutputFrom.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblOutputFrom.Name = "lblOutputFrom"
        Me.lblOutputFrom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOutputFrom.Size = New System.Drawing.Size(108, 21)
        Me.lblOutputFrom.TabIndex = 0
        Me.lblOutputFrom.Text = "Play music via"
        '
        'ImageOptOutputWinamp
        '
        Me.ImageOptOutputWinamp.Cursor = System.Windows.Forms.Cursors.Default
        Me.ImageOptOutputWinamp.Image = CType(resources.GetObject("ImageOptOutputWinamp.Image"), System.Drawing.Image)
        Me.ImageOptOutputWinamp.Location = New System.Drawing.Point(56, 79)
        Me.ImageOptOutputWinamp.Margin = New System.Windows.Forms.Padding(4)
        Me.ImageOptOutputWinamp.Name = "ImageOptOutputWinamp"
        Me.ImageOptOutputWinamp.Size = New System.Drawing.Size(43, 39)
        Me.ImageOptOutputWinamp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ImageOptOutputWinamp.TabIndex = 71
        Me.ImageOptOutputWinamp.TabStop = False
        '
        'lblOptOutputWinamp
        '
        Me.lblOptOutputWinamp.BackColor = System.Drawing.Color.Transparent
        Me.lblOptOutputWinamp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOptOutputWinamp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOptOutputWinamp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOptOutputWinamp.Location = New System.Drawing.Point(107, 89)
        Me.lblOptOutputWinamp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblOptOutputWinamp.Name = "lblOptOutputWinamp"
        Me.lblOptOutputWinamp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOptOutputWinamp.Size = New System.Drawing.Size(183, 31)
        Me.lblOptOutputWinamp.TabIndex = 4
        Me.lblOptOutputWinamp.Text = "WinAmp  (version 5.xx)"
        '
        'ImageOptOutputWindowsApi
        '
        Me.ImageOptOutputWindowsApi.Cursor = System.Windows.Forms.Cursors.Default
        Me.ImageOptOutputWindowsApi.Image = CType(resources.GetObject("ImageOptOutputWindowsApi.Image"), System.Drawing.Image)
        Me.ImageOptOutputWindowsApi.Location = New System.Drawing.Point(56, 30)
        Me.ImageOptOutputWindowsApi.Margin = New System.Windows.Forms.Padding(4)
        Me.ImageOptOutputWindowsApi.Name = "ImageOptOutputWindowsApi"
        Me.ImageOptOutputWindowsApi.Size = New System.Drawing.Size(43, 39)
        Me.ImageOptOutputWindowsApi.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ImageOptOutputWindowsApi.TabIndex = 72
        Me.ImageOptOutputWindowsApi.TabStop = False
        '
        'lblOptOutputWindowsApi
        '
        Me.lblOptOutputWindowsApi.BackColor = System.Drawing.Color.Transparent
        Me.lblOptOutputWindowsApi.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOptOutputWindowsApi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOptOutputWindowsApi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOptOutputWindowsApi.Location = New System.Drawing.Point(107, 39)
        Me.lblOptOutputWindowsApi.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblOptOutputWindowsApi.Name = "lblOptOutputWindowsApi"
        Me.lblOptOutputWindowsApi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOptOutputWindowsApi.Size = New System.Drawing.Size(193, 21)
        Me.lblOptOutputWindowsApi.TabIndex = 2
        Me.lblOptOutputWindowsApi.Text = "Windows API"
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.White
        Me.TabPage5.Controls.Add(Me.PanelBpm)
        Me.TabPage5.Location = New System.Drawing.Point(4, DEFAULT_MAX_BPM_INDEX)
        Me.TabPage5.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(631, 223)
        Me.TabPage5.TabIndex = 5
        Me.TabPage5.Text = "Bpm"
        '
        'PanelBpm
        '
        Me.PanelBpm.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelBpm.Controls.Add(Me.lblProgressBar)
        Me.PanelBpm.Controls.Add(Me.pictProgressBar)
        Me.PanelBpm.Controls.Add(Me.cmdBpmClear)
        Me.PanelBpm.Controls.Add(Me.comboMaxBpmIndex)
        Me.PanelBpm.Controls.Add(Me.lblBpmInstructions)
        Me.PanelBpm.Controls.Add(Me.lblBpmHeader)
        Me.PanelBpm.Controls.Add(Me.lblBpmPressK)
        Me.PanelBpm.Controls.Add(Me.lblBpmConsecutiveBeats)
        Me.PanelBpm.Controls.Add(Me.lblBpmIp)
        Me.PanelBpm.Cursor = System.Windows.Forms.Cursors.Default
        Me.PanelBpm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PanelBpm.Location = New System.Drawing.Point(11, TRR_INTERVAL_SMALL)
        Me.PanelBpm.Margin = New System.Windows.Forms.Padding(4)
        Me.PanelBpm.Name = "PanelBpm"
        Me.PanelBpm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PanelBpm.Size = New System.Drawing.Size(535, 172)
        Me.PanelBpm.TabIndex = 0
        '
        'lblProgressBar
        '
        Me.lblProgressBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblProgressBar.Location = New System.Drawing.Point(DEFAULT_MAX_BPM_INDEX, 135)
        Me.lblProgressBar.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblProgressBar.Name = "lblProgressBar"
        Me.lblProgressBar.Size = New System.Drawing.Size(64, 22)
        Me.lblProgressBar.TabIndex = 6
        '
        'pictProgressBar
        '
        Me.pictProgressBar.BackColor = System.Drawing.SystemColors.Control
        Me.pictProgressBar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pictProgressBar.Location = New System.Drawing.Point(9, BPM_INDEX_MAX)
        Me.pictProgressBar.Margin = New System.Windows.Forms.Padding(4)
        Me.pictProgressBar.Name = "pictProgressBar"
        Me.pictProgressBar.Size = New System.Drawing.Size(240, 30)
        Me.pictProgressBar.TabIndex = 233
        Me.pictProgressBar.TabStop = False
        '
        'cmdBpmClear
        '
        Me.cmdBpmClear.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBpmClear.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBpmClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBpmClear.Location = New System.Drawing.Point(265, BPM_INDEX_MAX)
        Me.cmdBpmClear.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdBpmClear.Name = "cmdBpmClear"
        Me.cmdBpmClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBpmClear.Size = New System.Drawing.Size(141, 31)
        Me.cmdBpmClear.TabIndex = 7
        Me.cmdBpmClear.Text = "  Clear   (Esc)"
        Me.cmdBpmClear.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdBpmClear.UseVisualStyleBackColor = True
        '
        'comboMaxBpmIndex
        '
        Me.comboMaxBpmIndex.BackColor = System.Drawing.SystemColors.Window
        Me.comboMaxBpmIndex.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboMaxBpmIndex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboMaxBpmIndex.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboMaxBpmIndex.Location = New System.Drawing.Point(201, 70)
        Me.comboMaxBpmIndex.Margin = New System.Windows.Forms.Padding(4)
        Me.comboMaxBpmIndex.Name = "comboMaxBpmIndex"
        Me.comboMaxBpmIndex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboMaxBpmIndex.Size = New System.Drawing.Size(64, DEFAULT_MAX_BPM_INDEX)
        Me.comboMaxBpmIndex.TabIndex = 4
        '
        'lblBpmInstructions
        '
        Me.lblBpmInstructions.BackColor = System.Drawing.Color.Transparent
        Me.lblBpmInstructions.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBpmInstructions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBpmInstructions.Location = New System.Drawing.Point(11, 49)
        Me.lblBpmInstructions.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBpmInstructions.Name = "lblBpmInstructions"
        Me.lblBpmInstructions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBpmInstructions.Size = New System.Drawing.Size(385, 21)
        Me.lblBpmInstructions.TabIndex = 2
        Me.lblBpmInstructions.Text = "Instructions:"
        '
        'lblBpmHeader
        '
        Me.lblBpmHeader.BackColor = System.Drawing.SystemColors.Info
        Me.lblBpmHeader.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBpmHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBpmHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBpmHeader.ForeColor = System.Drawing.SystemColors.InfoText
        Me.lblBpmHeader.Location = New System.Drawing.Point(11, TRR_INTERVAL_SMALL)
        Me.lblBpmHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBpmHeader.Name = "lblBpmHeader"
        Me.lblBpmHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBpmHeader.Size = New System.Drawing.Size(385, 26)
        Me.lblBpmHeader.TabIndex = 0
        Me.lblBpmHeader.Text = "Beats per Minute CALCULATOR"
        Me.lblBpmHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBpmPressK
        '
        Me.lblBpmPressK.BackColor = System.Drawing.Color.Transparent
        Me.lblBpmPressK.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBpmPressK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBpmPressK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBpmPressK.Location = New System.Drawing.Point(32, 71)
        Me.lblBpmPressK.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBpmPressK.Name = "lblBpmPressK"
        Me.lblBpmPressK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBpmPressK.Size = New System.Drawing.Size(171, 21)
        Me.lblBpmPressK.TabIndex = 3
        Me.lblBpmPressK.Text = "Press the 'K' key on"
        '
        'lblBpmConsecutiveBeats
        '
        Me.lblBpmConsecutiveBeats.BackColor = System.Drawing.Color.Transparent
        Me.lblBpmConsecutiveBeats.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBpmConsecutiveBeats.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBpmConsecutiveBeats.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBpmConsecutiveBeats.Location = New System.Drawing.Point(275, 71)
        Me.lblBpmConsecutiveBeats.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBpmConsecutiveBeats.Name = "lblBpmConsecutiveBeats"
        Me.lblBpmConsecutiveBeats.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBpmConsecutiveBeats.Size = New System.Drawing.Size(161, 21)
        Me.lblBpmConsecutiveBeats.TabIndex = 5
        Me.lblBpmConsecutiveBeats.Text = "consecutive beats."
        '
        'lblBpmIp
        '
        Me.lblBpmIp.BackColor = System.Drawing.Color.Transparent
        Me.lblBpmIp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBpmIp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBpmIp.Location = New System.Drawing.Point(395, 12)
        Me.lblBpmIp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBpmIp.Name = "lblBpmIp"
        Me.lblBpmIp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBpmIp.Size = New System.Drawing.Size(76, 21)
        Me.lblBpmIp.TabIndex = 1
        Me.lblBpmIp.Text = "lblBpmIp"
        Me.lblBpmIp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.White
        Me.TabPage6.Controls.Add(Me.PanelMarkers)
        Me.TabPage6.Location = New System.Drawing.Point(4, DEFAULT_MAX_BPM_INDEX)
        Me.TabPage6.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(631, 223)
        Me.TabPage6.TabIndex = 6
        Me.TabPage6.Text = "Markers"
        '
        'PanelMarkers
        '
        Me.PanelMarkers.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelMarkers.Controls.Add(Me.Label1)
        Me.PanelMarkers.Controls.Add(Me.lblHelpDelayAndPlay3)
        Me.PanelMarkers.Controls.Add(Me.lblHelpDelayAndPlay2)
        Me.PanelMarkers.Controls.Add(Me.lblHelpDelayAndPlay1)
        Me.PanelMarkers.Controls.Add(Me.cmdMarkerDelayAndPlay)
    End Sub
#End Region 
End Class
