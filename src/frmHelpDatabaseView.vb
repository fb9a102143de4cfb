Option Strict Off
Option Explicit On

Imports DevExpress.XtraGrid
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Collections.Generic
Imports DevExpress.XtraEditors
Imports System.IO.Compression

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmHelpDatabaseView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every control field below is Nothing until InitializeComponent runs, so no code may touch
    ''' them before this call.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are disposed only on an explicit Dispose call, never from the finalizer path,
        ' because other managed objects may already be gone when the finalizer runs.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form must always dispose, even when components is Nothing.
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers bind through Handles clauses, so renaming one of these fields
    ''' breaks those clauses.
    ''' </summary>
    Public WithEvents mnuAutoUpdateFromWeb As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashIQIQ As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashA As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditCopy As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditSelectAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFindOnThisPage As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuZoom100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupImageView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImageView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTurnOffAdministratorMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupImageSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpdateItemFromWeb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupUpdateItemFromWeb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSortByLastModified As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PopupSpacerBeforeImageStuff As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDashBeforeSort As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TimerEnable As System.Windows.Forms.Timer
    Friend WithEvents ToolStripMenuItemOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAdminNewHtmlPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdAdminCopyLink As System.Windows.Forms.Button
    Friend WithEvents mnuFind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFindInAllPages As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdAdminEditHtml As System.Windows.Forms.Button
    Friend WithEvents cmdAdminEditTitle As System.Windows.Forms.Button
    Friend WithEvents mnuAdminRunPaint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupRunPaint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents panelAdmin As System.Windows.Forms.Panel
    Friend WithEvents chkHideAdminInfo As System.Windows.Forms.CheckBox
    Friend WithEvents mnuPopupHtmlSourceForValidator As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupToggleDone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToggleDone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewSource As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewItemOnWeb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHtmlSourceForValidator As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' These public fields keep their defaults unless a caller assigns them, for example
    ''' InitialUniqueId stays -1.
    ''' </summary>
    Public AllowEditFlag As Boolean = False
    Public InitialUniqueId As Integer = -1
    Public DoAutoUpdateFlag As Boolean = False
    ''' <summary>
    ''' This stays Nothing until it is assigned; nothing in this class opens it.
    ''' </summary>
    Public dbs As dao.Database
    Const IMAGE_LINK As String = "https://www.helpsite.example/image/"

    ''' <summary>
    ''' Each setting name is a distinct string; two constants with the same text would read and
    ''' write the same value.
    ''' </summary>
    Const REG_TREEVIEW_FONT As String = "HelpDatabaseTreeViewFont"
    Const REG_RESIZE_PANEL_LEFT As String = "HelpDatabaseResizePanelLeft"
    Const REG_BROWSER_ZOOM_PERCENT As String = "HelpDatabaseBrowserZoomPercent"
    Const REG_LAST_UNIQUE_ID As String = "HelpDatabaseLastUniqueId"
    Const REG_ADMIN_SORT As String = "HelpDatabaseAdminSort"
    Const REG_FIND_BY_UNIQUE_ID As String = "HelpDatabaseFindByUniqueId"
    Const REG_VIEW_HTML_SOURCE As String = "HelpDatabaseViewHtmlSource"
    Const REG_HELPDB_IMAGE_FOLDER As String = "HelpDatabaseImageFolder"

    Const BLANK_FILENAME As String = "help_blank.html"

    ''' <summary>
    ''' This is Dim rather than Const because Visual Basic does not allow a Color structure as a
    ''' constant.
    ''' </summary>
    Dim COLOR_DIRTY As Color = Color.Red

    Private CurItemIsImageFlag As Boolean = False
    Private HistoryMoveIpFlag As Boolean = False
    Private IsClosingFlag As Boolean = False
    ''' <summary>
    ''' No initializer is needed here, since a Boolean field starts as False.
    ''' </summary>
    Private IsExternalFlag As Boolean
    Private SkipNodeClickFlag As Boolean = False
    Private SkipNodeClickFlag2 As Boolean = False
    ''' <summary>
    ''' ScaleHeight and ScaleWidth start at zero, so code that divides by them must check for zero
    ''' first.
    ''' </summary>
    Private ScaleHeight As Integer = 0
    Private ScaleWidth As Integer = 0
    Private ToolbarWidth As Integer
    Private ZoomPercent As Integer

    ''' <summary>
    ''' The Lfs fields hold state that is shared between calls. The list starts empty and
    ''' LfsLastUniqueId starts at -1.
    ''' </summary>
    Dim LfsRecordset As dao.Recordset
    Dim LfsNFile As Integer
    ''' <summary>
    ''' This array is Nothing until it is dimensioned, so reading its bounds before then throws.
    ''' </summary>
    Dim LfsPathnameArray() As String
    Dim LfsIFile As Integer
    Dim LfsNAdded As Integer
    Dim LfsAddedList As String = String.Empty
    Dim LfsLastUniqueId As Integer = -1

    ''' <summary>
    ''' The three history constants differ from each other, so a comparison with one never matches
    ''' another.
    ''' </summary>
    Const HISTORY_UNUSED As Integer = -55555
    Const HISTORY_SEARCHSTR As Integer = 0

    Dim HistoryPtr As Integer
    ''' <summary>
    ''' NHistory starts at zero and HistoryPtr defaults to zero, so an empty history and a pointer
    ''' at slot 0 look the same until NHistory is checked.
    ''' </summary>
    Dim NHistory As Integer = 0
    Dim MaxNHistory As Integer
    Private Structure HistoryRecord
        Dim UniqueId As Integer
        Dim ScrollTop As Integer
        Dim SearchStr As String
        Dim Url As String
    End Structure
    ''' <summary>
    ''' The history list is Nothing until it is dimensioned.
    ''' </summary>
    Dim HistoryList() As HistoryRecord
    Dim NavByHistoryFlag As Boolean = False
    ''' <summary>
    ''' An upper bound of 11 gives twelve elements, with indexes 0 to 11.
    ''' </summary>
    Dim TB(11) As Integer

    ''' <summary>
    ''' These indexes run consecutively from 0 to 5 with no gaps and no repeats.
    ''' </summary>
    Const TVIL_BOOK_CLOSED As Integer = 0
    Const TVIL_BOOK_OPEN As Integer = 1
    Const TVIL_DOCUMENT As Integer = 2
    Const TVIL_SELECTED As Integer = 3
    Const TVIL_DIRTY As Integer = 4
    Const TVIL_GREEN_CHECK As Integer = 5

    Dim ThisFormFtt As Boolean = True

    Dim AdminTreeviewSort As EnumAdminSort = EnumAdminSort.Title

    Dim FindOnPageIpFlag As Boolean = False
    Dim NextUniqueId As Integer
    Dim LocalScaleWidth As Integer

    Dim MinId As Integer
    Dim MaxId As Integer
    Dim panelResizeStartRLX As Integer

    Dim NavUniqueId As Integer
    Dim NavHelpTitle As String = ""

    Dim NHelpList As Integer
    ''' <summary>
    ''' Like HistoryList, this array is Nothing until it is dimensioned, and NHelpList starts at
    ''' zero.
    ''' </summary>
    Dim HelpList() As NameAndIdRecord

    Dim BlankPathname As String = String.Empty

    Dim TempCurNode As TreeNode

    ''' <summary>
    ''' This is Nothing until it is assigned.
    ''' </summary>
    Dim LoadInProgress As clsInProgress

    Dim EditHtmlRecordset As dao.Recordset
End Class
