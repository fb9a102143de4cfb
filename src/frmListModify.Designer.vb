<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListModify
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
        Me.ComboListName = New System.Windows.Forms.ComboBox
        Me.ToolbarList = New System.Windows.Forms.ToolStrip
        Me.lblListsFile = New System.Windows.Forms.Label
        Me.cmdClose = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ComboListName
        '
        Me.ComboListName.BackColor = System.Drawing.SystemColors.Window
        Me.ComboListName.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboListName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboListName.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboListName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboListName.Location = New System.Drawing.Point(82, 100)
        Me.ComboListName.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboListName.Name = "ComboListName"
        Me.ComboListName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboListName.Size = New System.Drawing.Size(179, 28)
        Me.ComboListName.Sorted = True
        Me.ComboListName.TabIndex = 25
        '
        'ToolbarList
        '
        Me.ToolbarList.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ToolbarList.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarList.Location = New System.Drawing.Point(275, 103)
        Me.ToolbarList.Name = "ToolbarList"
        Me.ToolbarList.Size = New System.Drawing.Size(111, 25)
        Me.ToolbarList.TabIndex = 35
        '
        'lblListsFile
        '
        Me.lblListsFile.AutoSize = True
        Me.lblListsFile.BackColor = System.Drawing.Color.Transparent
        Me.lblListsFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblListsFile.Font = New System.Drawing.Font("Arial", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblListsFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblListsFile.Location = New System.Drawing.Point(36, 104)
        Me.lblListsFile.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblListsFile.Name = "lblListsFile"
        Me.lblListsFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblListsFile.Size = New System.Drawing.Size(38, 19)
        Me.lblListsFile.TabIndex = 26
        Me.lblListsFile.Text = "&List"
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Location = New System.Drawing.Point(516, 147)
        Me.cmdClose.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(108, 31)
        Me.cmdClose.TabIndex = 26
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(362, 20)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "Modify list associated with Sequence Database"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(35, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(86, 29)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "Label2"
        '
        'frmListModify
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(637, 191)
        Me.Controls.Add(Me.lblListsFile)
        Me.Controls.Add(Me.ComboListName)
        Me.Controls.Add(Me.ToolbarList)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdClose)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmListModify"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sequence Database - Modify List"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents ComboListName As System.Windows.Forms.ComboBox
    Public WithEvents ToolbarList As System.Windows.Forms.ToolStrip
    Public WithEvents lblListsFile As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
