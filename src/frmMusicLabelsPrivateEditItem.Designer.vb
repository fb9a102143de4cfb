<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMusicLabelsPrivateEditItem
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
        Me.lblWebSite = New System.Windows.Forms.Label()
        Me.txtWebSite = New System.Windows.Forms.TextBox()
        Me.lblAbbreviationList = New System.Windows.Forms.Label()
        Me.txtAbbreviationList = New System.Windows.Forms.TextBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtLabelName = New System.Windows.Forms.TextBox()
        Me.cmdReset = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdMsie = New System.Windows.Forms.Button()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblHelpAbbrevList = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblWebSite
        '
        Me.lblWebSite.AutoSize = True
        Me.lblWebSite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWebSite.Location = New System.Drawing.Point(31, 135)
        Me.lblWebSite.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblWebSite.Name = "lblWebSite"
        Me.lblWebSite.Size = New System.Drawing.Size(73, 17)
        Me.lblWebSite.TabIndex = 4
        Me.lblWebSite.Text = "&Web Site"
        '
        'txtWebSite
        '
        Me.txtWebSite.AcceptsReturn = True
        Me.txtWebSite.BackColor = System.Drawing.SystemColors.Window
        Me.txtWebSite.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWebSite.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWebSite.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWebSite.Location = New System.Drawing.Point(171, 130)
        Me.txtWebSite.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtWebSite.MaxLength = 0
        Me.txtWebSite.Name = "txtWebSite"
        Me.txtWebSite.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWebSite.Size = New System.Drawing.Size(521, 26)
        Me.txtWebSite.TabIndex = 5
        Me.txtWebSite.Text = "txtWebSite"
        '
        'lblAbbreviationList
        '
        Me.lblAbbreviationList.AutoSize = True
        Me.lblAbbreviationList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAbbreviationList.Location = New System.Drawing.Point(27, 66)
        Me.lblAbbreviationList.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAbbreviationList.Name = "lblAbbreviationList"
        Me.lblAbbreviationList.Size = New System.Drawing.Size(130, 17)
        Me.lblAbbreviationList.TabIndex = 2
        Me.lblAbbreviationList.Text = "&Abbreviation List"
        '
        'txtAbbreviationList
        '
        Me.txtAbbreviationList.AcceptsReturn = True
        Me.txtAbbreviationList.BackColor = System.Drawing.SystemColors.Window
        Me.txtAbbreviationList.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAbbreviationList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAbbreviationList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAbbreviationList.Location = New System.Drawing.Point(171, 61)
        Me.txtAbbreviationList.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtAbbreviationList.MaxLength = 0
        Me.txtAbbreviationList.Name = "txtAbbreviationList"
        Me.txtAbbreviationList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAbbreviationList.Size = New System.Drawing.Size(565, 26)
        Me.txtAbbreviationList.TabIndex = 3
        Me.txtAbbreviationList.Text = "txtAbbreviationList"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(27, 21)
        Me.lblName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(94, 17)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "&Label Name"
        '
        'txtLabelName
        '
        Me.txtLabelName.AcceptsReturn = True
        Me.txtLabelName.BackColor = System.Drawing.SystemColors.Window
        Me.txtLabelName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLabelName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLabelName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLabelName.Location = New System.Drawing.Point(171, 16)
        Me.txtLabelName.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtLabelName.MaxLength = 0
        Me.txtLabelName.Name = "txtLabelName"
        Me.txtLabelName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLabelName.Size = New System.Drawing.Size(565, 26)
        Me.txtLabelName.TabIndex = 1
        Me.txtLabelName.Text = "txtLabelName"
        '
        'cmdReset
        '
        Me.cmdReset.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReset.Location = New System.Drawing.Point(31, 182)
        Me.cmdReset.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(108, 31)
        Me.cmdReset.TabIndex = 7
        Me.cmdReset.Text = " &Reset"
        Me.cmdReset.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdReset.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Location = New System.Drawing.Point(505, 182)
        Me.cmdOK.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(108, 31)
        Me.cmdOK.TabIndex = 8
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Location = New System.Drawing.Point(633, 182)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(108, 31)
        Me.cmdCancel.TabIndex = 9
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdMsie
        '
        Me.cmdMsie.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMsie.Location = New System.Drawing.Point(708, 128)
        Me.cmdMsie.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdMsie.Name = "cmdMsie"
        Me.cmdMsie.Size = New System.Drawing.Size(33, 31)
        Me.cmdMsie.TabIndex = 6
        Me.cmdMsie.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.cmdMsie, "Test web site")
        Me.cmdMsie.UseVisualStyleBackColor = False
        '
        'lblHelpAbbrevList
        '
        Me.lblHelpAbbrevList.AutoSize = True
        Me.lblHelpAbbrevList.Location = New System.Drawing.Point(189, 92)
        Me.lblHelpAbbrevList.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHelpAbbrevList.Name = "lblHelpAbbrevList"
        Me.lblHelpAbbrevList.Size = New System.Drawing.Size(236, 17)
        Me.lblHelpAbbrevList.TabIndex = 10
        Me.lblHelpAbbrevList.Text = "abbreviations separated by commas"
        '
        'frmMusicLabelsPrivateEditItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(759, 228)
        Me.Controls.Add(Me.lblHelpAbbrevList)
        Me.Controls.Add(Me.cmdMsie)
        Me.Controls.Add(Me.lblWebSite)
        Me.Controls.Add(Me.txtWebSite)
        Me.Controls.Add(Me.lblAbbreviationList)
        Me.Controls.Add(Me.txtAbbreviationList)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.txtLabelName)
        Me.Controls.Add(Me.cmdReset)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMusicLabelsPrivateEditItem"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmMusicLabelsPrivateEditItem"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblWebSite As System.Windows.Forms.Label
    Public WithEvents txtWebSite As System.Windows.Forms.TextBox
    Friend WithEvents lblAbbreviationList As System.Windows.Forms.Label
    Public WithEvents txtAbbreviationList As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Public WithEvents txtLabelName As System.Windows.Forms.TextBox
    Friend WithEvents cmdReset As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdMsie As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblHelpAbbrevList As System.Windows.Forms.Label
End Class
