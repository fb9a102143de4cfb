<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmToolbarColors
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmToolbarColors))
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdReset = New System.Windows.Forms.Button
        Me.lblColorScheme = New System.Windows.Forms.Label
        Me.lblSample = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.ToolbarL = New System.Windows.Forms.ToolStrip
        Me.ToolbarB = New System.Windows.Forms.ToolStrip
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdBackground = New System.Windows.Forms.Button
        Me.cmdForeground = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(254, 173)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 9
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(157, 173)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 8
        Me.cmdOK.Text = "Save"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdReset
        '
        Me.cmdReset.Location = New System.Drawing.Point(15, 173)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(81, 25)
        Me.cmdReset.TabIndex = 7
        Me.cmdReset.Text = "&Reset"
        Me.cmdReset.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdReset.UseVisualStyleBackColor = True
        '
        'lblColorScheme
        '
        Me.lblColorScheme.BackColor = System.Drawing.Color.Transparent
        Me.lblColorScheme.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblColorScheme.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColorScheme.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblColorScheme.Location = New System.Drawing.Point(13, 23)
        Me.lblColorScheme.Name = "lblColorScheme"
        Me.lblColorScheme.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblColorScheme.Size = New System.Drawing.Size(337, 16)
        Me.lblColorScheme.TabIndex = 0
        Me.lblColorScheme.Text = "Color Scheme"
        '
        'lblSample
        '
        Me.lblSample.BackColor = System.Drawing.Color.Transparent
        Me.lblSample.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSample.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSample.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSample.Location = New System.Drawing.Point(12, 75)
        Me.lblSample.Name = "lblSample"
        Me.lblSample.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSample.Size = New System.Drawing.Size(337, 18)
        Me.lblSample.TabIndex = 4
        Me.lblSample.Text = "Sample Toolbars"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(102, 19)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(166, 24)
        Me.ComboBox1.TabIndex = 1
        '
        'ToolbarL
        '
        Me.ToolbarL.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ToolbarL.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarL.Location = New System.Drawing.Point(29, 101)
        Me.ToolbarL.Name = "ToolbarL"
        Me.ToolbarL.Size = New System.Drawing.Size(111, 25)
        Me.ToolbarL.TabIndex = 5
        Me.ToolbarL.Text = "ToolStrip1"
        '
        'ToolbarB
        '
        Me.ToolbarB.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ToolbarB.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolbarB.Location = New System.Drawing.Point(140, 101)
        Me.ToolbarB.Name = "ToolbarB"
        Me.ToolbarB.Size = New System.Drawing.Size(111, 25)
        Me.ToolbarB.TabIndex = 6
        Me.ToolbarB.Text = "ToolStrip1"
        '
        'cmdBackground
        '
        Me.cmdBackground.Location = New System.Drawing.Point(279, 18)
        Me.cmdBackground.Name = "cmdBackground"
        Me.cmdBackground.Size = New System.Drawing.Size(25, 25)
        Me.cmdBackground.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmdBackground, "Background color")
        Me.cmdBackground.UseVisualStyleBackColor = True
        '
        'cmdForeground
        '
        Me.cmdForeground.Location = New System.Drawing.Point(310, 19)
        Me.cmdForeground.Name = "cmdForeground"
        Me.cmdForeground.Size = New System.Drawing.Size(25, 25)
        Me.cmdForeground.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cmdForeground, "Foreground color")
        Me.cmdForeground.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Find16.ico")
        Me.ImageList1.Images.SetKeyName(1, "Delete16.ico")
        Me.ImageList1.Images.SetKeyName(2, "sort16.ico")
        Me.ImageList1.Images.SetKeyName(3, "Clear16.ico")
        Me.ImageList1.Images.SetKeyName(4, "Sun16.ico")
        Me.ImageList1.Images.SetKeyName(5, "Edit16.ico")
        Me.ImageList1.Images.SetKeyName(6, "MultiLine16.ico")
        Me.ImageList1.Images.SetKeyName(7, "UNDO16.ICO")
        '
        'frmToolbarColors
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(349, 212)
        Me.Controls.Add(Me.cmdForeground)
        Me.Controls.Add(Me.cmdBackground)
        Me.Controls.Add(Me.ToolbarB)
        Me.Controls.Add(Me.ToolbarL)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.lblSample)
        Me.Controls.Add(Me.lblColorScheme)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdReset)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmToolbarColors"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ToolbarColors_frm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdReset As System.Windows.Forms.Button
    Public WithEvents lblColorScheme As System.Windows.Forms.Label
    Public WithEvents lblSample As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ToolbarL As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolbarB As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdBackground As System.Windows.Forms.Button
    Friend WithEvents cmdForeground As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
End Class
