Imports csds2
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImageSelect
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
        Me.panelOuter = New System.Windows.Forms.Panel()
        Me.PanelInner = New System.Windows.Forms.Panel()
        Me.PanelSelected = New System.Windows.Forms.Panel()
        Me.lblTop = New System.Windows.Forms.Label()
        Me.TimerScroll = New System.Windows.Forms.Timer()
        Me.Popup = New System.Windows.Forms.ContextMenuStrip()
        Me.mnuView2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewDefault2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuQuickListRemoveSelected2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPopupInQuickList = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuQuickListAddSelected2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewLyrics2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuUploadToWeb2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUpdateItemData2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCopyPDFToFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCopyTitleToClipboard2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopyPDFPathnameToClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimerLoad = New System.Windows.Forms.Timer()
        Me.TimerSelected = New System.Windows.Forms.Timer()
        Me.panelOuter.SuspendLayout()
        Me.PanelInner.SuspendLayout()
        Me.Popup.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelOuter
        '
        Me.panelOuter.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.panelOuter.AutoScroll = True
        Me.panelOuter.AutoScrollMargin = New System.Drawing.Size(20, 20)
        Me.panelOuter.AutoScrollMinSize = New System.Drawing.Size(40, 40)
        Me.panelOuter.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.panelOuter.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panelOuter.Controls.Add(Me.PanelInner)
        Me.panelOuter.Location = New System.Drawing.Point(36, 80)
        Me.panelOuter.Name = "panelOuter"
        Me.panelOuter.Size = New System.Drawing.Size(641, 308)
        Me.panelOuter.TabIndex = 22
        '
        'PanelInner
        '
        Me.PanelInner.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PanelInner.AutoScroll = True
        Me.PanelInner.AutoScrollMargin = New System.Drawing.Size(20, 20)
        Me.PanelInner.AutoScrollMinSize = New System.Drawing.Size(40, 40)
        Me.PanelInner.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelInner.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PanelInner.Controls.Add(Me.PanelSelected)
        Me.PanelInner.Location = New System.Drawing.Point(153, 33)
        Me.PanelInner.Name = "PanelInner"
        Me.PanelInner.Size = New System.Drawing.Size(491, 231)
        Me.PanelInner.TabIndex = 26
        '
        'PanelSelected
        '
        Me.PanelSelected.BackColor = System.Drawing.Color.Red
        Me.PanelSelected.Location = New System.Drawing.Point(45, 25)
        Me.PanelSelected.Name = "PanelSelected"
        Me.PanelSelected.Size = New System.Drawing.Size(200, 100)
        Me.PanelSelected.TabIndex = 1
        '
        'lblTop
        '
        Me.lblTop.AutoSize = True
        Me.lblTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTop.Location = New System.Drawing.Point(12, 9)
        Me.lblTop.Name = "lblTop"
        Me.lblTop.Size = New System.Drawing.Size(83, 29)
        Me.lblTop.TabIndex = 139
        Me.lblTop.Text = "lblTop"
        '
        'TimerScroll
        '
        '
        'Popup
        '
        Me.Popup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuView2, Me.mnuViewDefault2, Me.mnuEdit2, Me.ToolStripMenuItem4, Me.mnuQuickListRemoveSelected2, Me.mnuPopupInQuickList, Me.mnuQuickListAddSelected2, Me.ToolStripMenuItem2, Me.mnuViewLyrics2, Me.ToolStripMenuItem16, Me.mnuUploadToWeb2, Me.mnuUpdateItemData2, Me.ToolStripMenuItem9, Me.mnuCopyPDFToFolder, Me.ToolStripMenuItem10, Me.mnuCopyTitleToClipboard2, Me.mnuCopyPDFPathnameToClipboard})
        Me.Popup.Name = "ContextMenuStrip1"
        Me.Popup.Size = New System.Drawing.Size(273, 322)
        '
        'mnuView2
        '
        Me.mnuView2.Name = "mnuView2"
        Me.mnuView2.Size = New System.Drawing.Size(272, 24)
        Me.mnuView2.Text = "View"
        '
        'mnuViewDefault2
        '
        Me.mnuViewDefault2.Name = "mnuViewDefault2"
        Me.mnuViewDefault2.Size = New System.Drawing.Size(272, 24)
        Me.mnuViewDefault2.Text = "View (Default)"
        '
        'mnuEdit2
        '
        Me.mnuEdit2.Name = "mnuEdit2"
        Me.mnuEdit2.Size = New System.Drawing.Size(272, 24)
        Me.mnuEdit2.Text = "Edit"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(269, 6)
        '
        'mnuQuickListRemoveSelected2
        '
        Me.mnuQuickListRemoveSelected2.Name = "mnuQuickListRemoveSelected2"
        Me.mnuQuickListRemoveSelected2.Size = New System.Drawing.Size(272, 24)
        Me.mnuQuickListRemoveSelected2.Text = "Remove from Quick List"
        '
        'mnuPopupInQuickList
        '
        Me.mnuPopupInQuickList.Name = "mnuPopupInQuickList"
        Me.mnuPopupInQuickList.Size = New System.Drawing.Size(272, 24)
        Me.mnuPopupInQuickList.Text = "In Quick List"
        '
        'mnuQuickListAddSelected2
        '
        Me.mnuQuickListAddSelected2.Name = "mnuQuickListAddSelected2"
        Me.mnuQuickListAddSelected2.Size = New System.Drawing.Size(272, 24)
        Me.mnuQuickListAddSelected2.Text = "Add to Quick List"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(269, 6)
        '
        'mnuViewLyrics2
        '
        Me.mnuViewLyrics2.Name = "mnuViewLyrics2"
        Me.mnuViewLyrics2.Size = New System.Drawing.Size(272, 24)
        Me.mnuViewLyrics2.Text = "Lyrics on Web"
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(269, 6)
        '
        'mnuUploadToWeb2
        '
        Me.mnuUploadToWeb2.Name = "mnuUploadToWeb2"
        Me.mnuUploadToWeb2.Size = New System.Drawing.Size(272, 24)
        Me.mnuUploadToWeb2.Text = "Upload PDF and data to Web"
        '
        'mnuUpdateItemData2
        '
        Me.mnuUpdateItemData2.Name = "mnuUpdateItemData2"
        Me.mnuUpdateItemData2.Size = New System.Drawing.Size(272, 24)
        Me.mnuUpdateItemData2.Text = "Update item data to Web"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(269, 6)
        '
        'mnuCopyPDFToFolder
        '
        Me.mnuCopyPDFToFolder.Name = "mnuCopyPDFToFolder"
        Me.mnuCopyPDFToFolder.Size = New System.Drawing.Size(272, 24)
        Me.mnuCopyPDFToFolder.Text = "Copy PDF(s) to Folder"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(269, 6)
        '
        'mnuCopyTitleToClipboard2
        '
        Me.mnuCopyTitleToClipboard2.Name = "mnuCopyTitleToClipboard2"
        Me.mnuCopyTitleToClipboard2.Size = New System.Drawing.Size(272, 24)
        Me.mnuCopyTitleToClipboard2.Text = "Copy Title to Clipboard"
        '
        'mnuCopyPDFPathnameToClipboard
        '
        Me.mnuCopyPDFPathnameToClipboard.Name = "mnuCopyPDFPathnameToClipboard"
        Me.mnuCopyPDFPathnameToClipboard.Size = New System.Drawing.Size(272, 24)
        Me.mnuCopyPDFPathnameToClipboard.Text = "Copy Pathname to Clipboard"
        '
        'TimerLoad
        '
        '
        'TimerSelected
        '
        '
        'frmImageSelect
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(689, 445)
        Me.Controls.Add(Me.lblTop)
        Me.Controls.Add(Me.panelOuter)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImageSelect"
        Me.Text = "ImageSelect"
        Me.panelOuter.ResumeLayout(False)
        Me.PanelInner.ResumeLayout(False)
        Me.Popup.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents panelOuter As System.Windows.Forms.Panel
    Friend WithEvents PanelInner As System.Windows.Forms.Panel
    Friend WithEvents lblTop As System.Windows.Forms.Label
    Friend WithEvents InProgressControl1 As InProgressControl
    Friend WithEvents TimerScroll As System.Windows.Forms.Timer
    Friend WithEvents Popup As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuView2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewDefault2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuQuickListRemoveSelected2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupInQuickList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuQuickListAddSelected2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewLyrics2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuUploadToWeb2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpdateItemData2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCopyPDFToFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCopyTitleToClipboard2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopyPDFPathnameToClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerLoad As System.Windows.Forms.Timer
    Friend WithEvents PanelSelected As System.Windows.Forms.Panel
    Friend WithEvents TimerSelected As System.Windows.Forms.Timer
End Class
