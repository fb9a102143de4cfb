Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors
Imports System.ComponentModel
Imports System.Drawing
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMusicDanceHistory
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form still disposes even if disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from the finalizer, where other managed
            ' objects may already be finalized, so the container is left alone. It is also Nothing
            ' when the designer created no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This runs after the container's components are disposed, so the base form is always
            ' disposed last.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents mnuMusicDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMusicSpecialEvents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMusicQueue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashQOQ As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMusicLabels As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGrid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGridCustomize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuClearList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashIIQQQ As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewCueSheet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewLyrics As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashQQE As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewProperties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPopupEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupListen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupPlay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRemoveItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewProperties2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAddItemToQuickList2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupMusicQueueAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TimerAfterNavigate As System.Windows.Forms.Timer
    Friend WithEvents mnuGemaReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopyMusicFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHistoryList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuIdReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCompositeHistoryList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGridReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChangeDance As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupCopyMusicFiles As System.Windows.Forms.ToolStripMenuItem

#Region " Variables "

    ' The dance whose music history is shown.
    Public DanceName As String

#Region " Constants "

    ' The name of the form.
    ' This form is also used for "Compositions History", in which case MeType is MT_COMPOSITION_HISTORY
    ' Me is used so this won't be confused with "Dance History", the function.  Me is "musicdancehistory" 1 word (a form)
    Private ME_TITLE As String = ""

    Const GRID_SAVE As String = "MusicDanceHistory"
    Const CLOSE_WHEN_LOADED As String = "MusicDanceHistoryCloseWindowWhenLoadedFlag"
    Const CUR_UNIQUE_ID As String = "MusicDanceHistoryUniqueId"

    ' Fieldnames for the music table
    Const FIELDNAME_MUSIC_UNIQUE_ID As String = "MusicUniqueId"
    ''' <summary>
    ''' Each string must equal its column name exactly, because the compiler cannot check a string
    ''' against the table.
    ''' </summary>
    Const FIELDNAME_PLAYED As String = "Played"
    Const FIELDNAME_TITLE As String = "Title"
    Const FIELDNAME_LABEL As String = "Label"
    Const FIELDNAME_LABEL_NUMBER As String = "LabelNum"
    Const FIELDNAME_FLAGS As String = "GenreFlags"
    Const FIELDNAME_RATING As String = "Rating"
    ''' <summary>
    ''' "ID" is a different field from MusicUniqueId above, so the two constants are not
    ''' interchangeable.
    ''' </summary>
    Const FIELDNAME_UNIQUE_ID As String = "ID"

#End Region

#Region " Variables - Useful "

    ' True to close this window.
    Private CloseMeFlag As Boolean = False

    ' Essentially "Form Loading Flag" - True while this form is loading
    Private FormLoadIpFlag As Boolean = True

    ' True while loading the listbox.  This allows events to ignore themselves while it loads.
    Private LoadDataIpFlag As Boolean = False

    ' For speed, only do the self first time update for initial control startup.
    Private ThisFormFtt As Boolean = True      ' True while executing this functions "first time through" (ftt) code.
                                               ' Set to true when this program begin being used and false at the end of the "first time through" code.

    ' The datatable bound to the grid.  Holds all the data, not just what's on the current screen.
    Private GridDataTable As DataTable

    ' This class saves/reads the grid information to/from a database
    ' It remembers all the information about each item loaded from the database.
    ' It is far easier to deal with this data than from the grid itself when passing values.
    Private MeGridInfo As clsGridDataInformation

#End Region

#Region " Variables - Other "

    ' Needs to hold a Music database table as a virtual table
    ' Actual table code is derived from TBHOC
    Private TB(22) As Integer

#End Region

#End Region

    ''' <summary>
    ''' InitializeComponent must run first. Until it does, every WithEvents control field is
    ''' Nothing, and any code that touches one throws a NullReferenceException.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
