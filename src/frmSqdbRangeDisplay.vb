Imports csds2.Module1
Imports csds2.clsGridColumnSetup
Imports csds2.SQDBFINDX
Imports csds2.TakeCareOfDB

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSqdbRangeDisplay
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Fields in this region are kept by the Windows Forms designer. Hand edits here may be lost
    ''' when the designer regenerates the form.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdGridExpandAll As System.Windows.Forms.Button
    Friend WithEvents cmdShowProgression As System.Windows.Forms.Button
    Friend WithEvents mnuViewRecord As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewRecord2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditSnippetGraphics As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditSnippetGraphics2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopyTextToClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopyTextToClipboard2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsGenerateGetoutsFromCurrentPosition As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsMS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsPlus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsA1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsA2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsC1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsC2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsC3A As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsC3B As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsSelect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToolsAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdNorleniaGenerateAll As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewSnapshot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsReplaceText As System.Windows.Forms.ToolStripMenuItem
#End Region

    ''' <summary>
    ''' The spaces on both sides are part of the delimiter, so it is four characters long, not two.
    ''' </summary>
    Private Const SINGLE_LINE_DELIMITER As String = " .. "
    ''' <summary>
    ''' These strings serve as stored keys. Changing a value means settings already saved under the
    ''' old value are no longer found.
    ''' </summary>
    Private Const GRID_GETOUT_SAVE As String = "SqdbRangeDispGetoutSave"
    Private Const GRID_GETIN_SAVE As String = "SqdbRangeDispGetinSave"
    ''' <summary>
    ''' Getout and getin each get their own grouping key and their own layout key, so the two kinds
    ''' are stored apart. Keep each pair distinct, or one kind's grouping or layout will overwrite
    ''' the other's.
    ''' </summary>
    Private Const REG_GETOUT_GROUP_BY As String = "SqdbRangeDispGetoutGroupName"
    Private Const REG_GETIN_GROUP_BY As String = "SqdbRangeDispGetinGroupName"
    ''' <summary>
    ''' These level codes follow the same order as the level buttons, from cmdMainstream to cmdC3B,
    ''' and the Tools menu items, from mnuToolsMS to mnuToolsC3B. Keep all three lists in step when
    ''' a level is added or removed.
    ''' </summary>
    Private Const LEVEL_MS As String = "MS"
    Private Const LEVEL_PL As String = "PL"
    Private Const LEVEL_A1 As String = "A1"
    Private Const LEVEL_A2 As String = "A2"
    Private Const LEVEL_C1 As String = "C1"
    Private Const LEVEL_C2 As String = "C2"
    Private Const LEVEL_C3A As String = "C3A"
    Private Const LEVEL_C3B As String = "C3B"
    ''' <summary>
    ''' Field names must match the column names exactly, letter for letter.
    ''' </summary>
    Private Const FIELDNAME_LEVEL As String = "Level"
    Private Const FIELDNAME_USE As String = "Use"
    Private Const FIELDNAME_TEXT As String = "Text"
    ''' <summary>
    ''' The constant is named for a record index, but the column it names is "ID". Use the constant
    ''' rather than either spelling as a literal, so a lookup cannot miss the column.
    ''' </summary>
    Private Const FIELDNAME_RECINDEX As String = "ID"
    Private Const FIELDNAME_RESOLVE As String = "Resolve"
    Private Const FIELDNAME_PRIVATE As String = "Private"
    Private Const FIELDNAME_PROOFREAD As String = "Proofread"
    Private Const FIELDNAME_QUICK_USE As String = "QuickUse"
    Private Const FIELDNAME_DATE As String = "Date"
    Private Const FIELDNAME_USED_AT As String = "UsedAt"
    Private Const FIELDNAME_AUTHOR As String = "Author"
    Private Const FIELDNAME_DELETED As String = "Deleted"
    Private Const FIELDNAME_MASTERID As String = "MasterId"
    Private Const FIELDNAME_LINES As String = "Lines"

    ''' <summary>
    ''' An enum field starts at the member whose value is 0 until a caller sets it.
    ''' </summary>
    Public FromWhere As SQDBFINDX.EnumSqdbFindType
    ''' <summary>
    ''' Dim at class level declares a Private field, the same as the Private fields below. Boolean
    ''' fields start as False and Integer fields start as 0.
    ''' </summary>
    Dim DeletedFlag As Boolean
    Dim DeletedCount As Integer

    Dim GridHeight As Integer
    Public SelectedIRec4 As Integer
    Dim GetoutDatabaseFlag As Boolean
    Dim GridLeft As Integer
    Dim GridSaveStr As String
    Dim GridTop As Integer
    Dim GridWidth As Integer
    Public FindVia As Integer
    Private MeGridInfo As clsGridDataInformation
    Private LoadDataIpFlag As Boolean
    Private ShowAfterFlag As Boolean

    Public AltDisplayMaxY As Short
    Public AltDisplayPermNumber4 As Integer
    Private MeDisplayedPerm4 As Integer
    Private ProofreadCount As Integer
    Private ErrorFont As System.Drawing.Font
    Private UnloadFlag As Boolean
    Private UnloadIpFlag As Boolean
    Private UserCanCheckPrivateFlag As Boolean

    ''' <summary>
    ''' Nothing until a table is assigned. Any reads before that must allow for Nothing.
    ''' </summary>
    Private GridDataTable As DataTable
End Class
