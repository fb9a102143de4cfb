Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSeqEditText
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent creates every control assigned to the fields below, and until it runs
    ''' they are Nothing. Field initializers such as ThisFormFtt and the New SeqRecord fields have
    ''' already run by the time this body executes.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed components are released only on an explicit Dispose, not from the finalizer.
        ' components stays Nothing when the designer added none that need it.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call must run on both paths so the window handle and child controls are
        ' released.
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets handlers attach through Handles clauses. Assigning another object to one of
    ''' these fields moves those handlers to it, and assigning Nothing detaches them.
    ''' </summary>
    Public WithEvents mnuEditSaveChanges As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuChangeSeqNew As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuChangeSeqEdit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashBeforeSeqHistoryList As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuSeqHistoryList As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashBeforeSameDb As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuSameDbNew As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSameDbSelect As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSameDbPrevious As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSameDbNext As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashIEEW As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashIIEEE As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuAddToDance As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashUPDO As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuUpload As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuDashAOA As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuProperties As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashQIQQ As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashEditEE As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditDash2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditInsertFormation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditDash As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuProblemSeq As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashEeek As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSwapHeadsSides As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDashTTT As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuParseSequence As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFormat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDasheQQ As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHandlesToClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTextToClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents Toolbar1 As System.Windows.Forms.ToolStrip
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents comboListName As System.Windows.Forms.ComboBox
    Friend WithEvents lblListName As System.Windows.Forms.Label
    Friend WithEvents panelList As System.Windows.Forms.Panel
    Friend WithEvents lblSdFormat As System.Windows.Forms.Label
    Friend WithEvents mnuUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRedo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditRestore As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDatesForThisSequence As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuWordWrap As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShowProgression As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' A ToolStripItem belongs to only one strip at a time, so the context menu needs its own items
    ''' such as mnuPrint2. Adding one item to both menus would remove it from the first.
    ''' </summary>
    Friend WithEvents mnuShowProgression2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPrint2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddToDance2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpload2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditInsertFormation2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProblemSeq2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSwapHeadsSides2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditCut2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditCopy2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditPaste2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditClear2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuProperties2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuParseSequence2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDatesForThisSequence2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavigate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMoveToAnotherDatabase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuHelp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuPopupHelpEditSeq As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupHelpSpecialCharacters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPopupHelpSpecialStars As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewCallerlabList As System.Windows.Forms.ToolStripMenuItem

  Public SeqDbName As String
  Public SeqIndex As Integer
  ''' <summary>
  ''' Short limits the mask to 16 bits, a range of -32768 to 32767.
  ''' </summary>
  Public OptionMask As Short

  ''' <summary>
  ''' Each constant is a key string, so changing its text changes the key and anything stored under
  ''' the old text is no longer matched. The Sd keys below are separate from the plain ones, so each
  ''' set holds its own font and wrap values.
  ''' </summary>
  Const REG_FONT_NAME As String = "SeqEditFontName"
  Const REG_FONT_SIZE As String = "SeqEditFontSize"
  Const REG_WORD_WRAP As String = "SeqEditTextWordWrapFlag"
  Const REG_SD_FONT_NAME As String = "SeqEditSdFontName"
  Const REG_SD_FONT_SIZE As String = "SeqEditSdFontSize"
  Const REG_SD_WORD_WRAP As String = "SeqEditSdTextWordWrapFlag"
  Const STATUSBAR_ROWCOL As String = "AAA"
  Const STATUSBAR_NLINES As String = "BBB"


  ' Set ChangeFontIpFlag before calling Font.ShowDialog, and the subsequent Font1_Apply
  ' event handler is only allowed to change the font name and size if the flag is set.
  ' This Apply function call is an undocumented feature of the ShowDialog function, and is
  '  executed before Font.Size attribute is changed.
  Private ChangeFontIpFlag As Boolean = False

  Private TextDirtyFlag As Boolean
  Private ThisFormFtt As Boolean = True ' Set to false when this form is not active form (this is a kludge)
  Private SeqEditFontName As String
  Private SeqEditFontSize As Single
  Private SeqEditTextWordWrapFlag As Boolean

  Private FormCaption As String
  ''' <summary>
  ''' Point is a structure, so this starts at 0,0.
  ''' </summary>
  Private PopupLocation As New System.Drawing.Point
  Private InPrintListFlag As Boolean
  Private SdFormatFlag As Boolean
  Private TextIsRestoredFlag As Boolean
  Private ChangeTextLineIp As Integer

  Private OrigListName As String
  Private OrigText As String
  ''' <summary>
  ''' Both SeqRecord fields are created with the form, so they are not Nothing before first use.
  ''' SeqFirstRec is declared without New.
  ''' </summary>
  Private OrigSeqEditRec As New DatabaseCsdsX.SeqRecord
  Private MaxLevelIndex As Integer
  ' The next two variables are for detecting an extra consecutive press of the End and Home
  '  keys, to do the special "home down" and "end up" commands.
  Private EndCount As Integer
  Private HomeCount As Integer


  Private SeqEditSeqRec As New DatabaseCsdsX.SeqRecord
  Private SeqFirstRec As DatabaseCsdsX.SeqFirstRecord

  ''' <summary>
  ''' Visual Basic array bounds are upper bounds, so TB holds 26 elements with indices 0 through 25,
  ''' and TS2 below holds 5 with indices 0 through 4.
  ''' </summary>
  Private TB(25) As Integer
  Private TS2(4) As Integer

End Class
