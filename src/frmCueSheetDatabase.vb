Option Strict On
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmCueSheetDatabase
  Inherits System.Windows.Forms.Form

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  ''' <summary>
  ''' The class is Friend, so these Public members are still reachable only inside this assembly.
  ''' Public here does not widen access beyond Friend.
  ''' </summary>
  Public WithEvents mnuAutoUpdateFromWeb As System.Windows.Forms.ToolStripMenuItem
  Public WithEvents mnuEditOnWeb As System.Windows.Forms.ToolStripMenuItem
  ''' <summary>
  ''' Assigning a new object to a WithEvents field detaches any Handles-clause handlers from the old
  ''' object and attaches them to the new one.
  ''' </summary>
  Public WithEvents mnuDeleteItem As System.Windows.Forms.ToolStripMenuItem
  Public WithEvents mnuDashIIQ As System.Windows.Forms.ToolStripSeparator
  Public WithEvents mnuMusicLoad As System.Windows.Forms.ToolStripMenuItem
  Public WithEvents mnuMusicPlay As System.Windows.Forms.ToolStripMenuItem
  Public WithEvents mnuDashQIUOQ As System.Windows.Forms.ToolStripSeparator
  Public WithEvents mnuAddItemToMusicQueue As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuEditListDatabase As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuViewCueSheetTxt As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuViewCueSheetTxt2 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuBadOmcs As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuToolsTreeviewOmcs As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuToolsTreeviewFigures As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuToolsGetSpecificItemFromWeb As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuToolsBefDownloadById As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents mnuMusicCompositeHistoryList As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents mnuValidateOldCalls As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuValidateAllThisItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuParseCTags As System.Windows.Forms.ToolStripMenuItem

#Region "Constants & Variables"

  Private Const PREVIEW_FILENAME As String = "preview_cuesheet.html"

  ''' <summary>
  ''' These strings appear to name persisted settings. Changing a value would stop earlier saved
  ''' layouts and preferences from being found again.
  ''' </summary>
  Private Const GRID_SAVE As String = "SquareCueDatabase"
  Private Const GRID_SAVE_PREVIEW_WIDTH As String = "SquareCueDatabaseSavePWidth"
  Private Const GRID_SAVE_PREVIEW_HEIGHT As String = "SquareCueDatabaseSavePHeight"

  Private Const REG_SHOW_PREVIEW As String = "SquareCueShowPreview"
  Private Const REG_PREVIEW_FONT_SIZE As String = "SquareCuePreviewFontSize"
  Private Const REG_SEARCHSTR As String = "SquareCueSearchStr"


  ''' <summary>
  ''' These indexes are variables, not constants, so they are only valid once they have been
  ''' assigned at run time. Until then each is 0, which is also a real column index, so an early
  ''' read quietly points at the first column instead of failing.
  ''' </summary>
  Private FIELDINDEX_TITLE As Integer
  Private FIELDINDEX_LABEL As Integer
  Private FIELDINDEX_LABEL_NUMBER As Integer
  Private FIELDINDEX_ARTISTS As Integer
  Private FIELDINDEX_WEB_RECORD_ID As Integer
  Private FIELDINDEX_LYRICS_ID As Integer
  Private FIELDINDEX_TLM As Integer
  Private FIELDINDEX_UNIQUE_ID As Integer
  Private FIELDINDEX_GOT_MUSIC As Integer
  Private FIELDINDEX_OLD_CALLS As Integer
  Private FIELDINDEX_TYPE As Integer
  Private FIELDINDEX_LYRICS_YEAR As Integer
  Private FIELDINDEX_GRAND_SQUARE_FLAG As Integer

  ''' <summary>
  ''' Each name pairs with the FIELDINDEX variable of the same suffix above. A name must match the
  ''' stored column spelling, or its index cannot point at the intended column.
  ''' </summary>
  Private Const FIELDNAME_TITLE As String = "Title"
  Private Const FIELDNAME_LABEL As String = "Label"
  Private Const FIELDNAME_LABEL_NUMBER As String = "LabelNum"
  Private Const FIELDNAME_ARTISTS As String = "Artists"
  Private Const FIELDNAME_WEB_RECORD_ID As String = "WebId"
  Private Const FIELDNAME_LYRICS_ID As String = "LyricsId"
  Private Const FIELDNAME_TLM As String = "Modified"
  Private Const FIELDNAME_UNIQUE_ID As String = "ID"
  Private Const FIELDNAME_GOT_MUSIC As String = "GotMusic"
  Private Const FIELDNAME_OLD_CALLS As String = "OldCalls"
  Private Const FIELDNAME_TYPE As String = "Type"
  Private Const FIELDNAME_LYRICS_YEAR As String = "LyricsYear"
  Private Const FIELDNAME_GRAND_SQUARE_FLAG As String = "GrandSquareFlag"

  Private MeGridInfo As clsGridDataInformation
  Private GridDataTable As DataTable
  ''' <summary>
  ''' Only FormLoadIpFlag, PreviewFtt, ShowPreviewPaneFlag and ThisFormFtt start as True. All the
  ''' other flags start as False, so code that tests them before the first load sees those initial
  ''' states.
  ''' </summary>
  Private FormLoadIpFlag As Boolean = True
  Private LoadDataIpFlag As Boolean = False
  Private PreviewFtt As Boolean = True
  Private ShowDefInitializedFlag As Boolean = False
  Private ShowPreviewPaneFlag As Boolean = True
  Private ThisFormFtt As Boolean = True
  Private UnloadMeFlag As Boolean = False
  Private UnloadIpFlag As Boolean = False
  Private UpdateIpFlag As Boolean = False
  Private PreviewFontSize As Integer
  ''' <summary>
  ''' Integer fields start at 0 until they are assigned, so a 0 here cannot tell an unset id from a
  ''' stored 0.
  ''' </summary>
  Private CueSheetUniqueId As Integer
  Private CueSheetTopRowIndex As Integer
  Private GridHeight As Integer
  Private GridLeft As Integer
  Private GridTop As Integer
  Private GridWidth As Integer
  Private ScaleHeight As Integer
  Private ScaleWidth As Integer
  Private WebPin As String

  Private Const CMD_SHOWDEF_HEIGHT As Integer = 23

  Private Const MAX_N_OLDCALL As Integer = 12
  Private Const PREFIX_CMD_SHOWDEF As String = "cmdShowDef"
  ''' <summary>
  ''' Declared without bounds, so the array is Nothing until it is sized. NButtonShowDef starts at 0
  ''' to match that empty state.
  ''' </summary>
  Private cmdShowDef() As Button
  Private NButtonShowDef As Integer

  'LoadData Variables
  Private LoadDataIRec As Integer
  Private LoadDataITag As Integer
  Private LoadDataNRec As Integer
  Private LoadDataClassRefresh As clsRefresh
  ''' <summary>
  ''' Kept as fields rather than locals, so the recordset and loop counters outlive a single call.
  ''' They stay referenced by the form until they are explicitly cleared.
  ''' </summary>
  Private LoadDataRecordset As dao.Recordset

  'Vic Functions
  Private VcProcessOmcsFlag As Boolean
  Private VcUnprocessedOnlyFlag As Boolean
  ''' <summary>
  ''' Int16 is signed, so a mask using the top bit reads as negative: &amp;H8000S is -32768. Keep
  ''' that in mind when comparing the mask numerically rather than with And.
  ''' </summary>
  Private VcOptionMask As Int16
  Private VcNRec As Integer
  Private VcIRec As Integer
  Private VcGoodCount As Integer
  Private VcProcessedCount As Integer
  Private VcTotalOut As String
  Private VcWhatStr As String

  Private ValidateChoreoClassRefresh As clsRefresh
  ''' <summary>
  ''' Like the LoadData recordset, this one is held by the form between calls rather than being
  ''' scoped to one procedure.
  ''' </summary>
  Private VcRecordset As dao.Recordset

  ''' <summary>
  ''' A VB array bound is the upper index, not the count, so this holds 29 elements, indices 0 to
  ''' 28.
  ''' </summary>
  Private TB(28) As Integer

#End Region

  ''' <summary>
  ''' InitializeComponent creates every control declared above, so any code added to this
  ''' constructor has to come after that call. Before it, every WithEvents field is still Nothing.
  ''' </summary>
  <System.Diagnostics.DebuggerNonUserCode()> _
  Public Sub New()
    InitializeComponent()
  End Sub

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
    ' Disposing is False when the finalizer calls this, and managed objects must not be touched
    ' then, so the component container is released only on an explicit Dispose. The container
    ' stays Nothing when the designer added no components that need it, hence the check.
    ' MyBase.Dispose must still run in both cases.
    If Disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(Disposing)
  End Sub

End Class
