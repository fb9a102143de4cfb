<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmMusicLoad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every control field below stays Nothing until InitializeComponent has run, so no code may
    ''' touch them before this call completes.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call, not during finalization. The
        ' components container can be Nothing when the form has no designer components that need
        ' it.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call comes last so the container's components are released before the form's
        ' own handle and child controls.
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Public gives these fields no wider reach than Friend, because the enclosing class is itself
    ''' Friend. ToolTip1 lacks WithEvents, so no Handles clause can bind to its events.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Assigning a new object to a WithEvents field moves its Handles-clause handlers from the old
    ''' object to the new one, and assigning Nothing detaches them.
    ''' </summary>
    Public WithEvents mnuAddItemToMusicQueue As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashIQO As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuAddItemToQuickList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAddGridToQuickList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashIEI As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFileClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashIIOO As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuEditSelectAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditSelectNone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilterColorBackground As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilterColorText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilterColorUseDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectRandomRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWebUploadClips As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsElsatecUpdateSql As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFilterSortByTitle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMusicCompositeHistoryList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWebUploadRatingBpmDuration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsRenameMusicFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToolsSetGenreFlags As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsClearGenreFlags As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuClearGenreFlags2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetGenreFlags2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGridReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupCopyMusicFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsSetBalance As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' These strings are fixed keys. Keep each value distinct from the others.
    ''' </summary>
    Private Const GRID_SAVE As String = "MusicLoad"
    Private Const REG_PREVIEW_COMMENTS As String = "MusicLoadPreviewComments"
    Private Const REG_SAVE_FILTER As String = "MusicLoadFilter"
    Private Const CUR_UNIQUE_ID As String = "MusicLoadUniqueId"
    Private Const CLOSE_WHEN_LOADED As String = "MusicLoadCloseWindowWhenLoaded"

    ''' <summary>
    ''' Starts False and is only meaningful once something sets it.
    ''' </summary>
    Dim UnloadMeFlag As Boolean = False
    ''' <summary>
    ''' Starts True, so it already reads as in progress before any load code has run.
    ''' </summary>
    Dim FormLoadIpFlag As Boolean = True
    Dim LoadDataIpFlag As Boolean = False
    ''' <summary>
    ''' With no initializer, this and the next flag start False.
    ''' </summary>
    Dim PreviewCommentsFlag As Boolean
    Dim SkipAfterNavigateFlag As Boolean
    ''' <summary>
    ''' Starts True, unlike the other flags here.
    ''' </summary>
    Dim ThisFormFtt As Boolean = True
    Dim CloseWindowWhenLoadedFlag As Boolean 'default to false
    Dim MeClassRefresh As clsRefresh
    ''' <summary>
    ''' Both start at 0 until a size is stored.
    ''' </summary>
    Dim MeScaleHeight As Int32
    Dim MeScaleWidth As Int32
    ''' <summary>
    ''' Nothing until a table is assigned, so code that reads it must not assume it exists.
    ''' </summary>
    Dim GridDataTable As DataTable
    ''' <summary>
    ''' In Visual Basic the bound is the last index, so this array holds 23 elements, indexes 0
    ''' through 22.
    ''' </summary>
    Dim TB(22) As Int32
    ''' <summary>
    ''' Starts at 0, the first slot of any zero-based button array.
    ''' </summary>
    Dim CurFilterButtonIndex As Int32 = 0
    Dim CurFilterRec As MusicDatabaseRoutX.MusicFilterRecordNew
    ''' <summary>
    ''' The array field stays Nothing until an array is created and assigned, so indexing it before
    ''' then throws a NullReferenceException.
    ''' </summary>
    Dim cmdFilterButton As Button()

End Class
