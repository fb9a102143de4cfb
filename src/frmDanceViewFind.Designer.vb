<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDanceViewFind
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents comboDifficulty As System.Windows.Forms.ComboBox
    Public WithEvents comboRating As System.Windows.Forms.ComboBox
    Public WithEvents comboSearchStr As System.Windows.Forms.ComboBox
    Public WithEvents optUsedFrame As System.Windows.Forms.RadioButton
    Public WithEvents optAllFrames As System.Windows.Forms.RadioButton
    Public WithEvents optMainFrame As System.Windows.Forms.RadioButton
    Public WithEvents GroupBoxSearch As System.Windows.Forms.GroupBox
    Public WithEvents chkProblem As System.Windows.Forms.CheckBox
    Public WithEvents chkWarning As System.Windows.Forms.CheckBox
    Public WithEvents chkNotProof As System.Windows.Forms.CheckBox
    Public WithEvents chkStar As System.Windows.Forms.CheckBox
    Public WithEvents chkDifficulty As System.Windows.Forms.CheckBox
    Public WithEvents chkRating As System.Windows.Forms.CheckBox
    Public WithEvents chkEndsAtHome As System.Windows.Forms.CheckBox
    Public WithEvents lblFKey7 As System.Windows.Forms.Label
    Public WithEvents lblFKey5 As System.Windows.Forms.Label
    Public WithEvents lblFKey4 As System.Windows.Forms.Label
    Public WithEvents lblFKey6 As System.Windows.Forms.Label
    Public WithEvents lblFKey3 As System.Windows.Forms.Label
    Public WithEvents lblFKey2 As System.Windows.Forms.Label
    Public WithEvents lblFKey1 As System.Windows.Forms.Label
    Public WithEvents lblFindWhat As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdFindNext = New System.Windows.Forms.Button()
        Me.comboDifficulty = New System.Windows.Forms.ComboBox()
        Me.comboRating = New System.Windows.Forms.ComboBox()
        Me.comboSearchStr = New System.Windows.Forms.ComboBox()
        Me.GroupBoxSearch = New System.Windows.Forms.GroupBox()
        Me.lblKey11 = New System.Windows.Forms.Label()
        Me.optHeldFrame = New System.Windows.Forms.RadioButton()
        Me.lblKey10 = New System.Windows.Forms.Label()
        Me.lblKey8 = New System.Windows.Forms.Label()
        Me.lblKey9 = New System.Windows.Forms.Label()
        Me.optUsedFrame = New System.Windows.Forms.RadioButton()
        Me.optAllFrames = New System.Windows.Forms.RadioButton()
        Me.optMainFrame = New System.Windows.Forms.RadioButton()
        Me.chkProblem = New System.Windows.Forms.CheckBox()
        Me.chkWarning = New System.Windows.Forms.CheckBox()
        Me.chkNotProof = New System.Windows.Forms.CheckBox()
        Me.chkStar = New System.Windows.Forms.CheckBox()
        Me.chkDifficulty = New System.Windows.Forms.CheckBox()
        Me.chkRating = New System.Windows.Forms.CheckBox()
        Me.chkEndsAtHome = New System.Windows.Forms.CheckBox()
        Me.lblFKey7 = New System.Windows.Forms.Label()
        Me.lblFKey5 = New System.Windows.Forms.Label()
        Me.lblFKey4 = New System.Windows.Forms.Label()
        Me.lblFKey6 = New System.Windows.Forms.Label()
        Me.lblFKey3 = New System.Windows.Forms.Label()
        Me.lblFKey2 = New System.Windows.Forms.Label()
        Me.lblFKey1 = New System.Windows.Forms.Label()
        Me.lblFindWhat = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.TimerClose = New System.Windows.Forms.Timer(Me.components)
        Me.ToolbarFindWhat = New System.Windows.Forms.ToolStrip()
        Me.txtHandle = New System.Windows.Forms.TextBox()
        Me.lblHandle = New System.Windows.Forms.Label()
        Me.ToolbarHandle = New System.Windows.Forms.ToolStrip()
        Me.GroupBoxSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdFindNext
        '
        Me.cmdFindNext.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFindNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFindNext.Location = New System.Drawing.Point(438, 366)
        Me.cmdFindNext.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdFindNext.Name = "cmdFindNext"
        Me.cmdFindNext.Size = New System.Drawing.Size(130, 50)
        Me.cmdFindNext.TabIndex = 23
        Me.cmdFindNext.Text = "Find &Next" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ctrl+N"
        Me.cmdFindNext.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdFindNext, "Find Next  (Ctrl+N)")
        Me.cmdFindNext.UseVisualStyleBackColor = False
        '
        'comboDifficulty
        '
        Me.comboDifficulty.BackColor = System.Drawing.SystemColors.Window
        Me.comboDifficulty.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboDifficulty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboDifficulty.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboDifficulty.Location = New System.Drawing.Point(228, 188)
        Me.comboDifficulty.Margin = New System.Windows.Forms.Padding(4)
        Me.comboDifficulty.Name = "comboDifficulty"
        Me.comboDifficulty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboDifficulty.Size = New System.Drawing.Size(117, 24)
        Me.comboDifficulty.TabIndex = 14
        '
        'comboRating
        '
        Me.comboRating.BackColor = System.Drawing.SystemColors.Window
        Me.comboRating.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboRating.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboRating.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboRating.Location = New System.Drawing.Point(228, 218)
        Me.comboRating.Margin = New System.Windows.Forms.Padding(4)
        Me.comboRating.Name = "comboRating"
        Me.comboRating.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboRating.Size = New System.Drawing.Size(117, 24)
        Me.comboRating.TabIndex = 17
        '
        'comboSearchStr
        '
        Me.comboSearchStr.BackColor = System.Drawing.SystemColors.Window
        Me.comboSearchStr.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboSearchStr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboSearchStr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboSearchStr.Location = New System.Drawing.Point(121, 16)
        Me.comboSearchStr.Margin = New System.Windows.Forms.Padding(4)
        Me.comboSearchStr.Name = "comboSearchStr"
        Me.comboSearchStr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboSearchStr.Size = New System.Drawing.Size(279, 28)
        Me.comboSearchStr.Sorted = True
        Me.comboSearchStr.TabIndex = 1
        Me.comboSearchStr.Text = "comboSearchStr"
        '
        'GroupBoxSearch
        '
        Me.GroupBoxSearch.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxSearch.Controls.Add(Me.lblKey11)
        Me.GroupBoxSearch.Controls.Add(Me.optHeldFrame)
        Me.GroupBoxSearch.Controls.Add(Me.lblKey10)
        Me.GroupBoxSearch.Controls.Add(Me.lblKey8)
        Me.GroupBoxSearch.Controls.Add(Me.lblKey9)
        Me.GroupBoxSearch.Controls.Add(Me.optUsedFrame)
        Me.GroupBoxSearch.Controls.Add(Me.optAllFrames)
        Me.GroupBoxSearch.Controls.Add(Me.optMainFrame)
        Me.GroupBoxSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxSearch.Location = New System.Drawing.Point(15, 316)
        Me.GroupBoxSearch.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBoxSearch.Name = "GroupBoxSearch"
        Me.GroupBoxSearch.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxSearch.Size = New System.Drawing.Size(415, 139)
        Me.GroupBoxSearch.TabIndex = 22
        Me.GroupBoxSearch.TabStop = False
        Me.GroupBoxSearch.Text = "Search"
        '
        'lblKey11
        '
        Me.lblKey11.BackColor = System.Drawing.Color.Transparent
        Me.lblKey11.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKey11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblKey11.Location = New System.Drawing.Point(17, 111)
        Me.lblKey11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblKey11.Name = "lblKey11"
        Me.lblKey11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKey11.Size = New System.Drawing.Size(33, 21)
        Me.lblKey11.TabIndex = 6
        Me.lblKey11.Text = "F11"
        '
        'optHeldFrame
        '
        Me.optHeldFrame.BackColor = System.Drawing.Color.Transparent
        Me.optHeldFrame.Cursor = System.Windows.Forms.Cursors.Default
        Me.optHeldFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHeldFrame.Location = New System.Drawing.Point(59, 109)
        Me.optHeldFrame.Margin = New System.Windows.Forms.Padding(4)
        Me.optHeldFrame.Name = "optHeldFrame"
        Me.optHeldFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optHeldFrame.Size = New System.Drawing.Size(326, 21)
        Me.optHeldFrame.TabIndex = 7
        Me.optHeldFrame.TabStop = True
        Me.optHeldFrame.Text = "optHeldFrame"
        Me.optHeldFrame.UseVisualStyleBackColor = False
        '
        'lblKey10
        '
        Me.lblKey10.BackColor = System.Drawing.Color.Transparent
        Me.lblKey10.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKey10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblKey10.Location = New System.Drawing.Point(17, 81)
        Me.lblKey10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblKey10.Name = "lblKey10"
        Me.lblKey10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKey10.Size = New System.Drawing.Size(33, 21)
        Me.lblKey10.TabIndex = 4
        Me.lblKey10.Text = "F10"
        '
        'lblKey8
        '
        Me.lblKey8.BackColor = System.Drawing.Color.Transparent
        Me.lblKey8.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKey8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblKey8.Location = New System.Drawing.Point(17, 25)
        Me.lblKey8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblKey8.Name = "lblKey8"
        Me.lblKey8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKey8.Size = New System.Drawing.Size(33, 21)
        Me.lblKey8.TabIndex = 0
        Me.lblKey8.Text = "F8"
        '
        'lblKey9
        '
        Me.lblKey9.BackColor = System.Drawing.Color.Transparent
        Me.lblKey9.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKey9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblKey9.Location = New System.Drawing.Point(17, 53)
        Me.lblKey9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblKey9.Name = "lblKey9"
        Me.lblKey9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKey9.Size = New System.Drawing.Size(33, 21)
        Me.lblKey9.TabIndex = 2
        Me.lblKey9.Text = "F9"
        '
        'optUsedFrame
        '
        Me.optUsedFrame.BackColor = System.Drawing.Color.Transparent
        Me.optUsedFrame.Cursor = System.Windows.Forms.Cursors.Default
        Me.optUsedFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optUsedFrame.Location = New System.Drawing.Point(59, 79)
        Me.optUsedFrame.Margin = New System.Windows.Forms.Padding(4)
        Me.optUsedFrame.Name = "optUsedFrame"
        Me.optUsedFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optUsedFrame.Size = New System.Drawing.Size(334, 21)
        Me.optUsedFrame.TabIndex = 5
        Me.optUsedFrame.TabStop = True
        Me.optUsedFrame.Text = "optUsedFrame"
        Me.optUsedFrame.UseVisualStyleBackColor = False
        '
        'optAllFrames
        '
        Me.optAllFrames.BackColor = System.Drawing.Color.Transparent
        Me.optAllFrames.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAllFrames.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAllFrames.Location = New System.Drawing.Point(59, 50)
        Me.optAllFrames.Margin = New System.Windows.Forms.Padding(4)
        Me.optAllFrames.Name = "optAllFrames"
        Me.optAllFrames.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAllFrames.Size = New System.Drawing.Size(334, 21)
        Me.optAllFrames.TabIndex = 3
        Me.optAllFrames.TabStop = True
        Me.optAllFrames.Text = "optAllFrames"
        Me.optAllFrames.UseVisualStyleBackColor = False
        '
        'optMainFrame
        '
        Me.optMainFrame.BackColor = System.Drawing.Color.Transparent
        Me.optMainFrame.Cursor = System.Windows.Forms.Cursors.Default
        Me.optMainFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMainFrame.Location = New System.Drawing.Point(59, 22)
        Me.optMainFrame.Margin = New System.Windows.Forms.Padding(4)
        Me.optMainFrame.Name = "optMainFrame"
        Me.optMainFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optMainFrame.Size = New System.Drawing.Size(334, 21)
        Me.optMainFrame.TabIndex = 1
        Me.optMainFrame.TabStop = True
        Me.optMainFrame.Text = "optMainFrame"
        Me.optMainFrame.UseVisualStyleBackColor = False
        '
        'chkProblem
        '
        Me.chkProblem.BackColor = System.Drawing.Color.Transparent
        Me.chkProblem.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkProblem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkProblem.Location = New System.Drawing.Point(121, 159)
        Me.chkProblem.Margin = New System.Windows.Forms.Padding(4)
        Me.chkProblem.Name = "chkProblem"
        Me.chkProblem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkProblem.Size = New System.Drawing.Size(300, 21)
        Me.chkProblem.TabIndex = 11
        Me.chkProblem.Text = "Problem sequences"
        Me.chkProblem.UseVisualStyleBackColor = False
        '
        'chkWarning
        '
        Me.chkWarning.BackColor = System.Drawing.Color.Transparent
        Me.chkWarning.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkWarning.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkWarning.Location = New System.Drawing.Point(121, 129)
        Me.chkWarning.Margin = New System.Windows.Forms.Padding(4)
        Me.chkWarning.Name = "chkWarning"
        Me.chkWarning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkWarning.Size = New System.Drawing.Size(300, 21)
        Me.chkWarning.TabIndex = 9
        Me.chkWarning.Text = "Level warning messages"
        Me.chkWarning.UseVisualStyleBackColor = False
        '
        'chkNotProof
        '
        Me.chkNotProof.BackColor = System.Drawing.Color.Transparent
        Me.chkNotProof.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNotProof.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNotProof.Location = New System.Drawing.Point(121, 100)
        Me.chkNotProof.Margin = New System.Windows.Forms.Padding(4)
        Me.chkNotProof.Name = "chkNotProof"
        Me.chkNotProof.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNotProof.Size = New System.Drawing.Size(300, 21)
        Me.chkNotProof.TabIndex = 7
        Me.chkNotProof.Text = "Not-proofread sequences"
        Me.chkNotProof.UseVisualStyleBackColor = False
        '
        'chkStar
        '
        Me.chkStar.BackColor = System.Drawing.Color.Transparent
        Me.chkStar.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkStar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkStar.Location = New System.Drawing.Point(121, 247)
        Me.chkStar.Margin = New System.Windows.Forms.Padding(4)
        Me.chkStar.Name = "chkStar"
        Me.chkStar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkStar.Size = New System.Drawing.Size(300, 21)
        Me.chkStar.TabIndex = 19
        Me.chkStar.Text = "Star sequences"
        Me.chkStar.UseVisualStyleBackColor = False
        '
        'chkDifficulty
        '
        Me.chkDifficulty.BackColor = System.Drawing.Color.Transparent
        Me.chkDifficulty.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDifficulty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDifficulty.Location = New System.Drawing.Point(121, 188)
        Me.chkDifficulty.Margin = New System.Windows.Forms.Padding(4)
        Me.chkDifficulty.Name = "chkDifficulty"
        Me.chkDifficulty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDifficulty.Size = New System.Drawing.Size(108, 21)
        Me.chkDifficulty.TabIndex = 13
        Me.chkDifficulty.Text = "Difficulty"
        Me.chkDifficulty.UseVisualStyleBackColor = False
        '
        'chkRating
        '
        Me.chkRating.BackColor = System.Drawing.Color.Transparent
        Me.chkRating.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRating.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRating.Location = New System.Drawing.Point(121, 218)
        Me.chkRating.Margin = New System.Windows.Forms.Padding(4)
        Me.chkRating.Name = "chkRating"
        Me.chkRating.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRating.Size = New System.Drawing.Size(108, 21)
        Me.chkRating.TabIndex = 16
        Me.chkRating.Text = "Rating"
        Me.chkRating.UseVisualStyleBackColor = False
        '
        'chkEndsAtHome
        '
        Me.chkEndsAtHome.BackColor = System.Drawing.Color.Transparent
        Me.chkEndsAtHome.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEndsAtHome.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEndsAtHome.Location = New System.Drawing.Point(121, 277)
        Me.chkEndsAtHome.Margin = New System.Windows.Forms.Padding(4)
        Me.chkEndsAtHome.Name = "chkEndsAtHome"
        Me.chkEndsAtHome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEndsAtHome.Size = New System.Drawing.Size(300, 21)
        Me.chkEndsAtHome.TabIndex = 21
        Me.chkEndsAtHome.Text = "Ends at Home"
        Me.chkEndsAtHome.UseVisualStyleBackColor = False
        '
        'lblFKey7
        '
        Me.lblFKey7.BackColor = System.Drawing.Color.Transparent
        Me.lblFKey7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFKey7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblFKey7.Location = New System.Drawing.Point(89, 277)
        Me.lblFKey7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFKey7.Name = "lblFKey7"
        Me.lblFKey7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFKey7.Size = New System.Drawing.Size(33, 21)
        Me.lblFKey7.TabIndex = 20
        Me.lblFKey7.Text = "F7"
        '
        'lblFKey5
        '
        Me.lblFKey5.BackColor = System.Drawing.Color.Transparent
        Me.lblFKey5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFKey5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblFKey5.Location = New System.Drawing.Point(89, 218)
        Me.lblFKey5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFKey5.Name = "lblFKey5"
        Me.lblFKey5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFKey5.Size = New System.Drawing.Size(33, 21)
        Me.lblFKey5.TabIndex = 15
        Me.lblFKey5.Text = "F5"
        '
        'lblFKey4
        '
        Me.lblFKey4.BackColor = System.Drawing.Color.Transparent
        Me.lblFKey4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFKey4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblFKey4.Location = New System.Drawing.Point(89, 188)
        Me.lblFKey4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFKey4.Name = "lblFKey4"
        Me.lblFKey4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFKey4.Size = New System.Drawing.Size(33, 21)
        Me.lblFKey4.TabIndex = 12
        Me.lblFKey4.Text = "F4"
        '
        'lblFKey6
        '
        Me.lblFKey6.BackColor = System.Drawing.Color.Transparent
        Me.lblFKey6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFKey6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblFKey6.Location = New System.Drawing.Point(89, 247)
        Me.lblFKey6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFKey6.Name = "lblFKey6"
        Me.lblFKey6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFKey6.Size = New System.Drawing.Size(33, 21)
        Me.lblFKey6.TabIndex = 18
        Me.lblFKey6.Text = "F6"
        '
        'lblFKey3
        '
        Me.lblFKey3.BackColor = System.Drawing.Color.Transparent
        Me.lblFKey3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFKey3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblFKey3.Location = New System.Drawing.Point(89, 159)
        Me.lblFKey3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFKey3.Name = "lblFKey3"
        Me.lblFKey3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFKey3.Size = New System.Drawing.Size(33, 21)
        Me.lblFKey3.TabIndex = 10
        Me.lblFKey3.Text = "F3"
        '
        'lblFKey2
        '
        Me.lblFKey2.BackColor = System.Drawing.Color.Transparent
        Me.lblFKey2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFKey2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblFKey2.Location = New System.Drawing.Point(89, 129)
        Me.lblFKey2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFKey2.Name = "lblFKey2"
        Me.lblFKey2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFKey2.Size = New System.Drawing.Size(33, 21)
        Me.lblFKey2.TabIndex = 8
        Me.lblFKey2.Text = "F2"
        '
        'lblFKey1
        '
        Me.lblFKey1.BackColor = System.Drawing.Color.Transparent
        Me.lblFKey1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFKey1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblFKey1.Location = New System.Drawing.Point(89, 100)
        Me.lblFKey1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFKey1.Name = "lblFKey1"
        Me.lblFKey1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFKey1.Size = New System.Drawing.Size(33, 21)
        Me.lblFKey1.TabIndex = 6
        Me.lblFKey1.Text = "F1"
        '
        'lblFindWhat
        '
        Me.lblFindWhat.BackColor = System.Drawing.Color.Transparent
        Me.lblFindWhat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFindWhat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFindWhat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFindWhat.Location = New System.Drawing.Point(11, 22)
        Me.lblFindWhat.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFindWhat.Name = "lblFindWhat"
        Me.lblFindWhat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFindWhat.Size = New System.Drawing.Size(91, 27)
        Me.lblFindWhat.TabIndex = 0
        Me.lblFindWhat.Text = "&Find what:"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Location = New System.Drawing.Point(438, 424)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(127, 31)
        Me.cmdCancel.TabIndex = 24
        Me.cmdCancel.Text = "Cllose"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'TimerClose
        '
        Me.TimerClose.Interval = 50
        '
        'ToolbarFindWhat
        '
        Me.ToolbarFindWhat.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ToolbarFindWhat.CanOverflow = False
        Me.ToolbarFindWhat.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarFindWhat.Location = New System.Drawing.Point(498, 32)
        Me.ToolbarFindWhat.Name = "ToolbarFindWhat"
        Me.ToolbarFindWhat.Size = New System.Drawing.Size(111, 25)
        Me.ToolbarFindWhat.TabIndex = 2
        '
        'txtHandle
        '
        Me.txtHandle.AcceptsReturn = True
        Me.txtHandle.BackColor = System.Drawing.SystemColors.Window
        Me.txtHandle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHandle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHandle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHandle.Location = New System.Drawing.Point(121, 50)
        Me.txtHandle.Margin = New System.Windows.Forms.Padding(4)
        Me.txtHandle.MaxLength = 0
        Me.txtHandle.Name = "txtHandle"
        Me.txtHandle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHandle.Size = New System.Drawing.Size(279, 26)
        Me.txtHandle.TabIndex = 4
        Me.txtHandle.Text = "txtHandle"
        '
        'lblHandle
        '
        Me.lblHandle.BackColor = System.Drawing.Color.Transparent
        Me.lblHandle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHandle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHandle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHandle.Location = New System.Drawing.Point(4, 57)
        Me.lblHandle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHandle.Name = "lblHandle"
        Me.lblHandle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHandle.Size = New System.Drawing.Size(109, 31)
        Me.lblHandle.TabIndex = 3
        Me.lblHandle.Text = "&Call/Handle"
        Me.lblHandle.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ToolbarHandle
        '
        Me.ToolbarHandle.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ToolbarHandle.CanOverflow = False
        Me.ToolbarHandle.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarHandle.Location = New System.Drawing.Point(498, 63)
        Me.ToolbarHandle.Name = "ToolbarHandle"
        Me.ToolbarHandle.Size = New System.Drawing.Size(111, 25)
        Me.ToolbarHandle.TabIndex = 5
        '
        'frmDanceViewFind
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(582, 473)
        Me.Controls.Add(Me.ToolbarHandle)
        Me.Controls.Add(Me.txtHandle)
        Me.Controls.Add(Me.lblHandle)
        Me.Controls.Add(Me.ToolbarFindWhat)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdFindNext)
        Me.Controls.Add(Me.comboDifficulty)
        Me.Controls.Add(Me.comboRating)
        Me.Controls.Add(Me.comboSearchStr)
        Me.Controls.Add(Me.GroupBoxSearch)
        Me.Controls.Add(Me.chkProblem)
        Me.Controls.Add(Me.chkWarning)
        Me.Controls.Add(Me.chkNotProof)
        Me.Controls.Add(Me.chkStar)
        Me.Controls.Add(Me.chkDifficulty)
        Me.Controls.Add(Me.chkRating)
        Me.Controls.Add(Me.chkEndsAtHome)
        Me.Controls.Add(Me.lblFKey7)
        Me.Controls.Add(Me.lblFKey5)
        Me.Controls.Add(Me.lblFKey4)
        Me.Controls.Add(Me.lblFKey6)
        Me.Controls.Add(Me.lblFKey3)
        Me.Controls.Add(Me.lblFKey2)
        Me.Controls.Add(Me.lblFKey1)
        Me.Controls.Add(Me.lblFindWhat)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 12)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDanceViewFind"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " Find Text"
        Me.GroupBoxSearch.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdFindNext As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents TimerClose As System.Windows.Forms.Timer
    Public WithEvents ToolbarFindWhat As System.Windows.Forms.ToolStrip
    Public WithEvents lblKey10 As System.Windows.Forms.Label
    Public WithEvents lblKey8 As System.Windows.Forms.Label
    Public WithEvents lblKey9 As System.Windows.Forms.Label
    Public WithEvents txtHandle As System.Windows.Forms.TextBox
    Public WithEvents lblHandle As System.Windows.Forms.Label
    Public WithEvents ToolbarHandle As System.Windows.Forms.ToolStrip
    Public WithEvents lblKey11 As System.Windows.Forms.Label
    Public WithEvents optHeldFrame As System.Windows.Forms.RadioButton
End Class
