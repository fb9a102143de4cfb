<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContraCallsEdit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmContraCallsEdit))
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdReset = New System.Windows.Forms.Button()
        Me.lblAbbreviation = New System.Windows.Forms.Label()
        Me.lblDisplayText = New System.Windows.Forms.Label()
        Me.txtAbbreviation = New System.Windows.Forms.TextBox()
        Me.txtDisplayText = New System.Windows.Forms.TextBox()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.txtExecutionText = New System.Windows.Forms.TextBox()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.lblExecutionText = New System.Windows.Forms.Label()
        Me.txtNumberOfBeats = New System.Windows.Forms.TextBox()
        Me.lblNumberOfBeats = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(640, 306)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 12
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(543, 306)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 11
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdReset
        '
        Me.cmdReset.Image = CType(resources.GetObject("cmdReset.Image"), System.Drawing.Image)
        Me.cmdReset.Location = New System.Drawing.Point(13, 306)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(81, 25)
        Me.cmdReset.TabIndex = 10
        Me.cmdReset.Text = "&Reset"
        Me.cmdReset.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdReset.UseVisualStyleBackColor = True
        '
        'lblAbbreviation
        '
        Me.lblAbbreviation.AutoSize = True
        Me.lblAbbreviation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAbbreviation.Location = New System.Drawing.Point(12, 30)
        Me.lblAbbreviation.Name = "lblAbbreviation"
        Me.lblAbbreviation.Size = New System.Drawing.Size(78, 13)
        Me.lblAbbreviation.TabIndex = 0
        Me.lblAbbreviation.Text = "Abbreviation"
        '
        'lblDisplayText
        '
        Me.lblDisplayText.AutoSize = True
        Me.lblDisplayText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisplayText.Location = New System.Drawing.Point(12, 60)
        Me.lblDisplayText.Name = "lblDisplayText"
        Me.lblDisplayText.Size = New System.Drawing.Size(77, 13)
        Me.lblDisplayText.TabIndex = 2
        Me.lblDisplayText.Text = "Display Text"
        '
        'txtAbbreviation
        '
        Me.txtAbbreviation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAbbreviation.Location = New System.Drawing.Point(104, 25)
        Me.txtAbbreviation.Name = "txtAbbreviation"
        Me.txtAbbreviation.Size = New System.Drawing.Size(94, 22)
        Me.txtAbbreviation.TabIndex = 1
        '
        'txtDisplayText
        '
        Me.txtDisplayText.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDisplayText.Location = New System.Drawing.Point(105, 55)
        Me.txtDisplayText.Name = "txtDisplayText"
        Me.txtDisplayText.Size = New System.Drawing.Size(616, 22)
        Me.txtDisplayText.TabIndex = 3
        '
        'txtNotes
        '
        Me.txtNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNotes.Location = New System.Drawing.Point(105, 145)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(616, 142)
        Me.txtNotes.TabIndex = 9
        '
        'txtExecutionText
        '
        Me.txtExecutionText.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExecutionText.Location = New System.Drawing.Point(105, 85)
        Me.txtExecutionText.Name = "txtExecutionText"
        Me.txtExecutionText.Size = New System.Drawing.Size(614, 22)
        Me.txtExecutionText.TabIndex = 5
        '
        'lblNotes
        '
        Me.lblNotes.AutoSize = True
        Me.lblNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNotes.Location = New System.Drawing.Point(12, 150)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(40, 13)
        Me.lblNotes.TabIndex = 8
        Me.lblNotes.Text = "Notes"
        '
        'lblExecutionText
        '
        Me.lblExecutionText.AutoSize = True
        Me.lblExecutionText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExecutionText.Location = New System.Drawing.Point(12, 90)
        Me.lblExecutionText.Name = "lblExecutionText"
        Me.lblExecutionText.Size = New System.Drawing.Size(88, 13)
        Me.lblExecutionText.TabIndex = 4
        Me.lblExecutionText.Text = "ExecutionText"
        '
        'txtNumberOfBeats
        '
        Me.txtNumberOfBeats.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumberOfBeats.Location = New System.Drawing.Point(105, 115)
        Me.txtNumberOfBeats.Name = "txtNumberOfBeats"
        Me.txtNumberOfBeats.Size = New System.Drawing.Size(93, 22)
        Me.txtNumberOfBeats.TabIndex = 7
        '
        'lblNumberOfBeats
        '
        Me.lblNumberOfBeats.AutoSize = True
        Me.lblNumberOfBeats.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumberOfBeats.Location = New System.Drawing.Point(12, 120)
        Me.lblNumberOfBeats.Name = "lblNumberOfBeats"
        Me.lblNumberOfBeats.Size = New System.Drawing.Size(66, 13)
        Me.lblNumberOfBeats.TabIndex = 6
        Me.lblNumberOfBeats.Text = "Beats"
        '
        'frmContraCallsEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(733, 343)
        Me.Controls.Add(Me.txtNumberOfBeats)
        Me.Controls.Add(Me.lblNumberOfBeats)
        Me.Controls.Add(Me.txtNotes)
        Me.Controls.Add(Me.txtExecutionText)
        Me.Controls.Add(Me.lblNotes)
        Me.Controls.Add(Me.lblExecutionText)
        Me.Controls.Add(Me.txtDisplayText)
        Me.Controls.Add(Me.txtAbbreviation)
        Me.Controls.Add(Me.lblDisplayText)
        Me.Controls.Add(Me.lblAbbreviation)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdReset)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmContraCallsEdit"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmContraCallsEdit"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdReset As System.Windows.Forms.Button
    Friend WithEvents lblAbbreviation As System.Windows.Forms.Label
    Friend WithEvents lblDisplayText As System.Windows.Forms.Label
    Friend WithEvents txtAbbreviation As System.Windows.Forms.TextBox
    Friend WithEvents txtDisplayText As System.Windows.Forms.TextBox
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents txtExecutionText As System.Windows.Forms.TextBox
    Friend WithEvents lblNotes As System.Windows.Forms.Label
    Friend WithEvents lblExecutionText As System.Windows.Forms.Label
    Friend WithEvents txtNumberOfBeats As System.Windows.Forms.TextBox
    Friend WithEvents lblNumberOfBeats As System.Windows.Forms.Label
End Class
