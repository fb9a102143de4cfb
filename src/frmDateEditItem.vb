Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms.Form
Imports System.Security.Permissions

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmDateEditItem
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	''' <summary>
	''' Controls are created in InitializeComponent, so no member control may be used before this
	''' constructor has finished.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Components are released only on an explicit Dispose; when called from the finalizer they
		' may already be collected and must not be touched.
		If Disposing Then
			' The container is Nothing unless components were added to it at design time.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base form is always disposed, whichever path is taken above.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' WithEvents lets handlers bind with Handles clauses; assigning another object to one of these
	''' fields moves those handlers to the new object.
	''' </summary>
	Public WithEvents mnuEditSaveChanges As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuDashHiThere As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuDatabase As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEditRestore As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuDashQQAA As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuDashAddFrom As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuEditSort As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuDashSort As System.Windows.Forms.ToolStripSeparator
	Public WithEvents mnuUsedSequencesClear As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuDashFonteEE As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents mnuPopupRemove As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents mnuPopupProperties As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents mnuPopupQuickListAdd As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuPopupMusicQueueAdd As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuUndo As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuRedo As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents cmdListen As System.Windows.Forms.Button
	Friend WithEvents mnuEditByItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuAddSequencesViaBrowser As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents chkWithSpouse As System.Windows.Forms.CheckBox
	Friend WithEvents txtPerDiemLocation As System.Windows.Forms.TextBox
	Friend WithEvents lblPerDiemLocation As System.Windows.Forms.Label
	Friend WithEvents txtPerIDiemDays As System.Windows.Forms.TextBox
	Friend WithEvents lblPerDiemDays As System.Windows.Forms.Label
	Friend WithEvents cmdSharedProgramWith As System.Windows.Forms.Button
	Friend WithEvents txtSharedProgramWith As System.Windows.Forms.TextBox
	Friend WithEvents cmdImportFromDance As System.Windows.Forms.Button
	Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents mnuCopyMusicFilesToFolder As System.Windows.Forms.ToolStripMenuItem
#End Region

	'Metodi pubblici ========================================================================
	Public DateId As Integer 'zero if this is a new date event
	''' <summary>
	''' Callers read this after the form closes; the private DirtyFlag below tracks edits while it
	''' is open.
	''' </summary>
	Public ModifiedFlag As Boolean 'set to true if a change was made
	
	'Membri privati =======================================================================
	'Sequence List Constants:
	Private Const GRID_SAVE As String = "DateEditMusicList"
	
	'FONT Regisry constants:
	Private Const REG_FONT_NAME As String = "DateEditFontName"
	''' <summary>
	''' These strings are the stored setting names; renaming one means values saved under the old
	''' name are no longer found.
	''' </summary>
	Private Const REG_FONT_SIZE As String = "DateEditFontSize"
	''' <summary>
	''' Key for the tab last shown, kept apart from the font settings so each can be restored on its
	''' own.
	''' </summary>
	Private Const REG_TAB As String = "DateEditTab"
	
	'Field Name Constants: MUSIC DATABASE ONLY:
	Private Const FIELDNAME_INDEX As String = "Ordindal"
	''' <summary>
	''' These names must match the column names in the music data exactly, spelling included, or the
	''' grid columns come up empty.
	''' </summary>
	Private Const FIELDNAME_TITLE As String = "Title"
	Private Const FIELDNAME_LABEL_AND_NUMBER As String = "LabelAndNo"
	Private Const FIELDNAME_RATING As String = "Rating"
	Private Const FIELDNAME_FLAGS As String = "GenreFlags"
	Private Const FIELDNAME_UNIQUEID As String = "ID"
	Private Const FIELDNAME_COMMENTS As String = "Comments"
	
	'Global Objects:
	Private MeGridInfo As clsGridDataInformation 'sequence list grid information object
	
	'Data tables: 
	Private GridDataTable As DataTable 'connects to grid control
	
	'Form dirty flag (set to true when form is changed):
	Private DirtyFlag As Boolean 'becomes true when form is modified
	
	'Font Values
	Private FontChangeIpFlag As Boolean = False
	
	'FORM CONTROL VARIABLES:
	Private FormLoadIpFlag As Boolean = True 'this form is loading
	''' <summary>
	''' Both the form load flag and this one start in opposite states, so handlers can tell an
	''' initial fill from a user edit.
	''' </summary>
	Private MusicLoadDataIpFlag As Boolean = False
	Private ThisFormFtt As Boolean = True 'this form is the top level form for this thread
	Private TextIsRestoredFlag As Boolean
	
	'Layout variables
	Private DateEditFontName As String
	''' <summary>
	''' Stays zero until a size is read or set, so a zero here means no size is known yet.
	''' </summary>
	Private DateEditFontSize As Single
	
	'Music list related variables and constants
	Private MusicUsedId As Integer 'unique ID of a song used in this musical piece
	
	''' <summary>
	''' Kept so the title can be rebuilt without reading back the current window text.
	''' </summary>
	Private FormCaption As String
	
	''' <summary>
	''' Created at declaration, so it is never Nothing even before any date has been loaded into it.
	''' </summary>
	Private OrigDataRec As clsDatesDatabase.DateAuxilliaryDataRecord = New clsDatesDatabase.DateAuxilliaryDataRecord
	''' <summary>
	''' These original values start as Nothing, not empty strings, until a date is loaded.
	''' </summary>
	Private OrigGroupStr As String
	Private OrigText As String
	Private OrigLocationStr As String
	
	''' <summary>
	''' These lists are Nothing until assigned, so any handler that fires during load must not
	''' assume they exist.
	''' </summary>
	Private GroupList As clsTextList
	Private LocationList As clsTextList
	
	''' <summary>
	''' Holds the ordered music for this date; the grid shows it through GridDataTable.
	''' </summary>
	Private MusicList As clsMusicList

    '===== TOOLBAR BUTTONS IMAGE NUMBERS.  MUST MATCH THOSE ON IMAGE LISTS!!
    Const MTOP_SAVE As Short = 1
    '====END TOOLBAR BUTTONS IMAGE NUMBERS========================================
    '====TOOLTIP ARRAY POINTERS TO BUTTON TEXT RESOURCES==================================
    Private TTTOP() As Integer = New Integer(1) {}
    ''' <summary>
    ''' A VB array bound is the last index, not the count: New Integer(12) gives 13 slots, 0 to 12.
    ''' </summary>
    Private TTSEQ() As Integer = New Integer(12) {}
    ''' <summary>
    ''' 22 slots, indices 0 to 21.
    ''' </summary>
    Private TTMUS() As Integer = New Integer(21) {}
    ''' <summary>
    ''' The location and group toolbars get 4 slots each, indices 0 to 3.
    ''' </summary>
    Private TL() As Integer = New Integer(3) {}
    Private TG() As Integer = New Integer(3) {}
    '===END TOOLTIP ARRAY POINTERS TO BUTTON TEXT RESOURCES==================================

End Class
