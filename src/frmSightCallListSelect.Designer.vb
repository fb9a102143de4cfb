<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSightCallListSelect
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
        Me.cmdShortcutBMsPl = New System.Windows.Forms.Button()
        Me.cmdShortcutC3aC3b = New System.Windows.Forms.Button()
        Me.cmdShortcutC3a = New System.Windows.Forms.Button()
        Me.cmdShortcutC3b = New System.Windows.Forms.Button()
        Me.cmdShortcutC4 = New System.Windows.Forms.Button()
        Me.cmdShortcutC2 = New System.Windows.Forms.Button()
        Me.cmdShortcutC1 = New System.Windows.Forms.Button()
        Me.cmdShortcutA2 = New System.Windows.Forms.Button()
        Me.cmdShortcutA1 = New System.Windows.Forms.Button()
        Me.cmdShortcutPl = New System.Windows.Forms.Button()
        Me.cmdShortcutMs = New System.Windows.Forms.Button()
        Me.cmdShortcutAdv = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblHeaderQuick = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cmdShortcutBMsPl
        '
        Me.cmdShortcutBMsPl.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShortcutBMsPl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShortcutBMsPl.Location = New System.Drawing.Point(246, 9)
        Me.cmdShortcutBMsPl.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdShortcutBMsPl.Name = "cmdShortcutBMsPl"
        Me.cmdShortcutBMsPl.Size = New System.Drawing.Size(80, 26)
        Me.cmdShortcutBMsPl.TabIndex = 34
        Me.cmdShortcutBMsPl.Text = "MS+PL"
        Me.cmdShortcutBMsPl.UseVisualStyleBackColor = False
        '
        'cmdShortcutC3aC3b
        '
        Me.cmdShortcutC3aC3b.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShortcutC3aC3b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShortcutC3aC3b.Location = New System.Drawing.Point(377, 43)
        Me.cmdShortcutC3aC3b.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdShortcutC3aC3b.Name = "cmdShortcutC3aC3b"
        Me.cmdShortcutC3aC3b.Size = New System.Drawing.Size(97, 26)
        Me.cmdShortcutC3aC3b.TabIndex = 42
        Me.cmdShortcutC3aC3b.Text = "C3A+C3B"
        Me.cmdShortcutC3aC3b.UseVisualStyleBackColor = False
        '
        'cmdShortcutC3a
        '
        Me.cmdShortcutC3a.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShortcutC3a.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShortcutC3a.Location = New System.Drawing.Point(246, 43)
        Me.cmdShortcutC3a.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdShortcutC3a.Name = "cmdShortcutC3a"
        Me.cmdShortcutC3a.Size = New System.Drawing.Size(56, 26)
        Me.cmdShortcutC3a.TabIndex = 40
        Me.cmdShortcutC3a.Text = "C3A"
        Me.cmdShortcutC3a.UseVisualStyleBackColor = False
        '
        'cmdShortcutC3b
        '
        Me.cmdShortcutC3b.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShortcutC3b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShortcutC3b.Location = New System.Drawing.Point(313, 42)
        Me.cmdShortcutC3b.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdShortcutC3b.Name = "cmdShortcutC3b"
        Me.cmdShortcutC3b.Size = New System.Drawing.Size(56, 26)
        Me.cmdShortcutC3b.TabIndex = 41
        Me.cmdShortcutC3b.Text = "C3B"
        Me.cmdShortcutC3b.UseVisualStyleBackColor = False
        '
        'cmdShortcutC4
        '
        Me.cmdShortcutC4.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShortcutC4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShortcutC4.Location = New System.Drawing.Point(486, 43)
        Me.cmdShortcutC4.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdShortcutC4.Name = "cmdShortcutC4"
        Me.cmdShortcutC4.Size = New System.Drawing.Size(44, 26)
        Me.cmdShortcutC4.TabIndex = 43
        Me.cmdShortcutC4.Text = "C4"
        Me.cmdShortcutC4.UseVisualStyleBackColor = False
        '
        'cmdShortcutC2
        '
        Me.cmdShortcutC2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShortcutC2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShortcutC2.Location = New System.Drawing.Point(194, 43)
        Me.cmdShortcutC2.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdShortcutC2.Name = "cmdShortcutC2"
        Me.cmdShortcutC2.Size = New System.Drawing.Size(44, 26)
        Me.cmdShortcutC2.TabIndex = 39
        Me.cmdShortcutC2.Text = "C2"
        Me.cmdShortcutC2.UseVisualStyleBackColor = False
        '
        'cmdShortcutC1
        '
        Me.cmdShortcutC1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShortcutC1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShortcutC1.Location = New System.Drawing.Point(141, 43)
        Me.cmdShortcutC1.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdShortcutC1.Name = "cmdShortcutC1"
        Me.cmdShortcutC1.Size = New System.Drawing.Size(44, 26)
        Me.cmdShortcutC1.TabIndex = 38
        Me.cmdShortcutC1.Text = "C1"
        Me.cmdShortcutC1.UseVisualStyleBackColor = False
        '
        'cmdShortcutA2
        '
        Me.cmdShortcutA2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShortcutA2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShortcutA2.Location = New System.Drawing.Point(386, 8)
        Me.cmdShortcutA2.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdShortcutA2.Name = "cmdShortcutA2"
        Me.cmdShortcutA2.Size = New System.Drawing.Size(44, 26)
        Me.cmdShortcutA2.TabIndex = 36
        Me.cmdShortcutA2.Text = "A2"
        Me.cmdShortcutA2.UseVisualStyleBackColor = False
        '
        'cmdShortcutA1
        '
        Me.cmdShortcutA1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShortcutA1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShortcutA1.Location = New System.Drawing.Point(334, 8)
        Me.cmdShortcutA1.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdShortcutA1.Name = "cmdShortcutA1"
        Me.cmdShortcutA1.Size = New System.Drawing.Size(44, 26)
        Me.cmdShortcutA1.TabIndex = 35
        Me.cmdShortcutA1.Text = "A1"
        Me.cmdShortcutA1.UseVisualStyleBackColor = False
        '
        'cmdShortcutPl
        '
        Me.cmdShortcutPl.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShortcutPl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShortcutPl.Location = New System.Drawing.Point(194, 9)
        Me.cmdShortcutPl.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdShortcutPl.Name = "cmdShortcutPl"
        Me.cmdShortcutPl.Size = New System.Drawing.Size(44, 26)
        Me.cmdShortcutPl.TabIndex = 33
        Me.cmdShortcutPl.Text = "PL"
        Me.cmdShortcutPl.UseVisualStyleBackColor = False
        '
        'cmdShortcutMs
        '
        Me.cmdShortcutMs.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShortcutMs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShortcutMs.Location = New System.Drawing.Point(141, 9)
        Me.cmdShortcutMs.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdShortcutMs.Name = "cmdShortcutMs"
        Me.cmdShortcutMs.Size = New System.Drawing.Size(44, 26)
        Me.cmdShortcutMs.TabIndex = 31
        Me.cmdShortcutMs.Text = "MS"
        Me.cmdShortcutMs.UseVisualStyleBackColor = False
        '
        'cmdShortcutAdv
        '
        Me.cmdShortcutAdv.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShortcutAdv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShortcutAdv.Location = New System.Drawing.Point(438, 7)
        Me.cmdShortcutAdv.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdShortcutAdv.Name = "cmdShortcutAdv"
        Me.cmdShortcutAdv.Size = New System.Drawing.Size(75, 26)
        Me.cmdShortcutAdv.TabIndex = 37
        Me.cmdShortcutAdv.Text = "A1+A2"
        Me.cmdShortcutAdv.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Location = New System.Drawing.Point(422, 112)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(108, 31)
        Me.cmdCancel.TabIndex = 45
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'lblHeaderQuick
        '
        Me.lblHeaderQuick.BackColor = System.Drawing.Color.Transparent
        Me.lblHeaderQuick.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderQuick.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderQuick.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeaderQuick.Location = New System.Drawing.Point(24, 14)
        Me.lblHeaderQuick.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHeaderQuick.Name = "lblHeaderQuick"
        Me.lblHeaderQuick.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderQuick.Size = New System.Drawing.Size(108, 21)
        Me.lblHeaderQuick.TabIndex = 28
        Me.lblHeaderQuick.Text = "Shortcuts -->"
        Me.lblHeaderQuick.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmSightCallListSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(554, 166)
        Me.Controls.Add(Me.cmdShortcutBMsPl)
        Me.Controls.Add(Me.cmdShortcutC3aC3b)
        Me.Controls.Add(Me.cmdShortcutC3a)
        Me.Controls.Add(Me.cmdShortcutC3b)
        Me.Controls.Add(Me.cmdShortcutC4)
        Me.Controls.Add(Me.cmdShortcutC2)
        Me.Controls.Add(Me.cmdShortcutC1)
        Me.Controls.Add(Me.cmdShortcutA2)
        Me.Controls.Add(Me.cmdShortcutA1)
        Me.Controls.Add(Me.cmdShortcutPl)
        Me.Controls.Add(Me.cmdShortcutMs)
        Me.Controls.Add(Me.cmdShortcutAdv)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblHeaderQuick)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSightCallListSelect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmSightCallListSelect"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdShortcutBMsPl As System.Windows.Forms.Button
    Friend WithEvents cmdShortcutC3aC3b As System.Windows.Forms.Button
    Friend WithEvents cmdShortcutC3a As System.Windows.Forms.Button
    Friend WithEvents cmdShortcutC3b As System.Windows.Forms.Button
    Friend WithEvents cmdShortcutC4 As System.Windows.Forms.Button
    Friend WithEvents cmdShortcutC2 As System.Windows.Forms.Button
    Friend WithEvents cmdShortcutC1 As System.Windows.Forms.Button
    Friend WithEvents cmdShortcutA2 As System.Windows.Forms.Button
    Friend WithEvents cmdShortcutA1 As System.Windows.Forms.Button
    Friend WithEvents cmdShortcutPl As System.Windows.Forms.Button
    Friend WithEvents cmdShortcutMs As System.Windows.Forms.Button
    Friend WithEvents cmdShortcutAdv As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents lblHeaderQuick As System.Windows.Forms.Label
End Class
