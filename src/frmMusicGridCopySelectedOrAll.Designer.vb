<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmMusicGridCopySelectedOrAll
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
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents GroupBoxDestinationFolder As System.Windows.Forms.GroupBox
    Public WithEvents optAll As System.Windows.Forms.RadioButton
    Public WithEvents optSelected As System.Windows.Forms.RadioButton
    Public WithEvents lblTotalCount As System.Windows.Forms.Label
    Public WithEvents lblSelCount As System.Windows.Forms.Label
    Public WithEvents GroupBoxItemsToCopy As System.Windows.Forms.GroupBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMusicGridCopySelectedOrAll))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBoxDestinationFolder = New System.Windows.Forms.GroupBox
        Me.comboDestFolder = New System.Windows.Forms.ComboBox
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.GroupBoxItemsToCopy = New System.Windows.Forms.GroupBox
        Me.optAll = New System.Windows.Forms.RadioButton
        Me.optSelected = New System.Windows.Forms.RadioButton
        Me.lblTotalCount = New System.Windows.Forms.Label
        Me.lblSelCount = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.GroupBoxDestinationFolder.SuspendLayout()
        Me.GroupBoxItemsToCopy.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxDestinationFolder
        '
        Me.GroupBoxDestinationFolder.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxDestinationFolder.Controls.Add(Me.comboDestFolder)
        Me.GroupBoxDestinationFolder.Controls.Add(Me.cmdBrowse)
        Me.GroupBoxDestinationFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxDestinationFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxDestinationFolder.Location = New System.Drawing.Point(21, 138)
        Me.GroupBoxDestinationFolder.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBoxDestinationFolder.Name = "GroupBoxDestinationFolder"
        Me.GroupBoxDestinationFolder.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxDestinationFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxDestinationFolder.Size = New System.Drawing.Size(555, 80)
        Me.GroupBoxDestinationFolder.TabIndex = 1
        Me.GroupBoxDestinationFolder.TabStop = False
        Me.GroupBoxDestinationFolder.Text = "Destination folder"
        '
        'comboDestFolder
        '
        Me.comboDestFolder.BackColor = System.Drawing.SystemColors.Window
        Me.comboDestFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.comboDestFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboDestFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.comboDestFolder.Location = New System.Drawing.Point(32, 26)
        Me.comboDestFolder.Margin = New System.Windows.Forms.Padding(4)
        Me.comboDestFolder.Name = "comboDestFolder"
        Me.comboDestFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboDestFolder.Size = New System.Drawing.Size(459, 28)
        Me.comboDestFolder.TabIndex = 0
        Me.comboDestFolder.Text = "comboDestFolder"
        '
        'cmdBrowse
        '
        Me.cmdBrowse.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdBrowse.Image = CType(resources.GetObject("cmdBrowse.Image"), System.Drawing.Image)
        Me.cmdBrowse.Location = New System.Drawing.Point(500, 25)
        Me.cmdBrowse.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(33, 31)
        Me.cmdBrowse.TabIndex = 1
        Me.cmdBrowse.UseVisualStyleBackColor = False
        '
        'GroupBoxItemsToCopy
        '
        Me.GroupBoxItemsToCopy.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxItemsToCopy.Controls.Add(Me.optAll)
        Me.GroupBoxItemsToCopy.Controls.Add(Me.optSelected)
        Me.GroupBoxItemsToCopy.Controls.Add(Me.lblTotalCount)
        Me.GroupBoxItemsToCopy.Controls.Add(Me.lblSelCount)
        Me.GroupBoxItemsToCopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxItemsToCopy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxItemsToCopy.Location = New System.Drawing.Point(21, 20)
        Me.GroupBoxItemsToCopy.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBoxItemsToCopy.Name = "GroupBoxItemsToCopy"
        Me.GroupBoxItemsToCopy.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxItemsToCopy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxItemsToCopy.Size = New System.Drawing.Size(555, 100)
        Me.GroupBoxItemsToCopy.TabIndex = 0
        Me.GroupBoxItemsToCopy.TabStop = False
        Me.GroupBoxItemsToCopy.Text = "Items to Copy"
        '
        'optAll
        '
        Me.optAll.BackColor = System.Drawing.Color.Transparent
        Me.optAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAll.Location = New System.Drawing.Point(32, 59)
        Me.optAll.Margin = New System.Windows.Forms.Padding(4)
        Me.optAll.Name = "optAll"
        Me.optAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAll.Size = New System.Drawing.Size(204, 21)
        Me.optAll.TabIndex = 2
        Me.optAll.TabStop = True
        Me.optAll.Text = "All rows in grid"
        Me.optAll.UseVisualStyleBackColor = False
        '
        'optSelected
        '
        Me.optSelected.BackColor = System.Drawing.Color.Transparent
        Me.optSelected.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSelected.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSelected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSelected.Location = New System.Drawing.Point(32, 30)
        Me.optSelected.Margin = New System.Windows.Forms.Padding(4)
        Me.optSelected.Name = "optSelected"
        Me.optSelected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSelected.Size = New System.Drawing.Size(193, 21)
        Me.optSelected.TabIndex = 0
        Me.optSelected.TabStop = True
        Me.optSelected.Text = "Selected rows only"
        Me.optSelected.UseVisualStyleBackColor = False
        '
        'lblTotalCount
        '
        Me.lblTotalCount.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTotalCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalCount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTotalCount.Location = New System.Drawing.Point(267, 59)
        Me.lblTotalCount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTotalCount.Name = "lblTotalCount"
        Me.lblTotalCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTotalCount.Size = New System.Drawing.Size(108, 21)
        Me.lblTotalCount.TabIndex = 3
        Me.lblTotalCount.Text = "lblTotalCount"
        '
        'lblSelCount
        '
        Me.lblSelCount.BackColor = System.Drawing.Color.Transparent
        Me.lblSelCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelCount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSelCount.Location = New System.Drawing.Point(267, 30)
        Me.lblSelCount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSelCount.Name = "lblSelCount"
        Me.lblSelCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelCount.Size = New System.Drawing.Size(108, 21)
        Me.lblSelCount.TabIndex = 1
        Me.lblSelCount.Text = "lblSelCount"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Location = New System.Drawing.Point(468, 236)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(108, 31)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Location = New System.Drawing.Point(339, 236)
        Me.cmdOK.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(108, 31)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'frmMusicGridCopySelectedOrAll
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(592, 283)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.GroupBoxDestinationFolder)
        Me.Controls.Add(Me.GroupBoxItemsToCopy)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 29)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMusicGridCopySelectedOrAll"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmMusicGridCopySelectedOrAll"
        Me.GroupBoxDestinationFolder.ResumeLayout(False)
        Me.GroupBoxItemsToCopy.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Public WithEvents comboDestFolder As System.Windows.Forms.ComboBox
End Class
