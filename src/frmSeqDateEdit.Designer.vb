<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeqDateEdit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public WithEvents lblSeqId As System.Windows.Forms.Label
    Public WithEvents lblLastModified As System.Windows.Forms.Label
    Public WithEvents lblCreated As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.lblSeqId = New System.Windows.Forms.Label()
        Me.lblLastModified = New System.Windows.Forms.Label()
        Me.lblCreated = New System.Windows.Forms.Label()
        Me.cmdCreateToday = New System.Windows.Forms.Button()
        Me.cmdLastModifiedToday = New System.Windows.Forms.Button()
        Me.cmdReset = New System.Windows.Forms.Button()
        Me.dtCreated = New System.Windows.Forms.DateTimePicker()
        Me.dtLastModified = New System.Windows.Forms.DateTimePicker()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdCancel.Location = New System.Drawing.Point(199, 119)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 9
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdOK.Location = New System.Drawing.Point(112, 119)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 8
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'lblSeqId
        '
        Me.lblSeqId.AutoSize = True
        Me.lblSeqId.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblSeqId.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSeqId.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSeqId.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSeqId.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblSeqId.Location = New System.Drawing.Point(8, 8)
        Me.lblSeqId.Name = "lblSeqId"
        Me.lblSeqId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSeqId.Size = New System.Drawing.Size(99, 22)
        Me.lblSeqId.TabIndex = 0
        Me.lblSeqId.Text = " C4A-XXXX "
        '
        'lblLastModified
        '
        Me.lblLastModified.BackColor = System.Drawing.Color.Transparent
        Me.lblLastModified.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLastModified.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastModified.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLastModified.Location = New System.Drawing.Point(32, 88)
        Me.lblLastModified.Name = "lblLastModified"
        Me.lblLastModified.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLastModified.Size = New System.Drawing.Size(73, 17)
        Me.lblLastModified.TabIndex = 4
        Me.lblLastModified.Text = "&Updated"
        '
        'lblCreated
        '
        Me.lblCreated.BackColor = System.Drawing.Color.Transparent
        Me.lblCreated.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCreated.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreated.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCreated.Location = New System.Drawing.Point(32, 48)
        Me.lblCreated.Name = "lblCreated"
        Me.lblCreated.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCreated.Size = New System.Drawing.Size(73, 17)
        Me.lblCreated.TabIndex = 1
        Me.lblCreated.Text = "Create&d"
        '
        'cmdCreateToday
        '
        Me.cmdCreateToday.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdCreateToday.Location = New System.Drawing.Point(255, 42)
        Me.cmdCreateToday.Name = "cmdCreateToday"
        Me.cmdCreateToday.Size = New System.Drawing.Size(25, 25)
        Me.cmdCreateToday.TabIndex = 3
        Me.cmdCreateToday.UseVisualStyleBackColor = False
        '
        'cmdLastModifiedToday
        '
        Me.cmdLastModifiedToday.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdLastModifiedToday.Location = New System.Drawing.Point(255, 82)
        Me.cmdLastModifiedToday.Name = "cmdLastModifiedToday"
        Me.cmdLastModifiedToday.Size = New System.Drawing.Size(25, 25)
        Me.cmdLastModifiedToday.TabIndex = 6
        Me.cmdLastModifiedToday.UseVisualStyleBackColor = False
        '
        'cmdReset
        '
        Me.cmdReset.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdReset.Location = New System.Drawing.Point(12, 120)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(81, 25)
        Me.cmdReset.TabIndex = 7
        Me.cmdReset.Text = "  Reset"
        Me.cmdReset.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdReset.UseVisualStyleBackColor = False
        '
        'dtCreated
        '
        Me.dtCreated.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtCreated.Location = New System.Drawing.Point(88, 45)
        Me.dtCreated.Name = "dtCreated"
        Me.dtCreated.Size = New System.Drawing.Size(161, 22)
        Me.dtCreated.TabIndex = 2
        '
        'dtLastModified
        '
        Me.dtLastModified.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtLastModified.Location = New System.Drawing.Point(88, 85)
        Me.dtLastModified.Name = "dtLastModified"
        Me.dtLastModified.Size = New System.Drawing.Size(161, 22)
        Me.dtLastModified.TabIndex = 5
        '
        'frmSeqDateEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(293, 156)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.dtLastModified)
        Me.Controls.Add(Me.dtCreated)
        Me.Controls.Add(Me.cmdReset)
        Me.Controls.Add(Me.cmdLastModifiedToday)
        Me.Controls.Add(Me.cmdCreateToday)
        Me.Controls.Add(Me.lblSeqId)
        Me.Controls.Add(Me.lblLastModified)
        Me.Controls.Add(Me.lblCreated)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSeqDateEdit"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Date of Sequence"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCreateToday As System.Windows.Forms.Button
    Friend WithEvents cmdLastModifiedToday As System.Windows.Forms.Button
    Friend WithEvents cmdReset As System.Windows.Forms.Button
    Friend WithEvents dtCreated As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtLastModified As System.Windows.Forms.DateTimePicker
End Class
