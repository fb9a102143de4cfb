<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserKeyInvalid
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUserKeyInvalid))
        Me.cmdUpdateFromWeb = New System.Windows.Forms.Button
        Me.cmdRetry = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.lblMain = New System.Windows.Forms.Label
        Me.lblHeader = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblWebSite = New System.Windows.Forms.LinkLabel
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblEmailAddress = New System.Windows.Forms.LinkLabel
        Me.lblEmailHeader = New System.Windows.Forms.Label
        Me.lblWebSiteHeader = New System.Windows.Forms.Label
        Me.lblProgramName = New System.Windows.Forms.Label
        Me.lblHelp = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdUpdateFromWeb
        '
        Me.cmdUpdateFromWeb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUpdateFromWeb.Location = New System.Drawing.Point(129, 315)
        Me.cmdUpdateFromWeb.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdUpdateFromWeb.Name = "cmdUpdateFromWeb"
        Me.cmdUpdateFromWeb.Size = New System.Drawing.Size(223, 28)
        Me.cmdUpdateFromWeb.TabIndex = 6
        Me.cmdUpdateFromWeb.Text = "Update User List from Web"
        Me.ToolTip1.SetToolTip(Me.cmdUpdateFromWeb, "Download latest user list from www.danceapp.example")
        Me.cmdUpdateFromWeb.UseVisualStyleBackColor = True
        '
        'cmdRetry
        '
        Me.cmdRetry.Location = New System.Drawing.Point(129, 363)
        Me.cmdRetry.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdRetry.Name = "cmdRetry"
        Me.cmdRetry.Size = New System.Drawing.Size(100, 28)
        Me.cmdRetry.TabIndex = 7
        Me.cmdRetry.Text = "Retry"
        Me.ToolTip1.SetToolTip(Me.cmdRetry, "Re-enter your user key")
        Me.cmdRetry.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(251, 363)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(100, 28)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'lblMain
        '
        Me.lblMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMain.Location = New System.Drawing.Point(16, 89)
        Me.lblMain.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMain.Name = "lblMain"
        Me.lblMain.Size = New System.Drawing.Size(457, 80)
        Me.lblMain.TabIndex = 1
        Me.lblMain.Text = "lblMain"
        '
        'lblHeader
        '
        Me.lblHeader.AutoSize = True
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(16, 52)
        Me.lblHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(90, 20)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "lblHeader"
        '
        'lblWebSite
        '
        Me.lblWebSite.AutoSize = True
        Me.lblWebSite.BackColor = System.Drawing.Color.Transparent
        Me.lblWebSite.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWebSite.Location = New System.Drawing.Point(198, 266)
        Me.lblWebSite.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblWebSite.Name = "lblWebSite"
        Me.lblWebSite.Size = New System.Drawing.Size(102, 21)
        Me.lblWebSite.TabIndex = 5
        Me.lblWebSite.TabStop = True
        Me.lblWebSite.Text = "lblWebSite"
        Me.ToolTip1.SetToolTip(Me.lblWebSite, "Dance Help Center")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Csds32.ico")
        Me.ImageList1.Images.SetKeyName(1, "sqrot32.ico")
        '
        'lblEmailAddress
        '
        Me.lblEmailAddress.AutoSize = True
        Me.lblEmailAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblEmailAddress.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmailAddress.Location = New System.Drawing.Point(198, 238)
        Me.lblEmailAddress.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEmailAddress.Name = "lblEmailAddress"
        Me.lblEmailAddress.Size = New System.Drawing.Size(164, 21)
        Me.lblEmailAddress.TabIndex = 3
        Me.lblEmailAddress.TabStop = True
        Me.lblEmailAddress.Text = "support@danceapp.example"
        '
        'lblEmailHeader
        '
        Me.lblEmailHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblEmailHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEmailHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmailHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEmailHeader.Location = New System.Drawing.Point(71, 240)
        Me.lblEmailHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEmailHeader.Name = "lblEmailHeader"
        Me.lblEmailHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEmailHeader.Size = New System.Drawing.Size(119, 21)
        Me.lblEmailHeader.TabIndex = 2
        Me.lblEmailHeader.Text = "E-mail:"
        Me.lblEmailHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblWebSiteHeader
        '
        Me.lblWebSiteHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblWebSiteHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWebSiteHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWebSiteHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWebSiteHeader.Location = New System.Drawing.Point(71, 268)
        Me.lblWebSiteHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblWebSiteHeader.Name = "lblWebSiteHeader"
        Me.lblWebSiteHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWebSiteHeader.Size = New System.Drawing.Size(119, 21)
        Me.lblWebSiteHeader.TabIndex = 4
        Me.lblWebSiteHeader.Text = "Web site:"
        Me.lblWebSiteHeader.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblProgramName
        '
        Me.lblProgramName.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblProgramName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgramName.Location = New System.Drawing.Point(20, 12)
        Me.lblProgramName.Name = "lblProgramName"
        Me.lblProgramName.Size = New System.Drawing.Size(453, 23)
        Me.lblProgramName.TabIndex = 14
        Me.lblProgramName.Text = "lblProgramName"
        Me.lblProgramName.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblHelp
        '
        Me.lblHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHelp.Location = New System.Drawing.Point(16, 169)
        Me.lblHelp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(457, 60)
        Me.lblHelp.TabIndex = 15
        Me.lblHelp.Text = "Try clicking the 'Update User List from Web' button below before contacting us."
        '
        'frmUserKeyInvalid
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(489, 410)
        Me.Controls.Add(Me.lblHelp)
        Me.Controls.Add(Me.lblProgramName)
        Me.Controls.Add(Me.lblEmailAddress)
        Me.Controls.Add(Me.lblWebSite)
        Me.Controls.Add(Me.lblEmailHeader)
        Me.Controls.Add(Me.lblWebSiteHeader)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.lblMain)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdRetry)
        Me.Controls.Add(Me.cmdUpdateFromWeb)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUserKeyInvalid"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmUserKeyInvalid"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdUpdateFromWeb As System.Windows.Forms.Button
    Friend WithEvents cmdRetry As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lblMain As System.Windows.Forms.Label
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lblEmailAddress As System.Windows.Forms.LinkLabel
    Friend WithEvents lblWebSite As System.Windows.Forms.LinkLabel
    Public WithEvents lblEmailHeader As System.Windows.Forms.Label
    Public WithEvents lblWebSiteHeader As System.Windows.Forms.Label
    Friend WithEvents lblProgramName As System.Windows.Forms.Label
    Friend WithEvents lblHelp As System.Windows.Forms.Label
End Class
