<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWebUpdate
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
	Public WithEvents optToWeb As System.Windows.Forms.RadioButton
	Public WithEvents optToTraceFile As System.Windows.Forms.RadioButton
	Public WithEvents optToBoth As System.Windows.Forms.RadioButton
	Public WithEvents GroupBoxOutputTo As System.Windows.Forms.GroupBox
	Public WithEvents lblSql As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBoxOutputTo = New System.Windows.Forms.GroupBox
        Me.optToWeb = New System.Windows.Forms.RadioButton
        Me.optToTraceFile = New System.Windows.Forms.RadioButton
        Me.optToBoth = New System.Windows.Forms.RadioButton
        Me.lblSql = New System.Windows.Forms.Label
        Me.cmdUpdateListDb = New System.Windows.Forms.Button
        Me.cmdAddHandlesToPhrases = New System.Windows.Forms.Button
        Me.cmdCueSheets = New System.Windows.Forms.Button
        Me.cmdUpdateRatings = New System.Windows.Forms.Button
        Me.cmdUpdateIdeaHandles = New System.Windows.Forms.Button
        Me.cmdUpdateWriteSeqAbbrev = New System.Windows.Forms.Button
        Me.GroupBoxOutputTo.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxOutputTo
        '
        Me.GroupBoxOutputTo.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxOutputTo.Controls.Add(Me.optToWeb)
        Me.GroupBoxOutputTo.Controls.Add(Me.optToTraceFile)
        Me.GroupBoxOutputTo.Controls.Add(Me.optToBoth)
        Me.GroupBoxOutputTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxOutputTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBoxOutputTo.Location = New System.Drawing.Point(53, 310)
        Me.GroupBoxOutputTo.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBoxOutputTo.Name = "GroupBoxOutputTo"
        Me.GroupBoxOutputTo.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBoxOutputTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBoxOutputTo.Size = New System.Drawing.Size(492, 41)
        Me.GroupBoxOutputTo.TabIndex = 2
        Me.GroupBoxOutputTo.TabStop = False
        Me.GroupBoxOutputTo.Text = "Output to"
        '
        'optToWeb
        '
        Me.optToWeb.BackColor = System.Drawing.Color.Transparent
        Me.optToWeb.Cursor = System.Windows.Forms.Cursors.Default
        Me.optToWeb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optToWeb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optToWeb.Location = New System.Drawing.Point(96, 15)
        Me.optToWeb.Margin = New System.Windows.Forms.Padding(4)
        Me.optToWeb.Name = "optToWeb"
        Me.optToWeb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optToWeb.Size = New System.Drawing.Size(76, 21)
        Me.optToWeb.TabIndex = 0
        Me.optToWeb.TabStop = True
        Me.optToWeb.Text = "Web"
        Me.optToWeb.UseVisualStyleBackColor = False
        '
        'optToTraceFile
        '
        Me.optToTraceFile.BackColor = System.Drawing.Color.Transparent
        Me.optToTraceFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.optToTraceFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optToTraceFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optToTraceFile.Location = New System.Drawing.Point(184, 15)
        Me.optToTraceFile.Margin = New System.Windows.Forms.Padding(4)
        Me.optToTraceFile.Name = "optToTraceFile"
        Me.optToTraceFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optToTraceFile.Size = New System.Drawing.Size(108, 21)
        Me.optToTraceFile.TabIndex = 1
        Me.optToTraceFile.TabStop = True
        Me.optToTraceFile.Text = "Trace File"
        Me.optToTraceFile.UseVisualStyleBackColor = False
        '
        'optToBoth
        '
        Me.optToBoth.BackColor = System.Drawing.Color.Transparent
        Me.optToBoth.Cursor = System.Windows.Forms.Cursors.Default
        Me.optToBoth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optToBoth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optToBoth.Location = New System.Drawing.Point(309, 15)
        Me.optToBoth.Margin = New System.Windows.Forms.Padding(4)
        Me.optToBoth.Name = "optToBoth"
        Me.optToBoth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optToBoth.Size = New System.Drawing.Size(161, 21)
        Me.optToBoth.TabIndex = 2
        Me.optToBoth.TabStop = True
        Me.optToBoth.Text = "Web + Trace File"
        Me.optToBoth.UseVisualStyleBackColor = False
        '
        'lblSql
        '
        Me.lblSql.BackColor = System.Drawing.SystemColors.Window
        Me.lblSql.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSql.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSql.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSql.Location = New System.Drawing.Point(21, 10)
        Me.lblSql.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSql.Name = "lblSql"
        Me.lblSql.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSql.Size = New System.Drawing.Size(545, 281)
        Me.lblSql.TabIndex = 0
        Me.lblSql.Text = "lblSql"
        '
        'cmdUpdateListDb
        '
        Me.cmdUpdateListDb.Location = New System.Drawing.Point(85, 358)
        Me.cmdUpdateListDb.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdUpdateListDb.Name = "cmdUpdateListDb"
        Me.cmdUpdateListDb.Size = New System.Drawing.Size(193, 31)
        Me.cmdUpdateListDb.TabIndex = 3
        Me.cmdUpdateListDb.Text = "Update ListDb"
        Me.cmdUpdateListDb.UseVisualStyleBackColor = True
        '
        'cmdAddHandlesToPhrases
        '
        Me.cmdAddHandlesToPhrases.Location = New System.Drawing.Point(85, 400)
        Me.cmdAddHandlesToPhrases.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdAddHandlesToPhrases.Name = "cmdAddHandlesToPhrases"
        Me.cmdAddHandlesToPhrases.Size = New System.Drawing.Size(193, 31)
        Me.cmdAddHandlesToPhrases.TabIndex = 4
        Me.cmdAddHandlesToPhrases.Text = "Add Handles to Phrases"
        Me.cmdAddHandlesToPhrases.UseVisualStyleBackColor = True
        '
        'cmdCueSheets
        '
        Me.cmdCueSheets.Location = New System.Drawing.Point(85, 439)
        Me.cmdCueSheets.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCueSheets.Name = "cmdCueSheets"
        Me.cmdCueSheets.Size = New System.Drawing.Size(193, 31)
        Me.cmdCueSheets.TabIndex = 5
        Me.cmdCueSheets.Text = "Update Cue Sheets"
        Me.cmdCueSheets.UseVisualStyleBackColor = True
        '
        'cmdUpdateRatings
        '
        Me.cmdUpdateRatings.Location = New System.Drawing.Point(320, 358)
        Me.cmdUpdateRatings.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdUpdateRatings.Name = "cmdUpdateRatings"
        Me.cmdUpdateRatings.Size = New System.Drawing.Size(193, 31)
        Me.cmdUpdateRatings.TabIndex = 6
        Me.cmdUpdateRatings.Text = "Rating, BPM, Duration"
        Me.cmdUpdateRatings.UseVisualStyleBackColor = True
        '
        'cmdUpdateIdeaHandles
        '
        Me.cmdUpdateIdeaHandles.Location = New System.Drawing.Point(320, 400)
        Me.cmdUpdateIdeaHandles.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdUpdateIdeaHandles.Name = "cmdUpdateIdeaHandles"
        Me.cmdUpdateIdeaHandles.Size = New System.Drawing.Size(193, 31)
        Me.cmdUpdateIdeaHandles.TabIndex = 8
        Me.cmdUpdateIdeaHandles.Text = "Idea Table Handles"
        Me.cmdUpdateIdeaHandles.UseVisualStyleBackColor = True
        '
        'cmdUpdateWriteSeqAbbrev
        '
        Me.cmdUpdateWriteSeqAbbrev.Location = New System.Drawing.Point(85, 482)
        Me.cmdUpdateWriteSeqAbbrev.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdUpdateWriteSeqAbbrev.Name = "cmdUpdateWriteSeqAbbrev"
        Me.cmdUpdateWriteSeqAbbrev.Size = New System.Drawing.Size(193, 31)
        Me.cmdUpdateWriteSeqAbbrev.TabIndex = 9
        Me.cmdUpdateWriteSeqAbbrev.Text = "Update WriteSeqAbbrev"
        Me.cmdUpdateWriteSeqAbbrev.UseVisualStyleBackColor = True
        '
        'frmWebUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(588, 526)
        Me.Controls.Add(Me.cmdUpdateWriteSeqAbbrev)
        Me.Controls.Add(Me.cmdUpdateIdeaHandles)
        Me.Controls.Add(Me.cmdUpdateRatings)
        Me.Controls.Add(Me.cmdCueSheets)
        Me.Controls.Add(Me.cmdAddHandlesToPhrases)
        Me.Controls.Add(Me.cmdUpdateListDb)
        Me.Controls.Add(Me.GroupBoxOutputTo)
        Me.Controls.Add(Me.lblSql)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 29)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWebUpdate"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Web Update"
        Me.GroupBoxOutputTo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdUpdateListDb As System.Windows.Forms.Button
    Friend WithEvents cmdAddHandlesToPhrases As System.Windows.Forms.Button
    Friend WithEvents cmdCueSheets As System.Windows.Forms.Button
    Friend WithEvents cmdUpdateRatings As System.Windows.Forms.Button
    Friend WithEvents cmdUpdateIdeaHandles As System.Windows.Forms.Button
    Friend WithEvents cmdUpdateWriteSeqAbbrev As System.Windows.Forms.Button
#End Region
End Class
