Partial Class frmSqdbRangeDisplay
    Inherits System.Windows.Forms.Form

    Public PrSeqLevelStr As String = String.Empty
    Public PrPreviousCall As String = String.Empty
    Public ExtraCallName As String = String.Empty
    Public AltDisplayFlag As Boolean = False
    Public AltDisplayStateData As DatabaseCsdsX.StateDataRecord = Nothing
    Private ThisFormFtt As Boolean = True
    Private ExtraAftStateData As DatabaseCsdsX.StateDataRecord = Nothing
    Private AfterStateData As DatabaseCsdsX.StateDataRecord = Nothing
    Private DisplayRec As CSDS1.DisplayRecord = Nothing
    Private TB(12) As Integer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Public WithEvents mnuAddRec As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditRecord As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashBefUseAndInsert As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuUseAndInsert As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashREM As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuRemoveRecFromList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashDeleteAll As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuDeleteAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuUnDeleteAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashBefExit As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuParse As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuProofread As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashJIO As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHiddenUse2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHiddenDash1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuHiddenEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHiddenParse As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHiddenProofread As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHiddenDash2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuHiddenDelete As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHidden As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuChangeDb As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashAftChangeDatabase As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuRedoFind As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashBeforeFind As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFindPrev As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFindNext As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFind As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuGrid As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuUseNormal As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuUseQuickie As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuUse As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewProgression As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashVE As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuViewBitmapBefore As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewBitmapAfter As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashLimitOnLevel As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuLimitOnLevel As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDash33 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuRefresh As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents rtfPreviousCall As System.Windows.Forms.RichTextBox
    Public WithEvents panelFindVia As System.Windows.Forms.Panel
    Public WithEvents panelGrouping As System.Windows.Forms.Panel
    Public WithEvents lblNSelected As System.Windows.Forms.Label
    Public WithEvents panelNSelected As System.Windows.Forms.Panel
    Public WithEvents panelLevel As System.Windows.Forms.Panel
    Public WithEvents panelLowerButtons As System.Windows.Forms.Panel
End Class
