Imports csds2
Imports csds2.ExecuteCall1X.XEQ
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

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmWebChoreoDatabase
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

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

  Dim AllThreeDebugThisFlag As Boolean = False                            ' 010914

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

  Dim PaCurStateData As DatabaseCsdsX.StateDataRecord

  ''' <summary>
  ''' PaIRec and PaCount both start at 0 too.
  ''' </summary>
  Dim PaIRec As Integer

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
