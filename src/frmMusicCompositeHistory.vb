Imports DevExpress.Data
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports system.ComponentModel
Imports DevExpress.XtraGrid.Columns

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMusicCompositeHistory
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run before anything else uses the controls. Until it assigns them,
    ''' every WithEvents field is Nothing and none of its handlers are attached.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form is still disposed when disposing the component
        ' container throws, so the window handle and controls are always released.
        Try
            ' When disposing is False the call comes from the finalizer, and other managed objects
            ' must not be touched, so the container is released only on an explicit Dispose and
            ' only when it exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents mnuGridCustomize As System.Windows.Forms.ToolStripMenuItem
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
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread through the message loop, so its handler
    ''' may touch controls directly. It cannot fire while that thread is busy.
    ''' </summary>
    Friend WithEvents TimerAfterNavigate As System.Windows.Forms.Timer
    Friend WithEvents mnuGemaReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHistoryList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuIdReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGridReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsMostRecent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPopupCopyMusicFilesToFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToolsRemoveAllButMostRecent As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' These keys are ordinary strings as well, so editing their text changes the key itself rather
    ''' than just a label.
    ''' </summary>
    Private Const GRID_SAVE As String = "MusicCompositeHistory"
    Private Const CLOSE_WHEN_LOADED As String = "MusicCompositeHistoryCloseWindowWhenLoadedFlag"
    Private Const CUR_UNIQUE_ID As String = "MusicCompositeHistoryUniqueId"
    ''' <summary>
    ''' These field names are plain strings, so a misspelling or a renamed data column is not caught
    ''' at compile time. It only shows up at run time, where the name is looked up.
    ''' </summary>
    Private Const FIELDNAME_MUSIC_UNIQUE_ID As String = "MusicUniqueId"
    Private Const FIELDNAME_LAST_PLAYED As String = "LastPlayed"
    Private Const FIELDNAME_DANCE_NAME As String = "DanceName"
    Private Const FIELDNAME_TITLE As String = "Title"
    Private Const FIELDNAME_LABEL As String = "Label"
    Private Const FIELDNAME_LABEL_NUMBER As String = "LabelNum"
    Private Const FIELDNAME_FLAGS As String = "GenreFlags"
    Private Const FIELDNAME_RATING As String = "Rating"
    Private Const FIELDNAME_UNIQUE_ID As String = "ID"

    ''' <summary>
    ''' FormLoadIpFlag is the only flag besides ThisFormFtt that starts out True. The other two
    ''' start out False.
    ''' </summary>
    Private CloseMeFlag As Boolean = False
    Private FormLoadIpFlag As Boolean = True
    Private LoadDataIpFlag As Boolean = False
    Private ThisFormFtt As Boolean = True

    Private GridDataTable As DataTable
    Private MeGridInfo As clsGridDataInformation
    ''' <summary>
    ''' The bound 22 is the highest index, so TB holds 23 elements, numbered 0 through 22.
    ''' </summary>
    Private TB(22) As Integer

End Class
