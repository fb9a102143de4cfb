<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmDanceEdit
  Inherits System.Windows.Forms.Form

  Private components As System.ComponentModel.IContainer
  Friend WithEvents SSTabHeld As System.Windows.Forms.TabPage
  Friend WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents cmdSightSelectByLevel As System.Windows.Forms.Button
  Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents mnuToolsFramesEnumerate As System.Windows.Forms.ToolStripMenuItem

  Public DanceEditDanceName As String 'The name of the dance we are editing.
  Public DanceEditCalledFrom As DanceRoutines.EnumDanceEditCalledFrom

  Private Const GRID_CALL_SAVE As String = "CallFilter"
  Private Const GRID_DATE_SAVE As String = "DateFilter"
  Private Const REG_LAST_TEMPLATE As String = "DanceEditLastTemplate"

  ''' <summary>
  ''' The eleven constants run 0 to 10 with no gaps, one for each SSTab page field declared above
  ''' (SSTabNotUsed through SSTabOtherFields). They are read as zero-based page positions, so
  ''' adding, removing or moving a page means renumbering every constant after it.
  ''' </summary>
  Private Const TAB_NOT_USED As Integer = 0
  Private Const TAB_USED As Integer = 1
  Private Const TAB_HELD As Integer = 2
  Private Const TAB_SIGHT_CALL As Integer = 3
  Private Const TAB_DOCUMENTS As Integer = 4
  Private Const TAB_TIMER As Integer = 5
  Private Const TAB_DISPLAY As Integer = 6
  Private Const TAB_CALL_FILTER As Integer = 7
  Private Const TAB_DATE_FILTER As Integer = 8
  Private Const TAB_SEQUENCE_FILTER As Integer = 9
  Private Const TAB_OTHER_FIELDS As Integer = 10

  ''' <summary>
  ''' None of these Boolean fields is given a starting value, so all start False. The first pass
  ''' through load and activate code therefore sees the form as not loaded, not modified and not
  ''' closing.
  ''' </summary>
  Private AfterActivatedFlag As Boolean 'Boolean saying if we have run the Form_Activated event yet.

  Private SaveEditsIpFlag As Boolean 'Boolean saying that we are in the SaveEdits routine.
  Private LoadedFlag As Boolean 'Boolean saying that we have loaded the form.
  Private ModifiedFlag As Boolean 'Boolean saying that data in the form has been modified.
  Private MoveIpFlag As Boolean 'Warn the user we are clicking on something, but we may want to stop the operation.
  Private SaveEditsSkipDateFilterFlag As Boolean 'Boolean telling if we will run the date filter.
  Private SaveEditsSkipCheckDupFlag As Boolean 'Boolean telling if we will remove duplicate entries.

  Private ThisFormFtt As Boolean 'Boolean saying we are loading the form for the first time, so don't check for unsaved changes.

  Private UnloadIpFlag As Boolean 'Boolean saying we are closing the dialog.

  Private DanceEditIans As MYMSGBOXX.MyMsgboxResponseEnum 'Answer to the question "do you want to save before closing"...

  Private CallFilterScanIpCount As Integer

  'Dance that we are editing.
  '-------------------------------
  Private DanceInfoRec As DanceInfoRout.DanceInfoRecord 'File record for this dance.
  ''' <summary>
  ''' NFrameRec is the frame count. The arrays below are sized separately and are not resized by it.
  ''' </summary>
  Private NFrameRec As Integer 'Number of frames in the dance.
  ''' <summary>
  ''' Declared without bounds, so this array and the two below are Nothing until they are sized.
  ''' Reading any of them before that throws.
  ''' </summary>
  Private FrameRecArray() As DanceInfoRout.DanceFrameRecord 'Frames in the dance.
  ''' <summary>
  ''' Holds one entry per frame and is read with the same index as FrameRecArray. Any resize or
  ''' reorder of the frames has to be applied to all three arrays.
  ''' </summary>
  Private FrameVisible() As Boolean 'Boolean that tells if the frame should be visible.
  Private FrameBackgroundColor() As Color 'Background color for the frame.

  'While dragging the mouse in GridCallFilter, the following are updated.
  '------------------------------------------------------------------------
  Private MouseDownOkayFlag As Boolean 'Boolean telling if we allow start a mouse drag.
  ''' <summary>
  ''' Starts at 0, which is also the index of the first row. That value alone does not show whether
  ''' a drag has begun; MouseDownOkayFlag has to be checked with it.
  ''' </summary>
  Private FlexMouseRowBegin As Integer 'Beginning row for mouse drag.

  'Call filter grid.
  '---------------------------------------------
  Private CallFilterNProcessed As Integer 'Number of lines that have been processed in CallFilter routine for when dates are done.

  ''' <summary>
  ''' Until it is assigned, this holds the earliest value a Date can take. Any comparison treats
  ''' that as earlier than every real dance date.
  ''' </summary>
  Private DanceDate As Date ' Date of active dance for Date Filter.

  'SeqSel2 stuff.
  '---------------------------------------------
  Private SeqSel2MinLevelIndex As Integer 'Selected index for combolevel1.
  Private SeqSel2MaxLevelIndex As Integer 'Selected index for combolevel2.
  Private SeqSel2SeqDb As String 'Sequence database in use.

  Private LocalTipTimerRec() As clsTipTimer.TipTimerRecord

  Private FormCaption As String
  Private QuickListName As String
  Private SightListName As String
  Private GetoutMaxLevel As String
  Private GetoutMinLevel As String
  Private GetoutType As Integer 'GetoutType.

  'For the checkboxes.
  '-------------------------
  Private Const PT_MIN_INDEX As Short = 0
  ''' <summary>
  ''' Raising this bound needs a matching problem checkbox for each new index.
  ''' </summary>
  Private Const PT_MAX_INDEX As Short = 14
  Private FlagArray() As Short 'Array used for changing the flag arrays.

  Private GroupList As clsTextList 'Used for dealing with groups.
  Private LocationList As clsTextList 'Used for dealing with locations.
  Private Modality As clsModality 'Holds modality (squares, contras, line, couple, etc.)
  Private TemplateHistory As clsHistory 'List of files that I have used as a template.

  'Keep track of documents.
  '--------------------------
  Private DocPathname() As String
  Private DocTitle() As String

  'Active frame.
  '---------------
  Private ActiveFrameIndex As Integer

  'Variables used for the call filter.
  '----------------------------------------
  Private Const CF_HANDLE As String = "ID"
  Private Const CF_LEVEL As String = "Level"
  Private Const CF_CALLNAME As String = "Call"
  Private Const CF_COUNT As String = "Count"
  Private Const CF_CALLTYPE As String = "Type"
  Private Const CF_ORDINAL As String = "Ordinal"
  Private Const CF_GOT_DEFINITION As String = "Def"
  Private Const CF_COOP_WEEK As String = "CoopWeek"
  Private Const CF_COOP_MODULE As String = "CoopModule"

  Private CallLoadDataFtt As Boolean 'Boolean saying we are filling the Call filter dialog for the first time (so don't trigger others).
  Private CallLoadDataIpFlag As Boolean 'Boolean saying we are in the middle of loading the call data.

  Private CallFilterGridInfo As clsGridDataInformation
  Private CallFilterGridDataTable As DataTable

  'Used for documents.
  '-------------------------
  Private Const DOC_INDEX As String = "ID"
  Private Const DOC_TITLE As String = "Title"
  Private Const DOC_PATHNAME As String = "Pathname"

  Private DocumentsGridInfo As clsGridDataInformation
  Private DocumentsGridDataTable As DataTable

  'Used for date filters.
  '---------------------------
  Private DateFilterGridInfo As clsGridDataInformation
  Private DateFilterGridDataTable As DataTable

  'Tab indexes.
  '----------------------
  Private TT() As Integer
  Private TB() As Integer
  Private TU() As Integer
  Private TSH() As Integer
  Private TS() As Integer
  Private TF() As Integer
  Private TDF() As Integer
  Private TD() As Integer
  Private TL() As Integer
  Private TG() As Integer
  Private TQ() As Integer
  Private TA() As Integer

  'Used to keep track of frames.
  '--------------------------------------
  Private Const PREFIX_LBL_FRAME_TITLE As String = "lblFrameTitle"
  ''' <summary>
  ''' The control arrays from here down are declared without bounds, so each stays Nothing until it
  ''' is sized. The PREFIX_ text beside each one names its kind of control and should stay distinct
  ''' from the other prefixes.
  ''' </summary>
  Public lblFrameTitle() As Label

  Private Const PREFIX_TXT_FRAME_TITLE As String = "txtFrameTitle"
  Public txtFrameTitle() As TextBox
  Private Const PREFIX_TOOLBAR_FRAME As String = "ToolbarFrame"
  Private ToolbarFrame() As ToolStrip
  Private Const PREFIX_CMD_SEQ_FILTER As String = "cmdSeqFilter"
  Private cmdSeqFilter() As Button
  Private Const PREFIX_LBL_SEQ_FILTER As String = "lblSeqFilter"
  Private lblSeqFilter() As Label
  Private Const PREFIX_LBL_SEQUENCE_LIST As String = "lblSequenceList"
  Public lblSequenceList() As Label
  Private Const PREFIX_TXT_SEQUENCE_LIST As String = "txtSequenceList"
  Public txtSequenceList() As TextBox
  Private Const PREFIX_CHK_PROBLEM As String = "chkProblem"
  ''' <summary>
  ''' chkProblem covers the same problem-flag positions as PT_MIN_INDEX to PT_MAX_INDEX.
  ''' </summary>
  Private chkProblem() As CheckBox
  Private Const PREFIX_MNU_TEMPLATE_HISTORY As String = "mnuTemplateHistory"
  Private mnuTemplateHistory() As ToolStripMenuItem
End Class
