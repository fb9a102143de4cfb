<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MusicControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
    Friend WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Friend WithEvents panelMusicControl As GroupBox
    Friend WithEvents timerPlayOrPause As Timer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.panelMusicControl = New System.Windows.Forms.GroupBox
        Me.Toolbar1 = New System.Windows.Forms.ToolStrip
        Me.timerPlayOrPause = New System.Windows.Forms.Timer(Me.components)
        Me.panelMusicControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelMusicControl
        '
        Me.panelMusicControl.BackColor = System.Drawing.Color.Transparent
        Me.panelMusicControl.Controls.Add(Me.Toolbar1)
        Me.panelMusicControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.panelMusicControl.Location = New System.Drawing.Point(0, -6)
        Me.panelMusicControl.Name = "panelMusicControl"
        Me.panelMusicControl.Padding = New System.Windows.Forms.Padding(0)
        Me.panelMusicControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.panelMusicControl.Size = New System.Drawing.Size(193, 39)
        Me.panelMusicControl.TabIndex = 0
        Me.panelMusicControl.TabStop = False
        Me.ToolTip1.SetToolTip(Me.panelMusicControl, "Music Player Controls")
        '
        'Toolbar1
        '
        Me.Toolbar1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Toolbar1.Dock = System.Windows.Forms.DockStyle.None
        Me.Toolbar1.Location = New System.Drawing.Point(4, 0)
        Me.Toolbar1.Name = "Toolbar1"
        Me.Toolbar1.Size = New System.Drawing.Size(43, 25)
        Me.Toolbar1.TabIndex = 1
        '
        'timerPlayOrPause
        '
        Me.timerPlayOrPause.Interval = 50
        '
        'MusicControl
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Controls.Add(Me.panelMusicControl)
        Me.Name = "MusicControl"
        Me.Size = New System.Drawing.Size(196, 30)
        Me.panelMusicControl.ResumeLayout(False)
        Me.panelMusicControl.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
