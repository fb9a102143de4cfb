<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeqDatabaseCopyOptions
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
    Public WithEvents txtDestination As System.Windows.Forms.TextBox
    Public WithEvents lblDestinationHeader As System.Windows.Forms.Label
    Public WithEvents lblSourceHeader As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.txtDestination = New System.Windows.Forms.TextBox
        Me.lblDestinationHeader = New System.Windows.Forms.Label
        Me.lblSourceHeader = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.ComboBoxSource = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        Me.txtDestination.AcceptsReturn = True
        Me.txtDestination.BackColor = System.Drawing.SystemColors.Window
        Me.txtDestination.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDestination.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDestination.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDestination.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDestination.Location = New System.Drawing.Point(117, 53)
        Me.txtDestination.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtDestination.MaxLength = 8
        Me.txtDestination.Name = "txtDestination"
        Me.txtDestination.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDestination.Size = New System.Drawing.Size(160, 26)
        Me.txtDestination.TabIndex = 3
        Me.txtDestination.Text = "TXTDESTINATION"
        Me.lblDestinationHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblDestinationHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDestinationHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDestinationHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDestinationHeader.Location = New System.Drawing.Point(16, 59)
        Me.lblDestinationHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDestinationHeader.Name = "lblDestinationHeader"
        Me.lblDestinationHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDestinationHeader.Size = New System.Drawing.Size(108, 21)
        Me.lblDestinationHeader.TabIndex = 2
        Me.lblDestinationHeader.Text = "Destination"
        Me.lblSourceHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblSourceHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSourceHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSourceHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSourceHeader.Location = New System.Drawing.Point(16, 22)
        Me.lblSourceHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSourceHeader.Name = "lblSourceHeader"
        Me.lblSourceHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSourceHeader.Size = New System.Drawing.Size(108, 21)
        Me.lblSourceHeader.TabIndex = 0
        Me.lblSourceHeader.Text = "Source"
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Location = New System.Drawing.Point(198, 104)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(108, 31)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Location = New System.Drawing.Point(68, 104)
        Me.cmdOK.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(108, 31)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        Me.ComboBoxSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBoxSource.FormattingEnabled = True
        Me.ComboBoxSource.Location = New System.Drawing.Point(117, 16)
        Me.ComboBoxSource.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ComboBoxSource.Name = "ComboBoxSource"
        Me.ComboBoxSource.Size = New System.Drawing.Size(160, 28)
        Me.ComboBoxSource.TabIndex = 1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(319, 151)
        Me.Controls.Add(Me.txtDestination)
        Me.Controls.Add(Me.ComboBoxSource)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblDestinationHeader)
        Me.Controls.Add(Me.lblSourceHeader)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSeqDatabaseCopyOptions"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Seq Database Copy"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents ComboBoxSource As System.Windows.Forms.ComboBox
#End Region
End Class
