#Region "Imports"
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Registrator
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Utils
Imports DevExpress.Data
Imports DevExpress.XtraGrid.Views
Imports System.Collections.Generic
Imports System.Data
#End Region
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSeqEditGraphics
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' This is Public, unlike the controls below, so code outside this class can reach it. It is
    ''' not WithEvents, so Handles clauses cannot bind to its events.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdSplitHori As System.Windows.Forms.Button
    Friend WithEvents PictureAfter As System.Windows.Forms.PictureBox
    Friend WithEvents cmdPreviewOpen As System.Windows.Forms.Button
    Friend WithEvents cmdPreviewClose As System.Windows.Forms.Button
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the UI thread through the message loop. Its
    ''' handler may touch controls directly, but it does not fire while that thread is busy.
    ''' </summary>
    Friend WithEvents TimerSplitterUpdate As System.Windows.Forms.Timer
    Friend WithEvents ToolbarList2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolbarEditTop As System.Windows.Forms.ToolStrip
    Friend WithEvents ContextMenuHelp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPopupHelpEditSeq As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupHelpSpecialCharacters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupHelpSpecialStars As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuSeqDbHistoryPlaceHolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashSeqEditDbHistory As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPicturesAddAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPicturesRemoveAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPicturesAddAll2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPicturesRemoveAll2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewSequenceData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewEcrDebugData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuUpload2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddToDance2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveToAnotherDatabase2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuListEditDefinition As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenuEditBuffer As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuEditCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuParseMe2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblSdFormat As System.Windows.Forms.Label
    Friend WithEvents mnuConverttFromSDFormat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblListDescription As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewCallerlabList As System.Windows.Forms.ToolStripMenuItem
#End Region

#Region "Global Variables"
#Region "Global Variables - Sequence Database variables"
    ''' <summary>
    ''' String fields start as Nothing rather than an empty string. Comparisons with "" and Len
    ''' treat Nothing as empty, but calling a String method on it throws.
    ''' </summary>
    Public PrSeqDbName As String
    Public PrSeqIndex4 As Integer
    ''' <summary>
    ''' The same indexing rule applies here: ReDim with MAX_HISTORY gives 11 slots, while ReDim with
    ''' MAX_HISTORY - 1 gives 10.
    ''' </summary>
    Private Const MAX_HISTORY As Integer = 10
    ''' <summary>
    ''' This is Nothing until it is sized, so it has no menu items until code creates them.
    ''' </summary>
    Private mnuSeqEditDbHistory() As ToolStripMenuItem
    ''' <summary>
    ''' A class-level Dim is Private, so this history is reachable only from this form's code.
    ''' </summary>
    Dim SeqEditDbHistory As clsHistory
#End Region

#Region "Global variables - Registry Strings"
    ''' <summary>
    ''' Settings are saved under the string values, not the constant names. Renaming a constant is
    ''' harmless, but changing a value means settings saved earlier are no longer found.
    ''' </summary>
    Private Const REG_DISPLAY_GRID_FLAG As String = "PrDisplayGridFlag"
    Private Const SEQ_EDIT_GRAPHICS_SPLITTER_RATIO As String = "SeqEditGraphicsSplitterRatio"
    Private Const SEQ_EDIT_GRAPHICS_SPLITTER_RATIO2 As String = "SeqEditGraphicsSplitterRatio2"
    Private Const REG_FONT_NAME As String = "ProofFontName"
    Private Const REG_FONT_SIZE As String = "ProofFontSize"
    Private Const REG_SD_FONT_NAME As String = "ProofSdFontName"
    Private Const REG_SD_FONT_SIZE As String = "ProofSdFontSize"
    Private Const REG_GETOUT_DISPLAY_COUNT As String = "PrGetoutDisplayCount"
    Private Const REG_INSERT_FORMATION_SIZE As String = "PrInsertFormationSize"
    Private Const REG_SQDB_LIMIT_ON_LEVEL_FLAG As String = "PrSqdbLimitOnLevelFlag"
    Private Const REG_DISPLAY_BEFORE_PICTURE_FLAG As String = "PrDisplayBeforePictureFlag"
#End Region

#Region "Global Variables - Show List strings"
    ''' <summary>
    ''' This value is saved under this name like the settings above, and it must stay unchanged for
    ''' earlier saves to be read.
    ''' </summary>
    Private Const REG_SHOW_LIST As String = "ProofShowList"
    Private Const GRID_SAVE As String = "SeqEditGraphicsList"
    Private Const LIST_PANEL_PAD As Integer = 4
#End Region
#Region "Global Variables - Processed sequence global variables"
    ''' <summary>
    ''' RichTextBox.Text separates lines with a lone LF rather than CR LF, so splitting its text on
    ''' vbCrLf would return the whole text as a single line.
    ''' </summary>
    Private Const RTF_LINE_DELIMITER As String = vbLf
    ''' <summary>
    ''' In a VB array declaration the number is the last index, so an array sized with PR_MAX_N_LINE
    ''' holds 201 elements, indexes 0 to 200.
    ''' </summary>
    Private Const PR_MAX_N_LINE As Integer = 200
    ''' <summary>
    ''' A class-level Dim is Private. These arrays are Nothing until sized with ReDim, so indexing
    ''' one before that throws a NullReferenceException.
    ''' </summary>
    Dim PrNText As Integer
    Dim SaveLastLineProcessed As Integer
#End Region
#Region "Global variables - Draw Selected Dancers global variables"
    Dim ECR As ExecuteCall1X.ExecuteCallRecord
    Private Const PANEL_UPPER_LEFT_PADDING_HORI As Integer = 8
    Dim PanelUpperLeftWidth As Integer
#End Region
#Region "Global variables - Display Options global variables"
    Dim ListPanelSetVisibleFlag As Boolean
    Dim PreviewFtt As Boolean
    Dim SkipAuxUpdateFlag As Boolean 'Skip updating pictureboxes
    Dim SelectedCallName As String
    Dim SeqFirstRec As DatabaseCsdsX.SeqFirstRecord
    Dim OrigSeqRec As DatabaseCsdsX.SeqRecord
    Dim DisplayBeforePictureFlag As Boolean
    Dim EditHelpVisibleFlag As Boolean
    Dim LittleGuysVisibleFlag As Boolean
    Dim MeEnabledFlag As Boolean
    Dim NavigateBackOkayFlag As Boolean
    Dim NavigateForwardOkayFlag As Boolean
    Dim SdFormatFlag As Boolean
    Dim SeqListExistsFlag As Boolean
    Dim ChangeTextLineSemaphore As Integer
    Dim PrMaxLevelIndex As Integer
    Dim ProofFontName As String
    ''' <summary>
    ''' Single is the type of Font.Size, so this value passes to a Font constructor without
    ''' conversion.
    ''' </summary>
    Dim ProofFontSize As Single
    Dim LocalListName As String
    Dim SeqTypeStr As String
    Dim PrCurStateData As DatabaseCsdsX.StateDataRecord
    Dim InsertFormationSize As Integer
    Dim GetoutDisplayCount As Integer
    Dim SqdbLimitOnLevelFlag As Boolean
    Dim DisplayRec As CSDS1.DisplayRecord
    Dim PrNDancer As Integer
    Dim PrHexFlag As Boolean
    Dim PrResolveToHomeFlag As Boolean
    Dim PrSeqSeqType As Integer
    Dim PrSeqModuleFrom As Integer
    Dim PrSeqModuleTo As Integer
#End Region
#Region "Global Variables - Show list database grid variables"
    ''' <summary>
    ''' A grid column binds to a DataTable column only through a FieldName equal to that column's
    ''' name. The column name and the grid FieldName should both come from the same constant so they
    ''' stay matched.
    ''' </summary>
    Private Const FIELDNAME_ID As String = "ID"
    Private Const FIELDNAME_TEXT As String = "Text"
    Private Const FIELDNAME_LEVEL As String = "Level"
    Private Const FIELDNAME_USE As String = "Use"
    Private Const FIELDNAME_COLORVAL As String = "ColorHidden"
    Private Const FIELDNAME_BOLD As String = "BoldHidden"
    Dim MeGridInfo As clsGridDataInformation
    Dim GridDataTable As DataTable
#End Region
#End Region


End Class
