<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeqProblemMultipleItems
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSeqProblemMultipleItems))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdClear = New System.Windows.Forms.Button
        Me.cmdEditUserDefinedProblem9 = New System.Windows.Forms.Button
        Me.cmdEditUserDefinedProblem10 = New System.Windows.Forms.Button
        Me.cmdEditUserDefinedProblem11 = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdEditUserDefinedProblem14 = New System.Windows.Forms.Button
        Me.cmdEditUserDefinedProblem13 = New System.Windows.Forms.Button
        Me.cmdEditUserDefinedProblem12 = New System.Windows.Forms.Button
        Me.lblNItem = New System.Windows.Forms.Label
        Me.cmdSet = New System.Windows.Forms.Button
        Me.lblHelp = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Location = New System.Drawing.Point(341, 606)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(108, 31)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdClear
        '
        Me.cmdClear.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClear.Location = New System.Drawing.Point(214, 606)
        Me.cmdClear.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(108, 31)
        Me.cmdClear.TabIndex = 3
        Me.cmdClear.Text = "CLEAR"
        Me.cmdClear.UseVisualStyleBackColor = False
        '
        'cmdEditUserDefinedProblem9
        '
        Me.cmdEditUserDefinedProblem9.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdEditUserDefinedProblem9.Image = CType(resources.GetObject("cmdEditUserDefinedProblem9.Image"), System.Drawing.Image)
        Me.cmdEditUserDefinedProblem9.Location = New System.Drawing.Point(4, 290)
        Me.cmdEditUserDefinedProblem9.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdEditUserDefinedProblem9.Name = "cmdEditUserDefinedProblem9"
        Me.cmdEditUserDefinedProblem9.Size = New System.Drawing.Size(28, 26)
        Me.cmdEditUserDefinedProblem9.TabIndex = 2
        Me.cmdEditUserDefinedProblem9.UseVisualStyleBackColor = False
        '
        'cmdEditUserDefinedProblem10
        '
        Me.cmdEditUserDefinedProblem10.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdEditUserDefinedProblem10.Image = CType(resources.GetObject("cmdEditUserDefinedProblem10.Image"), System.Drawing.Image)
        Me.cmdEditUserDefinedProblem10.Location = New System.Drawing.Point(4, 321)
        Me.cmdEditUserDefinedProblem10.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdEditUserDefinedProblem10.Name = "cmdEditUserDefinedProblem10"
        Me.cmdEditUserDefinedProblem10.Size = New System.Drawing.Size(28, 26)
        Me.cmdEditUserDefinedProblem10.TabIndex = 3
        Me.cmdEditUserDefinedProblem10.UseVisualStyleBackColor = False
        '
        'cmdEditUserDefinedProblem11
        '
        Me.cmdEditUserDefinedProblem11.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdEditUserDefinedProblem11.Image = CType(resources.GetObject("cmdEditUserDefinedProblem11.Image"), System.Drawing.Image)
        Me.cmdEditUserDefinedProblem11.Location = New System.Drawing.Point(4, 351)
        Me.cmdEditUserDefinedProblem11.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdEditUserDefinedProblem11.Name = "cmdEditUserDefinedProblem11"
        Me.cmdEditUserDefinedProblem11.Size = New System.Drawing.Size(28, 26)
        Me.cmdEditUserDefinedProblem11.TabIndex = 4
        Me.cmdEditUserDefinedProblem11.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.cmdEditUserDefinedProblem14)
        Me.GroupBox1.Controls.Add(Me.cmdEditUserDefinedProblem13)
        Me.GroupBox1.Controls.Add(Me.cmdEditUserDefinedProblem12)
        Me.GroupBox1.Controls.Add(Me.cmdEditUserDefinedProblem11)
        Me.GroupBox1.Controls.Add(Me.cmdEditUserDefinedProblem10)
        Me.GroupBox1.Controls.Add(Me.cmdEditUserDefinedProblem9)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(22, 104)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(428, 482)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Problems with sequence: "
        '
        'cmdEditUserDefinedProblem14
        '
        Me.cmdEditUserDefinedProblem14.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdEditUserDefinedProblem14.Image = CType(resources.GetObject("cmdEditUserDefinedProblem14.Image"), System.Drawing.Image)
        Me.cmdEditUserDefinedProblem14.Location = New System.Drawing.Point(4, 439)
        Me.cmdEditUserDefinedProblem14.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdEditUserDefinedProblem14.Name = "cmdEditUserDefinedProblem14"
        Me.cmdEditUserDefinedProblem14.Size = New System.Drawing.Size(28, 26)
        Me.cmdEditUserDefinedProblem14.TabIndex = 7
        Me.cmdEditUserDefinedProblem14.UseVisualStyleBackColor = False
        '
        'cmdEditUserDefinedProblem13
        '
        Me.cmdEditUserDefinedProblem13.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdEditUserDefinedProblem13.Image = CType(resources.GetObject("cmdEditUserDefinedProblem13.Image"), System.Drawing.Image)
        Me.cmdEditUserDefinedProblem13.Location = New System.Drawing.Point(4, 410)
        Me.cmdEditUserDefinedProblem13.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdEditUserDefinedProblem13.Name = "cmdEditUserDefinedProblem13"
        Me.cmdEditUserDefinedProblem13.Size = New System.Drawing.Size(28, 26)
        Me.cmdEditUserDefinedProblem13.TabIndex = 6
        Me.cmdEditUserDefinedProblem13.UseVisualStyleBackColor = False
        '
        'cmdEditUserDefinedProblem12
        '
        Me.cmdEditUserDefinedProblem12.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdEditUserDefinedProblem12.Image = CType(resources.GetObject("cmdEditUserDefinedProblem12.Image"), System.Drawing.Image)
        Me.cmdEditUserDefinedProblem12.Location = New System.Drawing.Point(4, 380)
        Me.cmdEditUserDefinedProblem12.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdEditUserDefinedProblem12.Name = "cmdEditUserDefinedProblem12"
        Me.cmdEditUserDefinedProblem12.Size = New System.Drawing.Size(28, 26)
        Me.cmdEditUserDefinedProblem12.TabIndex = 5
        Me.cmdEditUserDefinedProblem12.UseVisualStyleBackColor = False
        '
        'lblNItem
        '
        Me.lblNItem.AutoSize = True
        Me.lblNItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNItem.Location = New System.Drawing.Point(18, 9)
        Me.lblNItem.Name = "lblNItem"
        Me.lblNItem.Size = New System.Drawing.Size(78, 20)
        Me.lblNItem.TabIndex = 0
        Me.lblNItem.Text = "lblNItem"
        '
        'cmdSet
        '
        Me.cmdSet.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSet.Location = New System.Drawing.Point(87, 606)
        Me.cmdSet.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSet.Name = "cmdSet"
        Me.cmdSet.Size = New System.Drawing.Size(108, 31)
        Me.cmdSet.TabIndex = 2
        Me.cmdSet.Text = "SET"
        Me.cmdSet.UseVisualStyleBackColor = False
        '
        'lblHelp
        '
        Me.lblHelp.AutoSize = True
        Me.lblHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHelp.Location = New System.Drawing.Point(45, 44)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(355, 40)
        Me.lblHelp.TabIndex = 5
        Me.lblHelp.Text = "Select the flags to SET or CLEAR, then press " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the appropriate SET or CLEAR button below."
        '
        'frmSeqProblemMultipleItems
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(471, 650)
        Me.Controls.Add(Me.lblHelp)
        Me.Controls.Add(Me.cmdSet)
        Me.Controls.Add(Me.lblNItem)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdClear)
        Me.Controls.Add(Me.GroupBox1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 12)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSeqProblemMultipleItems"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sequence problems"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents cmdEditUserDefinedProblem9 As System.Windows.Forms.Button
    Friend WithEvents cmdEditUserDefinedProblem10 As System.Windows.Forms.Button
    Friend WithEvents cmdEditUserDefinedProblem11 As System.Windows.Forms.Button
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdEditUserDefinedProblem14 As System.Windows.Forms.Button
    Friend WithEvents cmdEditUserDefinedProblem13 As System.Windows.Forms.Button
    Friend WithEvents cmdEditUserDefinedProblem12 As System.Windows.Forms.Button
    Friend WithEvents lblNItem As System.Windows.Forms.Label
    Friend WithEvents cmdSet As System.Windows.Forms.Button
    Friend WithEvents lblHelp As System.Windows.Forms.Label
End Class
