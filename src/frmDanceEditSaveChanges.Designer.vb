<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDanceEditSaveChanges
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDanceEditSaveChanges))
        Me.lblPrompt = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.chkShuffle = New System.Windows.Forms.CheckBox()
        Me.chkSkipDateFilter = New System.Windows.Forms.CheckBox()
        Me.Picture1 = New System.Windows.Forms.PictureBox()
        Me.chkSkipDuplicateCheck = New System.Windows.Forms.CheckBox()
        Me.cmdMoreEdits = New System.Windows.Forms.Button()
        Me.cmdDiscardChanges = New System.Windows.Forms.Button()
        Me.cmdSaveChanges = New System.Windows.Forms.Button()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblPrompt
        '
        Me.lblPrompt.AutoSize = True
        Me.lblPrompt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrompt.Location = New System.Drawing.Point(50, 52)
        Me.lblPrompt.Name = "lblPrompt"
        Me.lblPrompt.Size = New System.Drawing.Size(207, 16)
        Me.lblPrompt.TabIndex = 2
        Me.lblPrompt.Text = "Save changes to this dance?"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(50, 9)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(45, 13)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "lblName"
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.Location = New System.Drawing.Point(50, 25)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(70, 13)
        Me.lblDescription.TabIndex = 1
        Me.lblDescription.Text = "lblDescription"
        '
        'chkShuffle
        '
        Me.chkShuffle.AutoSize = True
        Me.chkShuffle.Location = New System.Drawing.Point(70, 81)
        Me.chkShuffle.Name = "chkShuffle"
        Me.chkShuffle.Size = New System.Drawing.Size(200, 17)
        Me.chkShuffle.TabIndex = 3
        Me.chkShuffle.Text = "Shuffle sequences within each frame"
        Me.chkShuffle.UseVisualStyleBackColor = True
        '
        'chkSkipDateFilter
        '
        Me.chkSkipDateFilter.AutoSize = True
        Me.chkSkipDateFilter.Location = New System.Drawing.Point(70, 100)
        Me.chkSkipDateFilter.Name = "chkSkipDateFilter"
        Me.chkSkipDateFilter.Size = New System.Drawing.Size(93, 17)
        Me.chkSkipDateFilter.TabIndex = 4
        Me.chkSkipDateFilter.Text = "Skip date filter"
        Me.chkSkipDateFilter.UseVisualStyleBackColor = True
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.Color.Transparent
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Image = CType(resources.GetObject("Picture1.Image"), System.Drawing.Image)
        Me.Picture1.Location = New System.Drawing.Point(8, 8)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.Size = New System.Drawing.Size(32, 32)
        Me.Picture1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Picture1.TabIndex = 39
        Me.Picture1.TabStop = False
        '
        'chkSkipDuplicateCheck
        '
        Me.chkSkipDuplicateCheck.AutoSize = True
        Me.chkSkipDuplicateCheck.Location = New System.Drawing.Point(70, 120)
        Me.chkSkipDuplicateCheck.Name = "chkSkipDuplicateCheck"
        Me.chkSkipDuplicateCheck.Size = New System.Drawing.Size(126, 17)
        Me.chkSkipDuplicateCheck.TabIndex = 5
        Me.chkSkipDuplicateCheck.Text = "Skip duplicate check"
        Me.chkSkipDuplicateCheck.UseVisualStyleBackColor = True
        '
        'cmdMoreEdits
        '
        Me.cmdMoreEdits.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMoreEdits.Location = New System.Drawing.Point(24, 194)
        Me.cmdMoreEdits.Name = "cmdMoreEdits"
        Me.cmdMoreEdits.Size = New System.Drawing.Size(129, 25)
        Me.cmdMoreEdits.TabIndex = 8
        Me.cmdMoreEdits.Text = "More Edits (Esc)"
        Me.cmdMoreEdits.UseVisualStyleBackColor = True
        '
        'cmdDiscardChanges
        '
        Me.cmdDiscardChanges.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDiscardChanges.Location = New System.Drawing.Point(168, 194)
        Me.cmdDiscardChanges.Name = "cmdDiscardChanges"
        Me.cmdDiscardChanges.Size = New System.Drawing.Size(129, 25)
        Me.cmdDiscardChanges.TabIndex = 7
        Me.cmdDiscardChanges.Text = "&Discard Changes"
        Me.cmdDiscardChanges.UseVisualStyleBackColor = True
        '
        'cmdSaveChanges
        '
        Me.cmdSaveChanges.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveChanges.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaveChanges.Location = New System.Drawing.Point(98, 156)
        Me.cmdSaveChanges.Name = "cmdSaveChanges"
        Me.cmdSaveChanges.Size = New System.Drawing.Size(129, 25)
        Me.cmdSaveChanges.TabIndex = 6
        Me.cmdSaveChanges.Text = " &Save Changes"
        Me.cmdSaveChanges.UseVisualStyleBackColor = True
        '
        'frmDanceEditSaveChanges
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(321, 231)
        Me.Controls.Add(Me.cmdMoreEdits)
        Me.Controls.Add(Me.cmdDiscardChanges)
        Me.Controls.Add(Me.cmdSaveChanges)
        Me.Controls.Add(Me.chkSkipDuplicateCheck)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.chkSkipDateFilter)
        Me.Controls.Add(Me.chkShuffle)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.lblPrompt)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDanceEditSaveChanges"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmDanceEditSaveChanges"
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPrompt As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents chkShuffle As System.Windows.Forms.CheckBox
    Friend WithEvents chkSkipDateFilter As System.Windows.Forms.CheckBox
    Public WithEvents Picture1 As System.Windows.Forms.PictureBox
    Friend WithEvents chkSkipDuplicateCheck As System.Windows.Forms.CheckBox
    Friend WithEvents cmdMoreEdits As System.Windows.Forms.Button
    Friend WithEvents cmdDiscardChanges As System.Windows.Forms.Button
    Friend WithEvents cmdSaveChanges As System.Windows.Forms.Button
End Class
