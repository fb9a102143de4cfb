<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InProgressControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Friend WithEvents lblIpMessage As System.Windows.Forms.Label
    Friend WithEvents lblLowerText As System.Windows.Forms.Label
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents panelInProgress As System.Windows.Forms.Panel
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InProgressControl))
        Me.panelInProgress = New System.Windows.Forms.Panel
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.lblProgressBar = New System.Windows.Forms.Label
        Me.pictProgressBar = New System.Windows.Forms.PictureBox
        Me.lblIpMessage = New System.Windows.Forms.Label
        Me.lblLowerText = New System.Windows.Forms.Label
        Me.lblCount = New System.Windows.Forms.Label
        Me.panelInProgress.SuspendLayout()
        CType(Me.pictProgressBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panelInProgress
        '
        Me.panelInProgress.BackColor = System.Drawing.SystemColors.Control
        Me.panelInProgress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.panelInProgress.Controls.Add(Me.cmdCancel)
        Me.panelInProgress.Controls.Add(Me.lblProgressBar)
        Me.panelInProgress.Controls.Add(Me.pictProgressBar)
        Me.panelInProgress.Controls.Add(Me.lblIpMessage)
        Me.panelInProgress.Controls.Add(Me.lblLowerText)
        Me.panelInProgress.Controls.Add(Me.lblCount)
        Me.panelInProgress.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelInProgress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelInProgress.Location = New System.Drawing.Point(0, 0)
        Me.panelInProgress.Name = "panelInProgress"
        Me.panelInProgress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelInProgress.Size = New System.Drawing.Size(409, 137)
        Me.panelInProgress.TabIndex = 0
        Me.panelInProgress.TabStop = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancel.Location = New System.Drawing.Point(251, 96)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 31
        Me.cmdCancel.Text = " Cancel"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'lblProgressBar
        '
        Me.lblProgressBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblProgressBar.Location = New System.Drawing.Point(35, 44)
        Me.lblProgressBar.Name = "lblProgressBar"
        Me.lblProgressBar.Size = New System.Drawing.Size(48, 18)
        Me.lblProgressBar.TabIndex = 30
        '
        'pictProgressBar
        '
        Me.pictProgressBar.BackColor = System.Drawing.SystemColors.Control
        Me.pictProgressBar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pictProgressBar.Location = New System.Drawing.Point(16, 40)
        Me.pictProgressBar.Name = "pictProgressBar"
        Me.pictProgressBar.Size = New System.Drawing.Size(374, 25)
        Me.pictProgressBar.TabIndex = 29
        Me.pictProgressBar.TabStop = False
        '
        'lblIpMessage
        '
        Me.lblIpMessage.AutoSize = True
        Me.lblIpMessage.BackColor = System.Drawing.Color.Transparent
        Me.lblIpMessage.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIpMessage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIpMessage.Location = New System.Drawing.Point(162, 10)
        Me.lblIpMessage.Name = "lblIpMessage"
        Me.lblIpMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIpMessage.Size = New System.Drawing.Size(69, 13)
        Me.lblIpMessage.TabIndex = 5
        Me.lblIpMessage.Text = "lblIpMessage"
        Me.lblIpMessage.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblLowerText
        '
        Me.lblLowerText.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblLowerText.AutoSize = True
        Me.lblLowerText.BackColor = System.Drawing.Color.Transparent
        Me.lblLowerText.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLowerText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLowerText.Location = New System.Drawing.Point(16, 72)
        Me.lblLowerText.Name = "lblLowerText"
        Me.lblLowerText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLowerText.Size = New System.Drawing.Size(67, 13)
        Me.lblLowerText.TabIndex = 4
        Me.lblLowerText.Text = "lblLowerText"
        Me.lblLowerText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.BackColor = System.Drawing.Color.Transparent
        Me.lblCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCount.Location = New System.Drawing.Point(356, 4)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCount.Size = New System.Drawing.Size(45, 13)
        Me.lblCount.TabIndex = 3
        Me.lblCount.Text = "lblCount"
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'InProgressControl
        '
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.panelInProgress)
        Me.Name = "InProgressControl"
        Me.Size = New System.Drawing.Size(409, 153)
        Me.panelInProgress.ResumeLayout(False)
        Me.panelInProgress.PerformLayout()
        CType(Me.pictProgressBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblProgressBar As System.Windows.Forms.Label
    Friend WithEvents pictProgressBar As System.Windows.Forms.PictureBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

End Class
