<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeqSel4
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
    Public WithEvents lblIndex As System.Windows.Forms.Label
    Public WithEvents UpDownIndex As System.Windows.Forms.NumericUpDown
    Public WithEvents lblRange As System.Windows.Forms.Label
    Public WithEvents rtfPreview As System.Windows.Forms.RichTextBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblDatabase = New System.Windows.Forms.Label()
        Me.comboDatabase = New System.Windows.Forms.ComboBox()
        Me.lblIndex = New System.Windows.Forms.Label()
        Me.UpDownIndex = New System.Windows.Forms.NumericUpDown()
        Me.lblRange = New System.Windows.Forms.Label()
        Me.rtfPreview = New System.Windows.Forms.RichTextBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        CType(Me.UpDownIndex, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.lblDatabase.AutoSize = True
        Me.lblDatabase.Location = New System.Drawing.Point(12, 12)
        Me.lblDatabase.Text = "Database"
        Me.comboDatabase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboDatabase.Location = New System.Drawing.Point(80, 9)
        Me.comboDatabase.Name = "comboDatabase"
        Me.comboDatabase.Size = New System.Drawing.Size(352, 21)
        Me.comboDatabase.TabIndex = 0
        Me.lblIndex.AutoSize = True
        Me.lblIndex.Location = New System.Drawing.Point(12, 42)
        Me.lblIndex.Text = "Index"
        Me.UpDownIndex.Location = New System.Drawing.Point(80, 40)
        Me.UpDownIndex.Name = "UpDownIndex"
        Me.UpDownIndex.Size = New System.Drawing.Size(90, 20)
        Me.UpDownIndex.TabIndex = 1
        Me.lblRange.AutoSize = True
        Me.lblRange.Location = New System.Drawing.Point(180, 42)
        Me.lblRange.Name = "lblRange"
        Me.rtfPreview.Location = New System.Drawing.Point(12, 70)
        Me.rtfPreview.Name = "rtfPreview"
        Me.rtfPreview.ReadOnly = True
        Me.rtfPreview.Size = New System.Drawing.Size(420, 260)
        Me.rtfPreview.TabStop = False
        Me.cmdOK.Location = New System.Drawing.Point(260, 340)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "&OK"
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(351, 340)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "&Cancel"
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(444, 377)
        Me.Controls.Add(Me.lblDatabase)
        Me.Controls.Add(Me.comboDatabase)
        Me.Controls.Add(Me.lblIndex)
        Me.Controls.Add(Me.UpDownIndex)
        Me.Controls.Add(Me.lblRange)
        Me.Controls.Add(Me.rtfPreview)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSeqSel4"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.UpDownIndex, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
