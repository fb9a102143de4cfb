Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports WMPLib
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.ComboBox
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Utils

Partial Friend Class frmMusicEditDb
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' The base form has to be built before InitializeComponent adds controls to it.
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are released only on an explicit Dispose. During finalization they may
        ' already have been collected, so they must not be touched.
        If Disposing Then
            ' The components container is Nothing when the form holds no designer components, so
            ' it is checked before use.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base Dispose runs on both paths, including finalization, so the form's own handle is
        ' released even when the component list is skipped.
        MyBase.Dispose(Disposing)
    End Sub
    ''' <summary>
    ''' WithEvents lets the Handles clauses bind to these items. Assigning a new item to a field
    ''' moves its handlers to the new item. The fields are Public, so other code can reach the menu
    ''' items directly.
    ''' </summary>
    Public WithEvents mnuAdd As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAddDirectoryWav As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRemoveItemFromDatabase As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRemoveItemFromGrid As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRenameMusicFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashExit As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuAddItemToMusicQueue As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashQOQI As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuAddItemToQuickList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAddGridToQuickList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashE As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFlagsEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuLabelsPrivateEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashFlags As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuSettings As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDash3x As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFileSaveChanges As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileDashIEHH As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMusicPlayer As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashQQQQ As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuSquareCueSheetDatabase As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRoundCueSheetDatabase As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuLyricsDatabase As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashMusic1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuMusicTestLoop As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashTL As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuMusicHistoryList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMusicQuickList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMusicSpecialEvents As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMusicQueue As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashOOE As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuMusicLabels As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuMusic As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuGrid As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuClearContents As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashToolsB As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuExportDatabase As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuImportDatabase As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashIWQQ As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuCleanUpTitles As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuToolsUpdateDateAdded As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFindNonExistentFiles As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFindDuplicateFiles As System.Windows.Forms.ToolStripMenuItem

    Dim LoadDataIpFlag As Boolean = False
    ''' <summary>
    ''' This starts True and, unlike LoadDataIpFlag, is not reset by construction order.
    ''' </summary>
    Dim ThisFormFtt As Boolean = True
    ''' <summary>
    ''' VB array bounds give the upper index, so TB has 26 slots, indexed 0 through 25.
    ''' </summary>
    Dim TB(25) As Integer
    Dim CurFilterButtonIndex As Integer = 0

End Class
