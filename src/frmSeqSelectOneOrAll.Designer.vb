<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeqSelectOneOrAll
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Public WithEvents lblDatabase As System.Windows.Forms.Label
    Public WithEvents comboDatabase As System.Windows.Forms.ComboBox
    Public WithEvents chkAllDatabases As System.Windows.Forms.CheckBox
    Public WithEvents lblFrom As System.Windows.Forms.Label
    Public WithEvents UpDownStart As System.Windows.Forms.NumericUpDown
    Public WithEvents lblTo As System.Windows.Forms.Label
    Public WithEvents UpDownEnd As System.Windows.Forms.NumericUpDown
    Public WithEvents panelFind As System.Windows.Forms.Panel
    Public WithEvents optAnd As System.Windows.Forms.RadioButton
    Public WithEvents optOr As System.Windows.Forms.RadioButton
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblDatabase = New System.Windows.Forms.Label()
        Me.comboDatabase = New System.Windows.Forms.ComboBox()
        Me.chkAllDatabases = New System.Windows.Forms.CheckBox()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.UpDownStart = New System.Windows.Forms.NumericUpDown()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.UpDownEnd = New System.Windows.Forms.NumericUpDown()
        Me.panelFind = New System.Windows.Forms.Panel()
        Me.optAnd = New System.Windows.Forms.RadioButton()
        Me.optOr = New System.Windows.Forms.RadioButton()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        CType(Me.UpDownStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpDownEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.lblDatabase.AutoSize = True
        Me.lblDatabase.Location = New System.Drawing.Point(12, 12)
        Me.lblDatabase.Text = "Database"
        Me.comboDatabase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboDatabase.Location = New System.Drawing.Point(80, 9)
        Me.comboDatabase.Name = "comboDatabase"
        Me.comboDatabase.Size = New System.Drawing.Size(300, 21)
        Me.comboDatabase.TabIndex = 0
        Me.chkAllDatabases.AutoSize = True
        Me.chkAllDatabases.Location = New System.Drawing.Point(390, 11)
        Me.chkAllDatabases.Name = "chkAllDatabases"
        Me.chkAllDatabases.TabIndex = 1
        Me.chkAllDatabases.Text = "&All databases from here on"
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(12, 42)
        Me.lblFrom.Text = "From index"
        Me.UpDownStart.Location = New System.Drawing.Point(80, 40)
        Me.UpDownStart.Name = "UpDownStart"
        Me.UpDownStart.Size = New System.Drawing.Size(80, 20)
        Me.UpDownStart.TabIndex = 2
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(170, 42)
        Me.lblTo.Text = "to"
        Me.UpDownEnd.Location = New System.Drawing.Point(195, 40)
        Me.UpDownEnd.Name = "UpDownEnd"
        Me.UpDownEnd.Size = New System.Drawing.Size(80, 20)
        Me.UpDownEnd.TabIndex = 3
        Me.panelFind.AutoScroll = True
        Me.panelFind.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFind.Location = New System.Drawing.Point(12, 72)
        Me.panelFind.Name = "panelFind"
        Me.panelFind.Size = New System.Drawing.Size(560, 330)
        Me.panelFind.TabIndex = 4
        Me.optAnd.AutoSize = True
        Me.optAnd.Checked = True
        Me.optAnd.Location = New System.Drawing.Point(12, 412)
        Me.optAnd.Name = "optAnd"
        Me.optAnd.TabIndex = 5
        Me.optAnd.Text = "Match a&ll checked items"
        Me.optOr.AutoSize = True
        Me.optOr.Location = New System.Drawing.Point(200, 412)
        Me.optOr.Name = "optOr"
        Me.optOr.TabIndex = 6
        Me.optOr.Text = "Match an&y checked item"
        Me.cmdOK.Location = New System.Drawing.Point(400, 440)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 7
        Me.cmdOK.Text = "&OK"
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(491, 440)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "&Cancel"
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(584, 477)
        Me.Controls.Add(Me.lblDatabase)
        Me.Controls.Add(Me.comboDatabase)
        Me.Controls.Add(Me.chkAllDatabases)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.UpDownStart)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.UpDownEnd)
        Me.Controls.Add(Me.panelFind)
        Me.Controls.Add(Me.optAnd)
        Me.Controls.Add(Me.optOr)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSeqSelectOneOrAll"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.UpDownStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDownEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
