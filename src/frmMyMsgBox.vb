<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmMyMsgBox
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components stays Nothing when the designer added nothing that needs it, so it is
            ' checked before use.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form still releases its window handle even if disposing
            ' the component list throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents mnuEditUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditRedo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashAfterRedo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSearch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFindPrevious As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkWordwrap As System.Windows.Forms.CheckBox
    Friend WithEvents lblHiddenLineNumberWidth As System.Windows.Forms.Label
    Friend WithEvents mnuViewLineNumbers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuGoToLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveScreenshot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupSaveScreenshot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuOpenWithNotepad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupOpenWithNotepad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' Public fields are read at display time, so callers must set them before showing the form.
    ''' </summary>
    Public FormCaption As String = String.Empty
    ''' <summary>
    ''' Has no initializer, so until it is set it holds the enum's zero value.
    ''' </summary>
    Public MyMsgBoxReturnVal As MYMSGBOXX.MyMsgboxResponseEnum
    ''' <summary>
    ''' Short is 16 bits wide, so each option mask can carry at most 16 separate bit flags.
    ''' </summary>
    Public OptionMaskOne As Short = 0
    Public OptionMaskTwo As Short = 0
    Public OptionMaskThree As Short = 0
    ''' <summary>
    ''' Each of these starts at -1 and keeps that value unless the caller assigns it before the form
    ''' is shown.
    ''' </summary>
    Public OwnerXCen As Integer = -1
    Public OwnerYCen As Integer = -1
    Public DesiredHeight As Integer = -1
    Public DesiredWidth As Integer = -1
    Public HeaderStr As String = String.Empty
    Public OutputFolder As String = String.Empty
    Public PromptStr As String = String.Empty
    Public MessageStr As String = String.Empty
    Public RegistryHeader As String = String.Empty
    Public CaptionIconId As MyMsgBox2X.MMB2 = MyMsgBox2X.MMB2.NONE

    ''' <summary>
    ''' All four arguments are 32-bit integers, so this declaration can only pass message arguments
    ''' that fit in 32 bits.
    ''' </summary>
    Private Declare Ansi Function SendMessage Lib "user32.dll" Alias "SendMessageA" (ByVal hwnd As IntPtr, ByVal wMsg As Int32, ByVal wParam As Int32, ByVal lParam As Int32) As Int32

    ''' <summary>
    ''' These strings are names under which settings are kept between uses. Changing one leaves
    ''' values saved under the old name unread.
    ''' </summary>
    Private Const REG_SEARCH_STRING As String = "MyMsgBoxSearchStr"
    Private Const REG_TOOLBAR_VISIBLE As String = "MyMsgBoxToolbarVisible"
    Private Const REG_SUB_FONT_NAME As String = "FontName"
    Private Const REG_SUB_FONT_SIZE As String = "FontSize"
    Private Const REG_SUB_STATE As String = "State"
    Private Const REG_SUB_WIDTH As String = "Width"
    Private Const REG_SUB_HEIGHT As String = "Height"
    Private Const REG_SUB_SHOW_TOOLBAR As String = "ShowToolbar"
    Private Const REG_SUB_WORDWRAP As String = "WordWrap"

    ''' <summary>
    ''' VB array bounds are inclusive, so TB(17) holds 18 elements, indices 0 through 17.
    ''' </summary>
    Private TB(17) As Integer

    Private GoToIpFlag As Boolean = False
    Private LineNumbersVisibleFlag As Boolean = False
    Private LineWidth As Integer
    Private CatchKeystrokesFlag As Boolean = False
    Private CloseIpFlag As Boolean = False
    Private ClosingViaButtonPressFlag As Boolean = False
    Private InitIpFlag As Boolean = True
    Private MatchCaseFlag As Boolean = False
    Private NRowVisibleFlag As Boolean = False
    Private StatusBarVisibleFlag As Boolean = False
    Private ThisFormFtt As Boolean = True
    Private ToolbarVisibleFlag As Boolean = False
    Private SkipCloseConfirmationFlag As Boolean = False
    Private UserCanEditContentsFlag As Boolean = False
    Private WordWrapFlag As Boolean = False
    Private WordwrapUpdateIpFlag As Boolean = False

    ''' <summary>
    ''' Also a Short, so it has the same limit of 16 bit flags.
    ''' </summary>
    Private FindMask As Short = 0
    Private ButtonCount As Integer
    Private PopupX As Integer
    Private PopupY As Integer
    Private RtfContentsStr As String = String.Empty
    ''' <summary>
    ''' The initializer runs when the form instance is created, so this starts at construction time,
    ''' not at the first title bar press.
    ''' </summary>
    Private TitlebarDownTime As Date = Now
    Private MyMsgBoxSearchStr As String = String.Empty
    ''' <summary>
    ''' Upper limit on the line-number labels. Lines beyond this count get no label.
    ''' </summary>
    Private Const MAX_N_LINE_NUMBER As Integer = 100
    Private Const PREFIX_LBL_LINE_NUMBER As String = "lblLineNumber"
    ''' <summary>
    ''' This array is Nothing until it is sized and filled. Code that touches it must allow for
    ''' that.
    ''' </summary>
    Private lblLineNumber() As Label

    ''' <summary>
    ''' Field initializers run before InitializeComponent, so flags such as InitIpFlag and
    ''' ThisFormFtt already hold True if control creation raises events.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
