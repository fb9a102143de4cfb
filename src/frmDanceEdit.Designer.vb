Partial Friend Class frmDanceEdit
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        AfterActivatedFlag = False
        SaveEditsIpFlag = False
        LoadedFlag = False
        ModifiedFlag = False
        MoveIpFlag = False
        ThisFormFtt = True
        UnloadIpFlag = False
        FrameVisible = New Boolean(19) {}
        FrameBackgroundColor = New System.Drawing.Color(19) {}
        LocalTipTimerRec = New clsTipTimer.TipTimerRecord(1) {}
        FlagArray = New Short(14) {}
        DocPathname = New String(12) {}
        DocTitle = New String(12) {}
        TT = New Integer(TAB_OTHER_FIELDS - 1) {}
        TB = New Integer(14) {}
        TU = New Integer(5) {}
        TSH = New Integer(5) {}
        TS = New Integer(6) {}
        TF = New Integer(2) {}
        TDF = New Integer(1) {}
        TD = New Integer(3) {}
        TL = New Integer(3) {}
        TG = New Integer(3) {}
        TQ = New Integer(3) {}
        TA = New Integer(10) {}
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
    Public WithEvents mnuFileOpen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashFAW As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuShowAllSeqDatabases As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashGGE As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDash1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTemplateImport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTemplateHistoryPlaceHolder As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashOOQQ As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuTemplateExport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuShuffleAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSortAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuTemplate As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents ToolbarTop As System.Windows.Forms.ToolStrip
    Public WithEvents PanelEndingBottom As System.Windows.Forms.Panel
    Public WithEvents lblEndingDanceFile As System.Windows.Forms.Label
    Public WithEvents lblEndingDanceName As System.Windows.Forms.Label
    Public WithEvents PanelEndingTop As System.Windows.Forms.Panel
    Public WithEvents ToolbarLocation As System.Windows.Forms.ToolStrip
    Public WithEvents comboLocation As System.Windows.Forms.ComboBox
    Public WithEvents comboGroup As System.Windows.Forms.ComboBox
    Public WithEvents comboQuickList As System.Windows.Forms.ComboBox
    Public WithEvents imageHeaderFile As System.Windows.Forms.PictureBox
    Public WithEvents imageHeaderDate As System.Windows.Forms.PictureBox
    Public WithEvents lblDayOfWeek As System.Windows.Forms.Label
    Public WithEvents lblHeaderFile As System.Windows.Forms.Label
    Public WithEvents lblDanceFile As System.Windows.Forms.Label
    Public WithEvents lblHeaderDate As System.Windows.Forms.Label
    Public WithEvents lblDate As System.Windows.Forms.Label
    Public WithEvents PanelUpperRight As System.Windows.Forms.Panel
    Public WithEvents txtDanceDescription As System.Windows.Forms.TextBox
    Public WithEvents ToolbarDate As System.Windows.Forms.ToolStrip
    Public WithEvents SSTabNotUsed As System.Windows.Forms.TabPage
    Public WithEvents ToolbarUsed As System.Windows.Forms.ToolStrip
    Public WithEvents txtUsedList As System.Windows.Forms.TextBox
    Public WithEvents lblUsedList As System.Windows.Forms.Label
    Public WithEvents SSTabUsed As System.Windows.Forms.TabPage
    Public WithEvents comboSightGetout As System.Windows.Forms.ComboBox
    Public WithEvents comboGetoutMaxLevel As System.Windows.Forms.ComboBox
    Public WithEvents comboGetoutMinLevel As System.Windows.Forms.ComboBox
    Public WithEvents lblSightGetoutFrom As System.Windows.Forms.Label
    Public WithEvents lblHeaderA As System.Windows.Forms.Label
    Public WithEvents lblHeaderB As System.Windows.Forms.Label
    Public WithEvents GroupBoxSightGetout As System.Windows.Forms.GroupBox
    Public WithEvents ComboSightList As System.Windows.Forms.ComboBox
#End Region 
End Class
