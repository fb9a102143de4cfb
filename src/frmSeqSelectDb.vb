Option Strict Off
Option Explicit On 

Imports csds2
Imports VB = Microsoft.VisualBasic
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmSeqSelectDb
	Inherits System.Windows.Forms.Form

	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	'
	' This form is used for selecting sequences from database or files, or for deleting them.
	'
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is False when the finalizer calls this. In that case other managed objects may
		' already be finalized, so the component list is only disposed on an explicit Dispose.
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' Always runs, whether or not Disposing is set, so the base form still releases its own
		' handle and resources.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents mnuDatabaseNew As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuNewDash As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuDatabaseDelete As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuDatabaseRename As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuDashBefExit As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuDatabaseProperties As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuDatabaseBackgroundColor As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuDashProp As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuFileHistoryPlaceHolder As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuDashFileHistory As System.Windows.Forms.ToolStripSeparator
	Public WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuModifyList As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuModifyList2 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
#End Region

	' ----------------------------------
	'   FORM PARAMETERS
	' ----------------------------------
	Public ActionStr As String = ""
	Public SelectMask As Short
	''' <summary>
	''' Starts as Cancel, so any path that closes the form without setting it reports Cancel to the
	''' caller.
	''' </summary>
	Public ReturnValue As MsgBoxResult = MsgBoxResult.Cancel
	' this flags if OK was pressed or not
	Public SeqDbName As String = ""
	''' <summary>
	''' -1 is the value both indexes keep when nothing has assigned them. A caller must not treat it
	''' as a real record index.
	''' </summary>
	Public StartIndex As Integer = -1
	Public EndIndex As Integer = -1

	Private Const GRID_SAVE As String = "SequenceSelect"
	Private Const REG_FONT_NAME As String = "SeqSelFontName"
	Private Const REG_FONT_SIZE As String = "SeqSelFontSize"
	Private Const REG_INSERT_FORMATION_SIZE As String = "SeqSelInsertFormationSize"
	Private Const REG_DISPLAY_DATES_FLAG As String = "SeqSelectDbDisplayDatesFlag"
	Private Const GRID_SAVE_PREVIEW_WIDTH As String = "SeqSelectDbSavePWidth"
	Private Const GRID_SAVE_PREVIEW_HEIGHT As String = "SeqSelectDbSavePHeight"
	Private Const REG_SHOW_PREVIEW As String = "SeqSelectDbShowPreview"

	Private Const REG_SEQ_FONT_NAME As String = "SeqSelectDbSeqFontName"
	Private Const REG_SEQ_FONT_SIZE As String = "SeqSelectDbSeqFontSize"

	' --------------------------------
	' CONSTANTS
	' --------------------------------
	Private Const MAX_HISTORY As Integer = 20
	Private Const BORDER As Integer = 8

	' -------------------------------
	' INTERNAL VARIABLES
	' -------------------------------

	Private AfterNavigateIpFlag As Boolean = False
	Private BoolValPanelIndex As Boolean
	Private BoolValRangeSelect As Boolean = False
	Private BoolValSingleRecordSelect As Boolean
	Private DateInfoForRecUpdatedFlag As Boolean
	Private FormLoadIpFlag As Boolean = True
	Private HistoryIpFlag As Boolean = False
	Private LoadDataIpFlag As Boolean = False
	Private PromptingForExistingDataFlag As Boolean
	Private ShowPreviewFlag As Boolean
	Private SeqSelectDbDisplayDatesFlag As Boolean
	Private ThisFormFtt As Boolean = True
	Private UnloadIpFlag As Boolean = False

	Private MinRecordIndex4 As Integer
	Private MaxRecordIndex4 As Integer
	Private CurrentOkayToUploadFlag As Boolean
	Private CurrentSeqIndex As Integer
	Private CurrentSeqDb As String
	Private SeqSelFontName As String
	''' <summary>
	''' Starts at 0 until a value is loaded. A System.Drawing.Font cannot be built with a size of 0
	''' or less, so this must be assigned before any font is made from it.
	''' </summary>
	Private SeqSelFontSize As Single

	Private SeqSelInsertFormationSize As Integer
	Private MouseDownX As Single
	Private MouseDownY As Single
	''' <summary>
	''' VB array bounds are inclusive, so this holds MAX_HISTORY + 1 items, indices 0 to 20 for a
	''' limit of 20. Each slot is Nothing until a menu item is assigned to it.
	''' </summary>
	Private mnuFileHistory(MAX_HISTORY) As System.Windows.Forms.ToolStripMenuItem
	Private SeqDbHistory As clsHistory
	Private ButtonClickCount As Integer = 0
	Private ButtonIndex As Integer = -1
	''' <summary>
	''' Created along with the form, so it is never Nothing here. SeqDbHistory, by contrast, stays
	''' Nothing until something assigns it.
	''' </summary>
	Private LocalSeqDatabase As New clsSeqDatabase

	Private SeqSelNewSeqFontName As String
	''' <summary>
	''' Same as SeqSelFontSize: 0 by default, which is not a valid Font size until a value is
	''' assigned.
	''' </summary>
	Private SeqSelNewSeqFontSize As Single

	Private Const FIELDNAME_DATABASE As String = "Database"
	Private Const FIELDNAME_LEVEL As String = "Level"
	Private Const FIELDNAME_DESCRIPTION As String = "Description"
	Private Const FIELDNAME_TYPE As String = "Type"
	Private Const FIELDNAME_START_INDEX As String = "StartIndex"
	Private Const FIELDNAME_END_INDEX As String = "EndIndex"
	Private Const FIELDNAME_NDANCER As String = "Dancers"
	Private Const FIELDNAME_LIST As String = "List"
	Private Const FIELDNAME_TLM As String = "LastModified"
	Private Const FIELDNAME_AUTHOR As String = "Author"
	Private Const FIELDNAME_DIFFICULTY As String = "Difficulty"
	Private Const FIELDNAME_BIG_HEADER As String = "BigHeader"
	Private Const FIELDNAME_LITTLE_HEADER As String = "LittleHeader"
	Private Const FIELDNAME_ASYMMETRIC As String = "Asymmetric"
	Private Const FIELDNAME_INTRO As String = "Intro"
	Private Const FIELDNAME_WORKSHOP As String = "Workshop"
	Private Const FIELDNAME_COMMENTS As String = "Comments"
	Private Const FIELDNAME_IGNORED As String = "Ignore"
	Private Const FIELDNAME_DATABASE_INDEX_HIDDEN As String = "ID"
	Private Const FIELDNAME_BACKGROUND_COLOR As String = "Background"

	
	Private MeGridInfo As clsGridDataInformation
	Private GridDataTable As DataTable
	Private DateGridInfo As clsGridDataInformation
	Private DateGridDataTable As DataTable
	Private TD(7) As Integer
	Private TC(13) As Integer
	Private TB(4) As Integer
	''' <summary>
	''' Declared without bounds, so the array itself is Nothing until it is sized with ReDim.
	''' Reading its Length or looping over it before then throws a NullReferenceException.
	''' </summary>
	Private cmdHistory() As Button

	Private Const PREFIX_CMD_HISTORY As String = "cmdHistory"
End Class
