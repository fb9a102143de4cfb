Imports csds2
Imports lanlelix.ExecuteCall1X.XEQ
Imports IWshRuntimeLibrary
Imports Shell32
Imports System.ComponentModel
Imports System.Threading
Imports System.Deployment.Application
Imports System.Data
Imports System.Text
Imports dao
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid
Imports System.Drawing.Printing

Namespace Global.lanlelix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmWebChoreoDatabase
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a WithEvents field attaches the Handles methods for that object and detaches them
    ''' from the object the field held before. Replacing one of these controls at run time therefore
    ''' moves its event handlers with it.
    ''' </summary>
    Friend WithEvents cmdPreviewOpen As System.Windows.Forms.Button
    Friend WithEvents InProgressControl1 As lanlelix.InProgressControl
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents panelContainer As System.Windows.Forms.Panel
    Friend WithEvents cmdPreviewClose As System.Windows.Forms.Button
    Friend WithEvents rtfPreview As System.Windows.Forms.RichTextBox
    Friend WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Friend WithEvents lblUniqueId As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAutoUpdateFromWeb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditOnWeb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDash1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDatabaseProperties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDisplay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDisplayFontSize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashDisplay1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDisplayShowPreviewPane As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGrid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGridCustomize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewOnWeb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuClearContents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuViewOnWeb2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TimerAfterNavigate As System.Windows.Forms.Timer
    Friend WithEvents TimerFtt As System.Windows.Forms.Timer
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdGridCollapseAll As System.Windows.Forms.Button
    Friend WithEvents cmdGridExpandAll As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItemToolsSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuProofreadAllNonproofread As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdAdminPage As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItemPopupSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHandleList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHandleList2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuShowProgression As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuShowProgression2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFindByID As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditOnWeb2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdShowProgression As System.Windows.Forms.Button
    Friend WithEvents mnuPrint2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExport2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopyTextToClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopyTextToClipboard2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProofreadGraphics As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProofreadGraphics2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNewSequenceGraphics As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuValidateHandleListVsLevel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuParseItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuParseItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditParseDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCleanUpAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFindSequencesStartingWithSides As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuParseRecordsAndUpdateWebIfNecessary As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpdateAuthorTableFromWeb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpdateItemFromWeb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpdateItemFromWeb2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuParseTextString As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashTwo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditListDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsUpdateAdminWebFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WebBrowserAdmin As System.Windows.Forms.WebBrowser
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToolsUpdateWebSeqDatabases As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProofreadItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProofreadItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsAll3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToolsParseAll As System.Windows.Forms.ToolStripMenuItem

  ''' <summary>
  ''' The delimiter has a space on each side, so joined pieces never touch the two dots.
  ''' </summary>
  Const SINGLE_LINE_DELIMITER As String = " .. "

  ''' <summary>
  ''' These strings are the names under which the grid layout and preview size are saved. Changing
  ''' one means a layout saved under the old name is no longer the one found.
  ''' </summary>
  Const GRID_SAVE As String = "WebChoreoDatabase"
  Const GRID_SAVE_PREVIEW_WIDTH As String = "WebChoreoDatabaseSavePWidth"
  Const GRID_SAVE_PREVIEW_HEIGHT As String = "WebChoreoDatabaseSavePHeight"

  ''' <summary>
  ''' Changing one of these key names likewise stops the value stored under the old name from being
  ''' found.
  ''' </summary>
  Const REG_WEB_RECORDID As String = "WebChoreoWebRecordId"
  Const REG_SHOW_PREVIEW As String = "WebChoreoShowPreview"
  Const REG_PREVIEW_FONT_SIZE As String = "WebChoreoPreviewFontSize"
  Const REG_HDR_UPDATE As String = "WebChoreoDbUpdate"
  Const REG_SEARCHSTR As String = "WebChoreoSearchStr"

  Const SEQ_DB_NAME As String = "WEB-CHOR"

#Region " Database table definitions (start)"
  '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

  Const FIELDNAME_KEYID As String = "ID"                                ' 042113
  ''' <summary>
  ''' Code that uses these constants sees only the string values. Changing a value changes every use
  ''' of the constant at once, and the constant name can stay the same.
  ''' </summary>
  Const FIELDNAME_TEXT As String = "Text"
  Const FIELDNAME_PROOFREAD As String = "Proofread"
  Const FIELDNAME_LEVEL_VALIDATED As String = "LevelValidated"

  Const FIELDNAME_SEQ_TYPE_IND As String = "SeqTypeInd"
  Const FIELDNAME_SUBMITTED_BY As String = "SubmittedBy"

  Const FIELDNAME_LEVEL_IND As String = "LevelInd"
  Const FIELDNAME_DIFFICULTY_IND As String = "DifficultyInd"

  Const FIELDNAME_VIC_THUMBS As String = "VicThumbs"
  Const FIELDNAME_HANDLE_LIST As String = "HandleList"
  Const FIELDNAME_COMMENTS As String = "Comments"
  Const FIELDNAME_EXTERNAL_COMMENTS As String = "ExternalComments"        ' 081113
  Const FIELDNAME_MOD_DATE As String = "Modified"
  Const FIELDNAME_CREATE_DATE As String = "Created"                       ' 121115
  Const FIELDNAME_GIMMICK_FLAG As String = "Gimmick"
  Const FIELDNAME_COMPLETE_DANCE_FLAG As String = "Complete"
  Const FIELDNAME_ASYMMETRIC_FLAG As String = "Asymmetric"                ' 072313
  Const FIELDNAME_N_TEXT_LINE As String = "NTextLine"

#End Region

#Region " Variable declaration (start)"
  '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

  Dim MeGridInfo As clsGridDataInformation

  Dim GridDataTable As DataTable                                          ' 042013

  ''' <summary>
  ''' AllThreeFlag and AllThreeDebugThisFlag start False. AllThreeDebugIndex starts at 0 as an
  ''' Integer default.
  ''' </summary>
  Dim AllThreeFlag As Boolean = False                                     ' 021013
  Dim AllThreeDebugThisFlag As Boolean = False                            ' 010914
  Dim AllThreeDebugIndex As Integer

  Dim CleanUpGotConnectionFlag As Boolean = True

  Private ShowPreviewPaneFlag As Boolean

  Dim UnloadIpFlag As Boolean                                       ' If this subroutine is is running, then we should be closing       072913
  ''' <summary>
  ''' FormLoadIpFlag starts True, so from construction it reads as a load in progress until code
  ''' sets it to False.
  ''' </summary>
  Dim FormLoadIpFlag As Boolean = True
  Dim LoadDataIpFlag As Boolean = False
  ''' <summary>
  ''' ThisFormFtt also starts True and keeps that value until code changes it.
  ''' </summary>
  Dim ThisFormFtt As Boolean = True                                       ' 050213
  Dim UnloadMeFlag As Boolean = False

  ''' <summary>
  ''' These Integer fields are 0 until code assigns them, so a 0 here can mean "not yet set".
  ''' </summary>
  Private PreviewFontSize As Integer
  Private GridHeight As Integer
  Private GridLeft As Integer
  Private GridTop As Integer
  Private GridWidth As Integer

  ''' <summary>
  ''' WebRecordId is 0 until code assigns it.
  ''' </summary>
  Private WebRecordId As Integer

  Dim WebPassword As String = String.Empty

  Dim RtfWriter As clsRtfWriter

  ''' <summary>
  ''' LoadDataIRec and LoadDataNRec both start at 0.
  ''' </summary>
  Dim LoadDataIRec As Integer
  Dim LoadDataNRec As Integer

  Dim LoadDataClassRefresh As clsRefresh

  ''' <summary>
  ''' The Recordset fields are Nothing until code opens a recordset into them.
  ''' </summary>
  Dim LoadDataRecordset As dao.Recordset


  Dim ThreeInProgress As clsInProgress

  ''' <summary>
  ''' This field initializer runs when the form is constructed, before InitializeComponent, so ECR
  ''' is never Nothing while the form exists.
  ''' </summary>
  Dim ECR As ExecuteCall1X.ExecuteCallRecord = New ExecuteCall1X.ExecuteCallRecord
  Dim EcXeqMask As ExecuteCall1X.XEQ


#Region " ParseAllRecords variables (start)"
  '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

  Dim PaOutStr As StringBuilder                                           ' 032413

  ''' <summary>
  ''' PaRecordset is also Nothing until code assigns it.
  ''' </summary>
  Dim PaRecordset As dao.Recordset

  Dim PaCurStateData As DatabasePelsazaX.StateDataRecord

  ''' <summary>
  ''' PaIRec and PaCount both start at 0 too.
  ''' </summary>
  Dim PaIRec As Integer
  Dim PaCount As Integer

  ''' <summary>
  ''' This array has 13 slots, indexes 0 through 12 inclusive. An index of 13 throws
  ''' IndexOutOfRangeException.
  ''' </summary>
  Dim TB(0 To 12) As Integer                                              ' 121115

#End Region
#End Region

    ''' <summary>
    ''' InitializeComponent creates every control field declared here. Until it returns, those
    ''' fields are Nothing, so nothing that touches a control may run before it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form is disposed even if disposing the designer
        ' components throws, so window handles and child controls are still released.
        Try
            ' The components container can be Nothing when the designer created no component that
            ' needs it, so it is checked before use. When disposing is False the call comes from
            ' the finalizer, and other managed objects are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
