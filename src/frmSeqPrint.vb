Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSeqPrint
	Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents mnuEditFullScreen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashIUEW As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuEditSelectAll As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashIIEE As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuClear As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuReset As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDash1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuAddDate As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuAddDance As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashiie As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents panelButtons As System.Windows.Forms.Panel
    Public WithEvents txtPrintList As System.Windows.Forms.TextBox
    Public WithEvents chkDoubleSpace As System.Windows.Forms.CheckBox
    Public WithEvents chkOnlyProofed As System.Windows.Forms.CheckBox
    Public WithEvents GroupBoxNameAndAddress As System.Windows.Forms.GroupBox
    Public WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Public WithEvents txtOutputPathname As System.Windows.Forms.TextBox
    Public WithEvents chkIncludeCommentHeader As System.Windows.Forms.CheckBox
    Public WithEvents lblOutputPathnameHeader As System.Windows.Forms.Label
    Public WithEvents GroupBoxOneTextFile As System.Windows.Forms.GroupBox
    Public WithEvents txtNormalLineSpacing As System.Windows.Forms.TextBox
    Public WithEvents lblNormalLineSpacing As System.Windows.Forms.Label
    Public WithEvents GroupBoxFontNormal As System.Windows.Forms.GroupBox
    Public WithEvents List1 As System.Windows.Forms.ListBox
    Public WithEvents lblOutputDirectory As System.Windows.Forms.Label
    Friend WithEvents cmdClose As Button
    Friend WithEvents cmdPrint As Button
    Friend WithEvents cmdOutputPathnameDefault As Button
    Friend WithEvents cmdOutputPathnameBrowse As Button
    Friend WithEvents GroupBoxFormat As GroupBox
    Friend WithEvents mnuEditAdd As ToolStripMenuItem
    Friend WithEvents mnuSort As ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnuAllSequenceDatabases As ToolStripMenuItem
    Friend WithEvents ContextMenuTextBox As ContextMenuStrip
    Friend WithEvents mnuPopupEditListfullScreen As ToolStripMenuItem
    Friend WithEvents mnuEditSelectNone As ToolStripMenuItem
    Friend WithEvents mnuPopupEditAdd As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents mnuPopupSort As ToolStripMenuItem
    Friend WithEvents mnuPopupClear As ToolStripMenuItem
    Friend WithEvents mnuPopupReset As ToolStripMenuItem
    Friend WithEvents mnuEditByItem As ToolStripMenuItem
    Friend WithEvents cmdOutputFolderOpen As Button
    Friend WithEvents cmdOutputFolderBrowse As Button
    Friend WithEvents InProgressControl1 As InProgressControl
    Friend WithEvents cmdPrinterName As Button
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents mnuEditSelectAll2 As ToolStripMenuItem
    Friend WithEvents mnuEditSelectNone2 As ToolStripMenuItem
    Friend WithEvents mnuHelpSequencePrintList As ToolStripMenuItem
    Friend WithEvents mnuShuffle As ToolStripMenuItem
    Friend WithEvents mnuPopupShuffle As ToolStripMenuItem

	''' <summary>
	''' Each string is the key for one stored setting; renaming a key means a value saved under the
	''' old name is no longer read back.
	''' </summary>
	Private Const REG_TYPE As String = "SeqPrintType"
	Private Const REG_ONLY_PROOF As String = "SeqPrintOnlyProofFlag"
	Private Const REG_INCLUDE_COMMENT_HEADER As String = "SeqPrintIncludeCommentHeaderFlag"
    Private Const REG_RAW_TEXT As String = "SeqPrintRawTextFlag"

	Private Const REG_FOLDER As String = "SeqPrintFolder"

    Private Const DEFAULT_FONT_NAME As String = "Arial"

	Private ThisFormFtt As Boolean = True

    Private SeqPrintDoubleSpaceFlag As Boolean
    Private SeqPrintRemoveFormattingFlag As Boolean
	Private SeqPrintIncludeCommentHeaderFlag As Boolean
    Private SeqPrintRawtextFlag As Boolean
    Private SeqPrintOnlyProofFlag As Boolean
	Private SpNumNotProof As Integer
	Private SpNotProofFile As Integer
	Private NScanned4 As Integer
	Private ScaleHeight As Integer
	Private ScaleWidth As Integer
	Private SeqPrintType As Integer
	Private OrigPrintList As String
	Private SavedFolder As String

	Private SeqPrintFolder As String
	''' <summary>
	''' This initializer runs before the constructor body, so TempList already exists when
	''' InitializeComponent runs.
	''' </summary>
	Private TempList As New clsPrintList
	''' <summary>
	''' VB gives the upper bound here, so TB holds 12 elements, indexed 0 to 11.
	''' </summary>
	Private TB(11) As Integer

    ''' <summary>
    ''' The PREFIX constants are the name stems that go with the matching arrays below; keep each
    ''' constant beside its array when renaming.
    ''' </summary>
    Private Const PREFIX_CMD_FONT As String = "cmdFont"
    ''' <summary>
    ''' These three arrays are declared without bounds, so each is Nothing until it is sized;
    ''' indexing one before that throws a NullReferenceException.
    ''' </summary>
    Private cmdFont() As Button
    Private Const PREFIX_LBL_FONTNAME As String = "lblFontName"
    Private lblFontName() As Label
    Private Const PREFIX_TXT_NAME As String = "txtName"
    Private txtName() As TextBox

    ''' <summary>
    ''' InitializeComponent creates every control field above; until it returns, those fields are
    ''' Nothing.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are disposed only on the explicit Dispose path, because managed objects must
        ' not be touched from a finalizer. The Nothing check covers the case where no container
        ' was ever created.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths, so the form's own handle and controls are still
        ' released when Disposing is False.
        MyBase.Dispose(Disposing)
    End Sub
End Class
