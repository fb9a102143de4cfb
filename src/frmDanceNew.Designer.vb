<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmDanceNew
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblDanceName As System.Windows.Forms.Label
    Friend WithEvents txtDanceName As System.Windows.Forms.TextBox
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents chkDate As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents comboLocation As System.Windows.Forms.ComboBox
    Friend WithEvents lblGroup As System.Windows.Forms.Label
    Friend WithEvents comboGroup As System.Windows.Forms.ComboBox
    Friend WithEvents lblLevel As System.Windows.Forms.Label
    Friend WithEvents comboLevel As System.Windows.Forms.ComboBox
    Friend WithEvents lblQuickList As System.Windows.Forms.Label
    Friend WithEvents comboQuickList As System.Windows.Forms.ComboBox
    Friend WithEvents lblTip As System.Windows.Forms.Label
    Friend WithEvents UpDownTipMinutes As System.Windows.Forms.NumericUpDown
    Friend WithEvents UpDownTipSeconds As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBreak As System.Windows.Forms.Label
    Friend WithEvents UpDownBreakMinutes As System.Windows.Forms.NumericUpDown
    Friend WithEvents UpDownBreakSeconds As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmdCopyHeader As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblDanceName = New System.Windows.Forms.Label() : Me.txtDanceName = New System.Windows.Forms.TextBox()
        Me.lblDescription = New System.Windows.Forms.Label() : Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.chkDate = New System.Windows.Forms.CheckBox() : Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.lblLocation = New System.Windows.Forms.Label() : Me.comboLocation = New System.Windows.Forms.ComboBox()
        Me.lblGroup = New System.Windows.Forms.Label() : Me.comboGroup = New System.Windows.Forms.ComboBox()
        Me.lblLevel = New System.Windows.Forms.Label() : Me.comboLevel = New System.Windows.Forms.ComboBox()
        Me.lblQuickList = New System.Windows.Forms.Label() : Me.comboQuickList = New System.Windows.Forms.ComboBox()
        Me.lblTip = New System.Windows.Forms.Label()
        Me.UpDownTipMinutes = New System.Windows.Forms.NumericUpDown() : Me.UpDownTipSeconds = New System.Windows.Forms.NumericUpDown()
        Me.lblBreak = New System.Windows.Forms.Label()
        Me.UpDownBreakMinutes = New System.Windows.Forms.NumericUpDown() : Me.UpDownBreakSeconds = New System.Windows.Forms.NumericUpDown()
        Me.cmdCopyHeader = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button() : Me.cmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        MeRow(Me.lblDanceName, "Dance name (file):", Me.txtDanceName, 12)
        Me.txtDanceName.MaxLength = 32
        MeRow(Me.lblDescription, "Description:", Me.txtDescription, 44)
        Me.chkDate.Text = "Date:" : Me.chkDate.Location = New System.Drawing.Point(12, 78) : Me.chkDate.Size = New System.Drawing.Size(120, 22)
        Me.DateTimePicker1.Location = New System.Drawing.Point(140, 76) : Me.DateTimePicker1.Size = New System.Drawing.Size(260, 24)
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Long
        MeRow(Me.lblLocation, "Location:", Me.comboLocation, 108)
        MeRow(Me.lblGroup, "Group:", Me.comboGroup, 140)
        MeRow(Me.lblLevel, "Level:", Me.comboLevel, 172)
        Me.comboLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        MeRow(Me.lblQuickList, "Quick list:", Me.comboQuickList, 204)
        Me.lblTip.Text = "Tip timer (min, sec):" : Me.lblTip.Location = New System.Drawing.Point(12, 240) : Me.lblTip.Size = New System.Drawing.Size(126, 20)
        Me.UpDownTipMinutes.Location = New System.Drawing.Point(140, 238) : Me.UpDownTipMinutes.Size = New System.Drawing.Size(56, 24) : Me.UpDownTipMinutes.Maximum = 99
        Me.UpDownTipSeconds.Location = New System.Drawing.Point(202, 238) : Me.UpDownTipSeconds.Size = New System.Drawing.Size(56, 24) : Me.UpDownTipSeconds.Maximum = 59
        Me.lblBreak.Text = "Break timer (min, sec):" : Me.lblBreak.Location = New System.Drawing.Point(12, 272) : Me.lblBreak.Size = New System.Drawing.Size(126, 20)
        Me.UpDownBreakMinutes.Location = New System.Drawing.Point(140, 270) : Me.UpDownBreakMinutes.Size = New System.Drawing.Size(56, 24) : Me.UpDownBreakMinutes.Maximum = 99
        Me.UpDownBreakSeconds.Location = New System.Drawing.Point(202, 270) : Me.UpDownBreakSeconds.Size = New System.Drawing.Size(56, 24) : Me.UpDownBreakSeconds.Maximum = 59
        Me.cmdCopyHeader.Text = "Copy from dance..." : Me.cmdCopyHeader.Location = New System.Drawing.Point(12, 312) : Me.cmdCopyHeader.Size = New System.Drawing.Size(140, 28)
        Me.cmdOK.Text = "OK" : Me.cmdOK.Location = New System.Drawing.Point(324, 312) : Me.cmdOK.Size = New System.Drawing.Size(88, 28)
        Me.cmdCancel.Text = "Cancel" : Me.cmdCancel.Location = New System.Drawing.Point(418, 312) : Me.cmdCancel.Size = New System.Drawing.Size(88, 28)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblDanceName, Me.txtDanceName, Me.lblDescription, Me.txtDescription,
            Me.chkDate, Me.DateTimePicker1, Me.lblLocation, Me.comboLocation, Me.lblGroup, Me.comboGroup, Me.lblLevel, Me.comboLevel,
            Me.lblQuickList, Me.comboQuickList, Me.lblTip, Me.UpDownTipMinutes, Me.UpDownTipSeconds, Me.lblBreak, Me.UpDownBreakMinutes,
            Me.UpDownBreakSeconds, Me.cmdCopyHeader, Me.cmdOK, Me.cmdCancel})
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(518, 352)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False : Me.MinimizeBox = False
        Me.Name = "frmDanceNew"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "New Dance"
        Me.ResumeLayout(False)
    End Sub

    Private Sub MeRow(ByVal Lbl As System.Windows.Forms.Label, ByVal Text As String, ByVal Ctl As System.Windows.Forms.Control, ByVal Top As Integer)
        Lbl.Text = Text
        Lbl.Location = New System.Drawing.Point(12, Top + 2)
        Lbl.Size = New System.Drawing.Size(126, 20)
        Ctl.Location = New System.Drawing.Point(140, Top)
        Ctl.Size = New System.Drawing.Size(366, 24)
    End Sub
End Class
