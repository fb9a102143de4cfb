<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSqdbHardcopyInit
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
    Public WithEvents txtOutputFile As System.Windows.Forms.TextBox
    Public WithEvents txtTitle As System.Windows.Forms.TextBox
    Public WithEvents chkExtraLineFeed As System.Windows.Forms.CheckBox
    Public WithEvents chkNoPageBreaks As System.Windows.Forms.CheckBox
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Public WithEvents lblOutputFile As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtOutputFile = New System.Windows.Forms.TextBox
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.chkExtraLineFeed = New System.Windows.Forms.CheckBox
        Me.chkNoPageBreaks = New System.Windows.Forms.CheckBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblOutputFile = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtOutputFile
        '
        Me.txtOutputFile.AcceptsReturn = True
        Me.txtOutputFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtOutputFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOutputFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutputFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOutputFile.Location = New System.Drawing.Point(88, 48)
        Me.txtOutputFile.MaxLength = 0
        Me.txtOutputFile.Name = "txtOutputFile"
        Me.txtOutputFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOutputFile.Size = New System.Drawing.Size(353, 22)
        Me.txtOutputFile.TabIndex = 3
        Me.txtOutputFile.Text = "txtOutputFile"
        '
        'txtTitle
        '
        Me.txtTitle.AcceptsReturn = True
        Me.txtTitle.BackColor = System.Drawing.SystemColors.Window
        Me.txtTitle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTitle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTitle.Location = New System.Drawing.Point(88, 16)
        Me.txtTitle.MaxLength = 0
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTitle.Size = New System.Drawing.Size(353, 22)
        Me.txtTitle.TabIndex = 1
        Me.txtTitle.Text = "txtTitle"
        '
        'chkExtraLineFeed
        '
        Me.chkExtraLineFeed.BackColor = System.Drawing.Color.Transparent
        Me.chkExtraLineFeed.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkExtraLineFeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkExtraLineFeed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkExtraLineFeed.Location = New System.Drawing.Point(88, 80)
        Me.chkExtraLineFeed.Name = "chkExtraLineFeed"
        Me.chkExtraLineFeed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkExtraLineFeed.Size = New System.Drawing.Size(393, 25)
        Me.chkExtraLineFeed.TabIndex = 5
        Me.chkExtraLineFeed.Text = "&Insert blank line before each new perm number"
        Me.chkExtraLineFeed.UseVisualStyleBackColor = False
        '
        'chkNoPageBreaks
        '
        Me.chkNoPageBreaks.BackColor = System.Drawing.Color.Transparent
        Me.chkNoPageBreaks.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNoPageBreaks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNoPageBreaks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNoPageBreaks.Location = New System.Drawing.Point(88, 104)
        Me.chkNoPageBreaks.Name = "chkNoPageBreaks"
        Me.chkNoPageBreaks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNoPageBreaks.Size = New System.Drawing.Size(393, 25)
        Me.chkNoPageBreaks.TabIndex = 6
        Me.chkNoPageBreaks.Text = "&No page breaks"
        Me.chkNoPageBreaks.UseVisualStyleBackColor = False
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitle.Location = New System.Drawing.Point(16, 18)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(65, 17)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "&Title"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblOutputFile
        '
        Me.lblOutputFile.BackColor = System.Drawing.Color.Transparent
        Me.lblOutputFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOutputFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutputFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOutputFile.Location = New System.Drawing.Point(8, 50)
        Me.lblOutputFile.Name = "lblOutputFile"
        Me.lblOutputFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOutputFile.Size = New System.Drawing.Size(73, 17)
        Me.lblOutputFile.TabIndex = 2
        Me.lblOutputFile.Text = "Output &file"
        Me.lblOutputFile.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Location = New System.Drawing.Point(456, 144)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Location = New System.Drawing.Point(359, 144)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 7
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdBrowse
        '
        Me.cmdBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowse.Location = New System.Drawing.Point(457, 48)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(81, 25)
        Me.cmdBrowse.TabIndex = 4
        Me.cmdBrowse.Text = "&Browse..."
        Me.cmdBrowse.UseVisualStyleBackColor = False
        '
        'frmSqdbHardcopyInit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(550, 181)
        Me.Controls.Add(Me.cmdBrowse)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.txtOutputFile)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.chkExtraLineFeed)
        Me.Controls.Add(Me.chkNoPageBreaks)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblOutputFile)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 27)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSqdbHardcopyInit"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmSqdbHardcopyInit"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
#End Region 
End Class
