<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMusicDbSelectItem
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
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.GridControl1 = New DevExpress.XtraGrid.GridControl
		Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.InProgressControl1 = New csds2.InProgressControl
		Me.cmdListen = New System.Windows.Forms.Button
		CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'GridControl1
		'
		Me.GridControl1.Location = New System.Drawing.Point(77, 111)
		Me.GridControl1.LookAndFeel.SkinName = "Seven Classic"
		Me.GridControl1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
		Me.GridControl1.LookAndFeel.UseDefaultLookAndFeel = False
		Me.GridControl1.MainView = Me.GridView1
		Me.GridControl1.Name = "GridControl1"
		Me.GridControl1.Size = New System.Drawing.Size(252, 134)
		Me.GridControl1.TabIndex = 42
		Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
		'
		'GridView1
		'
		Me.GridView1.Appearance.EvenRow.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.GridView1.Appearance.EvenRow.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.GridView1.Appearance.EvenRow.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.GridView1.Appearance.EvenRow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.GridView1.Appearance.EvenRow.Options.UseBackColor = True
		Me.GridView1.Appearance.EvenRow.Options.UseBorderColor = True
		Me.GridView1.Appearance.EvenRow.Options.UseForeColor = True
		Me.GridView1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
		Me.GridView1.GridControl = Me.GridControl1
		Me.GridView1.Name = "GridView1"
		Me.GridView1.OptionsCustomization.AllowFilter = False
		Me.GridView1.OptionsCustomization.AllowSort = False
		Me.GridView1.OptionsView.AllowHtmlDrawHeaders = True
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Location = New System.Drawing.Point(490, 276)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
		Me.cmdCancel.TabIndex = 44
		Me.cmdCancel.Text = "&Cancel"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Location = New System.Drawing.Point(393, 276)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.Size = New System.Drawing.Size(81, 25)
		Me.cmdOK.TabIndex = 43
		Me.cmdOK.Text = "&OK"
		Me.cmdOK.UseVisualStyleBackColor = False
		'
		'InProgressControl1
		'
		Me.InProgressControl1.BackColor = System.Drawing.SystemColors.Window
		Me.InProgressControl1.GaugeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.InProgressControl1.BorderVisible = True
		Me.InProgressControl1.CancelMsgboxCaption = ""
		Me.InProgressControl1.CancelPrompt = "Cancel processing?"
		Me.InProgressControl1.CancelButtonVisible = True
		Me.InProgressControl1.ConfirmCancel = True
		Me.InProgressControl1.CounterValue = 0
		Me.InProgressControl1.GaugePercent = 0
		Me.InProgressControl1.GaugeVisible = True
		Me.InProgressControl1.HalfWidth = True
		Me.InProgressControl1.HourglassCursor = False
		Me.InProgressControl1.IpMessage = ""
		Me.InProgressControl1.IpMsgFontBold = False
		Me.InProgressControl1.IpMsgFontSize = 10.0!
		Me.InProgressControl1.IpMsgUseReverseVideo = False
		Me.InProgressControl1.IsCancelled = True
		Me.InProgressControl1.Location = New System.Drawing.Point(306, 81)
		Me.InProgressControl1.LowerText = ""
		Me.InProgressControl1.Name = "InProgressControl1"
		Me.InProgressControl1.Size = New System.Drawing.Size(265, 112)
		Me.InProgressControl1.TabIndex = 47
		Me.InProgressControl1.Visible = False
		'
		'cmdListen
		'
		Me.cmdListen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdListen.Location = New System.Drawing.Point(54, 278)
		Me.cmdListen.Name = "cmdListen"
		Me.cmdListen.Size = New System.Drawing.Size(98, 25)
		Me.cmdListen.TabIndex = 48
		Me.cmdListen.Text = " F12 - Listen"
		Me.cmdListen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmdListen.UseVisualStyleBackColor = False
		'
		'frmMusicDbSelectItem
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(628, 343)
		Me.Controls.Add(Me.cmdListen)
		Me.Controls.Add(Me.InProgressControl1)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.GridControl1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(4, 30)
		Me.MinimizeBox = False
		Me.Name = "frmMusicDbSelectItem"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "frmMusicDbSelectItem"
		CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
	Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents InProgressControl1 As csds2.InProgressControl
	Friend WithEvents cmdListen As System.Windows.Forms.Button
#End Region
End Class
