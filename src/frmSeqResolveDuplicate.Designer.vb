<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSeqResolveDuplicate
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
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdResolveDuplicate = New System.Windows.Forms.Button
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.comboDatabase = New System.Windows.Forms.ComboBox
        Me.lblDatabase = New System.Windows.Forms.Label
        Me.lblIndex1 = New System.Windows.Forms.Label
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown
        Me.lblIndex2 = New System.Windows.Forms.Label
        Me.lblRange = New System.Windows.Forms.Label
        Me.lblHelp = New System.Windows.Forms.Label
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Location = New System.Drawing.Point(310, 138)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(81, 25)
        Me.cmdClose.TabIndex = 16
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdResolveDuplicate
        '
        Me.cmdResolveDuplicate.BackColor = System.Drawing.SystemColors.Control
        Me.cmdResolveDuplicate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdResolveDuplicate.Location = New System.Drawing.Point(155, 138)
        Me.cmdResolveDuplicate.Name = "cmdResolveDuplicate"
        Me.cmdResolveDuplicate.Size = New System.Drawing.Size(139, 25)
        Me.cmdResolveDuplicate.TabIndex = 15
        Me.cmdResolveDuplicate.Text = "Resolve Duplicate"
        Me.cmdResolveDuplicate.UseVisualStyleBackColor = False
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDown1.Location = New System.Drawing.Point(82, 46)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(106, 22)
        Me.NumericUpDown1.TabIndex = 20
        '
        'comboDatabase
        '
        Me.comboDatabase.BackColor = System.Drawing.SystemColors.Window
        Me.comboDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboDatabase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboDatabase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboDatabase.Location = New System.Drawing.Point(83, 12)
        Me.comboDatabase.Name = "comboDatabase"
        Me.comboDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboDatabase.Size = New System.Drawing.Size(308, 24)
        Me.comboDatabase.Sorted = True
        Me.comboDatabase.TabIndex = 18
        '
        'lblDatabase
        '
        Me.lblDatabase.BackColor = System.Drawing.Color.Transparent
        Me.lblDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatabase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDatabase.Location = New System.Drawing.Point(11, 16)
        Me.lblDatabase.Name = "lblDatabase"
        Me.lblDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDatabase.Size = New System.Drawing.Size(65, 17)
        Me.lblDatabase.TabIndex = 17
        Me.lblDatabase.Text = "&Database"
        Me.lblDatabase.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblIndex1
        '
        Me.lblIndex1.BackColor = System.Drawing.Color.Transparent
        Me.lblIndex1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIndex1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndex1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIndex1.Location = New System.Drawing.Point(19, 48)
        Me.lblIndex1.Name = "lblIndex1"
        Me.lblIndex1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIndex1.Size = New System.Drawing.Size(57, 17)
        Me.lblIndex1.TabIndex = 19
        Me.lblIndex1.Text = "&Index 1"
        Me.lblIndex1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDown2.Location = New System.Drawing.Point(83, 74)
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(106, 22)
        Me.NumericUpDown2.TabIndex = 22
        '
        'lblIndex2
        '
        Me.lblIndex2.BackColor = System.Drawing.Color.Transparent
        Me.lblIndex2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIndex2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndex2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIndex2.Location = New System.Drawing.Point(20, 76)
        Me.lblIndex2.Name = "lblIndex2"
        Me.lblIndex2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIndex2.Size = New System.Drawing.Size(57, 17)
        Me.lblIndex2.TabIndex = 21
        Me.lblIndex2.Text = "&Index 2"
        Me.lblIndex2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblRange
        '
        Me.lblRange.AutoSize = True
        Me.lblRange.Location = New System.Drawing.Point(208, 52)
        Me.lblRange.Name = "lblRange"
        Me.lblRange.Size = New System.Drawing.Size(49, 13)
        Me.lblRange.TabIndex = 23
        Me.lblRange.Text = "lblRange"
        '
        'lblHelp
        '
        Me.lblHelp.AutoSize = True
        Me.lblHelp.Location = New System.Drawing.Point(89, 110)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(212, 13)
        Me.lblHelp.TabIndex = 24
        Me.lblHelp.Text = "Index 1 will be kept, Index2 will be removed"
        '
        'frmSeqResolveDuplicate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(406, 178)
        Me.Controls.Add(Me.lblHelp)
        Me.Controls.Add(Me.lblRange)
        Me.Controls.Add(Me.NumericUpDown2)
        Me.Controls.Add(Me.lblIndex2)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.comboDatabase)
        Me.Controls.Add(Me.lblDatabase)
        Me.Controls.Add(Me.lblIndex1)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdResolveDuplicate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSeqResolveDuplicate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sequence - Resolve Duplicate"
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdResolveDuplicate As System.Windows.Forms.Button
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Public WithEvents comboDatabase As System.Windows.Forms.ComboBox
    Public WithEvents lblDatabase As System.Windows.Forms.Label
    Public WithEvents lblIndex1 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Public WithEvents lblIndex2 As System.Windows.Forms.Label
    Friend WithEvents lblRange As System.Windows.Forms.Label
    Friend WithEvents lblHelp As System.Windows.Forms.Label
End Class
