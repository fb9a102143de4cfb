#Region "Option Defines"
Option Compare Binary
Option Explicit On
Option Strict On
#End Region

#Region "Imports"
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid
Imports Microsoft.VisualBasic
Imports System.ComponentModel
Imports WMPLib
#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmMusicEditDb
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Public and declared without WithEvents, so no Handles clause can bind to this tooltip's
    ''' events.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuRefreshGrid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddCueSheetsAndLyricsFromDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTestExtract As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupResetTitle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToolsBalancePreset50 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsVolumePreset100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTestExtractSingle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsReparseTitleLabelNumber As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsXRefWebNCopies As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsFindScToLearnWoVocals As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsMarkScToLearnVocalsWithToLearn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFindByID As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FilterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMusicFilesAddedToday As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMusicFilesAddedMostRecently As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToolsExportTitleLabelNumberToFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFilterSortByTitle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTitlesConsistentCapitalization As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMusicCompositeHistoryList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsUpdateDuration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupUpdateDuration As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsId3TagReaderTest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNorleniaTweakSeveral As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupTitleConsistent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsImportMivelio As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGridReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupCopyMusicFilesToFolder As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Private constants are fixed at compile time and are not visible outside this class.
    ''' </summary>
    Private Const FORM_CAPTION_STR As String = "Edit Music Database"
    Private Const GRID_SAVE As String = "MusicEdit"
    Private Const REG_PREVIEW_COMMENTS As String = "MusicEditPreviewComments"
    Private Const REG_PROMPT_FOR_FOLDERS As String = "MusicPromptForFoldersFlag"
    Private Const REG_CSDS_IMPORT_FOLDER As String = "MusicEditDbCsdsMusicImportFolder"
    Private Const REG_FILTER As String = "MedFilter"
    Private Const REG_SDM_PATHNAME As String = "MedSdmPathname"

#Region "menu file save changes anim"
    ''' <summary>
    ''' Boolean fields start False when the form is created.
    ''' </summary>
    Private ChangesMadeFlag As Boolean
#End Region

    Private PreviewCommentsFlag As Boolean

    ''' <summary>
    ''' Starts as Nothing, not an empty string, until a pathname is assigned.
    ''' </summary>
    Private EditDatabasePathname As String
    ''' <summary>
    ''' Defaults to 0 until it is assigned.
    ''' </summary>
    Private InitialId As Integer
    Private MeClassRefresh As clsRefresh
    ''' <summary>
    ''' Both scale fields start at 0 until they are set.
    ''' </summary>
    Private MeScaleHeight As Integer
    Private MeScaleWidth As Integer

    ''' <summary>
    ''' Stays Nothing until a table is assigned, so any code that reads rows must run after that
    ''' assignment.
    ''' </summary>
    Private GridDataTable As DataTable
    Private RemovedIdCount As Integer
    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until it is ReDim'd. Its length and
    ''' RemovedIdCount are separate values that both have to be kept in step when ids are added.
    ''' </summary>
    Private RemovedIdArray() As Integer

    ''' <summary>
    ''' Not declared WithEvents, so any event from this control has to be hooked with AddHandler
    ''' rather than a Handles clause.
    ''' </summary>
    Private MusicControl1 As MusicControl
    Private CurFilterRec As MusicDatabaseRoutX.MusicFilterRecordNew
    ''' <summary>
    ''' Declared without WithEvents, so these buttons cannot be wired with Handles clauses and their
    ''' events have to be attached with AddHandler. The array is Nothing until it is sized with
    ''' ReDim, so indexing it before then throws.
    ''' </summary>
    Private cmdFilterButton() As System.Windows.Forms.Button

End Class
