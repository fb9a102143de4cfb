Option Strict Off
Option Explicit On

Imports CSDS1.general_module
Imports CSDS1.DisplayModule
Imports CSDS1.formationModule
Imports DatabaseCSDSX.SnapDatabaseModule
Imports DatabaseCSDSX.DatabaseModuleX
Imports ToolsModuleX.SortModuleX
Imports Microsoft.VisualBasic.FileIO
Imports System.Security

Imports Microsoft.VisualBasic.Interaction
Imports Microsoft.VisualBasic.Information
Imports Microsoft.VisualBasic.Strings

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSnapEditRec
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Both checks are needed: Dispose(False) comes from the finalizer, where other managed
        ' objects may already be gone, and components stays Nothing when the designer added
        ' nothing that needs it.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths so the form's own window and resources are released
        ' even when components was skipped.
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, any Handles clause for a control is bound through its field, so assigning a
    ''' new object to a field moves the handlers to the new object.
    ''' </summary>
    Public WithEvents mnuEditBefore As ToolStripMenuItem
    Public WithEvents mnuEditAfter As ToolStripMenuItem
    Public WithEvents mnuDashSpotA As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuExecuteCall As ToolStripMenuItem
    Public WithEvents mnuResetAll As ToolStripMenuItem
    Public WithEvents mnuSetAftertoBefore As ToolStripMenuItem
    Friend WithEvents mnuMirrorIt As ToolStripMenuItem
    Friend WithEvents mnuRotate90CW As ToolStripMenuItem
    Friend WithEvents mnuDashII3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuClearBeforeRoll As ToolStripMenuItem
    Friend WithEvents mnuDashSpotB As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuClose As ToolStripMenuItem
    Friend WithEvents mnuEdit As ToolStripMenuItem
    Friend WithEvents mnuDisplayDancers As ToolStripMenuItem
    Friend WithEvents mnuDisplayDancersDash As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDisplayGrid As ToolStripMenuItem
    Friend WithEvents mnuDashGoober As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuUsePopUp As ToolStripMenuItem
    Friend WithEvents mnuDisplay As ToolStripMenuItem
    Friend WithEvents mnuViewBeforeBitmap As ToolStripMenuItem
    Friend WithEvents mnuViewAfterBitmap As ToolStripMenuItem
    Friend WithEvents mnuView As ToolStripMenuItem
    Friend WithEvents MainMenu1 As MenuStrip
    Friend WithEvents comboPriority As ComboBox
    Friend WithEvents txtTag As TextBox
    Friend WithEvents comboMinNBeat As ComboBox
    Friend WithEvents comboMaxNBeat As ComboBox
    Friend WithEvents lblPriority As Label
    Friend WithEvents lblNBeats As Label
    Friend WithEvents lblTo As Label
    Friend WithEvents lblTag As Label
    Friend WithEvents GroupBoxFields As GroupBox
    Friend WithEvents rtfHidden As RichTextBox
    Friend WithEvents GroupBoxMoveIt As GroupBox
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents PictureLarge As PictureBox
    Friend WithEvents PictureSmall As PictureBox
    Friend WithEvents ToolbarSelect As ToolStrip
    Friend WithEvents GroupBoxActive As GroupBox
    Friend WithEvents optRollRight As RadioButton
    Friend WithEvents optRollZero As RadioButton
    Friend WithEvents optRollLeft As RadioButton
    Friend WithEvents optRollInherit As RadioButton
    Friend WithEvents optRollFlowOrLeft As RadioButton
    Friend WithEvents optRollFlowOrRight As RadioButton
    Friend WithEvents GroupBoxRoll As GroupBox
    Friend WithEvents GroupBoxFacing As GroupBox
    Friend WithEvents opt45Plus As RadioButton
    Friend WithEvents opt45Zero As RadioButton
    Friend WithEvents opt45Minus As RadioButton
    Friend WithEvents GroupBox45 As GroupBox
    Friend WithEvents chkPrivate As CheckBox
    Friend WithEvents chkProtected As CheckBox
    Friend WithEvents chkNoFuzzy As CheckBox
    Friend WithEvents chkNonStandard As CheckBox
    Friend WithEvents GroupBoxFlagsTop As GroupBox
    Friend WithEvents lblFacingHelp As Label
    Friend WithEvents lblSelectedDancerHeader As Label
    Friend WithEvents pictHori As PictureBox
    Friend WithEvents pictLeft As PictureBox
    Friend WithEvents pictRight As PictureBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents cmdHexAdjust As Button
    Friend WithEvents lblLargeHeader As Label
    Friend WithEvents ContextMenuHelp As ContextMenuStrip
    Friend WithEvents mnuPopupHelpEdit As ToolStripMenuItem
    Friend WithEvents mnuPopupHelpFields As ToolStripMenuItem
    Friend WithEvents mnuDashBeforeCenter4 As ToolStripSeparator
    Friend WithEvents mnuActiveCenter4 As ToolStripMenuItem
    Friend WithEvents mnuActiveOuter4 As ToolStripMenuItem

    ''' <summary>
    ''' This field is Public and starts as EditSnapshot, so the calling form has to set any other
    ''' mode before the form loads.
    ''' </summary>
    Public EditMode As SnapEditRecX.EnumSnapEditMode = SnapEditRecX.EnumSnapEditMode.EditSnapshot          'ENUME_EDIT_MODE_EDIT_SNAPSHOT

    Public FormCaption As String
    Public PassedModifiedFlag As Boolean
    '   Filled by calling form with the name of the checker_master
    '   called for the snapshot being edited (if any)
    Public CheckerMoverName As String = ""
    Public LargeHeaderText As String = ""

    ''' <summary>
    ''' These are the key names the grid and graphic dancer settings are saved under. Changing
    ''' either string leaves any value stored under the old name unreached.
    ''' </summary>
    Private Const REG_DISPLAY_GRID_FLAG As String = "SnapEditDisplayGridFlag"
    Private Const REG_GRAPHIC_DANCERS_FLAG As String = "SnapEditGraphicDancersFlag"

    Public FormSnapEditExecuteCall As frmSnapEditExecuteCall

    Private LoadIpFlag As Boolean = True
    Private PopulateIpFlag As Boolean = False
    Private ThisFormFtt As Boolean = True
    Private SymmetricFlag As Boolean
    Private GraphicDancersFlag As Boolean

    '
    '   Variables used to move the dancers from the preview pictureclass.
    '
    Private SelectedDancer As Integer = -1
    Private CurrentDancerIsMovingFlag As Boolean = False
    Private MouseStartX As Single
    Private MouseStartY As Single
    Private ImageStartX As Single
    Private ImageStartY As Single
    '
    Private ShowAfterFormationFlag As Boolean
    Private HexFlag As Boolean

    Private NHandl As Integer       'Number of dancers (1...16 or 1...8 if hex   04/04/2014)
    ''' <summary>
    ''' Bound 20 gives 21 slots, 0 through 20, which is more than the 16 dancers the comment above
    ''' allows.
    ''' </summary>
    Private Handl(20) As Short      'Dancer positions after move (1...16 or ...8 indexed from 1)
    Private SaveSortedSnapData As DatabaseCsdsX.SnapDataRecord   'Data with dancers sorted into absolute reading order
    Private SnapData As DatabaseCsdsX.SnapDataRecord   'Current data at time menus are dropped down
    Private OrigSnapData As DatabaseCsdsX.SnapDataRecord   'Original data at time snapshot edit routine was called
    Private OrigRotationValue As Short  'Origional rotationValue (added 17 Sep 2011)

    ''' <summary>
    ''' A bound of 16 gives indices 0 through 16, so a dancer number of 1 to 16 can index these
    ''' arrays directly. The same holds for the other arrays declared with (16) here and below.
    ''' </summary>
    Private Opposite(16) As Short
    Private DFacing(16) As Short     'Dancer facing values
    Private DRoll(16) As Short       'Dancer rolls values
    Private XCoord(16) As Short
    Private YCoord(16) As Short
    Private HexCcwRot(16) As Short

    Private XMin As Integer
    Private XMax As Integer
    Private YMin As Integer
    Private YMax As Integer
    Private ScaleHeight As Integer
    Private ScaleWidth As Integer
    Private UpdateFacingIpFlag As Boolean

    Private RotationValue As Short   'Change 5/24/89 to be Short in call to AdjustFacingValue

    ''' <summary>
    ''' Bound 16 gives indices 0 through 16, matching DFacing above.
    ''' </summary>
    Private LastAftFacing(16) As Short
    Private LastBefFacing(16) As Short
    Private OrigSnapRec As DatabaseCsdsX.SnapshotRecord
    Private InitIpFlag As Boolean
    Private DisplayRec As CSDS1.DisplayRecord

    ''' <summary>
    ''' Dim at class level is Private, the same as the fields declared around it.
    ''' </summary>
    Dim KludgeSnapData As DatabaseCsdsX.SnapDataRecord

    Private GridDataTable As DataTable

    Private ActiveLocation As Point     'Used to record mouse location for ActiveContextMenu
    Private SmallFont As Font
    ''' <summary>
    ''' Point is a structure, so New Point is the same as its default value, 0, 0.
    ''' </summary>
    Private PopupLocation As New Point

    'PREFIXES
    'These are declared to keep track of what control array that is for
    'a dancer or active box.
    Private Const PREFIX_LBL_HANDLENAME As String = "lblHandleName"
    ''' <summary>
    ''' These arrays have no size here and stay Nothing until they are built from controls whose
    ''' names begin with the matching prefix; any index into one before that throws. If a prefix
    ''' string and the control names disagree, the array is built short.
    ''' </summary>
    Private lblHandleName() As Label     '(20)

    Private Const PREFIX_BUTTON_DEFINITION As String = "cmdDefinition"
    Private cmdDefinition() As Button    '(10)

    Private Const PREFIX_LBL_ACTIVE As String = "lblActive"
    Private lblActive() As Label         '(8)

    Private Const PREFIX_CHK_ACTIVE As String = "chkActive"
    Private chkActive() As CheckBox      '(8)

    Private Const PREFIX_IMAGE2 As String = "Image2"
    Private Image2() As PictureBox       '(20)

    ''' <summary>
    ''' Bound 11 gives 12 elements, 0 through 11.
    ''' </summary>
    Private TB(11) As Integer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' InitializeComponent creates every WithEvents control below, so none of them can be
        ' touched before this line; each is Nothing until then.
        MyBase.New()
        InitializeComponent()
    End Sub
End Class
