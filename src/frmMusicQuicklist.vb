Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ControlChars
Imports System.Diagnostics
Imports csds2.modGENERAL
Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmMusicQuicklist
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are released only on an explicit Dispose call. During finalization Disposing
        ' is False and other managed objects may already be gone, so they are left alone.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths, so the form's own resources are always released.
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Not WithEvents, so no Handles clause can attach to its events.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Public on a Friend class still limits access to this assembly. WithEvents means assigning a
    ''' new item to the field moves any Handles-clause handlers onto it and drops them from the old
    ''' one.
    ''' </summary>
    Public WithEvents mnuFileNew As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileOpen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFileDash2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileHistoryPlaceHolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImportFromFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPreviewComments As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdGridCollapseAll As System.Windows.Forms.Button
    Friend WithEvents cmdGridExpandAll As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFilterColorBackground As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilterColorText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilterColorUseDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileRename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditComments As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditGenreFlags As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditRating As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupListen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSelectRandomRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveTop2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveUp2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveSelect2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveDown2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveBottom2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFilterSortByTitle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMusicCompositeHistoryList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToolsTagReaderTest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGridReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupCopyMusicFilesToFolder As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Declared Short; comparing it with Integer counts widens it to Integer without loss.
    ''' </summary>
    Private Const MAX_N_QUICK_LIST_HISTORY As Short = 9
    ''' <summary>
    ''' This text is a key. Changing it means anything saved under the old value is no longer found,
    ''' so keep it fixed.
    ''' </summary>
    Private Const GRID_SAVE As String = "MusicQuick" '<<<<<<<<<<<<<<<< IMPORTANT KEY >>>>>>>>>>>>>>>>>
    ''' <summary>
    ''' Each of these key strings must stay unchanged and differ from the others, or stored values
    ''' are lost or overwrite one another.
    ''' </summary>
    Private Const REG_PREVIEW_COMMENTS As String = "MusicQuickPreviewComments"
    Private Const REG_EXPORT_PATHNAME As String = "MusicQuickExportPathname"
    Private Const REG_SAVE_FILTER As String = "MusicQuickFilter"
    Private Const CUR_UNIQUE_ID As String = "MusicQuickUniqueId"
    Private CloseMeFlag As Boolean = False
    ''' <summary>
    ''' Starts True, so it reads as set from construction until code clears it.
    ''' </summary>
    Private FormLoadIpFlag As Boolean = True
    Private LoadDataIpFlag As Boolean = False
    Private MoveIpFlag As Boolean = False
    ''' <summary>
    ''' No initializer, so it is False until set.
    ''' </summary>
    Private PreviewCommentsFlag As Boolean
    ''' <summary>
    ''' Also starts True, unlike the other flags, which start False.
    ''' </summary>
    Private ThisFormFtt As Boolean = True
    ''' <summary>
    ''' Dim at class level is Private, so nothing outside this class sees the history object.
    ''' </summary>
    Dim QuickListHistory As clsHistory
    ''' <summary>
    ''' Nothing until an array is assigned; check it before indexing or reading its length.
    ''' </summary>
    Public QuickListHistoryMenuItems() As ToolStripMenuItem
    Private MeScaleHeight As Integer
    Private MeScaleWidth As Integer
    Private GridDataTable As DataTable
    ''' <summary>
    ''' VB array bounds are inclusive, so TB(33) holds 34 Integers, indices 0 through 33, all
    ''' starting at 0.
    ''' </summary>
    Dim TB(33) As Integer
    Dim CurFilterButtonIndex As Integer = 0
    ''' <summary>
    ''' Declared without New, so it holds the default of MusicFilterRecordNew until assigned:
    ''' Nothing if that is a class, zeroed fields if it is a structure.
    ''' </summary>
    Dim CurFilterRec As MusicDatabaseRoutX.MusicFilterRecordNew
    ''' <summary>
    ''' Declared without bounds, so it is Nothing until an array is created for it.
    ''' </summary>
    Private cmdFilterButton() As Button

    ''' <summary>
    ''' Every control field above is Nothing until InitializeComponent runs here, so no code may
    ''' touch them before this call.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
