Imports csds2
Partial Class clsWebChoreoDatabase
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'clsWebChoreoDatabase
        '
        Me.ClientSize = New System.Drawing.Size(282, 253)
        Me.Name = "clsWebChoreoDatabase"
        Me.ResumeLayout(False)

    End Sub
End Class
