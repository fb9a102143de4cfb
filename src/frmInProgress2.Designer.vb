<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInProgress2
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblExplanation As System.Windows.Forms.Label
    Friend WithEvents lblProse1 As System.Windows.Forms.Label
    Friend WithEvents lblProse2 As System.Windows.Forms.Label
    Friend WithEvents lblProse3 As System.Windows.Forms.Label
    Friend WithEvents lblProse4 As System.Windows.Forms.Label
    Friend WithEvents lblValue1 As System.Windows.Forms.Label
    Friend WithEvents lblValue2 As System.Windows.Forms.Label
    Friend WithEvents lblValue3 As System.Windows.Forms.Label
    Friend WithEvents lblValue4 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblExplanation = New System.Windows.Forms.Label With {.Name = "lblExplanation", .Location = New System.Drawing.Point(12, 9), .Size = New System.Drawing.Size(396, 48)}
        Me.lblProse1 = New System.Windows.Forms.Label With {.Name = "lblProse1", .Location = New System.Drawing.Point(12, 62), .Size = New System.Drawing.Size(220, 18), .TextAlign = System.Drawing.ContentAlignment.MiddleRight}
        Me.lblProse2 = New System.Windows.Forms.Label With {.Name = "lblProse2", .Location = New System.Drawing.Point(12, 84), .Size = New System.Drawing.Size(220, 18), .TextAlign = System.Drawing.ContentAlignment.MiddleRight}
        Me.lblProse3 = New System.Windows.Forms.Label With {.Name = "lblProse3", .Location = New System.Drawing.Point(12, 106), .Size = New System.Drawing.Size(220, 18), .TextAlign = System.Drawing.ContentAlignment.MiddleRight}
        Me.lblProse4 = New System.Windows.Forms.Label With {.Name = "lblProse4", .Location = New System.Drawing.Point(12, 128), .Size = New System.Drawing.Size(220, 18), .TextAlign = System.Drawing.ContentAlignment.MiddleRight}
        Me.lblValue1 = New System.Windows.Forms.Label With {.Name = "lblValue1", .Location = New System.Drawing.Point(238, 62), .Size = New System.Drawing.Size(170, 18)}
        Me.lblValue2 = New System.Windows.Forms.Label With {.Name = "lblValue2", .Location = New System.Drawing.Point(238, 84), .Size = New System.Drawing.Size(170, 18)}
        Me.lblValue3 = New System.Windows.Forms.Label With {.Name = "lblValue3", .Location = New System.Drawing.Point(238, 106), .Size = New System.Drawing.Size(170, 18)}
        Me.lblValue4 = New System.Windows.Forms.Label With {.Name = "lblValue4", .Location = New System.Drawing.Point(238, 128), .Size = New System.Drawing.Size(170, 18)}
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar With {.Name = "ProgressBar1", .Location = New System.Drawing.Point(12, 154), .Size = New System.Drawing.Size(396, 18)}
        Me.cmdCancel = New System.Windows.Forms.Button With {.Name = "cmdCancel", .Text = "Cancel", .Location = New System.Drawing.Point(170, 180), .Size = New System.Drawing.Size(80, 26)}
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(420, 214)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblExplanation, Me.lblProse1, Me.lblProse2, Me.lblProse3, Me.lblProse4, Me.lblValue1, Me.lblValue2, Me.lblValue3, Me.lblValue4, Me.ProgressBar1, Me.cmdCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmInProgress2"
        Me.ResumeLayout(False)
    End Sub

End Class
