Option Strict Off
Option Explicit On

Imports DevExpress.XtraPrinting
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Grid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSnapShowMeViaPandC
	Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents comboSuffix As System.Windows.Forms.ComboBox
    Public WithEvents comboPrefix As System.Windows.Forms.ComboBox
    Public WithEvents comboMinLevel As System.Windows.Forms.ComboBox
    Public WithEvents comboMaxLevel As System.Windows.Forms.ComboBox
    Public WithEvents chkTryHeads As System.Windows.Forms.CheckBox
    Public WithEvents chkUseList As System.Windows.Forms.CheckBox
    Public WithEvents chkNoInitialPrompt As System.Windows.Forms.CheckBox
    Public WithEvents chkFuzzy As System.Windows.Forms.CheckBox
    Public WithEvents lblSuffixHeader As System.Windows.Forms.Label
    Public WithEvents lblPrefixHeader As System.Windows.Forms.Label
    Public WithEvents lblTo As System.Windows.Forms.Label
    Public WithEvents lblLevelRangeHeader As System.Windows.Forms.Label
    Public WithEvents GroupBoxUpperRight As System.Windows.Forms.GroupBox
    Public WithEvents lblFlagDef As System.Windows.Forms.Label
    Public WithEvents GroupBoxFlagDef As System.Windows.Forms.GroupBox
    Public WithEvents lblNeedToSort As System.Windows.Forms.Label
    Public WithEvents panelNeedToSortSnapshotDatabase As System.Windows.Forms.Panel
    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Public WithEvents lblHelpItalic As System.Windows.Forms.Label
    Public WithEvents lblNMatch As System.Windows.Forms.Label
    Public WithEvents panelBottom As System.Windows.Forms.Panel
    Public WithEvents pictureFtt As System.Windows.Forms.PictureBox
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdSearchOther As System.Windows.Forms.Button
    Friend WithEvents cmdStartSearch As System.Windows.Forms.Button
    Friend WithEvents cmdClearAndStart2 As System.Windows.Forms.Button
    Friend WithEvents cmdEditList As System.Windows.Forms.Button
    Friend WithEvents cmdResetList As System.Windows.Forms.Button
    Friend WithEvents cmdClearSuffix As System.Windows.Forms.Button
    Friend WithEvents cmdClearPrefix As System.Windows.Forms.Button
    Friend WithEvents cmdAfterOpen As System.Windows.Forms.Button
    Friend WithEvents cmdAfterClose As System.Windows.Forms.Button
    Friend WithEvents panelDefinitions As System.Windows.Forms.Panel
    Friend WithEvents lblDefHidden As System.Windows.Forms.Label
    Friend WithEvents InProgressControl1 As InProgressControl
    Friend WithEvents PictureAfter As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBefore As System.Windows.Forms.PictureBox
    Friend WithEvents lblAfter As System.Windows.Forms.Label
    Friend WithEvents rtfPreviousCall As System.Windows.Forms.RichTextBox
    Friend WithEvents lblPreviousCallHeader As System.Windows.Forms.Label
    Friend WithEvents lblPreviousCall As System.Windows.Forms.Label
    Friend WithEvents TimerAfterNavigate As System.Windows.Forms.Timer
    Friend WithEvents PanelLowerRight As System.Windows.Forms.Panel
    Friend WithEvents cmdGetout As System.Windows.Forms.Button
    Friend WithEvents cmdExecute As System.Windows.Forms.Button
    Friend WithEvents cmdGridCollapseAll As System.Windows.Forms.Button
    Friend WithEvents cmdGridExpandAll As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblF1 As System.Windows.Forms.Label
    Friend WithEvents lblF4 As System.Windows.Forms.Label
    Friend WithEvents lblF3 As System.Windows.Forms.Label
    Friend WithEvents lblF2 As System.Windows.Forms.Label
    Friend WithEvents cmdFilterNDancer As System.Windows.Forms.Button
    Friend WithEvents cmdFilterHeads As System.Windows.Forms.Button
    Friend WithEvents cmdFilterLevel As System.Windows.Forms.Button
    Friend WithEvents cmdUseRangeEdit As System.Windows.Forms.Button

    ''' <summary>
    ''' Started as empty strings so code reading these public fields never gets Nothing.
    ''' </summary>
    Public SelectedCallName As String = ""
    Public ListName As String = ""
    Public SeqDbName As String = ""
    Public FindOtherVal As Integer
    Public OrigStateData As DatabaseCsdsX.StateDataRecord
    Public PreviousCallName As String = ""

    ''' <summary>
    ''' The spaces belong to the delimiter; splitting on ".." alone would leave them on the pieces.
    ''' </summary>
    Const SINGLE_LINE_DELIMITER As String = " .. "

    Const FUZZY_INDICATOR As String = "F"

    Const MAX_N_HANDL As Integer = 20

    Const FIELDNAME_UNIQUEID As String = "ID" '*** Must match what's in dbCsds.fpd file in Seq and also in the OrigTable table
    ''' <summary>
    ''' Compared against column names in the call data, so these strings must match those columns
    ''' exactly.
    ''' </summary>
    Const FIELDNAME_LEVEL As String = "Level"
    Const FIELDNAME_CALL_NAME As String = "Call"
    Const FIELDNAME_FLAG_FUZZY As String = "Flags"
    Const FIELDNAME_NUM_DANCER As String = "Dancers" 'Field name in Orig database
    Const FIELDNAME_LAST_SNAPSHOT_USED As String = "LastSnapshot"

    ''' <summary>
    ''' Setting names kept between sessions; renaming one leaves the value saved under the old name
    ''' unread, and the default is used instead.
    ''' </summary>
    Const REG_TRY_HEADS_FLAG As String = "SnapShow2TryHeadsFlag"
    Const REG_USE_LIST_FLAG As String = "SnapShow2UseListFlag"
    Const REG_PREFIX_STR As String = "SnapShow2PrefixStr"
    Const REG_SUFFIX_STR As String = "SnapShow2SuffixStr"

    Const GRID_SAVE As String = "SnapShow2"   'Must be unique to this form

    Const ME_CAPTION As String = "Find calls (via Prefix + Call)"
    Const ME_SEARCHING As String = "Searching..."

    Dim FormLoadedFlag As Boolean = False '*** In case form is disposed, but I don't care (form doesn't store information)
    Dim IsStaticSetFlag As Boolean = False 'we only need to create the lists once. I'll put it in a separate routine
    Dim LoadDataIpFlag As Boolean = False

    Dim SearchFtt As Boolean 'A search is FTT. The first area may be slow.
    Dim SpecialCaseFlag As Boolean
    ''' <summary>
    ''' Starts True so the first pass through the form is detected.
    ''' </summary>
    Dim ThisFormFtt As Boolean = True 'First Time Through
    Dim AfterPictIsValidFlag As Boolean = False
    Dim AfterNavigateResetFlag As Boolean = False
    Dim DoneFlag As Boolean
    Dim FormLoadIpFlag As Boolean = True

    Dim KeepSearchingFlag As Boolean
    Dim RestartFlag As Boolean
    Dim SearchAbortedFlag As Boolean
    Dim ShowAfterFlag As Boolean
    Dim UnloadRequestedFlag As Boolean = False

    Dim SnapShowFuzzyFlag As Boolean = False
    ''' <summary>
    ''' Defaults used when no saved setting exists: try heads and skip the initial prompt are on,
    ''' fuzzy matching and the list are off.
    ''' </summary>
    Dim SnapShowTryHeadsFlag As Boolean = True
    Dim SnapShowUseListFlag As Boolean = False
    Dim SnapShowNoPromptFlag As Boolean = True

    ''' <summary>
    ''' Both level indexes start at 0 until a value is set.
    ''' </summary>
    Dim SnapShowMinLevelIndex As Integer
    Dim SnapShowMaxLevelIndex As Integer

    ''' <summary>
    ''' Upper bound, not count: VB sizes this array 0 to MAX_N_HANDL, so it holds 21 handles (20
    ''' gives indexes 0 through 20).
    ''' </summary>
    Dim PrefixHandl(MAX_N_HANDL) As Short
    Dim PrefixNHandl As Integer
    Dim SuffixHandl(MAX_N_HANDL) As Short
    Dim SuffixNHandl As Integer

    Private GridHeight As Integer
    Private GridLeft As Integer
    Private GridTop As Integer
    Private GridWidth As Integer

    Const MAX_N_WEB_DEF As Integer = 4
    Dim NWebDef As Integer
    ''' <summary>
    ''' Declared with MAX_N_WEB_DEF - 1 as the upper bound, so this one holds exactly MAX_N_WEB_DEF
    ''' handles, indexes 0 to 3, unlike PrefixHandl and SuffixHandl.
    ''' </summary>
    Dim WebHandl(MAX_N_WEB_DEF - 1) As Short
    Dim FoundCount4 As Integer
    Dim OrigUseListCaption As String

    Dim MeGridInfo As clsGridDataInformation 'This is information that SearchSingle uses
    Dim GridDataTable As DataTable 'This needs to be seen by a bunch of stuff)

    ''' <summary>
    ''' Stays Nothing until a state record is assigned; check before using it.
    ''' </summary>
    Dim SnapShowMeStateData As DatabaseCsdsX.StateDataRecord = Nothing
    Dim AfterStateData As DatabaseCsdsX.StateDataRecord = Nothing

    Dim PrefixHistory As clsHistory
    Dim SuffixHistory As clsHistory

    ''' <summary>
    ''' None is 0, the default value of the enum type, so an unassigned EnumFilterToApply means no
    ''' filter.
    ''' </summary>
    Enum EnumFilterToApply
        None = 0
        Level = 1
        Heads = 2
        NDancer = 3
    End Enum

    Dim FilterToApply As EnumFilterToApply = EnumFilterToApply.None

    Const PREFIX_CMD_SHOWDEF As String = "cmdShowDef"
    ''' <summary>
    ''' Declared without bounds, so this is Nothing until it is dimensioned; indexing it before then
    ''' throws.
    ''' </summary>
    Dim cmdShowDef() As System.Windows.Forms.Button
    ''' <summary>
    ''' Upper bound 5 gives six elements, indexes 0 to 5.
    ''' </summary>
    Dim TB(5) As Integer

    ''' <summary>
    ''' InitializeComponent has to run before any control field is used; until then every control
    ''' above is Nothing.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are released only on an explicit Dispose, not when called from finalization,
        ' and the base form is disposed either way.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub
End Class
