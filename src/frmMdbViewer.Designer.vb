<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMdbViewer
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public WithEvents lblTable As System.Windows.Forms.Label
    Public WithEvents comboTable As System.Windows.Forms.ComboBox
    Friend WithEvents cmdOpen As System.Windows.Forms.Button
    Friend WithEvents cmdExport As System.Windows.Forms.Button
    Public WithEvents txtSql As System.Windows.Forms.TextBox
    Friend WithEvents cmdRun As System.Windows.Forms.Button
    Public WithEvents Grid1 As System.Windows.Forms.DataGridView
    Public WithEvents lblStatus As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblTable = New System.Windows.Forms.Label
        Me.comboTable = New System.Windows.Forms.ComboBox
        Me.cmdOpen = New System.Windows.Forms.Button
        Me.cmdExport = New System.Windows.Forms.Button
        Me.txtSql = New System.Windows.Forms.TextBox
        Me.cmdRun = New System.Windows.Forms.Button
        Me.Grid1 = New System.Windows.Forms.DataGridView
        Me.lblStatus = New System.Windows.Forms.Label
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTable
        '
        Me.lblTable.AutoSize = True
        Me.lblTable.Location = New System.Drawing.Point(8, 13)
        Me.lblTable.Name = "lblTable"
        Me.lblTable.TabIndex = 0
        Me.lblTable.Text = "&Table:"
        '
        'comboTable
        '
        Me.comboTable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboTable.Location = New System.Drawing.Point(52, 10)
        Me.comboTable.Name = "comboTable"
        Me.comboTable.Size = New System.Drawing.Size(240, 21)
        Me.comboTable.TabIndex = 1
        '
        'cmdOpen
        '
        Me.cmdOpen.Location = New System.Drawing.Point(300, 8)
        Me.cmdOpen.Name = "cmdOpen"
        Me.cmdOpen.Size = New System.Drawing.Size(110, 25)
        Me.cmdOpen.TabIndex = 2
        Me.cmdOpen.Text = "&Open Database..."
        '
        'cmdExport
        '
        Me.cmdExport.Location = New System.Drawing.Point(416, 8)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(110, 25)
        Me.cmdExport.TabIndex = 3
        Me.cmdExport.Text = "&Export..."
        '
        'txtSql
        '
        Me.txtSql.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtSql.Location = New System.Drawing.Point(8, 40)
        Me.txtSql.Multiline = True
        Me.txtSql.Name = "txtSql"
        Me.txtSql.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSql.Size = New System.Drawing.Size(680, 48)
        Me.txtSql.TabIndex = 4
        '
        'cmdRun
        '
        Me.cmdRun.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.cmdRun.Location = New System.Drawing.Point(694, 40)
        Me.cmdRun.Name = "cmdRun"
        Me.cmdRun.Size = New System.Drawing.Size(90, 25)
        Me.cmdRun.TabIndex = 5
        Me.cmdRun.Text = "&Run SQL"
        '
        'Grid1
        '
        Me.Grid1.AllowUserToAddRows = False
        Me.Grid1.AllowUserToDeleteRows = False
        Me.Grid1.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Grid1.Location = New System.Drawing.Point(8, 96)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.ReadOnly = True
        Me.Grid1.Size = New System.Drawing.Size(776, 430)
        Me.Grid1.TabIndex = 6
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblStatus.Location = New System.Drawing.Point(8, 532)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(776, 18)
        Me.lblStatus.TabIndex = 7
        '
        'frmMdbViewer
        '
        Me.ClientSize = New System.Drawing.Size(792, 556)
        Me.Controls.Add(Me.lblTable)
        Me.Controls.Add(Me.comboTable)
        Me.Controls.Add(Me.cmdOpen)
        Me.Controls.Add(Me.cmdExport)
        Me.Controls.Add(Me.txtSql)
        Me.Controls.Add(Me.cmdRun)
        Me.Controls.Add(Me.Grid1)
        Me.Controls.Add(Me.lblStatus)
        Me.MinimumSize = New System.Drawing.Size(520, 300)
        Me.Name = "frmMdbViewer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Database Viewer"
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
