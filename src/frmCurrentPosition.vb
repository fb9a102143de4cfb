Option Explicit On

Imports System.Drawing.Printing
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmCurrentPosition
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' With WithEvents, handlers declared with Handles are attached whenever one of these fields is
    ''' assigned a control.
    ''' </summary>
    Public WithEvents PictureAfter As System.Windows.Forms.PictureBox
    Public WithEvents rtfAfter As System.Windows.Forms.RichTextBox
    Public WithEvents PictureContainer As System.Windows.Forms.Panel
    Public WithEvents lblBadSquaredb As System.Windows.Forms.Label
    Public WithEvents panelBadSquaredb As System.Windows.Forms.Panel
    Public WithEvents PictureError As System.Windows.Forms.PictureBox
    Public WithEvents ToolbarGetin As System.Windows.Forms.ToolStrip
    Public WithEvents ToolbarGetout As System.Windows.Forms.ToolStrip
    Public WithEvents chkLimitOnLevel As System.Windows.Forms.CheckBox
    Public WithEvents lblFn2 As System.Windows.Forms.Label
    Public WithEvents lblFn1 As System.Windows.Forms.Label
    Public WithEvents lblGetoutMasterID As System.Windows.Forms.Label
    Public WithEvents lblGetinMasterID As System.Windows.Forms.Label
    Public WithEvents lblGetoutIRec As System.Windows.Forms.Label
    Public WithEvents lblGetinIRec As System.Windows.Forms.Label
    Public WithEvents lblNItemGetout As System.Windows.Forms.Label
    Public WithEvents lblNItemGetin As System.Windows.Forms.Label
    Public WithEvents lblHeaderGetin As System.Windows.Forms.Label
    Public WithEvents lblHeaderGetout As System.Windows.Forms.Label
    Public WithEvents PanelSquareDb As System.Windows.Forms.Panel
    Public WithEvents rtfSequence As System.Windows.Forms.RichTextBox
    Public WithEvents rtfErrorMessage As System.Windows.Forms.RichTextBox
    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Public WithEvents lblSeqInfo As System.Windows.Forms.Label
    Public WithEvents lblHidden As System.Windows.Forms.Label
    Public WithEvents lblHeaderSequence As System.Windows.Forms.Label
    Friend WithEvents GridControlGetout As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridControlGetin As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents cmdLastSnapshot As System.Windows.Forms.Button
    Friend WithEvents ContextMenuGetout As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuGetoutEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGetoutProgression As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGetoutProofread As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGetoutDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuGetinColor As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuGetinColorOne As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGetinColorTwo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuGetoutColor As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuGetoutColorOne As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGetoutColorTwo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuGetin As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuGetinEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGetinProgression As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGetinProofread As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGetinDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents UseDefaultToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UseDefaultToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerFtt As System.Windows.Forms.Timer
    Friend WithEvents MusicControl1 As MusicControl
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' The left and right fonts are stored under separate names, with the right-hand names ending
    ''' in R. Renaming any of these keys leaves values saved in earlier sessions unread.
    ''' </summary>
    Private Const REG_LEFT_FONT_NAME As String = "CurrentPositionFontName"
    Private Const REG_LEFT_FONT_SIZE As String = "CurrentPositionFontSize"
    Private Const REG_RIGHT_FONT_NAME As String = "CurrentPositionFontNameR"
    Private Const REG_RIGHT_FONT_SIZE As String = "CurrentPositionFontSizeR"

    ''' <summary>
    ''' The dancer size and the four list colours are saved between sessions under these names, so
    ''' renaming them loses the stored values.
    ''' </summary>
    Private Const REG_DANCER_SIZE As String = "CurrentPositionDancerSize"
    Private Const REG_COLOR_IN_ONE As String = "CurrentPositionColorInOne"
    Private Const REG_COLOR_IN_TWO As String = "CurrentPositionColorInTwo"
    Private Const REG_COLOR_OUT_ONE As String = "CurrentPositionColorOutOne"
    Private Const REG_COLOR_OUT_TWO As String = "CurrentPositionColorOutTwo"

    Private Const MIN_SEQ_HEIGHT As Integer = 266

    'The text will be indented 40 twips to account for the borders.
    Private Const INDENT_ERROR As Integer = 40

    Private Const FORM_CAPTION As String = "Dancers at clicked location"

    Private Const REG_LIMIT_ON_LEVEL As String = "CurrentPosLimitOnLevel"
    Private Const GETIN_SAVE As String = "CpInSave"
    Private Const GETOUT_SAVE As String = "CpOutSave"

    Private DancerSize As Integer

    Public SeqDbName As String
    Public SeqIndex As Integer
    Public SeqText As String
    Public ShowMusicControlFlag As Boolean

    Private MouseDownGetinLocation As Point
    Private MouseDownGetoutLocation As Point

    ''' <summary>
    ''' These names must match the column names in the get-in and get-out data tables, because a
    ''' mismatch breaks any lookup by field name.
    ''' </summary>
    Private Const FIELDNAME_RECINDEX As String = "ID"
    Private Const FIELDNAME_LEVEL As String = "Level"
    Private Const FIELDNAME_TEXT As String = "Text"
    Private Const FIELDNAME_DELETED As String = "Deleted"
    Private Const FIELDNAME_MASTERID As String = "MasterId"

    ''' <summary>
    ''' Visual Basic array bounds are inclusive upper indexes, so TB holds 4 elements, TGETIN and
    ''' TGETOUT hold 8 each, and TN holds 6.
    ''' </summary>
    Private TB(3), TGETIN(7), TGETOUT(7), TN(5) As Integer
    Private AtTopFlag As Boolean
    Private AtBottomFlag As Boolean
    Private GetoutHadFocus As Boolean
    Private HeadsSidesOkayFlag As Boolean
    Private LimitOnLevelFlag As Boolean
    Private PopulateIpFlag As Boolean
    Private SdFormatFlag As Boolean
    Private SuccessFlag As Boolean
    ''' <summary>
    ''' This flag starts True, unlike the other Boolean flags here, which default to False.
    ''' </summary>
    Private ThisFormFtt As Boolean = True
    Private ColorInOne As Drawing.Color
    Private ColorInTwo As Drawing.Color
    Private ColorOutOne As Drawing.Color
    Private ColorOutTwo As Drawing.Color
    Private DefaultColorTwo As Drawing.Color
    Private LastSnapshotRecIndex As Integer
    Private NSeqLine As Integer
    Private RemovedCount As Integer

    Private LastTextLine As String

    Private MeSeqText As String
    Private MeLeftFontName As String
    Private MeLeftFontSize As Single
    Private MeRightFontName As String
    Private MeRightFontSize As Single

    ''' <summary>
    ''' Field initializers run before the constructor body, so this record exists before
    ''' InitializeComponent runs and any event can reach it.
    ''' </summary>
    Private CurStateData As DatabaseCsdsX.StateDataRecord = New DatabaseCsdsX.StateDataRecord

    Private GetinGridInfo As clsGridDataInformation
    Private GetinGridDataTable As System.Data.DataTable

    Private GetoutGridInfo As clsGridDataInformation
    Private GetoutGridDataTable As System.Data.DataTable

    ''' <summary>
    ''' NLf counts the used entries and starts at zero, while MaxNLf starts at 100.
    ''' </summary>
    Private NLf As Integer = 0
    Private MaxNLf As Integer = 100
    ''' <summary>
    ''' These arrays start as Nothing and must be ReDim'd before any element is read or written, or
    ''' an exception is thrown.
    ''' </summary>
    Private Lf(), LineCount(), RowStart() As Integer

    ''' <summary>
    ''' InitializeComponent creates and assigns every control field, so none of them can be used
    ''' before it returns.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' The contained components are released only on an explicit Dispose, never during
        ' finalization. The Nothing check covers a form whose designer added no components.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form must still be disposed even when there was nothing in the component list.
        MyBase.Dispose(Disposing)
    End Sub

End Class
