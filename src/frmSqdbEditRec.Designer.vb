<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSqdbEditRec
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblTextStringHeader As System.Windows.Forms.Label
    Friend WithEvents txtTextString As System.Windows.Forms.TextBox
    Friend WithEvents comboFormation As System.Windows.Forms.ComboBox
    Friend WithEvents lblSwapHelp As System.Windows.Forms.Label
    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents lblLevel As System.Windows.Forms.Label
    Friend WithEvents txtLevel As System.Windows.Forms.TextBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    ''' <summary>
    ''' Dancer pictures 1..8 (element 0 unused) and the spot labels A, C, E, Y (0..3), placed by
    ''' SqdbDisplayRecordX.SqdbUpdatePermDep.
    ''' </summary>
    Public PictureDancer(8) As System.Windows.Forms.PictureBox
    Public lblSpot(3) As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim I As Integer
        Me.lblTextStringHeader = New System.Windows.Forms.Label With {.Name = "lblTextStringHeader", .Text = "Per&m", .Location = New System.Drawing.Point(12, 11), .Size = New System.Drawing.Size(40, 18)}
        Me.txtTextString = New System.Windows.Forms.TextBox With {.Name = "txtTextString", .Location = New System.Drawing.Point(56, 8), .Size = New System.Drawing.Size(170, 20)}
        Me.comboFormation = New System.Windows.Forms.ComboBox With {.Name = "comboFormation", .Location = New System.Drawing.Point(236, 8), .Size = New System.Drawing.Size(220, 21), .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .Enabled = False}
        Me.lblSwapHelp = New System.Windows.Forms.Label With {.Name = "lblSwapHelp", .Location = New System.Drawing.Point(12, 290), .Size = New System.Drawing.Size(444, 18), .Text = "Type the perm text above to change the dancers' places."}
        Me.lblText = New System.Windows.Forms.Label With {.Name = "lblText", .Text = "&Text", .Location = New System.Drawing.Point(12, 312), .Size = New System.Drawing.Size(60, 18)}
        Me.txtText = New System.Windows.Forms.TextBox With {.Name = "txtText", .Location = New System.Drawing.Point(12, 332), .Size = New System.Drawing.Size(444, 110), .Multiline = True, .ScrollBars = System.Windows.Forms.ScrollBars.Vertical, .AcceptsReturn = True}
        Me.lblLevel = New System.Windows.Forms.Label With {.Name = "lblLevel", .Text = "&Level", .Location = New System.Drawing.Point(12, 453), .Size = New System.Drawing.Size(40, 18)}
        Me.txtLevel = New System.Windows.Forms.TextBox With {.Name = "txtLevel", .Location = New System.Drawing.Point(56, 450), .Size = New System.Drawing.Size(60, 20), .MaxLength = 4}
        Me.cmdOK = New System.Windows.Forms.Button With {.Name = "cmdOK", .Text = "OK", .Location = New System.Drawing.Point(290, 448), .Size = New System.Drawing.Size(80, 26)}
        Me.cmdCancel = New System.Windows.Forms.Button With {.Name = "cmdCancel", .Text = "Cancel", .Location = New System.Drawing.Point(376, 448), .Size = New System.Drawing.Size(80, 26), .DialogResult = System.Windows.Forms.DialogResult.Cancel}
        Me.SuspendLayout()
        For I = 1 To 8
            PictureDancer(I) = New System.Windows.Forms.PictureBox With {.Name = "PictureDancer" & CStr(I), .Visible = False}
            Me.Controls.Add(PictureDancer(I))
        Next I
        For I = 0 To 3
            lblSpot(I) = New System.Windows.Forms.Label With {.Name = "lblSpot" & CStr(I), .Text = "ACEY".Substring(I, 1), .AutoSize = True, .Visible = False}
            Me.Controls.Add(lblSpot(I))
        Next I
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblTextStringHeader, Me.txtTextString, Me.comboFormation, Me.lblSwapHelp, Me.lblText, Me.txtText, Me.lblLevel, Me.txtLevel, Me.cmdOK, Me.cmdCancel})
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(468, 484)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmSqdbEditRec"
        Me.ResumeLayout(False)
    End Sub

End Class
