<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmFreqCount
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents panelFreqCount As System.Windows.Forms.Panel
    Public WithEvents chkShowLevelMisc As System.Windows.Forms.CheckBox
    Public WithEvents chkShowZeroCounts As System.Windows.Forms.CheckBox
    Public WithEvents panelFlags As System.Windows.Forms.Panel
    Public WithEvents TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents rtfSeqList As System.Windows.Forms.RichTextBox
    Public WithEvents lblHeaderSeqList As System.Windows.Forms.Label
    Public WithEvents lblNSeq As System.Windows.Forms.Label
    Public WithEvents panelSequences As System.Windows.Forms.Panel
    Public WithEvents TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents rtfErrorList As System.Windows.Forms.RichTextBox
    Public WithEvents lblNError As System.Windows.Forms.Label
    Public WithEvents lblHeaderErrors As System.Windows.Forms.Label
    Public WithEvents panelErrors As System.Windows.Forms.Panel
    Public WithEvents TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SSTab1 = New System.Windows.Forms.TabControl
        Me.TabPage0 = New System.Windows.Forms.TabPage
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.panelFreqCount = New System.Windows.Forms.Panel
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip
        Me.panelFlags = New System.Windows.Forms.Panel
        Me.chkShowLevelMisc = New System.Windows.Forms.CheckBox
        Me.chkShowZeroCounts = New System.Windows.Forms.CheckBox
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.panelSequences = New System.Windows.Forms.Panel
        Me.rtfSeqList = New System.Windows.Forms.RichTextBox
        Me.lblHeaderSeqList = New System.Windows.Forms.Label
        Me.lblNSeq = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.panelErrors = New System.Windows.Forms.Panel
        Me.rtfErrorList = New System.Windows.Forms.RichTextBox
        Me.lblNError = New System.Windows.Forms.Label
        Me.lblHeaderErrors = New System.Windows.Forms.Label
        Me.SSTab1.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelFreqCount.SuspendLayout()
        Me.panelFlags.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.panelSequences.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.panelErrors.SuspendLayout()
        Me.SuspendLayout()
        '
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me.TabPage0)
        Me.SSTab1.Controls.Add(Me.TabPage1)
        Me.SSTab1.Controls.Add(Me.TabPage2)
        Me.SSTab1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 22)
        Me.SSTab1.Location = New System.Drawing.Point(11, 10)
        Me.SSTab1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 2
        Me.SSTab1.Size = New System.Drawing.Size(932, 553)
        Me.SSTab1.TabIndex = 0
        '
        'TabPage0
        '
        Me.TabPage0.Controls.Add(Me.GridControl1)
        Me.TabPage0.Controls.Add(Me.panelFreqCount)
        Me.TabPage0.Controls.Add(Me.panelFlags)
        Me.TabPage0.Location = New System.Drawing.Point(4, 26)
        Me.TabPage0.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Size = New System.Drawing.Size(924, 523)
        Me.TabPage0.TabIndex = 0
        Me.TabPage0.Text = " Frequency Counts "
        Me.TabPage0.UseVisualStyleBackColor = True
        '
        'GridControl1
        '
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GridControl1.Location = New System.Drawing.Point(103, 82)
        Me.GridControl1.LookAndFeel.SkinName = "Seven Classic"
        Me.GridControl1.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
        Me.GridControl1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(328, 192)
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
        Me.GridView1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.CellFocus
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsCustomization.AllowFilter = False
        Me.GridView1.OptionsCustomization.AllowSort = False
        Me.GridView1.OptionsView.AllowHtmlDrawHeaders = True
        '
        'panelFreqCount
        '
        Me.panelFreqCount.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelFreqCount.Controls.Add(Me.Toolbar1)
        Me.panelFreqCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelFreqCount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelFreqCount.Location = New System.Drawing.Point(9, 34)
        Me.panelFreqCount.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.panelFreqCount.Name = "panelFreqCount"
        Me.panelFreqCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelFreqCount.Size = New System.Drawing.Size(908, 276)
        Me.panelFreqCount.TabIndex = 1
        '
        'Toolbar1
        '
        Me.Toolbar1.Location = New System.Drawing.Point(0, 0)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(908, 25)
        Me.Toolbar1.TabIndex = 0
        Me.Toolbar1.Text = "ToolStrip1"
        '
        'panelFlags
        '
        Me.panelFlags.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelFlags.Controls.Add(Me.chkShowLevelMisc)
        Me.panelFlags.Controls.Add(Me.chkShowZeroCounts)
        Me.panelFlags.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelFlags.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelFlags.Location = New System.Drawing.Point(13, 330)
        Me.panelFlags.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.panelFlags.Name = "panelFlags"
        Me.panelFlags.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelFlags.Size = New System.Drawing.Size(908, 57)
        Me.panelFlags.TabIndex = 13
        '
        'chkShowLevelMisc
        '
        Me.chkShowLevelMisc.AutoSize = True
        Me.chkShowLevelMisc.BackColor = System.Drawing.Color.Transparent
        Me.chkShowLevelMisc.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowLevelMisc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowLevelMisc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chkShowLevelMisc.Location = New System.Drawing.Point(0, 33)
        Me.chkShowLevelMisc.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkShowLevelMisc.Name = "chkShowLevelMisc"
        Me.chkShowLevelMisc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowLevelMisc.Size = New System.Drawing.Size(133, 21)
        Me.chkShowLevelMisc.TabIndex = 14
        Me.chkShowLevelMisc.Text = "Show MISC level"
        Me.chkShowLevelMisc.UseVisualStyleBackColor = False
        '
        'chkShowZeroCounts
        '
        Me.chkShowZeroCounts.AutoSize = True
        Me.chkShowZeroCounts.BackColor = System.Drawing.Color.Transparent
        Me.chkShowZeroCounts.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowZeroCounts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowZeroCounts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowZeroCounts.Location = New System.Drawing.Point(0, 10)
        Me.chkShowZeroCounts.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkShowZeroCounts.Name = "chkShowZeroCounts"
        Me.chkShowZeroCounts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowZeroCounts.Size = New System.Drawing.Size(146, 21)
        Me.chkShowZeroCounts.TabIndex = 15
        Me.chkShowZeroCounts.Text = "Show Zero Counts"
        Me.chkShowZeroCounts.UseVisualStyleBackColor = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.panelSequences)
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(924, 523)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = " Sequences "
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'panelSequences
        '
        Me.panelSequences.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelSequences.Controls.Add(Me.rtfSeqList)
        Me.panelSequences.Controls.Add(Me.lblHeaderSeqList)
        Me.panelSequences.Controls.Add(Me.lblNSeq)
        Me.panelSequences.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelSequences.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelSequences.Location = New System.Drawing.Point(9, 55)
        Me.panelSequences.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.panelSequences.Name = "panelSequences"
        Me.panelSequences.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelSequences.Size = New System.Drawing.Size(908, 325)
        Me.panelSequences.TabIndex = 9
        '
        'rtfSeqList
        '
        Me.rtfSeqList.BackColor = System.Drawing.Color.White
        Me.rtfSeqList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfSeqList.Location = New System.Drawing.Point(0, 30)
        Me.rtfSeqList.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.rtfSeqList.Name = "rtfSeqList"
        Me.rtfSeqList.ReadOnly = True
        Me.rtfSeqList.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtfSeqList.Size = New System.Drawing.Size(903, 234)
        Me.rtfSeqList.TabIndex = 10
        Me.rtfSeqList.Text = "rtfSeqList"
        '
        'lblHeaderSeqList
        '
        Me.lblHeaderSeqList.BackColor = System.Drawing.Color.Transparent
        Me.lblHeaderSeqList.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderSeqList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderSeqList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeaderSeqList.Location = New System.Drawing.Point(0, 7)
        Me.lblHeaderSeqList.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHeaderSeqList.Name = "lblHeaderSeqList"
        Me.lblHeaderSeqList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderSeqList.Size = New System.Drawing.Size(663, 21)
        Me.lblHeaderSeqList.TabIndex = 12
        Me.lblHeaderSeqList.Text = "Processed sequences"
        '
        'lblNSeq
        '
        Me.lblNSeq.AutoSize = True
        Me.lblNSeq.BackColor = System.Drawing.Color.Transparent
        Me.lblNSeq.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNSeq.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNSeq.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNSeq.Location = New System.Drawing.Point(856, 10)
        Me.lblNSeq.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNSeq.Name = "lblNSeq"
        Me.lblNSeq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNSeq.Size = New System.Drawing.Size(57, 17)
        Me.lblNSeq.TabIndex = 11
        Me.lblNSeq.Text = "lblNSeq"
        Me.lblNSeq.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.panelErrors)
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(924, 523)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = " Errors "
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'panelErrors
        '
        Me.panelErrors.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelErrors.Controls.Add(Me.rtfErrorList)
        Me.panelErrors.Controls.Add(Me.lblNError)
        Me.panelErrors.Controls.Add(Me.lblHeaderErrors)
        Me.panelErrors.Cursor = System.Windows.Forms.Cursors.Default
        Me.panelErrors.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelErrors.Location = New System.Drawing.Point(9, 48)
        Me.panelErrors.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.panelErrors.Name = "panelErrors"
        Me.panelErrors.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelErrors.Size = New System.Drawing.Size(908, 464)
        Me.panelErrors.TabIndex = 5
        '
        'rtfErrorList
        '
        Me.rtfErrorList.BackColor = System.Drawing.Color.White
        Me.rtfErrorList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfErrorList.Location = New System.Drawing.Point(0, 30)
        Me.rtfErrorList.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.rtfErrorList.Name = "rtfErrorList"
        Me.rtfErrorList.ReadOnly = True
        Me.rtfErrorList.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtfErrorList.Size = New System.Drawing.Size(903, 330)
        Me.rtfErrorList.TabIndex = 7
        Me.rtfErrorList.Text = "rtfErrorList"
        '
        'lblNError
        '
        Me.lblNError.AutoSize = True
        Me.lblNError.BackColor = System.Drawing.Color.Transparent
        Me.lblNError.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNError.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNError.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNError.Location = New System.Drawing.Point(849, 10)
        Me.lblNError.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNError.Name = "lblNError"
        Me.lblNError.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNError.Size = New System.Drawing.Size(64, 17)
        Me.lblNError.TabIndex = 8
        Me.lblNError.Text = "lblNError"
        Me.lblNError.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblHeaderErrors
        '
        Me.lblHeaderErrors.BackColor = System.Drawing.Color.Transparent
        Me.lblHeaderErrors.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeaderErrors.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeaderErrors.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeaderErrors.Location = New System.Drawing.Point(0, 7)
        Me.lblHeaderErrors.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHeaderErrors.Name = "lblHeaderErrors"
        Me.lblHeaderErrors.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeaderErrors.Size = New System.Drawing.Size(641, 21)
        Me.lblHeaderErrors.TabIndex = 6
        Me.lblHeaderErrors.Text = "Parse errors"
        '
        'frmFreqCount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(972, 628)
        Me.Controls.Add(Me.SSTab1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 30)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MinimizeBox = False
        Me.Name = "frmFreqCount"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmFreqCount"
        Me.SSTab1.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelFreqCount.ResumeLayout(False)
        Me.panelFreqCount.PerformLayout()
        Me.panelFlags.ResumeLayout(False)
        Me.panelFlags.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.panelSequences.ResumeLayout(False)
        Me.panelSequences.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.panelErrors.ResumeLayout(False)
        Me.panelErrors.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
