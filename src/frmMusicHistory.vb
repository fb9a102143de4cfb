Option Strict Off
Option Explicit On

Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Grid

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmMusicHistory
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	''' <summary>
	''' DebuggerNonUserCode makes the debugger step over this designer-generated constructor.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' The base Form has to be constructed before InitializeComponent adds controls to it and
        ' sets its properties.
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			' Managed components are released only when Disposing is True, because on the
			' finalizer path they may already have been collected. The Nothing check covers a form
			' whose designer code never assigned components.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base Dispose runs on both paths and after the components, so the form's own controls
		' and window handle are released last.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Because these fields are declared WithEvents, any Handles clause on them follows the field.
    ''' Assigning a new item to the field moves the handler to it, and an item created without going
    ''' through the field gets no handler.
    ''' </summary>
    Public WithEvents mnuAddItemToMusicQueue As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashArfff As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuAddItemToQuickList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAddGridToQuickList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashIEI As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuShortReport As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashIIQQ As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFileClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuNewItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashMrs As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuEditItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashQQO As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuRemoveItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashIOQ As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuEditSelectAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditSelectNone As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditSelectInvert As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditTop As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' GridControl1 only hosts GridView1. Columns, grouping and layout belong to the view, so grid
    ''' changes go through GridView1.
    ''' </summary>
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdAddToQueue As System.Windows.Forms.Button
    Friend WithEvents cmdLoad As System.Windows.Forms.Button
    Friend WithEvents MusicControl1 As csds2.MusicControl
    Friend WithEvents NowPlayingControl1 As csds2.NowPlayingControl
    Friend WithEvents InProgressControl1 As csds2.InProgressControl
    Friend WithEvents mnuGridCustomize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLoadMusic As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenuGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPopupComments As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupFlags As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupRating As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupPlay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRemoveItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewProperties2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAddItemToQuickList2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupMusicQueueAdd As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handler can touch the grid and
    ''' labels without marshalling.
    ''' </summary>
    Friend WithEvents TimerAfterNavigate As System.Windows.Forms.Timer
    Friend WithEvents cmdListen As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPreferences As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPreviewComments As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdGridCollapseAll As System.Windows.Forms.Button
    Friend WithEvents cmdGridExpandAll As System.Windows.Forms.Button
    Friend WithEvents mnuPopupListen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMusicCompositeHistoryList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGemaReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGridReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupCopyMusicFilesToFolder As System.Windows.Forms.ToolStripMenuItem
#End Region

#Region "constants"

    ''' <summary>
    ''' The name of the datagrid file stored in the registry.
    ''' </summary>
    Const GRID_SAVE As String = "MusicHistory"

    ''' <summary>
    ''' The name of the Preview comments Registry entry.
    ''' </summary>
    Const REG_PREVIEW_COMMENTS As String = "MusicHistoryPreviewComments"

    ''' <summary>
    ''' The name of the Close Music History and Preview Music Windows whenever Renaming is Complete Registry entry
    ''' </summary>
    Const CLOSE_WHEN_LOADED As String = "MusicHistoryCloseWindowWhenLoadedFlag"

    ''' <summary>
    ''' The name of the Current UniqueID.
    ''' </summary>
    Const CUR_UNIQUE_ID As String = "MusicHistoryUniqueId"

#End Region

#Region "variables"

    ''' <summary>
    ''' CloseMeFlag, LoadDataIpFlag and PreviewCommentsFlag start False (the last through the
    ''' Boolean default), while FormLoadIpFlag and ThisFormFtt start True. Code that reads them
    ''' before anything sets them gets these values.
    ''' </summary>
    Private CloseMeFlag As Boolean = False
    Private FormLoadIpFlag As Boolean = True
    Private LoadDataIpFlag As Boolean = False
    Private PreviewCommentsFlag As Boolean
    Private ThisFormFtt As Boolean = True

    Private GridDataTable As DataTable                          'Holds the list of records and gets bound to the grid.
    ''' <summary>
    ''' The upper bound is 26, so the array has 27 slots, indexed 0 through 26. A class-level Dim
    ''' makes it Private.
    ''' </summary>
    Dim TB(26) As Integer                                       'Holds the List of Cartmusic PLAY selections

#End Region

End Class
