<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmXtraGridExport
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents GroupBoxType As System.Windows.Forms.GroupBox
    Friend optType() As System.Windows.Forms.RadioButton
    Friend WithEvents lblPathname As System.Windows.Forms.Label
    Friend WithEvents txtPathname As System.Windows.Forms.TextBox
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBoxType = New System.Windows.Forms.GroupBox
        Me.lblPathname = New System.Windows.Forms.Label
        Me.txtPathname = New System.Windows.Forms.TextBox
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.GroupBoxType.SetBounds(12, 8, 456, 84)
        Me.GroupBoxType.Text = "Format"
        ' One button per XgExportType after NONE, in the enum's order.
        Dim Names() As String = {"Excel (.xlsx)", "HTML (.html)", "Text (.txt)", "Print", "PDF (.pdf)", "RTF (.rtf)", "Excel 97 (.xls)"}
        ReDim Me.optType(Names.Length)
        For I As Integer = 1 To Names.Length
            Me.optType(I) = New System.Windows.Forms.RadioButton
            Me.optType(I).Text = Names(I - 1)
            Me.optType(I).SetBounds(10 + ((I - 1) Mod 4) * 110, 22 + ((I - 1) \ 4) * 28, 108, 24)
            Me.GroupBoxType.Controls.Add(Me.optType(I))
        Next I
        Me.optType(4).Visible = False
        Me.lblPathname.SetBounds(12, 104, 80, 20)
        Me.lblPathname.Text = "Output file"
        Me.txtPathname.SetBounds(96, 102, 290, 22)
        Me.txtPathname.Name = "txtPathname"
        Me.cmdBrowse.SetBounds(392, 100, 76, 26)
        Me.cmdBrowse.Text = "&Browse..."
        Me.cmdOK.SetBounds(292, 140, 84, 28)
        Me.cmdOK.Text = "OK"
        Me.cmdCancel.SetBounds(384, 140, 84, 28)
        Me.cmdCancel.Text = "Cancel"
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(480, 180)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBoxType, Me.lblPathname, Me.txtPathname, Me.cmdBrowse, Me.cmdOK, Me.cmdCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmXtraGridExport"
        Me.Text = "Grid Export"
        Me.ResumeLayout(False)
    End Sub
End Class
