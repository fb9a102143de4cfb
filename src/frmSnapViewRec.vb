Imports System.Math
Imports DatabaseCsdsX.SnapshotRecord
Imports System.IO.File
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSnapViewRec
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Reassigning a WithEvents field detaches its Handles procedures from the old object and
    ''' attaches them to the new one.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Public on a member of a Friend class still limits access to this assembly.
    ''' </summary>
    Public WithEvents mnuEditData As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEditName As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashClooe As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuClone As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashEditDD As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFindRec As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashII As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFindNext As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFindPrevious As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashIEW As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuFindByRecordNumber As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuFindByMasterId As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdMinMax As System.Windows.Forms.Button
    Friend WithEvents InProgressControl1 As InProgressControl
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents chkBefCircular As System.Windows.Forms.CheckBox
    Friend WithEvents chkAftCircular As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BeforeFormationDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AfterFormationDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuValidateHandleList2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuValidateRecordAccess2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdHexAdjust As System.Windows.Forms.Button
    Friend WithEvents lblMasterId As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuValidateRecordAccessDebug2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuHelp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPopupHelpView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupHelpFields As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkGetoutGenerated As System.Windows.Forms.CheckBox
    Friend WithEvents chkSexDependent As System.Windows.Forms.CheckBox
    Friend WithEvents chkMirrorSame As System.Windows.Forms.CheckBox
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGlobalReplaceHandles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ThisRecordToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsValidateHandleList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToolsValidateRecordAccess As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsValidateRecordAccessWithDebug As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' The quoted text, not the constant name, is the stored key. Editing the text means values
    ''' saved under the old text are no longer read.
    ''' </summary>
    Private Const REG_SHOW_FLAGS_FLAG As String = "MeSnapRecShowFlagsFlag"
    Private Const REG_SHOW_TABLE_FLAG As String = "MeSnapRecShowTableFlag"
    Private Const REG_CURRENT_RECINDEX As String = "SnapViewCurDisplayedRec4"
    Private Const REG_PREVIOUS_RECINDEX As String = "SnapViewPrevDisplayedRec4"
    Private Const REG_DISPLAY_GRID_FLAG As String = "SnapDisplayGridFlag"

    ''' <summary>
    ''' Public so other code in the assembly can set it. It starts False.
    ''' </summary>
    Public InvokeFindAllFlag As Boolean = False
    Dim ThisFormFtt As Boolean = True
    ''' <summary>
    ''' With no initializer this starts False. MeRecIndex4 and the other Integer fields below start
    ''' at 0.
    ''' </summary>
    Dim DoNotUpdateFlag As Boolean
    Dim FormLoadedFlag As Boolean = False
    Dim UpdateIpFlag As Boolean = False

    Dim MeRecIndex4 As Integer
    ''' <summary>
    ''' Built by its initializer, so this field is not Nothing when the form is constructed.
    ''' Reassigning it replaces the whole record object.
    ''' </summary>
    Dim MeSnapRec As DatabaseCsdsX.SnapshotRecord = New DatabaseCsdsX.SnapshotRecord
    Dim SvNHandl As Integer
    ''' <summary>
    ''' An upper bound of 20 gives 21 elements, indexes 0 to 20, not 20 slots.
    ''' </summary>
    Dim SvHandl(20) As Short
    Dim FindExactNHandle As Integer
    ''' <summary>
    ''' Same bound as SvHandl: 21 elements, indexes 0 to 20, so the two lists can be copied index
    ''' for index.
    ''' </summary>
    Dim FindExactHandleList(20) As Short
    Dim FindExactHandleStart4 As Integer
    Dim FindExactHandleEnd4 As Integer

    Dim ShowFlagsFlag As Boolean
    Dim ShowTableFlag As Boolean
    Dim CurDisplayedRec4 As Integer
    Dim PrevDisplayedRec4 As Integer
    Dim DisplayRec As New CSDS1.DisplayRecord
    ''' <summary>
    ''' MeGridInfo and GridDataTable start as Nothing and need a check before use until they are
    ''' set.
    ''' </summary>
    Dim MeGridInfo As clsGridDataInformation
    Dim GridDataTable As DataTable
    ''' <summary>
    ''' A new Point is (0, 0), so the value is usable before any real position is stored.
    ''' </summary>
    Dim PopupLocation As Point = New Point

    Private Const PREFIX_LBL_HANDLENAME As String = "lblHandleName"
    ''' <summary>
    ''' Declared without a size, so this is Nothing until an array is assigned; indexing it earlier
    ''' throws NullReferenceException.
    ''' </summary>
    Private lblHandleName() As System.Windows.Forms.Label
    Private Const PREFIX_BUTTON_DEFINITION As String = "cmdDefinition"
    ''' <summary>
    ''' Like lblHandleName, this is Nothing until assigned.
    ''' </summary>
    Private cmdDefinition() As System.Windows.Forms.Button

    ''' <summary>
    ''' An upper bound of 22 gives 23 elements, indexes 0 to 22.
    ''' </summary>
    Private TB(22) As Integer

    ''' <summary>
    ''' The debugger steps over this attributed code instead of stopping inside it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' MyBase.New() must stay first. VB runs the field initializers right after it, so
        ' MeSnapRec, DisplayRec, PopupLocation and the flag values already exist before
        ' InitializeComponent creates the controls.
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is False when called from the finalizer. The components container is only
        ' disposed on the True path, and only if it was created.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths, so the base form always does its own cleanup, including during
        ' finalization.
        MyBase.Dispose(Disposing)
    End Sub

End Class
