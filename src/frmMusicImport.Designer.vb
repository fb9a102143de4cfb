<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMusicImport
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    Public WithEvents lblFolder As System.Windows.Forms.Label
    Public WithEvents txtFolder As System.Windows.Forms.TextBox
    Public WithEvents cmdBrowse As System.Windows.Forms.Button
    Public WithEvents lblFileType As System.Windows.Forms.Label
    Public WithEvents comboFileType As System.Windows.Forms.ComboBox
    Public WithEvents chkProcessTags As System.Windows.Forms.CheckBox
    Public WithEvents chkTraverseSubfolders As System.Windows.Forms.CheckBox
    Public WithEvents chkSetTitleToFilename As System.Windows.Forms.CheckBox
    Public WithEvents chkSkipLabelDetermination As System.Windows.Forms.CheckBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblFolder = New System.Windows.Forms.Label With {.Name = "lblFolder", .Text = "Folder:", .Location = New System.Drawing.Point(12, 15), .Size = New System.Drawing.Size(80, 20)}
        Me.txtFolder = New System.Windows.Forms.TextBox With {.Name = "txtFolder", .Location = New System.Drawing.Point(96, 12), .Size = New System.Drawing.Size(300, 22)}
        Me.cmdBrowse = New System.Windows.Forms.Button With {.Name = "cmdBrowse", .Text = "...", .Location = New System.Drawing.Point(402, 10), .Size = New System.Drawing.Size(36, 26)}
        Me.lblFileType = New System.Windows.Forms.Label With {.Name = "lblFileType", .Text = "File type:", .Location = New System.Drawing.Point(12, 49), .Size = New System.Drawing.Size(80, 20)}
        Me.comboFileType = New System.Windows.Forms.ComboBox With {.Name = "comboFileType", .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .Location = New System.Drawing.Point(96, 46), .Size = New System.Drawing.Size(300, 24)}
        Me.chkProcessTags = New System.Windows.Forms.CheckBox With {.Name = "chkProcessTags", .Text = "Read title and artist from the files' tags", .Location = New System.Drawing.Point(96, 80), .Size = New System.Drawing.Size(340, 22)}
        Me.chkTraverseSubfolders = New System.Windows.Forms.CheckBox With {.Name = "chkTraverseSubfolders", .Text = "Include subfolders", .Location = New System.Drawing.Point(96, 106), .Size = New System.Drawing.Size(340, 22)}
        Me.chkSetTitleToFilename = New System.Windows.Forms.CheckBox With {.Name = "chkSetTitleToFilename", .Text = "Set title to file name", .Location = New System.Drawing.Point(96, 132), .Size = New System.Drawing.Size(340, 22)}
        Me.chkSkipLabelDetermination = New System.Windows.Forms.CheckBox With {.Name = "chkSkipLabelDetermination", .Text = "Do not determine label from file name", .Location = New System.Drawing.Point(96, 158), .Size = New System.Drawing.Size(340, 22)}
        Me.cmdOK = New System.Windows.Forms.Button With {.Name = "cmdOK", .Text = "OK", .Location = New System.Drawing.Point(258, 194), .Size = New System.Drawing.Size(85, 28)}
        Me.cmdCancel = New System.Windows.Forms.Button With {.Name = "cmdCancel", .Text = "Cancel", .Location = New System.Drawing.Point(353, 194), .Size = New System.Drawing.Size(85, 28)}
        Me.SuspendLayout()
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(450, 234)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblFolder, Me.txtFolder, Me.cmdBrowse, Me.lblFileType, Me.comboFileType, Me.chkProcessTags, Me.chkTraverseSubfolders, Me.chkSetTitleToFilename, Me.chkSkipLabelDetermination, Me.cmdOK, Me.cmdCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmMusicImport"
        Me.Text = "Add Music Files"
        Me.ResumeLayout(False)
    End Sub
End Class
